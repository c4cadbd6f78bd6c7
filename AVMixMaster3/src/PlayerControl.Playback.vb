' Handles a deck's playback: it sets cue and end points after a track's waveform is ready, runs
' the transport buttons and fades, and updates the countdown, playhead and meters on each timer
' tick. The byte positions beginpos, cuepos and endpos are shared by every path. DrawWave and
' GetSilenceLengthCompleted set them, while CueNow, RecalcFaders and TimerJobs read them to seek,
' fade and stop at the end point. WF holds the waveform and its named markers, and the wave
' display and marker list are rebuilt from it. YouTube items do not touch the BASS stream; they
' raise YouTube events and count seconds in ytPos.
Imports System.IO

Imports Un4seen.Bass
Imports Un4seen.Bass.Misc

Partial Public Class PlayerControl
    Inherits System.Windows.Forms.UserControl


#Region "Silence Length Events"


    ''' <summary>
    ''' Sets the cue and end points once the waveform in WF exists. The order of precedence is: a
    ''' "Cue" marker in WF, then the start and end markers saved in the tag, then detected silence.
    ''' Gapless and party mode may then override endpos or both points. Finally it saves and draws
    ''' the wave, sets LoadFinished and runs one timer job so the countdown shows at once.
    ''' </summary>
    Public Sub DrawWave()

        ' Brings the waveform display in line with where strm is now playing.
        WF.SyncPlayback(strm)

        Dim active As Integer = Bass.BASS_ChannelIsActive(strm)

        If Not active = BASSActive.BASS_ACTIVE_PLAYING Then

            lblStatus.Text = "Ready"

        End If
        Dim _marker As String



        ' Markers whose names start with a space are re-added under the trimmed name at the same
        ' position, so the lookups of "Cue" and "End" below can find them. beginpos is used to
        ' hold the position while this happens.
        For Each _marker In WF.GetMarkers

            If _marker.StartsWith(" ") Then 'Correct for any loose markers
                beginpos = WF.GetMarker(_marker)
                WF.RemoveMarker(_marker)
                WF.AddMarker(_marker.Trim(), beginpos)

            End If

        Next

        ' Removes the party and fade markers so they are only re-added when their mode applies on
        ' this run.
        WF.RemoveMarker("Party Cue")
        WF.RemoveMarker("Party End")
        WF.RemoveMarker("Fade-Out")

        If My.Settings.GetSilence Then

            ' Fills beginpos and endpos by reference, using the negated threshold from settings
            ' and -42 as the second level. The Official copies keep these detected values even if
            ' markers replace beginpos or endpos below.
            Dim bSuccess As Boolean = WF.GetCuePoints(beginpos, endpos, -My.Settings.SilenceDetectionThreshold, -42, True)

            beginposOfficial = beginpos
            endposOfficial = endpos
            cuepos = beginpos

            ' Normalizing here applies the gain before playback starts, and bNormalized records
            ' whether it happened.
            If My.Settings.Normalize = True Then
                NormalizeNow()
                bNormalized = True
            Else
                bNormalized = False
            End If



            ' A "Cue" marker in WF is treated as present when GetMarker does not return -1. It
            ' wins over the markers stored in the tag.
            If WF.GetMarker("Cue") > -1 Then


                ' If anything in this block throws, the Catch still seeks, recalculates the faders
                ' and writes the current beginpos and endpos back to the tag.
                Try
                    beginpos = WF.GetMarker("Cue")
                    cuepos = beginpos
                    mTag.MarkerStart = cuepos


                    ' The position is only moved while stopped, so a deck that is already playing
                    ' does not jump.
                    If Not IsPlaying Then
                        Bass.BASS_ChannelSetPosition(strm, beginpos)
                    End If


                    If WF.GetMarker("End") > -1 Then
                        endpos = WF.GetMarker("End")

                    End If


                    mTag.MarkerEnd = endpos
                    RecalcFaders()

                Catch ex As Exception

                    If Not IsPlaying Then
                        Bass.BASS_ChannelSetPosition(strm, beginpos)
                    End If

                    RecalcFaders()
                    mTag.MarkerStart = beginpos
                    mTag.MarkerEnd = endpos

                End Try

            ElseIf mTag.MarkerStart > 0 Or mTag.MarkerEnd > 0 Then

                ' The saved end is used only if it lies past 60% of the detected end. Example: if
                ' endpos is 10,000,000, a saved end of 5,000,000 is rejected (it is not above
                ' 6,000,000). In that case the detected beginpos and endpos stay in force.
                If mTag.MarkerEnd > endpos * 0.6 Then

                    beginpos = mTag.MarkerStart

                    cuepos = beginpos
                    endpos = mTag.MarkerEnd

                    If Not IsPlaying Then
                        Bass.BASS_ChannelSetPosition(strm, beginpos)
                    End If
                    RecalcFaders()
                Else

                    If Not IsPlaying Then
                        Bass.BASS_ChannelSetPosition(strm, beginpos)
                    End If
                    RecalcFaders()

                End If
            Else


                ' With no markers anywhere, silence is detected again using only the threshold,
                ' and the Official copies are refreshed.
                bSuccess = WF.GetCuePoints(beginpos, endpos, -My.Settings.SilenceDetectionThreshold)
                beginposOfficial = beginpos
                endposOfficial = endpos

                If Not IsPlaying Then
                    Bass.BASS_ChannelSetPosition(strm, beginpos)
                End If


                RecalcFaders()

            End If

            ' Because the condition uses Or, "Cue" is written at beginpos whenever either name
            ' lookup fails. The same applies to "End" at endpos below.
            If WF.GetMarker(" Cue") = -1 Or WF.GetMarker("Cue") = -1 Then
                WF.AddMarker("Cue", beginpos)
            End If

            If WF.GetMarker(" End") = -1 Or WF.GetMarker("End") = -1 Then
                WF.AddMarker("End", endpos)
            End If

            ' The tag always ends up holding the points chosen above.
            mTag.MarkerEnd = endpos
            mTag.MarkerStart = beginpos

        End If


        ' In gapless mode the end is the full length of istream, so the track plays to its last
        ' byte. The end syncs are removed, and the fade points are moved to the end and to the
        ' cue.
        If bGapless Then
            endpos = Bass.BASS_ChannelGetLength(istream)
            RemoveSyncs()
            iFadePos = endpos
            iFadeInPos = cuepos
        End If

        If bPartyModeEnabled Then

            ' Party mode plays a slice from 15% to 20% of the current end. Example: an endpos of
            ' 20,000,000 gives beginpos 3,000,000 and endpos 4,000,000. Those points are marked as
            ' "Party Cue" and "Party End".
            beginpos = (endpos * 3) / 20
            endpos = (endpos * 4) / 20
            RecalcFaders()

            If Not IsPlaying Then
                Bass.BASS_ChannelSetPosition(strm, beginpos)
            End If

            WF.AddMarker("Party Cue", beginpos)
            WF.AddMarker("Party End", endpos)

        End If

        DrawAndSaveWave()


        LoadFinished = True

        DoTimerJobs()

    End Sub

    ''' <summary>
    ''' Asks WF for the gain, passing -1 for both frame bounds, which the library takes as the whole
    ''' wave. The gain is then applied through VolumeGain. The peak level comes back in _state and
    ''' is not used.
    ''' </summary>
    Private Sub NormalizeNow()

        Dim _gain As Single
        Dim _state As Single = 0

        _gain = WF.GetNormalizationGain(-1, -1, _state)


        VolumeGain(_gain)
        bNormalized = True

    End Sub


    Public Sub ResetFader()

        RecalcFaders()

    End Sub

    ''' <summary>
    ''' Resets the points without detecting silence again. If silence detection is on and the tag
    ''' holds markers, those markers become the cue, end and fade points. Otherwise the end and the
    ''' fade-out point become the stream's full length, and the fade-in point becomes the current
    ''' beginpos.
    ''' </summary>
    Public Sub ResetSilence(bSilenceDetection As Boolean)

        If bSilenceDetection Then

            If mTag.MarkerStart > 0 Or mTag.MarkerEnd > 0 Then

                beginpos = mTag.MarkerStart

                cuepos = beginpos

                endpos = mTag.MarkerEnd

                iFadePos = endpos

                iFadeInPos = cuepos


                If Not IsPlaying Then
                    Bass.BASS_ChannelSetPosition(strm, beginpos)
                End If

            Else
                endpos = Bass.BASS_ChannelGetLength(strm)
                iFadePos = endpos

                iFadeInPos = beginpos

            End If
        Else

            endpos = Bass.BASS_ChannelGetLength(strm)
            iFadePos = endpos

            iFadeInPos = beginpos

        End If

        ' The fade points and their syncs follow the new end and the gapless state.
        RecalcFaders()

        DoTimerJobs()

    End Sub


    ''' <summary>
    ''' A handle of zero means no sync was set, so only handles that are not zero are removed from
    ''' strm.
    ''' </summary>
    Private Sub RemoveSyncs()


        If _FadeOutSyncHandle <> 0 Then
            Bass.BASS_ChannelRemoveSync(strm, _FadeOutSyncHandle)
        End If

        If _FadeStartSyncHandle <> 0 Then
            Bass.BASS_ChannelRemoveSync(strm, _FadeStartSyncHandle)
        End If

    End Sub

    ''' <summary>
    ''' Saves the waveform next to the track with a .wf extension (track.mp3 becomes track.wf) when
    ''' SaveWaveForm is set. It then redraws the wave and refills cmbMarkers from WF.
    ''' </summary>
    Public Sub DrawAndSaveWave()

        Dim sWaveForm As String = Path.ChangeExtension(mTag.URL, ".wf")


        If My.Settings.SaveWaveForm Then

            ' Clears the file attributes before writing. Windows refuses to overwrite a hidden
            ' file, and the file is hidden after each successful save. Any error from this is
            ' ignored.
            If File.Exists(sWaveForm) Then


                Try

                    Dim x As New IO.FileInfo(sWaveForm)
                    x.Attributes = IO.FileAttributes.Normal

                Catch ex As Exception


                End Try


            End If


            ' If the save fails, the file is left visible. If it succeeds, the file is hidden, so
            ' the files do not clutter the music folder.
            If Not WF.WaveFormSaveToFile(sWaveForm) Then

                Try

                    Dim x As New IO.FileInfo(sWaveForm)
                    x.Attributes = IO.FileAttributes.Normal

                Catch ex As Exception


                End Try

            Else


                Try

                    Dim x As New IO.FileInfo(sWaveForm)
                    x.Attributes = IO.FileAttributes.Hidden

                Catch ex As Exception


                End Try

            End If


        End If

        If Not WF Is Nothing Then DrawWaveNOW(True)

        cmbMarkers.Items.Clear()

        cmbMarkers.Items.AddRange(WF.GetMarkers)

        ' Selects the first marker and highlights its text in the combo box.
        If cmbMarkers.Items.Count > 0 Then
            cmbMarkers.SelectedIndex = 0
            cmbMarkers.SelectionLength = cmbMarkers.Text.Length
        End If

    End Sub


    ''' <summary>
    ''' Determine the length of silence contained at the beginning and ending of an audio track. Set at Settings -> Silence Detection Threshold and Length in Settings.xml
    ''' </summary>
    ''' <param name="sFile">String. Full path to music file.</param>
    ''' <param name="threshold">A byte value representing the amount of ignorable silence</param>
    ''' <remarks>Calls back GetSilenceLengthCompleted(int iStartPoint, int iEndPoint, long iLength)</remarks>
    Public Sub GetSilenceLength(ByVal sFile As String, ByVal threshold As Integer)

        ' Silence metering runs on its own low-priority thread so the UI stays responsive.
        ' AudioMetering reports back through GetSilenceLengthCompleted, which may be called off
        ' the UI thread.
        Dim _Meter As New AudioMetering(sFile, threshold, AddressOf GetSilenceLengthCompleted)
        Dim SampleThread As New Threading.Thread(AddressOf _Meter.GetSilenceLength)
        SampleThread.Name = "Get Silences"
        SampleThread.Priority = Threading.ThreadPriority.Lowest
        SampleThread.Start()

    End Sub

    ''' <summary>
    ''' Receives the metered start, end and length.
    ''' </summary>
    Public Sub GetSilenceLengthCompleted(ByVal iStartPoint As Integer, ByVal iEndPoint As Integer, ByVal iLength As Long)


        ' When called from the metering thread, it re-enters itself on the UI thread through
        ' Invoke. It waits there, so the controls and positions are only changed on the UI thread.
        If Me.InvokeRequired Then

            Dim _delegate As New AudioMeteringCallBack(AddressOf GetSilenceLengthCompleted)
            Me.Invoke(_delegate, iStartPoint, iEndPoint, iLength)

        Else

            beginpos = iStartPoint

            cuepos = beginpos

            endpos = iEndPoint
            lengthp = iLength

            If Not IsPlaying Then
                Bass.BASS_ChannelSetPosition(strm, beginpos)
            End If
            RecalcFaders()

            ' The waveform is rendered again only if settings ask for it, so the new points can be
            ' shown.
            If My.Settings.RenderWaveForm Then RenderNewWaveForm()

        End If


    End Sub

