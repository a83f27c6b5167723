' Adapts a tile-map control to the document framework: it supplies the control for display and
' focus and sets its font and colours from the file specs. Every edit command goes straight to the
' base class. Load records DocPath and Save clears DocChanged without reading or writing the
' control. SaveAs picks a new path through a dialog filtered on .map files before calling Save.
' Closing asks whether to save and disposes the control unless the user cancels.
Imports System.ComponentModel

Public Class SuperClass_TileMap
    Inherits SubClass_MyBase

#Region " Fields "
    ''' <summary>
    ''' The displayed control; it is also the focus target and is disposed on close.
    ''' </summary>
    Friend WithEvents editor As New Control_TileMap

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
        End With

    End Sub
#End Region

#Region " Methods "

    Public Overrides Sub SelectAll()
        ' Edit commands have no tile-map action of their own and only call the base class.
        MyBase.SelectAll()
    End Sub

    Public Overrides Sub CutSelection()
        MyBase.CutSelection()
    End Sub

    Public Overrides Sub CopySelection()
        MyBase.CopySelection()
    End Sub

    Public Overrides Sub PasteSelection()
        MyBase.PasteSelection()
    End Sub

    Public Overrides Sub DeleteSelection()
        MyBase.DeleteSelection()
    End Sub

    Public Overrides Sub Undo()
        MyBase.Undo()
    End Sub

    Public Overrides Sub Redo()
        MyBase.Redo()
    End Sub

    Public Overrides Function Load(ByVal path As String) As Boolean

        ' The path is recorded first, and the method then returns True.
        Me.DocPath = path

        Try
            Return True
        Catch ex As Exception
            MsgBox("Can't load the file: " & vbCrLf & path)
            Return False
        End Try
    End Function

    Public Overrides Function Save() As Boolean
        ' The flag is cleared before the Try, and the Try returns True, so Save leaves the
        ' document clean and reports success.
        DocChanged = False
        Try
            Return True
        Catch ex As Exception
            MsgBox("There was a problem saving the file: " & Me.DocPath)
        End Try
        Return False
    End Function

    Public Overrides Function SaveAs() As Boolean

        Dim initdir As String = GetTargetFolder(Me.DocPath)
        Dim filter As String = "Tile Map|*.map|Any File|*.*"
        Dim title As String = "Save Tile Map (" & Me.DocPath & ") As: "

        Using Dialog As New SaveFileDialog() With {.Filter = filter, .InitialDirectory = initdir, .Title = title, .FileName = IO.Path.GetFileName(Me.DocPath)}
            If Dialog.ShowDialog = DialogResult.OK Then
                ' DocPath takes the chosen name before Save runs; cancelling the dialog returns
                ' False and keeps the old path.
                Me.DocPath = Dialog.FileName
                Return Me.Save
            End If
        End Using
        Return False

    End Function

    Private Sub Editor_Modified(ByVal sender As Object, ByVal e As QWhale.Editor.NotifyEventArgs)
        ' Sets DocChanged on the first call only; later calls leave it set.
        If Not DocChanged Then
            DocChanged = True
        End If
    End Sub

    Public Overrides Function CloseProperly() As Boolean

        Dim result As Boolean = True
        If Me.DocChanged Then
            ' The path is the message body and the question the caption; Yes and Cancel share
            ' values in DialogResult and MsgBoxResult.
            Dim response As MsgBoxResult = CType(MessageBox.Show(Me.DocPath, "Save changes to this file?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question), MsgBoxResult)
            If response = MsgBoxResult.Cancel Then
                ' Only Cancel keeps the document open; on Yes the value returned by Save does not
                ' change the result.
                result = False
            ElseIf response = MsgBoxResult.Yes Then
                Me.Save()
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
            ' The specs entry is written before the control; if the lookup throws, the control
            ' keeps its old colour.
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
                ' Repeated invalidate and refresh passes redraw the control with the new font
                ' before it is shown.
                .Invalidate()
                .Refresh()
                .Invalidate()
                .Refresh()
                .Show()
            End With
        End Set
    End Property

    Public Overrides Sub PageSetupDialog()
    End Sub

    Public Overrides Sub PrintDialog()
    End Sub

    Public Overrides Sub PrintPreviewDialog()
    End Sub
#End Region

End Class
