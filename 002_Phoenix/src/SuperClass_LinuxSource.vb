' Wraps a syntax-highlighting editor control as one document tab on top of SubClass_MyBase. The
' constructor wires text-change tracking, loads the scheme and editor settings for the tool whose
' Nickname matches Builder, and then applies the font and colors from the file specs. DocChanged
' is set on every edit, cleared by Save and checked by CloseProperly before the editor is
' disposed. Load, Save and SaveAs keep DocPath current. Edit, find and print commands go to the
' inner control first and then to the base class.
Imports System.ComponentModel
Public Class SuperClass_LinuxSource
    Inherits SubClass_MyBase

    Friend WithEvents editor As Phoenix.Control_SourceCode = New Control_SourceCode
    ''' <summary>
    ''' Serves as the editor's lexer, and ChangeLexerScheme loads the scheme file into its Scheme.
    ''' </summary>
    Friend WithEvents parser1 As QWhale.Syntax.Parser = New QWhale.Syntax.Parser ''## Initialize
    Friend WithEvents scheme1 As QWhale.Syntax.Lexer.Lexer = New QWhale.Syntax.Lexer.Lexer ''## Initialize
    ''' <summary>
    ''' Holds an editor settings file; ChangeSyntaxSettings loads it and copies it onto or off the
    ''' inner syntaxedit.
    ''' </summary>
    Friend WithEvents GlobalSettings As QWhale.Editor.Dialogs.SyntaxSettings = New QWhale.Editor.Dialogs.SyntaxSettings

#Region "|   Abstract Members   |"
    Public Overrides ReadOnly Property Control() As System.Windows.Forms.Control
        Get
            Return editor
        End Get
    End Property
    ''' <summary>
    ''' Returns the inner syntaxedit rather than the wrapper, so keyboard focus goes to the text
    ''' area itself.
    ''' </summary>
    Public Overrides ReadOnly Property FocusControl() As System.Windows.Forms.Control
        Get
            Return editor.syntaxedit
        End Get
    End Property
    Public Overrides ReadOnly Property RibbonPage() As DevExpress.XtraBars.Ribbon.RibbonPage
        Get
            Return editor.RibbonPage1
        End Get
    End Property

#End Region
    Public Sub New(ByVal specs As Class_FileSpecs)
        MyBase.New(specs)

        ' Any text modification marks the document dirty through TextChangedEventHandler.
        AddHandler editor.TextModifiedEvent, AddressOf TextChangedEventHandler
        ' The scheme is loaded into parser1 before parser1 is assigned as the editor's lexer on
        ' the next lines.
        ChangeLexerScheme()
        With editor.syntaxedit
            .Lexer = parser1
            'QW Syntax Editor written in .NET is using the standard ".NET" line break (13,10). 
            'However, some text processing tools do not recognize this. 
            'Therefore it is possible to set it to another value. 
            'This is just for the LoadFile and SaveFile functions. 
            .Lines.LineTerminator = vbLf
        End With
        ' Settings are applied before the spec colors and font, so specs.BackgroundColor replaces
        ' the Color.Empty that ChangeSyntaxSettings sets.
        ChangeSyntaxSettings()

        With (editor.syntaxedit)
            .ForeColor = Color.Black
            .Font = specs.DocFont
            .BackColor = specs.BackgroundColor
            .Dock = DockStyle.Fill
        End With
        editor.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Raises DocChanged, which only Save clears and which CloseProperly reads to decide whether to
    ''' prompt.
    ''' </summary>
    Public Sub TextChangedEventHandler()
        Me.DocChanged = True
    End Sub

    ''' <summary>
    ''' Reloads parser1's scheme from the tool entry whose Nickname matches Builder, ignoring case
    ''' but not surrounding spaces.
    ''' </summary>
    Public Overrides Sub ChangeLexerScheme()
        If Not Me.parser1 Is Nothing Then
            Try
                Dim t As Class_Tool
                ' The loop does not stop at a match, so if several tools match, each scheme loads
                ' in turn and the last one stays.
                For Each t In Globals.Tools.ToolBox
                    If t.Nickname.ToLower = Me.Builder.ToLower Then

                        Try
                            If Not t.LexerSchemeFile.Trim = "" Then
                                ' Only the file name of LexerSchemeFile is kept; the folder always
                                ' comes from Globals.SyntaxSchemesFolder.
                                Dim F As String = System.IO.Path.Combine(Globals.SyntaxSchemesFolder, System.IO.Path.GetFileName(t.LexerSchemeFile))
                                Me.parser1.Scheme.LoadFile(F)
                            End If
                        Catch ex As Exception
                            MsgBox("Can't load source code editor scheme file: ", MsgBoxStyle.Exclamation, t.LexerSchemeFile)
                        End Try
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the matching tool's settings file onto the editor, then sets fixed line-separator,
    ''' scrolling, printing and gutter options; any exception is swallowed.
    ''' </summary>
    Public Overrides Sub ChangeSyntaxSettings()
        If Not Me.GlobalSettings Is Nothing Then
            Try
                Dim t As Class_Tool
                For Each t In Globals.Tools.ToolBox
                    ' Unlike ChangeLexerScheme, both sides are trimmed before the case-insensitive
                    ' comparison.
                    If Me.Builder.ToLower.Trim = t.Nickname.ToLower.Trim Then

                        Try
                            If Not t.EditorSettingsFile.Trim = "" Then
                                Dim F As String = System.IO.Path.Combine(Globals.SyntaxSettingsFolder, System.IO.Path.GetFileName(t.EditorSettingsFile))
                                Me.GlobalSettings.LoadFile(F)
                                Me.GlobalSettings.ApplyToEdit(editor.syntaxedit)
                            End If
                            ' Leaves the loop after the first matching tool even when its settings
                            ' file is blank, so LoadFromEdit below is not reached for that tool.
                            Exit For
                        Catch ex As Exception

                        End Try
                    End If
                    ' Runs once for every tool checked before the match, copying the current
                    ' editor state back into GlobalSettings.
                    Me.GlobalSettings.LoadFromEdit(editor.syntaxedit)
                Next


                With editor.syntaxedit
                    .BackColor = Color.Empty
                    .LineSeparator.Options = QWhale.Editor.SeparatorOptions.Default

                    .LineSeparator.HighlightBackColor = _
                            Color.FromArgb(255, 226, 223, 206)

                    .LineSeparator.LineColor = _
                            Color.FromArgb(255, 206, 203, 196)

                    .Scrolling.WindowOriginX = 0
                    .Scrolling.WindowOriginY = 0
                    .Scrolling.Options = QWhale.Editor.ScrollingOptions.Default
                    .Printing.Options = QWhale.Editor.PrintOptions.Default
                End With

                With editor.syntaxedit.Gutter
                    .LineNumbersBackColor = _
                            Color.FromArgb(255, 236, 233, 216)
                    ' Adds background drawing and line numbers while keeping whatever gutter
                    ' options were already set.
                    .Options = .Options Or _
                            QWhale.Editor.GutterOptions.DrawBackground Or _
                            QWhale.Editor.GutterOptions.DrawLineNumber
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

    Public Overrides Sub Find()
        editor.Find()
        MyBase.Find()
    End Sub
    Public Overrides Sub Replace()
        editor.Replace()
        MyBase.Replace()
    End Sub
    Public Overrides Sub SelectAll()
        editor.SelectAll()
        MyBase.SelectAll()
    End Sub
    Public Overrides Sub CutSelection()
        ' The base class is notified only when the editor reports the operation as done; the same
        ' rule holds for copy, paste and delete.
        If editor.CutSelection Then MyBase.CutSelection()
    End Sub
    Public Overrides Sub CopySelection()
        If editor.CopySelection Then MyBase.CopySelection()
    End Sub
    Public Overrides Sub PasteSelection()
        If editor.PasteSelection Then MyBase.PasteSelection()
    End Sub
    Public Overrides Sub DeleteSelection()
        If editor.DeleteSelection Then MyBase.DeleteSelection()
    End Sub
    Public Overrides Sub Undo()
        editor.Undo()
        MyBase.Undo()
    End Sub
    Public Overrides Sub Redo()
        editor.Redo()
        MyBase.Redo()
    End Sub

    ''' <summary>
    ''' On success DocPath takes the new path; on failure the user is told and DocPath is left
    ''' unchanged.
    ''' </summary>
    Public Overrides Function Load(ByVal path As String) As Boolean
        Try
            editor.syntaxedit.LoadFile(path)
            Me.DocPath = path
            Return True
        Catch ex As Exception
            MsgBox("Can't load the file: " & vbNewLine & path)
            Return False
        End Try

    End Function
    Public Overrides Function Save() As Boolean
        Try
            ' Converts CRLF to the editor's LineTerminator (vbLf, set in the constructor) because
            ' WriteAllText bypasses the editor's own SaveFile.
            System.IO.File.WriteAllText(Me.DocPath, editor.syntaxedit.Lines.Text.Replace(vbCrLf, editor.syntaxedit.Lines.LineTerminator))
            ' The editor's Modified flag and DocChanged are both cleared only after the write
            ' succeeds.
            editor.syntaxedit.Modified = False
            Me.DocChanged = False
            Return True
        Catch ex As Exception
            MsgBox("There was a problem saving the file: " & Me.DocPath)
        End Try
        Return False
    End Function
    Public Overrides Function SaveAs() As Boolean
        Dim startFolder As String = GetTargetFolder(Me.DocPath)
        Dim title As String = "Save Source Code (" & Me.DocPath & ") As: "
        ' The first filter entry offers *.src and the second any file; AddExtension appends .src
        ' when the user gives no extension.
        Dim filter As String = "Source Code|*.src|Source Code|*.*"
        Using dialog As New System.Windows.Forms.SaveFileDialog With { _
                .AddExtension = True, _
                .Filter = filter, _
                .InitialDirectory = startFolder, _
                .Title = title, _
                .FileName = System.IO.Path.GetFileName(Me.DocPath)}
            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' DocPath changes before Save runs, so it keeps the new name even if the write
                ' then fails.
                Me.DocPath = dialog.FileName
                Return Save()
            End If
        End Using
        ' Reached when the dialog is cancelled.
        Return False
    End Function

#Region "|   Editor Properties   |"

    Private Sub sedit_gutter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Point As Point = editor.syntaxedit.PointToClient(System.Windows.Forms.Control.MousePosition)
        Dim hti As QWhale.Editor.HitTestInfo
        hti = New QWhale.Editor.HitTestInfo()

        If Not hti.HitTest & 256 Then
            editor.syntaxedit.Source.BookMarks.ToggleBookMark(editor.syntaxedit.Position, Integer.MaxValue)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Returns False only on Cancel or a failed save; choosing No discards the changes and still
    ''' returns True.
    ''' </summary>
    Public Overrides Function CloseProperly() As Boolean
        Dim ok As Boolean = True
        If Me.DocChanged Then
            Dim msg As String = Me.DocPath
            Dim res As MsgBoxResult = MessageBox.Show(msg, "Save changes to this file?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If res = MsgBoxResult.Cancel Then
                ok = False
            ElseIf res = MsgBoxResult.Yes Then
                ok = Me.Save()
            End If
        End If
        ' The editor is disposed only when closing goes ahead, and errors from disposal are
        ' ignored.
        If ok Then
            Try
                Me.editor.Dispose()
            Catch ex As Exception

            End Try

        End If
        Return ok
    End Function

    <Description("The background color of this editor"), Category("Editor")> _
    Public Overrides Property BackgroundColor() As System.Drawing.Color
        Get
            Return editor.syntaxedit.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' Writes the color back into this editor's stored specs; if that fails, the color is
            ' still applied to the control below.
            Try
                Globals.SpecsForEditor(Me).BackgroundColor = Value
            Catch ex As Exception

            End Try
            editor.syntaxedit.BackColor = Value
        End Set
    End Property

    <Category("Editor")> _
    Public Overrides Property DocFont() As System.Drawing.Font
        Get
            Return editor.syntaxedit.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            With editor.syntaxedit
                .Font = Value
                ' Sizes the line-number gutter to the digit count of the line count plus one, for
                ' example 250 lines gives 3 + 1 = 4.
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

#Region "|  Printing  |"
    Public Overrides Sub PageSetupDialog()
        editor.syntaxedit.Printing.ExecutePageSetupDialog()
    End Sub

    Public Overrides Sub PrintDialog()
        ' Sets the standard WinForms print dialog to use its newer style before it is shown.
        editor.syntaxedit.Printing.PrintDialog.UseEXDialog = True
        ' Printing starts only when the user confirms the dialog with OK.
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
