Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Dim Spacing1 As TallComponents.PDF.Spacing = New TallComponents.PDF.Spacing
        Dim Spacing2 As TallComponents.PDF.Spacing = New TallComponents.PDF.Spacing
        Dim BookmarkCollection1 As TallComponents.PDF.Navigation.BookmarkCollection = New TallComponents.PDF.Navigation.BookmarkCollection
        Dim MetadataSchemaCollection1 As TallComponents.PDF.Metadata.MetadataSchemaCollection = New TallComponents.PDF.Metadata.MetadataSchemaCollection
        Dim StandardSignatureHandlerFactory1 As TallComponents.PDF.DigitalSignatures.StandardSignatureHandlerFactory = New TallComponents.PDF.DigitalSignatures.StandardSignatureHandlerFactory
        Dim Spacing3 As TallComponents.PDF.Spacing = New TallComponents.PDF.Spacing
        Dim Spacing4 As TallComponents.PDF.Spacing = New TallComponents.PDF.Spacing
        Dim BookmarkCollection2 As TallComponents.PDF.Navigation.BookmarkCollection = New TallComponents.PDF.Navigation.BookmarkCollection
        Dim MetadataSchemaCollection2 As TallComponents.PDF.Metadata.MetadataSchemaCollection = New TallComponents.PDF.Metadata.MetadataSchemaCollection
        Dim StandardSignatureHandlerFactory2 As TallComponents.PDF.DigitalSignatures.StandardSignatureHandlerFactory = New TallComponents.PDF.DigitalSignatures.StandardSignatureHandlerFactory
        Dim BookmarkCollection3 As TallComponents.PDF.Navigation.BookmarkCollection = New TallComponents.PDF.Navigation.BookmarkCollection
        Dim MetadataSchemaCollection3 As TallComponents.PDF.Metadata.MetadataSchemaCollection = New TallComponents.PDF.Metadata.MetadataSchemaCollection
        Dim StandardSignatureHandlerFactory3 As TallComponents.PDF.DigitalSignatures.StandardSignatureHandlerFactory = New TallComponents.PDF.DigitalSignatures.StandardSignatureHandlerFactory
        Me.ToolBarAirportChart = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonAirportChartBack = New System.Windows.Forms.ToolBarButton
        Me.ContextMenuAirportChartHistoryBack = New System.Windows.Forms.ContextMenu
        Me.ToolBarButtonAirportChartForward = New System.Windows.Forms.ToolBarButton
        Me.ContextMenuAirportChartHistoryForward = New System.Windows.Forms.ContextMenu
        Me.ToolBarButtonAirportChartDivider3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartRotateCW = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartRotateCCW = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartDivider1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartPan = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartZoomIn = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartZoomOut = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartZoomRegion = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartZoomWidth = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartZoomPage = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartDivider2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartPrint = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartDivider4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartLocate = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartDivider5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAirportChartNote = New System.Windows.Forms.ToolBarButton
        Me.ImageListMain = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelAirportChartsLeft = New System.Windows.Forms.Panel
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.PanelChartsCharts = New System.Windows.Forms.Panel
        Me.GroupBoxAirportCharts = New System.Windows.Forms.GroupBox
        Me.PanelAirportChartList = New System.Windows.Forms.Panel
        Me.ListViewAirportCharts = New System.Windows.Forms.ListView
        Me.ListViewAirportChartsChartDescription = New System.Windows.Forms.ColumnHeader
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripDropDownButtonChartSort = New System.Windows.Forms.ToolStripDropDownButton
        Me.SortByPageNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SortByNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButtonChartPrintSelected = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonChartTypeG = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonChartTypeD = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonChartTypeA = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonChartTypeT = New System.Windows.Forms.ToolStripButton
        Me.PanelAirportChartsListFilter = New System.Windows.Forms.Panel
        Me.TextBoxChartFilter = New System.Windows.Forms.TextBox
        Me.PanelChartFilterSpacer = New System.Windows.Forms.Panel
        Me.ButtonChartFilterClear = New System.Windows.Forms.Button
        Me.LabelChartFilter = New System.Windows.Forms.Label
        Me.PanelAirportMissing = New System.Windows.Forms.Panel
        Me.LabelAirportMissingText = New System.Windows.Forms.Label
        Me.ButtonMissingAirportDownload = New System.Windows.Forms.Button
        Me.LabelAirportMissingStatus = New System.Windows.Forms.Label
        Me.PanelDivider2 = New System.Windows.Forms.Panel
        Me.PanelChartsAirports = New System.Windows.Forms.Panel
        Me.TabControlAirportChartsMain = New System.Windows.Forms.TabControl
        Me.TabPageAirportChartsMainAirports = New System.Windows.Forms.TabPage
        Me.TreeViewCountries = New System.Windows.Forms.TreeView
        Me.ToolStripAirportControl = New System.Windows.Forms.ToolStrip
        Me.ToolStripDropDownButtonFilterAirports = New System.Windows.Forms.ToolStripDropDownButton
        Me.AllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OnlyOutdatedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OnlyLocalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButtonCollapseAirports = New System.Windows.Forms.ToolStripButton
        Me.TabPageAirportChartsMainRoutes = New System.Windows.Forms.TabPage
        Me.TreeViewRoutes = New System.Windows.Forms.TreeView
        Me.ToolBarRoutes = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonRouteNew = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonRouteOpen = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonRouteImport = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonRouteSave = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonRouteDivider1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonRouteAddAirport = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonRouteProperties = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonRouteRemove = New System.Windows.Forms.ToolBarButton
        Me.ToolBarAirportChartMain = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonBookmarks = New System.Windows.Forms.ToolBarButton
        Me.ContextMenuToolbarBookmarks = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.ToolBarButtonRoutes = New System.Windows.Forms.ToolBarButton
        Me.ContextMenuToolbarRoutes = New System.Windows.Forms.ContextMenu
        Me.ToolBarButtonFind = New System.Windows.Forms.ToolBarButton
        Me.ContextMenuToolbarFind = New System.Windows.Forms.ContextMenu
        Me.ToolBarButtonGoToAirport = New System.Windows.Forms.ToolBarButton
        Me.ContextMenuListViewAirportCharts = New System.Windows.Forms.ContextMenu
        Me.MenuItemAirportChartOpen = New System.Windows.Forms.MenuItem
        Me.MenuItemAirportChartBookmark = New System.Windows.Forms.MenuItem
        Me.MenuItemAirportChartNote = New System.Windows.Forms.MenuItem
        Me.ContextMenuTreeViewRoutes = New System.Windows.Forms.ContextMenu
        Me.MenuItemRoutesCreate = New System.Windows.Forms.MenuItem
        Me.MenuItemRoutesOrganize = New System.Windows.Forms.MenuItem
        Me.MenuItemRoutesSeparator = New System.Windows.Forms.MenuItem
        Me.MenuItemAirportFind = New System.Windows.Forms.MenuItem
        Me.MenuItemChartFind = New System.Windows.Forms.MenuItem
        Me.MenuItemRouteAirportEdit = New System.Windows.Forms.MenuItem
        Me.MenuItemRouteAirportRemove = New System.Windows.Forms.MenuItem
        Me.MenuItemRouteAirportOpen = New System.Windows.Forms.MenuItem
        Me.PanelMenuBorder = New System.Windows.Forms.Panel
        Me.PanelMenuBorder2 = New System.Windows.Forms.Panel
        Me.StatusBarAirportCharts = New System.Windows.Forms.StatusBar
        Me.StatusBarMainPanelItemCode = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarMainPanelItemInfo1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarMainPanelItemInfo2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarMainPanelItemInfo3 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarMainPanelItemInfo4 = New System.Windows.Forms.StatusBarPanel
        Me.OpenFileDialogPLN = New System.Windows.Forms.OpenFileDialog
        Me.ContextMenuTreeViewAreaPack = New System.Windows.Forms.ContextMenu
        Me.MenuItemAreaPackRemove = New System.Windows.Forms.MenuItem
        Me.MenuExtenderMain = New MenuExtender.MenuExtender(Me.components)
        Me.MenuItemDownloadActionRemovePending = New System.Windows.Forms.MenuItem
        Me.MenuItemDownloadActionRemoveErroneous = New System.Windows.Forms.MenuItem
        Me.MenuItemDownloadActionRemoveCompleted = New System.Windows.Forms.MenuItem
        Me.MenuItemMediaBrowserGoToOnlineHelp = New System.Windows.Forms.MenuItem
        Me.MenuItemMediaBrowserGoToMediaLibrary = New System.Windows.Forms.MenuItem
        Me.MenuItemDownloadActionRemoveSelected = New System.Windows.Forms.MenuItem
        Me.RichTextBoxADI = New System.Windows.Forms.RichTextBox
        Me.TabControlFramework = New System.Windows.Forms.TabControl
        Me.TabPageFrameworkAirportCharts = New System.Windows.Forms.TabPage
        Me.GroupBoxChartViewer = New System.Windows.Forms.GroupBox
        Me.PageViewerAirportChart = New TallComponents.Interaction.WinForms.Controls.StandardPagesViewer
        Me.DocumentAirportChart = New TallComponents.PDF.Document(Me.components)
        Me.PanelToolbarAirportCharts = New System.Windows.Forms.Panel
        Me.PanelToolbarChartsLogo = New System.Windows.Forms.Panel
        Me.PanelToolbarAirportChartsDivider = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.TabPageFrameworkEnrouteCharts = New System.Windows.Forms.TabPage
        Me.GroupBoxEnrouteChartViewer = New System.Windows.Forms.GroupBox
        Me.PageViewerEnrouteChart = New TallComponents.Interaction.WinForms.Controls.StandardPagesViewer
        Me.DocumentEnrouteChart = New TallComponents.PDF.Document(Me.components)
        Me.PanelToolbarEnrouteCharts = New System.Windows.Forms.Panel
        Me.PanelToolbarEnrouteChartsLogo = New System.Windows.Forms.Panel
        Me.PanelToolbarEnrouteChartsDivider = New System.Windows.Forms.Panel
        Me.ToolBarEnrouteChart = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonEnrouteChartBack = New System.Windows.Forms.ToolBarButton
        Me.ContextMenuEnrouteChartHistoryBack = New System.Windows.Forms.ContextMenu
        Me.ToolBarButtonEnrouteChartForward = New System.Windows.Forms.ToolBarButton
        Me.ContextMenuEnrouteChartHistoryForward = New System.Windows.Forms.ContextMenu
        Me.ToolBarButtonEnrouteChartButtonDivider1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartRotateCW = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartRotateCCW = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartDivider2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartPan = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartZoomIn = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartZoomOut = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartZoomRegion = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartZoomWidth = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartZoomPage = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartDivider3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartPrint = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartDivider4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartLocate = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartDivider5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEnrouteChartNote = New System.Windows.Forms.ToolBarButton
        Me.SplitterEnrouteChartsVertical = New System.Windows.Forms.Splitter
        Me.PanelEnrouteChartsLeft = New System.Windows.Forms.Panel
        Me.GroupBoxEnrouteChartList = New System.Windows.Forms.GroupBox
        Me.TreeViewEnrouteCharts = New System.Windows.Forms.TreeView
        Me.Splitter4 = New System.Windows.Forms.Splitter
        Me.GroupBoxEnrouteChartOverview = New System.Windows.Forms.GroupBox
        Me.ThumbnailViewerEnrouteChart = New TallComponents.Interaction.WinForms.Controls.ThumbnailsViewer
        Me.TabPageFrameworkLearningCenter = New System.Windows.Forms.TabPage
        Me.TabControlLearningCenter = New System.Windows.Forms.TabControl
        Me.TabPageLearningCenterVideoTraining = New System.Windows.Forms.TabPage
        Me.VlcControl1 = New Vlc.DotNet.Forms.VlcControl
        Me.PanelVideoControls = New System.Windows.Forms.Panel
        Me.TrackBarVideoTime = New System.Windows.Forms.TrackBar
        Me.LabelBuffering = New System.Windows.Forms.Label
        Me.LabelVideoControlTime = New System.Windows.Forms.Label
        Me.TrackBarVideoVolume = New System.Windows.Forms.TrackBar
        Me.LabelVideoControlVolume = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.ToolBarVideoControl = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonVideoControlPlay = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonVideoControlPause = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonVideoControlStop = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonVideoControlSeparator1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonVideoControlFullscreen = New System.Windows.Forms.ToolBarButton
        Me.SplitterVideo = New System.Windows.Forms.Splitter
        Me.PanelVideoListLeft = New System.Windows.Forms.Panel
        Me.GroupBoxVideoList = New System.Windows.Forms.GroupBox
        Me.TreeViewVideos = New System.Windows.Forms.TreeView
        Me.ToolStripVideoControl = New System.Windows.Forms.ToolStrip
        Me.ToolStripDropDownButtonGroupVideos = New System.Windows.Forms.ToolStripDropDownButton
        Me.CategoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AuthorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReleaseDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PanelVideoListDivider2 = New System.Windows.Forms.Panel
        Me.GroupBoxVideoName = New System.Windows.Forms.GroupBox
        Me.LabelVideoNameValue = New System.Windows.Forms.Label
        Me.GroupBoxVideoAuthor = New System.Windows.Forms.GroupBox
        Me.LabelVideoAuthorValue = New System.Windows.Forms.Label
        Me.GroupBoxVideoDVDName = New System.Windows.Forms.GroupBox
        Me.LabelVideoDVDNameValue = New System.Windows.Forms.Label
        Me.GroupBoxVideoDescription = New System.Windows.Forms.GroupBox
        Me.TextBoxVideoDescriptionValue = New System.Windows.Forms.TextBox
        Me.LinkLabelVideoDVDURL = New System.Windows.Forms.LinkLabel
        Me.TabPageLearningCenterOnlineContents = New System.Windows.Forms.TabPage
        Me.WebBrowserMedia = New System.Windows.Forms.WebBrowser
        Me.PanelMediaBrowserDivider = New System.Windows.Forms.Panel
        Me.ToolBarMediaBrowser = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonMediaBrowserGoTo = New System.Windows.Forms.ToolBarButton
        Me.ContextMenuToolbarMediaBrowserGoTo = New System.Windows.Forms.ContextMenu
        Me.ToolBarButtonMediaBrowserRefresh = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonMediaBrowserSeparator1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonMediaBrowserGoBack = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonMediaBrowserGoForward = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonMediaBrowserSeparator2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonMediaBrowserPrint = New System.Windows.Forms.ToolBarButton
        Me.TabPageFrameworkDownload = New System.Windows.Forms.TabPage
        Me.TabControlDownloadProcess = New System.Windows.Forms.TabControl
        Me.TabPageDownloadProcessQueue = New System.Windows.Forms.TabPage
        Me.TableDownloadQueue = New XPTable.Models.Table
        Me.ColumnModelDownloadProgress = New XPTable.Models.ColumnModel
        Me.TextColumnDownloadProgressItemName = New XPTable.Models.TextColumn
        Me.TextColumnDownloadVersion = New XPTable.Models.TextColumn
        Me.ProgressBarColumnProgress = New XPTable.Models.ProgressBarColumn
        Me.TextColumnDownloadProgressStatus = New XPTable.Models.TextColumn
        Me.TextColumnDownloadProgressComment = New XPTable.Models.TextColumn
        Me.ContextMenuStripDownloadQueue = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemDownloadQueueRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.TableModelDownloadProgress = New XPTable.Models.TableModel
        Me.ToolStripDownloadQueue = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonQueueProcess = New System.Windows.Forms.ToolStripButton
        Me.ToolStripDropDownButtonQueueRemove = New System.Windows.Forms.ToolStripDropDownButton
        Me.ToolStripMenuItemQueueRemoveSelected = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemQueueRemovePending = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemQueueRemoveErroneous = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemQueueRemoveCompleted = New System.Windows.Forms.ToolStripMenuItem
        Me.TabPageDownloadProcessLog = New System.Windows.Forms.TabPage
        Me.TextBoxDownloadLog = New System.Windows.Forms.TextBox
        Me.ToolBarDownloadLog = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonDownloadLogSave = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonDownloadLogClear = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonDownloadLogSeparator1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonDownloadLogPrint = New System.Windows.Forms.ToolBarButton
        Me.SplitterDownload = New System.Windows.Forms.Splitter
        Me.TabControlDownloadItems = New System.Windows.Forms.TabControl
        Me.TabPageDownloadOtherDownloads = New System.Windows.Forms.TabPage
        Me.XpListViewDownloadOther = New XPListview.XPListView
        Me.ColumnHeaderDownloadOtherName = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderDownloadOtherVersion = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderDownloadOtherComments = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderDownloadOtherPurchaseStatus = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderDownloadOtherInstallStatus = New System.Windows.Forms.ColumnHeader
        Me.ContextMenuStripDownloadIndex = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripDownloadIndexDownloadLatest = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripDownloadIndexPreviousDownloads = New System.Windows.Forms.ToolStripMenuItem
        Me.PanelOtherDownloadsBottom = New System.Windows.Forms.Panel
        Me.ToolStripOtherDownloadsSelection = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonOtherDownloadsAddToQueue = New System.Windows.Forms.ToolStripButton
        Me.PanelIndexControl = New System.Windows.Forms.Panel
        Me.LabelSubscriptionDownloadNotification = New System.Windows.Forms.Label
        Me.ButtonIndexControl = New System.Windows.Forms.Button
        Me.ContextMenuToolbarDownloadQueueRemove = New System.Windows.Forms.ContextMenu
        Me.TextColumnAirportDownloadName = New XPTable.Models.TextColumn
        Me.TextColumnAirportDownloadICAO = New XPTable.Models.TextColumn
        Me.TextColumnAirportDownloadIATA = New XPTable.Models.TextColumn
        Me.TextColumnAirportDownloadCountry = New XPTable.Models.TextColumn
        Me.NumberColumnDownloadAirportCharts = New XPTable.Models.NumberColumn
        Me.TextColumnAirportDownloadLastUpdate = New XPTable.Models.TextColumn
        Me.TextColumnAirportDownloadPrice = New XPTable.Models.TextColumn
        Me.TextColumnAirportDownloadStatus = New XPTable.Models.TextColumn
        Me.ProgressBarColumnAirportDownloadProgress = New XPTable.Models.ProgressBarColumn
        Me.TextColumnAirportDownloadDetails = New XPTable.Models.TextColumn
        Me.SaveFileDialogExport = New System.Windows.Forms.SaveFileDialog
        Me.DocumentTempPrintChart = New TallComponents.PDF.Document(Me.components)
        Me.MenuStripMain = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AirportChartDatabaseImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnrouteChartDatabaseImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VideoDatabaseImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AirportChartDatabaseExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnrouteChartDatabaseExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VideoDatabaseExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.AirportIndexToGoogleEarthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RestoreDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.AirportChartsTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AirportChartPanelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AirportViewerToolbarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnrouteChartsTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnrouteChartPanelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnrouteChartOverviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnrouteViewerToolbarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.FullscreenModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OnlineHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChartsUnlimitedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutNDACToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripManageContent = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemContentOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemDownload = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemDeleteContent = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTipContentInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.AxHttp1 = New AxEvlaLio.AxHttp
        Me.PanelGUIOverlay = New System.Windows.Forms.Panel
        Me.LabelGUIOverlaySyncServer = New System.Windows.Forms.Label
        Me.PanelAirportChartsLeft.SuspendLayout()
        Me.PanelChartsCharts.SuspendLayout()
        Me.GroupBoxAirportCharts.SuspendLayout()
        Me.PanelAirportChartList.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelAirportChartsListFilter.SuspendLayout()
        Me.PanelAirportMissing.SuspendLayout()
        Me.PanelChartsAirports.SuspendLayout()
        Me.TabControlAirportChartsMain.SuspendLayout()
        Me.TabPageAirportChartsMainAirports.SuspendLayout()
        Me.ToolStripAirportControl.SuspendLayout()
        Me.TabPageAirportChartsMainRoutes.SuspendLayout()
        Me.PanelMenuBorder2.SuspendLayout()
        CType(Me.StatusBarMainPanelItemCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarMainPanelItemInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarMainPanelItemInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarMainPanelItemInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarMainPanelItemInfo4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlFramework.SuspendLayout()
        Me.TabPageFrameworkAirportCharts.SuspendLayout()
        Me.GroupBoxChartViewer.SuspendLayout()
        Me.PanelToolbarAirportCharts.SuspendLayout()
        Me.TabPageFrameworkEnrouteCharts.SuspendLayout()
        Me.GroupBoxEnrouteChartViewer.SuspendLayout()
        Me.PanelToolbarEnrouteCharts.SuspendLayout()
        Me.PanelEnrouteChartsLeft.SuspendLayout()
        Me.GroupBoxEnrouteChartList.SuspendLayout()
        Me.GroupBoxEnrouteChartOverview.SuspendLayout()
        Me.TabPageFrameworkLearningCenter.SuspendLayout()
        Me.TabControlLearningCenter.SuspendLayout()
        Me.TabPageLearningCenterVideoTraining.SuspendLayout()
        Me.PanelVideoControls.SuspendLayout()
        CType(Me.TrackBarVideoTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarVideoVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.PanelVideoListLeft.SuspendLayout()
        Me.GroupBoxVideoList.SuspendLayout()
        Me.ToolStripVideoControl.SuspendLayout()
        Me.GroupBoxVideoName.SuspendLayout()
        Me.GroupBoxVideoAuthor.SuspendLayout()
        Me.GroupBoxVideoDVDName.SuspendLayout()
        Me.GroupBoxVideoDescription.SuspendLayout()
        Me.TabPageLearningCenterOnlineContents.SuspendLayout()
        Me.TabPageFrameworkDownload.SuspendLayout()
        Me.TabControlDownloadProcess.SuspendLayout()
        Me.TabPageDownloadProcessQueue.SuspendLayout()
        CType(Me.TableDownloadQueue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripDownloadQueue.SuspendLayout()
        Me.ToolStripDownloadQueue.SuspendLayout()
        Me.TabPageDownloadProcessLog.SuspendLayout()
        Me.TabControlDownloadItems.SuspendLayout()
        Me.TabPageDownloadOtherDownloads.SuspendLayout()
        Me.ContextMenuStripDownloadIndex.SuspendLayout()
        Me.PanelOtherDownloadsBottom.SuspendLayout()
        Me.ToolStripOtherDownloadsSelection.SuspendLayout()
        Me.PanelIndexControl.SuspendLayout()
        Me.MenuStripMain.SuspendLayout()
        Me.ContextMenuStripManageContent.SuspendLayout()
        CType(Me.AxHttp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGUIOverlay.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBarAirportChart
        '
        Me.ToolBarAirportChart.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarAirportChart.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonAirportChartBack, Me.ToolBarButtonAirportChartForward, Me.ToolBarButtonAirportChartDivider3, Me.ToolBarButtonAirportChartRotateCW, Me.ToolBarButtonAirportChartRotateCCW, Me.ToolBarButtonAirportChartDivider1, Me.ToolBarButtonAirportChartPan, Me.ToolBarButtonAirportChartZoomIn, Me.ToolBarButtonAirportChartZoomOut, Me.ToolBarButtonAirportChartZoomRegion, Me.ToolBarButtonAirportChartZoomWidth, Me.ToolBarButtonAirportChartZoomPage, Me.ToolBarButtonAirportChartDivider2, Me.ToolBarButtonAirportChartPrint, Me.ToolBarButtonAirportChartDivider4, Me.ToolBarButtonAirportChartLocate, Me.ToolBarButtonAirportChartDivider5, Me.ToolBarButtonAirportChartNote})
        Me.ToolBarAirportChart.Divider = False
        Me.ToolBarAirportChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolBarAirportChart.DropDownArrows = True
        Me.ToolBarAirportChart.ImageList = Me.ImageListMain
        Me.ToolBarAirportChart.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarAirportChart.Name = "ToolBarAirportChart"
        Me.ToolBarAirportChart.ShowToolTips = True
        Me.ToolBarAirportChart.Size = New System.Drawing.Size(743, 26)
        Me.ToolBarAirportChart.TabIndex = 12
        Me.ToolBarAirportChart.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'ToolBarButtonAirportChartBack
        '
        Me.ToolBarButtonAirportChartBack.DropDownMenu = Me.ContextMenuAirportChartHistoryBack
        Me.ToolBarButtonAirportChartBack.ImageIndex = 10
        Me.ToolBarButtonAirportChartBack.Name = "ToolBarButtonAirportChartBack"
        Me.ToolBarButtonAirportChartBack.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButtonAirportChartBack.ToolTipText = "Go back in history"
        '
        'ContextMenuAirportChartHistoryBack
        '
        '
        'ToolBarButtonAirportChartForward
        '
        Me.ToolBarButtonAirportChartForward.DropDownMenu = Me.ContextMenuAirportChartHistoryForward
        Me.ToolBarButtonAirportChartForward.ImageIndex = 11
        Me.ToolBarButtonAirportChartForward.Name = "ToolBarButtonAirportChartForward"
        Me.ToolBarButtonAirportChartForward.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButtonAirportChartForward.ToolTipText = "Go forward in history"
        '
        'ContextMenuAirportChartHistoryForward
        '
        '
        'ToolBarButtonAirportChartDivider3
        '
        Me.ToolBarButtonAirportChartDivider3.Name = "ToolBarButtonAirportChartDivider3"
        Me.ToolBarButtonAirportChartDivider3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonAirportChartRotateCW
        '
        Me.ToolBarButtonAirportChartRotateCW.ImageIndex = 5
        Me.ToolBarButtonAirportChartRotateCW.Name = "ToolBarButtonAirportChartRotateCW"
        Me.ToolBarButtonAirportChartRotateCW.ToolTipText = "Rotate clockwise"
        '
        'ToolBarButtonAirportChartRotateCCW
        '
        Me.ToolBarButtonAirportChartRotateCCW.ImageIndex = 4
        Me.ToolBarButtonAirportChartRotateCCW.Name = "ToolBarButtonAirportChartRotateCCW"
        Me.ToolBarButtonAirportChartRotateCCW.ToolTipText = "Rotate counter-clockwise"
        '
        'ToolBarButtonAirportChartDivider1
        '
        Me.ToolBarButtonAirportChartDivider1.Name = "ToolBarButtonAirportChartDivider1"
        Me.ToolBarButtonAirportChartDivider1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonAirportChartPan
        '
        Me.ToolBarButtonAirportChartPan.ImageIndex = 49
        Me.ToolBarButtonAirportChartPan.Name = "ToolBarButtonAirportChartPan"
        Me.ToolBarButtonAirportChartPan.ToolTipText = "Pan"
        '
        'ToolBarButtonAirportChartZoomIn
        '
        Me.ToolBarButtonAirportChartZoomIn.ImageIndex = 6
        Me.ToolBarButtonAirportChartZoomIn.Name = "ToolBarButtonAirportChartZoomIn"
        Me.ToolBarButtonAirportChartZoomIn.ToolTipText = "Zoom in"
        '
        'ToolBarButtonAirportChartZoomOut
        '
        Me.ToolBarButtonAirportChartZoomOut.ImageIndex = 7
        Me.ToolBarButtonAirportChartZoomOut.Name = "ToolBarButtonAirportChartZoomOut"
        Me.ToolBarButtonAirportChartZoomOut.ToolTipText = "Zoom out"
        '
        'ToolBarButtonAirportChartZoomRegion
        '
        Me.ToolBarButtonAirportChartZoomRegion.ImageIndex = 48
        Me.ToolBarButtonAirportChartZoomRegion.Name = "ToolBarButtonAirportChartZoomRegion"
        Me.ToolBarButtonAirportChartZoomRegion.ToolTipText = "Zoom region"
        '
        'ToolBarButtonAirportChartZoomWidth
        '
        Me.ToolBarButtonAirportChartZoomWidth.ImageIndex = 9
        Me.ToolBarButtonAirportChartZoomWidth.Name = "ToolBarButtonAirportChartZoomWidth"
        Me.ToolBarButtonAirportChartZoomWidth.ToolTipText = "Fit width"
        '
        'ToolBarButtonAirportChartZoomPage
        '
        Me.ToolBarButtonAirportChartZoomPage.ImageIndex = 8
        Me.ToolBarButtonAirportChartZoomPage.Name = "ToolBarButtonAirportChartZoomPage"
        Me.ToolBarButtonAirportChartZoomPage.ToolTipText = "Fit page"
        '
        'ToolBarButtonAirportChartDivider2
        '
        Me.ToolBarButtonAirportChartDivider2.Name = "ToolBarButtonAirportChartDivider2"
        Me.ToolBarButtonAirportChartDivider2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonAirportChartPrint
        '
        Me.ToolBarButtonAirportChartPrint.ImageIndex = 3
        Me.ToolBarButtonAirportChartPrint.Name = "ToolBarButtonAirportChartPrint"
        Me.ToolBarButtonAirportChartPrint.ToolTipText = "Print currently loaded chart"
        '
        'ToolBarButtonAirportChartDivider4
        '
        Me.ToolBarButtonAirportChartDivider4.Name = "ToolBarButtonAirportChartDivider4"
        Me.ToolBarButtonAirportChartDivider4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonAirportChartLocate
        '
        Me.ToolBarButtonAirportChartLocate.ImageIndex = 30
        Me.ToolBarButtonAirportChartLocate.Name = "ToolBarButtonAirportChartLocate"
        Me.ToolBarButtonAirportChartLocate.ToolTipText = "Locate currently loaded chart"
        '
        'ToolBarButtonAirportChartDivider5
        '
        Me.ToolBarButtonAirportChartDivider5.Name = "ToolBarButtonAirportChartDivider5"
        Me.ToolBarButtonAirportChartDivider5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonAirportChartNote
        '
        Me.ToolBarButtonAirportChartNote.ImageIndex = 13
        Me.ToolBarButtonAirportChartNote.Name = "ToolBarButtonAirportChartNote"
        Me.ToolBarButtonAirportChartNote.ToolTipText = "Add/edit note to currently loaded chart"
        '
        'ImageListMain
        '
        Me.ImageListMain.ImageStream = CType(resources.GetObject("ImageListMain.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListMain.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListMain.Images.SetKeyName(0, "World.png")
        Me.ImageListMain.Images.SetKeyName(1, "")
        Me.ImageListMain.Images.SetKeyName(2, "")
        Me.ImageListMain.Images.SetKeyName(3, "")
        Me.ImageListMain.Images.SetKeyName(4, "")
        Me.ImageListMain.Images.SetKeyName(5, "")
        Me.ImageListMain.Images.SetKeyName(6, "")
        Me.ImageListMain.Images.SetKeyName(7, "")
        Me.ImageListMain.Images.SetKeyName(8, "")
        Me.ImageListMain.Images.SetKeyName(9, "")
        Me.ImageListMain.Images.SetKeyName(10, "")
        Me.ImageListMain.Images.SetKeyName(11, "")
        Me.ImageListMain.Images.SetKeyName(12, "")
        Me.ImageListMain.Images.SetKeyName(13, "")
        Me.ImageListMain.Images.SetKeyName(14, "")
        Me.ImageListMain.Images.SetKeyName(15, "")
        Me.ImageListMain.Images.SetKeyName(16, "")
        Me.ImageListMain.Images.SetKeyName(17, "")
        Me.ImageListMain.Images.SetKeyName(18, "")
        Me.ImageListMain.Images.SetKeyName(19, "")
        Me.ImageListMain.Images.SetKeyName(20, "")
        Me.ImageListMain.Images.SetKeyName(21, "")
        Me.ImageListMain.Images.SetKeyName(22, "")
        Me.ImageListMain.Images.SetKeyName(23, "")
        Me.ImageListMain.Images.SetKeyName(24, "")
        Me.ImageListMain.Images.SetKeyName(25, "")
        Me.ImageListMain.Images.SetKeyName(26, "")
        Me.ImageListMain.Images.SetKeyName(27, "")
        Me.ImageListMain.Images.SetKeyName(28, "")
        Me.ImageListMain.Images.SetKeyName(29, "")
        Me.ImageListMain.Images.SetKeyName(30, "")
        Me.ImageListMain.Images.SetKeyName(31, "")
        Me.ImageListMain.Images.SetKeyName(32, "")
        Me.ImageListMain.Images.SetKeyName(33, "")
        Me.ImageListMain.Images.SetKeyName(34, "")
        Me.ImageListMain.Images.SetKeyName(35, "")
        Me.ImageListMain.Images.SetKeyName(36, "")
        Me.ImageListMain.Images.SetKeyName(37, "")
        Me.ImageListMain.Images.SetKeyName(38, "")
        Me.ImageListMain.Images.SetKeyName(39, "Download-BW.png")
        Me.ImageListMain.Images.SetKeyName(40, "")
        Me.ImageListMain.Images.SetKeyName(41, "")
        Me.ImageListMain.Images.SetKeyName(42, "")
        Me.ImageListMain.Images.SetKeyName(43, "")
        Me.ImageListMain.Images.SetKeyName(44, "")
        Me.ImageListMain.Images.SetKeyName(45, "")
        Me.ImageListMain.Images.SetKeyName(46, "")
        Me.ImageListMain.Images.SetKeyName(47, "")
        Me.ImageListMain.Images.SetKeyName(48, "")
        Me.ImageListMain.Images.SetKeyName(49, "")
        Me.ImageListMain.Images.SetKeyName(50, "")
        Me.ImageListMain.Images.SetKeyName(51, "")
        Me.ImageListMain.Images.SetKeyName(52, "")
        Me.ImageListMain.Images.SetKeyName(53, "")
        Me.ImageListMain.Images.SetKeyName(54, "")
        Me.ImageListMain.Images.SetKeyName(55, "Download.png")
        Me.ImageListMain.Images.SetKeyName(56, "OK.png")
        Me.ImageListMain.Images.SetKeyName(57, "Warn.png")
        Me.ImageListMain.Images.SetKeyName(58, "cloud16.png")
        Me.ImageListMain.Images.SetKeyName(59, "ChartG.png")
        Me.ImageListMain.Images.SetKeyName(60, "ChartD.png")
        Me.ImageListMain.Images.SetKeyName(61, "ChartA.png")
        Me.ImageListMain.Images.SetKeyName(62, "ChartT.png")
        Me.ImageListMain.Images.SetKeyName(63, "Missing.png")
        Me.ImageListMain.Images.SetKeyName(64, "admin_16.png")
        '
        'PanelAirportChartsLeft
        '
        Me.PanelAirportChartsLeft.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PanelAirportChartsLeft.Controls.Add(Me.Splitter2)
        Me.PanelAirportChartsLeft.Controls.Add(Me.PanelChartsCharts)
        Me.PanelAirportChartsLeft.Controls.Add(Me.PanelChartsAirports)
        Me.PanelAirportChartsLeft.Controls.Add(Me.ToolBarAirportChartMain)
        Me.PanelAirportChartsLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelAirportChartsLeft.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.PanelAirportChartsLeft.Location = New System.Drawing.Point(4, 4)
        Me.PanelAirportChartsLeft.Name = "PanelAirportChartsLeft"
        Me.PanelAirportChartsLeft.Size = New System.Drawing.Size(234, 617)
        Me.PanelAirportChartsLeft.TabIndex = 10
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(0, 367)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(234, 8)
        Me.Splitter2.TabIndex = 19
        Me.Splitter2.TabStop = False
        '
        'PanelChartsCharts
        '
        Me.PanelChartsCharts.Controls.Add(Me.GroupBoxAirportCharts)
        Me.PanelChartsCharts.Controls.Add(Me.PanelDivider2)
        Me.PanelChartsCharts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelChartsCharts.Location = New System.Drawing.Point(0, 367)
        Me.PanelChartsCharts.Name = "PanelChartsCharts"
        Me.PanelChartsCharts.Size = New System.Drawing.Size(234, 250)
        Me.PanelChartsCharts.TabIndex = 17
        '
        'GroupBoxAirportCharts
        '
        Me.GroupBoxAirportCharts.Controls.Add(Me.PanelAirportChartList)
        Me.GroupBoxAirportCharts.Controls.Add(Me.PanelAirportMissing)
        Me.GroupBoxAirportCharts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxAirportCharts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxAirportCharts.Location = New System.Drawing.Point(0, 8)
        Me.GroupBoxAirportCharts.Name = "GroupBoxAirportCharts"
        Me.GroupBoxAirportCharts.Size = New System.Drawing.Size(234, 242)
        Me.GroupBoxAirportCharts.TabIndex = 17
        Me.GroupBoxAirportCharts.TabStop = False
        Me.GroupBoxAirportCharts.Text = "Charts"
        '
        'PanelAirportChartList
        '
        Me.PanelAirportChartList.Controls.Add(Me.ListViewAirportCharts)
        Me.PanelAirportChartList.Controls.Add(Me.ToolStrip1)
        Me.PanelAirportChartList.Controls.Add(Me.PanelAirportChartsListFilter)
        Me.PanelAirportChartList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelAirportChartList.Location = New System.Drawing.Point(3, 16)
        Me.PanelAirportChartList.Name = "PanelAirportChartList"
        Me.PanelAirportChartList.Size = New System.Drawing.Size(228, 223)
        Me.PanelAirportChartList.TabIndex = 15
        '
        'ListViewAirportCharts
        '
        Me.ListViewAirportCharts.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.ListViewAirportCharts.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ListViewAirportCharts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListViewAirportCharts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ListViewAirportChartsChartDescription})
        Me.ListViewAirportCharts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewAirportCharts.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewAirportCharts.FullRowSelect = True
        Me.ListViewAirportCharts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewAirportCharts.HideSelection = False
        Me.ListViewAirportCharts.Location = New System.Drawing.Point(0, 30)
        Me.ListViewAirportCharts.Name = "ListViewAirportCharts"
        Me.ListViewAirportCharts.ShowGroups = False
        Me.ListViewAirportCharts.Size = New System.Drawing.Size(228, 168)
        Me.ListViewAirportCharts.SmallImageList = Me.ImageListMain
        Me.ListViewAirportCharts.TabIndex = 12
        Me.ListViewAirportCharts.UseCompatibleStateImageBehavior = False
        Me.ListViewAirportCharts.View = System.Windows.Forms.View.Details
        '
        'ListViewAirportChartsChartDescription
        '
        Me.ListViewAirportChartsChartDescription.Text = "Chart Description"
        Me.ListViewAirportChartsChartDescription.Width = 300
        '
        'ContextMenuListViewAirportCharts
        '
        Me.ContextMenuListViewAirportCharts.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemAirportChartOpen, Me.MenuItemAirportChartBookmark, Me.MenuItemAirportChartNote})
        '
        'MenuItemAirportChartOpen
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemAirportChartOpen, -1)
        Me.MenuItemAirportChartOpen.Index = 0
        Me.MenuExtenderMain.SetTag(Me.MenuItemAirportChartOpen, Nothing)
        Me.MenuItemAirportChartOpen.Text = "Open"
        '
        'MenuItemAirportChartBookmark
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemAirportChartBookmark, -1)
        Me.MenuItemAirportChartBookmark.Index = 1
        Me.MenuExtenderMain.SetTag(Me.MenuItemAirportChartBookmark, Nothing)
        Me.MenuItemAirportChartBookmark.Text = "Add Bookmark..."
        '
        'MenuItemAirportChartNote
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemAirportChartNote, -1)
        Me.MenuItemAirportChartNote.Index = 2
        Me.MenuExtenderMain.SetTag(Me.MenuItemAirportChartNote, Nothing)
        Me.MenuItemAirportChartNote.Text = "Add Note..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButtonChartSort, Me.ToolStripButtonChartPrintSelected, Me.ToolStripSeparator1, Me.ToolStripButtonChartTypeG, Me.ToolStripButtonChartTypeD, Me.ToolStripButtonChartTypeA, Me.ToolStripButtonChartTypeT})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 198)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(228, 25)
        Me.ToolStrip1.TabIndex = 17
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripDropDownButtonChartSort
        '
        Me.ToolStripDropDownButtonChartSort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SortByPageNumberToolStripMenuItem, Me.SortByNameToolStripMenuItem})
        Me.ToolStripDropDownButtonChartSort.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ToolStripDropDownButtonChartSort.Image = CType(resources.GetObject("ToolStripDropDownButtonChartSort.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButtonChartSort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonChartSort.Name = "ToolStripDropDownButtonChartSort"
        Me.ToolStripDropDownButtonChartSort.Size = New System.Drawing.Size(57, 22)
        Me.ToolStripDropDownButtonChartSort.Text = "Sort"
        '
        'SortByPageNumberToolStripMenuItem
        '
        Me.SortByPageNumberToolStripMenuItem.Checked = True
        Me.SortByPageNumberToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SortByPageNumberToolStripMenuItem.Name = "SortByPageNumberToolStripMenuItem"
        Me.SortByPageNumberToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.SortByPageNumberToolStripMenuItem.Text = "Sort by number"
        '
        'SortByNameToolStripMenuItem
        '
        Me.SortByNameToolStripMenuItem.Name = "SortByNameToolStripMenuItem"
        Me.SortByNameToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.SortByNameToolStripMenuItem.Text = "Sort by name"
        '
        'ToolStripButtonChartPrintSelected
        '
        Me.ToolStripButtonChartPrintSelected.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ToolStripButtonChartPrintSelected.Image = CType(resources.GetObject("ToolStripButtonChartPrintSelected.Image"), System.Drawing.Image)
        Me.ToolStripButtonChartPrintSelected.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonChartPrintSelected.Name = "ToolStripButtonChartPrintSelected"
        Me.ToolStripButtonChartPrintSelected.Size = New System.Drawing.Size(52, 22)
        Me.ToolStripButtonChartPrintSelected.Text = "Print"
        Me.ToolStripButtonChartPrintSelected.ToolTipText = "Print Selected Charts"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonChartTypeG
        '
        Me.ToolStripButtonChartTypeG.Checked = True
        Me.ToolStripButtonChartTypeG.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButtonChartTypeG.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonChartTypeG.Image = CType(resources.GetObject("ToolStripButtonChartTypeG.Image"), System.Drawing.Image)
        Me.ToolStripButtonChartTypeG.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonChartTypeG.Name = "ToolStripButtonChartTypeG"
        Me.ToolStripButtonChartTypeG.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonChartTypeG.Text = "Toggle General Charts"
        '
        'ToolStripButtonChartTypeD
        '
        Me.ToolStripButtonChartTypeD.Checked = True
        Me.ToolStripButtonChartTypeD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButtonChartTypeD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonChartTypeD.Image = CType(resources.GetObject("ToolStripButtonChartTypeD.Image"), System.Drawing.Image)
        Me.ToolStripButtonChartTypeD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonChartTypeD.Name = "ToolStripButtonChartTypeD"
        Me.ToolStripButtonChartTypeD.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonChartTypeD.Text = "Toggle SID Charts"
        '
        'ToolStripButtonChartTypeA
        '
        Me.ToolStripButtonChartTypeA.Checked = True
        Me.ToolStripButtonChartTypeA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButtonChartTypeA.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonChartTypeA.Image = CType(resources.GetObject("ToolStripButtonChartTypeA.Image"), System.Drawing.Image)
        Me.ToolStripButtonChartTypeA.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonChartTypeA.Name = "ToolStripButtonChartTypeA"
        Me.ToolStripButtonChartTypeA.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonChartTypeA.Text = "Toggle STAR Charts"
        '
        'ToolStripButtonChartTypeT
        '
        Me.ToolStripButtonChartTypeT.Checked = True
        Me.ToolStripButtonChartTypeT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButtonChartTypeT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonChartTypeT.Image = CType(resources.GetObject("ToolStripButtonChartTypeT.Image"), System.Drawing.Image)
        Me.ToolStripButtonChartTypeT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonChartTypeT.Name = "ToolStripButtonChartTypeT"
        Me.ToolStripButtonChartTypeT.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonChartTypeT.Text = "Toggle Terminal Charts"
        '
        'PanelAirportChartsListFilter
        '
        Me.PanelAirportChartsListFilter.Controls.Add(Me.TextBoxChartFilter)
        Me.PanelAirportChartsListFilter.Controls.Add(Me.PanelChartFilterSpacer)
        Me.PanelAirportChartsListFilter.Controls.Add(Me.ButtonChartFilterClear)
        Me.PanelAirportChartsListFilter.Controls.Add(Me.LabelChartFilter)
        Me.PanelAirportChartsListFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelAirportChartsListFilter.Location = New System.Drawing.Point(0, 0)
        Me.PanelAirportChartsListFilter.Name = "PanelAirportChartsListFilter"
        Me.PanelAirportChartsListFilter.Padding = New System.Windows.Forms.Padding(5)
        Me.PanelAirportChartsListFilter.Size = New System.Drawing.Size(228, 30)
        Me.PanelAirportChartsListFilter.TabIndex = 14
        '
        'TextBoxChartFilter
        '
        Me.TextBoxChartFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxChartFilter.Location = New System.Drawing.Point(40, 5)
        Me.TextBoxChartFilter.Name = "TextBoxChartFilter"
        Me.TextBoxChartFilter.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxChartFilter.TabIndex = 13
        '
        'PanelChartFilterSpacer
        '
        Me.PanelChartFilterSpacer.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelChartFilterSpacer.Location = New System.Drawing.Point(175, 5)
        Me.PanelChartFilterSpacer.Name = "PanelChartFilterSpacer"
        Me.PanelChartFilterSpacer.Size = New System.Drawing.Size(8, 20)
        Me.PanelChartFilterSpacer.TabIndex = 18
        '
        'ButtonChartFilterClear
        '
        Me.ButtonChartFilterClear.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonChartFilterClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonChartFilterClear.Location = New System.Drawing.Point(183, 5)
        Me.ButtonChartFilterClear.Name = "ButtonChartFilterClear"
        Me.ButtonChartFilterClear.Size = New System.Drawing.Size(40, 20)
        Me.ButtonChartFilterClear.TabIndex = 15
        Me.ButtonChartFilterClear.Text = "Clear"
        '
        'LabelChartFilter
        '
        Me.LabelChartFilter.BackColor = System.Drawing.SystemColors.Window
        Me.LabelChartFilter.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelChartFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelChartFilter.Location = New System.Drawing.Point(5, 5)
        Me.LabelChartFilter.Name = "LabelChartFilter"
        Me.LabelChartFilter.Size = New System.Drawing.Size(35, 20)
        Me.LabelChartFilter.TabIndex = 14
        Me.LabelChartFilter.Text = "Filter"
        Me.LabelChartFilter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelAirportMissing
        '
        Me.PanelAirportMissing.Controls.Add(Me.LabelAirportMissingText)
        Me.PanelAirportMissing.Controls.Add(Me.ButtonMissingAirportDownload)
        Me.PanelAirportMissing.Controls.Add(Me.LabelAirportMissingStatus)
        Me.PanelAirportMissing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelAirportMissing.Location = New System.Drawing.Point(3, 16)
        Me.PanelAirportMissing.Name = "PanelAirportMissing"
        Me.PanelAirportMissing.Padding = New System.Windows.Forms.Padding(8)
        Me.PanelAirportMissing.Size = New System.Drawing.Size(228, 223)
        Me.PanelAirportMissing.TabIndex = 16
        '
        'LabelAirportMissingText
        '
        Me.LabelAirportMissingText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelAirportMissingText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelAirportMissingText.Location = New System.Drawing.Point(8, 24)
        Me.LabelAirportMissingText.Name = "LabelAirportMissingText"
        Me.LabelAirportMissingText.Size = New System.Drawing.Size(212, 168)
        Me.LabelAirportMissingText.TabIndex = 0
        '
        'ButtonMissingAirportDownload
        '
        Me.ButtonMissingAirportDownload.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonMissingAirportDownload.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonMissingAirportDownload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonMissingAirportDownload.Location = New System.Drawing.Point(8, 192)
        Me.ButtonMissingAirportDownload.Name = "ButtonMissingAirportDownload"
        Me.ButtonMissingAirportDownload.Size = New System.Drawing.Size(212, 23)
        Me.ButtonMissingAirportDownload.TabIndex = 2
        Me.ButtonMissingAirportDownload.Text = "Download"
        '
        'LabelAirportMissingStatus
        '
        Me.LabelAirportMissingStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelAirportMissingStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAirportMissingStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelAirportMissingStatus.Location = New System.Drawing.Point(8, 8)
        Me.LabelAirportMissingStatus.Name = "LabelAirportMissingStatus"
        Me.LabelAirportMissingStatus.Size = New System.Drawing.Size(212, 16)
        Me.LabelAirportMissingStatus.TabIndex = 1
        '
        'PanelDivider2
        '
        Me.PanelDivider2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDivider2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.PanelDivider2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.PanelDivider2.Location = New System.Drawing.Point(0, 0)
        Me.PanelDivider2.Name = "PanelDivider2"
        Me.PanelDivider2.Size = New System.Drawing.Size(234, 8)
        Me.PanelDivider2.TabIndex = 16
        '
        'PanelChartsAirports
        '
        Me.PanelChartsAirports.Controls.Add(Me.TabControlAirportChartsMain)
        Me.PanelChartsAirports.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelChartsAirports.Location = New System.Drawing.Point(0, 64)
        Me.PanelChartsAirports.Name = "PanelChartsAirports"
        Me.PanelChartsAirports.Size = New System.Drawing.Size(234, 303)
        Me.PanelChartsAirports.TabIndex = 18
        '
        'TabControlAirportChartsMain
        '
        Me.TabControlAirportChartsMain.Controls.Add(Me.TabPageAirportChartsMainAirports)
        Me.TabControlAirportChartsMain.Controls.Add(Me.TabPageAirportChartsMainRoutes)
        Me.TabControlAirportChartsMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlAirportChartsMain.ImageList = Me.ImageListMain
        Me.TabControlAirportChartsMain.Location = New System.Drawing.Point(0, 0)
        Me.TabControlAirportChartsMain.Multiline = True
        Me.TabControlAirportChartsMain.Name = "TabControlAirportChartsMain"
        Me.TabControlAirportChartsMain.SelectedIndex = 0
        Me.TabControlAirportChartsMain.Size = New System.Drawing.Size(234, 303)
        Me.TabControlAirportChartsMain.TabIndex = 14
        '
        'TabPageAirportChartsMainAirports
        '
        Me.TabPageAirportChartsMainAirports.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageAirportChartsMainAirports.Controls.Add(Me.TreeViewCountries)
        Me.TabPageAirportChartsMainAirports.Controls.Add(Me.ToolStripAirportControl)
        Me.TabPageAirportChartsMainAirports.ImageIndex = 24
        Me.TabPageAirportChartsMainAirports.Location = New System.Drawing.Point(4, 23)
        Me.TabPageAirportChartsMainAirports.Name = "TabPageAirportChartsMainAirports"
        Me.TabPageAirportChartsMainAirports.Size = New System.Drawing.Size(226, 276)
        Me.TabPageAirportChartsMainAirports.TabIndex = 0
        Me.TabPageAirportChartsMainAirports.Text = "Airports"
        Me.TabPageAirportChartsMainAirports.ToolTipText = "Airports"
        '
        'TreeViewCountries
        '
        Me.TreeViewCountries.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeViewCountries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewCountries.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeViewCountries.HideSelection = False
        Me.TreeViewCountries.ImageIndex = 0
        Me.TreeViewCountries.ImageList = Me.ImageListMain
        Me.TreeViewCountries.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewCountries.Name = "TreeViewCountries"
        Me.TreeViewCountries.SelectedImageIndex = 0
        Me.TreeViewCountries.ShowLines = False
        Me.TreeViewCountries.ShowPlusMinus = False
        Me.TreeViewCountries.Size = New System.Drawing.Size(226, 251)
        Me.TreeViewCountries.TabIndex = 15
        '
        'ToolStripAirportControl
        '
        Me.ToolStripAirportControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStripAirportControl.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripAirportControl.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButtonFilterAirports, Me.ToolStripButtonCollapseAirports})
        Me.ToolStripAirportControl.Location = New System.Drawing.Point(0, 251)
        Me.ToolStripAirportControl.Name = "ToolStripAirportControl"
        Me.ToolStripAirportControl.Size = New System.Drawing.Size(226, 25)
        Me.ToolStripAirportControl.TabIndex = 16
        Me.ToolStripAirportControl.Text = "ToolStrip1"
        '
        'ToolStripDropDownButtonFilterAirports
        '
        Me.ToolStripDropDownButtonFilterAirports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllToolStripMenuItem, Me.OnlyOutdatedToolStripMenuItem, Me.OnlyLocalToolStripMenuItem})
        Me.ToolStripDropDownButtonFilterAirports.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ToolStripDropDownButtonFilterAirports.Image = My.Resources.Resources.Filter
        Me.ToolStripDropDownButtonFilterAirports.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonFilterAirports.Name = "ToolStripDropDownButtonFilterAirports"
        Me.ToolStripDropDownButtonFilterAirports.Size = New System.Drawing.Size(62, 22)
        Me.ToolStripDropDownButtonFilterAirports.Text = "Filter"
        '
        'AllToolStripMenuItem
        '
        Me.AllToolStripMenuItem.Checked = True
        Me.AllToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AllToolStripMenuItem.Name = "AllToolStripMenuItem"
        Me.AllToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AllToolStripMenuItem.Text = "Show All"
        '
        'OnlyOutdatedToolStripMenuItem
        '
        Me.OnlyOutdatedToolStripMenuItem.Name = "OnlyOutdatedToolStripMenuItem"
        Me.OnlyOutdatedToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OnlyOutdatedToolStripMenuItem.Text = "Only Outdated"
        '
        'OnlyLocalToolStripMenuItem
        '
        Me.OnlyLocalToolStripMenuItem.Name = "OnlyLocalToolStripMenuItem"
        Me.OnlyLocalToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OnlyLocalToolStripMenuItem.Text = "Only Local"
        '
        'ToolStripButtonCollapseAirports
        '
        Me.ToolStripButtonCollapseAirports.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ToolStripButtonCollapseAirports.Image = CType(resources.GetObject("ToolStripButtonCollapseAirports.Image"), System.Drawing.Image)
        Me.ToolStripButtonCollapseAirports.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCollapseAirports.Name = "ToolStripButtonCollapseAirports"
        Me.ToolStripButtonCollapseAirports.Size = New System.Drawing.Size(89, 22)
        Me.ToolStripButtonCollapseAirports.Text = "Collapse All"
        '
        'TabPageAirportChartsMainRoutes
        '
        Me.TabPageAirportChartsMainRoutes.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageAirportChartsMainRoutes.Controls.Add(Me.TreeViewRoutes)
        Me.TabPageAirportChartsMainRoutes.Controls.Add(Me.ToolBarRoutes)
        Me.TabPageAirportChartsMainRoutes.ImageIndex = 25
        Me.TabPageAirportChartsMainRoutes.Location = New System.Drawing.Point(4, 23)
        Me.TabPageAirportChartsMainRoutes.Name = "TabPageAirportChartsMainRoutes"
        Me.TabPageAirportChartsMainRoutes.Size = New System.Drawing.Size(226, 276)
        Me.TabPageAirportChartsMainRoutes.TabIndex = 2
        Me.TabPageAirportChartsMainRoutes.Text = "Routes"
        Me.TabPageAirportChartsMainRoutes.ToolTipText = "Routes"
        '
        'TreeViewRoutes
        '
        Me.TreeViewRoutes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewRoutes.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeViewRoutes.HideSelection = False
        Me.TreeViewRoutes.ImageIndex = 15
        Me.TreeViewRoutes.ImageList = Me.ImageListMain
        Me.TreeViewRoutes.Location = New System.Drawing.Point(0, 26)
        Me.TreeViewRoutes.Name = "TreeViewRoutes"
        Me.TreeViewRoutes.SelectedImageIndex = 16
        Me.TreeViewRoutes.ShowLines = False
        Me.TreeViewRoutes.ShowPlusMinus = False
        Me.TreeViewRoutes.ShowRootLines = False
        Me.TreeViewRoutes.Size = New System.Drawing.Size(226, 250)
        Me.TreeViewRoutes.TabIndex = 7
        '
        'ToolBarRoutes
        '
        Me.ToolBarRoutes.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarRoutes.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonRouteNew, Me.ToolBarButtonRouteOpen, Me.ToolBarButtonRouteImport, Me.ToolBarButtonRouteSave, Me.ToolBarButtonRouteDivider1, Me.ToolBarButtonRouteAddAirport, Me.ToolBarButtonRouteProperties, Me.ToolBarButtonRouteRemove})
        Me.ToolBarRoutes.Divider = False
        Me.ToolBarRoutes.DropDownArrows = True
        Me.ToolBarRoutes.ImageList = Me.ImageListMain
        Me.ToolBarRoutes.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarRoutes.Name = "ToolBarRoutes"
        Me.ToolBarRoutes.ShowToolTips = True
        Me.ToolBarRoutes.Size = New System.Drawing.Size(226, 26)
        Me.ToolBarRoutes.TabIndex = 6
        '
        'ToolBarButtonRouteNew
        '
        Me.ToolBarButtonRouteNew.ImageIndex = 17
        Me.ToolBarButtonRouteNew.Name = "ToolBarButtonRouteNew"
        Me.ToolBarButtonRouteNew.ToolTipText = "New route"
        '
        'ToolBarButtonRouteOpen
        '
        Me.ToolBarButtonRouteOpen.ImageIndex = 18
        Me.ToolBarButtonRouteOpen.Name = "ToolBarButtonRouteOpen"
        Me.ToolBarButtonRouteOpen.ToolTipText = "Open route"
        '
        'ToolBarButtonRouteImport
        '
        Me.ToolBarButtonRouteImport.ImageIndex = 26
        Me.ToolBarButtonRouteImport.Name = "ToolBarButtonRouteImport"
        Me.ToolBarButtonRouteImport.ToolTipText = "Import route"
        '
        'ToolBarButtonRouteSave
        '
        Me.ToolBarButtonRouteSave.Enabled = False
        Me.ToolBarButtonRouteSave.ImageIndex = 19
        Me.ToolBarButtonRouteSave.Name = "ToolBarButtonRouteSave"
        Me.ToolBarButtonRouteSave.ToolTipText = "Save route"
        '
        'ToolBarButtonRouteDivider1
        '
        Me.ToolBarButtonRouteDivider1.Name = "ToolBarButtonRouteDivider1"
        Me.ToolBarButtonRouteDivider1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonRouteAddAirport
        '
        Me.ToolBarButtonRouteAddAirport.Enabled = False
        Me.ToolBarButtonRouteAddAirport.ImageIndex = 28
        Me.ToolBarButtonRouteAddAirport.Name = "ToolBarButtonRouteAddAirport"
        Me.ToolBarButtonRouteAddAirport.ToolTipText = "Add airport"
        '
        'ToolBarButtonRouteProperties
        '
        Me.ToolBarButtonRouteProperties.Enabled = False
        Me.ToolBarButtonRouteProperties.ImageIndex = 21
        Me.ToolBarButtonRouteProperties.Name = "ToolBarButtonRouteProperties"
        Me.ToolBarButtonRouteProperties.ToolTipText = "Properties"
        '
        'ToolBarButtonRouteRemove
        '
        Me.ToolBarButtonRouteRemove.Enabled = False
        Me.ToolBarButtonRouteRemove.ImageIndex = 20
        Me.ToolBarButtonRouteRemove.Name = "ToolBarButtonRouteRemove"
        Me.ToolBarButtonRouteRemove.ToolTipText = "Remove"
        '
        'ToolBarAirportChartMain
        '
        Me.ToolBarAirportChartMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarAirportChartMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonBookmarks, Me.ToolBarButtonRoutes, Me.ToolBarButtonFind, Me.ToolBarButtonGoToAirport})
        Me.ToolBarAirportChartMain.Divider = False
        Me.ToolBarAirportChartMain.DropDownArrows = True
        Me.ToolBarAirportChartMain.ImageList = Me.ImageListMain
        Me.ToolBarAirportChartMain.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarAirportChartMain.Name = "ToolBarAirportChartMain"
        Me.ToolBarAirportChartMain.ShowToolTips = True
        Me.ToolBarAirportChartMain.Size = New System.Drawing.Size(234, 64)
        Me.ToolBarAirportChartMain.TabIndex = 20
        Me.ToolBarAirportChartMain.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'ToolBarButtonBookmarks
        '
        Me.ToolBarButtonBookmarks.DropDownMenu = Me.ContextMenuToolbarBookmarks
        Me.ToolBarButtonBookmarks.ImageIndex = 32
        Me.ToolBarButtonBookmarks.Name = "ToolBarButtonBookmarks"
        Me.ToolBarButtonBookmarks.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButtonBookmarks.Text = "Bookmarks"
        '
        'ContextMenuToolbarBookmarks
        '
        Me.ContextMenuToolbarBookmarks.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem4, Me.MenuItem5, Me.MenuItem6})
        '
        'MenuItem1
        '
        Me.MenuItem1.Enabled = False
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItem1, -1)
        Me.MenuItem1.Index = 0
        Me.MenuExtenderMain.SetTag(Me.MenuItem1, Nothing)
        Me.MenuItem1.Text = "Add Bookmarks"
        '
        'MenuItem4
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItem4, -1)
        Me.MenuItem4.Index = 1
        Me.MenuExtenderMain.SetTag(Me.MenuItem4, Nothing)
        Me.MenuItem4.Text = "Organize Bookmarks"
        '
        'MenuItem5
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItem5, -1)
        Me.MenuItem5.Index = 2
        Me.MenuExtenderMain.SetTag(Me.MenuItem5, Nothing)
        Me.MenuItem5.Text = "-"
        '
        'MenuItem6
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItem6, -1)
        Me.MenuItem6.Index = 3
        Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem8})
        Me.MenuExtenderMain.SetTag(Me.MenuItem6, Nothing)
        Me.MenuItem6.Text = "<ESPC> LC"
        '
        'MenuItem8
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItem8, -1)
        Me.MenuItem8.Index = 0
        Me.MenuExtenderMain.SetTag(Me.MenuItem8, Nothing)
        Me.MenuItem8.Text = "SubChart"
        '
        'ToolBarButtonRoutes
        '
        Me.ToolBarButtonRoutes.DropDownMenu = Me.ContextMenuToolbarRoutes
        Me.ToolBarButtonRoutes.ImageIndex = 25
        Me.ToolBarButtonRoutes.Name = "ToolBarButtonRoutes"
        Me.ToolBarButtonRoutes.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButtonRoutes.Text = "Routes"
        '
        'ContextMenuToolbarRoutes
        '
        Me.ContextMenuToolbarRoutes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemRoutesCreate, Me.MenuItemRoutesOrganize, Me.MenuItemRoutesSeparator})
        '
        'MenuItemRoutesCreate
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemRoutesCreate, -1)
        Me.MenuItemRoutesCreate.Index = 0
        Me.MenuExtenderMain.SetTag(Me.MenuItemRoutesCreate, Nothing)
        Me.MenuItemRoutesCreate.Text = "New Route"
        '
        'MenuItemRoutesOrganize
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemRoutesOrganize, -1)
        Me.MenuItemRoutesOrganize.Index = 1
        Me.MenuExtenderMain.SetTag(Me.MenuItemRoutesOrganize, Nothing)
        Me.MenuItemRoutesOrganize.Text = "Organize Routes"
        '
        'MenuItemRoutesSeparator
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemRoutesSeparator, -1)
        Me.MenuItemRoutesSeparator.Index = 2
        Me.MenuExtenderMain.SetTag(Me.MenuItemRoutesSeparator, Nothing)
        Me.MenuItemRoutesSeparator.Text = "-"
        '
        'ToolBarButtonFind
        '
        Me.ToolBarButtonFind.DropDownMenu = Me.ContextMenuToolbarFind
        Me.ToolBarButtonFind.ImageIndex = 29
        Me.ToolBarButtonFind.Name = "ToolBarButtonFind"
        Me.ToolBarButtonFind.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButtonFind.Text = "Find"
        '
        'ContextMenuToolbarFind
        '
        Me.ContextMenuToolbarFind.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemAirportFind, Me.MenuItemChartFind})
        '
        'MenuItemAirportFind
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemAirportFind, -1)
        Me.MenuItemAirportFind.Index = 0
        Me.MenuExtenderMain.SetTag(Me.MenuItemAirportFind, Nothing)
        Me.MenuItemAirportFind.Text = "Find Airports"
        '
        'MenuItemChartFind
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemChartFind, -1)
        Me.MenuItemChartFind.Index = 1
        Me.MenuExtenderMain.SetTag(Me.MenuItemChartFind, Nothing)
        Me.MenuItemChartFind.Text = "Find Charts"
        '
        'ContextMenuTreeViewRoutes
        '
        Me.ContextMenuTreeViewRoutes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemRouteAirportEdit, Me.MenuItemRouteAirportRemove, Me.MenuItemRouteAirportOpen})
        '
        'MenuItemRouteAirportEdit
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemRouteAirportEdit, -1)
        Me.MenuItemRouteAirportEdit.Index = 0
        Me.MenuExtenderMain.SetTag(Me.MenuItemRouteAirportEdit, Nothing)
        Me.MenuItemRouteAirportEdit.Text = "Edit airport"
        '
        'MenuItemRouteAirportRemove
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemRouteAirportRemove, -1)
        Me.MenuItemRouteAirportRemove.Index = 1
        Me.MenuExtenderMain.SetTag(Me.MenuItemRouteAirportRemove, Nothing)
        Me.MenuItemRouteAirportRemove.Text = "Remove airport"
        '
        'MenuItemRouteAirportOpen
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemRouteAirportOpen, -1)
        Me.MenuItemRouteAirportOpen.Index = 2
        Me.MenuExtenderMain.SetTag(Me.MenuItemRouteAirportOpen, Nothing)
        Me.MenuItemRouteAirportOpen.Text = "Open airport"
        '
        'ToolBarButtonGoToAirport
        '
        Me.ToolBarButtonGoToAirport.ImageIndex = 24
        Me.ToolBarButtonGoToAirport.Name = "ToolBarButtonGoToAirport"
        Me.ToolBarButtonGoToAirport.Text = "Go To..."
        '
        'PanelMenuBorder
        '
        Me.PanelMenuBorder.BackColor = System.Drawing.Color.Transparent
        Me.PanelMenuBorder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMenuBorder.Enabled = False
        Me.PanelMenuBorder.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.PanelMenuBorder.Location = New System.Drawing.Point(0, 0)
        Me.PanelMenuBorder.Name = "PanelMenuBorder"
        Me.PanelMenuBorder.Size = New System.Drawing.Size(704, 20)
        Me.PanelMenuBorder.TabIndex = 8
        Me.PanelMenuBorder.Visible = False
        '
        'PanelMenuBorder2
        '
        Me.PanelMenuBorder2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PanelMenuBorder2.Controls.Add(Me.PanelMenuBorder)
        Me.PanelMenuBorder2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMenuBorder2.ForeColor = System.Drawing.Color.White
        Me.PanelMenuBorder2.Location = New System.Drawing.Point(0, 0)
        Me.PanelMenuBorder2.Name = "PanelMenuBorder2"
        Me.PanelMenuBorder2.Padding = New System.Windows.Forms.Padding(2)
        Me.PanelMenuBorder2.Size = New System.Drawing.Size(1007, 1)
        Me.PanelMenuBorder2.TabIndex = 7
        '
        'StatusBarAirportCharts
        '
        Me.StatusBarAirportCharts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBarAirportCharts.Location = New System.Drawing.Point(0, 677)
        Me.StatusBarAirportCharts.Name = "StatusBarAirportCharts"
        Me.StatusBarAirportCharts.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarMainPanelItemCode, Me.StatusBarMainPanelItemInfo1, Me.StatusBarMainPanelItemInfo2, Me.StatusBarMainPanelItemInfo3, Me.StatusBarMainPanelItemInfo4})
        Me.StatusBarAirportCharts.ShowPanels = True
        Me.StatusBarAirportCharts.Size = New System.Drawing.Size(1007, 22)
        Me.StatusBarAirportCharts.TabIndex = 10
        '
        'StatusBarMainPanelItemCode
        '
        Me.StatusBarMainPanelItemCode.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarMainPanelItemCode.Name = "StatusBarMainPanelItemCode"
        Me.StatusBarMainPanelItemCode.Width = 150
        '
        'StatusBarMainPanelItemInfo1
        '
        Me.StatusBarMainPanelItemInfo1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarMainPanelItemInfo1.Name = "StatusBarMainPanelItemInfo1"
        Me.StatusBarMainPanelItemInfo1.Width = 270
        '
        'StatusBarMainPanelItemInfo2
        '
        Me.StatusBarMainPanelItemInfo2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarMainPanelItemInfo2.Name = "StatusBarMainPanelItemInfo2"
        Me.StatusBarMainPanelItemInfo2.Width = 270
        '
        'StatusBarMainPanelItemInfo3
        '
        Me.StatusBarMainPanelItemInfo3.Name = "StatusBarMainPanelItemInfo3"
        Me.StatusBarMainPanelItemInfo3.Width = 150
        '
        'StatusBarMainPanelItemInfo4
        '
        Me.StatusBarMainPanelItemInfo4.Name = "StatusBarMainPanelItemInfo4"
        Me.StatusBarMainPanelItemInfo4.Width = 150
        '
        'OpenFileDialogPLN
        '
        Me.OpenFileDialogPLN.DefaultExt = "PLN"
        Me.OpenFileDialogPLN.Filter = "Flight Plan Files|*.pln"
        Me.OpenFileDialogPLN.Title = "Import Route"
        '
        'ContextMenuTreeViewAreaPack
        '
        Me.ContextMenuTreeViewAreaPack.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemAreaPackRemove})
        '
        'MenuItemAreaPackRemove
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemAreaPackRemove, -1)
        Me.MenuItemAreaPackRemove.Index = 0
        Me.MenuExtenderMain.SetTag(Me.MenuItemAreaPackRemove, Nothing)
        Me.MenuItemAreaPackRemove.Text = "Remove"
        '
        'MenuExtenderMain
        '
        Me.MenuExtenderMain.Font = Nothing
        Me.MenuExtenderMain.ImageList = Me.ImageListMain
        Me.MenuExtenderMain.SystemFont = True
        '
        'MenuItemDownloadActionRemovePending
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemDownloadActionRemovePending, -1)
        Me.MenuItemDownloadActionRemovePending.Index = 1
        Me.MenuExtenderMain.SetTag(Me.MenuItemDownloadActionRemovePending, Nothing)
        Me.MenuItemDownloadActionRemovePending.Text = "Pending"
        '
        'MenuItemDownloadActionRemoveErroneous
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemDownloadActionRemoveErroneous, -1)
        Me.MenuItemDownloadActionRemoveErroneous.Index = 2
        Me.MenuExtenderMain.SetTag(Me.MenuItemDownloadActionRemoveErroneous, Nothing)
        Me.MenuItemDownloadActionRemoveErroneous.Text = "Erroneous"
        '
        'MenuItemDownloadActionRemoveCompleted
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemDownloadActionRemoveCompleted, -1)
        Me.MenuItemDownloadActionRemoveCompleted.Index = 3
        Me.MenuExtenderMain.SetTag(Me.MenuItemDownloadActionRemoveCompleted, Nothing)
        Me.MenuItemDownloadActionRemoveCompleted.Text = "Completed (Not recommended)"
        '
        'MenuItemMediaBrowserGoToOnlineHelp
        '
        Me.MenuExtenderMain.SetExtEnable(Me.MenuItemMediaBrowserGoToOnlineHelp, True)
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemMediaBrowserGoToOnlineHelp, 2)
        Me.MenuItemMediaBrowserGoToOnlineHelp.Index = 1
        Me.MenuItemMediaBrowserGoToOnlineHelp.OwnerDraw = True
        Me.MenuExtenderMain.SetTag(Me.MenuItemMediaBrowserGoToOnlineHelp, Nothing)
        Me.MenuItemMediaBrowserGoToOnlineHelp.Text = "Online Help"
        '
        'MenuItemMediaBrowserGoToMediaLibrary
        '
        Me.MenuExtenderMain.SetExtEnable(Me.MenuItemMediaBrowserGoToMediaLibrary, True)
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemMediaBrowserGoToMediaLibrary, -1)
        Me.MenuItemMediaBrowserGoToMediaLibrary.Index = 0
        Me.MenuItemMediaBrowserGoToMediaLibrary.OwnerDraw = True
        Me.MenuExtenderMain.SetTag(Me.MenuItemMediaBrowserGoToMediaLibrary, Nothing)
        Me.MenuItemMediaBrowserGoToMediaLibrary.Text = "Media Library"
        '
        'MenuItemDownloadActionRemoveSelected
        '
        Me.MenuExtenderMain.SetImageIndex(Me.MenuItemDownloadActionRemoveSelected, -1)
        Me.MenuItemDownloadActionRemoveSelected.Index = 0
        Me.MenuExtenderMain.SetTag(Me.MenuItemDownloadActionRemoveSelected, Nothing)
        Me.MenuItemDownloadActionRemoveSelected.Text = "Selected"
        '
        'RichTextBoxADI
        '
        Me.RichTextBoxADI.BackColor = System.Drawing.Color.White
        Me.RichTextBoxADI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBoxADI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBoxADI.Location = New System.Drawing.Point(3, 39)
        Me.RichTextBoxADI.Name = "RichTextBoxADI"
        Me.RichTextBoxADI.ReadOnly = True
        Me.RichTextBoxADI.Size = New System.Drawing.Size(743, 575)
        Me.RichTextBoxADI.TabIndex = 15
        Me.RichTextBoxADI.Text = ""
        Me.RichTextBoxADI.Visible = False
        '
        'TabControlFramework
        '
        Me.TabControlFramework.Controls.Add(Me.TabPageFrameworkAirportCharts)
        Me.TabControlFramework.Controls.Add(Me.TabPageFrameworkEnrouteCharts)
        Me.TabControlFramework.Controls.Add(Me.TabPageFrameworkLearningCenter)
        Me.TabControlFramework.Controls.Add(Me.TabPageFrameworkDownload)
        Me.TabControlFramework.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlFramework.ImageList = Me.ImageListMain
        Me.TabControlFramework.Location = New System.Drawing.Point(0, 25)
        Me.TabControlFramework.Margin = New System.Windows.Forms.Padding(3, 20, 3, 3)
        Me.TabControlFramework.Name = "TabControlFramework"
        Me.TabControlFramework.Padding = New System.Drawing.Point(0, 0)
        Me.TabControlFramework.SelectedIndex = 0
        Me.TabControlFramework.Size = New System.Drawing.Size(1007, 652)
        Me.TabControlFramework.TabIndex = 18
        '
        'TabPageFrameworkAirportCharts
        '
        Me.TabPageFrameworkAirportCharts.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageFrameworkAirportCharts.Controls.Add(Me.GroupBoxChartViewer)
        Me.TabPageFrameworkAirportCharts.Controls.Add(Me.Splitter1)
        Me.TabPageFrameworkAirportCharts.Controls.Add(Me.PanelAirportChartsLeft)
        Me.TabPageFrameworkAirportCharts.ImageIndex = 12
        Me.TabPageFrameworkAirportCharts.Location = New System.Drawing.Point(4, 23)
        Me.TabPageFrameworkAirportCharts.Name = "TabPageFrameworkAirportCharts"
        Me.TabPageFrameworkAirportCharts.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPageFrameworkAirportCharts.Size = New System.Drawing.Size(999, 625)
        Me.TabPageFrameworkAirportCharts.TabIndex = 0
        Me.TabPageFrameworkAirportCharts.Text = "Airport Charts"
        '
        'GroupBoxChartViewer
        '
        Me.GroupBoxChartViewer.Controls.Add(Me.PageViewerAirportChart)
        Me.GroupBoxChartViewer.Controls.Add(Me.RichTextBoxADI)
        Me.GroupBoxChartViewer.Controls.Add(Me.PanelToolbarAirportCharts)
        Me.GroupBoxChartViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxChartViewer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxChartViewer.Location = New System.Drawing.Point(246, 4)
        Me.GroupBoxChartViewer.Name = "GroupBoxChartViewer"
        Me.GroupBoxChartViewer.Size = New System.Drawing.Size(749, 617)
        Me.GroupBoxChartViewer.TabIndex = 19
        Me.GroupBoxChartViewer.TabStop = False
        Me.GroupBoxChartViewer.Text = "Chart Viewer"
        '
        'PageViewerAirportChart
        '
        Me.PageViewerAirportChart.BackColor = System.Drawing.Color.LightGray
        Me.PageViewerAirportChart.CaretBlinkTime = 530
        Me.PageViewerAirportChart.CurrentPageIndex = -1
        Me.PageViewerAirportChart.CursorMode = TallComponents.Interaction.WinForms.CursorMode.Select
        Me.PageViewerAirportChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageViewerAirportChart.Document = Me.DocumentAirportChart
        Spacing1.Bottom = 4.0R
        Spacing1.Left = 4.0R
        Spacing1.Right = 4.0R
        Spacing1.Top = 4.0R
        Me.PageViewerAirportChart.DocumentMargin = Spacing1
        Me.PageViewerAirportChart.EnableAnnotations = False
        Me.PageViewerAirportChart.HideHorizontalScrollbar = False
        Me.PageViewerAirportChart.HideVerticalScrollbar = False
        Me.PageViewerAirportChart.HighlightAnnotations = False
        Me.PageViewerAirportChart.HighlightFields = False
        Me.PageViewerAirportChart.HorizontalAlignment = TallComponents.PDF.HorizontalAlignment.Center
        Me.PageViewerAirportChart.HoverCursor = Nothing
        Me.PageViewerAirportChart.Location = New System.Drawing.Point(3, 39)
        Me.PageViewerAirportChart.MaxZoom = 64.0R
        Me.PageViewerAirportChart.MinZoom = 0.5R
        Me.PageViewerAirportChart.Name = "PageViewerAirportChart"
        Me.PageViewerAirportChart.PageLayout = TallComponents.Interaction.WinForms.PageLayout.SinglePage
        Spacing2.Bottom = 6.0R
        Spacing2.Left = 6.0R
        Spacing2.Right = 6.0R
        Spacing2.Top = 6.0R
        Me.PageViewerAirportChart.PageSpacing = Spacing2
        Me.PageViewerAirportChart.ShowOverflowMarker = True
        Me.PageViewerAirportChart.Size = New System.Drawing.Size(743, 575)
        Me.PageViewerAirportChart.TabIndex = 22
        Me.PageViewerAirportChart.Text = "PageViewerAirportChart"
        Me.PageViewerAirportChart.TextSelectMode = TallComponents.Interaction.WinForms.TextSelectMode.Text
        Me.PageViewerAirportChart.VerticalAlignment = TallComponents.PDF.VerticalAlignment.Top
        Me.PageViewerAirportChart.VisibleLeft = 0.0R
        Me.PageViewerAirportChart.VisibleTop = 0.0R
        Me.PageViewerAirportChart.ZoomFactor = 1.0R
        Me.PageViewerAirportChart.ZoomMode = TallComponents.Interaction.WinForms.ZoomMode.Single
        '
        'DocumentAirportChart
        '
        Me.DocumentAirportChart.AfterPrintAction = Nothing
        Me.DocumentAirportChart.AfterSaveAction = Nothing
        Me.DocumentAirportChart.BeforeCloseAction = Nothing
        Me.DocumentAirportChart.BeforePrintAction = Nothing
        Me.DocumentAirportChart.BeforeSaveAction = Nothing
        BookmarkCollection1.Open = True
        Me.DocumentAirportChart.Bookmarks = BookmarkCollection1
        Me.DocumentAirportChart.MetadataSchemas = MetadataSchemaCollection1
        Me.DocumentAirportChart.Security = Nothing
        Me.DocumentAirportChart.SignatureHandlerFactory = StandardSignatureHandlerFactory1
        Me.DocumentAirportChart.ViewerPreferences = Nothing
        '
        'PanelToolbarAirportCharts
        '
        Me.PanelToolbarAirportCharts.Controls.Add(Me.PanelToolbarChartsLogo)
        Me.PanelToolbarAirportCharts.Controls.Add(Me.PanelToolbarAirportChartsDivider)
        Me.PanelToolbarAirportCharts.Controls.Add(Me.ToolBarAirportChart)
        Me.PanelToolbarAirportCharts.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolbarAirportCharts.Location = New System.Drawing.Point(3, 16)
        Me.PanelToolbarAirportCharts.Name = "PanelToolbarAirportCharts"
        Me.PanelToolbarAirportCharts.Size = New System.Drawing.Size(743, 23)
        Me.PanelToolbarAirportCharts.TabIndex = 19
        '
        'PanelToolbarChartsLogo
        '
        Me.PanelToolbarChartsLogo.BackgroundImage = CType(resources.GetObject("PanelToolbarChartsLogo.BackgroundImage"), System.Drawing.Image)
        Me.PanelToolbarChartsLogo.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelToolbarChartsLogo.Location = New System.Drawing.Point(638, 0)
        Me.PanelToolbarChartsLogo.Name = "PanelToolbarChartsLogo"
        Me.PanelToolbarChartsLogo.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.PanelToolbarChartsLogo.Size = New System.Drawing.Size(105, 22)
        Me.PanelToolbarChartsLogo.TabIndex = 0
        '
        'PanelToolbarAirportChartsDivider
        '
        Me.PanelToolbarAirportChartsDivider.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.PanelToolbarAirportChartsDivider.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelToolbarAirportChartsDivider.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.PanelToolbarAirportChartsDivider.Location = New System.Drawing.Point(0, 22)
        Me.PanelToolbarAirportChartsDivider.Name = "PanelToolbarAirportChartsDivider"
        Me.PanelToolbarAirportChartsDivider.Size = New System.Drawing.Size(743, 1)
        Me.PanelToolbarAirportChartsDivider.TabIndex = 18
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(238, 4)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(8, 617)
        Me.Splitter1.TabIndex = 18
        Me.Splitter1.TabStop = False
        '
        'TabPageFrameworkEnrouteCharts
        '
        Me.TabPageFrameworkEnrouteCharts.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageFrameworkEnrouteCharts.Controls.Add(Me.GroupBoxEnrouteChartViewer)
        Me.TabPageFrameworkEnrouteCharts.Controls.Add(Me.SplitterEnrouteChartsVertical)
        Me.TabPageFrameworkEnrouteCharts.Controls.Add(Me.PanelEnrouteChartsLeft)
        Me.TabPageFrameworkEnrouteCharts.ImageIndex = 50
        Me.TabPageFrameworkEnrouteCharts.Location = New System.Drawing.Point(4, 23)
        Me.TabPageFrameworkEnrouteCharts.Name = "TabPageFrameworkEnrouteCharts"
        Me.TabPageFrameworkEnrouteCharts.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPageFrameworkEnrouteCharts.Size = New System.Drawing.Size(999, 625)
        Me.TabPageFrameworkEnrouteCharts.TabIndex = 3
        Me.TabPageFrameworkEnrouteCharts.Text = "Enroute Charts"
        '
        'GroupBoxEnrouteChartViewer
        '
        Me.GroupBoxEnrouteChartViewer.Controls.Add(Me.PageViewerEnrouteChart)
        Me.GroupBoxEnrouteChartViewer.Controls.Add(Me.PanelToolbarEnrouteCharts)
        Me.GroupBoxEnrouteChartViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxEnrouteChartViewer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxEnrouteChartViewer.Location = New System.Drawing.Point(213, 4)
        Me.GroupBoxEnrouteChartViewer.Name = "GroupBoxEnrouteChartViewer"
        Me.GroupBoxEnrouteChartViewer.Size = New System.Drawing.Size(782, 617)
        Me.GroupBoxEnrouteChartViewer.TabIndex = 20
        Me.GroupBoxEnrouteChartViewer.TabStop = False
        Me.GroupBoxEnrouteChartViewer.Text = "Chart Viewer"
        '
        'PageViewerEnrouteChart
        '
        Me.PageViewerEnrouteChart.BackColor = System.Drawing.Color.LightGray
        Me.PageViewerEnrouteChart.CaretBlinkTime = 530
        Me.PageViewerEnrouteChart.CurrentPageIndex = -1
        Me.PageViewerEnrouteChart.CursorMode = TallComponents.Interaction.WinForms.CursorMode.Select
        Me.PageViewerEnrouteChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageViewerEnrouteChart.Document = Me.DocumentEnrouteChart
        Spacing3.Bottom = 4.0R
        Spacing3.Left = 4.0R
        Spacing3.Right = 4.0R
        Spacing3.Top = 4.0R
        Me.PageViewerEnrouteChart.DocumentMargin = Spacing3
        Me.PageViewerEnrouteChart.EnableAnnotations = False
        Me.PageViewerEnrouteChart.HideHorizontalScrollbar = False
        Me.PageViewerEnrouteChart.HideVerticalScrollbar = False
        Me.PageViewerEnrouteChart.HighlightAnnotations = False
        Me.PageViewerEnrouteChart.HighlightFields = False
        Me.PageViewerEnrouteChart.HorizontalAlignment = TallComponents.PDF.HorizontalAlignment.Left
        Me.PageViewerEnrouteChart.HoverCursor = Nothing
        Me.PageViewerEnrouteChart.Location = New System.Drawing.Point(3, 39)
        Me.PageViewerEnrouteChart.MaxZoom = 64.0R
        Me.PageViewerEnrouteChart.MinZoom = 0.125R
        Me.PageViewerEnrouteChart.Name = "PageViewerEnrouteChart"
        Me.PageViewerEnrouteChart.PageLayout = TallComponents.Interaction.WinForms.PageLayout.SinglePage
        Spacing4.Bottom = 6.0R
        Spacing4.Left = 6.0R
        Spacing4.Right = 6.0R
        Spacing4.Top = 6.0R
        Me.PageViewerEnrouteChart.PageSpacing = Spacing4
        Me.PageViewerEnrouteChart.ShowOverflowMarker = True
        Me.PageViewerEnrouteChart.Size = New System.Drawing.Size(776, 575)
        Me.PageViewerEnrouteChart.TabIndex = 20
        Me.PageViewerEnrouteChart.Text = "PageViewerEnrouteChart"
        Me.PageViewerEnrouteChart.TextSelectMode = TallComponents.Interaction.WinForms.TextSelectMode.Text
        Me.PageViewerEnrouteChart.VerticalAlignment = TallComponents.PDF.VerticalAlignment.Top
        Me.PageViewerEnrouteChart.VisibleLeft = 0.0R
        Me.PageViewerEnrouteChart.VisibleTop = 0.0R
        Me.PageViewerEnrouteChart.ZoomFactor = 1.0R
        Me.PageViewerEnrouteChart.ZoomMode = TallComponents.Interaction.WinForms.ZoomMode.Single
        '
        'DocumentEnrouteChart
        '
        Me.DocumentEnrouteChart.AfterPrintAction = Nothing
        Me.DocumentEnrouteChart.AfterSaveAction = Nothing
        Me.DocumentEnrouteChart.BeforeCloseAction = Nothing
        Me.DocumentEnrouteChart.BeforePrintAction = Nothing
        Me.DocumentEnrouteChart.BeforeSaveAction = Nothing
        BookmarkCollection2.Open = True
        Me.DocumentEnrouteChart.Bookmarks = BookmarkCollection2
        Me.DocumentEnrouteChart.MetadataSchemas = MetadataSchemaCollection2
        Me.DocumentEnrouteChart.Security = Nothing
        Me.DocumentEnrouteChart.SignatureHandlerFactory = StandardSignatureHandlerFactory2
        Me.DocumentEnrouteChart.ViewerPreferences = Nothing
        '
        'PanelToolbarEnrouteCharts
        '
        Me.PanelToolbarEnrouteCharts.Controls.Add(Me.PanelToolbarEnrouteChartsLogo)
        Me.PanelToolbarEnrouteCharts.Controls.Add(Me.PanelToolbarEnrouteChartsDivider)
        Me.PanelToolbarEnrouteCharts.Controls.Add(Me.ToolBarEnrouteChart)
        Me.PanelToolbarEnrouteCharts.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolbarEnrouteCharts.Location = New System.Drawing.Point(3, 16)
        Me.PanelToolbarEnrouteCharts.Name = "PanelToolbarEnrouteCharts"
        Me.PanelToolbarEnrouteCharts.Size = New System.Drawing.Size(776, 23)
        Me.PanelToolbarEnrouteCharts.TabIndex = 19
        '
        'PanelToolbarEnrouteChartsLogo
        '
        Me.PanelToolbarEnrouteChartsLogo.BackgroundImage = CType(resources.GetObject("PanelToolbarEnrouteChartsLogo.BackgroundImage"), System.Drawing.Image)
        Me.PanelToolbarEnrouteChartsLogo.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelToolbarEnrouteChartsLogo.Location = New System.Drawing.Point(671, 0)
        Me.PanelToolbarEnrouteChartsLogo.Name = "PanelToolbarEnrouteChartsLogo"
        Me.PanelToolbarEnrouteChartsLogo.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.PanelToolbarEnrouteChartsLogo.Size = New System.Drawing.Size(105, 22)
        Me.PanelToolbarEnrouteChartsLogo.TabIndex = 19
        '
        'PanelToolbarEnrouteChartsDivider
        '
        Me.PanelToolbarEnrouteChartsDivider.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.PanelToolbarEnrouteChartsDivider.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelToolbarEnrouteChartsDivider.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.PanelToolbarEnrouteChartsDivider.Location = New System.Drawing.Point(0, 22)
        Me.PanelToolbarEnrouteChartsDivider.Name = "PanelToolbarEnrouteChartsDivider"
        Me.PanelToolbarEnrouteChartsDivider.Size = New System.Drawing.Size(776, 1)
        Me.PanelToolbarEnrouteChartsDivider.TabIndex = 18
        '
        'ToolBarEnrouteChart
        '
        Me.ToolBarEnrouteChart.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarEnrouteChart.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonEnrouteChartBack, Me.ToolBarButtonEnrouteChartForward, Me.ToolBarButtonEnrouteChartButtonDivider1, Me.ToolBarButtonEnrouteChartRotateCW, Me.ToolBarButtonEnrouteChartRotateCCW, Me.ToolBarButtonEnrouteChartDivider2, Me.ToolBarButtonEnrouteChartPan, Me.ToolBarButtonEnrouteChartZoomIn, Me.ToolBarButtonEnrouteChartZoomOut, Me.ToolBarButtonEnrouteChartZoomRegion, Me.ToolBarButtonEnrouteChartZoomWidth, Me.ToolBarButtonEnrouteChartZoomPage, Me.ToolBarButtonEnrouteChartDivider3, Me.ToolBarButtonEnrouteChartPrint, Me.ToolBarButtonEnrouteChartDivider4, Me.ToolBarButtonEnrouteChartLocate, Me.ToolBarButtonEnrouteChartDivider5, Me.ToolBarButtonEnrouteChartNote})
        Me.ToolBarEnrouteChart.Divider = False
        Me.ToolBarEnrouteChart.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBarEnrouteChart.DropDownArrows = True
        Me.ToolBarEnrouteChart.ImageList = Me.ImageListMain
        Me.ToolBarEnrouteChart.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarEnrouteChart.Name = "ToolBarEnrouteChart"
        Me.ToolBarEnrouteChart.ShowToolTips = True
        Me.ToolBarEnrouteChart.Size = New System.Drawing.Size(464, 26)
        Me.ToolBarEnrouteChart.TabIndex = 12
        Me.ToolBarEnrouteChart.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'ToolBarButtonEnrouteChartBack
        '
        Me.ToolBarButtonEnrouteChartBack.DropDownMenu = Me.ContextMenuEnrouteChartHistoryBack
        Me.ToolBarButtonEnrouteChartBack.ImageIndex = 10
        Me.ToolBarButtonEnrouteChartBack.Name = "ToolBarButtonEnrouteChartBack"
        Me.ToolBarButtonEnrouteChartBack.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButtonEnrouteChartBack.ToolTipText = "Go back in history"
        '
        'ContextMenuEnrouteChartHistoryBack
        '
        '
        'ToolBarButtonEnrouteChartForward
        '
        Me.ToolBarButtonEnrouteChartForward.DropDownMenu = Me.ContextMenuEnrouteChartHistoryForward
        Me.ToolBarButtonEnrouteChartForward.ImageIndex = 11
        Me.ToolBarButtonEnrouteChartForward.Name = "ToolBarButtonEnrouteChartForward"
        Me.ToolBarButtonEnrouteChartForward.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButtonEnrouteChartForward.ToolTipText = "Go forward in history"
        '
        'ContextMenuEnrouteChartHistoryForward
        '
        '
        'ToolBarButtonEnrouteChartButtonDivider1
        '
        Me.ToolBarButtonEnrouteChartButtonDivider1.Name = "ToolBarButtonEnrouteChartButtonDivider1"
        Me.ToolBarButtonEnrouteChartButtonDivider1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonEnrouteChartRotateCW
        '
        Me.ToolBarButtonEnrouteChartRotateCW.ImageIndex = 5
        Me.ToolBarButtonEnrouteChartRotateCW.Name = "ToolBarButtonEnrouteChartRotateCW"
        Me.ToolBarButtonEnrouteChartRotateCW.ToolTipText = "Rotate clockwise"
        '
        'ToolBarButtonEnrouteChartRotateCCW
        '
        Me.ToolBarButtonEnrouteChartRotateCCW.ImageIndex = 4
        Me.ToolBarButtonEnrouteChartRotateCCW.Name = "ToolBarButtonEnrouteChartRotateCCW"
        Me.ToolBarButtonEnrouteChartRotateCCW.ToolTipText = "Rotate counter-clockwise"
        '
        'ToolBarButtonEnrouteChartDivider2
        '
        Me.ToolBarButtonEnrouteChartDivider2.Name = "ToolBarButtonEnrouteChartDivider2"
        Me.ToolBarButtonEnrouteChartDivider2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonEnrouteChartPan
        '
        Me.ToolBarButtonEnrouteChartPan.ImageIndex = 49
        Me.ToolBarButtonEnrouteChartPan.Name = "ToolBarButtonEnrouteChartPan"
        Me.ToolBarButtonEnrouteChartPan.ToolTipText = "Pan"
        '
        'ToolBarButtonEnrouteChartZoomIn
        '
        Me.ToolBarButtonEnrouteChartZoomIn.ImageIndex = 6
        Me.ToolBarButtonEnrouteChartZoomIn.Name = "ToolBarButtonEnrouteChartZoomIn"
        Me.ToolBarButtonEnrouteChartZoomIn.ToolTipText = "Zoom in"
        '
        'ToolBarButtonEnrouteChartZoomOut
        '
        Me.ToolBarButtonEnrouteChartZoomOut.ImageIndex = 7
        Me.ToolBarButtonEnrouteChartZoomOut.Name = "ToolBarButtonEnrouteChartZoomOut"
        Me.ToolBarButtonEnrouteChartZoomOut.ToolTipText = "Zoom out"
        '
        'ToolBarButtonEnrouteChartZoomRegion
        '
        Me.ToolBarButtonEnrouteChartZoomRegion.ImageIndex = 48
        Me.ToolBarButtonEnrouteChartZoomRegion.Name = "ToolBarButtonEnrouteChartZoomRegion"
        Me.ToolBarButtonEnrouteChartZoomRegion.ToolTipText = "Zoom region"
        '
        'ToolBarButtonEnrouteChartZoomWidth
        '
        Me.ToolBarButtonEnrouteChartZoomWidth.ImageIndex = 9
        Me.ToolBarButtonEnrouteChartZoomWidth.Name = "ToolBarButtonEnrouteChartZoomWidth"
        Me.ToolBarButtonEnrouteChartZoomWidth.ToolTipText = "Fit width"
        '
        'ToolBarButtonEnrouteChartZoomPage
        '
        Me.ToolBarButtonEnrouteChartZoomPage.ImageIndex = 8
        Me.ToolBarButtonEnrouteChartZoomPage.Name = "ToolBarButtonEnrouteChartZoomPage"
        Me.ToolBarButtonEnrouteChartZoomPage.ToolTipText = "Fit page"
        '
        'ToolBarButtonEnrouteChartDivider3
        '
        Me.ToolBarButtonEnrouteChartDivider3.Name = "ToolBarButtonEnrouteChartDivider3"
        Me.ToolBarButtonEnrouteChartDivider3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonEnrouteChartPrint
        '
        Me.ToolBarButtonEnrouteChartPrint.ImageIndex = 3
        Me.ToolBarButtonEnrouteChartPrint.Name = "ToolBarButtonEnrouteChartPrint"
        Me.ToolBarButtonEnrouteChartPrint.ToolTipText = "Print currently loaded chart"
        '
        'ToolBarButtonEnrouteChartDivider4
        '
        Me.ToolBarButtonEnrouteChartDivider4.Name = "ToolBarButtonEnrouteChartDivider4"
        Me.ToolBarButtonEnrouteChartDivider4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonEnrouteChartLocate
        '
        Me.ToolBarButtonEnrouteChartLocate.Enabled = False
        Me.ToolBarButtonEnrouteChartLocate.ImageIndex = 30
        Me.ToolBarButtonEnrouteChartLocate.Name = "ToolBarButtonEnrouteChartLocate"
        Me.ToolBarButtonEnrouteChartLocate.Visible = False
        '
        'ToolBarButtonEnrouteChartDivider5
        '
        Me.ToolBarButtonEnrouteChartDivider5.Enabled = False
        Me.ToolBarButtonEnrouteChartDivider5.Name = "ToolBarButtonEnrouteChartDivider5"
        Me.ToolBarButtonEnrouteChartDivider5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButtonEnrouteChartDivider5.Visible = False
        '
        'ToolBarButtonEnrouteChartNote
        '
        Me.ToolBarButtonEnrouteChartNote.ImageIndex = 13
        Me.ToolBarButtonEnrouteChartNote.Name = "ToolBarButtonEnrouteChartNote"
        Me.ToolBarButtonEnrouteChartNote.ToolTipText = "Add/edit note to currently loaded chart"
        '
        'SplitterEnrouteChartsVertical
        '
        Me.SplitterEnrouteChartsVertical.Location = New System.Drawing.Point(205, 4)
        Me.SplitterEnrouteChartsVertical.Name = "SplitterEnrouteChartsVertical"
        Me.SplitterEnrouteChartsVertical.Size = New System.Drawing.Size(8, 617)
        Me.SplitterEnrouteChartsVertical.TabIndex = 1
        Me.SplitterEnrouteChartsVertical.TabStop = False
        '
        'PanelEnrouteChartsLeft
        '
        Me.PanelEnrouteChartsLeft.Controls.Add(Me.GroupBoxEnrouteChartList)
        Me.PanelEnrouteChartsLeft.Controls.Add(Me.Splitter4)
        Me.PanelEnrouteChartsLeft.Controls.Add(Me.GroupBoxEnrouteChartOverview)
        Me.PanelEnrouteChartsLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelEnrouteChartsLeft.Location = New System.Drawing.Point(4, 4)
        Me.PanelEnrouteChartsLeft.Name = "PanelEnrouteChartsLeft"
        Me.PanelEnrouteChartsLeft.Size = New System.Drawing.Size(201, 617)
        Me.PanelEnrouteChartsLeft.TabIndex = 0
        '
        'GroupBoxEnrouteChartList
        '
        Me.GroupBoxEnrouteChartList.Controls.Add(Me.TreeViewEnrouteCharts)
        Me.GroupBoxEnrouteChartList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxEnrouteChartList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxEnrouteChartList.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxEnrouteChartList.Name = "GroupBoxEnrouteChartList"
        Me.GroupBoxEnrouteChartList.Size = New System.Drawing.Size(201, 361)
        Me.GroupBoxEnrouteChartList.TabIndex = 17
        Me.GroupBoxEnrouteChartList.TabStop = False
        Me.GroupBoxEnrouteChartList.Text = "Chart List"
        '
        'TreeViewEnrouteCharts
        '
        Me.TreeViewEnrouteCharts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeViewEnrouteCharts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewEnrouteCharts.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeViewEnrouteCharts.HideSelection = False
        Me.TreeViewEnrouteCharts.ImageIndex = 0
        Me.TreeViewEnrouteCharts.ImageList = Me.ImageListMain
        Me.TreeViewEnrouteCharts.Location = New System.Drawing.Point(3, 16)
        Me.TreeViewEnrouteCharts.Name = "TreeViewEnrouteCharts"
        Me.TreeViewEnrouteCharts.SelectedImageIndex = 0
        Me.TreeViewEnrouteCharts.ShowLines = False
        Me.TreeViewEnrouteCharts.ShowPlusMinus = False
        Me.TreeViewEnrouteCharts.ShowRootLines = False
        Me.TreeViewEnrouteCharts.Size = New System.Drawing.Size(195, 342)
        Me.TreeViewEnrouteCharts.TabIndex = 16
        '
        'Splitter4
        '
        Me.Splitter4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter4.Location = New System.Drawing.Point(0, 361)
        Me.Splitter4.Name = "Splitter4"
        Me.Splitter4.Size = New System.Drawing.Size(201, 8)
        Me.Splitter4.TabIndex = 19
        Me.Splitter4.TabStop = False
        '
        'GroupBoxEnrouteChartOverview
        '
        Me.GroupBoxEnrouteChartOverview.Controls.Add(Me.ThumbnailViewerEnrouteChart)
        Me.GroupBoxEnrouteChartOverview.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBoxEnrouteChartOverview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxEnrouteChartOverview.Location = New System.Drawing.Point(0, 369)
        Me.GroupBoxEnrouteChartOverview.Name = "GroupBoxEnrouteChartOverview"
        Me.GroupBoxEnrouteChartOverview.Size = New System.Drawing.Size(201, 248)
        Me.GroupBoxEnrouteChartOverview.TabIndex = 18
        Me.GroupBoxEnrouteChartOverview.TabStop = False
        Me.GroupBoxEnrouteChartOverview.Text = "Chart Overview"
        '
        'ThumbnailViewerEnrouteChart
        '
        Me.ThumbnailViewerEnrouteChart.CaretBlinkTime = 530
        Me.ThumbnailViewerEnrouteChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ThumbnailViewerEnrouteChart.Document = Me.DocumentEnrouteChart
        Me.ThumbnailViewerEnrouteChart.DrawPageNumbers = False
        Me.ThumbnailViewerEnrouteChart.DrawPagesViewerRectangles = True
        Me.ThumbnailViewerEnrouteChart.HideHorizontalScrollbar = False
        Me.ThumbnailViewerEnrouteChart.HideVerticalScrollbar = False
        Me.ThumbnailViewerEnrouteChart.HorizontalAlignment = TallComponents.PDF.HorizontalAlignment.Left
        Me.ThumbnailViewerEnrouteChart.HoverCursor = Nothing
        Me.ThumbnailViewerEnrouteChart.Location = New System.Drawing.Point(3, 16)
        Me.ThumbnailViewerEnrouteChart.MaxZoom = 0.8R
        Me.ThumbnailViewerEnrouteChart.MinZoom = 0.02R
        Me.ThumbnailViewerEnrouteChart.Name = "ThumbnailViewerEnrouteChart"
        Me.ThumbnailViewerEnrouteChart.PagesViewer = Me.PageViewerEnrouteChart
        Me.ThumbnailViewerEnrouteChart.Size = New System.Drawing.Size(195, 229)
        Me.ThumbnailViewerEnrouteChart.TabIndex = 1
        Me.ThumbnailViewerEnrouteChart.VerticalAlignment = TallComponents.PDF.VerticalAlignment.Top
        Me.ThumbnailViewerEnrouteChart.VisibleLeft = 0.0R
        Me.ThumbnailViewerEnrouteChart.VisibleTop = 0.0R
        Me.ThumbnailViewerEnrouteChart.ZoomFactor = 0.125R
        '
        'TabPageFrameworkLearningCenter
        '
        Me.TabPageFrameworkLearningCenter.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageFrameworkLearningCenter.Controls.Add(Me.TabControlLearningCenter)
        Me.TabPageFrameworkLearningCenter.ImageIndex = 2
        Me.TabPageFrameworkLearningCenter.Location = New System.Drawing.Point(4, 23)
        Me.TabPageFrameworkLearningCenter.Name = "TabPageFrameworkLearningCenter"
        Me.TabPageFrameworkLearningCenter.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPageFrameworkLearningCenter.Size = New System.Drawing.Size(999, 625)
        Me.TabPageFrameworkLearningCenter.TabIndex = 2
        Me.TabPageFrameworkLearningCenter.Text = "Learning Center"
        '
        'TabControlLearningCenter
        '
        Me.TabControlLearningCenter.Controls.Add(Me.TabPageLearningCenterVideoTraining)
        Me.TabControlLearningCenter.Controls.Add(Me.TabPageLearningCenterOnlineContents)
        Me.TabControlLearningCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlLearningCenter.Location = New System.Drawing.Point(4, 4)
        Me.TabControlLearningCenter.Name = "TabControlLearningCenter"
        Me.TabControlLearningCenter.SelectedIndex = 0
        Me.TabControlLearningCenter.Size = New System.Drawing.Size(991, 617)
        Me.TabControlLearningCenter.TabIndex = 20
        '
        'TabPageLearningCenterVideoTraining
        '
        Me.TabPageLearningCenterVideoTraining.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageLearningCenterVideoTraining.Controls.Add(Me.VlcControl1)
        Me.TabPageLearningCenterVideoTraining.Controls.Add(Me.PanelVideoControls)
        Me.TabPageLearningCenterVideoTraining.Controls.Add(Me.SplitterVideo)
        Me.TabPageLearningCenterVideoTraining.Controls.Add(Me.PanelVideoListLeft)
        Me.TabPageLearningCenterVideoTraining.Location = New System.Drawing.Point(4, 22)
        Me.TabPageLearningCenterVideoTraining.Name = "TabPageLearningCenterVideoTraining"
        Me.TabPageLearningCenterVideoTraining.Size = New System.Drawing.Size(983, 591)
        Me.TabPageLearningCenterVideoTraining.TabIndex = 0
        Me.TabPageLearningCenterVideoTraining.Text = "Video Tutorials"
        '
        'VlcControl1
        '
        Me.VlcControl1.BackColor = System.Drawing.Color.Black
        Me.VlcControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VlcControl1.Location = New System.Drawing.Point(208, 0)
        Me.VlcControl1.Name = "VlcControl1"
        Me.VlcControl1.Rate = 0.0!
        Me.VlcControl1.Size = New System.Drawing.Size(775, 551)
        Me.VlcControl1.TabIndex = 16
        Me.VlcControl1.Text = "VlcControl1"
        '
        'PanelVideoControls
        '
        Me.PanelVideoControls.Controls.Add(Me.TrackBarVideoTime)
        Me.PanelVideoControls.Controls.Add(Me.LabelBuffering)
        Me.PanelVideoControls.Controls.Add(Me.LabelVideoControlTime)
        Me.PanelVideoControls.Controls.Add(Me.TrackBarVideoVolume)
        Me.PanelVideoControls.Controls.Add(Me.LabelVideoControlVolume)
        Me.PanelVideoControls.Controls.Add(Me.Panel5)
        Me.PanelVideoControls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelVideoControls.Location = New System.Drawing.Point(208, 551)
        Me.PanelVideoControls.Name = "PanelVideoControls"
        Me.PanelVideoControls.Size = New System.Drawing.Size(775, 40)
        Me.PanelVideoControls.TabIndex = 15
        '
        'TrackBarVideoTime
        '
        Me.TrackBarVideoTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrackBarVideoTime.Enabled = False
        Me.TrackBarVideoTime.LargeChange = 20
        Me.TrackBarVideoTime.Location = New System.Drawing.Point(320, 0)
        Me.TrackBarVideoTime.Name = "TrackBarVideoTime"
        Me.TrackBarVideoTime.Size = New System.Drawing.Size(361, 40)
        Me.TrackBarVideoTime.TabIndex = 14
        Me.TrackBarVideoTime.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'LabelBuffering
        '
        Me.LabelBuffering.BackColor = System.Drawing.Color.Transparent
        Me.LabelBuffering.Dock = System.Windows.Forms.DockStyle.Right
        Me.LabelBuffering.ForeColor = System.Drawing.Color.White
        Me.LabelBuffering.Location = New System.Drawing.Point(681, 0)
        Me.LabelBuffering.Name = "LabelBuffering"
        Me.LabelBuffering.Size = New System.Drawing.Size(94, 40)
        Me.LabelBuffering.TabIndex = 17
        Me.LabelBuffering.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelVideoControlTime
        '
        Me.LabelVideoControlTime.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.LabelVideoControlTime.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelVideoControlTime.Location = New System.Drawing.Point(264, 0)
        Me.LabelVideoControlTime.Name = "LabelVideoControlTime"
        Me.LabelVideoControlTime.Size = New System.Drawing.Size(56, 40)
        Me.LabelVideoControlTime.TabIndex = 15
        Me.LabelVideoControlTime.Text = "Time"
        Me.LabelVideoControlTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TrackBarVideoVolume
        '
        Me.TrackBarVideoVolume.Dock = System.Windows.Forms.DockStyle.Left
        Me.TrackBarVideoVolume.Enabled = False
        Me.TrackBarVideoVolume.LargeChange = 10
        Me.TrackBarVideoVolume.Location = New System.Drawing.Point(160, 0)
        Me.TrackBarVideoVolume.Maximum = 100
        Me.TrackBarVideoVolume.Name = "TrackBarVideoVolume"
        Me.TrackBarVideoVolume.Size = New System.Drawing.Size(104, 40)
        Me.TrackBarVideoVolume.TabIndex = 1
        Me.TrackBarVideoVolume.TickFrequency = 20
        Me.TrackBarVideoVolume.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.TrackBarVideoVolume.Value = 90
        '
        'LabelVideoControlVolume
        '
        Me.LabelVideoControlVolume.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.LabelVideoControlVolume.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelVideoControlVolume.Location = New System.Drawing.Point(104, 0)
        Me.LabelVideoControlVolume.Name = "LabelVideoControlVolume"
        Me.LabelVideoControlVolume.Size = New System.Drawing.Size(56, 40)
        Me.LabelVideoControlVolume.TabIndex = 0
        Me.LabelVideoControlVolume.Text = "Volume"
        Me.LabelVideoControlVolume.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.ToolBarVideoControl)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(104, 40)
        Me.Panel5.TabIndex = 16
        '
        'ToolBarVideoControl
        '
        Me.ToolBarVideoControl.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarVideoControl.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonVideoControlPlay, Me.ToolBarButtonVideoControlPause, Me.ToolBarButtonVideoControlStop, Me.ToolBarButtonVideoControlSeparator1, Me.ToolBarButtonVideoControlFullscreen})
        Me.ToolBarVideoControl.Divider = False
        Me.ToolBarVideoControl.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBarVideoControl.DropDownArrows = True
        Me.ToolBarVideoControl.ImageList = Me.ImageListMain
        Me.ToolBarVideoControl.Location = New System.Drawing.Point(8, 8)
        Me.ToolBarVideoControl.Name = "ToolBarVideoControl"
        Me.ToolBarVideoControl.ShowToolTips = True
        Me.ToolBarVideoControl.Size = New System.Drawing.Size(120, 26)
        Me.ToolBarVideoControl.TabIndex = 13
        Me.ToolBarVideoControl.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'ToolBarButtonVideoControlPlay
        '
        Me.ToolBarButtonVideoControlPlay.Enabled = False
        Me.ToolBarButtonVideoControlPlay.ImageIndex = 51
        Me.ToolBarButtonVideoControlPlay.Name = "ToolBarButtonVideoControlPlay"
        Me.ToolBarButtonVideoControlPlay.ToolTipText = "Play"
        '
        'ToolBarButtonVideoControlPause
        '
        Me.ToolBarButtonVideoControlPause.Enabled = False
        Me.ToolBarButtonVideoControlPause.ImageIndex = 52
        Me.ToolBarButtonVideoControlPause.Name = "ToolBarButtonVideoControlPause"
        Me.ToolBarButtonVideoControlPause.ToolTipText = "Pause"
        '
        'ToolBarButtonVideoControlStop
        '
        Me.ToolBarButtonVideoControlStop.Enabled = False
        Me.ToolBarButtonVideoControlStop.ImageIndex = 53
        Me.ToolBarButtonVideoControlStop.Name = "ToolBarButtonVideoControlStop"
        Me.ToolBarButtonVideoControlStop.ToolTipText = "Stop"
        '
        'ToolBarButtonVideoControlSeparator1
        '
        Me.ToolBarButtonVideoControlSeparator1.Name = "ToolBarButtonVideoControlSeparator1"
        Me.ToolBarButtonVideoControlSeparator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButtonVideoControlSeparator1.Visible = False
        '
        'ToolBarButtonVideoControlFullscreen
        '
        Me.ToolBarButtonVideoControlFullscreen.Enabled = False
        Me.ToolBarButtonVideoControlFullscreen.ImageIndex = 54
        Me.ToolBarButtonVideoControlFullscreen.Name = "ToolBarButtonVideoControlFullscreen"
        Me.ToolBarButtonVideoControlFullscreen.ToolTipText = "Fullscreen (exit with ESC)"
        Me.ToolBarButtonVideoControlFullscreen.Visible = False
        '
        'SplitterVideo
        '
        Me.SplitterVideo.Location = New System.Drawing.Point(200, 0)
        Me.SplitterVideo.Name = "SplitterVideo"
        Me.SplitterVideo.Size = New System.Drawing.Size(8, 591)
        Me.SplitterVideo.TabIndex = 1
        Me.SplitterVideo.TabStop = False
        '
        'PanelVideoListLeft
        '
        Me.PanelVideoListLeft.Controls.Add(Me.GroupBoxVideoList)
        Me.PanelVideoListLeft.Controls.Add(Me.PanelVideoListDivider2)
        Me.PanelVideoListLeft.Controls.Add(Me.GroupBoxVideoName)
        Me.PanelVideoListLeft.Controls.Add(Me.GroupBoxVideoAuthor)
        Me.PanelVideoListLeft.Controls.Add(Me.GroupBoxVideoDVDName)
        Me.PanelVideoListLeft.Controls.Add(Me.GroupBoxVideoDescription)
        Me.PanelVideoListLeft.Controls.Add(Me.LinkLabelVideoDVDURL)
        Me.PanelVideoListLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelVideoListLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelVideoListLeft.Name = "PanelVideoListLeft"
        Me.PanelVideoListLeft.Size = New System.Drawing.Size(200, 591)
        Me.PanelVideoListLeft.TabIndex = 0
        '
        'GroupBoxVideoList
        '
        Me.GroupBoxVideoList.Controls.Add(Me.TreeViewVideos)
        Me.GroupBoxVideoList.Controls.Add(Me.ToolStripVideoControl)
        Me.GroupBoxVideoList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxVideoList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxVideoList.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxVideoList.Name = "GroupBoxVideoList"
        Me.GroupBoxVideoList.Size = New System.Drawing.Size(200, 223)
        Me.GroupBoxVideoList.TabIndex = 7
        Me.GroupBoxVideoList.TabStop = False
        Me.GroupBoxVideoList.Text = "Video List"
        '
        'TreeViewVideos
        '
        Me.TreeViewVideos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeViewVideos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewVideos.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeViewVideos.HideSelection = False
        Me.TreeViewVideos.ImageIndex = 0
        Me.TreeViewVideos.ImageList = Me.ImageListMain
        Me.TreeViewVideos.Location = New System.Drawing.Point(3, 16)
        Me.TreeViewVideos.Name = "TreeViewVideos"
        Me.TreeViewVideos.SelectedImageIndex = 0
        Me.TreeViewVideos.ShowLines = False
        Me.TreeViewVideos.ShowPlusMinus = False
        Me.TreeViewVideos.ShowRootLines = False
        Me.TreeViewVideos.Size = New System.Drawing.Size(194, 179)
        Me.TreeViewVideos.TabIndex = 17
        '
        'ToolStripVideoControl
        '
        Me.ToolStripVideoControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStripVideoControl.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripVideoControl.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButtonGroupVideos})
        Me.ToolStripVideoControl.Location = New System.Drawing.Point(3, 195)
        Me.ToolStripVideoControl.Name = "ToolStripVideoControl"
        Me.ToolStripVideoControl.Size = New System.Drawing.Size(194, 25)
        Me.ToolStripVideoControl.TabIndex = 18
        Me.ToolStripVideoControl.Text = "ToolStrip1"
        '
        'ToolStripDropDownButtonGroupVideos
        '
        Me.ToolStripDropDownButtonGroupVideos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButtonGroupVideos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CategoryToolStripMenuItem, Me.AuthorToolStripMenuItem, Me.ReleaseDateToolStripMenuItem})
        Me.ToolStripDropDownButtonGroupVideos.Image = CType(resources.GetObject("ToolStripDropDownButtonGroupVideos.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButtonGroupVideos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonGroupVideos.Name = "ToolStripDropDownButtonGroupVideos"
        Me.ToolStripDropDownButtonGroupVideos.Size = New System.Drawing.Size(69, 22)
        Me.ToolStripDropDownButtonGroupVideos.Text = "Group by"
        Me.ToolStripDropDownButtonGroupVideos.ToolTipText = "Group by"
        '
        'CategoryToolStripMenuItem
        '
        Me.CategoryToolStripMenuItem.Checked = True
        Me.CategoryToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CategoryToolStripMenuItem.Name = "CategoryToolStripMenuItem"
        Me.CategoryToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.CategoryToolStripMenuItem.Text = "Category"
        '
        'AuthorToolStripMenuItem
        '
        Me.AuthorToolStripMenuItem.Name = "AuthorToolStripMenuItem"
        Me.AuthorToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.AuthorToolStripMenuItem.Text = "Author"
        '
        'ReleaseDateToolStripMenuItem
        '
        Me.ReleaseDateToolStripMenuItem.Name = "ReleaseDateToolStripMenuItem"
        Me.ReleaseDateToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.ReleaseDateToolStripMenuItem.Text = "Release Date"
        '
        'PanelVideoListDivider2
        '
        Me.PanelVideoListDivider2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelVideoListDivider2.Location = New System.Drawing.Point(0, 223)
        Me.PanelVideoListDivider2.Name = "PanelVideoListDivider2"
        Me.PanelVideoListDivider2.Size = New System.Drawing.Size(200, 8)
        Me.PanelVideoListDivider2.TabIndex = 11
        '
        'GroupBoxVideoName
        '
        Me.GroupBoxVideoName.Controls.Add(Me.LabelVideoNameValue)
        Me.GroupBoxVideoName.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBoxVideoName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxVideoName.Location = New System.Drawing.Point(0, 231)
        Me.GroupBoxVideoName.Name = "GroupBoxVideoName"
        Me.GroupBoxVideoName.Size = New System.Drawing.Size(200, 40)
        Me.GroupBoxVideoName.TabIndex = 12
        Me.GroupBoxVideoName.TabStop = False
        Me.GroupBoxVideoName.Text = "Title"
        '
        'LabelVideoNameValue
        '
        Me.LabelVideoNameValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelVideoNameValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVideoNameValue.Location = New System.Drawing.Point(3, 16)
        Me.LabelVideoNameValue.Name = "LabelVideoNameValue"
        Me.LabelVideoNameValue.Size = New System.Drawing.Size(194, 21)
        Me.LabelVideoNameValue.TabIndex = 13
        '
        'GroupBoxVideoAuthor
        '
        Me.GroupBoxVideoAuthor.Controls.Add(Me.LabelVideoAuthorValue)
        Me.GroupBoxVideoAuthor.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBoxVideoAuthor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxVideoAuthor.Location = New System.Drawing.Point(0, 271)
        Me.GroupBoxVideoAuthor.Name = "GroupBoxVideoAuthor"
        Me.GroupBoxVideoAuthor.Size = New System.Drawing.Size(200, 40)
        Me.GroupBoxVideoAuthor.TabIndex = 14
        Me.GroupBoxVideoAuthor.TabStop = False
        Me.GroupBoxVideoAuthor.Text = "Author"
        '
        'LabelVideoAuthorValue
        '
        Me.LabelVideoAuthorValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelVideoAuthorValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVideoAuthorValue.Location = New System.Drawing.Point(3, 16)
        Me.LabelVideoAuthorValue.Name = "LabelVideoAuthorValue"
        Me.LabelVideoAuthorValue.Size = New System.Drawing.Size(194, 21)
        Me.LabelVideoAuthorValue.TabIndex = 15
        '
        'GroupBoxVideoDVDName
        '
        Me.GroupBoxVideoDVDName.Controls.Add(Me.LabelVideoDVDNameValue)
        Me.GroupBoxVideoDVDName.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBoxVideoDVDName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxVideoDVDName.Location = New System.Drawing.Point(0, 311)
        Me.GroupBoxVideoDVDName.Name = "GroupBoxVideoDVDName"
        Me.GroupBoxVideoDVDName.Size = New System.Drawing.Size(200, 40)
        Me.GroupBoxVideoDVDName.TabIndex = 15
        Me.GroupBoxVideoDVDName.TabStop = False
        Me.GroupBoxVideoDVDName.Text = "DVD"
        '
        'LabelVideoDVDNameValue
        '
        Me.LabelVideoDVDNameValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelVideoDVDNameValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVideoDVDNameValue.Location = New System.Drawing.Point(3, 16)
        Me.LabelVideoDVDNameValue.Name = "LabelVideoDVDNameValue"
        Me.LabelVideoDVDNameValue.Size = New System.Drawing.Size(194, 21)
        Me.LabelVideoDVDNameValue.TabIndex = 18
        '
        'GroupBoxVideoDescription
        '
        Me.GroupBoxVideoDescription.Controls.Add(Me.TextBoxVideoDescriptionValue)
        Me.GroupBoxVideoDescription.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBoxVideoDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxVideoDescription.Location = New System.Drawing.Point(0, 351)
        Me.GroupBoxVideoDescription.Name = "GroupBoxVideoDescription"
        Me.GroupBoxVideoDescription.Size = New System.Drawing.Size(200, 208)
        Me.GroupBoxVideoDescription.TabIndex = 16
        Me.GroupBoxVideoDescription.TabStop = False
        Me.GroupBoxVideoDescription.Text = "Description"
        '
        'TextBoxVideoDescriptionValue
        '
        Me.TextBoxVideoDescriptionValue.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TextBoxVideoDescriptionValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxVideoDescriptionValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxVideoDescriptionValue.Location = New System.Drawing.Point(3, 16)
        Me.TextBoxVideoDescriptionValue.Multiline = True
        Me.TextBoxVideoDescriptionValue.Name = "TextBoxVideoDescriptionValue"
        Me.TextBoxVideoDescriptionValue.ReadOnly = True
        Me.TextBoxVideoDescriptionValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxVideoDescriptionValue.Size = New System.Drawing.Size(194, 189)
        Me.TextBoxVideoDescriptionValue.TabIndex = 19
        '
        'LinkLabelVideoDVDURL
        '
        Me.LinkLabelVideoDVDURL.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LinkLabelVideoDVDURL.Enabled = False
        Me.LinkLabelVideoDVDURL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LinkLabelVideoDVDURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelVideoDVDURL.Location = New System.Drawing.Point(0, 559)
        Me.LinkLabelVideoDVDURL.Name = "LinkLabelVideoDVDURL"
        Me.LinkLabelVideoDVDURL.Size = New System.Drawing.Size(200, 32)
        Me.LinkLabelVideoDVDURL.TabIndex = 16
        Me.LinkLabelVideoDVDURL.TabStop = True
        Me.LinkLabelVideoDVDURL.Text = "Order DVD Online..."
        Me.LinkLabelVideoDVDURL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabelVideoDVDURL.Visible = False
        '
        'TabPageLearningCenterOnlineContents
        '
        Me.TabPageLearningCenterOnlineContents.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageLearningCenterOnlineContents.Controls.Add(Me.WebBrowserMedia)
        Me.TabPageLearningCenterOnlineContents.Controls.Add(Me.PanelMediaBrowserDivider)
        Me.TabPageLearningCenterOnlineContents.Controls.Add(Me.ToolBarMediaBrowser)
        Me.TabPageLearningCenterOnlineContents.Location = New System.Drawing.Point(4, 22)
        Me.TabPageLearningCenterOnlineContents.Name = "TabPageLearningCenterOnlineContents"
        Me.TabPageLearningCenterOnlineContents.Size = New System.Drawing.Size(983, 591)
        Me.TabPageLearningCenterOnlineContents.TabIndex = 1
        Me.TabPageLearningCenterOnlineContents.Text = "Online Resources"
        '
        'WebBrowserMedia
        '
        Me.WebBrowserMedia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserMedia.Location = New System.Drawing.Point(0, 35)
        Me.WebBrowserMedia.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserMedia.Name = "WebBrowserMedia"
        Me.WebBrowserMedia.Size = New System.Drawing.Size(983, 556)
        Me.WebBrowserMedia.TabIndex = 20
        '
        'PanelMediaBrowserDivider
        '
        Me.PanelMediaBrowserDivider.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.PanelMediaBrowserDivider.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMediaBrowserDivider.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.PanelMediaBrowserDivider.Location = New System.Drawing.Point(0, 34)
        Me.PanelMediaBrowserDivider.Name = "PanelMediaBrowserDivider"
        Me.PanelMediaBrowserDivider.Size = New System.Drawing.Size(983, 1)
        Me.PanelMediaBrowserDivider.TabIndex = 19
        '
        'ToolBarMediaBrowser
        '
        Me.ToolBarMediaBrowser.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarMediaBrowser.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonMediaBrowserGoTo, Me.ToolBarButtonMediaBrowserRefresh, Me.ToolBarButtonMediaBrowserSeparator1, Me.ToolBarButtonMediaBrowserGoBack, Me.ToolBarButtonMediaBrowserGoForward, Me.ToolBarButtonMediaBrowserSeparator2, Me.ToolBarButtonMediaBrowserPrint})
        Me.ToolBarMediaBrowser.Divider = False
        Me.ToolBarMediaBrowser.DropDownArrows = True
        Me.ToolBarMediaBrowser.ImageList = Me.ImageListMain
        Me.ToolBarMediaBrowser.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarMediaBrowser.Name = "ToolBarMediaBrowser"
        Me.ToolBarMediaBrowser.ShowToolTips = True
        Me.ToolBarMediaBrowser.Size = New System.Drawing.Size(983, 34)
        Me.ToolBarMediaBrowser.TabIndex = 2
        Me.ToolBarMediaBrowser.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'ToolBarButtonMediaBrowserGoTo
        '
        Me.ToolBarButtonMediaBrowserGoTo.DropDownMenu = Me.ContextMenuToolbarMediaBrowserGoTo
        Me.ToolBarButtonMediaBrowserGoTo.ImageIndex = 43
        Me.ToolBarButtonMediaBrowserGoTo.Name = "ToolBarButtonMediaBrowserGoTo"
        Me.ToolBarButtonMediaBrowserGoTo.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButtonMediaBrowserGoTo.Text = "Go To"
        '
        'ContextMenuToolbarMediaBrowserGoTo
        '
        Me.ContextMenuToolbarMediaBrowserGoTo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemMediaBrowserGoToMediaLibrary, Me.MenuItemMediaBrowserGoToOnlineHelp})
        '
        'ToolBarButtonMediaBrowserRefresh
        '
        Me.ToolBarButtonMediaBrowserRefresh.ImageIndex = 44
        Me.ToolBarButtonMediaBrowserRefresh.Name = "ToolBarButtonMediaBrowserRefresh"
        Me.ToolBarButtonMediaBrowserRefresh.Text = "Refresh"
        '
        'ToolBarButtonMediaBrowserSeparator1
        '
        Me.ToolBarButtonMediaBrowserSeparator1.Name = "ToolBarButtonMediaBrowserSeparator1"
        Me.ToolBarButtonMediaBrowserSeparator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonMediaBrowserGoBack
        '
        Me.ToolBarButtonMediaBrowserGoBack.ImageIndex = 10
        Me.ToolBarButtonMediaBrowserGoBack.Name = "ToolBarButtonMediaBrowserGoBack"
        Me.ToolBarButtonMediaBrowserGoBack.Text = "Back"
        '
        'ToolBarButtonMediaBrowserGoForward
        '
        Me.ToolBarButtonMediaBrowserGoForward.ImageIndex = 11
        Me.ToolBarButtonMediaBrowserGoForward.Name = "ToolBarButtonMediaBrowserGoForward"
        Me.ToolBarButtonMediaBrowserGoForward.Text = "Forward"
        '
        'ToolBarButtonMediaBrowserSeparator2
        '
        Me.ToolBarButtonMediaBrowserSeparator2.Name = "ToolBarButtonMediaBrowserSeparator2"
        Me.ToolBarButtonMediaBrowserSeparator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonMediaBrowserPrint
        '
        Me.ToolBarButtonMediaBrowserPrint.ImageIndex = 3
        Me.ToolBarButtonMediaBrowserPrint.Name = "ToolBarButtonMediaBrowserPrint"
        Me.ToolBarButtonMediaBrowserPrint.Text = "Print"
        '
        'TabPageFrameworkDownload
        '
        Me.TabPageFrameworkDownload.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageFrameworkDownload.Controls.Add(Me.TabControlDownloadProcess)
        Me.TabPageFrameworkDownload.Controls.Add(Me.SplitterDownload)
        Me.TabPageFrameworkDownload.Controls.Add(Me.TabControlDownloadItems)
        Me.TabPageFrameworkDownload.Controls.Add(Me.PanelIndexControl)
        Me.TabPageFrameworkDownload.ImageIndex = 40
        Me.TabPageFrameworkDownload.Location = New System.Drawing.Point(4, 23)
        Me.TabPageFrameworkDownload.Name = "TabPageFrameworkDownload"
        Me.TabPageFrameworkDownload.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPageFrameworkDownload.Size = New System.Drawing.Size(999, 625)
        Me.TabPageFrameworkDownload.TabIndex = 1
        Me.TabPageFrameworkDownload.Text = "Download Manager"
        '
        'TabControlDownloadProcess
        '
        Me.TabControlDownloadProcess.Controls.Add(Me.TabPageDownloadProcessQueue)
        Me.TabControlDownloadProcess.Controls.Add(Me.TabPageDownloadProcessLog)
        Me.TabControlDownloadProcess.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlDownloadProcess.ImageList = Me.ImageListMain
        Me.TabControlDownloadProcess.Location = New System.Drawing.Point(4, 434)
        Me.TabControlDownloadProcess.Name = "TabControlDownloadProcess"
        Me.TabControlDownloadProcess.SelectedIndex = 0
        Me.TabControlDownloadProcess.Size = New System.Drawing.Size(991, 187)
        Me.TabControlDownloadProcess.TabIndex = 3
        '
        'TabPageDownloadProcessQueue
        '
        Me.TabPageDownloadProcessQueue.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageDownloadProcessQueue.Controls.Add(Me.TableDownloadQueue)
        Me.TabPageDownloadProcessQueue.Controls.Add(Me.ToolStripDownloadQueue)
        Me.TabPageDownloadProcessQueue.Location = New System.Drawing.Point(4, 23)
        Me.TabPageDownloadProcessQueue.Name = "TabPageDownloadProcessQueue"
        Me.TabPageDownloadProcessQueue.Size = New System.Drawing.Size(983, 160)
        Me.TabPageDownloadProcessQueue.TabIndex = 0
        Me.TabPageDownloadProcessQueue.Text = "Download Queue"
        '
        'TableDownloadQueue
        '
        Me.TableDownloadQueue.ColumnModel = Me.ColumnModelDownloadProgress
        Me.TableDownloadQueue.ContextMenuStrip = Me.ContextMenuStripDownloadQueue
        Me.TableDownloadQueue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableDownloadQueue.FullRowSelect = True
        Me.TableDownloadQueue.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableDownloadQueue.Location = New System.Drawing.Point(0, 25)
        Me.TableDownloadQueue.MultiSelect = True
        Me.TableDownloadQueue.Name = "TableDownloadQueue"
        Me.TableDownloadQueue.Size = New System.Drawing.Size(983, 135)
        Me.TableDownloadQueue.TabIndex = 0
        Me.TableDownloadQueue.TableModel = Me.TableModelDownloadProgress
        Me.TableDownloadQueue.Text = "Table1"
        '
        'ColumnModelDownloadProgress
        '
        Me.ColumnModelDownloadProgress.Columns.AddRange(New XPTable.Models.Column() {Me.TextColumnDownloadProgressItemName, Me.TextColumnDownloadVersion, Me.ProgressBarColumnProgress, Me.TextColumnDownloadProgressStatus, Me.TextColumnDownloadProgressComment})
        '
        'TextColumnDownloadProgressItemName
        '
        Me.TextColumnDownloadProgressItemName.Editable = False
        Me.TextColumnDownloadProgressItemName.Text = "Name"
        Me.TextColumnDownloadProgressItemName.Width = 250
        '
        'TextColumnDownloadVersion
        '
        Me.TextColumnDownloadVersion.Editable = False
        Me.TextColumnDownloadVersion.Text = "Rev"
        Me.TextColumnDownloadVersion.Width = 70
        '
        'ProgressBarColumnProgress
        '
        Me.ProgressBarColumnProgress.Text = "Progress"
        '
        'TextColumnDownloadProgressStatus
        '
        Me.TextColumnDownloadProgressStatus.Editable = False
        Me.TextColumnDownloadProgressStatus.Text = "Status"
        Me.TextColumnDownloadProgressStatus.Width = 130
        '
        'TextColumnDownloadProgressComment
        '
        Me.TextColumnDownloadProgressComment.Editable = False
        Me.TextColumnDownloadProgressComment.Text = "Details"
        Me.TextColumnDownloadProgressComment.Width = 300
        '
        'ContextMenuStripDownloadQueue
        '
        Me.ContextMenuStripDownloadQueue.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemDownloadQueueRemove})
        Me.ContextMenuStripDownloadQueue.Name = "ContextMenuStripDownloadQueue"
        Me.ContextMenuStripDownloadQueue.Size = New System.Drawing.Size(118, 26)
        '
        'ToolStripMenuItemDownloadQueueRemove
        '
        Me.ToolStripMenuItemDownloadQueueRemove.Name = "ToolStripMenuItemDownloadQueueRemove"
        Me.ToolStripMenuItemDownloadQueueRemove.Size = New System.Drawing.Size(117, 22)
        Me.ToolStripMenuItemDownloadQueueRemove.Text = "Remove"
        '
        'ToolStripDownloadQueue
        '
        Me.ToolStripDownloadQueue.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripDownloadQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripDownloadQueue.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripDownloadQueue.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonQueueProcess, Me.ToolStripDropDownButtonQueueRemove})
        Me.ToolStripDownloadQueue.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripDownloadQueue.Name = "ToolStripDownloadQueue"
        Me.ToolStripDownloadQueue.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStripDownloadQueue.Size = New System.Drawing.Size(983, 25)
        Me.ToolStripDownloadQueue.TabIndex = 5
        '
        'ToolStripButtonQueueProcess
        '
        Me.ToolStripButtonQueueProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonQueueProcess.Image = My.Resources.Resources.Start
        Me.ToolStripButtonQueueProcess.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonQueueProcess.Name = "ToolStripButtonQueueProcess"
        Me.ToolStripButtonQueueProcess.Size = New System.Drawing.Size(114, 22)
        Me.ToolStripButtonQueueProcess.Text = "Start Download"
        '
        'ToolStripDropDownButtonQueueRemove
        '
        Me.ToolStripDropDownButtonQueueRemove.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemQueueRemoveSelected, Me.ToolStripMenuItemQueueRemovePending, Me.ToolStripMenuItemQueueRemoveErroneous, Me.ToolStripMenuItemQueueRemoveCompleted})
        Me.ToolStripDropDownButtonQueueRemove.Image = CType(resources.GetObject("ToolStripDropDownButtonQueueRemove.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButtonQueueRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonQueueRemove.Name = "ToolStripDropDownButtonQueueRemove"
        Me.ToolStripDropDownButtonQueueRemove.Size = New System.Drawing.Size(85, 22)
        Me.ToolStripDropDownButtonQueueRemove.Text = "Remove..."
        '
        'ToolStripMenuItemQueueRemoveSelected
        '
        Me.ToolStripMenuItemQueueRemoveSelected.Name = "ToolStripMenuItemQueueRemoveSelected"
        Me.ToolStripMenuItemQueueRemoveSelected.Size = New System.Drawing.Size(124, 22)
        Me.ToolStripMenuItemQueueRemoveSelected.Text = "Selected"
        '
        'ToolStripMenuItemQueueRemovePending
        '
        Me.ToolStripMenuItemQueueRemovePending.Name = "ToolStripMenuItemQueueRemovePending"
        Me.ToolStripMenuItemQueueRemovePending.Size = New System.Drawing.Size(124, 22)
        Me.ToolStripMenuItemQueueRemovePending.Text = "Pending"
        '
        'ToolStripMenuItemQueueRemoveErroneous
        '
        Me.ToolStripMenuItemQueueRemoveErroneous.Name = "ToolStripMenuItemQueueRemoveErroneous"
        Me.ToolStripMenuItemQueueRemoveErroneous.Size = New System.Drawing.Size(124, 22)
        Me.ToolStripMenuItemQueueRemoveErroneous.Text = "Erroneous"
        '
        'ToolStripMenuItemQueueRemoveCompleted
        '
        Me.ToolStripMenuItemQueueRemoveCompleted.Name = "ToolStripMenuItemQueueRemoveCompleted"
        Me.ToolStripMenuItemQueueRemoveCompleted.Size = New System.Drawing.Size(124, 22)
        Me.ToolStripMenuItemQueueRemoveCompleted.Text = "Completed"
        '
        'TabPageDownloadProcessLog
        '
        Me.TabPageDownloadProcessLog.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageDownloadProcessLog.Controls.Add(Me.TextBoxDownloadLog)
        Me.TabPageDownloadProcessLog.Controls.Add(Me.ToolBarDownloadLog)
        Me.TabPageDownloadProcessLog.ImageIndex = 42
        Me.TabPageDownloadProcessLog.Location = New System.Drawing.Point(4, 23)
        Me.TabPageDownloadProcessLog.Name = "TabPageDownloadProcessLog"
        Me.TabPageDownloadProcessLog.Size = New System.Drawing.Size(983, 160)
        Me.TabPageDownloadProcessLog.TabIndex = 2
        Me.TabPageDownloadProcessLog.Text = "Log"
        '
        'TextBoxDownloadLog
        '
        Me.TextBoxDownloadLog.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TextBoxDownloadLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxDownloadLog.Location = New System.Drawing.Point(0, 28)
        Me.TextBoxDownloadLog.MaxLength = 3276700
        Me.TextBoxDownloadLog.Multiline = True
        Me.TextBoxDownloadLog.Name = "TextBoxDownloadLog"
        Me.TextBoxDownloadLog.ReadOnly = True
        Me.TextBoxDownloadLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxDownloadLog.Size = New System.Drawing.Size(983, 132)
        Me.TextBoxDownloadLog.TabIndex = 2
        '
        'ToolBarDownloadLog
        '
        Me.ToolBarDownloadLog.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarDownloadLog.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonDownloadLogSave, Me.ToolBarButtonDownloadLogClear, Me.ToolBarButtonDownloadLogSeparator1, Me.ToolBarButtonDownloadLogPrint})
        Me.ToolBarDownloadLog.DropDownArrows = True
        Me.ToolBarDownloadLog.ImageList = Me.ImageListMain
        Me.ToolBarDownloadLog.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarDownloadLog.Name = "ToolBarDownloadLog"
        Me.ToolBarDownloadLog.ShowToolTips = True
        Me.ToolBarDownloadLog.Size = New System.Drawing.Size(983, 28)
        Me.ToolBarDownloadLog.TabIndex = 1
        Me.ToolBarDownloadLog.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'ToolBarButtonDownloadLogSave
        '
        Me.ToolBarButtonDownloadLogSave.ImageIndex = 19
        Me.ToolBarButtonDownloadLogSave.Name = "ToolBarButtonDownloadLogSave"
        Me.ToolBarButtonDownloadLogSave.ToolTipText = "Save Log"
        '
        'ToolBarButtonDownloadLogClear
        '
        Me.ToolBarButtonDownloadLogClear.ImageIndex = 20
        Me.ToolBarButtonDownloadLogClear.Name = "ToolBarButtonDownloadLogClear"
        Me.ToolBarButtonDownloadLogClear.ToolTipText = "Clear Log"
        '
        'ToolBarButtonDownloadLogSeparator1
        '
        Me.ToolBarButtonDownloadLogSeparator1.Name = "ToolBarButtonDownloadLogSeparator1"
        Me.ToolBarButtonDownloadLogSeparator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonDownloadLogPrint
        '
        Me.ToolBarButtonDownloadLogPrint.ImageIndex = 3
        Me.ToolBarButtonDownloadLogPrint.Name = "ToolBarButtonDownloadLogPrint"
        Me.ToolBarButtonDownloadLogPrint.ToolTipText = "Print Log"
        '
        'SplitterDownload
        '
        Me.SplitterDownload.Cursor = System.Windows.Forms.Cursors.HSplit
        Me.SplitterDownload.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterDownload.Location = New System.Drawing.Point(4, 421)
        Me.SplitterDownload.Name = "SplitterDownload"
        Me.SplitterDownload.Size = New System.Drawing.Size(991, 13)
        Me.SplitterDownload.TabIndex = 4
        Me.SplitterDownload.TabStop = False
        '
        'TabControlDownloadItems
        '
        Me.TabControlDownloadItems.Controls.Add(Me.TabPageDownloadOtherDownloads)
        Me.TabControlDownloadItems.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControlDownloadItems.ImageList = Me.ImageListMain
        Me.TabControlDownloadItems.Location = New System.Drawing.Point(4, 34)
        Me.TabControlDownloadItems.Multiline = True
        Me.TabControlDownloadItems.Name = "TabControlDownloadItems"
        Me.TabControlDownloadItems.SelectedIndex = 0
        Me.TabControlDownloadItems.Size = New System.Drawing.Size(991, 387)
        Me.TabControlDownloadItems.TabIndex = 5
        '
        'TabPageDownloadOtherDownloads
        '
        Me.TabPageDownloadOtherDownloads.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageDownloadOtherDownloads.Controls.Add(Me.XpListViewDownloadOther)
        Me.TabPageDownloadOtherDownloads.Controls.Add(Me.PanelOtherDownloadsBottom)
        Me.TabPageDownloadOtherDownloads.Location = New System.Drawing.Point(4, 23)
        Me.TabPageDownloadOtherDownloads.Name = "TabPageDownloadOtherDownloads"
        Me.TabPageDownloadOtherDownloads.Size = New System.Drawing.Size(983, 360)
        Me.TabPageDownloadOtherDownloads.TabIndex = 1
        Me.TabPageDownloadOtherDownloads.Text = "Other Downloads"
        '
        'XpListViewDownloadOther
        '
        Me.XpListViewDownloadOther.AutoGroupMode = True
        Me.XpListViewDownloadOther.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderDownloadOtherName, Me.ColumnHeaderDownloadOtherVersion, Me.ColumnHeaderDownloadOtherComments, Me.ColumnHeaderDownloadOtherPurchaseStatus, Me.ColumnHeaderDownloadOtherInstallStatus})
        Me.XpListViewDownloadOther.ContextMenuStrip = Me.ContextMenuStripDownloadIndex
        Me.XpListViewDownloadOther.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpListViewDownloadOther.FullRowSelect = True
        Me.XpListViewDownloadOther.HideSelection = False
        Me.XpListViewDownloadOther.Location = New System.Drawing.Point(0, 0)
        Me.XpListViewDownloadOther.Name = "XpListViewDownloadOther"
        Me.XpListViewDownloadOther.ShowInGroups = True
        Me.XpListViewDownloadOther.Size = New System.Drawing.Size(983, 291)
        Me.XpListViewDownloadOther.SmallImageList = Me.ImageListMain
        Me.XpListViewDownloadOther.TabIndex = 1
        Me.XpListViewDownloadOther.UseCompatibleStateImageBehavior = False
        Me.XpListViewDownloadOther.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderDownloadOtherName
        '
        Me.ColumnHeaderDownloadOtherName.Text = "Name"
        Me.ColumnHeaderDownloadOtherName.Width = 150
        '
        'ColumnHeaderDownloadOtherVersion
        '
        Me.ColumnHeaderDownloadOtherVersion.Text = "Version"
        '
        'ColumnHeaderDownloadOtherComments
        '
        Me.ColumnHeaderDownloadOtherComments.Text = "Comments"
        Me.ColumnHeaderDownloadOtherComments.Width = 250
        '
        'ColumnHeaderDownloadOtherPurchaseStatus
        '
        Me.ColumnHeaderDownloadOtherPurchaseStatus.Text = "Status"
        Me.ColumnHeaderDownloadOtherPurchaseStatus.Width = 140
        '
        'ColumnHeaderDownloadOtherInstallStatus
        '
        Me.ColumnHeaderDownloadOtherInstallStatus.Text = "Action"
        Me.ColumnHeaderDownloadOtherInstallStatus.Width = 140
        '
        'ContextMenuStripDownloadIndex
        '
        Me.ContextMenuStripDownloadIndex.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDownloadIndexDownloadLatest, Me.ToolStripDownloadIndexPreviousDownloads})
        Me.ContextMenuStripDownloadIndex.Name = "ContextMenuStripAirportIndex"
        Me.ContextMenuStripDownloadIndex.Size = New System.Drawing.Size(257, 48)
        '
        'ToolStripDownloadIndexDownloadLatest
        '
        Me.ToolStripDownloadIndexDownloadLatest.Name = "ToolStripDownloadIndexDownloadLatest"
        Me.ToolStripDownloadIndexDownloadLatest.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripDownloadIndexDownloadLatest.Text = "Add Selection to Download Queue"
        '
        'ToolStripDownloadIndexPreviousDownloads
        '
        Me.ToolStripDownloadIndexPreviousDownloads.Name = "ToolStripDownloadIndexPreviousDownloads"
        Me.ToolStripDownloadIndexPreviousDownloads.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripDownloadIndexPreviousDownloads.Text = "Restore Old Revision (Free)"
        Me.ToolStripDownloadIndexPreviousDownloads.Visible = False
        '
        'PanelOtherDownloadsBottom
        '
        Me.PanelOtherDownloadsBottom.Controls.Add(Me.ToolStripOtherDownloadsSelection)
        Me.PanelOtherDownloadsBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelOtherDownloadsBottom.Location = New System.Drawing.Point(0, 291)
        Me.PanelOtherDownloadsBottom.Name = "PanelOtherDownloadsBottom"
        Me.PanelOtherDownloadsBottom.Size = New System.Drawing.Size(983, 69)
        Me.PanelOtherDownloadsBottom.TabIndex = 2
        '
        'ToolStripOtherDownloadsSelection
        '
        Me.ToolStripOtherDownloadsSelection.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripOtherDownloadsSelection.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripOtherDownloadsSelection.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripOtherDownloadsSelection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonOtherDownloadsAddToQueue})
        Me.ToolStripOtherDownloadsSelection.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStripOtherDownloadsSelection.Location = New System.Drawing.Point(14, 23)
        Me.ToolStripOtherDownloadsSelection.Name = "ToolStripOtherDownloadsSelection"
        Me.ToolStripOtherDownloadsSelection.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStripOtherDownloadsSelection.ShowItemToolTips = False
        Me.ToolStripOtherDownloadsSelection.Size = New System.Drawing.Size(166, 25)
        Me.ToolStripOtherDownloadsSelection.TabIndex = 11
        '
        'ToolStripButtonOtherDownloadsAddToQueue
        '
        Me.ToolStripButtonOtherDownloadsAddToQueue.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ToolStripButtonOtherDownloadsAddToQueue.Enabled = False
        Me.ToolStripButtonOtherDownloadsAddToQueue.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonOtherDownloadsAddToQueue.Image = CType(resources.GetObject("ToolStripButtonOtherDownloadsAddToQueue.Image"), System.Drawing.Image)
        Me.ToolStripButtonOtherDownloadsAddToQueue.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOtherDownloadsAddToQueue.Name = "ToolStripButtonOtherDownloadsAddToQueue"
        Me.ToolStripButtonOtherDownloadsAddToQueue.Size = New System.Drawing.Size(163, 22)
        Me.ToolStripButtonOtherDownloadsAddToQueue.Text = "Add to Download Queue"
        '
        'PanelIndexControl
        '
        Me.PanelIndexControl.Controls.Add(Me.LabelSubscriptionDownloadNotification)
        Me.PanelIndexControl.Controls.Add(Me.ButtonIndexControl)
        Me.PanelIndexControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelIndexControl.Location = New System.Drawing.Point(4, 4)
        Me.PanelIndexControl.Name = "PanelIndexControl"
        Me.PanelIndexControl.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelIndexControl.Size = New System.Drawing.Size(991, 30)
        Me.PanelIndexControl.TabIndex = 6
        Me.PanelIndexControl.Visible = False
        '
        'LabelSubscriptionDownloadNotification
        '
        Me.LabelSubscriptionDownloadNotification.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSubscriptionDownloadNotification.Location = New System.Drawing.Point(184, 4)
        Me.LabelSubscriptionDownloadNotification.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelSubscriptionDownloadNotification.Name = "LabelSubscriptionDownloadNotification"
        Me.LabelSubscriptionDownloadNotification.Size = New System.Drawing.Size(803, 22)
        Me.LabelSubscriptionDownloadNotification.TabIndex = 1
        Me.LabelSubscriptionDownloadNotification.Text = " With the Charts Subscription, data is downloaded from the main tabs above. Theref" & _
            "ore, the index contents are not shown here."
        Me.LabelSubscriptionDownloadNotification.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonIndexControl
        '
        Me.ButtonIndexControl.Dock = System.Windows.Forms.DockStyle.Left
        Me.ButtonIndexControl.Location = New System.Drawing.Point(4, 4)
        Me.ButtonIndexControl.Name = "ButtonIndexControl"
        Me.ButtonIndexControl.Size = New System.Drawing.Size(180, 22)
        Me.ButtonIndexControl.TabIndex = 0
        Me.ButtonIndexControl.Text = "Show index installations"
        Me.ButtonIndexControl.UseVisualStyleBackColor = True
        '
        'ContextMenuToolbarDownloadQueueRemove
        '
        Me.ContextMenuToolbarDownloadQueueRemove.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemDownloadActionRemoveSelected, Me.MenuItemDownloadActionRemovePending, Me.MenuItemDownloadActionRemoveErroneous, Me.MenuItemDownloadActionRemoveCompleted})
        '
        'TextColumnAirportDownloadName
        '
        Me.TextColumnAirportDownloadName.Text = "Airport Name"
        '
        'TextColumnAirportDownloadICAO
        '
        Me.TextColumnAirportDownloadICAO.Text = "ICAO"
        '
        'TextColumnAirportDownloadIATA
        '
        Me.TextColumnAirportDownloadIATA.Text = "IATA"
        '
        'TextColumnAirportDownloadCountry
        '
        Me.TextColumnAirportDownloadCountry.Text = "Country"
        '
        'TextColumnAirportDownloadLastUpdate
        '
        Me.TextColumnAirportDownloadLastUpdate.Text = "Last Update"
        '
        'TextColumnAirportDownloadPrice
        '
        Me.TextColumnAirportDownloadPrice.Text = "Price"
        '
        'TextColumnAirportDownloadStatus
        '
        Me.TextColumnAirportDownloadStatus.Text = "Status"
        Me.TextColumnAirportDownloadStatus.Width = 140
        '
        'ProgressBarColumnAirportDownloadProgress
        '
        Me.ProgressBarColumnAirportDownloadProgress.Text = "Progress"
        '
        'DocumentTempPrintChart
        '
        Me.DocumentTempPrintChart.AfterPrintAction = Nothing
        Me.DocumentTempPrintChart.AfterSaveAction = Nothing
        Me.DocumentTempPrintChart.BeforeCloseAction = Nothing
        Me.DocumentTempPrintChart.BeforePrintAction = Nothing
        Me.DocumentTempPrintChart.BeforeSaveAction = Nothing
        BookmarkCollection3.Open = True
        Me.DocumentTempPrintChart.Bookmarks = BookmarkCollection3
        Me.DocumentTempPrintChart.MetadataSchemas = MetadataSchemaCollection3
        Me.DocumentTempPrintChart.Security = Nothing
        Me.DocumentTempPrintChart.SignatureHandlerFactory = StandardSignatureHandlerFactory3
        Me.DocumentTempPrintChart.ViewerPreferences = Nothing
        '
        'MenuStripMain
        '
        Me.MenuStripMain.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.MenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ViewToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStripMain.Location = New System.Drawing.Point(0, 1)
        Me.MenuStripMain.Name = "MenuStripMain"
        Me.MenuStripMain.Size = New System.Drawing.Size(1007, 24)
        Me.MenuStripMain.TabIndex = 19
        Me.MenuStripMain.Text = "MenuStripMain"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem, Me.ToolStripMenuItem1, Me.ImportToolStripMenuItem, Me.ExportToolStripMenuItem, Me.RestoreDataToolStripMenuItem, Me.ToolStripMenuItem2, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(146, 6)
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AirportChartDatabaseImportToolStripMenuItem, Me.EnrouteChartDatabaseImportToolStripMenuItem, Me.VideoDatabaseImportToolStripMenuItem})
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.ImportToolStripMenuItem.Text = "Import Data"
        '
        'AirportChartDatabaseImportToolStripMenuItem
        '
        Me.AirportChartDatabaseImportToolStripMenuItem.Name = "AirportChartDatabaseImportToolStripMenuItem"
        Me.AirportChartDatabaseImportToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.AirportChartDatabaseImportToolStripMenuItem.Text = "Airport Chart Database..."
        '
        'EnrouteChartDatabaseImportToolStripMenuItem
        '
        Me.EnrouteChartDatabaseImportToolStripMenuItem.Name = "EnrouteChartDatabaseImportToolStripMenuItem"
        Me.EnrouteChartDatabaseImportToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.EnrouteChartDatabaseImportToolStripMenuItem.Text = "Enroute Chart Database..."
        '
        'VideoDatabaseImportToolStripMenuItem
        '
        Me.VideoDatabaseImportToolStripMenuItem.Name = "VideoDatabaseImportToolStripMenuItem"
        Me.VideoDatabaseImportToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.VideoDatabaseImportToolStripMenuItem.Text = "Video Database..."
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AirportChartDatabaseExportToolStripMenuItem, Me.EnrouteChartDatabaseExportToolStripMenuItem, Me.VideoDatabaseExportToolStripMenuItem, Me.ToolStripMenuItem3, Me.AirportIndexToGoogleEarthToolStripMenuItem})
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.ExportToolStripMenuItem.Text = "Export Data"
        '
        'AirportChartDatabaseExportToolStripMenuItem
        '
        Me.AirportChartDatabaseExportToolStripMenuItem.Name = "AirportChartDatabaseExportToolStripMenuItem"
        Me.AirportChartDatabaseExportToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.AirportChartDatabaseExportToolStripMenuItem.Text = "Airport Chart Database..."
        '
        'EnrouteChartDatabaseExportToolStripMenuItem
        '
        Me.EnrouteChartDatabaseExportToolStripMenuItem.Name = "EnrouteChartDatabaseExportToolStripMenuItem"
        Me.EnrouteChartDatabaseExportToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.EnrouteChartDatabaseExportToolStripMenuItem.Text = "Enroute Chart Database..."
        '
        'VideoDatabaseExportToolStripMenuItem
        '
        Me.VideoDatabaseExportToolStripMenuItem.Name = "VideoDatabaseExportToolStripMenuItem"
        Me.VideoDatabaseExportToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.VideoDatabaseExportToolStripMenuItem.Text = "Video Database..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(276, 6)
        '
        'AirportIndexToGoogleEarthToolStripMenuItem
        '
        Me.AirportIndexToGoogleEarthToolStripMenuItem.Name = "AirportIndexToGoogleEarthToolStripMenuItem"
        Me.AirportIndexToGoogleEarthToolStripMenuItem.Size = New System.Drawing.Size(279, 22)
        Me.AirportIndexToGoogleEarthToolStripMenuItem.Text = "Airport Index to Google Earth (*.KML)..."
        '
        'RestoreDataToolStripMenuItem
        '
        Me.RestoreDataToolStripMenuItem.Name = "RestoreDataToolStripMenuItem"
        Me.RestoreDataToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.RestoreDataToolStripMenuItem.Text = "Restore Data..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(146, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusBarToolStripMenuItem, Me.ToolStripMenuItem4, Me.AirportChartsTabToolStripMenuItem, Me.EnrouteChartsTabToolStripMenuItem, Me.ToolStripMenuItem5, Me.FullscreenModeToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.StatusBarToolStripMenuItem.Text = "Status Bar"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(172, 6)
        '
        'AirportChartsTabToolStripMenuItem
        '
        Me.AirportChartsTabToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AirportChartPanelToolStripMenuItem, Me.AirportViewerToolbarToolStripMenuItem})
        Me.AirportChartsTabToolStripMenuItem.Name = "AirportChartsTabToolStripMenuItem"
        Me.AirportChartsTabToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.AirportChartsTabToolStripMenuItem.Text = "Airport Charts Tab"
        '
        'AirportChartPanelToolStripMenuItem
        '
        Me.AirportChartPanelToolStripMenuItem.Checked = True
        Me.AirportChartPanelToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AirportChartPanelToolStripMenuItem.Name = "AirportChartPanelToolStripMenuItem"
        Me.AirportChartPanelToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.AirportChartPanelToolStripMenuItem.Text = "Chart Panel"
        '
        'AirportViewerToolbarToolStripMenuItem
        '
        Me.AirportViewerToolbarToolStripMenuItem.Checked = True
        Me.AirportViewerToolbarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AirportViewerToolbarToolStripMenuItem.Name = "AirportViewerToolbarToolStripMenuItem"
        Me.AirportViewerToolbarToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.AirportViewerToolbarToolStripMenuItem.Text = "Viewer Toolbar"
        '
        'EnrouteChartsTabToolStripMenuItem
        '
        Me.EnrouteChartsTabToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnrouteChartPanelToolStripMenuItem, Me.EnrouteChartOverviewToolStripMenuItem, Me.EnrouteViewerToolbarToolStripMenuItem})
        Me.EnrouteChartsTabToolStripMenuItem.Name = "EnrouteChartsTabToolStripMenuItem"
        Me.EnrouteChartsTabToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.EnrouteChartsTabToolStripMenuItem.Text = "Enroute Charts Tab"
        '
        'EnrouteChartPanelToolStripMenuItem
        '
        Me.EnrouteChartPanelToolStripMenuItem.Checked = True
        Me.EnrouteChartPanelToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnrouteChartPanelToolStripMenuItem.Name = "EnrouteChartPanelToolStripMenuItem"
        Me.EnrouteChartPanelToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.EnrouteChartPanelToolStripMenuItem.Text = "Chart Panel"
        '
        'EnrouteChartOverviewToolStripMenuItem
        '
        Me.EnrouteChartOverviewToolStripMenuItem.Checked = True
        Me.EnrouteChartOverviewToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnrouteChartOverviewToolStripMenuItem.Name = "EnrouteChartOverviewToolStripMenuItem"
        Me.EnrouteChartOverviewToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.EnrouteChartOverviewToolStripMenuItem.Text = "Chart Overview"
        '
        'EnrouteViewerToolbarToolStripMenuItem
        '
        Me.EnrouteViewerToolbarToolStripMenuItem.Checked = True
        Me.EnrouteViewerToolbarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnrouteViewerToolbarToolStripMenuItem.Name = "EnrouteViewerToolbarToolStripMenuItem"
        Me.EnrouteViewerToolbarToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.EnrouteViewerToolbarToolStripMenuItem.Text = "Viewer Toolbar"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(172, 6)
        '
        'FullscreenModeToolStripMenuItem
        '
        Me.FullscreenModeToolStripMenuItem.Name = "FullscreenModeToolStripMenuItem"
        Me.FullscreenModeToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.FullscreenModeToolStripMenuItem.Text = "Fullscreen Mode"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OnlineHelpToolStripMenuItem, Me.ChartsUnlimitedToolStripMenuItem, Me.CheckForUpdatesToolStripMenuItem, Me.ToolStripMenuItem6, Me.AboutNDACToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'OnlineHelpToolStripMenuItem
        '
        Me.OnlineHelpToolStripMenuItem.Name = "OnlineHelpToolStripMenuItem"
        Me.OnlineHelpToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.OnlineHelpToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.OnlineHelpToolStripMenuItem.Text = "Online Help"
        '
        'ChartsUnlimitedToolStripMenuItem
        '
        Me.ChartsUnlimitedToolStripMenuItem.Name = "ChartsUnlimitedToolStripMenuItem"
        Me.ChartsUnlimitedToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ChartsUnlimitedToolStripMenuItem.Text = "Charts Subscription"
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for Updates"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(199, 6)
        '
        'AboutNDACToolStripMenuItem
        '
        Me.AboutNDACToolStripMenuItem.Name = "AboutNDACToolStripMenuItem"
        Me.AboutNDACToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AboutNDACToolStripMenuItem.Text = "About Lorravo Charts"
        '
        'ContextMenuStripManageContent
        '
        Me.ContextMenuStripManageContent.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemContentOpen, Me.ToolStripMenuItemDownload, Me.ToolStripMenuItemDeleteContent})
        Me.ContextMenuStripManageContent.Name = "ContextMenuStripManageContent"
        Me.ContextMenuStripManageContent.ShowImageMargin = False
        Me.ContextMenuStripManageContent.Size = New System.Drawing.Size(190, 70)
        '
        'ToolStripMenuItemContentOpen
        '
        Me.ToolStripMenuItemContentOpen.Name = "ToolStripMenuItemContentOpen"
        Me.ToolStripMenuItemContentOpen.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItemContentOpen.Text = "Open"
        '
        'ToolStripMenuItemDownload
        '
        Me.ToolStripMenuItemDownload.Name = "ToolStripMenuItemDownload"
        Me.ToolStripMenuItemDownload.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItemDownload.Text = "Download latest version"
        '
        'ToolStripMenuItemDeleteContent
        '
        Me.ToolStripMenuItemDeleteContent.Name = "ToolStripMenuItemDeleteContent"
        Me.ToolStripMenuItemDeleteContent.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItemDeleteContent.Text = "Delete from local database"
        '
        'ToolTipContentInfo
        '
        Me.ToolTipContentInfo.AutoPopDelay = 5000
        Me.ToolTipContentInfo.InitialDelay = 2000
        Me.ToolTipContentInfo.ReshowDelay = 2000
        '
        'AxHttp1
        '
        Me.AxHttp1.Enabled = True
        Me.AxHttp1.Location = New System.Drawing.Point(0, 0)
        Me.AxHttp1.Name = "AxHttp1"
        Me.AxHttp1.OcxState = CType(resources.GetObject("AxHttp1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxHttp1.Size = New System.Drawing.Size(0, 0)
        Me.AxHttp1.TabIndex = 20
        '
        'PanelGUIOverlay
        '
        Me.PanelGUIOverlay.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.PanelGUIOverlay.Controls.Add(Me.LabelGUIOverlaySyncServer)
        Me.PanelGUIOverlay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGUIOverlay.Location = New System.Drawing.Point(0, 0)
        Me.PanelGUIOverlay.Name = "PanelGUIOverlay"
        Me.PanelGUIOverlay.Size = New System.Drawing.Size(1007, 699)
        Me.PanelGUIOverlay.TabIndex = 23
        '
        'LabelGUIOverlaySyncServer
        '
        Me.LabelGUIOverlaySyncServer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelGUIOverlaySyncServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelGUIOverlaySyncServer.ForeColor = System.Drawing.Color.White
        Me.LabelGUIOverlaySyncServer.Location = New System.Drawing.Point(0, 0)
        Me.LabelGUIOverlaySyncServer.Name = "LabelGUIOverlaySyncServer"
        Me.LabelGUIOverlaySyncServer.Size = New System.Drawing.Size(1007, 699)
        Me.LabelGUIOverlaySyncServer.TabIndex = 0
        Me.LabelGUIOverlaySyncServer.Text = "Connecting to account..."
        Me.LabelGUIOverlaySyncServer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FormMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(1007, 699)
        Me.Controls.Add(Me.TabControlFramework)
        Me.Controls.Add(Me.MenuStripMain)
        Me.Controls.Add(Me.StatusBarAirportCharts)
        Me.Controls.Add(Me.PanelMenuBorder2)
        Me.Controls.Add(Me.PanelGUIOverlay)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStripMain
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.PanelAirportChartsLeft.ResumeLayout(False)
        Me.PanelAirportChartsLeft.PerformLayout()
        Me.PanelChartsCharts.ResumeLayout(False)
        Me.GroupBoxAirportCharts.ResumeLayout(False)
        Me.PanelAirportChartList.ResumeLayout(False)
        Me.PanelAirportChartList.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelAirportChartsListFilter.ResumeLayout(False)
        Me.PanelAirportChartsListFilter.PerformLayout()
        Me.PanelAirportMissing.ResumeLayout(False)
        Me.PanelChartsAirports.ResumeLayout(False)
        Me.TabControlAirportChartsMain.ResumeLayout(False)
        Me.TabPageAirportChartsMainAirports.ResumeLayout(False)
        Me.TabPageAirportChartsMainAirports.PerformLayout()
        Me.ToolStripAirportControl.ResumeLayout(False)
        Me.ToolStripAirportControl.PerformLayout()
        Me.TabPageAirportChartsMainRoutes.ResumeLayout(False)
        Me.TabPageAirportChartsMainRoutes.PerformLayout()
        Me.PanelMenuBorder2.ResumeLayout(False)
        CType(Me.StatusBarMainPanelItemCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarMainPanelItemInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarMainPanelItemInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarMainPanelItemInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarMainPanelItemInfo4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlFramework.ResumeLayout(False)
        Me.TabPageFrameworkAirportCharts.ResumeLayout(False)
        Me.GroupBoxChartViewer.ResumeLayout(False)
        Me.PanelToolbarAirportCharts.ResumeLayout(False)
        Me.PanelToolbarAirportCharts.PerformLayout()
        Me.TabPageFrameworkEnrouteCharts.ResumeLayout(False)
        Me.GroupBoxEnrouteChartViewer.ResumeLayout(False)
        Me.PanelToolbarEnrouteCharts.ResumeLayout(False)
        Me.PanelToolbarEnrouteCharts.PerformLayout()
        Me.PanelEnrouteChartsLeft.ResumeLayout(False)
        Me.GroupBoxEnrouteChartList.ResumeLayout(False)
        Me.GroupBoxEnrouteChartOverview.ResumeLayout(False)
        Me.TabPageFrameworkLearningCenter.ResumeLayout(False)
        Me.TabControlLearningCenter.ResumeLayout(False)
        Me.TabPageLearningCenterVideoTraining.ResumeLayout(False)
        Me.PanelVideoControls.ResumeLayout(False)
        Me.PanelVideoControls.PerformLayout()
        CType(Me.TrackBarVideoTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarVideoVolume, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.PanelVideoListLeft.ResumeLayout(False)
        Me.GroupBoxVideoList.ResumeLayout(False)
        Me.GroupBoxVideoList.PerformLayout()
        Me.ToolStripVideoControl.ResumeLayout(False)
        Me.ToolStripVideoControl.PerformLayout()
        Me.GroupBoxVideoName.ResumeLayout(False)
        Me.GroupBoxVideoAuthor.ResumeLayout(False)
        Me.GroupBoxVideoDVDName.ResumeLayout(False)
        Me.GroupBoxVideoDescription.ResumeLayout(False)
        Me.GroupBoxVideoDescription.PerformLayout()
        Me.TabPageLearningCenterOnlineContents.ResumeLayout(False)
        Me.TabPageLearningCenterOnlineContents.PerformLayout()
        Me.TabPageFrameworkDownload.ResumeLayout(False)
        Me.TabControlDownloadProcess.ResumeLayout(False)
        Me.TabPageDownloadProcessQueue.ResumeLayout(False)
        Me.TabPageDownloadProcessQueue.PerformLayout()
        CType(Me.TableDownloadQueue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripDownloadQueue.ResumeLayout(False)
        Me.ToolStripDownloadQueue.ResumeLayout(False)
        Me.ToolStripDownloadQueue.PerformLayout()
        Me.TabPageDownloadProcessLog.ResumeLayout(False)
        Me.TabPageDownloadProcessLog.PerformLayout()
        Me.TabControlDownloadItems.ResumeLayout(False)
        Me.TabPageDownloadOtherDownloads.ResumeLayout(False)
        Me.ContextMenuStripDownloadIndex.ResumeLayout(False)
        Me.PanelOtherDownloadsBottom.ResumeLayout(False)
        Me.PanelOtherDownloadsBottom.PerformLayout()
        Me.ToolStripOtherDownloadsSelection.ResumeLayout(False)
        Me.ToolStripOtherDownloadsSelection.PerformLayout()
        Me.PanelIndexControl.ResumeLayout(False)
        Me.MenuStripMain.ResumeLayout(False)
        Me.MenuStripMain.PerformLayout()
        Me.ContextMenuStripManageContent.ResumeLayout(False)
        CType(Me.AxHttp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGUIOverlay.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
