Imports System.Data
Imports System.Linq
Imports System.Net
Imports System.Windows.Forms
Imports AV_Mix_Master_3

' The internet stand-in (Internet.exe beside the tests) on a free port, made the web proxy of the test run as http_proxy
' makes it for the program.
Public Class InternetStandIn
    Implements IDisposable

    Private ReadOnly Server As Process
    Private ReadOnly OldProxy As IWebProxy = WebRequest.DefaultWebProxy
    ' Where the stand-in records the songs posted to it.
    Friend Shared ReadOnly Posted As String = Path.Combine(Path.GetDirectoryName(GetType(InternetStandIn).Assembly.Location), "posted.txt")

    Public Sub New()
        Dim Free As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Free.Start()
        Dim Port As Integer = CType(Free.LocalEndpoint, IPEndPoint).Port
        Free.Stop()
        Dim Folder As String = Path.GetDirectoryName(GetType(InternetStandIn).Assembly.Location)
        Server = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Folder, "Internet.exe") & """ " & Port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim Clock As Stopwatch = Stopwatch.StartNew()
        Do
            Try
                Using Probe As New Sockets.TcpClient("127.0.0.1", Port)
                End Using
                Exit Do
            Catch ex As Sockets.SocketException When Clock.ElapsedMilliseconds < 10000
                ' Refused connections are retried every 100 ms, so about 100 tries fit in 10 s.
                ' Once the clock passes 10 s the When filter no longer matches, and the
                ' SocketException leaves the constructor.
                Threading.Thread.Sleep(100)
            End Try
        Loop
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & Port & "/")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The proxy is restored before the server is killed, so nothing is left pointing at a dead
        ' port.
        WebRequest.DefaultWebProxy = OldProxy
        Server.Kill()
        Server.Dispose()
    End Sub
End Class

''' <summary>
''' Through IClassFixture, xUnit makes one InternetStandIn for all tests in this class, hands it to
''' each test's constructor and disposes it after the last test.
''' </summary>
Public Class InternetTests
    Implements IClassFixture(Of InternetStandIn)

    Public Sub New(ByVal StandIn As InternetStandIn)
        Dim Connection As String = Library("avmm3internet.mdb", "INSERT INTO Tracks (URL, Artist, Title, Album, AlbumArtist, Genre, Duration, UserRating, UserEffectiveRating, PlayCount, ReleaseYear, MediaType) VALUES " &
            "('/music/1.mp3', 'Nova Lane', 'Summer Radio', 'City of Glass', 'Nova Lane', 'Pop', '03:10', 0, 0, 0, '2020', 'audio'), " &
            "('/music/2.mp3', 'Kite Parade', 'Balloon Song', 'Balloons', 'Kite Parade', 'Pop', '02:50', 0, 0, 0, '2021', 'audio')")
        ' the program's module (and the windows it makes) comes up on the program's UI thread, as in the program
        OnUiThread(Sub() GeneralFunctions.strConn = Connection)
    End Sub

    <Fact>
    Public Sub RadioChannelsAreListedInTheSearchListAndShowTheLibrarysTracksFromAllPagesOfTheChannel()
        OnUiThread(Sub()
                       Dim Main As frmMain = AV_Mix_Master_3.My.MyProject.Forms.frmMain
                       ' Reading Handle makes WinForms create each native window now, without the
                       ' form being shown.
                       Dim Windows As IntPtr() = {Main.Handle, Main.MediaPanel.Handle, Main.MediaPanel.lvSearch.Handle}
                       ' the channels are fetched as the main window loads its AutoFill genres
                       Main.LoadGenres()
                       Dim Channels As ToolStripItemCollection = Main.MediaPanel.InternetSuggestToolStripMenuItem.DropDownItems
                       ' The channel menu fills asynchronously, so the test waits up to 10 s for
                       ' all three entries before checking their order.
                       WaitFor(Function() Channels.Count = 3, 10000)
                       Assert.Equal({"Pop Hits", "Rock Classics", "Chill Out"}, Channels.Cast(Of ToolStripItem).Select(Function(c) c.Text).ToArray)
                       ' Suggest, Internet Suggest, Pop Hits
                       Channels(0).PerformClick()
                       ' The search list is virtual. Its size reaches 2 only once the library rows
                       ' for the channel's tracks have been loaded.
                       WaitFor(Function() Main.MediaPanel.lvSearch.VirtualListSize = 2, 10000)
                       ' Each row's Tag holds the track's URL, which identifies the library row.
                       Assert.Equal({"/music/1.mp3", "/music/2.mp3"}, {CStr(Main.MediaPanel.lvSearch.Items(0).Tag), CStr(Main.MediaPanel.lvSearch.Items(1).Tag)})
                   End Sub)
    End Sub

    <Fact>
    Public Sub RequestPlacedOnTheRequestPageIsQueuedOnce()
        OnUiThread(Sub()
                       Dim Main As frmMain = MainWithPlaylist("requests", "Paper Boats", "Harbor Lights")
                       ' The playlist is emptied so that any row found later can only have come
                       ' from a request.
                       Main.lvPlayList.Items.Clear()
                       Using Client As New WebClient
                           Client.UploadString("http://www.softwarevendor.example/music/default.aspx?ID=Club42", "Search=harbor+lights&User=bob")
                       End Using
                       Dim Settings As AV_Mix_Master_3.My.MySettings = AV_Mix_Master_3.My.MySettings.Default
                       ' The settings are shared by every test in the process. Their old values
                       ' are kept so the Finally block can put them back.
                       Dim Saved As Object() = {Settings.RequestMusicAutoStart, Settings.RequestMusicTargetID}
                       Try
                           Settings.RequestMusicAutoStart = True
                           Settings.RequestMusicTargetID = "Club42"
                           ' as the main window starts fetching the requests (every 10 s) at its load
                           Main.StartRequests()
                           ' The first fetch should add the requested track.
                           WaitFor(Function() Main.lvPlayList.Items.Count > 0, 15000)
                           ' and after the next fetch
                           WaitFor(Function() False, 11000)
                           Assert.Equal({"Harbor Lights"}, Titles(Main.lvPlayList))
                       Finally
                           Settings.RequestMusicAutoStart = False
                           ' StartRequests is called again with auto-start off, so request
                           ' fetching follows that setting before the saved values return.
                           Main.StartRequests()
                           Settings.RequestMusicAutoStart = CBool(Saved(0))
                           Settings.RequestMusicTargetID = CStr(Saved(1))
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub AlbumArtSearchWithThreeResultsListsThemAll()
        Using Images As New frmImages
            Images.tsSearchText.Text = "nova lane"
            Images.tsSearchGo.PerformClick()
            ' The Go button is enabled again once the search has finished, so its state marks the
            ' end of the search.
            WaitFor(Function() Images.tsSearchGo.Enabled, 15000)
            Assert.Equal("3 items found", Images.lblInfo.Text)
            Assert.Equal(3, Images.lowresImageList.Images.Count)
            ' another picture chosen while the first one downloads is the one shown
            Dim Items As ListView.ListViewItemCollection = Images.googlePicturesListView.Items
            Items(0).Selected = True
            Items(0).Selected = False
            ' Item 0's download is started, then item 1 is chosen before it can finish. The final
            ' image must therefore be item 1's.
            Items(1).Selected = True
            WaitFor(Function() Images.lblInfo.Text = "Image retrieved", 15000)
            ' The expected file is named by the last URL segment, unescaped (for example
            ' "a%20b.jpg" becomes "a b.jpg"). It is looked up under InternetData/images relative
            ' to the working folder.
            Using Chosen As New Drawing.Bitmap(Path.Combine("InternetData", "images", Uri.UnescapeDataString(Items(1).Text.Split("/"c).Last())))
                ' One pixel is compared, not the whole bitmaps: enough to tell which file was
                ' shown.
                Assert.Equal(Chosen.GetPixel(10, 10), CType(Images.picOrignal.Image, Drawing.Bitmap).GetPixel(10, 10))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub KioskLyricsComeAsHtmlLines()
        Dim Lyric As String = Nothing
        ' The callback stores the result in Lyric. The assert right after relies on the callback
        ' having run before SearchLyric returns.
        Call New GetLyrics("Miro Vale", "Slow Satellite", Sub(s) Lyric = s).SearchLyric()
        ' Line breaks come as </br> tags, and the text opens with two of them.
        Assert.StartsWith("</br></br>Circling high above the town</br>A slow satellite", Lyric)
        Call New GetLyrics("Nobody", "Nothing", Sub(s) Lyric = s).SearchLyric()
        ' An unknown song is reported as an empty string, not Nothing.
        Assert.Equal("", Lyric)
    End Sub

    <Fact>
    Public Sub TypedTextNotInTheLibraryGetsInternetSuggestions()
        Dim Found As List(Of String) = Nothing
        Call New GoogleSuggest("harbor", Sub(m) Found = m).GetSuggestions()
        ' Only the first three suggestions are checked, in the order returned.
        Assert.Equal({"harbor lights", "harbor lights - lanterns", "harbor lights - paper boats"}, Found.Take(3).ToArray)
    End Sub

    <Fact>
    Public Sub ChartListAndChartsAreRead()
        Dim Lists As GeneralFunctions.XMLTrack() = Nothing
        ' The settings link gives the chart list. Each entry's Artist holds a chart name and its
        ' URL holds the chart's address, which the next call reads.
        Call New InternetSuggestions(AV_Mix_Master_3.My.MySettings.Default.InternetSuggestXMLLinks, Sub(x) Lists = x).GetXMLTracks()
        Assert.Equal({"Pop Top 5", "Rock Albums"}, Lists.Select(Function(t) t.Artist).ToArray)
        Dim Chart As GeneralFunctions.XMLTrack() = Nothing
        Call New InternetSuggestions(Lists(1).URL, Sub(x) Chart = x).GetXMLTracks()
        ' Position is compared as a number, so the chart's second entry is picked whatever its
        ' place in the array.
        Assert.Equal({"2 Red Canyon - Dust and Chrome"}, Chart.Where(Function(t) t.Position = 2).Select(Function(t) t.Position & " " & t.Artist & " - " & t.Title).ToArray)
    End Sub

    <Fact>
    Public Sub NewerVersionOnTheUpdateServerBringsTheUpdatePromptAtEachCheck()
        OnUiThread(Sub()
                       ' three checks, as at start and then twice from the Options dialog's Check Now; then an offered version
                       ' with a part of more digits than the program's (10 against 1), which is newer too
                       For iCheck As Integer = 1 To 4
                           ' Prompt is reset on each pass, so the wait needs a new box from this
                           ' check and cannot pass on the previous one.
                           Dim Prompt As String = Nothing
                           ' The handler is registered before each check. Answering No declines
                           ' the update, so the test goes on to the next check.
                           Answer(Sub(Box)
                                      Prompt = Box.Text
                                      Box.DialogResult = DialogResult.No
                                  End Sub)
                           If iCheck < 4 Then GeneralFunctions.CheckForUpdates() Else GeneralFunctions.GetVersionNumberUpgrade("10.0.0.0")
                           WaitFor(Function() Prompt IsNot Nothing, 10000)
                           Assert.Equal("Update available", Prompt)
                       Next
                   End Sub)
    End Sub

End Class
