Imports Mono.Data.Sqlite
Imports AV_Mix_Master_3

' The playlist restored after an abnormal end.
Public Class LibraryEditTests

    ''' <summary>
    ''' The folder name is fixed, so each run reuses it; CreateDirectory returns the existing
    ''' folder.
    ''' </summary>
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "avmm3edit")).FullName
    Private ReadOnly Library As String = Path.Combine(Folder, "medialibrary.mdb")
    Private ReadOnly Tracks As String() = {Path.Combine(Folder, "summer radio.mp3"), Path.Combine(Folder, "paper boats.mp3")}

    ' A copy of the library template holding the two tracks of the saved playlist, with their files.
    Public Sub New()
        ' xUnit makes a new instance for each test, so each test starts from a fresh copy of the
        ' empty template.
        File.WriteAllBytes(Library, File.ReadAllBytes(Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "medialibrary_empty.mdb")))
        For Each sTrack As String In Tracks
            SilentMp3(Folder, Path.GetFileName(sTrack), 20)
        Next
        ' Both rows use the full paths of the files just made, which is how the saved playlist
        ' names them.
        Sql("INSERT INTO Tracks (URL, Artist, Title, Album, AlbumArtist, Genre, Duration, UserRating, UserEffectiveRating, PlayCount, ReleaseYear, MediaType) VALUES " &
            "('" & Tracks(0) & "', 'Nova Lane', 'Summer Radio', 'City of Glass', 'Nova Lane', 'Pop', '03:10', 0, 50, 0, '2020', 'audio'), " &
            "('" & Tracks(1) & "', 'Harbor Lights', 'Paper Boats', 'Paper Boats', 'Harbor Lights', 'Pop', '02:50', 0, 50, 0, '2021', 'audio')")
        ' The connection string is set only after the rows are in, so the program opens the filled
        ' library.
        GeneralFunctions.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Library & ";"
    End Sub

    <Fact>
    Public Sub PlaylistRestoredAfterAnAbnormalEndIsCountedInTheStatusLine()
        Dim Saved As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "AVMM3.m3u")
        ' The playlist file lists one track path per line.
        File.WriteAllLines(Saved, Tracks)
        Try
            Using Main As New frmMain
                ' LoadLastPlaylist is called directly. Two items mean both paths matched library
                ' rows and existing files.
                Main.LoadLastPlaylist()
                Assert.Equal(2, Main.lvPlayList.Items.Count)
                Assert.StartsWith("2 item(s); Total Playing Time = ", Main.lblPlayListInfo.Text)
            End Using
        Finally
            ' The saved playlist is deleted even when an assert fails, so other tests do not
            ' restore it.
            File.Delete(Saved)
        End Try
    End Sub

    Private Sub Sql(ByVal sSQL As String)
        Using Con As New SqliteConnection("Data Source=" & Library)
            Con.Open()
            Call New SqliteCommand(sSQL, Con).ExecuteNonQuery()
        End Using
    End Sub

End Class
