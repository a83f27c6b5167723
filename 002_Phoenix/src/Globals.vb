Imports System.Collections.Specialized
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports Atalasoft.Imaging
Imports DevExpress.XtraEditors
Imports DevExpress.XtraNavBar

''' <summary>
''' The program-wide state (the open project, the tools, the folders) and the helpers every part
''' of the IDE shares. Its members are reached unqualified from the whole project.
''' </summary>
Public Module Globals

#Region " Title "

    ''' <summary>
    ''' Kept reversed; it is shown through StrReverse.
    ''' </summary>
    Public AppTitle As String = "EDI xineohP"

#End Region

#Region " Folders and Files "

    ''' <summary>
    ''' Everything the IDE keeps for the user lives under this folder of the user's profile.
    ''' </summary>
    Public AppDataFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Phoenix")
    Public ProjectsFolder As String = Path.Combine(AppDataFolder, My.Settings.SolutionsFolder)
    Public ToolsFolder As String = Path.Combine(AppDataFolder, "Tools")
    Public HelpFolder As String = Path.Combine(AppDataFolder, "Help")
    Public LayoutsFolder As String = Path.Combine(AppDataFolder, "Layouts")
    Public SyntaxSchemesFolder As String = Path.Combine(AppDataFolder, "SyntaxSchemes")
    Public SyntaxSettingsFolder As String = Path.Combine(AppDataFolder, "SyntaxSettings")
    Public PanelsLayoutFile As String = Path.Combine(AppDataFolder, "panels_layout.xml")
    Public ToolsFile As String = Path.Combine(AppDataFolder, "toolbox.dat")
    Public ToolsFileBackup As String = Path.Combine(AppDataFolder, "toolbox.bak")

    ''' <summary>
    ''' Runs once, before any other member below is set up: the first start creates the folders
    ''' and copies in the files that ship in the program's Data folder. Files already there are
    ''' kept.
    ''' </summary>
    Private ReadOnly AppDataReady As Boolean = PrepareAppDataFolder()

    Private Function PrepareAppDataFolder() As Boolean
        For Each folder As String In New String() {ProjectsFolder, ToolsFolder, HelpFolder, LayoutsFolder, SyntaxSchemesFolder, SyntaxSettingsFolder}
            Directory.CreateDirectory(folder)
        Next
        Dim shipped As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")
        If Directory.Exists(shipped) Then
            For Each source As String In Directory.GetFiles(shipped, "*", SearchOption.AllDirectories)
                Dim target As String = Path.Combine(AppDataFolder, source.Substring(shipped.Length).TrimStart(Path.DirectorySeparatorChar))
                If Not File.Exists(target) Then
                    Directory.CreateDirectory(Path.GetDirectoryName(target))
                    File.Copy(source, target)
                End If
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Output, Product and Temp are emptied at the start of each build.
    ''' </summary>
    Public Sub InitializeDirectory(ByVal folder As String)
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Directory.CreateDirectory(folder)
    End Sub

    ''' <summary>
    ''' The full local path of a document; URLs are left as they are.
    ''' </summary>
    Public Function LocalizedPathname(ByVal pathname As String) As String
        If pathname = "" OrElse isUrl(pathname) Then Return pathname
        Return Path.GetFullPath(pathname)
    End Function

    ''' <summary>
    ''' The settings file kept beside a document (disk layout, font layout).
    ''' </summary>
    Public Function DesignerFile(ByVal docPath As String) As String
        Return docPath & ".designer"
    End Function

#End Region

