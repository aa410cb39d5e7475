<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRestore
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.GroupBoxAirportCharts = New System.Windows.Forms.GroupBox
        Me.ButtonAirportChartRestore = New System.Windows.Forms.Button
        Me.LabelAirportCharts = New System.Windows.Forms.Label
        Me.GroupBoxEnrouteCharts = New System.Windows.Forms.GroupBox
        Me.ButtonEnrouteChartRestore = New System.Windows.Forms.Button
        Me.LabelEnrouteCharts = New System.Windows.Forms.Label
        Me.GroupBoxVideos = New System.Windows.Forms.GroupBox
        Me.ButtonVideoRestore = New System.Windows.Forms.Button
        Me.LabelVideos = New System.Windows.Forms.Label
        Me.GroupBoxAirportCharts.SuspendLayout()
        Me.GroupBoxEnrouteCharts.SuspendLayout()
        Me.GroupBoxVideos.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(231, 439)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClose.TabIndex = 0
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'GroupBoxAirportCharts
        '
        Me.GroupBoxAirportCharts.Controls.Add(Me.ButtonAirportChartRestore)
        Me.GroupBoxAirportCharts.Controls.Add(Me.LabelAirportCharts)
        Me.GroupBoxAirportCharts.Location = New System.Drawing.Point(12, 12)
        Me.GroupBoxAirportCharts.Name = "GroupBoxAirportCharts"
        Me.GroupBoxAirportCharts.Size = New System.Drawing.Size(288, 128)
        Me.GroupBoxAirportCharts.TabIndex = 1
        Me.GroupBoxAirportCharts.TabStop = False
        Me.GroupBoxAirportCharts.Text = "Airport Charts"
        '
        'ButtonAirportChartRestore
        '
        Me.ButtonAirportChartRestore.Location = New System.Drawing.Point(78, 88)
        Me.ButtonAirportChartRestore.Name = "ButtonAirportChartRestore"
        Me.ButtonAirportChartRestore.Size = New System.Drawing.Size(135, 23)
        Me.ButtonAirportChartRestore.TabIndex = 1
        Me.ButtonAirportChartRestore.Text = "Restore Airport Charts"
        Me.ButtonAirportChartRestore.UseVisualStyleBackColor = True
        '
        'LabelAirportCharts
        '
        Me.LabelAirportCharts.Location = New System.Drawing.Point(3, 28)
        Me.LabelAirportCharts.Name = "LabelAirportCharts"
        Me.LabelAirportCharts.Size = New System.Drawing.Size(282, 57)
        Me.LabelAirportCharts.TabIndex = 0
        '
        'GroupBoxEnrouteCharts
        '
        Me.GroupBoxEnrouteCharts.Controls.Add(Me.ButtonEnrouteChartRestore)
        Me.GroupBoxEnrouteCharts.Controls.Add(Me.LabelEnrouteCharts)
        Me.GroupBoxEnrouteCharts.Location = New System.Drawing.Point(12, 146)
        Me.GroupBoxEnrouteCharts.Name = "GroupBoxEnrouteCharts"
        Me.GroupBoxEnrouteCharts.Size = New System.Drawing.Size(288, 128)
        Me.GroupBoxEnrouteCharts.TabIndex = 2
        Me.GroupBoxEnrouteCharts.TabStop = False
        Me.GroupBoxEnrouteCharts.Text = "Enroute Charts"
        '
        'ButtonEnrouteChartRestore
        '
        Me.ButtonEnrouteChartRestore.Location = New System.Drawing.Point(78, 90)
        Me.ButtonEnrouteChartRestore.Name = "ButtonEnrouteChartRestore"
        Me.ButtonEnrouteChartRestore.Size = New System.Drawing.Size(135, 23)
        Me.ButtonEnrouteChartRestore.TabIndex = 2
        Me.ButtonEnrouteChartRestore.Text = "Restore Enroute Charts"
        Me.ButtonEnrouteChartRestore.UseVisualStyleBackColor = True
        '
        'LabelEnrouteCharts
        '
        Me.LabelEnrouteCharts.Location = New System.Drawing.Point(3, 30)
        Me.LabelEnrouteCharts.Name = "LabelEnrouteCharts"
        Me.LabelEnrouteCharts.Size = New System.Drawing.Size(282, 57)
        Me.LabelEnrouteCharts.TabIndex = 1
        '
        'GroupBoxVideos
        '
        Me.GroupBoxVideos.Controls.Add(Me.ButtonVideoRestore)
        Me.GroupBoxVideos.Controls.Add(Me.LabelVideos)
        Me.GroupBoxVideos.Location = New System.Drawing.Point(12, 280)
        Me.GroupBoxVideos.Name = "GroupBoxVideos"
        Me.GroupBoxVideos.Size = New System.Drawing.Size(288, 128)
        Me.GroupBoxVideos.TabIndex = 3
        Me.GroupBoxVideos.TabStop = False
        Me.GroupBoxVideos.Text = "Videos"
        '
        'ButtonVideoRestore
        '
        Me.ButtonVideoRestore.Location = New System.Drawing.Point(78, 90)
        Me.ButtonVideoRestore.Name = "ButtonVideoRestore"
        Me.ButtonVideoRestore.Size = New System.Drawing.Size(135, 23)
        Me.ButtonVideoRestore.TabIndex = 2
        Me.ButtonVideoRestore.Text = "Restore Videos"
        Me.ButtonVideoRestore.UseVisualStyleBackColor = True
        '
        'LabelVideos
        '
        Me.LabelVideos.Location = New System.Drawing.Point(3, 30)
        Me.LabelVideos.Name = "LabelVideos"
        Me.LabelVideos.Size = New System.Drawing.Size(282, 57)
        Me.LabelVideos.TabIndex = 1
        '
        'FormRestore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(318, 474)
        Me.Controls.Add(Me.GroupBoxVideos)
        Me.Controls.Add(Me.GroupBoxEnrouteCharts)
        Me.Controls.Add(Me.GroupBoxAirportCharts)
        Me.Controls.Add(Me.ButtonClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormRestore"
        Me.Text = "Restore Data"
        Me.GroupBoxAirportCharts.ResumeLayout(False)
        Me.GroupBoxEnrouteCharts.ResumeLayout(False)
        Me.GroupBoxVideos.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents GroupBoxAirportCharts As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonAirportChartRestore As System.Windows.Forms.Button
    Friend WithEvents LabelAirportCharts As System.Windows.Forms.Label
    Friend WithEvents GroupBoxEnrouteCharts As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonEnrouteChartRestore As System.Windows.Forms.Button
    Friend WithEvents LabelEnrouteCharts As System.Windows.Forms.Label
    Friend WithEvents GroupBoxVideos As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonVideoRestore As System.Windows.Forms.Button
    Friend WithEvents LabelVideos As System.Windows.Forms.Label
End Class
