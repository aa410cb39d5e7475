Imports Charts
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>
''' The Learning Center player through AccessVideo, the video toolbar's routines and the unload of
''' a deleted video, with the player stand-in.
''' </summary>
Public Class VideoTests

    ''' <summary>
    ''' Installs a 90-second teaser (demo) video and opens it as a click in the video tree does.
    ''' </summary>
    Private Shared Function OpenVideo(ByVal strCode As String, Optional ByVal strDVDURL As String = "") As Video
        ' Every test calls TestApp.Start before it uses Init.Framework or the database, and this
        ' helper does the same for its callers.
        TestApp.Start()
        Dim objVideo As New Video(strCode, "Teaser " & strCode, "Teaser", 4, 90, 1, 1, "2020-01-01", "", "Author", "", strDVDURL, 1, True, False)
        ModDatabaseHandler.CreateVideo(objVideo)
        ' The four bytes written into the .wmv entry are what the first test expects in the
        ' temporary file, so AccessVideo must decompress this entry from the archive.
        Using objZip As New ZipOutputStream(File.Create(Init.strDataPath & "vid\" & strCode & ".vid"))
            ' The password is the SHA256 hash of the lower-cased code with a fixed salt. It has to
            ' match the password the application uses to open the .vid file, or the extracted
            ' bytes would not match.
            objZip.Password = SimpleHash.ComputeHash(strCode.ToLower, "SHA256", Text.Encoding.UTF8.GetBytes("SALT_PLACEHOLDER"))
            objZip.PutNextEntry(New ZipEntry(strCode & ".wmv"))
            objZip.Write({1, 2, 3, 4}, 0, 4)
        End Using
        ModApplicationHandler.AccessVideo(objVideo)
        Return objVideo
    End Function

    <Fact>
    Public Sub OpeningALocalVideoLoadsAndPlaysIt()
        Dim objVideo As Video = OpenVideo("VIDPLAY")

        Assert.Same(objVideo, Init.Framework.objCurrentlyLoadedVideo)
        Assert.True(Init.Framework.VlcControl1.IsPlaying)
        ' Matching {1, 2, 3, 4} shows that the entry was extracted under the name
        ' GetTemporaryVideoName gives for this video.
        Assert.Equal(New Byte() {1, 2, 3, 4}, File.ReadAllBytes(Init.strDataPath & ModApplicationHandler.GetTemporaryVideoName(objVideo)))
    End Sub

    <Fact>
    Public Sub ASubscriberStreamsAVideoThatIsNotInstalledFromItsIndexAddress()
        TestApp.Start()
        Dim objVideo As New Video("VIDSTREAM", "Streamed", "Procedures", 4, 90, 1, 1, "2020-01-01", "", "Author", "", "", 1, False, True)
        ModDatabaseHandler.CreateVideoOnlineIndexItem(New VideoIndexItem(objVideo, "VIDSTREAM.zip", "http://127.0.0.1/dl/vid/", "", 1, 1, 1, "", True))
        ' The subscription flag is shared framework state. The Finally block restores it even if
        ' AccessVideo throws, so later tests see the original value.
        Dim blSubscription As Boolean = Init.Framework.blSubscription
        Init.Framework.blSubscription = True
        Try
            ModApplicationHandler.AccessVideo(objVideo)
        Finally
            Init.Framework.blSubscription = blSubscription
        End Try

        Assert.Equal("http://127.0.0.1/dl/vid/VIDSTREAM.zip", Init.Framework.VlcControl1.Media.MRL)
        Assert.True(Init.Framework.VlcControl1.IsPlaying)
    End Sub

    <Fact>
    Public Sub OrderDvdLinkIsOfferedOnlyForAVideoWithADvdAddress()
        ' A non-empty DVD address enables the link. The next call, with the default empty address,
        ' turns it off again.
        OpenVideo("VIDDVD", "http://127.0.0.1/dvd")
        Assert.True(Init.Framework.LinkLabelVideoDVDURL.Enabled)
        Assert.Equal("Order DVD Online...", Init.Framework.LinkLabelVideoDVDURL.Text)

        OpenVideo("VIDNODVD")
        Assert.False(Init.Framework.LinkLabelVideoDVDURL.Enabled)
    End Sub

    <Fact>
    Public Sub StopResetsTheTimeLabel()
        OpenVideo("VIDSTOP")
        ' Setting the time to 65 seconds updates the label as h:mm:ss, giving "0:01:05".
        Init.Framework.VlcControl1.Time = TimeSpan.FromSeconds(65)
        Assert.Equal("0:01:05", Init.Framework.LabelVideoControlTime.Text)

        ModVideoHandler.StopVideo()

        Assert.Equal("0:00:00", Init.Framework.LabelVideoControlTime.Text)
        Assert.Equal(0, Init.Framework.TrackBarVideoTime.Value)
    End Sub

    <Fact>
    Public Sub UnloadOnDeleteClearsTheLoadedVideoAndItsTemporaryFile()
        Dim objVideo As Video = OpenVideo("VIDDEL")

        ' What FormMain's delete does when the video is the loaded one
        Init.Framework.objCurrentlyLoadedVideo = Nothing
        ' After unloading, the test expects the media to be cleared, Play to be disabled and the
        ' temporary file to be deleted.
        ModVideoHandler.Unload()

        Assert.Null(Init.Framework.VlcControl1.Media)
        Assert.False(Init.Framework.ToolBarButtonVideoControlPlay.Enabled)
        Assert.False(File.Exists(Init.strDataPath & ModApplicationHandler.GetTemporaryVideoName(objVideo)))
    End Sub

    <Fact>
    Public Sub AVideoWithoutACategoryIsListedUnderItsOwnGroup()
        TestApp.Start()
        ModDatabaseHandler.CreateVideo(New Video("VIDNOCAT", "No category", "", 4, 90, 1, 1, "2020-01-01", "", "Author", "", "", 1, True, False))

        ModDatabaseHandler.PrintVideoList("videoCategory")

        ' With an empty category, the test expects the first top-level node to hold only this
        ' video.
        Assert.Equal({"VIDNOCAT"}, Init.Framework.TreeViewVideos.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Name))
    End Sub

End Class
