' Dialog that moves the route or folder selected in the RoutesOrganize tree into a folder picked
' from its own folder tree. Load fills that tree, and OK reads the target's FolderID, saves the
' move and redraws the main tree. A folder move is refused when IsOffspring reports the target as
' an offspring of the source.
Imports System.Windows.Forms

Public Class FormRoutesOrganizeMoveToFolder

    Private Sub FormRoutesOrganizeMoveToFolder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PrintRouteFolders()
    End Sub

    Private Sub PrintRouteFolders()
        TreeViewFolder.Nodes.Clear()
        ' The fill starts from folder ID 0 with a fresh TreeNode as the starting parent. Select
        ' then gives the folder tree focus.
        PrintRouteFoldersForRoutesOrganizeMoveToFolder(0, New TreeNode)
        TreeViewFolder.Select()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' The picked node's Tag is read late-bound for FolderID, so every node in this tree must
        ' carry an object with that member.
        Dim TargetFolderID As Integer = TreeViewFolder.SelectedNode.Tag.FolderID
        If TypeOf Init.RoutesOrganize.TreeViewRoutes.SelectedNode.Tag Is RouteFolder Then
            Dim SourceFolderID As Integer = Init.RoutesOrganize.TreeViewRoutes.SelectedNode.Tag.FolderID
            ' On refusal the dialog stays open with a warning so another target can be picked.
            ' Otherwise the folder keeps its name and only its parent changes to the target.
            If Not IsOffspring(TargetFolderID, SourceFolderID, "RouteFolder") Then
                UpdateRouteFolder(SourceFolderID, Init.RoutesOrganize.TreeViewRoutes.SelectedNode.Tag.FolderName, TargetFolderID)
                Init.RoutesOrganize.PrintRoutes()
                Me.Close()
            Else
                DisplayUserDialog("The target folder cannot be a subfolder to the source folder.", MsgBoxStyle.Exclamation, "Move to Folder", False, Nothing, False)
            End If
        ElseIf TypeOf Init.RoutesOrganize.TreeViewRoutes.SelectedNode.Tag Is Route Then
            ' A route is moved by changing the FolderID on its Folder object and saving the whole
            ' route through SaveRoute.
            Dim R As Route = Init.RoutesOrganize.TreeViewRoutes.SelectedNode.Tag
            R.Folder.FolderID = TargetFolderID
            ModDatabaseHandler.SaveRoute(R)
            Init.RoutesOrganize.PrintRoutes()
            Me.Close()
        End If
    End Sub

End Class
