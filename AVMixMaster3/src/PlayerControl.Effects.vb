' Handles the player control's interactive side: mouse seeking and marker placement on the
' waveform, the cue button, BPM tapping, routing output between the player's own device and the
' pre-listen device, stepwise volume, layout on resize, and the BASS effects (dynamic gain damp,
' compressor, flanger, rotate, channel swap, echo, volume gain, tempo and pitch). Every audio call
' works on the shared stream handle strm, and markers and zoom conversions go through the shared
' waveform object WF. The flags _zoomed and _cued are toggled together by Zoom and read by the
' waveform click and cue handlers, and ZoomIn turns _zoomed into the frame window
' (_zoomStart/_zoomEnd) that later clicks map into. SetDynamicGain and SetCompressor exit while
' strm is 0, so they only take effect once a stream is loaded.
Imports Un4seen.Bass
Imports Un4seen.Bass.AddOn.Fx
Imports Un4seen.Bass.Misc
Imports Un4seen.Bass.AddOn.Tags
Imports System.Threading

Partial Public Class PlayerControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Turns a click on the waveform picture into a position. There are three cases: a YouTube
    ''' video only reports the position by event, a local video is seeked through BassVideo, and an
    ''' audio stream is seeked through the waveform object with marker support. For videos the
    ''' position is linear in X: with Width 500, a click at X=250 and length 10000, 250/500*10000
    ''' gives 5000. VB's "/" yields a Double, which is then rounded into the Long.
    ''' </summary>
    Private Sub PictureBoxWave_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxWave.MouseDown

        ' Any exception in the handler, such as from the stream or waveform calls, ends it
        ' silently with nothing changed after the failing call.
        Try

            If WMPActive Then
                ' For YouTube the current endpos serves as the length, and the mouse button is not
                ' checked, so both buttons only report a new position.
                If mTag.IsYoutubeVideo Then

                    Dim ytlength As Long = endpos
                    Dim lYtPos As Long = e.X / PictureBoxWave.Width * ytlength
                    ytPos = lYtPos
                    'video pos
                    RaiseEvent YouTubePosChange(lYtPos, mTag.URL)

                Else
                    'anders
                    Dim length As Long
                    length = BassVideo.BASS_Video_GetLength(strm)
                    Dim lPos As Long = e.X / PictureBoxWave.Width * length
                    ' A left click seeks and becomes the start position. A right click only moves
                    ' the end position and leaves playback where it is.
                    If e.Button = System.Windows.Forms.MouseButtons.Left Then
                        BassVideo.BASS_Video_SetPosition(strm, lPos)
                        beginpos = lPos
                    Else
                        'right click
                        endpos = lPos
                        RecalcFaders()
                    End If

                End If
            Else
                'normaal
                Dim mouseClickByte As Long
                ' Passes the current zoom frame range, so a click maps into the zoomed window.
                ' ZoomIn sets both ends to -1 when zoomed out.
                mouseClickByte = WF.GetBytePositionFromX(e.X, PictureBoxWave.Width, _zoomStart, _zoomEnd)
                Dim length As Long
                length = Bass.BASS_ChannelGetLength(strm)
                If e.Button = System.Windows.Forms.MouseButtons.Left Then
                    Bass.BASS_ChannelSetPosition(strm, mouseClickByte)
                    beginpos = mouseClickByte
                    ' In cue mode a left click also records a "Manual Cue" marker, which the cue
                    ' button prefers over "Cue".
                    If _cued Then
                        WF.AddMarker("Manual Cue", mouseClickByte)
                        DrawWaveNOW(True)
                    End If
                    ' Converts the clicked byte offset to seconds so the position display shows
                    ' the time that was just seeked to.
                    Dim _Pos As Single = Bass.BASS_ChannelBytes2Seconds(strm, mouseClickByte)
                    DrawWavePosition(mouseClickByte, length, _Pos)
                Else
                    'right click
                    markerpos = mouseClickByte
                    ' Right click stores markerpos and adds a "New Marker". The wave is redrawn
                    ' before the context menu opens, 20 px below the click, so the new marker is
                    ' already visible behind it.
                    If Not WF Is Nothing Then
                        WF.AddMarker("New Marker", mouseClickByte)
                        DrawWaveNOW(True)
                        contextMarkers.Show(PictureBoxWave, e.X, e.Y + 20)
                    End If
                    RecalcFaders()
                    ' Redraws at beginpos rather than the click, because a right click does not
                    ' move playback.
                    DrawWavePosition(beginpos, length, 0)
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The setter colours the active indicator and, when the player becomes active, routes its
    ''' sound back to its own device. Becoming inactive changes only the colour here.
    ''' </summary>
    Public Property IsActive() As Boolean
        Get
            Return bIsActive
        End Get
        Set(ByVal value As Boolean)
            bIsActive = value

            If bIsActive = True Then
                panelActive.BackColor = GeneralFunctions.cActivePlayerColor
            Else
                panelActive.BackColor = Color.Transparent
            End If

            If IsActive Then RedirectSound(False)

        End Set
    End Property

    ''' <summary>
    ''' When bOn is True, the stream moves to the pre-listen device only if the redirect setting is
    ''' on, this player is not active, and ID is below 3. bSoundRedirect and the red headphone icon
    ''' record that move. When bOn is False, players 1 and 2 go back to their configured devices and
    ''' other IDs are left untouched. Errors from the device switch are swallowed.
    ''' </summary>
    Private Sub RedirectSound(ByVal bOn As Boolean)
        Try
            If bOn Then

                'not the active player, then we skip it.
                If My.Settings.InActivePlayerSoundRedirect And Not bIsActive Then

                    'currently set up for only 2 players. Will need to change this if USB layout changes.
                    If ID < 3 Then
                        btnHeadset.Image = My.Resources.ResourcesImages.HeadphonesRed

                        Bass.BASS_ChannelSetDevice(strm, My.Settings.PreListenAudioDevice)
                        bSoundRedirect = True
                    End If
                End If
            Else
                'active player, so send it to LeftSpeaker channel device
                If ID = 1 Then
                    Bass.BASS_ChannelSetDevice(strm, My.Settings.Player1AudioDevice)
                    btnHeadset.Image = My.Resources.ResourcesImages.Headphones
                    bSoundRedirect = False

                ElseIf ID = 2 Then

                    Bass.BASS_ChannelSetDevice(strm, My.Settings.Player2AudioDevice)
                    btnHeadset.Image = My.Resources.ResourcesImages.Headphones
                    bSoundRedirect = False

                End If

            End If
        Catch ex As Exception

        End Try


    End Sub

    Public Property ID() As Integer
        Get
            Return iPlayerID
        End Get
        Set(ByVal value As Integer)
            iPlayerID = value

        End Set
    End Property


    ''' <summary>
    ''' Caches panelLinks' designer position and width, which the small layout in SizeChanged
    ''' restores when the video picture is visible. It also syncs the gain menu checks with the
    ''' saved mode. No gain effect is applied here because no stream exists yet.
    ''' </summary>
    Private Sub PlayerControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        iPanelLinksLeft = panelLinks.Left
        iPanelLinksWidth = panelLinks.Width
        ratEffectiveRating.IsRatingSelection = False
        SetDynamicGainOptions()


        ' The 16-bit setting selects BASS_DEFAULT sample format, and otherwise floating-point
        ' samples are chosen.
        If My.Settings.Player16Bit = True Then
            Bass_FloatMode = BASSFlag.BASS_DEFAULT
        Else
            Bass_FloatMode = BASSFlag.BASS_SAMPLE_FLOAT
        End If
    End Sub

    ''' <summary>
    ''' Picks the big layout when the control is taller than the bass panel, album art and links
    ''' combined plus 100 px. With heights 200, 75 and 50 the threshold is 325, so a height of 400
    ''' is big. The big layout only rearranges controls when BigAlbumArtInPlayer is set, but
    ''' bSizeBig is updated either way.
    ''' </summary>
    Private Sub PlayerControl_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If Me.Size.Height > panelBass.Height + panelSearchInfo_picAlbum.Height + panelLinks.Height + 100 Then

            If My.Settings.BigAlbumArtInPlayer Then
                With panelSearchInfo_picAlbum
                    ' Album art is made square (width equals height), sized to fill the song info
                    ' panel above the links, and centred horizontally.
                    .Top = 10
                    .Height = panelSongInfo.Height - .Top - panelLinks.Height
                    .Width = .Height
                    .Left = (panelSongInfo.Width - .Width) / 2
                    panelLinks.Left = 4
                    panelLinks.Top = .Top + .Height
                    panelLinks.Width = panelSongInfo.Width - 10
                End With

                With picVideo
                    .Top = lblSongInfo.Height
                    .Width = Me.Width - 2
                    .Left = 0
                    .Height = panelSongInfo.Height - panelLinks.Height
                End With
            End If

            bSizeBig = True
        Else
            'back to small linkse
            With panelSearchInfo_picAlbum
                ' The small layout uses fixed 75 px art, vertically centred, with the links placed
                ' beside it unless the video picture is showing.
                .Height = 75
                .Width = 75
                .Top = (panelSongInfo.Height - .Height) / 2
                .Left = 4

                If picVideo.Visible = True Then
                    panelLinks.Top = .Top
                    panelLinks.Left = iPanelLinksLeft 'formula above, became only problem in other resolution
                    panelLinks.Width = iPanelLinksWidth 'formula above, became only problem in other resolution
                Else
                    panelLinks.Left = .Left + .Width + 5
                    panelLinks.Top = .Top
                    panelLinks.Width = panelSongInfo.Width - .Width - 10
                End If

            End With

            With picVideo
                .Top = 60
                .Height = 105
                .Width = 140
                .Left = 2
            End With


            bSizeBig = False
        End If

        ' Runs for both layouts so the video window follows the new picVideo bounds.
        ResizeVideoWindow(picVideo, fNewVideo)

    End Sub

    Private Sub tbVolume_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbVolume.Scroll
        SetVolume(Me.tbVolume.Value)

    End Sub

    Public Property PlayMode() As Integer
        Get
            Return iPlayMode
        End Get
        Set(ByVal value As Integer)
            iPlayMode = value
        End Set
    End Property


    Private Sub panelBass_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelBass.Click

    End Sub

    'search links
    Private Sub panelSearchInfo_Artist_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles panelSearchInfo_Artist.LinkClicked
        RaiseEvent SearchArtist(panelSearchInfo_Artist.Text)
    End Sub
    Private Sub panelSearchInfo_linkTitle_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles panelSearchInfo_linkTitle.LinkClicked
        ' Title and album searches use the link's Tag rather than its Text, so the search value
        ' can differ from what is displayed.
        RaiseEvent SearchTitle(panelSearchInfo_linkTitle.Tag)
    End Sub
    Private Sub panelSearchInfo_linkAlbumName_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles panelSearchInfo_linkAlbumName.LinkClicked
        RaiseEvent SearchAlbum(panelSearchInfo_linkAlbumName.Tag)
    End Sub
    Private Sub panelSearchInfo_Genre_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles panelSearchInfo_Genre.LinkClicked
        RaiseEvent SearchGenre(panelSearchInfo_Genre.Text)
    End Sub
    Private Sub panelSearchInfo_Year_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles panelSearchInfo_Year.LinkClicked
        RaiseEvent SearchYear(panelSearchInfo_Year.Text)
    End Sub
    Private Sub panelSearchInfo_picAlbum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelSearchInfo_picAlbum.Click
        RaiseEvent SearchAlbum(panelSearchInfo_linkAlbumName.Tag)
    End Sub
    Private Sub panelSearchInfo_General_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles panelSearchInfo_General.LinkClicked
        ' Both the general link and the suggest picture raise the suggestion event with the whole
        ' current tag.
        RaiseEvent SearchSuggestEvent(mTag)
    End Sub
    Private Sub panelSearchInfo_Suggest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelSearchInfo_Suggest.Click
        RaiseEvent SearchSuggestEvent(mTag)
    End Sub

    Private Sub ratEffectiveRating_RatingChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ratEffectiveRating.RatingChanged
        ChangeRating()
    End Sub

    ''' <summary>
    ''' Converts the star value into the stored user rating and saves the tag to the database at
    ''' once. Every star change is therefore persisted immediately.
    ''' </summary>
    Public Sub ChangeRating()
        mTag.UserRating = GeneralFunctions.CalculateNewRatingFromStars(CShort(ratEffectiveRating.RatingUserValue))
        GeneralFunctions.SaveTagsToDB(mTag)
    End Sub

    ''' <summary>
    ''' Play, eject and cue buttons swap background images for the pressed, hover and normal states.
    ''' These handlers change only the images.
    ''' </summary>
    Private Sub btnPlay_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPlay.MouseDown
        btnPlay.BackgroundImage = My.Resources.ResourcesImages.play_pause_vierkant_clicked
    End Sub

    Private Sub btnPlay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPlay.MouseHover
        btnPlay.BackgroundImage = My.Resources.ResourcesImages.play_pause_vierkant_hoover
    End Sub

    Private Sub btnPlay_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPlay.MouseLeave
        btnPlay.BackgroundImage = My.Resources.ResourcesImages.play_pause_vierkant_normal
    End Sub

    Private Sub btnEject_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnEject.MouseDown
        btnEject.BackgroundImage = My.Resources.ResourcesImages.ejectclicked
    End Sub

    Private Sub btnEject_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEject.MouseHover
        btnEject.BackgroundImage = My.Resources.ResourcesImages.ejecthover
    End Sub

    Private Sub btnEject_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEject.MouseLeave
        btnEject.BackgroundImage = My.Resources.ResourcesImages.ejectnormal
    End Sub

    Private Sub btnEject_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnEject.MouseUp
        btnEject.BackgroundImage = My.Resources.ResourcesImages.ejectnormal
    End Sub

    Private Sub btnCue_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCue.MouseDown
        ' Right click stores the current playback position as the new cuepos. Failures are ignored
        ' and leave the previous value.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            'new cuepos
            Try
                cuepos = Bass.BASS_ChannelGetPosition(strm)

            Catch ex As Exception

            End Try

        Else

            ' The cued state is checked before the playing state matters. So in cue mode the
            ' button always jumps to the cue marker, and outside cue mode a playing stream jumps
            ' back to cuepos.
            If Me.IsPlaying And Not _cued Then
                Bass.BASS_ChannelSetPosition(strm, cuepos)
            ElseIf _cued Then
                'if already in cue, start playing

                Dim bytes As Long

                ' GetMarker returns -1 when the marker is absent. A "Manual Cue" set by clicking
                ' the waveform in cue mode takes precedence over the "Cue" marker.
                If WF.GetMarker("Manual Cue") <> -1 Then
                    bytes = WF.GetMarker("Manual Cue")
                Else
                    bytes = WF.GetMarker("Cue")
                End If

                Bass.BASS_ChannelSetPosition(strm, bytes)
            Else
                ' Enters cue mode: the flags are set before ZoomIn because it reads _zoomed to
                ' build the zoom window around the current position. A stopped player starts
                ' playing with the cue animation shown.
                CueNow()
                _cued = True
                _zoomed = True
                ZoomIn()
                If Not IsPlaying Then
                    picCueAnimated.Visible = True
                    PlayNow()
                End If
            End If
            ' Only left clicks show the pressed image. MouseUp and MouseLeave restore the normal
            ' one.
            btnCue.BackgroundImage = My.Resources.ResourcesImages.cueclicked

        End If
    End Sub

    Private Sub btnCue_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCue.MouseHover
        btnCue.BackgroundImage = My.Resources.ResourcesImages.cuehoover
    End Sub

    Private Sub btnCue_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCue.MouseLeave
        btnCue.BackgroundImage = My.Resources.ResourcesImages.cuenormal
    End Sub

    Private Sub btnCue_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCue.MouseUp
        btnCue.BackgroundImage = My.Resources.ResourcesImages.cuenormal
    End Sub

    Private Sub lblBPM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblBPM.MouseDown
        ' Right click resets BPM detection and requests a recalculation. Left click switches to
        ' tap mode and records a tap, so repeated left clicks feed the tapped tempo. Both set
        ' bpmNeeded.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            lblBPM.Text = "Recalc"
            _OldBPM.Reset(-1)
            bpmNeeded = True
            bpmTapBeat = False
            lblBPM.ForeColor = Color.White
        Else
            bpmTapBeat = True
            bpmNeeded = True
            lblBPM.ForeColor = Color.LightGreen
            lblBPM.Text = "Tap here"
            _OldBPM.TapBeat()
        End If

    End Sub

    Private Sub panelSearchInfo_bpm_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles panelSearchInfo_bpm.LinkClicked

        ' If the Tag cannot be converted to an integer, the exception is swallowed and no BPM
        ' search is raised.
        Try
            RaiseEvent SearchBPM(CInt(panelSearchInfo_bpm.Tag))
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Each gain menu item stores the chosen mode for player 1 or 2 and applies it at once. For any
    ''' other ID nothing is stored, but SetDynamicGain still runs.
    ''' </summary>
    Private Sub SoftGainToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SoftGainToolStripMenuItem.Click
        If ID = 1 Then
            My.Settings.Player1DynamicGainMode = Enumeration.GainMode.soft
        ElseIf ID = 2 Then
            My.Settings.Player2DynamicGainMode = Enumeration.GainMode.soft
        End If

        SetDynamicGain()
    End Sub

    Private Sub MediumGainToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MediumGainToolStripMenuItem.Click
        If ID = 1 Then
            My.Settings.Player1DynamicGainMode = Enumeration.GainMode.medium
        ElseIf ID = 2 Then
            My.Settings.Player2DynamicGainMode = Enumeration.GainMode.medium
        End If

        SetDynamicGain()
    End Sub

    Private Sub HardGainToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HardGainToolStripMenuItem.Click
        If ID = 1 Then
            My.Settings.Player1DynamicGainMode = Enumeration.GainMode.hard
        ElseIf ID = 2 Then
            My.Settings.Player2DynamicGainMode = Enumeration.GainMode.hard
        End If

        SetDynamicGain()
    End Sub
    ''' <summary>
    ''' Reads the saved mode for this player and replaces the damp effect on the stream with one
    ''' built from the matching preset at priority _dampPrio. It then refreshes the menu checks.
    ''' </summary>
    Public Sub SetDynamicGain()

        'first time, where no file is loaded, strm=0
        If strm = 0 Then Exit Sub

        Dim mGainMode As Integer

        If ID = 1 Then
            mGainMode = My.Settings.Player1DynamicGainMode
        ElseIf ID = 2 Then
            mGainMode = My.Settings.Player2DynamicGainMode
        End If

        ' The damp effect in place goes first, so switching modes leaves one and off leaves none.
        If _dampFx <> 0 Then Bass.BASS_ChannelRemoveFX(strm, _dampFx)
        Select Case mGainMode
            Case Enumeration.GainMode.off
            Case Enumeration.GainMode.soft
                _damp.Preset_Soft()
                ' The effect must exist before its parameters are set, because
                ' BASS_FXSetParameters addresses the handle that BASS_ChannelSetFX returns.
                _dampFx = Bass.BASS_ChannelSetFX(strm, BASSFXType.BASS_FX_BFX_DAMP, _dampPrio)
                Bass.BASS_FXSetParameters(_dampFx, _damp)

            Case Enumeration.GainMode.medium
                _damp.Preset_Medium()
                _dampFx = Bass.BASS_ChannelSetFX(strm, BASSFXType.BASS_FX_BFX_DAMP, _dampPrio)
                Bass.BASS_FXSetParameters(_dampFx, _damp)


            Case Enumeration.GainMode.hard
                _damp.Preset_Hard()
                _dampFx = Bass.BASS_ChannelSetFX(strm, BASSFXType.BASS_FX_BFX_DAMP, _dampPrio)
                Bass.BASS_FXSetParameters(_dampFx, _damp)
        End Select

        SetDynamicGainOptions()

    End Sub

    ''' <summary>
    ''' Applies the saved compressor mode for this player at priority _compPrio. Only the Off case
    ''' removes the effect held in _compFx. Each preset case creates a new compressor effect and
    ''' overwrites _compFx with its handle.
    ''' </summary>
    Public Sub SetCompressor()

        If strm = 0 Then Exit Sub
        Dim mCompressor As Integer

        If ID = 1 Then
            mCompressor = My.Settings.Player1Compressor
        ElseIf ID = 2 Then
            mCompressor = My.Settings.Player2Compressor
        End If

        Select Case mCompressor
            Case Enumeration.Compressor.Off
                If _compFx <> 0 Then Bass.BASS_ChannelRemoveFX(strm, _compFx)
            Case Enumeration.Compressor.SoftHigh
                _comp.Preset_SoftHigh()
                _compFx = Bass.BASS_ChannelSetFX(strm, BASSFXType.BASS_FX_BFX_COMPRESSOR, _compPrio)
                Bass.BASS_FXSetParameters(_compFx, _comp)

            Case Enumeration.Compressor.Soft
                _comp.Preset_Soft()
                _compFx = Bass.BASS_ChannelSetFX(strm, BASSFXType.BASS_FX_BFX_COMPRESSOR, _compPrio)
                Bass.BASS_FXSetParameters(_compFx, _comp)


            Case Enumeration.Compressor.Medium
                _comp.Preset_Medium()
                _compFx = Bass.BASS_ChannelSetFX(strm, BASSFXType.BASS_FX_BFX_COMPRESSOR, _compPrio)
                Bass.BASS_FXSetParameters(_compFx, _comp)
            Case Enumeration.Compressor.Hard
                _comp.Preset_Hard()
                _compFx = Bass.BASS_ChannelSetFX(strm, BASSFXType.BASS_FX_BFX_COMPRESSOR, _compPrio)
                Bass.BASS_FXSetParameters(_compFx, _comp)


        End Select

    End Sub

    ''' <summary>
    ''' Clears all four gain checks and then checks the one matching the saved mode, so at most one
    ''' item is checked and an unmatched mode leaves none checked.
    ''' </summary>
    Private Sub SetDynamicGainOptions()
        Dim mGainMode As Integer

        If ID = 1 Then
            mGainMode = My.Settings.Player1DynamicGainMode
        ElseIf ID = 2 Then
            mGainMode = My.Settings.Player2DynamicGainMode
        End If

        GainOffToolStripMenuItem.Checked = False
        SoftGainToolStripMenuItem.Checked = False
        MediumGainToolStripMenuItem.Checked = False
        HardGainToolStripMenuItem.Checked = False

        Select Case mGainMode
            Case Enumeration.GainMode.off
                GainOffToolStripMenuItem.Checked = True
            Case Enumeration.GainMode.soft
                SoftGainToolStripMenuItem.Checked = True

            Case Enumeration.GainMode.medium
                MediumGainToolStripMenuItem.Checked = True


            Case Enumeration.GainMode.hard
                HardGainToolStripMenuItem.Checked = True

        End Select

    End Sub

    Private Sub GainOffToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GainOffToolStripMenuItem.Click
        If ID = 1 Then
            My.Settings.Player1DynamicGainMode = Enumeration.GainMode.off
        ElseIf ID = 2 Then
            My.Settings.Player2DynamicGainMode = Enumeration.GainMode.off
        End If
        SetDynamicGain()
    End Sub

    ''' <summary>
    ''' Swaps the song info panel for the effects panel. btnFX also toggles zoom when it shows the
    ''' panel.
    ''' </summary>
    Public Sub ShowFX()
        panelFX.Visible = True
        panelSongInfo.Visible = False

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlanger.CheckedChanged
        If chkFlanger.Checked Then
            Flanger(True)
        Else
            Flanger(False)
        End If
    End Sub

    ''' <summary>
    ''' Adds the flanger at priority 1 with the settings held in _flanger. Turning it off removes
    ''' the handle from the last add.
    ''' </summary>
    Private Sub Flanger(ByVal bOn As Boolean)
        If bOn Then
            _flangerFx = Bass.BASS_ChannelSetFX(strm, BASSFXType.BASS_FX_BFX_FLANGER, 1)
            Bass.BASS_FXSetParameters(_flangerFx, _flanger)

        Else
            Bass.BASS_ChannelRemoveFX(strm, _flangerFx)

        End If
    End Sub

    ''' <summary>
    ''' Zoom out is forced by clearing _zoomed and calling ZoomIn directly, rather than Zoom, which
    ''' would toggle. _cued is left as it is.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        CloseFX()
        _zoomed = False
        ZoomIn()
    End Sub

    Private Sub chkRotate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRotate.CheckedChanged
        If chkRotate.Checked Then
            Rotate(True)
        Else
            Rotate(False)
        End If
    End Sub

    ''' <summary>
    ''' Each time it is switched on, the rotate effect gets freshly constructed default parameters.
    ''' </summary>
    Private Sub Rotate(ByVal bOn As Boolean)
        If bOn Then
            _rotateFx = Bass.BASS_ChannelSetFX(strm, BASSFXType.BASS_FX_BFX_ROTATE, 1)
            Bass.BASS_FXSetParameters(_rotateFx, New BASS_BFX_ROTATE())

        Else
            Bass.BASS_ChannelRemoveFX(strm, _rotateFx)
        End If
    End Sub

    Private Sub Swap(ByVal bOn As Boolean)
        Dim _swap As BASS_BFX_MIX
        ' Output channel 1 takes input channel 2 and output channel 2 takes input channel 1, which
        ' exchanges left and right.
        Dim mix As BASSFXChan() = {BASSFXChan.BASS_BFX_CHAN2, BASSFXChan.BASS_BFX_CHAN1}
        _swap = New BASS_BFX_MIX(mix)
        If bOn Then
            Bass.BASS_FXSetParameters(strm, _flanger)
            _swapFx = Bass.BASS_ChannelSetFX(strm, BASSFXType.BASS_FX_BFX_MIX, 0)
            Bass.BASS_FXSetParameters(_swapFx, _swap)
        Else
            Bass.BASS_ChannelRemoveFX(strm, _swapFx)
        End If
    End Sub
    ''' <summary>
    ''' A nonzero fVol counts as True. It replaces any earlier volume effect and shows fVol*1000 on
    ''' tbGain, so 1.5 shows as 1500. A zero removes the effect, puts the trackbar back at 1000 and
    ''' hides the reset button.
    ''' </summary>
    Private Sub VolumeGain(ByVal fVol As Single)
        Dim _gain As BASS_BFX_VOLUME
        Dim NullChan = BASSFXChan.BASS_BFX_CHANNONE
        _gain = New BASS_BFX_VOLUME(fVol, NullChan)
        If fVol Then
            Bass.BASS_ChannelRemoveFX(strm, _gainFx)
            _gainFx = Bass.BASS_ChannelSetFX(strm, BASSFXType.BASS_FX_BFX_VOLUME, 0)
            Bass.BASS_FXSetParameters(_gainFx, _gain)
            tbGain.Value = fVol * 1000
            btnGainReset.Visible = True
        Else
            Bass.BASS_ChannelRemoveFX(strm, _gainFx)
            tbGain.Value = 1000
            btnGainReset.Visible = False
        End If

        ' The waveform is drawn with the same gain factor, or 1 when gain is removed.
        WF.GainFactor = If(fVol = 0, 1.0F, fVol)
    End Sub

    ''' <summary>
    ''' Each switch-on builds a new echo parameter set and adds the effect at priority 0. Switching
    ''' off removes the last added handle.
    ''' </summary>
    Private Sub Echo(ByVal bOn As Boolean)
        Dim _echo As BASS_BFX_ECHO

        If bOn Then
            _echo = New BASS_BFX_ECHO(1, 10)
            _echoFx = Bass.BASS_ChannelSetFX(strm, BASSFXType.BASS_FX_BFX_ECHO, 0)
            Bass.BASS_FXSetParameters(_echoFx, _echo)
        Else
            Bass.BASS_ChannelRemoveFX(strm, _echoFx)
        End If
    End Sub
    Private Sub chkEcho_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEcho.CheckedChanged
        If chkEcho.Checked Then
            Echo(True)
        Else
            Echo(False)
        End If
    End Sub

    ''' <summary>
    ''' Removes the flanger, rotate, swap and echo effects and resets tempo and pitch. Dynamic gain
    ''' and the compressor stay. Unchecking a checked box then raises its CheckedChanged, which
    ''' calls the same removal again before the effects panel is hidden.
    ''' </summary>
    Private Sub CloseFX()
        Echo(False)
        Flanger(False)
        Rotate(False)
        Swap(False)
        SpeedReset()
        TempoReset()
        PitchReset()

        chkSwap.Checked = False
        chkRotate.Checked = False
        chkFlanger.Checked = False
        chkEcho.Checked = False

        panelFX.Visible = False
        panelSongInfo.Visible = True

    End Sub

    Private Sub chkSwap_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSwap.CheckedChanged
        If chkSwap.Checked Then
            Swap(True)
        Else
            Swap(False)
        End If
    End Sub

    Private Sub btnFX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFX.Click
        ShowFX()
        Zoom()
    End Sub

    ''' <summary>
    ''' Shared by both trackbars: both values are always applied together, but only the moved
    ''' trackbar's reset button is shown.
    ''' </summary>
    Private Sub tbSpeed_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTempo.Scroll, tbPitch.Scroll
        ChangeTempo()
        If sender Is tbPitch Then
            btnPitchReset.Visible = True
        Else
            btnTempoReset.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' The integer trackbar values are scaled down by 100 with VB's floating "/", so tbTempo at 250
    ''' gives 2.5, not 2.
    ''' </summary>
    Private Sub ChangeTempo()
        Dim fPitch As Single = tbPitch.Value / 100
        Dim fTempo As Single = tbTempo.Value / 100

        Bass.BASS_ChannelSetAttribute(strm, BASSAttribute.BASS_ATTRIB_TEMPO_PITCH, fPitch)
        Bass.BASS_ChannelSetAttribute(strm, BASSAttribute.BASS_ATTRIB_TEMPO, fTempo)

    End Sub
    Private Sub btnSpeedReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SpeedReset()
    End Sub

    ''' <summary>
    ''' Zeroes tempo and pitch on the stream only. The trackbars and reset buttons stay as they are,
    ''' unlike TempoReset and PitchReset.
    ''' </summary>
    Public Sub SpeedReset()
        Bass.BASS_ChannelSetAttribute(strm, BASSAttribute.BASS_ATTRIB_TEMPO, 0)
        Bass.BASS_ChannelSetAttribute(strm, BASSAttribute.BASS_ATTRIB_TEMPO_PITCH, 0)
    End Sub

    Private Sub TempoReset()
        Me.tbTempo.Value = 0
        Bass.BASS_ChannelSetAttribute(strm, BASSAttribute.BASS_ATTRIB_TEMPO, 0)
        btnTempoReset.Visible = False
    End Sub

    Private Sub PitchReset()
        Me.tbPitch.Value = 0
        Bass.BASS_ChannelSetAttribute(strm, BASSAttribute.BASS_ATTRIB_TEMPO_PITCH, 0)
        btnPitchReset.Visible = False
    End Sub

    Private Sub btnPitchReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPitchReset.Click
        PitchReset()
    End Sub
    Private Sub btnTempoReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTempoReset.Click
        TempoReset()
    End Sub

    ''' <summary>
    ''' Places a marker named by the trimmed combo text at the current playback position, then
    ''' redraws and stores the waveform.
    ''' </summary>
    Private Sub btnSetMarker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetMarker.Click
        Dim bytes As Long
        bytes = Bass.BASS_ChannelGetPosition(strm)
        WF.AddMarker(Me.cmbMarkers.Text.Trim, bytes)

        DrawAndSaveWave()

    End Sub

    ''' <summary>
    ''' Removes the marker whose name matches the combo text, then redraws and saves the waveform.
    ''' </summary>
    Private Sub btnMarkerRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkerRemove.Click
        WF.RemoveMarker(cmbMarkers.Text)
        DrawAndSaveWave()
    End Sub

    ''' <summary>
    ''' Seeks the stream to the byte position that WF returns for the marker named in the combo.
    ''' </summary>
    Private Sub btnMarkerGoTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkerGoTo.Click
        Dim bytes As Long = WF.GetMarker(Me.cmbMarkers.Text)
        Bass.BASS_ChannelSetPosition(strm, bytes)

    End Sub

    Private Sub cmbMarkers_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMarkers.SelectionChangeCommitted
        ' "Cue" and "End" cannot be removed.
        If cmbMarkers.SelectedItem = "Cue" Or cmbMarkers.SelectedItem = "End" Then
            Me.btnMarkerRemove.Enabled = False
        Else
            Me.btnMarkerRemove.Enabled = True
        End If
    End Sub

    Private iPlayerVolume As Integer
    Private Sub btnSoundMin_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSoundMin.MouseDown
        ' Steps the volume down by 1 roughly every 10 ms while the button is held.
        ' Application.DoEvents keeps the UI live and lets the release be seen through
        ' Control.MouseButtons. Going from 50 to 0 takes about 50 steps, and the loop also ends at
        ' 0.
        Do
            If Volume > 0 Then
                Volume = Volume - 1
                Application.DoEvents()
                Thread.Sleep(10)
            End If
        Loop Until Control.MouseButtons = System.Windows.Forms.MouseButtons.None Or Volume = 0


    End Sub


    Private Sub btnSoundPlus_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSoundPlus.MouseDown

        ' Same stepping as the minus button, upwards, capped at 100.
        Do
            If Volume < 100 Then
                Volume = Volume + 1
                Application.DoEvents()
                Thread.Sleep(10)
            End If
        Loop Until Control.MouseButtons = System.Windows.Forms.MouseButtons.None Or Volume = 100
    End Sub
    ''' <summary>
    ''' Toggles zoom and cue mode together, so a call from btnFX flips both flags before ZoomIn
    ''' builds or clears the window.
    ''' </summary>
    Public Sub Zoom()

        _zoomed = Not _zoomed
        _cued = Not _cued

        ZoomIn()
    End Sub
    Private Sub ZoomIn()
        ' Without a loaded waveform there is nothing to zoom, and the zoom values are left
        ' unchanged.
        If WF Is Nothing Then Exit Sub

        Try
            If Not _zoomed Then
                'uitzoomen
                picBusy.Image = Nothing
                PicBusyChange()
                ' Zoomed out, every zoom bound is -1, which is the value the waveform click
                ' handler passes for the full view.
                _zoomStart = -1
                _zoomStartBytes = -1
                _zoomEnd = -1
            Else
                'inzoomen
                Dim curbytes As Long = Bass.BASS_ChannelGetPosition(strm)
                'bytes pos 2 frame
                _zoomStart = WF.Position2Frames(curbytes)
                'frame2bytes
                _zoomStartBytes = WF.Frame2Bytes(_zoomStart)
                'zoomend is the same but end is determent by _Zoomdistance
                _zoomEnd = _zoomStart + WF.Position2Frames(_zoomDistance) - 1
                ' Clamps the window at the end of the wave data and shifts its start back, so the
                ' window keeps its length. With 1000 frames, a 200-frame window and a start at
                ' 900, the end would be 1099, so it becomes 999 and the start becomes 800.
                If _zoomEnd >= WF.Wave.data.Length Then
                    _zoomEnd = WF.Wave.data.Length - 1
                    _zoomStart = _zoomEnd - WF.Position2Frames(_zoomDistance) + 1
                    _zoomStartBytes = WF.Frame2Bytes(_zoomStart)
                End If
                ' The level LEDs are hidden while zoomed in. The zoom-out branch does not show
                ' them again.
                ledLeft.Visible = False
                ledRight.Visible = False
                picBusy.Visible = True


            End If

            DrawWaveNOW(True)
            WF.DrawWaveForm = WaveForm.WAVEFORMDRAWTYPE.Stereo
            ' The busy picture receives a stereo overview bitmap of the whole wave, with -1 and -1
            ' as the range, for both zoom states.
            picBusy.BackgroundImage = WF.CreateBitmap(CInt(picBusy.Width), CInt(picBusy.Height), -1, -1, False)


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Redirect to a headset
    ''' </summary>
    Private Sub btnHeadset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHeadset.Click
        ' The flag is flipped before the call, so True asks for the pre-listen device and False
        ' returns the stream to the player's own device.
        bSoundRedirect = Not bSoundRedirect
        RedirectSound(bSoundRedirect)
    End Sub

End Class
