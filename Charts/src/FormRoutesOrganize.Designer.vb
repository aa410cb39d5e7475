Partial Class FormRoutesOrganize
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
    Friend WithEvents GroupBoxDetails As System.Windows.Forms.GroupBox
    Friend WithEvents LabelDetails As System.Windows.Forms.Label
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents ButtonRename As System.Windows.Forms.Button
    Friend WithEvents ButtonMoveToFolder As System.Windows.Forms.Button
    Friend WithEvents ButtonNewFolder As System.Windows.Forms.Button
    Friend WithEvents TreeViewRoutes As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormRoutesOrganize))
        Me.LabelInstructions = New System.Windows.Forms.Label
        Me.GroupBoxDetails = New System.Windows.Forms.GroupBox
        Me.LabelDetails = New System.Windows.Forms.Label
        Me.ButtonDelete = New System.Windows.Forms.Button
        Me.ButtonRename = New System.Windows.Forms.Button
        Me.ButtonMoveToFolder = New System.Windows.Forms.Button
        Me.ButtonNewFolder = New System.Windows.Forms.Button
        Me.TreeViewRoutes = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBoxDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelInstructions
        '
        Me.LabelInstructions.Location = New System.Drawing.Point(16, 15)
        Me.LabelInstructions.Name = "LabelInstructions"
        Me.LabelInstructions.Size = New System.Drawing.Size(104, 88)
        Me.LabelInstructions.TabIndex = 13
        Me.LabelInstructions.Text = "Create a new folder or edit/delete existing folders and routes by clicking the co" & _
            "rresponding buttons below."
        '
        'GroupBoxDetails
        '
        Me.GroupBoxDetails.Controls.Add(Me.LabelDetails)
        Me.GroupBoxDetails.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxDetails.Location = New System.Drawing.Point(16, 239)
        Me.GroupBoxDetails.Name = "GroupBoxDetails"
        Me.GroupBoxDetails.Size = New System.Drawing.Size(368, 104)
        Me.GroupBoxDetails.TabIndex = 12
        Me.GroupBoxDetails.TabStop = False
        Me.GroupBoxDetails.Text = "Details"
        '
        'LabelDetails
        '
        Me.LabelDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelDetails.Location = New System.Drawing.Point(3, 16)
        Me.LabelDetails.Name = "LabelDetails"
        Me.LabelDetails.Size = New System.Drawing.Size(362, 85)
        Me.LabelDetails.TabIndex = 0
        '
        'ButtonDelete
        '
        Me.ButtonDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonDelete.Location = New System.Drawing.Point(16, 207)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(104, 24)
        Me.ButtonDelete.TabIndex = 11
        Me.ButtonDelete.Text = "Delete"
        '
        'ButtonRename
        '
        Me.ButtonRename.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonRename.Location = New System.Drawing.Point(16, 175)
        Me.ButtonRename.Name = "ButtonRename"
        Me.ButtonRename.Size = New System.Drawing.Size(104, 24)
        Me.ButtonRename.TabIndex = 10
        Me.ButtonRename.Text = "Rename..."
        '
        'ButtonMoveToFolder
        '
        Me.ButtonMoveToFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonMoveToFolder.Location = New System.Drawing.Point(16, 143)
        Me.ButtonMoveToFolder.Name = "ButtonMoveToFolder"
        Me.ButtonMoveToFolder.Size = New System.Drawing.Size(104, 24)
        Me.ButtonMoveToFolder.TabIndex = 9
        Me.ButtonMoveToFolder.Text = "Move to Folder..."
        '
        'ButtonNewFolder
        '
        Me.ButtonNewFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonNewFolder.Location = New System.Drawing.Point(16, 111)
        Me.ButtonNewFolder.Name = "ButtonNewFolder"
        Me.ButtonNewFolder.Size = New System.Drawing.Size(104, 24)
        Me.ButtonNewFolder.TabIndex = 8
        Me.ButtonNewFolder.Text = "New Folder..."
        '
        'TreeViewRoutes
        '
        Me.TreeViewRoutes.HideSelection = False
        Me.TreeViewRoutes.ImageList = Me.ImageList1
        Me.TreeViewRoutes.Location = New System.Drawing.Point(128, 15)
        Me.TreeViewRoutes.Name = "TreeViewRoutes"
        Me.TreeViewRoutes.ShowLines = False
        Me.TreeViewRoutes.ShowRootLines = False
        Me.TreeViewRoutes.Size = New System.Drawing.Size(256, 216)
        Me.TreeViewRoutes.TabIndex = 7
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'FormRoutesOrganize
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(400, 358)
        Me.Controls.Add(Me.LabelInstructions)
        Me.Controls.Add(Me.GroupBoxDetails)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Controls.Add(Me.ButtonRename)
        Me.Controls.Add(Me.ButtonMoveToFolder)
        Me.Controls.Add(Me.ButtonNewFolder)
        Me.Controls.Add(Me.TreeViewRoutes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormRoutesOrganize"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Organize Routes"
        Me.GroupBoxDetails.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
