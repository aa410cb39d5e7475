Partial Class FormFind
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPageAirports As System.Windows.Forms.TabPage
    Friend WithEvents TabPageCharts As System.Windows.Forms.TabPage
    Friend WithEvents LabelAirportsFind As System.Windows.Forms.Label
    Friend WithEvents LabelAirportsInstructions As System.Windows.Forms.Label
    Friend WithEvents TextBoxAirportsFind As System.Windows.Forms.TextBox
    Friend WithEvents ListViewAirports As System.Windows.Forms.ListView
    Friend WithEvents PanelAirports As System.Windows.Forms.Panel
    Friend WithEvents TextBoxChartsFind As System.Windows.Forms.TextBox
    Friend WithEvents LabelChartsFind As System.Windows.Forms.Label
    Friend WithEvents LabelChartsInstructions As System.Windows.Forms.Label
    Friend WithEvents PanelCharts As System.Windows.Forms.Panel
    Friend WithEvents ListViewCharts As System.Windows.Forms.ListView
    Friend WithEvents LabelChartsAirport As System.Windows.Forms.Label
    Friend WithEvents LabelChartsCountry As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeaderChartsChartName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderChartsAirportName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderChartsCountryName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderChartsICAOCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderAirportsAirportName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderAirportsICAOCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderAirportsCountry As System.Windows.Forms.ColumnHeader
    Friend WithEvents TextBoxAirportsCountry As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxChartsCountry As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxChartsAirport As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAirportsClose As System.Windows.Forms.Button
    Friend WithEvents ButtonAirportsFind As System.Windows.Forms.Button
    Friend WithEvents ButtonChartsFind As System.Windows.Forms.Button
    Friend WithEvents ButtonChartsClose As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanelItemStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanelItemCount As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ColumnHeaderAirportsInstalled As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormFind))
        Me.TabControlMain = New System.Windows.Forms.TabControl
        Me.TabPageAirports = New System.Windows.Forms.TabPage
        Me.ListViewAirports = New System.Windows.Forms.ListView
        Me.ColumnHeaderAirportsICAOCode = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderAirportsAirportName = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderAirportsCountry = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderAirportsInstalled = New System.Windows.Forms.ColumnHeader
        Me.PanelAirports = New System.Windows.Forms.Panel
        Me.TextBoxAirportsCountry = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonAirportsClose = New System.Windows.Forms.Button
        Me.ButtonAirportsFind = New System.Windows.Forms.Button
        Me.TextBoxAirportsFind = New System.Windows.Forms.TextBox
        Me.LabelAirportsFind = New System.Windows.Forms.Label
        Me.LabelAirportsInstructions = New System.Windows.Forms.Label
        Me.TabPageCharts = New System.Windows.Forms.TabPage
        Me.ListViewCharts = New System.Windows.Forms.ListView
        Me.ColumnHeaderChartsChartName = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderChartsICAOCode = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderChartsAirportName = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderChartsCountryName = New System.Windows.Forms.ColumnHeader
        Me.PanelCharts = New System.Windows.Forms.Panel
        Me.ButtonChartsFind = New System.Windows.Forms.Button
        Me.ButtonChartsClose = New System.Windows.Forms.Button
        Me.TextBoxChartsFind = New System.Windows.Forms.TextBox
        Me.LabelChartsFind = New System.Windows.Forms.Label
        Me.LabelChartsInstructions = New System.Windows.Forms.Label
        Me.TextBoxChartsCountry = New System.Windows.Forms.TextBox
        Me.TextBoxChartsAirport = New System.Windows.Forms.TextBox
        Me.LabelChartsCountry = New System.Windows.Forms.Label
        Me.LabelChartsAirport = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanelItemStatus = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanelItemCount = New System.Windows.Forms.StatusBarPanel
        Me.TabControlMain.SuspendLayout()
        Me.TabPageAirports.SuspendLayout()
        Me.PanelAirports.SuspendLayout()
        Me.TabPageCharts.SuspendLayout()
        Me.PanelCharts.SuspendLayout()
        CType(Me.StatusBarPanelItemStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanelItemCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControlMain
        '
        Me.TabControlMain.Controls.Add(Me.TabPageAirports)
        Me.TabControlMain.Controls.Add(Me.TabPageCharts)
        Me.TabControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlMain.ImageList = Me.ImageList1
        Me.TabControlMain.ItemSize = New System.Drawing.Size(69, 19)
        Me.TabControlMain.Location = New System.Drawing.Point(0, 5)
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedIndex = 0
        Me.TabControlMain.Size = New System.Drawing.Size(499, 402)
        Me.TabControlMain.TabIndex = 0
        '
        'TabPageAirports
        '
        Me.TabPageAirports.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageAirports.Controls.Add(Me.ListViewAirports)
        Me.TabPageAirports.Controls.Add(Me.PanelAirports)
        Me.TabPageAirports.ImageIndex = 0
        Me.TabPageAirports.Location = New System.Drawing.Point(4, 23)
        Me.TabPageAirports.Name = "TabPageAirports"
        Me.TabPageAirports.Size = New System.Drawing.Size(491, 375)
        Me.TabPageAirports.TabIndex = 0
        Me.TabPageAirports.Text = "Airports"
        '
        'ListViewAirports
        '
        Me.ListViewAirports.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderAirportsICAOCode, Me.ColumnHeaderAirportsAirportName, Me.ColumnHeaderAirportsCountry, Me.ColumnHeaderAirportsInstalled})
        Me.ListViewAirports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewAirports.FullRowSelect = True
        Me.ListViewAirports.Location = New System.Drawing.Point(0, 96)
        Me.ListViewAirports.MultiSelect = False
        Me.ListViewAirports.Name = "ListViewAirports"
        Me.ListViewAirports.Size = New System.Drawing.Size(491, 279)
        Me.ListViewAirports.TabIndex = 6
        Me.ListViewAirports.UseCompatibleStateImageBehavior = False
        Me.ListViewAirports.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderAirportsICAOCode
        '
        Me.ColumnHeaderAirportsICAOCode.Text = "ICAO"
        Me.ColumnHeaderAirportsICAOCode.Width = 47
        '
        'ColumnHeaderAirportsAirportName
        '
        Me.ColumnHeaderAirportsAirportName.Text = "Airport"
        Me.ColumnHeaderAirportsAirportName.Width = 200
        '
        'ColumnHeaderAirportsCountry
        '
        Me.ColumnHeaderAirportsCountry.Text = "Country"
        Me.ColumnHeaderAirportsCountry.Width = 171
        '
        'ColumnHeaderAirportsInstalled
        '
        Me.ColumnHeaderAirportsInstalled.Text = "Installed"
        '
        'PanelAirports
        '
        Me.PanelAirports.Controls.Add(Me.TextBoxAirportsCountry)
        Me.PanelAirports.Controls.Add(Me.Label1)
        Me.PanelAirports.Controls.Add(Me.ButtonAirportsClose)
        Me.PanelAirports.Controls.Add(Me.ButtonAirportsFind)
        Me.PanelAirports.Controls.Add(Me.TextBoxAirportsFind)
        Me.PanelAirports.Controls.Add(Me.LabelAirportsFind)
        Me.PanelAirports.Controls.Add(Me.LabelAirportsInstructions)
        Me.PanelAirports.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelAirports.Location = New System.Drawing.Point(0, 0)
        Me.PanelAirports.Name = "PanelAirports"
        Me.PanelAirports.Size = New System.Drawing.Size(491, 96)
        Me.PanelAirports.TabIndex = 0
        '
        'TextBoxAirportsCountry
        '
        Me.TextBoxAirportsCountry.Location = New System.Drawing.Point(72, 64)
        Me.TextBoxAirportsCountry.Name = "TextBoxAirportsCountry"
        Me.TextBoxAirportsCountry.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxAirportsCountry.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(8, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 20)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Country"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonAirportsClose
        '
        Me.ButtonAirportsClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonAirportsClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonAirportsClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ButtonAirportsClose.Location = New System.Drawing.Point(413, 63)
        Me.ButtonAirportsClose.Name = "ButtonAirportsClose"
        Me.ButtonAirportsClose.Size = New System.Drawing.Size(64, 20)
        Me.ButtonAirportsClose.TabIndex = 5
        Me.ButtonAirportsClose.Text = "Close"
        '
        'ButtonAirportsFind
        '
        Me.ButtonAirportsFind.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonAirportsFind.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ButtonAirportsFind.Location = New System.Drawing.Point(413, 31)
        Me.ButtonAirportsFind.Name = "ButtonAirportsFind"
        Me.ButtonAirportsFind.Size = New System.Drawing.Size(64, 20)
        Me.ButtonAirportsFind.TabIndex = 4
        Me.ButtonAirportsFind.Text = "Find"
        '
        'TextBoxAirportsFind
        '
        Me.TextBoxAirportsFind.Location = New System.Drawing.Point(72, 32)
        Me.TextBoxAirportsFind.Name = "TextBoxAirportsFind"
        Me.TextBoxAirportsFind.Size = New System.Drawing.Size(335, 20)
        Me.TextBoxAirportsFind.TabIndex = 2
        '
        'LabelAirportsFind
        '
        Me.LabelAirportsFind.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelAirportsFind.Location = New System.Drawing.Point(8, 32)
        Me.LabelAirportsFind.Name = "LabelAirportsFind"
        Me.LabelAirportsFind.Size = New System.Drawing.Size(56, 20)
        Me.LabelAirportsFind.TabIndex = 1
        Me.LabelAirportsFind.Text = "Find what"
        Me.LabelAirportsFind.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelAirportsInstructions
        '
        Me.LabelAirportsInstructions.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelAirportsInstructions.Location = New System.Drawing.Point(8, 8)
        Me.LabelAirportsInstructions.Name = "LabelAirportsInstructions"
        Me.LabelAirportsInstructions.Size = New System.Drawing.Size(344, 16)
        Me.LabelAirportsInstructions.TabIndex = 0
        Me.LabelAirportsInstructions.Text = "Search airports by typing ICAO/IATA code, airport or city name."
        '
        'TabPageCharts
        '
        Me.TabPageCharts.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageCharts.Controls.Add(Me.ListViewCharts)
        Me.TabPageCharts.Controls.Add(Me.PanelCharts)
        Me.TabPageCharts.ImageIndex = 1
        Me.TabPageCharts.Location = New System.Drawing.Point(4, 23)
        Me.TabPageCharts.Name = "TabPageCharts"
        Me.TabPageCharts.Size = New System.Drawing.Size(491, 375)
        Me.TabPageCharts.TabIndex = 1
        Me.TabPageCharts.Text = "Charts"
        '
        'ListViewCharts
        '
        Me.ListViewCharts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderChartsChartName, Me.ColumnHeaderChartsICAOCode, Me.ColumnHeaderChartsAirportName, Me.ColumnHeaderChartsCountryName})
        Me.ListViewCharts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewCharts.FullRowSelect = True
        Me.ListViewCharts.Location = New System.Drawing.Point(0, 133)
        Me.ListViewCharts.MultiSelect = False
        Me.ListViewCharts.Name = "ListViewCharts"
        Me.ListViewCharts.Size = New System.Drawing.Size(491, 242)
        Me.ListViewCharts.TabIndex = 12
        Me.ListViewCharts.UseCompatibleStateImageBehavior = False
        Me.ListViewCharts.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderChartsChartName
        '
        Me.ColumnHeaderChartsChartName.Text = "Chart"
        Me.ColumnHeaderChartsChartName.Width = 163
        '
        'ColumnHeaderChartsICAOCode
        '
        Me.ColumnHeaderChartsICAOCode.Text = "ICAO"
        Me.ColumnHeaderChartsICAOCode.Width = 46
        '
        'ColumnHeaderChartsAirportName
        '
        Me.ColumnHeaderChartsAirportName.Text = "Airport"
        Me.ColumnHeaderChartsAirportName.Width = 118
        '
        'ColumnHeaderChartsCountryName
        '
        Me.ColumnHeaderChartsCountryName.Text = "Country"
        Me.ColumnHeaderChartsCountryName.Width = 112
        '
        'PanelCharts
        '
        Me.PanelCharts.Controls.Add(Me.ButtonChartsFind)
        Me.PanelCharts.Controls.Add(Me.ButtonChartsClose)
        Me.PanelCharts.Controls.Add(Me.TextBoxChartsFind)
        Me.PanelCharts.Controls.Add(Me.LabelChartsFind)
        Me.PanelCharts.Controls.Add(Me.LabelChartsInstructions)
        Me.PanelCharts.Controls.Add(Me.TextBoxChartsCountry)
        Me.PanelCharts.Controls.Add(Me.TextBoxChartsAirport)
        Me.PanelCharts.Controls.Add(Me.LabelChartsCountry)
        Me.PanelCharts.Controls.Add(Me.LabelChartsAirport)
        Me.PanelCharts.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCharts.Location = New System.Drawing.Point(0, 0)
        Me.PanelCharts.Name = "PanelCharts"
        Me.PanelCharts.Size = New System.Drawing.Size(491, 133)
        Me.PanelCharts.TabIndex = 10
        '
        'ButtonChartsFind
        '
        Me.ButtonChartsFind.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonChartsFind.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ButtonChartsFind.Location = New System.Drawing.Point(413, 47)
        Me.ButtonChartsFind.Name = "ButtonChartsFind"
        Me.ButtonChartsFind.Size = New System.Drawing.Size(64, 20)
        Me.ButtonChartsFind.TabIndex = 10
        Me.ButtonChartsFind.Text = "Find"
        '
        'ButtonChartsClose
        '
        Me.ButtonChartsClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonChartsClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ButtonChartsClose.Location = New System.Drawing.Point(413, 79)
        Me.ButtonChartsClose.Name = "ButtonChartsClose"
        Me.ButtonChartsClose.Size = New System.Drawing.Size(64, 20)
        Me.ButtonChartsClose.TabIndex = 11
        Me.ButtonChartsClose.Text = "Close"
        '
        'TextBoxChartsFind
        '
        Me.TextBoxChartsFind.Location = New System.Drawing.Point(72, 47)
        Me.TextBoxChartsFind.Name = "TextBoxChartsFind"
        Me.TextBoxChartsFind.Size = New System.Drawing.Size(335, 20)
        Me.TextBoxChartsFind.TabIndex = 7
        '
        'LabelChartsFind
        '
        Me.LabelChartsFind.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelChartsFind.Location = New System.Drawing.Point(8, 47)
        Me.LabelChartsFind.Name = "LabelChartsFind"
        Me.LabelChartsFind.Size = New System.Drawing.Size(56, 20)
        Me.LabelChartsFind.TabIndex = 6
        Me.LabelChartsFind.Text = "Find what"
        Me.LabelChartsFind.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelChartsInstructions
        '
        Me.LabelChartsInstructions.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelChartsInstructions.Location = New System.Drawing.Point(8, 8)
        Me.LabelChartsInstructions.Name = "LabelChartsInstructions"
        Me.LabelChartsInstructions.Size = New System.Drawing.Size(416, 36)
        Me.LabelChartsInstructions.TabIndex = 5
        Me.LabelChartsInstructions.Text = "Search charts by typing the chart name. Airport and country can also be specified. Note: only charts of locally installed airports will be searched."
        '
        'TextBoxChartsCountry
        '
        Me.TextBoxChartsCountry.Location = New System.Drawing.Point(72, 103)
        Me.TextBoxChartsCountry.Name = "TextBoxChartsCountry"
        Me.TextBoxChartsCountry.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxChartsCountry.TabIndex = 9
        '
        'TextBoxChartsAirport
        '
        Me.TextBoxChartsAirport.Location = New System.Drawing.Point(72, 79)
        Me.TextBoxChartsAirport.Name = "TextBoxChartsAirport"
        Me.TextBoxChartsAirport.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxChartsAirport.TabIndex = 8
        '
        'LabelChartsCountry
        '
        Me.LabelChartsCountry.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelChartsCountry.Location = New System.Drawing.Point(8, 103)
        Me.LabelChartsCountry.Name = "LabelChartsCountry"
        Me.LabelChartsCountry.Size = New System.Drawing.Size(56, 20)
        Me.LabelChartsCountry.TabIndex = 11
        Me.LabelChartsCountry.Text = "Country"
        Me.LabelChartsCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelChartsAirport
        '
        Me.LabelChartsAirport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelChartsAirport.Location = New System.Drawing.Point(8, 79)
        Me.LabelChartsAirport.Name = "LabelChartsAirport"
        Me.LabelChartsAirport.Size = New System.Drawing.Size(56, 20)
        Me.LabelChartsAirport.TabIndex = 10
        Me.LabelChartsAirport.Text = "Airport"
        Me.LabelChartsAirport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'StatusBar1
        '
        Me.StatusBar1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.StatusBar1.Location = New System.Drawing.Point(0, 407)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanelItemStatus, Me.StatusBarPanelItemCount})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(499, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 2
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanelItemStatus
        '
        Me.StatusBarPanelItemStatus.Name = "StatusBarPanelItemStatus"
        '
        'StatusBarPanelItemCount
        '
        Me.StatusBarPanelItemCount.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanelItemCount.Name = "StatusBarPanelItemCount"
        Me.StatusBarPanelItemCount.Width = 399
        '
        'FormFind
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonAirportsClose
        Me.ClientSize = New System.Drawing.Size(499, 429)
        Me.Controls.Add(Me.TabControlMain)
        Me.Controls.Add(Me.StatusBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormFind"
        Me.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Find"
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPageAirports.ResumeLayout(False)
        Me.PanelAirports.ResumeLayout(False)
        Me.PanelAirports.PerformLayout()
        Me.TabPageCharts.ResumeLayout(False)
        Me.PanelCharts.ResumeLayout(False)
        Me.PanelCharts.PerformLayout()
        CType(Me.StatusBarPanelItemStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanelItemCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
