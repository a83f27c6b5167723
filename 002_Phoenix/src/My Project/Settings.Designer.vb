Namespace My

    ''' <summary>
    ''' The IDE's settings (Settings.settings). The user-scoped ones are written back when the
    ''' program ends.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean
        Private Shared addedHandlerLockObject As New Object

        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
#If _MyType = "WindowsForms" Then
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")> _
        Public Property MainFormLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("MainFormLocation"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("MainFormLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1024, 768")> _
        Public Property MainFormSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("MainFormSize"), Global.System.Drawing.Size)
            End Get
            Set(ByVal value As Global.System.Drawing.Size)
                Me("MainFormSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property WindowState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("WindowState"), Global.System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As Global.System.Windows.Forms.FormWindowState)
                Me("WindowState") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property RibbonMinimized() As Global.System.Boolean
            Get
                Return CType(Me("RibbonMinimized"), Global.System.Boolean)
            End Get
            Set(ByVal value As Global.System.Boolean)
                Me("RibbonMinimized") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("VS2010")> _
        Public Property Skin() As Global.System.String
            Get
                Return CType(Me("Skin"), Global.System.String)
            End Get
            Set(ByVal value As Global.System.String)
                Me("Skin") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CustomerEmail() As Global.System.String
            Get
                Return CType(Me("CustomerEmail"), Global.System.String)
            End Get
            Set(ByVal value As Global.System.String)
                Me("CustomerEmail") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ProductKey() As Global.System.String
            Get
                Return CType(Me("ProductKey"), Global.System.String)
            End Get
            Set(ByVal value As Global.System.String)
                Me("ProductKey") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property TransactionID() As Global.System.String
            Get
                Return CType(Me("TransactionID"), Global.System.String)
            End Get
            Set(ByVal value As Global.System.String)
                Me("TransactionID") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("localhost")> _
        Public ReadOnly Property SmtpHost() As Global.System.String
            Get
                Return CType(Me("SmtpHost"), Global.System.String)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("25")> _
        Public Property SmtpPort() As Global.System.Int32
            Get
                Return CType(Me("SmtpPort"), Global.System.Int32)
            End Get
            Set(ByVal value As Global.System.Int32)
                Me("SmtpPort") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("phoenix@localhost")> _
        Public ReadOnly Property ActivationEmailFrom() As Global.System.String
            Get
                Return CType(Me("ActivationEmailFrom"), Global.System.String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Please send the product key for this request.{cr}{cr}Transaction ID: {transactionid}{cr}E-mail: {email}{cr}Token: {token}{cr}")> _
        Public ReadOnly Property ActivationEmailBody() As Global.System.String
            Get
                Return CType(Me("ActivationEmailBody"), Global.System.String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public ReadOnly Property LoadWelcomeProject() As Global.System.Boolean
            Get
                Return CType(Me("LoadWelcomeProject"), Global.System.Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Welcome/Welcome.phx")> _
        Public ReadOnly Property WelcomeProject() As Global.System.String
            Get
                Return CType(Me("WelcomeProject"), Global.System.String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public ReadOnly Property MultiGroupGalleries() As Global.System.Boolean
            Get
                Return CType(Me("MultiGroupGalleries"), Global.System.Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public ReadOnly Property RemoveEmptyGalleryGroups() As Global.System.Boolean
            Get
                Return CType(Me("RemoveEmptyGalleryGroups"), Global.System.Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Projects")> _
        Public ReadOnly Property SolutionsFolder() As Global.System.String
            Get
                Return CType(Me("SolutionsFolder"), Global.System.String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Output")> _
        Public ReadOnly Property OutputFolder() As Global.System.String
            Get
                Return CType(Me("OutputFolder"), Global.System.String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Product")> _
        Public ReadOnly Property ProductFolder() As Global.System.String
            Get
                Return CType(Me("ProductFolder"), Global.System.String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Resource")> _
        Public ReadOnly Property ResourceFolder() As Global.System.String
            Get
                Return CType(Me("ResourceFolder"), Global.System.String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Temp")> _
        Public ReadOnly Property TempFolder() As Global.System.String
            Get
                Return CType(Me("TempFolder"), Global.System.String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?>" & vbCrLf & "<ArrayOfString xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" & vbCrLf & "  <string>Output</string>" & vbCrLf & "  <string>Temp</string>" & vbCrLf & "  <string>.</string>" & vbCrLf & "</ArrayOfString>")> _
        Public ReadOnly Property PostBuildWorkingDir() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("PostBuildWorkingDir"), Global.System.Collections.Specialized.StringCollection)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?>" & vbCrLf & "<ArrayOfString xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" & vbCrLf & "  <string>1::Verbose::-v::False</string>" & vbCrLf & "  <string>2::Listing::-l::False</string>" & vbCrLf & "</ArrayOfString>")> _
        Public ReadOnly Property commonCLIfunctions() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("commonCLIfunctions"), Global.System.Collections.Specialized.StringCollection)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?>" & vbCrLf & "<ArrayOfString xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" & vbCrLf & "  <string>--ftype=binary --ascii=binary</string>" & vbCrLf & "  <string>--ftype=basic --ascii=ascii</string>" & vbCrLf & "  <string>--ftype=basic --filter=cocobas</string>" & vbCrLf & "  <string>--ftype=data --ascii=ascii</string>" & vbCrLf & "  <string>--ftype=assembler --ascii=ascii</string>" & vbCrLf & "</ArrayOfString>")> _
        Public ReadOnly Property DiskFileTypes() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("DiskFileTypes"), Global.System.Collections.Specialized.StringCollection)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?>" & vbCrLf & "<ArrayOfString xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" & vbCrLf & "  <string>CRLF</string>" & vbCrLf & "  <string>CR</string>" & vbCrLf & "  <string>LF</string>" & vbCrLf & "</ArrayOfString>")> _
        Public ReadOnly Property LineTerminators() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("LineTerminators"), Global.System.Collections.Specialized.StringCollection)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' My.Settings.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.Phoenix.My.MySettings
            Get
                Return Global.Phoenix.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
