' Wraps a syntax-highlighting source editor as one document type of the host's editor framework.
' It forwards edit, file and print commands to that editor and keeps DocChanged in step with its
' text. The constructor wires the text-modified event and loads the lexer scheme and editor
' settings. It picks them by matching Builder against each tool's Nickname, then applies the
' spec's font and colours last. Scheme and settings files are found by file name only, inside
' SyntaxSchemesFolder and SyntaxSettingsFolder. Saving clears both the editor's Modified flag and
' DocChanged, and closing prompts to save and disposes the control only when the close goes ahead.
Imports System.ComponentModel

Public Class SuperClass_SourceCode
    Inherits SubClass_MyBase

#Region " Fields "
    ''' <summary>
    ''' Composite control holding the syntax editor (syntaxedit) and a ribbon page; Control,
    ''' FocusControl and RibbonPage each expose a part of it.
    ''' </summary>
    Friend WithEvents editor As New Control_SourceCode

    ''' <summary>
    ''' Becomes syntaxedit's lexer in the constructor; ChangeLexerScheme loads its Scheme from the
    ''' matching tool's scheme file.
    ''' </summary>
    Friend WithEvents parser1 As New QWhale.Syntax.Parser

    Friend WithEvents scheme1 As New QWhale.Syntax.Lexer.Lexer

    ''' <summary>
    ''' Carrier for editor settings: it is either loaded from a settings file and applied to
    ''' syntaxedit, or filled from syntaxedit's current settings.
    ''' </summary>
    Friend WithEvents GlobalSettings As New QWhale.Editor.Dialogs.SyntaxSettings
#End Region

#Region " Properties "
    <Browsable(False)> _
    Public Overrides ReadOnly Property Control() As System.Windows.Forms.Control
        Get
            Return editor
        End Get
    End Property

    'Tell the user control which control to direct the focus to
    <Browsable(False)> _
    Public ReadOnly Overloads Overrides Property FocusControl() As System.Windows.Forms.Control
        Get
            ' Focus goes to the inner syntax editor rather than the wrapping control, so keyboard
            ' input lands in the text.
            Return editor.syntaxedit
        End Get
    End Property

    Public Overrides ReadOnly Property RibbonPage() As DevExpress.XtraBars.Ribbon.RibbonPage
        Get
            Return editor.RibbonPage1
        End Get
    End Property
#End Region

#Region " Instance Constructors "
    Sub New(ByVal specs As Class_FileSpecs)
        MyBase.New(specs)
        AddHandler editor.TextModifiedEvent, AddressOf TextChangedEventHandler
        ' The scheme is loaded into parser1 before parser1 is made the lexer below.
        ChangeLexerScheme()

        'Set Syntax Editor's Lexer
        With editor.syntaxedit
            .Lexer = parser1
        End With

        'Set Syntax Editor's settings
        ChangeSyntaxSettings()

        'Create the best fit for this application
        With editor.syntaxedit
            ' These run after ChangeSyntaxSettings, which sets BackColor to Color.Empty, so the
            ' spec's font and background colour win over any loaded settings.
            .ForeColor = Color.Black
            .Font = specs.DocFont
            .BackColor = specs.BackgroundColor
            .Dock = DockStyle.Fill
        End With

        editor.Dock = DockStyle.Fill

    End Sub
#End Region

