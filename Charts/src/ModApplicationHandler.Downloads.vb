Partial Module ModApplicationHandler

    ''' <summary>
    ''' Runs on every start and must stay repeatable. Each column or table is added only when it is
    ''' missing, and a default is written only in the same pass that creates its column, so values
    ''' users have already changed are kept.
    ''' </summary>
    Public Sub PerformDatabaseModifications()

        'First off, check if this installation was just restored from the installer database
        If Init.Framework.blHaveJustRestoredDefaultDatabase Then

            'If so - set most recent backup-date to current date
            SetProductSetting("lastBackupDate", Date.Now)

        End If

        'Make sure all columns and tables are present. I.e. perform database modifications from previous versions of the Charts Database Explorer
        'so that the user is not forced to reinstall the application.

        'V2.0:035 - Backup reminder
        If Not ColumnExistsInTable("backupReminder", "tblProduct") Then

            'Missing backupReminder
            AddColumnToTable("backupReminder", "BIT", "tblProduct")

            'Set value to default
            SetProductSetting("backupReminder", True)

        End If

        If Not ColumnExistsInTable("lastBackupDate", "tblProduct") Then

            'Missing lastBackupDate
            AddColumnToTable("lastBackupDate", "DATETIME", "tblProduct")

            'When release 2.0:035 is installed - just set the date to the current - in order to avoid showing the user warning the very first time the 
            'backup coimmand is used
            SetProductSetting("lastBackupDate", Date.Now)

        End If

        'V2.0:044 - Enroute Charts
        If Not ColumnExistsInTable("enrouteChartIndexVersion", "tblProduct") Then

            'Missing enrouteChartIndexVersion
            AddColumnToTable("enrouteChartIndexVersion", "TEXT(50)", "tblProduct")

        End If

        'V2.0:048 - Video
        If Not ColumnExistsInTable("videoIndexVersion", "tblProduct") Then

            'Missing videoIndexVersion
            AddColumnToTable("videoIndexVersion", "TEXT(50)", "tblProduct")

        End If

        'If table vase not created in V1.0:011 add now. This table should not have been added to dev database before V2.3, but might have been added to some databases by mistake.
        If Not TableExistsInDatabase("tblEnrouteChart") Then

            'Create table again
            CreateTableEnrouteChart()

        End If

        ' These table creations must stay above the fileHash, transactionOriginIDRestore,
        ' isStreaming and chart position additions further down, because those add columns to
        ' these same tables.
        If Not TableExistsInDatabase("tblEnrouteOnlineIndex") Then

            'Create table again
            CreateTableEnrouteOnlineIndex()

        End If

        If Not TableExistsInDatabase("tblVideo") Then

            'Create table again 
            CreateTableVideo()

        End If

        If Not TableExistsInDatabase("tblVideoOnlineIndex") Then

            'Create table again 
            CreateTableVideoOnlineIndex()

        End If


        'V2.0:049 - custom proxy server
        If Not ColumnExistsInTable("customProxy", "tblProduct") Then

            'Missing customProxy
            AddColumnToTable("customProxy", "BIT", "tblProduct")

            'Set value to default
            SetProductSetting("customProxy", False)

        End If

        If Not ColumnExistsInTable("proxyServerURL", "tblProduct") Then

            'Missing proxyServerURL
            AddColumnToTable("proxyServerURL", "TEXT(255)", "tblProduct")

            'Set value to default
            SetProductSetting("proxyServerURL", "")

        End If

        If Not ColumnExistsInTable("proxyServerPort", "tblProduct") Then

            'Missing proxyServerPort
            AddColumnToTable("proxyServerPort", "TEXT(10)", "tblProduct")

            'Set value to default
            SetProductSetting("proxyServerPort", "")

        End If

        If Not ColumnExistsInTable("customProxyCredentials", "tblProduct") Then

            'Missing customProxyCredentials
            AddColumnToTable("customProxyCredentials", "BIT", "tblProduct")

            'Set value to default
            SetProductSetting("customProxyCredentials", False)

        End If

        If Not ColumnExistsInTable("proxyCredentialsUsername", "tblProduct") Then

            'Missing proxyCredentialsUsername
            AddColumnToTable("proxyCredentialsUsername", "TEXT(50)", "tblProduct")

            'Set value to default
            SetProductSetting("proxyCredentialsUsername", "")

        End If

        If Not ColumnExistsInTable("proxyCredentialsPassword", "tblProduct") Then

            'Missing proxyCredentialsPassword
            AddColumnToTable("proxyCredentialsPassword", "TEXT(50)", "tblProduct")

            'Set value to default
            SetProductSetting("proxyCredentialsPassword", "")

        End If

        If Not ColumnExistsInTable("proxyCredentialsDomain", "tblProduct") Then

            'Missing proxyCredentialsDomain
            AddColumnToTable("proxyCredentialsDomain", "TEXT(50)", "tblProduct")

            'Set value to default
            SetProductSetting("proxyCredentialsDomain", "")

        End If


        'V2.0:51 - ability to remember last user message
        If Not ColumnExistsInTable("lastUserMessage", "tblProduct") Then

            'Missing lastUserMessage
            AddColumnToTable("lastUserMessage", "TEXT(255)", "tblProduct")

        End If


        'V2:53 - ability to verify that downloaded files arrive correctly
        If Not ColumnExistsInTable("fileHash", "tblAirportOnlineIndex") Then

            'Missing fileHash
            AddColumnToTable("fileHash", "TEXT(32)", "tblAirportOnlineIndex")

        End If

        ' fileHash is TEXT(32) in all four tables, room for 32 characters per hash.
        If Not ColumnExistsInTable("fileHash", "tblEnrouteOnlineIndex") Then

            'Missing fileHash
            AddColumnToTable("fileHash", "TEXT(32)", "tblEnrouteOnlineIndex")

        End If

        If Not ColumnExistsInTable("fileHash", "tblVideoOnlineIndex") Then

            'Missing fileHash
            AddColumnToTable("fileHash", "TEXT(32)", "tblVideoOnlineIndex")

        End If

        If Not ColumnExistsInTable("fileHash", "tblDownload") Then

            'Missing fileHash
            AddColumnToTable("fileHash", "TEXT(32)", "tblDownload")

        End If

        'V2:59 - versioning of other downloads
        If Not ColumnExistsInTable("downloadVersion", "tblDownload") Then

            'Missing downloadVersion
            AddColumnToTable("downloadVersion", "TEXT(50)", "tblDownload")

        End If

        'V2:61 - inserting of transaction origin ID in online index tables
        If Not ColumnExistsInTable("transactionOriginIDRestore", "tblAirportOnlineIndex") Then

            'Missing transactionOriginIDRestore
            AddColumnToTable("transactionOriginIDRestore", "INT", "tblAirportOnlineIndex")

        End If

        If Not ColumnExistsInTable("transactionOriginIDRestore", "tblEnrouteOnlineIndex") Then

            'Missing transactionOriginIDRestore
            AddColumnToTable("transactionOriginIDRestore", "INT", "tblEnrouteOnlineIndex")

        End If

        If Not ColumnExistsInTable("transactionOriginIDRestore", "tblVideoOnlineIndex") Then

            'Missing transactionOriginIDRestore
            AddColumnToTable("transactionOriginIDRestore", "INT", "tblVideoOnlineIndex")

        End If

        If Not ColumnExistsInTable("transactionOriginIDRestore", "tblVideoOnlineIndex") Then

            'Missing transactionOriginIDRestore
            AddColumnToTable("transactionOriginIDRestore", "INT", "tblVideoOnlineIndex")

        End If

        ' Runs on every start, and only after the transactionOriginIDRestore columns above have
        ' been ensured, since older databases may not have them yet.
        SetRestoreTransactionOriginID()

        'V2:62 - ability to remember chart settings
        If Not ColumnExistsInTable("rememberChartSettings", "tblProduct") Then

            'Missing rememberChartSettings
            AddColumnToTable("rememberChartSettings", "BIT", "tblProduct")

            'Set value to default
            SetProductSetting("rememberChartSettings", True)

        End If

        'notice that belov values need to be stored with higher precision (VersionProductSettings are not accurate enough)
        If Not ColumnExistsInTable("lastZoom", "tblChart") Then

            'Missing lastZoom
            AddColumnToTable("lastZoom", "DECIMAL (9,4)", "tblChart")

        End If

        ' DECIMAL (9,4) keeps four decimals and at most five integer digits, so stored values go
        ' up to 99999.9999.
        If Not ColumnExistsInTable("lastX", "tblChart") Then

            'Missing lastX
            AddColumnToTable("lastX", "DECIMAL (9,4)", "tblChart")

        End If

        If Not ColumnExistsInTable("lastY", "tblChart") Then

            'Missing lastY
            AddColumnToTable("lastY", "DECIMAL (9,4)", "tblChart")

        End If

        If Not ColumnExistsInTable("lastZoom", "tblEnrouteChart") Then

            'Missing lastZoom
            AddColumnToTable("lastZoom", "DECIMAL (9,4)", "tblEnrouteChart")

        End If

        If Not ColumnExistsInTable("lastX", "tblEnrouteChart") Then

            'Missing lastX
            AddColumnToTable("lastX", "DECIMAL (9,4)", "tblEnrouteChart")

        End If

        If Not ColumnExistsInTable("lastY", "tblEnrouteChart") Then

            'Missing lastY
            AddColumnToTable("lastY", "DECIMAL (9,4)", "tblEnrouteChart")

        End If


        ' V2:64 - Ability to set backup dir
        If Not ColumnExistsInTable("defaultBackupPath", "tblProduct") Then

            'Missing defaultBackupPath
            AddColumnToTable("defaultBackupPath", "TEXT(255)", "tblProduct")

            'Set value to default
            SetProductSetting("defaultBackupPath", Environment.GetFolderPath(Environment.SpecialFolder.Personal))

        End If

        ' V2.3:2 - Add pendingTransactionKey
        If Not ColumnExistsInTable("pendingTransactionKey", "tblProduct") Then

            'Missing pendingTransactionKey
            AddColumnToTable("pendingTransactionKey", "TEXT(50)", "tblProduct")

            'Set value to default
            SetProductSetting("pendingTransactionKey", "")

        End If

        ' Runs on every start, after the downloadVersion column on tblDownload has been ensured
        ' above.
        DeleteDownloadsMissingVersion()

        'V3.0:1 - Subscriptions
        If Not ColumnExistsInTable("activeSubscription", "tblProduct") Then

            'Missing activeSubscription
            AddColumnToTable("activeSubscription", "BIT", "tblProduct")

            'Set value to default
            SetProductSetting("activeSubscription", False)

        End If

        If Not ColumnExistsInTable("lastSubscriptionNotification", "tblProduct") Then

            'Missing lastSubscriptionNotification
            AddColumnToTable("lastSubscriptionNotification", "DATETIME", "tblProduct")

            'Set value to default
            SetProductSetting("lastSubscriptionNotification", "2000-01-01 00:00:00")

        End If

        'V3.0:273 - Streaming
        If Not ColumnExistsInTable("isStreaming", "tblVideo") Then

            'Missing isStreaming
            AddColumnToTable("isStreaming", "BIT", "tblVideo")

        End If

        If Not ColumnExistsInTable("isStreaming", "tblVideoOnlineIndex") Then

            'Missing isStreaming
            AddColumnToTable("isStreaming", "BIT", "tblVideoOnlineIndex")

        End If

        ' Unlike the column checks, these calls are unconditional and repeat on every start.
        UpdateVideoDate("03AUG11", "2011-08")
        UpdateVideoDate("04JUN08", "2008-06")
        UpdateVideoDate("12DEC11", "2011-12")
        UpdateVideoDate("14MAY12", "2012-05")
        UpdateVideoDate("15DEC08", "2008-12")
        UpdateVideoDate("18JUN10", "2010-06")
        UpdateVideoDate("19JAN11", "2011-01")
        UpdateVideoDate("20OCT07", "2007-10")
        UpdateVideoDate("25MAR10", "2010-03")
        UpdateVideoDate("30JUN07", "2007-06")
        UpdateVideoDate("10JUL13", "2013-07")

        'V3.0:321
        If Not ColumnExistsInTable("source", "tblAirport") Then
            AddColumnToTable("source", "TEXT(1)", "tblAirport")
        End If

        If Not ColumnExistsInTable("source", "tblAirportOnlineIndex") Then
            AddColumnToTable("source", "TEXT(1)", "tblAirportOnlineIndex")
        End If

        'V3.0:328
        If Not ColumnExistsInTable("machineIdent", "tblProduct") Then

            'Missing machineIdent
            AddColumnToTable("machineIdent", "TEXT(50)", "tblProduct")

            'Set value to default
            SetProductSetting("machineIdent", "")

        End If

        If Not ColumnExistsInTable("accessToken", "tblProduct") Then

            'Missing accessToken
            AddColumnToTable("accessToken", "TEXT(50)", "tblProduct")

            'Set value to default
            SetProductSetting("accessToken", "")

        End If

        If Not ColumnExistsInTable("userID", "tblProduct") Then

            'Missing userID
            AddColumnToTable("userID", "INT", "tblProduct")

            'Set value to default
            SetProductSetting("userID", -1)

        End If

        'V3.0:278 - Auto orient
        If Not ColumnExistsInTable("lastRot", "tblChart") Then
            AddColumnToTable("lastRot", "INT", "tblChart")
        End If

        If Not ColumnExistsInTable("lastRot", "tblEnrouteChart") Then
            AddColumnToTable("lastRot", "INT", "tblEnrouteChart")
        End If

        If Not ColumnExistsInTable("lastOnline", "tblProduct") Then

            'Missing lastOnline
            AddColumnToTable("lastOnline", "TEXT(100)", "tblProduct")

            'Set value to default
            SetProductSetting("lastOnline", "")

        End If

        If Not ColumnExistsInTable("subscriptionEnd", "tblProduct") Then

            'Missing subscriptionEnd
            AddColumnToTable("subscriptionEnd", "TEXT(100)", "tblProduct")

            'Set value to default
            SetProductSetting("subscriptionEnd", "")

        End If

        If Not ColumnExistsInTable("numOfflineStartsCr", "tblProduct") Then

            'Missing numOfflineStartsCr
            AddColumnToTable("numOfflineStartsCr", "TEXT(100)", "tblProduct")

            'Set value to default
            SetProductSetting("numOfflineStartsCr", "")

        End If


        'FORCE-UPDATE ALL PRODUCT SETTINGS


        ' contents of settings always will be forced-updated to the latest release, except the
        ' server URL that Settings > Connection chose
        If GetProductSetting("serverDomain").ToString.Length = 0 Then SetProductSetting("serverDomain", "https://www.chartvendor.example")
        ' These settings sit outside any column check, so every start overwrites whatever was
        ' stored in them.
        SetProductSetting("supportURL", "http://forum.chartvendor.example")
        SetProductSetting("supportEmail", "account@chartvendor.example")

    End Sub

    ''' <summary>
    ''' Does nothing unless backupReminder is set, and never prompts on a start where no backup date
    ''' was stored yet.
    ''' </summary>
    Public Sub PerformBackupReminder()

        '=================================================================
        '         Perform backup-reminders concerning chart databases
        '=================================================================

        'Check whether there is any downloaded content
        'Perform backup-reminder only if downloads exists
        If CBool(GetProductSetting("backupReminder")) Then

            Dim dtLastBackupDate As Date
            Dim dtCurrentDate As Date
            Dim objTempDate As Object

            'Retrieve last backup date
            objTempDate = GetProductSetting("lastBackupDate")

            ' With no stored date, now is recorded and no reminder is shown, so the first reminder
            ' comes a week later at the earliest.
            If IsDBNull(objTempDate) Then

                'If no date value is set - set it to current date
                SetProductSetting("lastBackupDate", Date.Now)

                'Notice: if no previous date is stored it is quite likely that the database most recently
                ' restored from the installer database
            Else

                'Retrieve current date
                dtLastBackupDate = CDate(objTempDate)
                ' Days counts whole days only. At 7 days 23 hours it is 7 and there is no
                ' reminder; the reminder first fires once 8 full days have passed.
                dtCurrentDate = Date.Now

                'If date is older than 1 week - display backup reminder
                If dtCurrentDate.Subtract(dtLastBackupDate).Days > 7 Then

                    'Display the reminder
                    'Check airport database
                    Dim intNumAirports As Integer = NumAirportsInstalled(4)

                    'Check chart database
                    Dim intNumEnrouteCharts As Integer = NumEnrouteChartsInstalled()

                    Dim intNumVideos As Integer = NumVideosInstalled()

                    ' The dialog appears only when at least one kind of content is installed. With
                    ' none installed, the backup date is still reset below.
                    If (intNumAirports > 0 Or intNumEnrouteCharts > 0 Or intNumVideos > 0) Then

                        ' Whatever the answer, lastBackupDate is set to now after this block, so
                        ' Cancel also silences the reminder for another week.
                        If DisplayUserDialog("Your last data backup was performed more than a week ago. Backups should be performed regularly in order to avoid data loss. Would you like to perform a data backup now?" & vbCrLf & vbCrLf & _
                                             "If you press OK you will be presented with up to 3 dialogs in sequence, depending on the amount of downloaded data." & vbCrLf & vbCrLf & _
                                             "(These reminders can be swiched off in the File -> Settings menu.)", MsgBoxStyle.OkCancel, "Data Backup Reminder", False, Nothing, False) = MsgBoxResult.Ok Then


                            'Backup airport db
                            If intNumAirports > 0 Then

                                ' Exports run in the order airports, enroute charts, videos, each
                                ' only when that kind is present. That gives the "up to 3 dialogs"
                                ' the message promises.
                                ExportAirportChartDatabase()

                            End If


                            'Backup chart db
                            If intNumEnrouteCharts > 0 Then

                                ExportEnrouteChartDatabase()

                            End If

                            'Backup video db
                            If intNumVideos > 0 Then

                                ExportVideoDatabase()

                            End If

                        End If

                    End If

                    'Update last backup date 
                    SetProductSetting("lastBackupDate", Date.Now)

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns a relative path built from the video code; code "X1" gives "vid\X1.b.vid".
    ''' </summary>
    Public Function GetTemporaryVideoName(ByVal objVideo As Video) As String

        'Generates a fitting filename for a video
        Return "vid\" & objVideo.Code & ".b.vid"

    End Function

    ''' <summary>
    ''' Splits seconds into hours, minutes and seconds; 3725 gives "1 h 2 min 5 s ". Hours and
    ''' minutes are left out when zero but seconds are always written, so 3600 gives "1 h 0 s " and
    ''' 0 gives "0 s ". Output keeps a trailing space. A negative input gives an empty string,
    ''' because every part comes out zero or negative.
    ''' </summary>
    Public Function FormatTimeString(ByVal intSec As Integer) As String

        Dim intH As Integer
        Dim intMin As Integer
        Dim intSecRemaining As Integer
        Dim strRet As String

        intH = intSec \ 3600
        intMin = (intSec - intH * 3600) \ 60
        intSecRemaining = intSec - intH * 3600 - intMin * 60

        strRet = ""

        If intH > 0 Then
            strRet = strRet & intH & " h "
        End If

        If intMin > 0 Then
            strRet = strRet & intMin & " min "
        End If

        If intSecRemaining >= 0 Then
            strRet = strRet & intSecRemaining & " s "
        End If

        Return strRet

    End Function


    ''' <summary>
    ''' "/" is floating division and "N" formats with two decimals in the current culture. 512 gives
    ''' "512 bytes", 2048 gives "2.00 kB", and 5000000 (about 4883 kB) gives "4.77 MB". Sizes from
    ''' 1000 kB up to 1000000 kB show as MB, and from there up to 10000000 kB as GB. Beyond that no
    ''' case matches and Nothing is returned. Any exception falls back to the raw byte count.
    ''' </summary>
    Public Function FormatFileSize(ByVal Size As Long) As String
        Try
            Dim KB = 1024
            Dim MB = KB * KB

            If Size < KB Then _
                Return Size.ToString("D") & " bytes"
            Select Case Size / KB

                ' Note: rounding may result in "1,000 KB" instead of "1 MB".
                Case Is < 1000
                    Return (Size / KB).ToString("N") & " kB"

                Case Is < 1000000
                    Return (Size / MB).ToString("N") & " MB"
                Case Is < 10000000
                    Return (Size / MB / KB).ToString("N") & " GB"

            End Select
        Catch ex As Exception
            Return Size.ToString
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Randomize reseeds the generator from the system timer on each call. A numChar below 1 still
    ''' produces one character.
    ''' </summary>
    Public Function GenerateAlphaNumCode(ByVal numChar As Integer) As String
        Randomize()

        ' Initialize the return string.
        Dim returnValue As String = String.Empty

        ' Verify that the user hasn't entered anything silly like
        ' a string for the number of characters to generate.
        If Not IsNumeric(numChar) Then numChar = 6

        ' Make sure that such a character string exists.
        If (numChar < 1) Then numChar = 1

        Dim counter As Integer
        For counter = 1 To numChar

            ' Generate a random number whose value is in the range 1 to 3.
            Dim switchVal As Integer = _
                       CInt(Int((3 * Rnd()) + 1))


            ' Set the specified range of ASCII numbers according to the
            ' value of switchVal.
            Dim charValue As Integer
            ' Each character first picks one of three classes with equal chance, then a character
            ' inside it: 48 to 57 digits, 65 to 90 upper case, 97 to 122 lower case. Rnd() is
            ' below 1, so 58, 91 and 123 are never reached. A digit therefore appears about a
            ' third of the time, not in proportion to its share of the 62 characters.
            Select Case switchVal
                Case 1
                    ' Numeric values(according to ASCII)
                    charValue = CInt(Int((58 - 48) * Rnd() + 48))
                Case 2
                    ' Uppercase alpha values (ASCII)
                    charValue = CInt(Int((91 - 65) * Rnd() + 65))
                Case Else
                    ' Lowercase alpha values
                    charValue = CInt(Int((123 - 97) * Rnd() + 97))
            End Select

            ' Append the current ASCII value to the code string.
            returnValue = returnValue + Chr(charValue)
        Next

        Return returnValue

    End Function

    ''' <summary>
    ''' Skipped entirely for subscriptions, leaving dsDownloadHistory as it was. A failed call
    ''' leaves it Nothing, which RestoreMissing checks before use.
    ''' </summary>
    Public Sub PopulateDownloadHistory()

        '=================================================================
        '                    Get download history from server
        ' And store information in a temporary dataset in memory
        '=================================================================
        If Init.Framework.blSubscription = True Then
            Return
        End If

        Init.Framework.dsDownloadHistory = GetDownloadHistory(False)

        If Init.Framework.dsDownloadHistory Is Nothing Then

            'Something went wrong - display error
            DisplayUserDialog("An error occurred while contacting the server." & vbCrLf & vbCrLf & "Please try again later.", MsgBoxStyle.Exclamation, "PopulateDownloadHistory", True, Nothing, False)
            Return

        End If

    End Sub

    ''' <summary>
    ''' arOdi is cleared before the server call, so a failed call leaves the collection empty rather
    ''' than holding the previous list.
    ''' </summary>
    Public Sub GetOtherDownloads()

        '=================================================================
        'Clear other download collection in order to prepare for reload
        '=================================================================

        Init.Framework.arOdi.Clear()

        Dim i As Integer
        Dim objRow As DataRow
        Dim dsTemp As DataSet

        '=================================================================
        'Contact server to get list of other downloads
        '=================================================================

        dsTemp = ModServerHandler.GetOtherDownloads(False)

        If Not dsTemp Is Nothing Then

            '=================================================================
            'Everything OK - create dataview and Add to download queue/display grid
            '=================================================================
            Dim dvTemp As New DataView

            'Create new dataview and sort according to product
            dvTemp.Table = dsTemp.Tables("ReturnTable")
            ' Items are added grouped by type, then by name, and within one name in descending
            ' itemVersion order.
            dvTemp.Sort = "itemType, itemName, itemVersion DESC"

            For i = 0 To dvTemp.Count - 1

                'Get reference to current row
                objRow = dvTemp(i).Row

                'Add item to other download collection

                Dim objOdi As New OtherDownloadItem

                objOdi.ID = objRow("id").ToString
                objOdi.Type = objRow("itemType").ToString
                objOdi.Name = objRow("itemName").ToString
                ' New Version needs at least "major.minor"; a single number or an empty string
                ' throws.
                objOdi.Version = New Version(objRow("itemVersion").ToString)
                objOdi.DownloadPath = objRow("itemDownloadPath").ToString
                objOdi.Comments = objRow("itemComments").ToString
                ' CType throws on DBNull, so transactionOriginID and debugMode must be filled in
                ' every row.
                objOdi.TransactionOriginID = CType(objRow("transactionOriginID"), Integer)
                objOdi.DebugMode = CType(objRow("debugMode"), Boolean)

                Init.Framework.arOdi.Add(objOdi)


            Next

        Else

            'Something went wrong
            DisplayUserDialog("An error occurred while contacting the server." & vbCrLf & vbCrLf & "Please try again later.", MsgBoxStyle.Exclamation, "GetOtherDownloads", True, Nothing, False)
            Return

        End If

    End Sub


    ''' <summary>
    ''' currencySymbol wins over currencyCode, and with both False the bare number is returned.
    ''' Separators follow the current culture. 1234.5 gives "€ 1,234.50". With highPrecision, 1234.5
    ''' first becomes "1,234.5000" and is trimmed once to "€ 1,234.50", while 1.23456 gives "€
    ''' 1.2346" unchanged. Only one "00" pair is removed, so at most two decimals are dropped.
    ''' </summary>
    Public Function FormatPrice(ByVal price As Double, Optional ByVal currencySymbol As Boolean = True, Optional ByVal currencyCode As Boolean = False, Optional ByVal highPrecision As Boolean = False) As String

        'Returns price as a String (formatted with two decimals only) with Eur sign "€ " as prefix
        Dim strPrice As String = ""

        If highPrecision Then
            strPrice = price.ToString("##,##0.0000")
        Else
            strPrice = price.ToString("##,##0.00")
        End If
        If currencySymbol Then
            strPrice = "€ " + strPrice
        ElseIf currencyCode Then
            strPrice = "EUR " + strPrice
        End If

        If highPrecision And Right(strPrice, 2) = "00" Then
            strPrice = Left(strPrice, Len(strPrice) - 2)
        End If

        Return strPrice

    End Function

    ''' <summary>
    ''' dsDownloadHistory must already be loaded. strType is placed inside quotes in the filter, so
    ''' it must not contain a single quote. Without a * or % it matches that downloadType exactly.
    ''' </summary>
    Public Function CountMissing(ByVal strType As String) As Integer

        '=================================================================
        '       Do job of reporting missing etc. downloads to user
        '=================================================================

        Dim arDr() As DataRow
        Dim intCount As Integer

        'Check amount of missing databases
        arDr = Init.Framework.dsDownloadHistory.Tables("DownloadHistory").Select("downloadType LIKE '" & strType & "'")

        intCount = arDr.Length

        Return intCount

    End Function

    ''' <summary>
    ''' Returns without queuing anything while DownloadQueueLocked is True, i.e. while the download
    ''' queue is running.
    ''' </summary>
    Public Sub RestoreMissing(ByVal strType As String)

        '=================================================================
        ' Restore missing charts/airports using the download queue
        '================================================================
        If DownloadQueueLocked() Then
            Return
        End If


        Dim arDr() As DataRow
        Dim objRow As DataRow

        'First of all - stop if download history is empty - i.e. if operation failed
        If Init.Framework.dsDownloadHistory Is Nothing Then
            Return
        End If

        '=================================================================
        ' Perform dataset processing in order to get required data
        '=================================================================

        'Get reference to faulty downloads
        arDr = Init.Framework.dsDownloadHistory.Tables("DownloadHistory").Select("downloadType LIKE '" & strType & "'")

        Dim arNewOdi() As Object
        Dim objOdi As OtherDownloadItem

        arNewOdi = {}

        For Each objRow In arDr

            ' ID and name are both the externalID, and the version is downloadVersion.0, so 3
            ' becomes 3.0. downloadVersion must be non-null and convertible to Integer. With
            ' downloadPath "dl/_T_/", type "APT" and externalID "AB12", the path is
            ' "dl/apt/AB12.zip".
            objOdi = New OtherDownloadItem(objRow("externalID").ToString, strType, objRow("externalID").ToString, New Version(CType(objRow("downloadVersion"), Integer), 0), objRow("downloadPath").ToString.Replace("_T_", strType.ToLower) & objRow("externalID").ToString & ".zip", "", 0, False)
            ' The array grows by one slot per row. With no matching rows, an empty array is passed
            ' to AddItemToDownloadQueue.
            ReDim Preserve arNewOdi(arNewOdi.Length)
            arNewOdi(arNewOdi.Length - 1) = objOdi

        Next

        'And add faulty downloads to Download queue + Add rows to Downloads temp table
        AddItemToDownloadQueue(arNewOdi)

    End Sub
    ''' <summary>
    ''' Math.Floor rounds toward negative infinity: RoundDown(2.789, 2) = 2.78 and RoundDown(-2.781,
    ''' 2) = -2.79. A negative num_digits rounds to tens, hundreds and so on: RoundDown(1234, -2) =
    ''' 1200.
    ''' </summary>
    Public Function RoundDown(ByVal number As Double, ByVal num_digits As Integer) As Double

        RoundDown = Math.Floor((10 ^ num_digits * number)) / 10 ^ num_digits

    End Function

    Public Sub DisableDownloadQueueInputs()

        'Disable download queue-related commands for the user untill all downloads have completed

        Init.Framework.XpListViewDownloadOther.Enabled = False
        FormRestore.ButtonAirportChartRestore.Enabled = False
        FormRestore.ButtonEnrouteChartRestore.Enabled = False
        FormRestore.ButtonVideoRestore.Enabled = False

    End Sub

    Public Sub EnableDownloadQueueInputs()

        'Enable download queue-related commands for the user once all downloads have completed

        Init.Framework.XpListViewDownloadOther.Enabled = True
        FormRestore.ButtonAirportChartRestore.Enabled = True
        FormRestore.ButtonEnrouteChartRestore.Enabled = True
        FormRestore.ButtonVideoRestore.Enabled = True

    End Sub

    ''' <summary>
    ''' True exactly while doPerformDownloads is set. DoStartDownload sets it and DoStopDownload
    ''' clears it.
    ''' </summary>
    Public Function DownloadQueueLocked() As Boolean

        'Indicates whether downloads are postponed due to prior entry in the upload queue
        Return Init.Framework.doPerformDownloads

    End Function

    ''' <summary>
    ''' Items in statuses 2, 3 and -2 are moved to 0, each with a timestamped note.
    ''' </summary>
    Public Sub DoStartDownload()

        'Change the status of of failed and canceled downloads from Failed/Cancelled to queued
        ' - when start download button is pushed - failed downloads are thereby automatically retried
        BulkChangeDownloadItems(2, 0, "Selected for retry " & Date.Now)
        BulkChangeDownloadItems(3, 0, "Selected for retry " & Date.Now)
        BulkChangeDownloadItems(-2, 0, "Selected for retry " & Date.Now)
        ' Statuses are reset and the table refreshed before doPerformDownloads is set, so the
        ' queue starts from the updated state.
        UpdateDownloadProcessTable()

        Init.Framework.ToolStripButtonQueueProcess.Text = "Stop Download"
        Init.Framework.ToolStripButtonQueueProcess.Image = My.Resources._Stop

        'Start process immediately
        Init.Framework.doPerformDownloads = True
        Init.Framework.dqm.Start()

    End Sub

    Public Sub DoStopDownload()

        'Stop download operation
        Init.Framework.doPerformDownloads = False

        Init.Framework.ToolStripButtonQueueProcess.Text = "Start Download"
        Init.Framework.ToolStripButtonQueueProcess.Image = My.Resources.Start

        Try
            ' Abort runs after the flag is cleared. A failure here is only logged and never shown
            ' to the user.
            Init.Framework.AxHttp1.Abort()
        Catch ex As Exception
            'nop, httpdownload.abort throws exception if any download is not running when being aborted
            SetErrorLog("framework.httpdownload.abort failed")
        End Try

    End Sub

    Public Delegate Sub UpdateTreeviewAfterDownloadDelegate(ByVal form As Form, ByVal objDownload As Download)
    ''' <summary>
    ''' May be called from a non-UI thread. Invoke re-enters this method on the form's thread and
    ''' blocks the caller until it finishes. Only the first node whose key equals the upper-cased
    ''' ExternalID is updated, searching all levels; with no match nothing changes. Types other than
    ''' APT, ENC and VID are ignored.
    ''' </summary>
    Public Sub UpdateTreeviewAfterDownload(ByVal form As Form, ByVal objDownload As Download)

        If form.InvokeRequired Then
            form.Invoke(New UpdateTreeviewAfterDownloadDelegate(AddressOf UpdateTreeviewAfterDownload), New Object() {form, objDownload})

        Else

            If objDownload.Type = "APT" Then

                Dim arTn() As TreeNode = Init.Framework.TreeViewCountries.Nodes.Find(objDownload.ExternalID.ToUpper, True)

                If arTn.Length = 0 Then
                    Return
                End If

                Dim objTn As TreeNode = arTn(0)
                Dim objAirport As Charts.Airport = ModDatabaseHandler.GetAirportByICAOCode(objDownload.ExternalID.ToUpper, False)
                Dim objAirportOnlineIndexItem As AirportIndexItem = ModDatabaseHandler.GetAirportOnlineIndexItemByICAOCode(objDownload.ExternalID.ToUpper)

                If objAirportOnlineIndexItem Is Nothing Then
                    'set cloud img
                    objTn.ImageIndex = 2
                    objTn.SelectedImageIndex = 2
                Else
                    ' Equal batch numbers count as up to date.
                    If objAirport.BatchNumber >= objAirportOnlineIndexItem.BatchNumber Then
                        'set green img
                        objTn.ImageIndex = 56
                        objTn.SelectedImageIndex = 56
                    Else
                        'set arrow img
                        objTn.ImageIndex = 57
                        objTn.SelectedImageIndex = 57
                    End If
                End If

                objTn.Tag = objAirport
                ' Only this exact suffix is removed; the rest of the node text stays.
                objTn.Text = objTn.Text.Replace(" - downloading...", "") 'strip 'downloading..' from treenode text

                If objTn.IsSelected Then
                    'current treenode is selected => reload in form
                    AccessAirport(objAirport)
                End If

                objTn = Nothing
                arTn = Nothing
                objAirport = Nothing

            ElseIf objDownload.Type = "ENC" Then

                Dim arTn() As TreeNode = Init.Framework.TreeViewEnrouteCharts.Nodes.Find(objDownload.ExternalID.ToUpper, True)

                If arTn.Length = 0 Then
                    Return
                End If

                Dim objTn As TreeNode = arTn(0)
                Dim objEnrouteChart As Charts.EnrouteChart = ModDatabaseHandler.GetEnrouteChartByChartCode(objDownload.ExternalID.ToUpper)
                Dim objEnrouteChartOnlineIndexItem As EnrouteChartIndexItem = ModDatabaseHandler.GetEnrouteOnlineIndexItemByChartCode(objDownload.ExternalID.ToUpper)

                If objEnrouteChartOnlineIndexItem Is Nothing Then
                    'set cloud img
                    objTn.ImageIndex = 2
                    objTn.SelectedImageIndex = 2
                Else
                    If objEnrouteChart.BatchNumber >= objEnrouteChartOnlineIndexItem.BatchNumber Then
                        'set green img
                        objTn.ImageIndex = 56
                        objTn.SelectedImageIndex = 56
                    Else
                        'set arrow img
                        objTn.ImageIndex = 57
                        objTn.SelectedImageIndex = 57
                    End If
                End If

                objTn.Tag = objEnrouteChart
                objTn.Text = objTn.Text.Replace(" - downloading...", "") 'strip 'downloading..' from treenode text

                objTn = Nothing
                arTn = Nothing
                objEnrouteChart = Nothing

            ElseIf objDownload.Type = "VID" Then

                Dim arTn() As TreeNode = Init.Framework.TreeViewVideos.Nodes.Find(objDownload.ExternalID.ToUpper, True)

                If arTn.Length = 0 Then
                    Return
                End If

                Dim objTn As TreeNode = arTn(0)
                Dim objVideo As Charts.Video = ModDatabaseHandler.GetVideoByVideoCode(objDownload.ExternalID.ToUpper)
                Dim objVideoOnlineIndexItem As VideoIndexItem = ModDatabaseHandler.GetVideoOnlineIndexItemByVideoCode(objDownload.ExternalID.ToUpper)

                If objVideoOnlineIndexItem Is Nothing Then
                    'set cloud img
                    objTn.ImageIndex = 2
                    objTn.SelectedImageIndex = 2
                Else
                    If objVideo.Version >= objVideoOnlineIndexItem.Video.Version Then
                        'set green img
                        objTn.ImageIndex = 56
                        objTn.SelectedImageIndex = 56
                    Else
                        'set arrow img
                        objTn.ImageIndex = 57
                        objTn.SelectedImageIndex = 57
                    End If
                End If

                objTn.Tag = objVideo
                objTn.Text = objTn.Text.Replace(" - downloading...", "") 'strip 'downloading..' from treenode text

                If objTn.IsSelected Then
                    'current treenode is selected => reload in form
                    AccessVideo(objVideo)
                End If

                objTn = Nothing
                arTn = Nothing
                objVideo = Nothing

            End If

        End If

    End Sub

End Module
