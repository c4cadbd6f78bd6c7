Imports System.Linq
Imports System.Windows.Forms
Imports AV_Mix_Master_3

Public Class LibraryTests

    Private Function Library() As String
        Return GeneralFunctions.sMediaLibDB
    End Function

    ' The main window's search list showing the library's track with the given title, that row selected.
    Private Function Found(ByVal sTitle As String) As frmMain
        Dim Main As frmMain = AV_Mix_Master_3.My.MyProject.Forms.frmMain
        Dim Windows As IntPtr() = {Main.Handle, Main.MediaPanel.Handle, Main.MediaPanel.lvSearch.Handle}
        Main.MediaPanel.SearchTitle(sTitle)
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
                       AddHandler Deck.MediaEnded, Sub() Ended = True
                       Deck.NewMedia(New GeneralFunctions.Tags(Files(0)))
                       Deck.PlayNow()
                       WaitFor(Function() Ended)
                       Deck.NewMedia(New GeneralFunctions.Tags(Files(1)))
                       WaitFor(Function() CLng(Query("SELECT PlayCount FROM Tracks WHERE Title = 'One'", Library())) = 1 AndAlso CLng(Query("SELECT COUNT(*) FROM History", Library())) = 2)
                       Assert.Equal(60L, Query("SELECT UserEffectiveRating FROM Tracks WHERE Title = 'One'", Library()))
                       Assert.Equal(1L, Query("SELECT PlayCount FROM Tracks WHERE Title = 'One'", Library()))
                       Assert.Equal(0L, Query("SELECT PlayCount FROM Tracks WHERE Title = 'Two'", Library()))
                       Assert.Equal("One Two", Query("SELECT group_concat(Title, ' ') FROM (SELECT Title FROM History ORDER BY ID)", Library()))
                       Host.Dispose()
                   End Sub)
    End Sub

    <Fact>
    Public Sub TagEditorSavesAnEditedTitle()
        OnUiThread(Sub()
                       Dim Files As String() = NewLibrary("tageditor", "Old Title")
                       ' as Edit Tags opens it for the one selected row
                       GeneralFunctions.PreListen(GeneralFunctions.MakeLvItem(Files(0)), 0, 0, True)
                       Dim Editor As frmPreview = Application.OpenForms.OfType(Of frmPreview).Single
                       ' the editor's deck records the load and the album's tracks are listed first, as while the user reads the tags
                       WaitFor(Function() CLng(Query("SELECT COUNT(*) FROM History", Library())) = 1 AndAlso Editor.cmbTrack.Items.Count = 1)
                       Editor.txtTitle.Text = "New Title"
                       Editor.btnSaveOK.PerformClick()
                       WaitFor(Function() Query("SELECT Title FROM Tracks", Library()).ToString = "New Title")
                       Assert.Equal("New Title", Query("SELECT Title FROM Tracks", Library()))
                       Editor.Dispose()
                   End Sub)
    End Sub

    <Fact>
    Public Sub SearchListDeleteRemovesTheTrackFromLibraryAndDisk()
        OnUiThread(Sub()
                       Dim Files As String() = NewLibrary("delete", "Keep", "Gone")
                       Dim Main As frmMain = Found("Gone")
                       Answer(Sub(Box) Box.DialogResult = DialogResult.Yes)
                       Main.MediaPanel.DeleteToolStripMenuItem.PerformClick()
                       Assert.False(File.Exists(Files(1)))
                       Assert.True(File.Exists(Files(0)))
                       Assert.Equal("Keep", Query("SELECT group_concat(Title) FROM Tracks", Library()))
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
                       Assert.Equal(0L, Query("SELECT SUM(PlayCount) + SUM(AutoPlayCount) FROM Tracks", Library()))
                   End Sub)
    End Sub

    <Fact>
    Public Sub DeleteHistoryInTheOptionsDropsWhatIsOlderThan30Days()
        OnUiThread(Sub()
                       NewLibrary("history", "One")
                       Query("INSERT INTO History (TrackID, Artist, Title, PlayDate) VALUES (1, 'Artist', 'Old', datetime('now', '-40 days')), (1, 'Artist', 'New', datetime('now', '-20 days'))", Library())
                       Directory.CreateDirectory(Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "Add-ins"))
                       Using Options As New frmOptions
                           Options.Show()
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
                       Dim Main As frmMain = AV_Mix_Master_3.My.MyProject.Forms.frmMain
                       Main.IntegrityCheckToolStripMenuItem.PerformClick()
                       WaitFor(Function() CLng(Query("SELECT COUNT(*) FROM Tracks", Library())) = 1, 10000)
                       Assert.Equal("Here", Query("SELECT group_concat(Title) FROM Tracks", Library()))
                   End Sub)
    End Sub

End Class
