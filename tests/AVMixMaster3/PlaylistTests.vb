Imports System.Linq
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports AV_Mix_Master_3

' The library, tracks and dialog answers that the AV Mix Master job tests share.
Friend Module JobSetup

    Private UiThread As Control

    ''' <summary>Runs Body on the one thread where the program's windows live, as the program's own UI thread, which keeps
    ''' pumping their messages between tests (the test runner changes threads from test to test).</summary>
    Friend Sub OnUiThread(ByVal Body As Action)
        If UiThread Is Nothing Then
            ' Each timed message of the main window holds a pool thread for 10 s; the web requests need some too.
            Threading.ThreadPool.SetMinThreads(50, 50)
            Dim Ready As New Threading.ManualResetEvent(False)
            Dim Pump As New Threading.Thread(Sub()
                                                  UiThread = New Control
                                                  Dim Handle As IntPtr = UiThread.Handle
                                                  Ready.Set()
                                                  Application.Run()
                                              End Sub) With {.IsBackground = True}
            Pump.SetApartmentState(Threading.ApartmentState.STA)
            Pump.Start()
            Ready.WaitOne()
        End If
        Dim Failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        UiThread.Invoke(Sub()
                            Try
                                Body()
                            Catch ex As Exception
                                Failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                            End Try
                        End Sub)
        If Failure IsNot Nothing Then Failure.Throw()
    End Sub

    ' A copy of the library template the build puts beside the program, holding the given rows; its connection string.
    Friend Function Library(ByVal Name As String, ByVal Rows As String) As String
        Dim File As String = Path.Combine(Path.GetTempPath(), Name)
        IO.File.WriteAllBytes(File, IO.File.ReadAllBytes(Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "medialibrary_empty.mdb")))
        If Rows <> "" Then
            Using Con As New SqliteConnection("Data Source=" & File)
                Con.Open()
                Call New SqliteCommand(Rows, Con).ExecuteNonQuery()
            End Using
        End If
        Return "Provider = Microsoft.Jet.OLEDB.4.0;Data Source = " & File & ";"
    End Function

    ''' <summary>A copy of the library template beside the program, made the program's library, with a row for each title,
    ''' each a silent MP3 of two seconds by "Artist"; returns the tracks' files.</summary>
    Friend Function NewLibrary(ByVal sName As String, ParamArray Titles() As String) As String()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "avmm3jobs", sName)
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Folder)
        Dim Library As String = Path.Combine(Folder, "medialibrary.mdb")
        File.WriteAllBytes(Library, File.ReadAllBytes(Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "medialibrary_empty.mdb")))
        Dim Files As New List(Of String)
        For Each sTitle As String In Titles
            Dim sFile As String = SilentMp3(Folder, sTitle & ".mp3", 77)
            Query("INSERT INTO Tracks (URL, Artist, Title, Album, AlbumArtist, Genre, Duration, UserRating, UserEffectiveRating, PlayCount, AutoPlayCount, StartCount, ReleaseYear, MediaType) " &
                "VALUES (@p0, 'Artist', @p1, 'Album', 'Artist', 'Pop', '00:02', 0, 50, 0, 0, 0, '2020', 'audio')", Library, sFile, sTitle)
            Files.Add(sFile)
        Next
        GeneralFunctions.sMediaLibDB = Library
        GeneralFunctions.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Library & ";"
        Return Files.ToArray
    End Function

    ''' <summary>What Sql reads from the library file, as a table.</summary>
    Friend Function Table(ByVal Sql As String, ByVal Library As String) As DataTable
        Dim Result As New DataTable
        Using Connection As New SqliteConnection("Data Source=" & Library)
            Connection.Open()
            Result.Load(New SqliteCommand(Sql, Connection).ExecuteReader())
        End Using
        Return Result
    End Function

    Friend Function Query(ByVal Sql As String, ByVal Library As String, ParamArray Values() As Object) As Object
        Using Con As New SqliteConnection("Data Source=" & Library)
            Con.Open()
            Using Cmd As New SqliteCommand(Sql, Con)
                For i As Integer = 0 To Values.Length - 1
                    Cmd.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Return Cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ' The phone stand-in on a pseudo-terminal pair that socat makes in Folder (the reader's end Folder/ttySMS), answering
    ' from the *.pdu files in Folder; sArgs adds its model, battery and signal. Returns socat and the phone.
    Friend Function PhoneOnPair(ByVal Folder As String, Optional ByVal sArgs As String = "") As Process()
        Dim Pair As Process = Process.Start("socat", "PTY,link=" & Folder & "/ttySMS,raw,echo=0 PTY,link=" & Folder & "/ttyPhone,raw,echo=0")
        Do Until File.Exists(Folder & "/ttyPhone") : Threading.Thread.Sleep(50) : Loop
        Return {Pair, Process.Start(New ProcessStartInfo("mono", "Phone.exe " & Folder & "/ttyPhone " & Folder & sArgs) With {.UseShellExecute = False,
            .WorkingDirectory = Path.GetDirectoryName(GetType(frmMain).Assembly.Location), .RedirectStandardOutput = True})}
    End Function

    ' Silent MPEG-1 Layer III frames (128 kbit/s, 44.1 kHz, 417 bytes, 26 ms each).
    Friend Function SilentMp3(ByVal Folder As String, ByVal sName As String, ByVal iFrames As Integer) As String
        Dim sFile As String = Path.Combine(Folder, sName)
        Dim Frame(416) As Byte
        Frame(0) = &HFF : Frame(1) = &HFB : Frame(2) = &H90
        Using Stream As FileStream = File.Create(sFile)
            For i As Integer = 1 To iFrames
                Stream.Write(Frame, 0, Frame.Length)
            Next
        End Using
        Return sFile
    End Function

    ''' <summary>Answers the next modal window the program opens (a message box or dialog) with Action, from a timer that ticks in
    ''' the window's own message loop.</summary>
    Friend Sub Answer(ByVal Action As Action(Of Form))
        Dim Before As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList
        Dim Ticker As New Timer With {.Interval = 100}
        Dim Clock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        AddHandler Ticker.Tick, Sub()
                                    If Clock.ElapsedMilliseconds > 15000 Then Ticker.Stop()
                                    Dim Dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not Before.Contains(f))
                                    If Dialog Is Nothing Then Exit Sub
                                    Ticker.Stop()
                                    Try
                                        Action(Dialog)
                                    Catch ex As Exception
                                        Console.WriteLine("ANSWER " & ex.ToString)
                                        Throw
                                    End Try
                                End Sub
        Ticker.Start()
    End Sub

    ''' <summary>Pumps the program's messages until Done holds or Ms have passed.</summary>
    Friend Sub WaitFor(ByVal Done As Func(Of Boolean), Optional ByVal Ms As Integer = 5000)
        Dim Clock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do Until Done() OrElse Clock.ElapsedMilliseconds > Ms
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Clicks Target as the user does, in a window shown or not: a disabled control takes no click.</summary>
    Friend Sub Click(ByVal Target As Control)
        Assert.True(Target.Enabled)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, {EventArgs.Empty})
    End Sub

    ''' <summary>The running player's main window over a new library of the given titles, its playlist holding them in order.</summary>
    Friend Function MainWithPlaylist(ByVal sName As String, ParamArray Titles() As String) As frmMain
        Dim Files As String() = NewLibrary(sName, Titles)
        Dim Main As frmMain = AV_Mix_Master_3.My.MyProject.Forms.frmMain
        Dim Handle As IntPtr = Main.lvPlayList.Handle
        ' what an earlier test left playing or fading ends first
        Main.btnMixerStopPlayPerformClick()
        If Main.bgFader.IsBusy Then Main.bgFader.CancelAsync()
        WaitFor(Function() Not Main.bgFader.IsBusy)
        WaitFor(Function() False, 200)
        Main.AutoFillOff()
        AV_Mix_Master_3.My.MySettings.Default.RenderWaveForm = False
        AV_Mix_Master_3.My.MySettings.Default.FaderTotalTime = 1
        AV_Mix_Master_3.My.MySettings.Default.FaderOutTime = 1
        AV_Mix_Master_3.My.MySettings.Default.FaderInTime = 0
        ' both decks hold a track of this library (an empty deck asks the playlist for one), stopped
        For Each Deck As Integer In {1, 2}
            Main.lvPlayList.Items.Clear()
            Main.lvPlayList.Items.Add(GeneralFunctions.MakeLvItem(Files(0)))
            Main.NewMusicItem(Deck)
        Next
        Main.btnMixerStopPlayPerformClick()
        Main.lvPlayList.Items.Clear()
        For Each sFile As String In Files
            Main.lvPlayList.Items.Add(GeneralFunctions.MakeLvItem(sFile))
        Next
        Return Main
    End Function

    ''' <summary>The main window's decks filled from its playlist as the program fills them, the first one playing.</summary>
    Friend Sub PlayFromPlaylist(ByVal Main As frmMain)
        Main.NewMusicItem(1)
        Main.NewMusicItem(2)
        Main.ActivatePlayer(Main.WMP1)
        Main.btnMixerStartPlayPerformClick()
    End Sub

    Friend Function Titles(ByVal List As ListView) As String()
        Return List.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray
    End Function

    Friend Sub SelectRows(ByVal List As ListView, ParamArray Rows() As Integer)
        List.SelectedItems.Clear()
        For Each i As Integer In Rows : List.Items(i).Selected = True : Next
    End Sub

