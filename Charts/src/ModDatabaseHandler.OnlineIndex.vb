' Reads and writes the online index tables for airports, enroute charts and videos, and creates
' two enroute tables, all through OleDb with the connection string strCon. Insert methods build
' one INSERT per item that mixes positional ? parameters with values written straight into the SQL
' text. List methods return a DataSet filled by an adapter, and single-item lookups read one row
' through a data reader into an index-item object. Each read query adds three correlated counts
' (isInstalled, isOldInstalled and isInDLQueue), and the lookups turn these into a one-letter
' InstallStatus. Every method opens its own connection, and any runtime error jumps to a handler
' that reports it through DisplayUserDialog.
Imports System.Data.OleDb

''' <summary>
''' This module handles the database connection of
''' Charts.
''' </summary>
Partial Module ModDatabaseHandler

#Region "Online Index Database Methods"

    ''' <summary>
    ''' Adds an enroute index item object to the tblEnrouteOnlineIndex 
    ''' table based on the provided index item.
    ''' </summary>
    ''' <param name="ecii">
    ''' EnrouteChartIndexItem object.
    ''' </param>
    Public Sub CreateEnrouteOnlineIndexItem(ByVal ecii As EnrouteChartIndexItem)

        ' Any runtime error in the body jumps to ErrorHandler, such as a failed Open or a key
        ' violation on insert. A Sub has nothing after the handler's dialog call, so control then
        ' reaches End Sub.
        On Error GoTo ErrorHandler

        Dim dbCmd As OleDbCommand = New OleDbCommand
        Dim strSQL As String

        ' Values are supplied in two ways. chartCode, chartRegion, chartName and fileHash are ?
        ' placeholders. Batch number, file name, URL path and the three transaction IDs are
        ' written into the SQL text itself, and the two file fields are placed between single
        ' quotes after FormatSQLString. When you add a column, keep the column list, the value
        ' list and the parameter order in step.
        strSQL =
            "INSERT INTO tblEnrouteOnlineIndex (chartCode, chartRegion, chartName, batchNumber, fileName, fileURLPath, transactionOriginIDNew, transactionOriginIDUpdate, transactionOriginIDRestore, fileHash) VALUES (" &
            "?, " &
            "?, " &
            "?, " &
            ecii.BatchNumber & ", '" &
            FormatSQLString(ecii.FileName, False) & "', '" &
            FormatSQLString(ecii.FileURLPath, False) & "', " &
            ecii.TransactionOriginIDNew & ", " &
            ecii.TransactionOriginIDUpdate & ", " &
            ecii.TransactionOriginIDRestore & ", " &
            "?)"

        ' Each call builds a fresh connection from strCon and closes it after the insert, so no
        ' connection is held between calls.
        With dbCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            ' OleDb binds ? placeholders by position, not by name, so these four must be added in
            ' the order the ? marks appear: the three chart fields first, then FileHash for the
            ' last placeholder. Appending "" turns a Nothing string into an empty string, so each
            ' parameter always carries a string value.
            .Parameters.AddWithValue("?", ecii.ChartCode & "")
            .Parameters.AddWithValue("?", ecii.ChartRegion & "")
            .Parameters.AddWithValue("?", ecii.ChartName & "")
            .Parameters.AddWithValue("?", ecii.FileHash & "")
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        dbCmd = Nothing

        Exit Sub

' The dialog text calls the error fatal. What follows depends on DisplayUserDialog, and if it
' returns, the Sub simply ends without retrying.
ErrorHandler:

        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf &
            "The error is fatal and the application will terminate.", MsgBoxStyle.Critical,
            "CreateEnrouteOnlineIndexItem", True,
            "Critical database error [CreateEnrouteOnlineIndexItem]: (" & Err.Number & ") " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Adds an video index item object to the tblVideoOnlineIndex 
    ''' table based on the provided index item.
    ''' </summary>
    ''' <param name="vii">
    ''' VideoIndexItem object.
    ''' </param>
    Public Sub CreateVideoOnlineIndexItem(ByVal vii As VideoIndexItem)

        ' Same error routing as the enroute insert. A failure in any step, including the insert
        ' itself, skips the rest and goes to the handler.
        On Error GoTo ErrorHandler

        Dim dbCmd As OleDbCommand = New OleDbCommand
        Dim strSQL As String

        ' Values run in this order: three placeholders (code, category, name); version, size and
        ' length as bare text; the date in single quotes; four placeholders (comments, author, DVD
        ' name, DVD URL); the quoted file name and URL path; the three transaction IDs; the
        ' fileHash placeholder; and IsStreaming as the text form of its value. That makes eight ?
        ' marks in all.
        strSQL =
            "INSERT INTO tblVideoOnlineIndex (videoCode, videoCategory, videoName, videoVersion, videoSize, videoLength, videoDate, videoComments, videoAuthor, videoDVDName, videoDVDURL, fileName, fileURLPath, transactionOriginIDNew, transactionOriginIDUpdate, transactionOriginIDRestore, fileHash, isStreaming) VALUES (" &
            "?, " &
            "?, " &
            "?, " &
            vii.Video.Version & ", " &
            vii.Video.Size & ", " &
            vii.Video.Length & ", '" &
            vii.Video.VDate & "', " &
            "?, " &
            "?, " &
            "?, " &
            "?, '" &
            FormatSQLString(vii.FileName, False) & "', '" &
            FormatSQLString(vii.FileURLPath, False) & "', " &
            vii.TransactionOriginIDNew & ", " &
            vii.TransactionOriginIDUpdate & ", " &
            vii.TransactionOriginIDRestore & ", " &
            "?, " &
            vii.IsStreaming & ")"

        With dbCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            ' These eight parameters must follow the ? order in the SQL above. Swapping the
            ' Comments and Author lines, for example, would store each value in the other's column
            ' without raising any error.
            .Parameters.AddWithValue("?", vii.Video.Code & "")
            .Parameters.AddWithValue("?", vii.Video.Category & "")
            .Parameters.AddWithValue("?", vii.Video.Name & "")
            .Parameters.AddWithValue("?", vii.Video.Comments & "")
            .Parameters.AddWithValue("?", vii.Video.Author & "")
            .Parameters.AddWithValue("?", vii.Video.DVDName & "")
            .Parameters.AddWithValue("?", vii.Video.DVDURL & "")
            .Parameters.AddWithValue("?", vii.FileHash & "")
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        dbCmd = Nothing

        Exit Sub

