''' <summary>
''' Saves Chart as a bookmark under the folder picked in the tree.
''' </summary>
Public Class FormChartBookmarksAdd
    Inherits System.Windows.Forms.Form

    Private Chart As AirportChart

#Region " Windows Form Designer generated code "

    'used by the form for initialising the control
    Public Sub New(ByVal objChart As AirportChart)
        MyBase.New()
        ' Chart is stored before the form loads, since Load builds the suggested name from it.
        Chart = objChart

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


#End Region

    ''' <summary>
    ''' Setting the suggested name fires TextChanged, which enables OK only if the name is not
    ''' empty; ButtonOK is not disabled in the designer.
    ''' </summary>
    Private Sub FormChartBookmarksAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PrintBookmarkFolders()
        SetHelpers()

        'initialise the bookmarks add form
        TextBoxName.Text = FormatChartInfo(Chart, True) 'set default name
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub

    Private Sub ButtonNewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewFolder.Click
        ' The new dialog reads the parent folder from, and reloads, the tree of Init.BookmarksAdd,
        ' so that must be this form.
        Init.BookmarksAddFolderNew = New FormChartBookmarksAddFolderNew
        Init.BookmarksAddFolderNew.ShowDialog()
        Init.BookmarksAddFolderNew.Dispose()
    End Sub

    Public Sub PrintBookmarkFolders()
        'print the bookmarks treeview
        'NOTE: the treeview is emptied in order to avoid duplicates
        TreeViewFolder.Nodes.Clear()
        PrintBookmarkFoldersForBookmarksAdd(0, New TreeNode)
        TreeViewFolder.Select()
    End Sub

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

    ''' <summary>
    ''' The bookmark goes into the folder whose FolderID is on the selected tree node's tag.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        'create required bookmark
        CreateBookmark(TextBoxName.Text, Chart, TreeViewFolder.SelectedNode.Tag.FolderID)

        'rebuild the bookmarks menu
        CreateBookmarksMenu()

        'now close the add dialog
        Close()
    End Sub

    Public Sub SetHelpers()
        'set help text for each control item
        TextBoxName.Tag = New Helper("Enter the name of the boomark to be added. A name is automatically suggested on the " & _
        "form ""<ICAO> Chart info"". A name must contain at least one character.")
        AddHandler TextBoxName.HelpRequested, AddressOf DisplayHelp

        TreeViewFolder.Tag = New Helper("Select the folder under which to add the bookmark. The folder tree can be expa" & _
        "nded by clicking the plus signs. A new folder can be created by selecting its de" & _
        "sired position in the folder tree and then clicking the ""New Folder..."" button.")
        AddHandler TreeViewFolder.HelpRequested, AddressOf DisplayHelp
    End Sub

End Class
