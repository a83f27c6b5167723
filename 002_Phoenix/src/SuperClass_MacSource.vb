' Hosts a source-code document inside the shared document framework by wrapping a
' Control_SourceCode and its QWhale syntax edit. The constructor builds the editor, hooks its
' text-modified event to the DocChanged flag, loads the lexer scheme and editor settings chosen by
' the tool whose nickname matches Builder, then applies the font and colours from the file specs.
' Edit commands go to the editor first and then to the base class. Load, Save and SaveAs move text
' between disk and the editor and keep DocPath and DocChanged in step, and CloseProperly uses
' DocChanged to decide whether to prompt before disposing the editor.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.ComponentModel
Imports System.Security
Imports System.Security.Permissions
Imports System.Net.Cache
Imports QWhale.Syntax
Imports QWhale.Syntax.Lexer
Imports QWhale.Editor
Imports QWhale.Editor.TextSource
Imports QWhale.Common
Imports QWhale.Editor.Dialogs

Public Class SuperClass_MacSource
  Inherits Phoenix.SubClass_MyBase

#Region "* * * OBJECTS * * * OBJECTS * * * OBJECTS * * * OBJECTS * * *"
  Friend WithEvents editor As Control_SourceCode
  Friend WithEvents parser1 As Parser
  Friend WithEvents scheme1 As QWhale.Syntax.Lexer.Lexer
  Friend WithEvents GlobalSettings As SyntaxSettings
#End Region

#Region "* * * OBJECTS * * * OBJECTS * * * OBJECTS * * * OBJECTS * * * SUBLASSED"
  Public Overrides ReadOnly Property Control() As System.Windows.Forms.Control
    Get
      Return editor
    End Get
  End Property
  Public Overrides ReadOnly Property FocusControl() As System.Windows.Forms.Control
    Get
      ' Returns the inner syntax edit rather than the wrapper, so focus lands on the text surface
      ' itself.
      Return editor.syntaxedit
    End Get
  End Property
  Public Overrides ReadOnly Property RibbonPage() As DevExpress.XtraBars.Ribbon.RibbonPage
    Get
      Return editor.RibbonPage1
    End Get
  End Property

#End Region

#Region "* * * BASE METHODS & FUNCTIONS * * * BASE METHODS & FUNCTIONS * * * BASE METHODS & FUNCTIONS * * * BASE"

#Region "    SUPERCLASS: NEW() "

  Public Sub New(ByVal specs As Class_FileSpecs)
    MyBase.New(specs)


    editor = New Control_SourceCode
    parser1 = New Parser
    scheme1 = New QWhale.Syntax.Lexer.Lexer
    GlobalSettings = New SyntaxSettings
    ' Any edit reported by the wrapper marks the document dirty, and CloseProperly relies on that
    ' flag to decide whether to prompt.
    AddHandler editor.TextModifiedEvent, AddressOf TextChangedEventHandler
    ChangeLexerScheme()
    With editor.syntaxedit
      .Lexer = parser1
      .Lines.LineTerminator = vbCr
    End With

    ' Must come before the specs are applied below, because it sets BackColor to Color.Empty;
    ' applying the specs afterwards lets their background colour win.
    ChangeSyntaxSettings()

    With editor.syntaxedit
      .ForeColor = Color.Black
      .Font = specs.DocFont
      .BackColor = specs.BackgroundColor
      .Dock = DockStyle.Fill
    End With
    editor.Dock = DockStyle.Fill

  End Sub
  Sub TextChangedEventHandler()
    DocChanged = True
  End Sub

#End Region

#Region "    SUPERCLASS: CHANGE LEXER SCHEME "

  Public Overrides Sub ChangeLexerScheme()
    ' Does nothing until parser1 exists. Each tool whose nickname matches Builder, ignoring case
    ' but not surrounding spaces, loads its scheme, so with several matches the last one loaded
    ' stays in effect. Only the file name of the tool's path is kept, and it is always looked up
    ' in SyntaxSchemesFolder.
    If parser1 Is Nothing = False Then
      Try

        For Each tool As class_Tool In Globals.Tools.ToolBox
          If tool.Nickname.ToLower = Builder.ToLower Then
            Try
              If tool.LexerSchemeFile.Trim <> "" Then
                Dim fi As String = Path.Combine(Globals.SyntaxSchemesFolder, Path.GetFileName(tool.LexerSchemeFile))
                parser1.Scheme.LoadFile(fi)
              End If
            Catch ex As Exception
              ' A failed load is reported but does not stop the loop, so later matching tools are
              ' still tried.
              MsgBox("Can't load source code editor scheme file: " & tool.LexerSchemeFile, MsgBoxStyle.Exclamation)
            End Try
          End If
        Next
      Catch ex As Exception
      End Try
    End If
  End Sub
#End Region

