' Builds and queries a local OleDb database of enroute charts, airports and videos, where each
' kind of item has a local table and a matching online index table. Every method opens its own
' connection from the shared connection string strCon, runs one statement, and closes the
' connection again. Any runtime error jumps to an err_ label, which passes a message, the method's
' name and the Err number and description to DisplayUserDialog. The create and column methods
' build or extend the schema, and the count functions compare local batch or version numbers with
' the online index. PrintEnrouteChartList rebuilds the enroute chart tree from both enroute
' tables, and the remaining functions look up or insert single records.
Imports System.Data.OleDb

Partial Module ModDatabaseHandler

    ''' <summary>
    ''' Creates tblVideo, keyed on a 12-character videoCode, using the Access-style TEXT(n), INTEGER
    ''' and MEMO column types. If the table already exists, the engine rejects the statement and
    ''' control passes to err_.
    ''' </summary>
    Public Sub CreateTableVideo()
        On Error GoTo err_

        Dim strSQL As String
        strSQL = "CREATE TABLE tblVideo" _
               & " (" _
               & "videoCode TEXT(12) CONSTRAINT PK_tblVideo PRIMARY KEY" _
               & ", videoCategory TEXT(100)" _
               & ", videoName TEXT(255)" _
               & ", videoSize INTEGER" _
               & ", videoLength INTEGER" _
               & ", videoVersion INTEGER" _
               & ", videoDate TEXT(50)" _
               & ", videoComments MEMO" _
               & ", videoAuthor TEXT(100)" _
               & ", videoDVDName TEXT(255)" _
               & ", videoDVDURL TEXT(255) " _
               & " )"

        ' The command gets a fresh connection of its own, and the connection is closed right after
        ' the statement runs; no connection is kept open between calls in this module.
        Dim dbCommand As New OleDbCommand
        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .ExecuteNonQuery()
            .Connection.Close()
        End With
        dbCommand = Nothing

        Exit Sub

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "CreateTableVideo", True, _
        "Critical database error [CreateTableVideo]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Creates tblVideoOnlineIndex with the same columns as tblVideo plus fileName, fileURLPath and
    ''' two transaction origin IDs. The shared videoCode key lets
    ''' GetVideoOnlineIndexUpdatedVideoCount join the two tables one to one.
    ''' </summary>
    Public Sub CreateTableVideoOnlineIndex()
        On Error GoTo err_

        Dim strSQL As String
        strSQL = "CREATE TABLE tblVideoOnlineIndex" _
               & " (" _
               & "videoCode TEXT(12) CONSTRAINT PK_tblVideoOnlineIndex PRIMARY KEY" _
               & ", videoCategory TEXT(100)" _
               & ", videoName TEXT(255)" _
               & ", videoSize INTEGER" _
               & ", videoLength INTEGER" _
               & ", videoVersion INTEGER" _
               & ", videoDate TEXT(50)" _
               & ", videoComments MEMO" _
               & ", videoAuthor TEXT(100)" _
               & ", videoDVDName TEXT(255)" _
               & ", videoDVDURL TEXT(255)" _
               & ", fileName TEXT(50)" _
               & ", fileURLPath TEXT(100)" _
               & ", transactionOriginIDNew INTEGER" _
               & ", transactionOriginIDUpdate INTEGER" _
               & " )"

        Dim dbCommand As New OleDbCommand
        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .ExecuteNonQuery()
            .Connection.Close()
        End With
        dbCommand = Nothing

        Exit Sub

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "CreateTableVideoOnlineIndex", True, _
        "Critical database error [CreateTableVideoOnlineIndex]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Finds out whether a column exists by loading the whole table into a DataSet and looking the
    ''' name up in the filled table's Columns collection; IndexOf returns -1 for an absent name. The
    ''' full SELECT * reads every row, so the cost grows with the table's size. On error, the
    ''' handler runs and the function returns its default False.
    ''' </summary>
    Function ColumnExistsInTable(ByVal strColumnName As String, ByVal strTableName As String) As Boolean
        On Error GoTo err_

        Dim strSQL As String
        strSQL = "SELECT * FROM " & strTableName

        ColumnExistsInTable = False
        Dim dbConnection As OleDbConnection
        dbConnection = New OleDbConnection(strCon)
        ' The adapter is given a closed connection, so Fill opens it for the query and closes it
        ' again, and no explicit Close is needed here.
        Dim dbAdapter As New OleDbDataAdapter(strSQL, dbConnection)
        Dim dbDataSet As New DataSet

        dbAdapter.Fill(dbDataSet, "ReturnTable")
        If dbDataSet.Tables("ReturnTable").Columns.IndexOf(strColumnName) < 0 Then
            ColumnExistsInTable = False
        Else
            ColumnExistsInTable = True
        End If

        dbAdapter = Nothing
        dbDataSet = Nothing

        Exit Function

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "ColumnExistsInTable", True, _
        "Critical database error [ColumnExistsInTable]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Adds a column with ALTER TABLE, building the SQL by concatenating the three arguments.
    ''' strColumnType must therefore be a complete type expression such as "TEXT(50)" or "INTEGER".
    ''' Pairing it with ColumnExistsInTable avoids adding a column that is already there, which the
    ''' engine would reject and send control to err_.
    ''' </summary>
    Sub AddColumnToTable(ByVal strColumnName As String, ByVal strColumnType As String, ByVal strTableName As String)
        On Error GoTo err_

        Dim dbCommand As New OleDbCommand
        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "ALTER TABLE " & strTableName & " ADD COLUMN " & strColumnName & " " & strColumnType
            .ExecuteNonQuery()
            .Connection.Close()
        End With
        dbCommand = Nothing

        Exit Sub

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "AddColumnToTable", True, _
        "Critical database error [AddColumnToTable]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Counts airports whose local batchNumber is lower than the one in the online index for the
    ''' same icaoCode. For example, a local batch of 3 against an index batch of 5 is counted, while
    ''' 5 against 5 is not. Airports present in only one of the two tables drop out of the inner
    ''' join.
    ''' </summary>
    Function GetAirportOnlineIndexUpdatedAirportCount() As Integer
        On Error GoTo err_

        Dim intRecordCount As Integer = 0

        Dim strSQL As String
        strSQL = "SELECT COUNT(a.icaoCode) AS numUpdated" _
               & " FROM tblAirport a, tblAirportOnlineIndex aoi" _
               & " WHERE a.batchNumber < aoi.batchNumber" _
               & " AND a.icaoCode = aoi.icaoCode"

        Dim dbCommand As New OleDbCommand
        Dim dbDataReader As OleDbDataReader

        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            dbDataReader = .ExecuteReader

            ' An aggregate query without GROUP BY returns exactly one row even when no rows match,
            ' with COUNT giving 0, so this branch normally runs and intRecordCount keeps its
            ' initial 0 only if no row comes back.
            If dbDataReader.HasRows = True Then
                dbDataReader.Read()
                intRecordCount = dbDataReader.Item("numUpdated")
            End If
        End With

        ' The return value is assigned before the reader and connection are closed, so the cleanup
        ' lines below run with the result already set.
        GetAirportOnlineIndexUpdatedAirportCount = intRecordCount

        dbDataReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbDataReader = Nothing

        Exit Function

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "GetAirportOnlineIndexUpdatedAirportCount", True, _
        "Critical database error [GetAirportOnlineIndexUpdatedAirportCount]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Returns the number of rows in tblAirportOnlineIndex that have a non-null icaoCode, because
    ''' COUNT of a column skips nulls.
    ''' </summary>
    Function GetAirportOnlineIndexCount() As Integer
        On Error GoTo err_

        Dim intRecordCount As Integer = 0

        Dim strSQL As String
        strSQL = "SELECT COUNT(ii.icaoCode) AS num" _
               & " FROM tblAirportOnlineIndex ii"

        Dim dbCommand As New OleDbCommand
        Dim dbDataReader As OleDbDataReader

        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            dbDataReader = .ExecuteReader

            If dbDataReader.HasRows = True Then
                dbDataReader.Read()
                intRecordCount = dbDataReader.Item("num")
            End If
        End With

        GetAirportOnlineIndexCount = intRecordCount

        dbDataReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbDataReader = Nothing

        Exit Function

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "GetAirportOnlineIndexCount", True, _
        "Critical database error [GetAirportOnlineIndexCount]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Adds up numberOfCharts across every airport in the online index. Unlike COUNT, SUM yields
    ''' NULL on an empty table or when every value is null, which is why the result is checked with
    ''' IsDBNull before it is converted.
    ''' </summary>
    Function GetAirportOnlineIndexChartCount() As Integer
        On Error GoTo err_

        Dim intRecordCount As Integer = 0

        Dim strSQL As String
        strSQL = "SELECT SUM(ii.numberOfCharts) AS num" _
               & " FROM tblAirportOnlineIndex ii"

        Dim dbCommand As New OleDbCommand
        Dim dbDataReader As OleDbDataReader

        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            dbDataReader = .ExecuteReader

            If dbDataReader.HasRows = True Then
                dbDataReader.Read()
                If IsDBNull(dbDataReader.Item("num")) = False Then
                    intRecordCount = dbDataReader.Item("num")
                Else
                    ' A NULL sum, which comes from an empty index, is reported as 0 charts.
                    intRecordCount = 0
                End If

            End If
        End With

        GetAirportOnlineIndexChartCount = intRecordCount

        dbDataReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbDataReader = Nothing

        Exit Function

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "GetAirportOnlineIndexChartCount", True, _
        "Critical database error [GetAirportOnlineIndexChartCount]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Returns the number of enroute charts listed in tblEnrouteOnlineIndex, counting non-null
    ''' chartCode values.
    ''' </summary>
    Function GetEnrouteOnlineIndexCount() As Integer
        On Error GoTo err_

        Dim intRecordCount As Integer = 0

        Dim strSQL As String
        strSQL = "SELECT COUNT(ii.chartCode) AS num" _
               & " FROM tblEnrouteOnlineIndex ii"

        Dim dbCommand As New OleDbCommand
        Dim dbDataReader As OleDbDataReader

        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            dbDataReader = .ExecuteReader

            If dbDataReader.HasRows = True Then
                dbDataReader.Read()
                intRecordCount = dbDataReader.Item("num")
            End If
        End With

        GetEnrouteOnlineIndexCount = intRecordCount

        dbDataReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbDataReader = Nothing

        Exit Function

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "GetEnrouteOnlineIndexCount", True, _
        "Critical database error [GetEnrouteOnlineIndexCount]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Returns the number of videos listed in tblVideoOnlineIndex, counting non-null videoCode
    ''' values.
    ''' </summary>
    Function GetVideoOnlineIndexCount() As Integer
        On Error GoTo err_

        Dim intRecordCount As Integer = 0

        Dim strSQL As String
        strSQL = "SELECT COUNT(ii.videoCode) AS num" _
               & " FROM tblVideoOnlineIndex ii"

        Dim dbCommand As New OleDbCommand
        Dim dbDataReader As OleDbDataReader

        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            dbDataReader = .ExecuteReader

            If dbDataReader.HasRows = True Then
                dbDataReader.Read()
                intRecordCount = dbDataReader.Item("num")
            End If
        End With

        GetVideoOnlineIndexCount = intRecordCount

        dbDataReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbDataReader = Nothing

        Exit Function

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "GetVideoOnlineIndexCount", True, _
        "Critical database error [GetVideoOnlineIndexCount]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Counts local enroute charts whose batchNumber is lower than the online index's batchNumber
    ''' for the same chartCode, that is, charts with a newer batch available online.
    ''' </summary>
    Function GetEnrouteOnlineIndexUpdatedEnrouteChartCount() As Integer
        On Error GoTo err_

        Dim intRecordCount As Integer = 0

        Dim strSQL As String
        strSQL = "SELECT COUNT(ec.chartCode) AS numUpdated" _
               & " FROM tblEnrouteChart ec, tblEnrouteOnlineIndex eoi" _
               & " WHERE ec.batchNumber < eoi.batchNumber" _
               & " AND ec.chartCode = eoi.chartCode"

        Dim dbCommand As New OleDbCommand
        Dim dbDataReader As OleDbDataReader

        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            dbDataReader = .ExecuteReader

            If dbDataReader.HasRows = True Then
                dbDataReader.Read()
                intRecordCount = dbDataReader.Item("numUpdated")
            End If
        End With

        GetEnrouteOnlineIndexUpdatedEnrouteChartCount = intRecordCount

        dbDataReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbDataReader = Nothing

        Exit Function

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "GetEnrouteOnlineIndexUpdatedEnrouteChartCount", True, _
        "Critical database error [GetEnrouteOnlineIndexUpdatedEnrouteChartCount]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Counts local videos with an older version than the online index, comparing videoVersion
    ''' rather than batchNumber. For example, a local version 1 against an online version 2 is
    ''' counted.
    ''' </summary>
    Function GetVideoOnlineIndexUpdatedVideoCount() As Integer
        On Error GoTo err_

        Dim intRecordCount As Integer = 0

        Dim strSQL As String
        strSQL = "SELECT COUNT(v.videoCode) AS numUpdated" _
               & " FROM tblVideo v, tblVideoOnlineIndex voi" _
               & " WHERE v.videoVersion < voi.videoVersion" _
               & " AND v.videoCode = voi.videoCode"

        Dim dbCommand As New OleDbCommand
        Dim dbDataReader As OleDbDataReader

        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            dbDataReader = .ExecuteReader

            If dbDataReader.HasRows = True Then
                dbDataReader.Read()
                intRecordCount = dbDataReader.Item("numUpdated")
            End If
        End With

        GetVideoOnlineIndexUpdatedVideoCount = intRecordCount

        dbDataReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbDataReader = Nothing

        Exit Function

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "GetVideoOnlineIndexUpdatedVideoCount", True, _
        "Critical database error [GetVideoOnlineIndexUpdatedVideoCount]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Rebuilds TreeViewEnrouteCharts with one bold node per chart region, each holding child nodes
    ''' for the charts in that region. The child nodes carry EnrouteChart objects in their Tag, and
    ''' their icons show download, update and access state. The chart that was selected before the
    ''' rebuild is found again through ModEnrouteChartHandler.LocateChart.
    ''' </summary>
    Sub PrintEnrouteChartList(Optional ByVal blIncludeEnrouteChartIndex As Boolean = False)
        On Error GoTo err_

        ' The argument is overwritten here, so the online index part of the query below is always
        ' included whatever the caller passes.
        blIncludeEnrouteChartIndex = True

        Dim objChart As EnrouteChart
        Dim objSelectedChart As EnrouteChart
        Dim objNode As TreeNode
        Dim objChartNode As TreeNode
        ' Starts at -1 so that the first region node added brings the index to 0, matching its
        ' position in the tree's Nodes collection.
        Dim intRegionNodeIndex As Integer = -1
        Dim strChartRegion As String
        Dim strLastChartRegion As String = ""
        Dim strSQL As String
        Dim blInDLQueue As Boolean

        objSelectedChart = Nothing
        blInDLQueue = False

        strSQL = "SELECT e.chartCode, e.chartRegion, e.chartName, e.batchNumber, True AS isLocal"
        ' The correlated subquery gives the online batchNumber for each local chart, or NULL when
        ' the chart is not in the index. That NULL is later turned into a LatestVersion of 0.
        strSQL = strSQL & ", (SELECT ii.batchNumber FROM tblEnrouteOnlineIndex ii WHERE e.chartCode = ii.chartCode) AS latestVersion"
        ' Counts the queued downloads of type 'ENC' for this chart. The count is later converted
        ' to a Boolean, so any value above 0 means the chart is being downloaded.
        strSQL = strSQL & ", (SELECT COUNT(d.downloadID) FROM tblDownload d WHERE d.externalID = e.chartCode AND d.downloadType = 'ENC') AS isInDLQueue"
        strSQL = strSQL & " FROM tblEnrouteChart AS e  "

        If blIncludeEnrouteChartIndex = True Then
            ' Adds the charts that exist only in the online index, marked isLocal False, with
            ' their own batchNumber reported as the latest version. The WHERE clause excludes
            ' codes already present in tblEnrouteChart, so no chart appears twice.
            strSQL = strSQL & "UNION SELECT eoi.chartCode, eoi.chartRegion, eoi.chartName, eoi.batchNumber, False AS isLocal"
            strSQL = strSQL & ", eoi.batchNumber as latestversion"
            strSQL = strSQL & ", (SELECT COUNT(d.downloadID) FROM tblDownload d WHERE d.externalID = eoi.chartCode AND d.downloadType = 'ENC') AS isInDLQueue"
            strSQL = strSQL & " FROM tblEnrouteOnlineIndex AS eoi"
            strSQL = strSQL & " WHERE (SELECT COUNT(ee.chartCode) FROM tblEnrouteChart ee WHERE ee.chartCode = eoi.chartCode) = 0 "
        End If

        ' The ORDER BY applies to the whole union and sorts by region, then name. The grouping
        ' loop below depends on this order, because it only starts a new region node when the
        ' region differs from the previous row's region.
        strSQL = strSQL & "ORDER BY e.chartRegion, e.chartName"

        Dim dbCommand As New OleDbCommand
        Dim dbDataReader As OleDbDataReader

        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            dbDataReader = .ExecuteReader
        End With

        ' The selected chart is captured before Nodes.Clear discards the old nodes, so it can be
        ' located again in the rebuilt tree.
        If Not Init.Framework.TreeViewEnrouteCharts.SelectedNode Is Nothing AndAlso _
          TypeOf (Init.Framework.TreeViewEnrouteCharts.SelectedNode.Tag) Is EnrouteChart Then
            objSelectedChart = Init.Framework.TreeViewEnrouteCharts.SelectedNode.Tag
        End If

        ' BeginUpdate stops the tree from redrawing while it is cleared and refilled; the matching
        ' EndUpdate comes after the reader loop.
        Init.Framework.TreeViewEnrouteCharts.BeginUpdate()
        Init.Framework.TreeViewEnrouteCharts.Nodes.Clear()

        strLastChartRegion = ""

        Do While dbDataReader.Read = True 'for every enroute chart found, create an object with its properties

            strChartRegion = dbDataReader.Item("chartRegion").ToString

            ' Rows are sorted by region, so each region's charts are contiguous, and a change of
            ' region means a new top-level node. Every chart row is then added under
            ' Nodes(intRegionNodeIndex), the most recently added region node.
            If strChartRegion <> strLastChartRegion Then
                intRegionNodeIndex = intRegionNodeIndex + 1
                objNode = New TreeNode
                objNode.NodeFont = New Font(Init.Framework.TreeViewEnrouteCharts.Font, FontStyle.Bold)

                ' The special region value "_IDX" gets its own label and icon instead of showing
                ' the raw region code.
                If strChartRegion = "_IDX" Then
                    objNode.Tag = Nothing
                    objNode.ImageIndex = 31
                    objNode.SelectedImageIndex = 31
                    objNode.Text = "Index Charts          "  'display string is padded to avoid clipping of IDX region bold font
                Else
                    objNode.Tag = Nothing
                    objNode.ImageIndex = 0
                    objNode.SelectedImageIndex = 0
                    objNode.Text = strChartRegion & "          "  'display string is padded to avoid clipping of region bold font
                End If

                Init.Framework.TreeViewEnrouteCharts.Nodes.Add(objNode)
                objNode = Nothing
            End If

            objChart = New EnrouteChart
            objChart.ChartCode = dbDataReader.Item("chartCode").ToString
            objChart.ChartRegion = strChartRegion
            objChart.ChartName = dbDataReader.Item("chartName").ToString
            objChart.BatchNumber = dbDataReader.Item("batchNumber")

            ' isLocal comes from the literal True or False in each half of the union and separates
            ' charts stored locally from charts known only from the online index.
            objChart.Local = dbDataReader.Item("isLocal") 'local or online index (only)
            If IsDBNull(dbDataReader.Item("latestVersion")) = False Then
                objChart.LatestVersion = dbDataReader.Item("latestVersion")
            Else
                ' A local chart missing from the online index has a NULL latestVersion, which is
                ' stored as 0; the icon logic below treats 0 as "not available online".
                objChart.LatestVersion = 0
            End If
            blInDLQueue = dbDataReader.Item("isInDLQueue") 'in download queue

            objChartNode = New TreeNode
            ' Chart nodes use the regular style of TreeViewCountries' font, while region nodes use
            ' a bold version of this tree's own font.
            objChartNode.NodeFont = New Font(Init.Framework.TreeViewCountries.Font, FontStyle.Regular)

            'UI cue of this chart's state: in download queue, local or just online in online index, ...
            '...current, new version available online, not available online, ...
            '...index charts, and not available in subscription

            If BlockedDemoAccess(objChart) And Not GrantLegacyAccess(objChart) Or _
               Init.Framework.blSubscription = False And objChart.Local = False Then
                ' The branches are tested in order and the first match decides the icon. VB's And
                ' binds tighter than Or, so this branch covers a demo-blocked chart without legacy
                ' access, or an index-only chart when there is no subscription, ahead of every
                ' other state.
                objChartNode.ImageIndex = 63
                objChartNode.SelectedImageIndex = 63
            ElseIf blInDLQueue = True Then
                objChartNode.ImageIndex = 55
                objChartNode.SelectedImageIndex = 55
            ElseIf objChart.Local = False Then  'online index chart
                objChartNode.ImageIndex = 39            'online
                objChartNode.SelectedImageIndex = 39
            ElseIf strChartRegion = "_IDX" Then
                objChartNode.ImageIndex = 50
                objChartNode.SelectedImageIndex = 50
            ElseIf objChart.LatestVersion > objChart.BatchNumber Then
                objChartNode.ImageIndex = 57
                objChartNode.SelectedImageIndex = 57
            ElseIf objChart.LatestVersion = 0 Then  'exists in local db but not online
                objChartNode.ImageIndex = 2
                objChartNode.SelectedImageIndex = 2
            Else                                                ' = objChart.LatestVersion <= objChart.BatchNumber
                objChartNode.ImageIndex = 56
                objChartNode.SelectedImageIndex = 56
            End If

            objChartNode.Tag = objChart
            objChartNode.Text = objChart.ChartName

            If blInDLQueue = True Then objChartNode.Text = objChartNode.Text & " - downloading..."
            ' The node's Name is set to the chart code, so the node can be looked up by key in the
            ' tree's node collections.
            objChartNode.Name = objChart.ChartCode
            Init.Framework.TreeViewEnrouteCharts.Nodes(intRegionNodeIndex).Nodes.Add(objChartNode)
            objChartNode = Nothing
            strLastChartRegion = strChartRegion
        Loop

        dbDataReader.Close()
        Init.Framework.TreeViewEnrouteCharts.ExpandAll()
        Init.Framework.TreeViewEnrouteCharts.EndUpdate()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbDataReader = Nothing

        ' If nothing was selected before the rebuild, the first region node is scrolled into view
        ' instead.
        If Not objSelectedChart Is Nothing Then
            ModEnrouteChartHandler.LocateChart(objSelectedChart)
        Else
            If Init.Framework.TreeViewEnrouteCharts.Nodes.Count > 0 Then
                Init.Framework.TreeViewEnrouteCharts.Nodes(0).EnsureVisible()
            End If
        End If

        Exit Sub

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "PrintEnrouteChartList", True, _
        "Critical database error [PrintEnrouteChartList]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Reads one chart from tblEnrouteChart by code, using a positional ? parameter, and sets
    ''' LatestVersion equal to BatchNumber because the online index is not consulted. When no row
    ''' matches, it returns a new EnrouteChart with default properties instead of Nothing, so
    ''' callers must check its fields rather than test for Nothing.
    ''' </summary>
    Function GetEnrouteChartByChartCode(ByVal strChartCode As String) As EnrouteChart
        On Error GoTo err_

        Dim objChart As EnrouteChart
        Dim objChartFound As EnrouteChart
        Dim intRegionNodeIndex As Integer = -1
        Dim strChartRegion As String
        Dim strLastChartRegion As String = ""
        Dim strSQL As String

        objChartFound = Nothing

        strSQL = "SELECT e.chartCode, e.chartRegion, e.chartName, e.batchNumber, True AS isLocal"
        strSQL = strSQL & " FROM tblEnrouteChart AS e WHERE e.chartCode = ?"

        Dim dbCommand As New OleDbCommand
        Dim dbDataReader As OleDbDataReader

        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            ' A Nothing code is sent as an empty string rather than as a null parameter value.
            .Parameters.AddWithValue("?", If(strChartCode, ""))

            dbDataReader = .ExecuteReader
        End With

        If dbDataReader.HasRows Then
            dbDataReader.Read() 'read first (and only) chart record found, create an object with its properties
            objChart = New EnrouteChart
            objChart.ChartCode = dbDataReader.Item("chartCode").ToString
            objChart.ChartRegion = dbDataReader.Item("chartRegion").ToString
            objChart.ChartName = dbDataReader.Item("chartName").ToString
            objChart.BatchNumber = dbDataReader.Item("batchNumber")

            objChart.Local = dbDataReader.Item("isLocal") 'local or online index (only)
            objChart.LatestVersion = objChart.BatchNumber
            objChartFound = objChart
        Else
            objChartFound = New EnrouteChart 'no object to return, instantiate one with default properties
        End If

        dbDataReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbDataReader = Nothing

        Return objChartFound

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "GetEnrouteChartByChartCode", True, _
        "Critical database error [GetEnrouteChartByChartCode]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Returns the local batchNumber for a chart code, or -1 when the chart is not in
    ''' tblEnrouteChart. The -1 marker lets callers tell a missing chart apart from any stored batch
    ''' number.
    ''' </summary>
    Function GetEnrouteChartBatchNumberByChartCode(ByVal strChartCode As String) As Integer
        On Error GoTo err_

        Dim strSQL As String
        Dim intBatchNumber As Integer

        strSQL = "SELECT batchNumber" _
               & " FROM tblEnrouteChart" _
               & " WHERE chartCode = ?"

        Dim dbCommand As New OleDbCommand
        Dim dbDataReader As OleDbDataReader

        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(strChartCode, ""))

            dbDataReader = .ExecuteReader
        End With

        If dbDataReader.HasRows = True Then
            dbDataReader.Read()
            intBatchNumber = dbDataReader.Item("batchNumber")
        Else
            intBatchNumber = -1
        End If

        dbDataReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbDataReader = Nothing

        Return intBatchNumber

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "GetEnrouteChartBatchNumberByChartCode", True, _
        "Critical database error [GetEnrouteChartBatchNumberByChartCode]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Reads videoComments for a video code. An intType of 1 reads from the local tblVideo and 2
    ''' reads from tblVideoOnlineIndex; any other value leaves the command text empty. A missing row
    ''' returns an empty string, and ToString turns a NULL memo into an empty string as well.
    ''' </summary>
    Function GetVideoComments(ByVal intType As Integer, ByVal strCode As String) As String
        On Error GoTo err_

        Dim strSQL As String
        Dim strComments As String

        strSQL = ""
        If intType = 1 Then
            strSQL = "SELECT videoComments FROM tblVideo WHERE videoCode = ?"
        ElseIf intType = 2 Then
            strSQL = "SELECT videoComments FROM tblVideoOnlineIndex WHERE videoCode = ?"
        End If

        Dim dbCommand As New OleDbCommand
        Dim dbDataReader As OleDbDataReader

        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(strCode, ""))

            dbDataReader = .ExecuteReader
        End With

        If dbDataReader.HasRows = True Then
            dbDataReader.Read()
            strComments = dbDataReader.Item("videoComments").ToString
        Else
            strComments = ""
        End If

        dbDataReader.Close()
        dbCommand.Connection.Close()
        dbCommand = Nothing
        dbDataReader = Nothing

        Return strComments

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "GetVideoComments", True, _
        "Critical database error [GetVideoComments]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Reports whether a chart code is present in tblEnrouteChart by checking whether the query
    ''' returned any rows. A lookup with a Nothing code searches for an empty string.
    ''' </summary>
    Function EnrouteChartExists(ByVal strChartCode As String) As Boolean
        On Error GoTo err_

        Dim strSQL As String
        strSQL = "SELECT chartCode" _
               & " FROM tblEnrouteChart" _
               & " WHERE chartCode = ?"

        Dim dbCommand As New OleDbCommand
        Dim dbDataReader As OleDbDataReader

        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(strChartCode, ""))

            dbDataReader = .ExecuteReader
        End With

        If dbDataReader.HasRows = True Then
            dbDataReader.Read()
            EnrouteChartExists = True
        Else
            EnrouteChartExists = False
        End If

        dbDataReader.Close()
        dbCommand.Connection.Close()
        dbCommand = Nothing
        dbDataReader = Nothing

        Exit Function

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "EnrouteChartExists", True, _
        "Critical database error [EnrouteChartExists]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Inserts one chart into tblEnrouteChart. OleDb binds ? parameters by position, not by name,
    ''' so the four AddWithValue calls must stay in the same order as the column list. Nothing
    ''' strings are stored as empty strings, and BatchNumber is passed as it is.
    ''' </summary>
    Sub CreateEnrouteChart(ByVal objEnrouteChart As EnrouteChart)
        On Error GoTo err_

        Dim strSQL As String
        strSQL = "INSERT INTO tblEnrouteChart (chartCode, chartRegion, chartName, batchNumber) VALUES (?, ?, ?, ?)"

        Dim dbCommand As New OleDbCommand
        With dbCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(objEnrouteChart.ChartCode, ""))
            .Parameters.AddWithValue("?", If(objEnrouteChart.ChartRegion, ""))
            .Parameters.AddWithValue("?", If(objEnrouteChart.ChartName, ""))
            .Parameters.AddWithValue("?", objEnrouteChart.BatchNumber)
            .ExecuteNonQuery()
            .Connection.Close()
        End With
        dbCommand = Nothing

        Exit Sub

err_:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & _
        "The error is fatal and the application will terminate.", _
        MsgBoxStyle.Critical, "CreateEnrouteChart", True, _
        "Critical database error [CreateEnrouteChart]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

End Module