#Region " Methods "
    Public Sub TextChangedEventHandler()
        ' Any text edit marks the document dirty; only a successful Save clears the flag.
        Me.DocChanged = True
    End Sub

    'Choose lexer scheme according to the builder chosen
    Public Overrides Sub ChangeLexerScheme()
        If Not parser1 Is Nothing Then 'Parser must be initialized
            'Set parser for source code editor according to builder used
            Try
                ' Nickname is compared with Builder ignoring case but not trimmed, and the loop
                ' does not stop at a match, so with several matching tools the last scheme that
                ' loads wins. If Builder is Nothing, ToLower throws and the outer Catch leaves the
                ' scheme unchanged.
                For Each tool As class_Tool In Tools.ToolBox
                    If tool.Nickname.ToLower = Builder.ToLower Then
                        Try
                            If Not tool.LexerSchemeFile.Trim = "" Then
                                ' Only the file name of the configured path is kept, e.g. a
                                ' LexerSchemeFile of old\vb.xml loads vb.xml from
                                ' SyntaxSchemesFolder.
                                Dim str As String = IO.Path.Combine(SyntaxSchemesFolder, IO.Path.GetFileName(tool.LexerSchemeFile))
                                parser1.Scheme.LoadFile(str)
                            End If
                        Catch ex As Exception
                            ' A scheme that fails to load is reported for that tool, and the loop
                            ' carries on.
                            MsgBox("Can't load source code editor scheme file: " & tool.LexerSchemeFile, MsgBoxStyle.Exclamation)
                        End Try
                    End If
                Next
            Catch ex As Exception

            End Try
        End If

    End Sub

    'Change syntax settings for the editor
    Public Overrides Sub ChangeSyntaxSettings()
        If Not GlobalSettings Is Nothing Then
            Try
                For Each tool As class_Tool In Tools.ToolBox
                    ' Both sides are trimmed here. The first matching tool ends the loop even when
                    ' its settings file is blank, but an exception while loading skips Exit For
                    ' and the search continues.
                    If Builder.ToLower.Trim = tool.Nickname.ToLower.Trim Then
                        Try
                            If Not tool.EditorSettingsFile.Trim = "" Then
                                GlobalSettings.LoadFile(IO.Path.Combine(SyntaxSettingsFolder, IO.Path.GetFileName(tool.EditorSettingsFile)))
                                GlobalSettings.ApplyToEdit(editor.syntaxedit)
                            End If
                            Exit For
                        Catch ex As Exception

                        End Try
                    End If
                    ' Runs for each non-matching tool passed over, and after a failed load,
                    ' reading the editor's current settings back into GlobalSettings; with no
                    ' match the editor keeps its own settings.
                    GlobalSettings.LoadFromEdit(editor.syntaxedit)
                Next

                ' These fixed appearance values come after any loaded settings, so for these
                ' properties they override the settings file.
                With editor.syntaxedit
                    .BackColor = Color.Empty
                    With .LineSeparator
                        .Options = CType(1, QWhale.Editor.SeparatorOptions)
                        .HighlightBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(206, Byte), Integer))
                        .LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(196, Byte), Integer))
                    End With
                    With .Scrolling
                        .WindowOriginX = 0
                        .WindowOriginY = 0
                        .Options = CType(97, QWhale.Editor.ScrollingOptions)
                    End With
                    With .Printing
                        .Options = CType(10, QWhale.Editor.PrintOptions)
                    End With
                End With
                With editor.syntaxedit.Gutter
                    .LineNumbersBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
                    ' Or-ing adds these two gutter options to the ones already set instead of
                    ' replacing them.
                    .Options = .Options Or CType(8, QWhale.Editor.GutterOptions) Or CType(64, QWhale.Editor.GutterOptions)
                    .BrushColor = Color.White
                    .LineNumbersStart = 1
                    .LineNumbersRightIndent = 8
                    .LineNumbersLeftIndent = 12
                    .LineNumbersAlignment = System.Drawing.StringAlignment.Far
                End With
            Catch ex As Exception

            End Try
        End If
    End Sub
#End Region

#Region " Events "

#End Region

