''' <summary>
''' A dialog that moves the folder or bookmark selected in the organize form's tree into a folder
''' picked from its own folder-only tree. Load fills that tree from folder ID 0 downward. On OK, the
''' selected item keeps its ID and name, and only its parent folder ID changes. Then the organize
''' tree is redrawn. A folder move is refused with a message when IsOffspring reports that the
''' target lies beneath the source.
''' </summary>
Public Class FormChartBookmarksOrganizeMoveToFolder

    Private Sub FormChartBookmarksOrganizeMoveToFolder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PrintBookmarkFolders()
    End Sub

    Private Sub PrintBookmarkFolders()
        Dim nodParent As New TreeNode

        TreeViewFolder.Nodes.Clear()
        ' Starts the folder listing at ID 0 and passes a new node that is not yet in the tree.
        PrintBookmarkFoldersForBookmarksMoveToFolder(0, nodParent)
        TreeViewFolder.Select()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim intFolderID As Integer

        ' A folder node must be selected in TreeViewFolder. Its Tag is read late-bound for
        ' FolderID.
        intFolderID = TreeViewFolder.SelectedNode.Tag.FolderID

        If TypeOf Init.BookmarksOrganize.TreeViewBookmarks.SelectedNode.Tag Is AirportChartBookmarkFolder Then

            Dim intParent As Integer = Init.BookmarksOrganize.TreeViewBookmarks.SelectedNode.Tag.FolderID

            ' This blocks a folder from being moved into its own subtree, which would form a loop
            ' of parents.
            If Not IsOffspring(intFolderID, intParent, "ChartBookmarkFolder") Then
                ' The current name is passed back unchanged, so the update only changes the parent
                ' ID.
                UpdateChartBookmarkFolder(intParent, Init.BookmarksOrganize.TreeViewBookmarks.SelectedNode.Tag.FolderName, intFolderID)
                Init.BookmarksOrganize.PrintBookmarks()
                Me.Close()
            Else
                DisplayUserDialog("The target folder cannot be a subfolder to the source folder.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Move to Folder", False, Nothing, False)
            End If

        ElseIf TypeOf Init.BookmarksOrganize.TreeViewBookmarks.SelectedNode.Tag Is AirportChartBookmark Then

            ' No descendant check is made for bookmarks. The ID and name are kept, and only the
            ' folder changes.
            UpdateChartBookmark(Init.BookmarksOrganize.TreeViewBookmarks.SelectedNode.Tag.BookmarkID, Init.BookmarksOrganize.TreeViewBookmarks.SelectedNode.Tag.BookmarkName, intFolderID)
            Init.BookmarksOrganize.PrintBookmarks()
            Me.Close()

        End If
    End Sub
End Class