ErrorHandler:

        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf &
            "The error is fatal and the application will terminate.", MsgBoxStyle.Critical,
            "CreateEnrouteOnlineIndexItem", True,
            "Critical database error [CreateEnrouteOnlineIndexItem]: (" & Err.Number & ") " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Gets a DataSet of online airport index items.
    ''' </summary>
    ''' <param name="strFilter">
    ''' String-filter that can be applied to reduce 
    ''' the number of returned index items.
    ''' </param>
    ''' <returns>
    ''' DataSet object.
    ''' </returns>
    Public Function GetAirportOnlineIndex(ByVal strFilter As String) As DataSet

        ' If any step fails, the handler runs before the return value is assigned, so the caller
        ' gets Nothing if the handler returns.
        On Error GoTo ErrorHandler

        Dim dbCon As OleDbConnection
        Dim dbAdp As OleDbDataAdapter
        Dim dbSet As DataSet
        Dim strSQL As String

        ' Each tblAirportOnlineIndex row comes back with three counts from correlated subqueries.
        ' isInstalled counts tblAirport rows with the same ICAO code and the same batch number.
        ' isOldInstalled counts rows with the same code and a lower batch number. isInDLQueue
        ' counts tblDownload rows of type 'APT' whose externalID equals the ICAO code. Example: an
        ' index row in batch 7 with an installed copy from batch 5 gives isInstalled 0 and
        ' isOldInstalled 1.
        strSQL =
            "SELECT " &
            "aoi.*, " &
            "(" &
            "SELECT " &
            "COUNT(a.icaoCode) " &
            "FROM " &
            "tblAirport a " &
            "WHERE " &
            "a.batchNumber = aoi.batchNumber AND " &
            "a.icaoCode = aoi.icaoCode) " &
            "AS isInstalled, " &
            "(" &
            "SELECT " &
            "COUNT(a.icaoCode) " &
            "FROM " &
            "tblAirport a " &
            "WHERE " &
            "a.batchNumber < aoi.batchNumber AND " &
            "a.icaoCode = aoi.icaoCode) " &
            "AS isOldInstalled, " &
            "(" &
            "SELECT " &
            "COUNT(d.downloadID) " &
            "FROM " &
            "tblDownload d " &
            "WHERE " &
            "d.externalID = aoi.icaoCode AND " &
            "d.downloadType = 'APT') " &
            "AS isInDLQueue " &
            "FROM " &
            "tblAirportOnlineIndex aoi"

        ' An empty filter returns the whole index. A Nothing filter raises an error on .Length and
        ' goes to the handler, so callers pass "" for no filter.
        If strFilter.Length > 0 Then
            ' The five LIKE conditions are joined by OR, so a row matches when any one of the five
            ' columns contains the filter text.
            strSQL &=
                " WHERE " &
                "aoi.icaoCode LIKE ? OR " &
                "aoi.iataCode LIKE ? OR " &
                "aoi.airportName LIKE ? OR " &
                "aoi.countryName LIKE ? OR " &
                "aoi.cityName LIKE ?"
        End If

        dbCon = New OleDbConnection(strCon)
        dbAdp = New OleDbDataAdapter(strSQL, dbCon)

        If strFilter.Length > 0 Then
            ' Placeholders are positional, so each of the five ? marks needs its own parameter,
            ' and the same value is added five times. Example: the filter LAX gives five
            ' parameters of %LAX%, matching that text anywhere in any of the five columns.
            For intParam As Integer = 1 To 5
                dbAdp.SelectCommand.Parameters.AddWithValue("?", "%" & strFilter & "%")
            Next
        End If

        dbSet = New DataSet

        ' Fill opens and closes a closed connection by itself, so no explicit Open is needed.
        ' "AirportIndex" is the table name callers use to find these rows in the returned DataSet.
        dbAdp.Fill(dbSet, "AirportIndex")

        GetAirportOnlineIndex = dbSet

        ' Clearing dbSet only drops the local variable; the caller still receives the DataSet
        ' through the function's return value assigned above.
        dbAdp = Nothing
        dbSet = Nothing

        Exit Function

