Imports System.Drawing.Imaging
Imports Phoenix.ImageQuantization

Public Class OctreeQuantizerTests

    ''' <summary>
    ''' Sets each pixel one by one on a 32-bit ARGB bitmap from the colour the function gives for
    ''' (x, y).
    ''' </summary>
    Private Shared Function Filled(ByVal width As Integer, ByVal height As Integer, ByVal colorAt As Func(Of Integer, Integer, Color)) As Bitmap
        Dim bmp As New Bitmap(width, height, PixelFormat.Format32bppArgb)
        For y As Integer = 0 To height - 1
            For x As Integer = 0 To width - 1
                bmp.SetPixel(x, y, colorAt(x, y))
            Next
        Next
        Return bmp
    End Function

    ''' <summary>
    ''' Squared distance in RGB with alpha left out; the first channel of each pair goes through
    ''' CInt, so the subtraction is done on Integer and may go negative.
    ''' </summary>
    Private Shared Function Distance(ByVal a As Color, ByVal b As Color) As Integer
        Dim dr As Integer = CInt(a.R) - b.R, dg As Integer = CInt(a.G) - b.G, db As Integer = CInt(a.B) - b.B
        Return dr * dr + dg * dg + db * db
    End Function

    <Fact>
    Public Sub ManyColoursGiveAtMostSixteenEntriesAndEachPixelTakesItsNearest()
        ' Red steps by 4 along x and green by 4 along y, so each of the 4096 pixels has its own
        ' colour.
        Dim source = Filled(64, 64, Function(x, y) Color.FromArgb(x * 4, y * 4, (x + y) * 2))
        Dim result = New OctreeQuantizer(16, 8, False, Color.Empty).QuantizeBitmap(source)
        ' Repeated palette entries are folded by their ARGB value before counting.
        Dim entries = result.Palette.Entries.GroupBy(Function(c) c.ToArgb()).Select(Function(g) g.First()).ToList()
        Assert.InRange(entries.Count, 2, 16)
        For y As Integer = 0 To 63
            For x As Integer = 0 To 63
                Dim s = source.GetPixel(x, y)
                ' Distances are compared rather than colours, so a pixel lying equally near two
                ' entries passes with either.
                Assert.Equal(entries.Min(Function(c) Distance(c, s)), Distance(result.GetPixel(x, y), s))
            Next
        Next
    End Sub

    <Fact>
    Public Sub ColoursAlikeInTheirTopBitsShareTheirAverage()
        ' With 2 bits a channel, as the image editor asks, 10 and 20 fall in the same quarter of each channel.
        Dim colors = {Color.FromArgb(10, 10, 10), Color.FromArgb(20, 20, 20), Color.FromArgb(200, 60, 60)}
        Dim source = Filled(3, 1, Function(x, y) colors(x))
        ' With 2 bits a channel, 10 and 20 both lie below 64, so they share a node and both get
        ' the average 15; the third colour is alone in its node and is kept as it is.
        Dim result = New OctreeQuantizer(16, 2, False, Color.Empty).QuantizeBitmap(source)
        Assert.Equal(Color.FromArgb(15, 15, 15).ToArgb(), result.GetPixel(0, 0).ToArgb())
        Assert.Equal(Color.FromArgb(15, 15, 15).ToArgb(), result.GetPixel(1, 0).ToArgb())
        Assert.Equal(colors(2).ToArgb(), result.GetPixel(2, 0).ToArgb())
    End Sub

End Class
