' Reads and writes chart bookmarks, bookmark folders, chart notes, airports and routes through OLE
' DB, using the connection string in strCon. Each routine opens its own connection, builds its SQL
' by string concatenation, runs it and closes the connection. Text values go through
' FormatSQLString first, which doubles single quotes so they fit inside quoted literals. Folder
' routines follow parentFolderID links recursively: IsOffspring climbs from a folder towards the
' top, and DeleteBookmarkFolder goes down through the children. Every routine sends any runtime
' error to a catchError label that calls DisplayUserDialog with a message calling the error fatal,
' plus Err.Number and Err.Description.
Imports System.Data.DataTableReader
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports Charts.Init
Imports Charts.Downloads
Imports System.Text.Encoding
Imports ICSharpCode.SharpZipLib
Imports System.Web
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Security.Cryptography
Imports XPTable.Models
Imports XPTable.Renderers
Imports XPTable.Sorting
Imports System.Web.UI
Imports System.Linq
Imports Charts.ModDatabaseHandler

Partial Module ModDatabaseHandler

    ''' <summary>
    ''' Adds one child node under objParentNode for each bookmark stored in the folder held in that
    ''' node's Tag, sorted by bookmark name. The Tag must be an AirportChartBookmarkFolder, or the
    ''' CType fails and control goes to the handler. Existing child nodes are not cleared, so
    ''' calling this twice on the same node adds each bookmark twice.
    ''' </summary>
    Public Sub PrintBookmarksForBookmarksOrganize(ByVal objParentNode As TreeNode)
        On Error GoTo catchError

        ' This one folder object becomes the parent folder of every AirportChartBookmark built in
        ' the loop below.
        Dim objFolder As AirportChartBookmarkFolder = CType(objParentNode.Tag, AirportChartBookmarkFolder)
        Dim objOleDbCommand As New OleDbCommand
        Dim objOleDbDataReader As OleDbDataReader
        Dim objTreeNode As TreeNode
        Dim intBookmarkID As Integer
        Dim strBookmarkName As String
        Dim strChartCode As String
        Dim dtmBookmarkTime As DateTime
        Dim objChart As AirportChart

        With objOleDbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            ' FolderID is an integer and is concatenated as is. Sorting by name makes the new
            ' child nodes appear alphabetically.
            .CommandText = "SELECT cb.bookmarkID, cb.bookmarkName, cb.chartCode, cb.dateCreated " & _
                           "FROM tblChartBookmark AS cb " & _
                           "WHERE cb.folderID = " & objFolder.FolderID & " " & _
                           "ORDER BY cb.bookmarkName ASC"
            objOleDbDataReader = .ExecuteReader()
        End With

        With objOleDbDataReader
            While .Read()
                ' The ! syntax reads the named column through the reader's default Item property.
                ' A null bookmarkName or chartCode makes CStr fail, which jumps to the handler.
                intBookmarkID = CType(!bookmarkID, Integer)
                strBookmarkName = CStr(!bookmarkName)
                strChartCode = CStr(!chartCode)
                dtmBookmarkTime = CType(!dateCreated, DateTime)
                ' Runs while this reader is still open, but GetChartByChartCode opens its own
                ' connection, so each bookmark costs one more query. It returns Nothing when the
                ' chart is missing or excluded by Framework.strChartSelectionRestriction, and the
                ' bookmark then carries Nothing as its chart.
                objChart = GetChartByChartCode(strChartCode)
                objTreeNode = New TreeNode
                objTreeNode.Text = strBookmarkName
                objTreeNode.Tag = New AirportChartBookmark(intBookmarkID, _
                                                           strBookmarkName, _
                                                           dtmBookmarkTime, _
                                                           objFolder, _
                                                           objChart)
                ' Normal and selected images are the same, so a bookmark's icon does not change
                ' when its node is selected.
                objTreeNode.ImageIndex = OrganizeWindowImageIndex.Bookmark
                objTreeNode.SelectedImageIndex = OrganizeWindowImageIndex.Bookmark
                objParentNode.Nodes.Add(objTreeNode)
                objTreeNode = Nothing
            End While
            .Close()
        End With
        objOleDbCommand.Connection.Close()

        objOleDbCommand = Nothing
        objOleDbDataReader = Nothing

        Exit Sub