End Module

Public Class PlaylistTests
    Implements IClassFixture(Of InternetStandIn)

    <Fact>
    Public Sub QueueAsNextMovesTheSelectedRowsToTheTopInTheirOrder()
        OnUiThread(Sub()
                       Dim Main As frmMain = MainWithPlaylist("queue", "One", "Two", "Three", "Four")
                       SelectRows(Main.lvPlayList, 1, 3)
                       Main.tsPLQueueAsNext.PerformClick()
                       Assert.Equal({"Two", "Four", "One", "Three"}, Titles(Main.lvPlayList))
                   End Sub)
    End Sub

    <Fact>
    Public Sub PlayNextLoadsTheRowOnTheWaitingDeckAndPutsTheReplacedTrackBackSecond()
        OnUiThread(Sub()
                       Dim Main As frmMain = MainWithPlaylist("playnext", "One", "Two", "Three")
                       Dim Waiting As PlayerControl = If(Main.WMP1.IsActive, Main.WMP2, Main.WMP1)
                       Main.NewMusicItem(Waiting.ID)
                       SelectRows(Main.lvPlayList, 1)
                       Main.tsPLPlayAsNext.PerformClick()
                       Assert.Equal("Three", Waiting.MediaTags.Title)
                       Assert.Equal({"Two", "One"}, Titles(Main.lvPlayList))
                   End Sub)
    End Sub

    <Fact>
    Public Sub RemoveTakesTheSelectedRowsOffAndSelectsTheRowAfterThem()
        OnUiThread(Sub()
                       Dim Main As frmMain = MainWithPlaylist("remove", "One", "Two", "Three", "Four")
                       SelectRows(Main.lvPlayList, 1, 2)
                       Main.tsPLRemoveItem.PerformClick()
                       Assert.Equal({"One", "Four"}, Titles(Main.lvPlayList))
                       Assert.True(Main.lvPlayList.Items(1).Selected)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ShuffleKeepsEveryRowOnceAndChangesTheOrder()
        OnUiThread(Sub()
                       Dim Main As frmMain = MainWithPlaylist("shuffle", "One", "Two", "Three", "Four", "Five", "Six")
                       Dim Order As String() = Titles(Main.lvPlayList)
                       Dim Shuffled As String() = Order
                       For i As Integer = 1 To 5
                           Main.tsPLShuffle.PerformClick()
                           Shuffled = Titles(Main.lvPlayList)
                           If Not Shuffled.SequenceEqual(Order) Then Exit For
                       Next
                       Assert.NotEqual(Order, Shuffled)
                       Assert.Equal(Order.OrderBy(Function(t) t), Shuffled.OrderBy(Function(t) t))
                   End Sub)
    End Sub

    <Fact>
    Public Sub AutoFillRulePickedFromTheMenuFillsThePlaylistWithItsTracks()
        OnUiThread(Sub()
                       Dim Main As frmMain = MainWithPlaylist("autofill", "One", "Two", "Three")
                       Dim Windows As IntPtr() = {Main.MediaPanel.Handle, Main.MediaPanel.lvSearch.Handle}
                       Dim Genre As String = AV_Mix_Master_3.My.MySettings.Default.LastAutoFillGenre
                       ' a rule for the Rock tracks, as the Options dialog's AutoFill page saves it
                       Query("UPDATE Tracks SET Genre = 'Rock' WHERE Title <> 'Two'", GeneralFunctions.sMediaLibDB)
                       Query("INSERT INTO AutoFill (Title, GenreList, IncludeGenres, MinimumRating, Sort, Random, UserRatingOnly, Prefetch, PreviousDays, SQLQuery) VALUES ('Rock Night', '~~Rock~~;', 1, 50, 1, 1, 0, 100, 0, @p0)", GeneralFunctions.sMediaLibDB,
                             "SELECT * FROM (SELECT TOP 250 * FROM [Tracks] WHERE [UserEffectiveRating] >=50 AND (((InStr(""~~Rock~~;"",""~~"" & [Genre] & ""~~""))>0)) AND ([AutoPlayCount]<>-1) ORDER BY [LastPlayed]) ORDER BY Rnd(-1*[ID]*%RANDOM%)")
                       ' the AutoFill menu as the main window loads it (with the internet stand-in's radio channels), the rule picked
                       Main.LoadGenres()
                       Main.plbtnAutoFill.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Rock Night").PerformClick()
                       WaitFor(Function() Main.lvPlayList.Items.Count = 2)
                       Main.AutoFillOff()
                       AV_Mix_Master_3.My.MySettings.Default.LastAutoFillGenre = Genre
                       Assert.Equal({"One", "Three"}, Titles(Main.lvPlayList).OrderBy(Function(t) t).ToArray)
                   End Sub)
    End Sub

    <Fact>
    Public Sub SelectedRowsGoIntoTheMediaPlayerPlaylistChosen()
        OnUiThread(Sub()
                       Dim Main As frmMain = MainWithPlaylist("wmplist", "One", "Two", "Three")
                       Dim Lists As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyMusic), "Playlists")
                       If File.Exists(Path.Combine(Lists, "Party.m3u")) Then File.Delete(Path.Combine(Lists, "Party.m3u"))
                       SelectRows(Main.lvPlayList, 0, 2)
                       Answer(Sub(f)
                                  Dim Dialog As frmAddToPlaylist = CType(f, frmAddToPlaylist)
                                  Dialog.cmbPlayLists.SelectedIndex = Dialog.cmbPlayLists.Items.Add("Party")
                                  Dialog.btnOK.PerformClick()
                   End Sub)
            Main.tsPLAddToPlaylist.PerformClick()
            Assert.Equal("Party", GeneralFunctions.sLastAddPlayList)
            Assert.Equal({Main.lvPlayList.Items(0).Tag, Main.lvPlayList.Items(2).Tag}, File.ReadAllLines(Path.Combine(Lists, "Party.m3u")).Where(Function(l) Not l.StartsWith("#")).ToArray)
                   End Sub)
    End Sub

End Class