#Region "    SUPERCLASS: CHANGE SYNTAX SETTINGS "
  Public Overrides Sub ChangeSyntaxSettings()
    If GlobalSettings Is Nothing = False Then

      Try
        For Each tool As class_Tool In Globals.Tools.ToolBox
          ' This comparison trims both names, unlike the one in ChangeLexerScheme.
          If Builder.ToLower.Trim = tool.Nickname.ToLower.Trim Then
            Try
              If tool.EditorSettingsFile.Trim <> "" Then
                GlobalSettings.LoadFile(Path.Combine(Globals.SyntaxSettingsFolder, Path.GetFileName(tool.EditorSettingsFile)))
                GlobalSettings.ApplyToEdit(editor.syntaxedit)
              End If
              ' A match leaves the loop even when its settings file is blank. If LoadFile or
              ' ApplyToEdit throws, this line is skipped and the loop goes on to later tools.
              Exit For
            Catch ex As Exception

            End Try
          End If
          ' Runs for each tool visited before the match, and again after a failed load, so
          ' GlobalSettings is refreshed from the editor's current state.
          GlobalSettings.LoadFromEdit(editor.syntaxedit)
        Next

        With editor.syntaxedit
          .BackColor = Color.Empty
          .LineSeparator.Options = SeparatorOptions.ShowBackground
          .LineSeparator.HighlightBackColor = Color.FromArgb(255, 226, 223, 206)
          .LineSeparator.LineColor = Color.FromArgb(255, 206, 203, 196)
          .Scrolling.WindowOriginX = 0
          .Scrolling.WindowOriginY = 0
          ' Assignment replaces all scrolling options, whereas the gutter options below are ORed
          ' into the existing ones.
          .Scrolling.Options = ScrollingOptions.HScrollNeed Or ScrollingOptions.VScroll Or ScrollingOptions.VScrollToLastLine Or ScrollingOptions.ImmediateUpdate
          .Printing.Options = PrintOptions.PrintLineNumbers Or PrintOptions.PrintPageNumber
        End With


        With editor.syntaxedit.Gutter
          .LineNumbersBackColor = Color.FromArgb(255, 236, 233, 216)
          .Options = .Options Or GutterOptions.ShowLineNumbers Or GutterOptions.LinesPartiallyVisible
          .BrushColor = Color.White
          .LineNumbersStart = 1
          .LineNumbersRightIndent = 8
          .LineNumbersLeftIndent = 12
          .LineNumbersAlignment = StringAlignment.Far
        End With
      Catch ex As Exception

      End Try
    End If
  End Sub
#End Region

#Region "    SUPERCLASS: EDIT FUNCTIONS "

  ' Find
  Public Overrides Sub Find()
    editor.Find()
    MyBase.Find()
  End Sub

  ' Replace
  Public Overrides Sub Replace()
    editor.Replace()
    MyBase.Replace()
  End Sub

  ' SelectAll
  Public Overrides Sub SelectAll()
    editor.SelectAll()
    MyBase.SelectAll()
  End Sub

  ' CutSelection
  Public Overrides Sub CutSelection()
    ' The base action runs only when the editor reports that the operation took place. Find,
    ' Replace, SelectAll, Undo and Redo call the base unconditionally.
    If editor.CutSelection = True Then
      MyBase.CutSelection()
    End If
  End Sub
  ' CopySelection
  Public Overrides Sub CopySelection()
    If editor.CopySelection = True Then
      MyBase.CopySelection()
    End If
  End Sub
  ' PasteSelection
  Public Overrides Sub PasteSelection()
    If editor.PasteSelection = True Then
      MyBase.PasteSelection()
    End If
  End Sub
  ' Empty selection
  Public Overrides Sub DeleteSelection()
    If editor.DeleteSelection = True Then
      MyBase.DeleteSelection()
    End If
  End Sub

  ' Undo 
  Public Overrides Sub Undo()
    editor.Undo()
    MyBase.Undo()
  End Sub

  ' Redo
  Public Overrides Sub Redo()
    editor.Redo()
    MyBase.Redo()
  End Sub
#End Region

#Region "    SUPERCLASS: LOAD and SAVE FUNCTIONS "
  ' Load
  Public Overrides Function Load(ByVal path As String) As Boolean
    Try
      editor.syntaxedit.LoadFile(path)
      ' DocPath changes only after LoadFile succeeds, so a failed load leaves the previous path in
      ' place.
      Me.DocPath = path
      Return True
    Catch ex As Exception
      MsgBox("Can't load the file: " + Chr(13) + Chr(10) + path)
      Return False
    End Try
  End Function

  ' Save 
  Public Overrides Function Save() As Boolean

    Try
      ' The text is written first. The Modified and DocChanged flags are cleared only if the write
      ' succeeds, so a failed save leaves the document marked dirty.
      File.WriteAllText(Me.DocPath, editor.syntaxedit.Lines.Text)
      editor.syntaxedit.Modified = False
      DocChanged = False
      Return True
    Catch ex As Exception
      MsgBox("There was a problem saving the file: " + Me.DocPath)
    End Try
    Return False
  End Function

  ' Save As
  Public Overrides Function SaveAs() As Boolean
    Dim targetFolder As String = GetTargetFolder(Me.DocPath)
    Dim title As String = "Save Source Code (" + Me.DocPath + ") As: "
    Dim filter As String = "Source Code|*.src|Source Code|*.*"
    ' With AddExtension set, a name typed without an extension gets .src while the first filter
    ' entry is selected.
    Using d As New SaveFileDialog() With {.AddExtension = True, .Filter = filter, .InitialDirectory = targetFolder, .Title = title, .FileName = Path.GetFileName(DocPath)}
      If d.ShowDialog = DialogResult.OK Then
        ' DocPath is replaced before saving, so it keeps the new name even if Save then fails. A
        ' cancelled dialog returns False and leaves the path unchanged.
        Me.DocPath = d.FileName
        Return Save()
      End If
    End Using
    Return False
  End Function

