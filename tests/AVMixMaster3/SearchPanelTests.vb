Imports System.Data
Imports System.Linq
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports AV_Mix_Master_3

Public Class SearchPanelTests

    <Fact>
    Public Sub RadioChannelTracksMatchOneLibraryRowEachBestRatedFirst()
        Dim File As String = Path.Combine(Path.GetTempPath(), "avmm3radiomatch.mdb")
        If IO.File.Exists(File) Then IO.File.Delete(File)
        Using Con As New SqliteConnection("Data Source=" & File)
            Con.Open()
            Using Cmd As New SqliteCommand("CREATE TABLE Tracks (ID INTEGER PRIMARY KEY, Artist TEXT COLLATE NOCASE, Title TEXT COLLATE NOCASE, UserEffectiveRating INTEGER, MediaType TEXT);" &
                "INSERT INTO Tracks VALUES (1,'Queen','Bohemian Rhapsody',50,'audio'), (2,'Queen','Bohemian Rhapsody',99,'audio'), (3,'ABBA','Waterloo',75,'video'), (4,'U2','One',25,'audio');", Con)
                Cmd.ExecuteNonQuery()
            End Using
        End Using
        Dim Channel As AVMMRadio.RadioTrack() = {Track("queen", "bohemian rhapsody"), Track("Nobody", "Nothing"), Track("ABBA", "Waterloo"), Track("QUEEN", "Bohemian Rhapsody "), Track("U2", "One")}
        Dim sConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & File & ";"

        Dim AudioOnly As New DataSet
        Assert.Equal(2, New RadioChannelMatching("Pop", Nothing, Nothing, True, False, 10).MatchTracks(Channel, sConn, AudioOnly))
        Assert.Equal({2L, 4L}, AudioOnly.Tables("Tracks").Rows.Cast(Of DataRow).Select(Function(r) CLng(r("ID"))).ToArray)

        Dim WithVideoUpToTwo As New DataSet
        Call New RadioChannelMatching("Pop", Nothing, Nothing, True, True, 2).MatchTracks(Channel, sConn, WithVideoUpToTwo)
        Assert.Equal({2L, 3L}, WithVideoUpToTwo.Tables("Tracks").Rows.Cast(Of DataRow).Select(Function(r) CLng(r("ID"))).ToArray)
    End Sub

    <Fact>
    Public Sub SuggestionsSortNumbersByValueTextWithoutCaseAndDescendingReversed()
        Dim Rows As ListViewItem() = {New ListViewItem({"10", "beatles"}), New ListViewItem({"2", "ABBA"}), New ListViewItem({"1", "Coldplay"}), New ListViewItem("3")}
        Array.Sort(Rows, New ListViewComparer(0, SortOrder.Ascending))
        Assert.Equal({"1", "2", "3", "10"}, Rows.Select(Function(r) r.Text).ToArray)
        Array.Sort(Rows, New ListViewComparer(1, SortOrder.Descending))
        Assert.Equal({"1", "10", "2", "3"}, Rows.Select(Function(r) r.Text).ToArray)
    End Sub

    Private Function Track(ByVal sArtist As String, ByVal sTitle As String) As AVMMRadio.RadioTrack
        Return New AVMMRadio.RadioTrack With {.Artist = sArtist, .Title = sTitle}
    End Function

End Class
