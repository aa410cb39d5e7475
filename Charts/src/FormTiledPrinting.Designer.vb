<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTiledPrinting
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

    Friend WithEvents LabelInfo As System.Windows.Forms.Label
    Friend WithEvents RadioButtonHR As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonMR As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLR As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelInfo = New System.Windows.Forms.Label
        Me.RadioButtonHR = New System.Windows.Forms.RadioButton
        Me.RadioButtonMR = New System.Windows.Forms.RadioButton
        Me.RadioButtonLR = New System.Windows.Forms.RadioButton
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LabelInfo
        '
        Me.LabelInfo.Location = New System.Drawing.Point(16, 12)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(296, 20)
        Me.LabelInfo.TabIndex = 0
        Me.LabelInfo.Text = "Print the enroute chart in:"
        Me.LabelInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadioButtonHR
        '
        Me.RadioButtonHR.Location = New System.Drawing.Point(24, 36)
        Me.RadioButtonHR.Name = "RadioButtonHR"
        Me.RadioButtonHR.Size = New System.Drawing.Size(288, 20)
        Me.RadioButtonHR.TabIndex = 1
        Me.RadioButtonHR.Text = "High resolution (tiled, two pages per row)"
        '
        'RadioButtonMR
        '
        Me.RadioButtonMR.Checked = True
        Me.RadioButtonMR.Location = New System.Drawing.Point(24, 60)
        Me.RadioButtonMR.Name = "RadioButtonMR"
        Me.RadioButtonMR.Size = New System.Drawing.Size(288, 20)
        Me.RadioButtonMR.TabIndex = 2
        Me.RadioButtonMR.TabStop = True
        Me.RadioButtonMR.Text = "Medium resolution (tiled, one page per row)"
        '
        'RadioButtonLR
        '
        Me.RadioButtonLR.Location = New System.Drawing.Point(24, 84)
        Me.RadioButtonLR.Name = "RadioButtonLR"
        Me.RadioButtonLR.Size = New System.Drawing.Size(288, 20)
        Me.RadioButtonLR.TabIndex = 3
        Me.RadioButtonLR.Text = "Low resolution (the whole chart on one page)"
        '
        'ButtonOK
        '
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonOK.Location = New System.Drawing.Point(176, 116)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(64, 24)
        Me.ButtonOK.TabIndex = 4
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonCancel.Location = New System.Drawing.Point(248, 116)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(64, 24)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.Text = "Cancel"
        '
        'FormTiledPrinting
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(328, 154)
        Me.Controls.Add(Me.LabelInfo)
        Me.Controls.Add(Me.RadioButtonHR)
        Me.Controls.Add(Me.RadioButtonMR)
        Me.Controls.Add(Me.RadioButtonLR)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTiledPrinting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Enroute Chart"
        Me.ResumeLayout(False)

    End Sub
End Class
