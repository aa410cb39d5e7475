' Reads and writes the application's OLE DB tables: download queue entries, charts, countries,
' airports and the three online index tables. Each method opens its own connection from the
' module-level strCon, runs one or a few statements and closes it, so no connection or command is
' shared between calls. Text values are bound as positional ? parameters, with Nothing turned into
' empty text, while some numeric fields are written into the SQL text directly. Any error jumps to
' a local handler that reports through ModErrorHandler.DisplayUserDialog with a message calling it
' fatal. The chart methods share an isUpdated flag so that stale charts can be swept after a
' refresh.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Module ModDatabaseHandler

#Region "tblDownload"

    ''' <summary>
    ''' Deletes one tblDownload row by its Guid text and then asks
    ''' ModFileHandler.RemoveDownloadFiles to remove its files. The entry currently being processed
    ''' is protected: its id, taken from DownloadQueueProcessRow.Tag, is excluded in the SQL and its
    ''' files are not passed on.
    ''' </summary>
    Public Sub DeleteDownloadItem(strID As String)

        On Error GoTo oops

        Dim objCmd As OleDbCommand
        Dim objRes As OleDbDataReader

        Dim strSQL As String

        Dim arrDeleteDownloads() As String

        Dim strDownloadProcessID As String

        ' Starts empty so that RemoveDownloadFiles receives an empty array when the id is the one
        ' in process.
        arrDeleteDownloads = {}

        'Determine if the supplied id is currently being processed for download or backup so it is not deleted
        strDownloadProcessID = ""
        ' Tag is expected to hold the Guid text of the queue row being processed. With no row in
        ' process the id stays empty and no exclusion is added.
        If DownloadQueueProcessRow IsNot Nothing Then : strDownloadProcessID = DownloadQueueProcessRow.Tag.ToString() : End If

        strSQL = "DELETE FROM tblDownload WHERE "
        ' Example: with process id P and strID P the statement becomes DELETE ... WHERE downloadID
        ' <> ? AND downloadID = ?, bound to P and P, which matches no row. With strID Q it deletes
        ' Q only.
        If strDownloadProcessID.Length > 0 Then
            strSQL = strSQL & "downloadID <> ? AND "
        End If
        strSQL = strSQL & "downloadID = ?"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            ' OleDb binds ? markers in the order parameters are added, so the exclusion Guid must
            ' be added before strID to match the SQL text. New Guid raises an error on text that
            ' is not a Guid, which jumps to the handler.
            If strDownloadProcessID.Length > 0 Then
                .Parameters.Add("?", OleDbType.Guid).Value = New Guid(strDownloadProcessID)
            End If
            .Parameters.Add("?", OleDbType.Guid).Value = New Guid(strID)
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing
        objRes = Nothing

        ' The file list is filled only for an id other than the one in process, mirroring the
        ' exclusion in the SQL.
        If strID <> strDownloadProcessID Then
            ReDim Preserve arrDeleteDownloads(0 To 1)
            arrDeleteDownloads(0) = strID
        End If

        Call ModFileHandler.RemoveDownloadFiles(arrDeleteDownloads)

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "BulkDeleteDownloadItems", True, "Critical database error [BulkDeleteDownloadItems]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Returns the downloadIDs of rows with downloadStatus 1, oldest createdDateTime first,
    ''' optionally limited to the types given as a pipe-separated list.
    ''' </summary>
    Public Function GetCompletedDownloadItems(Optional strType As String = "") As String()

        On Error GoTo oops

        Dim arrList() As String
        Dim arrType() As String

        Dim strSQL As String

        Dim objCmd As OleDbCommand
        Dim objRes As OleDbDataReader

        arrList = {}
        arrType = {}

        ' An empty strType leaves arrType empty, so no type filter is built and no type parameters
        ' are bound.
        If strType.Length > 0 Then
            arrType = strType.Split("|"c)
        End If

        strSQL = "SELECT d.downloadID FROM tblDownload AS d WHERE "

        If arrType.Length > 0 Then
            strSQL = strSQL & "("
            ' The loop reuses strType as its variable, and each type adds one ? marker. Example:
            ' A|B gives WHERE (d.downloadType = ? OR d.downloadType = ?) AND d.downloadStatus = 1.
            For Each strType In arrType
                strSQL = strSQL & "d.downloadType = ? OR "
            Next
            ' Cuts the four characters of the trailing " OR " left by the last pass.
            strSQL = Microsoft.VisualBasic.Left(strSQL, strSQL.Length - 4)
            strSQL = strSQL & ") AND "
        End If

        strSQL = strSQL & "d.downloadStatus = 1 ORDER BY d.createdDateTime ASC"

        objCmd = New OleDbCommand

        With objCmd

            .Connection = New OleDbConnection(strCon)

            .Connection.Open()

            .CommandText = strSQL
            ' Binds the types in the same order as their markers were written.
            For Each strType In arrType
                .Parameters.AddWithValue("?", strType)
            Next
            objRes = .ExecuteReader()

        End With

        With objRes
            Do While .Read()
                ' Grows the array by one slot per row, so its length equals the number of rows
                ' read; the new last slot takes the id.
                ReDim Preserve arrList(0 To arrList.Length)
                arrList(arrList.Length - 1) = .Item("downloadID").ToString()
            Loop
            .Close()
        End With

        ' The reader has already been closed, so the connection it used can now be closed.
        objCmd.Connection.Close()

        objCmd = Nothing
        objRes = Nothing

        Return arrList

