' Displays a file's bytes in a Control_HexViewer for reading, with load, save and close wired into
' the shared SubClass_MyBase operations. Load reads the whole file into one array and hands it to
' the inner hex control, and Save lets that control write its contents back to DocPath. Nothing in
' this class sets DocChanged to True, and CloseProperly never asks about saving; it simply
' disposes the control.
Option Strict On
Option Explicit On

Imports System.ComponentModel.Design
Imports System.IO
Imports Phoenix.Globals




Public Class SuperClass_HexViewer
    Inherits SubClass_MyBase
    Friend WithEvents editor As Control_HexViewer = New Control_HexViewer


    Private isLoaded As Boolean = False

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
            RibbonPage = Nothing
        End Get
    End Property

    Public Sub New(ByVal specs As Class_FileSpecs)
        MyBase.New(specs)
        With editor
            .Dock = DockStyle.Fill
            ' Font and colours go to the inner hex control, not to the docking container.
            .hex.Font = specs.DocFont
            .hex.ForeColor = Color.Black
            .hex.BackColor = specs.BackgroundColor
        End With
    End Sub

    Public Overrides Sub SelectAll()
        MyBase.SelectAll()
    End Sub

    Public Overrides Sub CopySelection()
        MyBase.CopySelection()
    End Sub

    Public Overrides Function Load(ByVal path As String) As Boolean
        ' DocPath changes even if the open or the read then fails.
        DocPath = path
        Dim file As FileStream = Nothing
        Try
            file = New FileStream(path, FileMode.Open, FileAccess.Read)
            ' The upper bound is Length - 1, so the array holds exactly Length bytes; an empty
            ' file gives an empty array.
            Dim myByteArray(CInt(file.Length - 1)) As Byte
            file.Read(myByteArray, 0, Convert.ToInt32(file.Length))
            ' The stream is closed before the bytes are handed over; the Catch also closes it when
            ' the failure came after opening.
            file.Close()
            editor.hex.SetBytes(myByteArray)
            isLoaded = True
            Return True
        Catch ex As Exception
            If file IsNot Nothing Then file.Close()
            MsgBox("Can't load the file: " & vbCrLf & path)
            Return False
        End Try

    End Function

    Public Overrides Function Save() As Boolean
        Try
            ' The inner control writes its own bytes. A failure shows a message and leaves
            ' DocChanged unchanged.
            editor.hex.SaveToFile(DocPath)
            DocChanged = False
            Return True
        Catch ex As Exception
            MsgBox("There was a problem saving the file: " & DocPath)
        End Try
        Return False
    End Function


    Public Overrides Function SaveAs() As Boolean
        Dim targetfolder As String = GetTargetFolder(DocPath)
        Dim saveDialog1 As SaveFileDialog
        Dim Title As String, filter As String
        Title = "Save Hex File (" & DocPath & ") As: "

        filter = "Binary|*.bin|Binary|*.*"

        saveDialog1 = New SaveFileDialog
        ' With *.bin selected, a name typed without an extension gets .bin added.
        saveDialog1.AddExtension = True
        saveDialog1.Filter = filter
        saveDialog1.InitialDirectory = targetfolder
        saveDialog1.Title = Title
        saveDialog1.FileName = IO.Path.GetFileName(DocPath)
        Using saveDialog1
            If saveDialog1.ShowDialog = DialogResult.OK Then
                DocPath = saveDialog1.FileName
                Return Save()
            End If
        End Using
        Return False
    End Function


    Public Overrides Function CloseProperly() As Boolean

        Try
            ' No save prompt; the control is disposed, and any error from that is ignored.
            editor.Dispose()
        Catch ex As Exception
        End Try
        Return True
    End Function

    <System.ComponentModel.CategoryAttribute("Editor"), System.ComponentModel.DescriptionAttribute("The background color of this editor")> _
       Public Overrides Property BackgroundColor() As Color
        Get
            Return editor.hex.BackColor
        End Get
        Set(ByVal value As Color)
            SpecsForEditor(Me).BackgroundColor = value
            ' Saved in this editor's specs and applied to the inner hex control.
            editor.hex.BackColor = value
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Editor")> _
       Public Overrides Property DocFont() As Font
        Get
            Return editor.hex.Font
        End Get
        Set(ByVal value As Font)
            With editor.hex
                .Font = value
                .Refresh()
                .Show()
            End With
        End Set
    End Property
End Class
