''' <summary>
''' Relays the embedded browser's Navigating and Navigated events outward, so a host can react to
''' page loads without reaching into the control's child browser.
''' </summary>
Public Class Control_WebBrowser

#Region "Event"
    Public Event Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs)
    Public Event Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs)
    Public Sub _navigated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles browser.Navigated
        RaiseEvent Navigated(sender, e)
    End Sub

    ''' <summary>
    ''' The same event args object is passed on, so a listener setting e.Cancel cancels the
    ''' browser's navigation; sender is the inner browser, not this control.
    ''' </summary>
    Public Sub _navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles browser.Navigating
        RaiseEvent Navigating(sender, e)
    End Sub
#End Region

End Class
