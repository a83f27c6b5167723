' Hosts an HTML document in a Control_HtmlEditor pane and connects it to the shared editor
' operations inherited from SubClass_MyBase. The constructor fills the editor with starting HTML
' and picks the Object name. Load and Save move the whole document as one string between the file
' at DocPath and the control's DocumentHtml, and Save first copies the title box into the document
' title. Key presses, cut, delete and title edits set DocChanged, while construction, Load and a
' successful Save clear it. SaveAs changes DocPath first and then relies on Save.
Option Strict On
Option Explicit On

Imports System.ComponentModel.Design
Imports System.IO
Imports Phoenix.Globals
Imports AxrmpHTML

Imports SpiceLogic.WinHTMLEditor

Public Class SuperClass_HTMLeditor
    Inherits SubClass_MyBase
    ''' <summary>
    ''' Exposed through both Control and FocusControl, so the host places and focuses the same
    ''' control.
    ''' </summary>
    Friend WithEvents editor As Control_HtmlEditor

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
            ' Assigning to the property name sets its return value, so this editor supplies no
            ' ribbon page.
            RibbonPage = Nothing
        End Get
    End Property
    Public Sub New(ByVal specs As Class_FileSpecs)
        MyBase.New(specs)

        editor = New Control_HtmlEditor
        editor.Dock = DockStyle.Fill

        With editor.WinFormHtmlEditor1
            ' Starting content shown until Load replaces it. Its title is not copied into the
            ' title box here; only Load does that.
            .DocumentHtml = "<HTML><HEAD><TITLE>Hello</TITLE><META content=""text/html; charset=utf-8"" http-equiv=Content-Type><LINK rel=stylesheet type=text/css href=""""><META name=GENERATOR content=""MSHTML 9.00.8112.16457""></HEAD><BODY><P>Hello, world.</P></BODY></HTML>"
            .Visible = True
            .Show()
        End With

        ' With no Object in the specs the name is derived from DocPath, so a DocPath of
        ' docs\index.txt gives the Object index.htm.
        If specs.Object = "" Then
            Me.Object = Path.GetFileNameWithoutExtension(specs.DocPath) & ".htm"
        Else
            Me.Object = specs.Object
        End If


        ' Cleared last so that the starting HTML, and any change flag raised while the control was
        ' being built, do not count as an edit.
        DocChanged = False
    End Sub

    Public Overrides Sub SelectAll()
    End Sub

    Public Overrides Sub CutSelection()
        ' Cut and delete set the flag before the base call; copy and paste here leave it as it is.
        DocChanged = True
        MyBase.CutSelection()
    End Sub

    Public Overrides Sub CopySelection()
        MyBase.CopySelection()
    End Sub

    Public Overrides Sub PasteSelection()
        MyBase.PasteSelection()
    End Sub
    Public Overrides Sub DeleteSelection()
        DocChanged = True
        MyBase.DeleteSelection()
    End Sub
    Public Overrides Sub Undo()
        MyBase.Undo()
    End Sub
    Public Overrides Sub Redo()
        MyBase.Redo()
    End Sub
    Public Overrides Function Load(ByVal path As String) As Boolean
        Try
            Using f As FileStream = File.OpenRead(path)
                Dim r As StreamReader = New StreamReader(f)
                ' ReadToEnd returns the whole file as one string, decoded by StreamReader's
                ' default encoding detection.
                Dim htm As String = r.ReadToEnd
                editor.WinFormHtmlEditor1.DocumentHtml = htm
            End Using
            ' DocPath changes only after the read succeeds, so a failed Load keeps the previous
            ' path.
            DocPath = path
            ' Copying the title into the box may raise TitleBoxChanged, which sets DocChanged, so
            ' the flag is cleared after this step rather than before it.
            editor.HtmlTitleBox.Text = editor.WinFormHtmlEditor1.DocumentTitle
            DocChanged = False 'just loaded so it can't be changed
            Return True
        Catch ex As Exception
            MsgBox("Can't load the file: " & path & vbCr & ex.Message)
        End Try
        Return False
    End Function

    Public Overrides Function Save() As Boolean
        Try
            ' The title box text is pushed into the document first, so the written HTML carries
            ' the edited title.
            editor.WinFormHtmlEditor1.DocumentTitle = editor.HtmlTitleBox.Text
            ' WriteAllText replaces any existing file. On failure, DocChanged keeps its value and
            ' False is returned.
            IO.File.WriteAllText(DocPath, editor.WinFormHtmlEditor1.DocumentHtml)
            DocChanged = False
            Return True
        Catch ex As Exception
            MsgBox("There was a problem saving the file: " & DocPath)
        End Try
        Return False
    End Function

    
    Public Overrides Function SaveAs() As Boolean

        Dim Title As String = "Save HTML File (" & DocPath & ") As: "

        Dim targetfolder As String, FileName As String, filter As String
        targetfolder = GetTargetFolder(DocPath)

        ' A single filter entry that matches every file, so no particular extension is forced.
        filter = "HTML|*.*"
        FileName = IO.Path.GetFileName(DocPath)

        Dim saveDialog1 As SaveFileDialog
        saveDialog1 = New SaveFileDialog
        saveDialog1.Filter = filter
        saveDialog1.InitialDirectory = targetfolder
        saveDialog1.Title = Title
        saveDialog1.FileName = FileName
        Using saveDialog1
            If saveDialog1.ShowDialog = DialogResult.OK Then
                ' DocPath is switched before saving, so it points at the new file even if that
                ' Save then fails.
                DocPath = saveDialog1.FileName
                Return Save()
            End If
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Any ASCII key press reported by the control marks the document changed, without comparing
    ''' content.
    ''' </summary>
    Private Sub _typing(ByVal e As __HTMLed_ASCIIKeyPressEvent) Handles editor.KeyPressed
        DocChanged = True
    End Sub

    Public Overrides Function CloseProperly() As Boolean
        Dim RetValue As Boolean = True
        ' Writes to DocPath without asking. Save's result is not passed on, and the method returns
        ' True.
        Save()
        If RetValue Then
            Try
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
            ' Stored in the specs returned by SpecsForEditor for this editor, as well as applied
            ' to the control.
            SpecsForEditor(Me).BackgroundColor = value
            editor.BackColor = value
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Source")> _
        Public Overrides Property DocFont() As Font
        Get
            Return Nothing
        End Get
        Set(ByVal value As Font)
            With editor
                .Dock = DockStyle.Fill
                .Invalidate()
                .Refresh()
                .Show()
            End With
        End Set
    End Property

    Public Overrides Sub PageSetupDialog()

    End Sub

    Private Sub PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        e.Graphics.PageUnit = Drawing.GraphicsUnit.Inch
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
    Private Sub _titleboxchanged() Handles editor.TitleBoxChanged
        ' DocName returns the title box text, so an indicator refresh that reads it picks up the
        ' new title.
        Main.UpdateDocNameIndicators(Me)
        DocChanged = True
    End Sub
    <System.ComponentModel.CategoryAttribute("Editor"), System.ComponentModel.DescriptionAttribute("Title of this document"), System.ComponentModel.ReadOnly(True)> _
    Public Overrides ReadOnly Property DocName() As String
        Get
            ' The name shown for this document is its HTML title, not the file name.
            Return editor.HtmlTitleBox.Text
        End Get
    End Property
End Class
