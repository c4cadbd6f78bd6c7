Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports AV_Mix_Master_3

' The queue dialog, a short playlist started with /play, and duplicates in the search list.
Public Class QueueTests

    Private Shared Function Row(ByVal sURL As String, ByVal sArtist As String, ByVal sTitle As String, ByVal sAlbum As String) As String
        Return "('" & sURL & "', '" & sArtist & "', '" & sTitle & "', '" & sAlbum & "', '" & sArtist & "', 'Pop', '00:02', 0, 0, 0, '1990', 'audio')"
    End Function

    Private Const Insert As String = "INSERT INTO Tracks (URL, Artist, Title, Album, AlbumArtist, Genre, Duration, UserRating, UserEffectiveRating, PlayCount, ReleaseYear, MediaType) VALUES "

    Private Shared Function Folder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "avmm3queue")).FullName
    End Function

    Private Shared Function Main() As frmMain
        Dim Form As frmMain = AV_Mix_Master_3.My.MyProject.Forms.frmMain
        Dim Handle As IntPtr = Form.Handle
        Form.lvPlayList.Items.Clear()
        Return Form
    End Function

    ' A main window of its own over a library of Track.
    Private Shared Function OwnMain(ByVal sLibrary As String, ByVal Track As String) As frmMain
        GeneralFunctions.strConn = Library(sLibrary, Insert & Row(Track, "Queen", "One Vision", "A"))
        Return OwnMain()
    End Function

    ' A main window of its own over the library in use, as /play shows it but without its start-up (splash, web server,
    ' requests), no AutoFill. Kept, not disposed: its players' syncs and workers may still call on it later.
    Friend Shared Function OwnMain() As frmMain
        AV_Mix_Master_3.My.MySettings.Default.RenderWaveForm = False
        GeneralFunctions.bAutoFillActive = False
        Dim Form As New frmMain
        RemoveHandler Form.Load, AddressOf Form.frmMain_load
        Dim Handle As IntPtr = Form.Handle
        Return Form
    End Function

    <Fact>
    Public Sub QueueButtonOfTheDialogQueuesItsTrackAndLeavesThePlaylistSelection()
        Dim Track As String = SilentMp3(Folder(), "queued.mp3", 80)
        Dim Other As String = SilentMp3(Folder(), "other.mp3", 80)
        GeneralFunctions.strConn = Library("avmm3queue.mdb", Insert & Row(Track, "ABBA", "Waterloo", "A") & ", " & Row(Other, "U2", "One", "B"))
        Dim Form As frmMain = Main()
        Form.lvPlayList.Items.Add(GeneralFunctions.MakeLvItem(Other)).Selected = True
        GeneralFunctions.fQueueForm.MusicItem = GeneralFunctions.MakeLvItem(Track)
        GeneralFunctions.fQueueForm.tsQueueLast.PerformClick()
        Assert.Equal({Other, Track}, Form.lvPlayList.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)).ToArray)
        Form.lvPlayList.Items.Clear()
    End Sub

    <Fact>
    Public Sub PlayWithOneTrackAndNoAutoFillPlaysIt()
        Dim Track As String = SilentMp3(Folder(), "only.mp3", 1000)
        Dim Form As frmMain = OwnMain("avmm3play.mdb", Track)
        ' with nothing queued and no track on a player, nothing starts
        Form.RC_Play()
        Assert.NotEqual("Playback resumed", Form.panelInfo_lblTitle.Text)
        Form.lvPlayList.Items.Add(GeneralFunctions.MakeLvItem(Track))
        ' Were /play still waiting for a second track, this gives it one after 5 s.
        Dim Waited As Boolean = False
        Dim Watchdog As New Timer With {.Interval = 5000}
        AddHandler Watchdog.Tick, Sub()
                                      Watchdog.Stop()
                                      Waited = True
                                      Form.lvPlayList.Items.Add(GeneralFunctions.MakeLvItem(Track))
                                  End Sub
        Watchdog.Start()
        Form.RC_Play()
        Watchdog.Stop()
        Assert.False(Waited)
        Assert.Contains(Track, {Form.WMP1.URL, Form.WMP2.URL})
        Assert.Equal(0, Form.lvPlayList.Items.Count)
        ' the deck that got no track does not go on reading "Loading"
        Assert.DoesNotContain("Loading", {Form.WMP1.lblCountDown.Text, Form.WMP2.lblCountDown.Text})
        Form.WMP1.StopNow()
        Form.WMP2.StopNow()
        Form.Hide()
    End Sub

    <Fact>
    Public Sub PlayWithPlayer1EmptyPlaysTheTrackWaitingOnPlayer2()
        Dim Track As String = SilentMp3(Folder(), "waiting.mp3", 80)
        Dim Form As frmMain = OwnMain("avmm3waiting.mdb", Track)
        ' player 1 is the active one, as at the program's start
        GetType(frmMain).GetField("iActivePlayer", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, 1)
        Form.PlayNext(GeneralFunctions.MakeLvItem(Track))
        Form.btnMixerStartPlayPerformClick()
        Assert.True(Form.WMP2.IsPlaying)
        Assert.DoesNotContain("Loading", {Form.WMP1.lblCountDown.Text, Form.WMP2.lblCountDown.Text})
        Form.WMP2.StopNow()
        Form.Hide()
    End Sub

    <Fact>
    Public Sub YouTubeAfterLyricsInTheKioskHidesTheLyricsWithoutABrowserDocument()
        Dim Kiosk As frmKiosk = GeneralFunctions.fKiosk
        Kiosk.Show()
        GetType(frmKiosk).GetMethod("LyricsFound", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Kiosk, {"la la la"})
        Kiosk.btnLyrics.PerformClick()
        Assert.True(Kiosk.btnLyricsStop.Visible)
        GetType(frmKiosk).GetField("sYouTubeVideosList", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Kiosk, New List(Of String)({"video1"}))
        Kiosk.btnYoutube.Visible = True
        Kiosk.btnYoutube.PerformClick()
        Assert.False(Kiosk.btnLyricsStop.Visible)
        Kiosk.Hide()
    End Sub

    <Fact>
    Public Sub FadeLoadsTheQueuedTrackOnAnEmptyPlayerAndNeverReplaysAPlayedOne()
        Dim First As String = SilentMp3(Folder(), "first.mp3", 80)
        ' A second longer, so that the queued track ends after the played one whatever the players' ticks.
        Dim Queued As String = SilentMp3(Folder(), "next.mp3", 120)
        GeneralFunctions.strConn = Library("avmm3fade.mdb", Insert & Row(First, "ABBA", "Waterloo", "A") & ", " & Row(Queued, "U2", "One", "B"))
        Dim Form As frmMain = OwnMain()
        Form.lvPlayList.Items.Add(GeneralFunctions.MakeLvItem(Queued))
        Form.PlayNow(GeneralFunctions.MakeLvItem(First))
        Dim Played As PlayerControl = If(Form.WMP1.URL = First, Form.WMP1, Form.WMP2)
        Dim Other As PlayerControl = If(Played Is Form.WMP1, Form.WMP2, Form.WMP1)
        ' The two-second track reaches its fade at once, before FillNextPlayer's 90 %.
        If Played Is Form.WMP1 Then Form.WMP1FadeRequired() Else Form.WMP2FadeRequired()
        Assert.Equal(Queued, Other.URL)
        ' When the queued track ends too, the played one must not start again.
        WaitFor(Function() Other.lblStatus.Text = "Waiting", 12000)
        Application.DoEvents()
        Assert.Equal("Waiting", Other.lblStatus.Text)
        Assert.NotEqual("Playing", Played.lblStatus.Text)
        WaitFor(Function() Not Form.bgFader.IsBusy, 12000)
    End Sub

    <Fact>
    Public Sub DuplicatesByArtistAndTitleSelectsTheSecondRowOfEachGroup()
        GeneralFunctions.strConn = Library("avmm3duplicates.mdb", Insert & Row("/m/1.mp3", "Queen", "One Vision", "A") & ", " & Row("/m/2.mp3", "ABBA", "Waterloo", "B") & ", " &
            Row("/m/3.mp3", "Queen", "One Vision", "C") & ", " & Row("/m/4.mp3", "Madonna", "Vogue", "D") & ", " & Row("/m/5.mp3", "Madonna", "Vogue", "E"))
        Using Host As New Form With {.Size = New Drawing.Size(800, 400)}
            Dim Panel As New frmMediaListView With {.Dock = DockStyle.Fill}
            Host.Controls.Add(Panel)
            Host.Show()
            Panel.SearchSQL("SELECT * FROM Tracks")
            WaitFor(Function() Panel.lvSearch.VirtualListSize = 5, 12000)
            Panel.lvSearch.Items(0).Selected = True
            Panel.DuplicatesArtistTitleToolStripMenuItem.PerformClick()
            Assert.Equal({2, 4}, Panel.lvSearch.SelectedIndices.Cast(Of Integer).ToArray)
        End Using
    End Sub

End Class
