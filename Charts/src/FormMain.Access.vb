Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' "Download" on the missing-airport panel queues the airport the panel was shown for
    ''' (AccessAirport keeps it in the panel's Tag).
    ''' </summary>
    Private Sub ButtonMissingAirportDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMissingAirportDownload.Click
        If PanelAirportMissing.Tag IsNot Nothing Then
            DownloadSubscription(PanelAirportMissing.Tag)
        End If
    End Sub

End Class
