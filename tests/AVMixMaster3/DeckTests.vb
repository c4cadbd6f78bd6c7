Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports AV_Mix_Master_3

Public Class DeckTests

    <Fact>
    Public Sub LoadedTrackCountsDownFromItsLengthAndEndsWithMediaEnded()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "avmm3deck")
        Directory.CreateDirectory(Folder)
        Dim Library As String = Path.Combine(Folder, "medialibrary.mdb")
        If File.Exists(Library) Then File.Delete(Library)
        Using Con As New SqliteConnection("Data Source=" & Library)
            Con.Open()
            Using Cmd As New SqliteCommand("CREATE TABLE Tracks (ID INTEGER PRIMARY KEY, URL TEXT);" &
                "CREATE TABLE History (ID INTEGER PRIMARY KEY, TrackID INTEGER, Artist TEXT, Title TEXT, PlayDate TEXT DEFAULT CURRENT_TIMESTAMP);", Con)
                Cmd.ExecuteNonQuery()
            End Using
        End Using
        GeneralFunctions.strConn = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source = " & Library & ";"
        ' Two seconds of silent MPEG-1 Layer III frames (128 kbit/s, 44.1 kHz, 417 bytes each).
        Dim Track As String = Path.Combine(Folder, "two seconds.mp3")
        Dim Frame(416) As Byte
        Frame(0) = &HFF : Frame(1) = &HFB : Frame(2) = &H90
        Using Stream As FileStream = File.Create(Track)
            For i As Integer = 1 To 77
                Stream.Write(Frame, 0, Frame.Length)
            Next
        End Using
        AV_Mix_Master_3.My.MySettings.Default.RenderWaveForm = False

        Dim Host As New Form
        Dim Deck As New PlayerControl With {.ID = 3}
        Host.Controls.Add(Deck)
        Host.Show()
        Dim Ended As Boolean = False
        AddHandler Deck.MediaEnded, Sub() Ended = True

        Assert.True(Deck.NewMedia(New GeneralFunctions.Tags(Track)))
        Assert.Equal("00:02", Deck.CountDownValue)
        Assert.Equal("- 00:02", Deck.lblCountDown.Text)

        Deck.PlayNow()
        Dim Clock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do Until Ended OrElse Clock.ElapsedMilliseconds > 6000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.True(Ended)
        Assert.InRange(Clock.ElapsedMilliseconds, 1000, 3000)
        Assert.Equal("Finished", Deck.lblStatus.Text)
        Host.Close()
    End Sub

End Class