' Reached only through On Error, because the normal path leaves at Exit Sub. Both the dialog text
' and the detail string with Err.Number and Err.Description are passed to DisplayUserDialog.
catchError:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
                          "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, _
                          "Get Bookmarks", True, "Critical database error [Get Bookmarks]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Returns the stored note for an AirportChart or an EnrouteChart. objChart is typed Object, so
    ''' ChartCode is read through late binding. A missing row gives an empty string. For any other
    ''' type, no CommandText is set, ExecuteReader raises an error and the handler runs. If control
    ''' comes back from the handler, the function returns Nothing.
    ''' </summary>
    Public Function GetChartNote(ByVal objChart As Object) As String
        On Error GoTo catchError

        Dim objOleDbCommand As New OleDbCommand
        Dim objOleDbDataReader As OleDbDataReader

        With objOleDbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()

            ' Airport charts are kept in tblChart and enroute charts in tblEnrouteChart. Both
            ' tables have a chartNote column, so one reader path serves both.
            If TypeOf objChart Is AirportChart Then
                .CommandText = "SELECT c.chartNote " & _
                               "FROM tblChart AS c " & _
                               "WHERE c.chartCode = '" & FormatSQLString(objChart.ChartCode) & "'"
            ElseIf TypeOf objChart Is EnrouteChart Then
                .CommandText = "SELECT c.chartNote " & _
                               "FROM tblEnrouteChart AS c " & _
                               "WHERE c.chartCode = '" & FormatSQLString(objChart.ChartCode) & "'"
            End If

            objOleDbDataReader = .ExecuteReader()
        End With

        ' Only the first matching row is read. ToString turns a DBNull note into an empty string,
        ' so a null note and no row both give "".
        If objOleDbDataReader.HasRows() Then
            objOleDbDataReader.Read()
            GetChartNote = CStr(objOleDbDataReader.Item("chartNote").ToString)
        Else
            GetChartNote = ""
        End If
        objOleDbCommand.Connection.Close()

        objOleDbCommand = Nothing
        objOleDbDataReader = Nothing

        Exit Function
