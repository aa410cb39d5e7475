<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAbout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents LabelApplicationNameVersion As Label
    Friend WithEvents LabelWarning As Label
    Friend WithEvents LabelCopyright As Label
    Friend WithEvents LabelCredits As Label
    Friend WithEvents LabelDisclaimer As Label
    Friend WithEvents ButtonOK As Button
    Friend WithEvents LabelEmail As Label
    Friend WithEvents LabelWeb As Label
    Friend WithEvents LinkLabelEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelWeb As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBoxAboutSupport As System.Windows.Forms.GroupBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAbout))
        Me.LabelApplicationNameVersion = New System.Windows.Forms.Label()
        Me.LabelWarning = New System.Windows.Forms.Label()
        Me.LabelCopyright = New System.Windows.Forms.Label()
        Me.LabelCredits = New System.Windows.Forms.Label()
        Me.LabelDisclaimer = New System.Windows.Forms.Label()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.LabelEmail = New System.Windows.Forms.Label()
        Me.LabelWeb = New System.Windows.Forms.Label()
        Me.LinkLabelEmail = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelWeb = New System.Windows.Forms.LinkLabel()
        Me.GroupBoxAboutSupport = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBoxAboutSupport.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelApplicationNameVersion
        '
        Me.LabelApplicationNameVersion.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelApplicationNameVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelApplicationNameVersion.Location = New System.Drawing.Point(16, 21)
        Me.LabelApplicationNameVersion.Name = "LabelApplicationNameVersion"
        Me.LabelApplicationNameVersion.Size = New System.Drawing.Size(320, 16)
        Me.LabelApplicationNameVersion.TabIndex = 0
        '
        'LabelWarning
        '
        Me.LabelWarning.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelWarning.Location = New System.Drawing.Point(16, 193)
        Me.LabelWarning.Name = "LabelWarning"
        Me.LabelWarning.Size = New System.Drawing.Size(320, 72)
        Me.LabelWarning.TabIndex = 1
        '
        'LabelCopyright
        '
        Me.LabelCopyright.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelCopyright.Location = New System.Drawing.Point(16, 51)
        Me.LabelCopyright.Name = "LabelCopyright"
        Me.LabelCopyright.Size = New System.Drawing.Size(320, 16)
        Me.LabelCopyright.TabIndex = 2
        Me.LabelCopyright.Text = "Copyright © Lorravo 2004-2015. All rights reserved."
        '
        'LabelCredits
        '
        Me.LabelCredits.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelCredits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCredits.Location = New System.Drawing.Point(16, 89)
        Me.LabelCredits.Name = "LabelCredits"
        Me.LabelCredits.Size = New System.Drawing.Size(320, 96)
        Me.LabelCredits.TabIndex = 3
        Me.LabelCredits.Text = resources.GetString("LabelCredits.Text")
        '
        'LabelDisclaimer
        '
        Me.LabelDisclaimer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelDisclaimer.ForeColor = System.Drawing.Color.Red
        Me.LabelDisclaimer.Location = New System.Drawing.Point(16, 273)
        Me.LabelDisclaimer.Name = "LabelDisclaimer"
        Me.LabelDisclaimer.Size = New System.Drawing.Size(320, 56)
        Me.LabelDisclaimer.TabIndex = 4
        Me.LabelDisclaimer.Text = "THE CHARTS PROVIDED THROUGH THIS SOFTWARE ARE INTENDED FOR FLIGHT SIMULATION USE " & _
    "ONLY AS THEIR CONTENTS MAY NOT REFLECT CURRENT CONDITIONS."
        '
        'ButtonOK
        '
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonOK.Location = New System.Drawing.Point(288, 399)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(48, 24)
        Me.ButtonOK.TabIndex = 5
        Me.ButtonOK.Text = "OK"
        '
        'LabelEmail
        '
        Me.LabelEmail.Location = New System.Drawing.Point(8, 24)
        Me.LabelEmail.Name = "LabelEmail"
        Me.LabelEmail.Size = New System.Drawing.Size(73, 16)
        Me.LabelEmail.TabIndex = 7
        Me.LabelEmail.Text = "Account"
        '
        'LabelWeb
        '
        Me.LabelWeb.Location = New System.Drawing.Point(8, 48)
        Me.LabelWeb.Name = "LabelWeb"
        Me.LabelWeb.Size = New System.Drawing.Size(73, 16)
        Me.LabelWeb.TabIndex = 8
        Me.LabelWeb.Text = "Technical"
        '
        'LinkLabelEmail
        '
        Me.LinkLabelEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LinkLabelEmail.Location = New System.Drawing.Point(81, 24)
        Me.LinkLabelEmail.Name = "LinkLabelEmail"
        Me.LinkLabelEmail.Size = New System.Drawing.Size(164, 16)
        Me.LinkLabelEmail.TabIndex = 9
        '
        'LinkLabelWeb
        '
        Me.LinkLabelWeb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LinkLabelWeb.Location = New System.Drawing.Point(81, 48)
        Me.LinkLabelWeb.Name = "LinkLabelWeb"
        Me.LinkLabelWeb.Size = New System.Drawing.Size(167, 16)
        Me.LinkLabelWeb.TabIndex = 10
        '
        'GroupBoxAboutSupport
        '
        Me.GroupBoxAboutSupport.Controls.Add(Me.LinkLabelEmail)
        Me.GroupBoxAboutSupport.Controls.Add(Me.LabelWeb)
        Me.GroupBoxAboutSupport.Controls.Add(Me.LinkLabelWeb)
        Me.GroupBoxAboutSupport.Controls.Add(Me.LabelEmail)
        Me.GroupBoxAboutSupport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxAboutSupport.Location = New System.Drawing.Point(16, 351)
        Me.GroupBoxAboutSupport.Name = "GroupBoxAboutSupport"
        Me.GroupBoxAboutSupport.Size = New System.Drawing.Size(256, 72)
        Me.GroupBoxAboutSupport.TabIndex = 11
        Me.GroupBoxAboutSupport.TabStop = False
        Me.GroupBoxAboutSupport.Text = "Support"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.Charts.My.Resources.Resources.charts_48
        Me.PictureBox1.Location = New System.Drawing.Point(288, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(49, 50)
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'FormAbout
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.ButtonOK
        Me.ClientSize = New System.Drawing.Size(354, 444)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBoxAboutSupport)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.LabelDisclaimer)
        Me.Controls.Add(Me.LabelCredits)
        Me.Controls.Add(Me.LabelCopyright)
        Me.Controls.Add(Me.LabelWarning)
        Me.Controls.Add(Me.LabelApplicationNameVersion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBoxAboutSupport.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
