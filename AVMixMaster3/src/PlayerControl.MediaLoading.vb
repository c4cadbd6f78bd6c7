' Loads a track into the player deck and unloads it again, and turns BASS position syncs into fade
' and end events. NewMedia first calls ReleaseMedia, which saves the previous track's statistics
' and frees its handles. It then takes one of three paths: a YouTube video that has no BASS
' stream, a local video played through BassVideo into two frmVideo windows, or audio decoded into
' istream and wrapped in a tempo stream strm with BPM and beat callbacks. RecalcFaders places two
' position syncs on strm, and their callbacks marshal to the UI thread to raise RequiresFade or
' end the track through EndNow. SaveDBSettings writes mTag on a background thread, and the
' WaveForm callback draws render progress.
Imports System.IO
Imports System.Runtime.InteropServices


Imports Un4seen.Bass
Imports Un4seen.BassWasapi
Imports Un4seen.Bass.AddOn.Fx
Imports Un4seen.BassAsio
Imports Un4seen.Bass.Misc
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.Integration
Imports System.IO.Ports

Partial Public Class PlayerControl
    Inherits UserControl

    ''' <summary>
    ''' Tears down the current track so NewMedia can load the next one. Play statistics change only
    ''' when bMediaEnded was set by EndNow. The tag is then saved, the BASS handles are freed, and
    ''' deck flags and controls are reset.
    ''' </summary>
    Public Overloads Sub ReleaseMedia() 'Release played media

        If panelFX.Visible = True Then 'Close fx panel
            CloseFX()
        End If

        ' The timer is stopped before any handle is freed below, so no periodic update runs during
        ' teardown; DoEvents lets queued messages drain first.
        PlayerTimer.Stop()
        Application.DoEvents()

        If bIsVideo = True Then
            MakeVideoWindow(False)
        End If
        ' A manual play increments PlayCount and an autoplay increments AutoPlayCount. If the user
        ' has not rated the track, its effective rating rises by 10 and is capped at 99.
        If bMediaEnded Then
            Try
                mTag.BPM = ibpm

                If bAutoPlay = False Then
                    mTag.PlayCount += 1


                    If mTag.UserRating = 0 Then
                        ' Example: 85 becomes 95, while 90 or more becomes 99, so this path never
                        ' goes past 99.
                        If mTag.UserEffectiveRating < 90 Then
                            mTag.UserEffectiveRating += 10
                        Else
                            mTag.UserEffectiveRating = 99
                        End If

                    End If
                Else
                    ' An AutoPlayCount of -1 is the exclusion marker. Exit Try skips the increment
                    ' so the marker survives, and the effective rating is zeroed.
                    If mTag.AutoPlayCount = -1 Then
                        'Track is marked as EXCLUDE from autoplay
                        mTag.UserEffectiveRating = 0
                        Exit Try
                    End If
                    mTag.AutoPlayCount += 1
                    If My.Settings.AutoRateDuringAutoFill Then


                        If mTag.UserRating = 0 Then
                            If mTag.UserEffectiveRating < 90 Then
                                mTag.UserEffectiveRating += 10
                            Else
                                mTag.UserEffectiveRating = 99
                            End If

                        End If
                    End If
                End If
            Catch ex As Exception

            End Try

        End If

        ' The tag is saved even when the track did not end, without adding a history entry.
        SaveDBSettings(False)
        ' YouTube playback is not a BASS stream here, so it is stopped by raising an event that
        ' carries the URL.
        If IsYoutube Then
            RaiseEvent YouTubeStop(currentMedia.URL)
            IsYoutube = False
        End If
        If WMPActive Then 'Release video
            BassVideo.BASS_Video_StreamFree(strm)
            If Not fNewVideo Is Nothing Then
                fNewVideo.Close()
                fNewVideo = Nothing
            End If
            If Not fNewVideo2 Is Nothing Then
                fNewVideo2.Close()
                fNewVideo2 = Nothing
            End If
        End If
        Bass.BASS_StreamFree(strm)

        Bass.BASS_StreamFree(istream)

        BassFx.BASS_FX_BPM_BeatFree(strm)
        BassFx.BASS_FX_BPM_Free(strm)

        Bass.BASS_StreamFree(iBeatStream)

        DrawEmptyWave()
        ledLeft.Level = 0
        ledRight.Level = 0
        If WF IsNot Nothing Then
            WF.Reset()
        End If
        ' Clears the BPM state and label so detection for the next track starts fresh.
        _OldBPM.Reset(-1)
        bpmTapBeat = False
        lblBPM.ForeColor = Color.White
        lblBPM.Text = ""

        btnCue.Enabled = False
        btnPlay.Enabled = False
        btnEject.Enabled = False
        bIsUserPaused = False
        _zoomed = False
        ' The syncs belonged to the freed stream, so their stored handles are zeroed.
        _FadeOutSyncHandle = 0
        _FadeStartSyncHandle = 0
        bIsVideo = False
        bFadeRequired = False
        ZoomIn()
    End Sub
    ''' <summary>
    ''' Saves mTag through SavePlayInfo.SaveToDB on a new below-normal-priority thread and returns
    ''' without waiting. DBThread only refers to the most recently started thread. Nothing happens
    ''' while mTag is Nothing, for example before the first load.
    ''' </summary>
    Public Overloads Sub SaveDBSettings(Optional ByVal bAddToHistory As Boolean = False)
        If Not mTag Is Nothing Then
            Dim oJob As SavePlayInfo = New SavePlayInfo(mTag, False, bAddToHistory)
            DBThread = New Thread(AddressOf oJob.SaveToDB)
            DBThread.Name = "DB Update"
            DBThread.Priority = ThreadPriority.BelowNormal
            DBThread.Start()
        End If
    End Sub

    ''' <summary>
    ''' Loads a track. It clears the info panel, releases the old media, copies tag values into deck
    ''' state and starts one of three playback paths. It returns False when the video or audio
    ''' stream cannot be created; otherwise it fills the info panel, stamps the play start, saves
    ''' with history and returns True.
    ''' </summary>
    Public Function NewMedia(ByVal mTags As GeneralFunctions.Tags) As Boolean 'Load new track
        Dim xReturn As Integer = 0
        lblStatus.Text = "Loading"
        lblSongInfo.Text = ""
        bIsUserPaused = False

        'clear search box info
        panelSearchInfo_picAlbum.Image = Nothing
        panelSearchInfo_linkAlbumName.Text = ""
        panelSearchInfo_linkAlbumName.Tag = ""
        panelSearchInfo_Artist.Text = ""
        panelSearchInfo_Genre.Text = ""
        panelSearchInfo_linkTitle.Text = ""
        panelSearchInfo_bpm.Text = ""
        panelSearchInfo_Year.Text = ""
        panelSearchInfo_General.Text = ""

        ' Must run before mTag is replaced, because ReleaseMedia saves the previous tag and reads
        ' the previous track's bMediaEnded.
        ReleaseMedia() 'release previously played media
        ' These flags are reset only after the release, so the new track starts as neither loaded
        ' nor ended.
        WMPActive = False
        LoadFinished = False
        bMediaEnded = False
        mTag = mTags ' gives access to media tags object for the current media in the channel
        URL = mTags.URL
        ibpm = mTags.BPM
        ' On a slow CPU, BPM detection is skipped and the timer ticks once a second. Otherwise it
        ' ticks ten times a second, and detection runs only when the tag has no BPM.
        If My.Settings.SlowCPU = True Then
            bpmNeeded = False
            lblBPM.Text = ""
            panelSearchInfo_bpm.Text = ""
            panelSearchInfo_bpm.Tag = ""
            PlayerTimer.Interval = 1000
        Else
            PlayerTimer.Interval = 100
            ' A stored BPM above zero is shown directly and detection is turned off.
            If mTags.BPM > 0 Then
                bpmNeeded = False
                lblBPM.Text = "BPM: " & mTags.BPM
                panelSearchInfo_bpm.Text = lblBPM.Text
                panelSearchInfo_bpm.Tag = mTags.BPM
            Else
                bpmNeeded = True
            End If
        End If
        PlayerTimer.Stop()
        If My.Settings.SlowCPU = True Then
            PlayerTimer.Interval = 1000
        Else

            PlayerTimer.Interval = 100

        End If

        'Start playing the  media
        If mTag.IsVideo Then
            WMPActive = True
            bIsVideo = True

            ' The YouTube path creates no stream, so positions are kept in seconds.
            If mTag.IsYoutubeVideo Then

                dStartPlayTime = Now
                IsYoutube = True
                beginpos = 0
                cuepos = beginpos
                ' The duration is read as minutes and seconds, prefixed with "00:" to form hours.
                ' Example: "3:45" gives 225 seconds, so endpos is 225 and both fade positions are
                ' 222. A malformed duration makes TimeSpan.Parse throw, and nothing here catches
                ' it.
                endpos = TimeSpan.Parse("00:" & mTag.Duration).TotalSeconds
                iFadePos = endpos - 3
                iFadeOutPos = endpos - 3
                currentMedia = mTag
                ytPos = 0

                DrawWavePosition(0, endpos, 0)

                panelSearchInfo_picAlbum.SizeMode = PictureBoxSizeMode.Zoom

                btnCue.Enabled = True
                btnPlay.Enabled = True
                btnEject.Enabled = True

                ' YouTube decks tick once a second whatever the CPU setting.
                PlayerTimer.Interval = 1000

                lblStatus.Text = "Ready"

                LoadFinished = True
                RaiseEvent MediaLoaded()
            Else
                ' Local video path. fNewVideo is placed over picVideo in screen coordinates; the
                ' decoder attaches to it later, when BassVideoProcedure receives FoundVideo.
                IsYoutube = False
                panelSongInfo.Visible = True
                SetSoundDevice()

                MakeVideoWindow(True)
                fNewVideo = New frmVideo
                fNewVideo.Opacity = 1
                fNewVideo.BackColor = Color.Black

                fNewVideo.Text = ID
                fNewVideo.StartPosition = FormStartPosition.Manual
                fNewVideo.TopMost = False
                picVideo.Visible = True
                fNewVideo.Location = PointToScreen(picVideo.Location)
                fNewVideo.Size = picVideo.Size

                fNewVideo.Tag = 1
                fNewVideo.Show()


                ' fNewVideo2 is the ambient window and covers a whole monitor when that setting is
                ' on.
                fNewVideo2 = New frmVideo
                fNewVideo2.Opacity = 1
                fNewVideo2.BackColor = Color.Black
                fNewVideo2.Text = ID
                fNewVideo2.StartPosition = FormStartPosition.Manual
                fNewVideo2.TopMost = False

                fNewVideo2.Tag = 2
                If Screen.AllScreens.GetLength(0) > 0 Then

                    'Ambient window
                    If My.Settings.VideoShowOnSecondaryMonitor Then
                        ' The loop stops at the first non-primary screen. Without one, s is left
                        ' on the last screen enumerated, which on a single monitor is the primary.
                        Dim s As Screen = Screen.PrimaryScreen
                        For Each s In Screen.AllScreens
                            If s.Primary = False Then
                                Exit For
                            End If
                        Next
                        fNewVideo2.Bounds = s.Bounds
                        fNewVideo2.Show()
                        fNewVideo2.SendToBack()
                        Application.DoEvents()
                    End If

                End If


                If IsVista Then
                    Bass.BASS_SetConfig(CType(256, BASSConfig), 1)
                Else
                    Bass.BASS_SetConfig(CType(256, BASSConfig), 0)

                End If
                ' A zero handle means the video could not be opened; the method then returns False
                ' and leaves the deck empty.
                strm = BassVideo.BASS_Video_StreamCreateFile(mTags.URL, BASSFlag.BASS_DEFAULT, VidProc, IntPtr.Zero)

                If mTag.IsYoutubeVideo = False Then
                    If strm = 0 Then

                        Return False
                    End If
                End If

                ' The stream is also rendered into fNewVideo2, even when that window was not
                ' shown.
                BassVideo.BASS_Video_AddVideo(strm, fNewVideo2.Handle, fNewVideo2.ClientRectangle, CType(3584, BASSFlag))

                fNewVideo2.SendToBack()
                fNewVideo2.SendToBack()


                BassVideo.BASS_Video_SetRatio(strm, BASSVIDEORatio.RFree, 0, 0)
                ' The ID selects which deck's dynamic gain and compressor settings apply; other
                ' IDs get neither.
                If ID = 1 Then
                    If My.Settings.Player1DynamicGainMode > 0 Then
                        SetDynamicGain()
                    End If

                    If My.Settings.Player1Compressor > 0 Then
                        SetCompressor()
                    End If
                ElseIf ID = 2 Then
                    If My.Settings.Player2DynamicGainMode > 0 Then
                        SetDynamicGain()
                    End If

                    If My.Settings.Player2Compressor > 0 Then
                        SetCompressor()
                    End If
                End If
                currentMedia = mTags
                beginpos = 0
                cuepos = beginpos
                ' endpos comes from the video length, and RecalcFaders then places the fade syncs
                ' relative to it.
                endpos = BassVideo.BASS_Video_GetLength(strm)
                RecalcFaders()
                RaiseEvent MediaLoaded()

                btnCue.Enabled = True
                btnPlay.Enabled = True
                btnEject.Enabled = True

            End If

        Else
            ' Audio path.
            panelSongInfo.Visible = True
            SetSoundDevice()


            ' istream only decodes, in float or default sample format according to Bass_FloatMode.
            ' It feeds the tempo stream strm, which is what plays; BASS_FX_FREESOURCE makes strm
            ' free istream when strm itself is freed.
            istream = Bass.BASS_StreamCreateFile(mTags.URL, 0, 0, _
                                                             BASSFlag.BASS_STREAM_DECODE Or _
                                                             IIf(Bass_FloatMode = BASSFlag.BASS_SAMPLE_FLOAT, BASSFlag.BASS_SAMPLE_FLOAT, BASSFlag.BASS_DEFAULT))

            strm = BassFx.BASS_FX_TempoCreate(istream, BASSFlag.BASS_FX_FREESOURCE Or _
                                                    Bass_FloatMode)

            ' The delegates are held in fields so the garbage collector keeps them alive while
            ' native code calls them.
            _bpmProc = New BPMPROC(AddressOf MyBPMProc)
            ' Runs BPM detection every 10 seconds over a 75 to 240 BPM window; MakeLong packs the
            ' two bounds into one value.
            BassFx.BASS_FX_BPM_CallbackSet(strm, _bpmProc, 10, Utils.MakeLong(75, 240), BASSFXBpm.BASS_FX_BPM_DEFAULT, IntPtr.Zero)

            'Beat callback
            _beatProc = New Un4seen.Bass.AddOn.Fx.BPMBEATPROC(AddressOf MyBeatProc)
            BassFx.BASS_FX_BPM_BeatCallbackSet(strm, _beatProc, IntPtr.Zero)

            If ID = 1 Then
                If My.Settings.Player1DynamicGainMode > 0 Then
                    SetDynamicGain()
                End If

                If My.Settings.Player1Compressor > 0 Then
                    SetCompressor()
                End If
            ElseIf ID = 2 Then
                If My.Settings.Player2DynamicGainMode > 0 Then
                    SetDynamicGain()
                End If

                If My.Settings.Player2Compressor > 0 Then
                    SetCompressor()
                End If
            End If
            ' Autostart plays at full volume from MarkerStart, a byte position, when one is set.
            ' Otherwise the deck stays muted and is cued further down.
            If bStartPlayOnLoad = True Then

                SetVolume(100)

                If mTag.MarkerStart > 0 Then
                    Bass.BASS_ChannelSetPosition(strm, mTag.MarkerStart)
                End If

                PlayNow()
            Else

                SetVolume(0)
            End If

            currentMedia = mTags

            ' If either handle is zero, the method returns False before any position or fade
            ' setup.
            If strm = 0 Or istream = 0 Then
                Return False
            End If

            beginpos = 0
            cuepos = beginpos

            ' endpos is the decoded length in bytes, and RecalcFaders derives the fade positions
            ' from it.
            endpos = Bass.BASS_ChannelGetLength(istream)
            RecalcFaders()

            RaiseEvent MediaLoaded()

            btnCue.Enabled = True
            btnPlay.Enabled = True
            btnEject.Enabled = True

            ' Ready and LoadFinished are set here only when no waveform is rendered.
            If My.Settings.RenderWaveForm = True Then
                If bStartPlayOnLoad = False Then lblStatus.Text = "Calculating"
                RenderNewWaveForm()
            Else

                lblStatus.Text = "Ready"
                LoadFinished = True
            End If
            If bStartPlayOnLoad = False Then
                CueNow()
            End If
        End If

        With Me
            ' The artist takes the first line and the title the second; an empty part is left out.
            .lblSongInfo.Text = IIf(mTags.Artist.Length > 0, mTags.Artist & vbNewLine, "") & _
                                IIf(mTags.Title.Length > 0, mTags.Title, "")


            ' A user request shows a generated image, with the requester details in its tooltip,
            ' in place of album art.
            If mTags.IsUserRequest Then

                .panelSearchInfo_picAlbum.Image = CreateBitmap("REQUEST - hover mouse to see details", True)
                ToolTip1.SetToolTip(.panelSearchInfo_picAlbum, "Request by: " & mTags.RequestUser & _
                                    vbNewLine & _
                                    "Extra text: " & mTags.RequestText & vbNewLine & _
                                    "Total request line: " & mTags.RequestLineComplete)
            Else
                .panelSearchInfo_picAlbum.Image = mTags.AlbumImage
                ToolTip1.SetToolTip(.panelSearchInfo_picAlbum, "Click this image to search for all" & vbNewLine & "tracks of this album.")

            End If


            .panelSearchInfo_linkAlbumName.Text = mTags.AlbumAndArtist
            .panelSearchInfo_linkAlbumName.Tag = mTags.AlbumID
            .panelSearchInfo_Artist.Text = mTags.Artist
            .panelSearchInfo_Genre.Text = mTags.Genre
            .panelSearchInfo_linkTitle.Text = mTags.TrackTitleDuration
            .panelSearchInfo_linkTitle.Tag = mTags.Title
            .ratEffectiveRating.RatingValue = TranslateRating(mTags.UserEffectiveRating)
            .ratEffectiveRating.RatingUserValue = TranslateRating(mTags.UserRating)
            If mTags.ReleaseYear.Length > 0 Then
                .panelSearchInfo_Year.Text = mTags.ReleaseYear
                .panelSearchInfo_Year.Visible = True
            Else
                .panelSearchInfo_Year.Visible = False
            End If

            ' Plays are PlayCount plus AutoPlayCount, and Math.Max turns the exclusion marker -1
            ' into 0. Example: 3 and -1 give "3 times played"; + is evaluated before &.
            If mTags.PlayCount > 0 Or mTags.AutoPlayCount > 0 Then
                .panelSearchInfo_General.Text = mTags.PlayCount + Math.Max(mTags.AutoPlayCount, 0) & " times played, last play date: " & _
                                                             mTags.LastPlayDate
            Else
                .panelSearchInfo_General.Text = "Not played yet"
            End If

        End With

        ToolTip1.SetToolTip(panelSearchInfo_linkTitle, panelSearchInfo_linkTitle.Text & _
                            vbNewLine & "Click this link to search for other versions of this title")
        ToolTip1.SetToolTip(panelSearchInfo_Artist, panelSearchInfo_Artist.Text & _
                            vbNewLine & "Click this link to search for other tracks from this artist")
        ToolTip1.SetToolTip(panelSearchInfo_linkAlbumName, panelSearchInfo_linkAlbumName.Text & _
                            vbNewLine & "Click this link to search all tracks from this album")
        ToolTip1.SetToolTip(panelSearchInfo_Genre, panelSearchInfo_Genre.Text & _
                            vbNewLine & "Click this link to search for all tracks with the same genre")
        ToolTip1.SetToolTip(panelSearchInfo_Year, panelSearchInfo_Year.Text & _
                            vbNewLine & "Click this link to search for all tracks released in the same year")
        ToolTip1.SetToolTip(panelSearchInfo_bpm, panelSearchInfo_bpm.Text & _
                        vbNewLine & "Click this link to search for other tracks that " & _
                        "have the same beats per minute.")

        ' Every load that gets this far stamps the play date and counts a start, then saves with a
        ' history entry.
        mTag.LastPlayDate = Date.Now
        mTag.PlayStartCount += 1
        SaveDBSettings(True)

        ' Video decks, YouTube included, have WMPActive set, so only audio starts the timer jobs
        ' here.
        If WMPActive = False Then
            DoTimerJobs() 'Starts the timer
        End If
        Return True


    End Function

    ''' <summary>
    ''' Replaces the fade syncs on strm. Gapless mode puts both syncs at endpos, so the track ends
    ''' without a fade. Otherwise the fader settings are converted from seconds to bytes. Example:
    ''' at 44.1 kHz stereo float, one second is 352,800 bytes, so a 5 s total fade time puts
    ''' iFadePos 1,764,000 bytes before endpos.
    ''' </summary>
    Private Sub RecalcFaders()
        If bGapless Then
            ' Old syncs are removed first so they cannot fire at stale positions.
            RemoveSyncs()


            iFadePos = endpos
            iFadeInPos = cuepos
            iFadeOutPos = endpos


            _FadeOutSyncHandle = Bass.BASS_ChannelSetSync(strm, BASSSync.BASS_SYNC_POS, iFadeOutPos, _FadeOutProc, IntPtr.Zero) 'set fadeout event


            _FadeStartSyncHandle = Bass.BASS_ChannelSetSync(strm, BASSSync.BASS_SYNC_POS, iFadePos, _FadeStartProc, IntPtr.Zero) 'Set event for fadeout starting

        Else
            RemoveSyncs()

            iFadePos = endpos - Bass.BASS_ChannelSeconds2Bytes(strm, My.Settings.FaderTotalTime)
            iFadeInPos = cuepos + Bass.BASS_ChannelSeconds2Bytes(strm, My.Settings.FaderInTime)
            iFadeOutPos = endpos - Bass.BASS_ChannelSeconds2Bytes(strm, My.Settings.FaderOutTime)

            _FadeOutSyncHandle = Bass.BASS_ChannelSetSync(strm, BASSSync.BASS_SYNC_POS, iFadeOutPos, _FadeOutProc, IntPtr.Zero) 'set fadeout event


            _FadeStartSyncHandle = Bass.BASS_ChannelSetSync(strm, BASSSync.BASS_SYNC_POS, iFadePos, _FadeStartProc, IntPtr.Zero) 'Set event for fadeout starting

        End If
    End Sub

    ''' <summary>
    ''' BASS calls this on its own thread at iFadeOutPos. A normal track starts its fade-out; a
    ''' gapless track ends at once through EndNow, which marshals to the UI thread.
    ''' </summary>
    Private Sub FadeOutSync(ByVal handle As Integer, ByVal channel As Integer, _
                          ByVal data As Integer, ByVal user As IntPtr)

        If bGapless = False Then
            FadeOut(False)
        Else

            EndNow()
        End If
    End Sub


    ''' <summary>
    ''' Fires at iFadePos and passes the event to the UI thread as RequiresFade.
    ''' </summary>
    Private Sub FadeStartSync(ByVal handle As Integer, ByVal channel As Integer, _
                      ByVal data As Integer, ByVal user As IntPtr)

        FadeImminent()

    End Sub
    ''' <summary>
    ''' Runs on the UI thread via Invoke. The bMediaEnded guard raises MediaEnded at most once per
    ''' track, and the same flag makes ReleaseMedia count the play.
    ''' </summary>
    Private Sub EndNow()

        If Me.InvokeRequired = True Then
            Dim x As New delEndNow(AddressOf EndNow)
            Me.Invoke(x)
        Else
            If bMediaEnded = False Then
                bMediaEnded = True
                PlayerTimer.Stop()

                lblStatus.Text = "Finished"


                If WMPActive Then

                    RetVal = BassVideo.BASS_Video_Stop(strm)
                Else
                    RetVal = Bass.BASS_ChannelStop(strm)
                End If


                RaiseEvent MediaEnded()

            End If
        End If
    End Sub
    Private Sub FadeImminent() 'Raise event for faditureeeffffffect()

        If Me.InvokeRequired = True Then
            Dim x As New delFadeImminent(AddressOf FadeImminent)
            Me.Invoke(x)
        Else
            RaiseEvent RequiresFade()

        End If
    End Sub

    ''' <summary>
    ''' Moves panelLinks to the right of picVideo and narrows it by the size difference; turning
    ''' video off restores the saved values. Example: a 160-pixel video and 100-pixel album art
    ''' narrow the panel by 60. Neither case runs in the big layout.
    ''' </summary>
    Private Sub MakeVideoWindow(ByVal bOn As Boolean)

        If bOn Then
            picVideo.Visible = True
            If bSizeBig = False Then
                panelLinks.Left = picVideo.Width + 10
                panelLinks.Width -= (picVideo.Width - panelSearchInfo_picAlbum.Width)
            End If
        Else
            picVideo.Visible = False
            If bSizeBig = False Then
                panelLinks.Left = iPanelLinksLeft
                panelLinks.Width = iPanelLinksWidth
            End If
        End If

    End Sub


    ''' <summary>
    ''' Callback from BassVideo, marshalled to the UI thread with its arguments packed into an
    ''' array. FoundVideo attaches the decoder to fNewVideo; OpenDone mutes the deck, marks it
    ''' loaded, raises MediaLoaded and cues it unless it starts on load.
    ''' </summary>
    Public Sub BassVideoProcedure(ByVal handle As Integer, ByVal action As BASSVIDEOAction, _
                        ByVal param1 As Integer, ByVal param2 As Integer, ByVal user As IntPtr)
        If Me.InvokeRequired = True Then

            Dim x As New BassVideoProcedureDelegate(AddressOf BassVideoProcedure)
            Me.Invoke(x, New Object() {handle, action, param1, param2, user})
        Else
            Select Case action
                Case BASSVIDEOAction.BassVideo_FoundVideo
                    BassVideo.BASS_Video_SetVideoWindow(handle, fNewVideo.Handle, fNewVideo.ClientRectangle, 0)
                    fNewVideo.SendToBack()
                Case BASSVIDEOAction.BassVideo_Buffering
                    lblStatus.Text = "Buffering"
                Case BASSVIDEOAction.BassVideo_EndStream
                    lblStatus.Text = "Finished"
                Case BASSVIDEOAction.BassVideo_OpenDone
                    lblStatus.Text = "Ready"

                    'set volume 0 if not playing now!
                    SetVolume(0)
                    LoadFinished = True
                    RaiseEvent MediaLoaded()
                    GetVideoCuepoints()

                    If bStartPlayOnLoad = False Then
                        CueNow()
                    End If

                Case Else


            End Select


        End If

    End Sub

    Private Sub GetVideoCuepoints()

    End Sub
    Private Sub VideoCuepointsFound(ByVal iStart As Long, ByVal iEnd As Long, ByVal iLength As Long)

    End Sub

    ''' <summary>
    ''' Copies the left and right levels from _plm to the two meters.
    ''' </summary>
    Private Sub UpdatePeakMeterDisplay(ByVal sender As Object, ByVal e As System.EventArgs)


        ledLeft.Level = _plm.LevelL
        ledRight.Level = _plm.LevelR

    End Sub


    ''' <summary>
    ''' Builds a styled WaveForm for the current file. A cached ".wf" file beside the media, for
    ''' example song.wf for song.mp3, is loaded when present; otherwise rendering starts and
    ''' progress reaches MyWaveFormCallback.
    ''' </summary>
    Private Sub RenderNewWaveForm()

        If Not mTag Is Nothing Then

            WF = New WaveForm(mTag.URL, New WAVEFORMPROC(AddressOf MyWaveFormCallback), Me)

            WF.DrawMarker = CType(275, WaveForm.MARKERDRAWTYPE)
            WF.CallbackFrequency = 200
            WF.DrawGradient = True
            WF.ColorBackground = Me.BackColor

            WF.DrawWaveForm = WaveForm.WAVEFORMDRAWTYPE.Stereo

            WF.ColorLeft = My.Settings.ColorLeftChannel
            WF.ColorLeft2 = Color.Aqua
            WF.ColorRight = My.Settings.ColorRightChannel
            WF.ColorRight2 = Color.GreenYellow
            WF.ColorLeftEnvelope = My.Settings.ColorLeftChannelEnvelope
            WF.ColorRightEnvelope = My.Settings.ColorRightChannelEnvlope
            WF.ColorMarker = Color.OrangeRed
            WF.MarkerFont = New Font(WF.MarkerFont.FontFamily, WF.MarkerFont.Size, FontStyle.Bold)
            WF.ColorBackground = Color.Transparent
            WF.MarkerLength = 1S


            WF.ColorBeat = Color.Yellow
            WF.DrawBeat = CType(0, WaveForm.BEATDRAWTYPE)
            If File.Exists(Path.ChangeExtension(mTag.URL, ".wf")) Then

                If WF.WaveFormLoadFromFile(Path.ChangeExtension(mTag.URL, ".wf")) = True Then
                    DrawWave()

                Else
                    WF.RenderStart(True, IIf(Bass_FloatMode = BASSFlag.BASS_SAMPLE_FLOAT, BASSFlag.BASS_SAMPLE_FLOAT, BASSFlag.BASS_DEFAULT))

                End If
            ElseIf WMPActive = True Then
                ' For video, a failed render start discards WF and shows Ready unless IsActive
                ' equals 1.
                If WF.RenderStart(True, IIf(Bass_FloatMode = BASSFlag.BASS_SAMPLE_FLOAT, BASSFlag.BASS_SAMPLE_FLOAT, BASSFlag.BASS_DEFAULT)) = False Then
                    WF = Nothing

                    If IsActive = 1 Then
                    Else
                        lblStatus.Text = "Ready"

                    End If

                End If
            Else
                WF.RenderStart(True, IIf(Bass_FloatMode = BASSFlag.BASS_SAMPLE_FLOAT, BASSFlag.BASS_SAMPLE_FLOAT, BASSFlag.BASS_DEFAULT))
            End If
        End If
    End Sub


    ''' <summary>
    ''' Draws the finished waveform. While rendering and not playing, it shows percent progress
    ''' instead; example: 250 of 1000 frames shows "25% done". The old image is disposed only after
    ''' the new one is assigned, so the PictureBox never holds a disposed image.
    ''' </summary>
    Private Sub MyWaveFormCallback(ByVal framesDone As Integer, ByVal framesTotal As Integer, _
                                   ByVal elapsedTime As TimeSpan, ByVal finished As Boolean)
        If finished Then
            DrawWave()
        Else
            If IsPlaying = False Then
                Try
                    Dim g As Graphics = Nothing ' need a graphic
                    Dim p As Pen = Nothing ' need a pen
                    Dim s As String = "Wave Form Calculating: " & _
                            CInt((framesDone / framesTotal) * 100).ToString() & "% done..."
                    p = New Pen(Color.White)
                    ' get an empty image
                    Dim newImg As Bitmap = New Bitmap(PictureBoxWave.Width, PictureBoxWave.Height)
                    g = Graphics.FromImage(newImg)
                    ' font to draw with
                    Dim f As New Font("Tahoma", 8, FontStyle.Regular)
                    ' draw something into the image
                    g.DrawString(s, f, Brushes.White, 0, PictureBoxWave.Height - f.Height)


                    ' make black transparent
                    newImg.MakeTransparent(Color.Black)
                    ' cleanups
                    If Not (p Is Nothing) Then p.Dispose()
                    If Not (g Is Nothing) Then g.Dispose()
                    f.Dispose()
                    ' and show it
                    Dim oldImg As Image = PictureBoxWave.Image
                    PictureBoxWave.Image = newImg
                    If Not (oldImg Is Nothing) Then oldImg.Dispose()

                Catch ex As Exception
                    'happens if the user pressed Stop
                End Try

            End If
        End If

    End Sub



End Class