ErrorHandler:

        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf &
            "The error is fatal and the application will terminate.", MsgBoxStyle.Critical,
            "GetAirportOnlineIndex", True,
            "Critical database error [GetAirportOnlineIndex]: (" & Err.Number & ") " & Err.Description, True)

        Exit Function

    End Function

    ''' <summary>
    ''' Gets a DataSet of online enroute index items.
    ''' </summary>
    ''' <param name="strFilter">
    ''' String-filter that can be applied to reduce 
    ''' the number of returned index items.
    ''' </param>
    ''' <returns>
    ''' DataSet object.
    ''' </returns>
    Public Function GetEnrouteOnlineIndex(ByVal strFilter As String) As DataSet

        ' As with the airport list, an error before the return value is set leaves the result as
        ' Nothing if the handler returns.
        On Error GoTo ErrorHandler

        Dim dbCon As OleDbConnection
        Dim dbAdp As OleDbDataAdapter
        Dim dbSet As DataSet
        Dim strSQL As String

        ' Same three counts as the airport index, keyed on chartCode against tblEnrouteChart and
        ' compared by batch number, with queue entries of type 'ENC'.
        strSQL =
            "SELECT " &
            "eoi.*, " &
            "(" &
            "SELECT " &
            "COUNT(ec.chartCode) " &
            "FROM " &
            "tblEnrouteChart ec " &
            "WHERE " &
            "ec.batchNumber = eoi.batchNumber AND " &
            "ec.chartCode = eoi.chartCode) " &
            "AS isInstalled, " &
            "(" &
            "SELECT " &
            "COUNT(ec.chartCode) " &
            "FROM " &
            "tblEnrouteChart ec " &
            "WHERE " &
            "ec.batchNumber < eoi.batchNumber AND " &
            "ec.chartCode = eoi.chartCode) " &
            "AS isOldInstalled, " &
            "(" &
            "SELECT " &
            "COUNT(d.downloadID) " &
            "FROM " &
            "tblDownload d " &
            "WHERE " &
            "d.externalID = eoi.chartCode AND " &
            "d.downloadType = 'ENC') " &
            "AS isInDLQueue " &
            "FROM " &
            "tblEnrouteOnlineIndex eoi"

        ' Only the chart name is searched here, so there is one placeholder and one parameter, not
        ' five.
        If strFilter.Length > 0 Then
            strSQL &= " WHERE eoi.chartName LIKE ?"
        End If

        dbCon = New OleDbConnection(strCon)
        dbAdp = New OleDbDataAdapter(strSQL, dbCon)

        If strFilter.Length > 0 Then
            dbAdp.SelectCommand.Parameters.AddWithValue("?", "%" & strFilter & "%")
        End If

        dbSet = New DataSet

        ' "EnrouteChartIndex" is the table name inside the returned DataSet.
        dbAdp.Fill(dbSet, "EnrouteChartIndex")

        GetEnrouteOnlineIndex = dbSet

        dbAdp = Nothing
        dbSet = Nothing

        Exit Function

