Option Strict Off
Option Explicit On

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Internal Variables"

    'Program constants
    Public Const strPrivateKey As String = "YOUR_PRIVATE_KEY"

    ''' <summary>
    ''' Public Const values are compiled into every assembly that reads them. After changing one,
    ''' rebuild every other project that uses it, or that project keeps the old value.
    ''' </summary>
    Public Const strServerLocalPathWebService As String = "/service.asmx"
    ''' <summary>
    ''' Like the web service path, each of these starts with a slash and names a page or folder on
    ''' the server. Being Const, none can be reassigned at run time, unlike strServerDomain below.
    ''' </summary>
    Public Const strServerLocalPathOnlineHelp As String = "/nsfb/onlinehelp/default.asp"
    ''' <summary>
    ''' The lone slash names the server root, so this is the only path here with nothing after the
    ''' leading slash.
    ''' </summary>
    Public Const strServerLocalPathPublisherWebsite As String = "/"
    ''' <summary>
    ''' This shares the "/nsfb/" prefix and the default.asp page name with the online help path. The
    ''' two differ only in the folder between them, so a change to that shared prefix has to be made
    ''' in both.
    ''' </summary>
    Public Const strServerLocalPathMediaLibrary As String = "/nsfb/medialibrary/default.asp"
    ''' <summary>
    ''' Unlike the page paths above, this is a directory-style path ending in a slash.
    ''' </summary>
    Public Const strServerLocalPathRESTAPI As String = "/api/1/"

    ''' <summary>
    ''' This is a bare file name with its extension and no folder, so any code that needs a full
    ''' path must join it to a directory first.
    ''' </summary>
    Public Const strExecutableName As String = "Charts.exe"

    'Logon constants
    Public Const strWebAccountPage As String = "/MyAccount.aspx"
    ''' <summary>
    ''' Like strWebAccountPage, this path ends in .aspx, while the help and library pages above end
    ''' in .asp. Both logon paths start with a slash and need a host before them to form an address.
    ''' </summary>
    Public Const strSubscriptionPage As String = "/Subscription.aspx"
    ''' <summary>
    ''' This is Nothing until assigned at run time. The path constants above begin with a slash and
    ''' carry no host of their own.
    ''' </summary>
    Public strServerDomain As String

    'Other config
    Public strSystemUnits As String

    ''' <summary>
    ''' A System.Threading.Timer runs its callback on a thread-pool thread, not on the UI thread, so
    ''' any control access from that callback must go through Invoke or BeginInvoke. Holding the
    ''' timer in this field also keeps it reachable. An unreferenced timer can be garbage-collected
    ''' and stop firing.
    ''' </summary>
    Friend WithEvents Timer1 As System.Threading.Timer

    'Other download items

    Public strApplicationCode As String
    ''' <summary>
    ''' With no initializer, these application strings also start as Nothing. The Len and
    ''' IsNullOrEmpty rule noted for the user strings below applies to them just the same.
    ''' </summary>
    Public strApplicationName As String
    Public strApplicationOwnerName As String

    ''' <summary>
    ''' Object fields default to Nothing, so any code that reads the current enroute chart, airport
    ''' or video must test for Nothing before touching a member. objCurrentlyLoadedAirportChart in
    ''' the other part of this class is set to Nothing explicitly, which has the same effect.
    ''' </summary>
    Public objCurrentlyLoadedEnrouteChart As EnrouteChart
    Public objCurrentlyLoadedAirport As Airport
    Public objCurrentlyLoadedVideo As Video

    ''' <summary>
    ''' Boolean defaults to False, so the form starts out treated as not full screen until code sets
    ''' this field.
    ''' </summary>
    Public isFullScreen As Boolean
    ''' <summary>
    ''' The strings in this block are Nothing until set. Len and String.IsNullOrEmpty treat Nothing
    ''' as empty, but calling an instance method such as Trim on it throws.
    ''' </summary>
    Public strUserKey As String
    ''' <summary>
    ''' Integer defaults to 0, so before any logon the user ID reads as 0 rather than Nothing.
    ''' </summary>
    Public intUserID As Integer
    ''' <summary>
    ''' Like strUserKey, these four strings hold Nothing until code assigns them, so an instance
    ''' call such as Trim or Length on any of them before logon throws.
    ''' </summary>
    Public strAccessToken As String
    Public strWebAccountLink As String
    Public strSubscriptionLink As String
    Public strChartSelectionRestriction As String

