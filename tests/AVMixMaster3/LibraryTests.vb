Imports System.Linq
Imports System.Windows.Forms
Imports AV_Mix_Master_3

Public Class LibraryTests

    ''' <summary>
    ''' The path is read at each call, so it always names the library the program is using at that
    ''' moment.
    ''' </summary>
    Private Function Library() As String
        Return GeneralFunctions.sMediaLibDB
    End Function

    ' The main window's search list showing the library's track with the given title, that row selected.
    Private Function Found(ByVal sTitle As String) As frmMain
        Dim Main As frmMain = AV_Mix_Master_3.My.MyProject.Forms.frmMain
        ' Reading Handle makes WinForms create the native windows without showing the main form.
        Dim Windows As IntPtr() = {Main.Handle, Main.MediaPanel.Handle, Main.MediaPanel.lvSearch.Handle}
        Main.MediaPanel.SearchTitle(sTitle)
        ' The virtual list reaching one row means the search has finished and matched only this
        ' title.
        WaitFor(Function() Main.MediaPanel.lvSearch.VirtualListSize = 1)
        Main.MediaPanel.lvSearch.Items(0).Selected = True
        Return Main
    End Function

    <Fact>
    Public Sub PlayedTrackGetsItsPlayCountRatingAndHistory()
        OnUiThread(Sub()
                       Dim Files As String() = NewLibrary("played", "One", "Two")
                       AV_Mix_Master_3.My.MySettings.Default.RenderWaveForm = False
                       Dim Host As New Form
                       Dim Deck As New PlayerControl With {.ID = 3}
                       Host.Controls.Add(Deck)
                       Host.Show()
                       Dim Ended As Boolean = False
                       ' MediaEnded sets the flag once the first track has played to its end.
                       AddHandler Deck.MediaEnded, Sub() Ended = True
                       Deck.NewMedia(New GeneralFunctions.Tags(Files(0)))
                       Deck.PlayNow()
                       WaitFor(Function() Ended)
                       ' Loading the second track comes after the first has ended. The wait covers
                       ' the first track's play count and one History row for each of the two
                       ' loads.
                       Deck.NewMedia(New GeneralFunctions.Tags(Files(1)))
                       WaitFor(Function() CLng(Query("SELECT PlayCount FROM Tracks WHERE Title = 'One'", Library())) = 1 AndAlso CLng(Query("SELECT COUNT(*) FROM History", Library())) = 2)
                       ' A full play raises One's effective rating to 60. Two, which was only
                       ' loaded, keeps PlayCount 0.
                       Assert.Equal(60L, Query("SELECT UserEffectiveRating FROM Tracks WHERE Title = 'One'", Library()))
                       Assert.Equal(1L, Query("SELECT PlayCount FROM Tracks WHERE Title = 'One'", Library()))
                       Assert.Equal(0L, Query("SELECT PlayCount FROM Tracks WHERE Title = 'Two'", Library()))
                       ' The inner query orders History by ID, so group_concat yields the titles
                       ' in load order.
                       Assert.Equal("One Two", Query("SELECT group_concat(Title, ' ') FROM (SELECT Title FROM History ORDER BY ID)", Library()))
                       Host.Dispose()
                   End Sub)
    End Sub

    <Fact>
    Public Sub TagEditorSavesAnEditedTitleLeavingTheRatingAndThenAClickedStar()
        OnUiThread(Sub()
                       Dim Files As String() = NewLibrary("tageditor", "Old Title")
                       ' as Edit Tags opens it for the one selected row
                       GeneralFunctions.PreListen(GeneralFunctions.MakeLvItem(Files(0)), 0, 0, True)
                       ' Single fails unless exactly one tag editor window is open.
                       Dim Editor As frmPreview = Application.OpenForms.OfType(Of frmPreview).Single
                       ' the editor's deck records the load and the album's tracks are listed first, as while the user reads the tags
                       WaitFor(Function() CLng(Query("SELECT COUNT(*) FROM History", Library())) = 1 AndAlso Editor.cmbTrack.Items.Count = 1)
                       Editor.txtTitle.Text = "New Title"
                       Editor.btnSaveOK.PerformClick()
                       WaitFor(Function() Query("SELECT Title FROM Tracks", Library()).ToString = "New Title")
                       ' the unrated track stays unrated, with its effective rating
                       Assert.Equal("New Title 0 50", Query("SELECT Title || ' ' || UserRating || ' ' || UserEffectiveRating FROM Tracks", Library()))
                       ' OnMouseUp is protected, so it is invoked through reflection: a left click
                       ' at (5, 5) on the fifth star.
                       GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Editor.UserRatings1.picRating5, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                       Editor.btnSaveOK.PerformClick()
                       ' The fifth star is stored as UserRating 99.
                       WaitFor(Function() CLng(Query("SELECT UserRating FROM Tracks", Library())) = 99)
                       Assert.Equal(99L, Query("SELECT UserRating FROM Tracks", Library()))
                       Editor.Dispose()
                   End Sub)
    End Sub

    <Fact>
    Public Sub MainMenuDeleteRemovesTheSelectedSearchRowFromLibraryAndDisk()
        OnUiThread(Sub()
                       Dim Files As String() = NewLibrary("delete", "Keep", "Gone")
                       Dim Main As frmMain = Found("Gone")
                       ' The handler answers Yes to the confirmation box shown by the Delete
                       ' command.
                       Answer(Sub(Box) Box.DialogResult = DialogResult.Yes)
                       ' the main window's Delete... (the playlist not focused) runs the search list's Delete
                       Main.DeleteToolStripMenuItem.PerformClick()
                       ' The deleted row's file is gone from disk, while the other file remains.
                       Assert.False(File.Exists(Files(1)))
                       Assert.True(File.Exists(Files(0)))
                       Assert.Equal("Keep", Query("SELECT group_concat(Title) FROM Tracks", Library()))
                       ' Delete windows left open are closed, so they do not show up in later
                       ' tests.
                       Application.OpenForms.OfType(Of frmDelete).ToList.ForEach(Sub(f) f.Close())
                   End Sub)
    End Sub

    <Fact>
    Public Sub ResetPlayCountsFromTheMenuClearsThemAfterYes()
        OnUiThread(Sub()
                       NewLibrary("resetcounts", "One", "Two")
                       Query("UPDATE Tracks SET PlayCount = 3, AutoPlayCount = 2", Library())
                       Answer(Sub(Box) Box.DialogResult = DialogResult.Yes)
                       AV_Mix_Master_3.My.MyProject.Forms.frmMain.tsMediaResetPlayCounts.PerformClick()
                       ' Both counters are summed, so a 0 means every PlayCount and AutoPlayCount
                       ' was cleared.
                       Assert.Equal(0L, Query("SELECT SUM(PlayCount) + SUM(AutoPlayCount) FROM Tracks", Library()))
                   End Sub)
    End Sub

    <Fact>
    Public Sub DeleteHistoryInTheOptionsDropsWhatIsOlderThan30Days()
        OnUiThread(Sub()
                       NewLibrary("history", "One")
                       ' The two rows sit on either side of the 30-day cutoff: 40 days old and 20
                       ' days old.
                       Query("INSERT INTO History (TrackID, Artist, Title, PlayDate) VALUES (1, 'Artist', 'Old', datetime('now', '-40 days')), (1, 'Artist', 'New', datetime('now', '-20 days'))", Library())
                       Using Options As New frmOptions
                           Options.Show()
                           ' The Media Library panel is selected first, as a user would do before
                           ' reaching its button.
                           Options.tvSelectPanel.SelectedNode = Options.tvSelectPanel.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Media Library")
                           Options.btnMediaLibraryDeleteHistory.PerformClick()
                       End Using
                       Assert.Equal("New", Query("SELECT group_concat(Title) FROM History", Library()))
                   End Sub)
    End Sub

    <Fact>
    Public Sub IntegrityCheckFromTheMenuDropsTracksWhoseFileIsGone()
        OnUiThread(Sub()
                       Dim Files As String() = NewLibrary("integrity", "Here", "Gone")
                       File.Delete(Files(1))
                       ' 5000 more rows of the file that is there, so the stop below comes while the check still scans
                       Query("WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 5000) INSERT INTO Tracks (URL, Title) SELECT '" & Files(0) & "', 'Extra' FROM n", Library())
                       Dim Main As frmMain = AV_Mix_Master_3.My.MyProject.Forms.frmMain
                       ' stopped at once (as the Media Manager button stops it), it deletes nothing
                       Main.IntegrityCheckToolStripMenuItem.PerformClick()
                       Main.MediaFilesManager1.StopProcessing()
                       WaitFor(Function() Main.MediaFilesManager1.lblInfo.Text = "Media Integrity Check was cancelled...", 10000)
                       ' 5002 is the 2 original rows plus the 5000 extra ones, so not even the
                       ' missing file's row was dropped.
                       Assert.Equal(5002L, CLng(Query("SELECT COUNT(*) FROM Tracks", Library())))
                       Query("DELETE FROM Tracks WHERE Title = 'Extra'", Library())
                       ' With the extra rows gone, a second check runs to completion and removes
                       ' only the row whose file was deleted.
                       Main.IntegrityCheckToolStripMenuItem.PerformClick()
                       WaitFor(Function() CLng(Query("SELECT COUNT(*) FROM Tracks", Library())) = 1, 10000)
                       Assert.Equal("Here", Query("SELECT group_concat(Title) FROM Tracks", Library()))
                   End Sub)
    End Sub

    <Fact>
    Public Sub LibraryMovedInTheOptionsIsReadFromItsNewFolderNamedInTheGlobalSettings()
        OnUiThread(Sub()
                       NewLibrary("movelibrary", "Moved Along")
                       Dim Old As String = Library()
                       ' The new library goes into a "moved" folder beside the current one,
                       ' keeping the same file name.
                       Dim Moved As String = Path.Combine(Path.GetDirectoryName(Old), "moved", "medialibrary.mdb")
                       Directory.CreateDirectory(Path.GetDirectoryName(Moved))
                       ' The global settings file is kept as raw bytes and written back in
                       ' Finally, so the moved location does not outlast the test.
                       Dim Settings As Byte() = File.ReadAllBytes(GeneralFunctions.strGlobalSettings)
                       Try
                           ' Settings, Media Library, the "..." of the database location
                           Using Options As New frmOptions
                               Options.Show()
                               Options.tvSelectPanel.SelectedNode = Options.tvSelectPanel.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Media Library")
                               ' the new file named in the file dialog, then Open
                               Answer(Sub(Dialog)
                                          ' The file name box, which holds the current file name,
                                          ' is overwritten with the full new path.
                                          Dialog.Controls.OfType(Of ComboBox).Single(Function(c) c.Text = "medialibrary.mdb").Text = Moved
                                          Dialog.Controls.OfType(Of Button).Single(Function(b) b.Text = "Open").PerformClick()
                                      End Sub)
                               Options.btnDBLocationChange.PerformClick()
                               ' OK saves the options, which writes the new location to the global
                               ' settings.
                               Options.btnOK.PerformClick()
                           End Using
                           Assert.Equal(Moved, GeneralFunctions.LoadGlobalSetting("DBLoc"))
                           ' the track, now only in the moved library, is found by the main window's search
                           Query("DELETE FROM Tracks", Old)
                           Assert.Equal("Moved Along", Found("Moved Along").MediaPanel.lvSearch.Items(0).SubItems(1).Text)
                       Finally
                           File.WriteAllBytes(GeneralFunctions.strGlobalSettings, Settings)
                       End Try
                   End Sub)
    End Sub

    ' Mono takes the program's folder (Application.StartupPath) from the process's first argument, here the test runner's.
    Private Declare Ansi Function mono_runtime_set_main_args Lib "__Internal" (ByVal argc As Integer, ByVal argv As String()) As Integer

    <Fact>
    Public Sub AddFolderFromTheMenuHasMusicLibraryDatabaseAddItsTaggedFiles()
        OnUiThread(Sub()
                       NewLibrary("addfolder")
                       Dim Player As String = Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "AV Mix Master 3.exe")
                       ' a folder in the Music folder, where the dialog opens (Mono's dialog finds no folder outside the home folder)
                       Dim Picked As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyMusic), "avmm3addfolder" & Process.GetCurrentProcess().Id)
                       Directory.CreateDirectory(Picked)
                       ' SilentMp3 returns the new file's path; TagLib then writes the title into
                       ' it.
                       Using Tagged As TagLib.File = TagLib.File.Create(SilentMp3(Picked, "a.mp3", 77))
                           Tagged.Tag.Title = "Picked Song"
                           Tagged.Save()
                       End Using
                       Dim Settings As Byte() = File.ReadAllBytes(GeneralFunctions.strGlobalSettings)
                       ' The runner's arguments are kept so they can be restored in Finally.
                       Dim Args As String() = Environment.GetCommandLineArgs()
                       ' the library named in the global settings as the player's start writes it, the player started from its folder
                       GeneralFunctions.SaveGlobalSetting("DBLoc", Library())
                       ' With one argument naming the player, Mono reports the player's folder as
                       ' Application.StartupPath.
                       mono_runtime_set_main_args(1, {Player})
                       Try
                           Answer(Sub(Dialog)
                                      ' CObj makes the call late-bound, because SelectedPath is
                                      ' not a TreeView member.
                                      CObj(Dialog.Controls.OfType(Of TreeView).Single).SelectedPath = Picked
                                      Dialog.Controls.OfType(Of Button).Single(Function(b) b.Text = "OK").PerformClick()
                                  End Sub)
                           AV_Mix_Master_3.My.MyProject.Forms.frmMain.tsMainAddFolder.PerformClick()
                           ' Up to 20 s is allowed, because the folder is added by a separate
                           ' program.
                           WaitFor(Function() CLng(Query("SELECT COUNT(*) FROM Tracks", Library())) = 1, 20000)
                           Assert.Equal("Picked Song", Query("SELECT Title FROM Tracks", Library()))
                       Finally
                           ' The runner's own arguments are restored first, before the wait and
                           ' the process kills below.
                           mono_runtime_set_main_args(Args.Length, Args)
                           ' Music Library Database reports back by starting the player, which is no second start here: it is ended
                           WaitFor(Function() AddInTests.Running(Player).Length > 0, 10000)
                           ' Every running player and Music Library Database process is killed.
                           For Each Id As Integer In AddInTests.Running(Player).Concat(AddInTests.Running(Path.Combine(Path.GetDirectoryName(Player), "MusicLibraryDatabase.exe")))
                               Process.GetProcessById(Id).Kill()
                           Next
                           File.WriteAllBytes(GeneralFunctions.strGlobalSettings, Settings)
                           Directory.Delete(Picked, True)
                       End Try
                   End Sub)
    End Sub

End Class
