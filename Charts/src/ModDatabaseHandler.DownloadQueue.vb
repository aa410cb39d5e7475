' Keeps a download queue in the tblDownload table over OLE DB, using the connection string strCon,
' and mirrors that table into the download manager grid. CreateDownloadItem inserts a row with
' status 0 and reads its ID back with GetDownloadItemID. GetNextUnprocessedDownloadItem returns
' the oldest status-0 row. UpdateDownloadItem and BulkChangeDownloadItems move rows between status
' codes, and BulkDeleteDownloadItems removes rows together with their files.
' UpdateDownloadProcessTable rebuilds the grid from every row, reusing the row held in
' ModDownloadHandler.DownloadQueueProcessRow when its Tag matches, and sets the tab title from
' GetNumPendingDownloadItems. Each method opens its own connection, and any runtime error goes to
' DisplayUserDialog with a fatal-error message.
Imports System.IO
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports XPTable.Models

Partial Module ModDatabaseHandler
#Region "Database operations"
    'Connection string to database

    ''' <summary>
    ''' Create a new download schedule item 
    ''' </summary>
    ''' <param name="objItem">Download item to process</param>
    ''' <returns>Internal download ID</returns>
    Function CreateDownloadItem(ByVal objItem As Object) As String
        ' Members of objItem are read through late binding, so each branch depends on the runtime
        ' type that TypeOf matched. A failing member access jumps to ErrorHandler like any
        ' database error.
        On Error GoTo ErrorHandler

        Dim objDownloadCommand As OleDbCommand
        Dim strQuery As String

        Dim strType As String = ""
        Dim strIdent As String = ""
        Dim strFileHash As String = ""
        Dim strVersion As String = ""
        ' Kept as a string because it is joined straight into the SQL as an unquoted numeric
        ' literal.
        Dim intStatus As String = ""
        Dim strComment As String = ""

        'Setup status (0 = pending download)
        intStatus = "0"

        'Check type of item
        If TypeOf (objItem) Is AirportIndexItem Then
            'Airport
            strType = "APT"
            ' The ICAO code becomes externalID, and together with strType it is how the new row's
            ' ID is found again after the insert.
            strIdent = objItem.ICAOcode
            strFileHash = objItem.FileHash
            strVersion = objItem.BatchNumber.ToString
        ElseIf TypeOf (objItem) Is EnrouteChartIndexItem Then
            'Enroute chart
            strType = "ENC"
            strIdent = objItem.ChartCode
            strFileHash = objItem.FileHash
            strVersion = objItem.BatchNumber.ToString
        ElseIf TypeOf (objItem) Is VideoIndexItem Then
            'Video
            strType = "VID"
            strIdent = objItem.Video.Code
            strFileHash = objItem.FileHash
            ' The video's version comes from the nested Video object rather than from a batch
            ' number.
            strVersion = objItem.Video.Version.ToString
        ElseIf TypeOf (objItem) Is OtherDownloadItem Then
            'Other stuff
            strType = objItem.Type
            ' The item's own Type property supplies downloadType here, so the value is not one of
            ' the three fixed codes, and no file hash is stored.
            strIdent = objItem.Name
            strFileHash = ""
            strVersion = objItem.Version.ToString
        End If

        'Set up SQL query
        objDownloadCommand = New OleDbCommand
        With objDownloadCommand
            ' A fresh connection is opened before the branch because every branch uses it. For an
            ' unrecognised type it is opened and closed without running a query.
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
        End With

        'Add row to tblDownload  
        If TypeOf (objItem) Is AirportIndexItem Then
            'Airport download
            'Add to download queue table
            objDownloadCommand.CommandText = "INSERT INTO tblDownload (downloadName, downloadVersion, downloadPath, downloadType, " & _
                                "downloadStatus, downloadComment, externalID, transactionOriginID, fileHash) " & _
                                "VALUES ('" & FormatSQLString(ModApplicationHandler.FormatAirportName(objItem), False) & "', '" & Replace(strVersion, "'", "''") & "', '" & _
                                Replace(objItem.FileURLPath & objItem.FileName, "'", "''") & "', '" & Replace(strType, "'", "''") & "', " & intStatus & ", 'Entered download queue " & _
                                Date.Now & "', '" & Replace(strIdent, "'", "''") & "', " & objItem.TransactionOriginID & ", '" & Replace(strFileHash, "'", "''") & "')"
            ' The airport name goes through FormatSQLString and FormatAirportName. The other text
            ' values double each single quote, so it's becomes it''s and stays inside its quoted
            ' literal. Status and TransactionOriginID go in unquoted as numbers, and the comment
            ' records the current local time.
            objDownloadCommand.ExecuteNonQuery()

            'Get download ID
            CreateDownloadItem = GetDownloadItemID(strType, strIdent)
        ElseIf TypeOf (objItem) Is EnrouteChartIndexItem Then
            'Enroute chart download
            'Add to download queue table
            objDownloadCommand.CommandText = "INSERT INTO tblDownload (downloadName, downloadVersion, downloadPath, downloadType, " & _
                                "downloadStatus, downloadComment, externalID, transactionOriginID, fileHash) " & _
                                "VALUES ('" & Replace(objItem.ChartName, "'", "''") & "', '" & Replace(strVersion, "'", "''") & "', '" & _
                                Replace(objItem.FileURLPath & objItem.FileName, "'", "''") & "', '" & Replace(strType, "'", "''") & "', " & intStatus & ", 'Entered download queue " & _
                                Date.Now & "', '" & Replace(strIdent, "'", "''") & "', " & objItem.TransactionOriginID & ", '" & Replace(strFileHash, "'", "''") & "')"
            ' The chart's display name goes to downloadName, and the path joins FileURLPath and
            ' FileName exactly as in the airport branch.
            objDownloadCommand.ExecuteNonQuery()

            'Get download ID
            CreateDownloadItem = GetDownloadItemID(strType, strIdent)
        ElseIf TypeOf (objItem) Is VideoIndexItem Then
            'Video download
            'Add to download queue table
            objDownloadCommand.CommandText = "INSERT INTO tblDownload (downloadName, downloadVersion, downloadPath, downloadType, " & _
                                "downloadStatus, downloadComment, externalID, transactionOriginID, fileHash) " & _
                                "VALUES ('" & Replace(objItem.Video.Name, "'", "''") & "', '" & Replace(strVersion, "'", "''") & "', '" & _
                                Replace(objItem.FileURLPath & objItem.FileName, "'", "''") & "', '" & Replace(strType, "'", "''") & "', " & intStatus & ", 'Entered download queue " & _
                                Date.Now & "', '" & Replace(strIdent, "'", "''") & "', " & objItem.TransactionOriginID & ", '" & Replace(strFileHash, "'", "''") & "')"
            ' The video's display name comes from Video.Name, and the remaining values follow the
            ' airport branch.
            objDownloadCommand.ExecuteNonQuery()

            'Get download ID
            CreateDownloadItem = GetDownloadItemID(strType, strIdent)
        ElseIf TypeOf (objItem) Is OtherDownloadItem Then
            'Other download
            'Add to download queue table
            objDownloadCommand.CommandText = "INSERT INTO tblDownload (downloadName, downloadVersion, downloadPath, downloadType, " & _
                                "downloadStatus, downloadComment, externalID, transactionOriginID, fileHash) " & _
                                "VALUES ('" & Replace(objItem.Name & " (v " & objItem.Version.ToString & ")", "'", "''") & "', '" & Replace(strVersion, "'", "''") & "', '" & _
                                Replace(objItem.DownloadPath, "'", "''") & "', '" & Replace(strType, "'", "''") & "', " & intStatus & ", 'Entered download queue " & _
                                Date.Now & "', '" & Replace(strIdent, "'", "''") & "', " & objItem.TransactionOriginID & ", '" & Replace(strFileHash, "'", "''") & "')"
            ' The version is also appended to the display name, so Name "Tools" with Version 3 is
            ' stored as "Tools (v 3)". The path comes from DownloadPath instead of URL plus file
            ' name. The ID is read back by type and identifier, not taken from the insert.
            objDownloadCommand.ExecuteNonQuery()

            'Get download ID
            CreateDownloadItem = GetDownloadItemID(strType, strIdent)
        Else
            ' Unrecognised item types insert nothing and return Nothing.
            CreateDownloadItem = Nothing
        End If

        'Close connection
        objDownloadCommand.Connection.Close()
        objDownloadCommand = Nothing

        ' Leaves before the handler so the normal path never shows the error dialog.
        Exit Function

ErrorHandler:
        ' If DisplayUserDialog returns, the function ends with whatever value was assigned before
        ' the error, or Nothing if none was.
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & _
                             "The error is fatal and the application will terminate.", _
                             MsgBoxStyle.Critical, "CreateDownloadItem", True, "Critical database error [CreateDownloadItem]: (" & Err.Number & _
                             ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Get next pending download item for processing
    ''' </summary>
    ''' <param name="strType">OPTIONAL: Limit query to object type, if specified</param>
    ''' <returns>Internal item ID</returns>
    Function GetNextUnprocessedDownloadItem(Optional ByVal strType As String = "") As String
        ' TOP 1 combined with the ascending createdDateTime order makes the queue first-in
        ' first-out: the oldest status-0 row is returned first.
        On Error GoTo ErrorHandler

        'Prepare SQL query
        Dim strQuery As String = "SELECT TOP 1 d.downloadID " & _
                                    "FROM tblDownload AS d " & _
                                    "WHERE "
        ' The optional type filter ends in AND so the status condition always completes the
        ' clause. For example, "VID" gives WHERE d.downloadType = 'VID' AND d.downloadStatus = 0.
        ' An empty string filters by status only.
        If strType.Length > 0 Then strQuery = strQuery & "d.downloadType = '" & Replace(strType, "'", "''") & "' AND "
        strQuery = strQuery & "d.downloadStatus = 0 " & _
                                    "ORDER BY d.createdDateTime ASC"

        'Set up SQL query
        Dim objDownloadCommand As New OleDbCommand
        Dim objData As OleDbDataReader
        With objDownloadCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strQuery
            objData = .ExecuteReader
        End With

        'Process result 
        If objData.HasRows Then
            ' A single Read is enough because the query returns at most one row.
            objData.Read()
            'Get file info            
            GetNextUnprocessedDownloadItem = objData.Item("downloadID").ToString
        Else
            ' Nothing signals that no status-0 row matches the filter.
            GetNextUnprocessedDownloadItem = Nothing
        End If
        ' The reader is closed before its connection is closed.
        objData.Close()

        'Close connection
        objDownloadCommand.Connection.Close()
        objDownloadCommand = Nothing
        objData = Nothing

        Exit Function

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & _
                         "The error is fatal and the application will terminate.", _
                         MsgBoxStyle.Critical, "GetNextUnprocessedDownloadItem", True, "Critical database error [GetNextUnprocessedDownloadItem]: (" & Err.Number & _
                         ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Get total number of pending download items
    ''' </summary>
    Function GetNumPendingDownloadItems() As Integer
        ' Counts every row whose status is not 4, so errors, payment-pending and downloading rows
        ' count as well as status 0. Statuses 0, 2, 4 and 5, for example, give 3. The result feeds
        ' the tab title in UpdateDownloadProcessTable.
        On Error GoTo ErrorHandler

        'Base query
        Dim strQuery As String = "SELECT COUNT(*) as numItems " & _
                                    "FROM tblDownload AS d " & _
                                    "WHERE d.downloadStatus <> 4"

        'Set up SQL query
        Dim objDownloadCommand As New OleDbCommand
        Dim objData As OleDbDataReader
        With objDownloadCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strQuery
            objData = .ExecuteReader
        End With

        'Process result
        If objData.HasRows Then
            ' COUNT(*) yields one row even for an empty table, so the zero fallback below is a
            ' guard only.
            objData.Read()
            'Get file info
            GetNumPendingDownloadItems = CInt(objData.Item("numItems"))
        Else
            GetNumPendingDownloadItems = 0
        End If
        objData.Close()

        'Close connection
        objDownloadCommand.Connection.Close()
        objDownloadCommand = Nothing
        objData = Nothing

        Exit Function

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & _
                         "The error is fatal and the application will terminate.", _
                         MsgBoxStyle.Critical, "GetNumPendingDownloadItems", True, "Critical database error [GetNumPendingDownloadItems]: (" & Err.Number & _
                         ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Update download process table with items on schedule
    ''' </summary>
    Sub UpdateDownloadProcessTable()
        ' Reads every queue row oldest first, empties the grid model and adds one row per record,
        ' so the grid order follows createdDateTime.
        On Error GoTo ErrorHandler

        Dim intDownload As Integer = 0

        'Query
        Dim objQuery As New OleDb.OleDbCommand
        Dim objData As OleDb.OleDbDataReader
        With objQuery
            .Connection = New OleDb.OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "SELECT d.downloadID, d.downloadName, d.downloadVersion, d.downloadStatus, " & _
                "d.externalID, d.downloadType, d.transactionOriginID, d.downloadComment " & _
                "FROM tblDownload AS d " & _
                "ORDER BY d.createdDateTime ASC"
            'Process result
            objData = .ExecuteReader
        End With

        'Set flicker control on utility table
        With Init.Framework.TableDownloadQueue
            ' Suspends grid painting while rows are replaced; EndUpdate further down resumes it.
            .BeginUpdate()
        End With

        'Clear matrix table
        Init.Framework.TableModelDownloadProgress.Rows.Clear()

        ' Whether any row exists also decides whether the download queue toolbar item is enabled.
        If objData.HasRows Then
            'Create download process table
            While objData.Read
                'Retrieve latest download item info
                Dim strDownloadID As String = objData.Item("downloadID").ToString
                Dim strName As String = objData.Item("downloadName").ToString
                ' Long names are shortened for display only. A 35-character name becomes its first
                ' 30 characters plus "...", 33 characters in all.
                If strName.Trim.Length > 30 Then
                    strName = Left(strName.Trim, 30) & "..."
                End If
                Dim strVersion As String = objData.Item("downloadVersion").ToString
                ' CInt raises an error on a null status or origin column, which ends in
                ' ErrorHandler.
                Dim intStatus As Integer = CInt(objData.Item("downloadStatus"))
                Dim intOriginID As Integer = CInt(objData.Item("transactionOriginID"))
                Dim strComment As String = objData.Item("downloadComment").ToString
                Dim intProgress As Integer = 0
                Dim strStatus As String
                'Check status
                If intStatus = -2 Then
                    ' Codes -2 and 3 both show as a transaction error.
                    strStatus = "Transaction error"
                ElseIf intStatus = -1 Then
                    strStatus = "Pending payment"
                ElseIf intStatus = 0 Then
                    strStatus = "Pending download"
                ElseIf intStatus = 1 Then
                    strStatus = "Pending installation"
                    ' Pending installation shows 98 and only code 4 shows 100; every other code
                    ' starts the progress cell at 0.
                    intProgress = 98
                ElseIf intStatus = 2 Then
                    strStatus = "Download error"
                ElseIf intStatus = 3 Then
                    strStatus = "Transaction error"
                ElseIf intStatus = 4 Then
                    strStatus = "Installation completed"
                    intProgress = 100
                ElseIf intStatus = 5 Then
                    strStatus = "Downloading..."
                Else
                    ' Codes outside -2 to 5 show blank status text.
                    strStatus = ""
                End If

                'Check if row exists
                Dim objRow As Row = ModDownloadHandler.DownloadQueueProcessRow
                ' If this record is the one ModDownloadHandler is processing, its existing Row
                ' object is reused. Only the text cells are refreshed, so its progress cell (index
                ' 2) and colour keep their current values instead of being reset from intProgress.
                If Not objRow Is Nothing AndAlso objRow.Tag.ToString.Equals(strDownloadID) Then
                    'Update content
                    objRow.Cells(0).Text = strName
                    objRow.Cells(1).Text = strVersion
                    objRow.Cells(3).Text = strStatus
                    objRow.Cells(4).Text = strComment
                Else
                    'Add row to download process table 
                    Dim objCells(4) As XPTable.Models.Cell
                    ' objCells(4) declares five cells, indexes 0 to 4: name, version, progress,
                    ' status and comment, the same indexes updated above.
                    objCells(0) = New Cell(strName)
                    objCells(1) = New Cell(strVersion)
                    ' Progress is passed as an Object rather than as text, unlike the other cells.
                    objCells(2) = New Cell(CObj(intProgress))
                    objCells(3) = New Cell(strStatus)
                    objCells(4) = New Cell(strComment)

                    'Create new row
                    objRow = New Row(objCells)
                    ' The Tag holds downloadID, which the reuse check above and
                    ' BulkDeleteDownloadItems compare against.
                    objRow.Tag = strDownloadID

                    'Check status
                    If intStatus = 1 Then
                        ' Only new rows are coloured: green for pending installation, red for
                        ' codes 2, 3 and -2, and light blue for the rest, including completed.
                        objRow.Cells(2).BackColor = Color.LightGreen
                    ElseIf intStatus = 2 Then
                        objRow.Cells(2).BackColor = Color.Red
                    ElseIf intStatus = 3 Then
                        objRow.Cells(2).BackColor = Color.Red
                    ElseIf intStatus = -2 Then
                        objRow.Cells(2).BackColor = Color.Red
                    Else
                        objRow.Cells(2).BackColor = Color.LightBlue
                    End If
                End If

                'Add to matrix table
                Init.Framework.TableModelDownloadProgress.Rows.Add(objRow)

                'Increment internal counter
                intDownload = intDownload + 1
            End While

            'Enable download queue 
            Init.Framework.ToolStripDownloadQueue.Enabled = True
        Else
            'Disable download queue
            Init.Framework.ToolStripDownloadQueue.Enabled = False
        End If

        'Reset flicker control on utility table
        With Init.Framework.TableDownloadQueue
            ' Pairs with BeginUpdate above so the grid repaints once with all rows in place.
            .EndUpdate()
        End With
        Dim fontUpdatedComplete As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim fontUpdatedIncomplete As New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        'Clean up
        objData.Close()
        objQuery.Connection.Close()
        objQuery = Nothing
        objData = Nothing

        ' The count comes from a separate query on its own connection, opened after this one is
        ' closed. A count of 3 gives "Download Manager (3)", and Exit Sub skips the plain title
        ' below.
        Dim intNumNew As Integer = GetNumPendingDownloadItems()
        If intNumNew > 0 Then
            'Set download manager page title
            Init.Framework.TabPageFrameworkDownload.Text = "Download Manager (" & intNumNew & ")"
            Exit Sub
        End If
        'Set download manager page title
        Init.Framework.TabPageFrameworkDownload.Text = "Download Manager"

        Exit Sub

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & _
                         "The error is fatal and the application will terminate.", _
                         MsgBoxStyle.Critical, "UpdateDownloadProcessTable", True, "Critical database error [UpdateDownloadProcessTable]: (" & Err.Number & _
                         ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Update existing download schedule
    ''' </summary>
    ''' <param name="strDownloadID">Internal download ID</param>
    ''' <param name="intStatus">Download status code</param>
    ''' <param name="strComment">Download status/error comment</param>    
    Sub UpdateDownloadItem(ByVal strDownloadID As String, ByVal intStatus As Integer, ByVal strComment As String)
        ' Overwrites both status and comment of one row. The ID is wrapped in braces inside the
        ' quoted literal, so "abc" is matched as '{abc}'.
        On Error GoTo ErrorHandler

        Dim strQuery As String

        'Set up SQL query
        Dim objDownloadCommand As New OleDbCommand
        With objDownloadCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            'Update item
            strQuery = "UPDATE tblDownload SET downloadStatus = " & intStatus & ", downloadComment = '" & Replace(strComment, "'", "''") & "' WHERE downloadID = '{" & Replace(strDownloadID, "'", "''") & "}'"
            .CommandText = strQuery
            ' Runs on the connection opened just above, which is closed straight after.
            .ExecuteNonQuery()
            'Close connection
            .Connection.Close()
        End With
        objDownloadCommand = Nothing

        Exit Sub

ErrorHandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & _
                         "The error is fatal and the application will terminate.", _
                         MsgBoxStyle.Critical, "UpdateDownloadItem", True, "Critical database error [UpdateDownloadItem]: (" & Err.Number & _
                         ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Change download status of a set of download items
    ''' </summary>
    ''' <param name="intPreviousStatus">Previous download status code</param>
    ''' <param name="intNewStatus">New download status code</param>
    ''' <param name="strComment">Download status/error comment</param>   
    Sub BulkChangeDownloadItems(ByVal intPreviousStatus As Integer, ByVal intNewStatus As Integer, _
                                Optional ByVal strComment As String = Nothing)
        ' Moves every row with one status code to another. For example, (5, 0, "x") builds UPDATE
        ' tblDownload SET downloadStatus = 0, downloadComment = 'x' WHERE downloadStatus = 5.
        On Error GoTo ErrorHandler

        'Build query
        Dim strQuery As String
        strQuery = "UPDATE tblDownload SET downloadStatus = " & intNewStatus
        ' In Visual Basic a string compared with Nothing also equals the empty string, so an empty
        ' comment, like an omitted one, leaves downloadComment unchanged.
        If Not strComment = Nothing Then strQuery = strQuery & ", downloadComment = '" & Replace(strComment, "'", "''") & "'"
        strQuery = strQuery & " WHERE downloadStatus = " & intPreviousStatus

        'Set up SQL query
        Dim objDownloadCommand As New OleDbCommand
        With objDownloadCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            'Update items
            .CommandText = strQuery
            .ExecuteNonQuery()
            'Close connection
            .Connection.Close()
        End With
        objDownloadCommand = Nothing

        Exit Sub

