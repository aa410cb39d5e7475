Partial Class FormMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents StatusBarMainPanelItemCode As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarMainPanelItemInfo1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarMainPanelItemInfo2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents PanelChartFilterSpacer As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxEnrouteChartOverview As System.Windows.Forms.GroupBox
    Friend WithEvents TabPageFrameworkLearningCenter As System.Windows.Forms.TabPage
    Friend WithEvents TabPageLearningCenterVideoTraining As System.Windows.Forms.TabPage
    Friend WithEvents TabPageLearningCenterOnlineContents As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxVideoList As System.Windows.Forms.GroupBox
    Friend WithEvents SplitterVideo As System.Windows.Forms.Splitter
    Friend WithEvents TreeViewVideos As System.Windows.Forms.TreeView
    Friend WithEvents PanelVideoListDivider2 As System.Windows.Forms.Panel
    Friend WithEvents LabelVideoDVDNameValue As System.Windows.Forms.Label
    Friend WithEvents LinkLabelVideoDVDURL As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelVideoNameValue As System.Windows.Forms.Label
    Friend WithEvents ToolBarVideoControl As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonVideoControlPlay As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonVideoControlPause As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonVideoControlStop As System.Windows.Forms.ToolBarButton
    Friend WithEvents TrackBarVideoTime As System.Windows.Forms.TrackBar
    Friend WithEvents TabControlLearningCenter As System.Windows.Forms.TabControl
    Friend WithEvents TrackBarVideoVolume As System.Windows.Forms.TrackBar
    Friend WithEvents ToolBarButtonVideoControlSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonVideoControlFullscreen As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelVideoControls As System.Windows.Forms.Panel
    Friend WithEvents LabelVideoControlVolume As System.Windows.Forms.Label
    Friend WithEvents LabelVideoControlTime As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxVideoDescriptionValue As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxVideoName As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxVideoAuthor As System.Windows.Forms.GroupBox
    Friend WithEvents LabelVideoAuthorValue As System.Windows.Forms.Label
    Friend WithEvents GroupBoxVideoDVDName As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxVideoDescription As System.Windows.Forms.GroupBox
    Friend WithEvents ThumbnailViewerEnrouteChart As TallComponents.Interaction.WinForms.Controls.ThumbnailsViewer
    Friend WithEvents DocumentAirportChart As TallComponents.PDF.Document
    Friend WithEvents DocumentEnrouteChart As TallComponents.PDF.Document
    Friend WithEvents DocumentTempPrintChart As TallComponents.PDF.Document
    Friend WithEvents PanelVideoListLeft As System.Windows.Forms.Panel

End Class
