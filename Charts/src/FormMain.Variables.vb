' Holds the main form's shared state as fields that the other parts of this partial class read and
' set: status flags, chart navigation history, chart and airport lists, and download and
' subscription lists. The constructor builds the designer controls. Dispose frees the designer's
' component container before the base form is disposed.
Imports System.IO.Path
Imports System.Net.Mime.MediaTypeNames
Imports System.Security.Cryptography
Imports System.Web.Script.Serialization
Imports System.Xml.XPath
Imports ICSharpCode.SharpZipLib.Zip
Imports Vlc.DotNet.Core
Imports Vlc.DotNet.Core.Interops
Imports Vlc.DotNet.Forms
Imports System.Collections.Generic
Imports System.Collections.ObjectModel


Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Global Variables"
    Private strSubscriptionName As String = "Charts Subscription"
    Friend blDownloadItemsExist As Boolean = False
    Private blIsInstalling As Boolean = False
    Private blIsBuffering As Boolean = False
    Private WithEvents PrintDialog As System.Windows.Forms.PrintDialog
#End Region

#Region "Subscription Access"
    ''' <summary>
    ''' Computed once, when the form instance is created. "H" gives the hour without a leading zero,
    ''' so 9:05 yields "905" and 19:05 yields "1905", and the names differ in width.
    ''' </summary>
    Public strLogFileName As String = System.DateTime.Now.ToString("yyyyMMdd-Hmm") + ".log"

    Public frameworkLoadingCompleted As Boolean = False
    Friend blHasInstalledIndexNow As Boolean = False
#End Region

#Region "Login-Dialog"
    Dim cTransactionOriginPrice As New Hashtable
    Dim cTransactionOriginVAT As New Hashtable
#End Region

#Region "Content-display"

#Region "Chart-Display"
    ''' <summary>
    ''' An upper bound of 19 gives each history array 20 slots, and every slot starts as Nothing.
    ''' </summary>
    Friend arAirportChartHistoryBack(19) As AirportChart, arAirportChartHistoryForward(19) As AirportChart
    Friend arEnrouteChartHistoryBack(19) As EnrouteChart, arEnrouteChartHistoryForward(19) As EnrouteChart
    Friend objCurrentlyLoadedAirportChart As AirportChart = Nothing
    Friend cMenuChartBookmark As New Collection
    Friend cMenuRoute As New Collection
#End Region

#Region "Content-management"

#Region "Enroute Charts"
    ''' <summary>
    ''' An upper bound of -1 creates empty arrays with Length 0 rather than Nothing, so loops over
    ''' them run zero times without a null check.
    ''' </summary>
    Friend arAirportChartList(-1) As AirportChart, arOnlineAirportList(-1) As Airport
#End Region

#Region "VLC Control"
    Friend strUserName As String = ""
    Friend blSuppressLoggingErrors As Boolean = False
    Friend blHasSyncedOnce As Boolean = False
    Private blOnlineContentsInitialized As Boolean = False
    Friend blHaveJustRestoredDefaultDatabase As Boolean = False
#End Region

#End Region

#Region "Content-Open & Installation"
    Friend doPerformDownloads As Boolean = False
#End Region

#Region "Subscription"
    Friend arOdi As New Generic.List(Of OtherDownloadItem)
    Friend arSubscriptions As New Generic.List(Of OAuthUserAccessObject)
#End Region

    Friend strEnrouteChartPrintOption As String = ""
    Friend blSubscription As Boolean = False

#End Region

#Region "Startup & Teardown"
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The component container is released only on an explicit dispose, when disposing is True. The
    ''' base call runs in both cases.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