#End Region
#Region "Player Control Buttons Pressed"

    ''' <summary>
    ''' A volume of zero is raised to 100 so that pressing play is always audible.
    ''' </summary>
    Private Sub btnPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlay.Click

        If Volume = 0 Then SetVolume(100)

        Dim active As Integer = Bass.BASS_ChannelIsActive(strm)

        ' Pauses if the stream is playing, or if a YouTube item has not been paused by the user.
        ' Otherwise it plays.
        If active = BASSActive.BASS_ACTIVE_PLAYING Or (Not bIsUserPaused And mTag.IsYoutubeVideo) Then


            PauseNow()
            bIsUserPaused = True

            ' Pausing a cued deck returns to the Manual Cue marker if it exists, otherwise to the
            ' "Cue" marker.
            If _cued Then

                _cued = False

                _zoomed = False

                ' Cueing may have zoomed the view. _zoomed is cleared first, and then ZoomIn is
                ' called.
                ZoomIn()

                If WF.GetMarker("Manual Cue") <> -1 Then

                    Bass.BASS_ChannelSetPosition(strm, WF.GetMarker("Manual Cue"))

                ElseIf WF.GetMarker("Cue") <> -1 Then
                    Bass.BASS_ChannelSetPosition(strm, WF.GetMarker("Cue"))

                End If

            End If


        Else

            PlayNow()

        End If

    End Sub

    ''' <summary>
    ''' YouTube items are paused through an event, and BASS items are paused on strm. In both cases
    ''' the status and busy picture are updated.
    ''' </summary>
    Public Sub PauseNow()

        If Not mTag Is Nothing AndAlso mTag.IsYoutubeVideo Then

            bIsUserPaused = True
            RaiseEvent YouTubePause(mTag.URL)

        Else

            RetVal = Bass.BASS_ChannelPause(strm)

        End If

        lblStatus.Text = "Paused"

        picPlayPauseBusy.Visible = True

        ' Only the decks with an ID below 3 change the mixer keys on frmMain.
        If ID < 3 Then

            frmMain.DisableMixerKeys()

        End If

    End Sub

    Private Sub btnEject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEject.Click

        Eject()

    End Sub

    ''' <summary>
    ''' The Try protects the YouTube check, because mTag may not be set. An exception is only
    ''' written to the console, so the stop, timer halt and MediaEnded event still happen.
    ''' </summary>
    Public Sub Eject()

        Try

            If mTag.IsYoutubeVideo Then
                RaiseEvent YouTubeStop(mTag.URL)

            End If


        Catch ex As Exception

            Console.WriteLine("ERROR: " & ex.Message)

        End Try

        StopNow()

        PlayerTimer.Stop()

        RaiseEvent MediaEnded()

        bIsUserPaused = False

    End Sub

    ''' <summary>
    ''' A YouTube item that was not paused by the user is started fresh. One that was paused by the
    ''' user is resumed.
    ''' </summary>
    Public Sub PlayNow()

        If mTag.IsYoutubeVideo Then

            If Not bIsUserPaused Then

                RaiseEvent YouTubeStart(mTag.URL)

            Else

                RaiseEvent YouTubePlay(mTag.URL)

            End If

        Else

            ' The sound is redirected according to whether the deck is active. Then strm resumes
            ' from its current position, since the restart flag is False.
            If Not bIsActive Then

                RedirectSound(True)

            Else

                RedirectSound(False)

            End If

            Bass.BASS_ChannelPlay(strm, False)

        End If

        lblStatus.Text = "Playing"

        PlayerTimer.Start()
        If ID < 3 Then frmMain.EnableMixerKeys()

        RaiseEvent PlayerIsPlaying(mTag)

        picPlayPauseBusy.Visible = False

        picCueAnimated.Visible = False


        bIsUserPaused = False


    End Sub

    ''' <summary>
    ''' Seeks to the party cue in party mode, then to a "Manual Cue" marker, then to cuepos. Video
    ''' uses BassVideo when WMPActive is set.
    ''' </summary>
    Public Sub CueNow()

        If bPartyModeEnabled Then

            If WMPActive Then

                BassVideo.BASS_Video_SetPosition(strm, beginpos)

            Else

                Bass.BASS_ChannelSetPosition(strm, beginpos)

            End If


        ElseIf Not WF Is Nothing AndAlso WF.GetMarker("Manual Cue") <> -1 Then
            Bass.BASS_ChannelSetPosition(strm, WF.GetMarker("Manual Cue"))
        Else

            If WMPActive Then

                BassVideo.BASS_Video_SetPosition(strm, cuepos)
            Else

                Bass.BASS_ChannelSetPosition(strm, cuepos)

            End If

        End If

        If Not IsPlaying Then picPlayPauseBusy.Visible = False

    End Sub

    ''' <summary>
    ''' Marks the deck as paused by the user on both paths, so the next PlayNow resumes a YouTube
    ''' item instead of starting it again.
    ''' </summary>
    Public Sub StopNow()

        If Not mTag Is Nothing AndAlso mTag.IsYoutubeVideo Then

            bIsUserPaused = True
            RaiseEvent YouTubePause(mTag.URL)

        Else

            RetVal = Bass.BASS_ChannelStop(strm)

        End If

        lblStatus.Text = "Stopped"

        bIsUserPaused = True

    End Sub

    ''' <summary>
    ''' Clears the load and end flags and stops playback and the timer before freeing strm, so no
    ''' tick reads a freed handle.
    ''' </summary>
    Public Sub ShutDown()

        WMPActive = False

        LoadFinished = False

        bMediaEnded = False

        StopNow()

        PlayerTimer.Stop()

        lblStatus.Text = "Shutdown"

        Bass.BASS_StreamFree(strm)


    End Sub


    ''' <summary>
    ''' Maps 0–100 to the 0.0–1.0 range that BASS uses for volume (75 becomes 0.75). Errors are
    ''' ignored, but the trackbar is still set.
    ''' </summary>
    Private Sub SetVolume(ByVal iSet As Integer)

        Try
            RetVal = Bass.BASS_ChannelSetAttribute(strm, _
                        BASSAttribute.BASS_ATTRIB_VOL, _
                        iSet / 100)

        Catch ex As Exception

        End Try

        tbVolume.Value = iSet

    End Sub

    ''' <summary>
    ''' The reverse mapping: 0.75 returns 75. It returns -1 if the call throws.
    ''' </summary>
    Private Function GetVolume() As Integer

        Dim theVolume As Single = 0.0


        Try

            RetVal = Bass.BASS_ChannelGetAttribute(strm, _
                        BASSAttribute.BASS_ATTRIB_VOL, _
                        theVolume)


            Return CInt(theVolume * 100)


        Catch ex As Exception

            Return -1

        End Try


    End Function

    ''' <summary>
    ''' The setting is in seconds and the slide is in milliseconds, so a setting of 3 gives 3000 ms.
    ''' The fast fade is 500 ms. The slide runs in the background while this returns.
    ''' </summary>
    Public Sub FadeOut(Optional ByVal bFast As Boolean = False)

        Dim FadeOutTime As Integer = CInt(My.Settings.FaderOutTime) * 1000

        If bFast Then FadeOutTime = 500


        Bass.BASS_ChannelSlideAttribute(strm, BASSAttribute.BASS_ATTRIB_VOL, 0.0F, FadeOutTime)

    End Sub

    ''' <summary>
    ''' Slides to full volume over the fade-in time from settings, or over 500 ms when fast.
    ''' </summary>
    Public Sub FadeIn(Optional ByVal bFast As Boolean = False)


        Dim FadeInTime As Integer = CInt(My.Settings.FaderInTime) * 1000

        If bFast Then FadeInTime = 500

        Bass.BASS_ChannelSlideAttribute(strm, BASSAttribute.BASS_ATTRIB_VOL, 1.0F, FadeInTime)

    End Sub

#End Region
#Region "Countdown Timer"

    Private Sub playertimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayerTimer.Tick

        DoTimerJobs()

    End Sub

    Private Sub DoTimerJobs()

        TimerJobs()

    End Sub

    ''' <summary>
    ''' Each tick reads the length and position, ends the track at endpos, updates the countdown and
    ''' playhead, and raises FillNextPlayer near the end. It also refreshes the tapped BPM and the
    ''' meters.
    ''' </summary>
    Private Sub TimerJobs()

        TimeLapse += 1

        Dim len As Long
        Dim pos As Long
        Dim posTime As Single

        ' The counter is reset whenever it reaches 1. Starting from 0, the block therefore runs on
        ' every call.
        If TimeLapse = 1 Then

            TimeLapse = 0

            If WMPActive Then

                If Not mTag.IsYoutubeVideo Then
                    len = BassVideo.BASS_Video_GetLength(strm)
                    pos = BassVideo.BASS_Video_GetPosition(strm)

                End If


            Else
                len = Bass.BASS_ChannelGetLength(strm)
                pos = Bass.BASS_ChannelGetPosition(strm)
            End If

            ' The end is endpos, not the file length, so a BASS track stops at its "End" point.
            ' bMediaEnded makes sure the stop and MediaEnded happen only once.
            If Not (WMPActive AndAlso mTag.IsYoutubeVideo) Then

                If pos >= endpos Then
                    If Not bMediaEnded Then
                        bMediaEnded = True
                        PlayerTimer.Stop()
                        lblStatus.Text = "Finished"

                        If WMPActive Then
                            RetVal = BassVideo.BASS_Video_Stop(strm)
                        Else
                            RetVal = Bass.BASS_ChannelStop(strm)
                        End If

                        RaiseEvent MediaEnded()

                        Return

                    End If
                End If

            End If

            Dim remain As Single
            Dim totaltime As Single


            If WMPActive Then

                totaltime = Bass.BASS_ChannelBytes2Seconds(strm, len)
                posTime = Bass.BASS_ChannelBytes2Seconds(strm, pos)
                remain = totaltime - posTime

            Else

                totaltime = Bass.BASS_ChannelBytes2Seconds(strm, len)
                posTime = Bass.BASS_ChannelBytes2Seconds(strm, pos)
                remain = totaltime - posTime

            End If


            ' YouTube time is counted in whole seconds. ytPos grows by one on each tick unless
            ' paused, and endpos is treated as seconds. Example: endpos 180 and ytPos 60 give a
            ' remain of 121, which shows "02:01".
            If WMPActive AndAlso mTag.IsYoutubeVideo Then

                If Not bIsUserPaused Then
                    ytPos += 1
                End If

                len = endpos
                pos = ytPos

                totaltime = len + 1
                posTime = pos
                remain = totaltime - posTime

                mCountDown = String.Format("{0:00}", TimeSpan.FromSeconds(remain).Minutes) & ":" & String.Format("{0:00}", TimeSpan.FromSeconds(remain).Seconds)

                lblCountDown.Text = "- " & mCountDown


                DrawWavePosition(pos, len, posTime)

                ' The fade is only requested on the exact tick where ytPos equals iFadeOutPos.
                If ytPos = iFadeOutPos Then RaiseEvent RequiresFade()


                If CInt(remain) = 0 Then

                    bMediaEnded = True
                    PlayerTimer.Stop()
                    lblStatus.Text = "Finished"
                    RaiseEvent YouTubeStop(mTag.URL)
                    RaiseEvent MediaEnded()

                    Return

                End If


            Else

                ' CInt rounds, so less than half a second of remaining time counts as finished.
                If CInt(remain) = 0 Then
                    bMediaEnded = True
                    PlayerTimer.Stop()
                    lblStatus.Text = "Finished"

                    If WMPActive Then
                        RetVal = BassVideo.BASS_Video_Stop(strm)
                    Else
                        RetVal = Bass.BASS_ChannelStop(strm)
                    End If

                    RaiseEvent MediaEnded()
                    Return

                End If

                ' The hours field is added only past one hour.
                If remain > 3600 Then

                    mCountDown = Utils.FixTimespan(remain, "HHMMSS")

                Else


                    mCountDown = Utils.FixTimespan(remain, "MMSS")

                End If

                lblCountDown.Text = "- " & mCountDown

            End If

        End If

        ' While tapping the beat, the tapped BPM replaces the detected BPM on every tick.
        If bpmNeeded Then

            If bpmTapBeat Then

                ibpm = _OldBPM.TappedBPM
                lblBPM.Text = "BPM: " & _OldBPM.TappedBPM.ToString("###")
                panelSearchInfo_bpm.Text = lblBPM.Text
                panelSearchInfo_bpm.Tag = _OldBPM.TappedBPM

            End If


        End If

        DrawWavePosition(pos, len, posTime)


        ' Past 90% of the full length, not of endpos, the countdown turns red and FillNextPlayer
        ' is raised once. The bFillNextRaised latch stops repeats until the position drops below
        ' that mark again. Example: len 1,000,000 triggers above 900,000.
        If pos > ((len / 10) * 9) Then
            If Not bFillNextRaised Then
                lblCountDown.ForeColor = Color.Red
                bFillNextRaised = True
                RaiseEvent FillNextPlayer()
            End If
        Else
            If bFillNextRaised Then
                lblCountDown.ForeColor = Color.White
                bFillNextRaised = False
            End If
        End If


        ' The meters are skipped on slow CPUs and while zoomed. bShowLevels switches between the
        ' LED levels and a spectrum drawn on picBusy.
        If IsPlaying AndAlso Not My.Settings.SlowCPU And Not _zoomed Then


            If bShowLevels Then

                ' BASS packs both channels into one value, with the left level in the low word and
                ' the right level in the high word.
                Dim level As Integer = Bass.BASS_ChannelGetLevel(strm)
                Dim left As Integer = Utils.LowWord32(level) ' the left level
                Dim right As Integer = Utils.HighWord32(level) ' the right level

                ledLeft.Level = left
                ledRight.Level = right

            Else

                picBusy.BackgroundImage = _visModified.CreateSpectrumLinePeak(strm, picBusy.Width, picBusy.Height, Color.LightBlue, Color.Blue, Color.BlueViolet, Color.Transparent, 2, 1, 1, 13, False, False, False)

            End If

        End If

    End Sub