ErrorHandler:

        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf &
            "The error is fatal and the application will terminate.", MsgBoxStyle.Critical,
            "GetEnrouteOnlineIndex", True,
            "Critical database error [GetEnrouteOnlineIndex]: (" & Err.Number & ") " & Err.Description, True)

        Exit Function

    End Function

    ''' <summary>
    ''' Gets a DataSet of online video index items.
    ''' </summary>
    ''' <param name="strFilter">
    ''' String-filter that can be applied to reduce 
    ''' the number of returned index items.
    ''' </param>
    ''' <returns>
    ''' DataSet object.
    ''' </returns>
    Public Function GetVideoOnlineIndex(ByVal strFilter As String) As DataSet

        ' An error before the return value is assigned leaves the result as Nothing if the handler
        ' returns.
        On Error GoTo ErrorHandler

        Dim dbCon As OleDbConnection
        Dim dbAdp As OleDbDataAdapter
        Dim dbSet As DataSet
        Dim strSQL As String

        ' For videos, the installed and older checks compare videoVersion instead of a batch
        ' number. A tblVideo row with the same code and version counts as installed, and one with
        ' the same code and a lower version counts as an older copy. Queue entries use type 'VID'.
        strSQL =
            "SELECT " &
            "voi.*, " &
            "(" &
            "SELECT " &
            "COUNT(v.videoCode) " &
            "FROM " &
            "tblVideo v " &
            "WHERE " &
            "v.videoVersion = voi.videoVersion AND " &
            "v.videoCode = voi.videoCode) " &
            "AS isInstalled, " &
            "(" &
            "SELECT " &
            "COUNT(v.videoCode) " &
            "FROM " &
            "tblVideo v " &
            "WHERE " &
            "v.videoVersion < voi.videoVersion AND " &
            "v.videoCode = voi.videoCode) " &
            "AS isOldInstalled, " &
            "(" &
            "SELECT " &
            "COUNT(d.downloadID) " &
            "FROM " &
            "tblDownload d " &
            "WHERE " &
            "d.externalID = voi.videoCode AND " &
            "d.downloadType = 'VID') " &
            "AS isInDLQueue " &
            "FROM " &
            "tblVideoOnlineIndex voi"

        ' Only the video name is searched, with a single placeholder.
        If strFilter.Length > 0 Then
            strSQL &= " WHERE voi.videoName LIKE ?"
        End If

        dbCon = New OleDbConnection(strCon)
        dbAdp = New OleDbDataAdapter(strSQL, dbCon)

        If strFilter.Length > 0 Then
            dbAdp.SelectCommand.Parameters.AddWithValue("?", "%" & strFilter & "%")
        End If

        dbSet = New DataSet

        ' "VideoIndex" is the table name inside the returned DataSet.
        dbAdp.Fill(dbSet, "VideoIndex")

        GetVideoOnlineIndex = dbSet

        dbAdp = Nothing
        dbSet = Nothing

        Exit Function