' No Return follows the handler, so if it returns, the caller gets Nothing rather than an array.
oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "GetCompletedDownloadItems", True, "Critical database error [GetCompletedDownloadItems]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' True when at least one tblDownload row has a negative downloadStatus. HasRows alone decides,
    ''' and the Read only advances the reader. After a handled error it returns False, the default
    ''' of blnReturn.
    ''' </summary>
    Public Function UnpaidDownloadItemExists() As Boolean

        On Error GoTo oops
        Dim strSQL As String
        Dim objCmd As OleDbCommand
        Dim objRes As OleDbDataReader

        Dim blnReturn As Boolean

        strSQL = "SELECT * FROM tblDownload WHERE downloadStatus < 0"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            objRes = .ExecuteReader
        End With

        With objRes
            If .HasRows Then
                .Read()
                blnReturn = True
            Else
                blnReturn = False
            End If
            .Close()
        End With

        objCmd.Connection.Close()

        objCmd = Nothing
        objRes = Nothing

        Return blnReturn

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "UnpaidDownloadItemExists", True, "Critical database error [AirportInformationExists]: (" & Err.Number & ") " & Err.Description, True)
        Return blnReturn
    End Function

    ''' <summary>
    ''' Removes every download row whose downloadVersion is null or empty text. Both tests are
    ''' needed because = '' does not match null.
    ''' </summary>
    Public Sub DeleteDownloadsMissingVersion()

        On Error GoTo oops

        Dim strSQL As String

        Dim objCmd As OleDbCommand

        strSQL = "DELETE FROM tblDownload WHERE downloadVersion IS NULL OR downloadVersion = ''"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "DeleteDownloadsMissingVersion", True, "Critical database error [DeleteDownloadsMissingVersion]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

#End Region

#Region "tblTransactionOrigin"

    ''' <summary>
    ''' Fills in transactionOriginIDRestore on the three online index tables, each with its own
    ''' fixed value, only where the column is null or 0. Rows that already hold a value keep it, so
    ''' running this again changes nothing.
    ''' </summary>
    Public Sub SetRestoreTransactionOriginID()

        On Error GoTo oops

        Dim objCmd As OleDbCommand
        Dim strSQL As String

        objCmd = New OleDbCommand

        ' One command and one open connection serve all three statements; only CommandText changes
        ' between them.
        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()

            strSQL = "UPDATE tblAirportOnlineIndex SET transactionOriginIDRestore = 82 WHERE transactionOriginIDRestore IS NULL or transactionOriginIDRestore = 0"
            .CommandText = strSQL
            .ExecuteNonQuery()
            strSQL = "UPDATE tblEnrouteOnlineIndex SET transactionOriginIDRestore = 83 WHERE transactionOriginIDRestore IS NULL or transactionOriginIDRestore = 0"
            .CommandText = strSQL
            .ExecuteNonQuery()
            strSQL = "UPDATE tblVideoOnlineIndex SET transactionOriginIDRestore = 84 WHERE transactionOriginIDRestore IS NULL or transactionOriginIDRestore = 0"
            .CommandText = strSQL

            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "SetRestoreTransactionOriginID", True, "Critical database error [SetRestoreTransactionOriginID]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

#End Region