#End Region

#Region "BPM Callbacks"

    ''' <summary>
    ''' The BPM callback may come from a thread other than the UI thread. Detected values are
    ''' ignored while tapping, and values of zero or less are ignored too.
    ''' </summary>
    Private Sub MyBPMProc(ByVal handle As Integer, ByVal newbpm As Single, ByVal user As IntPtr)

        If Not bpmTapBeat AndAlso newbpm > 0 Then
            ShowBPM(newbpm)
        End If

    End Sub

    ''' <summary>
    ''' BeginInvoke queues the update without waiting, so the BASS callback is never blocked by the
    ''' UI thread.
    ''' </summary>
    Private Sub ShowBPM(ByVal _bpm As Single)

        If Me.InvokeRequired Then

            Me.BeginInvoke(New ShowBPMDelegate(AddressOf ShowBPM), _bpm)

        Else

            ibpm = _bpm
            lblBPM.Text = "BPM: " & _bpm.ToString("###")
            panelSearchInfo_bpm.Text = lblBPM.Text
            panelSearchInfo_bpm.Tag = _bpm.ToString("###")

        End If

    End Sub

    ' BPM beat callback
    Private Sub MyBeatProc(ByVal handle As Integer, ByVal newbpm As Single, ByVal user As IntPtr)

        ShowBeat(newbpm)

    End Sub

    ''' <summary>
    ''' Setting the level to 1 and then back to 0 briefly flashes the beat LED.
    ''' </summary>
    Private Sub ShowBeat(ByVal _bpm As Single)

        If ledBeat.InvokeRequired Then

            Me.BeginInvoke(New ShowBeatDelegate(AddressOf ShowBeat), _bpm)

        Else

            ledBeat.Level = 1
            ledBeat.Level = 0


        End If

    End Sub

#End Region

#Region "Draw Waveform"

    ''' <summary>
    ''' Draws a flat placeholder line. A 3 px dark-blue core is edged in light blue at ±2 and silver
    ''' at ±3. Example: a height of 100 gives lines from y 47 to 53. It also sets LoadFinished.
    ''' </summary>
    Private Sub DrawEmptyWave()


        Dim pic As Bitmap = Nothing
        Dim g As Graphics = Nothing
        Dim p As Pen = Nothing

        Dim center As Integer
        Dim length As Integer

        center = PictureBoxWave.Height / 2
        length = PictureBoxWave.Width


        LoadFinished = True


        pic = New Bitmap(PictureBoxWave.Width, PictureBoxWave.Height)
        g = Graphics.FromImage(pic)
        g.Clear(Me.BackColor)



        p = New Pen(Color.DarkBlue)
        g.DrawLine(p, 0, center, length, center)
        g.DrawLine(p, 0, center - 1, length, center - 1)
        g.DrawLine(p, 0, center + 1, length, center + 1)


        p = New Pen(Color.Silver)
        g.DrawLine(p, 0, center - 3, length, center - 3)
        g.DrawLine(p, 0, center + 3, length, center + 3)

        p = New Pen(Color.LightBlue)
        g.DrawLine(p, 0, center - 2, length, center - 2)
        g.DrawLine(p, 0, center + 2, length, center + 2)

        PictureBoxWave.BackgroundImage = pic

    End Sub

    ''' <summary>
    ''' Draws the playhead and elapsed time on a transparent overlay above the wave. When zoomed, it
    ''' also draws the full-track playhead on picBusy and slides the zoom window to follow playback.
    ''' </summary>
    Private Sub DrawWavePosition(ByVal pos As Long, ByVal len As Long, ByVal tElapsed As Single)


        Dim pic As Bitmap
        Dim oLength As Long = len
        Dim oPos As Long = pos

        Dim g As Graphics = Nothing
        Dim p As Pen = Nothing
        Dim dBytesPerPixel As Double = 0

        iCurPosInSeconds = CInt(tElapsed)

        Dim sCountDown As String

        If tElapsed > 3600 Then

            sCountDown = Utils.FixTimespan(tElapsed, "HHMMSSFF")

        Else


            sCountDown = Utils.FixTimespan(tElapsed, "MMSSFF")

        End If

        Try

            If _zoomed Then

                len = WF.Frame2Bytes(_zoomEnd) - _zoomStartBytes

                Dim _margin As Integer = 5 'Seconds

                ' The window shifts when pos comes within the margin of the window end or falls
                ' before the window start. It then restarts the margin before pos, spans
                ' _zoomDistance, and is redrawn.
                If pos > _zoomStartBytes + len - (_margin * WF.Wave.bpf) _
                    Or pos < _zoomStartBytes Then

                    _zoomStart = WF.Position2Frames(pos - (_margin * WF.Wave.bpf))
                    _zoomStartBytes = WF.Frame2Bytes(_zoomStart)
                    _zoomEnd = _zoomStart + WF.Position2Frames(_zoomDistance) - 1

                    ' Past the end of the wave data, the window is pinned to the last frame and
                    ' starts _zoomDistance earlier, but never before frame 0.
                    If _zoomEnd >= WF.Wave.data.Length Then


                        _zoomEnd = WF.Wave.data.Length - 1

                        _zoomStart = _zoomEnd - WF.Position2Frames(_zoomDistance) + 1

                        If _zoomStart < 0 Then _zoomStart = 0

                        _zoomStartBytes = WF.Frame2Bytes(_zoomStart)
                        len = WF.Frame2Bytes(_zoomEnd) - _zoomStartBytes

                    End If

                    DrawWaveNOW(True)

                End If

                pos = pos - _zoomStartBytes
                ' Example: len 4,000,000 on a 400 px box gives 10,000, so
                ' pos 2,500,000 draws at x 250.
                dBytesPerPixel = CDbl(len) / CDbl(PictureBoxWave.Width)

            Else

                dBytesPerPixel = CDbl(len) / CDbl(PictureBoxWave.Width)

            End If

            If _zoomed Then

                p = New Pen(Color.White)
                pic = New Bitmap(picBusy.Width, picBusy.Height)
                g = Graphics.FromImage(pic)

                ' This uses the unzoomed oPos and oLength, so picBusy shows the position in the
                ' whole track. Example: length 1,000,000 on 200 px with pos 250,000 gives x 50.
                Dim x As Integer = oPos / (oLength / CDbl(picBusy.Width))

                g.DrawLine(p, x, 0, x, picBusy.Height - 1)
                g.DrawLine(Pens.Gray, x - 1, 0, x - 1, picBusy.Height - 1)
                g.DrawLine(Pens.Gray, x + 1, 0, x + 1, picBusy.Height - 1)


                picBusy.Image = pic


            End If


            p = New Pen(Color.White)
            pic = New Bitmap(PictureBoxWave.Width, PictureBoxWave.Height)
            g = Graphics.FromImage(pic)


            Dim xx As Integer = pos / dBytesPerPixel


            g.DrawLine(p, xx, 0, xx, PictureBoxWave.Height - 1)
            g.DrawLine(Pens.Gray, xx - 1, 0, xx - 1, PictureBoxWave.Height - 1)
            g.DrawLine(Pens.Gray, xx + 1, 0, xx + 1, PictureBoxWave.Height - 1)

            Dim _font As New Font("Tahoma", 8, FontStyle.Regular)

            ' Past the middle, the label is drawn 50 px to the left of the line so it stays inside
            ' the box.
            If pos < (len / 2) Then

                g.DrawString(sCountDown, _font, Brushes.White, xx, PictureBoxWave.Height - _font.Height)

            Else


                g.DrawString(sCountDown, _font, Brushes.White, xx - 50, PictureBoxWave.Height - _font.Height)

            End If


            ' The unpainted black background is made transparent, so the waveform in
            ' BackgroundImage shows through.
            pic.MakeTransparent(Color.Black)

            If Not p Is Nothing Then p.Dispose()

            If Not g Is Nothing Then g.Dispose()

            PictureBoxWave.Image = pic

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Draws the waveform of the current stream.
    ''' </summary>
    ''' <param name="highQuality">Default: boolean.True. Draw the wave in high Quality or low Quality.</param>
    ''' <remarks></remarks>
    Private Sub DrawWaveNOW(Optional ByVal highQuality As Boolean = True)

        ' Nothing is drawn until WF has rendered. A missing WF clears the background.
        If Not WF Is Nothing AndAlso Not WF.IsRendered Then Exit Sub

        If Not WF Is Nothing Then

            ' A zoomed view uses the half-mono style, and the full view uses stereo. Either way,
            ' the bitmap covers frames _zoomStart to _zoomEnd and is 10 px shorter than the box.
            If _zoomed Then

                WF.DrawWaveForm = WaveForm.WAVEFORMDRAWTYPE.HalfMono

            Else

                WF.DrawWaveForm = WaveForm.WAVEFORMDRAWTYPE.Stereo

            End If

            PictureBoxWave.BackgroundImage = WF.CreateBitmap(PictureBoxWave.Width, PictureBoxWave.Height - 10, _zoomStart, _zoomEnd, highQuality)

            If WF.IsRenderingInProgress Then Exit Sub


        Else

            PictureBoxWave.BackgroundImage = Nothing

        End If


    End Sub

#End Region

End Class
