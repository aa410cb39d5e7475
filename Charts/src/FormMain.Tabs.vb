' Handles user actions on the main form's download-queue, media-browser, enroute-chart, video and
' menu-bar controls, turning each click or player event into calls on the ModDatabaseHandler,
' ModApplicationHandler, ModDownloadHandler, ModEnrouteChartHandler and ModVideoHandler modules.
' Queue edits follow one pattern: refuse while DownloadQueueLocked is set, delete rows from the
' database, then redraw the queue table, the other-download table and the airport, enroute and
' video lists so they match. The enroute and video trees share ContextMenuStripManageContent and
' its items, and each right-click resets their text, Enabled and Visible states for the clicked
' object. Form-wide state such as DownloadQueueProcessRow, objCurrentlyLoadedEnrouteChart,
' objCurrentlyLoadedVideo, blSubscription and blIsBuffering links these handlers to the modules.
Imports System.Data.OleDb
Imports XPTable.Models
Imports XPTable.Renderers
Imports XPTable.Sorting

Imports System.IO
Imports System.Environment
Imports System.String
Imports TallComponents.PDF
Imports TallComponents.PDF.Layout
Imports System.Drawing.Printing

Imports System.Management

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "TabDownloadQueue"
    ''' <summary>
    ''' Serves both the queue context menu and the toolbar remove item; deletes each selected row
    ''' except the one currently downloading, then refreshes every view once after the loop rather
    ''' than per row.
    ''' </summary>
    Private Sub ToolStripMenuItemQueueRemoveSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemQueueRemoveSelected.Click, ToolStripMenuItemDownloadQueueRemove.Click
        ' While the queue is locked nothing is deleted and no view is refreshed, so the user gets
        ' no message either.
        If ModApplicationHandler.DownloadQueueLocked Then Exit Sub
        If TableModelDownloadProgress.Selections.SelectedItems.Length > 0 Then
            For i As Integer = 0 To TableModelDownloadProgress.Selections.SelectedItems.Length - 1
                ' DownloadQueueProcessRow is Nothing when no download is in progress; rows are
                ' matched by the string form of their Tag, which also serves as the database key
                ' below.
                If Not DownloadQueueProcessRow Is Nothing Then
                    If DownloadQueueProcessRow.Tag.ToString = TableModelDownloadProgress.Selections.SelectedItems(i).Tag.ToString Then
                        ' The dialog appears only for a single selection; with several rows
                        ' selected the active one is skipped with just a log entry, so the rest
                        ' are still removed.
                        If TableModelDownloadProgress.Selections.SelectedItems.Length = 1 Then DisplayUserDialog("Cannot remove the object being downloaded.", vbExclamation, "Remove Download Object", False, Nothing, False)
                        WriteToDownloadLog("Cannot remove the object being downloaded.")
                        Continue For
                    End If
                End If
                Dim rowKey As String = TableModelDownloadProgress.Selections.SelectedItems(i).Tag.ToString
                ModDatabaseHandler.DeleteDownloadItem(rowKey)
            Next i
            ' Refreshes run after all deletions so the queue table, the other-download table and
            ' the three content lists reflect the database state in one pass; the lists are
            ' redrawn because their entries show queued items.
            ModDatabaseHandler.UpdateDownloadProcessTable()
            ModApplicationHandler.UpdateOtherDownloadTable()
            ModDatabaseHandler.PrintAirportListByCountry(0)
            ModDatabaseHandler.PrintEnrouteChartList(False)
            ModDatabaseHandler.PrintVideoList("videoCategory")
        Else
            ' An empty selection only shows guidance; nothing is deleted or refreshed.
            DisplayUserDialog("Select the object(s) in the Download Queue that you want to remove.", vbInformation, "Remove Download Object", False, Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Deletes every queue row matching the single code passed to BulkDeleteDownloadItems, then
    ''' refreshes the same views as the remove-selected handler.
    ''' </summary>
    Private Sub ToolStripMenuItemQueueRemovePending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemQueueRemovePending.Click
        If ModApplicationHandler.DownloadQueueLocked Then Exit Sub
        ModDatabaseHandler.BulkDeleteDownloadItems(0)
        ModDatabaseHandler.UpdateDownloadProcessTable()
        ModDatabaseHandler.PrintAirportListByCountry(0)
        ModDatabaseHandler.PrintEnrouteChartList(False)
        ModDatabaseHandler.PrintVideoList("videoCategory")
        ModApplicationHandler.UpdateOtherDownloadTable()
    End Sub

    ''' <summary>
    ''' Deletes the three codes -2, 2 and 3 in separate calls before one shared refresh, so views
    ''' are redrawn once rather than after each call.
    ''' </summary>
    Private Sub ToolStripMenuItemQueueRemoveErroneous_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemQueueRemoveErroneous.Click
        If ModApplicationHandler.DownloadQueueLocked Then Exit Sub
        ModDatabaseHandler.BulkDeleteDownloadItems(-2)
        ModDatabaseHandler.BulkDeleteDownloadItems(2)
        ModDatabaseHandler.BulkDeleteDownloadItems(3)
        ModDatabaseHandler.UpdateDownloadProcessTable()
        ModDatabaseHandler.PrintAirportListByCountry(0)
        ModDatabaseHandler.PrintEnrouteChartList(False)
        ModDatabaseHandler.PrintVideoList("videoCategory")
        ModApplicationHandler.UpdateOtherDownloadTable()
    End Sub

    ''' <summary>
    ''' Same pattern as the other bulk removals, with the codes 1 and 4 deleted in turn before the
    ''' refresh.
    ''' </summary>
    Private Sub ToolStripMenuItemQueueRemoveCompleted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemQueueRemoveCompleted.Click
        If ModApplicationHandler.DownloadQueueLocked Then Exit Sub
        ModDatabaseHandler.BulkDeleteDownloadItems(1)
        ModDatabaseHandler.BulkDeleteDownloadItems(4)
        ModDatabaseHandler.UpdateDownloadProcessTable()
        ModDatabaseHandler.PrintAirportListByCountry(0)
        ModDatabaseHandler.PrintEnrouteChartList(False)
        ModDatabaseHandler.PrintVideoList("videoCategory")
        ModApplicationHandler.UpdateOtherDownloadTable()
    End Sub
#End Region

#Region "TabMediaBrowser"
    ''' <summary>
    ''' Dispatches on which button was pressed by reference comparison; the wait cursor set first is
    ''' restored by Finally, which also runs on each Exit Sub inside the Try.
    ''' </summary>
    Private Sub ToolBarMediaBrowser_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarMediaBrowser.ButtonClick
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Any exception from navigation or printing is swallowed, so the cursor reset in Finally
        ' is the only effect of a failure.
        Try
            If e.Button Is ToolBarButtonMediaBrowserGoBack Then
                WebBrowserMedia.GoBack()
                Exit Sub
            ElseIf e.Button Is ToolBarButtonMediaBrowserGoForward Then
                WebBrowserMedia.GoForward()
                Exit Sub
            ElseIf e.Button Is ToolBarButtonMediaBrowserRefresh Then
                WebBrowserMedia.Refresh()
                Exit Sub
            ElseIf e.Button Is ToolBarButtonMediaBrowserPrint Then
                ModApplicationHandler.PrintMediaBrowserPage()
                Exit Sub
            End If
        Catch ex As Exception
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the page identified by the key MEDIALIBRARY in the media browser.
    ''' </summary>
    Private Sub MenuItemMediaBrowserGoToMediaLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMediaBrowserGoToMediaLibrary.Click
        ModApplicationHandler.OpenMediaBrowserPage("MEDIALIBRARY")
    End Sub

    ''' <summary>
    ''' Serves both the main-menu help item and the media-browser menu item with the same ONLINEHELP
    ''' page key.
    ''' </summary>
    Private Sub MenuItemMediaBrowserGoToOnlineHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlineHelpToolStripMenuItem.Click, MenuItemMediaBrowserGoToOnlineHelp.Click
        ModApplicationHandler.OpenMediaBrowserPage("ONLINEHELP")
    End Sub
