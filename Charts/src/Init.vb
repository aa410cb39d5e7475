' Startup module for the program, also holding process-wide state: references to the forms, folder
' paths, proxy settings and constants. Main fixes the thread culture and resolves the application
' folder from the registry, trying per-user first and then machine-wide. It derives the data, log
' and download folders from that folder. It then configures and initializes the VLC video library
' from the dll folder beside the executable. Last, it creates the main form, logs the video
' settings, and shows that form modally until it closes.
Option Strict Off
Option Explicit On

Imports System.Threading
Imports System.Globalization
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.OleDb
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Management
Imports Microsoft.Win32

Module Init

    ''' <summary>
    ''' Main window, created in Main; closing it returns from Main.
    ''' </summary>
    Public Framework As FormMain

    Public BookmarksAdd As FormChartBookmarksAdd
    Public BookmarksAddFolderNew As FormChartBookmarksAddFolderNew
    Public BookmarksOrganize As FormChartBookmarksOrganize
    Public BookmarksOrganizeFolderNew As FormChartBookmarksOrganizeFolderNew
    Public BookmarksOrganizeRename As FormChartBookmarksOrganizeRename
    Public BookmarksOrganizeMoveToFolder As FormChartBookmarksOrganizeMoveToFolder

    Public RouteAirport As FormRouteAirport

    Public RouteSave As FormRouteSave
    Public RouteSaveFolderNew As FormRouteSaveFolderNew
    Public RouteRename As FormRouteRename
    Public RouteOpen As FormRouteOpen
    Public RoutesOrganize As FormRoutesOrganize
    Public RoutesOrganizeFolderNew As FormRoutesOrganizeFolderNew
    Public RoutesOrganizeRename As FormRoutesOrganizeRename
    Public RoutesOrganizeMoveToFolder As FormRoutesOrganizeMoveToFolder
    Public RouteAirportBrowse As FormRouteAirportBrowse

    Public About As FormAbout
    Public Find As FormFind
    Public RegisterProduct As FormRegisterProduct
    Public WithEvents HelpBox As FormHelpBox
    Public Settings As FormSettings
    Public GenericProgress As FormGenericProgress
    Public Restore As FormRestore
    Public PasswordConfirmation As FormPasswordConfirmation
    Public InfoSubscription As FormInfoSubscription
    Public Note As FormChartNote
    Public Splash As FormSplash
    Public AppVersion As Version
    Public TiledPrinting As FormTiledPrinting

    ''' <summary>
    ''' Main sets these paths; the data, log and download paths are strAppPath plus a subfolder name
    ''' and a trailing backslash.
    ''' </summary>
    Public strAppInstallPath As String
    Public strAppPath As String
    Public strDataPath As String
    Public strLogPath As String
    Public strDownloadPath As String

    Public strAppPathLegacyA As String
    Public strAppPathLegacyB As String
    Public strAppPathLegacyC As String

    Public CustomProxy As Boolean
    Public ProxyServerURL As String
    Public ProxyServerPort As String
    Public CustomProxyCredentials As Boolean
    Public ProxyServerCredentialsUsername As String
    Public ProxyServerCredentialsPassword As String
    Public ProxyServerCredentialsDomain As String

    Public blCancelDownload As Boolean = False

    Public Const strAppEdition As String = "NDACBPR"
    Public Const strAppVersionShort As String = "020"

    Public Const strRegPath As String = "Software\\Lorravo\\Charts\\"
    Public Const strRegPathLegacyVer010 As String = "Software\\Lorravo\\nDAC\\Base Pro 1.0\\"
    Public Const strRegPathLegacyVer020 As String = "Software\\Lorravo\\nDAC\\2.0\\"
    Public Const strRegPathLegacyVer030 As String = "Software\\Lorravo\\nDAC\\nDAC 3\\"

    ''' <summary>
    ''' Account-state codes, each a distinct integer from 0 to 5.
    ''' </summary>
    Public Const ACCT_UNLINKED As Integer = 0
    Public Const ACCT_LINKED_PP As Integer = 1
    Public Const ACCT_LINKED_CC As Integer = 2
    Public Const ACCT_OUTSTANDING As Integer = 3
    Public Const ACCT_UNKNOWN As Integer = 4
    Public Const ACCT_MULTILOGIN As Integer = 5

    ''' <summary>
    ''' Being constants, these can only be changed by rebuilding.
    ''' </summary>
    Public Const blDebugMode As Boolean = False
    Public Const blSkipRegcheckMode As Boolean = False

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for COM-based features such as the clipboard
    ''' and common dialogs.
    ''' </summary>
    <STAThread()>
    Public Sub Main()

        ' Default VLC network cache, held as a string because it is appended directly into the
        ' option text.
        Dim strStreamBuffer As String = "10000"
        Dim strPluginPath As String
        Dim strProxy As String = ""

        ' Passing False for useUserOverride stops the user's regional settings from changing
        ' number and date formatting on this thread.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB", False)
        Application.EnableVisualStyles()

        ValidatePath(Registry.CurrentUser, strRegPath)

        ' A per-user AppPath takes priority; otherwise the machine-wide value is copied into the
        ' per-user key, so later starts take the first branch.
        If ValueExists(Registry.CurrentUser, strRegPath, "AppPath", False) = True Then
            strAppPath = GetValue(Registry.CurrentUser, "AppPath", strRegPath, False)
        Else
            strAppPath = GetValue(Registry.LocalMachine, "AppPath", strRegPath, False)
            SetValue(Registry.CurrentUser, "AppPath", strAppPath, RegistryValueKind.String, strRegPath)
        End If

        ' With no installer-written AppPath, the install folder is the data folder. It is taken as
        ' an absolute path, because Mono maps backslash paths only when they are absolute.
        If String.IsNullOrEmpty(strAppPath) Then strAppPath = Application.StartupPath & "\"

        ' Legacy paths are read only from the machine-wide key, and Main does not use them
        ' further.
        strAppPathLegacyA = GetValue(Registry.LocalMachine, "AppPathLegacyA", strRegPath, False)
        strAppPathLegacyB = GetValue(Registry.LocalMachine, "AppPathLegacyB", strRegPath, False)
        strAppPathLegacyC = GetValue(Registry.LocalMachine, "AppPathLegacyC", strRegPath, False)

        ' Derivations assume strAppPath ends with a backslash: with an AppPath of C:\X\, the data
        ' folder is C:\X\data\.
        strDataPath = strAppPath & "data\"
        ' The install path comes only from the machine-wide key and has no fallback.
        strAppInstallPath = GetValue(Registry.LocalMachine, "AppInstallPath", strRegPath, False)
        strLogPath = strAppPath & "logfiles\"
        strDownloadPath = strAppPath & "download\"

        ' A per-user StreamBuffer replaces the default as a raw string, with no validation.
        If ValueExists(Registry.CurrentUser, strRegPath, "StreamBuffer", False) = True Then
            strStreamBuffer = GetValue(Registry.CurrentUser, "StreamBuffer", strRegPath, False)
        End If

        ' Plugins always load from beside the executable, not from strAppPath: a startup folder of
        ' C:\P gives C:\P\dll\ and C:\P\dll\plugins\.
        strPluginPath = Application.StartupPath
        strPluginPath &= "\dll\"

        Vlc.DotNet.Core.VlcContext.LibVlcDllsPath = strPluginPath
        Vlc.DotNet.Core.VlcContext.LibVlcPluginsPath = strPluginPath & "plugins\"

        Vlc.DotNet.Core.VlcContext.StartupOptions.AddOption("--no-video-title-show")
        Vlc.DotNet.Core.VlcContext.StartupOptions.AddOption("--network-caching=" & strStreamBuffer)

        ' strProxy stays empty unless a non-empty value is stored, which also decides whether the
        ' proxy is logged later.
        If ValueExists(Registry.CurrentUser, strRegPath, "Proxy", False) = True Then
            strProxy = GetValue(Registry.CurrentUser, "Proxy", strRegPath, False)
            If strProxy.Length > 0 Then Vlc.DotNet.Core.VlcContext.StartupOptions.AddOption("--http-proxy=" & strProxy)
        End If

        ' Ignoring VLC's own configuration file keeps the options above from being overridden.
        Vlc.DotNet.Core.VlcContext.StartupOptions.IgnoreConfig = True
        Vlc.DotNet.Core.VlcContext.StartupOptions.LogOptions.LogInFile = True
        Vlc.DotNet.Core.VlcContext.StartupOptions.LogOptions.ShowLoggerConsole = True

        ' If video initialization throws, the exception is logged below and the main window still
        ' opens.
        Dim strVideoInitError As String = ""
        ' Initialize uses the paths and options set above, so all of them must be in place before
        ' this call.
        Try
            Vlc.DotNet.Core.VlcContext.Initialize()
        Catch ex As Exception
            strVideoInitError = ex.ToString()
        End Try

        Framework = New FormMain
        ' The stream buffer is logged on every start; the init error and the proxy are logged only
        ' when non-empty.
        SetErrorLog("Video init, stream buffer: " & strStreamBuffer)
        If strVideoInitError.Length > 0 Then SetErrorLog("Video init failed: " & strVideoInitError)

        If strProxy.Length > 0 Then SetErrorLog("Video init, proxy: " & strProxy)

        ' ShowDialog blocks until the main window closes, and Main ends right after.
        Framework.ShowDialog()

    End Sub

End Module
