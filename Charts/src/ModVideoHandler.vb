Imports Vlc.DotNet.Core.Medias

''' <summary>
''' Playback of the Learning Center videos through Framework.VlcControl1, its toolbar, track bars
''' and the time and buffer labels.
''' </summary>
Module ModVideoHandler

    ' True while the player fills the main window (the video's own full screen)
    Private blVideoFullscreen As Boolean = False

    ''' <summary>
    ''' Puts a video file (or, for a streaming video, its address) into the player without
    ''' starting it. The loaded video's length sets the time track bar's range.
    ''' </summary>
    Public Sub LoadVideo(ByVal strSource As String)
        Dim objMedia As MediaBase

        If strSource Like "*://*" Then
            objMedia = New LocationMedia(strSource)
        Else
            objMedia = New PathMedia(strSource)
        End If

        If Not Framework.objCurrentlyLoadedVideo Is Nothing Then
            objMedia.Duration = TimeSpan.FromSeconds(Framework.objCurrentlyLoadedVideo.Length)
            Framework.TrackBarVideoTime.Maximum = Framework.objCurrentlyLoadedVideo.Length
        End If

        Framework.VlcControl1.Media = objMedia
        Framework.TrackBarVideoTime.Value = 0
        UpdateCurrentTimeLabel(0)
    End Sub

    ''' <summary>
    ''' Starts or resumes playback at the volume of the volume track bar.
    ''' </summary>
    Public Sub PlayVideo()
        Framework.VlcControl1.Play()
        SetVolume(Framework.TrackBarVideoVolume.Value)
    End Sub

    Public Sub PauseVideo()
        Framework.VlcControl1.Pause()
    End Sub

    ''' <summary>
    ''' Stops playback and sets the time back to the start.
    ''' </summary>
    Public Sub StopVideo()
        Framework.VlcControl1.Stop()
        Framework.TrackBarVideoTime.Value = 0
        UpdateCurrentTimeLabel(0)
    End Sub

    ''' <summary>
    ''' With True the player fills the main window; with False it goes back to its tab page.
    ''' </summary>
    Public Sub ToggleFullscreen(ByVal blFullscreen As Boolean)
        If blFullscreen = blVideoFullscreen Then Exit Sub
        blVideoFullscreen = blFullscreen

        If blFullscreen Then
            Framework.VlcControl1.Parent = Framework
        Else
            Framework.VlcControl1.Parent = Framework.TabPageLearningCenterVideoTraining
        End If

        ' First in the z-order, so it is docked last and fills the space the others leave
        Framework.VlcControl1.Parent.Controls.SetChildIndex(Framework.VlcControl1, 0)
    End Sub

    ''' <summary>
    ''' Sets the player's volume (0 to 100, the range of the volume track bar).
    ''' </summary>
    Public Sub SetVolume(ByVal intVolume As Integer)
        Framework.VlcControl1.AudioProperties.Volume = intVolume
    End Sub

    ''' <summary>
    ''' Shows the playback time as h:mm:ss.
    ''' </summary>
    Public Sub UpdateCurrentTimeLabel(ByVal dblSeconds As Double)
        Dim intSeconds As Integer = Int(dblSeconds)

        Framework.LabelVideoControlTime.Text = (intSeconds \ 3600) & ":" & Format((intSeconds \ 60) Mod 60, "00") & ":" & Format(intSeconds Mod 60, "00")
    End Sub

    ''' <summary>
    ''' Shows how far the player has buffered; the label is empty once it is complete.
    ''' </summary>
    Public Sub UpdateCurrentBufferLabel(ByVal sngPercent As Single)
        If sngPercent < 100 Then
            Framework.LabelBuffering.Text = "Buffering " & CInt(sngPercent) & "%"
        Else
            Framework.LabelBuffering.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Empties the player, turns the video controls off and removes the temporary video files.
    ''' </summary>
    Public Sub Unload()
        ToggleFullscreen(False)
        Framework.VlcControl1.Stop()
        Framework.VlcControl1.Media = Nothing
        DeactivateVideoControls()

        Framework.TrackBarVideoTime.Value = 0
        UpdateCurrentTimeLabel(0)
        UpdateCurrentBufferLabel(100)
        SetStatusBarInfoVideo(Nothing)

        ' Only one video is loaded at a time, so no temporary file is still in use
        CleanTemporaryVideoFiles(True)
    End Sub

End Module