catchError:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
                          "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, _
                          "Get Chart Note", True, "Critical database error [Get Chart Note]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Overwrites the note on every row with this chart code in the table that matches objChart's
    ''' type. Both the note and the code are escaped. If no row matches, nothing changes and no
    ''' error is raised.
    ''' </summary>
    Public Sub SetChartNote(ByVal objChart As Object, ByVal strNote As String)
        On Error GoTo catchError

        Dim objOleDbCommand As New OleDbCommand

        With objOleDbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()

            If TypeOf objChart Is AirportChart Then
                .CommandText = "UPDATE tblChart " & _
                               "SET chartNote = '" & FormatSQLString(strNote) & "' " & _
                               "WHERE chartCode = '" & FormatSQLString(objChart.ChartCode) & "'"
            ElseIf TypeOf objChart Is EnrouteChart Then
                .CommandText = "UPDATE tblEnrouteChart " & _
                               "SET chartNote = '" & FormatSQLString(strNote) & "' " & _
                               "WHERE chartCode = '" & FormatSQLString(objChart.ChartCode) & "'"
            End If

            .ExecuteNonQuery()
        End With
        objOleDbCommand.Connection.Close()

        objOleDbCommand = Nothing

        Exit Sub
catchError:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
                          "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, _
                          "Set Chart Note", True, "Critical database error [Set Chart Note]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Escapes a value for use inside a single-quoted SQL literal by doubling each quote, so O'Hare
    ''' becomes O''Hare. With blFormatWildcard set, * becomes %, then %% becomes % and double spaces
    ''' become single. Replace makes one left-to-right pass, so "***" becomes "%%%" and then "%%",
    ''' not "%". Three spaces likewise end up as two.
    ''' </summary>
    Function FormatSQLString(ByVal strSQL As String, Optional ByVal blFormatWildcard As Boolean = False) As String
        On Error GoTo catchError

        strSQL = Replace(strSQL, "'", "''")
        If blFormatWildcard Then
            strSQL = Replace(strSQL, "*", "%")
            strSQL = Replace(strSQL, "%%", "%")
            strSQL = Replace(strSQL, "  ", " ")
        End If

        ' Return comes before the label, so the handler runs only after an error. In that case the
        ' function ends without a Return and yields Nothing.
        Return strSQL
catchError:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
                          "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, _
                          "Format SQL String", True, "Critical database error [Format SQL String]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Renames a bookmark folder and sets its parent in one statement. Nothing here stops a folder
    ''' from becoming its own descendant. IsOffspring answers that question before such a move.
    ''' </summary>
    Public Sub UpdateChartBookmarkFolder(ByVal intFolderID As Integer, _
                                         ByVal strFolderName As String, _
                                         ByVal intParentFolderID As Integer)
        On Error GoTo catchError

        Dim objOleDbCommand As New OleDbCommand

        With objOleDbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "UPDATE tblChartBookmarkFolder " & _
                           "SET folderName = '" & FormatSQLString(strFolderName) & "', " & _
                               "parentFolderID = " & intParentFolderID & " " & _
                           "WHERE folderID = " & intFolderID
            .ExecuteNonQuery()
        End With
        objOleDbCommand.Connection.Close()

        objOleDbCommand = Nothing

        Exit Sub
catchError:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
                          "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, _
                          "Update Bookmark Folder", True, "Critical database error [Update Bookmark Folder]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Renames a bookmark and moves it to intFolderID. The folder id is written as given, and its
    ''' existence is not checked.
    ''' </summary>
    Public Sub UpdateChartBookmark(ByVal intBookmarkID As Integer, _
                                   ByVal strBookmarkName As String, _
                                   ByVal intFolderID As Integer)
        On Error GoTo catchError

        Dim objOleDbCommand As New OleDbCommand

        With objOleDbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "UPDATE tblChartBookmark " & _
                           "SET bookmarkName = '" & FormatSQLString(strBookmarkName) & "', " & _
                               "folderID = " & intFolderID & " " & _
                           "WHERE bookmarkID = " & intBookmarkID
            .ExecuteNonQuery()
        End With
        objOleDbCommand.Connection.Close()

        objOleDbCommand = Nothing

        Exit Sub
catchError:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
                          "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, _
                          "Update Bookmark", True, "Critical database error [Update Bookmark]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Builds an AirportChart, with its Airport and Country, from one chart code. The three tables
    ''' are joined by conditions in the WHERE clause, so a chart with no matching airport or country
    ''' row gives Nothing. Framework.strChartSelectionRestriction is appended right after the
    ''' closing quote of the code, so its text continues the same WHERE clause.
    ''' </summary>
    Public Function GetChartByChartCode(ByVal strChartCode As String) As AirportChart
        On Error GoTo catchError

        Dim objOleDbCommand As New OleDbCommand
        Dim objOleDbDataReader As OleDbDataReader
        Dim objAirportChart As AirportChart
        Dim objAirport As Airport
        Dim objCountry As Country
        Dim strChartSlipInfo As String

        With objOleDbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "SELECT co.countryCode, co.countryName, " & _
                                  "a.icaoCode, a.iataCode, a.cityName, a.airportName, a.batchNumber, a.source, " & _
                                  "ch.chartCode, ch.chartSize, ch.chartSlipInfo " & _
                           "FROM tblCountry AS co, " & _
                                "tblAirport AS a, " & _
                                "tblChart AS ch " & _
                           "WHERE co.countryCode = a.countryCode " & _
                           "AND a.icaoCode = ch.icaoCode " & _
                           "AND ch.chartCode = '" & FormatSQLString(strChartCode) & "'" & Framework.strChartSelectionRestriction
            objOleDbDataReader = .ExecuteReader()
        End With

        If objOleDbDataReader.HasRows() Then
            objOleDbDataReader.Read()
            objCountry = New Country
            objCountry.CountryCode = CStr(objOleDbDataReader.Item("countryCode"))
            ' The country name is stored in upper case.
            objCountry.CountryName = UCase$(objOleDbDataReader.Item("countryName"))
            objAirport = New Airport
            objAirport.ICAOCode = CStr(objOleDbDataReader.Item("icaoCode"))
            objAirport.IATACode = CStr(objOleDbDataReader.Item("iataCode"))
            objAirport.CityName = CStr(objOleDbDataReader.Item("cityName"))
            objAirport.AirportName = CStr(objOleDbDataReader.Item("airportName"))
            ' CStr or CInt on a null column fails and goes to the handler. Source uses ToString
            ' instead, so a null source becomes "".
            objAirport.BatchNumber = CInt(objOleDbDataReader.Item("batchNumber"))
            objAirport.Source = objOleDbDataReader.Item("source").ToString
            objAirport.Country = objCountry

            objAirportChart = New AirportChart
            ' Blank or null slip info is replaced by "N/A" so the chart always has text to show.
            ' For example, "  " trims to "" and becomes "N/A".
            strChartSlipInfo = Trim(objOleDbDataReader.Item("chartSlipInfo").ToString)
            If Len(strChartSlipInfo) = 0 Then
                strChartSlipInfo = "N/A"
            End If
            objAirportChart.ChartSlipInfo = strChartSlipInfo
            objAirportChart.ChartCode = CStr(objOleDbDataReader.Item("chartCode"))
            objAirportChart.ChartSize = CInt(objOleDbDataReader.Item("chartSize"))
            objAirportChart.Airport = objAirport
            GetChartByChartCode = objAirportChart
        Else
            GetChartByChartCode = Nothing
        End If

        ' The reader is closed before its connection.
        objOleDbDataReader.Close()
        objOleDbCommand.Connection.Close()

        objOleDbCommand = Nothing
        objOleDbDataReader = Nothing

        Exit Function
catchError:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
                          "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, _
                          "Get Chart By Chart Code", True, "Critical database error [Get Chart By Chart Code]: (" & Err.Number & ") " & _
                                                           Err.Description, True)
    End Function

    ''' <summary>
    ''' Looks up an airport by ICAO code. The first SELECT returns a local airport only if it has at
    ''' least one chart that passes Framework.strChartSelectionRestriction. latestVersion comes from
    ''' the online index, and isInDLQueue counts queued 'APT' downloads for the code. With
    ''' includeIndex, the UNION also returns the online-index entry, marked not local, but only when
    ''' tblAirport has no row at all for that code.
    ''' </summary>
    Public Function GetAirportByICAOCode(ByVal strICAOCode As String, Optional ByVal includeIndex As Boolean = False) As Airport
        On Error GoTo catchError

        Dim objAirport As Airport
        Dim objOleDbCommand As OleDbCommand
        Dim objCountry As Country
        Dim objOleDbDataReader As OleDbDataReader
        Dim strSQL As String = ""

        strSQL = "SELECT a.icaoCode, a.iataCode, a.airportName, a.cityName, c.countryCode, c.countryName, " & _
                                     "a.batchNumber, a.source, True AS isLocal, (SELECT ii.batchNumber " & _
                                                                              "FROM tblAirportOnlineIndex ii " & _
                                                                              "WHERE a.icaoCode = ii.icaoCode) AS latestVersion, " & _
                                        "(SELECT COUNT(d.downloadID) FROM tblDownload d " & _
                                         "WHERE d.externalID = a.icaoCode " & _
                                         "AND d.downloadType = 'APT') AS isInDLQueue " & _
                                 "FROM tblCountry AS c, " & _
                                      "tblAirport AS a " & _
                                 "WHERE a.icaoCode = '" & FormatSQLString(strICAOCode) & "' " & _
                                 "AND c.countryCode = a.countryCode " & _
                                 "AND EXISTS(SELECT ch.chartCode " & _
                                            "FROM tblChart AS ch " & _
                                            "WHERE ch.icaoCode = a.icaoCode " & _
                                              Framework.strChartSelectionRestriction & ") "
        If includeIndex Then
            strSQL &= "UNION " & _
                "SELECT aoi.icaoCode, aoi.iataCode, aoi.airportName, aoi.cityName, aoi.countryCode, aoi.countryName, " & _
                       "aoi.batchNumber, aoi.source, False AS isLocal, aoi.batchNumber AS latestVersion, " & _
                    "(SELECT COUNT(d.downloadID) FROM tblDownload d " & _
                        "WHERE d.externalID = aoi.icaoCode " & _
                            "AND d.downloadType = 'APT') AS isInDLQueue " & _
                        "FROM tblAirportOnlineIndex AS aoi " & _
                        "WHERE (SELECT COUNT(aa.icaoCode) FROM tblAirport aa " & _
                        "WHERE aa.icaoCode = aoi.icaoCode) = 0 " & _
                        "AND aoi.icaoCode = '" & FormatSQLString(strICAOCode) & "' "
        End If
        ' The ORDER BY applies to the combined UNION result, and only the first row is read. A
        ' local airport that has no qualifying charts is missing from both parts, because the
        ' index part skips any code present in tblAirport, so the function returns Nothing.
        strSQL &= "ORDER BY c.countryName, a.cityName, a.airportName"

        objOleDbCommand = New OleDbCommand
        With objOleDbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            objOleDbDataReader = .ExecuteReader()
        End With

        If objOleDbDataReader.HasRows() Then
            objOleDbDataReader.Read()
            objCountry = New Country
            objCountry.CountryCode = CStr(objOleDbDataReader.Item("countryCode"))
            objCountry.CountryName = UCase$(objOleDbDataReader.Item("countryName"))
            objAirport = New Airport
            objAirport.ICAOCode = CStr(objOleDbDataReader.Item("icaoCode"))
            objAirport.IATACode = CStr(objOleDbDataReader.Item("iataCode"))
            objAirport.CityName = CStr(objOleDbDataReader.Item("cityName"))
            objAirport.AirportName = CStr(objOleDbDataReader.Item("airportName"))
            objAirport.BatchNumber = CInt(objOleDbDataReader.Item("batchNumber"))
            objAirport.Country = objCountry
            ' isLocal is the literal True or False written into each SELECT, which tells a local
            ' row from an index row.
            objAirport.Local = CBool(objOleDbDataReader.Item("isLocal"))
            objAirport.Source = objOleDbDataReader.Item("source").ToString
            ' A null latestVersion means the airport is not in the online index, so the local
            ' batch is used instead. For example, local batch 3 with index batch 5 gives
            ' LatestVersion 5, and an airport not in the index gives 3. So LatestVersion exceeds
            ' BatchNumber only when the index holds a newer batch.
            objAirport.LatestVersion = If(TypeOf objOleDbDataReader.Item("latestVersion") Is DBNull, objAirport.BatchNumber, CInt(objOleDbDataReader.Item("latestVersion")))
            GetAirportByICAOCode = objAirport
        Else
            GetAirportByICAOCode = Nothing
        End If

        objOleDbDataReader.Close()
        objOleDbCommand.Connection.Close()
        objOleDbCommand = Nothing
        objOleDbDataReader = Nothing

        Exit Function
