Imports DevExpress.XtraEditors

''' <summary>
''' The bitmap font editor as the program makes it: SuperClass_BitmapFont on its Control_BitmapFont,
''' edited through the character list and the glyph's pixel buttons.
''' </summary>
Public Class BitmapFontTests
    Inherits TempFolderTests

    ''' <summary>
    ''' Each call builds a new, empty editor the way the program does.
    ''' </summary>
    Private Shared Function NewEditor() As SuperClass_BitmapFont
        Return New SuperClass_BitmapFont(New Class_FileSpecs With {.ClassName = "BitmapFont"})
    End Function

    Private Shared Function Find(ByVal editor As SuperClass_BitmapFont, ByVal name As String) As Control
        Return editor.Control.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' Selecting the character first matters, because the pixel button then sets a bit in that
    ''' character's glyph.
    ''' </summary>
    Private Shared Sub SetPixel(ByVal editor As SuperClass_BitmapFont, ByVal character As Integer, ByVal button As String)
        CType(Find(editor, "CharacterList"), ListBox).SelectedIndex = character
        CType(Find(editor, button), CheckButton).Checked = True
    End Sub

    <Fact>
    Public Sub FontWithPixelsInTwoCharactersSavesAndLoadsBack()
        Dim editor = NewEditor()
        editor.DocPath = Path.Combine(dir, "test.fnt")
        ' For character 65, button byte3_16 sets the value 16 in the byte at 65*16+3, which is
        ' 1043.
        SetPixel(editor, 65, "byte3_16")
        SetPixel(editor, 255, "byte15_1")
        Assert.True(editor.DocChanged)
        Assert.True(editor.Save())
        Dim saved = File.ReadAllBytes(editor.DocPath)
        ' The file holds 16 bytes for each of 256 characters, 4096 bytes in all.
        Assert.Equal(256 * 16, saved.Length)
        ' Only the two pixels that were set leave nonzero bytes.
        Assert.Equal(2, saved.Count(Function(b) b <> 0))
        Assert.Equal(16, saved(65 * 16 + 3))
        Assert.Equal(1, saved(255 * 16 + 15))

        ' A fresh editor loads the file back, and it must show the same pixel and no change.
        Dim reopened = NewEditor()
        Assert.True(reopened.Load(editor.DocPath))
        Assert.False(reopened.DocChanged)
        CType(Find(reopened, "CharacterList"), ListBox).SelectedIndex = 65
        Assert.True(CType(Find(reopened, "byte3_16"), CheckButton).Checked)
        reopened.DocPath = Path.Combine(dir, "again.fnt")
        Assert.True(reopened.Save())
        ' Saving the reloaded font reproduces the original bytes exactly.
        Assert.Equal(saved, File.ReadAllBytes(reopened.DocPath))

        ' A font that can't be written says so.
        Window.Activate()
        Messages.Clear()
        ' The folder "gone" does not exist, so Save returns False and one message is shown.
        reopened.DocPath = Path.Combine(dir, "gone", "again.fnt")
        Assert.False(reopened.Save())
        Assert.Single(Messages)
    End Sub
End Class