#Region " Implemented Methods "

    Public Overrides Sub Find()
        ' Find, Replace, SelectAll, Undo and Redo call the base after the editor's own action,
        ' with no condition.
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
        ' For Cut, Copy, Paste and Delete the base step runs only when the editor reports that the
        ' operation happened.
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

    Public Overrides Function Load(ByVal path As String) As Boolean
        Try
            editor.syntaxedit.LoadFile(path)
            ' DocPath is set only after a successful load, so a failed load keeps the previous
            ' path.
            Me.DocPath = path
            Return True
        Catch ex As Exception
            ' A failed load is shown to the user and returned as False rather than thrown.
            MsgBox("Can't load the file: " & vbCrLf & path)
            Return False
        End Try
    End Function

    Public Overrides Function Save() As Boolean
        Try
            editor.syntaxedit.SaveFile(Me.DocPath)
            ' Both flags are cleared only after the write succeeds; on failure the document stays
            ' dirty and False is returned.
            editor.syntaxedit.Modified = False
            Me.DocChanged = False
            Return True
        Catch ex As Exception
            MsgBox("There was a problem saving the file: " & Me.DocPath)
        End Try
        Return False
    End Function

    Public Overrides Function SaveAs() As Boolean

        ' The dialog starts in the current file's folder with its name filled in; AddExtension
        ' appends the filter's extension when the user types none.
        Dim initdir As String = GetTargetFolder(Me.DocPath)
        Dim filter As String = "Source Code|*.src|Source Code|*.*"
        Dim title As String = "Save Source Code (" & Me.DocPath & ") As: "

        Using Dialog As New SaveFileDialog() With {.AddExtension = True, .Filter = filter, .InitialDirectory = initdir, .Title = title, .FileName = IO.Path.GetFileName(Me.DocPath)}
            If Dialog.ShowDialog = DialogResult.OK Then
                ' DocPath changes before Save runs, so it keeps the new name even if that save
                ' fails; cancelling leaves it untouched and returns False.
                Me.DocPath = Dialog.FileName
                Return Me.Save
            End If
        End Using
        Return False

    End Function

    Private Sub sedit_gutter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim hti As New QWhale.Editor.HitTestInfo
        Dim p As Point = editor.syntaxedit.PointToClient(System.Windows.Forms.Control.MousePosition)

        If Not hti.HitTest & 256 Then
            editor.syntaxedit.Source.BookMarks.ToggleBookMark(editor.syntaxedit.Position, Integer.MaxValue)
        End If

    End Sub

    Public Overrides Function CloseProperly() As Boolean

        Dim result As Boolean = True
        If Me.DocChanged Then
            ' MessageBox.Show takes the text and then the caption, so the path is the body.
            ' DialogResult and MsgBoxResult give Yes and Cancel the same values, so the cast
            ' compares correctly.
            Dim response As MsgBoxResult = CType(MessageBox.Show(Me.DocPath, "Save changes to this file?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question), MsgBoxResult)
            ' Cancel, or a Yes whose save fails, keeps the document open; No closes it and drops
            ' the changes.
            If response = MsgBoxResult.Cancel Then
                result = False
            ElseIf response = MsgBoxResult.Yes Then
                result = Me.Save()
            End If
        End If

        If result Then
            Try
                ' Disposal happens only once the close is confirmed, and its errors are swallowed
                ' so the method still reports True.
                editor.Dispose()
            Catch ex As Exception

            End Try

        End If

        Return result

    End Function

    <Category("Editor"), _
    Description("The background color of this editor")> _
    Public Overrides Property BackgroundColor() As Color
        Get
            Return editor.syntaxedit.BackColor
        End Get
        Set(ByVal value As Color)
            Try
                ' The colour is first stored in this editor's specs entry; if that fails, the
                ' editor is still recoloured.
                SpecsForEditor(Me).BackgroundColor = value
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
                ' Gutter width is the digit count of the line count plus one, e.g. 250 lines gives
                ' 3 + 1 = 4.
                .Gutter.MaxLineNumberLength = Len(editor.syntaxedit.Lines.Count.ToString) + 1
                .Gutter.Visible = True
                .Invalidate()
                .Refresh()
                .UpdateView()
                .Invalidate()
                .Refresh()
                .Show()
                ' Puts focus back in the editor after the font change.
                .Select()
            End With
        End Set
    End Property

    Public Overrides Sub PageSetupDialog()
        editor.syntaxedit.Printing.ExecutePageSetupDialog()
    End Sub

    Public Overrides Sub PrintDialog()
        editor.syntaxedit.Printing.PrintDialog.UseEXDialog() = True
        ' The extended dialog is requested first, and printing runs only when the user confirms
        ' with OK.
        If editor.syntaxedit.Printing.ExecutePrintDialog() = DialogResult.OK Then
            editor.syntaxedit.Printing.Print()
        End If
    End Sub

    Public Overrides Sub PrintPreviewDialog()
        editor.syntaxedit.Printing.PrintDialog.UseEXDialog() = True
        editor.syntaxedit.Printing.ExecutePrintPreviewDialog()
    End Sub

#End Region

End Class
