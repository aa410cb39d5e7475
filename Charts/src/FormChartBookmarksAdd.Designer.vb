<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormChartBookmarksAdd
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents LabelInstruction As System.Windows.Forms.Label
    Public WithEvents TreeViewFolder As System.Windows.Forms.TreeView
    Friend WithEvents LabelFolder As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonNewFolder As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormChartBookmarksAdd))
        Me.TreeViewFolder = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.LabelFolder = New System.Windows.Forms.Label()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonNewFolder = New System.Windows.Forms.Button()
        Me.LabelInstruction = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TreeViewFolder
        '
        Me.TreeViewFolder.HideSelection = False
        Me.TreeViewFolder.ImageList = Me.ImageList1
        Me.TreeViewFolder.Location = New System.Drawing.Point(64, 104)
        Me.TreeViewFolder.Name = "TreeViewFolder"
        Me.TreeViewFolder.SelectedImageIndex = 1
        Me.TreeViewFolder.ShowLines = False
        Me.TreeViewFolder.ShowRootLines = False
        Me.TreeViewFolder.Size = New System.Drawing.Size(192, 192)
        Me.TreeViewFolder.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(64, 72)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(192, 20)
        Me.TextBoxName.TabIndex = 1
        Me.TextBoxName.Text = ""
        '
        'LabelName
        '
        Me.LabelName.Location = New System.Drawing.Point(16, 72)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(40, 21)
        Me.LabelName.TabIndex = 2
        Me.LabelName.Text = "Name"
        Me.LabelName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelFolder
        '
        Me.LabelFolder.Location = New System.Drawing.Point(16, 104)
        Me.LabelFolder.Name = "LabelFolder"
        Me.LabelFolder.Size = New System.Drawing.Size(40, 16)
        Me.LabelFolder.TabIndex = 3
        Me.LabelFolder.Text = "Folder"
        '
        'ButtonOK
        '
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonOK.Location = New System.Drawing.Point(264, 72)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(88, 24)
        Me.ButtonOK.TabIndex = 4
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonCancel.Location = New System.Drawing.Point(264, 104)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(88, 24)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.Text = "Cancel"
        '
        'ButtonNewFolder
        '
        Me.ButtonNewFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonNewFolder.Location = New System.Drawing.Point(264, 272)
        Me.ButtonNewFolder.Name = "ButtonNewFolder"
        Me.ButtonNewFolder.Size = New System.Drawing.Size(88, 24)
        Me.ButtonNewFolder.TabIndex = 6
        Me.ButtonNewFolder.Text = "New Folder..."
        '
        'LabelInstruction
        '
        Me.LabelInstruction.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LabelInstruction.Location = New System.Drawing.Point(16, 16)
        Me.LabelInstruction.Name = "LabelInstruction"
        Me.LabelInstruction.Size = New System.Drawing.Size(336, 40)
        Me.LabelInstruction.TabIndex = 7
        Me.LabelInstruction.Text = "Enter a name and pick a folder for the new bookmark. New folders can be created b" & _
            "y clicking the button below. To save the bookmark, click OK."
        '
        'FormChartBookmarksAdd
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(370, 312)
        Me.Controls.Add(Me.LabelInstruction)
        Me.Controls.Add(Me.ButtonNewFolder)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.LabelFolder)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.TreeViewFolder)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormChartBookmarksAdd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Bookmark"
        Me.ResumeLayout(False)

    End Sub

End Class