ErrorHandler:
        ' The log text repeats the query without its "UPDATE tblDownload" prefix, so it shows the
        ' SET and WHERE parts that failed.
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & _
                         "The error is fatal and the application will terminate.", _
                         MsgBoxStyle.Critical, "BulkChangeDownloadItems", True, "Critical database error [BulkChangeDownloadItems]: (" & Err.Number & _
                         ") " & Err.Description & ", Q=" & Replace(strQuery, "UPDATE tblDownload", ""), True)
    End Sub

    ''' <summary>
    ''' Delete a set of download items
    ''' </summary>
    ''' <param name="intStatus">Download status code (or 1000 to delete entire table)</param>
    Sub BulkDeleteDownloadItems(ByVal intStatus As Integer)
        ' Collects the IDs to remove first, then deletes the same set of rows, then passes the IDs
        ' to ModFileHandler so their files are removed as well.
        On Error GoTo ErrorHandler

        Dim objDownloadCommand As OleDbCommand
        Dim objData As OleDbDataReader
        Dim strQuery As String

        'Get download ID currently being downloaded (if any)
        Dim arrRemoveFiles(-1) As String
        ' Stays empty when nothing is being processed, which leaves the ID exclusion out of both
        ' queries.
        Dim strDownloadIDIgnore As String = ""
        If Not ModDownloadHandler.DownloadQueueProcessRow Is Nothing Then
            strDownloadIDIgnore = ModDownloadHandler.DownloadQueueProcessRow.Tag.ToString
        End If

        'Build query
        strQuery = "SELECT d.downloadID " & _
                "FROM tblDownload AS d " & _
                "WHERE "
        ' The row the download handler is working on is always excluded. ID 123 adds d.downloadID
        ' <> {123} AND before the status condition.
        If Not strDownloadIDIgnore.Length = 0 Then strQuery = strQuery & "d.downloadID <> {" & strDownloadIDIgnore & "} AND "
        ' 1000 selects every status; "1 = 1" keeps the WHERE clause valid once the status
        ' condition is dropped.
        If intStatus = 1000 Then
            strQuery = strQuery & "1 = 1"
        Else
            strQuery = strQuery & "d.downloadStatus = " & intStatus
        End If

        'Execute query and denote which files to remove
        objDownloadCommand = New OleDbCommand
        With objDownloadCommand
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strQuery
            objData = .ExecuteReader
        End With
        While objData.Read
            ' The array starts with no elements and grows by one per row, so three rows end with
            ' indexes 0 to 2.
            ReDim Preserve arrRemoveFiles(arrRemoveFiles.Length)
            arrRemoveFiles(arrRemoveFiles.Length - 1) = objData.Item("downloadID").ToString
        End While
        ' The reader must be closed before the same connection can run the DELETE below.
        objData.Close()

        'Build delete query
        strQuery = "DELETE FROM tblDownload WHERE "
        ' Rebuilt with the same conditions as the SELECT so the rows deleted are the ones whose
        ' IDs were collected.
        If Not strDownloadIDIgnore.Length = 0 Then strQuery = strQuery & "downloadID <> {" & strDownloadIDIgnore & "} AND "
        If intStatus = 1000 Then
            strQuery = strQuery & "1 = 1"
        Else
            strQuery = strQuery & "downloadStatus = " & intStatus
        End If

        With objDownloadCommand
            'Delete items
            .CommandText = strQuery
            ' The command and its open connection are reused from the SELECT.
            .ExecuteNonQuery()
            'Close connections
            .Connection.Close()
        End With

        'Clean up
        objData = Nothing
        ' The files are removed only after the rows are deleted and the connection is closed,
        ' using the IDs collected before the delete.
        objDownloadCommand = Nothing

        'Delete unreferenced files
        ModFileHandler.RemoveDownloadFiles(arrRemoveFiles)

        Exit Sub

ErrorHandler:
        ' Any failure in selecting, deleting or file removal ends here with the same fatal-error
        ' dialog.
        DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & _
                         "The error is fatal and the application will terminate.", _
                         MsgBoxStyle.Critical, "BulkDeleteDownloadItems", True, "Critical database error [BulkDeleteDownloadItems]: (" & Err.Number & _
                         ") " & Err.Description, True)
    End Sub
#End Region
End Module
