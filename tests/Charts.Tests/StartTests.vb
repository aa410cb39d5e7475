Imports System.Net
Imports System.Threading

''' <summary>
''' Start, login gate, offline start and settings, through InitializeApplication,
''' ModLicensingHandler.ValidateLicense with FormRegisterProduct, and FormSettings' OK button.
''' Message boxes the program shows are closed by a DialogWatcher, which also answers the login
''' dialog; the server is a small REST listener on 127.0.0.1 or a port nothing listens on.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowComesUpFilledFromTheDatabase()
        TestApp.Start()
        ' The server URL is a port nothing listens on, so the start cannot reach a server. The
        ' last sync was one day ago with no offline starts, so offline use is granted.
        Register("http://127.0.0.1:" & LocalServer.FreePort(), Now.AddDays(-1), 0)
        ' The index items are stored first so the country, enroute and video trees have entries to
        ' fill in.
        CreateAirportOnlineIndexItem(New AirportIndexItem With {.ICAOCode = "NZAA", .CountryCode = "NZ", .CountryName = "New Zealand", .CityName = "Auckland", .AirportName = "Auckland", .BatchNumber = 3})
        CreateEnrouteOnlineIndexItem(New EnrouteChartIndexItem With {.ChartCode = "NZ01H", .ChartRegion = "Pacific", .ChartName = "NZ 01H", .BatchNumber = 2})
        CreateVideoOnlineIndexItem(New VideoIndexItem(New Video("TEASER1", "Teaser", "Basics", 10, 60, 1, 0, "20260101", "", "Lorravo", "", "", 1, False, False), "TEASER1.zip", "vid/", "", 0, 0, 0, "", False))
        Dim objHandle As IntPtr = Init.Framework.Handle
        ' The panel is cleared so WaitFor only succeeds once this start sets Offline again.
        Init.Framework.StatusBarMainPanelItemInfo4.Text = ""

        ' With no passwords, the watcher only closes message boxes. An empty title list proves the
        ' start showed none.
        Using objDialogs As New DialogWatcher
            ModApplicationHandler.InitializeApplication()
            ' The offline grant may come back before InitializeApplication returns; the status text
            ' is the last thing it sets.
            WaitFor(Function() Init.Framework.StatusBarMainPanelItemInfo4.Text = "Offline")
            Assert.Empty(objDialogs.lstTitles)
        End Using

        With Init.Framework
            Assert.Equal("Lorravo Charts", .strApplicationOwnerName & " " & .strApplicationName)
            Assert.NotNull(Init.AppVersion)
            Assert.False(.PanelGUIOverlay.Visible)
            Assert.True(.TabControlFramework.Enabled)
            Assert.Contains(.TreeViewCountries.Nodes.Cast(Of TreeNode), Function(n) n.Text = "New Zealand (NZ)")
            Assert.Contains(.TreeViewEnrouteCharts.Nodes.Cast(Of TreeNode), Function(n) n.Text.Trim = "Pacific")
            Assert.NotEmpty(.TreeViewVideos.Nodes)
        End With

        ' A click on the Offline panel syncs again (ServerSync); once the server answers, the panel
        ' is cleared. The download queue is kept from starting.
        Using objServer As LocalServer = RestServer(), objDialogs As New DialogWatcher
            ' The live server replaces the dead one, so the sync triggered here gets answers.
            Init.Framework.strServerDomain = objServer.strDomain
            Init.Framework.doPerformDownloads = True
            ModApplicationHandler.ServerSync()
            WaitFor(Function() Init.Framework.StatusBarMainPanelItemInfo4.Text = "")
            Init.Framework.doPerformDownloads = False
        End Using
        ' A successful sync leaves no Tag on the Offline panel.
        Assert.Null(Init.Framework.StatusBarMainPanelItemInfo4.Tag)
    End Sub

    <Fact>
    Public Sub OfflineStartsEndAtTheLimitAndAfterAWeek()
        TestApp.Start()
        ' Six days since the last sync and one start below the maximum: offline use is still
        ' granted.
        Register("http://127.0.0.1:" & LocalServer.FreePort(), Now.AddDays(-6), ModLicensingHandler.intOfflineStartsMax - 1)
        Assert.True(ModLicensingHandler.GrantOfflineUse())
        ' Same age but already at the maximum number of offline starts: refused.
        Register("http://127.0.0.1:" & LocalServer.FreePort(), Now.AddDays(-6), ModLicensingHandler.intOfflineStartsMax)
        Assert.False(ModLicensingHandler.GrantOfflineUse())
        ' Eight days since the last sync is refused even with no offline starts. The day limit
        ' therefore lies between six and eight days.
        Register("http://127.0.0.1:" & LocalServer.FreePort(), Now.AddDays(-8), 0)
        Assert.False(ModLicensingHandler.GrantOfflineUse())
        ' A stored machine identity that differs from GetComputerSpecificString fails the machine
        ' check.
        SetProductSetting("machineIdent", "another machine")
        Assert.False(ModLicensingHandler.MachineRegistrationOK())
    End Sub

    <Fact>
    Public Sub UnregisteredMachineLogsInAndAWrongPasswordStoresNothing()
        TestApp.Start()
        Dim strServer As String
        ' The first password is refused by RestServer and the second accepted. This yields the
        ' refusal box and then the success box.
        Using objServer As LocalServer = RestServer(), objDialogs As New DialogWatcher("wrong", "right")
            ' Started with the old server stored; the login dialog's Connection Settings choose this one.
            strServer = objServer.strDomain
            ' Unregister removes the login, so InitializeApplication has to show the login dialog.
            ModLicensingHandler.Unregister()
            ' The stored server is a dead port. The watcher replaces it with strServer through
            ' Connection Settings before any login attempt.
            SetProductSetting("serverDomain", "http://127.0.0.1:" & LocalServer.FreePort())
            objDialogs.strServerURL = strServer
            Init.Framework.doPerformDownloads = True
            ModApplicationHandler.InitializeApplication()
            ' The main tab control is enabled only once the login gate is passed, which marks the
            ' end of the start.
            WaitFor(Function() Init.Framework.TabControlFramework.Enabled)
            Init.Framework.doPerformDownloads = False

            Assert.EndsWith("Couldn't verify account.", objDialogs.lstTitles(0))
            ' Registration was read while the refusal box was still open, so this shows the wrong
            ' password stored no login.
            Assert.False(objDialogs.blRegisteredAfterRefusal)
            Assert.EndsWith("Login Successful", objDialogs.lstTitles(1))
        End Using
        ' The subscription link is built from the server chosen in the dialog, not from the one
        ' stored before the start.
        Assert.Equal(strServer & "/Subscription.aspx", Init.Framework.strSubscriptionLink)
        Assert.Equal("tok-1", GetProductSetting("accessToken"))
        Assert.Equal(42, CInt(GetProductSetting("userID")))
        Assert.Equal(42, Init.Framework.intUserID)
        Assert.Equal("tok-1", Init.Framework.strAccessToken)
        Assert.True(ModLicensingHandler.MachineRegistrationOK())
    End Sub

    <Fact>
    Public Sub SettingSavedInSettingsIsThereOnTheNextStart()
        TestApp.Start()
        ModLicensingHandler.Unregister()
        Init.Settings = New FormSettings(1)
        Init.Settings.Show()
        Init.Settings.TextBoxConnectionServerURL.Text = "http://127.0.0.1:8123"
        Init.Settings.RadioButtonGeneralUnitsEnglish.Checked = True
        ' The OK button saves the form's values into the product settings and registry.
        Init.Settings.ButtonOK.PerformClick()

        ' PerformDatabaseModifications repeats the database step of a start, as TestApp.Start runs
        ' it.
        ModApplicationHandler.PerformDatabaseModifications()
        Assert.Equal("http://127.0.0.1:8123", GetProductSetting("serverDomain"))
        Assert.Equal("ENGLISH", GetProductSetting("systemUnits"))
        ' A Proxy value is written to the registry even though no proxy was entered, and it holds
        ' an empty string.
        Assert.True(ModRegistryHandler.ValueExists(Microsoft.Win32.Registry.CurrentUser, Init.strRegPath, "Proxy", False))
        Assert.Equal("", ModRegistryHandler.GetValue(Microsoft.Win32.Registry.CurrentUser, "Proxy", Init.strRegPath, False))
    End Sub

    ''' <summary>
    ''' Stores a login of user 42 on this machine with its last sync and offline start count as
    ''' ServerSyncOther and ServerRESTErrorHandler keep them, and points the server URL at strDomain.
    ''' </summary>
    Private Shared Sub Register(ByVal strDomain As String, ByVal dtLastOnline As Date, ByVal intOfflineStarts As Integer)
        ' Registers user 42 on this machine with token tok-1 and the given server URL.
        SetProductSetting("serverDomain", strDomain)
        SetProductSetting("accessToken", "tok-1")
        SetProductSetting("userID", 42)
        SetProductSetting("machineIdent", GetComputerSpecificString())
        Init.Framework.intUserID = 42
        ' Both values are encrypted with keys from OfflineKey, and the date uses the yyyy-MM-dd
        ' H:mm:ss form.
        SetProductSetting("lastOnline", ModSecurityHandler.AES_Encrypt(dtLastOnline.ToString("yyyy-MM-dd H:mm:ss"), OfflineKey("LAST_ONLINE_KEY_PLACEHOLDER")))
        SetProductSetting("numOfflineStartsCr", ModSecurityHandler.AES_Encrypt(intOfflineStarts.ToString, OfflineKey("OFFLINE_STARTS_KEY_PLACEHOLDER")))
    End Sub

    ''' <summary>
    ''' The key joins user ID 42, the machine string and a suffix, so a different user ID or machine
    ''' string gives a different key.
    ''' </summary>
    Private Shared Function OfflineKey(ByVal strPlaceholder As String) As String
        Return "42" & GetComputerSpecificString() & strPlaceholder
    End Function

    ''' <summary>
    ''' Polls every 20 ms for up to 20 seconds, pumping messages between checks. The final assertion
    ''' evaluates the condition again, so a timeout fails the test.
    ''' </summary>
    Private Shared Sub WaitFor(ByVal fnDone As Func(Of Boolean))
        Dim dtEnd As Date = Date.Now.AddSeconds(20)
        Do Until fnDone() OrElse Date.Now > dtEnd
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Assert.True(fnDone())
    End Sub

    ''' <summary>
    ''' While alive, closes each message box once (keeping its title) and, while the login dialog is
    ''' open, logs in as pilot with the next password after the previous attempt was answered.
    ''' </summary>
    Private Class DialogWatcher
        Implements IDisposable

        Public lstTitles As New List(Of String)
        Public blRegisteredAfterRefusal As Boolean
        ''' <summary>When set, entered first through the login dialog's Connection Settings.</summary>
        Public strServerURL As String
        Private arPasswords() As String
        Private intAttempts As Integer
        Private blSettingsOpened As Boolean
        Private lstSeen As New List(Of Form)
        ''' <summary>
        ''' The timer fires on thread-pool threads, which is why every action on a form below goes
        ''' through BeginInvoke.
        ''' </summary>
        Private objTimer As Threading.Timer

        Public Sub New(ParamArray arPasswords() As String)
            Me.arPasswords = arPasswords
            objTimer = New Threading.Timer(AddressOf Tick, Nothing, 100, 100)
        End Sub

        Private Sub Tick(ByVal objState As Object)
            ' TryEnter skips a tick while the previous one is still running, so two ticks never
            ' work on the same form at once.
            If Not Monitor.TryEnter(Me) Then Return
            Try
                ' OpenForms is copied to an array before the loop. The InvalidOperationException
                ' catch covers the collection changing while it is copied.
                For Each objForm As Form In Application.OpenForms.Cast(Of Form).ToArray
                    ' Forms without a handle are skipped until a later tick. lstSeen makes each
                    ' message box count only once.
                    If lstSeen.Contains(objForm) OrElse Not objForm.IsHandleCreated Then Continue For
                    If objForm.GetType.Name = "MessageBoxForm" Then
                        lstSeen.Add(objForm)
                        ' Registration is read while the refusal box is still open, before the
                        ' next login attempt can store anything.
                        If objForm.Text.EndsWith("Couldn't verify account.") Then blRegisteredAfterRefusal = ModLicensingHandler.MachineRegistrationOK()
                        lstTitles.Add(objForm.Text)
                        objForm.BeginInvoke(New MethodInvoker(AddressOf objForm.Close))
                    ElseIf TypeOf objForm Is FormSettings AndAlso strServerURL IsNot Nothing Then
                        Dim objSettings As FormSettings = objForm
                        Dim strURL As String = strServerURL
                        strServerURL = Nothing
                        objSettings.BeginInvoke(New MethodInvoker(Sub()
                                                                      objSettings.TextBoxConnectionServerURL.Text = strURL
                                                                      objSettings.ButtonOK.PerformClick()
                                                                  End Sub))
                    ElseIf TypeOf objForm Is FormRegisterProduct AndAlso strServerURL IsNot Nothing Then
                        ' While a server URL is pending, the login form opens Connection Settings
                        ' instead of logging in. blSettingsOpened stops repeat clicks before the
                        ' settings form appears.
                        If Not blSettingsOpened Then objForm.BeginInvoke(New MethodInvoker(AddressOf CType(objForm, FormRegisterProduct).ButtonConnectionSettings.PerformClick))
                        blSettingsOpened = True
                    ElseIf TypeOf objForm Is FormRegisterProduct AndAlso intAttempts = lstTitles.Count AndAlso intAttempts < arPasswords.Length Then
                        Dim objLogin As FormRegisterProduct = objForm
                        Dim strPassword As String = arPasswords(intAttempts)
                        intAttempts += 1
                        objLogin.BeginInvoke(New MethodInvoker(Sub()
                                                                   objLogin.TextBoxUserName.Text = "pilot"
                                                                   objLogin.TextBoxPassword.Text = strPassword
                                                                   objLogin.ButtonLogin.PerformClick()
                                                               End Sub))
                    End If
                Next
            Catch ex As InvalidOperationException
            Finally
                Monitor.Exit(Me)
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            objTimer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' POST /api/1/token?grant_type=password: user pilot with password right gets token tok-1 and
    ''' user 42; GET users/42 and its access data (none) answer; anything else gets 401.
    ''' </summary>
    Private Shared Function RestServer() As LocalServer
        ' Every request body is read whole. A request that matches none of the paths gets 401 with
        ' an empty body.
        Return New LocalServer(Sub(objContext)
                                   Dim strBody As String = New StreamReader(objContext.Request.InputStream).ReadToEnd
                                   Dim bytReply() As Byte = {}
                                   ' The login check matches literal JSON fragments, so the
                                   ' request must put no spaces around the colons.
                                   If objContext.Request.Url.AbsolutePath = "/api/1/token" AndAlso strBody.Contains("""username"":""pilot""") AndAlso strBody.Contains("""user_password"":""right""") Then
                                       bytReply = Text.Encoding.UTF8.GetBytes("{""token"":""tok-1"",""user"":{""user_id"":42,""username"":""pilot""}}")
                                   ElseIf objContext.Request.Url.AbsolutePath = "/api/1/users/42" Then
                                       bytReply = Text.Encoding.UTF8.GetBytes("{""user_id"":42,""username"":""pilot""}")
                                   ElseIf objContext.Request.Url.AbsolutePath = "/api/1/users/42/access/data" Then
                                       bytReply = Text.Encoding.UTF8.GetBytes("[]")
                                   Else
                                       objContext.Response.StatusCode = 401
                                   End If
                                   objContext.Response.OutputStream.Write(bytReply, 0, bytReply.Length)
                               End Sub)
    End Function

End Class
