Partial Class FormGenericProgress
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

    Friend WithEvents ProgressBarMain As System.Windows.Forms.ProgressBar
    Friend WithEvents LabelMain As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGenericProgress))
        Me.ProgressBarMain = New System.Windows.Forms.ProgressBar
        Me.LabelMain = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ProgressBarMain
        '
        Me.ProgressBarMain.Location = New System.Drawing.Point(16, 16)
        Me.ProgressBarMain.Name = "ProgressBarMain"
        Me.ProgressBarMain.Size = New System.Drawing.Size(264, 16)
        Me.ProgressBarMain.TabIndex = 0
        '
        'LabelMain
        '
        Me.LabelMain.Location = New System.Drawing.Point(16, 40)
        Me.LabelMain.Name = "LabelMain"
        Me.LabelMain.Size = New System.Drawing.Size(264, 24)
        Me.LabelMain.TabIndex = 1
        Me.LabelMain.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FormGenericProgress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 72)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelMain)
        Me.Controls.Add(Me.ProgressBarMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormGenericProgress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Progress..."
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
