''' <summary>
''' Creates a bookmark folder under the folder selected in the Add Bookmark dialog's tree.
''' </summary>
Public Class FormChartBookmarksAddFolderNew
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'used by the form for initialising the control
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub FormChartBookmarksAddFolderNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set text cursor to the text box
        TextBoxName.Focus()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        'close this dialog
        Close()
    End Sub

    ''' <summary>
    ''' Reloading clears and rebuilds that tree so the new folder shows up in it.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        'create new folder
        CreateBookmarkFolder(TextBoxName.Text, Init.BookmarksAdd.TreeViewFolder.SelectedNode.Tag.FolderID)

        'blank dialog box
        TextBoxName.Text = ""

        'reload folders list
        Init.BookmarksAdd.PrintBookmarkFolders()

        'and close the dialog
        Close()
    End Sub

    ''' <summary>
    ''' OK starts disabled in the designer, so it stays off until at least one character is typed.
    ''' </summary>
    Private Sub TextBoxName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxName.TextChanged
        'make sure there's at least one character in to go on:
        'if there's text then activate the OK button
        'if there's no text (i.e. deleted) then deactivate OK button
        If Len(TextBoxName.Text) > 0 Then
            ButtonOK.Enabled = True
        Else
            ButtonOK.Enabled = False
        End If
    End Sub

End Class
