' Loads route folders and routes from an OleDb database into four tree views and a menu, creates
' and updates folders, and deletes folders and routes. Folders form a tree through parentFolderID,
' with 0 as the top. Each folder print method reads one level, adds an entry per row and calls
' itself with that row's folderID, so the tree loads depth first. In the tree views, only the
' outermost call, started with 0, finishes the Routes root. Route nodes are attached per folder
' with their airports resolved, and every method opens its own connection from strCon.
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Module ModDatabaseHandler

#Region "Fields"

    ' The route add tree's node to select. A field, because the folder may lie in any nested call.
    Private objSelectedNode As TreeNode

#End Region

#Region "Routes/Routes Folders"

    ''' <summary>
    '''     Prints the route folders in the database recursively to the route add treeview.
    ''' </summary>
    Public Sub PrintRouteFoldersForRouteAdd(ByVal intParentFolderID As Integer, ByVal objParentNode As TreeNode,
                                            ByVal intSelectedFolderID As Integer)

        ' Start with intParentFolderID 0 and a new, detached root node. Only that outermost level
        ' adds the root to the RouteSave folder tree and selects the match; nested calls only add
        ' children. For example, take folders Charts (ID 3, parent 0) and Europe (ID 8, parent 3),
        ' with intSelectedFolderID 8. The outer call adds Charts, the nested call for 3 adds
        ' Europe and records its node, and the outer call then selects it.
        On Error GoTo ErrorHandler

        Dim intFolderID As Integer
        Dim strFolderName As String
        Dim dtDateCreated As Date

        Dim objChildNode As TreeNode

        Dim objRouteFolder As RouteFolder

        ' The outermost call starts it as Nothing, so the tree's selection is left unchanged when no
        ' folder at any level matches intSelectedFolderID.
        If intParentFolderID = 0 Then objSelectedNode = Nothing

        Dim objCommand As New OleDbCommand()
        Dim objDataReader As OleDbDataReader

        ' Get sub folders
        With objCommand
            ' Each recursion level opens its own connection and keeps its reader open while the
            ' nested calls run, so there is one open connection per level currently being read.
            .Connection = New System.Data.OleDb.OleDbConnection(strCon)
            .Connection.Open()
            ' The filter on parentFolderID returns only the direct children of this level. Sorting
            ' by folderName sets the order of the nodes, because they are appended one by one.
            .CommandText = "SELECT folderName, folderID, parentFolderID, dateCreated FROM tblRouteFolder " &
                           "WHERE parentFolderID = " & intParentFolderID & " " &
                           "ORDER BY folderName ASC"
            objDataReader = .ExecuteReader
        End With

        While objDataReader.Read

            strFolderName = CStr(objDataReader("folderName"))
            intFolderID = CInt(objDataReader("folderID"))
            ' This overwrites the parameter with the row's parent, which equals the filtered
            ' value. So the root test after the loop still sees the caller's ID. A level with no
            ' rows leaves it unchanged as well.
            intParentFolderID = CInt(objDataReader("parentFolderID"))
            dtDateCreated = CDate(objDataReader("dateCreated"))

            objRouteFolder = New RouteFolder(intFolderID, intParentFolderID, strFolderName, dtDateCreated)

            objChildNode = New TreeNode

            ' If the passed selected folder equals this folder then indicate it must be selected after function call
            If intFolderID = intSelectedFolderID Then
                objSelectedNode = objChildNode
            End If

            With objChildNode
                .Text = strFolderName
                ' The Tag carries the row's RouteFolder, so the node alone is enough to recover
                ' the folder's ID, parent, name and creation date.
                .Tag = objRouteFolder
            End With

            objParentNode.Nodes.Add(objChildNode)

            ' Recursing before the next Read makes the tree load depth first. The child node is
            ' already attached, so grandchildren land under it.
            PrintRouteFoldersForRouteAdd(intFolderID, objChildNode, intSelectedFolderID)

            objChildNode = Nothing
        End While

        objDataReader.Close()

        ' The outermost call, started with 0, finishes the tree here. Nested calls pass folderIDs
        ' read from the table.
        If intParentFolderID = 0 Then
            ' No table row stands for the root, so its RouteFolder is built here. It gets ID 0,
            ' the value top-level rows carry as parentFolderID, and the current time as its
            ' creation date.
            objParentNode.Tag = New RouteFolder(0, 0, "Routes", Date.Now)
            objParentNode.Text = "Routes"

            With Init.RouteSave
                .TreeViewFolder.BeginUpdate()
                ' The detached root joins the view only after every level has been filled, and
                ' BeginUpdate/EndUpdate let the view redraw once.
                .TreeViewFolder.Nodes.Add(objParentNode)
                ' Expand the Routes folder, since it always has to be there
                .TreeViewFolder.Nodes(0).Expand()
                ' The recorded node can only be selected after the root holding it has been added
                ' to the view just above.
                If objSelectedNode IsNot Nothing Then
                    .TreeViewFolder.SelectedNode = objSelectedNode
                End If
                .TreeViewFolder.EndUpdate()
            End With
        End If

        objCommand.Connection.Close()
        objCommand = Nothing
        objDataReader = Nothing

        Exit Sub

ErrorHandler:
        ' Runtime errors anywhere in this level jump here, and Exit Sub above keeps the normal
        ' path out. The same handler pattern, with a text stating the error is fatal, is repeated
        ' in every method of this file, differing only in caption and log text.
        DisplayUserDialog("An error occurred while accessing the database." & ControlChars.NewLine & ControlChars.NewLine &
                          "The error is fatal and the application will terminate.",
                          MsgBoxStyle.Critical, "Get Route Folders", True,
                          "Critical database error [Get Route Folders]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    '''     Creates a route folder in the database.
    ''' </summary>
    ''' <param name="strFolderName">The name of the folder to create.</param>
    ''' <param name="intParentFolderID">The parent folder to create this folder in.</param>
    Public Sub CreateRouteFolder(ByVal strFolderName As String, ByVal intParentFolderID As Integer)

        ' Only the name and parent are inserted; folderID and dateCreated are left for the table
        ' to fill. The readers in this file convert both with CInt and CDate, so a row lacking
        ' either would raise an error when read. A parentFolderID of 0 places the folder directly
        ' under the Routes root.
        On Error GoTo ErrorHandler

        Dim objCommand As New OleDbCommand()

        With objCommand
            .Connection = New System.Data.OleDb.OleDbConnection(strCon)
            .Connection.Open()
            ' The statement is built as text, so the name goes through FormatSQLString before
            ' being placed between single quotes.
            .CommandText = "INSERT INTO tblRouteFolder (folderName, parentFolderID) " &
                           "VALUES ('" & FormatSQLString(strFolderName, False) & "', " & intParentFolderID & ")"
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCommand = Nothing

        Exit Sub

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & ControlChars.NewLine & ControlChars.NewLine &
                          "The error is fatal and the application will terminate.",
                          MsgBoxStyle.Critical, "Create Route Folder", True,
                          "Critical database error [Create Route Folder]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    '''     Deletes a route from the database.
    ''' </summary>
    Public Sub DeleteRoute(ByVal objRoute As Route)

        ' Removes only the tblRoute row for objRoute.RouteID. Rows in tblRouteAirport keyed by the
        ' same routeID are not part of this statement.
        On Error GoTo ErrorHandler

        Dim objCommand As New OleDbCommand()

        With objCommand
            .Connection = New System.Data.OleDb.OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "DELETE FROM tblRoute WHERE routeID = " & objRoute.RouteID
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCommand = Nothing

        Exit Sub

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & ControlChars.NewLine & ControlChars.NewLine &
                          "The error is fatal and the application will terminate.",
                          MsgBoxStyle.Critical, "Delete Route", True,
                          "Critical database error [Delete Route]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    Public Sub DeleteEnrouteChartIndexFiles()

        ' Removes every tblEnrouteChart row whose chartRegion equals the literal '_IDX', takes no
        ' input and does nothing else.
        On Error GoTo ErrorHandler

        Dim objCommand As New OleDbCommand()

        With objCommand
            .Connection = New System.Data.OleDb.OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "DELETE FROM tblEnrouteChart WHERE chartRegion = '_IDX'"
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCommand = Nothing

        Exit Sub

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & ControlChars.NewLine & ControlChars.NewLine &
                          "The error is fatal and the application will terminate.",
                          MsgBoxStyle.Critical, "DeleteEnrouteChartIndexFiles", True,
                          "Critical database error [DeleteEnrouteChartIndexFiles]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    '''     Deletes the routes belonging to the given route folder from the database.
    ''' </summary>
    Public Sub DeleteRoutesByRouteFolder(ByVal intFolderID As Integer)

        ' Removes every route filed directly in intFolderID. Routes in its subfolders are reached
        ' through DeleteRouteFolder's recursion, which calls this once for each folder it deletes.
        On Error GoTo ErrorHandler

        Dim objCommand As New OleDbCommand()

        With objCommand
            .Connection = New System.Data.OleDb.OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "DELETE FROM tblRoute WHERE folderID = " & intFolderID
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCommand = Nothing

        Exit Sub

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & ControlChars.NewLine & ControlChars.NewLine &
                          "The error is fatal and the application will terminate.",
                          MsgBoxStyle.Critical, "Delete Routes By Route Folder", True,
                          "Critical database error [Delete Routes By Route Folder]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    '''     Deletes a route folder from the database.
    ''' </summary>
    Public Sub DeleteRouteFolder(ByVal intFolderID As Integer)

        ' Deletes a whole subtree depth first: a recursive call removes each child folder before
        ' this folder's own row and routes go. For example, with folder 5 containing 7, which
        ' contains 9, the rows go in the order 9, 7, then 5, each followed by its routes.
        On Error GoTo ErrorHandler

        Dim objCommand As New OleDbCommand()
        Dim objDataReader As OleDbDataReader

        ' Get sub folders
        With objCommand
            .Connection = New System.Data.OleDb.OleDbConnection(strCon)
            .Connection.Open()
            ' Only the IDs of direct children are needed, since each recursive call finds its own
            ' children.
            .CommandText = "SELECT folderID FROM tblRouteFolder WHERE parentFolderID = " & intFolderID
            objDataReader = .ExecuteReader
        End With

        While objDataReader.Read
            ' While this reader stays open, each nested call opens its own connection, so the
            ' child deletions run on separate connections.
            DeleteRouteFolder(CInt(objDataReader("folderID")))
        End While

        ' The reader has to be closed before the same command and connection run the DELETE,
        ' because an OleDb connection cannot execute another command while a data reader on it is
        ' open.
        objDataReader.Close()

        With objCommand
            ' Reusing objCommand keeps the already open connection; only its text changes.
            .CommandText = "DELETE FROM tblRouteFolder WHERE folderID = " & intFolderID
            .ExecuteNonQuery()
            ' Delete routes that belong to the folder
            DeleteRoutesByRouteFolder(intFolderID)
            .Connection.Close()
        End With

        objCommand = Nothing
        objDataReader = Nothing

        Exit Sub

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & ControlChars.NewLine & ControlChars.NewLine &
                          "The error is fatal and the application will terminate.",
                          MsgBoxStyle.Critical, "Delete Route Folder", True,
                          "Critical database error [Delete Route Folder]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    '''     Prints the route folders in the database recursively to the route open treeview.
    ''' </summary>
    Public Sub PrintRouteFoldersForRouteOpen(ByVal intParentFolderID As Integer, ByVal objParentNode As TreeNode)

        ' Uses the same depth-first walk as the route add version. Here each folder node also
        ' receives its routes, and no folder is selected.
        On Error GoTo ErrorHandler

        Dim intFolderID As Integer
        Dim strFolderName As String
        Dim dtDateCreated As Date

        Dim objChildNode As TreeNode
        Dim objRouteFolder As RouteFolder

        Dim objCommand As New OleDbCommand()
        Dim objDataReader As OleDbDataReader

        ' Get sub folders
        With objCommand
            .Connection = New System.Data.OleDb.OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "SELECT folderName, folderID, parentFolderID, dateCreated FROM tblRouteFolder " &
                           "WHERE parentFolderID = " & intParentFolderID & " " &
                           "ORDER BY folderName ASC"
            objDataReader = .ExecuteReader
        End With

        While objDataReader.Read

            strFolderName = CStr(objDataReader("folderName"))
            intFolderID = CInt(objDataReader("folderID"))
            intParentFolderID = CInt(objDataReader("parentFolderID"))
            dtDateCreated = CDate(objDataReader("dateCreated"))

            objRouteFolder = New RouteFolder(intFolderID, intParentFolderID, strFolderName, dtDateCreated)

            objChildNode = New TreeNode

            With objChildNode
                .Text = strFolderName
                .Tag = objRouteFolder
                ' Folder nodes use image 0 normally and 1 when selected, while route nodes use 2
                ' for both, so the two kinds look different in the view.
                .ImageIndex = 0
                .SelectedImageIndex = 1
            End With

            objParentNode.Nodes.Add(objChildNode)

            ' Subfolders are added before the folder's routes, so in every folder the child
            ' folders come first, each group sorted by name.
            PrintRouteFoldersForRouteOpen(intFolderID, objChildNode)
            PrintRoutesForRouteOpen(objChildNode)

            objChildNode = Nothing
        End While

        objDataReader.Close()

        ' The root is tagged and given the same folder images as its children. Unlike the route
        ' add tree, it is left collapsed and nothing is selected.
        If intParentFolderID = 0 Then
            objParentNode.Tag = New RouteFolder(0, 0, "Routes", Date.Now)
            objParentNode.Text = "Routes"
            objParentNode.ImageIndex = 0
            objParentNode.SelectedImageIndex = 1

            With Init.RouteOpen
                .TreeViewRoutes.BeginUpdate()
                .TreeViewRoutes.Nodes.Add(objParentNode)
                .TreeViewRoutes.EndUpdate()
            End With
        End If

        objCommand.Connection.Close()
        objCommand = Nothing
        objDataReader = Nothing

        Exit Sub

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & ControlChars.NewLine & ControlChars.NewLine &
                          "The error is fatal and the application will terminate.",
                          MsgBoxStyle.Critical, "Get Route Folders", True,
                          "Critical database error [Get Route Folders]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    '''     Prints the routes in the database to the route open treeview.
    ''' </summary>
    ''' <param name="objParentNode">The node that belongs to the RouteFolder to print the routes to.</param>
    Public Sub PrintRoutesForRouteOpen(ByVal objParentNode As TreeNode)

        ' Builds one leaf node per route row under objParentNode, in routeName order. Each node
        ' holds a Route with its departure, destination and alternate airports looked up one at a
        ' time.
        On Error GoTo ErrorHandler

        Dim intRouteID As Integer
        Dim strRouteName, strDepartureICAOCode, strDestinationICAOCode As String
        Dim dtDateCreated As Date

        Dim objChildNode As TreeNode
        Dim objRoute As Route
        Dim objDepartureAirport, objDestinationAirport As Airport

        Dim objParentFolder As RouteFolder
        ' Tag is typed Object and assigned without a cast. If it holds something other than a
        ' RouteFolder, the conversion fails and control goes to the error handler. If it is
        ' Nothing, the later use of FolderID does the same.
        objParentFolder = objParentNode.Tag

        Dim objCommand As New OleDbCommand()
        Dim objDataReader As OleDbDataReader

        ' Get routes
        With objCommand
            .Connection = New System.Data.OleDb.OleDbConnection(strCon)
            .Connection.Open()
            ' Departure and destination come back as ICAO code strings and are resolved to Airport
            ' objects in code below rather than joined in SQL.
            .CommandText = "SELECT r.routeID, r.routeName, r.departureICAOCode, r.destinationICAOCode, r.dateCreated " &
                           "FROM tblRoute AS r " &
                           "WHERE r.folderID = " & objParentFolder.FolderID & " " &
                           "ORDER BY r.routeName ASC"
            objDataReader = .ExecuteReader
        End With

        While objDataReader.Read

            intRouteID = CInt(objDataReader("routeID"))
            strRouteName = CStr(objDataReader("routeName"))
            strDepartureICAOCode = CStr(objDataReader("departureICAOCode"))
            strDestinationICAOCode = CStr(objDataReader("destinationICAOCode"))
            dtDateCreated = CDate(objDataReader("dateCreated"))

            objRoute = New Route

            With objRoute
                .RouteID = intRouteID
                .RouteName = strRouteName
                .DateCreated = dtDateCreated
                .Folder = objParentFolder
            End With

            ' Set the departure airport
            objDepartureAirport = GetAirportByICAOCode(strDepartureICAOCode, False)
            ' GetAirportByICAOCode is called with False. When it returns Nothing, the route simply
            ' has no departure airport, and its node is still added.
            If objDepartureAirport IsNot Nothing Then
                ' AddRouteAirport returns a Route, and the result is reassigned each time, so the
                ' Tag gets whatever the last call returned.
                objRoute = AddRouteAirport(objRoute, objDepartureAirport, "Departure")
            End If

            ' Set the destination airport
            objDestinationAirport = GetAirportByICAOCode(strDestinationICAOCode, False)
            ' The destination follows the same rule. Then SetAlternateRouteAirports adds the
            ' alternates, opening a separate connection for each route while this reader is still
            ' open.
            If objDestinationAirport IsNot Nothing Then
                objRoute = AddRouteAirport(objRoute, objDestinationAirport, "Destination")
            End If

            ' Set the alternate route airports
            objRoute = SetAlternateRouteAirports(objRoute)

            objChildNode = New TreeNode

            With objChildNode
                .Text = strRouteName
                ' The fully built Route travels in the Tag, so a selected node carries everything
                ' shown without another query.
                .Tag = objRoute
                .ImageIndex = 2
                .SelectedImageIndex = 2
            End With

            objParentNode.Nodes.Add(objChildNode)

            objChildNode = Nothing
        End While

        objDataReader.Close()
        objCommand.Connection.Close()

        objCommand = Nothing
        objDataReader = Nothing
        objDestinationAirport = Nothing
        objDepartureAirport = Nothing

        Exit Sub

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & ControlChars.NewLine & ControlChars.NewLine &
                          "The error is fatal and the application will terminate.",
                          MsgBoxStyle.Critical, "Get Routes", True,
                          "Critical database error [Get Routes]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    '''     Gets and sets the alternate route airports for the given route.
    ''' </summary>
    Public Function SetAlternateRouteAirports(ByVal objRoute As Route) As Route

        ' Adds every airport listed in tblRouteAirport for objRoute.RouteID under the "Alternates"
        ' role, skipping codes GetAirportByICAOCode does not resolve. No ordering is requested, so
        ' alternates come in the order the database returns them. If an error reaches the handler,
        ' the function ends without reaching Return, so its value is Nothing.
        On Error GoTo ErrorHandler

        Dim objCommand As New OleDbCommand()
        Dim objDataReader As OleDbDataReader
        Dim objAirport As Airport

        With objCommand
            .Connection = New System.Data.OleDb.OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "SELECT ra.icaoCode FROM tblRouteAirport AS ra " &
                           "WHERE ra.routeID = " & objRoute.RouteID
            objDataReader = .ExecuteReader
        End With

        While objDataReader.Read
            objAirport = GetAirportByICAOCode(CStr(objDataReader("icaoCode")), False)
            If objAirport IsNot Nothing Then
                ' Reassigning objRoute chains the calls. With three resolved codes, the Route
                ' returned is the one produced by the third AddRouteAirport call.
                objRoute = AddRouteAirport(objRoute, objAirport, "Alternates")
            End If
        End While

        objDataReader.Close()
        objCommand.Connection.Close()

        objCommand = Nothing
        objDataReader = Nothing
        objAirport = Nothing

        Return objRoute

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & ControlChars.NewLine & ControlChars.NewLine &
                          "The error is fatal and the application will terminate.",
                          MsgBoxStyle.Critical, "Set Alternate Route Airports", True,
                          "Critical database error [Set Alternate Route Airports]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    '''     Prints the route folders in the database recursively to the route organize treeview.
    ''' </summary>
    Public Sub PrintRouteFoldersForRoutesOrganize(ByVal intParentFolderID As Integer, ByVal objParentNode As TreeNode)

        ' Builds the organize tree the same way as the route open tree: each folder node gets its
        ' subfolders, then its routes. The root goes into the RoutesOrganize view only once the
        ' whole tree is built.
        On Error GoTo ErrorHandler

        Dim intFolderID As Integer
        Dim strFolderName As String
        Dim dtDateCreated As Date

        Dim objChildNode As TreeNode
        Dim objRouteFolder As RouteFolder

        Dim objCommand As New OleDbCommand()
        Dim objDataReader As OleDbDataReader

        ' Get sub folders
        With objCommand
            .Connection = New System.Data.OleDb.OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "SELECT folderName, folderID, parentFolderID, dateCreated FROM tblRouteFolder " &
                           "WHERE parentFolderID = " & intParentFolderID & " " &
                           "ORDER BY folderName ASC"
            objDataReader = .ExecuteReader
        End With

        While objDataReader.Read

            strFolderName = CStr(objDataReader("folderName"))
            intFolderID = CInt(objDataReader("folderID"))
            intParentFolderID = CInt(objDataReader("parentFolderID"))
            dtDateCreated = CDate(objDataReader("dateCreated"))

            objRouteFolder = New RouteFolder(intFolderID, intParentFolderID, strFolderName, dtDateCreated)

            objChildNode = New TreeNode

            With objChildNode
                .Text = strFolderName
                .Tag = objRouteFolder
                .ImageIndex = 0
                .SelectedImageIndex = 1
            End With

            objParentNode.Nodes.Add(objChildNode)

            ' Recursing before printing routes keeps subfolders above routes in every folder node.
            PrintRouteFoldersForRoutesOrganize(intFolderID, objChildNode)
            PrintRoutesForRoutesOrganize(objChildNode)

            objChildNode = Nothing
        End While

        objDataReader.Close()

        If intParentFolderID = 0 Then
            objParentNode.Tag = New RouteFolder(0, 0, "Routes", Date.Now)
            objParentNode.Text = "Routes"
            objParentNode.ImageIndex = 0
            objParentNode.SelectedImageIndex = 1

            With Init.RoutesOrganize
                .TreeViewRoutes.BeginUpdate()
                .TreeViewRoutes.Nodes.Add(objParentNode)
                .TreeViewRoutes.EndUpdate()
            End With
        End If

        objCommand.Connection.Close()
        objCommand = Nothing
        objDataReader = Nothing

        Exit Sub

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & ControlChars.NewLine & ControlChars.NewLine &
                          "The error is fatal and the application will terminate.",
                          MsgBoxStyle.Critical, "Get Route Folders", True,
                          "Critical database error [Get Route Folders]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    '''     Prints the routes in the database to the route organize treeview.
    ''' </summary>
    ''' <param name="objParentNode">The node that belongs to the RouteFolder to print the routes to.</param>
    Public Sub PrintRoutesForRoutesOrganize(ByVal objParentNode As TreeNode)

        ' Builds route nodes exactly as PrintRoutesForRouteOpen does. A change to how a route is
        ' assembled needs to be made in both to keep the two views alike.
        On Error GoTo ErrorHandler

        Dim intRouteID As Integer
        Dim strRouteName, strDepartureICAOCode, strDestinationICAOCode As String
        Dim dtDateCreated As Date

        Dim objChildNode As TreeNode
        Dim objRoute As Route
        Dim objDepartureAirport, objDestinationAirport As Airport

        Dim objParentFolder As RouteFolder
        ' As in the route open version, the node's Tag has to hold a RouteFolder, and its FolderID
        ' selects the routes.
        objParentFolder = objParentNode.Tag

        Dim objCommand As New OleDbCommand()
        Dim objDataReader As OleDbDataReader

        ' Get routes
        With objCommand
            .Connection = New System.Data.OleDb.OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "SELECT r.routeID, r.routeName, r.departureICAOCode, r.destinationICAOCode, r.dateCreated " &
                           "FROM tblRoute AS r " &
                           "WHERE r.folderID = " & objParentFolder.FolderID & " " &
                           "ORDER BY r.routeName ASC"
            objDataReader = .ExecuteReader
        End With

        While objDataReader.Read

            intRouteID = CInt(objDataReader("routeID"))
            strRouteName = CStr(objDataReader("routeName"))
            strDepartureICAOCode = CStr(objDataReader("departureICAOCode"))
            strDestinationICAOCode = CStr(objDataReader("destinationICAOCode"))
            dtDateCreated = CDate(objDataReader("dateCreated"))

            objRoute = New Route

            With objRoute
                .RouteID = intRouteID
                .RouteName = strRouteName
                .DateCreated = dtDateCreated
                .Folder = objParentFolder
            End With

            ' Set the departure airport
            objDepartureAirport = GetAirportByICAOCode(strDepartureICAOCode, False)
            If objDepartureAirport IsNot Nothing Then
                objRoute = AddRouteAirport(objRoute, objDepartureAirport, "Departure")
            End If

            ' Set the destination airport
            objDestinationAirport = GetAirportByICAOCode(strDestinationICAOCode, False)
            If objDestinationAirport IsNot Nothing Then
                objRoute = AddRouteAirport(objRoute, objDestinationAirport, "Destination")
            End If

            ' Set the alternate route airports
            objRoute = SetAlternateRouteAirports(objRoute)

            objChildNode = New TreeNode

            With objChildNode
                .Text = strRouteName
                .Tag = objRoute
                .ImageIndex = 2
                .SelectedImageIndex = 2
            End With

            objParentNode.Nodes.Add(objChildNode)

            objChildNode = Nothing
        End While

        objDataReader.Close()
        objCommand.Connection.Close()

        objCommand = Nothing
        objDataReader = Nothing

        Exit Sub

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & ControlChars.NewLine & ControlChars.NewLine &
                          "The error is fatal and the application will terminate.",
                          MsgBoxStyle.Critical, "Get Routes", True,
                          "Critical database error [Get Routes]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    '''     Updates a route folder in the database.
    ''' </summary>
    ''' <param name="intFolderID">The ID of the folder to update.</param>
    ''' <param name="strFolderName">The name of the folder to update.</param>
    ''' <param name="intParentFolderID">The parent folder to update.</param>
    Public Sub UpdateRouteFolder(ByVal intFolderID As Integer, ByVal strFolderName As String, ByVal intParentFolderID As Integer)

        ' Renames and moves a folder in one statement, always writing both folderName and
        ' parentFolderID, so a pure rename passes the current parent again. Child folders and
        ' routes refer to this folder by its ID, so they follow it to the new parent.
        On Error GoTo ErrorHandler

        Dim objCommand As New OleDbCommand()

        With objCommand
            .Connection = New System.Data.OleDb.OleDbConnection(strCon)
            .Connection.Open()
            ' The WHERE on folderID limits the change to one row. An ID with no row changes
            ' nothing and raises no error.
            .CommandText = "UPDATE tblRouteFolder " &
                           "SET folderName = '" & FormatSQLString(strFolderName, False) & "', parentFolderID = " & intParentFolderID & " " &
                           "WHERE folderID = " & intFolderID
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCommand = Nothing

        Exit Sub

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & ControlChars.NewLine & ControlChars.NewLine &
                          "The error is fatal and the application will terminate.",
                          MsgBoxStyle.Critical, "Update Route Folder", True,
                          "Critical database error [Update Route Folder]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    '''     Prints the route folders in the database recursively to the move to folders treeview when organizing routes.
    ''' </summary>
    ''' <param name="intParentFolderID">The ID of the folder to print child folders for.</param>
    ''' <param name="objParentNode">The parent node to print the folder to.</param>
    Public Sub PrintRouteFoldersForRoutesOrganizeMoveToFolder(ByVal intParentFolderID As Integer, ByVal objParentNode As TreeNode)

        ' Loads folders only, with no routes, so this tree lists just possible destinations. The
        ' root is expanded after being added so its top-level folders show at once.
        On Error GoTo ErrorHandler

        Dim intFolderID As Integer
        Dim strFolderName As String
        Dim dtDateCreated As Date

        Dim objChildNode As TreeNode
        Dim objRouteFolder As RouteFolder

        Dim objCommand As New OleDbCommand()
        Dim objDataReader As OleDbDataReader

        ' Get folders
        With objCommand
            .Connection = New System.Data.OleDb.OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "SELECT folderName, folderID, parentFolderID, dateCreated FROM tblRouteFolder " &
                           "WHERE parentFolderID = " & intParentFolderID & " " &
                           "ORDER BY folderName ASC"
            objDataReader = .ExecuteReader
        End With

        While objDataReader.Read

            strFolderName = CStr(objDataReader("folderName"))
            intFolderID = CInt(objDataReader("folderID"))
            intParentFolderID = CInt(objDataReader("parentFolderID"))
            dtDateCreated = CDate(objDataReader("dateCreated"))

            objRouteFolder = New RouteFolder(intFolderID, intParentFolderID, strFolderName, dtDateCreated)

            objChildNode = New TreeNode

            With objChildNode
                .Text = strFolderName
                .Tag = objRouteFolder
                .ImageIndex = 0
                .SelectedImageIndex = 1
            End With

            objParentNode.Nodes.Add(objChildNode)
            PrintRouteFoldersForRoutesOrganizeMoveToFolder(intFolderID, objChildNode)

            objChildNode = Nothing
        End While

        objDataReader.Close()

        If intParentFolderID = 0 Then
            objParentNode.Tag = New RouteFolder(0, 0, "Routes", Date.Now)
            objParentNode.Text = "Routes"
            objParentNode.ImageIndex = 0
            objParentNode.SelectedImageIndex = 1

            With Init.RoutesOrganizeMoveToFolder
                .TreeViewFolder.BeginUpdate()
                .TreeViewFolder.Nodes.Add(objParentNode)
                .TreeViewFolder.Nodes(0).Expand()
                .TreeViewFolder.EndUpdate()
            End With
        End If

        objCommand.Connection.Close()

        objCommand = Nothing
        objDataReader = Nothing

        Exit Sub

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & ControlChars.NewLine & ControlChars.NewLine &
                          "The error is fatal and the application will terminate.",
                          MsgBoxStyle.Critical, "Get Route Folders", True,
                          "Critical database error [Get Route Folders]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    '''     Prints the route folders in the database recursively to the given menu.
    ''' </summary>
    ''' <param name="intParentFolderID">The parent folder of the menu items.</param>
    ''' <param name="objParentItem">The menuitem or menu to add the menu items to.</param>
    Public Sub PrintRouteFoldersForMenu(ByVal intParentFolderID As Integer, ByVal objParentItem As Object)

        ' Mirrors the tree walk for a menu: each folder becomes a MenuItem under objParentItem,
        ' and the nested calls add its subfolders and its routes under that item. objParentItem is
        ' typed Object and used late bound, so any object with a MenuItems collection, such as a
        ' Menu or MenuItem, works. There is no root entry: top-level folders go straight into the
        ' given menu.
        On Error GoTo ErrorHandler

        Dim intFolderID As Integer
        Dim strFolderName As String
        Dim dtDateCreated As Date

        Dim objItem As MenuItem
        Dim objRouteFolder As RouteFolder

        Dim objCommand As New OleDbCommand()
        Dim objDataReader As OleDbDataReader

        With objCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            ' parentFolderID is not selected here. The RouteFolder takes its parent from the
            ' parameter, which is never reassigned in this method and equals every row's parent
            ' because of the filter.
            .CommandText = "SELECT folderName, folderID, dateCreated " &
                           "FROM tblRouteFolder " &
                           "WHERE parentFolderID = " & intParentFolderID & " " &
                           "ORDER BY folderName ASC"
            objDataReader = .ExecuteReader
        End With

        While objDataReader.Read

            strFolderName = CStr(objDataReader("folderName"))
            intFolderID = CInt(objDataReader("folderID"))
            dtDateCreated = CDate(objDataReader("dateCreated"))
            objRouteFolder = New RouteFolder(intFolderID, intParentFolderID, strFolderName, dtDateCreated)

            objItem = New MenuItem(strFolderName)

            ' Every folder item is enabled in the main menu extender and given the same image
            ' index, 15, so all folder entries look alike.
            With Init.Framework.MenuExtenderMain
                .SetExtEnable(objItem, True)
                .SetImageIndex(objItem, 15)
            End With

            objParentItem.MenuItems.Add(objItem)
            ' Subfolders are added before the folder's routes. objRouteFolder is handed to
            ' PrintRoutesForMenu together with the item the routes go under.
            PrintRouteFoldersForMenu(intFolderID, objItem)
            PrintRoutesForMenu(objItem, objRouteFolder)

            objItem = Nothing
        End While

        objDataReader.Close()

        objCommand.Connection.Close()
        objCommand = Nothing
        objDataReader = Nothing

        Exit Sub

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & ControlChars.NewLine & ControlChars.NewLine &
                          "The error is fatal and the application will terminate.",
                          MsgBoxStyle.Critical, "Print Route Folders For Menu", True,
                          "Critical database error [Print Route Folders For Menu]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

#End Region

End Module