ErrorHandler:

        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf &
            "The error is fatal and the application will terminate.", MsgBoxStyle.Critical,
            "GetVideoOnlineIndex", True,
            "Critical database error [GetVideoOnlineIndex]: (" & Err.Number & ") " & Err.Description, True)

        Exit Function

    End Function

    ''' <summary>
    ''' Returns a boolean based on whether or not 
    ''' a type of download queue item exists.
    ''' </summary>
    ''' <param name="strType">
    ''' String-type of download queue item.
    ''' </param>
    ''' <param name="strID">
    ''' String-name of the external ID to query.
    ''' </param>
    ''' <returns>
    ''' Boolean True or False.
    ''' </returns>
    Public Function DownloadQueueItemExists(ByVal strType As String, ByVal strID As String) As Boolean

        ' On an error the function keeps its default value False if the handler returns.
        On Error GoTo ErrorHandler

        Dim dbCmd As OleDbCommand
        Dim dbRdr As OleDbDataReader
        Dim strSQL As String

        ' With an empty strID only the type is tested, so the result is True when any queue item
        ' of that type exists; with an ID, both type and external ID must match. Example: ("APT",
        ' "") asks whether any airport download is queued. A Nothing strID raises an error on
        ' .Length.
        strSQL = "SELECT downloadID FROM tblDownload WHERE downloadType = ?"

        If strID.Length > 0 Then
            strSQL &= " AND externalID = ?"
        End If

        dbCmd = New OleDbCommand

        With dbCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", strType & "")
            ' The ID parameter is added only when its placeholder was appended above, so the
            ' parameter count always equals the number of ? marks.
            If strID.Length > 0 Then
                .Parameters.AddWithValue("?", strID)
            End If
            dbRdr = .ExecuteReader()
        End With

        ' Only whether a row exists matters; the downloadID value that was read is never used.
        If dbRdr.HasRows Then
            dbRdr.Read()
            DownloadQueueItemExists = True
        Else
            DownloadQueueItemExists = False
        End If

        dbRdr.Close()
        dbCmd.Connection.Close()

        dbCmd = Nothing
        dbRdr = Nothing

        Exit Function

ErrorHandler:

        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf &
            "The error is fatal and the application will terminate.", MsgBoxStyle.Critical,
            "DownloadQueueItemExists", True,
            "Critical database error [DownloadQueueItemExists]: (" & Err.Number & ") " & Err.Description, True)

        Exit Function

    End Function

    ''' <summary>
    ''' Returns a boolean based on whether or not 
    ''' a type of download queue item exists.
    ''' </summary>
    ''' <param name="downloadID">
    ''' Integer downloadID.
    ''' </param>
    ''' <returns>
    ''' Boolean True or False.
    ''' </returns>
    Public Function DownloadQueueItemExists(ByVal downloadID As String) As Boolean

        ' This overload takes one argument and matches the queue's own downloadID column, not a
        ' type and external ID. Calls with two arguments resolve to the other overload.
        On Error GoTo ErrorHandler

        Dim dbCmd As OleDbCommand
        Dim dbRdr As OleDbDataReader
        Dim strSQL As String

        strSQL = "SELECT downloadID FROM tblDownload WHERE downloadID = ?"

        dbCmd = New OleDbCommand

        With dbCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", downloadID & "")
            dbRdr = .ExecuteReader()
        End With

        ' Gives True when a queue row with this downloadID exists and False when none does. On an
        ' error the default False is returned if the handler returns.
        If dbRdr.HasRows Then
            dbRdr.Read()
            DownloadQueueItemExists = True
        Else
            DownloadQueueItemExists = False
        End If

        dbRdr.Close()
        dbCmd.Connection.Close()

        dbCmd = Nothing
        dbRdr = Nothing

        Exit Function

ErrorHandler:

        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf &
            "The error is fatal and the application will terminate.", MsgBoxStyle.Critical,
            "DownloadQueueItemExists (DLID)", True,
            "Critical database error [DownloadQueueItemExists (DLID)]: (" & Err.Number & ") " & Err.Description, True)

        Exit Function

    End Function

    ''' <summary>
    ''' Gets an airport online index item object based on the 
    ''' provided ICAO Code.
    ''' </summary>
    ''' <param name="strICAOCode">
    ''' String-Code for the airport.
    ''' </param>
    ''' <returns>
    ''' AirportIndexItem object.
    ''' </returns>
    Public Function GetAirportOnlineIndexItemByICAOCode(ByVal strICAOCode As String) As AirportIndexItem

        On Error GoTo ErrorHandler

        Dim aii As AirportIndexItem
        Dim dbCmd As OleDbCommand
        Dim dbRdr As OleDbDataReader
        Dim strSQL As String

        ' Same query as GetAirportOnlineIndex, narrowed to one ICAO code through a single
        ' placeholder instead of the LIKE filter.
        strSQL =
            "SELECT " &
            "aoi.*, " &
            "(" &
            "SELECT " &
            "COUNT(a.icaoCode) " &
            "FROM " &
            "tblAirport a " &
            "WHERE " &
            "a.batchNumber = aoi.batchNumber AND " &
            "a.icaoCode = aoi.icaoCode) " &
            "AS isInstalled, " &
            "(" &
            "SELECT " &
            "COUNT(a.icaoCode) " &
            "FROM " &
            "tblAirport a " &
            "WHERE " &
            "a.batchNumber < aoi.batchNumber AND " &
            "a.icaoCode = aoi.icaoCode) " &
            "AS isOldInstalled, " &
            "(" &
            "SELECT " &
            "COUNT(d.downloadID) " &
            "FROM " &
            "tblDownload d " &
            "WHERE " &
            "d.externalID = aoi.icaoCode AND " &
            "d.downloadType = 'APT') " &
            "AS isInDLQueue " &
            "FROM " &
            "tblAirportOnlineIndex aoi WHERE aoi.icaoCode = ?"

        dbCmd = New OleDbCommand

        With dbCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", strICAOCode & "")
            dbRdr = .ExecuteReader()
        End With

        ' When nothing matches, the function returns Nothing, so callers must test for it. When
        ' rows match, only the first row read is used.
        If dbRdr.HasRows Then

            aii = New AirportIndexItem

            ' After Read, the three counts become one status letter by precedence. Queued "D"
            ' outranks installed "I", which outranks older copy "O", and "N" means all three
            ' counts are zero. Example: isInDLQueue 1 and isInstalled 1 give "D".
            dbRdr.Read()

            'Compute the install status from the results above
            If (CInt(dbRdr.Item("isInDLQueue")) > 0) Then
                aii.InstallStatus = "D"
            Else
                If (CInt(dbRdr.Item("isInstalled")) > 0) Then
                    aii.InstallStatus = "I"
                Else
                    If (CInt(dbRdr.Item("isOldInstalled")) > 0) Then
                        aii.InstallStatus = "O"
                    Else
                        aii.InstallStatus = "N"
                    End If
                End If
            End If

            ' The country name is uppercased, and the other text fields are copied as stored.
            ' ToString turns a DBNull text column into an empty string. CInt or CDec on a DBNull
            ' numeric column raises an error that goes to the handler.
            aii.ICAOCode = dbRdr.Item("icaoCode").ToString
            aii.CountryCode = dbRdr.Item("countryCode").ToString
            aii.CountryName = UCase(dbRdr.Item("countryName").ToString)
            aii.IATACode = dbRdr.Item("iataCode").ToString
            aii.CityName = dbRdr.Item("cityName").ToString
            aii.AirportName = dbRdr.Item("airportName").ToString
            aii.BatchNumber = CInt(dbRdr.Item("batchNumber"))
            aii.FileName = dbRdr.Item("fileName").ToString
            aii.FileURLPath = dbRdr.Item("fileURLPath").ToString
            aii.TransactionOriginIDNew = CInt(dbRdr.Item("transactionOriginIDNew"))
            aii.TransactionOriginIDUpdate = CInt(dbRdr.Item("transactionOriginIDUpdate"))

            If (aii.InstallStatus = "I" Or aii.InstallStatus = "O") Then
                aii.TransactionOriginID = aii.TransactionOriginIDUpdate
            Else
                aii.TransactionOriginID = aii.TransactionOriginIDNew
            End If

            ' These airport-only columns come from the aoi.* part of the query. Longitude and
            ' latitude are converted to Decimal, and all four numeric fields must be non-null.
            aii.NumberOfCharts = CInt(dbRdr.Item("numberOfCharts"))
            aii.Longitude = CDec(dbRdr.Item("longitude"))
            aii.Latitude = CDec(dbRdr.Item("latitude"))
            aii.LongestRunway = CInt(dbRdr.Item("longestRunway"))
            aii.Source = dbRdr.Item("source").ToString

            GetAirportOnlineIndexItemByICAOCode = aii

        Else

            GetAirportOnlineIndexItemByICAOCode = Nothing

        End If

        dbRdr.Close()
        dbCmd.Connection.Close()

        dbCmd = Nothing
        dbRdr = Nothing

        Exit Function

ErrorHandler:

        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf &
            "The error is fatal and the application will terminate.", MsgBoxStyle.Critical,
            "GetAirportOnlineIndexItemByICAOCode", True,
            "Critical database error [GetAirportOnlineIndexItemByICAOCode]: (" & Err.Number & ") " & Err.Description, True)

        Exit Function

    End Function

    ''' <summary>
    ''' Gets an enroute online index item object based on the 
    ''' provided ChartCode.
    ''' </summary>
    ''' <param name="strChartCode">
    ''' String-Code for the enroute chart.
    ''' </param>
    ''' <returns>
    ''' EnrouteChartIndexItem object.
    ''' </returns>
    Public Function GetEnrouteOnlineIndexItemByChartCode(ByVal strChartCode As String) As EnrouteChartIndexItem

        On Error GoTo ErrorHandler

        Dim eci As EnrouteChartIndexItem
        Dim dbCmd As OleDbCommand
        Dim dbRdr As OleDbDataReader
        Dim strSQL As String

        ' Same query as GetEnrouteOnlineIndex, limited to one chart code through a single
        ' placeholder.
        strSQL =
            "SELECT " &
            "eoi.*, " &
            "(" &
            "SELECT " &
            "COUNT(ec.chartCode) " &
            "FROM " &
            "tblEnrouteChart ec " &
            "WHERE " &
            "ec.batchNumber = eoi.batchNumber AND " &
            "ec.chartCode = eoi.chartCode) " &
            "AS isInstalled, " &
            "(" &
            "SELECT " &
            "COUNT(ec.chartCode) " &
            "FROM " &
            "tblEnrouteChart ec " &
            "WHERE " &
            "ec.batchNumber < eoi.batchNumber AND " &
            "ec.chartCode = eoi.chartCode) " &
            "AS isOldInstalled, " &
            "(" &
            "SELECT " &
            "COUNT(d.downloadID) " &
            "FROM " &
            "tblDownload d " &
            "WHERE " &
            "d.externalID = eoi.chartCode AND " &
            "d.downloadType = 'ENC') " &
            "AS isInDLQueue " &
            "FROM " &
            "tblEnrouteOnlineIndex eoi WHERE eoi.chartCode = ?"

        dbCmd = New OleDbCommand

        With dbCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", strChartCode & "")
            dbRdr = .ExecuteReader()
        End With

        ' No matching row gives Nothing; otherwise only the first row read is used.
        If dbRdr.HasRows Then

            eci = New EnrouteChartIndexItem

            ' The status uses the same precedence as the airport lookup: D, then I, then O, then
            ' N.
            dbRdr.Read()

            'Compute the install status from the results above
            If (CInt(dbRdr.Item("isInDLQueue")) > 0) Then
                eci.InstallStatus = "D"
            Else
                If (CInt(dbRdr.Item("isInstalled")) > 0) Then
                    eci.InstallStatus = "I"
                Else
                    If (CInt(dbRdr.Item("isOldInstalled")) > 0) Then
                        eci.InstallStatus = "O"
                    Else
                        eci.InstallStatus = "N"
                    End If
                End If
            End If

            eci.ChartCode = dbRdr.Item("chartCode").ToString
            eci.ChartRegion = dbRdr.Item("chartRegion").ToString
            ' Only the chart name is uppercased. Text columns that are DBNull become empty
            ' strings, while DBNull in the numeric columns raises an error.
            eci.ChartName = UCase(dbRdr.Item("chartName").ToString)
            eci.BatchNumber = CInt(dbRdr.Item("batchNumber"))
            eci.FileName = dbRdr.Item("fileName").ToString
            eci.FileURLPath = dbRdr.Item("fileURLPath").ToString
            eci.TransactionOriginIDNew = CInt(dbRdr.Item("transactionOriginIDNew"))
            eci.TransactionOriginIDUpdate = CInt(dbRdr.Item("transactionOriginIDUpdate"))

            If (eci.InstallStatus = "I" Or eci.InstallStatus = "O") Then
                eci.TransactionOriginID = eci.TransactionOriginIDUpdate
            Else
                eci.TransactionOriginID = eci.TransactionOriginIDNew
            End If

            GetEnrouteOnlineIndexItemByChartCode = eci

        Else

            GetEnrouteOnlineIndexItemByChartCode = Nothing

        End If

        dbRdr.Close()
        dbCmd.Connection.Close()

        dbCmd = Nothing
        dbRdr = Nothing

        Exit Function

ErrorHandler:

        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf &
            "The error is fatal and the application will terminate.", MsgBoxStyle.Critical,
            "GetEnrouteOnlineIndexItemByChartCode", True,
            "Critical database error [GetEnrouteOnlineIndexItemByChartCode]: (" & Err.Number & ") " & Err.Description, True)

        Exit Function

    End Function

    ''' <summary>
    ''' Gets an video online index item object based on the 
    ''' provided VideoCode.
    ''' </summary>
    ''' <param name="strVideoCode">
    ''' String-Code for the video.
    ''' </param>
    ''' <returns>
    ''' VideoIndexItem object.
    ''' </returns>
    Public Function GetVideoOnlineIndexItemByVideoCode(ByVal strVideoCode As String) As VideoIndexItem

        ' On error the result stays Nothing if the handler returns.
        On Error GoTo ErrorHandler

        Dim vid As Video
        Dim vii As VideoIndexItem
        Dim dbCmd As OleDbCommand
        Dim dbRdr As OleDbDataReader
        Dim strSQL As String

        ' Same query as GetVideoOnlineIndex, limited to one video code through a single
        ' placeholder.
        strSQL =
            "SELECT " &
            "voi.*, " &
            "(" &
            "SELECT " &
            "COUNT(v.videoCode) " &
            "FROM " &
            "tblVideo v " &
            "WHERE " &
            "v.videoVersion = voi.videoVersion AND " &
            "v.videoCode = voi.videoCode) " &
            "AS isInstalled, " &
            "(" &
            "SELECT " &
            "COUNT(v.videoCode) " &
            "FROM " &
            "tblVideo v " &
            "WHERE " &
            "v.videoVersion < voi.videoVersion AND " &
            "v.videoCode = voi.videoCode) " &
            "AS isOldInstalled, " &
            "(" &
            "SELECT " &
            "COUNT(d.downloadID) " &
            "FROM " &
            "tblDownload d " &
            "WHERE " &
            "d.externalID = voi.videoCode AND " &
            "d.downloadType = 'VID') " &
            "AS isInDLQueue " &
            "FROM " &
            "tblVideoOnlineIndex voi WHERE voi.videoCode = ?"

        dbCmd = New OleDbCommand

        With dbCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", strVideoCode & "")
            dbRdr = .ExecuteReader()
        End With

        If dbRdr.HasRows Then

            ' The video's own fields go into a separate Video object, which is attached to the
            ' index item only after all fields have been read.
            vii = New VideoIndexItem
            vid = New Video

            ' The status uses the same precedence as the other lookups: D, then I, then O, then N.
            dbRdr.Read()

            'Compute the install status from the results above
            If (CInt(dbRdr.Item("isInDLQueue")) > 0) Then
                vii.InstallStatus = "D"
            Else
                If (CInt(dbRdr.Item("isInstalled")) > 0) Then
                    vii.InstallStatus = "I"
                Else
                    If (CInt(dbRdr.Item("isOldInstalled")) > 0) Then
                        vii.InstallStatus = "O"
                    Else
                        vii.InstallStatus = "N"
                    End If
                End If
            End If

            vid.Code = dbRdr.Item("videoCode").ToString
            vid.Category = dbRdr.Item("videoCategory").ToString
            vid.Name = dbRdr.Item("videoName").ToString
            vid.Comments = dbRdr.Item("videoComments").ToString
            vid.Author = dbRdr.Item("videoAuthor").ToString
            vid.DVDName = dbRdr.Item("videoDVDName").ToString
            vid.DVDURL = dbRdr.Item("videoDVDURL").ToString
            ' Size is converted with CLng, while length and version use CInt. A DBNull in any of
            ' these raises an error that goes to the handler.
            vid.Length = CInt(dbRdr.Item("videoLength"))
            vid.Size = CLng(dbRdr.Item("videoSize"))
            vid.Version = CInt(dbRdr.Item("videoVersion"))
            vii.FileName = dbRdr.Item("fileName").ToString
            vii.FileURLPath = dbRdr.Item("fileURLPath").ToString
            vii.TransactionOriginIDNew = CInt(dbRdr.Item("transactionOriginIDNew"))
            vii.TransactionOriginIDUpdate = CInt(dbRdr.Item("transactionOriginIDUpdate"))

            If (vii.InstallStatus = "I" Or vii.InstallStatus = "O") Then
                vii.TransactionOriginID = vii.TransactionOriginIDUpdate
            Else
                vii.TransactionOriginID = vii.TransactionOriginIDNew
            End If

            vii.Video = vid

            GetVideoOnlineIndexItemByVideoCode = vii

        Else
            ' No matching video code gives Nothing.
            GetVideoOnlineIndexItemByVideoCode = Nothing
        End If

        dbRdr.Close()
        dbCmd.Connection.Close()

        dbCmd = Nothing
        dbRdr = Nothing

        Exit Function

ErrorHandler:

        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf &
            "The error is fatal and the application will terminate.", MsgBoxStyle.Critical,
            "GetVideoOnlineIndexItemByVideoCode", True,
            "Critical database error [GetVideoOnlineIndexItemByVideoCode]: (" & Err.Number & ") " & Err.Description, True)

        Exit Function

    End Function

#End Region

#Region "Database Table Methods"

    ''' <summary>
    ''' Checks whether or not the given table exists in the database.
    ''' </summary>
    ''' <param name="strTableName">
    ''' String-name of the table.
    ''' </param>
    ''' <returns>
    ''' Boolean True or False.
    ''' </returns>
    Public Function TableExistsInDatabase(ByVal strTableName As String) As Boolean

        ' On an error the result keeps its default False if the handler returns.
        On Error GoTo ErrorHandler

        Dim dbCon As New OleDbConnection
        Dim dtTbl As DataTable

        dbCon.ConnectionString = strCon
        dbCon.Open()

        ' The Columns schema is queried with the restrictions {catalog, schema, table name}, so
        ' only columns of strTableName come back, one row per column. Example: tblEnrouteChart,
        ' created below with five columns, yields five rows.
        dtTbl = dbCon.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, strTableName})

        ' Zero rows means no table of that name exists, which gives False.
        If dtTbl.Rows.Count <> 0 Then
            TableExistsInDatabase = True
        Else
            TableExistsInDatabase = False
        End If

        dbCon.Close()

        Exit Function

