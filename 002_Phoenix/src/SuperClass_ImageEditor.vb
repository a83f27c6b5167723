' Hosts an image in a Control_ImageEditor built on Atalasoft imaging, with its own ribbon page,
' clipboard transfer, undo history and printing. The constructor adds three custom decoders to
' Atalasoft's registered decoder list. The control reports modification through SetModified, which
' is mirrored into DocChanged. Load and Save call the control with DocPath, and Save clears the
' flag only on success. Undo and Redo act on the viewer's own undo list, which Load and a
' successful SaveAs clear.
Option Strict On
Option Explicit On

Imports System.ComponentModel.Design
Imports System.IO

Imports Phoenix.Globals
Imports Atalasoft.Imaging
Imports Atalasoft.Imaging.WinControls
Imports ObteDexGraphics

Public Class SuperClass_ImageEditor
    Inherits SubClass_MyBase

    Friend WithEvents editor As Control_ImageEditor = New Control_ImageEditor
    Private printing As New ImagePrintDocument
    ''' <summary>
    ''' Kept between calls: CopySelection fills it, and PasteSelection replaces it with whatever
    ''' object the clipboard returns.
    ''' </summary>
    Private clipboardData As New DataObject

    Public Overrides ReadOnly Property Control() As System.Windows.Forms.Control
        Get
            Return editor
        End Get
    End Property
    Public Overrides ReadOnly Property FocusControl() As System.Windows.Forms.Control
        Get
            Return editor
        End Get
    End Property
    Public Overrides ReadOnly Property RibbonPage As DevExpress.XtraBars.Ribbon.RibbonPage
        Get
            ' The ribbon page comes from the control itself.
            RibbonPage = editor.RibbonPage1
        End Get
    End Property

    Public Sub New(ByVal specs As Class_FileSpecs)
        MyBase.New(specs)

        With editor
            .Font = specs.DocFont
            .BackColor = specs.BackgroundColor
            .Dock = DockStyle.Fill
            .Visible = True
            .Show()
        End With

        'this makes my custom decoder work
        Atalasoft.Imaging.Codec.RegisteredDecoders.Decoders.Add(New Codec_ColorMaxDeluxe_Decoder)
        ' RegisteredDecoders is shared by the whole process, so these decoders apply to every
        ' image opened through Atalasoft after this point, not only in this editor.
        Atalasoft.Imaging.Codec.RegisteredDecoders.Decoders.Add(New Codec_CoCoBitmap_Decoder)
        Atalasoft.Imaging.Codec.RegisteredDecoders.Decoders.Add(New Codec332_Decoder)
    End Sub


    Public Overrides Sub CutSelection()
        'you can't cut out something in a picture.
        MyBase.CutSelection()
    End Sub


    Public Overrides Sub CopySelection()
        ' The whole viewer image is placed on the clipboard, not a selected region. With
        ' autoConvert False, it is stored only under the Bitmap format.
        clipboardData.SetData(DataFormats.Bitmap, False, editor.Viewer.Image)

        ' Without the copy argument, the data stays on the clipboard only while this process runs.
        Clipboard.SetDataObject(clipboardData)

        MyBase.CopySelection()
    End Sub

    Public Overrides Sub PasteSelection()
        If Clipboard.ContainsImage() Then
            clipboardData = CType(Clipboard.GetDataObject, DataObject)
            ' Another program's copy is a plain Bitmap; this editor's own copy is an AtalaImage.
            Dim data As Object = clipboardData.GetData(DataFormats.Bitmap)
            Dim image As AtalaImage = If(TryCast(data, AtalaImage), AtalaImage.FromBitmap(CType(data, Bitmap)))
            editor.Viewer.Image = image
        End If
        MyBase.PasteSelection()
    End Sub
    Public Overrides Sub Undo()
        ' The viewer's undo list is used directly rather than the base implementation.
        editor.Viewer.Undos.Undo()
    End Sub
    Public Overrides Sub Redo()
        editor.Viewer.Undos.Redo()
    End Sub
    Private Sub ModifiedEvent(ByVal state As Boolean) Handles editor.SetModified
        ' The control's value is copied as given, so it can clear DocChanged as well as set it.
        DocChanged = state
    End Sub

    Public Overrides Function Load(ByVal pathname As String) As Boolean
        DocPath = pathname
        ' Clearing before loading stops undo steps from the previous image being applied to the
        ' new one.
        editor.Viewer.Undos.Clear()
        ' DocPath changes even if the control then fails to load the file; the control's result is
        ' returned unchanged.
        Return editor.Load(pathname)
    End Function
    Public Overrides Function Save() As Boolean
        ' DocChanged is cleared only when the write succeeds.
        Dim saved As Boolean = editor.Save(DocPath)
        If saved Then DocChanged = False
        Return saved
    End Function

    Public Overrides Function SaveAs() As Boolean
        Dim targetfolder As String = GetTargetFolder(DocPath)
        Dim filter As String = "RRRGGGBB DAC Bitmap|*.332|JPEG Picture Format|*.jpg;*.jpeg|Tandy Color Computer 3 - ColorMax Deluxe|*.mge|Tandy Color Computer 3 - Bitmap Only|*.cbm|Other Format|*.*"
        Dim saveDialog1 As SaveFileDialog
        Dim Title As String
        Title = "Save Image (" & DocPath & ") As: "
        saveDialog1 = New SaveFileDialog
        saveDialog1.InitialDirectory = targetfolder
        saveDialog1.Title = Title
        ' The name is given without an extension, so the dialog can add the chosen filter's
        ' extension, AddExtension being True by default.
        saveDialog1.FileName = IO.Path.GetFileNameWithoutExtension(DocPath)
        saveDialog1.Filter = filter
        Using saveDialog1
            If saveDialog1.ShowDialog = DialogResult.OK Then
                DocPath = saveDialog1.FileName
                ' Undo history is cleared, and True returned, once the file is written.
                If Save() Then
                    editor.Viewer.Undos.Clear()
                    Return True
                End If
            End If
        End Using
        Return False
    End Function
    Public Overrides Function CloseProperly() As Boolean
        Dim RetValue As Boolean = True
        ' Answering No falls through with RetValue still True, so the pane closes without writing.
        If DocChanged Then
            Dim msg As String = DocPath
            Dim result As MsgBoxResult = CType(MessageBox.Show(msg, "Save changes to this file?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question), MsgBoxResult)
            If result = MsgBoxResult.Cancel Then
                Return False
            Else
                If result = MsgBoxResult.Yes Then
                    RetValue = Save()
                End If
            End If
        End If

        If RetValue Then
            Try
                ' The image is disposed before its viewer; errors from either are ignored.
                editor.Viewer.Image.Dispose()
                editor.Dispose()
            Catch ex As Exception
            End Try
        End If

        Return RetValue
    End Function

    <System.ComponentModel.CategoryAttribute("Editor"), System.ComponentModel.DescriptionAttribute("The background color of this editor")> _
    Public Overrides Property BackgroundColor() As Color
        Get
            Return editor.BackColor
        End Get
        Set(ByVal value As Color)
            SpecsForEditor(Me).BackgroundColor = value
            editor.BackColor = value
        End Set
    End Property

    Public Overrides Sub PageSetupDialog()
        ' The dialog edits PageSettings1 itself, so choices made here carry over to the next time
        ' it opens.
        PageSetupDialog1.PageSettings = PageSettings1
        PageSetupDialog1.ShowDialog()
    End Sub

    Private Sub PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim gr As System.Drawing.Graphics = e.Graphics
        ' The image is reloaded from DocPath, so the last saved file is printed, at its own size
        ' from the page's top left corner, on one page.
        Using img As Image = Image.FromFile(DocPath)
            gr.DrawImage(img, 0, 0)
        End Using
        e.HasMorePages = False
    End Sub

    Public Overrides Sub PrintDialog()
        PrintDialog1.UseEXDialog = True
        PrintDialog1.Document = PrintDocument1
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    Public Overrides Sub PrintPreviewDialog()
        PrintDialog1.UseEXDialog = True
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.ShowDialog()
    End Sub

End Class
