Imports System.Linq
Imports System.Windows.Forms
Imports AV_Mix_Master_3

' Jobs that reach out from the player: the now-playing file and the song posting.
Public Class NowPlayingTests
    Implements IClassFixture(Of InternetStandIn)

    Public Sub New(ByVal StandIn As InternetStandIn)
    End Sub

    <Fact>
    Public Sub PlayingTrackIsWrittenToTheNowPlayingFileAndPosted()
        OnUiThread(Sub()
                       Dim Posted As String = Path.Combine(Path.GetDirectoryName(GetType(InternetStandIn).Assembly.Location), "posted.txt")
                       If File.Exists(Posted) Then File.Delete(Posted)
                       Dim Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "avmm3jobs", "nowplayingxml")).FullName
                       Dim Main As frmMain = MainWithPlaylist("nowplaying", "Posted Song", "Next Song", "Spare")
                       ' set once the program has read its settings (its first start upgrades them from a former version)
                       AV_Mix_Master_3.My.MySettings.Default.SerializeXML = True
                       AV_Mix_Master_3.My.MySettings.Default.SerializeXMLLocation = Folder
                       AV_Mix_Master_3.My.MySettings.Default.InternetPostSongInfo = True
                       ' the decks filled from the playlist as the program fills them, the first one playing
                       Main.NewMusicItem(1)
                       Main.NewMusicItem(2)
                       Main.ActivatePlayer(Main.WMP1)
                       Main.btnMixerStartPlayPerformClick()
                       WaitFor(Function() File.Exists(Posted))
                       Main.btnMixerStopPlayPerformClick()
                       AV_Mix_Master_3.My.MySettings.Default.SerializeXML = False
                       Assert.Equal("Posted Song", Xml.Linq.XDocument.Load(Path.Combine(Folder, "PlayerActive.xml")).Descendants("Title").Single.Value)
                       Assert.Contains("Posted Song", File.ReadAllText(Posted))
                   End Sub)
    End Sub

End Class
