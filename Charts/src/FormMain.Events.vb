' Handles events for the main charts window: startup and shutdown, clicks on the airport, chart
' and route views, toolbars and menus, keyboard shortcuts, and driving of the download queue. Most
' handlers work out which item was clicked and what kind of object sits in its Tag (Airport,
' AirportChart, Route, bookmark or a group-name String), then pass it to the chart, route,
' download, database or application handler modules. Route handlers read the current Route from
' TreeViewRoutes.Tag and call PrintRoute after each change to redraw it. Context menu items are
' told apart by their Index, so reordering those menus changes what each item does.
Imports Charts.ModApplicationHandler
Imports Charts.ModErrorHandler
Imports System.Threading
Imports AxDARTHTTPLib
Imports Charts.ModDatabaseHandler
Imports System.Globalization
Imports System.ComponentModel
Imports Vlc.DotNet.Forms
Imports System.Data.SqlClient

Partial Public Class FormMain
	Inherits System.Windows.Forms.Form

	Private Sub Main_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' The culture is set before any database or directory work, so parsing and formatting in
		' those steps use en-GB rules. Passing False ignores the user's own overrides of that
		' culture.
		System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB", False)
		CheckLegacyDatabase()
		CheckDefaultDatabase()
		CheckDirectories()
		PerformDatabaseModifications()
		SetEditionSpecificVariables()
		InitializeApplication()
		' The start message is logged only after every setup step has returned, so it is never
		' written if one of them throws.
		SetErrorLog("Application started")
		
		' The ActiveX HTTP control is added to the form and its control created here, so it has a
		' window handle before anything uses it.
		Controls.Add(AxHttp1)
		AxHttp1.CreateControl()
		
		'Bring form to foreground
		TopMost = True
		WindowState = System.Windows.Forms.FormWindowState.Maximized
		Visible = True
		ShowInTaskbar = True
		TopMost = False
		Activate()
		' Pending window messages are processed so the maximized form paints before Refresh and
		' before the caption is built.
		System.Windows.Forms.Application.DoEvents()
		Refresh()
		' The title ends in the major version, with the minor version added only when it is above
		' zero. For example, Major 2 and Minor 0 gives "... 2", while Major 2 and Minor 3 gives
		' "... 2.3".
		Init.Framework.Text = Init.Framework.strApplicationOwnerName & " " & Init.Framework.strApplicationName & " " & Init.AppVersion.Major
		If Init.AppVersion.Minor > 0 Then
			Init.Framework.Text &= "." & Init.AppVersion.Minor
		End If
		' This flag is set last, so it stays False if any earlier startup step throws.
		frameworkLoadingCompleted = True
	End Sub

	Private Sub Main_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' CloseApplication runs on every close request. The CancelEventArgs is never set, so
        ' closing is never cancelled here.
        CloseApplication()
    End Sub
	
	Private Sub Main_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
		
	End Sub
	
	Private Sub TreeViewCountries_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeViewCountries.MouseUp
		' selectedNode stays Nothing when the mouse is released over empty space, and every later
		' branch checks for that.
		Dim selectedNode As TreeNode = Nothing
		If sender Is TreeViewCountries Then
			selectedNode = TreeViewCountries.GetNodeAt(e.X, e.Y)
			If selectedNode IsNot Nothing Then
				TreeViewCountries.SelectedNode = selectedNode
			End If
		End If
		' A node whose text shows it is still downloading ignores both left and right clicks until
		' the download finishes.
		If selectedNode IsNot Nothing AndAlso (selectedNode.Text.Contains("downloading")) Then Return
					
		If e.Button = Windows.Forms.MouseButtons.Right Then
			' The download item is made visible first. Later checks may hide it again before the
			' menu is shown.
			ToolStripMenuItemDownload.Visible = True
			
			If selectedNode IsNot Nothing AndAlso TypeOf selectedNode.Tag Is Airport Then
				ToolStripMenuItemDownload.Text = "Download latest version"
				ToolStripMenuItemDownload.Visible = True
				' Three states are chosen here. Local and older than the latest version (for
				' example BatchNumber 3 with LatestVersion 5) offers an update, local and current
				' offers a re-download, and not local offers a plain download with Open and Delete
				' disabled.
				If selectedNode.Tag.Local And selectedNode.Tag.BatchNumber < selectedNode.Tag.LatestVersion Then
					ToolStripMenuItemContentOpen.Enabled = True
					ToolStripMenuItemDeleteContent.Enabled = True
					ToolStripMenuItemDownload.Enabled = True
					ToolStripMenuItemDownload.Text = "Update to latest version"
				Else If selectedNode.Tag.Local Then
					ToolStripMenuItemContentOpen.Enabled = True
					ToolStripMenuItemDeleteContent.Enabled = True
					ToolStripMenuItemDownload.Enabled = True
					ToolStripMenuItemDownload.Text = "Re-download latest version"
				Else
					ToolStripMenuItemContentOpen.Enabled = False
					ToolStripMenuItemDeleteContent.Enabled = False
					ToolStripMenuItemDownload.Enabled = True
				End If
				' Without a subscription, blocked demo content cannot be downloaded. An outdated
				' local copy keeps a disabled "Subscribe to update" entry, a current local copy
				' hides the entry, and content that is not local keeps a disabled download entry.
				If blSubscription = False And BlockedDemoAccess(selectedNode.Tag) Then
					ToolStripMenuItemDownload.Enabled = False
					If selectedNode.Tag.Local And selectedNode.Tag.BatchNumber < selectedNode.Tag.LatestVersion Then
						ToolStripMenuItemDownload.Visible = True
						ToolStripMenuItemDownload.Text = "Subscribe to update"
					Else If selectedNode.Tag.Local Then
						ToolStripMenuItemDownload.Visible = False
					End If
				End If
				' A LatestVersion of 0 hides the download entry whatever the earlier checks
				' decided.
				If selectedNode.Tag.LatestVersion = 0 Then
					ToolStripMenuItemDownload.Visible = False
				End If
				ContextMenuStripManageContent.Show(TreeViewCountries, e.Location)
				' The menu's Tag keeps the clicked Airport so the menu item handlers can find
				' which content to act on.
				ContextMenuStripManageContent.Tag = selectedNode.Tag
			End If
		ElseIf e.Button = MouseButtons.Left AndAlso selectedNode IsNot Nothing Then
			' A left click opens an Airport node. Any other node is expanded or collapsed instead.
			If TypeOf selectedNode.Tag Is Airport Then
				Dim objAirport As Airport = selectedNode.Tag
				AccessAirport(objAirport)
			ElseIf selectedNode.IsExpanded Then
				selectedNode.Collapse()
			Else
				selectedNode.Expand()
			End If
		End If
	End Sub
	
	Private Sub ListViewAirportCharts_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewAirportCharts.MouseUp
		' Releasing the mouse while several charts are selected does nothing, which keeps the
		' multi-selection intact.
		If ListViewAirportCharts.SelectedItems.Count > 1 Then Exit Sub
		Dim selectedItem As ListViewItem = ListViewAirportCharts.GetItemAt(e.X, e.Y)
		If selectedItem Is Nothing Then Exit Sub
		' The item under the cursor is marked selected because the context menu handlers read
		' SelectedItems rather than the clicked item.
		selectedItem.Selected = True
		If TypeOf selectedItem.Tag Is AirportChart Then
			If e.Button = Windows.Forms.MouseButtons.Right Then
				ContextMenuListViewAirportCharts.Show(ListViewAirportCharts, New System.Drawing.Point(e.X, e.Y))
			Else If e.Button = Windows.Forms.MouseButtons.Left Then
				ModAirportChartHandler.OpenChart(ListViewAirportCharts.SelectedItems.Item(0).Tag)
			End If
		End If
	End Sub

	Private Sub ToolBarAirportChart_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarAirportChart.ButtonClick
        If e.Button Is ToolBarButtonAirportChartRotateCCW Then
            ModAirportChartHandler.RotateCCW()
        ElseIf e.Button Is ToolBarButtonAirportChartRotateCW Then
            ModAirportChartHandler.RotateCW()
        ElseIf e.Button Is ToolBarButtonAirportChartPan Then
            ModAirportChartHandler.Pan()
        ElseIf e.Button Is ToolBarButtonAirportChartZoomIn Then
            ModAirportChartHandler.ZoomIn()
        ElseIf e.Button Is ToolBarButtonAirportChartZoomOut Then
            ModAirportChartHandler.ZoomOut()
        ElseIf e.Button Is ToolBarButtonAirportChartZoomWidth Then
            ModAirportChartHandler.ZoomWidth()
        ElseIf e.Button Is ToolBarButtonAirportChartZoomPage Then
            ModAirportChartHandler.ZoomPage()
        ElseIf e.Button Is ToolBarButtonAirportChartZoomRegion Then
            ModAirportChartHandler.ZoomRegion()
        ElseIf e.Button Is ToolBarButtonAirportChartPrint Then
            ModAirportChartHandler.Print()
        ElseIf e.Button Is ToolBarButtonAirportChartBack Then
            ' Index 0 takes one step back or forward. This matches picking the first entry in the
            ' history context menus, which pass their own item Index.
            ModAirportChartHandler.GoBack(0)
        ElseIf e.Button Is ToolBarButtonAirportChartForward Then
            ModAirportChartHandler.GoForward(0)
        ElseIf e.Button Is ToolBarButtonAirportChartLocate Then
            ' After locating the chart, the left chart panel is shown and its menu check mark is
            ' kept in step with it.
            ModAirportChartHandler.LocateChart(objCurrentlyLoadedAirportChart)
            Init.Framework.PanelAirportChartsLeft.Visible = True
            Init.Framework.AirportChartPanelToolStripMenuItem.Checked = True
        ElseIf e.Button Is ToolBarButtonAirportChartNote Then
            ModAirportChartHandler.AddNote(objCurrentlyLoadedAirportChart)
        End If
    End Sub

	Public Sub ContextMenuAirportChartHistoryBack_Click(ByVal sender As Object, ByVal e As System.EventArgs)	
		' History menu items are built with their position in the list, so Index gives how far to
		' move through the history.
		Dim contextMenuItem As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
		ModAirportChartHandler.GoBack(contextMenuItem.Index)
	End Sub

	Public Sub ContextMenuAirportChartHistoryForward_Click(ByVal sender As Object, ByVal e As System.EventArgs)	
		Dim contextMenuItem As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
		ModAirportChartHandler.GoForward(contextMenuItem.Index)
	End Sub
	
	Public Sub ContextMenuEnrouteChartHistoryBack_Click(ByVal sender As Object, ByVal e As System.EventArgs)	
		Dim contextMenuItem As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
		ModEnrouteChartHandler.GoBack(contextMenuItem.Index)
	End Sub

	Public Sub ContextMenuEnrouteChartHistoryForward_Click(ByVal sender As Object, ByVal e As System.EventArgs)	
		Dim contextMenuItem As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
		ModEnrouteChartHandler.GoForward(contextMenuItem.Index)
	End Sub
	
	Public Sub MenuItemBookmarksAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
		AddBookmark(Init.Framework.objCurrentlyLoadedAirportChart)
	End Sub

	Public Sub MenuItemBookmarksOrganize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
		OrganizeBookmarks()
	End Sub

	Public Sub MainMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim contextMenuItem As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
		' Each dynamic main-menu item keeps its object in the menu extender's tag store. Bookmarks
		' open their chart and locate it in the list, routes switch to the Routes tab and are
		' drawn, and anything else is shown as text.
		Dim objItem As Object = CType(MenuExtenderMain.GetTag(contextMenuItem), Object)
		If TypeOf objItem Is AirportChartBookmark Then
			Dim objAirportChart As AirportChart = objItem.Chart
			ModAirportChartHandler.OpenChart(objAirportChart)
			ModAirportChartHandler.LocateChart(objAirportChart)
		Else If TypeOf objItem Is Route Then
			PanelAirportChartsLeft.Visible = True
			AirportChartPanelToolStripMenuItem.Checked = True
			TabControlAirportChartsMain.SelectedTab = TabPageAirportChartsMainRoutes
			PrintRoute(objItem)
		Else
			MsgBox(objItem.ToString())
		End If
	End Sub

	Public Sub ContextMenuListViewAirportCharts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAirportChartOpen.Click, MenuItemAirportChartBookmark.Click, MenuItemAirportChartNote.Click
		Dim contextMenuItem As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
		' The action runs only when exactly one item is selected and its Tag is an AirportChart.
		' Index 0 opens the chart, 1 bookmarks it and 2 adds a note.
		If ListViewAirportCharts.SelectedItems.Count = 1 And TypeOf ListViewAirportCharts.SelectedItems(0).Tag Is AirportChart Then
			Dim objChart As AirportChart = ListViewAirportCharts.SelectedItems(0).Tag
			If contextMenuItem.Index = 0 Then
				ModAirportChartHandler.OpenChart(objChart)
			Else If contextMenuItem.Index = 1 Then
				AddBookmark(objChart)
			Else If contextMenuItem.Index = 2 Then
				ModAirportChartHandler.AddNote(objChart)
			End If
		End If
	End Sub

	Public Sub MenuItemRoutesCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemRoutesCreate.Click
		' The left panel and Routes tab are shown before the route is created, so the new route
		' appears where the user can see it.
		PanelAirportChartsLeft.Visible = True
		AirportChartPanelToolStripMenuItem.Checked = True
		TabControlAirportChartsMain.SelectedTab = TabPageAirportChartsMainRoutes
		CreateNewRoute()
	End Sub

	Public Sub MenuItemRoutesOrganize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemRoutesOrganize.Click
		OrganizeRoutes()
	End Sub

	Private Sub ToolBarAirports_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
	End Sub

	Private Sub ToolBarRoutes_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarRoutes.ButtonClick
		' The route being edited lives in TreeViewRoutes.Tag. Each edit returns the route to
		' print, which may differ from the one passed in.
		Dim objCurrentRoute As Route = TreeViewRoutes.Tag
		If e.Button Is ToolBarButtonRouteNew Then
			CreateNewRoute()
		Else If e.Button Is ToolBarButtonRouteOpen Then
			OpenRoute()
		Else If e.Button Is ToolBarButtonRouteImport Then
			ImportRoute()
		Else If e.Button Is ToolBarButtonRouteSave Then
			ModApplicationHandler.SaveRoute(objCurrentRoute)
		Else if e.Button Is ToolBarButtonRouteProperties AndAlso TreeViewRoutes.SelectedNode IsNot Nothing AndAlso TypeOf TreeViewRoutes.SelectedNode.Tag Is Airport Then
			objCurrentRoute = EditRouteAirport(objCurrentRoute, Init.Framework.TreeViewRoutes.SelectedNode.Parent.Tag, CType(TreeViewRoutes.SelectedNode.Tag, Airport))
			PrintRoute(objCurrentRoute)
		Else if e.Button Is ToolBarButtonRouteRemove AndAlso TreeViewRoutes.SelectedNode IsNot Nothing AndAlso TypeOf TreeViewRoutes.SelectedNode.Tag Is Airport Then
			objCurrentRoute = RemoveRouteAirport(objCurrentRoute, Init.Framework.TreeViewRoutes.SelectedNode.Parent.Tag)
			PrintRoute(objCurrentRoute)
		Else If e.Button Is ToolBarButtonRouteAddAirport AndAlso TreeViewRoutes.SelectedNode IsNot Nothing Then
			' The selected node's Tag, for example a group-name String, tells AddRouteAirport
			' where the new airport goes.
			objCurrentRoute = AddRouteAirport(objCurrentRoute, Nothing, TreeViewRoutes.SelectedNode.Tag)
			PrintRoute(objCurrentRoute)
		Else If e.Button Is ToolBarButtonRouteProperties AndAlso TreeViewRoutes.SelectedNode IsNot Nothing AndAlso TypeOf TreeViewRoutes.SelectedNode.Tag Is Route Then
			objCurrentRoute = EditRoute(objCurrentRoute)
			' EditRoute may return Nothing, and in that case the tree is left as it was.
			If Not objCurrentRoute Is Nothing Then
				PrintRoute(objCurrentRoute)
			End If
		Else if e.Button Is ToolBarButtonRouteRemove AndAlso TreeViewRoutes.SelectedNode IsNot Nothing AndAlso TypeOf TreeViewRoutes.SelectedNode.Tag Is Route Then
			objCurrentRoute = RemoveRoute(objCurrentRoute)
			PrintRoute(objCurrentRoute)
		End If
		objCurrentRoute = Nothing
	End Sub

	Public Sub ContextMenuTreeViewRoutes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemRouteAirportEdit.Click, MenuItemRouteAirportRemove.Click, MenuItemRouteAirportOpen.Click
		Dim contextMenuItem As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
		Dim objCurrentRoute As Route = TreeViewRoutes.Tag
		' Menu positions decide the action: 0 adds to a group node or edits an airport node, 1
		' removes the airport under the selected node's parent, and 2 opens the airport.
		' SelectedNode is not checked here because TreeViewRoutes_MouseUp selects the clicked node
		' before showing this menu.
		If contextMenuItem.Index = 0 Then
			If TypeOf TreeViewRoutes.SelectedNode.Tag Is String Then
				objCurrentRoute = AddRouteAirport(objCurrentRoute, Nothing, TreeViewRoutes.SelectedNode.Tag)
			Else If TypeOf TreeViewRoutes.SelectedNode.Tag Is Airport Then
				objCurrentRoute = EditRouteAirport(objCurrentRoute, Init.Framework.TreeViewRoutes.SelectedNode.Parent.Tag, CType(TreeViewRoutes.SelectedNode.Tag, Airport))
			End If
			PrintRoute(objCurrentRoute)
		Else if contextMenuItem.Index = 1 Then
			objCurrentRoute = RemoveRouteAirport(objCurrentRoute, Init.Framework.TreeViewRoutes.SelectedNode.Parent.Tag)
			PrintRoute(objCurrentRoute)
		Else if contextMenuItem.Index = 2 AndAlso TypeOf TreeViewRoutes.SelectedNode.Tag Is Airport Then
			' Chart filters are cleared before opening the airport, so its full chart list is
			' shown.
			ClearChartFilters()
			AccessAirport(TreeViewRoutes.SelectedNode.Tag)
		End If
	End Sub

	Private Sub TreeViewRoutes_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeViewRoutes.MouseUp
		' Clicks on empty space are ignored, and otherwise the clicked node becomes the selection
		' that the menu and toolbar handlers read.
		Dim selectedNode As TreeNode = TreeViewRoutes.GetNodeAt(e.X, e.Y)
		If selectedNode Is Nothing Then Exit Sub
		TreeViewRoutes.SelectedNode = selectedNode
		If e.Button = Windows.Forms.MouseButtons.Right Then
			Dim menuSeparator As MenuItem
			' Item 0 is the add/edit entry, whose caption is rewritten for each click, item 1 is a
			' separator and item 2 is the airport properties entry.
			Dim menuRemoveAirport As MenuItem = ContextMenuTreeViewRoutes.MenuItems(0)
			menuSeparator = ContextMenuTreeViewRoutes.MenuItems(1)
			Dim menuAirportProperties As MenuItem = ContextMenuTreeViewRoutes.MenuItems(2)
			If TypeOf selectedNode.Tag Is String Then
				' Adding is allowed on the "Alternates" group, or on "Departure" or "Destination"
				' when the route has no airport there yet. Or and And evaluate every operand, so
				' TreeViewRoutes.Tag must hold a route whenever a String node is clicked.
				If selectedNode.Tag = "Alternates" Or (selectedNode.Tag = "Departure" And TreeViewRoutes.Tag.Departure Is Nothing) Or (selectedNode.Tag = "Destination" And TreeViewRoutes.Tag.Destination Is Nothing) Then
					menuRemoveAirport.Enabled = True
					menuRemoveAirport.Text = "Add airport"
				Else
					menuRemoveAirport.Enabled = False
					menuRemoveAirport.Text = "Add airport"
				End If
				menuAirportProperties.Enabled = False
				menuSeparator.Enabled = False
				ToolBarButtonRouteProperties.Enabled = False
			Else If TypeOf selectedNode.Tag Is Airport Then
				menuRemoveAirport.Enabled = True
				menuRemoveAirport.Text = "Edit airport"
				menuAirportProperties.Enabled = True
				menuSeparator.Enabled = True
			Else
				menuRemoveAirport.Enabled = False
				menuAirportProperties.Enabled = False
				menuSeparator.Enabled = False
			End If
			ContextMenuTreeViewRoutes.Show(TreeViewRoutes, New System.Drawing.Point(e.X, e.Y))
		Else if e.Button = Windows.Forms.MouseButtons.Left AndAlso TypeOf selectedNode.Tag Is Airport Then
			ClearChartFilters()
			AccessAirport(selectedNode.Tag)
		End If
		' The toolbar buttons are reset on every mouse release, left or right, so they always
		' match the node just clicked.
		If TypeOf selectedNode.Tag Is Airport Then
			ToolBarButtonRouteProperties.Enabled = True
			ToolBarButtonRouteRemove.Enabled = True
			ToolBarButtonRouteAddAirport.Enabled = False
		Else If TypeOf selectedNode.Tag Is Route Then
			ToolBarButtonRouteProperties.Enabled = True
			ToolBarButtonRouteRemove.Enabled = True
			ToolBarButtonRouteAddAirport.Enabled = False
		Else
			ToolBarButtonRouteProperties.Enabled = False
			ToolBarButtonRouteRemove.Enabled = False
			If TypeOf selectedNode.Tag Is String Then
				' Adding from the toolbar is allowed on "Alternates" or on any group node with no
				' child nodes, for example an empty "Departure" group.
				If selectedNode.Tag = "Alternates" Or selectedNode.Nodes.Count = 0 Then
					ToolBarButtonRouteAddAirport.Enabled = True
				Else
					ToolBarButtonRouteAddAirport.Enabled = False
				End If
			End If
		End If
	End Sub

	Private Sub FormMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		' Alt+Left and Alt+Right follow the toolbar buttons' enabled state, so they do nothing
		' when the toolbar shows no history in that direction.
		If e.KeyCode = Keys.Left AndAlso e.Modifiers = Keys.Alt Then
			If ToolBarButtonAirportChartBack.Enabled Then
				ModAirportChartHandler.GoBack(0)
			End If
		Else If e.KeyCode = Keys.Right AndAlso e.Modifiers = Keys.Alt Then
			If ToolBarButtonAirportChartForward.Enabled Then
				ModAirportChartHandler.GoForward(0)
			End If
		Else If e.KeyCode = Keys.F AndAlso e.Modifiers = Keys.Control Then
			FindItem("Airports")
		Else if e.KeyCode = Keys.G AndAlso e.Modifiers = Keys.Control Then
			GoToAirport()
		Else if e.KeyCode = Keys.B AndAlso e.Modifiers = Keys.Control Then
			OrganizeBookmarks()
		Else if e.KeyCode = Keys.D AndAlso e.Modifiers = Keys.Control Then
			If objCurrentlyLoadedAirportChart IsNot Nothing Then
				AddBookmark(objCurrentlyLoadedAirportChart)
			End If
		Else If e.KeyCode = Keys.Escape Then
			' Escape leaves the application's fullscreen mode when it is on, and otherwise asks
			' the video handler to leave its fullscreen.
			If FullscreenModeToolStripMenuItem.Checked Then
				ModApplicationHandler.ToggleFullscreen()
			Else
				ModVideoHandler.ToggleFullscreen(False)
			End If
		End If
	End Sub

	Public Sub MenuItemChartFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemChartFind.Click
		FindItem("Charts")
	End Sub

	Public Sub MenuItemAirportFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAirportFind.Click
		FindItem("Airports")
	End Sub

	Private Sub ButtonChartFilterClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonChartFilterClear.Click
		' Clearing the text raises TextChanged, which refills the list already. The explicit call
		' still refreshes the list when the box was already empty, because then no TextChanged
		' occurs.
		TextBoxChartFilter.Text = String.Empty
		FillChartList()
	End Sub

	Private Sub TextBoxChartFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxChartFilter.TextChanged
		FillChartList()
	End Sub
	
	Private Sub ToolBarDownloadLog_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarDownloadLog.ButtonClick
		If e.Button Is ToolBarButtonDownloadLogSave Then
			ModDownloadHandler.SaveDownloadLog()
		Else If e.Button Is ToolBarButtonDownloadLogClear Then
			ModDownloadHandler.ClearDownloadLog()
		Else If e.Button Is ToolBarButtonDownloadLogPrint Then
			ModDownloadHandler.PrintDownloadLog()
		End If
	End Sub
	
	Private Sub TabControlFramework_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlFramework.SelectedIndexChanged
		' Switching tabs updates the status bar for that tab's loaded item, or passes Nothing when
		' no item is loaded.
		If TabControlFramework.SelectedTab Is TabPageFrameworkAirportCharts Then
			If objCurrentlyLoadedAirportChart IsNot Nothing Then
				SetStatusBarInfoAirportChart(objCurrentlyLoadedAirportChart)
			Else
				SetStatusBarInfoAirportChart(Nothing)
			End If
		Else if TabControlFramework.SelectedTab Is TabPageFrameworkEnrouteCharts Then
			If objCurrentlyLoadedEnrouteChart IsNot Nothing Then
				ModApplicationHandler.SetStatusBarInfoEnrouteChart(objCurrentlyLoadedEnrouteChart)
			Else
				ModApplicationHandler.SetStatusBarInfoEnrouteChart(Nothing)
			End If
		Else if TabControlFramework.SelectedTab Is TabPageFrameworkLearningCenter Then
			SetStatusBarInfoLearningCenter()
		Else if TabControlFramework.SelectedTab Is TabPageFrameworkDownload Then
			SetStatusBarInfoDownload()
		End If
	End Sub

	Private Sub TabControlLearningCenter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlLearningCenter.SelectedIndexChanged
		SetStatusBarInfoLearningCenter()
	End Sub

	Public Sub SetStatusBarInfoLearningCenter()
		If TabControlLearningCenter.SelectedTab Is TabPageLearningCenterVideoTraining Then
			If objCurrentlyLoadedVideo IsNot Nothing Then
				ModApplicationHandler.SetStatusBarInfoVideo(objCurrentlyLoadedVideo)
			Else
				ModApplicationHandler.SetStatusBarInfoVideo(Nothing)
			End If
		Else If TabControlLearningCenter.SelectedTab Is TabPageLearningCenterOnlineContents Then
			' The online media page is opened only the first time this tab is shown. The flag
			' keeps later visits from reloading it.
			If blOnlineContentsInitialized = False Then
				ModApplicationHandler.OpenMediaBrowserPage("MEDIALIBRARY")
				blOnlineContentsInitialized = True
			End If
			ModApplicationHandler.SetStatusBarInfoOnlineContents()
		End If
	End Sub
	
	Private Sub ToolBarChartMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarAirportChartMain.ButtonClick
		If e.Button Is ToolBarButtonFind Then
			FindItem("Airports")
		Else if e.Button IS ToolBarButtonBookmarks then
			OrganizeBookmarks()
		Else if e.Button is ToolBarButtonRoutes Then
			OrganizeRoutes()
		Else if e.Button Is ToolBarButtonGoToAirport Then
			GoToAirport()
		End If
	End Sub
	
	Public Sub PrintAirportListByCountry()
		ModDatabaseHandler.PrintAirportListByCountry(0)
	End Sub

	Public Sub CheckDownloadQueueForTasks()
		Dim strNextItem As String
		Dim intNumItems As Integer
		' Nothing is started unless downloading has been switched on. A new item is taken only
		' when no queue row is being processed, so only one download thread is started at a time
		' from here.
		If doPerformDownloads = False Then Exit Sub
		If ModDownloadHandler.DownloadQueueProcessRow Is Nothing Then
			strNextItem = ModDatabaseHandler.GetNextUnprocessedDownloadItem("")
			intNumItems = ModDatabaseHandler.GetNumPendingDownloadItems()
			If intNumItems > 0 Then
				' The tab caption shows the pending count, for example "Download Manager (3)", and
				' drops the count when none are pending.
				TabPageFrameworkDownload.Text = "Download Manager" & " (" & intNumItems & ")"
			Else
				TabPageFrameworkDownload.Text = "Download Manager"	
			End If
			' In Visual Basic a String compared with Nothing is treated as empty, so an empty
			' result also counts as an empty queue.
			If strNextItem <> Nothing Then
				ModDownloadHandler.LaunchDownloadThread(strNextItem)
			Else
				'Current download queue has been processed fully, so everything has been downloaded; remove any completed downloads, update the download process table and reload some data
				ModDatabaseHandler.BulkDeleteDownloadItems(4)
				ModDatabaseHandler.UpdateDownloadProcessTable()
				' The airport, enroute and video lists are rebuilt only when an index was
				' installed during this run. The flags are then reset and downloading is stopped.
				If Init.Framework.blHasInstalledIndexNow = True Then
					ModDatabaseHandler.PrintAirportListByCountry(0)
					'Load Treeview
					Init.Framework.TreeViewCountries.Refresh()
					'Load Enroute List
					ModDatabaseHandler.PrintEnrouteChartList(False)
					Init.Framework.TreeViewEnrouteCharts.Refresh()
					'Refresh Video List
					ModDatabaseHandler.PrintVideoList("videoCategory")
					Init.Framework.TreeViewVideos.Refresh()
					'Load other downloads
					UpdateOtherDownloadTable()
				End If
				Init.Framework.blHasInstalledIndexNow = False
				Init.Framework.blIsInstalling = False
				DoStopDownload()
			End If
		End If
	End Sub

	Private Sub ToolStripButtonQueueProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonQueueProcess.Click
		Dim arrItems() As String
		Dim dltResult As MsgBoxResult
		' The same button toggles downloading: it stops a running download, and otherwise prepares
		' and starts one.
		If doPerformDownloads = True Then
			DoStopDownload()
		Else
			If doPerformDownloads = False And UnpaidDownloadItemExists() Then
				If TabControlDownloadItems.SelectedTab Is TabPageDownloadOtherDownloads Then
					If XpListViewDownloadOther.SelectedItems.Count > 0 Then
						' Yes adds the selected other downloads to the queue through the
						' add-to-queue handler first, No goes on with the existing queue, and
						' Cancel leaves without starting anything.
						dltResult = DisplayUserDialog(XpListViewDownloadOther.SelectedItems.Count & " item(s) currently selected. Do you want to add these to the download queue before downloading?" & vbNewLine & vbNewLine & "Press No to process the current Download Queue without adding these items.", MsgBoxStyle.YesNoCancel, "Add Selected Items", False, Nothing, False)
						If dltResult = MsgBoxResult.Yes Then
							ToolStripButtonAddToDownloadQueue_Click(ToolStripButtonOtherDownloadsAddToQueue, Nothing)
						Else If dltResult = MsgBoxResult.Cancel Then
							Exit Sub
						End If
					End If
				End If
			End If
		
			'Before actually starting the download, check if any download items have completely downloaded, and if so, ask to install them
			arrItems = GetCompletedDownloadItems("APT|AIX|DAC|ENC|EIX|VID|VIX")
			' When any fully downloaded items of the listed types exist, they are installed and no
			' download starts on this click.
			If arrItems.Length > 0 Then
				InstallDownloads(arrItems)
			Else
				If blSubscription = True Then
					ModApplicationHandler.DoStartDownload()
				Else
					ModApplicationHandler.DoStartDownload()
				End If
			End If
		End If
	End Sub
End Class
