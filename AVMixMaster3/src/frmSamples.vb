' Runs a pad of sample slots, each a toolbar button whose Tag is its index in clsSamples. Pressing
' a button plays that slot's file through a single BASS stream, either latched until pressed again
' or, with AutoStop, only while held. PlaySample opens the stream, starts PlayerTimer and starts a
' background waveform render; WaveFormCallback shows progress and, once rendering finishes,
' DrawWave paints the waveform and may save a .wf file beside the audio. On each tick, TimerJobs
' loops or stops at the end point and redraws the playhead and the cue-to-end box. Me.Tag holds
' the selected slot index, which the editor controls' change handlers use to write values back
' into the list, while istream, beginpos, endpos and curSample are shared by the player, the timer
' and the mouse handlers.
Imports Un4seen.Bass
Imports Un4seen.Bass.Bass
Imports Un4seen.Bass.Misc
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.IO
Imports System.Xml.XPath


Public Class frmSamples
    Inherits GradientForm

    ''' <summary>
    ''' Slot list; a button's Tag and Me.Tag index into it, and the Load handler pads it to at least
    ''' 21 entries.
    ''' </summary>
    Dim clsSamples As New Samples
    ''' <summary>
    ''' Handle of the one playing channel; each PlaySample call replaces it, so only one sample
    ''' sounds at a time.
    ''' </summary>
    Dim istream As Integer
    Dim WF As WaveForm
    ''' <summary>
    ''' beginpos and endpos are byte offsets into istream; they bound the loop in TimerJobs and the
    ''' shaded box in DrawWavePosition.
    ''' </summary>
    Dim cuepos, endpos, beginpos As Long
    ''' <summary>
    ''' File of the last played sample; DrawAndSaveWave derives the .wf path from it.
    ''' </summary>
    Dim sURL As String
    ''' <summary>
    ''' curSample is the record whose loop flag TimerJobs reads; prevSample is the record whose
    ''' waveform was last rendered.
    ''' </summary>
    Dim curSample As New SampleRecord
    Dim prevSample As New SampleRecord
    ''' <summary>
    ''' curSampleControl is the last pressed button and prevSampleControl the one before it; an
    ''' OrangeRed back colour marks a latched, playing button.
    ''' </summary>
    Dim curSampleControl, prevSampleControl, Sample1 As ToolStripButton

    Public Sub PlaySample(ByVal cSample As SampleRecord)
        'Single Sample Player
        '-----------------------------------------
        If istream <> -1 Then
            Bass.BASS_ChannelStop(istream)
        End If
        ' Opens the whole file with default flags, replacing the handle of the channel stopped
        ' above.
        istream = Bass.BASS_StreamCreateFile(cSample.URL, 0, 0, BASSFlag.BASS_DEFAULT)
        If istream <> -1 Then
            ' An unset cue (-1) or a cue of 0 both start from the beginning.
            If cSample.CuePos > 0 Then
                Bass.BASS_ChannelSetPosition(istream, cSample.CuePos)
            End If
            Bass.BASS_ChannelPlay(istream, False)
        End If
        ' endpos becomes the stream length in bytes, then shrinks to the record's end point if
        ' that lies inside the stream. Example: length 1,000,000 and EndPos 600,000 give endpos
        ' 600,000; EndPos -1 keeps 1,000,000.
        endpos = Bass.BASS_ChannelGetLength(istream)
        txtEnd.Maximum = endpos
        If cSample.EndPos > 0 And cSample.EndPos < endpos Then
            endpos = cSample.EndPos
        End If
        ' The cue spinner's upper bound is the effective end, so a cue can't be set past it.
        txtBegin.Maximum = endpos
        ' The timer drives the looping, stopping and playhead drawing in TimerJobs.
        PlayerTimer.Start()
        sURL = cSample.URL
        ' Pressing the same slot again keeps the existing waveform; a different record, or a
        ' new file in the same one (dropped on it or typed), starts a new render.
        If prevSample IsNot cSample OrElse WF.FileName <> cSample.URL Then
            ' Clears the previous waveform so it isn't shown under the progress text while the new
            ' one renders.
            pictureBoxWave.BackgroundImage = Nothing
            WF = New WaveForm(cSample.URL, New WAVEFORMPROC(AddressOf WaveFormCallback), Me)
            WF.DrawMarker = WaveForm.MARKERDRAWTYPE.Circle Or _
                        WaveForm.MARKERDRAWTYPE.Text Or _
                        WaveForm.MARKERDRAWTYPE.NameAboveBeat
            WF.CallbackFrequency = 300
            WF.FrameResolution = 0.75
            WF.DrawGradient = True
            WF.ColorBackground = Color.Transparent
            WF.DrawWaveForm = WaveForm.WAVEFORMDRAWTYPE.Stereo
            WF.ColorLeft = My.Settings.ColorLeftChannel
            WF.ColorRight = My.Settings.ColorRightChannel
            WF.ColorLeftEnvelope = My.Settings.ColorLeftChannelEnvelope
            WF.ColorRightEnvelope = My.Settings.ColorRightChannelEnvlope
            WF.ColorMarker = Color.White
            WF.MarkerLength = 0.5
            WF.ColorBeat = Color.Yellow
            ' Rendering runs in the background; progress and completion arrive through
            ' WaveFormCallback.
            WF.RenderStart(True, BASSFlag.BASS_DEFAULT)
            ' Recorded only when a render starts, so pressing the same slot again skips the costly
            ' render.
            prevSample = cSample
        End If

    End Sub

    ''' <summary>
    ''' Resets only the previous button's look, then silences the channel and halts the timer so
    ''' TimerJobs no longer loops or redraws.
    ''' </summary>
    Public Sub StopSample()
        If prevSampleControl IsNot Nothing Then
            If prevSampleControl.BackColor <> Color.Transparent Then
                prevSampleControl.BackColor = Color.Transparent
                prevSampleControl.Image = My.Resources.ResourcesImages.Play1Normal
            End If
        End If
        If istream <> -1 Then
            Bass.BASS_ChannelStop(istream)
        End If
        PlayerTimer.Stop()
    End Sub

    Private Sub frmSamples_FormClosing(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.FormClosingEventArgs) _
    Handles MyBase.FormClosing
        'Cancel Form Closing
        'By hiding for the entire session
        e.Cancel = True
        ' Stops playback first, since the hidden form's timer and channel would otherwise keep
        ' running.
        StopSample()
        Me.Hide()
    End Sub

    Private Sub ChangeSampleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dlgOpen As New System.Windows.Forms.OpenFileDialog
        Dim selectedFileName As String
        With dlgOpen
            .CheckFileExists = True
            .CheckPathExists = True
            .Title = "Select any sample"
            .Filter = "MP3 Files (*.mp3)|*.mp3|WMA Files (*.wma)|*.wma|WAV Files|*.wav"
            selectedFileName = .FileName
        End With
    End Sub

    Private Sub frmSamples_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            Case Keys.NumPad1
        End Select
    End Sub

    ''' <summary>
    ''' Builds one toolbar button per slot; the button's Tag is the slot index that every mouse and
    ''' drag handler uses to find its record.
    ''' </summary>
    Private Sub frmSamples_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cSample As SampleRecord
        Dim i As Integer
        Dim ToolStripButton1 As ToolStripButton
        ' The list is padded to at least 21 slots, indices 0 to 20. If it already holds 21 or
        ' more, nothing is added. Each slot gets its own record.
        For i = clsSamples.Count To 20
            cSample = New SampleRecord
            With cSample
                .AutoStop = False
                .LoopEnabled = True
                .CuePos = -1
                .EndPos = -1
                .Title = "<Empty>"
                .URL = ""
            End With
            clsSamples.Add(cSample)
        Next
        If clsSamples.Count > 0 Then
            For i = 0 To clsSamples.Count - 1
                ToolStripButton1 = New ToolStripButton()
                ToolStripButton1.ForeColor = Color.White
                ToolStripButton1.Image = My.Resources.ResourcesImages.Play1Normal
                ToolStripButton1.ImageTransparentColor = Color.Magenta
                ToolStripButton1.Name = String.Concat("Sample", i.ToString)
                ToolStripButton1.ImageAlign = ContentAlignment.MiddleLeft
                ToolStripButton1.TextAlign = ContentAlignment.MiddleRight
                ToolStripButton1.AllowDrop = True
                ToolStripButton1.Tag = i
                ToolStripButton1.AutoSize = False
                ToolStripButton1.Size = New Size(150, 36)
                ' Button text is the title plus the index, e.g. "<Empty> (3)" for an unused fourth
                ' slot.
                ToolStripButton1.Text = String.Concat(clsSamples(i).Title, " (", i.ToString, ")")
                AddHandler ToolStripButton1.MouseDown, AddressOf SampleMouseDown
                AddHandler ToolStripButton1.MouseUp, AddressOf SampleMouseUp
                ' Each button gets its own drag handlers, so a file can be dropped onto a
                ' particular slot.
                AddHandler ToolStripButton1.DragEnter, AddressOf Me_DragEnter
                AddHandler ToolStripButton1.DragDrop, AddressOf Me_DragDrop
                tsSamples.Items.Add(ToolStripButton1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Toggles latched samples and starts held ones. Example: pressing latched slot 2 plays it and
    ''' turns it OrangeRed; pressing slot 2 again stops it without replaying; pressing slot 5
    ''' instead stops 2 and plays 5.
    ''' </summary>
    Private Sub SampleMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim isStop As Boolean = False

        Dim cSample As SampleRecord
        cSample = clsSamples.Item(sender.tag)

        prevSampleControl = curSampleControl
        curSampleControl = sender
        sender.Image = My.Resources.ResourcesImages.Play1Pressed
        ' Me.Tag must be set before ShowSampleInfo, because the spinners' and check boxes' change
        ' handlers write into clsSamples(Me.Tag) as their values are loaded.
        Me.Tag = sender.tag
        ShowSampleInfo(cSample)

        If prevSampleControl IsNot Nothing Then
            If prevSampleControl.BackColor = Color.OrangeRed Then
                StopSample()
                ' The same button pressed while latched means stop, so the play step below is
                ' skipped.
                If prevSampleControl Is curSampleControl Then
                    isStop = True
                End If
                prevSampleControl.BackColor = Color.Transparent
            End If
        End If

        If Not isStop Then
            PlaySample(cSample)
            ' AutoStop samples are stopped by SampleMouseUp, so only latched ones get the pause
            ' image and the OrangeRed marker.
            If Not cSample.AutoStop Then
                curSampleControl.Image = My.Resources.ResourcesImages.PauseNormal
                curSampleControl.BackColor = Color.OrangeRed
            End If
        End If
    End Sub

    Private Sub SampleMouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sender.Image = My.Resources.ResourcesImages.Play1Hot
    End Sub

    Private Sub SampleMouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sender.Image = My.Resources.ResourcesImages.Play1Normal
    End Sub

    ''' <summary>
    ''' Ends a held (AutoStop) sample when the button is released; latched samples ignore the
    ''' release.
    ''' </summary>
    Private Sub SampleMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim cSample As SampleRecord
        cSample = clsSamples.Item(sender.tag)
        If cSample.AutoStop Then
            StopSample()
            sender.Image = My.Resources.ResourcesImages.Play1Normal
        End If
    End Sub

    ''' <summary>
    ''' Loads a record into the editor controls and into the shared cue and end positions;
    ''' PlaySample, if called afterwards, replaces endpos with the clamped stream length.
    ''' </summary>
    Private Sub ShowSampleInfo(ByVal cSample As SampleRecord)
        curSample = cSample
        txtName.Text = cSample.Title
        txtURL.Text = cSample.URL
        ' Maximum is set before Value, since a NumericUpDown throws when Value exceeds Maximum.
        ' The designer Minimum is -1, so unset positions (-1) fit; an unset end (-1) still takes
        ' a cue of 0.
        txtBegin.Maximum = Math.Max(cSample.EndPos, cSample.CuePos)
        txtBegin.Value = cSample.CuePos
        txtEnd.Maximum = CInt(cSample.EndPos)
        txtEnd.Value = CInt(cSample.EndPos)
        chkAutoStop.Checked = cSample.AutoStop
        chkLoop.Checked = cSample.LoopEnabled
        ' The cue and end are held here as well as in the spinners, because DrawWavePosition and
        ' TimerJobs read these fields.
        beginpos = cSample.CuePos
        endpos = cSample.EndPos
    End Sub

    ''' <summary>
    ''' Called by the WaveForm render: with progress while running and once with finished set.
    ''' </summary>
    Private Sub WaveFormCallback(ByVal framesDone As Integer, ByVal framesTotal As Integer, _
                                 ByVal elapsedTime As TimeSpan, ByVal finished As Boolean)
        'waiting jobs
        If finished Then
            DrawWave()
        Else
            Try
                ' render a nice text-bitmap while waiting for the wave to render...
                Dim bmp As Bitmap
                Dim font As Font
                Dim textGraphics As Graphics = Nothing
                Dim textPen As Pen = Nothing
                ' Percentage of frames done, e.g. 150 of 600 frames gives "25% done...".
                Dim text As String = "Wave Form Calculating: " & (CInt((framesDone / framesTotal) * 100)).ToString & "% done..."
                textPen = New Pen(Color.White)
                bmp = New Bitmap(pictureBoxWave.Width, pictureBoxWave.Height) ' the bitmap to draw into
                textGraphics = Graphics.FromImage(bmp) ' get the Graphics of the bitmap
                font = New Font("Tahoma", 8, FontStyle.Regular)
                textGraphics.DrawString(text, font, Brushes.White, 0, pictureBoxWave.Height - (font.Height))
                ' Black becomes transparent, so only the white text covers the picture box.
                bmp.MakeTransparent(Color.Black)
                If textPen IsNot Nothing Then textPen.Dispose()
                If textGraphics IsNot Nothing Then textGraphics.Dispose()
                ' The text goes into Image, the foreground layer; the waveform itself is later set
                ' as BackgroundImage, so the playhead overlay can replace Image on every tick.
                pictureBoxWave.Image = bmp
            Catch ex As Exception

            End Try

        End If
    End Sub

    Public Sub DrawWave()
        ' Markers with these names are removed so they aren't drawn into the bitmap; -1, -1 render
        ' the whole file.
        WF.RemoveMarker(" Party Cue")
        WF.RemoveMarker(" Party End")
        pictureBoxWave.BackgroundImage = WF.CreateBitmap(pictureBoxWave.Width, pictureBoxWave.Height, -1, -1, True)
        DrawAndSaveWave()

    End Sub

    Public Sub DrawAndSaveWave()
        ' The waveform file sits beside the audio with a .wf extension, e.g. "loop.mp3" gives
        ' "loop.wf".
        Dim wFile As String = Path.ChangeExtension(sURL, ".wf")

        If My.Settings.SaveWaveForm = True Then
            ' An earlier save left the .wf file Hidden; its attributes are reset to Normal before
            ' it is saved over. Attribute errors are ignored.
            If File.Exists(wFile) Then
                Try
                    Dim f As New IO.FileInfo(wFile)
                    f.Attributes = FileAttributes.Normal
                Catch ex As Exception
                End Try
            End If

            ' A successful save marks the file Hidden; a failed one leaves it Normal.
            If WF.WaveFormSaveToFile(wFile) = False Then
                Try
                    Dim f As New IO.FileInfo(wFile)
                    f.Attributes = FileAttributes.Normal
                Catch ex As Exception
                End Try

            Else
                Try
                    Dim f As New IO.FileInfo(wFile)
                    f.Attributes = FileAttributes.Hidden
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub

    Private Sub TimerJobs()

        'read some values
        Dim len As Long
        Dim pos As Long
        ' convert those values to seconds...
        Dim tCur As Single
        Dim tTot As Single
        Dim tLeft As Single
        ' Length and position are byte counts on istream; they are converted to seconds only for
        ' the time label.
        len = Bass.BASS_ChannelGetLength(istream)
        pos = Bass.BASS_ChannelGetPosition(istream)
        ' The timer ticks every 200 ms, so the end point can be overshot by up to one tick. For
        ' 44.1 kHz 16-bit stereo (176,400 bytes/s) that is about 35,280 bytes past endpos. An
        ' unset end point (-1), as a dropped sample has, is the stream's end.
        If pos >= If(endpos > 0, endpos, len) Then
            ' Looping jumps back to curSample.CuePos (0 when unset) and plays on, also after the
            ' stream has ended. Without looping, both the channel and the timer stop.
            If curSample.LoopEnabled Then
                ' A negative (unset) cue is raised to 0, the start of the stream.
                Bass.BASS_ChannelSetPosition(istream, Math.Max(curSample.CuePos, 0))
                Bass.BASS_ChannelPlay(istream, False)
            Else
                Bass.BASS_ChannelStop(istream)
                PlayerTimer.Stop()
            End If
        End If
        tTot = Bass.BASS_ChannelBytes2Seconds(istream, len)
        tCur = Bass.BASS_ChannelBytes2Seconds(istream, pos)
        tLeft = tTot - tCur
        ' update the wave-position slider
        ' showing the current playback position... :-)
        DrawWavePosition(pos, len, tCur)
    End Sub


    ''' <summary>
    ''' Redraws the whole foreground overlay from scratch: the playhead, its time label, and the
    ''' shaded cue-to-end box. Any exception, including a zero length, is swallowed and leaves the
    ''' previous overlay in place.
    ''' </summary>
    Private Sub DrawWavePosition(ByVal pos As Long, ByVal len As Long, ByVal tElapsed As Single)
        ' get the bitmap
        Dim bmp As Bitmap
        ' draw into the bitmap
        Dim x As Long = len
        Dim y As Long = pos
        Dim g As Graphics = Nothing
        Dim pen As Pen = Nothing
        Dim markerBytes As Double = 0
        Dim wavePosText As String
        ' Hours are shown only for positions past one hour (3,600 s).
        If tElapsed > 3600 Then
            wavePosText = Utils.FixTimespan(tElapsed, "HHMMSSFF")
        Else
            wavePosText = Utils.FixTimespan(tElapsed, "MMSSFF")
        End If

        Try
            ' Bytes per pixel column. Example: length 1,000,000 at width 500 gives 2,000, so
            ' position 250,000 draws at x 125.
            markerBytes = len / pictureBoxWave.Width
            pen = New Pen(Color.White)

            ' here is the bitmap GDI+...
            bmp = New Bitmap(pictureBoxWave.Width, pictureBoxWave.Height)
            g = Graphics.FromImage(bmp) ' get the Graphics of the bitmap

            ' draw the type of marker
            ' the start positon marker ... (just a line here...)
            Dim XPosition As Integer = Math.Round(pos / markerBytes)
            g.DrawLine(pen, _
                       XPosition, 0, _
                       XPosition, pictureBoxWave.Height - 1)

            ' Gray lines on both sides of the white playhead keep it visible against light or dark
            ' waveforms.
            g.DrawLine(Pens.Gray, _
                    XPosition - 1, 0, _
                    XPosition - 1, pictureBoxWave.Height - 1)
            g.DrawLine(Pens.Gray, _
                        XPosition + 1, 0, _
                        XPosition + 1, pictureBoxWave.Height - 1)
            Dim font As Font
            font = New Font("Tahoma", 8, FontStyle.Regular)
            ' In the second half of the wave the label is shifted 50 px left of the line so it
            ' stays inside the picture box.
            If pos < len / 2 Then
                g.DrawString(wavePosText, font, Brushes.White, XPosition, pictureBoxWave.Height - font.Height)
            Else
                g.DrawString(wavePosText, font, Brushes.White, XPosition - 50, pictureBoxWave.Height - font.Height)
            End If

            ' The box is drawn when either bound is set; alpha 190 shades the region while leaving
            ' the waveform visible beneath it.
            If beginpos > -1 Or endpos > -1 Then
                Dim blend As SolidBrush
                Dim xStart, xEnd As Integer
                Dim noBox As Rectangle
                xStart = Math.Round(beginpos / markerBytes)
                xEnd = Math.Round(endpos / markerBytes)
                noBox = New Rectangle(xStart, 0, xEnd - xStart, pictureBoxWave.Height)
                blend = New SolidBrush(Color.FromArgb(190, 0, 74, 127))
                pen = New Pen(Color.Blue)
                g.DrawRectangle(pen, noBox)
                g.FillRectangle(blend, noBox)
            End If

            If pen IsNot Nothing Then pen.Dispose()
            If g IsNot Nothing Then g.Dispose()
            pictureBoxWave.Image = bmp
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PlayerTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayerTimer.Tick
        TimerJobs()

    End Sub

    ''' <summary>
    ''' Maps a click on the waveform to a byte offset over the whole file: the left button seeks
    ''' there and makes it the cue, any other button makes it the end point. Before any sample has
    ''' played WF is Nothing, and the exception is caught so the click does nothing.
    ''' </summary>
    Private Sub PictureBoxWave_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictureBoxWave.MouseDown

        Dim bytepos, len As Long
        Dim g As Graphics = Nothing
        Dim cy, tCur As Single
        Dim pen As Pen = Nothing
        Dim anz As Integer
        Dim infos As BASS_CHANNELINFO
        Dim markerBytes As Double = 0
        Try
            ' calculate the marker position
            bytepos = WF.GetBytePositionFromX(e.X, pictureBoxWave.Width, -1, -1)
            ' convert everything to seconds, to show the playback position
            len = Bass.BASS_ChannelGetLength(istream)
            markerBytes = len / pictureBoxWave.Width

            If e.Button = Windows.Forms.MouseButtons.Left Then
                Bass.BASS_ChannelSetPosition(istream, bytepos)
                beginpos = bytepos
                ' convert everything to seconds, to show the playback position
                tCur = Bass.BASS_ChannelBytes2Seconds(istream, bytepos)
                ' update wave position...
                DrawWavePosition(bytepos, len, tCur)
                txtBegin.Text = beginpos
            Else

                endpos = bytepos
                txtEnd.Text = endpos
                ' Setting the end does not move playback; the overlay is redrawn at the current
                ' play position.
                bytepos = Bass.BASS_ChannelGetPosition(istream)
                DrawWavePosition(bytepos, len, tCur)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Accepts serialized data (such as a dragged list item) or Explorer file drops, and rejects
    ''' everything else.
    ''' </summary>
    Private Sub Me_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tsSamples.DragEnter

        If e.Data.GetDataPresent(DataFormats.Serializable) Or _
            e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            e.Effect = DragDropEffects.All

        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub Me_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tsSamples.DragDrop

        '-----------------------------------------------------------
        Dim cSample As SampleRecord
        Dim clickIndex As Integer
        Dim item As ListViewItem
        Dim btn As ToolStripButton
        ' The drop point arrives in screen coordinates and is converted to toolbar coordinates; a
        ' drop between buttons is ignored.
        btn = Me.tsSamples.GetItemAt(Me.tsSamples.PointToClient(New Point(e.X, e.Y)).X, Me.tsSamples.PointToClient(New Point(e.X, e.Y)).Y)
        If btn Is Nothing Then
            Exit Sub
        End If
        ' The slot comes from the sender's Tag, which holds an index only on a slot button.
        If Integer.TryParse(sender.tag, clickIndex) = True Then
            cSample = clsSamples.Item(sender.tag)
            Me.Tag = sender.tag
            Dim i As Integer = 0
            Dim filesDropped() As String
            Try

                item = CType(e.Data.GetData(GetType(ListViewItem)), ListViewItem)
                'If dropped item is a ListViewItem
                If item Is Nothing Then
                    If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                        filesDropped = CType(e.Data.GetData(DataFormats.FileDrop), String())
                        ' Every dropped path that exists overwrites the one before it, so the last
                        ' existing file wins. Example: a.mp3, missing.wav and b.mp3 give b.mp3.
                        For i = 0 To filesDropped.Length - 1
                            'Process DroppedFiles here
                            If File.Exists(filesDropped(i)) Then
                                cSample.URL = filesDropped(i)
                                cSample.Title = String.Concat("Sample ", clickIndex)
                            End If
                        Next
                    End If
                Else
                    ' A dragged list item carries the file path in its Tag.
                    cSample.URL = item.Tag
                    cSample.Title = String.Concat("Sample ", clickIndex)
                End If

                sender.text = cSample.Title
                clsSamples(clickIndex).URL = cSample.URL
                clsSamples(clickIndex).Title = cSample.Title
                ' A new file resets the slot to defaults: play from the start to the stream's end,
                ' looping, latched.
                clsSamples(clickIndex).CuePos = 0
                clsSamples(clickIndex).EndPos = -1
                clsSamples(clickIndex).AutoStop = False
                clsSamples(clickIndex).LoopEnabled = True
                ShowSampleInfo(clsSamples(clickIndex))
                ' The name field is focused with its text selected, so the new slot can be renamed
                ' by typing at once.
                txtName.Focus()
                txtName.SelectAll()
                sender.Image = My.Resources.ResourcesImages.Play1Pressed
                Me.Tag = sender.tag
                prevSampleControl = curSampleControl
                curSampleControl = sender
                ' Stops a latched sample on another button, as SampleMouseDown does, but a drop
                ' always plays and never toggles off.
                If prevSampleControl IsNot Nothing Then
                    If prevSampleControl.BackColor = Color.OrangeRed Then
                        StopSample()
                        prevSampleControl.BackColor = Color.Transparent
                    End If
                End If
                PlaySample(cSample)
                If Not cSample.AutoStop Then
                    sender.image = My.Resources.ResourcesImages.PauseNormal
                    sender.backcolor = Color.OrangeRed

                End If
                ' The second call reloads beginpos and endpos from the record, replacing the
                ' stream length PlaySample stored in endpos; an end of -1 then means the stream's
                ' end in TimerJobs.
                ShowSampleInfo(cSample)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Try
            ' Renames the selected slot and, live, its button; before any slot is selected Me.Tag
            ' is Nothing and the exception is swallowed.
            clsSamples(Me.Tag).Title = txtName.Text
            If curSampleControl IsNot Nothing Then
                curSampleControl.Text = txtName.Text
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtURL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtURL.TextChanged
        clsSamples(Me.Tag).URL = txtURL.Text
    End Sub
    ''' <summary>
    ''' Saves the cue and seeks the channel there immediately, so changing the cue also moves
    ''' playback.
    ''' </summary>
    Private Sub txtBegin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBegin.ValueChanged
        clsSamples(Me.Tag).CuePos = CLng(txtBegin.Value)
        beginpos = txtBegin.Value
        Bass.BASS_ChannelSetPosition(istream, beginpos)
    End Sub

    Private Sub txtEnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnd.ValueChanged
        clsSamples(Me.Tag).EndPos = CLng(txtEnd.Value)
        ' TimerJobs compares against endpos on its next tick, so a new end point takes effect
        ' without restarting.
        endpos = txtEnd.Value
    End Sub

    Private Sub chkAutoStop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoStop.CheckedChanged
        clsSamples(Me.Tag).AutoStop = chkAutoStop.Checked
        ' Both copies are set: SampleMouseUp reads the list record, while TimerJobs reads
        ' curSample.
        curSample.AutoStop = chkAutoStop.Checked
    End Sub

    Private Sub chkLoop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoop.CheckedChanged
        clsSamples(Me.Tag).LoopEnabled = chkLoop.Checked
        curSample.LoopEnabled = chkLoop.Checked
    End Sub

    ''' <summary>
    ''' Makes the current playback position the cue and shows it in the begin spinner.
    ''' </summary>
    Private Sub btnCue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCue.Click
        Dim bytepos, len As Long
        Dim g As Graphics = Nothing
        Dim cy, tCur As Single
        Dim pen As Pen = Nothing
        Dim markerBytes As Double = 0
        ' calculate the marker position
        bytepos = BASS_ChannelGetPosition(istream)
        ' convert everything to seconds, to show the playback position
        len = BASS_ChannelGetLength(istream)
        markerBytes = len / pictureBoxWave.Width
        beginpos = bytepos
        ' convert everything to seconds, to show the playback position
        tCur = BASS_ChannelBytes2Seconds(istream, bytepos)
        ' update wave position...
        DrawWavePosition(bytepos, len, tCur)
        Me.txtBegin.Text = beginpos
    End Sub
    ''' <summary>
    ''' Makes the current playback position the end point and shows it in the end spinner.
    ''' </summary>
    Private Sub btnSetEndPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetEndPoint.Click
        Dim bytepos, len As Long
        Dim g As Graphics = Nothing
        Dim cy, tCur As Single
        Dim pen As Pen = Nothing
        Dim markerBytes As Double = 0
        ' calculate the marker position
        bytepos = BASS_ChannelGetPosition(istream)
        ' convert everything to seconds, to show the playback position
        len = BASS_ChannelGetLength(istream)
        markerBytes = len / pictureBoxWave.Width
        endpos = bytepos
        ' convert everything to seconds, to show the playback position
        tCur = BASS_ChannelBytes2Seconds(istream, bytepos)
        ' update wave position...
        DrawWavePosition(bytepos, len, tCur)
        Me.txtEnd.Text = endpos
    End Sub

    ''' <summary>
    ''' Jumps playback back to the cue at once, without waiting for the end point.
    ''' </summary>
    Private Sub btnLoopNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoopNow.Click
        BASS_ChannelSetPosition(istream, beginpos)
    End Sub
End Class
