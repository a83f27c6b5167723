Imports System.Text

''' <summary>
''' The source, text, hex and HTML editors as Main.CreateEditorBySpecs makes them: a file
''' is loaded, changed as the user would, saved and read back from disk.
''' </summary>
Public Class EditorTests
    Inherits TempFolderTests

    ''' <summary>
    ''' Writes the bytes to the temp folder, lets Main.CreateEditorBySpecs choose the editor class
    ''' from classname, and requires Load to succeed.
    ''' </summary>
    Private Function Open(ByVal classname As String, ByVal name As String, ByVal contents As Byte(), Optional ByVal builder As String = "") As SubClass_MyBase
        Dim file As String = Path.Combine(dir, name)
        IO.File.WriteAllBytes(file, contents)
        Dim editor = Global.Phoenix.My.MyProject.Forms.Main.CreateEditorBySpecs(New Class_FileSpecs With {.ClassName = classname, .DocPath = file, .Builder = builder})
        Assert.True(editor.Load(file))
        Return editor
    End Function

    ' The text view the user types into (the first pane of the SyntaxEdit).
    Private Shared Function View(ByVal edit As QWhale.Editor.SyntaxEdit) As TextBox
        ' Inside the SyntaxEdit, the first control is a SplitContainer, and the text box sits
        ' first in its Panel1.
        Return CType(CType(edit.Controls(0), SplitContainer).Panel1.Controls(0), TextBox)
    End Function

    <Theory>
    <InlineData("SourceCode", vbCrLf)>
    <InlineData("MacSource", vbCr)>
    <InlineData("LinuxSource", vbLf)>
    Public Sub SourceEditorSavesEditedTextWithItsVariantsLineEnding(ByVal classname As String, ByVal terminator As String)
        ' The input mixes LF, CR and CRLF, so the saved file shows that every line ending is
        ' rewritten to the variant's terminator.
        Dim editor = Open(classname, "prog.asm", Encoding.ASCII.GetBytes("start" & vbLf & "ldx #$400" & vbCr & "rts" & vbCrLf))
        Dim typing = View(CType(editor.Control, Control_SourceCode).syntaxedit)
        typing.Select(0, 0)
        typing.SelectedText = "; hi" & vbCrLf
        Assert.True(editor.DocChanged)
        Assert.True(editor.Save())
        ' The trailing empty item puts a terminator after "rts"; for MacSource the expected text
        ' is "; hi", "start", "ldx #$400" and "rts", each followed by CR.
        Assert.Equal(String.Join(terminator, "; hi", "start", "ldx #$400", "rts", ""), IO.File.ReadAllText(editor.DocPath))
        Assert.False(editor.DocChanged)
    End Sub

    <Theory>
    <InlineData("SourceCode")>
    <InlineData("MacSource")>
    <InlineData("LinuxSource")>
    <InlineData("Text")>
    Public Sub SaveThatCannotWriteLeavesTheDocumentChanged(ByVal classname As String)
        Window.Activate()
        Dim editor = Open(classname, "prog.asm", Encoding.ASCII.GetBytes("rts"))
        ' The source variants wrap their SyntaxEdit in Control_SourceCode, while the Text editor's
        ' control is the SyntaxEdit itself.
        Dim edit = If(TypeOf editor.Control Is Control_SourceCode, CType(editor.Control, Control_SourceCode).syntaxedit, CType(editor.Control, QWhale.Editor.SyntaxEdit))
        View(edit).SelectedText = "; hi"
        ' The folder "gone" does not exist, so the write fails and the change must stay pending.
        editor.DocPath = Path.Combine(dir, "gone", "prog.asm")
        Assert.False(editor.Save())
        Assert.True(editor.DocChanged)
    End Sub

    <Fact>
    Public Sub SourceEditorTakesTheBuildersSchemeAndSettingsFromTheSyntaxFolders()
        ' The scheme and the settings are written under the builder's name in the program's syntax
        ' folders, while the tool names files in another folder.
        IO.File.WriteAllText(Path.Combine(Globals.SyntaxSchemesFolder, "asm6809.xml"), "<LexScheme><Name>asm6809</Name></LexScheme>")
        Dim settings As New QWhale.Editor.Dialogs.SyntaxSettings
        Dim sample As New QWhale.Editor.SyntaxEdit
        sample.Gutter.Visible = True
        settings.LoadFromEdit(sample)
        settings.SaveFile(Path.Combine(Globals.SyntaxSettingsFolder, "asm6809.settings"))
        Dim tool As New class_Tool("ASM6809", "asm6809.exe", "") With {.LexerSchemeFile = "/elsewhere/asm6809.xml", .EditorSettingsFile = "/elsewhere/asm6809.settings"}
        Globals.Tools.Add(tool)
        Try
            ' The builder is given in lower case, while the tool is registered as "ASM6809".
            Dim editor = CType(Open("LinuxSource", "prog.asm", New Byte() {}, "asm6809"), SuperClass_LinuxSource)
            Dim saved As String = Path.Combine(dir, "scheme.xml")
            editor.parser1.Scheme.SaveFile(saved)
            Assert.Contains("asm6809", IO.File.ReadAllText(saved))
            Assert.True(editor.editor.syntaxedit.Gutter.Visible)
        Finally
            ' The tool is removed so that later tests do not see it.
            Globals.Tools.ToolBox.Remove(tool)
        End Try
    End Sub

    <Fact>
    Public Sub SourceEditorBookmarksSplitAndStatusLine()
        Dim editor = CType(Open("SourceCode", "marks.asm", Encoding.ASCII.GetBytes("a" & vbCrLf & "b" & vbCrLf & "c" & vbCrLf & "d" & vbCrLf & "ee")), SuperClass_SourceCode)
        Dim ctl = editor.editor
        Dim typing = View(ctl.syntaxedit)
        typing.Select(3, 0)
        Click(ctl.bbToggleBookmark)
        typing.Select(9, 0)
        Click(ctl.bbToggleBookmark)
        typing.Select(13, 0)
        Click(ctl.bbNextBookmark)
        Assert.Equal("Line 2 of 5,  Character 1", ctl.ToolStripStatusLabel1.Text)
        Click(ctl.bbPreviousBookmark)
        Assert.Equal("Line 4 of 5,  Character 1", ctl.ToolStripStatusLabel1.Text)
        Click(ctl.bbClearBookmarks)
        Click(ctl.bbNextBookmark)
        Assert.Equal("Line 4 of 5,  Character 1", ctl.ToolStripStatusLabel1.Text)
        ' Typing marks the source modified; the line keeps following the caret.
        typing.SelectedText = "x"
        Assert.Equal("Line 4 of 5,  Character 2", ctl.ToolStripStatusLabel1.Text)

        ' The first press shows the second pane side by side; the second press collapses it again.
        Click(ctl.bbSplitV)
        Dim split = CType(ctl.syntaxedit.Controls(0), SplitContainer)
        Assert.False(split.Panel2Collapsed)
        Assert.Equal(Orientation.Vertical, split.Orientation)
        Click(ctl.bbSplitV)
        Assert.True(split.Panel2Collapsed)
    End Sub

    <Fact>
    Public Sub TextEditorEditCommandsAndSave()
        Dim editor = Open("Text", "notes.txt", Encoding.ASCII.GetBytes("one two"))
        Dim typing = View(CType(editor.Control, QWhale.Editor.SyntaxEdit))
        ' Cutting "one " leaves "two"; pasting at offset 3, its end, gives "twoone ".
        typing.Select(0, 4)
        editor.CutSelection()
        typing.Select(3, 0)
        editor.PasteSelection()
        Assert.True(editor.DocChanged)
        Assert.True(editor.Save())
        Assert.Equal("twoone ", IO.File.ReadAllText(editor.DocPath))
        ' Undo takes back the paste, so the next save writes "two".
        editor.Undo()
        editor.Save()
        Assert.Equal("two", IO.File.ReadAllText(editor.DocPath))
    End Sub

    <Fact>
    Public Sub HexEditorSavesAChangedByteAndAnEmptiedFile()
        Dim editor = CType(Open("Hex", "data.bin", New Byte() {1, 2, 3, 4}), SuperClass_HexEditor)
        editor.editor.ByteProvider.WriteByte(2, &HAB)
        Assert.True(editor.Save())
        Assert.Equal(New Byte() {1, 2, &HAB, 4}, IO.File.ReadAllBytes(editor.DocPath))
        ' Deleting all four bytes must still save, writing an empty file.
        editor.editor.ByteProvider.DeleteBytes(0, 4)
        Assert.True(editor.Save())
        Assert.Empty(IO.File.ReadAllBytes(editor.DocPath))
    End Sub

    <Fact>
    Public Sub HtmlEditorLoadsUtf8AndClosingSavesTextAndTitle()
        ' The title holds é and the body holds U+2603, so loading and saving must keep UTF-8.
        Dim page As String = "<html><head><title>Caf" & ChrW(233) & "</title></head><body><p>Snow " & ChrW(&H2603) & "</p></body></html>"
        Dim editor = CType(Open("HTML", "page.htm", Encoding.UTF8.GetBytes(page)), SuperClass_HTMLeditor)
        ' The document name is taken from the page's title.
        Assert.Equal("Caf" & ChrW(233), editor.DocName)
        editor.editor.HtmlTitleBox.Text = "Men" & ChrW(250)
        editor.editor.WinFormHtmlEditor1.DocumentHtml = editor.editor.WinFormHtmlEditor1.DocumentHtml.Replace("Snow", "Cold snow")
        Assert.True(editor.DocChanged)
        ' Closing a changed page saves it, and the file then holds the new title and the edited
        ' body.
        Assert.True(editor.CloseProperly())
        Dim saved As String = IO.File.ReadAllText(editor.DocPath, Encoding.UTF8)
        Assert.Contains("<title>Men" & ChrW(250) & "</title>", saved)
        Assert.Contains("Cold snow " & ChrW(&H2603), saved)
    End Sub
End Class