#End Region

    ' Main thread

    Public DownloadQueueManagerThread As Threading.Thread
    ''' <summary>
    ''' Windows Forms controls may be touched only from the thread that created them. Work done on
    ''' DownloadQueueManagerThread must send table, label and progress updates back through Invoke.
    ''' A direct call raises a cross-thread InvalidOperationException when run under the debugger.
    ''' </summary>
    Public dqm As New DownloadQueueManager


#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' WithEvents fields let Handles clauses attach event handlers. Assigning a new object to one
    ''' of these fields moves the handlers from the old object to the new one, and setting it to
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents MenuItemDownloadActionRemoveSelected As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' ContextMenuStrip and ToolStripMenuItem belong to the ToolStrip family, while many fields
    ''' further down use the older ContextMenu, MenuItem and ToolBar classes. Items from one family
    ''' cannot be added to a menu of the other, so a new entry must match the menu's family.
    ''' </summary>
    Friend WithEvents ContextMenuStripDownloadIndex As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripDownloadIndexDownloadLatest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDownloadIndexPreviousDownloads As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' An XPTable column shows data only once it sits in a ColumnModel that a Table uses. Declaring
    ''' the field alone puts nothing on screen.
    ''' </summary>
    Friend WithEvents TextColumnDownloadVersion As XPTable.Models.TextColumn

    ''' <summary>
    ''' The MenuStrip and the ToolStripMenuItem fields after it make up the ToolStrip-style main
    ''' menu, with File, View, Settings and Help at the top level.
    ''' </summary>
    Friend WithEvents MenuStripMain As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The fields named ToolStripMenuItem1 to ToolStripMenuItem6 are typed as ToolStripSeparator.
    ''' Despite their names, they are divider lines, not clickable items.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Import and export each have three entries, one for each database kind: airport charts,
    ''' enroute charts and videos. A new kind would need an item in both groups.
    ''' </summary>
    Friend WithEvents AirportChartDatabaseImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnrouteChartDatabaseImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VideoDatabaseImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AirportChartDatabaseExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnrouteChartDatabaseExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VideoDatabaseExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AirportIndexToGoogleEarthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' These View items each match a part of the layout: tabs, panels, toolbars and the enroute
    ''' overview. Each is an independent menu item, so checking one does not change another unless
    ''' its handler does so.
    ''' </summary>
    Friend WithEvents AirportChartsTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AirportChartPanelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AirportViewerToolbarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnrouteChartsTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnrouteChartPanelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnrouteChartOverviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnrouteViewerToolbarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FullscreenModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutPELLETORToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Both viewers are separate StandardPagesViewer instances from the TallComponents interaction
    ''' library, one for airport charts and one for enroute charts. Zooming or rotating in one
    ''' therefore leaves the other unchanged.
    ''' </summary>
    Friend WithEvents PageViewerAirportChart As TallComponents.Interaction.WinForms.Controls.StandardPagesViewer
    Friend WithEvents PageViewerEnrouteChart As TallComponents.Interaction.WinForms.Controls.StandardPagesViewer
    Friend WithEvents ContextMenuStripManageContent As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemDeleteContent As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' An XPTable ProgressBarColumn draws each cell's value as a bar. This one and
    ''' ProgressBarColumnAirportDownloadProgress are separate column objects, so settings changed on
    ''' one do not carry over to the other.
    ''' </summary>
    Friend WithEvents ProgressBarColumnProgress As XPTable.Models.ProgressBarColumn
    Friend WithEvents TextColumnAirportDownloadName As XPTable.Models.TextColumn
    Friend WithEvents TextColumnAirportDownloadICAO As XPTable.Models.TextColumn
    Friend WithEvents TextColumnAirportDownloadIATA As XPTable.Models.TextColumn
    Friend WithEvents TextColumnAirportDownloadCountry As XPTable.Models.TextColumn
    ''' <summary>
    ''' Unlike the text columns around it, this column holds numbers, so a chart count is stored as
    ''' a numeric cell value rather than as a string.
    ''' </summary>
    Friend WithEvents NumberColumnDownloadAirportCharts As XPTable.Models.NumberColumn
    Friend WithEvents TextColumnAirportDownloadLastUpdate As XPTable.Models.TextColumn
    Friend WithEvents TextColumnAirportDownloadPrice As XPTable.Models.TextColumn
    Friend WithEvents TextColumnAirportDownloadStatus As XPTable.Models.TextColumn
    Friend WithEvents ProgressBarColumnAirportDownloadProgress As XPTable.Models.ProgressBarColumn
    Friend WithEvents TextColumnAirportDownloadDetails As XPTable.Models.TextColumn
    ''' <summary>
    ''' The queue toolbar pairs a process button with a remove drop-down that offers four choices:
    ''' selected, pending, erroneous and completed. The same four choices reappear as the
    ''' MenuItemDownloadAction fields under the older ContextMenu, so changing one set's behaviour
    ''' leaves the other as it was.
    ''' </summary>
    Friend WithEvents ToolStripDownloadQueue As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonQueueProcess As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDropDownButtonQueueRemove As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItemQueueRemoveSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemQueueRemovePending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemQueueRemoveErroneous As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemQueueRemoveCompleted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestoreDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripDownloadQueue As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemDownloadQueueRemove As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ColumnHeader belongs to the standard ListView family, not to XPTable. These headers serve
    ''' XpListViewDownloadOther, whose other columns are declared further down.
    ''' </summary>
    Friend WithEvents ColumnHeaderDownloadOtherInstallStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripOtherDownloadsSelection As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonOtherDownloadsAddToQueue As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItemDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemContentOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChartsUnlimitedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A StatusBarPanel belongs to the older StatusBar control rather than a StatusStrip. It is
    ''' shown only while its bar's ShowPanels property is True.
    ''' </summary>
    Friend WithEvents StatusBarMainPanelItemInfo4 As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' The WebBrowser control wraps a COM component and can only be created on a single-threaded
    ''' apartment (STA) thread.
    ''' </summary>
    Friend WithEvents WebBrowserMedia As System.Windows.Forms.WebBrowser
    ''' <summary>
    ''' AxHttp is an ActiveX wrapper. The underlying COM control must be registered on the machine,
    ''' and it needs an STA thread just as the WebBrowser does.
    ''' </summary>
    Friend WithEvents AxHttp1 As AxEvlaLio.AxHttp
    ''' <summary>
    ''' A single ToolTip component can serve any number of controls. Its text is attached per
    ''' control through SetToolTip, not through a property on the control itself.
    ''' </summary>
    Friend WithEvents ToolTipContentInfo As System.Windows.Forms.ToolTip
    Friend WithEvents PanelIndexControl As System.Windows.Forms.Panel
    Friend WithEvents ButtonIndexControl As System.Windows.Forms.Button
    Friend WithEvents LabelSubscriptionDownloadNotification As System.Windows.Forms.Label
    Friend WithEvents PanelToolbarEnrouteChartsLogo As System.Windows.Forms.Panel
    Friend WithEvents ToolStripAirportControl As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonCollapseAirports As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The airport filter drop-down offers three choices: all, only outdated and only local. Since
    ''' each is its own menu item, keeping exactly one checked is up to the handlers.
    ''' </summary>
    Friend WithEvents ToolStripDropDownButtonFilterAirports As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlyOutdatedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlyLocalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' VlcControl comes from Vlc.DotNet.Forms and plays media through the native libVLC library.
    ''' The control must be able to find that library when it is initialized, or playback cannot
    ''' start.
    ''' </summary>
    Friend WithEvents VlcControl1 As Vlc.DotNet.Forms.VlcControl
    Friend WithEvents LabelBuffering As System.Windows.Forms.Label
    Friend WithEvents ToolStripVideoControl As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' Videos can be grouped by category, author or release date, with one menu item for each
    ''' grouping.
    ''' </summary>
    Friend WithEvents ToolStripDropDownButtonGroupVideos As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CategoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AuthorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReleaseDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ToolStrip1 carries the chart-type buttons A, G, D and T, the sort drop-down and the
    ''' print-selected button. These are separate buttons, not a radio group, so any limit to one
    ''' active type must come from code.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonChartTypeA As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Charts can be sorted by page number or by name, each through its own menu item under this
    ''' drop-down.
    ''' </summary>
    Friend WithEvents ToolStripDropDownButtonChartSort As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SortByPageNumberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortByNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonChartTypeG As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonChartTypeD As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonChartTypeT As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonChartPrintSelected As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' PanelGUIOverlay holds LabelGUIOverlaySyncServer. A panel covers whatever lies beneath it
    ''' only while it is visible and in front in the z-order.
    ''' </summary>
    Friend WithEvents PanelGUIOverlay As System.Windows.Forms.Panel
    Friend WithEvents LabelGUIOverlaySyncServer As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

