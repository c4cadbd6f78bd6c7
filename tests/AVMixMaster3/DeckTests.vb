Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports AV_Mix_Master_3

Public Class DeckTests

    <Fact>
    Public Sub LoadedTrackCountsDownFromItsLengthAndEndsWithMediaEnded()
        Dim Library As String = Path.Combine(Folder(), "medialibrary.mdb")
        If File.Exists(Library) Then File.Delete(Library)
        Using Con As New SqliteConnection("Data Source=" & Library)
            Con.Open()
            ' The new library holds only Tracks and History, and History's PlayDate defaults to
            ' the current time when a row is added.
            Using Cmd As New SqliteCommand("CREATE TABLE Tracks (ID INTEGER PRIMARY KEY, URL TEXT);" &
                "CREATE TABLE History (ID INTEGER PRIMARY KEY, TrackID INTEGER, Artist TEXT, Title TEXT, PlayDate TEXT DEFAULT CURRENT_TIMESTAMP);", Con)
                Cmd.ExecuteNonQuery()
            End Using
        End Using
        GeneralFunctions.strConn = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source = " & Library & ";"
        Dim Track As String = SilentMp3(Folder(), "two seconds.mp3", 77)
        AV_Mix_Master_3.My.MySettings.Default.RenderWaveForm = False

        Dim Host As New Form
        Dim Deck As New PlayerControl With {.ID = 3}
        Host.Controls.Add(Deck)
        Host.Show()
        Dim Ended As Boolean = False
        AddHandler Deck.MediaEnded, Sub() Ended = True

        Assert.True(Deck.NewMedia(New GeneralFunctions.Tags(Track)))
        ' Before playing, the count shows the loaded track's full length of two seconds.
        Assert.Equal("00:02", Deck.CountDownValue)
        Assert.Equal("- 00:02", Deck.lblCountDown.Text)

        Deck.PlayNow()
        Dim Clock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        WaitFor(Function() Ended, 6000)
        Assert.True(Ended)
        ' The end is expected within 1000 to 3000 ms, around the track's two seconds.
        Assert.InRange(Clock.ElapsedMilliseconds, 1000, 3000)
        Assert.Equal("Finished", Deck.lblStatus.Text)
        Host.Close()
    End Sub

    <Fact>
    Public Sub FileDroppedOnOneSamplerSlotPlaysThereAndLeavesTheOtherSlotsEmpty()
        Dim Track As String = SilentMp3(Folder(), "sample.mp3", 20)
        Dim Sampler As New frmSamples
        Sampler.Show()
        Dim Slot As ToolStripItem = Sampler.tsSamples.Items(3)
        ' The drop point is 5 pixels inside the slot, converted to screen coordinates as a real
        ' drop would carry them.
        Dim At As Point = Sampler.tsSamples.PointToScreen(New Point(Slot.Bounds.X + 5, Slot.Bounds.Y + 5))
        Raise(Slot, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {Track}), 0, At.X, At.Y, DragDropEffects.All, DragDropEffects.All))
        Assert.Equal("Sample 3", Slot.Text)
        Assert.Equal(Color.OrangeRed, Slot.BackColor)
        Assert.Equal(-1D, Sampler.txtEnd.Value)
        ' with no end point it loops from its cue over its whole length, also once the stream has ended
        Dim Stream As Integer = CInt(GetType(frmSamples).GetField("istream", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Sampler))
        Dim Furthest As Long = 0
        ' The predicate always returns False, so WaitFor just samples for 1.5 seconds, keeping the
        ' furthest position reached.
        WaitFor(Function()
                    Furthest = Math.Max(Furthest, Un4seen.Bass.Bass.BASS_ChannelGetPosition(Stream))
                    Return False
                End Function, 1500)
        ' A furthest point of 0.35 to 0.6 seconds shows that playback wraps within the short file
        ' instead of running past it.
        Assert.InRange(Un4seen.Bass.Bass.BASS_ChannelBytes2Seconds(Stream, Furthest), 0.35, 0.6)
        ' an ended stream plays again at the sampler's next tick (200 ms)
        WaitFor(Function() Un4seen.Bass.Bass.BASS_ChannelIsActive(Stream) = Un4seen.Bass.BASSActive.BASS_ACTIVE_PLAYING, 500)
        Assert.Equal(Un4seen.Bass.BASSActive.BASS_ACTIVE_PLAYING, Un4seen.Bass.Bass.BASS_ChannelIsActive(Stream))
        ' another file dropped on the slot just played gets its own waveform
        WaitFor(Function() Sampler.pictureBoxWave.BackgroundImage IsNot Nothing)
        ' The first waveform is kept so that the next drop can be checked for a new image object.
        Dim Wave As Image = Sampler.pictureBoxWave.BackgroundImage
        Raise(Slot, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {SilentMp3(Folder(), "other sample.mp3", 30)}), 0, At.X, At.Y, DragDropEffects.All, DragDropEffects.All))
        WaitFor(Function() Sampler.pictureBoxWave.BackgroundImage IsNot Nothing AndAlso Sampler.pictureBoxWave.BackgroundImage IsNot Wave)
        Assert.NotSame(Wave, Sampler.pictureBoxWave.BackgroundImage)

        ' Slot 4 received no drop, so pressing it shows an empty URL and the empty-name text.
        Raise(Sampler.tsSamples.Items(4), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal("", Sampler.txtURL.Text)
        Assert.Equal("<Empty>", Sampler.txtName.Text)
        Sampler.Dispose()
    End Sub

    <Fact>
    Public Sub CueAgainAndPauseOnACuedDeckGoBackToTheCuePoint()
        Dim Track As String = NewLibrary("cue", "Cue")(0)
        ' An audio file is written at the path of the library's Cue track so that the deck can
        ' load it.
        SilentMp3(Path.GetDirectoryName(Track), "Cue.mp3", 385)
        AV_Mix_Master_3.My.MySettings.Default.RenderWaveForm = True
        Dim Host As New Form
        Dim Deck As New PlayerControl With {.ID = 3}
        Host.Controls.Add(Deck)
        Host.Show()
        Assert.True(Deck.NewMedia(New GeneralFunctions.Tags(Track)))
        ' the waveform drawn, with its markers
        WaitFor(Function() Deck.PictureBoxWave.Image IsNot Nothing)
        ' Cue's OnMouseDown is protected, so it is invoked by reflection as a left click on the
        ' button.
        Dim CuePressed As Action = Sub() GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Deck.btnCue, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        ' Position is in bytes on the deck's BASS channel, the same unit as the cue point and the
        ' 20000-byte slack below.
        Dim Position As Func(Of Long) = Function() Un4seen.Bass.Bass.BASS_ChannelGetPosition(Deck.BassChannel)
        ' the first Cue plays from the cue point (the start)
        CuePressed()
        Dim CuePoint As Long = Position()
        WaitFor(Function() False, 600)
        Assert.True(Position() > CuePoint)
        ' again, and paused: back to the cue point each time
        CuePressed()
        ' The 20000-byte slack above the cue point allows for the playback between the press and
        ' this read.
        Assert.InRange(Position(), 0, CuePoint + 20000)
        WaitFor(Function() False, 600)
        ' Play on the deck that was cued again must leave the position at the cue point.
        Deck.btnPlay.PerformClick()
        Assert.InRange(Position(), 0, CuePoint + 20000)
        Host.Close()
    End Sub

    <Fact>
    Public Sub VideoSilenceScanReportsTheLengthThroughItsCallback()
        Dim Length As Long = -1
        ' Call New builds the metering object and runs the scan in one statement; the callback's
        ' third argument is kept as the length.
        Call New AudioMetering(SilentMp3(Folder(), "video sound.mp3", 40), 100, Sub(iStart, iEnd, iLength) Length = iLength).VideoGetSilenceLength()
        Assert.True(Length > 0)
    End Sub

    Private Sub Raise(ByVal Item As ToolStripItem, ByVal sMethod As String, ByVal e As EventArgs)
        ' The method is looked up by name among ToolStripItem's non-public instance methods, so it
        ' raises the item's protected On… handler with the given event args.
        GetType(ToolStripItem).GetMethod(sMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Item, {e})
    End Sub

    Private Function Folder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "avmm3deck")).FullName
    End Function

End Class
