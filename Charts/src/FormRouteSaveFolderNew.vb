' Creates a new route folder under the folder selected in the open route-save dialog and then
' refreshes that dialog's folder tree; the import lets CreateRouteFolder be called without
' qualification.
Imports Charts.ModDatabaseHandler

Public Class FormRouteSaveFolderNew

    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub FormRouteSaveFolderNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBoxName.Focus()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' The parent folder ID is read late-bound from the Tag of the node selected in
        ' Init.RouteSave's tree, so a node must be selected.
        CreateRouteFolder(TextBoxName.Text, Init.RouteSave.TreeViewFolder.SelectedNode.Tag.FolderID)
        TextBoxName.Text = ""
        ' Rebuilding the tree makes the new folder appear in the save dialog.
        Init.RouteSave.PrintRouteFolders()
        Me.Close()
    End Sub

    Private Sub TextBoxName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxName.TextChanged
        ' OK stays disabled while the folder name is empty.
        If Len(TextBoxName.Text) > 0 Then ButtonOK.Enabled = True Else ButtonOK.Enabled = False
    End Sub

End Class
