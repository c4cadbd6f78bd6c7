Imports System.Data
Imports System.Reflection
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports AV_Mix_Master_3

' Decks playing to their end in gapless mode, a video's countdown, the BPM kept in the library, the fader graph with
' no fade times, and the length of YouTube videos found.
Public Class DeckPlayTests
    Implements IClassFixture(Of InternetStandIn)

    ''' <summary>
    ''' This is the shared default settings instance, so a change made here lasts for every later
    ''' test in the process. That is why the tests below put back the values they change.
    ''' </summary>
    Private ReadOnly Settings As AV_Mix_Master_3.My.MySettings = AV_Mix_Master_3.My.MySettings.Default

    Public Sub New(ByVal StandIn As InternetStandIn)
        ' xUnit builds a new instance of the class for each test, so waveform rendering is turned
        ' off before every test.
        Settings.RenderWaveForm = False
    End Sub

    <Fact>
    Public Sub GaplessTurnedOnWithATrackLoadedPlaysItToItsEnd()
        GeneralFunctions.strConn = Library("avmm3deckplay.mdb", "")
        Dim OutTime As Double = Settings.FaderOutTime
        ' With a two-second fade-out on a three-second track, the end is expected within 2500 to
        ' 4500 ms of PlayNow, i.e. the track plays through rather than being cut for a fade.
        Settings.FaderOutTime = 2
        Dim Track As String = SilentMp3(Folder(), "three seconds.mp3", 115)
        Using Main As New frmMain
            ' Reading Handle creates the window handle without showing the form.
            Dim Handle As IntPtr = Main.Handle
            Assert.True(Main.WMP1.NewMedia(New GeneralFunctions.Tags(Track)))
            Click(Main.btnMixerGapless)
            Try
                Assert.True(GeneralFunctions.bGapless)
                Dim Ended As Boolean = False
                AddHandler Main.WMP1.MediaEnded, Sub() Ended = True
                Main.WMP1.PlayNow()
                Dim Clock As Stopwatch = Stopwatch.StartNew()
                WaitFor(Function() Ended, 6000)
                Assert.True(Ended)
                Assert.InRange(Clock.ElapsedMilliseconds, 2500, 4500)
            Finally
                ' bGapless is a shared field, so it is reset here even when an assertion above
                ' failed.
                GeneralFunctions.bGapless = False
                Settings.FaderOutTime = OutTime
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VideoCountsDownInSeconds()
        GeneralFunctions.strConn = Library("avmm3deckplay.mdb", "")
        Dim Tag As New GeneralFunctions.Tags(SilentMp3(Folder(), "video.mp3", 115)) With {.IsVideo = True}
        Using Host As New Form
            Dim Deck As New PlayerControl With {.ID = 3}
            Host.Controls.Add(Deck)
            Host.Show()
            Assert.True(Deck.NewMedia(Tag))
            Deck.PlayNow()
            WaitFor(Function() False, 500)
            ' The count may show two or three seconds left after the 500 ms wait, depending on
            ' timing, so both are accepted.
            Assert.Matches("^- 00:0[23]$", Deck.lblCountDown.Text)
            Deck.ReleaseMedia()
        End Using
    End Sub

    <Fact>
    Public Sub PlayedTrackKeepsItsStoredBpmAndATappedBpmIsStored()
        Dim Stored As String = SilentMp3(Folder(), "stored bpm.mp3", 60)
        Dim Tapped As String = SilentMp3(Folder(), "tapped bpm.mp3", 60)
        ' Stored is given BPM 128 and Tapped is given 0, so any value Tapped has afterwards comes
        ' from the taps.
        GeneralFunctions.strConn = Library("avmm3deckplay.mdb", "INSERT INTO Tracks (URL, Artist, Title, Album, AlbumArtist, Genre, Duration, UserRating, UserEffectiveRating, PlayCount, ReleaseYear, MediaType, BPM) VALUES " &
            "('" & Stored & "', 'A', 'Stored', 'A', 'A', 'Pop', '00:01', 0, 0, 0, '2020', 'audio', 128), ('" & Tapped & "', 'B', 'Tapped', 'B', 'B', 'Pop', '00:01', 0, 0, 0, '2020', 'audio', 0)")
        Using Host As New Form
            Dim Deck As New PlayerControl With {.ID = 3}
            Host.Controls.Add(Deck)
            Host.Show()
            Dim Ended As Boolean = False
            AddHandler Deck.MediaEnded, Sub() Ended = True
            For Each Track As String In {Stored, Tapped}
                Ended = False
                Dim Taps As Integer = 0
                Assert.True(Deck.NewMedia(New GeneralFunctions.Tags(Track)))
                Deck.PlayNow()
                Dim Clock As Stopwatch = Stopwatch.StartNew()
                Do Until Ended OrElse Clock.ElapsedMilliseconds > 5000
                    ' Three taps half a second apart on the BPM label: 120 BPM.
                    If Track = Tapped AndAlso Taps < 3 AndAlso Clock.ElapsedMilliseconds >= Taps * 500 Then
                        ' OnMouseDown is protected, so it is invoked by reflection to raise the
                        ' label's MouseDown as a left click would.
                        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Deck.lblBPM, {New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})
                        Taps += 1
                    End If
                    ' DoEvents pumps the message queue so the deck's timers and events run while
                    ' this loop waits on the same thread.
                    Application.DoEvents()
                    Threading.Thread.Sleep(10)
                Loop
                Assert.True(Ended)
            Next
            Deck.ReleaseMedia()
        End Using
        Dim Clock2 As Stopwatch = Stopwatch.StartNew()
        ' The tapped value may be written after the deck has ended, so the library is polled for
        ' up to 5 seconds.
        Do Until Bpm(Tapped) > 0 OrElse Clock2.ElapsedMilliseconds > 5000
            Threading.Thread.Sleep(50)
        Loop
        Assert.Equal(128, Bpm(Stored))
        ' The range allows for timing jitter in the taps around the intended tempo.
        Assert.InRange(Bpm(Tapped), 110, 130)
    End Sub

    <Fact>
    Public Sub FaderGraphsWithAllFadeTimesZeroAreDrawn()
        GeneralFunctions.strConn = Library("avmm3deckplay.mdb", "")
        ' The three fade times are saved so they can be put back after being set to 0.
        Dim Times As Double() = {Settings.FaderInTime, Settings.FaderOutTime, Settings.FaderTotalTime}
        Using Main As New frmMain, Options As New frmOptions
            Settings.FaderInTime = 0
            Settings.FaderOutTime = 0
            Settings.FaderTotalTime = 0
            ' The Options dialog redraws its graph as a time is lowered to 0; the main window's follows the settings.
            Dim Failed As Exception = Nothing
            ' Painting runs on its own thread so that a hang can be caught by the Join timeout.
            ' Any exception is kept in Failed and asserted on the test thread rather than escaping
            ' the thread.
            Dim Painter As New Threading.Thread(Sub()
                                                    Try
                                                        ' Going to 1 and back to 0 makes the value actually
                                                        ' change to 0, so the redraw on a change runs even
                                                        ' if it already was 0.
                                                        Options.numFaderStart.Value = 1
                                                        Options.numFaderStart.Value = 0
                                                        Main.FaderPaint()
                                                    Catch ex As Exception
                                                        Failed = ex
                                                    End Try
                                                End Sub)
            Painter.Start()
            Dim Done As Boolean = Painter.Join(10000)
            If Not Done Then Painter.Abort()
            ' The times are restored before the assertions so that a failing assertion does not
            ' leave them at zero for later tests.
            Settings.FaderInTime = Times(0)
            Settings.FaderOutTime = Times(1)
            Settings.FaderTotalTime = Times(2)
            Assert.True(Done)
            Assert.Null(Failed)
            Assert.NotNull(Options.picFader.Image)
            Assert.NotNull(Main.picFader.BackgroundImage)
        End Using
    End Sub

    <Fact>
    Public Sub YouTubeVideosFoundTakeTheirLengthFromTheFeed()
        OnUiThread(Sub()
                       ' This is the default frmMain instance from My.Forms, shared with any other
                       ' test that uses it on the UI thread.
                       Dim Main As frmMain = AV_Mix_Master_3.My.MyProject.Forms.frmMain
                       ' Reading the handles creates the window, the media panel and its list
                       ' before the view is filled.
                       Dim Windows As IntPtr() = {Main.Handle, Main.MediaPanel.Handle, Main.MediaPanel.lvSearch.Handle}
                       ' the search list's YouTube view, as its Find Youtube match opens it for a row
                       Main.MediaPanel.YoutubeView("Nova Lane Summer Radio")
                       WaitFor(Function() Main.MediaPanel.lvSearch.VirtualListSize = 3, 10000)
                       ' Each row is compared as the text of its first three subitems joined with
                       ' spaces, ending in the length shown for it.
                       Assert.Equal({"Nova Lane Summer Radio (Official Video) 03:25", "Nova Lane Summer Radio (live) 03:51", "Summer Radio Nova Lane cover 03:18"},
                                    Enumerable.Range(0, 3).Select(Function(i) String.Join(" ", Main.MediaPanel.lvSearch.Items(i).SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(3).Select(Function(c) c.Text))).ToArray)
                   End Sub)
    End Sub

    ''' <summary>
    ''' This opens the same temp library file the tests pass to Library. If no row matches,
    ''' ExecuteScalar gives Nothing and CInt turns it into 0, which keeps the polling loop above
    ''' waiting.
    ''' </summary>
    Private Function Bpm(ByVal sURL As String) As Integer
        Using Con As New SqliteConnection("Data Source=" & Path.Combine(Path.GetTempPath(), "avmm3deckplay.mdb"))
            Con.Open()
            Dim Command As New SqliteCommand("SELECT BPM FROM Tracks WHERE URL = @URL", Con)
            Command.Parameters.AddWithValue("@URL", sURL)
            Return CInt(Command.ExecuteScalar())
        End Using
    End Function

    Private Function Folder() As String
        ' CreateDirectory leaves an existing folder as it is and returns its info, so every call
        ' gives the same full path.
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "avmm3deckplay")).FullName
    End Function

End Class
