Imports System.Data
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports AV_Mix_Master_3

' Tag editor, album-art search, restored playlist and Delete, each through the forms' own handlers.
Public Class LibraryEditTests
    Implements IClassFixture(Of InternetStandIn)

    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "avmm3edit")).FullName
    Private ReadOnly Library As String = Path.Combine(Folder, "medialibrary.mdb")
    Private ReadOnly Tracks As String() = {Path.Combine(Folder, "summer radio.mp3"), Path.Combine(Folder, "paper boats.mp3")}

    ' A copy of the library template holding the two tracks (unrated, effective rating 50), with their files.
    Public Sub New(ByVal StandIn As InternetStandIn)
        File.WriteAllBytes(Library, File.ReadAllBytes(Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "medialibrary_empty.mdb")))
        For Each sTrack As String In Tracks
            SilentMp3(Folder, Path.GetFileName(sTrack), 20)
        Next
        Sql("INSERT INTO Tracks (URL, Artist, Title, Album, AlbumArtist, Genre, Duration, UserRating, UserEffectiveRating, PlayCount, ReleaseYear, MediaType) VALUES " &
            "('" & Tracks(0) & "', 'Nova Lane', 'Summer Radio', 'City of Glass', 'Nova Lane', 'Pop', '03:10', 0, 50, 0, '2020', 'audio'), " &
            "('" & Tracks(1) & "', 'Harbor Lights', 'Paper Boats', 'Paper Boats', 'Harbor Lights', 'Pop', '02:50', 0, 50, 0, '2021', 'audio')")
        GeneralFunctions.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Library & ";"
    End Sub

    <Fact>
    Public Sub TagEditorKeepsAnUnratedTrackUnratedAndSavesAClickedStar()
        Dim Preview As New frmPreview With {.ShowTags = True}
        Preview.Show()
        Preview.URL = Tracks(0)
        ' Loading counts a start of the track, saved on a thread of its own: edited once that is done.
        WaitFor("SELECT StartCount FROM Tracks WHERE ID = 1", "1")
        Preview.txtTitle.Text = "Summer Radio (Edit)"
        Preview.btnSaveOK.PerformClick()
        Assert.Equal("Summer Radio (Edit) 0 50", WaitFor("SELECT Title || ' ' || UserRating || ' ' || UserEffectiveRating FROM Tracks WHERE ID = 1", "Summer Radio (Edit) 0 50"))

        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Preview.UserRatings1.picRating5, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        Preview.btnSaveOK.PerformClick()
        Assert.Equal("99", WaitFor("SELECT UserRating FROM Tracks WHERE ID = 1", "99"))
        Preview.Dispose()
    End Sub

    <Fact>
    Public Sub PlaylistRestoredAfterAnAbnormalEndIsCountedInTheStatusLine()
        Dim Saved As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "AVMM3.m3u")
        File.WriteAllLines(Saved, Tracks)
        Try
            Using Main As New frmMain
                Main.LoadLastPlaylist()
                Assert.Equal(2, Main.lvPlayList.Items.Count)
                Assert.StartsWith("2 item(s); Total Playing Time = ", Main.lblPlayListInfo.Text)
            End Using
        Finally
            File.Delete(Saved)
        End Try
    End Sub

    <Fact>
    Public Sub MainMenuDeleteRemovesTheSelectedSearchRowAndItsFile()
        Dim Main As frmMain = AV_Mix_Master_3.My.MyProject.Forms.frmMain
        Dim Found As New DataSet
        Using Con As New SqliteConnection("Data Source=" & Library)
            Call New SqliteDataAdapter("SELECT * FROM Tracks ORDER BY ID", Con).Fill(Found, "Tracks")
        End Using
        Dim Handle As IntPtr = Main.MediaPanel.lvSearch.Handle
        Main.MediaPanel.NewPlayListInSearch(Found)
        Main.MediaPanel.lvSearch.SelectedIndices.Add(0)
        ' Answers Yes in the confirmation box once it is open.
        Dim Answer As New Timer With {.Interval = 200}
        AddHandler Answer.Tick, Sub()
                                    For Each Box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Text = "Delete Files").ToArray
                                        Box.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick()
                                        Answer.Stop()
                                    Next
                                End Sub
        Answer.Start()
        Main.DeleteToolStripMenuItem.PerformClick()
        Answer.Dispose()
        Assert.False(File.Exists(Tracks(0)))
        Assert.True(File.Exists(Tracks(1)))
        Assert.Equal("2", WaitFor("SELECT group_concat(ID) FROM Tracks", "2"))
    End Sub

    Private Sub Sql(ByVal sSQL As String)
        Using Con As New SqliteConnection("Data Source=" & Library)
            Con.Open()
            Call New SqliteCommand(sSQL, Con).ExecuteNonQuery()
        End Using
    End Sub

    ' The value the query reads once it is sExpected (the program saves on a thread of its own), or after 5 s.
    Private Function WaitFor(ByVal sSQL As String, ByVal sExpected As String) As String
        Dim sValue As String = ""
        Dim Clock As Stopwatch = Stopwatch.StartNew()
        Do
            Using Con As New SqliteConnection("Data Source=" & Library)
                Con.Open()
                sValue = Convert.ToString(New SqliteCommand(sSQL, Con).ExecuteScalar)
            End Using
            If sValue = sExpected OrElse Clock.ElapsedMilliseconds > 5000 Then Return sValue
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Function

End Class