#Region " Project, Tools and Editors "

    ''' <summary>
    ''' A project with no ProjectMeta means no project is open.
    ''' </summary>
    Public Project As class_Project = New class_Project
    Public Tools As class_Tools = New class_Tools

    ''' <summary>
    ''' The editor classes, in build order. Disks come first, so the disk images are in the
    ''' Product folder before the other components are put into them.
    ''' </summary>
    Public ReadOnly AvailableEditorClasses As New List(Of String)(New String() {"Disk", "Audio", "BitmapFont", "SourceCode", "MacSource", "LinuxSource", "Text", "Hex", "WebBrowser", "Image", "HTML", "HexViewer", "CoCoDrivePak", "TileMap"})

    Public ReadOnly BuildActions() As String = {"None", "Build", "Res", "Copy"}

    Public Function GetActiveForm() As XtraForm
        Return TryCast(Main.ActiveMdiChild, XtraForm)
    End Function

    ''' <summary>
    ''' The editor is kept in its form's Tag.
    ''' </summary>
    Public Function GetActiveEditor() As SubClass_MyBase
        Return TryCast(GetActiveForm()?.Tag, SubClass_MyBase)
    End Function

    ''' <summary>
    ''' The file specs whose form, editor or Components item (keyOf) is key; none for Nothing.
    ''' </summary>
    Private Function FindSpecs(ByVal key As Object, ByVal keyOf As Func(Of Class_FileSpecs, Object)) As Class_FileSpecs
        If key Is Nothing Then Return Nothing
        Return Project.FileSpecs.Cast(Of Class_FileSpecs).FirstOrDefault(Function(specs) keyOf(specs) Is key)
    End Function

    Public Function SpecsForForm(ByVal frm As XtraForm) As Class_FileSpecs
        Return FindSpecs(frm, Function(specs) specs.EditorForm)
    End Function

    Public Function SpecsForEditor(ByVal editor As SubClass_MyBase) As Class_FileSpecs
        Return FindSpecs(editor, Function(specs) specs.EditorForm?.Tag)
    End Function

    Public Function SpecsForActiveEditor() As Class_FileSpecs
        Return SpecsForEditor(GetActiveEditor())
    End Function

    Public Function SpecsForNavBarItem(ByVal item As NavBarItem) As Class_FileSpecs
        Return FindSpecs(item, Function(specs) specs.NavBarItem)
    End Function

    Public Function FormForNavBarItem(ByVal item As NavBarItem) As XtraForm
        Return SpecsForNavBarItem(item)?.EditorForm
    End Function

    Public Function FormForEditor(ByVal editor As SubClass_MyBase) As XtraForm
        Return SpecsForEditor(editor)?.EditorForm
    End Function

    Public Function NavBarItemForEditor(ByVal editor As SubClass_MyBase) As NavBarItem
        Return SpecsForEditor(editor)?.NavBarItem
    End Function

    ''' <summary>
    ''' Copies what each open editor holds back into its file specs, so the project saves the
    ''' current document settings.
    ''' </summary>
    Public Sub FetchAllSpecs()
        For Each specs As Class_FileSpecs In Project.FileSpecs
            If specs.EditorForm Is Nothing Then Continue For
            Dim editor As SubClass_MyBase = TryCast(specs.EditorForm.Tag, SubClass_MyBase)
            If editor Is Nothing Then Continue For
            With specs
                .DocPath = editor.DocPath
                .Stage = editor.Stage
                .Action = editor.Action
                .Builder = editor.Builder
                .Functions = editor.Functions
                .Switches = editor.Switches
                .Object = editor.Object
                .ObjectAction = editor.ObjectAction
                .ObjectBuilder = editor.ObjectBuilder
                .ObjectFunctions = editor.ObjectFunctions
                .ObjectSwitches = editor.ObjectSwitches
                .ObjectObject = editor.ObjectObject
                .TargetImage = editor.TargetImage
                .TargetImageFunctions = editor.TargetImageFunctions
                If editor.DocFont IsNot Nothing Then .DocFont = editor.DocFont
            End With
        Next
    End Sub

    Public Function DeepCopyStringCollection(ByVal source As StringCollection) As StringCollection
        Dim copy As New StringCollection
        If source IsNot Nothing Then
            For Each s As String In source
                copy.Add(s)
            Next
        End If
        Return copy
    End Function

#End Region

#Region " Serialization "

    ''' <summary>
    ''' Projects, tools, disk and font layouts are stored by runtime serialization. A missing or
    ''' unreadable file throws.
    ''' </summary>
    Public Function LoadSerializedObject(ByVal pathname As String) As Object
        Using stream As New FileStream(pathname, FileMode.Open, FileAccess.Read)
            Return New BinaryFormatter().Deserialize(stream)
        End Using
    End Function

    Public Sub SaveSerializedObject(ByVal obj As Object, ByVal pathname As String)
        Using stream As New FileStream(pathname, FileMode.Create)
            Dim formatter As New BinaryFormatter
            formatter.Serialize(stream, obj)
        End Using
    End Sub

    Public Function ToBase64(ByVal bytes() As Byte) As String
        Return Convert.ToBase64String(bytes)
    End Function

#End Region

#Region " URLs "

    Public Function isUrl(ByVal pathname As String) As Boolean
        Dim uri As Uri = Nothing
        If Not Uri.TryCreate(pathname, UriKind.Absolute, uri) Then Return False
        Return uri.Scheme = Uri.UriSchemeHttp OrElse uri.Scheme = Uri.UriSchemeHttps OrElse uri.Scheme = Uri.UriSchemeFtp
    End Function

    Public Function GetFileNameFromURL(ByVal url As String) As String
        Return Path.GetFileName(New Uri(url).LocalPath)
    End Function

    ''' <summary>
    ''' Carries "open this project URL" from a browser tab to the main window.
    ''' </summary>
    Public Class GlobalEventing
        Public Shared Event LoadOnlineProjectEventRaised(ByVal sender As Object, ByVal url As String)

        Public Shared Sub LoadOnlineProjectEvent(ByVal sender As Object, ByVal url As String)
            RaiseEvent LoadOnlineProjectEventRaised(sender, url)
        End Sub
    End Class

#End Region