#End Region

    ''' <summary>
    ''' Installs already-fetched items by running the download-complete routine for each ID, as if
    ''' its download had just finished.
    ''' </summary>
    Public Sub InstallDownloads(ByVal downloadID() As String)
        For Each item As String In downloadID
            ' Looks up both the database record and the visible queue row for the same ID; the
            ' record supplies the ExternalID used in log lines.
            Dim download As Download = ModDatabaseHandler.GetDownloadItem(item)
            Dim row As Row = ModDownloadHandler.GetDownloadTableRow(item)
            ModDownloadHandler.WriteToDownloadLog("Manually installing item " & download.ExternalID)
            ' An item with no row in the queue table is logged and skipped, so the loop continues
            ' with the next ID.
            If row IsNot Nothing Then
                ' AxHttp1_FileDownloadComplete takes no arguments, so the row to act on is handed
                ' over only through the shared DownloadQueueProcessRow field, which must be set
                ' before the call; after the loop it still points at the last installed row, which
                ' the remove-selected handler then treats as the active download.
                DownloadQueueProcessRow = row
                ModDownloadHandler.AxHttp1_FileDownloadComplete()
            Else
                ModDownloadHandler.WriteToDownloadLog("Could not install item " & download.ExternalID & ", row is null")
            End If
        Next
    End Sub

