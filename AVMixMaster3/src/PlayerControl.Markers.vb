' Drives the player's waveform and video surfaces, the hold-to-repeat pitch and tempo buttons, the
' gain controls and the markers context menu. A waveform click either flips between level meters
' and waveform or, when zoomed, seeks the stream through a byte position that WF computes from the
' mouse X. Each marker insert item reads the temporary "New Marker" position from WF, removes that
' marker, and adds a named marker in its place. Some items also move cuepos or endpos, and every
' item that finishes redraws and calls RecalcFaders. State shared across these handlers includes
' strm, WF, beginpos, cuepos, endpos, bShowLevels, fNewVideo and fNewVideo2.
Imports EConTech.Windows.MACUI
Imports Un4seen.Bass
Imports Un4seen.Bass.AddOn.Tags
Imports Un4seen.BassAsio
Imports Un4seen.Bass.Misc
Imports Google.YouTube
Imports Google.GData
Imports Google.GData.Client
Imports Google.GData.Extensions
Imports Google.Picasa
Imports Gma
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Threading

Partial Public Class PlayerControl
    Inherits System.Windows.Forms.UserControl

#Region "Controls"
#End Region

#Region "Variables"

#End Region

#Region "Delegates"
    Public Delegate Sub BassVideoProcedureDelegate(ByVal handle As Integer, ByVal action As BASSVIDEOAction, ByVal param1 As Integer, ByVal param2 As Integer, ByVal user As IntPtr)
    Public Delegate Sub FillNextPlayerEventHandler()
    Public Delegate Sub MediaEndedEventHandler()
    Public Delegate Sub MediaLoadedEventHandler()
    Public Delegate Sub PlayerIsPlayingEventHandler(ByVal mTag As GeneralFunctions.Tags)
    Public Delegate Sub RequiresFadeEventHandler()
    Public Delegate Sub SearchAlbumEventHandler(ByVal sAlbum As String)
    Public Delegate Sub SearchArtistEventHandler(ByVal sArtist As String)
    Public Delegate Sub SearchBPMEventHandler(ByVal iBPM As Integer)
    Public Delegate Sub SearchGenreEventHandler(ByVal sGenre As String)
    Public Delegate Sub SearchSuggestEventEventHandler(ByVal mTag As GeneralFunctions.Tags)
    Public Delegate Sub SearchTitleEventHandler(ByVal sTitle As String)
    Public Delegate Sub SearchYearEventHandler(ByVal sYear As String)
    Public Delegate Sub ShowBPMDelegate(ByVal _bpm As Single)
    Public Delegate Sub ShowBeatDelegate(ByVal _bpm As Single)
    Public Delegate Sub YouTubePauseEventHandler(ByVal videoID As String)
    Public Delegate Sub YouTubePlayEventHandler(ByVal videoID As String)
    Public Delegate Sub YouTubePosChangeEventHandler(ByVal secs As Integer, ByVal videoID As String)
    Public Delegate Sub YouTubeStartEventHandler(ByVal videoID As String)
    Public Delegate Sub YouTubeStopEventHandler(ByVal videoID As String)
    Public Delegate Sub delEndNow()
    Public Delegate Sub delFadeImminent()
#End Region