catchError:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
                          "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, _
                          "Get Airport By ICAO Code", True, "Critical database error [Get Airport By ICAO Code]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Returns True when intSourceFolderID is the target folder itself or any of its ancestors,
    ''' found by following parentFolderID upward. strType picks the folder table. Example: if 9's
    ''' parent is 4 and 4's parent is 1, then IsOffspring(9, 1) reads parent 4, recurses with (4,
    ''' 1), reads parent 1 and returns True. The climb ends with False at a folder id that has no
    ''' row.
    ''' </summary>
    Public Function IsOffspring(ByVal intTargetFolderID As Integer, _
                                ByVal intSourceFolderID As Integer, _
                                ByVal strType As String) As Boolean
        On Error GoTo catchError

        ' Treating equality as offspring lets callers reject moving a folder into itself.
        If intTargetFolderID = intSourceFolderID Then
            Return True
        End If

        Dim blIsOffspring As Boolean = False
        Dim intParentFolderID As Integer
        Dim objOleDbCommand As New OleDbCommand
        Dim objOleDbDataReader As OleDbDataReader

        With objOleDbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()

            ' Only these two strType values set a query. Any other value leaves the command empty,
            ' ExecuteReader fails and the handler runs.
            If strType = "ChartBookmarkFolder" Then
                .CommandText = "SELECT parentFolderID FROM tblChartBookmarkFolder WHERE folderID = " & intTargetFolderID
            ElseIf strType = "RouteFolder" Then
                .CommandText = "SELECT parentFolderID FROM tblRouteFolder WHERE folderID = " & intTargetFolderID
            End If

            objOleDbDataReader = .ExecuteReader()
        End With

        If objOleDbDataReader.HasRows() Then
            objOleDbDataReader.Read()

            ' A null parentFolderID makes CInt fail and jump to the handler.
            intParentFolderID = CInt(objOleDbDataReader.Item("parentFolderID"))

            If intParentFolderID = intSourceFolderID Then
                blIsOffspring = True
            End If

            If Not blIsOffspring Then
                ' Each recursive step opens another connection while this one stays open, one per
                ' level of depth.
                blIsOffspring = IsOffspring(intParentFolderID, intSourceFolderID, strType)
            End If
        End If
        objOleDbDataReader.Close()
        objOleDbCommand.Connection.Close()

        objOleDbCommand = Nothing
        objOleDbDataReader = Nothing

        Return blIsOffspring
catchError:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
                          "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, _
                          "Move Bookmarks To Folder", True, "Critical database error [Move Bookmarks To Folder]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    Public Sub DeleteBookmarkFolder(ByVal intFolderID As Integer)
        On Error GoTo catchError

        Dim objOleDbCommand As New OleDbCommand
        Dim objOleDbDataReader As OleDbDataReader

        ' First recursively check whether this folder has children. For every child don't
        ' change the parent folder to the folder being deleted's parent. Delete them too.

        With objOleDbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "SELECT folderID FROM tblChartBookmarkFolder WHERE parentFolderID = " & intFolderID
            objOleDbDataReader = .ExecuteReader()
        End With

        ' Each child's call deletes its whole subtree before the next child is read. Example: if
        ' folder 2 has children 5 and 7, and 5 has child 8, the folder rows are removed in the
        ' order 8, 5, 7, 2. Each folder's bookmarks are removed right after its own row. The
        ' recursive calls use their own connections, so this reader can stay open.
        While objOleDbDataReader.Read()
            DeleteBookmarkFolder(CInt(objOleDbDataReader.Item("folderID")))
        End While
        ' The reader must be closed before the same command and connection run the DELETE, because
        ' a connection with an open data reader cannot execute another command.
        objOleDbDataReader.Close()

        ' Then delete this folder. (the recursion stops when no children are left)

        objOleDbCommand.CommandText = "DELETE FROM tblChartBookmarkFolder WHERE folderID = " & intFolderID
        ' DeleteBookmarksByBookmarkFolder, called next, uses a connection of its own, so the
        ' folder's bookmarks are removed after its row.
        objOleDbCommand.ExecuteNonQuery()

        ' Also delete the bookmarks that were in the folder.

        DeleteBookmarksByBookmarkFolder(intFolderID)
        objOleDbCommand.Connection.Close()

        objOleDbCommand = Nothing
        objOleDbDataReader = Nothing

        Exit Sub
catchError:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
                          "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, _
                          "Delete Bookmark Folder", True, "Critical database error [Delete Bookmark Folder]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Removes every bookmark whose folderID matches. Subfolders are not touched, and matching no
    ''' rows is not an error.
    ''' </summary>
    Public Sub DeleteBookmarksByBookmarkFolder(ByVal intFolderID As Integer)
        On Error GoTo catchError

        Dim objOleDbCommand As New OleDbCommand

        With objOleDbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "DELETE FROM tblChartBookmark WHERE folderID = " & intFolderID
            .ExecuteNonQuery()
        End With
        objOleDbCommand.Connection.Close()

        objOleDbCommand = Nothing

        Exit Sub
catchError:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
                          "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, _
                          "Delete Bookmark By Folder", True, "Critical database error [Delete Bookmark By Folder]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Removes one bookmark by id. An id that does not exist changes nothing and raises no error.
    ''' </summary>
    Public Sub DeleteBookmark(ByVal intBookmarkID As Integer)
        On Error GoTo catchError

        Dim objOleDbCommand As New OleDbCommand

        With objOleDbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "DELETE FROM tblChartBookmark WHERE bookmarkID = " & intBookmarkID
            .ExecuteNonQuery()
        End With
        objOleDbCommand.Connection.Close()

        objOleDbCommand = Nothing

        Exit Sub
