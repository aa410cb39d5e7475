' Checks for newer index or application releases, and installs downloaded archives into the local
' data folders and the database. PromptForOtherDownloadVersions compares each server-listed item
' in Init.Framework.arOdi with the version recorded locally. It then either queues a download or
' opens the application update through Explorer and closes the program. InstallDownloadItem opens
' a downloaded .dat file as a password-protected zip, copies it to a type-specific data file, and
' passes its XML entries to the Read*XML parsers; ReadAirportXML, for example, writes airports,
' charts and countries to the database. IsPathInsideFolder checks entry paths for the one branch
' that writes archive entries directly under the application folder.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Text
Imports System.Xml
Imports System.Web
Imports ICSharpCode.SharpZipLib.Core
Imports System.management

Partial Module ModApplicationHandler

#Region "Enums"
#End Region

#Region "Methods"


#End Region

#Region "Functions"
    ''' <summary>
    ''' Checks if there is an update to the Airport Index, Enroute Chart Index or Video Index in the db or to the app and if so prompts the user to download it
    ''' </summary>
    ''' <returns>Returns if a download was started</returns>
    Public Function PromptForOtherDownloadVersions(ByVal strDownloadType As String, ByVal blVerbose As Boolean) As Boolean
        ' blDLStarted becomes True only when an index item is queued. Accepting the application
        ' update calls CloseApplication instead, so that path never sets this flag.
        Dim blDLStarted As Boolean = False
        ' Records whether the server listed any non-debug item of the requested type, newer or
        ' not. It decides whether the "No updates" message after the loop is shown.
        Dim blAnyUpdate As Boolean = False
        Dim objOdi As OtherDownloadItem
        Dim strIDXTypeFull As String = ""
        Dim uvServer As Version
        Dim strIDXVersion As String = ""
        Dim psi As System.Diagnostics.ProcessStartInfo

        ' Maps the type code to the display name used in dialogs. For an unrecognised code this
        ' stays empty, and so does strIDXVersion, so each matching item of that type is treated as
        ' newer and offered for queuing.
        If strDownloadType = "AIX" Then
            strIDXTypeFull = "Airport Index"
        ElseIf strDownloadType = "EIX" Then
            strIDXTypeFull = "Enroute Chart Index"
        ElseIf strDownloadType = "VIX" Then
            strIDXTypeFull = "Video Index"
        ElseIf strDownloadType = "NNC" Then
            strIDXTypeFull = Init.Framework.strApplicationName & " Desktop"
        End If

        ' Each non-debug item whose Type matches is compared on its own, so several matching items
        ' each get their own prompt.
        For Each objOdi In Init.Framework.arOdi
            If (Not objOdi.DebugMode) Then
                If (objOdi.Type = strDownloadType) Then
                    blAnyUpdate = True
                    If (strDownloadType = "AIX") Then
                        ' The stored setting may carry a prefix. When a hyphen appears after the
                        ' first character, the second hyphen-separated segment is kept, e.g.
                        ' "AIX-2.1.0" becomes "2.1.0". A hyphen at index 0 leaves the string
                        ' untouched.
                        strIDXVersion = ModDatabaseHandler.GetProductSetting("airportIndexVersion").ToString
                        If (strIDXVersion.IndexOf("-") > 0) Then
                            strIDXVersion = strIDXVersion.Split("-")(1)
                        End If
                    ElseIf (strDownloadType = "EIX") Then
                        strIDXVersion = ModDatabaseHandler.GetProductSetting("enrouteChartIndexVersion").ToString
                        If (strIDXVersion.IndexOf("-") > 0) Then
                            strIDXVersion = strIDXVersion.Split("-")(1)
                        End If
                    ElseIf (strDownloadType = "VIX") Then
                        strIDXVersion = ModDatabaseHandler.GetProductSetting("videoIndexVersion").ToString
                        If (strIDXVersion.IndexOf("-") > 0) Then
                            strIDXVersion = strIDXVersion.Split("-")(1)
                        End If
                    ElseIf (strDownloadType = "NNC") Then
                        ' AppVersion serves as the local version for the desktop application type.
                        strIDXVersion = AppVersion.ToString
                    End If
                    ' The System.Version constructor throws on text that is not a dotted number,
                    ' so a malformed setting ends the method with an exception. An empty setting
                    ' gives Nothing instead, which counts as nothing installed and triggers a
                    ' prompt.
                    If (strIDXVersion.Length > 0) Then
                        uvServer = New Version(strIDXVersion)
                    Else
                        uvServer = Nothing
                    End If
                    ' Prompts when nothing is installed locally, or when IsV1NewerThanV2 reports
                    ' the listed item's version as newer than uvServer, which here holds the local
                    ' version.
                    If (uvServer Is Nothing OrElse IsV1NewerThanV2(objOdi.Version, uvServer)) Then
                        If strDownloadType = "NNC" Then
                            If DisplayUserDialog("An update (" & objOdi.Version.ToString & ") to the " & strIDXTypeFull & " is available." & ControlChars.NewLine & ControlChars.NewLine & "Do you want to close " & Init.Framework.strApplicationName & " and download the update?", MsgBoxStyle.OkCancel, "Update Available") = MsgBoxResult.Ok Then
                                ' Explorer is started with the item's DownloadPath as its
                                ' argument, and CloseApplication follows only if the user chose
                                ' OK.
                                psi = New System.Diagnostics.ProcessStartInfo("explorer.exe", objOdi.DownloadPath)
                                System.Diagnostics.Process.Start(psi)
                                CloseApplication()
                            End If
                        Else
                            ' The queue key is the type, a hyphen and the version, e.g. "EIX-3.0".
                            ' An item already queued under that key, or a locked queue, suppresses
                            ' the prompt. VB's And evaluates both sides, so DownloadQueueLocked is
                            ' called even when the item already exists.
                            If Not ModDatabaseHandler.DownloadQueueItemExists(objOdi.Type, objOdi.Type & "-" & objOdi.Version.ToString) And Not DownloadQueueLocked() Then
                                If DisplayUserDialog("A new version of the " & strIDXTypeFull & " is available." & ControlChars.NewLine & ControlChars.NewLine & "Do you want to download it now?", MsgBoxStyle.OkCancel, "Updated " & strIDXTypeFull) = MsgBoxResult.Ok Then
                                    ' Queues the single item as a one-element array and marks the
                                    ' result as a started download.
                                    ModDownloadHandler.AddItemToDownloadQueue(New OtherDownloadItem() {objOdi})
                                    blDLStarted = True
                                End If
                            End If
                        End If
                    Else
                        ' Only the desktop application type reports that nothing is newer, and
                        ' only when blVerbose is True.
                        If strDownloadType = "NNC" Then
                            If blVerbose Then
                                DisplayUserDialog("No updates to the " & strIDXTypeFull & " are available for the moment.", MsgBoxStyle.Information, "No Updates")
                            End If
                        End If
                    End If
                End If
            End If
        Next
        ' Reached when no non-debug item of this type was listed at all. Matching items that are
        ' not newer are reported inside the loop, once per item.
        If Not blAnyUpdate Then
            If strDownloadType = "NNC" Then
                If blVerbose Then
                    DisplayUserDialog("No updates to the " & strIDXTypeFull & " are available for the moment.", MsgBoxStyle.Information, "No Updates")
                End If
            End If
        End If
        Return blDLStarted
    End Function

    ''' <summary>
    ''' Navigates the shared media browser. src is the lowercase application name followed directly
    ''' by the version (a name "Charts" and version 1.2 give "charts1.2"), and uk carries the user
    ''' key. Any other strPage value does nothing.
    ''' </summary>
    Public Sub OpenMediaBrowserPage(ByVal strPage As String)
        If strPage = "MEDIALIBRARY" Then
            Init.Framework.WebBrowserMedia.Navigate(Init.Framework.strServerDomain & "/eltadex/medialibrary/default.asp?src=" & Init.Framework.strApplicationName.ToLower & AppVersion.ToString & "&uk=" & Init.Framework.strUserKey)
        ElseIf strPage = "ONLINEHELP" Then
            ' Online help first selects the Learning Center tab and its online contents page, then
            ' navigates the same browser.
            Init.Framework.TabControlFramework.SelectedTab = Init.Framework.TabPageFrameworkLearningCenter
            Init.Framework.TabControlLearningCenter.SelectedTab = Init.Framework.TabPageLearningCenterOnlineContents

            Init.Framework.WebBrowserMedia.Navigate(Init.Framework.strServerDomain & "/eltadex/onlinehelp/default.asp?src=" & Init.Framework.strApplicationName.ToLower & AppVersion.ToString & "&uk=" & Init.Framework.strUserKey)
        End If
    End Sub
    ''' <summary>
    ''' Reads downloaded file and extracts the files in it on the disk
    ''' </summary>
    ''' <param name="objDL">The Download object</param>
    ''' <param name="strFilePath">The Path to the file or empty string if it is the default string</param>
    Public Function InstallDownloadItem(ByVal objDL As Download, Optional ByVal strFilePath As String = "", Optional ByVal blCopyFileToOutputFolder As Boolean = True) As Boolean
        ' The default location is the download folder plus the download ID with a .dat extension,
        ' e.g. ID 42 gives "<download path>42.dat".
        If strFilePath.Length = 0 Then
            strFilePath = Init.strDownloadPath & objDL.ID & ".dat"
        End If
        Dim yProgressPercentage As Integer = 1
        Dim fsOutput As FileStream = Nothing
        Dim msInput As MemoryStream
        ' bufAry(4096) has 4097 elements, but every Read requests at most 4096 bytes.
        Dim bufAry(4096) As Byte
        Dim count As Integer
        Dim entry As ZipEntry
        Dim bRetrieveData As Boolean = True
        Dim zinput2 As ZipInputStream
        ' Three candidate zip passwords. pwd is a salted SHA256 hash of the lowercase external ID,
        ' pwd2 is the SimpleCrypt result of a fixed prefix plus that ID, and pwd3 is a fixed
        ' string used for every type other than APT, ENC and VID.
        Dim pwd2 As String = ModSecurityHandler.SimpleCrypt("kund2001" & objDL.ExternalID.ToLower)
        Dim pwd As String = SimpleHash.ComputeHash(objDL.ExternalID.ToLower, "SHA256", System.Text.Encoding.UTF8.GetBytes("bFUjQkg4JhVmqtpv"))
        Dim pwd3 As String = "kund2001"
        Dim pwdfound As Boolean = False
        Dim strParts() As String

        ' If the file cannot be opened, the user sees a dialog and the method returns False before
        ' any file or database change.
        Try
            zinput2 = New ZipInputStream(New FileStream(strFilePath, FileMode.Open, FileAccess.Read))
        Catch ex As Exception
            DisplayUserDialog("The downloaded file for " & objDL.Name & " could not be opened." & ControlChars.NewLine & ControlChars.NewLine & "File: " & strFilePath & ControlChars.NewLine & ControlChars.NewLine & "Error: " & ex.Message, MsgBoxStyle.Critical, "Read downloaded file", True, "Error reading download file " & strFilePath & ", error: " & ex.Message)
            Return False
        End Try
        ' Probe step: with the chosen password, read the first entry and its first block. Any
        ' exception is treated as a wrong password and switches pwd to pwd2, so pwdfound is True
        ' when the hashed password failed. The switch affects only APT, ENC and VID, the types
        ' that use pwd.
        If (Not zinput2 Is Nothing) Then
            If (objDL.Type = "APT") Then
                zinput2.Password = pwd
            ElseIf (objDL.Type = "ENC") Then
                zinput2.Password = pwd
            ElseIf objDL.Type = "VID" Then
                zinput2.Password = pwd
            Else
                zinput2.Password = pwd3
            End If
            Try
                entry = zinput2.GetNextEntry()
                If Not (entry Is Nothing) Then
                    If Not (entry.IsDirectory) Then
                        count = zinput2.Read(bufAry, 0, 4096)
                    End If
                End If
            Catch
                pwdfound = True
            End Try
            If (pwdfound) Then
                pwd = pwd2
            End If
        End If

        ' The probe has already consumed part of the stream, so the file is reopened from the
        ' start. The password is then set again, possibly now to pwd2.
        If (Not zinput2 Is Nothing) Then
            zinput2.Close()
            zinput2 = New ZipInputStream(New FileStream(strFilePath, FileMode.Open, FileAccess.Read))
            If (objDL.Type = "APT") Then
                zinput2.Password = pwd
            ElseIf (objDL.Type = "ENC") Then
                zinput2.Password = pwd
            ElseIf (objDL.Type = "VID") Then
                zinput2.Password = pwd
            Else
                zinput2.Password = pwd3
            End If
        End If

        ' When requested, the whole downloaded archive (not its extracted entries) is copied into
        ' the data folder as <external id>.apt, .enc or .vid, or as enc\index.enc for EIX. An
        ' existing file is deleted first, and a failed delete aborts the install with False. AIX,
        ' VIX and DAC downloads are not copied.
        If blCopyFileToOutputFolder Then
            'Copy the file and overwrite if it exists
            If objDL.Type = "APT" Then
                Try
                    If System.IO.File.Exists(Init.strDataPath & "apt\" & objDL.ExternalID.ToLower & ".apt") Then
                        System.IO.File.Delete(Init.strDataPath & "apt\" & objDL.ExternalID.ToLower & ".apt")
                    End If
                Catch ex As Exception
                    DisplayUserDialog("The old file for " & objDL.Name & " could not be deleted." & ControlChars.NewLine & ControlChars.NewLine & "File: " & Init.strDataPath & "apt\" & objDL.ExternalID.ToLower & ".apt" & ControlChars.NewLine & ControlChars.NewLine & "Error: " & ex.Message, MsgBoxStyle.Critical, "Remove old data file", True, "Error deleting file " & Init.strDataPath & "apt\" & objDL.ExternalID.ToLower & ".apt, error: " & ex.Message)
                    bRetrieveData = False
                    zinput2.Close()
                    Return False
                End Try
                If bRetrieveData Then
                    System.IO.File.Copy(strFilePath, Init.strDataPath & "apt\" & objDL.ExternalID.ToLower & ".apt", True)
                End If
            ElseIf objDL.Type = "ENC" Then
                Try
                    If System.IO.File.Exists(Init.strDataPath & "enc\" & objDL.ExternalID.ToLower & ".enc") Then
                        System.IO.File.Delete(Init.strDataPath & "enc\" & objDL.ExternalID.ToLower & ".enc")
                    End If
                Catch ex As Exception
                    DisplayUserDialog("The old file for " & objDL.Name & " could not be deleted." & ControlChars.NewLine & ControlChars.NewLine & "File: " & Init.strDataPath & "enc\" & objDL.ExternalID.ToLower & ".enc" & ControlChars.NewLine & ControlChars.NewLine & "Error: " & ex.Message, MsgBoxStyle.Critical, "Remove old data file", True, "Error deleting file " & Init.strDataPath & "enc\" & objDL.ExternalID.ToLower & ".enc, error: " & ex.Message)
                    bRetrieveData = False
                    zinput2.Close()
                    Return False
                End Try
                If bRetrieveData Then
                    System.IO.File.Copy(strFilePath, Init.strDataPath & "enc\" & objDL.ExternalID.ToLower & ".enc", True)
                End If
            ElseIf objDL.Type = "VID" Then
                Try
                    If System.IO.File.Exists(Init.strDataPath & "vid\" & objDL.ExternalID.ToLower & ".vid") Then
                        System.IO.File.Delete(Init.strDataPath & "vid\" & objDL.ExternalID.ToLower & ".vid")
                    End If
                Catch ex As Exception
                    DisplayUserDialog("The old file for " & objDL.Name & " could not be deleted." & ControlChars.NewLine & ControlChars.NewLine & "File: " & Init.strDataPath & "vid\" & objDL.ExternalID.ToLower & ".vid" & ControlChars.NewLine & ControlChars.NewLine & "Error: " & ex.Message, MsgBoxStyle.Critical, "Remove old data file", True, "Error deleting file " & Init.strDataPath & "vid\" & objDL.ExternalID.ToLower & ".vid, error: " & ex.Message)
                    bRetrieveData = False
                    zinput2.Close()
                    Return False
                End Try
                If bRetrieveData Then
                    System.IO.File.Copy(strFilePath, Init.strDataPath & "vid\" & objDL.ExternalID.ToLower & ".vid", True)
                End If
            ElseIf objDL.Type = "EIX" Then
                Try
                    If System.IO.File.Exists(Init.strDataPath & "enc\index.enc") Then
                        System.IO.File.Delete(Init.strDataPath & "enc\index.enc")
                    End If
                Catch ex As Exception
                    DisplayUserDialog("The old file for index.enc could not be deleted." & ControlChars.NewLine & ControlChars.NewLine & "File: " & Init.strDataPath & "enc\index.enc" & ControlChars.NewLine & ControlChars.NewLine & "Error: " & ex.Message, MsgBoxStyle.Critical, "Remove old data file", True, "Error deleting file " & Init.strDataPath & "enc\index.enc, error: " & ex.Message)
                    bRetrieveData = False
                    zinput2.Close()
                    Return False
                End Try
                If bRetrieveData Then
                    ' After the copy, the existing enroute chart index records are cleared before
                    ' the entry loop creates IDX chart records. This clearing happens only when
                    ' blCopyFileToOutputFolder is True.
                    System.IO.File.Copy(strFilePath, Init.strDataPath & "enc\index.enc", True)
                End If
                'delete the old enroute chart index records
                ModDatabaseHandler.DeleteEnrouteChartIndexFiles()
            End If
        End If

        ' First read of the reopened archive. An exception here is shown to the user as a decrypt
        ' failure, and the method returns False.
        Try
            entry = zinput2.GetNextEntry
        Catch ex As Exception
            DisplayUserDialog("The downloaded file for " & objDL.Name & " could not be opened." & ControlChars.NewLine & ControlChars.NewLine & "File: " & strFilePath & ControlChars.NewLine & ControlChars.NewLine & "Error: " & ex.Message, MsgBoxStyle.Critical, "Decrypt downloaded file", True, "Error decrypting download file " & strFilePath & ", error: " & ex.Message)
            zinput2.Close()
            Return False
        End Try

        ModErrorHandler.SetErrorLog("Installation for " & objDL.ExternalID & " initializing")
        'Readfile
        Do Until entry Is Nothing
            If (Not bRetrieveData) Then Exit Do
            If Not entry.IsDirectory Then
                If objDL.Type = "APT" Then
                    count = zinput2.Read(bufAry, 0, 4096)
                    'Read the Data XML file
                    If entry.Name = "aptinfo.xml" Then
                        ' The filled stream is left positioned at its end; ReadAirportXML rewinds
                        ' it before loading.
                        msInput = New MemoryStream
                        Do While count > 0
                            msInput.Write(bufAry, 0, count)
                            count = zinput2.Read(bufAry, 0, 4096)
                        Loop
                        ReadAirportXML(objDL, msInput)
                        msInput.Close()
                    End If
                End If
                If objDL.Type = "ENC" Then
                    count = zinput2.Read(bufAry, 0, 4096)
                    'Read the Data XML file
                    If entry.Name = "encinfo.xml" Then
                        msInput = New MemoryStream
                        Do While count > 0
                            msInput.Write(bufAry, 0, count)
                            count = zinput2.Read(bufAry, 0, 4096)
                        Loop
                        ReadEnrouteChartXML(objDL, msInput)
                        msInput.Close()
                    End If
                End If
                If objDL.Type = "VID" Then
                    count = zinput2.Read(bufAry, 0, 4096)
                    'Read the Data XML file
                    If entry.Name = "vidinfo.xml" Then
                        msInput = New MemoryStream
                        Do While count > 0
                            msInput.Write(bufAry, 0, count)
                            count = zinput2.Read(bufAry, 0, 4096)
                        Loop
                        ReadVideoXML(objDL, msInput)
                        msInput.Close()
                    End If
                End If
                If objDL.Type = "AIX" Then
                    count = zinput2.Read(bufAry, 0, 4096)
                    If (entry.Name = "aptidx.xml") Then
                        msInput = New MemoryStream
                        Do While count > 0
                            msInput.Write(bufAry, 0, count)
                            count = zinput2.Read(bufAry, 0, 4096)
                        Loop

                        ReadAirportIndexXML(objDL, msInput)
                        msInput.Close()
                    End If
                ElseIf objDL.Type = "VIX" Then
                    count = zinput2.Read(bufAry, 0, 4096)
                    If (entry.Name = "vididx.xml") Then
                        msInput = New MemoryStream
                        Do While count > 0
                            msInput.Write(bufAry, 0, count)
                            count = zinput2.Read(bufAry, 0, 4096)
                        Loop

                        ReadVideoIndexXML(objDL, msInput)
                        msInput.Close()
                    End If

                ElseIf objDL.Type = "EIX" Then
                    ' Unlike the other types, EIX reads data only from the entry whose name
                    ' matches.
                    If (entry.Name = "encidx.xml") Then
                        'Read the XML file
                        count = zinput2.Read(bufAry, 0, 4096)
                        msInput = New MemoryStream
                        Do While count > 0
                            msInput.Write(bufAry, 0, count)
                            count = zinput2.Read(bufAry, 0, 4096)
                        Loop
                        ReadEnrouteChartIndexXML(objDL, msInput)
                        msInput.Close()
                    ElseIf (Left(entry.Name, 4) = "IDX.") Then
                        strParts = Split(entry.Name, ".")
                        Dim objEnrouteChart As New EnrouteChart(Left(strParts(1), 12), "_IDX", strParts(1), 0, 0, True)
                        ModDatabaseHandler.CreateEnrouteChart(objEnrouteChart)
                    End If
                ElseIf objDL.Type = "DAC" Then
                    count = zinput2.Read(bufAry, 0, 4096)
                    ' Entries whose combined path resolves outside Init.strAppPath, such as
                    ' through ".." segments, or that do not form a valid path, are logged and
                    ' skipped instead of written.
                    If Not IsPathInsideFolder(Init.strAppPath, entry.Name) Then
                        ModErrorHandler.SetErrorLog("Skipping file " & entry.Name & ", it does not resolve inside " & Init.strAppPath)
                    Else
                        'Write to the output folder
                        If ModFileHandler.FileExists(Init.strAppPath & entry.Name) Then
                            Try
                                ' An existing file is renamed to its name plus "_bak" and the
                                ' digits ParseNumericOnString returns for the current date-time
                                ' text. If the rename fails, the install stops with False.
                                IO.File.Move(Init.strAppPath & entry.Name, Init.strAppPath & entry.Name & "_bak" & ParseNumericOnString(DateTime.Now.ToString))
                            Catch ex As Exception
                                ModErrorHandler.SetErrorLog("Error moving file " & Init.strAppPath & entry.Name & " to " & Init.strAppPath & entry.Name & "_bak" & ParseNumericOnString(DateTime.Now.ToString) & ", error: " & ex.Message)
                                zinput2.Close()
                                Return False
                            End Try
                        End If
                        Try
                            ' FileMode.Create creates or truncates the target. An IOException
                            ' while writing is logged and the loop continues, so the method can
                            ' still return True with that file incomplete. Other exception types
                            ' are not caught here.
                            fsOutput = New FileStream(Init.strAppPath & entry.Name, FileMode.Create, FileAccess.Write)
                            Do While count > 0
                                fsOutput.Write(bufAry, 0, count)
                                count = zinput2.Read(bufAry, 0, 4096)
                            Loop
                            fsOutput.Close()
                        Catch ex As IOException
                            ModErrorHandler.SetErrorLog("Error writing file " & Init.strAppPath & entry.Name & ", error: " & ex.Message)
                            If (Not fsOutput Is Nothing) Then
                                fsOutput.Close()
                            End If
                        End Try
                    End If
                End If
            End If
            Try
                ' An error while advancing is logged, and the method returns False.
                entry = zinput2.GetNextEntry
            Catch ex As Exception
                entry = Nothing
                ModErrorHandler.SetErrorLog("Error reading next entry in " & strFilePath & ", error: " & ex.Message)
                zinput2.Close()
                Return False
            End Try
        Loop

        If Not zinput2 Is Nothing Then
            zinput2.Close()
        End If
        If (Not fsOutput Is Nothing) Then
            fsOutput.Close()
        End If

        ' True means the entry loop reached the end of the archive; logged DAC write failures do
        ' not change it.
        Return True
    End Function

    ''' <summary>
    ''' Returns True only when strFolder &amp; strEntryName resolves to a path strictly below
    ''' strFolder; any failure to resolve counts as outside.
    ''' </summary>
    Private Function IsPathInsideFolder(ByVal strFolder As String, ByVal strEntryName As String) As Boolean
        Try
            ' Normalises the base to a full path ending in exactly one separator, so "C:\App" and
            ' "C:\App\" both become "C:\App\". A sibling such as "C:\AppData\x" then cannot match
            ' by prefix.
            Dim strBase As String = Path.GetFullPath(If(String.IsNullOrEmpty(strFolder), ".", strFolder)).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
            ' The entry name is appended to the raw folder string, as the caller does with
            ' Init.strAppPath & entry.Name. Under "C:\App\", "..\x.dll" resolves to "C:\x.dll" and
            ' fails, while "sub\a.dll" resolves to "C:\App\sub\a.dll" and passes.
            Dim strTarget As String = Path.GetFullPath(strFolder & strEntryName)
            ' The comparison ignores case. The length test rejects a name that resolves to the
            ' folder itself, such as an empty name.
            Return strTarget.StartsWith(strBase, StringComparison.OrdinalIgnoreCase) AndAlso strTarget.Length > strBase.Length
        Catch ex As Exception
            ' Any path GetFullPath rejects, e.g. one containing invalid characters, is reported as
            ' outside.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads downloaded Airport XML file and inserts the Airports in the database. It also inserts the Charts for an airport and Countries
    ''' </summary>
    ''' <param name="dl">The Download Object</param>
    ''' <param name="ms">The MemoryStream containing the XML to read</param>
    Public Sub ReadAirportXML(ByVal dl As Download, ByVal ms As MemoryStream)
        Dim doc As New XmlDocument()
        doc.PreserveWhitespace = True
        ' Setting XmlResolver to Nothing stops Load from fetching external resources such as DTDs.
        doc.XmlResolver = Nothing

        Dim objAirport As Airport
        Dim objChart As AirportChart
        Dim objCountry As Country

        Try
            ' The caller hands over a stream it has just written, positioned at its end; without
            ' this rewind, Load would see no data.
            ms.Position = 0

            'Read XML file
            doc.Load(ms)

            'Set default country = undefined
            objCountry = New Country("--", "(Undefined)")

            ' A placeholder airport with name "None" and undefined country "--" is inserted only
            ' if no record for this external ID exists. This guarantees that the final
            ' UpdateAirport has a row; fields found in the XML then overwrite the placeholder
            ' values.
            objAirport = New Airport(dl.ExternalID, "", "None", "None", objCountry, 0, 0, "", True)

            'Create airport only if it does not exist
            If Not ModDatabaseHandler.AirportExists(dl.ExternalID) Then
                ModDatabaseHandler.CreateAirport(objAirport)
            End If

            ' Only element nodes at document level are processed, which skips the declaration and
            ' any preserved whitespace nodes. Each element's children supply airport fields,
            ' country fields and tblChart blocks.
            For Each xChild As XmlNode In doc.ChildNodes
                If xChild.NodeType = XmlNodeType.Element Then
                    For Each xChildAirel1 As XmlNode In xChild.ChildNodes
                        ' Each field comes from the first child's value of the element with that
                        ' name. A field missing from the XML keeps its placeholder value.
                        If xChildAirel1.HasChildNodes And xChildAirel1.Name.Equals("icaoCode") Then
                            objAirport.ICAOCode = xChildAirel1.FirstChild.Value.ToString
                        End If
                        If xChildAirel1.HasChildNodes And xChildAirel1.Name.Equals("countryCode") Then
                            objCountry.CountryCode = xChildAirel1.FirstChild.Value.ToString
                        End If
                        If xChildAirel1.HasChildNodes And xChildAirel1.Name.Equals("countryName") Then
                            objCountry.CountryName = xChildAirel1.FirstChild.Value.ToString
                        End If
                        If xChildAirel1.HasChildNodes And xChildAirel1.Name.Equals("iataCode") Then
                            objAirport.IATACode = xChildAirel1.FirstChild.Value.ToString
                        End If
                        If xChildAirel1.HasChildNodes And xChildAirel1.Name.Equals("cityName") Then
                            objAirport.CityName = xChildAirel1.FirstChild.Value.ToString
                        End If
                        If xChildAirel1.HasChildNodes And xChildAirel1.Name.Equals("airportName") Then
                            objAirport.AirportName = xChildAirel1.FirstChild.Value.ToString
                        End If
                        If xChildAirel1.HasChildNodes And xChildAirel1.Name.Equals("batchNumber") Then
                            ' CInt throws InvalidCastException on non-numeric text. The
                            ' XmlException handler does not catch it, so it propagates to the
                            ' caller.
                            objAirport.BatchNumber = CInt(xChildAirel1.FirstChild.Value)
                        End If
                        If xChildAirel1.HasChildNodes And xChildAirel1.Name.Equals("source") Then
                            objAirport.Source = xChildAirel1.FirstChild.Value.ToString
                        End If
                        ' This runs for every child element, so the placeholder "None" becomes ""
                        ' after the first child unless a later airportName supplies a value.
                        If objAirport.AirportName = "None" Then
                            objAirport.AirportName = ""
                        End If
                        ' Each tblChart builds a fresh AirportChart from its chartCode, chartSize
                        ' and chartSlipInfo children, then updates or creates it by ChartCode
                        ' under this airport.
                        If xChildAirel1.Name.Equals("tblChart") Then
                            objChart = New AirportChart
                            For Each xChildChart As XmlNode In xChildAirel1.ChildNodes
                                If xChildChart.HasChildNodes And xChildChart.Name.Equals("chartCode") Then
                                    objChart.ChartCode = xChildChart.FirstChild.Value.ToString
                                End If
                                If xChildChart.HasChildNodes And xChildChart.Name.Equals("chartSize") Then
                                    objChart.ChartSize = CInt(xChildChart.FirstChild.Value)
                                End If
                                If xChildChart.HasChildNodes And xChildChart.Name.Equals("chartSlipInfo") Then
                                    objChart.ChartSlipInfo = xChildChart.FirstChild.Value.ToString
                                End If
                            Next
                            'Create or update Chart 
                            If ModDatabaseHandler.ChartExists(objChart.ChartCode) Then
                                ModDatabaseHandler.UpdateChart(dl.ExternalID, objChart)
                            Else
                                ModDatabaseHandler.CreateChart(dl.ExternalID, objChart)
                            End If
                        End If
                    Next

                    'Set isUpdated=0 on all charts
                    ModDatabaseHandler.DeleteOldCharts(dl.ExternalID)
                    ' Both calls run once per document-level element, after every tblChart in it
                    ' has been written, and are keyed only by the external ID.
                    ModDatabaseHandler.SetChartsNotUpdated(dl.ExternalID)

                    'Create or update Country
                    If ModDatabaseHandler.CountryExists(objCountry.CountryCode) Then
                        ' The country is matched by code. With no countryCode in the XML, the "--"
                        ' placeholder is created or updated as a country.
                        ModDatabaseHandler.UpdateCountry(objCountry.CountryCode, objCountry.CountryName)
                    Else
                        ModDatabaseHandler.CreateCountry(objCountry)
                    End If

                    'Update Airport
                    ModDatabaseHandler.UpdateAirport(dl.ExternalID, objAirport)
                End If
            Next

        Catch e As XmlException
            ' Only XML parse errors are caught and shown in a message box; database errors and
            ' CInt failures propagate.
            MsgBox("exception: " + e.Message)
        End Try
    End Sub

#End Region

End Module
