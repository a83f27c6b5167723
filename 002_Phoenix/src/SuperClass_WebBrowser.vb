' Wraps a web browser control as a document in the editor framework. Load turns a path or address
' into a URI and navigates to it, and it stores that URI in DocPath. The Navigating handler
' intercepts links to .phx files and raises a project-load event instead of letting the browser
' open them. The Navigated handler turns a stored file URL back into a local path and refreshes
' the title shown for the document. Edit commands map onto browser actions, so Undo goes back and
' Redo goes forward.
Imports System.ComponentModel

Public Class SuperClass_WebBrowser
    Inherits Phoenix.SubClass_MyBase
    Friend WithEvents thecontrol As New Phoenix.Control_WebBrowser
    Private myfontconverter As System.ComponentModel.TypeConverter = System.ComponentModel.TypeDescriptor.GetConverter(GetType(System.Drawing.Font))
    ''' <summary>
    ''' Kept as the document name until a page with a non-empty title loads.
    ''' </summary>
    Dim _WebPageTitle As String = "Notitle"
    Public Overrides ReadOnly Property Control() As System.Windows.Forms.Control
        Get
            Return thecontrol
        End Get
    End Property
    Public Overrides ReadOnly Property FocusControl() As System.Windows.Forms.Control
        Get
            Return thecontrol
        End Get
    End Property

    Public Overrides ReadOnly Property RibbonPage() As DevExpress.XtraBars.Ribbon.RibbonPage
        Get
            Return thecontrol.RibbonPage1
        End Get
    End Property

    Public Sub New(ByVal specs As Class_FileSpecs)
        MyBase.New(specs)
        With thecontrol
            .Dock = DockStyle.Fill
            .Visible = True
            .Show()
        End With
    End Sub

    Public Sub navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles thecontrol.Navigating
        Dim newloc As String = e.Url.AbsoluteUri
        ' The match is case-sensitive, so a link ending in .PHX is not intercepted.
        If newloc.EndsWith(".phx") Then
            ' Cancelling stops the browser from fetching the file itself; the URL is handed to the
            ' project loader instead.
            e.Cancel = True
            GlobalEventing.LoadOnlineProjectEvent(Me, newloc)
        End If
    End Sub

    Public Sub _navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles thecontrol.Navigated
        ' Converts DocPath as stored by Load, not the browser's current URL.
        DocPath = FixLocalUrl(DocPath)
        UpdateTitles()
    End Sub
    Function FixLocalUrl(ByVal path As String) As String
        Dim url As String = path
        If url.StartsWith("file:///") Then
            url = url.Remove(0, 8)
            url = url.Replace("/", "\")
        End If
        Return url
    End Function


    Private Sub UpdateTitles()
        ' A non-zero length converts to True, so an empty page title keeps the previous title.
        If thecontrol.browser.Document.Title.Length Then
            _WebPageTitle = thecontrol.browser.Document.Title
        End If
        Main.UpdateDocNameIndicators(Me)
    End Sub

    Public Overrides Sub SelectAll()
        Try
            ' The browser command runs first; if it fails, for example with no document loaded,
            ' the base action is skipped and the error is ignored.
            thecontrol.browser.Document.ExecCommand("SelectAll", False, Nothing)
            MyBase.SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    Public Overrides Sub CopySelection()
        Try
            thecontrol.browser.Document.ExecCommand("Copy", False, Nothing)
            MyBase.CopySelection()
        Catch ex As Exception
        End Try
    End Sub

    Public Overrides Sub DeleteSelection()
        ' Delete stops the page that is loading.
        thecontrol.browser.Stop()
    End Sub

    Public Overrides Sub Undo()
        Try
            thecontrol.browser.GoBack()
        Catch ex As Exception
        End Try
    End Sub

    Public Overrides Sub Redo()
        Try
            thecontrol.browser.GoForward()
        Catch ex As Exception
        End Try
    End Sub

    Public Overrides Function Load(ByVal path As String) As Boolean
        Load = False
        Try
            If path.StartsWith("www.") Then path = "http://" & path
            If Not path.Contains("://") Then
                ' Text with no scheme is treated as a local file, so it is resolved to a full path
                ' and its backslashes are turned into forward slashes for a file URL.
                path = "file:///" & IO.Path.GetFullPath(path)
                path = path.Replace("\", "/")
            End If
            ' An address the Uri constructor rejects ends up in the Catch, so Load returns False
            ' and DocPath keeps its old value.
            thecontrol.browser.Navigate(New Uri(path))
            DocPath = path
            Load = True
        Catch ex As Exception
            Load = False
        End Try
    End Function

    Public Overrides Function Save() As Boolean
        Try
        Catch ex As Exception
        End Try
        Return True
    End Function

    Public Overrides Function SaveAs() As Boolean
        If thecontrol.browser.Url Is Nothing Then Return False
        Dim path As String = FixLocalUrl(thecontrol.browser.Url.ToString)
        Dim targ As String = GetTargetFolder(path)
        ' Setting the current directory to the page's folder is meant to make the browser's save
        ' dialog start there.
        IO.Directory.SetCurrentDirectory(targ)
        thecontrol.browser.ShowSaveAsDialog()
    End Function

    Public Overrides Function CloseProperly() As Boolean
        ' Closing is always allowed because there is nothing to save.
        CloseProperly = True
    End Function
    <Category("Editor"), [ReadOnly](True), Description("Title of this document")> _
    Public Overrides ReadOnly Property DocName() As String
        Get
            ' The page title, not the path, is shown as the document name.
            Return _WebPageTitle
        End Get
    End Property
    Public Overrides Sub PageSetupDialog()
        thecontrol.browser.ShowPageSetupDialog()
    End Sub

    Private Sub PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Sets inches as the unit for drawing on each printed page.
        e.Graphics.PageUnit = GraphicsUnit.Inch
    End Sub

    Public Overrides Sub PrintDialog()
        thecontrol.browser.ShowPrintDialog()
    End Sub

    Public Overrides Sub PrintPreviewDialog()
        thecontrol.browser.ShowPrintPreviewDialog()
    End Sub


End Class
