''' <summary>
''' A bitmap font. The character list picks the character whose glyph the Control_BitmapCharacter
''' grid shows and edits. The font file holds Fontbytes bytes a character, one byte a row from the
''' top, one bit a pixel, with the bit values the grid's buttons are named by (byte&lt;row&gt;_&lt;bit
''' value&gt;, 128 at the left).
''' </summary>
Public Class Control_BitmapFont

    Public Event Modified()

    Dim FontData() As Byte
    Dim _fontbytes As Integer

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Fontbytes = 16
    End Sub

    ''' <summary>
    ''' Setting it starts a new font of 256 blank characters of that many rows.
    ''' </summary>
    Public Property Fontbytes As Integer
        Get
            Return _fontbytes
        End Get
        Set(ByVal value As Integer)
            _fontbytes = value
            ShowFont(New Byte(256 * value - 1) {})
        End Set
    End Property

    Public Function Load(ByVal fpath As String) As Boolean
        Try
            Dim bytes() As Byte = IO.File.ReadAllBytes(fpath)
            ' A short last character gets blank rows, and an empty file one blank character.
            ReDim Preserve bytes(Math.Max(1, (bytes.Length + Fontbytes - 1) \ Fontbytes) * Fontbytes - 1)
            ShowFont(bytes)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Save(ByVal fpath As String) As Boolean
        Try
            IO.File.WriteAllBytes(fpath, FontData)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub ShowFont(ByVal bytes() As Byte)
        FontData = bytes
        CharacterList.Items.Clear()
        For i As Integer = 0 To FontData.Length \ Fontbytes - 1
            CharacterList.Items.Add(i.ToString("000") & "  " & If(Char.IsControl(ChrW(i)), "", ChrW(i)))
        Next
        CharacterList.SelectedIndex = 0
    End Sub

    Private Function Pixel(ByVal row As Integer, ByVal bit As Integer) As DevExpress.XtraEditors.CheckButton
        Return Glyph.Controls("byte" & row & "_" & bit)
    End Function

    Private Sub ShowCharacter(ByVal sender As Object, ByVal e As EventArgs) Handles CharacterList.SelectedIndexChanged
        Dim first As Integer = CharacterList.SelectedIndex * Fontbytes
        If first < 0 Then Return
        ' Putting the glyph into the buttons is no change to the font.
        Glyph.AllowModifiedEvent = False
        For row As Integer = 0 To Fontbytes - 1
            For b As Integer = 0 To 7
                Pixel(row, 1 << b).Checked = (FontData(first + row) And (1 << b)) <> 0
            Next
        Next
        Glyph.AllowModifiedEvent = True
    End Sub

    Private Sub _pixelchanged() Handles Glyph.Modified
        Dim first As Integer = CharacterList.SelectedIndex * Fontbytes
        For row As Integer = 0 To Fontbytes - 1
            Dim value As Integer = 0
            For b As Integer = 0 To 7
                If Pixel(row, 1 << b).Checked Then value = value Or (1 << b)
            Next
            FontData(first + row) = value
        Next
        RaiseEvent Modified()
    End Sub

    ''' <summary>
    ''' Shows only the FontWidthSpinner.Value left columns (the high bits) of the grid.
    ''' </summary>
    Private Sub _widthchanged(ByVal sender As Object, ByVal e As EventArgs) Handles FontWidthSpinner.ValueChanged
        For row As Integer = 0 To Fontbytes - 1
            For b As Integer = 0 To 7
                Pixel(row, 1 << b).Visible = b >= 8 - FontWidthSpinner.Value
            Next
        Next
    End Sub
End Class