catchError:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
                          "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, _
                          "Delete Bookmark", True, "Critical database error [Delete Bookmark]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Inserts the route when RouteID is 0 and updates it otherwise, then rewrites its alternate
    ''' airports in tblRouteAirport. objRoute.Folder must be set, since its FolderID goes into both
    ''' statements. The same object is returned, with RouteID filled in for a new route. If control
    ''' comes back from the error handler, Nothing is returned.
    ''' </summary>
    Public Function SaveRoute(ByVal objRoute As Route) As Route
        On Error GoTo catchError

        Dim intRouteID As Integer = 0
        Dim strDepartureIcaoCode, strDestinationIcaoCode As String
        Dim objOleDbCommand As OleDbCommand
        Dim objOleDbDataReader As OleDbDataReader
        Dim acItem As Airport

        ' A missing departure or destination is stored as an empty ICAO code.
        strDepartureIcaoCode = If(objRoute.Departure Is Nothing, "", objRoute.Departure.ICAOCode)
        strDestinationIcaoCode = If(objRoute.Destination Is Nothing, "", objRoute.Destination.ICAOCode)
        objOleDbCommand = New OleDbCommand

        With objOleDbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()

            If objRoute.RouteID = 0 Then
                .CommandText = "INSERT INTO tblRoute (folderID, routeName, departureIcaoCode, destinationIcaoCode) " & _
                               "VALUES (" & objRoute.Folder.FolderID & ", " & _
                                       "'" & FormatSQLString(objRoute.RouteName) & "', " & _
                                       "'" & FormatSQLString(strDepartureIcaoCode) & "', " & _
                                       "'" & FormatSQLString(strDestinationIcaoCode) & "')"
            Else
                .CommandText = "UPDATE tblRoute " & _
                               "SET folderID = " & objRoute.Folder.FolderID & ", " & _
                                   "routeName = '" & FormatSQLString(objRoute.RouteName) & "', " & _
                                   "departureIcaoCode = '" & FormatSQLString(strDepartureIcaoCode) & "', " & _
                                   "destinationIcaoCode = '" & FormatSQLString(strDestinationIcaoCode) & "' " & _
                               "WHERE routeID = " & objRoute.RouteID
            End If

            .ExecuteNonQuery()
        End With

        ' For an existing route, all old alternates are deleted and re-inserted below, instead of
        ' being compared with the new list.
        If objRoute.RouteID <> 0 Then
            intRouteID = objRoute.RouteID
            objOleDbCommand.CommandText = "DELETE FROM tblRouteAirport WHERE routeID = " & intRouteID
            objOleDbCommand.ExecuteNonQuery()
        Else
            ' The INSERT above does not return the new key, so it is read back through @@IDENTITY
            ' on the same connection. That id keys the alternates below and is written back into
            ' objRoute. If no row comes back, intRouteID stays 0.
            objOleDbCommand.CommandText = "SELECT @@IDENTITY AS routeID"
            objOleDbDataReader = objOleDbCommand.ExecuteReader()
            If objOleDbDataReader.HasRows() Then
                objOleDbDataReader.Read()
                intRouteID = CInt(objOleDbDataReader.Item("routeID"))
                objOleDbDataReader.Close()
                objRoute.RouteID = intRouteID
            Else
                objOleDbDataReader.Close()
            End If
        End If

        ' One row is inserted for each entry in Alternates, in list order, so the same airport
        ' listed twice is inserted twice.
        For Each acItem In objRoute.Alternates
            objOleDbCommand.CommandText = "INSERT INTO tblRouteAirport (routeID, icaoCode) " & _
                                           "VALUES (" & intRouteID & ", '" & FormatSQLString(acItem.ICAOCode) & "')"
            objOleDbCommand.ExecuteNonQuery()
        Next acItem

        ' The route row and its alternates are written with separate statements on this
        ' connection. An error partway through leaves the rows already written in place.
        objOleDbCommand.Connection.Close()
        objOleDbCommand = Nothing
        objOleDbDataReader = Nothing

        Return objRoute
catchError:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
                          "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, _
                          "Save Route", True, "Critical database error [Save Route]: (" & Err.Number & ") " & Err.Description, True)
    End Function

End Module
