''' <summary>
''' Shows, for each of three item categories (airports, enroute charts, videos), how many previously
''' purchased items are missing, and lets the user queue them for download again. On load,
''' ModApplicationHandler.CountMissing is asked for each category code ("APT", "ENC", "VID"), and
''' each restore button is enabled only when its count is above zero. Each restore button calls
''' RestoreMissing for its code between DisableDownloadQueueInputs and EnableDownloadQueueInputs,
''' and switches itself off for the duration of that call. Only the airport handler then shows a
''' dialog telling the user to close the window, download the queue and restart. The labels are not
''' recounted after a restore, so they keep the numbers found at load.
''' </summary>
Public Class FormRestore

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub FormRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Check if any airports are missing
        Dim intNumberOfAirports As Integer = ModApplicationHandler.CountMissing("APT")
        If intNumberOfAirports > 0 Then
            Me.LabelAirportCharts.Text = "You have " & CStr(intNumberOfAirports) & " previously purchased airport(s). Press the button below to add them to the download queue."
            Me.ButtonAirportChartRestore.Enabled = True
        Else
            Me.LabelAirportCharts.Text = "You have no previously purchased airports."
            Me.ButtonAirportChartRestore.Enabled = False
        End If

        'Check if any enroute charts are missing
        Dim intNumberOfEnrouteCharts As Integer = ModApplicationHandler.CountMissing("ENC")
        If intNumberOfEnrouteCharts > 0 Then
            Me.LabelEnrouteCharts.Text = "You have " & CStr(intNumberOfEnrouteCharts) & " previously purchased enroute chart(s). Press the button below to add them to the download queue."
            Me.ButtonEnrouteChartRestore.Enabled = True
        Else
            Me.LabelEnrouteCharts.Text = "You have no previously purchased enroute charts."
            Me.ButtonEnrouteChartRestore.Enabled = False
        End If

        'Check if any videos are missing
        Dim intNumberOfVideos As Integer = ModApplicationHandler.CountMissing("VID")
        If intNumberOfVideos > 0 Then
            Me.LabelVideos.Text = "You have " & CStr(intNumberOfVideos) & " previously purchased video(s). Press the button below to add them to the download queue."
            Me.ButtonVideoRestore.Enabled = True
        Else
            Me.LabelVideos.Text = "You have no previously purchased videos."
            Me.ButtonVideoRestore.Enabled = False
        End If
    End Sub

    Private Sub ButtonAirportChartRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAirportChartRestore.Click
        'Disable inputs
        ModApplicationHandler.DisableDownloadQueueInputs()
        Me.ButtonAirportChartRestore.Enabled = False

        'Restore airports
        ModApplicationHandler.RestoreMissing("APT")
        Me.ButtonAirportChartRestore.Enabled = True

        'Inform user to close window and download the queue
        ModErrorHandler.DisplayUserDialog("Now close this window and download the items in the Download Queue." & vbCrLf & vbCrLf & "When downloaded and installed, restart Charts to see all restored items.", MsgBoxStyle.Information, "Restore Data", False, Nothing, False)

        'Enable input
        ModApplicationHandler.EnableDownloadQueueInputs()
    End Sub

    Private Sub ButtonEnrouteChartRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEnrouteChartRestore.Click
        'Disable inputs
        ModApplicationHandler.DisableDownloadQueueInputs()
        Me.ButtonEnrouteChartRestore.Enabled = False

        'Restore enroute charts
        ModApplicationHandler.RestoreMissing("ENC")
        Me.ButtonEnrouteChartRestore.Enabled = True

        'Enable input
        ModApplicationHandler.EnableDownloadQueueInputs()
    End Sub

    Private Sub ButtonVideoRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonVideoRestore.Click
        'Disable inputs
        ModApplicationHandler.DisableDownloadQueueInputs()
        Me.ButtonVideoRestore.Enabled = False

        'Restore videos
        ModApplicationHandler.RestoreMissing("VID")
        Me.ButtonVideoRestore.Enabled = True

        'Enable input
        ModApplicationHandler.EnableDownloadQueueInputs()
    End Sub
End Class
