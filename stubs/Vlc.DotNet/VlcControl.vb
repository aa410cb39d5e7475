' Stand-in for the Vlc.DotNet 1.x library (VlcContext, VlcControl, medias) over the libvlc video player. libvlc
' is a set of native Windows DLLs loaded from the program's dll folder, and no package registry serves this
' library for Linux. The player is a renderer, so this small replacement decodes nothing: the control keeps
' its own playback state (media, time, rate, volume), a timer advances the time while it plays, and its events
' (TimeChanged, PositionChanged, Buffering, EncounteredError, EndReached) follow that state. Only the members
' that Charts calls are here.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports Vlc.DotNet.Core
Imports Vlc.DotNet.Core.Medias

Namespace Vlc.DotNet.Core

    ''' <summary>
    ''' The player library's global settings.
    ''' </summary>
    Public NotInheritable Class VlcContext
        Private Sub New()
        End Sub

        Public Shared Property LibVlcDllsPath As String = ""
        Public Shared Property LibVlcPluginsPath As String = ""
        Public Shared ReadOnly Property StartupOptions As New VlcStartupOptions
        Public Shared ReadOnly Property ErrorHandling As New VlcErrorHandling

        ''' <summary>
        ''' Starts the player library with the startup options. Like libvlc it refuses an argument that is
        ''' not an option (one that does not start with "--").
        ''' </summary>
        Public Shared Sub Initialize()
            For Each strOption As String In StartupOptions.Options
                If Not strOption.StartsWith("--") Then Throw New ArgumentException("Unknown option: " & strOption)
            Next
        End Sub
    End Class

    Public Class VlcStartupOptions
        Friend ReadOnly Options As New List(Of String)

        Public Property IgnoreConfig As Boolean = False
        Public ReadOnly Property LogOptions As New VlcLogOptions

        Public Sub AddOption(ByVal [option] As String)
            Options.Add([option])
        End Sub
    End Class

    Public Class VlcLogOptions
        Public Property LogInFile As Boolean = False
        Public Property ShowLoggerConsole As Boolean = False
    End Class

    ''' <summary>
    ''' The message of the last player error.
    ''' </summary>
    Public Class VlcErrorHandling
        Friend strLastError As String = ""

        Public Function GetErrorMessage() As String
            Return strLastError
        End Function
    End Class

    Public Class VlcEventArgs(Of T)
        Inherits EventArgs

        Public ReadOnly Property Data As T

        Public Sub New(ByVal data As T)
            Me.Data = data
        End Sub
    End Class

    Public Delegate Sub VlcEventHandler(Of TSender, TEvent)(ByVal sender As TSender, ByVal e As VlcEventArgs(Of TEvent))

End Namespace

