' Dialog that creates a route folder under the item selected in the shared RoutesOrganize tree,
' then redraws that tree and closes. The OK button is enabled only while the name box holds text.
Imports System.Windows.Forms

Public Class FormRoutesOrganizeFolderNew

    Private Sub FormRoutesOrganizeFolderNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBoxName.Focus()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim FolderID As Integer
        ' A selected folder becomes the parent, while a selected route puts the new folder beside
        ' it, inside the route's own folder. If the tag is neither type, FolderID keeps its
        ' Integer default of 0.
        If TypeOf Init.RoutesOrganize.TreeViewRoutes.SelectedNode.Tag Is RouteFolder Then
            FolderID = Init.RoutesOrganize.TreeViewRoutes.SelectedNode.Tag.FolderID
        ElseIf TypeOf Init.RoutesOrganize.TreeViewRoutes.SelectedNode.Tag Is Route Then
            FolderID = Init.RoutesOrganize.TreeViewRoutes.SelectedNode.Tag.Folder.FolderID
        End If
        CreateRouteFolder(TextBoxName.Text, FolderID)
        ' The name box is emptied and the main tree redrawn before closing, so the new folder
        ' shows at once.
        TextBoxName.Text = ""
        Init.RoutesOrganize.PrintRoutes()
        Me.Close()
    End Sub

    Private Sub TextBoxName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxName.TextChanged
        ' OK stays disabled until at least one character is typed, so no folder gets a zero-length
        ' name. A name of spaces alone still passes.
        If Len(TextBoxName.Text) > 0 Then
            ButtonOK.Enabled = True
        Else
            ButtonOK.Enabled = False
        End If
    End Sub

End Class