#End Region

    ''' <summary>
    ''' This container is the one that Dispose in the other part of this class releases. It is
    ''' disposed only when disposing is True, and the Nothing check there covers a form whose
    ''' designer code created no components.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    'Download queue strings
    Public dsDownloadHistory As DataSet

    'Other downloads

    'Subscriptions

    Public dtSubscriptionStart As Date
    ''' <summary>
    ''' Date is a value type, so before assignment this holds Date.MinValue, not Nothing. An end
    ''' date that was never set therefore compares as earlier than any real date, so a test such as
    ''' end &lt; today reads it as already past.
    ''' </summary>
    Public dtSubscriptionEnd As Date

    Friend WithEvents PanelMenuBorder As System.Windows.Forms.Panel
    Friend WithEvents PanelMenuBorder2 As System.Windows.Forms.Panel
    Friend WithEvents ListViewAirportCharts As System.Windows.Forms.ListView
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents PanelChartsAirports As System.Windows.Forms.Panel
    Friend WithEvents PanelChartsCharts As System.Windows.Forms.Panel
    Friend WithEvents PanelDivider2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' ContextMenu is the older menu class. It appears when assigned to a control's ContextMenu
    ''' property or when Show is called, and each of its MenuItem entries raises its own Click
    ''' event.
    ''' </summary>
    Friend WithEvents ContextMenuListViewAirportCharts As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItemAirportChartOpen As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemAirportChartBookmark As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemAirportChartNote As System.Windows.Forms.MenuItem
    Friend WithEvents ListViewAirportChartsChartDescription As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' A ToolBar raises a single ButtonClick event for the whole bar. Its handler tells buttons
    ''' apart through the event's Button argument, because ToolBarButton has no Click event of its
    ''' own.
    ''' </summary>
    Friend WithEvents ToolBarRoutes As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonRouteNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonRouteOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonRouteSave As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Divider entries are ToolBarButton objects too, so each one takes a slot in the bar's Buttons
    ''' collection and shifts the index of every button after it.
    ''' </summary>
    Friend WithEvents ToolBarButtonRouteDivider1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents TreeViewRoutes As System.Windows.Forms.TreeView
    Friend WithEvents ContextMenuTreeViewRoutes As System.Windows.Forms.ContextMenu
    Friend WithEvents ToolBarButtonRouteImport As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A file dialog keeps its FileName between showings, so opening it again starts from the
    ''' previous choice unless code resets that property.
    ''' </summary>
    Friend WithEvents OpenFileDialogPLN As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolBarButtonRouteRemove As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonRouteProperties As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonRouteAddAirport As System.Windows.Forms.ToolBarButton
    Friend WithEvents ContextMenuTreeViewAreaPack As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItemAreaPackRemove As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExtenderMain As MenuExtender.MenuExtender
    Friend WithEvents RichTextBoxADI As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' TabControlFramework hosts the download, airport chart and enroute chart tab pages declared
    ''' further down. Page order is set by how the pages are added, not by field order.
    ''' </summary>
    Friend WithEvents TabControlFramework As System.Windows.Forms.TabControl
    ''' <summary>
    ''' A Splitter resizes the control docked just before it in docking order. Reordering docked
    ''' controls can leave a splitter resizing the wrong panel.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents TabPageFrameworkDownload As System.Windows.Forms.TabPage
    Friend WithEvents XpListView As XPListview.XPListView
    ''' <summary>
    ''' XPTable keeps columns in a ColumnModel and rows in a TableModel, and a Table shows one
    ''' against the other. Cells are matched to columns by position, so the cells in each row must
    ''' follow column order.
    ''' </summary>
    Friend WithEvents ColumnModelDownloadProgress As XPTable.Models.ColumnModel
    Friend WithEvents TableModelDownloadProgress As XPTable.Models.TableModel
    Friend WithEvents TextColumnDownloadProgressItemName As XPTable.Models.TextColumn
    Friend WithEvents TextColumnDownloadProgressStatus As XPTable.Models.TextColumn
    Friend WithEvents GroupBoxChartViewer As System.Windows.Forms.GroupBox
    Friend WithEvents LabelChartFilter As System.Windows.Forms.Label
    Friend WithEvents TextBoxChartFilter As System.Windows.Forms.TextBox
    Friend WithEvents ButtonChartFilterClear As System.Windows.Forms.Button
    Friend WithEvents TreeViewCountries As System.Windows.Forms.TreeView
    Friend WithEvents PanelAirportMissing As System.Windows.Forms.Panel
    Friend WithEvents LabelAirportMissingText As System.Windows.Forms.Label
    Friend WithEvents LabelAirportMissingStatus As System.Windows.Forms.Label
    Friend WithEvents ButtonMissingAirportDownload As System.Windows.Forms.Button
    ''' <summary>
    ''' The download process area splits into a queue page and a log page. The SplitterDownload
    ''' below resizes whichever control is docked just before it.
    ''' </summary>
    Friend WithEvents TabControlDownloadProcess As System.Windows.Forms.TabControl
    Friend WithEvents TabPageDownloadProcessQueue As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDownloadProcessLog As System.Windows.Forms.TabPage
    Friend WithEvents SplitterDownload As System.Windows.Forms.Splitter
    Friend WithEvents TextColumnDownloadProgressComment As XPTable.Models.TextColumn
    Friend WithEvents TableDownloadQueue As XPTable.Models.Table
    ''' <summary>
    ''' The log toolbar offers save, print and clear, with one divider button taking a slot between
    ''' save and print.
    ''' </summary>
    Friend WithEvents ToolBarDownloadLog As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonDownloadLogSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonDownloadLogSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonDownloadLogPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonDownloadLogClear As System.Windows.Forms.ToolBarButton
    Friend WithEvents TextBoxDownloadLog As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuToolbarBookmarks As System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' MenuItem1, MenuItem4, MenuItem5, MenuItem6 and MenuItem8 carry only numbered names. What
    ''' each does is set by its Text and handler, so check those before changing or removing any of
    ''' them.
    ''' </summary>
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The bookmarks, routes and find buttons sit beside three ContextMenu fields named for the
    ''' same toolbar features. Linking a button to a menu is done through the button's own
    ''' properties, not by these names.
    ''' </summary>
    Friend WithEvents ToolBarButtonBookmarks As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelToolbarChartsLogo As System.Windows.Forms.Panel
    Friend WithEvents ToolBarButtonRoutes As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonFind As System.Windows.Forms.ToolBarButton
    Friend WithEvents ContextMenuToolbarRoutes As System.Windows.Forms.ContextMenu
    Friend WithEvents ContextMenuToolbarFind As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItemRoutesCreate As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemRoutesOrganize As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemRoutesSeparator As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemAirportFind As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemChartFind As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemRouteAirportEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemRouteAirportRemove As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemRouteAirportOpen As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButtonGoToAirport As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' TabControlDownloadItems holds the other-downloads page, whose list view and bottom panel are
    ''' declared just after it.
    ''' </summary>
    Friend WithEvents TabControlDownloadItems As System.Windows.Forms.TabControl
    Friend WithEvents TabPageDownloadOtherDownloads As System.Windows.Forms.TabPage
    Friend WithEvents XpListViewDownloadOther As XPListview.XPListView
    Friend WithEvents ColumnHeaderDownloadOtherName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderDownloadOtherPurchaseStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderDownloadOtherVersion As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderDownloadOtherComments As System.Windows.Forms.ColumnHeader
    Friend WithEvents PanelOtherDownloadsBottom As System.Windows.Forms.Panel
    ''' <summary>
    ''' These three removal items, together with MenuItemDownloadActionRemoveSelected at the top of
    ''' the designer block, repeat the four ToolStripMenuItemQueueRemove choices in the older
    ''' MenuItem family.
    ''' </summary>
    Friend WithEvents MenuItemDownloadActionRemoveErroneous As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemDownloadActionRemoveCompleted As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemDownloadActionRemovePending As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A ToolBarButton shows a ContextMenu like this one as a drop-down only when its Style is
    ''' DropDownButton and the menu is set as its DropDownMenu.
    ''' </summary>
    Friend WithEvents ContextMenuToolbarDownloadQueueRemove As System.Windows.Forms.ContextMenu
    Friend WithEvents ToolBarButtonDownloadQueueDownloadInstall As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' SaveFileDialog has OverwritePrompt set to True by default, so choosing an existing file asks
    ''' before replacing it unless that property is turned off.
    ''' </summary>
    Friend WithEvents SaveFileDialogExport As System.Windows.Forms.SaveFileDialog
    Friend WithEvents StatusBarMainPanelItemInfo3 As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' The media browser toolbar has go-to, refresh, print, back and forward buttons, plus two
    ''' separators that take slots in the Buttons collection.
    ''' </summary>
    Friend WithEvents ToolBarButtonMediaBrowserGoTo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonMediaBrowserRefresh As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonMediaBrowserSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonMediaBrowserPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonMediaBrowserGoBack As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonMediaBrowserGoForward As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonMediaBrowserSeparator2 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' The go-to menu has online help and media library entries. Their names echo
    ''' strServerLocalPathOnlineHelp and strServerLocalPathMediaLibrary, but any link between them
    ''' is made in handler code, not by these declarations.
    ''' </summary>
    Friend WithEvents ContextMenuToolbarMediaBrowserGoTo As System.Windows.Forms.ContextMenu
    Friend WithEvents PanelMediaBrowserDivider As System.Windows.Forms.Panel
    Friend WithEvents ToolBarMediaBrowser As System.Windows.Forms.ToolBar
    Friend WithEvents MenuItemMediaBrowserGoToOnlineHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemMediaBrowserGoToMediaLibrary As System.Windows.Forms.MenuItem
    Friend WithEvents TabPageFrameworkAirportCharts As System.Windows.Forms.TabPage
    Friend WithEvents TabPageFrameworkEnrouteCharts As System.Windows.Forms.TabPage
    Friend WithEvents PanelEnrouteChartsLeft As System.Windows.Forms.Panel
    Friend WithEvents PanelAirportChartsLeft As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxAirportCharts As System.Windows.Forms.GroupBox
    Friend WithEvents PanelAirportChartList As System.Windows.Forms.Panel
    Friend WithEvents TabControlAirportChartsMain As System.Windows.Forms.TabControl
    Friend WithEvents ToolBarAirportChartMain As System.Windows.Forms.ToolBar
    Friend WithEvents StatusBarAirportCharts As System.Windows.Forms.StatusBar
    Friend WithEvents TabPageAirportChartsMainAirports As System.Windows.Forms.TabPage
    Friend WithEvents TabPageAirportChartsMainRoutes As System.Windows.Forms.TabPage
    Friend WithEvents SplitterEnrouteChartsVertical As System.Windows.Forms.Splitter
    Friend WithEvents ToolBarAirportChart As System.Windows.Forms.ToolBar
    Friend WithEvents GroupBoxEnrouteChartViewer As System.Windows.Forms.GroupBox
    Friend WithEvents ToolBarEnrouteChart As System.Windows.Forms.ToolBar
    Friend WithEvents PanelToolbarAirportCharts As System.Windows.Forms.Panel
    ''' <summary>
    ''' The airport chart toolbar buttons cover history, rotation, pan, zoom, print, note and
    ''' locate. Divider3 is declared before Divider1, which shows that field order says nothing
    ''' about button order; the Buttons collection sets that order.
    ''' </summary>
    Friend WithEvents ToolBarButtonAirportChartBack As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartForward As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartDivider3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartRotateCCW As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartRotateCW As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartDivider1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartPan As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartZoomIn As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartZoomOut As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartZoomRegion As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartZoomWidth As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartZoomPage As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartDivider2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartDivider4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartDivider5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartNote As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelAirportChartsListFilter As System.Windows.Forms.Panel
    Friend WithEvents PanelToolbarAirportChartsDivider As System.Windows.Forms.Panel
    Friend WithEvents PanelToolbarEnrouteCharts As System.Windows.Forms.Panel
    Friend WithEvents PanelToolbarEnrouteChartsDivider As System.Windows.Forms.Panel
    ''' <summary>
    ''' The enroute toolbar has nearly the same set of buttons as the airport toolbar, yet its back,
    ''' forward and pan buttons are declared near the end. Any change to one toolbar's layout has to
    ''' be made on the other by hand.
    ''' </summary>
    Friend WithEvents ToolBarButtonEnrouteChartButtonDivider1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartRotateCCW As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartRotateCW As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartDivider2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartZoomIn As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartZoomOut As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartZoomRegion As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartZoomWidth As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartZoomPage As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartDivider3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartDivider4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartNote As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartLocate As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartDivider5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAirportChartLocate As System.Windows.Forms.ToolBarButton
    Friend WithEvents TreeViewEnrouteCharts As System.Windows.Forms.TreeView
    Friend WithEvents ToolBarButtonEnrouteChartBack As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartForward As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEnrouteChartPan As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' There are four history menus, a back and a forward menu for each chart kind. The history
    ''' arrays in the other part of this class each hold 20 slots, indices 0 to 19, per direction
    ''' and kind.
    ''' </summary>
    Friend WithEvents ContextMenuAirportChartHistoryBack As System.Windows.Forms.ContextMenu
    Friend WithEvents ContextMenuAirportChartHistoryForward As System.Windows.Forms.ContextMenu
    Friend WithEvents ContextMenuEnrouteChartHistoryForward As System.Windows.Forms.ContextMenu
    Friend WithEvents ContextMenuEnrouteChartHistoryBack As System.Windows.Forms.ContextMenu
    Friend WithEvents GroupBoxEnrouteChartList As System.Windows.Forms.GroupBox

End Class
