Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms
Imports AV_Mix_Master_3

' Jobs that reach out from the player: the now-playing file, the song posting, and the kiosk over a requested track with a video.
Public Class NowPlayingTests
    Implements IClassFixture(Of InternetStandIn)

    Public Sub New(ByVal StandIn As InternetStandIn)
    End Sub

    <Fact>
    Public Sub PlayingTrackIsWrittenToTheNowPlayingFileAndPosted()
        OnUiThread(Sub()
                       Dim Posted As String = InternetStandIn.Posted
                       If File.Exists(Posted) Then File.Delete(Posted)
                       Dim Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "avmm3jobs", "nowplayingxml")).FullName
                       Dim Main As frmMain = MainWithPlaylist("nowplaying", "Posted Song", "Next Song", "Spare")
                       ' set once the program has read its settings (its first start upgrades them from a former version)
                       AV_Mix_Master_3.My.MySettings.Default.SerializeXML = True
                       AV_Mix_Master_3.My.MySettings.Default.SerializeXMLLocation = Folder
                       AV_Mix_Master_3.My.MySettings.Default.InternetPostSongInfo = True
                       PlayFromPlaylist(Main)
                       WaitFor(Function() File.Exists(Posted))
                       Main.btnMixerStopPlayPerformClick()
                       AV_Mix_Master_3.My.MySettings.Default.SerializeXML = False
                       Assert.Equal("Posted Song", Xml.Linq.XDocument.Load(Path.Combine(Folder, "PlayerActive.xml")).Descendants("Title").Single.Value)
                       Assert.Contains("Posted Song", File.ReadAllText(Posted))
                   End Sub)
    End Sub

    <Fact>
    Public Sub KioskShowsTheTrackComingUpAfterACrossfadeIntoARequestWithAVideo()
        Dim Main As frmMain = Nothing
        Dim Kiosk As frmKiosk = Nothing
        OnUiThread(Sub()
                       AV_Mix_Master_3.My.MySettings.Default.KioskShowUpcoming = True
                       Main = Requested("kioskcomingup", 1, "One", "Summer Radio", "Three")
                       ' five-second tracks
                       For Each Item As ListViewItem In Main.lvPlayList.Items
                           SilentMp3(Path.GetDirectoryName(Item.Tag), Path.GetFileName(Item.Tag), 192)
                       Next
                       PlayFromPlaylist(Main)
                       Main.tsMain_Kiosk.PerformClick()
                       Kiosk = Application.OpenForms.OfType(Of frmKiosk).Single
                   End Sub)
        ' "One" fades into the request and its deck takes "Three"
        Dim Shown As Boolean = Seen(Function() Main.WMP1.MediaTags.Title = "Three" AndAlso Kiosk.picComingUp.Image Is Main.WMP1.MediaTags.AlbumImage, 8000)
        ' Once the fade has ended, the screen shows the label over it ("Coming Up:") as a repaint draws it. The kiosk's
        ' tick, which repaints it all after a change of the active player, is held meanwhile.
        OnUiThread(Sub() Kiosk.timerMoveColors.Stop())
        Seen(Function() Not Main.bgFader.IsBusy, 3000)
        Dim Repainted As Boolean
        OnUiThread(Sub()
                       Dim Label As New Rectangle(Kiosk.picComingUp.Left - 200, Kiosk.picComingUp.Top, 200, 40)
                       WaitFor(Function() False, 300)
                       Dim Before As Bitmap = Captured(Kiosk, Label)
                       Kiosk.Refresh()
                       WaitFor(Function() False, 300)
                       Dim After As Bitmap = Captured(Kiosk, Label)
                       Repainted = Enumerable.Range(0, Label.Width * Label.Height).All(Function(i) Before.GetPixel(i Mod Label.Width, i \ Label.Width) = After.GetPixel(i Mod Label.Width, i \ Label.Width))
                       Kiosk.timerMoveColors.Start()
                   End Sub)
        ' "Three" plays on; the request's deck has ended and nothing is left to come up
        Dim Hidden As Boolean = Seen(Function() Main.WMP2.bMediaEnded AndAlso Not Kiosk.picComingUp.Visible, 8000)
        OnUiThread(Sub()
                       Main.tsMain_Kiosk.PerformClick()
                       Main.btnMixerStopPlayPerformClick()
                   End Sub)
        Assert.True(Shown)
        Assert.True(Repainted)
        Assert.True(Hidden)
    End Sub

    <Fact>
    Public Sub KioskShowsTheRequestTextAfterTheRequester()
        Dim Main As frmMain = Nothing
        Dim Kiosk As frmKiosk = Nothing
        OnUiThread(Sub()
                       Main = Requested("kiosktext", 0, "Summer Radio", "Two")
                       PlayFromPlaylist(Main)
                       Main.btnMixerStopPlayPerformClick()
                       Main.tsMain_Kiosk.PerformClick()
                       Kiosk = Application.OpenForms.OfType(Of frmKiosk).Single
                       ' ten ticks a second instead of one
                       Kiosk.timerMoveColors.Interval = 100
                   End Sub)
        ' the stand-in's video of the track in the kiosk first
        Seen(Function() Kiosk.ExtWeb.Visible, 5000)
        Dim Shown As Boolean = Seen(Function() Kiosk.picInfo2.Visible AndAlso OnScreen(Kiosk.picInfo2), 4000)
        OnUiThread(Sub() Main.tsMain_Kiosk.PerformClick())
        Assert.True(Shown)
    End Sub

    ' The player over tracks by Nova Lane (the stand-in has videos of some), row iRequest anna's web request "hello".
    Private Function Requested(ByVal sName As String, ByVal iRequest As Integer, ParamArray Titles() As String) As frmMain
        Dim Main As frmMain = MainWithPlaylist(sName, Titles)
        ' the decks' syncs come back to the program's thread through their handles
        Dim Decks As IntPtr() = {Main.WMP1.Handle, Main.WMP2.Handle}
        Query("UPDATE Tracks SET Artist = 'Nova Lane'", GeneralFunctions.sMediaLibDB)
        Main.lvPlayList.Items(iRequest).SubItems(7).Text = "REQUEST: user=[anna] text=[hello]"
        Return Main
    End Function

    ' Polls Done on the program's thread from the test's own, which goes on waiting where a message loop of the program's does not return.
    Private Function Seen(ByVal Done As Func(Of Boolean), ByVal Ms As Integer) As Boolean
        Dim Clock As Stopwatch = Stopwatch.StartNew()
        Dim Result As Boolean = False
        Do Until Result OrElse Clock.ElapsedMilliseconds > Ms
            Threading.Thread.Sleep(50)
            OnUiThread(Sub() Result = Done())
        Loop
        Return Result
    End Function

    ' What the screen shows over Area of the control.
    Private Function Captured(ByVal Box As Control, ByVal Area As Rectangle) As Bitmap
        Dim Shown As New Bitmap(Area.Width, Area.Height)
        Using Screen As Graphics = Graphics.FromImage(Shown)
            Screen.CopyFromScreen(Box.PointToScreen(Area.Location), Point.Empty, Area.Size)
        End Using
        Return Shown
    End Function

    ' Whether the screen shows what the control draws where it stands (nine in ten of a grid of its pixels alike).
    Private Function OnScreen(ByVal Box As Control) As Boolean
        Dim Drawn As New Bitmap(Box.Width, Box.Height)
        Box.DrawToBitmap(Drawn, New Rectangle(0, 0, Box.Width, Box.Height))
        Dim Shown As Bitmap = Captured(Box, New Rectangle(Point.Empty, Box.Size))
        Dim Alike, All As Integer
        For x As Integer = 0 To Box.Width - 1 Step 8
            For y As Integer = 0 To Box.Height - 1 Step 8
                Dim a As Color = Drawn.GetPixel(x, y), b As Color = Shown.GetPixel(x, y)
                All += 1
                If Math.Abs(CInt(a.R) - b.R) + Math.Abs(CInt(a.G) - b.G) + Math.Abs(CInt(a.B) - b.B) < 30 Then Alike += 1
            Next
        Next
        Return Alike * 10 >= All * 9
    End Function

End Class