Namespace Vlc.DotNet.Core.Medias

    ''' <summary>
    ''' A media to play. The stand-in decodes nothing, so the media's length is whatever its creator states
    ''' (zero means unknown; playback then runs until Stop).
    ''' </summary>
    Public MustInherit Class MediaBase
        Public ReadOnly Property MRL As String
        Public Property Duration As TimeSpan = TimeSpan.Zero

        Protected Sub New(ByVal strMRL As String)
            MRL = strMRL
        End Sub

        ''' <summary>
        ''' True when the player can open the media.
        ''' </summary>
        Friend MustOverride Function CanOpen() As Boolean
    End Class

    ''' <summary>
    ''' A media file on disk.
    ''' </summary>
    Public Class PathMedia
        Inherits MediaBase

        Public ReadOnly Property Path As String

        Public Sub New(ByVal path As String)
            MyBase.New("file:///" & path.Replace("\", "/").TrimStart("/"c))
            Me.Path = path
        End Sub

        Friend Overrides Function CanOpen() As Boolean
            Return File.Exists(Path)
        End Function
    End Class

    ''' <summary>
    ''' A media at a network location (a stream).
    ''' </summary>
    Public Class LocationMedia
        Inherits MediaBase

        Public Sub New(ByVal location As String)
            MyBase.New(location)
        End Sub

        Friend Overrides Function CanOpen() As Boolean
            Return MRL.Length > 0
        End Function
    End Class

End Namespace

Namespace Vlc.DotNet.Core.Interops
    ''' <summary>
    ''' FormMain.Variables.vb imports this namespace but uses no type of it; this empty type only makes it exist.
    ''' </summary>
    Public NotInheritable Class NamespaceInfo
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace Vlc.DotNet.Forms

    ''' <summary>
    ''' The video player control.
    ''' </summary>
    Public Class VlcControl
        Inherits Control

        Public Event TimeChanged As VlcEventHandler(Of VlcControl, TimeSpan)
        Public Event PositionChanged As VlcEventHandler(Of VlcControl, Single)
        Public Event Buffering As VlcEventHandler(Of VlcControl, Single)
        Public Event EncounteredError As VlcEventHandler(Of VlcControl, EventArgs)
        Public Event EndReached As VlcEventHandler(Of VlcControl, EventArgs)

        Private WithEvents tmrPlayback As New Timer With {.Interval = 200}
        Private ReadOnly swElapsed As New Stopwatch
        Private objMedia As MediaBase
        Private tsTime As TimeSpan = TimeSpan.Zero
        Private sngRate As Single = 1

        Public ReadOnly Property AudioProperties As New VlcAudioProperties

        Public ReadOnly Property IsPlaying As Boolean
            Get
                Return tmrPlayback.Enabled
            End Get
        End Property

        ''' <summary>
        ''' Setting a media stops the one playing.
        ''' </summary>
        Public Property Media As MediaBase
            Get
                Return objMedia
            End Get
            Set(ByVal value As MediaBase)
                [Stop]()
                objMedia = value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property Duration As TimeSpan
            Get
                If objMedia Is Nothing Then Return TimeSpan.Zero
                Return objMedia.Duration
            End Get
        End Property

        Public ReadOnly Property IsSeekable As Boolean
            Get
                Return Duration > TimeSpan.Zero
            End Get
        End Property

        ''' <summary>
        ''' The playback time; setting it seeks.
        ''' </summary>
        Public Property Time As TimeSpan
            Get
                Return tsTime
            End Get
            Set(ByVal value As TimeSpan)
                If Not IsSeekable Then Exit Property
                If value < TimeSpan.Zero Then value = TimeSpan.Zero
                If value > Duration Then value = Duration
                tsTime = value
                OnTimeChanged()
            End Set
        End Property

        ''' <summary>
        ''' The playback position as a fraction of the duration (0 when the duration is unknown).
        ''' </summary>
        Private ReadOnly Property Position As Single
            Get
                If Duration = TimeSpan.Zero Then Return 0
                Return CSng(tsTime.TotalMilliseconds / Duration.TotalMilliseconds)
            End Get
        End Property

        ''' <summary>
        ''' The playback speed; like libvlc it ignores a rate that is not positive.
        ''' </summary>
        Public Property Rate As Single
            Get
                Return sngRate
            End Get
            Set(ByVal value As Single)
                If value > 0 Then sngRate = value
            End Set
        End Property

        Public Sub New()
            BackColor = Color.Black
        End Sub

        Public Sub Play()
            If objMedia Is Nothing OrElse IsPlaying Then Exit Sub
            If Not objMedia.CanOpen() Then
                VlcContext.ErrorHandling.strLastError = "No active input"
                RaiseEvent EncounteredError(Me, New VlcEventArgs(Of EventArgs)(EventArgs.Empty))
                Exit Sub
            End If
            If Duration > TimeSpan.Zero AndAlso tsTime >= Duration Then tsTime = TimeSpan.Zero
            RaiseEvent Buffering(Me, New VlcEventArgs(Of Single)(100))
            swElapsed.Restart()
            tmrPlayback.Start()
            Invalidate()
        End Sub

        Public Sub Pause()
            If Not IsPlaying Then Exit Sub
            tmrPlayback.Stop()
            AdvanceTime()
            Invalidate()
        End Sub

        Public Sub [Stop]()
            tmrPlayback.Stop()
            tsTime = TimeSpan.Zero
            Invalidate()
        End Sub

        Private Sub tmrPlayback_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrPlayback.Tick
            AdvanceTime()
            OnTimeChanged()
            If Duration > TimeSpan.Zero AndAlso tsTime >= Duration Then
                tmrPlayback.Stop()
                RaiseEvent EndReached(Me, New VlcEventArgs(Of EventArgs)(EventArgs.Empty))
            End If
        End Sub

        ''' <summary>
        ''' Moves the time on by the real time passed since the last step, times the rate.
        ''' </summary>
        Private Sub AdvanceTime()
            tsTime += TimeSpan.FromMilliseconds(swElapsed.Elapsed.TotalMilliseconds * sngRate)
            swElapsed.Restart()
            If Duration > TimeSpan.Zero AndAlso tsTime > Duration Then tsTime = Duration
        End Sub

        Private Sub OnTimeChanged()
            RaiseEvent TimeChanged(Me, New VlcEventArgs(Of TimeSpan)(tsTime))
            If Duration > TimeSpan.Zero Then RaiseEvent PositionChanged(Me, New VlcEventArgs(Of Single)(Position))
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If objMedia Is Nothing Then Exit Sub
            Dim strState As String = If(IsPlaying, "Playing", "Paused") & " " & tsTime.ToString("hh\:mm\:ss")
            If Duration > TimeSpan.Zero Then strState &= " / " & Duration.ToString("hh\:mm\:ss")
            TextRenderer.DrawText(e.Graphics, objMedia.MRL & vbCrLf & strState, Font, ClientRectangle, Color.Gray, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then tmrPlayback.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>
    ''' The audio output's volume, 0 to 100 as libvlc counts it (higher values amplify).
    ''' </summary>
    Public Class VlcAudioProperties
        Private intVolume As Integer = 100

        Public Property Volume As Integer
            Get
                Return intVolume
            End Get
            Set(ByVal value As Integer)
                intVolume = Math.Max(0, Math.Min(200, value))
            End Set
        End Property
    End Class

End Namespace