#Region " Images and Icons "

    ''' <summary>
    ''' The icon of a tool's program. A program that carries none, or a missing file, gives the
    ''' plain application icon.
    ''' </summary>
    Public Function ReturnIcon(ByVal pathname As String, ByVal index As Integer, ByVal large As Boolean) As Icon
        Dim found As Icon
        Try
            found = Icon.ExtractAssociatedIcon(pathname)
        Catch ex As Exception
            found = Nothing
        End Try
        If found Is Nothing Then found = SystemIcons.Application
        If large Then Return New Icon(found, 32, 32)
        Return New Icon(found, 16, 16)
    End Function

    ''' <summary>
    ''' Reads an image without keeping its file locked.
    ''' </summary>
    Public Function SafeImageFromFile(ByVal pathname As String) As Bitmap
        Using stream As New FileStream(pathname, FileMode.Open, FileAccess.Read)
            Using img As Image = Image.FromStream(stream)
                Return New Bitmap(img)
            End Using
        End Using
    End Function

    ''' <summary>
    ''' A copy scaled so that its longer side is size pixels.
    ''' </summary>
    Public Function ThumbnailFromBitmap(ByVal bmp As Bitmap, ByVal size As Integer) As AtalaImage
        Dim scale As Double = size / Math.Max(bmp.Width, bmp.Height)
        Using thumb As New Bitmap(bmp, Math.Max(1, CInt(bmp.Width * scale)), Math.Max(1, CInt(bmp.Height * scale)))
            Return New AtalaImage(thumb)
        End Using
    End Function

    ''' <summary>
    ''' Contrast stretches each colour around mid-grey, then brightness scales it: 1.0 leaves the
    ''' image as it is.
    ''' </summary>
    Public Function SetBrightness(ByVal bmp As Bitmap, ByVal brightness As Single, ByVal contrast As Single) As AtalaImage
        Dim gain As Single = brightness * contrast
        Dim offset As Single = brightness * 0.5F * (1 - contrast)
        Dim matrix As New System.Drawing.Imaging.ColorMatrix(New Single()() {
            New Single() {gain, 0, 0, 0, 0},
            New Single() {0, gain, 0, 0, 0},
            New Single() {0, 0, gain, 0, 0},
            New Single() {0, 0, 0, 1, 0},
            New Single() {offset, offset, offset, 0, 1}})
        Using result As New Bitmap(bmp.Width, bmp.Height), attributes As New System.Drawing.Imaging.ImageAttributes
            attributes.SetColorMatrix(matrix)
            Using g As Graphics = Graphics.FromImage(result)
                g.DrawImage(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height), 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel, attributes)
            End Using
            Return New AtalaImage(result)
        End Using
    End Function

#End Region

#Region " Activation "

    ''' <summary>
    ''' The one-way token of a customer's e-mail address: a salted SHA-256 of the trimmed,
    ''' lower-case address, in hex.
    ''' </summary>
    Public Function EncryptString(ByVal email As String) As String
        Using sha As New System.Security.Cryptography.SHA256Managed
            Dim hash() As Byte = sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes("Phoenix/" & email.Trim.ToLowerInvariant))
            Return BitConverter.ToString(hash).Replace("-", "")
        End Using
    End Function

    ''' <summary>
    ''' The public half of the seller's key pair. A product key is the seller's signature of the token
    ''' that the request mail carries; the private half is not in this program, so no key can be made here.
    ''' </summary>
    Private Const ActivationPublicKey As String = "<RSAKeyValue><Modulus>lSwh/ztUyNrUbguVX+QckBsT/i+Je0V2XiGkv2pqU9/6HjJOC2y/QYqa3rHNTyEFc8nKoslG83LehYhT6kmHhqXdrrq2jta9XRAUSjnvxVeg4EQXUrhVMQaLT4tSjaIzFeKZ9hIyfcGkfpcw6XOKEoCoJDkBNFSnvYtHm2VnIN8=</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"

    ''' <summary>
    ''' True only when key is the one that belongs to email.
    ''' </summary>
    Public Function VerifyEncryption(ByVal email As String, ByVal key As String) As Boolean
        If String.IsNullOrWhiteSpace(email) OrElse String.IsNullOrWhiteSpace(key) Then Return False
        Try
            Using rsa As New System.Security.Cryptography.RSACryptoServiceProvider
                rsa.FromXmlString(ActivationPublicKey)
                Return rsa.VerifyData(System.Text.Encoding.UTF8.GetBytes(EncryptString(email)), "SHA256", Convert.FromBase64String(key.Trim))
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends an HTML mail through the SMTP server named in the settings and tells whether it
    ''' went.
    ''' </summary>
    Public Function SendAEM(ByVal toAddress As String, ByVal cc As String, ByVal bcc As String, ByVal subject As String, ByVal htmlBody As String) As Boolean
        Try
            Using mail As New System.Net.Mail.MailMessage(My.Settings.ActivationEmailFrom, toAddress, subject, htmlBody)
                mail.IsBodyHtml = True
                If cc > "" Then mail.CC.Add(cc)
                If bcc > "" Then mail.Bcc.Add(bcc)
                Using smtp As New System.Net.Mail.SmtpClient(My.Settings.SmtpHost, My.Settings.SmtpPort)
                    smtp.Send(mail)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

End Module