#Region "TabEnrouteChart"

    ''' <summary>
    ''' Maps each enroute toolbar button to one chart-handler call; Back and Forward pass 0, and
    ''' Locate and Note act on objCurrentlyLoadedEnrouteChart.
    ''' </summary>
    Private Sub ToolBarEnrouteChart_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarEnrouteChart.ButtonClick
        If e.Button Is ToolBarButtonEnrouteChartRotateCCW Then
            ModEnrouteChartHandler.RotateCCW()
            Exit Sub
        ElseIf e.Button Is ToolBarButtonEnrouteChartRotateCW Then
            ModEnrouteChartHandler.RotateCW()
            Exit Sub
        ElseIf e.Button Is ToolBarButtonEnrouteChartPan Then
            ModEnrouteChartHandler.Pan()
            Exit Sub
        ElseIf e.Button Is ToolBarButtonEnrouteChartZoomIn Then
            ModEnrouteChartHandler.ZoomIn()
            Exit Sub
        ElseIf e.Button Is ToolBarButtonEnrouteChartZoomOut Then
            ModEnrouteChartHandler.ZoomOut()
            Exit Sub
        ElseIf e.Button Is ToolBarButtonEnrouteChartZoomWidth Then
            ModEnrouteChartHandler.ZoomWidth()
            Exit Sub
        ElseIf e.Button Is ToolBarButtonEnrouteChartZoomPage Then
            ModEnrouteChartHandler.ZoomPage()
            Exit Sub
        ElseIf e.Button Is ToolBarButtonEnrouteChartZoomRegion Then
            ModEnrouteChartHandler.ZoomRegion()
            Exit Sub
        ElseIf e.Button Is ToolBarButtonEnrouteChartPrint Then
            ModEnrouteChartHandler.Print()
            Exit Sub
        ElseIf e.Button Is ToolBarButtonEnrouteChartBack Then
            ModEnrouteChartHandler.GoBack(0)
            Exit Sub
        ElseIf e.Button Is ToolBarButtonEnrouteChartForward Then
            ModEnrouteChartHandler.GoForward(0)
            Exit Sub
        ElseIf e.Button Is ToolBarButtonEnrouteChartLocate Then
            ModEnrouteChartHandler.LocateChart(objCurrentlyLoadedEnrouteChart)
            Exit Sub
        ElseIf e.Button Is ToolBarButtonEnrouteChartNote Then
            ModEnrouteChartHandler.AddNote(objCurrentlyLoadedEnrouteChart)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Selects the node under the cursor first so the highlighted node matches the object a menu or
    ''' open acts on; right-click prepares the shared content menu, left-click opens a chart or
    ''' toggles a group node.
    ''' </summary>
    Private Sub TreeViewEnrouteCharts_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeViewEnrouteCharts.MouseUp
        Dim node As TreeNode = TreeViewEnrouteCharts.GetNodeAt(e.X, e.Y)
        If node IsNot Nothing Then TreeViewEnrouteCharts.SelectedNode = node
        ' A node whose text contains "downloading" ignores both buttons, after it has already been
        ' selected above.
        If node IsNot Nothing Then If node.Text.Contains("downloading") Then Exit Sub ' Disallow user interaction
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            If node IsNot Nothing Then
                ' node.Tag is an Object, so ChartRegion, Local, BatchNumber and LatestVersion are
                ' resolved by late binding at run time; only EnrouteChart tags get a menu, so
                ' group nodes show none.
                If TypeOf node.Tag Is EnrouteChart Then
                    'Disallow EnrouteIndex as an object that can be removed
                    If node.Tag.ChartRegion = "_IDX" Then Exit Sub

                    ' Visibility and text are reset on every right-click because the menu items
                    ' are shared with the video tree and keep whatever state the previous object
                    ' left.
                    ToolStripMenuItemDownload.Visible = True
                    ToolStripMenuItemDownload.Text = "Download latest version"
                    ' An installed chart older than the latest version offers an update; for
                    ' example Local True, BatchNumber 3 and LatestVersion 5 gives "Update to
                    ' latest version". "And" evaluates both sides, with no short-circuit.
                    If node.Tag.Local And node.Tag.BatchNumber < node.Tag.LatestVersion Then
                        ToolStripMenuItemContentOpen.Enabled = True
                        ToolStripMenuItemDeleteContent.Enabled = True
                        ToolStripMenuItemDownload.Enabled = True
                        ToolStripMenuItemDownload.Text = "Update to latest version"
                    ElseIf node.Tag.Local Then
                        ToolStripMenuItemContentOpen.Enabled = True
                        ToolStripMenuItemDeleteContent.Enabled = True
                        ToolStripMenuItemDownload.Enabled = True
                        ToolStripMenuItemDownload.Text = "Re-download latest version"
                    Else
                        ToolStripMenuItemContentOpen.Enabled = False
                        ToolStripMenuItemDeleteContent.Enabled = False
                        ToolStripMenuItemDownload.Enabled = True
                    End If

                    ' Without a subscription, charts for which BlockedDemoAccess is true cannot be
                    ' downloaded: an outdated local copy shows a disabled "Subscribe to update", a
                    ' current local copy hides the item, and a non-local chart keeps a visible but
                    ' disabled item.
                    If Not blSubscription And BlockedDemoAccess(node.Tag) Then
                        ToolStripMenuItemDownload.Enabled = False
                        If (node.Tag.Local And node.Tag.BatchNumber < node.Tag.LatestVersion) Then
                            ToolStripMenuItemDownload.Visible = True
                            ToolStripMenuItemDownload.Text = "Subscribe to update"
                        ElseIf node.Tag.Local Then
                            ToolStripMenuItemDownload.Visible = False
                        End If
                    End If

                    'Disable download if the content cannot be downloaded
                    If node.Tag.LatestVersion = 0 Then ToolStripMenuItemDownload.Visible = False

                    ' Tag is overwritten on every right-click, so the shared menu always carries
                    ' the object from the most recent click in either tree.
                    ContextMenuStripManageContent.Show(Me.TreeViewEnrouteCharts, e.Location)
                    ContextMenuStripManageContent.Tag = node.Tag
                End If
            End If
        ElseIf e.Button = System.Windows.Forms.MouseButtons.Left Then
            If node IsNot Nothing Then
                ' A chart node opens the chart; any other node is treated as a group and flips
                ' between expanded and collapsed.
                If TypeOf node.Tag Is EnrouteChart Then
                    Dim objChart As EnrouteChart
                    objChart = node.Tag
                    ModApplicationHandler.AccessEnrouteChart(objChart)
                Else
                    If node.IsExpanded Then
                        node.Collapse()
                    Else
                        node.Expand()
                    End If
                End If
            End If
        End If
    End Sub

#End Region

#Region "TabVideoViewer"

    ''' <summary>
    ''' Same menu-building and open-or-toggle logic as the enroute tree, but keyed on Video tags and
    ''' comparing Version instead of BatchNumber; there is no "downloading" guard and no excluded
    ''' region.
    ''' </summary>
    Private Sub TreeViewVideos_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeViewVideos.MouseUp
        Dim node As TreeNode = TreeViewVideos.GetNodeAt(e.X, e.Y)
        If node IsNot Nothing Then TreeViewVideos.SelectedNode = node

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Visible is reset before the node checks, so a right-click on empty space or a group
            ' node still restores the item's visibility even though no menu is shown.
            ToolStripMenuItemDownload.Visible = True
            If node IsNot Nothing Then
                If TypeOf node.Tag Is Video Then
                    ToolStripMenuItemDownload.Text = "Download latest version"
                    ' Example: Local True, Version 1 and LatestVersion 2 gives "Update to latest
                    ' version"; a local video already at LatestVersion gets "Re-download latest
                    ' version".
                    If node.Tag.Local And node.Tag.Version < node.Tag.LatestVersion Then
                        ToolStripMenuItemContentOpen.Enabled = True
                        ToolStripMenuItemDeleteContent.Enabled = True
                        ToolStripMenuItemDownload.Enabled = True
                        ToolStripMenuItemDownload.Text = "Update to latest version"
                    ElseIf node.Tag.Local Then
                        ToolStripMenuItemContentOpen.Enabled = True
                        ToolStripMenuItemDeleteContent.Enabled = True
                        ToolStripMenuItemDownload.Enabled = True
                        ToolStripMenuItemDownload.Text = "Re-download latest version"
                    Else
                        ToolStripMenuItemContentOpen.Enabled = False
                        ToolStripMenuItemDeleteContent.Enabled = False
                        ToolStripMenuItemDownload.Enabled = True
                    End If

                    ' Non-subscribers cannot download blocked videos; the same three outcomes
                    ' apply as for enroute charts.
                    If Not blSubscription And BlockedDemoAccess(node.Tag) Then
                        ToolStripMenuItemDownload.Enabled = False
                        If (node.Tag.Local And node.Tag.Version < node.Tag.LatestVersion) Then
                            ToolStripMenuItemDownload.Visible = True
                            ToolStripMenuItemDownload.Text = "Subscribe to update"
                        ElseIf node.Tag.Local Then
                            ToolStripMenuItemDownload.Visible = False
                        End If
                    End If

                    'Disable download if the content cannot be downloaded
                    If node.Tag.LatestVersion = 0 Then ToolStripMenuItemDownload.Visible = False

                    ContextMenuStripManageContent.Show(Me.TreeViewVideos, e.Location)
                    ContextMenuStripManageContent.Tag = node.Tag
                End If
            End If
        ElseIf e.Button = System.Windows.Forms.MouseButtons.Left Then
            If node IsNot Nothing Then
                If TypeOf node.Tag Is Video Then
                    Dim objVideo As Video
                    objVideo = node.Tag
                    ModApplicationHandler.AccessVideo(objVideo)
                Else
                    If node.IsExpanded Then
                        node.Collapse()
                    Else
                        node.Expand()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any exception, including a NullReferenceException when no video is loaded, ends in the same
    ''' "Unable to open the link" dialog.
    ''' </summary>
    Private Sub LinkLabelVideoDVDURL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelVideoDVDURL.LinkClicked
        Try
            OpenLink(objCurrentlyLoadedVideo.DVDURL)
        Catch ex As Exception
            DisplayUserDialog("Unable to open the link.", vbExclamation, "Open Web Page", False, Nothing, False)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards play, pause, stop and fullscreen to the video module; fullscreen always passes
    ''' True.
    ''' </summary>
    Private Sub ToolBarVideoControl_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarVideoControl.ButtonClick
        If e.Button Is ToolBarButtonVideoControlPlay Then
            ModVideoHandler.PlayVideo()
            Exit Sub
        ElseIf e.Button Is ToolBarButtonVideoControlPause Then
            ModVideoHandler.PauseVideo()
            Exit Sub
        ElseIf e.Button Is ToolBarButtonVideoControlStop Then
            ModVideoHandler.StopVideo()
            Exit Sub
        ElseIf e.Button Is ToolBarButtonVideoControlFullscreen Then
            ModVideoHandler.ToggleFullscreen(True)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Keeps the time label and the track bar in step with playback; the Double seconds value is
    ''' converted to Integer on assignment (12.6 becomes 13), and TrackBar.Value only accepts
    ''' numbers within the bar's Minimum to Maximum range.
    ''' </summary>
    Private Sub VlcControl1_TimeChanged(ByVal sender As Vlc.DotNet.Forms.VlcControl, ByVal e As Vlc.DotNet.Core.VlcEventArgs(Of System.TimeSpan)) Handles VlcControl1.TimeChanged
        ModVideoHandler.UpdateCurrentTimeLabel(e.Data.TotalSeconds)
        TrackBarVideoTime.Value = e.Data.TotalSeconds
    End Sub

    ''' <summary>
    ''' Stops playback once less than one second remains; for example a 120 s duration at 119.4 s
    ''' leaves 0.6 s and stops. A duration of 0 skips the check, so media with no known length are
    ''' never stopped here.
    ''' </summary>
    Private Sub VlcControl1_PositionChanged(ByVal sender As Vlc.DotNet.Forms.VlcControl, ByVal e As Vlc.DotNet.Core.VlcEventArgs(Of Single)) Handles VlcControl1.PositionChanged
        Dim delta As Double = 1
        If VlcControl1.Duration.TotalSeconds > 0 AndAlso VlcControl1.Duration.TotalSeconds - VlcControl1.Time.TotalSeconds < delta Then
            ModVideoHandler.StopVideo()
        End If
    End Sub

    ''' <summary>
    ''' Passes the buffering amount reported by the player straight to the label updater.
    ''' </summary>
    Private Sub VlcControl1_Buffering(ByVal sender As Vlc.DotNet.Forms.VlcControl, ByVal e As Vlc.DotNet.Core.VlcEventArgs(Of Single)) Handles VlcControl1.Buffering
        ModVideoHandler.UpdateCurrentBufferLabel(e.Data)
    End Sub

    ''' <summary>
    ''' Shows a dialog only for a streaming video whose player error text is exactly "No active
    ''' input"; every error is logged together with the media MRL.
    ''' </summary>
    Private Sub VlcControl1_EncounteredError(ByVal sender As Vlc.DotNet.Forms.VlcControl, ByVal e As Vlc.DotNet.Core.VlcEventArgs(Of System.EventArgs)) Handles VlcControl1.EncounteredError
        If Not Init.Framework.objCurrentlyLoadedVideo Is Nothing AndAlso Init.Framework.objCurrentlyLoadedVideo.IsStreaming Then
            If Vlc.DotNet.Core.VlcContext.ErrorHandling.GetErrorMessage = "No active input" Then
                DisplayUserDialog("Error playing video stream. Please verify your Internet connection and try again." & vbCrLf & vbCrLf & "Error message: " & Vlc.DotNet.Core.VlcContext.ErrorHandling.GetErrorMessage, vbExclamation, "Video playback error", False, Nothing, False)
            End If
        End If
        SetErrorLog("Video error [" & Vlc.DotNet.Core.VlcContext.ErrorHandling.GetErrorMessage & "], resource [" & Me.VlcControl1.Media.MRL & "]")
    End Sub

    ''' <summary>
    ''' Stops at the natural end too; StopVideo may therefore run twice when the position check
    ''' above has already fired.
    ''' </summary>
    Private Sub VlcControl1_EndReached(ByVal sender As Vlc.DotNet.Forms.VlcControl, ByVal e As Vlc.DotNet.Core.VlcEventArgs(Of System.EventArgs)) Handles VlcControl1.EndReached
        ModVideoHandler.StopVideo()
    End Sub

    ''' <summary>
    ''' Pausing on press keeps playback from moving the thumb while it is dragged; buffering or
    ''' non-seekable media leave playback untouched.
    ''' </summary>
    Private Sub TrackBarVideoTime_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrackBarVideoTime.MouseDown
        If blIsBuffering Then Exit Sub
        If Not Me.VlcControl1.IsSeekable Then Exit Sub
        VlcControl1.Pause()
    End Sub

    ''' <summary>
    ''' Seeks to the released thumb position and resumes; the same guards as MouseDown apply, so on
    ''' non-seekable media the thumb moves but playback does not seek.
    ''' </summary>
    Private Sub TrackBarVideoTime_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrackBarVideoTime.MouseUp
        If blIsBuffering Then Exit Sub
        If Not Me.VlcControl1.IsSeekable Then Exit Sub
        Dim dblTime As Integer = TrackBarVideoTime.Value
        ' Splits whole seconds into hours, minutes and seconds for the TimeSpan; for example 3725
        ' gives 1 hour, (3725 - 3600) \ 60 = 2 minutes and 3725 - 3600 - 120 = 5 seconds.
        Dim hrs As Integer = dblTime \ 3600
        Dim mins As Integer = (dblTime - hrs * 3600) \ 60
        Dim secs As Integer = dblTime - hrs * 3600 - mins * 60
        Dim time As New TimeSpan(hrs, mins, secs)
        VlcControl1.Time = time
        VlcControl1.Refresh()
        VlcControl1.Play()
        ' The label is set from the thumb value rather than the player, so it shows the target
        ' time before the next TimeChanged event arrives.
        ModVideoHandler.UpdateCurrentTimeLabel(TrackBarVideoTime.Value)
    End Sub

    ''' <summary>
    ''' Sends the volume bar's current value to the video module on every scroll step.
    ''' </summary>
    Private Sub TrackBarVideoVolume_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarVideoVolume.Scroll
        ModVideoHandler.SetVolume(TrackBarVideoVolume.Value)
    End Sub