#End Region

#Region "    FORM FUNCTIONS "

  ' Double-clicking in the gutter will add a bookmark
  Private Sub sedit_gutter(ByVal sender As Object, ByVal e As EventArgs)
    'Convert double-click coordinates to client coordinates.
    Dim pointClient As Point = editor.syntaxedit.PointToClient(System.Windows.Forms.Control.MousePosition)
    Dim objHitTestInfo As New HitTestInfo()
    If (Not (objHitTestInfo.HitTest & HitTest.Gutter)) <> 0 Then
      'Toggles the bookmark.
      editor.syntaxedit.Source.BookMarks.ToggleBookMark(editor.syntaxedit.Position, Integer.MaxValue)
    End If
  End Sub

#End Region

#Region "    SUPERCLASS: CLOSE"

  Public Overrides Function CloseProperly() As Boolean
    Dim okToClose As Boolean = True

    If DocChanged Then
      Dim u As String = DocPath
      ' The path is shown as the message text and the question as the caption. Cancel and Yes are
      ' compared through MsgBoxResult, whose numeric values are the same as DialogResult's.
      Dim result As MsgBoxResult = MessageBox.Show(u, "Save changes to this file?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
      If result = MsgBoxResult.Cancel Then
        okToClose = False
      ElseIf result = MsgBoxResult.Yes Then
        okToClose = Save()
      End If

    End If
    ' Cancel, or a Yes whose save fails, keeps the document open and the editor alive.
    If okToClose Then
      Try
        ' Errors during disposal are ignored, so the close still reports success.
        editor.Dispose()
      Catch ex As Exception
      End Try
    End If
    Return okToClose
  End Function

#End Region

#End Region

#Region "* * * SPECIFIC METHODS & FUNCTIONS * * * SPECIFIC METHODS & FUNCTIONS * * * SPECIFIC METHODS & FUNCTIONS"

  <Category("Editor")> _
  <Description("The background color of this editor")> _
  Public Overrides Property BackgroundColor() As System.Drawing.Color
    Get
      Return editor.syntaxedit.BackColor
    End Get
    Set(ByVal value As System.Drawing.Color)
      Try
        ' The colour is stored in this editor's specs entry if one can be found. A failure there
        ' is ignored, and the control is recoloured either way.
        Globals.SpecsForEditor(Me).BackgroundColor = value
      Catch ex As Exception
      End Try
      editor.syntaxedit.BackColor = value
    End Set
  End Property

  <Category("Editor")> _
  Public Overrides Property DocFont() As System.Drawing.Font
    Get
      Return editor.syntaxedit.Font
    End Get
    Set(ByVal value As System.Drawing.Font)

      With editor.syntaxedit
        .Font = value
        ' The gutter width is one more than the digit count of the line count; for example, 250
        ' lines gives "250", which is 3 digits, so the width becomes 4.
        .Gutter.MaxLineNumberLength = Len(editor.syntaxedit.Lines.Count.ToString) + 1
        .Gutter.Visible = True

        .Invalidate()
        .Refresh()
        .UpdateView()

        .Invalidate()
        .Refresh()
        .Show()
        .Select()
      End With
    End Set
  End Property

  Public Overrides Sub PageSetupDialog()
    editor.syntaxedit.Printing.ExecutePageSetupDialog()

  End Sub

  Public Overrides Sub PrintDialog()
    ' Both the print dialog and the preview enable UseEXDialog on the print dialog before it is
    ' shown. Printing starts only if the user confirms with OK.
    editor.syntaxedit.Printing.PrintDialog.UseEXDialog = True
    If editor.syntaxedit.Printing.ExecutePrintDialog() = Windows.Forms.DialogResult.OK Then
      editor.syntaxedit.Printing.Print()
    End If

  End Sub
  Public Overrides Sub PrintPreviewDialog()
    editor.syntaxedit.Printing.PrintDialog.UseEXDialog = True
    editor.syntaxedit.Printing.ExecutePrintPreviewDialog()
  End Sub

#End Region

End Class