ErrorHandler:

        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf &
            "The error is fatal and the application will terminate.", MsgBoxStyle.Critical,
            "TableExistsInDatabase", True,
            "Critical database error [TableExistsInDatabase]: (" & Err.Number & ") " & Err.Description, True)

        Exit Function

    End Function

    ''' <summary>
    ''' Creates the enroute chart table.
    ''' </summary>
    Public Sub CreateTableEnrouteChart()

        ' Errors go to the handler, including the one raised when the table already exists.
        On Error GoTo ErrorHandler

        Dim dbCmd As OleDbCommand
        Dim strSQL As String

        ' chartCode is the primary key, so each chart code can be stored once and must fit in
        ' twelve characters. CREATE TABLE fails if tblEnrouteChart already exists, so
        ' TableExistsInDatabase can be checked before calling this.
        strSQL =
            "CREATE TABLE tblEnrouteChart (chartCode TEXT(12) CONSTRAINT PK_tblEnrouteChart PRIMARY KEY, chartRegion TEXT(50), chartName TEXT(100), chartNote MEMO, batchNumber INTEGER )"

        dbCmd = New OleDbCommand

        With dbCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        dbCmd = Nothing

        Exit Sub

ErrorHandler:

        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf &
            "The error is fatal and the application will terminate.", MsgBoxStyle.Critical,
            "CreateTableEnrouteChart", True,
            "Critical database error [CreateTableEnrouteChart]: (" & Err.Number & ") " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Creates the enroute chart online index table.
    ''' </summary>
    Public Sub CreateTableEnrouteOnlineIndex()

        ' Errors go to the handler, including the one raised when the table already exists.
        On Error GoTo ErrorHandler

        Dim dbCmd As OleDbCommand
        Dim strSQL As String

        ' The primary key on chartCode means CreateEnrouteOnlineIndexItem fails for a chart code
        ' already in this table. fileName and fileURLPath are limited to 50 and 100 characters.
        strSQL =
            "CREATE TABLE tblEnrouteOnlineIndex (chartCode TEXT(12) CONSTRAINT PK_tblEnrouteOnlineIndex PRIMARY KEY, chartRegion TEXT(50), chartName TEXT(100), batchNumber INTEGER, fileName TEXT(50), fileURLPath TEXT(100), transactionOriginIDNew INTEGER, transactionOriginIDUpdate INTEGER )"

        dbCmd = New OleDbCommand

        With dbCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        dbCmd = Nothing

        Exit Sub

ErrorHandler:

        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf &
            "The error is fatal and the application will terminate.", MsgBoxStyle.Critical,
            "CreateTableEnrouteOnlineIndex", True,
            "Critical database error [CreateTableEnrouteOnlineIndex]: (" & Err.Number & ") " & Err.Description, True)

    End Sub

#End Region

End Module
