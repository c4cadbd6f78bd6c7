Imports System.Collections.ObjectModel
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.ApplicationServices
Imports AV_Mix_Master_3

Public Class StartTests

    ' Waits until a shown window (form or control) of the given text is on the test's display, then runs the xdotool
    ' commands on it (%1); returns its text.
    Private Shared Function OnWindow(ByVal sText As String, ByVal sCommands As String, Optional ByVal sSearch As String = "") As String
        Dim Clock As Stopwatch = Stopwatch.StartNew()
        Do
            Using Tool As Process = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible " & sSearch & " --name ""^(" & sText & ")$"" getwindowname %1 " & sCommands) With {
                .UseShellExecute = False, .RedirectStandardOutput = True})
                Dim sShown As String = Tool.StandardOutput.ReadToEnd().Trim
                If sShown <> "" Then Return sShown
            End Using
            Assert.True(Clock.ElapsedMilliseconds < 60000, sText & " was not shown")
            Threading.Thread.Sleep(200)
        Loop
    End Function

    <Fact>
    Public Sub MainWindowOverAnEmptyLibraryOffersAddMedia()
        GeneralFunctions.strConn = Library("avmm3empty.mdb", "")
        Using Main As New frmMain
            Main.FirstRun()
            Assert.Equal("Your media database is empty", Main.panelInfo_lblTitle.Text)
            Assert.Equal("Add Media", Main.panelInfo_GoButton.Text)
            Assert.Equal("addfiles", Main.panelInfo_GoButton.Tag)
        End Using
    End Sub

    ' The running player's handling of a second start with the given command line.
    Private Shared Sub SecondStart(ParamArray CommandLine() As String)
        Dim App As New AV_Mix_Master_3.My.MyApplication
        GetType(AV_Mix_Master_3.My.MyApplication).GetMethod("MyApplication_StartupNextInstance", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(App,
            {App, New StartupNextInstanceEventArgs(New ReadOnlyCollection(Of String)(CommandLine), False)})
    End Sub

    <Fact>
    Public Sub SecondStartWithSearchQueuesTheFoundTrackInTheRunningPlayer()
        OnUiThread(Sub()
                       Dim Main As frmMain = MainWithPlaylist("search", "Bohemian Rhapsody", "Waterloo")
                       Dim Found As Object = Main.lvPlayList.Items(1).Tag
                       Main.lvPlayList.Items.Clear()
                       SecondStart("/search", "waterloo")
                       WaitFor(Function() Main.lvPlayList.Items.Count > 0)
                       Assert.Equal(Found, Main.lvPlayList.Items(0).Tag)
                       Assert.Equal("External Search Finished", Main.panelInfo_lblTitle.Text)
                       ' the deck that loads the request reads its user and text, here none
                       Dim Waiting As PlayerControl = If(Main.WMP1.IsActive, Main.WMP2, Main.WMP1)
                       Main.NewMusicItem(Waiting.ID)
                       Assert.Equal({"Waterloo", "", ""}, {Waiting.MediaTags.Title, Waiting.MediaTags.RequestUser, Waiting.MediaTags.RequestText})
                   End Sub)
    End Sub

    <Fact>
    Public Sub SecondStartWithReportbackListsTheTracksAddedSinceTheStart()
        OnUiThread(Sub()
                       NewLibrary("reportback", "Known", "Added")
                       ' the library's last track when the player started, as its splash reads it
                       GeneralFunctions.iDBLatestID = 1
                       Dim Main As frmMain = AV_Mix_Master_3.My.MyProject.Forms.frmMain
                       Dim Windows As IntPtr() = {Main.Handle, Main.MediaPanel.Handle, Main.MediaPanel.lvSearch.Handle}
                       ' as Music Library Database reports back after adding to the library
                       SecondStart("reportback", "1 files were added")
                       WaitFor(Function() Main.MediaPanel.lvSearch.VirtualListSize = 1)
                       Assert.Equal("Added", Main.MediaPanel.lvSearch.Items(0).SubItems(1).Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub WebPageSearchLinkQueuesTheFoundTrackAsNext()
        OnUiThread(Sub()
                       Dim Main As frmMain = MainWithPlaylist("webremote", "Harbor Lights", "Waterloo")
                       Dim Waiting As PlayerControl = If(Main.WMP1.IsActive, Main.WMP2, Main.WMP1)
                       Dim Free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
                       Free.Start() : AV_Mix_Master_3.My.MySettings.Default.WebserverPort = CType(Free.LocalEndpoint, Net.IPEndPoint).Port : Free.Stop()
                       AV_Mix_Master_3.My.MySettings.Default.RunWebServer = True
                       WebServerStart()
                       Try
                           Dim Search As New Uri("http://localhost:" & AV_Mix_Master_3.My.MySettings.Default.WebserverPort & "/search?title=waterloo")
                           Dim Link As String = Net.WebUtility.HtmlDecode(Text.RegularExpressions.Regex.Match(Page(Search), "href=""([^""]*)""").Groups(1).Value)
                           Assert.StartsWith("Artist will be played next.", Page(New Uri(Search, Link)))
                           Assert.Equal({"Artist", "Waterloo"}, {Waiting.MediaTags.Artist, Waiting.MediaTags.Title})
                       Finally
                           AV_Mix_Master_3.My.MySettings.Default.RunWebServer = False
                           WebServerStart()
                       End Try
                   End Sub)
    End Sub

    ' The page at Address, fetched while the program's messages are pumped (its server hands each command to the main window).
    Private Shared Function Page(ByVal Address As Uri) As String
        Dim Reply As Threading.Tasks.Task(Of String) = New Net.WebClient With {.Proxy = Nothing}.DownloadStringTaskAsync(Address)
        WaitFor(Function() Reply.IsCompleted, 10000)
        Return Reply.Result
    End Function

    <Fact>
    Public Sub QuitUnregisteredShowsTheQuitDialogSavesTheWindowPlaceAndEnds()
        ' the player in a process of its own (its quit ends the process), under a home of the test's own
        Dim Home As String = Path.Combine(Path.GetTempPath(), "avmm3quit")
        If Directory.Exists(Home) Then Directory.Delete(Home, True)
        Dim Start As New ProcessStartInfo("mono", """AV Mix Master 3.exe""") With {.UseShellExecute = False, .WorkingDirectory = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)}
        Start.EnvironmentVariables("HOME") = Home
        Start.EnvironmentVariables("MONO_IOMAP") = "all"
        ' the runner holds the display open: an X server that resets when its last client leaves (xvfb-run's) could not be
        ' opened by the player while resetting after an xdotool call
        OnUiThread(Sub() Exit Sub)
        Using Player As Process = Process.Start(Start)
            Try
                ' the first-run wizard (over an empty library) cancelled, the unregistered splash continued
                Do Until OnWindow("Cancel|Continue", "mousemove --window %1 5 5 click 1") = "Continue" : Loop
                ' the main window moved, then its Quit button (top right) clicked
                OnWindow("AV Mix Master 3", "windowmove %1 0 33 mousemove --window %1 1251 19 click 1", "--maxdepth 1")
                OnWindow("AV Mix Master is not registered", "")
                OnWindow("Close", "mousemove --window %1 5 5 click 1")
                Assert.True(Player.WaitForExit(10000), "the player did not end")
            Finally
                If Not Player.HasExited Then Player.Kill()
            End Try
        End Using
        Dim Config As XDocument = XDocument.Load(Directory.GetFiles(Home, "user.config", SearchOption.AllDirectories).Single)
        Assert.Equal("0, 33, 1279, 815", Config...<setting>.Single(Function(s) s.@name = "FormBounds").<value>.Value)
    End Sub

End Class
