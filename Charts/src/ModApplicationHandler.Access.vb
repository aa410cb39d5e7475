Imports System.Drawing.Printing

Partial Module ModApplicationHandler

#Region "Access"

    ''' <summary>
    ''' The demo set that FormInfoSubscription describes: airports ENAT, KSAN and ZJSY, the enroute
    ''' chart AU 01H-S and the teaser videos. Without a subscription everything else is blocked.
    ''' </summary>
    Private ReadOnly arDemoAirports() As String = New String() {"ENAT", "KSAN", "ZJSY"}
    Private Const strDemoEnrouteChart As String = "AU 01H-S"
    Private Const strDemoVideoMarker As String = "TEASER"

    ''' <summary>
    ''' True when there is no subscription and the item (Airport, EnrouteChart or Video) is not part
    ''' of the demo set. With a subscription nothing is blocked, and the enroute index overviews
    ''' (region "_IDX") come with the free enroute index.
    ''' </summary>
    Public Function BlockedDemoAccess(ByVal objItem As Object) As Boolean
        If Framework.blSubscription Then Return False

        If TypeOf objItem Is Airport Then
            Return Array.IndexOf(arDemoAirports, UCase(objItem.ICAOCode)) < 0
        ElseIf TypeOf objItem Is EnrouteChart Then
            If objItem.ChartRegion = "_IDX" Then Return False
            Return UCase(objItem.ChartName) <> strDemoEnrouteChart And UCase(objItem.ChartCode) <> strDemoEnrouteChart
        ElseIf TypeOf objItem Is Video Then
            Return InStr(UCase(objItem.Category), strDemoVideoMarker) = 0 And InStr(UCase(objItem.Name), strDemoVideoMarker) = 0
        End If

        Return True
    End Function

    ''' <summary>
    ''' Legacy access: the user's download history from the server (Framework.dsDownloadHistory,
    ''' filled by PopulateDownloadHistory before the trees are rebuilt) holds an earlier purchase of
    ''' this item at the installed revision or a later one.
    ''' </summary>
    Public Function GrantLegacyAccess(ByVal objItem As Object) As Boolean
        Dim strType As String
        Dim strID As String
        Dim intVersion As Integer

        If Framework.dsDownloadHistory Is Nothing OrElse Not Framework.dsDownloadHistory.Tables.Contains("DownloadHistory") Then Return False

        If TypeOf objItem Is Airport Then
            strType = "APT" : strID = objItem.ICAOCode : intVersion = objItem.BatchNumber
        ElseIf TypeOf objItem Is EnrouteChart Then
            strType = "ENC" : strID = objItem.ChartCode : intVersion = objItem.BatchNumber
        ElseIf TypeOf objItem Is Video Then
            strType = "VID" : strID = objItem.Code : intVersion = objItem.Version
        Else
            Return False
        End If

        For Each objRow As DataRow In Framework.dsDownloadHistory.Tables("DownloadHistory").Rows
            If UCase(objRow("downloadType").ToString) = strType AndAlso UCase(objRow("externalID").ToString) = UCase(strID) _
               AndAlso Not IsDBNull(objRow("downloadVersion")) AndAlso CInt(objRow("downloadVersion")) >= intVersion Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Shows the airport's charts when it is installed and not locked by the demo rules, and returns
    ''' True. Otherwise the chart list is emptied, PanelAirportMissing tells why and its Download
    ''' button is enabled only for an airport that may be downloaded; the result is False.
    ''' </summary>
    Public Function AccessAirport(ByVal objAirport As Object) As Boolean
        Dim blLocked As Boolean = BlockedDemoAccess(objAirport) And Not GrantLegacyAccess(objAirport)

        If objAirport.Local And Not blLocked Then
            ModDatabaseHandler.PrintChartsByAirport(objAirport)
            Return True
        End If

        Framework.objCurrentlyLoadedAirport = Nothing
        Framework.arAirportChartList = New AirportChart() {}
        FillChartList()
        Framework.GroupBoxAirportCharts.Text = "Charts - " & FormatAirportName(objAirport)

        If blLocked Then
            Framework.LabelAirportMissingStatus.Text = "Subscription required"
            Framework.LabelAirportMissingText.Text = FormatAirportName(objAirport) & " (" & objAirport.ICAOCode & ") is not part of the demo." & vbCrLf & vbCrLf & "A subscription gives access to all airports."
            Framework.ButtonMissingAirportDownload.Enabled = False
        Else
            Framework.LabelAirportMissingStatus.Text = "Airport not installed"
            Framework.LabelAirportMissingText.Text = FormatAirportName(objAirport) & " (" & objAirport.ICAOCode & ") is not installed on this computer." & vbCrLf & vbCrLf & "Click Download to add it to the download queue."
            Framework.ButtonMissingAirportDownload.Enabled = objAirport.LatestVersion > 0
        End If
        Framework.PanelAirportMissing.Tag = objAirport
        Framework.PanelAirportMissing.BringToFront()

        Return False
    End Function

    ''' <summary>
    ''' Opens an installed enroute chart. A chart locked by the demo rules shows the subscription
    ''' information instead, and one that is not installed a notice.
    ''' </summary>
    Public Sub AccessEnrouteChart(ByVal objChart As Object)
        If BlockedDemoAccess(objChart) And Not GrantLegacyAccess(objChart) Then
            Init.InfoSubscription = New FormInfoSubscription
            Init.InfoSubscription.ShowDialog()
        ElseIf Not objChart.Local Then
            DisplayUserDialog(objChart.ChartName & " is not installed on this computer." & vbCrLf & vbCrLf & "Right-click the chart and choose ""Download latest version"" to download it.", MsgBoxStyle.Information, "Open Enroute Chart", False, Nothing, False)
        Else
            ModEnrouteChartHandler.OpenChart(objChart)
        End If
    End Sub

    ''' <summary>
    ''' Opens a video: an installed one is unpacked through ReadVideo, a streaming one plays from its
    ''' online index address (like the video list, which locks every item that is not installed
    ''' when there is no subscription). The details panel is filled and playback starts.
    ''' </summary>
    Public Sub AccessVideo(ByVal objVideo As Object)
        Dim strSource As String = ""

        If BlockedDemoAccess(objVideo) And Not GrantLegacyAccess(objVideo) Then
            Init.InfoSubscription = New FormInfoSubscription
            Init.InfoSubscription.ShowDialog()
            Exit Sub
        End If

        If Not objVideo.Local And Not (objVideo.IsStreaming And Framework.blSubscription) Then
            DisplayUserDialog(objVideo.Name & " is not installed on this computer." & vbCrLf & vbCrLf & "Right-click the video and choose ""Download latest version"" to download it.", MsgBoxStyle.Information, "Open Video", False, Nothing, False)
            Exit Sub
        End If

        If Framework.objCurrentlyLoadedVideo IsNot Nothing Then
            ModVideoHandler.Unload()
        End If

        Framework.objCurrentlyLoadedVideo = objVideo
        Framework.LabelVideoNameValue.Text = objVideo.Name
        Framework.LabelVideoAuthorValue.Text = objVideo.Author
        Framework.LabelVideoDVDNameValue.Text = objVideo.DVDName
        ' "Order DVD Online..." is offered only for a video with a DVD address.
        Framework.LinkLabelVideoDVDURL.Visible = Len(objVideo.DVDURL) > 0
        Framework.LinkLabelVideoDVDURL.Enabled = Len(objVideo.DVDURL) > 0
        Framework.TextBoxVideoDescriptionValue.Text = ModDatabaseHandler.GetVideoComments(If(objVideo.Local, 1, 2), objVideo.Code)

        If objVideo.Local Then
            strSource = ModFileHandler.ReadVideo(objVideo)
        Else
            Dim objIndexItem As VideoIndexItem = ModDatabaseHandler.GetVideoOnlineIndexItemByVideoCode(objVideo.Code)
            If objIndexItem IsNot Nothing Then strSource = objIndexItem.FileURLPath & objIndexItem.FileName
        End If
        If strSource.Length = 0 Then Exit Sub

        ModVideoHandler.LoadVideo(strSource)
        ActivateVideoControls()
        SetStatusBarInfoVideo(objVideo)
        ModVideoHandler.PlayVideo()
    End Sub

    ''' <summary>
    ''' Resets the chart list filters: empty text filter and all four chart types shown.
    ''' </summary>
    Public Sub ClearChartFilters()
        Framework.TextBoxChartFilter.Text = String.Empty
        Framework.ToolStripButtonChartTypeG.Checked = True
        Framework.ToolStripButtonChartTypeD.Checked = True
        Framework.ToolStripButtonChartTypeA.Checked = True
        Framework.ToolStripButtonChartTypeT.Checked = True
    End Sub

    ''' <summary>
    ''' Selects the video's node (node Name = video code) in the video tree and scrolls it into view.
    ''' </summary>
    Public Sub LocateVideo(ByVal objVideo As Video)
        Dim arNodes() As TreeNode = Framework.TreeViewVideos.Nodes.Find(objVideo.Code, True)
        If arNodes.Length = 0 Then Exit Sub
        Framework.TreeViewVideos.SelectedNode = arNodes(0)
        arNodes(0).EnsureVisible()
    End Sub

#End Region

#Region "Chart history menus"

    ''' <summary>
    ''' Rebuilds a history drop-down from its stack. Menu position equals stack index, which the
    ''' click handlers pass back as the history offset; the list ends at the first empty slot. The
    ''' toolbar button is enabled while the stack holds a chart.
    ''' </summary>
    Private Sub RefreshChartHistoryMenu(ByVal objMenu As ContextMenu, ByVal objButton As ToolBarButton, ByVal arHistory() As Object, ByVal objHandler As EventHandler)
        objMenu.MenuItems.Clear()
        For Each objChart As Object In arHistory
            If objChart Is Nothing Then Exit For
            Dim objMenuItem As New MenuItem(If(TypeOf objChart Is AirportChart, FormatChartInfo(objChart, True), objChart.ChartName))
            AddHandler objMenuItem.Click, objHandler
            objMenu.MenuItems.Add(objMenuItem)
        Next
        objButton.Enabled = objMenu.MenuItems.Count > 0
    End Sub

    Public Sub RefreshAirportChartHistoryBack()
        RefreshChartHistoryMenu(Framework.ContextMenuAirportChartHistoryBack, Framework.ToolBarButtonAirportChartBack, Framework.arAirportChartHistoryBack, AddressOf Framework.ContextMenuAirportChartHistoryBack_Click)
    End Sub

    Public Sub RefreshAirportChartHistoryForward()
        RefreshChartHistoryMenu(Framework.ContextMenuAirportChartHistoryForward, Framework.ToolBarButtonAirportChartForward, Framework.arAirportChartHistoryForward, AddressOf Framework.ContextMenuAirportChartHistoryForward_Click)
    End Sub

    Public Sub RefreshEnrouteChartHistoryBack()
        RefreshChartHistoryMenu(Framework.ContextMenuEnrouteChartHistoryBack, Framework.ToolBarButtonEnrouteChartBack, Framework.arEnrouteChartHistoryBack, AddressOf Framework.ContextMenuEnrouteChartHistoryBack_Click)
    End Sub

    Public Sub RefreshEnrouteChartHistoryForward()
        RefreshChartHistoryMenu(Framework.ContextMenuEnrouteChartHistoryForward, Framework.ToolBarButtonEnrouteChartForward, Framework.arEnrouteChartHistoryForward, AddressOf Framework.ContextMenuEnrouteChartHistoryForward_Click)
    End Sub

#End Region

#Region "Content management"

    ''' <summary>
    ''' Queues the latest online index version of an airport, enroute chart or video (tree menu
    ''' "Download latest version", missing-airport panel) and starts downloading. Items locked by
    ''' the demo rules and items not in the online index are not queued.
    ''' </summary>
    Public Sub DownloadSubscription(ByVal objItem As Object)
        Dim objIndexItem As Object = Nothing
        Dim objTree As TreeView = Nothing
        Dim strKey As String = ""

        If BlockedDemoAccess(objItem) Then Exit Sub

        If TypeOf objItem Is Airport Then
            objIndexItem = ModDatabaseHandler.GetAirportOnlineIndexItemByICAOCode(objItem.ICAOCode)
            objTree = Framework.TreeViewCountries : strKey = objItem.ICAOCode
        ElseIf TypeOf objItem Is EnrouteChart Then
            objIndexItem = ModDatabaseHandler.GetEnrouteOnlineIndexItemByChartCode(objItem.ChartCode)
            objTree = Framework.TreeViewEnrouteCharts : strKey = objItem.ChartCode
        ElseIf TypeOf objItem Is Video Then
            objIndexItem = ModDatabaseHandler.GetVideoOnlineIndexItemByVideoCode(objItem.Code)
            objTree = Framework.TreeViewVideos : strKey = objItem.Code
        End If
        If objIndexItem Is Nothing Then Exit Sub

        If AddItemToDownloadQueue(New Object() {objIndexItem}) Then
            For Each objNode As TreeNode In objTree.Nodes.Find(strKey, True)
                objNode.ImageIndex = 55
                objNode.SelectedImageIndex = 55
                If Not objNode.Text.Contains(" - downloading...") Then objNode.Text &= " - downloading..."
            Next
        End If

        If Not DownloadQueueLocked() Then DoStartDownload()
    End Sub

    Public Delegate Sub UpdateTreeviewAfterDeleteDelegate(ByVal form As Form, ByVal objItem As Object)

    ''' <summary>
    ''' Counterpart of UpdateTreeviewAfterDownload once an item has been deleted from the database
    ''' and the disk. The item's node turns into an online-only entry when the online index still
    ''' lists it and the tree shows online items; otherwise the node (and an emptied parent) is
    ''' removed. A selected airport node is opened again, which shows the missing-airport panel.
    ''' </summary>
    Public Sub UpdateTreeviewAfterDelete(ByVal form As Form, ByVal objItem As Object)

        If form.InvokeRequired Then
            form.Invoke(New UpdateTreeviewAfterDeleteDelegate(AddressOf UpdateTreeviewAfterDelete), New Object() {form, objItem})
            Exit Sub
        End If

        Dim objTree As TreeView
        Dim strKey As String
        Dim objOnline As Object = Nothing

        If TypeOf objItem Is Airport Then
            objTree = Framework.TreeViewCountries : strKey = objItem.ICAOCode
            Dim aii As AirportIndexItem = ModDatabaseHandler.GetAirportOnlineIndexItemByICAOCode(strKey)
            ' The airport tree lists online-only airports only with the filter "All".
            If aii IsNot Nothing And Framework.AllToolStripMenuItem.Checked Then
                objOnline = New Airport(aii.ICAOCode, aii.IATACode, aii.CityName, aii.AirportName, objItem.Country, aii.BatchNumber, aii.BatchNumber, aii.Source, False)
            End If
        ElseIf TypeOf objItem Is EnrouteChart Then
            objTree = Framework.TreeViewEnrouteCharts : strKey = objItem.ChartCode
            Dim eci As EnrouteChartIndexItem = ModDatabaseHandler.GetEnrouteOnlineIndexItemByChartCode(strKey)
            If eci IsNot Nothing Then
                objOnline = New EnrouteChart(eci.ChartCode, objItem.ChartRegion, eci.ChartName, eci.BatchNumber, eci.BatchNumber, False)
            End If
        ElseIf TypeOf objItem Is Video Then
            objTree = Framework.TreeViewVideos : strKey = objItem.Code
            Dim vii As VideoIndexItem = ModDatabaseHandler.GetVideoOnlineIndexItemByVideoCode(strKey)
            If vii IsNot Nothing Then
                objOnline = vii.Video
                objOnline.IsStreaming = objItem.IsStreaming
                objOnline.LatestVersion = vii.Video.Version
                objOnline.Local = False
            End If
        Else
            Exit Sub
        End If

        For Each objNode As TreeNode In objTree.Nodes.Find(strKey, True)
            If objOnline Is Nothing Then
                Dim objParent As TreeNode = objNode.Parent
                objNode.Remove()
                If objParent IsNot Nothing AndAlso objParent.Nodes.Count = 0 Then objParent.Remove()
            Else
                ' Same icons as the list routines give an online-only item: locked without a
                ' subscription, online otherwise.
                If Not Framework.blSubscription Then
                    objNode.ImageIndex = 63
                    objNode.SelectedImageIndex = 63
                Else
                    objNode.ImageIndex = 39
                    objNode.SelectedImageIndex = 39
                End If
                objNode.Tag = objOnline
                If objNode.IsSelected And TypeOf objOnline Is Airport Then AccessAirport(objOnline)
            End If
        Next

    End Sub

