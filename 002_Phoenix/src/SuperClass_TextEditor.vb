' Hosts a plain syntax editor control directly as a document type, with no ribbon page. It maps
' the framework's edit, file and print commands onto the editor's selection, source and printing
' objects. The source-state event sets DocChanged once the source reports a modification, and Save
' clears both that flag and the editor's Modified flag. Font and colours come from the file specs
' at construction, and setting BackgroundColor also writes back to this editor's specs entry.
' Closing asks whether to save, and the control is disposed only when the close goes ahead.
Imports System.ComponentModel

Public Class SuperClass_TextEditor
    Inherits SubClass_MyBase

#Region " Fields "
    Friend WithEvents editor As New QWhale.Editor.SyntaxEdit

    Private myfontconverter As TypeConverter = _
            TypeDescriptor.GetConverter(GetType(Font))

    Public BackgroundColorConverter As TypeConverter = _
            TypeDescriptor.GetConverter(GetType(Color))

    ''' <summary>
    ''' Shared by every instance of this class, not held per document.
    ''' </summary>
    Public Shared saObjects As New List(Of String)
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
            ' The editor itself takes focus, since there is no wrapping control.
            Return editor
        End Get
    End Property

    Public Overrides ReadOnly Property RibbonPage() As DevExpress.XtraBars.Ribbon.RibbonPage
        Get
            ' This document type supplies no ribbon page.
            Return Nothing
        End Get
    End Property

#End Region

#Region " Instance Constructors "
    Sub New(ByVal specs As Class_FileSpecs)
        MyBase.New(specs)
        'setup editor
        With editor
            .Font = specs.DocFont
            .Visible = True
            .Dock = DockStyle.Fill
            .BackColor = specs.BackgroundColor
            .ForeColor = Color.Black
            .Scrolling.WindowOriginX = 0
            .Scrolling.WindowOriginY = 0
            .Printing.Options = CType(10, QWhale.Editor.PrintOptions)
        End With

    End Sub
#End Region

#Region " Methods "

    Public Overrides Sub SelectAll()
        editor.Selection.SelectAll()
        MyBase.SelectAll()
    End Sub

    Public Overrides Sub CutSelection()
        ' Each clipboard command checks the editor's matching Can flag first; the base method runs
        ' only when the action was allowed.
        If editor.Selection.CanCut Then
            editor.Selection.Cut()
            MyBase.CutSelection()
        End If
    End Sub

    Public Overrides Sub CopySelection()
        If editor.Selection.CanCopy Then
            editor.Selection.Copy()
            MyBase.CopySelection()
        End If
    End Sub

    Public Overrides Sub PasteSelection()
        If editor.Selection.CanPaste Then
            editor.Selection.Paste()
            MyBase.PasteSelection()
        End If
    End Sub

    Public Overrides Sub DeleteSelection()
        ' Delete is gated by CanCut, the same test used for cutting.
        If editor.Selection.CanCut Then
            editor.Selection.Delete()
            MyBase.DeleteSelection()
        End If
    End Sub

    Public Overrides Sub Undo()
        Me.editor.Source.Undo() 'Undoes the last change made in the editor
        MyBase.Undo()
    End Sub

    Public Overrides Sub Redo()
        Me.editor.Source.Redo() 'Redoes the last change made in the editor
        MyBase.Redo()
    End Sub

    Public Overrides Function Load(ByVal path As String) As Boolean

        ' DocPath is set before loading, so a failed load still leaves it pointing at the
        ' requested file.
        Me.DocPath = path

        Try
            editor.LoadFile(path)
            Return True
        Catch ex As Exception
            MsgBox("Can't load the file: " & vbCrLf & path)
            Return False
        End Try
    End Function

    Public Overrides Function Save() As Boolean
        Try
            editor.SaveFile(Me.DocPath)
            ' Both flags are cleared only after a successful write; a failed save is reported,
            ' leaves them set and returns False.
            editor.Modified = False
            DocChanged = False
            Return True
        Catch ex As Exception
            MsgBox("There was a problem saving the file: " & Me.DocPath)
        End Try
        Return False
    End Function

    Public Overrides Function SaveAs() As Boolean

        Dim initdir As String = GetTargetFolder(Me.DocPath)
        Dim filter As String = "Text|*.txt|Text File|*.*"
        Dim title As String = "Save Text File (" & Me.DocPath & ") As: "

        Using Dialog As New SaveFileDialog() With {.Filter = filter, .InitialDirectory = initdir, .Title = title, .FileName = IO.Path.GetFileName(Me.DocPath)}
            If Dialog.ShowDialog = DialogResult.OK Then
                ' DocPath is updated before saving and kept even if Save then fails; cancelling
                ' returns False with the path unchanged.
                Me.DocPath = Dialog.FileName
                Return Me.Save
            End If
        End Using
        Return False

    End Function

    Private Sub Editor_Modified(ByVal sender As Object, ByVal e As QWhale.Editor.NotifyEventArgs) Handles editor.SourceStateChanged
        ' This handler only ever sets the flag; clearing it is left to Save, which also resets the
        ' editor's Modified flag.
        If editor.Source.Modified Then
            If Not DocChanged Then
                DocChanged = True
            End If
        End If
    End Sub

    Public Overrides Function CloseProperly() As Boolean

        Dim result As Boolean = True
        If Me.DocChanged Then
            ' The path is the message body and the question the caption; Yes and Cancel share
            ' values in DialogResult and MsgBoxResult.
            Dim response As MsgBoxResult = CType(MessageBox.Show(Me.DocPath, "Save changes to this file?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question), MsgBoxResult)
            If response = MsgBoxResult.Cancel Then
                result = False
            ElseIf response = MsgBoxResult.Yes Then
                ' A failed save keeps the document open; No closes without saving.
                result = Me.Save()
            End If
        End If

        If result Then
            Try
                ' Disposal errors are swallowed so closing still reports True.
                editor.Dispose()
            Catch ex As Exception

            End Try

        End If

        Return result

    End Function

#End Region

#Region " Events "

#End Region

#Region " Overrides Methods "
    <Description("The background color of this editor"), _
    Category("Editor")> _
    Public Overrides Property BackgroundColor() As Color
        Get
            Return editor.BackColor
        End Get
        Set(ByVal value As Color)
            ' There is no Catch here: if the specs lookup throws, the exception propagates and the
            ' editor keeps its old colour.
            SpecsForEditor(Me).BackgroundColor = value
            editor.BackColor = value
        End Set
    End Property

    <Category("Editor")> _
    Public Overrides Property DocFont() As System.Drawing.Font
        Get
            Return editor.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            With editor
                .Font = value
                ' Gutter width is the line count's digit count plus one, e.g. 9 lines gives 2 and
                ' 1000 lines gives 5.
                .Gutter.MaxLineNumberLength = Len(editor.Lines.Count.ToString) + 1
                .Gutter.Visible = True
                .Invalidate()
                .Refresh()
                .UpdateView()
                .Invalidate()
                .Refresh()
                .Show()
            End With
        End Set
    End Property

    Public Overrides Sub PageSetupDialog()
        editor.Printing.ExecutePageSetupDialog()
    End Sub

    Public Overrides Sub PrintDialog()
        editor.Printing.PrintDialog.UseEXDialog() = True
        ' Printing runs only when the print dialog returns OK.
        If editor.Printing.ExecutePrintDialog() = DialogResult.OK Then
            editor.Printing.Print()
        End If
    End Sub

    Public Overrides Sub PrintPreviewDialog()
        editor.Printing.PrintDialog.UseEXDialog() = True
        editor.Printing.ExecutePrintPreviewDialog()
    End Sub
#End Region

End Class
