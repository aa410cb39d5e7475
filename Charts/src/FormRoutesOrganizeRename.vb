' Dialog that renames the route or folder selected in the RoutesOrganize tree. Load copies the
' current name into the text box. OK writes the new name back by type and then redraws the tree.
Imports System.Windows.Forms

Public Class FormRoutesOrganizeRename

    Private Sub FormRoutesOrganizeRename_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SelectedObject As Object
        ' The Tag is held as Object, so RouteName and FolderName resolve late-bound after the
        ' TypeOf check.
        SelectedObject = Init.RoutesOrganize.TreeViewRoutes.SelectedNode.Tag
        If TypeOf SelectedObject Is Route Then
            TextBoxName.Text = SelectedObject.RouteName
        ElseIf TypeOf SelectedObject Is RouteFolder Then
            TextBoxName.Text = SelectedObject.FolderName
        End If
        TextBoxName.Focus()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim SelectedObject As Object
        SelectedObject = Init.RoutesOrganize.TreeViewRoutes.SelectedNode.Tag
        If TypeOf SelectedObject Is Route Then
            ' The route object in the tree is renamed in place and then saved, so the tag already
            ' carries the new name before the redraw.
            SelectedObject.RouteName = TextBoxName.Text
            ModDatabaseHandler.SaveRoute(SelectedObject)
        ElseIf TypeOf SelectedObject Is RouteFolder Then
            ' Passing the existing ParentFolderID back keeps the folder where it is, so only its
            ' name changes.
            UpdateRouteFolder(SelectedObject.FolderID, TextBoxName.Text, SelectedObject.ParentFolderID)

        End If
        ' The redraw and close run even when the tag matched neither type, in which case nothing
        ' is saved.
        Init.RoutesOrganize.PrintRoutes()
        Me.Close()
    End Sub

    Private Sub TextBoxName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxName.TextChanged
        ' OK stays disabled while the box is empty, so a name cannot be cleared to zero length.
        If Len(TextBoxName.Text) > 0 Then
            ButtonOK.Enabled = True
        Else
            ButtonOK.Enabled = False
        End If
    End Sub
End Class
