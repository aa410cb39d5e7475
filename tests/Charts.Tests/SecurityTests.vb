Imports System.Net
Imports Charts

''' <summary>
''' ModSecurityHandler through its callers: the offline-start counter of the sync bookkeeping and
''' the airport data export and import bound to the user name.
''' </summary>
Public Class SecurityTests

    ''' <summary>
    ''' Unregister in the Finally block removes the stored login even when an assertion fails,
    ''' because every test shares one database folder and TestApp.Start runs only once per run.
    ''' </summary>
    <Fact>
    Public Sub OfflineStartIsCountedOnTheStoredCounter()
        TestApp.Start()
        ' Registered as a login leaves it, and synced as ServerSyncOther leaves it
        Init.Framework.intUserID = 7
        ' Both settings below are encrypted under a key that starts with the user ID 7 and then
        ' the machine string. The same 7 is set on Framework.intUserID and stored as userID.
        Dim strMachine As String = "7" & ModLicensingHandler.GetComputerSpecificString()
        ModDatabaseHandler.SetProductSetting("accessToken", "token")
        ModDatabaseHandler.SetProductSetting("userID", 7)
        ModDatabaseHandler.SetProductSetting("machineIdent", ModLicensingHandler.GetComputerSpecificString())
        ' The last sync is stored encrypted as the current time in yyyy-MM-dd H:mm:ss form, so the
        ' login looks freshly synced.
        ModDatabaseHandler.SetProductSetting("lastOnline", ModSecurityHandler.AES_Encrypt(Now.ToString("yyyy-MM-dd H:mm:ss"), strMachine & "LAST_ONLINE_KEY_PLACEHOLDER"))
        ' The counter starts at "0", so the later "1" shows exactly one offline start was counted
        ' by one failed server call.
        ModDatabaseHandler.SetProductSetting("numOfflineStartsCr", ModSecurityHandler.AES_Encrypt("0", strMachine & "OFFLINE_STARTS_KEY_PLACEHOLDER"))
        Try
            ' The WebException is what a failed connection raises. The handler is expected to
            ' raise the encrypted counter and set the status panel to Offline.
            ModApplicationHandler.ServerRESTErrorHandler(Init.Framework, New WebException("No connection"))

            Assert.Equal("1", ModSecurityHandler.AES_Decrypt(ModDatabaseHandler.GetProductSetting("numOfflineStartsCr"), strMachine & "OFFLINE_STARTS_KEY_PLACEHOLDER"))
            Assert.Equal("Offline", Init.Framework.StatusBarMainPanelItemInfo4.Text)
        Finally
            ModLicensingHandler.Unregister()
        End Try
    End Sub

    <Fact>
    Public Sub AirportExportImportsAgainOnlyUnderTheSameUserName()
        TestApp.Start()
        Dim strAirportFile As String = Init.strDataPath & "apt\ekxp.apt"
        ' A three-byte file serves as the airport archive. This lets the test check, byte for
        ' byte, that a refused import leaves it alone and an accepted import writes it back.
        File.WriteAllBytes(strAirportFile, {1, 2, 3})
        Dim strExport As String = Path.GetTempFileName()
        Init.Framework.strUserName = "pilot.one"
        ' The export is made under pilot.one, and the import is then tried under another user
        ' name.
        ModFileHandler.GenerateAirportExportFile(strExport)

        Init.Framework.strUserName = "pilot.two"
        ' Both readers, by index and by stream, refuse it before deleting anything.
        For Each objRead As Action In {Sub() ModFileHandler.ReadAirportImportFile2(strExport), Sub() ModFileHandler.ReadAirportImportFile(strExport)}
            Dim lstTitles As New List(Of String)
            ' Titles of the dialogs shown while the reader runs are gathered in lstTitles. The
            ' next line checks them for the open-database message.
            Using ChartsTests.CloseDialogs(lstTitles)
                objRead()
            End Using
            Assert.Contains(lstTitles, Function(t) t.EndsWith("Open airport database"))
            Assert.Equal(New Byte() {1, 2, 3}, File.ReadAllBytes(strAirportFile))
        Next
        ' The archive is deleted before the matching-user import, so its reappearance proves the
        ' import wrote it.
        File.Delete(strAirportFile)

        Init.Framework.strUserName = "pilot.one"
        ModFileHandler.ReadAirportImportFile2(strExport)
        Assert.Equal(New Byte() {1, 2, 3}, File.ReadAllBytes(strAirportFile))
        ' A successful import is also expected to leave a db\app.data_REVISED file under the
        ' application folder.
        Assert.True(File.Exists(Init.strAppPath & "db\app.data_REVISED"))
    End Sub

End Class
