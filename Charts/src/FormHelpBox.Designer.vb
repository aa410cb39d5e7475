Partial Class FormHelpBox
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If

        End If


        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents TextBoxHelpText As System.Windows.Forms.TextBox

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBoxHelpText = New System.Windows.Forms.TextBox
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.PanelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxHelpText
        '
        Me.TextBoxHelpText.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBoxHelpText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxHelpText.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextBoxHelpText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxHelpText.Location = New System.Drawing.Point(4, 4)
        Me.TextBoxHelpText.Multiline = True
        Me.TextBoxHelpText.Name = "TextBoxHelpText"
        Me.TextBoxHelpText.ReadOnly = True
        Me.TextBoxHelpText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxHelpText.Size = New System.Drawing.Size(230, 62)
        Me.TextBoxHelpText.TabIndex = 2
        Me.TextBoxHelpText.Text = ""
        '
        'PanelMain
        '
        Me.PanelMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelMain.Controls.Add(Me.TextBoxHelpText)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.DockPadding.All = 4
        Me.PanelMain.Location = New System.Drawing.Point(1, 1)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(238, 70)
        Me.PanelMain.TabIndex = 3
        '
        'FormHelpBox
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ClientSize = New System.Drawing.Size(240, 72)
        Me.Controls.Add(Me.PanelMain)
        Me.DockPadding.All = 1
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormHelpBox"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.PanelMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