#End Region

#Region "TabDownload"

    ''' <summary>
    ''' Forwards AxHttp1 error events unchanged to the download module, which owns the download
    ''' state.
    ''' </summary>
    Private Sub Http1_Error(ByVal eventSender As Object, ByVal eventArgs As AxEvlaLio._IHttpEvents_ErrorEvent) Handles AxHttp1.Error
        ModDownloadHandler.AxHttp1_Error(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Progress events are routed to the module's amount-downloaded handler with the original
    ''' sender and arguments.
    ''' </summary>
    Private Sub Http1_Progress(ByVal eventSender As Object, ByVal eventArgs As AxEvlaLio._IHttpEvents_ProgressEvent) Handles AxHttp1.Progress
        ModDownloadHandler.AxHttp1_AmountDownloadedChanged(eventSender, eventArgs)
    End Sub

#End Region

#Region "Menu bar functions"

    ''' <summary>
    ''' On .NET Framework, Process.Start with a single string goes through the shell, so a web
    ''' address opens in the default browser; failures are thrown to the caller.
    ''' </summary>
    Public Sub OpenLink(ByVal strLink As String)
        System.Diagnostics.Process.Start(strLink)
    End Sub

    ''' <summary>
    ''' Creates a new settings form on each click, passing 0 to its constructor, and stores it in
    ''' Init.Settings before showing it modally.
    ''' </summary>
    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        Init.Settings = New FormSettings(0)
        Init.Settings.ShowDialog()
    End Sub

    ''' <summary>
    ''' Hands the import to the application module; the airport, enroute and video imports differ
    ''' only in the routine they call.
    ''' </summary>
    Private Sub AirportChartDatabaseImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AirportChartDatabaseImportToolStripMenuItem.Click
        ModApplicationHandler.ImportAirportChartDatabaseNDAC3()
    End Sub

    Private Sub EnrouteChartDatabaseImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnrouteChartDatabaseImportToolStripMenuItem.Click
        ModApplicationHandler.ImportEnrouteChartDatabaseNDAC3()
    End Sub

    Private Sub VideoDatabaseImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VideoDatabaseImportToolStripMenuItem.Click
        ModApplicationHandler.ImportVideoDatabaseNDAC3()
    End Sub

    ''' <summary>
    ''' Export starts only when the installed count for code 4 is above zero; otherwise the user is
    ''' told there is nothing to export.
    ''' </summary>
    Private Sub AirportChartDatabaseExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AirportChartDatabaseExportToolStripMenuItem.Click
        If ModDatabaseHandler.NumAirportsInstalled(4) > 0 Then
            ModApplicationHandler.ExportAirportChartDatabase()
        Else
            DisplayUserDialog("There are no airports to export", vbInformation, "Export Airport Charts", False, Nothing, False)
        End If
    End Sub

    Private Sub EnrouteChartDatabaseExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnrouteChartDatabaseExportToolStripMenuItem.Click
        ' The enroute and video exports use the same count-then-export guard as the airport
        ' export.
        If ModDatabaseHandler.NumEnrouteChartsInstalled > 0 Then
            ModApplicationHandler.ExportEnrouteChartDatabase()
        Else
            DisplayUserDialog("There are no enroute charts to export", vbInformation, "Export Enroute Charts", False, Nothing, False)
        End If
    End Sub

    Private Sub VideoDatabaseExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VideoDatabaseExportToolStripMenuItem.Click
        If ModDatabaseHandler.NumVideosInstalled > 0 Then
            ModApplicationHandler.ExportVideoDatabase()
        Else
            DisplayUserDialog("There are no videos to export", vbInformation, "Export Videos", False, Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Writes the airport index through the application module's KML export routine.
    ''' </summary>
    Private Sub AirportIndexToGoogleEarthToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AirportIndexToGoogleEarthToolStripMenuItem.Click
        ModApplicationHandler.ExportAirportIndexKML()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ModApplicationHandler.CloseApplication()
    End Sub

    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusBarToolStripMenuItem.Click
        ' Each view toggle reads the menu item's Checked state as the current visibility and flips
        ' the panel and the check mark together, so the two stay in step.
        If StatusBarToolStripMenuItem.Checked Then
            StatusBarAirportCharts.Visible = False
            StatusBarToolStripMenuItem.Checked = False
        Else
            StatusBarAirportCharts.Visible = True
            StatusBarToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub AirportChartPanelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AirportChartPanelToolStripMenuItem.Click
        If AirportChartPanelToolStripMenuItem.Checked Then
            PanelAirportChartsLeft.Visible = False
            AirportChartPanelToolStripMenuItem.Checked = False
        Else
            PanelAirportChartsLeft.Visible = True
            AirportChartPanelToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub AirportViewerToolbarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AirportViewerToolbarToolStripMenuItem.Click
        If AirportViewerToolbarToolStripMenuItem.Checked Then
            PanelToolbarAirportCharts.Visible = False
            AirportViewerToolbarToolStripMenuItem.Checked = False
        Else
            PanelToolbarAirportCharts.Visible = True
            AirportViewerToolbarToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub EnrouteChartPanelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnrouteChartPanelToolStripMenuItem.Click
        If EnrouteChartPanelToolStripMenuItem.Checked Then
            PanelEnrouteChartsLeft.Visible = False
            EnrouteChartPanelToolStripMenuItem.Checked = False
        Else
            PanelEnrouteChartsLeft.Visible = True
            EnrouteChartPanelToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub EnrouteChartOverviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnrouteChartOverviewToolStripMenuItem.Click
        ' Besides hiding the overview group box, the thumbnail viewer is disabled while hidden and
        ' enabled again when shown.
        If EnrouteChartOverviewToolStripMenuItem.Checked Then
            GroupBoxEnrouteChartOverview.Visible = False
            ThumbnailViewerEnrouteChart.Enabled = False ' Improves performance
            EnrouteChartOverviewToolStripMenuItem.Checked = False
        Else
            GroupBoxEnrouteChartOverview.Visible = True
            ThumbnailViewerEnrouteChart.Enabled = True
            EnrouteChartOverviewToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub EnrouteViewerToolbarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnrouteViewerToolbarToolStripMenuItem.Click
        If EnrouteViewerToolbarToolStripMenuItem.Checked Then
            PanelToolbarEnrouteCharts.Visible = False
            EnrouteViewerToolbarToolStripMenuItem.Checked = False
        Else
            PanelToolbarEnrouteCharts.Visible = True
            EnrouteViewerToolbarToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub FullscreenModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FullscreenModeToolStripMenuItem.Click
        ModApplicationHandler.ToggleFullscreen()
    End Sub

    ''' <summary>
    ''' Asks the application module to check versions for the key NNC, passing True.
    ''' </summary>
    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        ModApplicationHandler.PromptForOtherDownloadVersions("NNC", True)
    End Sub

    ''' <summary>
    ''' Creates a new About form on each click, stores it in Init.About and shows it modally.
    ''' </summary>
    Private Sub AboutNDACToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutNDACToolStripMenuItem.Click
        Init.About = New FormAbout()
        Init.About.ShowDialog()
    End Sub

#End Region

End Class
