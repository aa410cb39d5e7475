' Finishes a server sync on the UI thread, falls back to offline mode or a forced re-login when
' the sync fails, and supplies coordinate, distance and unit conversions plus file-dialog front
' ends for exporting and importing the chart and video databases. The sync handlers share the
' global Framework form and two encrypted product settings. ServerSyncOther resets the
' offline-start counter to zero on success, and ServerRESTErrorHandler increments it on each
' offline start. The export and import routines all open their dialogs in the folder stored in the
' defaultBackupPath setting, and only the three database exports write that setting back.
Imports System.Math
Imports System.Net

Partial Module ModApplicationHandler

#Region "Sync"

    ''' <summary>
    ''' Runs after a successful server sync. It checks the other download resources, rebuilds the
    ''' download and subscription views, re-enables the GUI, and records that the user was online.
    ''' </summary>
    Public Sub ServerSyncOther(ByVal form As Form)

        ' Calls from a worker thread are marshalled onto the form's thread by re-invoking this
        ' same method through the delegate, so everything in the Else branch touches controls only
        ' on the UI thread.
        If form.InvokeRequired Then
            form.Invoke(New ServerSyncOtherDelegate(AddressOf ServerSyncOther), New Object() {form})
        Else

            'check data version
            Dim blAipCheckSuccess As Boolean
            Dim blEipCheckSuccess As Boolean
            Dim blVipCheckSuccess As Boolean
            Dim blIpCheckSuccess As Boolean

            SetErrorLog("SS data")

            'Check for updates in other resources
            SetErrorLog("Populate other downloads")
            ' GetOtherDownloads has to run before the version prompts, because each
            ' PromptForOtherDownloadVersions call checks one resource code against what was just
            ' fetched; the False argument is passed unchanged to every call.
            GetOtherDownloads()
            blIpCheckSuccess = PromptForOtherDownloadVersions("NNC", False)
            blAipCheckSuccess = PromptForOtherDownloadVersions("AIX", False)
            blEipCheckSuccess = PromptForOtherDownloadVersions("EIX", False)
            blVipCheckSuccess = PromptForOtherDownloadVersions("VIX", False)

            ' The flag is set to True if any of the AIX, EIX or VIX checks succeeded; the NNC
            ' result does not take part in it.
            Dim blDataUpdateAvailable As Boolean = False
            If blAipCheckSuccess Then
                blDataUpdateAvailable = True
            End If
            If blEipCheckSuccess Then
                blDataUpdateAvailable = True
            End If
            If blVipCheckSuccess Then
                blDataUpdateAvailable = True
            End If

            'Update info downloads                
            UpdateSubscriptionGUI()

            'populate DL history
            SetErrorLog("Populate DL history")
            ' The download history is populated first, and then the two tables are refreshed, so
            ' the tables show the history just loaded.
            PopulateDownloadHistory()
            UpdateOtherDownloadTable()
            UpdateDownloadProcessTable()

            'reload treeviews
            UpdateTreeviewsAfterSync(Framework)

            'Refresh panels

            Framework.PanelGUIOverlay.Visible = False
            ' Once the sync has finished, the status bar shows the user name in place of whatever
            ' the overlay phase displayed.
            Framework.StatusBarMainPanelItemInfo3.Text = Framework.strUserName

            'Notify about subscription
            PerformSubscriptionNotification()

            ' The GUI is enabled and the overlay's retry label is disabled, so a retry click
            ' cannot start a second sync after this one has succeeded.
            EnableCoreGUI()
            Framework.LabelGUIOverlaySyncServer.Enabled = False

            'update online status
            Dim strLastOnline As String = ModSecurityHandler.AES_Encrypt(DateTime.Now.ToString("yyyy-MM-dd H:mm:ss"), Framework.intUserID.ToString & GetComputerSpecificString() & "LAST_ONLINE_KEY_PLACEHOLDER")
            ' The current time is stored encrypted under a key built from the user ID, a
            ' computer-specific string and a fixed suffix, so the stored value only decrypts with
            ' that same combination on the same machine.
            SetProductSetting("lastOnline", strLastOnline)

            'update online starts
            Dim strOfflineStarts As String = ModSecurityHandler.AES_Encrypt("0", Framework.intUserID.ToString & GetComputerSpecificString() & "OFFLINE_STARTS_KEY_PLACEHOLDER")
            ' The offline-start counter is reset to "0", encrypted with the same key material that
            ' ServerRESTErrorHandler uses to decrypt and increment it; if the key construction
            ' changes in one place, it must change in the other, or the decrypt there will fail.
            SetProductSetting("numOfflineStartsCr", strOfflineStarts)

            ' DoStartDownload is called only when Framework.doPerformDownloads is False at this
            ' point.
            If Framework.doPerformDownloads = False Then
                DoStartDownload()
            End If

            ' Setting this flag makes later connection failures show the shorter "try again later"
            ' message in ServerRESTErrorHandler.
            Framework.blHasSyncedOnce = True

        End If

    End Sub

    ''' <summary>
    ''' Handles an exception raised by a server sync call, choosing among offline mode, a
    ''' connection-problem prompt and a forced re-login. Exceptions that are not a WebException
    ''' leave the UI unchanged.
    ''' </summary>
    Public Sub ServerRESTErrorHandler(ByVal form As Form, ByVal err As Exception)

        ' This re-invokes itself on the form's thread, like ServerSyncOther, passing both the form
        ' and the exception through the object array.
        If form.InvokeRequired Then
            form.Invoke(New ServerRESTErrorHandlerDelegate(AddressOf ServerRESTErrorHandler), New Object() {form, err})
        Else

            If TypeOf err Is WebException Then

                Dim webex As WebException = err

                ' A WebException with no Response means that no HTTP reply arrived at all. Both
                ' branches below exit, so the HttpWebResponse check further down is reached only
                ' when the server did answer.
                If webex.Response Is Nothing Then

                    'confirm that server is not available - and not user
                    If GrantOfflineUse() Then
                        'offline mode - user has no internet connection, not using proxy server

                        SetErrorLog("Server sync error [" & webex.Message & "] - going offline")

                        'update online starts
                        Dim strOfflineStarts As String = GetProductSetting("numOfflineStartsCr")
                        ' The decrypted counter text is converted to Integer implicitly, so the
                        ' stored setting must decrypt to a whole number. It was last written
                        ' either by ServerSyncOther (as "0") or by a previous offline start (for
                        ' example, "2" becomes "3" here).
                        Dim intNumOfflineStarts As Integer = ModSecurityHandler.AES_Decrypt(strOfflineStarts, Framework.intUserID.ToString & GetComputerSpecificString() & "OFFLINE_STARTS_KEY_PLACEHOLDER")

                        'increment counter
                        intNumOfflineStarts = intNumOfflineStarts + 1
                        ' The incremented value is re-encrypted with the identical key so the next
                        ' offline start, or the reset in ServerSyncOther, can read it.
                        Dim strNumOfflineStarts As String = ModSecurityHandler.AES_Encrypt(intNumOfflineStarts.ToString, Framework.intUserID.ToString & GetComputerSpecificString() & "OFFLINE_STARTS_KEY_PLACEHOLDER")
                        SetProductSetting("numOfflineStartsCr", strNumOfflineStarts)


                        ' In offline mode the GUI is unlocked and the overlay hidden just as after
                        ' a successful sync, but subscription access comes from
                        ' GrantOfflineSubscription instead of from the server.
                        EnableCoreGUI()

                        'Check for updates in other resources
                        Framework.PanelGUIOverlay.Visible = False
                        Framework.LabelGUIOverlaySyncServer.Enabled = False

                        'grant access if subscription is valid
                        If GrantOfflineSubscription() Then
                            Framework.blSubscription = True
                        Else
                            Framework.blSubscription = False
                        End If

                        'reload treeviews
                        UpdateTreeviewsAfterSync(Framework)

                        'Update info downloads                
                        UpdateSubscriptionGUI()

                        ' The status bar panel switches to an offline indicator, and its Tag is
                        ' set to 1, which marks the panel as being in the offline state for code
                        ' that reads the Tag.
                        Framework.StatusBarMainPanelItemInfo4.Text = "Offline"
                        Framework.StatusBarMainPanelItemInfo4.ToolTipText = "Server sync required at least once per week. Click here to reconnect."
                        Framework.StatusBarMainPanelItemInfo4.Tag = 1
                        ' The offline icon is taken from image index 63 of the main image list and
                        ' converted to an Icon through a native icon handle.
                        Dim image As Bitmap = Framework.ImageListMain.Images(63)
                        Dim iconHandle As IntPtr = image.GetHicon()
                        Dim newIcon As System.Drawing.Icon
                        newIcon = Drawing.Icon.FromHandle(iconHandle)
                        Framework.StatusBarMainPanelItemInfo4.Icon = newIcon

                        Exit Sub
                    Else
                        ' When offline use is refused, the user is told about the failure and the
                        ' overlay label becomes a clickable retry prompt; the wording depends on
                        ' whether any sync has succeeded in this session.
                        Dim strMessage As String
                        'User is online, but proxy is down.
                        If Framework.blHasSyncedOnce Then
                            strMessage = "There was a problem contacting the server. Please try again in a while."
                            DisplayUserDialog(strMessage, MsgBoxStyle.Exclamation, "Connection problem", True, "Server sync error message: " & webex.Message, False)
                        Else
                            strMessage = "There was a problem contacting the server. Server sync is required at least once per week. Please verify connection settings in File -> Settings -> Connection."
                            DisplayUserDialog(strMessage, MsgBoxStyle.Exclamation, "Connection problem", True, "Server sync error message: " & webex.Message, False)
                        End If
                        Framework.LabelGUIOverlaySyncServer.Enabled = True
                        Framework.LabelGUIOverlaySyncServer.Text = "Connectivity problems. Please retry later." & vbNewLine & vbNewLine & "If the problem persists, verify connection settings in File -> Settings -> Connection. " & vbNewLine & vbNewLine & "Tap to retry now."

                        Exit Sub
                    End If

                End If

                ' Any HTTP error response is treated as an expired session. The license
                ' registration is cleared, the license is revalidated, and ServerSync starts
                ' again.
                If TypeOf webex.Response Is HttpWebResponse Then
                    Dim errResp As HttpWebResponse = webex.Response

                    'most probably a 401 Unauthorized
                    DisplayUserDialog("Your session has expired. Please log in again.", MsgBoxStyle.Exclamation, "Session expired", True, "Server sync error: " & errResp.StatusCode.ToString & ", msg: " & webex.Message & ", force relogin", False)
                    ' The order matters: unregistering before ValidateLicense makes the validation
                    ' run without the old registration, and only then is a new sync started.
                    ModLicensingHandler.Unregister()
                    ModLicensingHandler.ValidateLicense()
                    ServerSync()
                End If

            End If


        End If

    End Sub

#End Region

#Region "Coordinate tools"

    ''' <summary>
    ''' Version.CompareTo compares the components numerically, so 1.2.10 counts as newer than 1.2.9.
    ''' Equal versions return False.
    ''' </summary>
    Public Function IsV1NewerThanV2(ByVal V1 As Version, ByVal V2 As Version) As Boolean

        'return true if V1 is newer than V2
        If V1.CompareTo(V2) > 0 Then
            Return True
        Else
            'V1 is the same or older than V2
            Return False
        End If

    End Function

    ''' <summary>
    ''' Computes the great-circle distance with the haversine formula on a sphere of radius 6376.5
    ''' km. Example: 0°,0° to 1°,0° gives dLat = 0.017453 rad, and the result is 6376.5 × 0.017453 ≈
    ''' 111.29 km.
    ''' </summary>
    Public Function CoordinateDistance(ByVal Lat1 As Double, ByVal Long1 As Double, ByVal Lat2 As Double, ByVal Long2 As Double) As Double

        'Returns distance between two GPS coordinate points in kilometers

        'Constant
        Dim R As Double = 6376.5 ' radius of the earth in km

        Dim dLat, dLon, Lat1oRad, Lat2oRad, dTemp, dSinLat, dSinLon As Double
        dTemp = System.Double.MinValue

        Lat1oRad = Lat1 * (PI / 180)
        ' The Long1 parameter is overwritten with its value in radians, and dLon below relies on
        ' that.
        Long1 = Long1 * (PI / 180)
        Lat2oRad = Lat2 * (PI / 180)
        Dim Long2oRad As Double = Long2 * (PI / 180)

        dLat = Lat2oRad - Lat1oRad
        dLon = Long2oRad - Long1

        dSinLat = Math.Sin(dLat / 2) ^ 2
        dSinLon = Math.Sin(dLon / 2) ^ 2

        ' dTemp is the haversine term a, which lies between 0 and 1 for valid inputs; the next
        ' line turns it into the central angle as 2·atan2(√a, √(1−a)).
        dTemp = dSinLat + Math.Cos(Lat1oRad) * Math.Cos(Lat2oRad) * dSinLon
        dTemp = 2 * Math.Atan2(Math.Sqrt(dTemp), Math.Sqrt(1 - dTemp))

        ' Return value (dTemp) is in radians. So Multiply by Radius of earth
        ' to get answer
        Return R * dTemp
    End Function

    ''' <summary>
    ''' Example: 100 km / 1.852 = 53.996 nm.
    ''' </summary>
    Public Function km2nm(ByVal km As Double) As Double
        'Distance 1 nm (international nautical mile)  = 1.852 km
        Return (km / 1.852)
    End Function

    Public Function nm2km(ByVal nm As Double) As Double
        'Distance 1 nm  = 1.852 km
        Return (nm * 1.852)
    End Function

    ''' <summary>
    ''' Example: 1000 m / 0.3048 = 3280.84 ft.
    ''' </summary>
    Public Function m2ft(ByVal m As Double) As Double
        'Distance 1 ft (international foot)  = 0.3048 m
        Return (m / 0.3048)
    End Function

    Public Function ft2m(ByVal ft As Double) As Double
        'Distance 1 ft (international foot)  = 0.3048 m
        Return (ft * 0.3048)
    End Function

    ''' <summary>
    ''' Splits a signed decimal coordinate into whole degrees, whole minutes and seconds rounded to
    ''' SecondResolution decimals. It returns these either as concatenated zero-padded fields (NMEA)
    ''' or as a signed text with a hemisphere letter (WithSigns). Any other output format returns an
    ''' empty string.
    ''' </summary>
    Public Function CoordinateDecimalPosToDegrees(ByVal Decimalpos As Double, ByVal Type As enumLongLat, ByVal Outputformat As enumReturnformat, Optional ByVal SecondResolution As Integer = 2) As String

        'Format NMEA 121 49.9434255  135


        Dim degrees As Integer = 0
        Dim minutes As Double = 0
        Dim Seconds As Double = 0
        CoordinateDecimalPosToDegrees = ""

        Dim inputDecimal As Double = Decimalpos
        'If input coordinate is negative, multiply by minus 1
        If inputDecimal < 0 Then
            inputDecimal = Decimalpos * -1
        End If

        ' The split works on the absolute value, so the sign only chooses the hemisphere letter.
        ' Example: 47.2575 gives 47 degrees, 0.2575 × 60 = 15.45 minutes, and 0.45 × 60 = 27
        ' seconds, so the minutes are 15.
        degrees = Math.Floor(inputDecimal)
        minutes = ((inputDecimal - degrees) * 60)
        Seconds = (minutes - Math.Floor(minutes)) * 60
        minutes = Math.Floor(minutes)
        Seconds = Math.Round(Seconds, SecondResolution)

        ' The hemisphere letter is held in the function's return value for now. Only the WithSigns
        ' branch below appends it; the NMEA branch replaces it.
        Select Case Type
            Case enumLongLat.Latitude
                If Decimalpos < 0 Then
                    CoordinateDecimalPosToDegrees = "S"
                Else
                    CoordinateDecimalPosToDegrees = "N"
                End If
            Case enumLongLat.Longitude
                If Decimalpos < 0 Then
                    CoordinateDecimalPosToDegrees = "W"
                Else
                    CoordinateDecimalPosToDegrees = "E"
                End If
        End Select

        Select Case Outputformat
            Case enumReturnformat.NMEA
                ' Example for 47.2575: AddZeros(47,3) & AddZeros(15,2) & AddZeros(27,2) gives
                ' "0471527".
                CoordinateDecimalPosToDegrees = AddZeros(degrees, 3) & AddZeros(minutes, 2) & AddZeros(Seconds, 2)
            Case enumReturnformat.WithSigns
                ' Chr(176) (the degree sign) follows the degrees, Chr(34) follows the minutes and
                ' Chr(39) follows the seconds. Example: -12.5 as a latitude gives 12°30"0'S.
                CoordinateDecimalPosToDegrees = degrees & Chr(176) & minutes & Chr(34) & Seconds & Chr(39) & CoordinateDecimalPosToDegrees
            Case Else
                CoordinateDecimalPosToDegrees = ""
        End Select

    End Function

    ''' <summary>
    ''' Left-pads the value's full text with "0" up to Zeros characters, but only when its integer
    ''' part is shorter than Zeros. For example, (7,3) gives "007", and (123,2) returns "123"
    ''' unchanged.
    ''' </summary>
    Public Function AddZeros(ByVal Value As Double, ByVal Zeros As Integer) As String
        Dim dblValAsInt As Double = Math.Floor(Value)
        If dblValAsInt.ToString.Length < Zeros Then
            Return Value.ToString.PadLeft(Zeros, "0")
        Else
            Return Value.ToString
        End If
    End Function

    ''' <summary>
    ''' Parses a degrees-minutes-seconds text into signed decimal degrees. It keeps only the N/S/W/E
    ''' letters and the digits, dots and spaces, and expects "D M.S", where the part after the dot
    ''' is whole seconds.
    ''' </summary>
    Public Function FormatEAGDMS2Decimal(ByVal strInput As String) As Decimal
        Dim strTemp As String = ""
        Dim strHemisphere As String = ""

        ' Every hemisphere letter found anywhere in the input is concatenated, so text containing
        ' two of them (for example "NE") falls into the Case Else sentinel below.
        For f As Decimal = 1 To strInput.Length
            strTemp = Mid(strInput, f, 1)
            If InStr(1, "NSWE", strTemp, CompareMethod.Text) > 0 Then
                strHemisphere = strHemisphere & strTemp
            End If
        Next

        Dim strtmpstr2 As String = ""
        For f As Decimal = 1 To strInput.Length
            strTemp = Mid(strInput, f, 1)
            If InStr(1, "0123456789. ", strTemp, CompareMethod.Text) > 0 Then
                strtmpstr2 = strtmpstr2 & strTemp
            End If
        Next
        ' Trimming strips the leading space left behind when the hemisphere letter and its
        ' separator were removed. For example, "N 47 15.27" becomes "47 15.27".
        strtmpstr2 = Trim(strtmpstr2)

        Dim d, m, s, decValue As Decimal
        ' The degrees are the text before the first space, so "47 15.27" gives 47. If there is no
        ' space, InStr returns 0, the length becomes -1 and Mid throws.
        d = CInt(Mid(strtmpstr2, 1, InStr(1, strtmpstr2, " ", CompareMethod.Text) - 1))
        ' The minutes run from the space up to the dot: Mid(s, 3, 6 − 3) gives " 15", which
        ' converts to 15. If the dot is missing, the length is negative and Mid throws.
        m = Mid(strtmpstr2, InStr(1, strtmpstr2, " ", CompareMethod.Text), (InStr(1, strtmpstr2, ".", CompareMethod.Text) - InStr(1, strtmpstr2, " ", CompareMethod.Text)))
        ' The seconds are the whole number after the dot. For example, "27" gives 27; it is not
        ' treated as a decimal fraction of the minutes.
        s = CInt(Right(strtmpstr2, Len(strtmpstr2) - InStr(1, strtmpstr2, ".", CompareMethod.Text)))

        ' For the example: m = 15 + 27/60 = 15.45 and d = 47 + 15.45/60 = 47.2575.
        m = m + (s / 60)
        d = d + (m / 60)

        ' The value is rounded to 6 decimals through a formatted string, which is converted back
        ' to Decimal when it is assigned.
        d = FormatNumber(d, 6, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

        Select Case strHemisphere
            Case "W"
                decValue = -1 * d
            Case "S"
                decValue = -1 * d
            Case "E"
                decValue = d
            Case "N"
                decValue = d
            Case Else
                ' -101 signals that no single hemisphere letter was found; it lies outside both
                ' the latitude and the longitude range, so callers can tell it apart from a real
                ' coordinate.
                decValue = -101
        End Select

        FormatEAGDMS2Decimal = decValue

    End Function

#End Region

#Region "Exports"

    ''' <summary>
    ''' Asks for a target .kml path in the user's Personal folder and passes it to
    ''' GenerateAirportIndexKML. Cancelling the dialog does nothing, and any exception is shown to
    ''' the user and logged through DisplayUserDialog.
    ''' </summary>
    Public Sub ExportAirportIndexKML()
        Try
            ' Configure save file dialog box
            Dim dlg As New SaveFileDialog()
            dlg.Filter = "KML File (*.kml)|*.kml"
            dlg.FileName = "ChartsAirportIndex"
            dlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

            ' Show save file dialog box
            If dlg.ShowDialog() = DialogResult.OK Then
                ' Save document
                Dim strFilename As String = dlg.FileName

                GenerateAirportIndexKML(strFilename)

            End If

            Exit Sub

        Catch ex As Exception
            DisplayUserDialog("An error occurred while exporting the airport index." & ControlChars.CrLf & ControlChars.CrLf & "Error: " & ex.Message, MsgBoxStyle.Exclamation, "Error exporting airport index", True, "Could not export airport index, error: " & ex.Message, False)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the export notice, lets the user pick a .dat target, and writes the airport chart
    ''' database through GenerateExportFileCharts4. ExportEnrouteChartDatabase and
    ''' ExportVideoDatabase follow the same steps and differ only in their texts and type code.
    ''' </summary>
    Public Sub ExportAirportChartDatabase()

        ' The notice is shown before the save dialog, so the user sees it even if they then
        ' cancel.
        DisplayUserDialog("You are about to export the airport chart database to a file. This file is linked to your Lorravo account. Subsequently the file can only be imported to an installation registered to the same account as you are currently using." & ControlChars.NewLine & ControlChars.NewLine & "Important: Make sure you save a copy of this file on a different physical medium (removable hard drive, USB stick, network drive, CD-ROM, DVD-ROM etc.) to avoid losing data in the event of system/hard drive failure.", MsgBoxStyle.Exclamation, "Export Airport Chart Database", False, Nothing, False)

        Dim strFilename, strPath As String
        Try
            ' Configure save file dialog box
            Dim destDlg As New SaveFileDialog()
            destDlg.Filter = "DAT File (*.dat)|*.dat"
            ' The suggested name appends year-month-day as plain numbers, so the month and day
            ' have no zero padding.
            destDlg.FileName = "Charts_AirportChartDatabase_" & Year(Now) & "-" & Month(Now) & "-" & DateAndTime.Day(Now)

            ' The stored backup folder is used only when it is non-empty and still exists;
            ' otherwise the dialog starts in the user's Personal folder.
            strPath = GetProductSetting("defaultBackupPath").ToString
            If strPath.Length > 0 Then
                If FolderExists(strPath) Then
                    destDlg.InitialDirectory = strPath
                Else
                    destDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                End If
            Else
                destDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            End If

            ' Show save file dialog box
            If destDlg.ShowDialog() = DialogResult.OK Then
                ' Save document
                strFilename = destDlg.FileName
                ' Any exception from the export skips the SetProductSetting call and goes to the
                ' Catch block, so a failed export keeps the previously stored folder.
                GenerateExportFileCharts4("apt", "Export Airport Chart Database", strFilename)

                ' The folder is stored with its trailing separator, and only after the export
                ' returned without throwing.
                SetProductSetting("defaultBackupPath", strFilename.Substring(0, strFilename.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1))
            End If

            Exit Sub

        Catch ex As Exception
            DisplayUserDialog("An error occurred while exporting the airport chart database." & ControlChars.CrLf & ControlChars.CrLf & "Error: " & ex.Message, MsgBoxStyle.Exclamation, "Error exporting airport chart database", True, "Could not export airport chart database, error: " & ex.Message, False)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the enroute chart database by the same steps as ExportAirportChartDatabase, passing
    ''' "enc" to GenerateExportFileCharts4.
    ''' </summary>
    Public Sub ExportEnrouteChartDatabase()

        'disclaimer
        DisplayUserDialog("You are about to export the enroute chart database to a file. This file is linked to your Lorravo account. Subsequently the file can only be imported to an installation registered to the same account as you are currently using." & ControlChars.NewLine & ControlChars.NewLine & "Important: Make sure you save a copy of this file on a different physical medium (removable hard drive, USB stick, network drive, CD-ROM, DVD-ROM etc.) to avoid losing data in the event of system/hard drive failure.", MsgBoxStyle.Exclamation, "Export Enroute Chart Database", False, Nothing, False)

        Dim strFilename, strPath As String
        Try
            ' Configure save file dialog box
            Dim destDlg As New SaveFileDialog()
            destDlg.Filter = "DAT File (*.dat)|*.dat"
            destDlg.FileName = "Charts_EnrouteChartDatabase_" & Year(Now) & "-" & Month(Now) & "-" & DateAndTime.Day(Now)

            strPath = GetProductSetting("defaultBackupPath").ToString
            If strPath.Length > 0 Then
                If FolderExists(strPath) Then
                    destDlg.InitialDirectory = strPath
                Else
                    destDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                End If
            Else
                destDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            End If

            ' Show save file dialog box
            If destDlg.ShowDialog() = DialogResult.OK Then
                ' Save document
                strFilename = destDlg.FileName
                GenerateExportFileCharts4("enc", "Export Enroute Chart Database", strFilename)

                ' The folder is stored with its trailing separator and is shared with the other
                ' exports and imports.
                SetProductSetting("defaultBackupPath", strFilename.Substring(0, strFilename.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1))
            End If

            Exit Sub

        Catch ex As Exception
            DisplayUserDialog("An error occurred while exporting the enroute chart database." & ControlChars.CrLf & ControlChars.CrLf & "Error: " & ex.Message, MsgBoxStyle.Exclamation, "Error exporting airport chart database", True, "Could not export airport chart database, error: " & ex.Message, False)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the video database by the same steps as the other database exports, passing "vid" to
    ''' GenerateExportFileCharts4.
    ''' </summary>
    Public Sub ExportVideoDatabase()
        'disclaimer
        DisplayUserDialog("You are about to export the video database to a file. This file is linked to your Lorravo account. Subsequently the file can only be imported to an installation registered to the same account as you are currently using." & ControlChars.NewLine & ControlChars.NewLine & "Important: Make sure you save a copy of this file on a different physical medium (removable hard drive, USB stick, network drive, CD-ROM, DVD-ROM etc.) to avoid losing data in the event of system/hard drive failure.", MsgBoxStyle.Exclamation, "Export Video Database", False, Nothing, False)

        Dim strFilename, strPath As String
        Try
            ' Configure save file dialog box
            Dim destDlg As New SaveFileDialog()
            destDlg.Filter = "DAT File (*.dat)|*.dat"
            destDlg.FileName = "Charts_VideoDatabase_" & Year(Now) & "-" & Month(Now) & "-" & DateAndTime.Day(Now)

            strPath = GetProductSetting("defaultBackupPath").ToString
            If strPath.Length > 0 Then
                If FolderExists(strPath) Then
                    destDlg.InitialDirectory = strPath
                Else
                    destDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                End If
            Else
                destDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            End If

            ' Show save file dialog box
            If destDlg.ShowDialog() = DialogResult.OK Then
                ' Save document
                strFilename = destDlg.FileName
                GenerateExportFileCharts4("vid", "Export Video Database", strFilename)
                ' If the chosen path has no directory separator, LastIndexOf returns -1 and the +1
                ' makes the substring empty. An empty setting then sends later dialogs to the
                ' Personal folder.
                SetProductSetting("defaultBackupPath", strFilename.Substring(0, strFilename.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1))
            End If

            Exit Sub

        Catch ex As Exception
            DisplayUserDialog("An error occurred while exporting the video database." & ControlChars.CrLf & ControlChars.CrLf & "Error: " & ex.Message, MsgBoxStyle.Exclamation, "Error exporting video database", True, "Could not export video database, error: " & ex.Message, False)
        End Try
    End Sub

#End Region

#Region "Imports"

    ''' <summary>
    ''' Lets the user pick a .dat file, starting in the stored backup folder when it exists, and
    ''' hands it to ReadImportFileNDAC3 with the "APT" code. The import routines read
    ''' defaultBackupPath but never update it.
    ''' </summary>
    Public Sub ImportAirportChartDatabaseNDAC3()
        Dim strFilename As String
        Dim strPath As String

        Try
            ' Configure open file dialog box
            Dim destDlg As New OpenFileDialog()
            destDlg.Filter = "DAT File (*.dat)|*.dat"
            destDlg.FileName = "Charts_AirportChartDatabase"

            strPath = GetProductSetting("defaultBackupPath").ToString
            If strPath.Length > 0 Then
                If FolderExists(strPath) Then
                    destDlg.InitialDirectory = strPath
                Else
                    destDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                End If
            Else
                destDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            End If

            ' Show open file dialog box
            If destDlg.ShowDialog() = DialogResult.OK Then
                ' Cancelling the dialog skips the import; failures raised inside
                ' ReadImportFileNDAC3 reach the Catch block below.
                strFilename = destDlg.FileName

                'import file
                ReadImportFileNDAC3(strFilename, "APT", "Import Airport Chart Database", 1)
            End If

            Exit Sub

        Catch ex As Exception
            DisplayUserDialog("An error occurred while importing the airport chart database." & ControlChars.CrLf & ControlChars.CrLf & "Error: " & ex.Message, MsgBoxStyle.Exclamation, "Error importing airport chart database", True, "Could not import airport chart database, error: " & ex.Message, False)
        End Try
    End Sub

    ''' <summary>
    ''' Imports an enroute chart database file through ReadImportFileNDAC3 with the "ENC" code,
    ''' choosing the start folder the same way as the airport import.
    ''' </summary>
    Public Sub ImportEnrouteChartDatabaseNDAC3()
        Dim strFilename As String
        Dim strPath As String

        Try
            ' Configure open file dialog box
            Dim destDlg As New OpenFileDialog()
            destDlg.Filter = "DAT File (*.dat)|*.dat"
            destDlg.FileName = "Charts_EnrouteChartDatabase"

            strPath = GetProductSetting("defaultBackupPath").ToString
            If strPath.Length > 0 Then
                If FolderExists(strPath) Then
                    destDlg.InitialDirectory = strPath
                Else
                    destDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                End If
            Else
                destDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            End If

            ' Show open file dialog box
            If destDlg.ShowDialog() = DialogResult.OK Then
                strFilename = destDlg.FileName

                'import file
                ReadImportFileNDAC3(strFilename, "ENC", "Import Enroute Chart Database", 1)
            End If

            Exit Sub

        Catch ex As Exception
            DisplayUserDialog("An error occurred while importing the enroute chart database." & ControlChars.CrLf & ControlChars.CrLf & "Error: " & ex.Message, MsgBoxStyle.Exclamation, "Error importing enroute chart database", True, "Could not import airport chart database, error: " & ex.Message, False)
        End Try
    End Sub

    ''' <summary>
    ''' Imports a video database file through ReadImportFileNDAC3 with the "VID" code, choosing the
    ''' start folder the same way as the other imports.
    ''' </summary>
    Public Sub ImportVideoDatabaseNDAC3()
        Dim strFilename As String
        Dim strPath As String

        Try
            ' Configure open file dialog box
            Dim destDlg As New OpenFileDialog()
            destDlg.Filter = "DAT File (*.dat)|*.dat"
            destDlg.FileName = "Charts_VideoDatabase"

            strPath = GetProductSetting("defaultBackupPath").ToString
            If strPath.Length > 0 Then
                If FolderExists(strPath) Then
                    destDlg.InitialDirectory = strPath
                Else
                    destDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                End If
            Else
                destDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            End If

            ' Show open file dialog box
            If destDlg.ShowDialog() = DialogResult.OK Then
                strFilename = destDlg.FileName

                'import file
                ReadImportFileNDAC3(strFilename, "VID", "Import Video Database", 1)
            End If

            Exit Sub

        Catch ex As Exception
            DisplayUserDialog("An error occurred while importing the video database." & ControlChars.CrLf & ControlChars.CrLf & "Error: " & ex.Message, MsgBoxStyle.Exclamation, "Error importing video database", True, "Could not import video database, error: " & ex.Message, False)
        End Try
    End Sub

#End Region

#Region "Subscription"

    ''' <summary>
    ''' Builds the account page link by appending the page path to the configured server domain and
    ''' stores it on Framework for later use.
    ''' </summary>
    Public Sub SetWebAccountLink()
        Framework.strWebAccountLink = Framework.strServerDomain & "/MyAccount.aspx".Replace("%user%", Framework.strUserName)
    End Sub

    ''' <summary>
    ''' Stores the subscription page link, built from the server domain, on Framework.
    ''' </summary>
    Public Sub SetSubscriptionLink()
        Framework.strSubscriptionLink = Framework.strServerDomain & "/Subscription.aspx"
    End Sub

#End Region

#Region "Browser"

    ''' <summary>
    ''' Opens the print dialog of the media browser control for the page it currently shows.
    ''' </summary>
    Public Sub PrintMediaBrowserPage()
        Framework.WebBrowserMedia.ShowPrintDialog()
    End Sub

#End Region

End Module
