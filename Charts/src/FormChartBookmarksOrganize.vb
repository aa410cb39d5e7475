''' <summary>
''' Lets the user organize chart bookmarks shown as a tree of folders and bookmarks, where each
''' node's Tag holds the folder or bookmark object it shows. On load the tree is rebuilt under an
''' in-memory root folder and help text is attached to the controls, and on close the bookmarks menu
''' is rebuilt. Selecting a node fills the details label from its Tag and enables or disables the
''' action buttons. New folder, rename and move open modal dialogs, while delete removes the
''' selected item after confirmation and then rebuilds the tree through PrintBookmarks.
''' </summary>
Public Class FormChartBookmarksOrganize

    Private Sub FormChartBookmarksOrganize_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        PrintBookmarks()
        SetHelpers()

    End Sub

    ''' <summary>
    ''' Rebuilding the menu after the form closes means renames, moves and deletions made here show
    ''' up in the bookmarks menu.
    ''' </summary>
    Private Sub FormChartBookmarksOrganize_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        CreateBookmarksMenu()

    End Sub

    ''' <summary>
    ''' Can be called again at any time, as the delete handler does, to rebuild the whole tree from
    ''' scratch.
    ''' </summary>
    Public Sub PrintBookmarks()

        'This sub prints the entire folder/subfolder/bookmark list in the tree
        Dim tempRootFolder As AirportChartBookmarkFolder
        Dim tempRootFolderNode As Windows.Forms.TreeNode

        'Create root menu folder
        tempRootFolder = New AirportChartBookmarkFolder(0, 0, "Bookmarks", Date.Now)

        tempRootFolderNode = New TreeNode
        tempRootFolderNode.Text = "Bookmarks"
        tempRootFolderNode.Tag = tempRootFolder
        ' Image 0 is shown when the root is not selected and image 1 when it is.
        tempRootFolderNode.ImageIndex = 0
        tempRootFolderNode.SelectedImageIndex = 1

        ' Clearing before reloading keeps repeated calls from adding duplicate nodes.
        TreeViewBookmarks.Nodes.Clear()

        'Load bookmark folders into tree
        PrintBookmarkFoldersForBookmarksOrganize(0, tempRootFolderNode)

        'Load bookmarks into tree
        PrintBookmarksForBookmarksOrganize(tempRootFolderNode)

        'Expand all nodes
        TreeViewBookmarks.ExpandAll()
        ' Gives the tree focus so it reacts to the keyboard right away.
        TreeViewBookmarks.Select()

    End Sub

    Private Sub TreeViewBookmarks_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewBookmarks.AfterSelect

        Dim tempTag As Object
        Dim tempString As String

        ' Any runtime error while reading the Tag or building the text below jumps to ErrorHandler
        ' instead of escaping the event.
        On Error GoTo ErrorHandler

        tempTag = e.Node.Tag '<<<<<<< May throw error if coming from a deleted bookmark or folder
        tempString = ""

        'Show details of selected item

        'Check if root node is selected, if so, disable buttons
        If TreeViewBookmarks.Nodes(0).IsSelected Then

            ButtonDelete.Enabled = False
            ButtonMoveToFolder.Enabled = False
            ButtonRename.Enabled = False

            'All info in the root folder is empty
            LabelDetails.Text = ""

        Else

            ButtonDelete.Enabled = True
            ButtonMoveToFolder.Enabled = True
            ButtonRename.Enabled = True

            ' tempTag is typed Object, so the member accesses below are late-bound and resolved at
            ' run time from the actual Tag type.
            If TypeOf (tempTag) Is AirportChartBookmark Then

                'If bookmark is selected
                tempString += "Bookmark name: " & tempTag.BookmarkName & vbNewLine
                tempString += "Chart info: " + FormatChartInfo(tempTag.Chart, False) + vbNewLine
                ' The location line has the form formatted airport name, a comma, then the country
                ' name of that airport.
                tempString += "Location: " + FormatAirportName(tempTag.Chart.Airport) + ", " & tempTag.Chart.Airport.Country.CountryName & vbNewLine
                tempString += "Date created: " & tempTag.DateCreated & vbNewLine
                LabelDetails.Text = tempString

            ElseIf TypeOf (e.Node.Tag) Is AirportChartBookmarkFolder Then

                'If bookmark folder is selected
                tempString += "Folder name: " & tempTag.FolderName & vbNewLine
                tempString += "Date created: " & tempTag.DateCreated & vbNewLine
                LabelDetails.Text = tempString

            Else

                ' A Tag that is neither a bookmark nor a folder is reported with the same message
                ' as a runtime error.
                DisplayUserDialog("An error occurred while displaying bookmark information.", MsgBoxStyle.Critical, "Display Bookmark Information", True, Err.Number & " " & Err.Description & "> Node index: " & e.Node.Index, False)

            End If

        End If

        ' Keeps the normal path from falling through into the error handler.
        Exit Sub

