Imports System.Linq
Imports System.Windows.Forms
Imports AV_Mix_Master_3

' The decks once their tracks have ended (a class of its own: the fades its decks still ask for would reach the mixer tests'
' decks).
Public Class DeckEndTests
    Implements IClassFixture(Of InternetStandIn)

    Public Sub New(ByVal StandIn As InternetStandIn)
        ' the lone-track test turns gapless on
        GeneralFunctions.bGapless = False
    End Sub

    ' The main window after its playlist ran out: "Two" skipped to, then what was left played to its end on the two decks;
    ' "Four" and "One" queued again.
    Private Function BothEnded(ByVal sName As String) As frmMain
        Dim Main As frmMain = MixerTests.Playing(sName)
        Main.btnMixerSkipPerformClick()
        WaitFor(Function() Not Main.bgFader.IsBusy)
        Main.lvPlayList.Items.Clear()
        WaitFor(Function() Main.WMP1.bMediaEnded And Main.WMP2.bMediaEnded And Not Main.bgFader.IsBusy, 10000)
        WaitFor(Function() False, 500)
        For Each sTitle As String In {"Four", "One"}
            Main.lvPlayList.Items.Add(GeneralFunctions.MakeLvItem(Path.Combine(Path.GetDirectoryName(Main.WMP1.URL), sTitle & ".mp3")))
        Next
        Return Main
    End Function

    <Fact>
    Public Sub PlayAfterALoneTrackRanOutPlaysTheTrackWaitingOnTheOtherDeck()
        OnUiThread(Sub()
                       ' the decks' tests' library and settings, then a main window of its own that /play starts with one track queued:
                       ' its player 2 never holds a track, and the fade makes it the active one
                       Dim Main As frmMain = MainWithPlaylist("ranout", "One", "Two")
                       Dim Files As String() = Main.lvPlayList.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)).ToArray
                       Main = QueueTests.OwnMain()
                       Main.lvPlayList.Items.Add(GeneralFunctions.MakeLvItem(Files(0)))
                       Main.RC_Play()
                       WaitFor(Function() Main.WMP1.bMediaEnded And Not Main.bgFader.IsBusy, 10000)
                       ' Play Next puts "Two" on the deck that is not active, player 1, and the ended track back in the playlist, emptied
                       Main.PlayNext(GeneralFunctions.MakeLvItem(Files(1)))
                       Main.lvPlayList.Items.Clear()
                       ' gapless on: "Two" ends with no crossfade, player 2 still never having held a track
                       Click(Main.btnMixerGapless)
                       Click(Main.btnMixerStartPlay)
                       Assert.Equal("Two", Main.WMP1.MediaTags.Title)
                       WaitFor(Function() Main.WMP1.IsPlaying)
                       Assert.True(Main.WMP1.IsActive AndAlso Main.WMP1.IsPlaying)
                       Assert.Equal("Player 1: Active", Main.lblPlayer1ActivityStatus.Text)
                       ' at its end the empty player 2 becomes the active one, and a track queued then plays on it from Start Play
                       WaitFor(Function() Main.lblPlayer2ActivityStatus.Text = "Player 2: Active")
                       Main.lvPlayList.Items.Add(GeneralFunctions.MakeLvItem(Files(0)))
                       Click(Main.btnMixerStartPlay)
                       Assert.Equal("One", Main.WMP2.MediaTags.Title)
                       WaitFor(Function() Main.WMP2.IsPlaying)
                       Assert.True(Main.WMP2.IsActive AndAlso Main.WMP2.IsPlaying)
                       MixerTests.Halt(Main)
                       Main.Hide()
                   End Sub)
    End Sub

    <Fact>
    Public Sub PlayNowAfterBothDecksEndedPlaysOnTheActiveDeckWithoutRequeueingTheEndedTrack()
        OnUiThread(Sub()
                       Dim Main As frmMain = BothEnded("playnowended")
                       Main.PlayNow(Main.lvPlayList.Items(1))
                       Assert.Equal({"Four"}, Titles(Main.lvPlayList))
                       Dim Deck As PlayerControl = If(Main.WMP1.MediaTags.Title = "One", Main.WMP1, Main.WMP2)
                       Assert.Equal("One", Deck.MediaTags.Title)
                       ' (the deck may start only once the track has loaded)
                       WaitFor(Function() Deck.IsPlaying)
                       Assert.True(Deck.IsActive AndAlso Deck.IsPlaying)
                       Assert.Equal("Player " & Deck.ID & ": Active", If(Deck Is Main.WMP1, Main.lblPlayer1ActivityStatus, Main.lblPlayer2ActivityStatus).Text)
                       MixerTests.Halt(Main)
                   End Sub)
    End Sub

    <Fact>
    Public Sub PlayAfterBothDecksEndedPlaysTheQueuedTracksInOrder()
        OnUiThread(Sub()
                       AV_Mix_Master_3.My.MySettings.Default.InternetPostSongInfo = True
                       Dim Main As frmMain = BothEnded("playended")
                       ' first with nothing queued: the ended track is not played and posted again, and the active deck stays
                       Dim Queued As ListViewItem() = Main.lvPlayList.Items.Cast(Of ListViewItem).ToArray
                       Main.lvPlayList.Items.Clear()
                       Dim Posted As String = InternetStandIn.Posted
                       If File.Exists(Posted) Then File.Delete(Posted)
                       Dim Active As String = Main.lblPlayer1ActivityStatus.Text
                       Click(Main.btnMixerStartPlay)
                       WaitFor(Function() False, 1000)
                       Assert.False(File.Exists(Posted))
                       Assert.Equal(Active, Main.lblPlayer1ActivityStatus.Text)
                       Main.lvPlayList.Items.AddRange(Queued)
                       Click(Main.btnMixerStartPlay)
                       Dim Deck As PlayerControl = If(Main.WMP1.MediaTags.Title = "Four", Main.WMP1, Main.WMP2)
                       Dim Other As PlayerControl = If(Deck Is Main.WMP1, Main.WMP2, Main.WMP1)
                       Assert.Equal("Four", Deck.MediaTags.Title)
                       WaitFor(Function() Deck.IsPlaying)
                       Assert.True(Deck.IsPlaying)
                       ' the next one follows on the other deck before the end
                       WaitFor(Function() Other.MediaTags.Title = "One")
                       Assert.Equal("One", Other.MediaTags.Title)
                       Assert.Empty(Main.lvPlayList.Items)
                       MixerTests.Halt(Main)
                   End Sub)
    End Sub

End Class
