<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRegisterProduct
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBoxSupportInformation As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabelWeb As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelWeb As System.Windows.Forms.Label
    Friend WithEvents LabelEmail As System.Windows.Forms.Label
    Friend WithEvents GroupBoxExisitingUser As System.Windows.Forms.GroupBox
    Friend WithEvents LabelUserName As System.Windows.Forms.Label
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents LabelInstruction As System.Windows.Forms.Label
    Friend WithEvents TextBoxUserName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonLogin As System.Windows.Forms.Button
    Friend WithEvents ButtonConnectionSettings As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRegisterProduct))
        Me.GroupBoxSupportInformation = New System.Windows.Forms.GroupBox
        Me.LinkLabelWeb = New System.Windows.Forms.LinkLabel
        Me.LinkLabelEmail = New System.Windows.Forms.LinkLabel
        Me.LabelWeb = New System.Windows.Forms.Label
        Me.LabelEmail = New System.Windows.Forms.Label
        Me.GroupBoxExisitingUser = New System.Windows.Forms.GroupBox
        Me.LabelUserName = New System.Windows.Forms.Label
        Me.TextBoxUserName = New System.Windows.Forms.TextBox
        Me.LabelPassword = New System.Windows.Forms.Label
        Me.TextBoxPassword = New System.Windows.Forms.TextBox
        Me.ButtonLogin = New System.Windows.Forms.Button
        Me.ButtonExit = New System.Windows.Forms.Button
        Me.LabelInstruction = New System.Windows.Forms.Label
        Me.ButtonConnectionSettings = New System.Windows.Forms.Button
        Me.GroupBoxSupportInformation.SuspendLayout()
        Me.GroupBoxExisitingUser.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxSupportInformation
        '
        Me.GroupBoxSupportInformation.Controls.Add(Me.LinkLabelWeb)
        Me.GroupBoxSupportInformation.Controls.Add(Me.LinkLabelEmail)
        Me.GroupBoxSupportInformation.Controls.Add(Me.LabelWeb)
        Me.GroupBoxSupportInformation.Controls.Add(Me.LabelEmail)
        Me.GroupBoxSupportInformation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxSupportInformation.Location = New System.Drawing.Point(8, 290)
        Me.GroupBoxSupportInformation.Name = "GroupBoxSupportInformation"
        Me.GroupBoxSupportInformation.Size = New System.Drawing.Size(240, 72)
        Me.GroupBoxSupportInformation.TabIndex = 25
        Me.GroupBoxSupportInformation.TabStop = False
        Me.GroupBoxSupportInformation.Text = "Need Support?"
        '
        'LinkLabelWeb
        '
        Me.LinkLabelWeb.Location = New System.Drawing.Point(68, 48)
        Me.LinkLabelWeb.Name = "LinkLabelWeb"
        Me.LinkLabelWeb.Size = New System.Drawing.Size(156, 16)
        Me.LinkLabelWeb.TabIndex = 20
        '
        'LinkLabelEmail
        '
        Me.LinkLabelEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LinkLabelEmail.Location = New System.Drawing.Point(68, 24)
        Me.LinkLabelEmail.Name = "LinkLabelEmail"
        Me.LinkLabelEmail.Size = New System.Drawing.Size(153, 16)
        Me.LinkLabelEmail.TabIndex = 19
        '
        'LabelWeb
        '
        Me.LabelWeb.Location = New System.Drawing.Point(8, 48)
        Me.LabelWeb.Name = "LabelWeb"
        Me.LabelWeb.Size = New System.Drawing.Size(54, 16)
        Me.LabelWeb.TabIndex = 18
        Me.LabelWeb.Text = "Technical"
        '
        'LabelEmail
        '
        Me.LabelEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelEmail.Location = New System.Drawing.Point(8, 24)
        Me.LabelEmail.Name = "LabelEmail"
        Me.LabelEmail.Size = New System.Drawing.Size(54, 16)
        Me.LabelEmail.TabIndex = 17
        Me.LabelEmail.Text = "Account"
        '
        'GroupBoxExisitingUser
        '
        Me.GroupBoxExisitingUser.Controls.Add(Me.LabelUserName)
        Me.GroupBoxExisitingUser.Controls.Add(Me.TextBoxUserName)
        Me.GroupBoxExisitingUser.Controls.Add(Me.LabelPassword)
        Me.GroupBoxExisitingUser.Controls.Add(Me.TextBoxPassword)
        Me.GroupBoxExisitingUser.Controls.Add(Me.ButtonLogin)
        Me.GroupBoxExisitingUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxExisitingUser.Location = New System.Drawing.Point(8, 152)
        Me.GroupBoxExisitingUser.Name = "GroupBoxExisitingUser"
        Me.GroupBoxExisitingUser.Size = New System.Drawing.Size(240, 120)
        Me.GroupBoxExisitingUser.TabIndex = 23
        Me.GroupBoxExisitingUser.TabStop = False
        Me.GroupBoxExisitingUser.Text = "Lorravo Login"
        '
        'LabelUserName
        '
        Me.LabelUserName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelUserName.Location = New System.Drawing.Point(8, 24)
        Me.LabelUserName.Name = "LabelUserName"
        Me.LabelUserName.Size = New System.Drawing.Size(80, 20)
        Me.LabelUserName.TabIndex = 1
        Me.LabelUserName.Text = "Username"
        Me.LabelUserName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxUserName
        '
        Me.TextBoxUserName.Location = New System.Drawing.Point(88, 24)
        Me.TextBoxUserName.MaxLength = 36
        Me.TextBoxUserName.Name = "TextBoxUserName"
        Me.TextBoxUserName.Size = New System.Drawing.Size(144, 20)
        Me.TextBoxUserName.TabIndex = 2
        '
        'LabelPassword
        '
        Me.LabelPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelPassword.Location = New System.Drawing.Point(8, 56)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(80, 20)
        Me.LabelPassword.TabIndex = 3
        Me.LabelPassword.Text = "Password"
        Me.LabelPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Location = New System.Drawing.Point(88, 56)
        Me.TextBoxPassword.MaxLength = 50
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxPassword.Size = New System.Drawing.Size(144, 20)
        Me.TextBoxPassword.TabIndex = 4
        '
        'ButtonLogin
        '
        Me.ButtonLogin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonLogin.Location = New System.Drawing.Point(160, 88)
        Me.ButtonLogin.Name = "ButtonLogin"
        Me.ButtonLogin.Size = New System.Drawing.Size(72, 23)
        Me.ButtonLogin.TabIndex = 21
        Me.ButtonLogin.Text = "Login"
        '
        'ButtonExit
        '
        Me.ButtonExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonExit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonExit.Location = New System.Drawing.Point(173, 389)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(75, 23)
        Me.ButtonExit.TabIndex = 26
        Me.ButtonExit.Text = "Exit Program"
        '
        'LabelInstruction
        '
        Me.LabelInstruction.Location = New System.Drawing.Point(8, 16)
        Me.LabelInstruction.Name = "LabelInstruction"
        Me.LabelInstruction.Size = New System.Drawing.Size(240, 112)
        Me.LabelInstruction.TabIndex = 27
        '
        'ButtonConnectionSettings
        '
        Me.ButtonConnectionSettings.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonConnectionSettings.Location = New System.Drawing.Point(11, 389)
        Me.ButtonConnectionSettings.Name = "ButtonConnectionSettings"
        Me.ButtonConnectionSettings.Size = New System.Drawing.Size(120, 23)
        Me.ButtonConnectionSettings.TabIndex = 28
        Me.ButtonConnectionSettings.Text = "Connection Settings"
        '
        'FormRegisterProduct
        '
        Me.AcceptButton = Me.ButtonLogin
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonExit
        Me.ClientSize = New System.Drawing.Size(258, 424)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonConnectionSettings)
        Me.Controls.Add(Me.LabelInstruction)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.GroupBoxSupportInformation)
        Me.Controls.Add(Me.GroupBoxExisitingUser)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormRegisterProduct"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBoxSupportInformation.ResumeLayout(False)
        Me.GroupBoxExisitingUser.ResumeLayout(False)
        Me.GroupBoxExisitingUser.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