ErrorHandler:

        DisplayUserDialog("An error occurred while displaying bookmark information.", MsgBoxStyle.Critical, "Display Bookmark Information", True, Err.Number & " " & Err.Description & "> Node index: " & e.Node.Index, False)

    End Sub

    Private Sub ButtonNewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewFolder.Click

        ' A new dialog is created on every click, and ShowDialog blocks until it closes, so
        ' Dispose runs only after the user is done with it.
        BookmarksOrganizeFolderNew = New FormChartBookmarksOrganizeFolderNew
        BookmarksOrganizeFolderNew.ShowDialog()
        BookmarksOrganizeFolderNew.Dispose()

    End Sub

    Private Sub ButtonRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRename.Click

        BookmarksOrganizeRename = New FormChartBookmarksOrganizeRename
        BookmarksOrganizeRename.ShowDialog()

    End Sub

    Private Sub ButtonMoveToFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMoveToFolder.Click

        BookmarksOrganizeMoveToFolder = New FormChartBookmarksOrganizeMoveToFolder
        BookmarksOrganizeMoveToFolder.ShowDialog()

    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click

        'Deletes all bookmarks and subfolders in the selected node, including the selected node itself

        Dim tempPrompt As MsgBoxResult

        ' Nothing is deleted unless the user answers Yes.
        tempPrompt = DisplayUserDialog("Do you really want to delete the selected item (and all subitems)?", MsgBoxStyle.YesNo, "Delete Bookmarks", False, Nothing, False)

        If tempPrompt = MsgBoxResult.Yes Then

            ' The Tag type decides the delete call, passing a FolderID for a folder or a
            ' BookmarkID for a bookmark; a Tag of any other type deletes nothing.
            If TypeOf (TreeViewBookmarks.SelectedNode.Tag) Is AirportChartBookmarkFolder Then

                DeleteBookmarkFolder(TreeViewBookmarks.SelectedNode.Tag.FolderID)

            ElseIf TypeOf (TreeViewBookmarks.SelectedNode.Tag) Is AirportChartBookmark Then

                DeleteBookmark(TreeViewBookmarks.SelectedNode.Tag.BookmarkID)

            End If

            ' Rebuilds the tree so removed nodes disappear and the selection moves to a valid
            ' node.
            BookmarksOrganize.PrintBookmarks()

        End If

    End Sub

    Public Sub SetHelpers()

        ' Each control's Tag carries a Helper with its help text, and its HelpRequested event,
        ' raised when F1 is pressed while the control has focus, is wired to DisplayHelp.
        ButtonNewFolder.Tag = New Helper("A new folder can be created by selecting its desired position in the folder tree and then clicking the ""New Folder...""" & " button.")
        AddHandler ButtonNewFolder.HelpRequested, AddressOf DisplayHelp

        ButtonMoveToFolder.Tag = New Helper("Select the desired item to move and click the ""Move to Folder...""" & " button. A new dialog will appear in which the destination folder is chosen by expanding the folder tree using the plus signs." & _
        " A folder cannot be moved to any of its subfolders. Consequently the top-most root folder cannot be moved.")
        AddHandler ButtonMoveToFolder.HelpRequested, AddressOf DisplayHelp

        ButtonRename.Tag = New Helper("Select the desired item to rename and click the ""Rename...""" & " button. A new dialog will appear in which the new name can be entered. A valid name must contain at least one character." & _
        " Top-most root folder cannot be renamed.")
        AddHandler ButtonRename.HelpRequested, AddressOf DisplayHelp

        ButtonDelete.Tag = New Helper("Select the desired item to delete and click the ""Delete"" button. A new dialog will appear to confirm the permanent deletion of the item and its subitems, if any." & _
        " Top-most root folder cannot be deleted.")
        AddHandler ButtonDelete.HelpRequested, AddressOf DisplayHelp

        LabelDetails.Tag = New Helper("Select the desired item to view its details. Folders display names and date created. Bookmarks display name, chart info, location (airport and country) and date created." & _
        " Top-most root folder has no details.")
        AddHandler LabelDetails.HelpRequested, AddressOf DisplayHelp

        TreeViewBookmarks.Tag = New Helper("Select the desired item to view its details, or to perform an operation on it, by clicking the corresponding button on the left.")
        AddHandler TreeViewBookmarks.HelpRequested, AddressOf DisplayHelp

    End Sub

End Class
