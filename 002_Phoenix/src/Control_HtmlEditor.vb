''' <summary>
''' Relays activity from an embedded HTML editor control and a title text box to the hosting form as
''' two events of its own, so the form never subscribes to the inner controls directly.
''' </summary>
Public Class Control_HtmlEditor
    Public Event KeyPressed(ByVal e As AxrmpHTML.__HTMLed_ASCIIKeyPressEvent)
    Public Event TitleBoxChanged()
    ''' <summary>
    ''' With no Handles clause, this runs only once attached to the editor's key-press event through
    ''' AddHandler; it passes the editor's own event object on, so listeners read keyCode, control
    ''' and shift from it.
    ''' </summary>
    Private Sub _forwardkeypress( _
            ByVal sender As Object, _
            ByVal e As AxrmpHTML.__HTMLed_ASCIIKeyPressEvent _
            ) 
        Dim ctrl As Boolean = e.control
        Dim shift As Boolean = e.shift
        Dim asciicode As Integer = e.keyCode
        RaiseEvent KeyPressed(e)
    End Sub

    Private Sub AxHTMLed1_FTPError(ByVal sender As Object, ByVal e As AxrmpHTML.__HTMLed_FTPErrorEvent) 
        
    End Sub

    Private Sub AxHTMLed1_FTPSuccess(ByVal sender As Object, ByVal e As AxrmpHTML.__HTMLed_FTPSuccessEvent) 
        
    End Sub

    Private Sub AxHTMLed1_FTPTransferProgress(ByVal sender As Object, ByVal e As AxrmpHTML.__HTMLed_FTPTransferProgressEvent) 

    End Sub

    Private Sub AxHTMLed1_ToolButtonClick(ByVal sender As Object, ByVal e As AxrmpHTML.__HTMLed_ToolButtonClickEvent) 
        
    End Sub

    Private Sub AxHTMLed1_SpellCheckComplete(ByVal sender As Object, ByVal e As AxrmpHTML.__HTMLed_SpellCheckCompleteEvent) 
        If (e.cancelled) Then
            
        Else
            
        End If
    End Sub

    Private Sub AxHTMLed1_SpellCheckWord(ByVal sender As Object, ByVal e As AxrmpHTML.__HTMLed_SpellCheckWordEvent) 

    End Sub
    ''' <summary>
    ''' Fires on every change to HtmlTitleBox, and the event carries no text, so listeners must read
    ''' the box themselves.
    ''' </summary>
    Private Sub _modifiedtitlebox(sender As Object, e As System.EventArgs) Handles HtmlTitleBox.TextChanged
        RaiseEvent TitleBoxChanged()
    End Sub
End Class
