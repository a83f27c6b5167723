Imports System.Net
Imports System.Net.Sockets
Imports DevExpress.XtraBars

''' <summary>
''' The activation dialog as the application menu opens it: what it refuses, and its Request Key mail.
''' No key is made here; the dialog is driven from its Shown event while Main waits on it.
''' </summary>
Public Class ActivationTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Phoenix.My.Settings.Reload()
    End Sub

    ''' <summary>
    ''' Clicks Activate Software in the application menu, runs fill on the dialog once it shows, then closes it.
    ''' The dialog is a new one each time, as on a fresh start: a closed modal dialog is only hidden.
    ''' </summary>
    Private Shared Sub ActivateSoftware(ByVal fill As Action(Of Dialog_Activate))
        Phoenix.My.Forms.Dialog_Activate = Nothing
        Dim dialog = Phoenix.My.Forms.Dialog_Activate
        AddHandler dialog.Shown, Sub()
                                     fill(dialog)
                                     dialog.Close()
                                 End Sub
        Click(Phoenix.My.Forms.Main.appmenu_ActivateSoftware)
    End Sub

    <Theory>
    <InlineData("buyer@example.com", "MADEUP-KEY-0000")>
    <InlineData("buyer@example.com", "")>
    <InlineData("", "MADEUP-KEY-0000")>
    Public Sub AKeyThatIsNotTheEmailsIsRefusedAndTheGatedItemsStayDisabled(ByVal email As String, ByVal key As String)
        Dim main = Phoenix.My.Forms.Main
        Dim gated As BarItem() = {main.bmiAddNewBitmapFont, main.bmiAddNewVirtualDisk, main.bmiAddNewHTMLFile, main.bmiAddExistingBitmapFont,
                                  main.bmiAddExistingVirtualDisk, main.bmiAddExistingHTML, main.bmiAddExistingImage, main.bmi_Sprites, main.RibbonGallery_Skins, main.RibbonGallery_Layouts}
        For Each item In gated : item.Enabled = True : Next
        main.GalleryControl_Toolbox.Enabled = True
        Dim requestKeyShown As Boolean
        ActivateSoftware(Sub(d)
                             d.TransactionID.EditValue = "TX-12345"
                             d.Email.EditValue = email
                             d.ProductKey.EditValue = key
                             requestKeyShown = d.btnRequestKey.Visible
                         End Sub)
        Assert.Equal(key, Phoenix.My.Settings.ProductKey)
        Assert.Equal(email > "", requestKeyShown)
        Assert.All(gated, Sub(item) Assert.False(item.Enabled))
        Assert.False(main.GalleryControl_Toolbox.Enabled)
    End Sub

    <Fact>
    Public Sub RequestKeyMailsTheTransactionAndEmailThroughTheSmtpServerOfTheSettings()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Phoenix.My.Settings.SmtpPort = CType(listener.LocalEndpoint, IPEndPoint).Port
        Phoenix.My.Settings("SmtpHost") = "127.0.0.1"
        Dim sink = Threading.Tasks.Task.Run(Function() ReceiveMail(listener))
        ActivateSoftware(Sub(d)
                             d.TransactionID.EditValue = "TX-12345"
                             d.Email.EditValue = "buyer@example.com"
                             ' Request Key ends in a message box: a timer closes it.
                             Dim closer As New Timer With {.Interval = 200}
                             AddHandler closer.Tick, Sub()
                                                         For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o IsNot d AndAlso o.Modal).ToList
                                                             f.Close()
                                                         Next
                                                     End Sub
                             closer.Start()
                             d.btnRequestKey.PerformClick()
                             closer.Dispose()
                         End Sub)
        Assert.True(sink.Wait(10000))
        listener.Stop()
        Dim mail = sink.Result
        Assert.Contains("To: buyer@example.com", mail)
        Dim body = mail.Substring(mail.IndexOf(vbCrLf & vbCrLf))
        Assert.Contains("TX-12345", body)
        Assert.Contains("buyer@example.com", body)
        Assert.DoesNotContain("{", body)
        ' The request carries the e-mail's token, which is not the key.
        Dim token = Text.RegularExpressions.Regex.Match(body, "Token: ([0-9A-F]+)").Groups(1).Value
        Assert.NotEmpty(token)
        Assert.False(VerifyEncryption("buyer@example.com", token))
    End Sub

    ''' <summary>
    ''' A one-mail SMTP server: answers each command and returns what came after DATA.
    ''' </summary>
    Private Shared Function ReceiveMail(ByVal listener As TcpListener) As String
        Using client = listener.AcceptTcpClient(), stream = client.GetStream(), reader As New StreamReader(stream), writer As New StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf}
            Dim data As New Text.StringBuilder
            writer.WriteLine("220 sink")
            Do
                Dim line = reader.ReadLine()
                If line Is Nothing Then Return data.ToString
                If line.StartsWith("DATA", StringComparison.OrdinalIgnoreCase) Then
                    writer.WriteLine("354 go on")
                    line = reader.ReadLine()
                    Do Until line = "."
                        data.Append(line).Append(vbCrLf)
                        line = reader.ReadLine()
                    Loop
                    writer.WriteLine("250 ok")
                ElseIf line.StartsWith("QUIT", StringComparison.OrdinalIgnoreCase) Then
                    writer.WriteLine("221 bye")
                    Return data.ToString
                Else
                    writer.WriteLine("250 ok")
                End If
            Loop
        End Using
    End Function

End Class
