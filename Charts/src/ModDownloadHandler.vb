Imports System.Runtime.InteropServices
Imports XPTable.Models
Imports XPTable.Editors


''' <summary>
''' Manages the chart download queue shown in the framework's download table. Items are queued in
''' the database, then downloaded one at a time through the AxHttp1 control, verified, recorded and
''' installed. LaunchDownloadThread looks up the database item and table row for an ID, stores the
''' row in DownloadQueueProcessRow and starts the transfer. The control's progress and error events,
''' DownloadCompleted and DownloadFailed all update that same row, and each ending path sets it back
''' to Nothing. Row state lives in fixed cells: 0 name, 1 revision, 2 progress value and colour, 3
''' status text and 4 detail text, with the row Tag holding the download ID.
''' </summary>
Module ModDownloadHandler

    ''' <summary>
    ''' The table row of the download now in progress, or Nothing when none is active. The HTTP
    ''' event handlers and the completion code use it directly, so it must be set before a transfer
    ''' starts and stay set until a completion or failure path clears it.
    ''' </summary>
    Public DownloadQueueProcessRow As Row = Nothing

    <System.Security.Permissions.PermissionSetAttribute(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
    Sub LaunchDownloadThread(ByVal strDownloadID As String)

        Dim dlItem As Download
        Dim dlRow As Row

        ' The database item and the table row are looked up separately. A row whose item was
        ' deleted is marked failed, and a missing row means the entry was cancelled, so no
        ' download starts in either case.
        dlItem = ModDatabaseHandler.GetDownloadItem(strDownloadID)
        dlRow = GetDownloadTableRow(strDownloadID)

        If dlItem Is Nothing AndAlso dlRow IsNot Nothing Then
            dlRow.Cells(3).Text = "Failed"
            dlRow.Cells(4).Text = "Download item has been removed"
            dlRow.Cells(2).Data = 0
        Else
            If dlRow Is Nothing Then
                'download cancelled
                DownloadQueueProcessRow = Nothing
            Else
                ' Clears earlier status and progress so a retried row starts from zero.
                dlRow.Cells(3).Text = ""
                dlRow.Cells(4).Text = ""
                dlRow.Cells(2).Data = 0

                Dim strSourceURL As String
                Dim strDestinationDirectory As String

                strSourceURL = dlItem.Path
                strDestinationDirectory = strDownloadPath

                Try
                    ' Set before GetFile so that progress and error events raised during the
                    ' transfer have a row to update.
                    DownloadQueueProcessRow = dlRow

                    ' The file is saved as download path plus ID plus ".dat". DownloadCompleted
                    ' hashes exactly this path, so the two must change together.
                    If GetFile(strSourceURL, strDestinationDirectory & strDownloadID & ".dat") = True Then
                        ' Returning from GetFile is taken as the end of the transfer, and
                        ' completion work is handed to a new thread.
                        AxHttp1_FileDownloadComplete()
                    End If

                    ' If a cancel was requested in the meantime, the End statement terminates the
                    ' application.
                    If blCancelDownload = True Then
                        End
                    End If

                Catch ex As System.Security.SecurityException
                    Dim ErrNum As Integer

                    ' The HRESULT is reduced to its low 16 bits by ErrorNumber and shown in
                    ' parentheses before the message, both in the table and in the log.
                    ErrNum = ErrorNumber(ex)
                    DownloadFailed("(" & ErrNum & ") " & ex.Message, If(ex.InnerException Is Nothing, "", ex.InnerException.ToString), ex.StackTrace.ToString)
                    DownloadQueueProcessRow = Nothing

                Catch ex As COMException
                    Dim ErrNum As Integer

                    ErrNum = ErrorNumber(ex)
                    DownloadFailed("(" & ErrNum & ") " & ex.Message, If(ex.InnerException Is Nothing, "", ex.InnerException.ToString), ex.StackTrace.ToString)
                    DownloadQueueProcessRow = Nothing

                Catch ex As Exception
                    ' Other exceptions get no error number and no inner-exception text.
                    DownloadFailed(ex.Message, "", ex.StackTrace.ToString)
                    DownloadQueueProcessRow = Nothing

                End Try
            End If
        End If

    End Sub

    Sub AxHttp1_FileDownloadComplete()
        ' DownloadCompleted runs on its own thread and reads the shared row, so that row must not
        ' be reassigned until the thread clears it.
        Dim tdlcomplete As New System.Threading.Thread(AddressOf DownloadCompleted)
        tdlcomplete.Start()
    End Sub

    Sub DownloadCompleted()
        Dim strError As String
        Dim dlItem As Download
        Dim Ret As Integer = 0

        ' The row Tag is the download ID, used to reload the item for its hash, version and type.
        dlItem = ModDatabaseHandler.GetDownloadItem(DownloadQueueProcessRow.Tag)

        DownloadQueueProcessRow.Cells(2).Data = 99

        'File Integrity verification
        Dim strFileHash As String = dlItem.FileHash
        ' Hash of the saved file, compared with the expected hash from the database. An empty
        ' expected hash skips the comparison.
        Dim strDlHash As String = GenerateFileHash(strDownloadPath & dlItem.ID & ".dat")

        'verification
        If strFileHash.Length > 0 AndAlso StrComp(strFileHash, strDlHash) <> 0 Then
            Ret = -201
        ElseIf InsertChartsDownloadEntry(dlItem.ExternalID.ToUpper, dlItem.Ver.Major, dlItem.TransactionOriginID, False) = -100 Then
            Ret = -100
        Else
            Ret = -301
        End If

        ' On success the cell turns green and status 1 is stored with the time, then the item is
        ' installed. Status 4 records a finished install and status 2 an install failure.
        If Ret = -100 Then
            DownloadQueueProcessRow.Cells(2).Data = 99
            DownloadQueueProcessRow.Cells(2).BackColor = Color.LightGreen
            WriteToDownloadLog(DownloadQueueProcessRow.Cells(0).Text & ", Rev " & DownloadQueueProcessRow.Cells(1).Text & " (" & DownloadQueueProcessRow.Tag & ") download completed")
            DownloadQueueProcessRow.Cells(4).Text = "Download completed on " & DateTime.Now
            ModDatabaseHandler.UpdateDownloadItem(DownloadQueueProcessRow.Tag, 1, "Download completed on " & DateTime.Now)

            'Installing downloaded item
            DownloadQueueProcessRow.Cells(3).Text = "Installing"
            If InstallDownloadItem(dlItem, "", True) = True Then
                ModDatabaseHandler.UpdateDownloadItem(dlItem.ID, 4, "Finished installing " & DateTime.Now.ToString)
                DownloadQueueProcessRow.Cells(3).Text = "Installation completed"
                DownloadQueueProcessRow.Cells(2).Data = 100
                ' Installing an index item (AIX, EIX or VIX) sets a framework flag, and the tree
                ' view is then refreshed for the new item.
                If dlItem.Type = "AIX" Or dlItem.Type = "EIX" Or dlItem.Type = "VIX" Then
                    Init.Framework.blHasInstalledIndexNow = True
                End If
                UpdateTreeviewAfterDownload(Init.Framework, dlItem)
            Else
                ' The log shows the path from its first "data" to the end, matched without case.
                ' For a path of length 20 with "data" at position 10, Right takes 1 + 20 - 10 = 11
                ' characters starting at "data". If "data" is absent, InStr gives 0 and the whole
                ' path is shown.
                WriteToDownloadLog(DownloadQueueProcessRow.Cells(0).Text & ", Rev " & DownloadQueueProcessRow.Cells(1).Text & " (" & DownloadQueueProcessRow.Tag & " : " & Right(dlItem.Path, 1 + dlItem.Path.Length - InStr(dlItem.Path, "data", CompareMethod.Text)) & ") failed installing, possibly corrupt download")
                ModDatabaseHandler.UpdateDownloadItem(dlItem.ID, 2, "Installation failure")
                DownloadQueueProcessRow.Cells(3).Text = "Installation error"
                DownloadQueueProcessRow.Cells(2).BackColor = Color.Red
                DownloadQueueProcessRow.Cells(2).Data = 99
                DownloadQueueProcessRow.Cells(4).Text = "The downloaded file could not be installed"
            End If
        ElseIf Ret = -102 Then
            strError = "The download verification failed"
            WriteToDownloadLog(DownloadQueueProcessRow.Cells(0).Text & " (" & DownloadQueueProcessRow.Tag & ") incorrect verification. Reason: " & strError)
            ModDatabaseHandler.UpdateDownloadItem(DownloadQueueProcessRow.Tag, -2, strError)
            DownloadQueueProcessRow.Cells(2).BackColor = Color.Red
            DownloadQueueProcessRow.Cells(3).Text = "Transaction error"
            DownloadQueueProcessRow.Cells(4).Text = "The download verification failed"
        Else
            ' -101 and -201 get fixed messages. Any other code, such as -301, appears in the text
            ' as "Unknown download failure (-301)".
            If Ret = -101 Then
                strError = "The download could not be verified"
            ElseIf Ret = -201 Then
                strError = "File integrity broken, please retry download"
            Else
                strError = "Unknown download failure (" & Ret & ")"
            End If
            DownloadQueueProcessRow.Cells(3).Text = "Verification error"
            DownloadQueueProcessRow.Cells(4).Text = strError
            DownloadQueueProcessRow.Cells(2).BackColor = Color.Red
            WriteToDownloadLog(DownloadQueueProcessRow.Cells(0).Text & " (" & DownloadQueueProcessRow.Tag & ") failed verification. Reason: " & strError)
            ModDatabaseHandler.UpdateDownloadItem(DownloadQueueProcessRow.Tag, 2, strError)
        End If
        ' Clearing the row ends this download. The next launch sets it again.
        DownloadQueueProcessRow = Nothing

    End Sub

    ''' <summary>
    ''' Reports a failed transfer on the active row. With no active row it does nothing, so a second
    ''' report for an already cleared download is ignored.
    ''' </summary>
    Sub DownloadFailed(ByVal strError As String, Optional ByVal strInnerException As String = "", Optional ByVal strStackTrace As String = "")
        If DownloadQueueProcessRow Is Nothing Then
            'do nothing
        Else
            DownloadQueueProcessRow.Cells(3).Text = "Download error"
            DownloadQueueProcessRow.Cells(4).Text = strError
            ' The inner exception and stack trace go only to the log, each on its own
            ' CRLF-separated line. The table shows just the message.
            WriteToDownloadLog(DownloadQueueProcessRow.Cells(0).Text & " (" & DownloadQueueProcessRow.Tag & ") failed downloading. Reason: " & strError & Chr(13) & Chr(10) & "InnerExc: " & strInnerException & Chr(13) & Chr(10) & "Stacktrace: " & strStackTrace)
            DownloadQueueProcessRow.Cells(2).BackColor = Color.Red
            ModDatabaseHandler.UpdateDownloadItem(DownloadQueueProcessRow.Tag, 2, strError)
            DownloadQueueProcessRow = Nothing
        End If
    End Sub

    Sub AxHttp1_AmountDownloadedChanged(ByVal eventSender As System.Object, ByVal eventArgs As AxEvlaLio._IHttpEvents_ProgressEvent)
        Dim percent As Integer

        ' A size of 0 (unknown length) skips the percentage, which avoids dividing by zero. For a
        ' count of 512 and a size of 2048, the cell gets 512 / 2048 * 100 = 25.
        If eventArgs.size > 0 And eventArgs.count < eventArgs.size Then
            DownloadQueueProcessRow.Cells(2).BackColor = Color.Yellow
            percent = eventArgs.count / eventArgs.size * 100
            DownloadQueueProcessRow.Cells(2).Data = percent
            DownloadQueueProcessRow.Cells(4).Text = FormatFileSize(eventArgs.count) & " of " & FormatFileSize(eventArgs.size)
        End If
        DownloadQueueProcessRow.Cells(3).Text = "Downloading"
        ' Pumps the message loop so the table redraws while the transfer runs.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Function GetFileNameFromURL(ByVal URL As String) As String
        If URL.IndexOf("/"c) = -1 Then
            Return String.Empty
        End If
        Return "\" & URL.Substring(URL.LastIndexOf("/"c) + 1)
    End Function

    ''' <summary>
    ''' Queues each selected item in the database unless it is already queued or a pending index
    ''' download of its kind blocks it. If any item was skipped, it shows one dialog listing them
    ''' and returns False; otherwise it returns True.
    ''' </summary>
    Public Function AddItemToDownloadQueue(ByVal objItem() As Object) As Boolean
        Dim x As Integer = 1
        Dim I As Object
        Dim strQueueWarning As String = ""

        GenericProgress = New FormGenericProgress
        GenericProgress.SetTitle("Adding items...")
        ' The maximum is one step per item plus a final step for refreshing the queue table.
        GenericProgress.SetProgressMaximum(objItem.Length + 1)
        If Init.Framework.blSubscription = False Then
            GenericProgress.Show()
        End If

        For Each I In objItem

            GenericProgress.UpdateProgress(x, "Adding item " & x & " of " & objItem.Length)

            If TypeOf (I) Is AirportIndexItem Then
                If ModDatabaseHandler.DownloadQueueItemExists("APT", I.ICAOCode) = False Then
                    ' An airport is refused while an airport index (AIX) download is pending.
                    ' Enroute charts and videos follow the same rule with EIX and VIX.
                    If ModDatabaseHandler.DownloadQueueItemExists("AIX", "") = False Then
                        ModDatabaseHandler.CreateDownloadItem(I)
                    Else
                        strQueueWarning += "Couldn't add airport " & I.ICAOCode & " due to a pending Airport Index download." & Chr(13) & Chr(10)
                    End If
                Else
                    strQueueWarning += "Airport " & I.ICAOCode & " is already in download queue." & Chr(13) & Chr(10)
                End If
            ElseIf TypeOf (I) Is OtherDownloadItem Then
                ' Other items are keyed by their own type and name and have no index check.
                If ModDatabaseHandler.DownloadQueueItemExists(I.Type, I.Name) = False Then
                    ModDatabaseHandler.CreateDownloadItem(I)
                Else
                    strQueueWarning += "The item " & I.Name & " is already in download queue." & Chr(13) & Chr(10)
                End If
            ElseIf TypeOf (I) Is EnrouteChartIndexItem Then
                If ModDatabaseHandler.DownloadQueueItemExists("ENC", I.ChartCode) = False Then
                    If ModDatabaseHandler.DownloadQueueItemExists("EIX", "") = False Then
                        ModDatabaseHandler.CreateDownloadItem(I)
                    Else
                        strQueueWarning += "Couldn't add enroute chart " & I.ChartName & " due to a pending Enroute Chart Index download." & Chr(13) & Chr(10)
                    End If
                Else
                    strQueueWarning += "Enroute chart " & I.ChartName & " is already in download queue." & Chr(13) & Chr(10)
                End If
            ElseIf TypeOf (I) Is VideoIndexItem Then
                If ModDatabaseHandler.DownloadQueueItemExists("VID", I.Video.Code) = False Then
                    If ModDatabaseHandler.DownloadQueueItemExists("VIX", "") = False Then
                        ModDatabaseHandler.CreateDownloadItem(I)
                    Else
                        strQueueWarning = strQueueWarning & "Video " & I.Video.Code.ToString.ToUpper & " was not added because of a pending Video Index download." & Chr(13) & Chr(10)
                    End If
                Else
                    strQueueWarning = strQueueWarning & "Video " & I.Video.Code.ToString.ToUpper & " is already in download queue." & Chr(13) & Chr(10)
                End If
            End If

            x = x + 1
        Next

        ' Set even when every item was refused.
        Init.Framework.blDownloadItemsExist = True
        GenericProgress.UpdateProgress(x, "Updating Download Queue")
        ModDatabaseHandler.UpdateDownloadProcessTable()
        GenericProgress.CloseMe()

        If strQueueWarning.Length <> 0 Then
            ' Long warnings are cut to their first 1000 characters before the suppression note is
            ' added.
            If strQueueWarning.Length > 1000 Then strQueueWarning = Left(strQueueWarning, 1000) & Chr(13) & Chr(10) & "... (further item details suppressed)"
            DisplayUserDialog("One or more selected items were not added to the download queue:" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & strQueueWarning, MsgBoxStyle.Information, "AddItemToDownloadQueue", False, Nothing, False)
            AddItemToDownloadQueue = False
        Else
            AddItemToDownloadQueue = True
        End If

    End Function

    ''' <summary>
    ''' Searches the table rows in order by Tag, with case-sensitive String.Equals, and returns -1
    ''' when no row carries the ID.
    ''' </summary>
    Function GetDownloadTableRowIndex(ByVal strDownloadID As String) As Integer
        Dim x As Integer

        For x = 0 To Init.Framework.TableModelDownloadProgress.Rows.Count - 1 Step 1
            If strDownloadID.Equals(GetDownloadTableRowID(x)) Then Return x
        Next
        GetDownloadTableRowIndex = -1
    End Function

    ''' <summary>
    ''' Same search as GetDownloadTableRowIndex, but it returns the row itself, or Nothing.
    ''' </summary>
    Function GetDownloadTableRow(ByVal strDownloadID As String) As Row
        Dim x As Integer

        For x = 0 To Init.Framework.TableModelDownloadProgress.Rows.Count - 1 Step 1
            If strDownloadID.Equals(GetDownloadTableRowID(x)) Then Return Init.Framework.TableModelDownloadProgress.Rows.Item(x)
        Next

        Return Nothing
    End Function

    Function GetDownloadTableRowID(ByVal intRowIndex As Integer) As String
        GetDownloadTableRowID = Init.Framework.TableModelDownloadProgress.Rows.Item(intRowIndex).Tag.ToString
    End Function

    Public Sub CleanDownloadTable()
        Dim x As Integer
        Dim dlItem As Download

        ' Walks backwards so that RemoveAt does not shift rows not yet checked. Rows whose
        ' database item no longer exists are dropped.
        For x = Init.Framework.TableModelDownloadProgress.Rows.Count - 1 To 0 Step -1
            dlItem = ModDatabaseHandler.GetDownloadItem(GetDownloadTableRowID(x))
            If dlItem Is Nothing Then
                Init.Framework.TableDownloadQueue.BeginUpdate()
                Init.Framework.TableModelDownloadProgress.Rows.RemoveAt(x)
                Init.Framework.TableDownloadQueue.EndUpdate()
            End If
        Next

    End Sub

    Sub WriteToDownloadLog(ByVal strMessage As String)
        ' Each entry is stamped with the current time and ends with CRLF. The same text goes to
        ' the error log with a "Download Handler: " prefix.
        Init.Framework.TextBoxDownloadLog.Text = Init.Framework.TextBoxDownloadLog.Text & "[" & DateTime.Now & "] " & strMessage & Chr(13) & Chr(10)
        Init.Framework.TextBoxDownloadLog.Refresh()
        SetErrorLog("Download Handler: " & strMessage)
    End Sub

    Public Sub SaveDownloadLog()

        Dim SaveFileDialog As System.Windows.Forms.SaveFileDialog
        SaveFileDialog = New SaveFileDialog()

        Dim oStream As System.IO.StreamWriter

        SaveFileDialog.FileName = "download_log.txt"
        SaveFileDialog.DefaultExt = "txt"

        SaveFileDialog.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"
        SaveFileDialog.FilterIndex = 1
        SaveFileDialog.RestoreDirectory = True

        ' Only an OK result writes. The whole log text is written in one call, replacing the
        ' chosen file.
        If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Try
                oStream = New System.IO.StreamWriter(SaveFileDialog.FileName)
                oStream.Write(Init.Framework.TextBoxDownloadLog.Text)
                oStream.Close()
                oStream = Nothing
            Catch ex As Exception
                ' The message comes from Err.Description, which Visual Basic fills from the caught
                ' exception.
                DisplayUserDialog("The file could not be saved." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & Err.Description, MsgBoxStyle.Exclamation, "SaveDownloadLogFile", True, Nothing, False)
                If oStream IsNot Nothing Then
                    Try
                        oStream.Close()
                    Catch
                    End Try
                End If
            End Try

        End If

    End Sub

    Sub ClearDownloadLog()
        Init.Framework.TextBoxDownloadLog.ResetText()
    End Sub

    Sub PrintDownloadLog()
        ' Prints the log with the current time in its title.
        PrintString(Init.Framework.TextBoxDownloadLog.Text, True, "Download Log - " & DateTime.Now)
    End Sub

    <System.Security.Permissions.PermissionSetAttribute(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
    Private Function GetFile(ByVal strSourceURL As String, ByVal strDestinationFile As String) As Boolean

        ' Configures the shared AxHttp1 control on each call: the URL, a user agent of owner,
        ' application name and major.minor version, and proxy address and credentials when custom
        ' ones are enabled. Get then writes the response to the destination file.
        Init.Framework.AxHttp1.Url = strSourceURL
        Init.Framework.AxHttp1.UserAgent = Init.Framework.strApplicationOwnerName & " " & Init.Framework.strApplicationName & " " & AppVersion.Major & "." & AppVersion.Minor

        If CustomProxy = True Then
            Init.Framework.AxHttp1.Proxy = ProxyServerURL & ":" & ProxyServerPort
        End If

        If CustomProxyCredentials = True Then
            Init.Framework.AxHttp1.ProxyUsername = ProxyServerCredentialsUsername
            Init.Framework.AxHttp1.ProxyPassword = ProxyServerCredentialsPassword
        End If

        Init.Framework.AxHttp1.Get(strDestinationFile.ToString)

        ' Failures reach the caller as exceptions or through the control's Error event, not
        ' through this result.
        GetFile = True

    End Function

    Private Function ErrorNumber(ByVal ex As Exception) As Integer
        ' Adding 2^31 makes the sum non-negative, and because 2^31 is a multiple of 2^16 the low
        ' 16 bits stay the same. The result is therefore the HRESULT's low word: -2147467259 gives
        ' 2147483648 - 2147467259 = 16389.
        ErrorNumber = (2 ^ 31 + Marshal.GetHRForException(ex)) Mod 2 ^ 16
    End Function

    Sub AxHttp1_Error(ByVal eventSender As System.Object, ByVal eventArgs As AxEvlaLio._IHttpEvents_ErrorEvent)
        ' Errors reported by the control take the same failure path as exceptions, using the
        ' control's number and description.
        DownloadFailed("Error #" & eventArgs.number & "  " & eventArgs.description, "", "")
    End Sub

End Module
