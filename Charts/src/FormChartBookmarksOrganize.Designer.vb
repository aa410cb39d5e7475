<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormChartBookmarksOrganize
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TreeViewBookmarks As System.Windows.Forms.TreeView
    Friend WithEvents ButtonNewFolder As System.Windows.Forms.Button
    Friend WithEvents ButtonMoveToFolder As System.Windows.Forms.Button
    Friend WithEvents ButtonRename As System.Windows.Forms.Button
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents GroupBoxDetails As System.Windows.Forms.GroupBox
    Friend WithEvents LabelDetails As System.Windows.Forms.Label
    Friend WithEvents LabelInstructions As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormChartBookmarksOrganize))
        Me.TreeViewBookmarks = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonNewFolder = New System.Windows.Forms.Button
        Me.ButtonMoveToFolder = New System.Windows.Forms.Button
        Me.ButtonRename = New System.Windows.Forms.Button
        Me.ButtonDelete = New System.Windows.Forms.Button
        Me.GroupBoxDetails = New System.Windows.Forms.GroupBox
        Me.LabelDetails = New System.Windows.Forms.Label
        Me.LabelInstructions = New System.Windows.Forms.Label
        Me.GroupBoxDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeViewBookmarks
        '
        Me.TreeViewBookmarks.HideSelection = False
        Me.TreeViewBookmarks.ImageList = Me.ImageList1
        Me.TreeViewBookmarks.Location = New System.Drawing.Point(128, 16)
        Me.TreeViewBookmarks.Name = "TreeViewBookmarks"
        Me.TreeViewBookmarks.ShowLines = False
        Me.TreeViewBookmarks.ShowRootLines = False
        Me.TreeViewBookmarks.Size = New System.Drawing.Size(256, 216)
        Me.TreeViewBookmarks.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ButtonNewFolder
        '
        Me.ButtonNewFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonNewFolder.Location = New System.Drawing.Point(16, 112)
        Me.ButtonNewFolder.Name = "ButtonNewFolder"
        Me.ButtonNewFolder.Size = New System.Drawing.Size(104, 24)
        Me.ButtonNewFolder.TabIndex = 1
        Me.ButtonNewFolder.Text = "New Folder..."
        '
        'ButtonMoveToFolder
        '
        Me.ButtonMoveToFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonMoveToFolder.Location = New System.Drawing.Point(16, 144)
        Me.ButtonMoveToFolder.Name = "ButtonMoveToFolder"
        Me.ButtonMoveToFolder.Size = New System.Drawing.Size(104, 24)
        Me.ButtonMoveToFolder.TabIndex = 2
        Me.ButtonMoveToFolder.Text = "Move to Folder..."
        '
        'ButtonRename
        '
        Me.ButtonRename.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonRename.Location = New System.Drawing.Point(16, 176)
        Me.ButtonRename.Name = "ButtonRename"
        Me.ButtonRename.Size = New System.Drawing.Size(104, 24)
        Me.ButtonRename.TabIndex = 3
        Me.ButtonRename.Text = "Rename..."
        '
        'ButtonDelete
        '
        Me.ButtonDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonDelete.Location = New System.Drawing.Point(16, 208)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(104, 24)
        Me.ButtonDelete.TabIndex = 4
        Me.ButtonDelete.Text = "Delete"
        '
        'GroupBoxDetails
        '
        Me.GroupBoxDetails.Controls.Add(Me.LabelDetails)
        Me.GroupBoxDetails.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxDetails.Location = New System.Drawing.Point(16, 240)
        Me.GroupBoxDetails.Name = "GroupBoxDetails"
        Me.GroupBoxDetails.Size = New System.Drawing.Size(368, 104)
        Me.GroupBoxDetails.TabIndex = 5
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
        'LabelInstructions
        '
        Me.LabelInstructions.Location = New System.Drawing.Point(16, 16)
        Me.LabelInstructions.Name = "LabelInstructions"
        Me.LabelInstructions.Size = New System.Drawing.Size(104, 88)
        Me.LabelInstructions.TabIndex = 6
        Me.LabelInstructions.Text = "Create a new folder or edit/delete existing folders and bookmarks by clicking the " & _
            "corresponding buttons below."
        '
        'FormChartBookmarksOrganize
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(402, 360)
        Me.Controls.Add(Me.LabelInstructions)
        Me.Controls.Add(Me.GroupBoxDetails)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Controls.Add(Me.ButtonRename)
        Me.Controls.Add(Me.ButtonMoveToFolder)
        Me.Controls.Add(Me.ButtonNewFolder)
        Me.Controls.Add(Me.TreeViewBookmarks)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormChartBookmarksOrganize"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Organize Bookmarks"
        Me.GroupBoxDetails.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
