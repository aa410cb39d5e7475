' Reads and writes the application's Jet database through OleDb to build the main form's airport
' tree and one airport's chart list, to fill the bookmark folder trees and the bookmark menu, and
' to insert bookmark folders and bookmarks. Every method opens its own connection from the shared
' connection string, runs its query, walks the reader into tree nodes, menu items or objects, and
' closes the connection. The folder methods recurse once per folder row, so each level opens a
' further connection while the caller's reader is still open. Database errors jump to a handler
' that passes a fatal message and a log text to DisplayUserDialog.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Partial Module ModDatabaseHandler
	
	''' <summary>
	''' Evaluated once, when the module is first used, so strAppPath and Framework.DBPass must
	''' already hold their values by then; later changes are not picked up. Every method below
	''' creates a new OleDbConnection from this string.
	''' </summary>
	Private strCon As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strAppPath & "db\app.data;Jet OLEDB:Database Password=" & Framework.DBPass
	
    ''' <summary>
    ''' Rebuilds TreeViewCountries from scratch as bold country nodes, each with its airport nodes,
    ''' and updates the View menu checks. It then restores the earlier selection. displayOption 0
    ''' lists local airports plus airports that exist only in the online index, 1 lists local
    ''' airports whose index batch is newer, and 2 lists local airports only.
    ''' </summary>
    Public Sub PrintAirportListByCountry(Optional ByVal displayOption As Integer = 0) 'Possible values 0="All", 1="Only outdated", 2="Only local" (default = 0)
        On Error GoTo DBErrorHandler

        ' Mapping: 0 sets blDoLocal, which adds the online-only UNION; 1 sets blDoOutdated, which
        ' adds the newer-batch filter; 2 leaves both False, so only the first SELECT runs. Any
        ' other value also leaves both False and queries like 2.
        Dim blDoLocal As Boolean = False
        Dim blDoOutdated As Boolean = False
        If displayOption = 0 Then
            blDoLocal = True
        End If
        If displayOption = 1 Then
            blDoOutdated = True
        End If
        If displayOption = 2 Then
            blDoLocal = False
        End If

        ' All three checks are cleared before one is set, so exactly one is checked for 0–2. A
        ' value outside that range leaves none checked.
        Framework.AllToolStripMenuItem.Checked = False
        Framework.OnlyOutdatedToolStripMenuItem.Checked = False
        Framework.OnlyLocalToolStripMenuItem.Checked = False
        If displayOption = 0 Then
            Framework.AllToolStripMenuItem.Checked = True
        ElseIf displayOption = 1 Then
            Framework.OnlyOutdatedToolStripMenuItem.Checked = True
        ElseIf displayOption = 2 Then
            Framework.OnlyLocalToolStripMenuItem.Checked = True
        End If

        ' Starts at -1 so that the first country row raises it to 0, the index of the first
        ' top-level node. It always holds the index of the last country node added.
        Dim intCountryNodeCounter As Integer = -1
        Dim blItemIsInDLQueue As Boolean = False
        Dim objNewAirport As Airport
        Dim objNewCountry As Country = Nothing
        Dim objSelectedAirport As Airport = Nothing

        Dim strSQL As String
        ' The first SELECT returns local airports joined to their country. latestVersion is the
        ' highest batchNumber for that ICAO code in the online index, or NULL if the code is not
        ' there. isInDLQueue counts 'APT' downloads for the airport whose status is not 4. isLocal
        ' is the constant True.
        strSQL = "SELECT a.icaoCode, a.iataCode, a.airportName, a.cityName, c.countryCode, c.countryName, a.batchNumber, True AS isLocal, a.source, (SELECT MAX(ii.batchNumber) FROM tblAirportOnlineIndex ii WHERE a.icaoCode = ii.icaoCode) AS latestVersion, (SELECT COUNT(d.downloadID) FROM tblDownload d WHERE d.externalID = a.icaoCode AND d.downloadType = 'APT' AND d.downloadStatus <> 4) AS isInDLQueue FROM tblCountry AS c, tblAirport AS a WHERE "
        If blDoOutdated = True Then
            ' Keeps only rows whose index batch is higher than the local batch. For an airport
            ' missing from the index the subquery is NULL, the comparison is not true, and the row
            ' is dropped.
            strSQL = strSQL & "(SELECT MAX(ii.batchNumber) FROM tblAirportOnlineIndex ii WHERE a.icaoCode = ii.icaoCode) > a.batchNumber AND "
        End If
        ' The EXISTS clause keeps only airports with at least one chart that passes
        ' strChartSelectionRestriction. That text is appended directly, so it must be empty or
        ' start with its own AND.
        strSQL = strSQL & "c.countryCode = a.countryCode AND EXISTS(SELECT ch.chartCode FROM tblChart AS ch WHERE ch.icaoCode = a.icaoCode " & Framework.strChartSelectionRestriction & ") "
        If blDoLocal = True Then
            ' Adds airports that appear only in tblAirportOnlineIndex, with isLocal False and
            ' latestVersion equal to their own batch. Their queue count has no status filter.
            ' UNION, unlike UNION ALL, also drops duplicate rows.
            strSQL = strSQL & "UNION SELECT aoi.icaoCode, aoi.iataCode, aoi.airportName, aoi.cityName, aoi.countryCode, aoi.countryName, aoi.batchNumber, False AS isLocal, aoi.source, aoi.batchNumber AS latestVersion, (SELECT COUNT(d.downloadID) FROM tblDownload d WHERE d.externalID = aoi.icaoCode AND d.downloadType = 'APT') AS isInDLQueue FROM tblAirportOnlineIndex AS aoi WHERE (SELECT COUNT(aa.icaoCode) FROM tblAirport aa WHERE aa.icaoCode = aoi.icaoCode) = 0 "
        End If
        ' Sorting by country name brings each country's rows together, and the loop relies on
        ' that: it starts a new country node only when the code differs from the previous row's
        ' code.
        strSQL = strSQL & "ORDER BY c.countryName, a.cityName, a.airportName"

        Dim objDataReader As OleDbDataReader
        Dim objCmd As New OleDbCommand
        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            objDataReader = .ExecuteReader()

            'Get the selected airport:
            If Not Framework.TreeViewCountries.SelectedNode Is Nothing AndAlso TypeOf Framework.TreeViewCountries.SelectedNode.Tag Is Airport Then
                ' Captured before Nodes.Clear destroys the nodes, so that the same airport can be
                ' found again by ICAO code after the rebuild.
                objSelectedAirport = Framework.TreeViewCountries.SelectedNode.Tag
            End If

            'Create TreeView nodes:
            Framework.TreeViewCountries.BeginUpdate()
            ' Clearing and re-adding happen between BeginUpdate and EndUpdate, so the control
            ' repaints once rather than on every add.
            Framework.TreeViewCountries.Nodes.Clear()
            Dim objNewNode As TreeNode
            Dim strCountryCode As String = ""
            Dim strLastCountryCode As String = ""
            Dim strCountryName As String
            While objDataReader.Read()
                strCountryCode = objDataReader.Item("countryCode").ToString()
                strCountryName = objDataReader.Item("countryName").ToString()

                'Add new country node if it's a different Country:
                If strCountryCode <> strLastCountryCode Then
                    ' objNewCountry stays alive across iterations, so every following airport row
                    ' shares this Country object until the code changes.
                    intCountryNodeCounter += 1
                    objNewCountry = New Country(strCountryCode, strCountryName)
                    objNewNode = New TreeNode
                    objNewNode.NodeFont = New Font(Framework.TreeViewCountries.Font, FontStyle.Bold)
                    objNewNode.Tag = objNewCountry
                    objNewNode.ImageIndex = 0
                    objNewNode.SelectedImageIndex = 0
                    objNewNode.Text = strCountryName & " (" & strCountryCode & ")"
                    Framework.TreeViewCountries.Nodes.Add(objNewNode)
                    objNewNode = Nothing
                End If

                'Create Airport object:
                objNewAirport = New Airport
                objNewAirport.ICAOCode = objDataReader.Item("icaoCode").ToString()
                objNewAirport.IATACode = objDataReader.Item("iataCode").ToString()
                objNewAirport.CityName = objDataReader.Item("cityName").ToString()
                objNewAirport.AirportName = objDataReader.Item("airportName").ToString()
                ' CInt on a DBNull batchNumber throws, and the error goes to DBErrorHandler, which
                ' abandons the rest of the tree.
                objNewAirport.BatchNumber = CInt(objDataReader.Item("batchNumber"))
                objNewAirport.Local = CBool(objDataReader.Item("isLocal"))
                objNewAirport.Source = objDataReader.Item("source").ToString()
                ' latestVersion is NULL for a local airport that is absent from the index. Storing
                ' 0 lets the icon choice below treat that case on its own.
                If Not IsDBNull(objDataReader.Item("latestVersion")) Then
                    objNewAirport.LatestVersion = CInt(objDataReader.Item("latestVersion"))
                Else
                    objNewAirport.LatestVersion = 0
                End If
                objNewAirport.Country = objNewCountry
                ' The column is a count, so CBool gives True for any count above 0.
                blItemIsInDLQueue = CBool(objDataReader.Item("isInDLQueue")) 'isInDLQueue > 0
                
                'Add airport node with necessary info:
                objNewNode = New TreeNode
                objNewNode.NodeFont = New Font(Framework.TreeViewCountries.Font, FontStyle.Regular)
                ' And binds tighter than Or, so this reads (blocked demo and no legacy grant) or
                ' (no subscription and not local). VB And and Or evaluate both sides, so both
                ' access functions run for every row. Example: without a subscription, an
                ' online-only airport gets 63 whatever its queue state.
                If BlockedDemoAccess(objNewAirport) And GrantLegacyAccess(objNewAirport) = False Or Framework.blSubscription = False And objNewAirport.Local = False Then
                    objNewNode.ImageIndex = 63
                    objNewNode.SelectedImageIndex = 63
                Else
                    ' Otherwise the first matching case wins: queued, then not local, then index
                    ' batch newer, then index batch 0, else 56. Example: batch 3 with latest 5
                    ' gives 57, with latest 0 gives 2, and with latest 3 gives 56.
                    If blItemIsInDLQueue = True Then
                        objNewNode.ImageIndex = 55
                        objNewNode.SelectedImageIndex = 55
                    ElseIf objNewAirport.Local = False Then
                        objNewNode.ImageIndex = 39
                        objNewNode.SelectedImageIndex = 39
                    ElseIf objNewAirport.LatestVersion > objNewAirport.BatchNumber Then
                        objNewNode.ImageIndex = 57
                        objNewNode.SelectedImageIndex = 57
                    ElseIf objNewAirport.LatestVersion = 0 Then
                        objNewNode.ImageIndex = 2
                        objNewNode.SelectedImageIndex = 2
                    Else
                        objNewNode.ImageIndex = 56
                        objNewNode.SelectedImageIndex = 56
                    End If
                End If
                objNewNode.Tag = objNewAirport
                objNewNode.Text = FormatAirportName(objNewAirport) & " (" & objNewAirport.ICAOCode & ")"
                If blItemIsInDLQueue = True Then
                    objNewNode.Text &= " - downloading..."
                End If
                ' The node key is the ICAO code, the same code later passed to LocateAirport.
                objNewNode.Name = objNewAirport.ICAOCode
                ' Adds under the most recent country node, which holds only because rows arrive
                ' grouped by country.
                Framework.TreeViewCountries.Nodes(intCountryNodeCounter).Nodes.Add(objNewNode)
                objNewNode = Nothing

                strLastCountryCode = strCountryCode
            End While
            objDataReader.Close()
            ' Expanding everything matches the button state set next, where the Tag True and the
            ' text "Collapse All" reflect an expanded tree.
            Framework.TreeViewCountries.ExpandAll()
            Framework.TreeViewCountries.EndUpdate()

            .Connection.Close()
        End With
        objCmd = Nothing
        objDataReader = Nothing

        'Set "collapse all" button image to "Collapse All":
        Framework.ToolStripButtonCollapseAirports.Tag = True
        Framework.ToolStripButtonCollapseAirports.Text = "Collapse All"
        Framework.ToolStripButtonCollapseAirports.Image = My.Resources.Collapse_All

        'Scroll to the previously selected airport:
        If Not objSelectedAirport Is Nothing Then
            ' Restores the airport selected before the rebuild. With no earlier selection, the
            ' first country is scrolled into view, if any exists.
            LocateAirport(objSelectedAirport.ICAOCode)
        Else
            If Framework.TreeViewCountries.Nodes.Count > 0 Then
                Framework.TreeViewCountries.Nodes(0).EnsureVisible()
            End If
        End If
        Exit Sub

DBErrorHandler:
        ' Any runtime error after On Error, whether from the query, a conversion or the tree, ends
        ' here. The log text carries Err.Number and Err.Description.
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "Display Airports By Country", True, "Critical database error [Display Airports By Country]: (" & Err.Number & ") " & Err.Description, True)
    End Sub
	
    ''' <summary>
    ''' Loads one airport's charts into Framework.arAirportChartList, using a query that depends on
    ''' the airport's Source and on the sort menu choice. It then records the airport as the loaded
    ''' one, refills the list and enables its context menu.
    ''' </summary>
    Public Sub PrintChartsByAirport(ByVal objAirport As Airport)
        On Error GoTo DBErrorHandler

        Dim intChartSize As Integer
        Dim objNewAirportChart As AirportChart

        Dim strSortColumn As String
        ' A checked "sort by name" selects the slip info column; any other state sorts by chart
        ' code. Exactly one of the two branches below then runs for each source.
        If Framework.SortByNameToolStripMenuItem.Checked = True Then
            strSortColumn = "chartSlipInfo"
        Else
            strSortColumn = "chartCode"
        End If

        Dim strSQL_Sel As String = ""
        Dim intICAOParamCount As Integer = 0

        Dim strSearchCriteria As String

        Dim intSortCounter As Integer
        Dim strChartSlipInfo As String
        Dim strChartCode As String
        If objAirport.Source = "L" Then
            If strSortColumn = "chartCode" Then
                ' For source "L" sorted by code, orders numerically on two integers parsed from
                ' slip info of the form "[n-m]...": the digits from position 2 to the dash, then
                ' those between the dash and "]". Example: "[12-3] ILS" sorts as 12, then 3, so
                ' [2-1] comes before [12-3].
                strSQL_Sel = "SELECT ch.chartCode, ch.chartSize, ch.chartSlipInfo FROM tblChart AS ch WHERE ch.icaoCode = ? " & Framework.strChartSelectionRestriction & " ORDER BY CINT(MID(ch.chartslipinfo, 2, INSTR(ch.chartslipinfo, '-') - 2 )), CINT(MID(ch.chartslipinfo, INSTR(ch.chartslipinfo, '-')+1, INSTR(ch.chartslipinfo, ']') -  INSTR(ch.chartslipinfo, '-') - 1 ))"
                intICAOParamCount += 1
            ElseIf strSortColumn = "chartSlipInfo" Then
                ' Sorts on the text after the first "]". Example: "[12-3] ILS RWY 09" sorts on "
                ' ILS RWY 09".
                strSQL_Sel = "SELECT ch.chartCode, ch.chartSize, ch.chartSlipInfo FROM tblChart AS ch WHERE ch.icaoCode = ? " & Framework.strChartSelectionRestriction & " ORDER BY MID(chartslipinfo, INSTR( chartslipinfo, ']') + 1 )"
                intICAOParamCount += 1
            End If
        Else
            If strSortColumn = "chartCode" Then
                ' Builds one SELECT for each marker, matched against characters 7–10 of chartCode.
                ' Each SELECT's typeSort is the marker's position in the array, so the charts come
                ' out grouped in array order, then by pageSort, taken from characters 5–6.
                Dim arAirportOuterMarkers() As String = New String() {"UAOR", "1AOR", "0AOR", "LAOR", "LEOU", "GAOR", "GEOU", "TAOR", "VAOR", "DAOR", "DEOU", "AAOR", "IAIP", "IAOR", "MAOR", "PAOR", "HAOR"}
                intSortCounter = 0
                For Each strSearchCriteria In arAirportOuterMarkers
                    ' Each SELECT carries one ? placeholder. intICAOParamCount counts them because
                    ' OleDb binds parameters by position and needs exactly one value per
                    ' placeholder.
                    strSQL_Sel &= "SELECT ch.chartCode, ch.chartSize, ch.chartSlipInfo, " & intSortCounter & " AS typeSort, MID(chartCode, 5, 2) AS pageSort FROM tblChart AS ch WHERE ch.icaoCode = ? " & Framework.strChartSelectionRestriction & " AND MID(ch.chartCode, 7, 4) = '" & strSearchCriteria & "'"
                    strSQL_Sel &= " UNION ALL "
                    intSortCounter += 1
                    intICAOParamCount += 1
                Next
                ' A final catch-all SELECT with typeSort 99 excludes every listed marker, so each
                ' chart appears once, after all the marker groups. In total the 17 markers plus
                ' this SELECT give 18 placeholders.
                strSQL_Sel &= "SELECT ch.chartCode, ch.chartSize, ch.chartSlipInfo, 99 AS typeSort, MID(chartCode, 5, 2) AS pageSort FROM tblChart AS ch WHERE ch.icaoCode = ? " & Framework.strChartSelectionRestriction
                intICAOParamCount += 1
                For Each strSearchCriteria In arAirportOuterMarkers
                    strSQL_Sel &= " AND MID(ch.chartCode, 7, 4) <> '" & strSearchCriteria & "'"
                Next
                ' In a UNION ALL this ORDER BY sorts the whole combined result, not just the last
                ' SELECT.
                strSQL_Sel &= " ORDER BY typeSort ASC, pageSort ASC"
            ElseIf strSortColumn = "chartSlipInfo" Then
                ' Plain text sort on slip info, with the chart code breaking ties.
                strSQL_Sel = "SELECT ch.chartCode, ch.chartSize, ch.chartSlipInfo FROM tblChart AS ch WHERE ch.icaoCode = ? " & Framework.strChartSelectionRestriction & " ORDER BY ch.chartSlipInfo ASC, ch.chartCode ASC"
                intICAOParamCount += 1
            End If
        End If

        Dim objDataReader As OleDbDataReader
        Dim objCmd As New OleDbCommand
        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL_Sel
            For intParamCounter As Integer = 1 To intICAOParamCount
                ' The same ICAO value is added once per placeholder, and the name "?" plays no
                ' part in the binding. A Nothing code is bound as an empty string, which matches
                ' no rows.
                .Parameters.AddWithValue("?", If(objAirport.ICAOCode, String.Empty))
            Next
            objDataReader = .ExecuteReader()

            Framework.PanelAirportChartList.BringToFront()
            ' The list is reset before reading, so an airport with no rows leaves an empty list
            ' rather than the previous airport's charts.
            Framework.arAirportChartList = New AirportChart() {}

            If objDataReader.HasRows = True Then
                While objDataReader.Read()
                    strChartSlipInfo = Trim(objDataReader.Item("chartSlipInfo").ToString())
                    strChartCode = objDataReader.Item("chartCode").ToString()
                    intChartSize = CInt(objDataReader.Item("chartSize"))
                    ' Blank or whitespace-only slip info, after Trim, is shown as "N/A".
                    If Len(strChartSlipInfo) = 0 Then
                        strChartSlipInfo = "N/A"
                    End If
                    If objAirport.Source = "L" Then
                        ' For "L" sources a three-letter type token right after "]" is removed.
                        ' Example: "[1-2] IAC ILS 27" becomes "[1-2] ILS 27". The token is removed
                        ' only when a space follows it.
                        strChartSlipInfo = strChartSlipInfo.Replace("] AFC ", "] ")
                        strChartSlipInfo = strChartSlipInfo.Replace("] AGC ", "] ")
                        strChartSlipInfo = strChartSlipInfo.Replace("] APC ", "] ")
                        strChartSlipInfo = strChartSlipInfo.Replace("] IAC ", "] ")
                        strChartSlipInfo = strChartSlipInfo.Replace("] MRC ", "] ")
                    End If
                    objNewAirportChart = New AirportChart(strChartCode, intChartSize, strChartSlipInfo, objAirport)
                    ' Each row copies the array into a new one that is one element longer, then
                    ' fills the new last slot.
                    ReDim Preserve Framework.arAirportChartList(Framework.arAirportChartList.Length)
                    Framework.arAirportChartList(Framework.arAirportChartList.Length - 1) = objNewAirportChart
                End While
            End If
            objDataReader.Close()
            .Connection.Close()
        End With
        objCmd = Nothing
        objDataReader = Nothing

        ' Assigned before FillChartList and ActivateChartListContextMenu run, and set even when no
        ' charts were found.
        Framework.objCurrentlyLoadedAirport = objAirport
        FillChartList()
        Framework.GroupBoxAirportCharts.Text = "Charts - " & FormatAirportName(objAirport)
        ActivateChartListContextMenu()

        Exit Sub

DBErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "Get Charts By Airport", True, "Critical database error [Get Charts By Airport]: (" & Err.Number & ") " & Err.Description, True)
    End Sub
	
    ''' <summary>
    ''' Inserts a folder under intParentFolderID, where 0 is the root that the print methods start
    ''' from. The name is bound as a parameter, and Nothing becomes an empty string. The integer ID
    ''' is written into the SQL text.
    ''' </summary>
    Public Sub CreateBookmarkFolder(ByVal strFolderName As String, ByVal intParentFolderID As Integer)
        On Error GoTo DBErrorHandler

        Dim objCmd As New OleDbCommand
        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "INSERT INTO tblChartBookmarkFolder (folderName, parentFolderID) VALUES (?, " & intParentFolderID & ")"
            .Parameters.AddWithValue("@folderName", If(strFolderName, String.Empty))
            .ExecuteNonQuery()
            .Connection.Close()
        End With
        objCmd = Nothing

        Exit Sub

DBErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "Create Bookmark Folder", True, "Critical database error [Create Bookmark Folder]: (" & Err.Number & ") " & Err.Description, True)
    End Sub
	
    ''' <summary>
    ''' Inserts a bookmark for the chart's code into folder intFolderID. The two ? values are bound
    ''' in the order name, then chart code, matching their order in the VALUES list.
    ''' </summary>
    Public Sub CreateBookmark(ByVal strBookmarkName As String, ByVal objChart As AirportChart, ByVal intFolderID As Integer)
        On Error GoTo DBErrorHandler

        Dim objCmd As New OleDbCommand
        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "INSERT INTO tblChartBookmark (bookmarkName, chartCode, folderID) VALUES (?, ?, " & intFolderID & ")"
            .Parameters.AddWithValue("@bookmarkName", If(strBookmarkName, String.Empty))
            .Parameters.AddWithValue("@chartCode", If(objChart.ChartCode, String.Empty))
            .ExecuteNonQuery()
            .Connection.Close()
        End With
        objCmd = Nothing

        Exit Sub

DBErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "Create Bookmark", True, "Critical database error [Create Bookmark]: (" & Err.Number & ") " & Err.Description, True)
    End Sub
	
    ''' <summary>
    ''' Fills a folder tree depth-first. For each child folder row it adds a node and recurses into
    ''' that folder, before the next row is read. Only the outermost call, made with 0, tags
    ''' objParentNode as the root folder "Bookmarks" and adds it, expanded, to
    ''' BookmarksAdd.TreeViewFolder.
    ''' </summary>
    Public Sub PrintBookmarkFoldersForBookmarksAdd(ByVal intParentFolderID As Integer, ByVal objParentNode As TreeNode)
        On Error GoTo DBErrorHandler

        Dim objNewFolder As AirportChartBookmarkFolder
        Dim objNewNode As TreeNode

        Dim objDataReader As OleDbDataReader
        Dim objCmd As New OleDbCommand
        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "SELECT folderName, folderID, parentFolderID, dateCreated FROM tblChartBookmarkFolder WHERE parentFolderID = " & intParentFolderID & " ORDER BY folderName ASC"
            objDataReader = .ExecuteReader()

            Dim strFolderName As String
            Dim intFolderID As Integer
            Dim dtDateCreated As DateTime
            While objDataReader.Read()
                ' With Option Strict Off these Object values convert implicitly. A DBNull in any
                ' of the four columns throws and goes to the handler.
                strFolderName = objDataReader.Item("folderName")
                intFolderID = objDataReader.Item("folderID")
                ' The row's parent ID always equals the parameter because of the WHERE filter, so
                ' the root check after the loop still sees 0 only in the outermost call.
                intParentFolderID = objDataReader.Item("parentFolderID")
                dtDateCreated = objDataReader.Item("dateCreated")

                'Create Bookmark Folder object and node:
                objNewFolder = New AirportChartBookmarkFolder(intFolderID, intParentFolderID, strFolderName, dtDateCreated)
                objNewNode = New TreeNode
                objNewNode.Text = strFolderName
                objNewNode.Tag = objNewFolder
                objParentNode.Nodes.Add(objNewNode)

                'Move to detection of folders in folder...
                PrintBookmarkFoldersForBookmarksAdd(intFolderID, objNewNode)
                objNewNode = Nothing
            End While
            objDataReader.Close()

            ' In the recursive calls the ID is a folder ID, so the root node is attached to the
            ' form just once, after the whole tree below it is built.
            If intParentFolderID = 0 Then
                objParentNode.Tag = New AirportChartBookmarkFolder(0, 0, "Bookmarks", DateTime.Now)
                objParentNode.Text = "Bookmarks"
                BookmarksAdd.TreeViewFolder.BeginUpdate()
                BookmarksAdd.TreeViewFolder.Nodes.Add(objParentNode)
                BookmarksAdd.TreeViewFolder.Nodes(0).Expand()
                BookmarksAdd.TreeViewFolder.EndUpdate()
            End If

            .Connection.Close()
        End With
        objCmd = Nothing
        objDataReader = Nothing

        Exit Sub

DBErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "Get Bookmark Folders", True, "Critical database error [Get Bookmark Folders]: (" & Err.Number & ") " & Err.Description, True)
    End Sub
	
    ''' <summary>
    ''' Same depth-first walk as the Add variant, but the finished root is attached to
    ''' BookmarksOrganizeMoveToFolder.TreeViewFolder and expanded.
    ''' </summary>
    Public Sub PrintBookmarkFoldersForBookmarksMoveToFolder(ByVal intParentFolderID As Integer, ByVal objParentNode As TreeNode)
        On Error GoTo DBErrorHandler

        Dim objNewFolder As AirportChartBookmarkFolder
        Dim objNewNode As TreeNode

        Dim objDataReader As OleDbDataReader
        Dim objCmd As New OleDbCommand
        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "SELECT folderName, folderID, parentFolderID, dateCreated FROM tblChartBookmarkFolder WHERE parentFolderID = " & intParentFolderID & " ORDER BY folderName ASC"
            objDataReader = .ExecuteReader()

            Dim strFolderName As String
            Dim intFolderID As Integer
            Dim dtDateCreated As DateTime
            While objDataReader.Read()
                strFolderName = objDataReader.Item("folderName")
                intFolderID = objDataReader.Item("folderID")
                intParentFolderID = objDataReader.Item("parentFolderID")
                dtDateCreated = objDataReader.Item("dateCreated")

                'Create Bookmark Folder object and node:
                objNewFolder = New AirportChartBookmarkFolder(intFolderID, intParentFolderID, strFolderName, dtDateCreated)
                objNewNode = New TreeNode
                objNewNode.Text = strFolderName
                objNewNode.Tag = objNewFolder
                ' Subfolders are filled by PrintBookmarkFoldersForBookmarksAdd. Given a folder ID
                ' other than 0, that method's root branch does not run, so it only adds child
                ' nodes under objNewNode.
                objParentNode.Nodes.Add(objNewNode)

                'Move to detection of folders in folder...
                PrintBookmarkFoldersForBookmarksAdd(intFolderID, objNewNode)
                objNewNode = Nothing
            End While
            objDataReader.Close()

            If intParentFolderID = 0 Then
                objParentNode.Tag = New AirportChartBookmarkFolder(0, 0, "Bookmarks", DateTime.Now)
                objParentNode.Text = "Bookmarks"
                BookmarksOrganizeMoveToFolder.TreeViewFolder.BeginUpdate()
                BookmarksOrganizeMoveToFolder.TreeViewFolder.Nodes.Add(objParentNode)
                BookmarksOrganizeMoveToFolder.TreeViewFolder.Nodes(0).Expand()
                BookmarksOrganizeMoveToFolder.TreeViewFolder.EndUpdate()
            End If

            .Connection.Close()
        End With
        objCmd = Nothing
        objDataReader = Nothing

        Exit Sub

DBErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "Get Bookmark Folders", True, "Critical database error [Get Bookmark Folders]: (" & Err.Number & ") " & Err.Description, True)
    End Sub
	
    ''' <summary>
    ''' Builds the organize tree. Each folder node gets image 0, or 1 when selected, then its
    ''' subfolders, then its bookmarks. The outermost call with 0 adds the tagged "Bookmarks" root
    ''' to BookmarksOrganize.TreeViewBookmarks, without expanding it.
    ''' </summary>
    Public Sub PrintBookmarkFoldersForBookmarksOrganize(ByVal intParentFolderID As Integer, ByVal objParentNode As TreeNode)
        On Error GoTo DBErrorHandler

        Dim objNewFolder As AirportChartBookmarkFolder
        Dim objNewNode As TreeNode

        Dim objDataReader As OleDbDataReader
        Dim objCmd As New OleDbCommand
        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "SELECT folderName, folderID, parentFolderID, dateCreated FROM tblChartBookmarkFolder WHERE parentFolderID = " & intParentFolderID & " ORDER BY folderName ASC"
            objDataReader = .ExecuteReader()

            Dim strFolderName As String
            Dim intFolderID As Integer
            Dim dtDateCreated As DateTime
            While objDataReader.Read()
                strFolderName = objDataReader.Item("folderName")
                intFolderID = objDataReader.Item("folderID")
                intParentFolderID = objDataReader.Item("parentFolderID")
                dtDateCreated = objDataReader.Item("dateCreated")

                'Create Bookmark Folder object and node:
                objNewFolder = New AirportChartBookmarkFolder(intFolderID, intParentFolderID, strFolderName, dtDateCreated)
                objNewNode = New TreeNode
                objNewNode.Text = strFolderName
                objNewNode.Tag = objNewFolder
                objNewNode.ImageIndex = 0
                objNewNode.SelectedImageIndex = 1
                ' The subfolder recursion runs before PrintBookmarksForBookmarksOrganize, so
                ' within each folder the subfolder nodes come before its bookmark nodes.
                objParentNode.Nodes.Add(objNewNode)

                'Move to detection of folders in folder...
                PrintBookmarkFoldersForBookmarksOrganize(intFolderID, objNewNode)

                'Move to detection of bookmarks in folder...
                PrintBookmarksForBookmarksOrganize(objNewNode)
                objNewNode = Nothing
            End While
            objDataReader.Close()

            If intParentFolderID = 0 Then
                objParentNode.Tag = New AirportChartBookmarkFolder(0, 0, "Bookmarks", DateTime.Now)
                objParentNode.Text = "Bookmarks"
                objParentNode.ImageIndex = 0
                objParentNode.SelectedImageIndex = 1
                BookmarksOrganize.TreeViewBookmarks.BeginUpdate()
                BookmarksOrganize.TreeViewBookmarks.Nodes.Add(objParentNode)
                BookmarksOrganize.TreeViewBookmarks.EndUpdate()
            End If

            .Connection.Close()
        End With
        objCmd = Nothing
        objDataReader = Nothing

        Exit Sub

DBErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "Get Bookmark Folders", True, "Critical database error [Get Bookmark Folders]: (" & Err.Number & ") " & Err.Description, True)
    End Sub
	
    ''' <summary>
    ''' Adds one menu item per child folder of intParentFolderID, then recurses into that folder and
    ''' appends its bookmarks through PrintBookmarksForMenu. objParentItem is late-bound and only
    ''' needs a MenuItems collection. Unlike the tree variants, no root item is created here.
    ''' </summary>
    Public Sub PrintBookmarkFoldersForMenu(ByVal intParentFolderID As Integer, ByVal objParentItem As Object)
        On Error GoTo DBErrorHandler

        Dim objNewFolder As AirportChartBookmarkFolder
        Dim objNewMenuItem As System.Windows.Forms.MenuItem

        Dim objDataReader As OleDbDataReader
        Dim objCmd As New OleDbCommand
        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            ' parentFolderID is not selected, because the folder object below takes the parameter,
            ' which the WHERE filter makes identical.
            .CommandText = "SELECT folderName, folderID, dateCreated FROM tblChartBookmarkFolder WHERE parentFolderID = " & intParentFolderID & " ORDER BY folderName ASC"
            objDataReader = .ExecuteReader()

            Dim strFolderName As String
            Dim intFolderID As Integer
            Dim dtDateCreated As DateTime
            While objDataReader.Read()
                strFolderName = objDataReader.Item("folderName")
                intFolderID = objDataReader.Item("folderID")
                dtDateCreated = objDataReader.Item("dateCreated")
                objNewFolder = New AirportChartBookmarkFolder(intFolderID, intParentFolderID, strFolderName, dtDateCreated)
                objNewMenuItem = New System.Windows.Forms.MenuItem(strFolderName)
                ' Each folder item is enabled in MenuExtenderMain and given image index 15 before
                ' it is added, so it is styled when its children are added.
                Framework.MenuExtenderMain.SetExtEnable(objNewMenuItem, True)
                Framework.MenuExtenderMain.SetImageIndex(objNewMenuItem, 15)
                objParentItem.MenuItems.Add(objNewMenuItem)

                ' The subfolder items are added before the bookmark items, so in every folder
                ' submenu the folders are listed first.
                PrintBookmarkFoldersForMenu(intFolderID, objNewMenuItem)
                PrintBookmarksForMenu(objNewMenuItem, objNewFolder)
                objNewMenuItem = Nothing
            End While
            objDataReader.Close()

            .Connection.Close()
        End With
        objCmd = Nothing
        objDataReader = Nothing

        Exit Sub

DBErrorHandler:
        ' The message text and the log label match the other folder readers, so the log does not
        ' show which of them failed.
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "Get Bookmark Folders", True, "Critical database error [Get Bookmark Folders]: (" & Err.Number & ") " & Err.Description, True)
    End Sub
End Module