#Region "tblChart (Nav)"

    ''' <summary>
    ''' True when tblChart has a row with this chartCode. A null code is searched as empty text, and
    ''' a handled error yields False.
    ''' </summary>
    Public Function ChartExists(strChartCode As String) As Boolean

        On Error GoTo oops

        Dim blnReturn As Boolean
        Dim strSQL As String
        Dim objCmd As OleDbCommand
        Dim objRes As OleDbDataReader

        strSQL = "SELECT chartCode FROM tblChart WHERE chartCode = ?"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(strChartCode, ""))
            objRes = .ExecuteReader()
        End With

        With objRes
            If .HasRows Then
                .Read()
                blnReturn = True
            Else
                blnReturn = False
            End If
            .Close()
        End With

        objCmd.Connection.Close()

        objCmd = Nothing
        objRes = Nothing

        Return blnReturn

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "ChartExists", True, "Critical database error [ChartExists]: (" & Err.Number & ") " & Err.Description, True)
        Return blnReturn
    End Function

    ''' <summary>
    ''' Inserts a chart for the airport with an empty chartNote and isUpdated 1, which marks it as
    ''' current so that DeleteOldCharts keeps it.
    ''' </summary>
    Public Sub CreateChart(strIcaoCode As String, objChart As AirportChart)

        On Error GoTo oops

        Dim strSQL As String

        Dim objCmd As OleDbCommand

        ' ChartSize is written into the SQL text inside quotes, not bound, so the three ? markers
        ' take icaoCode, chartCode and chartSlipInfo in that order.
        strSQL = "INSERT INTO tblChart (icaoCode, chartCode, chartSize, chartSlipInfo, chartNote, isUpdated) " & _
         "VALUES (?, ?, '" & objChart.ChartSize & "', ?, '', 1)"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(strIcaoCode, ""))
            .Parameters.AddWithValue("?", If(objChart.ChartCode, ""))
            .Parameters.AddWithValue("?", If(objChart.ChartSlipInfo, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "CreateChart", True, "Critical database error [CreateChart]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Finds the chart by chartCode alone and rewrites its icaoCode, size and slip info, so a chart
    ''' can move to another airport. Setting isUpdated to 1 keeps it from being removed by
    ''' DeleteOldCharts.
    ''' </summary>
    Public Sub UpdateChart(strIcaoCode As String, objChart As AirportChart)

        On Error GoTo oops

        Dim strSQL As String

        Dim objCmd As OleDbCommand

        ' ChartSize goes into the text unquoted here. The bound values follow the marker order:
        ' icaoCode, chartSlipInfo, then chartCode for the WHERE.
        strSQL = "UPDATE tblChart SET icaoCode = ?, chartSize = " & objChart.ChartSize & ", " & _
         "chartSlipInfo = ?, isUpdated = 1 WHERE chartCode = ?"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(strIcaoCode, ""))
            .Parameters.AddWithValue("?", If(objChart.ChartSlipInfo, ""))
            .Parameters.AddWithValue("?", If(objChart.ChartCode, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "UpdateChart", True, "Critical database error [UpdateChart]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Deletes the airport's charts still flagged isUpdated = 0. After SetChartsNotUpdated and a
    ''' pass of CreateChart or UpdateChart, these are exactly the charts that were not saved again.
    ''' </summary>
    Public Sub DeleteOldCharts(strIcaoCode As String)

        On Error GoTo oops

        Dim strSQL As String

        Dim objCmd As OleDbCommand

        strSQL = "DELETE FROM tblChart WHERE isUpdated = 0 AND icaoCode = ?"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(strIcaoCode, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "DeleteOldCharts", True, "Critical database error [DeleteOldCharts]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Clears isUpdated on all of an airport's charts. This is the first step before the charts are
    ''' re-saved and DeleteOldCharts sweeps the rest.
    ''' </summary>
    Public Sub SetChartsNotUpdated(strIcaoCode As String)

        On Error GoTo oops

        Dim strSQL As String

        Dim objCmd As OleDbCommand

        strSQL = "UPDATE tblChart SET isUpdated = 0 WHERE icaoCode = ?"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(strIcaoCode, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "SetChartsNotUpdated", True, "Critical database error [SetChartsNotUpdated]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

#End Region

#Region "tblCountry"

    ''' <summary>
    ''' True when tblCountry has this countryCode. Null is searched as empty text, and a handled
    ''' error yields False.
    ''' </summary>
    Public Function CountryExists(strCountryCode As String) As Boolean

        On Error GoTo oops

        Dim blnReturn As Boolean
        Dim strSQL As String
        Dim objCmd As OleDbCommand
        Dim objRes As OleDbDataReader

        strSQL = "SELECT countryCode FROM tblCountry WHERE countryCode = ?"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(strCountryCode, ""))
            objRes = .ExecuteReader()
        End With

        With objRes
            If .HasRows Then
                .Read()
                blnReturn = True
            Else
                blnReturn = False
            End If
            .Close()
        End With

        objCmd.Connection.Close()

        objCmd = Nothing
        objRes = Nothing

        Return blnReturn

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "CountryExists", True, "Critical database error [CountryExists]: (" & Err.Number & ") " & Err.Description, True)
        Return blnReturn
    End Function

    ''' <summary>
    ''' Inserts a country row; a null code or name is stored as empty text.
    ''' </summary>
    Public Sub CreateCountry(objCountry As Country)

        On Error GoTo oops

        Dim strSQL As String

        Dim objCmd As OleDbCommand

        strSQL = "INSERT INTO tblCountry (countryCode, countryName) " & _
         "VALUES (?, ?)"
        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(objCountry.CountryCode, ""))
            .Parameters.AddWithValue("?", If(objCountry.CountryName, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "CreateCountry", True, "Critical database error [CreateCountry]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Renames the country found by its code. Parameters are added name first, then code, to match
    ''' the marker order in the SQL rather than the argument order.
    ''' </summary>
    Public Sub UpdateCountry(strCountryCode As String, strCountryName As String)

        On Error GoTo oops

        Dim strSQL As String

        Dim objCmd As OleDbCommand

        strSQL = "UPDATE tblCountry SET countryName = ? " & _
         "WHERE countryCode = ?"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(strCountryName, ""))
            .Parameters.AddWithValue("?", If(strCountryCode, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "UpdateCountry", True, "Critical database error [UpdateCountry]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

#End Region

#Region "tblAirport (Nav)"

    ''' <summary>
    ''' True when tblAirport has this icaoCode, with the same null and error behaviour as the other
    ''' existence checks.
    ''' </summary>
    Public Function AirportExists(strICAOCode As String) As Boolean

        On Error GoTo oops

        Dim blnReturn As Boolean
        Dim strSQL As String
        Dim objCmd As OleDbCommand
        Dim objRes As OleDbDataReader

        strSQL = "SELECT icaoCode FROM tblAirport WHERE icaoCode = ?"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(strICAOCode, ""))
            objRes = .ExecuteReader()
        End With

        With objRes
            If .HasRows Then
                .Read()
                blnReturn = True
            Else
                blnReturn = False
            End If
            .Close()
        End With

        objCmd.Connection.Close()

        objCmd = Nothing
        objRes = Nothing

        Return blnReturn

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "AirportExists", True, "Critical database error [AirportExists]: (" & Err.Number & ") " & Err.Description, True)

        Return blnReturn
    End Function

    ''' <summary>
    ''' Inserts an airport. objAirport.Country must be set because its CountryCode is read, and a
    ''' null reference there goes to the handler.
    ''' </summary>
    Public Sub CreateAirport(objAirport As Airport)

        On Error GoTo oops

        Dim strSQL As String

        Dim objCmd As OleDbCommand

        ' BatchNumber is written into the text as a number, so the six ? markers take icaoCode,
        ' countryCode, iataCode, cityName, airportName and source.
        strSQL = "INSERT INTO tblAirport (" & _
         "icaoCode, countryCode, iataCode, cityName, airportName, batchNumber, source" & _
         ") VALUES (?, ?, ?, ?, ?, " & objAirport.BatchNumber & ", ?)"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(objAirport.ICAOCode, ""))
            .Parameters.AddWithValue("?", If(objAirport.Country.CountryCode, ""))
            .Parameters.AddWithValue("?", If(objAirport.IATACode, ""))
            .Parameters.AddWithValue("?", If(objAirport.CityName, ""))
            .Parameters.AddWithValue("?", If(objAirport.AirportName, ""))
            .Parameters.AddWithValue("?", If(objAirport.Source, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "CreateAirport", True, "Critical database error [CreateAirport]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' strICAOCode selects the existing row while objAirport.ICAOCode becomes its new code, so the
    ''' key can change. The lookup code is bound last, for the WHERE marker.
    ''' </summary>
    Public Sub UpdateAirport(strICAOCode As String, objAirport As Airport)

        On Error GoTo oops

        Dim strSQL As String

        Dim objCmd As OleDbCommand

        strSQL = "UPDATE tblAirport SET " & _
         "icaoCode = ?, countryCode = ?, iataCode = ?, cityName = ?, airportName = ?, batchNumber = " & objAirport.BatchNumber & ", source = ? " & _
         "WHERE icaoCode = ?"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(objAirport.ICAOCode, ""))
            .Parameters.AddWithValue("?", If(objAirport.Country.CountryCode, ""))
            .Parameters.AddWithValue("?", If(objAirport.IATACode, ""))
            .Parameters.AddWithValue("?", If(objAirport.CityName, ""))
            .Parameters.AddWithValue("?", If(objAirport.AirportName, ""))
            .Parameters.AddWithValue("?", If(objAirport.Source, ""))
            .Parameters.AddWithValue("?", If(strICAOCode, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "UpdateAirport", True, "Critical database error [UpdateAirport]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

#End Region

#Region "tblAirportOnlineIndex"

    ''' <summary>
    ''' Empties tblAirportOnlineIndex completely; no filter is applied.
    ''' </summary>
    Public Sub DeleteAirportOnlineIndex()

        On Error GoTo oops

        Dim strSQL As String

        Dim objCmd As OleDbCommand

        strSQL = "DELETE FROM tblAirportOnlineIndex"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "DeleteAirportIndex", True, "Critical database error [DeleteAirportIndex]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

#End Region

#Region "tblEnrouteOnlineIndex"

    ''' <summary>
    ''' Empties tblEnrouteOnlineIndex completely; no filter is applied.
    ''' </summary>
    Public Sub DeleteEnrouteOnlineIndex()

        On Error GoTo oops

        Dim strSQL As String

        Dim objCmd As OleDbCommand

        strSQL = "DELETE FROM tblEnrouteOnlineIndex"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "DeleteEnrouteOnlineIndex", True, "Critical database error [DeleteEnrouteOnlineIndex]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

#End Region

#Region "tblVideoOnlineIndex"

    ''' <summary>
    ''' Empties tblVideoOnlineIndex completely; no filter is applied.
    ''' </summary>
    Public Sub DeleteVideoOnlineIndex()

        On Error GoTo oops

        Dim strSQL As String

        Dim objCmd As OleDbCommand

        strSQL = "DELETE FROM tblVideoOnlineIndex"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "DeleteVideoOnlineIndex", True, "Critical database error [DeleteVideoOnlineIndex]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

#End Region

#Region "Updates Server-Sync"

    ''' <summary>
    ''' Inserts one airport index row. Ten text fields are bound as ? parameters. Batch number, the
    ''' three transaction origin ids, chart count, coordinates and longest runway are written into
    ''' the SQL text.
    ''' </summary>
    Public Sub CreateAirportOnlineIndexItem(aii As AirportIndexItem)

        On Error GoTo oops

        Dim strSQL As String

        Dim objCmd As OleDbCommand

        ' Longitude and Latitude are turned into text using the current culture, and replacing a
        ' comma with a point keeps each one a single decimal literal. Example: 4.75 formatted as
        ' 4,75 would otherwise read as two VALUES items and shift every column after it.
        strSQL = "INSERT INTO tblAirportOnlineIndex (" & _
         "icaoCode, countryCode, countryName, iataCode, cityName, airportName, " & _
         "batchNumber, fileName, fileURLPath, " & _
         "transactionOriginIDNew, transactionOriginIDUpdate, transactionOriginIDRestore, " & "numberOfCharts, " & _
         "longitude, latitude, longestRunway, fileHash, source" & _
         ") VALUES (?, ?, ?, ?, " & _
         "?, ?, " & _
         "" & aii.BatchNumber & ", ?, ?, " & _
         "" & aii.TransactionOriginIDNew & ", " & aii.TransactionOriginIDUpdate & ", " & aii.TransactionOriginIDRestore & ", " & _
         "" & aii.NumberOfCharts & ", " & Replace(aii.Longitude.ToString(), ",", ".") & ", " & Replace(aii.Latitude.ToString(), ",", ".") & ", " & _
         "" & aii.LongestRunway & ", ?, ?)"

        objCmd = New OleDbCommand

        With objCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            ' The order must follow the markers: the six name fields, then fileName and
            ' fileURLPath, then fileHash and source, which come after the literal values.
            .Parameters.AddWithValue("?", If(aii.ICAOCode, ""))
            .Parameters.AddWithValue("?", If(aii.CountryCode, ""))
            .Parameters.AddWithValue("?", If(aii.CountryName, ""))
            .Parameters.AddWithValue("?", If(aii.IATACode, ""))
            .Parameters.AddWithValue("?", If(aii.CityName, ""))
            .Parameters.AddWithValue("?", If(aii.AirportName, ""))
            .Parameters.AddWithValue("?", If(aii.FileName, ""))
            .Parameters.AddWithValue("?", If(aii.FileURLPath, ""))
            .Parameters.AddWithValue("?", If(aii.FileHash, ""))
            .Parameters.AddWithValue("?", If(aii.Source, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objCmd = Nothing

        Exit Sub

oops:
        Call ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "CreateAirportOnlineIndexItem", True, "Critical database error [CreateAirportOnlineIndexItem]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

#End Region

End Module
