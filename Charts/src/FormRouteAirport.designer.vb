Partial Class FormRouteAirport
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

    Friend WithEvents LabelInstructions As System.Windows.Forms.Label
    Friend WithEvents LabelICAOCode As System.Windows.Forms.Label
    Friend WithEvents TextBoxICAOCode As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBoxDetails As System.Windows.Forms.GroupBox
    Friend WithEvents LabelDetails As System.Windows.Forms.Label
    Friend WithEvents ButtonBrowse As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelInstructions = New System.Windows.Forms.Label
        Me.LabelICAOCode = New System.Windows.Forms.Label
        Me.TextBoxICAOCode = New System.Windows.Forms.TextBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.GroupBoxDetails = New System.Windows.Forms.GroupBox
        Me.LabelDetails = New System.Windows.Forms.Label
        Me.ButtonBrowse = New System.Windows.Forms.Button
        Me.GroupBoxDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelInstructions
        '
        Me.LabelInstructions.Location = New System.Drawing.Point(16, 24)
        Me.LabelInstructions.Name = "LabelInstructions"
        Me.LabelInstructions.Size = New System.Drawing.Size(192, 55)
        Me.LabelInstructions.TabIndex = 0
        '
        'LabelICAOCode
        '
        Me.LabelICAOCode.Location = New System.Drawing.Point(16, 84)
        Me.LabelICAOCode.Name = "LabelICAOCode"
        Me.LabelICAOCode.Size = New System.Drawing.Size(64, 20)
        Me.LabelICAOCode.TabIndex = 1
        Me.LabelICAOCode.Text = "ICAO code"
        Me.LabelICAOCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxICAOCode
        '
        Me.TextBoxICAOCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBoxICAOCode.Location = New System.Drawing.Point(88, 84)
        Me.TextBoxICAOCode.MaxLength = 4
        Me.TextBoxICAOCode.Name = "TextBoxICAOCode"
        Me.TextBoxICAOCode.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxICAOCode.TabIndex = 2
        '
        'ButtonBrowse
        '
        Me.ButtonBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonBrowse.Location = New System.Drawing.Point(160, 82)
        Me.ButtonBrowse.Name = "ButtonBrowse"
        Me.ButtonBrowse.Size = New System.Drawing.Size(48, 24)
        Me.ButtonBrowse.TabIndex = 3
        Me.ButtonBrowse.Text = "Browse"
        '
        'ButtonOK
        '
        Me.ButtonOK.Enabled = False
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonOK.Location = New System.Drawing.Point(88, 180)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(56, 24)
        Me.ButtonOK.TabIndex = 4
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonCancel.Location = New System.Drawing.Point(152, 180)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(56, 24)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.Text = "Cancel"
        '
        'GroupBoxDetails
        '
        Me.GroupBoxDetails.Controls.Add(Me.LabelDetails)
        Me.GroupBoxDetails.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxDetails.Location = New System.Drawing.Point(16, 116)
        Me.GroupBoxDetails.Name = "GroupBoxDetails"
        Me.GroupBoxDetails.Size = New System.Drawing.Size(192, 56)
        Me.GroupBoxDetails.TabIndex = 6
        Me.GroupBoxDetails.TabStop = False
        Me.GroupBoxDetails.Text = "Details"
        '
        'LabelDetails
        '
        Me.LabelDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelDetails.Location = New System.Drawing.Point(3, 16)
        Me.LabelDetails.Name = "LabelDetails"
        Me.LabelDetails.Size = New System.Drawing.Size(186, 37)
        Me.LabelDetails.TabIndex = 0
        '
        'FormRouteAirport
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(226, 217)
        Me.Controls.Add(Me.GroupBoxDetails)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonBrowse)
        Me.Controls.Add(Me.TextBoxICAOCode)
        Me.Controls.Add(Me.LabelICAOCode)
        Me.Controls.Add(Me.LabelInstructions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormRouteAirport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select an Airport"
        Me.GroupBoxDetails.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
