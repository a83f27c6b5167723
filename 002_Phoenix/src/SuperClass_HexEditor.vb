' Shows a file's bytes in a Be.Windows.Forms HexBox for editing, sixteen per line with hex and
' text columns, and ties it to the shared editor operations of SubClass_MyBase. All bytes live in
' one DynamicByteProvider: Load empties it and inserts the whole file, and Save reads it back byte
' by byte into an array that it writes to DocPath. Two change markers are kept, DocChanged and the
' provider's HasChanges. CheckChanges copies the second into the first after edits and key
' presses, and ApplyChanges after Load and Save resets the provider's marker. CloseProperly
' consults both markers before asking whether to save.
Option Strict On
Option Explicit On

Imports System.ComponentModel.Design
Imports System.IO
Imports Phoenix.Globals
Imports Be.Windows.Forms
Imports QWhale.Syntax

Public Class SuperClass_HexEditor
    Inherits SubClass_MyBase
    Friend WithEvents editor As HexBox = New HexBox

    Private isLoaded As Boolean = False
    ''' <summary>
    ''' Starts with one zero byte so the box has a provider before any Load; Load deletes that byte
    ''' along with everything else.
    ''' </summary>
    Private hex As DynamicByteProvider = New DynamicByteProvider(New Byte() {0})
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
            ' Font and background come from the file specs; text colour is fixed to black.
            .Font = specs.DocFont
            .Visible = True
            .Dock = DockStyle.Fill
            .ForeColor = Color.Black
            .BackColor = specs.BackgroundColor
            .BytesPerLine = 16
            .UseFixedBytesPerLine = True
            .StringViewVisible = True
            .LineInfoVisible = True
            .VScrollBarVisible = True
            .HexCasing = HexCasing.Lower
            .ByteProvider = hex
            .Focus()
        End With
    End Sub

    Public Overrides Sub SelectAll()
        ' CanSelect is the WinForms check that the control can currently take selection, for
        ' example that it is visible and enabled.
        If editor.CanSelect Then
            editor.SelectAll()
            MyBase.SelectAll()
        End If
    End Sub
    Public Overrides Sub CutSelection()
        If editor.CanCut Then
            editor.Cut()
            CheckChanges()
            MyBase.CutSelection()
        End If
    End Sub
    Public Overrides Sub CopySelection()
        If editor.CanCopy Then
            editor.Copy()
            ' CheckChanges only sets DocChanged to True, and only when the provider reports
            ' changes, so after a copy it alters the flag only if earlier edits are pending.
            CheckChanges()
            MyBase.CopySelection()
        End If
    End Sub
    Public Overrides Sub PasteSelection()
        If editor.CanPaste Then
            editor.Paste()
            CheckChanges()
            MyBase.PasteSelection()
        End If
    End Sub
    Public Overrides Sub DeleteSelection()
        ' Deletion goes through Cut, so the removed bytes also replace the clipboard contents.
        If editor.CanCut Then
            editor.Cut()
            CheckChanges()
            MyBase.DeleteSelection()
        End If
    End Sub
    Public Overrides Sub Undo()
        MyBase.Undo()
    End Sub
    Public Overrides Sub Redo()
        MyBase.Redo()
    End Sub
    Public Overrides Function Load(ByVal path As String) As Boolean

        ' DocPath is set before the read, so it holds the new path even when Load fails.
        DocPath = path
        Try
            ' Emptying first and inserting at offset 0 makes the provider hold exactly the file's
            ' bytes; an empty file leaves it empty.
            hex.DeleteBytes(0, hex.Length)
            Dim b() As Byte = System.IO.File.ReadAllBytes(path)
            hex.InsertBytes(0, b)
            DocChanged = False
            ' ApplyChanges resets the provider's HasChanges, so the insert just made does not
            ' count as an edit and CloseProperly will not prompt.
            editor.ByteProvider.ApplyChanges()
            Return True
        Catch ex As Exception
            MsgBox("Can't load the file: " & vbCrLf & path)
            Return False
        End Try

    End Function

    Public Overrides Function Save() As Boolean
        Try
            ' CInt throws OverflowException when the provider holds more than Int32.MaxValue
            ' bytes; the Catch turns that into a message and False.
            Dim len As Integer = CInt(editor.ByteProvider.Length)

            ' VB declares the upper bound here, so len = 16 gives b(0) through b(15), which is
            ' exactly 16 bytes, and len = 0 gives an empty array, which writes an empty file.
            Dim b(len - 1) As Byte
            For i = 0 To len - 1
                ' Reading through ByteProvider gives the current bytes, including unsaved edits.
                b(i) = editor.ByteProvider.ReadByte(i)
            Next
            System.IO.File.WriteAllBytes(DocPath, b)
            ' Marks the provider's contents as the saved state, clearing HasChanges as Load does.
            editor.ByteProvider.ApplyChanges()
        Catch ex As Exception
            MsgBox("Can't save the file: " & vbCrLf & DocPath)
            Return False
        End Try
        ' Reached only when the write succeeded, since the Catch returns first.
        DocChanged = False
        Return True 'Savedfile
    End Function


    Public Overrides Function SaveAs() As Boolean
        Dim targetfolder As String = GetTargetFolder(DocPath)
        Dim saveDialog1 As SaveFileDialog
        Dim Title As String, filter As String
        Title = "Save Hex File (" & DocPath & ") As: "

        filter = "Binary|*.bin|Binary|*.*"

        saveDialog1 = New SaveFileDialog
        ' With the first filter, *.bin, selected, a name typed without an extension gets .bin
        ' appended; the second entry matches any file.
        saveDialog1.AddExtension = True
        saveDialog1.Filter = filter
        saveDialog1.InitialDirectory = targetfolder
        saveDialog1.Title = Title
        saveDialog1.FileName = IO.Path.GetFileName(DocPath)
        Using saveDialog1
            If saveDialog1.ShowDialog = DialogResult.OK Then
                ' The new path is kept even if the Save that follows fails.
                DocPath = saveDialog1.FileName
                Return Save()
            End If
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Runs after each key press on the box, so typed edits set DocChanged once the provider
    ''' reports them.
    ''' </summary>
    Private Sub hex_changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles editor.KeyPress
        CheckChanges()
    End Sub
    Private Sub CheckChanges()
        ' DocChanged is only ever raised here; Load and Save are what lower it.
        If DocChanged = False AndAlso editor.ByteProvider.HasChanges Then
            DocChanged = True
        End If

    End Sub
    Public Overrides Function CloseProperly() As Boolean
        Dim RetValue As Boolean = True
        ' Either flag triggers the prompt. Cancel returns False and the pane stays open. No closes
        ' without writing. Yes saves and closes only if Save succeeds.
        If DocChanged = True Or editor.ByteProvider.HasChanges Then
            Dim msg As String = DocPath
            Dim x As MsgBoxResult = CType(MessageBox.Show(msg, "Save changes to this file?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question), MsgBoxResult)
            If x = MsgBoxResult.Cancel Then
                Return False
            Else
                If x = MsgBoxResult.Yes Then
                    RetValue = Save()
                End If
            End If
        End If

        If RetValue Then
            Try
                ' Disposed only when closing goes ahead. Errors while disposing are ignored, so
                ' the close still reports its result.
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
            ' Kept in this editor's specs as well as on the control.
            SpecsForEditor(Me).BackgroundColor = value
            editor.BackColor = value
        End Set
    End Property
    <System.ComponentModel.CategoryAttribute("Editor")> _
    Public Overrides Property DocFont() As Font
        Get
            Return editor.Font
        End Get
        Set(ByVal value As Font)
            With editor
                ' Invalidate followed by Refresh repaints at once, so the new font's layout shows
                ' immediately.
                .Font = value
                .Invalidate()
                .Refresh()
                .Show()
            End With
        End Set
    End Property

    Public Overrides Sub PageSetupDialog()

    End Sub

    Private Sub PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim gr As System.Drawing.Graphics = e.Graphics
        ' A 1000 by 1000 pixel snapshot of the control, created with the printer graphics'
        ' resolution, is drawn at the page origin. Only what the control currently renders is
        ' printed, on a single page.
        Dim bm As New Bitmap(1000, 1000, gr)
        Dim r As New Rectangle(New Point(0, 0), New Size(1000, 1000))
        editor.DrawToBitmap(bm, r)
        gr.DrawImage(bm, r)
        bm.Dispose()
    End Sub
    Public Overrides Sub PrintDialog()
        PrintDialog1.Document = PrintDocument1
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub
    Public Overrides Sub PrintPreviewDialog()
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.ShowDialog()
    End Sub

End Class
