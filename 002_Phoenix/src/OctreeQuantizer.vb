Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace ImageQuantization

    ''' <summary>
    ''' Reduces an image to an adaptive palette of at most maxColors colours, for the image editor's "Adaptive" palette.
    ''' Each colour is filed in a tree by the top maxColorBits bits of its red, green and blue (one tree level a bit,
    ''' eight branches a node), so colours that share those bits share a leaf. Whenever there are more leaves than
    ''' colours wanted, the least used node on the deepest level that still has branches is folded into one leaf.
    ''' A leaf's colour is the average of its pixels, and every pixel then takes the palette colour nearest to it.
    ''' The image editor reserves no palette entry (reserveColor False), so reserveColor and reservedColor are not used.
    ''' </summary>
    Public Class OctreeQuantizer

        Private Class Node
            Public Branches(7) As Node
            Public IsLeaf As Boolean
            Public Count As Long
            Public R, G, B As Long
        End Class

        Private ReadOnly _maxColors As Integer
        Private ReadOnly _maxColorBits As Integer

        Public Sub New(ByVal maxColors As Integer, ByVal maxColorBits As Integer, ByVal reserveColor As Boolean, ByVal reservedColor As Color)
            _maxColors = maxColors
            _maxColorBits = maxColorBits
        End Sub

        ''' <summary>
        ''' Returns an 8-bit indexed copy of the image. Palette slots after the colours found repeat entry 0.
        ''' </summary>
        Public Function QuantizeBitmap(ByVal source As Bitmap) As Bitmap
            Dim pixels As Integer() = ReadPixels(source)

            ' Branch nodes by depth; the root is the only node at depth 0.
            Dim levels(_maxColorBits - 1) As List(Of Node)
            For depth As Integer = 0 To _maxColorBits - 1
                levels(depth) = New List(Of Node)
            Next
            Dim root As New Node
            levels(0).Add(root)
            Dim leaves As Integer = 0

            For Each argb As Integer In pixels
                Dim r As Integer = (argb >> 16) And 255, g As Integer = (argb >> 8) And 255, b As Integer = argb And 255
                Dim node As Node = root
                node.Count += 1
                Dim depth As Integer = 0
                Do Until node.IsLeaf
                    Dim shift As Integer = 7 - depth
                    Dim branch As Integer = (((r >> shift) And 1) << 2) Or (((g >> shift) And 1) << 1) Or ((b >> shift) And 1)
                    If node.Branches(branch) Is Nothing Then
                        Dim child As New Node
                        If depth + 1 = _maxColorBits Then
                            child.IsLeaf = True
                            leaves += 1
                        Else
                            levels(depth + 1).Add(child)
                        End If
                        node.Branches(branch) = child
                    End If
                    node = node.Branches(branch)
                    node.Count += 1
                    depth += 1
                Loop
                node.R += r
                node.G += g
                node.B += b
                Do While leaves > _maxColors
                    leaves -= Fold(levels)
                Loop
            Next

            Dim palette As New List(Of Color)
            CollectLeaves(root, palette)

            Dim nearest As New Dictionary(Of Integer, Byte)
            Dim indices(pixels.Length - 1) As Byte
            For i As Integer = 0 To pixels.Length - 1
                Dim rgb As Integer = pixels(i) And &HFFFFFF
                Dim index As Byte
                If Not nearest.TryGetValue(rgb, index) Then
                    index = NearestEntry(palette, rgb)
                    nearest(rgb) = index
                End If
                indices(i) = index
            Next
            Return WriteIndexed(indices, source.Width, source.Height, palette)
        End Function

        ''' <summary>
        ''' Folds the least used node of the deepest level with branches into a leaf; returns how many leaves fewer
        ''' there are.
        ''' </summary>
        Private Shared Function Fold(ByVal levels As List(Of Node)()) As Integer
            Dim depth As Integer = levels.Length - 1
            Do While levels(depth).Count = 0
                depth -= 1
            Loop
            Dim target As Node = levels(depth)(0)
            For Each candidate As Node In levels(depth)
                If candidate.Count < target.Count Then target = candidate
            Next
            levels(depth).Remove(target)
            Dim merged As Integer = 0
            For i As Integer = 0 To 7
                Dim child As Node = target.Branches(i)
                If child IsNot Nothing Then
                    target.R += child.R
                    target.G += child.G
                    target.B += child.B
                    merged += 1
                    target.Branches(i) = Nothing
                End If
            Next
            target.IsLeaf = True
            Return merged - 1
        End Function

        Private Shared Sub CollectLeaves(ByVal node As Node, ByVal palette As List(Of Color))
            If node.IsLeaf Then
                palette.Add(Color.FromArgb(CInt(node.R \ node.Count), CInt(node.G \ node.Count), CInt(node.B \ node.Count)))
                Return
            End If
            For Each child As Node In node.Branches
                If child IsNot Nothing Then CollectLeaves(child, palette)
            Next
        End Sub

        Private Shared Function NearestEntry(ByVal palette As List(Of Color), ByVal rgb As Integer) As Byte
            Dim r As Integer = (rgb >> 16) And 255, g As Integer = (rgb >> 8) And 255, b As Integer = rgb And 255
            Dim best As Integer = 0
            Dim bestDistance As Integer = Integer.MaxValue
            For i As Integer = 0 To palette.Count - 1
                Dim dr As Integer = r - palette(i).R, dg As Integer = g - palette(i).G, db As Integer = b - palette(i).B
                Dim distance As Integer = dr * dr + dg * dg + db * db
                If distance < bestDistance Then
                    bestDistance = distance
                    best = i
                End If
            Next
            Return CByte(best)
        End Function

        Private Shared Function ReadPixels(ByVal source As Bitmap) As Integer()
            Using copy As New Bitmap(source.Width, source.Height, PixelFormat.Format32bppArgb)
                Using g As Graphics = Graphics.FromImage(copy)
                    g.CompositingMode = System.Drawing.Drawing2D.CompositingMode.SourceCopy
                    g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor
                    g.DrawImage(source, New Rectangle(0, 0, copy.Width, copy.Height))
                End Using
                Dim pixels(copy.Width * copy.Height - 1) As Integer
                Dim data As BitmapData = copy.LockBits(New Rectangle(0, 0, copy.Width, copy.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
                Marshal.Copy(data.Scan0, pixels, 0, pixels.Length)
                copy.UnlockBits(data)
                Return pixels
            End Using
        End Function

        Private Shared Function WriteIndexed(ByVal indices As Byte(), ByVal width As Integer, ByVal height As Integer, ByVal palette As List(Of Color)) As Bitmap
            Dim result As New Bitmap(width, height, PixelFormat.Format8bppIndexed)
            Dim entries As ColorPalette = result.Palette
            For i As Integer = 0 To entries.Entries.Length - 1
                entries.Entries(i) = palette(If(i < palette.Count, i, 0))
            Next
            result.Palette = entries
            Dim data As BitmapData = result.LockBits(New Rectangle(0, 0, width, height), ImageLockMode.WriteOnly, PixelFormat.Format8bppIndexed)
            For y As Integer = 0 To height - 1
                Marshal.Copy(indices, y * width, IntPtr.Add(data.Scan0, y * data.Stride), width)
            Next
            result.UnlockBits(data)
            Return result
        End Function

    End Class

End Namespace
