''' <summary>
''' Forwards the button click to listeners as FormatDiskButtonPressed and recomputes the K and M
''' size labels whenever the track, head or sector count changes.
''' </summary>
Public Class Control_VirtualDisk

    Public Event FormatDiskButtonPressed()

    Private Sub SimpleButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click
        RaiseEvent FormatDiskButtonPressed()
    End Sub

    Sub UpdateDiskSizeLabel()
        Try
            Dim kbytes, mbytes As Double
            Dim bytes As Decimal

            ' Sector size is fixed at 256 bytes: 16 sectors, 35 tracks, 1 head give 143360 bytes,
            ' shown as 140K and 0.14M.
            bytes = numericalSectors.Value * 256 * numericalTracks.Value * numericalHeads.Value
            kbytes = Math.Round(CSng((bytes / 1024)), 2)


            diskkbytes.Text = kbytes.ToString + "K"

            mbytes = Math.Round(CSng((bytes / 1048576)), 2)
            diskmbytes.Text = mbytes.ToString + "M"


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' All three counts share this handler, so the labels follow any one of them.
    ''' </summary>
    Private Sub UpdateDiskSizeLabel(ByVal sender As Object, ByVal e As System.EventArgs) Handles numericalTracks.ValueChanged, numericalHeads.ValueChanged, numericalSectors.ValueChanged
        UpdateDiskSizeLabel()
    End Sub
End Class
