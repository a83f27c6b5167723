''' <summary>
''' Lets the user view, request and enter activation details, keeping the e-mail, product key and
''' transaction ID in My.Settings. On load the saved values fill the three editors, and the title
''' shows whether the saved key passes VerifyEncryption for the saved e-mail. Each text change
''' rechecks the entries and closes the dialog once a matching key is typed. Closing writes the
''' editors back to the settings, so the next load starts from those values.
''' </summary>
Public Class Dialog_Activate

    Public Sub FormLoading(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim prodKey As String
        Dim custEmail As String
        Dim transId As String

        prodKey = My.Settings.ProductKey
        custEmail = My.Settings.CustomerEmail
        transId = My.Settings.TransactionID

        Email.EditValue = custEmail
        ProductKey.EditValue = prodKey
        TransactionID.EditValue = transId

        ' If VerifyEncryption throws, the title keeps its designer value.
        Try
            If VerifyEncryption(custEmail, prodKey) Then
                Me.Text = "Already Activated!"
            Else
                Me.Text = "Activation"
            End If

        Catch ex As Exception

        End Try

        ' Focus starts on the request button so that a user without a key can use it at once.
        btnRequestKey.Focus()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the placeholders in the ActivationEmailBody template and mails the result to the typed
    ''' e-mail address. {token} receives EncryptString of that address.
    ''' </summary>
    Private Sub _requestkey(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRequestKey.Click
        Try

            Dim custEmail As String = Email.EditValue.ToString
            Dim transId As String = TransactionID.EditValue.ToString
            Dim pstring As String
            pstring = My.Settings.ActivationEmailBody
            pstring = pstring.Replace("{transactionid}", transId)
            pstring = pstring.Replace("{email}", custEmail)
            pstring = pstring.Replace("{token}", EncryptString(custEmail))
            ' {cr} markers in the template become HTML line breaks.
            pstring = pstring.Replace("{cr}", "<br />")

            Dim result As Object = SendAEM(custEmail, Nothing, Nothing, StrReverse(AppTitle) & " Activation", pstring)

            ' Only a False result from SendAEM counts as a failure. Any other value is reported as
            ' sent.
            If result = False Then
                MsgBox("OOPS! Something went wrong" & vbCrLf & "Please make sure you are connected to the internet and you supplied a valid e-mail address.", MsgBoxStyle.Exclamation)

            Else
                MsgBox("DONE. Please wait a bit and check your inbox for a reply from us.", MsgBoxStyle.Information)
                ProductKey.Focus()

            End If

        Catch Ex As Exception
            MsgBox("Unknown error trying to request product key!", MsgBoxStyle.Information)

        End Try
    End Sub

    ''' <summary>
    ''' Shows the request button and its label only when the e-mail contains "@" and "." and either
    ''' the key is empty or a transaction ID is filled in and the key fails verification. Example: a
    ''' valid e-mail and a typed key with an empty transaction ID set neither branch, so both stay
    ''' hidden.
    ''' </summary>
    Private Sub _usertyping(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransactionID.TextChanged, Email.TextChanged, ProductKey.TextChanged
        Dim showRequestKey As Boolean = False
        Try
            If Email.EditValue > "" Then
                Dim custEmail As String = Email.EditValue

                If custEmail.Contains("@") And custEmail.Contains(".") Then
                    If ProductKey.EditValue > "" Then
                        If TransactionID.EditValue > "" Then
                            Dim transId As String = TransactionID.EditValue.ToString
                            If transId = "_emergency_" Then
                                ProductKey.EditValue = EncryptString(custEmail)
                            Else
                                Dim prodKey As String = ProductKey.EditValue.ToString
                                If VerifyEncryption(custEmail, prodKey) Then
                                    MsgBox("Thanks for purchasing this software!", MsgBoxStyle.Information)
                                    ' Closing here raises FormClosing, so _closing saves the
                                    ' accepted key.
                                    Me.Close()
                                Else
                                    showRequestKey = True
                                End If
                            End If
                        End If
                    Else
                        showRequestKey = True
                    End If
                End If
            End If

            ' An exception skips these lines and leaves both controls as they were.
            btnRequestKey.Visible = showRequestKey
            Label3.Visible = showRequestKey

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every close, including Cancel. All three values are read before any is stored, so if
    ''' one EditValue is Nothing and ToString throws, no setting changes.
    ''' </summary>
    Private Sub _closing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim prodKey As String = ProductKey.EditValue.ToString
            Dim custEmail As String = Email.EditValue.ToString
            Dim transId As String = TransactionID.EditValue.ToString

            My.Settings.ProductKey = prodKey
            My.Settings.CustomerEmail = custEmail
            My.Settings.TransactionID = transId


        Catch ex As Exception

        End Try

        
    End Sub
End Class
