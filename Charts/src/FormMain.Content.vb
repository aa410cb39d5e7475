Option Explicit On
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region " Events "

    '-------------------------------------------------
    ' --- Airport Charts, Enroute Charts ---
    '-------------------------------------------------

    Private Sub ToolStripMenuItemAirportTreeDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemDeleteContent.Click

        ' The context menu's Tag holds the item that was right-clicked, which may be an Airport,
        ' an EnrouteChart or a Video. Any other type falls through every branch and nothing is
        ' deleted.
        Dim objUserItem As Object = ContextMenuStripManageContent.Tag

        ' Members are called on an Object here, so they are resolved at run time. This works only
        ' because Option Strict is not turned on in this file.
        If TypeOf (objUserItem) Is Airport Then

            '// Display dialog
            If (ModErrorHandler.DisplayUserDialog("Are you sure you want to delete " & FormatAirportName(objUserItem) & "?", MsgBoxStyle.OkCancel, "Delete Airport", False, Nothing, False) = MsgBoxResult.Cancel) Then
                Exit Sub
            End If

            '// Is the airport we are trying to delete currently loaded

            If (objCurrentlyLoadedAirport Is objUserItem) Then
                ' The loaded reference is cleared and the viewer unloaded before the database
                ' entry and files are removed, so the form no longer points at the item being
                ' deleted.
                objCurrentlyLoadedAirport = Nothing

                '// Unload
                ModAirportChartHandler.Unload()
                ' This resets the heading that named the airport, then rebuilds the chart list
                ' with no airport loaded.
                Init.Framework.GroupBoxAirportCharts.Text = "Charts"

                '// Unload treeview
                FillChartList()
            End If

            '// Delete database entry
            ModDatabaseHandler.DeleteAirport(objUserItem)

            '// Delete from disk
            ModFileHandler.DeleteAirport(objUserItem)

            '// Update treeview
            UpdateTreeviewAfterDelete(Init.Framework, objUserItem)

        ElseIf TypeOf (objUserItem) Is EnrouteChart Then

            '// Display dialog
            If (ModErrorHandler.DisplayUserDialog("Are you sure you want to delete " & objUserItem.ChartName & "?", MsgBoxStyle.OkCancel, "Delete Enroute Chart", False, Nothing, False) = MsgBoxResult.Cancel) Then
                Exit Sub
            End If

            '// Is the Enroute Chart we are trying to delete currently loaded

            If (objCurrentlyLoadedEnrouteChart Is objUserItem) Then
                objCurrentlyLoadedEnrouteChart = Nothing

                '// Unload
                ModEnrouteChartHandler.Unload()
            End If

            '// Delete database entry
            ModDatabaseHandler.DeleteEnrouteChart(objUserItem)

            '// Delete from disk
            ModFileHandler.DeleteEnrouteChart(objUserItem)

            '// Update treeview
            UpdateTreeviewAfterDelete(Init.Framework, objUserItem)

        ElseIf TypeOf (objUserItem) Is Video Then

            '// Display dialog
            If (ModErrorHandler.DisplayUserDialog("Are you sure you want to delete " & objUserItem.Name & "?", MsgBoxStyle.OkCancel, "Delete Video", False, Nothing, False) = MsgBoxResult.Cancel) Then
                Exit Sub
            End If

            '// Is the Video we are trying to delete currently loaded

            If (objCurrentlyLoadedVideo Is objUserItem) Then
                objCurrentlyLoadedVideo = Nothing

                '// Unload
                ModVideoHandler.Unload()
            End If

            '// Delete database entry
            ModDatabaseHandler.DeleteVideo(objUserItem)

            '// Delete from disk
            ModFileHandler.DeleteVideo(objUserItem)

            '// Update treeview
            UpdateTreeviewAfterDelete(Init.Framework, objUserItem)
        End If

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts, Enroute Charts ---
    '-------------------------------------------------

    Private Sub RestoreDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreDataToolStripMenuItem.Click

        '// Display restore form
        If (blSubscription) Then


            '// Inform user data is already available and there is no benefit from doing a restore
            ModErrorHandler.DisplayUserDialog("You have an active " & strSubscriptionName & "." & vbCrLf & vbCrLf & "The restore function for previously purchased data is disabled since " & strSubscriptionName & " gives access to all data.", MsgBoxStyle.Information, "Restore Data", False, Nothing, False)

        Else

            '// Show
            Init.Restore = New FormRestore
            Init.Restore.ShowDialog()
        End If

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts, Enroute Charts ---
    '-------------------------------------------------

    '// User initiates download from the download menu item
    Private Sub ToolStripButtonAddToDownloadQueue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDownloadIndexDownloadLatest.Click, ToolStripButtonOtherDownloadsAddToQueue.Click

        '// Check download queue is not locked
        If (DownloadQueueLocked()) Then
            Exit Sub
        End If

        Dim intCounter As Integer
        Dim lvwCollection As System.Windows.Forms.ListView.SelectedListViewItemCollection = Nothing

        '// Get objects
        If (TabControlDownloadItems.SelectedTab Is TabPageDownloadOtherDownloads) Then
            lvwCollection = XpListViewDownloadOther.SelectedItems
        End If

        '// Check we have at least 1 item
        If (lvwCollection Is Nothing OrElse lvwCollection.Count < 1) Then
            ModErrorHandler.DisplayUserDialog("No items selected.", MsgBoxStyle.Exclamation, "Add Selected Items", False, Nothing, False)
            Exit Sub
        Else
            ' "sender" is late bound, and both sender types have Enabled. The control stays
            ' disabled while items are validated and queued, and is enabled again at the end.
            sender.enabled = False
            DisableDownloadQueueInputs()
        End If

        ' Count is at least 1 here, so the upper bound is 0 or more. For example, 3 selected items
        ' give indexes 0 to 2.
        Dim objItems(lvwCollection.Count - 1) As Object
        Dim intSubItem As Integer


        Init.GenericProgress = New FormGenericProgress
        Init.GenericProgress.SetTitle("Validating...")
        ' The maximum is the item count plus two steps. For example, 3 items give 5.
        Init.GenericProgress.SetProgressMaximum(lvwCollection.Count + 2)
        Init.GenericProgress.Show()


        '// Clear
        intSubItem = 0

        '// Update
        Init.GenericProgress.UpdateProgress(intCounter + 1, "Updating Index")

        '// Getch references
        For intCounter = 0 To lvwCollection.Count - 1

            '// Grab object
            objItems(intCounter) = lvwCollection.Item(intCounter).Tag

            '// Set colors
            For intSubItem = 0 To lvwCollection.Item(intCounter).SubItems.Count - 2
                lvwCollection.Item(intCounter).SubItems.Item(intSubItem).ForeColor = Color.Gray
            Next

            '// Update status
            lvwCollection.Item(intCounter).SubItems.Item("Status1").Text = "In download queue"

        Next

        Init.GenericProgress.CloseMe()


        '// Add to queue
        AddItemToDownloadQueue(objItems)

        '// Enable download button
        EnableDownloadQueueInputs()

        '// Delete collection
        If (TabControlDownloadItems.SelectedTab Is TabPageDownloadOtherDownloads) Then
            ' Once queued, the selection is cleared so the same rows are not added twice by
            ' another click.
            XpListViewDownloadOther.SelectedItems.Clear()
        End If

        sender.enabled = True

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts, Enroute Charts ---
    '-------------------------------------------------

    Private Sub XpListViewDownloadOther_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles XpListViewDownloadOther.SelectedIndexChanged

        '// Get collection
        Dim objSelectedItems As System.Windows.Forms.ListView.SelectedListViewItemCollection = Init.Framework.XpListViewDownloadOther.SelectedItems

        '// Check status
        If objSelectedItems.Count > 0 Then
            ToolStripButtonOtherDownloadsAddToQueue.Enabled = True
        Else
            ToolStripButtonOtherDownloadsAddToQueue.Enabled = False
        End If

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts, Enroute Charts ---
    '-------------------------------------------------

    Private Sub ToolStripMenuItemDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemDownload.Click

        '// Get object
        Dim objUserItem As Object = ContextMenuStripManageContent.Tag

        '// Download
        DownloadSubscription(objUserItem)

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts, Enroute Charts ---
    '-------------------------------------------------

    Private Sub ToolStripMenuItemContentOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemContentOpen.Click

        '// Get object
        Dim objUserItem As Object = ContextMenuStripManageContent.Tag

        '// Check what type of object we are dealing with
        If TypeOf objUserItem Is Airport Then

            '// Clear filters
            ClearChartFilters()

            '// Show charts
            AccessAirport(objUserItem)

        ElseIf TypeOf objUserItem Is EnrouteChart Then

            '// Show charts
            AccessEnrouteChart(objUserItem)

        ElseIf TypeOf objUserItem Is Video Then

            '// Show video
            AccessVideo(objUserItem)

        End If
    End Sub

    '-------------------------------------------------
    ' --- Airport Charts, Enroute Charts ---
    '-------------------------------------------------

    Private Sub ChartsUnlimitedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartsUnlimitedToolStripMenuItem.Click

        '// Show details
        Init.InfoSubscription = New FormInfoSubscription
        Init.InfoSubscription.ShowDialog()

    End Sub

    '-------------------------------------------------
    ' --- Enroute Charts ---
    '-------------------------------------------------

    Private Sub TreeViews_NodeMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseHoverEventArgs) Handles TreeViewCountries.NodeMouseHover, TreeViewEnrouteCharts.NodeMouseHover

        '// Check if a subscription is active
        If ((blSubscription) = False) Then
            Exit Sub
        End If

        '// Hide context menu
        ContextMenuStripManageContent.Hide()

        '// Grab the object
        Dim objUserItem As Object = e.Node.Tag

        '// Check object is an airport
        If ((TypeOf (objUserItem) Is Airport) = False And (TypeOf (objUserItem) Is EnrouteChart) = False) Then
            Exit Sub
        End If

        '// Do not present these to the user
        If (TypeOf objUserItem Is EnrouteChart) AndAlso objUserItem.ChartRegion = "_IDX" Then
            Exit Sub
        End If

        '// Declare a string builder
        Dim objInfoString As New System.Text.StringBuilder

        ' Nodes whose text contains "downloading" get no new tooltip while that text is shown.
        If e.Node.Text.Contains("downloading") Then
            Exit Sub
        End If

        '// Check if this item is outdated
        If (objUserItem.Local And (objUserItem.BatchNumber < objUserItem.LatestVersion)) Then

            '// This item is installed but outdated
            objInfoString.AppendFormat("{0} - {1}", e.Node.Text, "outdated! Right click to update.")
            objInfoString.AppendLine()

        ElseIf (objUserItem.Local And objUserItem.LatestVersion = 0) Then

            '// This item is unknown by the latest index
            objInfoString.AppendFormat("{0} - {1}", e.Node.Text, "unknown item! This item may no longer be supported.")
            objInfoString.AppendLine()

        ElseIf e.Node.Tag.Local Then

            '// This item is installed and up to date
            objInfoString.AppendFormat("{0} - {1} ({2}) installed.", e.Node.Text, "latest version", objUserItem.BatchNumber.ToString)
            objInfoString.AppendLine()

        Else

            '// This item is not installed
            objInfoString.AppendFormat("{0} - {1}", e.Node.Text, "not installed. Right click to download.")
            objInfoString.AppendLine()

        End If

        '// Show tooltip
        If TypeOf objUserItem Is Airport Then
            ToolTipContentInfo.SetToolTip(TreeViewCountries, objInfoString.ToString)

        ElseIf TypeOf objUserItem Is EnrouteChart Then
            ToolTipContentInfo.SetToolTip(TreeViewEnrouteCharts, objInfoString.ToString)

        End If

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts, Enroute Charts ---
    '-------------------------------------------------

    '// Shows and hides the index user interface
    Private Sub ButtonIndexControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonIndexControl.Click

        '// Check whether an active subscription is present
        If blSubscription Then

            '// Determine the existing state
            If TabControlDownloadItems.Visible = True Then

                '// We hide the tab
                TabControlDownloadItems.Visible = False
                TabControlDownloadItems.Height = 1
                SplitterDownload.Enabled = False
                ButtonIndexControl.Text = "Show index installations"

            Else

                '// We show the tab
                TabControlDownloadItems.Visible = True
                ' Showing restores a fixed height of 300 and always selects the other-downloads
                ' tab.
                TabControlDownloadItems.Height = 300
                SplitterDownload.Enabled = True
                TabControlDownloadItems.SelectedTab = TabPageDownloadOtherDownloads
                ButtonIndexControl.Text = "Hide index installations"

            End If


        End If

    End Sub

    ''' <summary>
    ''' Subscribers are held on the other-downloads tab. Setting SelectedTab inside this handler
    ''' raises the event again, but the second pass finds the allowed tab and stops.
    ''' </summary>
    Private Sub TabControlDownloadItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlDownloadItems.SelectedIndexChanged

        '// Check if the user is trying to change the tab when a subscription is active
        If (blSubscription) Then

            '// We always fore the chart / video tabs for the subscriber
            If (TabControlDownloadItems.SelectedTab IsNot TabPageDownloadOtherDownloads) Then

                '// Reset
                TabControlDownloadItems.SelectedTab = TabPageDownloadOtherDownloads

                '// Deny access
                ModErrorHandler.DisplayUserDialog("The index contents are not available here when the " & Init.Framework.strSubscriptionName & " is active. You download data from each main tab above.", MsgBoxStyle.Exclamation, "Cannot change tab", False, Nothing, False)

            End If

        End If

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts, Enroute Charts ---
    '-------------------------------------------------

    Private Sub ToolStripButtonCollapseAirports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCollapseAirports.Click

        ' The Tag holds the expanded state as a Boolean. It starts as Nothing, which converts to
        ' False, so the first click expands the tree.
        If ToolStripButtonCollapseAirports.Tag Then
            '// Close down
            TreeViewCountries.CollapseAll()

            '// Reset toolstrip
            ToolStripButtonCollapseAirports.Tag = False
            ToolStripButtonCollapseAirports.Text = "Expand All"
            ToolStripButtonCollapseAirports.Image = My.Resources.Expand_All

        Else
            '// Expand all
            TreeViewCountries.ExpandAll()

            '// Reset toolstrip
            ToolStripButtonCollapseAirports.Tag = True
            ToolStripButtonCollapseAirports.Text = "Collapse All"
            ToolStripButtonCollapseAirports.Image = My.Resources.Collapse_All

        End If
    End Sub

    '-------------------------------------------------
    ' --- Airport Charts, Enroute Charts ---
    '-------------------------------------------------

    Private Sub AllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllToolStripMenuItem.Click
        ModDatabaseHandler.PrintAirportListByCountry(0)
    End Sub

    Private Sub OnlyOutdatedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlyOutdatedToolStripMenuItem.Click
        ModDatabaseHandler.PrintAirportListByCountry(1)
    End Sub

    Private Sub OnlyLocalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlyLocalToolStripMenuItem.Click
        ModDatabaseHandler.PrintAirportListByCountry(2)

    End Sub

    ''' <summary>
    ''' The string names the field the printed video list is grouped by.
    ''' </summary>
    Private Sub CategoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CategoryToolStripMenuItem.Click
        PrintVideoList("videoCategory")
    End Sub

    Private Sub AuthorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AuthorToolStripMenuItem.Click
        PrintVideoList("videoAuthor")
    End Sub

    Private Sub ReleaseDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReleaseDateToolStripMenuItem.Click
        PrintVideoList("videoDate")
    End Sub

    '-------------------------------------------------
    ' --- Airport Charts ---
    '-------------------------------------------------

    Private Sub ToolStripButtonChartTypeG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonChartTypeG.Click

        '// Toggle
        ToolStripButtonChartTypeG.Checked = Not ToolStripButtonChartTypeG.Checked

        '// Reload airport
        FillChartList()

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts ---
    '-------------------------------------------------

    Private Sub ToolStripButtonChartTypeD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonChartTypeD.Click

        '// Toggle
        ToolStripButtonChartTypeD.Checked = Not ToolStripButtonChartTypeD.Checked

        '// Reload airport
        FillChartList()

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts ---
    '-------------------------------------------------

    Private Sub ToolStripButtonChartTypeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonChartTypeA.Click

        '// Toggle
        ToolStripButtonChartTypeA.Checked = Not ToolStripButtonChartTypeA.Checked

        '// Reload airport
        FillChartList()

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts ---
    '-------------------------------------------------

    Private Sub ToolStripButtonChartTypeT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonChartTypeT.Click

        '// Toggle
        ToolStripButtonChartTypeT.Checked = Not ToolStripButtonChartTypeT.Checked

        '// Reload airport
        FillChartList()

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts ---
    '-------------------------------------------------

    Private Sub ToolStripButtonChartPrintSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonChartPrintSelected.Click

        '// Print airport
        ModAirportChartHandler.PrintAirport()

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts ---
    '-------------------------------------------------

    Private Sub SortByPageNumberToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SortByPageNumberToolStripMenuItem.Click

        '// Get the active airport
        If Init.Framework.objCurrentlyLoadedAirport IsNot Nothing Then

            '// Swap
            SortByPageNumberToolStripMenuItem.Checked = True
            SortByNameToolStripMenuItem.Checked = False

            '// Load
            AccessAirport(objCurrentlyLoadedAirport)

        End If

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts ---
    '-------------------------------------------------

    Private Sub SortByNameToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SortByNameToolStripMenuItem.Click

        '// Get the active airport
        If Init.Framework.objCurrentlyLoadedAirport IsNot Nothing Then

            '// Swap
            SortByPageNumberToolStripMenuItem.Checked = False
            SortByNameToolStripMenuItem.Checked = True

            '// Load
            AccessAirport(objCurrentlyLoadedAirport)

        End If

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts ---
    '-------------------------------------------------

    Public Sub PageViewerAirportChart_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PageViewerAirportChart.MouseWheel

        '// Only zoom if the control is pressed, otherwise let PPC rescue your mouse wheel
        If Control.ModifierKeys = Keys.Control Then

            Dim intPointerX As Double
            Dim intPointerY As Double

            '// Get the pointer position
            intPointerX = Init.Framework.PageViewerAirportChart.VisibleLeft + (Init.Framework.PageViewerAirportChart.VisibleWidth * (e.X / Init.Framework.PageViewerAirportChart.Width))
            intPointerY = Init.Framework.PageViewerAirportChart.VisibleTop + (Init.Framework.PageViewerAirportChart.VisibleHeight * (e.Y / Init.Framework.PageViewerAirportChart.Height))

            '// Has the user asked to zoom in or out
            If e.Delta > 0 Then

                '// We zoom in
                Init.Framework.PageViewerAirportChart.ZoomIn(intPointerX, intPointerY)
                ' After zooming, the visible area is shifted by a fixed 20 on both axes: forward
                ' on zoom in, back on zoom out.
                Init.Framework.PageViewerAirportChart.VisibleTop += 20
                Init.Framework.PageViewerAirportChart.VisibleLeft += 20
            Else

                '// We zoom out
                Init.Framework.PageViewerAirportChart.ZoomOut(intPointerX, intPointerY)
                Init.Framework.PageViewerAirportChart.VisibleTop -= 20
                Init.Framework.PageViewerAirportChart.VisibleLeft -= 20

            End If

            '// Order a repaint
            Init.Framework.PageViewerAirportChart.Invalidate()

        End If

    End Sub


    '-------------------------------------------------
    ' --- Enroute Charts ---
    '-------------------------------------------------

    Public Sub PageViewerEnrouteChart_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PageViewerEnrouteChart.MouseWheel

        '// Only zoom if the control is pressed, otherwise let PPC rescue your mouse wheel
        If Control.ModifierKeys = Keys.Control Then

            Dim intPointerX As Double
            Dim intPointerY As Double

            '// Get the pointer position
            intPointerX = Init.Framework.PageViewerEnrouteChart.VisibleLeft + (Init.Framework.PageViewerEnrouteChart.VisibleWidth * (e.X / Init.Framework.PageViewerEnrouteChart.Width))
            intPointerY = Init.Framework.PageViewerEnrouteChart.VisibleTop + (Init.Framework.PageViewerEnrouteChart.VisibleHeight * (e.Y / Init.Framework.PageViewerEnrouteChart.Height))

            '// Has the user asked to zoom in or out
            If e.Delta > 0 Then

                '// We zoom in
                Init.Framework.PageViewerEnrouteChart.ZoomIn(intPointerX, intPointerY)
                Init.Framework.PageViewerEnrouteChart.VisibleTop += 20
                Init.Framework.PageViewerEnrouteChart.VisibleLeft += 20
            Else

                '// We zoom out
                Init.Framework.PageViewerEnrouteChart.ZoomOut(intPointerX, intPointerY)
                Init.Framework.PageViewerEnrouteChart.VisibleTop -= 20
                Init.Framework.PageViewerEnrouteChart.VisibleLeft -= 20

            End If

            '// Order a repaint
            Init.Framework.PageViewerEnrouteChart.Invalidate()

        End If

    End Sub


    '-------------------------------------------------
    ' --- Airport Charts ---
    '-------------------------------------------------

    Public Sub PageViewerAirportChart_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PageViewerAirportChart.KeyUp

        '// Find center point
        Dim intCenterX As Double = Init.Framework.PageViewerAirportChart.VisibleLeft + (Init.Framework.PageViewerAirportChart.VisibleWidth * 0.5)
        Dim intCenterY As Double = Init.Framework.PageViewerAirportChart.VisibleTop + (Init.Framework.PageViewerAirportChart.VisibleHeight * 0.5)

        '// Zoom to +/-
        If e.Modifiers = Keys.Control And (e.KeyCode = Keys.Add Or e.KeyCode = Keys.Oemplus) Then

            '// We zoom in
            Init.Framework.PageViewerAirportChart.ZoomIn(intCenterX, intCenterY)
            Init.Framework.PageViewerAirportChart.Invalidate()

        ElseIf e.Modifiers = Keys.Control And (e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus) Then

            '// We zoom out
            Init.Framework.PageViewerAirportChart.ZoomOut(intCenterX, intCenterY)
            Init.Framework.PageViewerAirportChart.Invalidate()

        ElseIf e.Modifiers = Keys.Control And (e.KeyCode = Keys.NumPad0 Or e.KeyCode = Keys.D0) Then

            '// We zoom to page
            ModAirportChartHandler.ZoomPage()
            Init.Framework.PageViewerAirportChart.Invalidate()

        ElseIf e.Modifiers = Keys.Control And (e.KeyCode = Keys.NumPad1 Or e.KeyCode = Keys.D1) Then

            '// We zoom to width
            ModAirportChartHandler.ZoomWidth()
            Init.Framework.PageViewerAirportChart.Invalidate()

        ElseIf e.Modifiers = Keys.Control And (e.KeyCode = Keys.Right) Then

            '// We rotate clockwise
            ModAirportChartHandler.RotateCW()
            Init.Framework.PageViewerAirportChart.Invalidate()

        ElseIf e.Modifiers = Keys.Control And (e.KeyCode = Keys.Left) Then

            '// We rotate counter clockwise
            ModAirportChartHandler.RotateCCW()
            Init.Framework.PageViewerAirportChart.Invalidate()

        ElseIf e.KeyCode = Keys.Add Or e.KeyCode = Keys.Oemplus Then

            '// zoom in
            ModAirportChartHandler.ZoomIn()

        ElseIf e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then

            '// Zoom out
            ModAirportChartHandler.ZoomOut()

        ElseIf e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.OemComma Then

            '// Pan next page during double spread
            ModAirportChartHandler.Pan()

        End If

    End Sub


    '-------------------------------------------------
    ' --- Enroute Charts ---
    '-------------------------------------------------

    Public Sub PageViewerEnrouteChart_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PageViewerEnrouteChart.KeyUp

        '// Find center point
        Dim intCenterX As Double = Init.Framework.PageViewerEnrouteChart.VisibleLeft + (Init.Framework.PageViewerEnrouteChart.VisibleWidth * 0.5)
        Dim intCenterY As Double = Init.Framework.PageViewerEnrouteChart.VisibleTop + (Init.Framework.PageViewerEnrouteChart.VisibleHeight * 0.5)

        '// Zoom to +/-
        If e.Modifiers = Keys.Control And (e.KeyCode = Keys.Add Or e.KeyCode = Keys.Oemplus) Then

            '// We zoom in
            Init.Framework.PageViewerEnrouteChart.ZoomIn(intCenterX, intCenterY)
            Init.Framework.PageViewerEnrouteChart.Invalidate()

        ElseIf e.Modifiers = Keys.Control And (e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus) Then

            '// We zoom out
            Init.Framework.PageViewerEnrouteChart.ZoomOut(intCenterX, intCenterY)
            Init.Framework.PageViewerEnrouteChart.Invalidate()

        ElseIf e.Modifiers = Keys.Control And (e.KeyCode = Keys.NumPad0 Or e.KeyCode = Keys.D0) Then

            '// We zoom to page
            ModEnrouteChartHandler.ZoomPage()
            Init.Framework.PageViewerEnrouteChart.Invalidate()

        ElseIf e.Modifiers = Keys.Control And (e.KeyCode = Keys.NumPad1 Or e.KeyCode = Keys.D1) Then

            '// We zoom to width
            ModEnrouteChartHandler.ZoomWidth()
            Init.Framework.PageViewerEnrouteChart.Invalidate()

        ElseIf e.Modifiers = Keys.Control And (e.KeyCode = Keys.Right) Then

            '// We rotate clockwise
            ModEnrouteChartHandler.RotateCW()
            Init.Framework.PageViewerEnrouteChart.Invalidate()

        ElseIf e.Modifiers = Keys.Control And (e.KeyCode = Keys.Left) Then

            '// We rotate counter clockwise
            ModEnrouteChartHandler.RotateCCW()
            Init.Framework.PageViewerEnrouteChart.Invalidate()

        End If

    End Sub

    '-------------------------------------------------
    ' --- Airport Charts ---
    '-------------------------------------------------

    Public Sub PageViewerAirportChart_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageViewerAirportChart.MouseEnter

        '// Ensure object gets focus in order to use wheel
        Me.PageViewerAirportChart.Focus()

    End Sub


    '-------------------------------------------------
    ' --- Enroute Charts ---
    '-------------------------------------------------

    Public Sub PageViewerEnrouteChart_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageViewerEnrouteChart.MouseEnter

        '// Ensure object gets focus in order to use wheel
        Me.PageViewerEnrouteChart.Focus()

    End Sub


    '-------------------------------------------------
    ' --- GUI/Overlay ---
    '-------------------------------------------------

    Private Sub LabelGUIOverlaySyncServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelGUIOverlaySyncServer.Click

        '// Check if we can sync
        ServerSync()

    End Sub


    '-------------------------------------------------
    ' --- GUI/Overlay ---
    '-------------------------------------------------

    Private Sub StatusBarAirportCharts_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBarAirportCharts.PanelClick

        '// Check which part of the control we clicked
        Select Case StatusBarAirportCharts.Panels.IndexOf(e.StatusBarPanel)
            Case 3

                '// No action required

            Case 4

                '// Check if we synchronised before
                If Init.Framework.StatusBarMainPanelItemInfo4.Tag = 1 Then

                    '// Check if we can sync
                    ServerSync()

                End If

        End Select

    End Sub

#End Region


End Class
