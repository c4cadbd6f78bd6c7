' Handles the mixer side of the main form: switching toolbars and lists between a large and a
' small layout, opening the settings, kiosk and library windows, and driving the two players WMP1
' and WMP2 through the Start, Stop, Skip and crossfader controls. Playback state lives in shared
' fields such as iActivePlayer, bFadeInProgress, bEjectAfterFade and bAutoFillActive, which these
' handlers read and set. The press, hover, leave and release handlers only swap button images. The
' logic sits in Public PerformClick methods, so the same actions can run without a click. Dragging
' the album picture builds a drag cursor from a thumbnail with the cropped arrow cursor drawn on
' it.
Partial Public Class frmMain
    Inherits GradientForm

    ''' <summary>
    ''' Picks one of two layouts from GeneralFunctions.bShowToolStripText and stores the choice in
    ''' My.Settings.ToolBarSizeLarge. The large layout uses 32-pixel icons with text, hidden grips,
    ''' 12-point list fonts, and the two side toolbars fixed at 100 pixels wide and as tall as the
    ''' list beside them. The small layout uses 16-pixel icon-only items, visible grips and
    ''' auto-sizing toolbars.
    ''' </summary>
    Public Sub ChangeToolstripTextSetup()
        ' A Static local is initialized only on the first call, so l keeps the form's font from
        ' that moment. The small layout restores it to both lists after the large layout has
        ' replaced their fonts.
        Static l As Font = Me.Font
        If GeneralFunctions.bShowToolStripText Then

            ' The menu check follows the flag, so it stays in step however this method was
            ' reached.
            btnBigButtons.Checked = True

            tsPlaylistCommands.ImageScalingSize = New Size(32, 32)
            MediaPanel.tsSearchQueueCommands.ImageScalingSize = New Size(32, 32)

            For Each tsi As ToolStripItem In MediaPanel.tsSearchQueueCommands.Items
                tsi.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Next
            For Each tsi As ToolStripItem In tsPlaylistCommands.Items
                tsi.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Next

            tsPlaylistCommands.GripStyle = ToolStripGripStyle.Hidden
            tsPlaylistGeneralCommands.GripStyle = ToolStripGripStyle.Hidden
            MediaPanel.tsSearchCommands.GripStyle = ToolStripGripStyle.Hidden
            MediaPanel.tsSearchQueueCommands.GripStyle = ToolStripGripStyle.Hidden


            ' AutoSize must be off before Width and Height take effect; otherwise the strip sizes
            ' itself to its items.
            tsPlaylistCommands.AutoSize = False
            tsPlaylistCommands.Width = 100
            tsPlaylistCommands.Height = lvPlayList.Height


            tsPlaylistGeneralCommands.ImageScalingSize = New Size(32, 32)
            tsPlaylistGeneralCommands.Height = 41


            ' The context menus of both lists follow the same icon size as the toolbars.
            contextListViews.ImageScalingSize = New Size(32, 32)

            MediaPanel.contextListViews.ImageScalingSize = New Size(32, 32)

            MediaPanel.tsSearchCommands.ImageScalingSize = New Size(32, 32)
            MediaPanel.tsSearchCommands.Height = 41

            MediaPanel.tsSearchQueueCommands.AutoSize = False
            MediaPanel.tsSearchQueueCommands.Width = 100
            MediaPanel.tsSearchQueueCommands.Height = MediaPanel.lvSearch.Height

            ' Width grows by 24 on every call of this branch. The small branch resets it to
            ' lvPlayList.Width rather than subtracting.
            panelInfoMessage.Left = 0
            panelInfoMessage.Width += 24
            lvPlayList.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
            MediaPanel.lvSearch.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)

            My.Settings.ToolBarSizeLarge = True

        Else

            btnBigButtons.Checked = False


            tsPlaylistCommands.ImageScalingSize = New Size(16, 16)
            MediaPanel.tsSearchQueueCommands.ImageScalingSize = New Size(16, 16)

            For Each tsi As ToolStripItem In MediaPanel.tsSearchQueueCommands.Items
                tsi.DisplayStyle = ToolStripItemDisplayStyle.Image
            Next
            tsPlaylistGeneralCommands.ImageScalingSize = New Size(16, 16)
            tsPlaylistGeneralCommands.Height = 25


            MediaPanel.tsSearchCommands.ImageScalingSize = New Size(16, 16)
            MediaPanel.tsSearchCommands.Height = 25

            contextListViews.ImageScalingSize = New Size(16, 16)
            MediaPanel.contextListViews.ImageScalingSize = New Size(16, 16)

            tsPlaylistCommands.GripStyle = ToolStripGripStyle.Visible
            tsPlaylistGeneralCommands.GripStyle = ToolStripGripStyle.Visible
            MediaPanel.tsSearchCommands.GripStyle = ToolStripGripStyle.Visible
            MediaPanel.tsSearchQueueCommands.GripStyle = ToolStripGripStyle.Visible

            For Each tsi As ToolStripItem In tsPlaylistCommands.Items
                tsi.DisplayStyle = ToolStripItemDisplayStyle.Image
            Next

            ' Turning AutoSize back on lets the vertical strips shrink to their icon-only items
            ' instead of keeping the fixed 100-pixel width.
            tsPlaylistCommands.AutoSize = True


            MediaPanel.tsSearchQueueCommands.AutoSize = True

            ' Placed 24 pixels right of the list's left edge, whereas the large layout pins it at
            ' 0.
            panelInfoMessage.Left = 24 + lvPlayList.Left
            panelInfoMessage.Width = lvPlayList.Width

            lvPlayList.Font = l
            MediaPanel.lvSearch.Font = l

            My.Settings.ToolBarSizeLarge = False
        End If
    End Sub

    ''' <summary>
    ''' The options dialog is modal, and either result gets a timed notice. The dialog is disposed
    ''' here because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub tsMain_Settings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain_Settings.Click
        Dim fOptions As New frmOptions
        If fOptions.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ShowGeneralInfoTimed("Settings", "Your settings have changed.")
        Else
            ShowGeneralInfoTimed("Settings", "You have cancelled the settings dialog.")
        End If
        fOptions.Dispose()
        panelOptions.Hide()
    End Sub

    Private Sub panelAutoFillClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        AutoFillOff()
    End Sub

    ''' <summary>
    ''' Hides the auto-fill panel and clears bAutoFillActive; RemovePlaylist repeats these two steps
    ''' after emptying the list.
    ''' </summary>
    Public Sub AutoFillOff()
        panelAutoFill.Hide()
        bAutoFillActive = False
    End Sub

    ''' <summary>
    ''' Toggles the kiosk window. ShowKiosk catches its own exceptions, so visibility is checked
    ''' again afterwards, and the error notice is the only sign the kiosk did not appear.
    ''' </summary>
    Private Sub tsMain_Kiosk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain_Kiosk.Click
        If Not GeneralFunctions.fKiosk.Visible = True Then
            ShowKiosk()
            If Not GeneralFunctions.fKiosk.Visible = True Then
                ShowErrorMessage("Kiosk Currently Unavailable", "Kiosk can only be shown if both players are filled with music and neither one is playing videos. Fill both players with standard audio, make sure one player is actually playing and restart kiosk. Kiosk will automatically kick-in if its checkbox is turned on in the options screen.", True)
            End If
        Else
            GeneralFunctions.fKiosk.Visible = False
        End If
        ' Reset in every path, whatever highlight the button had before.
        tsMain_Kiosk.BackColor = Color.Transparent
    End Sub

    Private Sub ShowKiosk()
        Try
            ' KioskOpacity is a percentage. The division is floating-point, so a setting of 80
            ' gives Opacity 0.8 and 55 gives 0.55.
            GeneralFunctions.fKiosk.Opacity = My.Settings.KioskOpacity / 100
            ' Without an owner the kiosk is an independent top-level window that can sit on
            ' another monitor. Show(Me) makes the main form its owner, which keeps the kiosk above
            ' the main form and minimizes it along with it.
            If My.Settings.KioskShowOnSecondaryMonitor Then
                GeneralFunctions.fKiosk.Show()
                GeneralFunctions.fKiosk.BringToFront()
            Else
                GeneralFunctions.fKiosk.Show(Me)
                GeneralFunctions.fKiosk.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' panelSearchInfo.Tag holds the file path of the track shown in the info panel. Its tags are
    ''' loaded, the star value is converted by CalculateNewRatingFromStars, and the tags are stored
    ''' through SaveTagsToDB.
    ''' </summary>
    Private Sub panelSearchInfo_UserRating_RatingChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelSearchInfo_UserRating.RatingChanged
        Dim sFile As String = panelSearchInfo.Tag
        Dim tagLib As New GeneralFunctions.Tags(sFile)
        tagLib.UserRating = GeneralFunctions.CalculateNewRatingFromStars(panelSearchInfo_UserRating.RatingUserValue)

        GeneralFunctions.SaveTagsToDB(tagLib)
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        If Not lvPlayList.Focused Then
            ' The search list's own Delete asks, then removes the rows from the library and the
            ' files from disk.
            MediaPanel.DeleteToolStripMenuItem.PerformClick()
        Else

            ' Playlist rows are only taken out of the list. CountSongTime runs afterwards so its
            ' figures follow the shorter list.
            If lvPlayList.SelectedItems.Count > 0 Then
                For Each lvi As ListViewItem In lvPlayList.SelectedItems
                    lvi.Remove()
                Next
                CountSongTime()
            End If

        End If
    End Sub

    Private Sub tsMain_Minimize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain_Minimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Acts only when exactly one search row is selected; none or several selected does nothing.
    ''' PreListen gets that row, Me.Left + 10, Me.Height and True.
    ''' </summary>
    Private Sub EditTagsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditTagsToolStripMenuItem.Click
        Dim foundItems() As ListViewItem = MediaPanel.GetSelectedSearchItems

        If Not foundItems Is Nothing AndAlso foundItems.Length = 1 Then
            PreListen(foundItems(0), Me.Left + 10, Me.Height, True)
        End If
    End Sub

    Private Sub btnRemovePlaylist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemovePlaylist.Click
        RemovePlaylist()
    End Sub

    ''' <summary>
    ''' Empties the playlist, switches auto-fill off the same way AutoFillOff does, and refreshes
    ''' CountSongTime.
    ''' </summary>
    Public Sub RemovePlaylist()
        lvPlayList.Items.Clear()
        panelAutoFill.Hide()
        bAutoFillActive = False
        CountSongTime()
    End Sub



    Private Sub btnMixerSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMixerSkip.Click
        btnMixerSkipPerformClick()
    End Sub
    ''' <summary>
    ''' A double-click runs the skip logic twice. The first call starts a fade; the second cancels
    ''' it if bgFader is busy by then.
    ''' </summary>
    Private Sub btnMixerSkip_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMixerSkip.DoubleClick
        btnMixerSkipPerformClick()
        btnMixerSkipPerformClick()
    End Sub

    ''' <summary>
    ''' Works as a toggle on bgFader: a running fade is cancelled; otherwise bEjectAfterFade is set
    ''' and StartFade(0) begins a fade. The red Skip image marks the pending fade on this form and,
    ''' when a kiosk exists, on the kiosk's eject button. The hover and release handlers keep
    ''' choosing red while bFadeInProgress is set.
    ''' </summary>
    Public Sub btnMixerSkipPerformClick()
        If bgFader.IsBusy Then
            bgFader.CancelAsync()
        Else
            bEjectAfterFade = True
            btnMixerSkip.Image = My.Resources.ResourcesImages.SkipForwardNormalRed
            If GeneralFunctions.fKiosk IsNot Nothing Then
                GeneralFunctions.fKiosk.btnEject.Image = My.Resources.ResourcesImages.SkipForwardNormalRed
            End If
            StartFade(0)
        End If
    End Sub

    Private Sub btnMixerSkip_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMixerSkip.MouseDown
        btnMixerSkip.Image = My.Resources.ResourcesImages.SkipForwardPressed
    End Sub

    ''' <summary>
    ''' Shows red instead of the hot image during a fade, so hovering does not hide that a fade is
    ''' running.
    ''' </summary>
    Private Sub btnMixerSkip_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMixerSkip.MouseHover
        If Not bFadeInProgress Then
            btnMixerSkip.Image = My.Resources.ResourcesImages.SkipForwardHot
        Else
            btnMixerSkip.Image = My.Resources.ResourcesImages.SkipForwardNormalRed
        End If
    End Sub

    Private Sub btnMixerSkip_MouseLeave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMixerSkip.MouseLeave
        If Not bFadeInProgress Then
            btnMixerSkip.Image = My.Resources.ResourcesImages.SkipForwardNormal
        Else
            btnMixerSkip.Image = My.Resources.ResourcesImages.SkipForwardNormalRed
        End If
    End Sub

    ''' <summary>
    ''' Handles MouseUp despite its name, restoring the normal or red image after a press.
    ''' </summary>
    Private Sub btnMixerSkip_MouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMixerSkip.MouseUp
        If Not bFadeInProgress Then
            btnMixerSkip.Image = My.Resources.ResourcesImages.SkipForwardNormal
        Else
            btnMixerSkip.Image = My.Resources.ResourcesImages.SkipForwardNormalRed
        End If
    End Sub

    Private Sub btnMixerStopPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMixerStopPlay.Click
        btnMixerStopPlayPerformClick()
    End Sub

    ''' <summary>
    ''' Stops both players at once and flips the buttons so that Start is enabled and Stop is not.
    ''' EnableMixerKeys reverses this when playback resumes.
    ''' </summary>
    Public Sub btnMixerStopPlayPerformClick()
        WMP1.StopNow()
        WMP2.StopNow()
        btnMixerStopPlay.Image = My.Resources.ResourcesImages.PauseDisabled
        btnMixerStopPlay.Enabled = False
        btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1Normal
        btnMixerStartPlay.Enabled = True

        ShowGeneralInfo("Players Stopped", "You have stopped all playback. Restart Playback by either clicking 'Start Play' or one of the player's Play buttons", "", "")

    End Sub

    Private Sub btnMixerstopPlay_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMixerStopPlay.MouseDown
        btnMixerStopPlay.Image = My.Resources.ResourcesImages.PausePressed
    End Sub

    Private Sub btnMixerstopPlay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMixerStopPlay.MouseHover
        btnMixerStopPlay.Image = My.Resources.ResourcesImages.PauseHot
    End Sub

    Private Sub btnMixerStopPlay_MouseLeave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMixerStopPlay.MouseLeave
        ' A disabled button keeps its disabled image after the pointer leaves.
        If btnMixerStopPlay.Enabled = False Then
            btnMixerStopPlay.Image = My.Resources.ResourcesImages.PauseDisabled
            Exit Sub
        End If
        btnMixerStopPlay.Image = My.Resources.ResourcesImages.PauseNormal
    End Sub

    Private Sub btnMixerstopPlay_MouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMixerStopPlay.MouseUp
        If btnMixerStopPlay.Enabled = False Then
            btnMixerStopPlay.Image = My.Resources.ResourcesImages.PauseDisabled
            Exit Sub
        End If
        btnMixerStopPlay.Image = My.Resources.ResourcesImages.PauseNormal
    End Sub

    Private Sub btnMixerStartPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMixerStartPlay.Click
        btnMixerStartPlayPerformClick()
    End Sub

    Public Sub btnMixerStartPlayPerformClick()
        ' IIf evaluates both operands and returns Object, which the assignment converts to
        ' PlayerControl. Active is looked up again after the calls below rather than reused.
        Dim Active As PlayerControl = IIf(iActivePlayer = 1, WMP1, WMP2)
        If WMP1.URL Is Nothing Then
            StartAutoPlay()
        ElseIf lvPlayList.Items.Count > 0 AndAlso (Active.bMediaEnded Or Active.URL Is Nothing) Then
            ' The active player has no track to play (it has ended, or none was loaded): the
            ' playlist's next track plays on it.
            PlayNow(lvPlayList.Items(0))
        End If
        ' Nothing is queued and neither player has a track to play (each has ended, or none was
        ' loaded): nothing starts.
        If (WMP1.bMediaEnded Or WMP1.URL Is Nothing) And (WMP2.bMediaEnded Or WMP2.URL Is Nothing) Then Exit Sub
        ' The active player still has no track to play: the track waiting on the other player is
        ' the one played.
        Active = IIf(iActivePlayer = 1, WMP1, WMP2)
        ' Example: iActivePlayer is 1, WMP1 has ended and WMP2 holds a track, so iActivePlayer
        ' becomes 2 and WMP2 plays. The Exit Sub above guarantees the other player has a track
        ' whenever this switch happens.
        If Active.bMediaEnded Or Active.URL Is Nothing Then iActivePlayer = IIf(iActivePlayer = 1, 2, 1)

        If iActivePlayer = 1 Then
            With WMP1
                ActivatePlayer(WMP1)
                ' A player left at volume 0, as WMP1 is after the crossfader is dragged to 0, is
                ' raised to full so that resuming is audible.
                If .Volume = 0 Then .Volume = 100
                .PlayNow()
            End With
        Else
            With WMP2
                ActivatePlayer(WMP2)
                If .Volume = 0 Then .Volume = 100
                .PlayNow()
            End With
        End If

        ' Puts the buttons in their playing state, with Stop and Skip enabled and Start disabled.
        EnableMixerKeys()
        ShowGeneralInfoTimed("Playback resumed", "You have resumed playback.")


    End Sub

    Private Sub btnMixerStartPlay_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMixerStartPlay.MouseDown
        btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1Pressed
    End Sub

    Private Sub btnMixerStartPlay_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMixerStartPlay.MouseHover
        btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1Hot
    End Sub

    Private Sub btnMixerStartPlay_MouseLeave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMixerStartPlay.MouseLeave
        If btnMixerStartPlay.Enabled = False Then
            btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1Disabled
            Exit Sub
        End If
        btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1Normal
    End Sub

    Private Sub btnMixerStartPlay_MouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMixerStartPlay.MouseUp
        If btnMixerStartPlay.Enabled = False Then
            btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1Disabled
            Exit Sub
        End If
        btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1Normal
    End Sub

    ''' <summary>
    ''' Sets the buttons for running playback. The Skip image is left alone during a fade, so its
    ''' red state survives.
    ''' </summary>
    Public Sub EnableMixerKeys()
        btnMixerStopPlay.Image = My.Resources.ResourcesImages.PauseNormal
        btnMixerStopPlay.Enabled = True
        btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1Hot
        btnMixerStartPlay.Enabled = False
        btnMixerSkip.Enabled = True
        If Not bFadeInProgress Then
            btnMixerSkip.Image = My.Resources.ResourcesImages.SkipForwardNormal
        End If
    End Sub

    ''' <summary>
    ''' Unlike EnableMixerKeys, Start is re-enabled only when neither player is playing, and Skip's
    ''' image is not touched.
    ''' </summary>
    Public Sub DisableMixerKeys()
        btnMixerStopPlay.Image = My.Resources.ResourcesImages.PauseNormal
        btnMixerStopPlay.Enabled = True
        If WMP1.IsPlaying = False And WMP2.IsPlaying = False Then
            btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1Normal
            btnMixerStartPlay.Enabled = True
        End If
        btnMixerSkip.Enabled = True
    End Sub


    ''' <summary>
    ''' Splits volume between the players from one slider value: WMP1 gets the value and WMP2 gets
    ''' 100 minus it, so a value of 30 gives 30 and 70. iManualFade keeps the active player's share.
    ''' Any idle player is started, so moving the fader brings in the track on the other player.
    ''' </summary>
    Private Sub tbMixerFader_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbMixerFader.Scroll

        Dim inewVol As Integer = 0
        Dim iFade2 As Integer = 0
        iFade2 = 100 - tbMixerFader.Value
        inewVol = tbMixerFader.Value

        If WMP1.IsActive Then
            iManualFade = inewVol
        Else
            iManualFade = iFade2
        End If

        WMP2.Volume = iFade2
        WMP1.Volume = inewVol

        If Not WMP1.IsPlaying Then WMP1.PlayNow()
        If Not WMP2.IsPlaying Then WMP2.PlayNow()

    End Sub


    Private Sub tsPLShuffle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsPLShuffle.Click
        ShufflePlaylist()
    End Sub

    ''' <summary>
    ''' Shuffles by moving rows. Each pass clones the row at index iFirst, which is never assigned
    ''' and so stays 0, and inserts the clone at iTotItems - k, where Random.Next(0, iTotItems - 1)
    ''' gives k from 0 to iTotItems - 2. It then removes the front row. With rows A, B, C and k of
    ''' 1, A's clone goes in at index 2, and after A is removed the order is B, A, C. The seed is
    ''' the current millisecond.
    ''' </summary>
    Public Sub ShufflePlaylist()
        Dim iFirst As Integer
        Dim rND As New Random(Now.Millisecond)
        Dim iTotItems As Integer


        Try
            ShowGeneralInfo("Shuffle", "Please wait while the current playlist is being randomized", "", "")

            ' Redrawing stays suspended until EndUpdate in Finally, which also runs after an
            ' exception has been reported as an error.
            lvPlayList.BeginUpdate()

            iTotItems = lvPlayList.Items.Count
            For Each lvsi As ListViewItem In lvPlayList.Items
                lvPlayList.Items.Insert(iTotItems - (rND.Next(0, (iTotItems - 1))), lvPlayList.Items.Item(iFirst).Clone)
                ' DoEvents processes pending window messages between steps, so the form keeps
                ' responding on long lists.
                Application.DoEvents()
                lvPlayList.Items.Item(iFirst).Remove()
                Application.DoEvents()
            Next
            Application.DoEvents()

        Catch ex As Exception
            ShowErrorMessage("Shuffle Error", ex.Message, True)
        Finally
            lvPlayList.EndUpdate()
        End Try

        ShowGeneralInfoTimed("Shuffle Finished", "Current playlist's order has been randomized.")
    End Sub

    ''' <summary>
    ''' Shows details for a single selected row or a count for several. A Nothing result from
    ''' GetSelectedPlayListItems shows nothing.
    ''' </summary>
    Private Sub lvPlayList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvPlayList.MouseUp
        Dim foundItems() As ListViewItem = GetSelectedPlayListItems()
        If Not foundItems Is Nothing Then
            If foundItems.Length = 1 Then
                UpdateTrackInfo(foundItems(0))
            Else
                ShowGeneralInfo("Selection", foundItems.Length & " item(s) selected", "", "")
            End If
        End If
    End Sub

    Private Sub RemoveCompletePlaylistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveCompletePlaylistToolStripMenuItem.Click
        RemovePlaylist()
    End Sub

    ''' <summary>
    ''' Starts a drag of the album picture when the mouse moves with the left button held and there
    ''' is an image. Because sender is Object, Image, name, DoDragDrop and allowdrop are late-bound
    ''' calls on the picture control. dragInitiator records which control began the drag.
    ''' </summary>
    Private Sub panelSearchInfo_picAlbum_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelSearchInfo_picAlbum.MouseMove
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        If sender.Image Is Nothing Then Exit Sub

        Dim img As Image = GeneralFunctions.GetBitMap(sender.Image)
        DrawPictureCursor(img)
        img.Dispose()

        Dim dropEffect As DragDropEffects

        dragInitiator = sender.name
        ' DoDragDrop returns only when the drop finishes or is cancelled, so AllowDrop is set
        ' after the drag is over.
        dropEffect = CType(sender.DoDragDrop(sender.Image, DragDropEffects.All), DragDropEffects)

        sender.allowdrop = True


    End Sub

    ''' <summary>
    ''' Scales the image to a 100 by 100 thumbnail, whatever its proportions, and passes it to
    ''' MakeMoveCursor, which draws onto that bitmap and disposes it.
    ''' </summary>
    Private Sub DrawPictureCursor(ByVal Img As Image)
        Dim Width As Integer = Img.Width
        Dim Height As Integer = Img.Height
        Dim callback As Image.GetThumbnailImageAbort = Nothing
        Dim myImage As Image = Img.GetThumbnailImage(100, 100, callback, IntPtr.Zero)
        Dim myBitmap As Bitmap = myImage
        MakeMoveCursor(myBitmap)
        myImage.Dispose()
        myBitmap.Dispose()
    End Sub

    ''' <summary>
    ''' Handle of the current drag cursor. It starts at IntPtr.Zero and is passed with moveCursor to
    ''' GeneralFunctions.ReplaceCursor each time a cursor is built.
    ''' </summary>
    Private moveCursorHandle As IntPtr = IntPtr.Zero

    ''' <summary>
    ''' Draws the cropped arrow cursor with its top-left corner at the image centre, which is (50,
    ''' 50) for a 100 by 100 thumbnail. ReplaceCursor then builds moveCursor from the result, and
    ''' SetCursorFeedback shows it during the drag. Width / 2 is a Double converted to Integer, so
    ''' an odd width of 101 turns 50.5 into 50 under banker's rounding.
    ''' </summary>
    Private Sub MakeMoveCursor(ByVal baseImage As Bitmap)
        Dim baseCenterX As Integer = baseImage.Width / 2     ' Calculate X Center of Base Image
        Dim baseCenterY As Integer = baseImage.Height / 2    ' Calculate Y Center of Base Image
        Dim MoveCursorImage As Bitmap = _
            GetCursorImage(Cursors.Arrow)   ' Get the Move Cursor Image
        Dim G As Graphics = Graphics.FromImage(baseImage)   ' Create the new graphics context
        ' Draw the move cursor at the Center of the Base Image
        G.DrawImage(MoveCursorImage, baseCenterX, baseCenterY)
        MoveCursorImage.Dispose()
        GeneralFunctions.ReplaceCursor(moveCursor, moveCursorHandle, baseImage)
        G.Dispose()                                         ' Release the graphics context
        baseImage.Dispose()
    End Sub

    ''' <summary>
    ''' The picture takes the dropped bitmap. Data without a Bitmap format makes GetData return
    ''' Nothing, which clears the image.
    ''' </summary>
    Private Sub uxPictureDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles panelSearchInfo_picAlbum.DragDrop
        sender.Image = CType(e.Data.GetData(DataFormats.Bitmap), Bitmap)
    End Sub

    ''' <summary>
    ''' Fires repeatedly during the drag. Turning off default cursors and setting Cursor.Current
    ''' each time keeps moveCursor on screen.
    ''' </summary>
    Private Sub SetCursorFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles panelSearchInfo_picAlbum.GiveFeedback
        e.UseDefaultCursors = False
        Cursor.Current = moveCursor
    End Sub

    ''' <summary>
    ''' Renders the cursor onto a bitmap of the cursor's size and takes the pixel at (0, 0) as the
    ''' background. It finds the bounding box of every pixel of another colour and returns that box
    ''' cropped into a new bitmap. For a 32 by 32 cursor whose other-coloured pixels span x 1 to 12
    ''' and y 2 to 20, the result is 12 by 19.
    ''' </summary>
    Private Function GetCursorImage( _
    ByVal baseCursor As Cursor) As Bitmap   ' Returns the cursor as a bitmap

        Dim newSize As Size = New Size
        newSize = baseCursor.Size               ' Get the Size of the Cursor
        Dim cursorImage As Bitmap = New Bitmap(newSize.Width, newSize.Height)
        ' Create an empty Bitmap Class to hold the cursor
        Dim G As Graphics
        G = Graphics.FromImage(cursorImage)  ' Create a Graphics Context
        Dim DestRect As Rectangle = _
            New Rectangle(0, 0, newSize.Width, newSize.Height)

        baseCursor.Draw(G, DestRect)    ' Draw the cursor into the Graphics Context
        ' A new Bitmap starts fully transparent, so this is the transparent colour unless the
        ' cursor draws at (0, 0).
        Dim cursorOrig As Color = cursorImage.GetPixel _
    (0, 0)
        Dim rcOutput As Rectangle       ' Holds the cropped output
        ' Bounds start at the opposite edges so the first differing pixel sets them. l and t fall
        ' to the smallest x and y, while r and b rise to the largest.
        Dim t As Integer = cursorImage.Height
        Dim r As Integer = 0
        Dim l As Integer = cursorImage.Width
        Dim b As Integer = 0
        Dim x As Integer
        Dim y As Integer
        Dim mycolor As Color

        For y = 0 To newSize.Height - 1     ' loop thru rows
            For x = 0 To newSize.Width - 1    ' loop thru columns
                mycolor = cursorImage.GetPixel(x, y)  ' get the color of this pixel
                ' See if the current pixel is the transparent base color
                If Not mycolor.Equals(cursorOrig) Then   ' If it's not
                    ' set the outside boundaries of the cropped rectangle
                    If x < l Then l = x
                    If x > r Then r = x
                    If y < t Then t = y
                    If y > b Then b = y
                End If
            Next
        Next

        Const Adjust As Integer = 0    ' no adjustment factors
        ' Bounds are inclusive, so pixels from x 0 to 11 give a width of 12. If no pixel differs,
        ' l stays at the width and r at 0, so xWidth is not positive and New Bitmap throws
        ' ArgumentException.
        Dim xWidth As Integer = r - l + 1       ' width of the cropped image
        Dim xHeight As Integer = b - t + 1    ' height of the cropped image
        ' With Adjust at 0, the destination rectangle starts at the origin of bmpOutput.
        rcOutput = New Rectangle(0 - Adjust, 0 - _
                                 Adjust, xWidth, xHeight) 'rectangle to hold cropped cursor
        Dim bmpOutput As Bitmap _
         = New Bitmap(xWidth, xHeight)      ' create the Output bitmap
        Dim pOutput As Graphics = Graphics.FromImage _
                                   (bmpOutput)       ' Context for cropped image
        ' Copies the source rectangle starting at (l, t) to the origin of bmpOutput, cropping away
        ' the background.
        pOutput.DrawImage(cursorImage, rcOutput, l, t, xWidth, _
         xHeight, GraphicsUnit.Pixel)        ' draw the result into the output bitmap
        pOutput.Dispose()               ' release resources
        G.Dispose()                     ' release resources
        cursorImage.Dispose()           ' release resources
        Return bmpOutput                ' Return the new cropped cursor as a bitmap
    End Function


    ''' <summary>
    ''' Shows the shared library window the first time and afterwards only raises it, judging by its
    ''' Visible state.
    ''' </summary>
    Private Sub tsPLMediaLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPLMediaLibrary.Click
        If Not GeneralFunctions.fMediaTreeView.Visible Then
            GeneralFunctions.fMediaTreeView.Show()
        Else
            GeneralFunctions.fMediaTreeView.BringToFront()
        End If
    End Sub

    Private Sub btnMixerPartyMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMixerPartyMode.Click
        PartyMode()
    End Sub


End Class
