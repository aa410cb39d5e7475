''' <summary>
''' Shows a subscription offer when the form loads, building its description from item counts
''' fetched at load time and substituting fixed figures for any count that comes back as zero. The
''' close button just dismisses the form. The read-more button tries to open the subscription page,
''' with the access token appended, through OpenLink; if that throws, it shows a dialog with the
''' plain address instead. Either way the form then closes.
''' </summary>
Public Class FormInfoSubscription

#Region "Private form events"

    Private Sub FormInfoSubscription_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim strBody As String = ""
        Dim strButton As String = ""

        Text = "Subscribe now!"

        ' A result of zero from any of these four counts is read as a failed lookup by the checks
        ' below.
        Dim intAirportCount As Integer = GetAirportOnlineIndexCount()
        Dim intChartCount As Integer = GetAirportOnlineIndexChartCount()
        Dim intEnrouteChartCount As Integer = GetEnrouteOnlineIndexCount()
        Dim intVideoCount As Integer = GetVideoOnlineIndexCount()

        ' The country count is never fetched, so this figure only changes in code.
        Dim intCountryCount As Integer = 198

        ' Safeguard values if retrieval failed
        If (intAirportCount = 0) Then intAirportCount = 1838
        If (intChartCount = 0) Then intChartCount = 32589
        If (intEnrouteChartCount = 0) Then intEnrouteChartCount = 184
        If (intVideoCount = 0) Then intVideoCount = 103

        ' The text is one string, and each vbCrLf pair ends a paragraph with a blank line.
        strBody &= "Lorravo Charts provides access to Lido/RouteManual charts by Lufthansa Systems for non-professional flight simulation use." & vbCrLf & vbCrLf
        strBody &= "This demo provides sample access to three airports, Alta (ENAT), San Diego (KSAN) and Sanya (ZJSY), enroute chart AU 01H-S and the teaser videos." & vbCrLf & vbCrLf
        strBody &= "For full access to Lorravo Charts, purchase a subscription. Subscriptions are available both as monthly and yearly plans." & vbCrLf & vbCrLf
        strBody &= "Key features:" & vbCrLf
        strBody &= "• Regular data updates (4 times/year)" & vbCrLf
        strBody &= "• Professional and uniform chart format" & vbCrLf
        strBody &= "• Worldwide coverage (airports in " & intCountryCount & " countries)" & vbCrLf
        strBody &= "• New HD video tutorials added regularly" & vbCrLf
        strBody &= vbCrLf
        strBody &= "Data included (subject to change):" & vbCrLf
        strBody &= "• " & intAirportCount & " worldwide airports with " & intChartCount & " charts" & vbCrLf
        strBody &= "• " & intEnrouteChartCount & " worldwide enroute charts" & vbCrLf
        strBody &= "• " & intVideoCount & " video tutorials" & vbCrLf
        strBody &= vbCrLf
        strBody &= "For more details, and to sign up, click the button below to visit our website."

        strButton = "I'm interested, tell me more!"

        ButtonReadMore.Text = strButton
        LabelDescription.Text = strBody

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonClose.Click

        Close()

    End Sub

    Private Sub ButtonReadMore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonReadMore.Click

        Try
            ' The query string is the link, then "?at=" and the token, then "&from=charts". The
            ' token and the label are not URL-encoded.
            OpenLink(Init.Framework.strSubscriptionLink & "?at=" & Init.Framework.strAccessToken & "&from=charts")
        Catch ex As Exception
            ' The fallback message shows only the bare link, so the token is never shown to the
            ' user.
            DisplayUserDialog("Unable to open the web page." & vbCrLf & vbCrLf & "Please go to " & Init.Framework.strSubscriptionLink _
                              & " using your web browser.", MsgBoxStyle.Exclamation, "Open Web Page", False, Nothing, False)
        End Try
        ' This runs after both the success path and the failure path.
        Close()

    End Sub

#End Region

#Region "HTTP functions"

    ''' <summary>
    ''' Process.Start hands the string to the shell to open. Any exception goes back to the caller,
    ''' which here is the Try block above.
    ''' </summary>
    Public Sub OpenLink(ByVal strLink As String)

        System.Diagnostics.Process.Start(strLink)

    End Sub

#End Region

End Class
