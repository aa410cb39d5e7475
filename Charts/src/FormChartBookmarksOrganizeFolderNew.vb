''' <summary>
''' A dialog that creates a new bookmark folder under the item selected in the organize form's tree,
''' then redraws that tree and closes. The parent is the selected folder itself, or the folder that
''' holds a selected bookmark. The OK button is enabled only while a name has been typed.
''' </summary>
Public Class FormChartBookmarksOrganizeFolderNew

    Private Sub FormChartBookmarksOrganizeFolderNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBoxName.Focus()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim intParent As Integer

        ' Tag is Object, so FolderID is resolved at run time. If the tag is neither type,
        ' intParent keeps its default of 0 and 0 is passed as the parent ID.
        If TypeOf Init.BookmarksOrganize.TreeViewBookmarks.SelectedNode.Tag Is AirportChartBookmarkFolder Then
            intParent = Init.BookmarksOrganize.TreeViewBookmarks.SelectedNode.Tag.FolderID
        ElseIf TypeOf Init.BookmarksOrganize.TreeViewBookmarks.SelectedNode.Tag Is AirportChartBookmark Then
            intParent = Init.BookmarksOrganize.TreeViewBookmarks.SelectedNode.Tag.Folder.FolderID
        End If

        CreateBookmarkFolder(TextBoxName.Text, intParent)
        TextBoxName.Text = ""
        ' Redraws the tree so that the new folder appears before the dialog closes.
        Init.BookmarksOrganize.PrintBookmarks()
        Me.Close()
    End Sub

    Private Sub TextBoxName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxName.TextChanged
        ' An empty name disables OK, so CreateBookmarkFolder never gets a zero-length name from
        ' this dialog.
        If Len(TextBoxName.Text) > 0 Then
            ButtonOK.Enabled = True
        Else
            ButtonOK.Enabled = False
        End If
    End Sub
End Class
