''' <summary>
''' A dialog that renames the bookmark or folder selected in the organize form's tree. Load fills
''' the text box with the item's current name. OK writes the new name back and passes the item's
''' existing parent folder ID unchanged, so the item stays where it is. Then the tree is redrawn.
''' Load and OK each read the tree's selected node again, so both rely on the same node still being
''' selected.
''' </summary>
Public Class FormChartBookmarksOrganizeRename

    Private Sub FormChartBookmarksOrganizeRename_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objTag As Object

        objTag = Init.BookmarksOrganize.TreeViewBookmarks.SelectedNode.Tag
        If TypeOf objTag Is AirportChartBookmark Then
            ' Setting Text raises TextChanged when the text changes, so a non-empty current name
            ' enables OK.
            TextBoxName.Text = objTag.BookmarkName
        ElseIf TypeOf objTag Is AirportChartBookmarkFolder Then
            TextBoxName.Text = objTag.FolderName
        End If
        TextBoxName.Focus()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim objTag As Object

        objTag = Init.BookmarksOrganize.TreeViewBookmarks.SelectedNode.Tag
        If TypeOf objTag Is AirportChartBookmark Then
            ' Passes the bookmark's current folder ID, so only the name changes.
            UpdateChartBookmark(objTag.BookmarkID, TextBoxName.Text, objTag.Folder.FolderID)
        ElseIf TypeOf objTag Is AirportChartBookmarkFolder Then
            ' ParentFolderID is passed unchanged, so the folder keeps its place in the hierarchy.
            UpdateChartBookmarkFolder(objTag.FolderID, TextBoxName.Text, objTag.ParentFolderID)
        End If

        Init.BookmarksOrganize.PrintBookmarks()
        Me.Close()
    End Sub

    Private Sub TextBoxName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxName.TextChanged
        ' A blank name leaves OK disabled, so an update never receives an empty string.
        If Len(TextBoxName.Text) > 0 Then
            ButtonOK.Enabled = True
        Else
            ButtonOK.Enabled = False
        End If
    End Sub
End Class
