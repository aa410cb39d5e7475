<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormChartNote
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonDelete As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonDivider1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonDivider2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAddTimestamp As System.Windows.Forms.ToolBarButton
    Friend WithEvents RichTextBoxNote As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolBarNote As System.Windows.Forms.ToolBar

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormChartNote))
        Me.ToolBarNote = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonDelete = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonDivider1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonPrint = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonDivider2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAddTimestamp = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.RichTextBoxNote = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'ToolBarNote
        '
        Me.ToolBarNote.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarNote.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonSave, Me.ToolBarButtonDelete, Me.ToolBarButtonDivider1, Me.ToolBarButtonPrint, Me.ToolBarButtonDivider2, Me.ToolBarButtonAddTimestamp})
        Me.ToolBarNote.DropDownArrows = True
        Me.ToolBarNote.ImageList = Me.ImageList1
        Me.ToolBarNote.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarNote.Name = "ToolBarNote"
        Me.ToolBarNote.ShowToolTips = True
        Me.ToolBarNote.Size = New System.Drawing.Size(432, 28)
        Me.ToolBarNote.TabIndex = 0
        Me.ToolBarNote.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'ToolBarButtonSave
        '
        Me.ToolBarButtonSave.ImageIndex = 0
        Me.ToolBarButtonSave.ToolTipText = "Save and close"
        '
        'ToolBarButtonDelete
        '
        Me.ToolBarButtonDelete.ImageIndex = 2
        Me.ToolBarButtonDelete.ToolTipText = "Delete and close"
        '
        'ToolBarButtonDivider1
        '
        Me.ToolBarButtonDivider1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonPrint
        '
        Me.ToolBarButtonPrint.ImageIndex = 1
        Me.ToolBarButtonPrint.ToolTipText = "Print"
        '
        'ToolBarButtonDivider2
        '
        Me.ToolBarButtonDivider2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonAddTimestamp
        '
        Me.ToolBarButtonAddTimestamp.ImageIndex = 3
        Me.ToolBarButtonAddTimestamp.ToolTipText = "Add timestamp"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'RichTextBoxNote
        '
        Me.RichTextBoxNote.AcceptsTab = True
        Me.RichTextBoxNote.AllowDrop = True
        Me.RichTextBoxNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBoxNote.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxNote.Location = New System.Drawing.Point(0, 28)
        Me.RichTextBoxNote.Name = "RichTextBoxNote"
        Me.RichTextBoxNote.Size = New System.Drawing.Size(432, 338)
        Me.RichTextBoxNote.TabIndex = 1
        Me.RichTextBoxNote.Text = ""
        '
        'FormChartNote
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(432, 366)
        Me.Controls.Add(Me.RichTextBoxNote)
        Me.Controls.Add(Me.ToolBarNote)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormChartNote"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Note"
        Me.ResumeLayout(False)

    End Sub

End Class
