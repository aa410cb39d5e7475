Imports System.Globalization
Imports System.Reflection

Partial Module ModApplicationHandler

#Region "Enums"

    Public Enum enumLongLat
        Latitude
        Longitude
    End Enum

    Public Enum enumReturnformat
        NMEA
        WithSigns
    End Enum

#End Region

#Region "Startup"

    ''' <summary>
    ''' Used to re-enter ServerSyncOther and UpdateTreeviewsAfterSync on the thread that owns form.
    ''' </summary>
    Public Delegate Sub ServerSyncOtherDelegate(ByVal form As Form)
    Public Delegate Sub ServerRESTErrorHandlerDelegate(ByVal form As Form, ByVal err As Exception)

    ''' <summary>
    ''' Last start step of Main_Load: names and version, server and proxy settings, the login gate,
    ''' the download queue, the bookmark and route menus and the idle viewer toolbars. The overlay
    ''' then covers the tabs until the server sync (or the offline grant) fills the trees and
    ''' enables them.
    ''' </summary>
    Public Sub InitializeApplication()
        Init.AppVersion = Assembly.GetExecutingAssembly().GetName().Version
        Framework.strApplicationOwnerName = "Lorravo"
        Framework.strApplicationName = "Charts"

        ' Settings > Connection
        Framework.strServerDomain = GetProductSetting("serverDomain").ToString
        Init.CustomProxy = CBool(GetProductSetting("customProxy"))
        Init.ProxyServerURL = GetProductSetting("proxyServerURL").ToString
        Init.ProxyServerPort = GetProductSetting("proxyServerPort").ToString
        Init.CustomProxyCredentials = CBool(GetProductSetting("customProxyCredentials"))
        Init.ProxyServerCredentialsUsername = GetProductSetting("proxyCredentialsUsername").ToString
        Init.ProxyServerCredentialsPassword = GetProductSetting("proxyCredentialsPassword").ToString
        Init.ProxyServerCredentialsDomain = GetProductSetting("proxyCredentialsDomain").ToString

        ' The login dialog may change the server URL, so the links are set after it.
        ModLicensingHandler.ValidateLicense()
        SetWebAccountLink()
        SetSubscriptionLink()

        UpdateDownloadProcessTable()
        CreateBookmarksMenu()
        CreateRoutesMenu()
        ' No chart or video is open yet, so their toolbars start switched off.
        DeactivateAirportChartToolbar()
        DeactivateEnrouteChartToolbar()
        DeactivateVideoControls()

        Framework.Controls.SetChildIndex(Framework.PanelGUIOverlay, 0)
        Framework.TabControlFramework.Enabled = False
        ServerSync()
    End Sub

    ''' <summary>
    ''' Enables the tabs after a sync or the offline grant, and clears the Offline panel that the
    ''' offline path sets afterwards.
    ''' </summary>
    Public Sub EnableCoreGUI()
        Framework.TabControlFramework.Enabled = True
        With Framework.StatusBarMainPanelItemInfo4
            .Text = ""
            .ToolTipText = ""
            .Tag = Nothing
            .Icon = Nothing
        End With
    End Sub

#End Region

#Region "Sync callbacks"

    ''' <summary>
    ''' users/{id} answered, so the token holds. Runs on a thread-pool thread; asks for the access
    ''' data next.
    ''' </summary>
    Public Sub OnServerSync(ByVal response As OAuthUserResponseObject)
        Framework.strUserName = response.username
        ServerSyncUserAccess()
    End Sub

    Public Sub OnServerSyncFail(ByVal ex As Exception)
        ServerRESTErrorHandler(Framework, ex)
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. Any entry whose dates cover now is an active subscription; the
    ''' latest end among them is kept (encrypted) for GrantOfflineSubscription.
    ''' </summary>
    Public Sub OnServerSyncUserAccess(ByVal response As List(Of OAuthUserAccessObject))
        Dim dtNow As Date = Date.UtcNow
        Dim strSubscriptionEnd As String = ""

        Framework.dtSubscriptionStart = Date.MinValue
        Framework.dtSubscriptionEnd = Date.MinValue

        For Each objAccess As OAuthUserAccessObject In response
            Framework.arSubscriptions.Add(objAccess)
            If objAccess.date_active.ToUniversalTime <= dtNow AndAlso objAccess.date_expiry.ToUniversalTime >= dtNow Then
                Framework.blSubscription = True
                If objAccess.date_expiry.ToLocalTime > Framework.dtSubscriptionEnd Then
                    Framework.dtSubscriptionStart = objAccess.date_active.ToLocalTime
                    Framework.dtSubscriptionEnd = objAccess.date_expiry.ToLocalTime
                End If
            End If
        Next

        If Framework.blSubscription Then
            strSubscriptionEnd = ModSecurityHandler.AES_Encrypt(Framework.dtSubscriptionEnd.ToString("yyyy-MM-dd H:mm:ss", CultureInfo.InvariantCulture), Framework.intUserID.ToString & GetComputerSpecificString() & "SUBSCRIPTION_END_KEY_PLACEHOLDER")
        End If
        SetProductSetting("subscriptionEnd", strSubscriptionEnd)

        ServerSyncOther(Framework)
    End Sub

    Public Sub OnServerSyncUserAccessFail(ByVal ex As Exception)
        ServerRESTErrorHandler(Framework, ex)
    End Sub

#End Region

#Region "Subscription GUI"

    ''' <summary>
    ''' Subscribers download from the main tabs, so their index installations are hidden behind
    ''' ButtonIndexControl (as its click handler does); others see them.
    ''' </summary>
    Public Sub UpdateSubscriptionGUI()
        With Framework
            .PanelIndexControl.Visible = .blSubscription
            If .blSubscription Then
                .TabControlDownloadItems.Visible = False
                .TabControlDownloadItems.Height = 1
                .SplitterDownload.Enabled = False
                .ButtonIndexControl.Text = "Show index installations"
                .TabControlDownloadItems.SelectedTab = .TabPageDownloadOtherDownloads
            ElseIf Not .TabControlDownloadItems.Visible Then
                .TabControlDownloadItems.Visible = True
                .TabControlDownloadItems.Height = 300
                .SplitterDownload.Enabled = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Refills the airport tree, the enroute list and the video list, whose locks depend on
    ''' blSubscription. Re-enters itself on the thread that owns form.
    ''' </summary>
    Public Sub UpdateTreeviewsAfterSync(ByVal form As Form)
        If form.InvokeRequired Then
            form.Invoke(New ServerSyncOtherDelegate(AddressOf UpdateTreeviewsAfterSync), New Object() {form})
        Else
            ModDatabaseHandler.PrintAirportListByCountry(0)
            ModDatabaseHandler.PrintEnrouteChartList(False)
            ModDatabaseHandler.PrintVideoList("videoCategory")
        End If
    End Sub

    ''' <summary>
    ''' Tells the user once when the subscription has started or ended since the last notice;
    ''' activeSubscription holds the state last told.
    ''' </summary>
    Public Sub PerformSubscriptionNotification()
        If CBool(GetProductSetting("activeSubscription")) = Framework.blSubscription Then Return

        SetProductSetting("activeSubscription", Framework.blSubscription)
        SetProductSetting("lastSubscriptionNotification", Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))

        If Framework.blSubscription Then
            DisplayUserDialog("Your Charts Subscription is active until " & FormatSubscriptionDate(Framework.dtSubscriptionEnd, True) & ".", MsgBoxStyle.Information, "Charts Subscription")
        Else
            DisplayUserDialog("Your Charts Subscription has ended. Only the demo contents can be downloaded and updated." & vbNewLine & vbNewLine & "See Help -> Charts Subscription to subscribe again.", MsgBoxStyle.Information, "Charts Subscription")
        End If
    End Sub

    ''' <summary>
    ''' For example 15 December 2026 (long) or 15/12/2026 (short), in the en-GB culture the program
    ''' runs in.
    ''' </summary>
    Public Function FormatSubscriptionDate(ByVal dtDate As DateTime, ByVal blLong As Boolean) As String
        If blLong Then Return dtDate.ToLongDateString
        Return dtDate.ToShortDateString
    End Function

#End Region

End Module
