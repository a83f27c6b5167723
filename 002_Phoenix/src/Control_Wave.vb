''' <summary>
''' Turns clicks on its two buttons into start and stop events without arguments, leaving the host
''' to decide what playing does.
''' </summary>
Public Class Control_Wave

#Region "Event"
    Event eventStartPlayingButtonClicked()
    Event eventStopPlayingButtonClicked()
#End Region

#Region "Button Events"
    ''' <summary>
    ''' Only SimpleButton1 starts playback; handlers learn nothing about which button or click
    ''' fired.
    ''' </summary>
    Private Sub _startplaying(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click
        RaiseEvent eventStartPlayingButtonClicked()
    End Sub

    Private Sub _stopplaying(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton2.Click
        RaiseEvent eventStopPlayingButtonClicked()
    End Sub
#End Region
End Class