#End Region

#Region "Printing"

    Private strPrintRemaining As String = ""
    Private strPrintTitle As String = ""

    ''' <summary>
    ''' Prints plain text (download log, chart notes) on the default printer, or on the one chosen
    ''' in the print dialog when blShowDialog is set, with the title above the first page. Without
    ''' a usable printer the user is told so and nothing is printed.
    ''' </summary>
    Public Sub PrintString(ByVal strText As String, ByVal blShowDialog As Boolean, ByVal strTitle As String)
        Dim objDocument As New PrintDocument

        objDocument.DocumentName = strTitle
        If PrinterSettings.InstalledPrinters.Count = 0 OrElse Not objDocument.PrinterSettings.IsValid Then
            DisplayUserDialog("No printer is available." & vbCrLf & vbCrLf & "Install a printer and try again.", MsgBoxStyle.Exclamation, "Printing Error", True, "Print " & strTitle & ": no printer available", False)
            Exit Sub
        End If

        If blShowDialog Then
            Dim objPrintDialog As New System.Windows.Forms.PrintDialog
            objPrintDialog.Document = objDocument
            objPrintDialog.UseEXDialog = True
            If objPrintDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        End If

        strPrintRemaining = strText
        strPrintTitle = strTitle
        AddHandler objDocument.PrintPage, AddressOf PrintStringPage
        Try
            objDocument.Print()
        Catch ex As Exception
            DisplayUserDialog("The document could not be printed." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Printing Error", True, "Print " & strTitle & " failed: " & ex.Message, False)
        End Try
    End Sub

    Private Sub PrintStringPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim objFont As New Font("Arial", 10)
        Dim objBounds As RectangleF = e.MarginBounds
        Dim intChars As Integer
        Dim intLines As Integer

        If strPrintTitle.Length > 0 Then
            Dim objTitleFont As New Font("Arial", 12, FontStyle.Bold)
            e.Graphics.DrawString(strPrintTitle, objTitleFont, Brushes.Black, objBounds.Left, objBounds.Top)
            objBounds.Y += objTitleFont.GetHeight(e.Graphics) * 2
            objBounds.Height -= objTitleFont.GetHeight(e.Graphics) * 2
            strPrintTitle = ""
        End If

        e.Graphics.MeasureString(strPrintRemaining, objFont, objBounds.Size, StringFormat.GenericTypographic, intChars, intLines)
        e.Graphics.DrawString(strPrintRemaining.Substring(0, intChars), objFont, Brushes.Black, objBounds, StringFormat.GenericTypographic)
        strPrintRemaining = strPrintRemaining.Substring(intChars)
        e.HasMorePages = strPrintRemaining.Length > 0
    End Sub

#End Region

End Module
