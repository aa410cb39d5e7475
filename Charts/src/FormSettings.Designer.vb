<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.TextBoxConnectionServerURL = New System.Windows.Forms.TextBox()
        Me.LabelConnectionServerURL = New System.Windows.Forms.Label()
        Me.GroupBoxConnectionSettings = New System.Windows.Forms.GroupBox()
        Me.TabControlMain = New System.Windows.Forms.TabControl()
        Me.TabPageSettingsGeneral = New System.Windows.Forms.TabPage()
        Me.GroupBoxLocalUserFolder = New System.Windows.Forms.GroupBox()
        Me.LinkLabelLocalUserFolderPath = New System.Windows.Forms.LinkLabel()
        Me.GroupBoxGeneralCharts = New System.Windows.Forms.GroupBox()
        Me.CheckBoxRememberChartSettings = New System.Windows.Forms.CheckBox()
        Me.GroupBoxGeneralReminders = New System.Windows.Forms.GroupBox()
        Me.CheckBoxReminderBackup = New System.Windows.Forms.CheckBox()
        Me.LabelGeneralInstruction = New System.Windows.Forms.Label()
        Me.GroupBoxGeneralUnits = New System.Windows.Forms.GroupBox()
        Me.RadioButtonGeneralUnitsEnglish = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGeneralUnitsMetric = New System.Windows.Forms.RadioButton()
        Me.TabPageSettingsConnection = New System.Windows.Forms.TabPage()
        Me.GroupBoxConnectionProxy = New System.Windows.Forms.GroupBox()
        Me.TextBoxConnectionProxyCredentialsDomain = New System.Windows.Forms.TextBox()
        Me.LabelConnectionProxyCredentialsDomain = New System.Windows.Forms.Label()
        Me.TextBoxConnectionProxyCredentialsPassword = New System.Windows.Forms.TextBox()
        Me.LabelConnectionProxyCredentialsPassword = New System.Windows.Forms.Label()
        Me.TextBoxConnectionProxyCredentialsUsername = New System.Windows.Forms.TextBox()
        Me.LabelConnectionProxyCredentialsUsername = New System.Windows.Forms.Label()
        Me.CheckBoxConnectionProxyCustomCredentials = New System.Windows.Forms.CheckBox()
        Me.TextBoxConnectionProxyPort = New System.Windows.Forms.TextBox()
        Me.LabelConnectionProxyPort = New System.Windows.Forms.Label()
        Me.CheckBoxConnectionProxyCustom = New System.Windows.Forms.CheckBox()
        Me.TextBoxConnectionProxyURL = New System.Windows.Forms.TextBox()
        Me.LabelConnectionProxyURL = New System.Windows.Forms.Label()
        Me.LabelConnectionInstruction = New System.Windows.Forms.Label()
        Me.TabPageSettingsAccount = New System.Windows.Forms.TabPage()
        Me.GroupBoxAccountProducts = New System.Windows.Forms.GroupBox()
        Me.LabelSubscriptionInfo = New System.Windows.Forms.Label()
        Me.GroupBoxAccountStatus = New System.Windows.Forms.GroupBox()
        Me.ButtonSwitchAccount = New System.Windows.Forms.Button()
        Me.LinkLabelWebAccountPage = New System.Windows.Forms.LinkLabel()
        Me.LabelMyAccountUserNameValue = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBoxConnectionSettings.SuspendLayout()
        Me.TabControlMain.SuspendLayout()
        Me.TabPageSettingsGeneral.SuspendLayout()
        Me.GroupBoxLocalUserFolder.SuspendLayout()
        Me.GroupBoxGeneralCharts.SuspendLayout()
        Me.GroupBoxGeneralReminders.SuspendLayout()
        Me.GroupBoxGeneralUnits.SuspendLayout()
        Me.TabPageSettingsConnection.SuspendLayout()
        Me.GroupBoxConnectionProxy.SuspendLayout()
        Me.TabPageSettingsAccount.SuspendLayout()
        Me.GroupBoxAccountProducts.SuspendLayout()
        Me.GroupBoxAccountStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonCancel.Location = New System.Drawing.Point(238, 420)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(64, 24)
        Me.ButtonCancel.TabIndex = 11
        Me.ButtonCancel.Text = "Cancel"
        '
        'ButtonOK
        '
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonOK.Location = New System.Drawing.Point(166, 420)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(64, 24)
        Me.ButtonOK.TabIndex = 10
        Me.ButtonOK.Text = "OK"
        '
        'TextBoxConnectionServerURL
        '
        Me.TextBoxConnectionServerURL.Location = New System.Drawing.Point(72, 24)
        Me.TextBoxConnectionServerURL.Name = "TextBoxConnectionServerURL"
        Me.TextBoxConnectionServerURL.Size = New System.Drawing.Size(184, 20)
        Me.TextBoxConnectionServerURL.TabIndex = 9
        '
        'LabelConnectionServerURL
        '
        Me.LabelConnectionServerURL.Location = New System.Drawing.Point(8, 24)
        Me.LabelConnectionServerURL.Name = "LabelConnectionServerURL"
        Me.LabelConnectionServerURL.Size = New System.Drawing.Size(56, 20)
        Me.LabelConnectionServerURL.TabIndex = 8
        Me.LabelConnectionServerURL.Text = "URL"
        Me.LabelConnectionServerURL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBoxConnectionSettings
        '
        Me.GroupBoxConnectionSettings.Controls.Add(Me.TextBoxConnectionServerURL)
        Me.GroupBoxConnectionSettings.Controls.Add(Me.LabelConnectionServerURL)
        Me.GroupBoxConnectionSettings.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxConnectionSettings.Location = New System.Drawing.Point(8, 56)
        Me.GroupBoxConnectionSettings.Name = "GroupBoxConnectionSettings"
        Me.GroupBoxConnectionSettings.Size = New System.Drawing.Size(272, 56)
        Me.GroupBoxConnectionSettings.TabIndex = 12
        Me.GroupBoxConnectionSettings.TabStop = False
        Me.GroupBoxConnectionSettings.Text = "Server"
        '
        'TabControlMain
        '
        Me.TabControlMain.Controls.Add(Me.TabPageSettingsGeneral)
        Me.TabControlMain.Controls.Add(Me.TabPageSettingsConnection)
        Me.TabControlMain.Controls.Add(Me.TabPageSettingsAccount)
        Me.TabControlMain.Location = New System.Drawing.Point(8, 8)
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedIndex = 0
        Me.TabControlMain.Size = New System.Drawing.Size(296, 406)
        Me.TabControlMain.TabIndex = 13
        '
        'TabPageSettingsGeneral
        '
        Me.TabPageSettingsGeneral.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageSettingsGeneral.Controls.Add(Me.GroupBoxLocalUserFolder)
        Me.TabPageSettingsGeneral.Controls.Add(Me.GroupBoxGeneralCharts)
        Me.TabPageSettingsGeneral.Controls.Add(Me.GroupBoxGeneralReminders)
        Me.TabPageSettingsGeneral.Controls.Add(Me.LabelGeneralInstruction)
        Me.TabPageSettingsGeneral.Controls.Add(Me.GroupBoxGeneralUnits)
        Me.TabPageSettingsGeneral.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSettingsGeneral.Name = "TabPageSettingsGeneral"
        Me.TabPageSettingsGeneral.Size = New System.Drawing.Size(288, 380)
        Me.TabPageSettingsGeneral.TabIndex = 1
        Me.TabPageSettingsGeneral.Text = "General"
        '
        'GroupBoxLocalUserFolder
        '
        Me.GroupBoxLocalUserFolder.Controls.Add(Me.LinkLabelLocalUserFolderPath)
        Me.GroupBoxLocalUserFolder.Location = New System.Drawing.Point(8, 240)
        Me.GroupBoxLocalUserFolder.Name = "GroupBoxLocalUserFolder"
        Me.GroupBoxLocalUserFolder.Size = New System.Drawing.Size(269, 46)
        Me.GroupBoxLocalUserFolder.TabIndex = 18
        Me.GroupBoxLocalUserFolder.TabStop = False
        Me.GroupBoxLocalUserFolder.Text = "Local User Folder"
        '
        'LinkLabelLocalUserFolderPath
        '
        Me.LinkLabelLocalUserFolderPath.Location = New System.Drawing.Point(13, 21)
        Me.LinkLabelLocalUserFolderPath.Name = "LinkLabelLocalUserFolderPath"
        Me.LinkLabelLocalUserFolderPath.Size = New System.Drawing.Size(248, 16)
        Me.LinkLabelLocalUserFolderPath.TabIndex = 0
        '
        'GroupBoxGeneralCharts
        '
        Me.GroupBoxGeneralCharts.Controls.Add(Me.CheckBoxRememberChartSettings)
        Me.GroupBoxGeneralCharts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxGeneralCharts.Location = New System.Drawing.Point(8, 180)
        Me.GroupBoxGeneralCharts.Name = "GroupBoxGeneralCharts"
        Me.GroupBoxGeneralCharts.Size = New System.Drawing.Size(272, 54)
        Me.GroupBoxGeneralCharts.TabIndex = 17
        Me.GroupBoxGeneralCharts.TabStop = False
        Me.GroupBoxGeneralCharts.Text = "Charts"
        '
        'CheckBoxRememberChartSettings
        '
        Me.CheckBoxRememberChartSettings.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBoxRememberChartSettings.Location = New System.Drawing.Point(16, 21)
        Me.CheckBoxRememberChartSettings.Name = "CheckBoxRememberChartSettings"
        Me.CheckBoxRememberChartSettings.Size = New System.Drawing.Size(248, 24)
        Me.CheckBoxRememberChartSettings.TabIndex = 2
        Me.CheckBoxRememberChartSettings.Text = "Remember zoom and position"
        '
        'GroupBoxGeneralReminders
        '
        Me.GroupBoxGeneralReminders.Controls.Add(Me.CheckBoxReminderBackup)
        Me.GroupBoxGeneralReminders.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxGeneralReminders.Location = New System.Drawing.Point(8, 118)
        Me.GroupBoxGeneralReminders.Name = "GroupBoxGeneralReminders"
        Me.GroupBoxGeneralReminders.Size = New System.Drawing.Size(272, 56)
        Me.GroupBoxGeneralReminders.TabIndex = 16
        Me.GroupBoxGeneralReminders.TabStop = False
        Me.GroupBoxGeneralReminders.Text = "Reminders"
        '
        'CheckBoxReminderBackup
        '
        Me.CheckBoxReminderBackup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBoxReminderBackup.Location = New System.Drawing.Point(16, 24)
        Me.CheckBoxReminderBackup.Name = "CheckBoxReminderBackup"
        Me.CheckBoxReminderBackup.Size = New System.Drawing.Size(224, 24)
        Me.CheckBoxReminderBackup.TabIndex = 0
        Me.CheckBoxReminderBackup.Text = "Backup airport database (once per week)"
        '
        'LabelGeneralInstruction
        '
        Me.LabelGeneralInstruction.Location = New System.Drawing.Point(8, 16)
        Me.LabelGeneralInstruction.Name = "LabelGeneralInstruction"
        Me.LabelGeneralInstruction.Size = New System.Drawing.Size(272, 32)
        Me.LabelGeneralInstruction.TabIndex = 15
        Me.LabelGeneralInstruction.Text = "These are general settings that manage the appearance of the application."
        '
        'GroupBoxGeneralUnits
        '
        Me.GroupBoxGeneralUnits.Controls.Add(Me.RadioButtonGeneralUnitsEnglish)
        Me.GroupBoxGeneralUnits.Controls.Add(Me.RadioButtonGeneralUnitsMetric)
        Me.GroupBoxGeneralUnits.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxGeneralUnits.Location = New System.Drawing.Point(8, 56)
        Me.GroupBoxGeneralUnits.Name = "GroupBoxGeneralUnits"
        Me.GroupBoxGeneralUnits.Size = New System.Drawing.Size(272, 56)
        Me.GroupBoxGeneralUnits.TabIndex = 14
        Me.GroupBoxGeneralUnits.TabStop = False
        Me.GroupBoxGeneralUnits.Text = "Units"
        '
        'RadioButtonGeneralUnitsEnglish
        '
        Me.RadioButtonGeneralUnitsEnglish.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButtonGeneralUnitsEnglish.Location = New System.Drawing.Point(96, 24)
        Me.RadioButtonGeneralUnitsEnglish.Name = "RadioButtonGeneralUnitsEnglish"
        Me.RadioButtonGeneralUnitsEnglish.Size = New System.Drawing.Size(72, 16)
        Me.RadioButtonGeneralUnitsEnglish.TabIndex = 1
        Me.RadioButtonGeneralUnitsEnglish.Text = "English"
        '
        'RadioButtonGeneralUnitsMetric
        '
        Me.RadioButtonGeneralUnitsMetric.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButtonGeneralUnitsMetric.Location = New System.Drawing.Point(16, 24)
        Me.RadioButtonGeneralUnitsMetric.Name = "RadioButtonGeneralUnitsMetric"
        Me.RadioButtonGeneralUnitsMetric.Size = New System.Drawing.Size(72, 16)
        Me.RadioButtonGeneralUnitsMetric.TabIndex = 0
        Me.RadioButtonGeneralUnitsMetric.Text = "Metric"
        '
        'TabPageSettingsConnection
        '
        Me.TabPageSettingsConnection.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TabPageSettingsConnection.Controls.Add(Me.GroupBoxConnectionProxy)
        Me.TabPageSettingsConnection.Controls.Add(Me.LabelConnectionInstruction)
        Me.TabPageSettingsConnection.Controls.Add(Me.GroupBoxConnectionSettings)
        Me.TabPageSettingsConnection.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSettingsConnection.Name = "TabPageSettingsConnection"
        Me.TabPageSettingsConnection.Size = New System.Drawing.Size(288, 380)
        Me.TabPageSettingsConnection.TabIndex = 0
        Me.TabPageSettingsConnection.Text = "Connection"
        '
        'GroupBoxConnectionProxy
        '
        Me.GroupBoxConnectionProxy.Controls.Add(Me.TextBoxConnectionProxyCredentialsDomain)
        Me.GroupBoxConnectionProxy.Controls.Add(Me.LabelConnectionProxyCredentialsDomain)
        Me.GroupBoxConnectionProxy.Controls.Add(Me.TextBoxConnectionProxyCredentialsPassword)
        Me.GroupBoxConnectionProxy.Controls.Add(Me.LabelConnectionProxyCredentialsPassword)
        Me.GroupBoxConnectionProxy.Controls.Add(Me.TextBoxConnectionProxyCredentialsUsername)
        Me.GroupBoxConnectionProxy.Controls.Add(Me.LabelConnectionProxyCredentialsUsername)
        Me.GroupBoxConnectionProxy.Controls.Add(Me.CheckBoxConnectionProxyCustomCredentials)
        Me.GroupBoxConnectionProxy.Controls.Add(Me.TextBoxConnectionProxyPort)
        Me.GroupBoxConnectionProxy.Controls.Add(Me.LabelConnectionProxyPort)
        Me.GroupBoxConnectionProxy.Controls.Add(Me.CheckBoxConnectionProxyCustom)
        Me.GroupBoxConnectionProxy.Controls.Add(Me.TextBoxConnectionProxyURL)
        Me.GroupBoxConnectionProxy.Controls.Add(Me.LabelConnectionProxyURL)
        Me.GroupBoxConnectionProxy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxConnectionProxy.Location = New System.Drawing.Point(8, 128)
        Me.GroupBoxConnectionProxy.Name = "GroupBoxConnectionProxy"
        Me.GroupBoxConnectionProxy.Size = New System.Drawing.Size(272, 224)
        Me.GroupBoxConnectionProxy.TabIndex = 14
        Me.GroupBoxConnectionProxy.TabStop = False
        Me.GroupBoxConnectionProxy.Text = "Proxy"
        '
        'TextBoxConnectionProxyCredentialsDomain
        '
        Me.TextBoxConnectionProxyCredentialsDomain.Location = New System.Drawing.Point(72, 192)
        Me.TextBoxConnectionProxyCredentialsDomain.MaxLength = 50
        Me.TextBoxConnectionProxyCredentialsDomain.Name = "TextBoxConnectionProxyCredentialsDomain"
        Me.TextBoxConnectionProxyCredentialsDomain.Size = New System.Drawing.Size(184, 20)
        Me.TextBoxConnectionProxyCredentialsDomain.TabIndex = 19
        '
        'LabelConnectionProxyCredentialsDomain
        '
        Me.LabelConnectionProxyCredentialsDomain.Location = New System.Drawing.Point(8, 192)
        Me.LabelConnectionProxyCredentialsDomain.Name = "LabelConnectionProxyCredentialsDomain"
        Me.LabelConnectionProxyCredentialsDomain.Size = New System.Drawing.Size(56, 20)
        Me.LabelConnectionProxyCredentialsDomain.TabIndex = 18
        Me.LabelConnectionProxyCredentialsDomain.Text = "Domain"
        Me.LabelConnectionProxyCredentialsDomain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxConnectionProxyCredentialsPassword
        '
        Me.TextBoxConnectionProxyCredentialsPassword.Location = New System.Drawing.Point(72, 168)
        Me.TextBoxConnectionProxyCredentialsPassword.MaxLength = 50
        Me.TextBoxConnectionProxyCredentialsPassword.Name = "TextBoxConnectionProxyCredentialsPassword"
        Me.TextBoxConnectionProxyCredentialsPassword.PasswordChar = "*"c
        Me.TextBoxConnectionProxyCredentialsPassword.Size = New System.Drawing.Size(184, 20)
        Me.TextBoxConnectionProxyCredentialsPassword.TabIndex = 17
        '
        'LabelConnectionProxyCredentialsPassword
        '
        Me.LabelConnectionProxyCredentialsPassword.Location = New System.Drawing.Point(8, 168)
        Me.LabelConnectionProxyCredentialsPassword.Name = "LabelConnectionProxyCredentialsPassword"
        Me.LabelConnectionProxyCredentialsPassword.Size = New System.Drawing.Size(56, 20)
        Me.LabelConnectionProxyCredentialsPassword.TabIndex = 16
        Me.LabelConnectionProxyCredentialsPassword.Text = "Password"
        Me.LabelConnectionProxyCredentialsPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxConnectionProxyCredentialsUsername
        '
        Me.TextBoxConnectionProxyCredentialsUsername.Location = New System.Drawing.Point(72, 144)
        Me.TextBoxConnectionProxyCredentialsUsername.MaxLength = 50
        Me.TextBoxConnectionProxyCredentialsUsername.Name = "TextBoxConnectionProxyCredentialsUsername"
        Me.TextBoxConnectionProxyCredentialsUsername.Size = New System.Drawing.Size(184, 20)
        Me.TextBoxConnectionProxyCredentialsUsername.TabIndex = 15
        '
        'LabelConnectionProxyCredentialsUsername
        '
        Me.LabelConnectionProxyCredentialsUsername.Location = New System.Drawing.Point(8, 144)
        Me.LabelConnectionProxyCredentialsUsername.Name = "LabelConnectionProxyCredentialsUsername"
        Me.LabelConnectionProxyCredentialsUsername.Size = New System.Drawing.Size(56, 20)
        Me.LabelConnectionProxyCredentialsUsername.TabIndex = 14
        Me.LabelConnectionProxyCredentialsUsername.Text = "Username"
        Me.LabelConnectionProxyCredentialsUsername.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBoxConnectionProxyCustomCredentials
        '
        Me.CheckBoxConnectionProxyCustomCredentials.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBoxConnectionProxyCustomCredentials.Location = New System.Drawing.Point(16, 112)
        Me.CheckBoxConnectionProxyCustomCredentials.Name = "CheckBoxConnectionProxyCustomCredentials"
        Me.CheckBoxConnectionProxyCustomCredentials.Size = New System.Drawing.Size(240, 24)
        Me.CheckBoxConnectionProxyCustomCredentials.TabIndex = 13
        Me.CheckBoxConnectionProxyCustomCredentials.Text = "Proxy server requires authentication"
        '
        'TextBoxConnectionProxyPort
        '
        Me.TextBoxConnectionProxyPort.Location = New System.Drawing.Point(72, 80)
        Me.TextBoxConnectionProxyPort.MaxLength = 6
        Me.TextBoxConnectionProxyPort.Name = "TextBoxConnectionProxyPort"
        Me.TextBoxConnectionProxyPort.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxConnectionProxyPort.TabIndex = 12
        '
        'LabelConnectionProxyPort
        '
        Me.LabelConnectionProxyPort.Location = New System.Drawing.Point(8, 80)
        Me.LabelConnectionProxyPort.Name = "LabelConnectionProxyPort"
        Me.LabelConnectionProxyPort.Size = New System.Drawing.Size(56, 20)
        Me.LabelConnectionProxyPort.TabIndex = 11
        Me.LabelConnectionProxyPort.Text = "Port"
        Me.LabelConnectionProxyPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBoxConnectionProxyCustom
        '
        Me.CheckBoxConnectionProxyCustom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBoxConnectionProxyCustom.Location = New System.Drawing.Point(16, 24)
        Me.CheckBoxConnectionProxyCustom.Name = "CheckBoxConnectionProxyCustom"
        Me.CheckBoxConnectionProxyCustom.Size = New System.Drawing.Size(240, 24)
        Me.CheckBoxConnectionProxyCustom.TabIndex = 10
        Me.CheckBoxConnectionProxyCustom.Text = "Use custom proxy server settings"
        '
        'TextBoxConnectionProxyURL
        '
        Me.TextBoxConnectionProxyURL.Location = New System.Drawing.Point(72, 56)
        Me.TextBoxConnectionProxyURL.MaxLength = 255
        Me.TextBoxConnectionProxyURL.Name = "TextBoxConnectionProxyURL"
        Me.TextBoxConnectionProxyURL.Size = New System.Drawing.Size(184, 20)
        Me.TextBoxConnectionProxyURL.TabIndex = 9
        '
        'LabelConnectionProxyURL
        '
        Me.LabelConnectionProxyURL.Location = New System.Drawing.Point(8, 56)
        Me.LabelConnectionProxyURL.Name = "LabelConnectionProxyURL"
        Me.LabelConnectionProxyURL.Size = New System.Drawing.Size(56, 20)
        Me.LabelConnectionProxyURL.TabIndex = 8
        Me.LabelConnectionProxyURL.Text = "URL"
        Me.LabelConnectionProxyURL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelConnectionInstruction
        '
        Me.LabelConnectionInstruction.Location = New System.Drawing.Point(8, 16)
        Me.LabelConnectionInstruction.Name = "LabelConnectionInstruction"
        Me.LabelConnectionInstruction.Size = New System.Drawing.Size(272, 32)
        Me.LabelConnectionInstruction.TabIndex = 13
        Me.LabelConnectionInstruction.Text = "These settings are critical to the functionality of the software. Change only if requested by support staff."
        '
        'TabPageSettingsAccount
        '
        Me.TabPageSettingsAccount.Controls.Add(Me.GroupBoxAccountProducts)
        Me.TabPageSettingsAccount.Controls.Add(Me.GroupBoxAccountStatus)
        Me.TabPageSettingsAccount.Controls.Add(Me.Label1)
        Me.TabPageSettingsAccount.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSettingsAccount.Name = "TabPageSettingsAccount"
        Me.TabPageSettingsAccount.Size = New System.Drawing.Size(288, 380)
        Me.TabPageSettingsAccount.TabIndex = 2
        Me.TabPageSettingsAccount.Text = "Account"
        Me.TabPageSettingsAccount.UseVisualStyleBackColor = True
        '
        'GroupBoxAccountProducts
        '
        Me.GroupBoxAccountProducts.Controls.Add(Me.LabelSubscriptionInfo)
        Me.GroupBoxAccountProducts.Location = New System.Drawing.Point(8, 181)
        Me.GroupBoxAccountProducts.Name = "GroupBoxAccountProducts"
        Me.GroupBoxAccountProducts.Size = New System.Drawing.Size(274, 183)
        Me.GroupBoxAccountProducts.TabIndex = 26
        Me.GroupBoxAccountProducts.TabStop = False
        Me.GroupBoxAccountProducts.Text = "Subscriptions"
        '
        'LabelSubscriptionInfo
        '
        Me.LabelSubscriptionInfo.BackColor = System.Drawing.Color.White
        Me.LabelSubscriptionInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSubscriptionInfo.Location = New System.Drawing.Point(3, 16)
        Me.LabelSubscriptionInfo.Name = "LabelSubscriptionInfo"
        Me.LabelSubscriptionInfo.Padding = New System.Windows.Forms.Padding(8)
        Me.LabelSubscriptionInfo.Size = New System.Drawing.Size(268, 164)
        Me.LabelSubscriptionInfo.TabIndex = 24
        '
        'GroupBoxAccountStatus
        '
        Me.GroupBoxAccountStatus.Controls.Add(Me.ButtonSwitchAccount)
        Me.GroupBoxAccountStatus.Controls.Add(Me.LinkLabelWebAccountPage)
        Me.GroupBoxAccountStatus.Controls.Add(Me.LabelMyAccountUserNameValue)
        Me.GroupBoxAccountStatus.Location = New System.Drawing.Point(8, 69)
        Me.GroupBoxAccountStatus.Name = "GroupBoxAccountStatus"
        Me.GroupBoxAccountStatus.Size = New System.Drawing.Size(274, 97)
        Me.GroupBoxAccountStatus.TabIndex = 25
        Me.GroupBoxAccountStatus.TabStop = False
        Me.GroupBoxAccountStatus.Text = "User"
        '
        'ButtonSwitchAccount
        '
        Me.ButtonSwitchAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonSwitchAccount.Location = New System.Drawing.Point(9, 64)
        Me.ButtonSwitchAccount.Name = "ButtonSwitchAccount"
        Me.ButtonSwitchAccount.Size = New System.Drawing.Size(118, 23)
        Me.ButtonSwitchAccount.TabIndex = 23
        Me.ButtonSwitchAccount.Text = "Unregister Account"
        '
        'LinkLabelWebAccountPage
        '
        Me.LinkLabelWebAccountPage.Location = New System.Drawing.Point(140, 68)
        Me.LinkLabelWebAccountPage.Name = "LinkLabelWebAccountPage"
        Me.LinkLabelWebAccountPage.Size = New System.Drawing.Size(120, 16)
        Me.LinkLabelWebAccountPage.TabIndex = 24
        Me.LinkLabelWebAccountPage.TabStop = True
        Me.LinkLabelWebAccountPage.Text = "My Account Page"
        '
        'LabelMyAccountUserNameValue
        '
        Me.LabelMyAccountUserNameValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMyAccountUserNameValue.Location = New System.Drawing.Point(9, 16)
        Me.LabelMyAccountUserNameValue.Name = "LabelMyAccountUserNameValue"
        Me.LabelMyAccountUserNameValue.Size = New System.Drawing.Size(251, 30)
        Me.LabelMyAccountUserNameValue.TabIndex = 18
        Me.LabelMyAccountUserNameValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(262, 50)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "This is your current account status. To manage your account, log in to our website."
        '
        'FormSettings
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(314, 456)
        Me.Controls.Add(Me.TabControlMain)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        Me.GroupBoxConnectionSettings.ResumeLayout(False)
        Me.GroupBoxConnectionSettings.PerformLayout()
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPageSettingsGeneral.ResumeLayout(False)
        Me.GroupBoxLocalUserFolder.ResumeLayout(False)
        Me.GroupBoxGeneralCharts.ResumeLayout(False)
        Me.GroupBoxGeneralReminders.ResumeLayout(False)
        Me.GroupBoxGeneralUnits.ResumeLayout(False)
        Me.TabPageSettingsConnection.ResumeLayout(False)
        Me.GroupBoxConnectionProxy.ResumeLayout(False)
        Me.GroupBoxConnectionProxy.PerformLayout()
        Me.TabPageSettingsAccount.ResumeLayout(False)
        Me.GroupBoxAccountProducts.ResumeLayout(False)
        Me.GroupBoxAccountStatus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents TabPageSettingsConnection As System.Windows.Forms.TabPage
    Friend WithEvents TextBoxConnectionServerURL As System.Windows.Forms.TextBox
    Friend WithEvents LabelConnectionServerURL As System.Windows.Forms.Label
    Friend WithEvents GroupBoxConnectionSettings As System.Windows.Forms.GroupBox
    Friend WithEvents LabelConnectionInstruction As System.Windows.Forms.Label
    Friend WithEvents TabPageSettingsGeneral As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxGeneralUnits As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonGeneralUnitsMetric As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGeneralUnitsEnglish As System.Windows.Forms.RadioButton
    Friend WithEvents LabelGeneralInstruction As System.Windows.Forms.Label
    Friend WithEvents GroupBoxGeneralReminders As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxReminderBackup As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxConnectionProxy As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxConnectionProxyURL As System.Windows.Forms.TextBox
    Friend WithEvents LabelConnectionProxyURL As System.Windows.Forms.Label
    Friend WithEvents CheckBoxConnectionProxyCustom As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxConnectionProxyPort As System.Windows.Forms.TextBox
    Friend WithEvents LabelConnectionProxyPort As System.Windows.Forms.Label
    Friend WithEvents TabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents CheckBoxConnectionProxyCustomCredentials As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxConnectionProxyCredentialsUsername As System.Windows.Forms.TextBox
    Friend WithEvents LabelConnectionProxyCredentialsUsername As System.Windows.Forms.Label
    Friend WithEvents TextBoxConnectionProxyCredentialsPassword As System.Windows.Forms.TextBox
    Friend WithEvents LabelConnectionProxyCredentialsPassword As System.Windows.Forms.Label
    Friend WithEvents TextBoxConnectionProxyCredentialsDomain As System.Windows.Forms.TextBox
    Friend WithEvents LabelConnectionProxyCredentialsDomain As System.Windows.Forms.Label
    Friend WithEvents GroupBoxGeneralCharts As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxRememberChartSettings As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageSettingsAccount As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelMyAccountUserNameValue As System.Windows.Forms.Label
    Friend WithEvents GroupBoxAccountStatus As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxLocalUserFolder As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabelLocalUserFolderPath As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelSubscriptionInfo As Label
    Friend WithEvents GroupBoxAccountProducts As GroupBox
    Friend WithEvents ButtonSwitchAccount As Button
    Friend WithEvents LinkLabelWebAccountPage As System.Windows.Forms.LinkLabel
End Class
