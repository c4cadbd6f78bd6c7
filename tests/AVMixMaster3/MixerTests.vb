Imports System.Linq
Imports System.Windows.Forms
Imports Gma.UserActivityMonitor
Imports AV_Mix_Master_3

Public Class MixerTests

    ' The main window's decks filled from a playlist of two-second tracks (or of iFrames silent frames) as the program fills them, the first one playing.
    Friend Shared Function Playing(ByVal sName As String, Optional ByVal iFrames As Integer = 77) As frmMain
        Dim Main As frmMain = MainWithPlaylist(sName, "One", "Two", "Three", "Four")
        For Each Item As ListViewItem In Main.lvPlayList.Items
            ' Each row's Tag holds its track's path. The file there is rewritten with iFrames
            ' frames: 77 give two seconds, so 385 (5 × 77) give ten.
            SilentMp3(Path.GetDirectoryName(Item.Tag), Path.GetFileName(Item.Tag), iFrames)
        Next
        ' Reading Handle creates both decks' native windows before playback starts.
        Dim Decks As IntPtr() = {Main.WMP1.Handle, Main.WMP2.Handle}
        PlayFromPlaylist(Main)
        Return Main
    End Function

    Friend Shared Sub Halt(ByVal Main As frmMain)
        Main.btnMixerStopPlayPerformClick()
        ' Waiting until the fader's worker is idle means no fade is still running when the next
        ' test starts.
        WaitFor(Function() Not Main.bgFader.IsBusy)
    End Sub

    <Fact>
    Public Sub PlayingDeckCrossfadesToTheOtherAtTheFaderTime()
        OnUiThread(Sub()
                       Dim Main As frmMain = Playing("crossfade")
                       ' The first two playlist tracks fill the decks in order.
                       Assert.Equal({"One", "Two"}, {Main.WMP1.MediaTags.Title, Main.WMP2.MediaTags.Title})
                       Assert.True(Main.WMP1.IsPlaying)
                       Assert.False(Main.WMP2.IsPlaying)
                       Dim Clock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
                       WaitFor(Function() Main.WMP2.IsActive)
                       ' The second deck must take over between 0.8 s and 2 s after the check
                       ' begins.
                       Assert.InRange(Clock.ElapsedMilliseconds, 800, 2000)
                       Assert.True(Main.WMP2.IsPlaying)
                       Halt(Main)
                   End Sub)
    End Sub

    <Fact>
    Public Sub SkipFadesToTheOtherDeckAtOnceAndRefillsTheSkippedOne()
        OnUiThread(Sub()
                       ' ten-second tracks: the decks' own fade, one second before the end, can't come during the test
                       Dim Main As frmMain = Playing("skip", 385)
                       Dim Clock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
                       Main.btnMixerSkipPerformClick()
                       WaitFor(Function() Main.WMP2.IsActive)
                       ' The skip must hand over within half a second, far before the ten-second
                       ' tracks' own fade.
                       Assert.InRange(Clock.ElapsedMilliseconds, 0, 500)
                       WaitFor(Function() Not Main.bgFader.IsBusy)
                       Assert.True(Main.WMP2.IsActive AndAlso Main.WMP2.IsPlaying)
                       ' The skipped deck is refilled with the next playlist track and waits
                       ' without playing.
                       Assert.Equal("Three", Main.WMP1.MediaTags.Title)
                       Assert.False(Main.WMP1.IsPlaying)
                       Halt(Main)
                   End Sub)
    End Sub

    <Fact>
    Public Sub MediaKeysReachTheMixerThroughTheKeyboardHook()
        OnUiThread(Sub()
                       Dim Main As frmMain = Playing("mediakeys")
                       ' The handler is attached by hand and removed in Finally, so it does not
                       ' outlive this test.
                       AddHandler HookManager.KeyDown, AddressOf Main.KeyBoardHookReceiver
                       Try
                           PressKey(Main, Keys.MediaStop)
                           Assert.False(Main.WMP1.IsPlaying)
                           PressKey(Main, Keys.MediaPlayPause)
                           Assert.True(Main.WMP1.IsPlaying)
                       Finally
                           RemoveHandler HookManager.KeyDown, AddressOf Main.KeyBoardHookReceiver
                           Halt(Main)
                       End Try
                   End Sub)
    End Sub

    ' A key pressed in the program's window: its key-down message goes through the program's message loop.
    Private Sub PressKey(ByVal Main As frmMain, ByVal Key As Keys)
        ' XplatUI is internal to Windows Forms. Its four-parameter PostMessage is found through
        ' reflection.
        Dim Post As Reflection.MethodInfo = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethods(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).
            First(Function(m) m.Name = "PostMessage" AndAlso m.GetParameters.Length = 4)
        ' &H100 is the Windows WM_KEYDOWN message. Enum.ToObject converts it to the method's
        ' internal message type, and the key travels as wParam.
        Post.Invoke(Nothing, {Main.lvPlayList.Handle, [Enum].ToObject(Post.GetParameters(1).ParameterType, &H100), New IntPtr(Key), IntPtr.Zero})
        ' The condition never holds, so this lets 300 ms pass for the posted message to be
        ' handled.
        WaitFor(Function() False, 300)
    End Sub

    <Fact>
    Public Sub KioskShowsTheTrackPlayingAndTheOneComingUp()
        OnUiThread(Sub()
                       ' Upcoming-track display is switched on before the kiosk opens, so it shows
                       ' the second deck's track.
                       AV_Mix_Master_3.My.MySettings.Default.KioskShowUpcoming = True
                       Dim Main As frmMain = Playing("kiosk")
                       Main.tsMain_Kiosk.PerformClick()
                       Dim Kiosk As frmKiosk = Application.OpenForms.OfType(Of frmKiosk).Single
                       Assert.True(Kiosk.Visible)
                       ' Assert.Same checks that the kiosk shows the decks' own Image objects, not
                       ' copies.
                       Assert.Same(Main.WMP1.MediaTags.AlbumImage, Kiosk.picAlbum.Image)
                       Assert.Same(Main.WMP2.MediaTags.AlbumImage, Kiosk.picComingUp.Image)
                       ' A second click closes the kiosk again.
                       Main.tsMain_Kiosk.PerformClick()
                       Main.btnMixerStopPlayPerformClick()
                   End Sub)
    End Sub

End Class
