''' <summary>
''' Shows the saved routes and route folders as a tree, displays details for the selected item, and
''' opens dialogs to create, rename, move or delete items. On load, PrintRoutes rebuilds the tree
''' and SetHelpers attaches context help; closing the form calls CreateRoutesMenu. Each tree node's
''' Tag holds its Route or RouteFolder object, and the selection and delete handlers read that
''' object back to choose what to show or remove. After a confirmed delete the tree is rebuilt.
''' </summary>
Public Class FormRoutesOrganize

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub FormRoutesOrganize_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PrintRoutes()
        SetHelpers()
    End Sub
    Private Sub FormRoutesOrganize_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        CreateRoutesMenu()
    End Sub

    Public Sub PrintRoutes()

        'Add top-level folder
        Dim objRootFolder As RouteFolder
        ' The root folder is built here from literal values and the current time. Its node carries
        ' a RouteFolder tag like any other folder node, so the type checks in the handlers still
        ' apply to it.
        objRootFolder = New RouteFolder(0, 0, "Routes", Now())
        Dim objRootNode As New TreeNode
        objRootNode.Text = "Routes"
        objRootNode.Tag = objRootFolder
        objRootNode.ImageIndex = 0
        objRootNode.SelectedImageIndex = 1

        ' Clearing first keeps each rebuild, including the one after a delete, from adding a
        ' second copy of the tree.
        TreeViewRoutes.Nodes.Clear()

        'Add rest of the tree
        PrintRouteFoldersForRoutesOrganize(0, objRootNode)
        ' Folders are filled in before routes, and both start from objRootNode.
        PrintRoutesForRoutesOrganize(objRootNode)

        'Expand entire tree and then select objRootNode
        TreeViewRoutes.ExpandAll()
        ' Select() gives keyboard focus to the TreeView control; it does not choose a node.
        TreeViewRoutes.Select()

    End Sub
    Private Sub TreeViewRoutes_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewRoutes.AfterSelect
        ' objTag is Object, so Departure, RouteName and the other members are bound at run time.
        ' A missing member or a Nothing Country jumps to ErrCatch.
        On Error GoTo ErrCatch
        Dim objTag As Object, strDetails As String, strDeparture As String, strDestination As String

        objTag = e.Node.Tag
        strDetails = ""
        strDeparture = ""
        strDestination = ""

        ' The check reads Nodes(0) rather than e.Node, so whichever node is first at the top level
        ' counts as the root. Disabling the three buttons keeps the root from being deleted, moved
        ' or renamed, as the help texts state.
        If TreeViewRoutes.Nodes(0).IsSelected Then          'Top-most node selected
            ButtonDelete.Enabled = False
            ButtonMoveToFolder.Enabled = False
            ButtonRename.Enabled = False

            LabelDetails.Text = ""
            Exit Sub
        Else
            ButtonDelete.Enabled = True
            ButtonMoveToFolder.Enabled = True
            ButtonRename.Enabled = True
        End If

        ' The TypeOf test comes before any late-bound member access, so members such as RouteName
        ' are only read from a Route.
        If TypeOf e.Node.Tag Is Route Then          'Route selected

            ' The country name is looked up only when a departure is set. A route with no
            ' departure shows an empty "Departure:" line instead of raising an error.
            If objTag.Departure IsNot Nothing Then strDeparture = FormatAirportName(objTag.Departure) & ", " & objTag.Departure.Country.CountryName
            If objTag.Destination IsNot Nothing Then strDestination = FormatAirportName(objTag.Destination) & ", " & objTag.Destination.Country.CountryName
            strDetails += "Route name: " & objTag.RouteName & vbNewLine
            strDetails += "Departure: " & strDeparture & vbNewLine
            strDetails += "Destination: " & strDestination & vbNewLine
            strDetails += "Date created: " & objTag.DateCreated & vbNewLine

            LabelDetails.Text = strDetails

        ElseIf TypeOf e.Node.Tag Is RouteFolder Then        'Folder selected

            strDetails += "Folder name: " & objTag.FolderName & vbNewLine
            strDetails += "Date created: " & objTag.DateCreated & vbNewLine

            LabelDetails.Text = strDetails
        Else
            ' Reached when the tag is neither a Route nor a RouteFolder. No run-time error has
            ' been raised at this point, so Err.Number reports 0.
            DisplayUserDialog("An error occurred while displaying route information.", MsgBoxStyle.Critical, "Display Route Information", True, Err.Number & " " & Err.Description & "> Node index: " & e.Node.Index, False)

        End If

        Exit Sub
ErrCatch:
        ' Reports failures of the late-bound calls above, for example when a Country is Nothing,
        ' together with the index of the node involved.
        DisplayUserDialog("An error occurred while displaying route information.", MsgBoxStyle.Critical, "Display Route Information", True, Err.Number & " " & Err.Description & "> Node index: " & e.Node.Index, False)

    End Sub

    Private Sub ButtonNewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewFolder.Click
        ' Each click makes a new dialog, shows it modally, and disposes it once it closes.
        RoutesOrganizeFolderNew = New FormRoutesOrganizeFolderNew
        RoutesOrganizeFolderNew.ShowDialog()
        RoutesOrganizeFolderNew.Dispose()
    End Sub
    Private Sub ButtonRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRename.Click
        RoutesOrganizeRename = New FormRoutesOrganizeRename
        RoutesOrganizeRename.ShowDialog()
    End Sub
    Private Sub ButtonMoveToFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMoveToFolder.Click
        RoutesOrganizeMoveToFolder = New FormRoutesOrganizeMoveToFolder
        RoutesOrganizeMoveToFolder.ShowDialog()
    End Sub
    Private Sub ButtonDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click

        Dim Answer As Integer
        ' The dialog's return value is compared with MsgBoxResult.Yes, so any other answer leaves
        ' everything unchanged.
        Answer = DisplayUserDialog("Do you really want to delete the selected item (and all subitems)?", MsgBoxStyle.YesNo, "Delete Routes", False, Nothing, False)
        If Answer = MsgBoxResult.Yes Then

            ' A folder is deleted by its FolderID, while a route is passed as the whole object. If
            ' the tag is neither type, nothing is deleted, but the tree is still rebuilt.
            If TypeOf TreeViewRoutes.SelectedNode.Tag Is RouteFolder Then    'Folder selected
                DeleteRouteFolder(TreeViewRoutes.SelectedNode.Tag.FolderID)
            ElseIf TypeOf TreeViewRoutes.SelectedNode.Tag Is Route Then          'Route selected
                DeleteRoute(TreeViewRoutes.SelectedNode.Tag)
            End If

            ' Rebuilding removes the deleted nodes from the tree, and every folder is expanded
            ' again.
            PrintRoutes()
        End If

    End Sub

    ''' <summary>
    ''' Each control's Tag holds a Helper with its help text. All six controls send HelpRequested to
    ''' the same DisplayHelp handler. WinForms raises HelpRequested when F1 is pressed while the
    ''' control has focus.
    ''' </summary>
    Public Sub SetHelpers()
        ButtonNewFolder.Tag = New Helper("A new folder can be created by selecting its desired position in the folder tree and then clicking the ""New Folder..."" button.")
        AddHandler ButtonNewFolder.HelpRequested, AddressOf DisplayHelp
        ButtonMoveToFolder.Tag = New Helper("Select the desired item to move and click the ""Move to Folder..."" button. A new dialog will appear in which the destination folder is chosen by expanding the folder tree using the plus signs. A folder cannot be moved to any of its subfolders. Consequently the top-most root folder cannot be moved.")
        AddHandler ButtonMoveToFolder.HelpRequested, AddressOf DisplayHelp
        ButtonRename.Tag = New Helper("Select the desired item to rename and click the ""Rename..."" button. A new dialog will appear in which the new name can be entered. A valid name must contain at least one character. Top-most root folder cannot be renamed.")
        AddHandler ButtonRename.HelpRequested, AddressOf DisplayHelp
        ButtonDelete.Tag = New Helper("Select the desired item to delete and click the ""Delete"" button. A new dialog will appear to confirm the permanent deletion of the item and its subitems, if any. Top-most root folder cannot be deleted.")
        AddHandler ButtonDelete.HelpRequested, AddressOf DisplayHelp
        LabelDetails.Tag = New Helper("Select the desired item to view its details. Folders display names and date created. Routes display name, departure airport, destination airport and date created. Top-most root folder has no details.")
        AddHandler LabelDetails.HelpRequested, AddressOf DisplayHelp
        TreeViewRoutes.Tag = New Helper("Select the desired item to view its details, or to perform an operation on it, by clicking the corresponding button on the left.")
        AddHandler TreeViewRoutes.HelpRequested, AddressOf DisplayHelp
    End Sub

End Class