#Region "Picture Box Events"

    'Video display toggling between Levels and Waveform
    Private Sub PicBusyChange()

        ' Exactly one view is visible at a time: the two LED level meters when bShowLevels is
        ' true, otherwise the waveform picture box.
        If bShowLevels Then
            picBusy.Visible = False
            ledLeft.Visible = True
            ledRight.Visible = True
        Else
            picBusy.Visible = True
            ledLeft.Visible = False
            ledRight.Visible = False
        End If

    End Sub

    'Handles the waveform move
    Private Sub picBusy_MouseDown(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.MouseEventArgs) _
                               Handles picBusy.MouseDown
        ' When not zoomed, a press of any mouse button only toggles the view, so seeking from the
        ' waveform needs the zoomed view.
        If Not _zoomed Then
            bShowLevels = Not bShowLevels
            PicBusyChange()
            Exit Sub
        End If

        Dim pos As Long
        Dim len As Long
        Dim f As Single

        ' WMPActive picks the video path, which gets the length and seeks through BassVideo; the
        ' other path uses the plain BASS channel calls. In both paths pos is computed the same way
        ' and only a left click seeks.
        If WMPActive Then
            pos = WF.GetBytePositionFromX(e.X, picBusy.Width, -1, -1)
            len = CLng(BassVideo.BASS_Video_GetLength(strm))
            If e.Button = Windows.Forms.MouseButtons.Left Then
                BassVideo.BASS_Video_SetPosition(strm, pos)
                ' beginpos records the clicked byte position, and DrawWavePosition gets the
                ' position, the total length and the seconds value so the marker can be redrawn.
                beginpos = pos
                f = Bass.BASS_ChannelBytes2Seconds(strm, pos)
                DrawWavePosition(pos, len, f)
            End If
        Else
            pos = WF.GetBytePositionFromX(e.X, picBusy.Width, -1, -1)
            len = Bass.BASS_ChannelGetLength(strm)
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Bass.BASS_ChannelSetPosition(strm, pos)
                beginpos = pos
                f = Bass.BASS_ChannelBytes2Seconds(strm, pos)
                DrawWavePosition(pos, len, f)
            End If
        End If

    End Sub

    'Handles the video placement
    Private Sub panelSongInfo_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles picVideo.LocationChanged
        ' Moving picVideo drags the separate video window with it.
        ResizeVideoWindow(picVideo, fNewVideo)
    End Sub

    ''' <summary>
    ''' A video window is hidden only if it exists and is visible, so a missing window is skipped
    ''' silently.
    ''' </summary>
    Public Sub VideoHide()
        If fNewVideo IsNot Nothing Then
            If fNewVideo.Visible Then fNewVideo.Hide()
        End If
        If fNewVideo2 IsNot Nothing Then
            If fNewVideo2.Visible Then fNewVideo2.Hide()
        End If

    End Sub

    ''' <summary>
    ''' The target window takes the source control's size and is shown again on every call, even
    ''' when nothing changed.
    ''' </summary>
    Public Sub ResizeVideoWindow(ByVal cCtrl As Control, ByVal wWind As Control)

        If wWind IsNot Nothing Then
            If cCtrl Is picVideo Then
                ' picVideo's location is relative to this control, so it is converted to screen
                ' coordinates for the free-standing video window; other controls' locations are
                ' copied unchanged.
                wWind.Location = Me.PointToScreen(cCtrl.Location)
            Else
                wWind.Location = cCtrl.Location
            End If
            wWind.Size = cCtrl.Size
            wWind.Show()

        End If
    End Sub

    ''' <summary>
    ''' The primary window always goes full screen when it exists, and the secondary one only when
    ''' the setting allows it. SwapFullScreen is called only when a window is not already full
    ''' screen, so repeated calls never toggle it back.
    ''' </summary>
    Public Sub Fullscreen()
        If fNewVideo IsNot Nothing Then
            fNewVideo.TopMost = True
            If fNewVideo.IsFullScreen = False Then
                fNewVideo.SwapFullScreen()
            End If
        End If
        If My.Settings.VideoShowOnSecondaryMonitor = True Then
            If fNewVideo2 IsNot Nothing Then
                fNewVideo2.TopMost = True
                If fNewVideo2.IsFullScreen = False Then
                    fNewVideo2.SwapFullScreen()
                End If
            End If
        End If
    End Sub

    'Handles the video resizing
    Private Sub Video_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fNewVideo.SizeChanged
        ' Makes BASS video rescale its output to the window's new client area.
        BassVideo.BASS_Video_WindowResize(strm, fNewVideo.ClientRectangle, 0)
    End Sub

    'Handles the video resizing
    Private Sub panelSongInfo_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles picVideo.SizeChanged
        ResizeVideoWindow(picVideo, fNewVideo)
    End Sub
#End Region

#Region "Control Events"

    'The three vertical buttons controlling the gain and the levels
    Private Sub ledLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ledLeft.Click, ledRight.Click
        ' Either LED toggles normalization. Switching it off returns the gain to 0, the same call
        ' the reset button makes.
        bNormalized = Not bNormalized
        If bNormalized Then
            NormalizeNow()
        Else
            VolumeGain(0)
        End If
    End Sub

    Private Sub btnPitchMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPitchMinus.Click

    End Sub

    Private Sub btnSoundMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSoundMin.Click

    End Sub

    'Constant Pitch handling when Changing
    Private Sub btnPitchMinus_MouseDown(ByVal sender As Object, _
                                        ByVal e As System.Windows.Forms.MouseEventArgs) _
                                        Handles btnPitchMinus.MouseDown
        ' This is a hold-to-repeat loop: while a mouse button stays down, pitch drops by 1 about
        ' every 10 ms and the tempo is reapplied. DoEvents keeps the UI painting and lets
        ' MouseButtons see the release. If the value is already at the minimum, the loop ends
        ' after one pass with no change.
        Do
            If tbPitch.Value > tbPitch.Minimum Then
                tbPitch.Value -= 1
                ChangeTempo()
                Application.DoEvents()
                System.Threading.Thread.Sleep(10)
            End If
        Loop Until MouseButtons = Windows.Forms.MouseButtons.None Or tbPitch.Value = tbPitch.Minimum
        ' The reset button appears after any press, even one that changed nothing.
        btnPitchReset.Visible = True
    End Sub

    'Constant Pitch handling when Changing
    Private Sub btnPitchPlus_MouseDown(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.MouseEventArgs) _
                                       Handles btnPitchPlus.MouseDown
        Do
            If tbPitch.Value < tbPitch.Maximum Then
                tbPitch.Value += 1
                ChangeTempo()
                Application.DoEvents()
                System.Threading.Thread.Sleep(10)
            End If
        Loop Until MouseButtons = Windows.Forms.MouseButtons.None Or tbPitch.Value = tbPitch.Maximum
        btnPitchReset.Visible = True
    End Sub

    'Constant Tempo handling when Changing
    Private Sub btnSpeedMinus_MouseDown(ByVal sender As Object, _
                                        ByVal e As System.Windows.Forms.MouseEventArgs) _
                                        Handles btnSpeedMinus.MouseDown
        ' This works like the pitch loop, except that tempo moves in steps of 10.
        Do
            If tbTempo.Value > tbTempo.Minimum Then
                tbTempo.Value -= 10
                ChangeTempo()
                Application.DoEvents()
                System.Threading.Thread.Sleep(10)
            End If
        Loop Until MouseButtons = Windows.Forms.MouseButtons.None Or tbTempo.Value = tbTempo.Minimum
        btnTempoReset.Visible = True
    End Sub

    'Constant Tempo handling when Changing
    Private Sub btnSpeedPlus_MouseDown(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.MouseEventArgs) _
                                       Handles btnSpeedPlus.MouseDown
        ' Tempo rises in steps of 10 while the button is held, and stops on release or when the
        ' value equals the maximum.
        Do
            If tbTempo.Value < tbTempo.Maximum Then
                tbTempo.Value += 10
                ChangeTempo()
                Application.DoEvents()
                System.Threading.Thread.Sleep(10)
            End If
        Loop Until MouseButtons = Windows.Forms.MouseButtons.None Or tbTempo.Value = tbTempo.Maximum
        btnTempoReset.Visible = True
    End Sub

    'Volume Reset button handling
    Private Sub btnGainReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGainReset.Click
        VolumeGain(0)
    End Sub

    'Volume Scroll Change
    Private Sub tbGain_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbGain.Scroll
        ' The slider value is scaled down by 1000 with floating-point division, so a value of 1500
        ' sets a gain of 1.5.
        VolumeGain(tbGain.Value / 1000)
    End Sub
#End Region

#Region " Markers Menu Control "

    ''' <summary>
    ''' The temporary "New Marker" is removed on every close, whether or not an item was chosen, and
    ''' the waveform and faders are refreshed.
    ''' </summary>
    Private Sub contextMarkers_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles contextMarkers.Closed
        If Not WF Is Nothing Then
            WF.RemoveMarker("New Marker")
            DrawWaveNOW(True)
            RecalcFaders()
        End If

    End Sub

    ''' <summary>
    ''' The Remove submenu is rebuilt on each opening, with one entry per marker name wired to
    ''' ContextMarkers_Remove. Clearing it first drops entries for markers that no longer exist, and
    ''' with no WF the submenu stays empty.
    ''' </summary>
    Private Sub contextMarkers_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles contextMarkers.Opening
        Dim oMarker As String
        RemoveMarkersToolStripMenuItem.DropDownItems.Clear()
        If Not WF Is Nothing Then
            Dim myMarkers() As String = WF.GetMarkers

            For Each oMarker In myMarkers
                RemoveMarkersToolStripMenuItem.DropDownItems.Add(oMarker, Nothing, AddressOf ContextMarkers_Remove)
            Next
        End If
    End Sub

    Private Sub ContextMarkers_Remove(sender As Object, e As EventArgs)
        ' The clicked entry's text is the marker name, so it goes straight to RemoveMarker.
        Dim ScriptMarker As ToolStripDropDownItem = DirectCast(sender, ToolStripDropDownItem)

        If Not WF Is Nothing Then
            WF.RemoveMarker(ScriptMarker.Text)
            DrawWaveNOW(True)
            RecalcFaders()
        End If

    End Sub

    ''' <summary>
    ''' These menu items act on MouseDown rather than Click. The position comes from "New Marker",
    ''' which the Closed handler also removes.
    ''' </summary>
    Private Sub InsertFadeOutMarkerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertFadeOutMarkerToolStripMenuItem.MouseDown
        If WF IsNot Nothing Then
            Dim newMarkerPos As Long = WF.GetMarker("New Marker")
            WF.RemoveMarker("New Marker")
            WF.AddMarker("Fade-Out", newMarkerPos)
            ' A fade-out marker also becomes the new end position used by the player.
            endpos = newMarkerPos
            DrawWaveNOW(True)
            RecalcFaders()

        End If
    End Sub

    Private Sub InsertCueMarkerMenuItem_Click(sender As Object, e As EventArgs) Handles InsertCueMarkerMenuItem.MouseDown
        If WF IsNot Nothing Then
            Dim newMarkerPos As Long = WF.GetMarker("New Marker")
            WF.RemoveMarker("New Marker")
            ' A cue is accepted only before endpos. Otherwise the temporary marker is simply
            ' dropped and nothing else changes.
            If newMarkerPos < endpos Then
                WF.AddMarker("Cue", newMarkerPos)
                cuepos = newMarkerPos
                ' Playback position jumps to the new cue right away, whether or not the track is
                ' playing.
                Bass.BASS_ChannelSetPosition(strm, cuepos)
                'Redraw the markers
                DrawAndSaveWave()
                DrawWaveNOW(True)
                RecalcFaders()
                DoTimerJobs()
            End If
        End If
    End Sub

    Private Sub InsertEndMarkerPermanentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertEndMarkerPermanentToolStripMenuItem.MouseDown
        If WF IsNot Nothing Then
            Dim newMarkerPos As Long = WF.GetMarker("New Marker")
            WF.RemoveMarker("New Marker")
            ' The End marker also moves endpos, but unlike Fade-Out it redraws only through
            ' DrawAndSaveWave.
            WF.AddMarker("End", newMarkerPos)
            endpos = newMarkerPos

            'Redraw the markers
            DrawAndSaveWave()
            RecalcFaders()

        End If
    End Sub

    Private Sub InsertMixInMarkerPermanentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertMixInMarkerPermanentToolStripMenuItem.MouseDown
        If WF IsNot Nothing Then
            Dim newMarkerPos As Long = WF.GetMarker("New Marker")
            WF.RemoveMarker("New Marker")
            ' Mix-In and Mix-Out only store markers and leave cuepos, beginpos and endpos
            ' untouched.
            WF.AddMarker("Mix-In", newMarkerPos)

            'Redraw the markers
            DrawAndSaveWave()
            RecalcFaders()

        End If
    End Sub

    Private Sub InsertMixOutMarkerPermanentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertMixOutMarkerPermanentToolStripMenuItem.MouseDown
        If WF IsNot Nothing Then
            Dim newMarkerPos As Long = WF.GetMarker("New Marker")
            WF.RemoveMarker("New Marker")
            WF.AddMarker("Mix-Out", newMarkerPos)

            'Redraw the markers
            DrawAndSaveWave()
            RecalcFaders()

        End If
    End Sub

    Private Sub ResetMarkersToDefaultToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetMarkersToDefaultToolStripMenuItem.MouseDown

        ' The reset starts from the whole stream, from byte 0 to the channel length. These
        ' official values are set even when WF is missing and the method exits early.
        beginposOfficial = 0
        endposOfficial = Bass.BASS_ChannelGetLength(strm)

        If WF Is Nothing Then Exit Sub

        ' GetCuePoints is given the negated silence-detection threshold from settings together
        ' with -42. The values left in beginposOfficial and endposOfficial afterwards become the
        ' Cue and End markers.
        WF.GetCuePoints(beginposOfficial, endposOfficial, -My.Settings.SilenceDetectionThreshold, -42, True)

        'remove all markers
        For Each oMarker In WF.GetMarkers
            ' GetMarkers returns an array, so removing markers inside the loop does not disturb
            ' the iteration.
            WF.RemoveMarker(oMarker)
        Next

        'add default markers
        WF.AddMarker("Cue", beginposOfficial)
        WF.AddMarker("End", endposOfficial)
        ' Cue, begin and end positions are all synced to the new defaults so the markers and
        ' playback fields agree.
        cuepos = beginposOfficial
        beginpos = beginposOfficial
        endpos = endposOfficial
        'setting to cue if not playing
        If IsPlaying = False Then
            ' Seeking to the cue is skipped during playback so the audio is not interrupted.
            Bass.BASS_ChannelSetPosition(strm, cuepos)
        End If

        'redraw
        DrawAndSaveWave()
        DrawWaveNOW(True)
        RecalcFaders()
        DoTimerJobs()
    End Sub

#End Region

End Class
