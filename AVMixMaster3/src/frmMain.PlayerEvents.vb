' Runs the form's two-deck player logic. It handles the playlist list view, loads list rows into
' the WMP1 and WMP2 player controls, swaps the active deck when a track ends, passes YouTube and
' search events to the kiosk and media panel, and drives a general timer for the kiosk, full
' screen, media discovery, autofill schedules and the registration check. The decks share
' iActivePlayer, their IsActive flags, bCue and bPause, and lvPlayList, which loses each row as it
' is loaded. When a deck's track ends, RespondToMediaEnded moves IsActive to the other deck,
' activates that deck in cross-fader mode, and then calls NewMusicItem to refill the deck that
' ended. A fade request first fills the idle deck and then starts the fade.
Imports Gma.UserActivityMonitor
Imports LEDLib
Imports System.Xml.Serialization
Imports System.IO
Imports System
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml
Imports System.Drawing.Drawing2D


Partial Public Class frmMain
    Inherits GradientForm

#Region " AUTO FILL "

#End Region


#Region " CONTROLS "

#End Region


#Region " PLAYLIST ITEMS "

    ''' <summary>
    ''' Adds every selected playlist row to a named media-player playlist chosen in a dialog. Each
    ''' row's Tag holds the path given to newMedia. The playlist is looked up by name for every row
    ''' and created when none exists, so the first row creates it and later rows append to it. Any
    ''' exception ends the loop with one error message, and rows already appended stay in the
    ''' playlist.
    ''' </summary>
    Private Sub mnuAddToPlaylist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPLAddToPlaylist.Click

        Dim wmpPlayer As New WMPLib.WindowsMediaPlayer
        Dim f As New frmAddToPlaylist
        ' With nothing selected the dialog is never shown.
        If Me.lvPlayList.SelectedItems.Count = 0 Then Exit Sub
        f.StartPosition = FormStartPosition.CenterParent

        If f.ShowDialog = Windows.Forms.DialogResult.OK Then

            Try

                Dim sPlayList As String = f.cmbPlayLists.SelectedItem.ToString
                ' The chosen name is stored in a shared field.
                GeneralFunctions.sLastAddPlayList = sPlayList
                Dim i As Int32 = 0

                For Each lvItem As ListViewItem In lvPlayList.SelectedItems

                    i += 1
                    Dim file As String = lvItem.Tag
                    Dim newmedia As WMPLib.IWMPMedia = wmpPlayer.newMedia(file)
                    Dim pList As WMPLib.IWMPPlaylist
                    ' getByName returns a collection. A count of 0 means no playlist has that name
                    ' yet; otherwise the first match, Item(0), is used.
                    If wmpPlayer.playlistCollection.getByName(sPlayList).count = 0 Then
                        pList = wmpPlayer.playlistCollection.newPlaylist(sPlayList)
                    Else
                        pList = wmpPlayer.playlistCollection.getByName(sPlayList).Item(0)
                    End If
                    pList.appendItem(newmedia)

                Next

            Catch ex As Exception
                ShowErrorMessage("Cannot add to playlist", ex.Message, True)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Owner-draws each column header. It paints a gradient background (a vertical gradient when
    ''' the state is Selected), draws two dark gray divider lines on the right edge and the bottom,
    ''' and then draws the white header text centred vertically.
    ''' </summary>
    Private Sub lvPlayList_DrawColumnHeader(ByVal sender As Object, ByVal e As DrawListViewColumnHeaderEventArgs) Handles lvPlayList.DrawColumnHeader

        ' Set the text aligment.  
        Dim gradflavor As LinearGradientBrush = New LinearGradientBrush(New RectangleF(0, 0, (Me.Width - 1), (Me.Height)), Color.Gray, GeneralFunctions.cBackColor, LinearGradientMode.ForwardDiagonal)

        Using stringFormat As StringFormat = New StringFormat()
            ' Left-aligned headers match no case and keep StringFormat's default Near alignment.
            Select Case e.Header.TextAlign
                Case HorizontalAlignment.Center

                    stringFormat.Alignment = StringAlignment.Center
                Case HorizontalAlignment.Right

                    stringFormat.Alignment = StringAlignment.Far
            End Select

            ' Draw the header background.

            If e.State = ListViewItemStates.Selected Then
                Using lgbrSel As New LinearGradientBrush(New RectangleF(0, 0, (Me.Width - 1), (Me.Height)), Color.Gray, GeneralFunctions.cBackColor, LinearGradientMode.Vertical)
                    e.Graphics.FillRectangle(lgbrSel, e.Bounds)
                End Using
            Else
                e.Graphics.FillRectangle(gradflavor, e.Bounds)
            End If

            ' Draw the header divider lines.  
            Dim points(1) As Point
            ' The first pair of points is the vertical line at the right edge; the second pair is
            ' the horizontal line near the bottom.
            points(0).X = e.Bounds.Left + e.Bounds.Width - 1
            points(0).Y = e.Bounds.Top
            points(1).X = e.Bounds.Left + e.Bounds.Width - 1
            points(1).Y = e.Bounds.Height - 2
            e.Graphics.DrawLines(Pens.DarkGray, points)
            points(0).X = e.Bounds.Left
            points(0).Y = e.Bounds.Height - 2
            points(1).X = e.Bounds.Left + e.Bounds.Width - 1
            points(1).Y = e.Bounds.Height - 2
            e.Graphics.DrawLines(Pens.DarkGray, points)

            Using f As Font = New Font("Tahoma", 8, FontStyle.Regular)
                stringFormat.LineAlignment = StringAlignment.Center
                ' The text is shifted 3 pixels right as padding and keeps the header's full width.
                Dim rect As Rectangle = New Rectangle((e.Bounds.Left + 3), e.Bounds.Top, e.Bounds.Width, e.Bounds.Height)
                e.Graphics.DrawString(e.Header.Text, f, Brushes.White, rect, stringFormat)
                ' gradflavor is created outside any Using block and is released here after the
                ' text is drawn.
                gradflavor.Dispose()
            End Using

        End Using

    End Sub

    ''' <summary>
    ''' Empty: the cells are painted column by column in lvPlayList_DrawSubItem.
    ''' </summary>
    Private Sub lvPlayList_DrawItem(ByVal sender As Object, ByVal e As DrawListViewItemEventArgs) Handles lvPlayList.DrawItem

    End Sub

    ''' <summary>
    ''' Only the rating column is custom drawn; every other column uses default drawing. The rating
    ''' shows as a row of icons, one per character of the subitem text. The subitem's ForeColor
    ''' picks the icon: LightBlue gives blue, OrangeRed gives red, and any other colour gives gold.
    ''' </summary>
    Private Sub lvPlayList_DrawSubItem(ByVal sender As Object, ByVal e As DrawListViewSubItemEventArgs) Handles lvPlayList.DrawSubItem
        If e.ColumnIndex = Me.colRating.Index Then
            e.DrawDefault = False
            e.DrawBackground()
            ' In a selected row, a focused list fills the cell with the menu highlight; an
            ' unfocused list repaints it in the list's back colour.
            If e.Item.Selected Then
                If lvPlayList.Focused Then
                    e.Graphics.FillRectangle(SystemBrushes.MenuHighlight, e.Bounds)
                Else
                    Using brBack As New SolidBrush(lvPlayList.BackColor)
                        e.Graphics.FillRectangle(brBack, e.Bounds)
                    End Using
                End If
            End If

            Dim iRatingImage As Image
            ' Each icon is a square whose side is the row height minus 4. For example, a 20-pixel
            ' row gives 16x16 icons, and three characters draw them at X, X+16 and X+32.
            Dim iw As Int32 = e.SubItem.Bounds.Height - 4
            Dim rect As Rectangle = New Rectangle(e.SubItem.Bounds.X, e.SubItem.Bounds.Y, iw, iw)

            If e.SubItem.ForeColor = Color.LightBlue Then
                iRatingImage = My.Resources.ResourcesImages.Favorites_Blue
            ElseIf e.SubItem.ForeColor = Color.OrangeRed Then
                iRatingImage = My.Resources.ResourcesImages.Favorites_Red
            Else
                iRatingImage = My.Resources.ResourcesImages.Favorites_Gold
            End If

            Dim iReps As Integer = 0
            ' The count comes from the text's length, not its value: any three-character text
            ' draws three icons.
            iReps = e.SubItem.Text.Length
            For i As Integer = 1 To iReps
                e.Graphics.DrawImage(iRatingImage, rect)
                rect.Offset(New Point(iw, 0))
            Next
        Else
            e.DrawDefault = True
        End If
    End Sub

    ''' <summary>
    ''' Records the first selected index, removes the selection, and then selects whatever row now
    ''' sits at that index. For example, if rows 3 and 4 are removed from six, index 3 then holds
    ''' the former row 5. With no selection iSelIndex stays 0, so the first row gets selected when
    ''' one exists.
    ''' </summary>
    Private Sub tsPLRemoveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPLRemoveItem.Click, RemoveSelectedItemsToolStripMenuItem.Click

        Dim iSelIndex As Integer = 0

        If lvPlayList.SelectedItems.Count > 0 Then
            iSelIndex = lvPlayList.SelectedIndices(0)
        End If

        RemoveSelectedPlayListItems()
        lvPlayList.Focus()

        Try
            ' An index at or past the new end selects nothing. Any exception from the selection is
            ' swallowed.
            If (iSelIndex >= 0) And (iSelIndex < lvPlayList.Items.Count) Then
                lvPlayList.Items(iSelIndex).Selected = True
            End If
        Catch ex As Exception
            Exit Try
        End Try

        ' The total playing time is recomputed after the list changes.
        CountSongTime()


    End Sub

    Private Sub contextPreListen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles contextPreListen.Click
        ' Pre-listening runs only when exactly one search item is selected; no selection or
        ' several items do nothing.
        Dim lvItems() As ListViewItem = MediaPanel.GetSelectedSearchItems()
        If lvItems IsNot Nothing AndAlso lvItems.Length = 1 Then
            GeneralFunctions.PreListen(lvItems(0), Me.Left + 10, Me.Height, False)
        End If
    End Sub

#End Region

#Region " ACTIVATE AS WELL as ADD ITEM TO PLAYER "

    ''' <summary>
    ''' Makes Player the live deck. It updates both status labels, clears the other deck's IsActive
    ''' and sets iActivePlayer. In cross-fader mode it starts playback and restores a silent deck to
    ''' volume 100; in any other mode it puts the mixer into the paused state with Start Play
    ''' enabled. Finally it refreshes the kiosk or shows a popup.
    ''' </summary>
    Public Sub ActivatePlayer(ByVal Player As PlayerControl)

        ' The Static value survives between calls and is compared by reference. A repeat call for
        ' the same Tags object returns at once, and AddItemToPlayer builds a new Tags object for
        ' every load.
        Static tagLastActivated As GeneralFunctions.Tags

        If tagLastActivated Is Player.MediaTags Then Exit Sub ' player already active, get out of here!
        ' A player whose track has ended (waiting for a new one) has nothing to play: a fade does
        ' not make it active, only the end of the other player's track (which sets its IsActive
        ' first) does, without playing it again.
        If Player.bMediaEnded And Not Player.IsActive Then Exit Sub

        ' The tags are stored only after the ended-track check, so a rejected call does not block
        ' a later call for the same tags.
        tagLastActivated = Player.MediaTags

        If Player Is Me.WMP1 Then
            ' Set Status Screen
            lblPlayer1ActivityStatus.Text = "Player 1: Active"
            lblPlayer1ActivityStatus.BackColor = GeneralFunctions.cActivePlayerColor
            lblPlayer2ActivityStatus.Text = "Player 2: Ready"
            lblPlayer2ActivityStatus.BackColor = Color.Transparent
            WMP2.IsActive = False
        ElseIf Player Is Me.WMP2 Then
            ' Set Status Screen
            lblPlayer1ActivityStatus.Text = "Player 1: Ready"
            lblPlayer1ActivityStatus.BackColor = Color.Transparent
            lblPlayer2ActivityStatus.Text = "Player 2: Active"
            lblPlayer2ActivityStatus.BackColor = GeneralFunctions.cActivePlayerColor
            WMP1.IsActive = False
        End If

        ' We add a with statement because this sub is called VERY often when RANDOM fill is on
        With Player
            iActivePlayer = .ID
            .IsActive = True
            If .PlayMode = XPPlayMode.pmCrossFader Then
                ' A player whose track has ended, or that never held one, has nothing to play.
                If Not (.bMediaEnded Or .URL Is Nothing) Then .PlayNow()
                ' While a fade runs, the volume is left to the fade; otherwise a deck at 0 is
                ' brought to full volume.
                If (bFadeInProgress = False) Then
                    If (.Volume = 0) Then .Volume = 100
                End If
            Else
                ' bPause also stops AddItemToPlayer from activating decks it loads later, because
                ' that method skips activation while bPause is set.
                bPause = True
                btnMixerStopPlay.Image = My.Resources.ResourcesImages.PauseDisabled
                btnMixerStopPlay.Enabled = False
                btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1Normal
                btnMixerStartPlay.Enabled = True
            End If
        End With

        ' If we show the Kiosk we fill its info, else we show a popup if needed

        If GeneralFunctions.fKiosk.Visible Then
            GeneralFunctions.fKiosk.GetInfo()
        ElseIf My.MySettings.Default.ShowPopUp AndAlso (Me.WindowState = FormWindowState.Minimized Or Me.ContainsFocus = False) Then
            ShowPopUp()
        End If

    End Sub

    ''' <summary>
    ''' Builds a Tags object for the row and loads it into Player. The tags come from ytMatches when
    ''' the row's Tag string is a key there, and from the Tags constructor otherwise. Column 7 marks
    ''' the row as a request or an autofill track. On success the row leaves its list; unless bCue
    ''' or bPause is set, the player becomes active at volume 100. A missing file or a failed load
    ''' removes the row and ejects the player.
    ''' </summary>
    Public Sub AddItemToPlayer(ByVal lvItem As ListViewItem, ByVal Player As Global.AV_Mix_Master_3.PlayerControl, Optional ByVal bReplaced As Boolean = False)

        Dim mTag As GeneralFunctions.Tags

        If GeneralFunctions.ytMatches.ContainsKey(lvItem.Tag.ToString) Then
            Dim yt As YoutubeTrack = GeneralFunctions.ytMatches(lvItem.Tag.ToString)
            mTag = New GeneralFunctions.Tags()
            mTag.Artist = yt.Artist
            mTag.Album = "Youtube Video"
            mTag.URL = yt.VideoID
            mTag.Title = yt.Title
            ' Importance is mapped to both ratings: 1 or less gives 1, 2 gives 25, 3 gives 50, 4
            ' gives 75, and 5 or more gives 99. For example, importance 3 gives 50 for UserRating
            ' and UserEffectiveRating.
            Dim i As Integer = yt.Importance
            If i <= 1 Then
                mTag.UserRating = 1
                mTag.UserEffectiveRating = 1
            ElseIf i = 2 Then
                mTag.UserRating = 25
                mTag.UserEffectiveRating = 25
            ElseIf i = 3 Then
                mTag.UserRating = 50
                mTag.UserEffectiveRating = 50
            ElseIf i = 4 Then
                mTag.UserRating = 75
                mTag.UserEffectiveRating = 75
            ElseIf i >= 5 Then
                mTag.UserRating = 99
                mTag.UserEffectiveRating = 99
            End If

            mTag.PlayCount = yt.PlayCount
            mTag.AutoPlayCount = 0
            mTag.Genre = "Youtube Video"
            mTag.TrackTitleDuration = yt.Title
            mTag.Duration = yt.Duration
            mTag.IsYoutubeVideo = True
            mTag.LastPlayDate = yt.LastPlayDate
            ' When the thumbnail cannot be loaded, a generated bitmap is used instead.
            Dim iImage As Image = GeneralFunctions.LoadImage(yt.ThumbnailURL)
            If iImage IsNot Nothing Then
                mTag.AlbumImage = iImage
            Else
                mTag.AlbumImage = GeneralFunctions.CreateBitmap("Youtube", False)
            End If
            mTag.Exists = True
            mTag.IsVideo = True
        Else
            mTag = New GeneralFunctions.Tags(lvItem.Tag)
        End If

        Dim sLine As String
        ' A column 7 text starting with "request" in any letter case marks a user request. The
        ' user and text are read from its bracketed parameters, and the whole line is kept.
        If lvItem.SubItems(7).Text.ToLower.StartsWith("request") Then
            sLine = lvItem.SubItems(7).Text
            mTag.IsUserRequest = True
            mTag.RequestUser = GeneralFunctions.GetParam(sLine, "user", "[", "]")
            mTag.RequestText = GeneralFunctions.GetParam(sLine, "text", "[", "]")
            mTag.RequestLineComplete = sLine
        Else
            sLine = ""
            ' Only rows from the playlist itself take the autofill flag; a row from any other list
            ' view is never marked autofill.
            If lvItem.ListView Is Me.lvPlayList Then
                ' user added, so autofill follows 
                If GeneralFunctions.bAutoFillActive Then
                    mTag.IsAutoFill = True
                Else
                    mTag.IsAutoFill = False
                End If
            Else
                mTag.IsAutoFill = False
            End If
        End If

        With Player

            ' A missing file is handled before the volume or queue is touched: the player shows
            ' ERROR, the row is removed and the player is ejected.
            If mTag.Exists = False Then
                ShowErrorMessage("File does not exist.", Player.ID & " was just loaded with a media file, but the file does not exist. Manually insert an existing media item in Player 2.", True)
                .lblCountDown.Text = "ERROR"
                .lblCountDown.ForeColor = Color.Red
                .lblSongInfo.Text = "File does not exist."
                lvItem.Remove()
                .Eject()
                Exit Sub
            End If

            ' this is done with every show (does not hurt)
            .Volume = 0

            ' LOADING stays in red until a successful load turns the label white and shows the
            ' duration.
            .lblCountDown.Text = "LOADING"
            .lblCountDown.ForeColor = Color.Red

            ' A track still held by an inactive player is handed to ReQueue before it is replaced,
            ' with bReplaced passed for both flags. An active player's track is never requeued
            ' here.
            If (.MediaTags IsNot Nothing) And Not (.IsActive) Then
                ReQueue(.MediaTags, bReplaced, bReplaced)
            End If


            ' On a failed load the label keeps the red colour set above and reads ERROR.
            If .NewMedia(mTag) = False Then
                .lblCountDown.Text = "ERROR"
                lvItem.Remove()
                .Eject()
                Exit Sub
            End If

            If GeneralFunctions.bAutoFillActive Then
                .IsAutoPlay = True
            Else
                .IsAutoPlay = False
            End If

            ' The row is removed only after a successful load, so CountSongTime totals only the
            ' rows that remain.
            lvItem.Remove()

            CountSongTime()

            .lblCountDown.ForeColor = Color.White
            .lblCountDown.Text = "- " & mTag.Duration

            ' Under cue or pause the track is loaded but stays inactive at volume 0. Otherwise
            ' this deck goes live, the other deck is deactivated, and both flags are cleared.
            If bCue Or bPause Then
                ' status is cue, no activation
            Else
                .Volume = 100
                iActivePlayer = Player.ID
                Player.IsActive = True

                If Player Is Me.WMP1 Then
                    Me.WMP2.IsActive = False
                Else
                    Me.WMP1.IsActive = False
                End If

                bCue = False
                bPause = False

            End If

        End With

        If GeneralFunctions.fKiosk.Visible Then
            GeneralFunctions.fKiosk.GetInfo()
        End If

        Try
            ' Any exception while reading either player's current media is swallowed, which leaves
            ' the previous now-playing and coming-up strings in place.
            If iActivePlayer = 1 Then
                GeneralFunctions.sNowPlaying = Me.WMP1.currentMedia.Artist & " - " & Me.WMP1.currentMedia.Title
                GeneralFunctions.sComingUp = Me.WMP2.currentMedia.Artist & " - " & Me.WMP2.currentMedia.Title
            ElseIf iActivePlayer = 2 Then
                GeneralFunctions.sNowPlaying = Me.WMP2.currentMedia.Artist & " - " & Me.WMP2.currentMedia.Title
                GeneralFunctions.sComingUp = Me.WMP1.currentMedia.Artist & " - " & Me.WMP1.currentMedia.Title
            End If
        Catch ex As Exception

        End Try


    End Sub

#End Region

#Region " CHECK ENDMEDIA HIT"

    'Player1 Autostart & Finished Trigger
    Private Sub MediaEnded1() Handles WMP1.MediaEnded
        ' Both MediaEnded events go to one routine, which receives the deck number.
        RespondToMediaEnded(1)
    End Sub

    Private Sub MediaEnded2() Handles WMP2.MediaEnded
        RespondToMediaEnded(2)
    End Sub

    ''' <summary>
    ''' When the deck that ended is the active one, it is muted and IsActive moves to the other
    ''' deck. The other deck is then activated in cross-fader mode or paused in single-play mode.
    ''' The deck that ended is always refilled through NewMusicItem, active or not. The fader then
    ''' shows which deck is live.
    ''' </summary>
    Private Sub RespondToMediaEnded(ByVal iPlayer As Int32)

        If iPlayer = 1 Then

            ' An inactive deck that ends skips the swap and is only refilled.
            If Me.WMP1.IsActive Then

                Me.WMP1.Volume = 0

                'activate & start other player
                Me.WMP2.IsActive = True
                Me.WMP1.IsActive = False

                ' The cross-fader mode continues straight into the other player. Any other mode pauses the
                ' other player and waits for the user.
                If Me.WMP1.PlayMode = XPPlayMode.pmCrossFader Then
                    ActivatePlayer(WMP2)
                Else
                    btnMixerStopPlay.Image = My.Resources.ResourcesImages.PauseDisabled
                    btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1Normal
                    ' In single-play mode the other deck is paused and the buttons show play,
                    ' which waits for the user.
                    Me.WMP2.PauseNow()
                    ShowGeneralInfoTimed("Single Play Mode - Player Paused", _
                                   "Single Play Mode is turned on, which means that you need to manually start the player " & _
                                   "by clicking its play button. You can also turn single mode off, by clicking the 'Single Mode' " & _
                                   "button once again, until its background is transparent again.")
                End If

            End If

            ' The deck that ended is refilled with the next item.
            NewMusicItem(1)

        Else  ' iPlayer = 2

            If Me.WMP2.IsActive Then

                Me.WMP2.Volume = 0

                'activate & start other player
                Me.WMP1.IsActive = True
                Me.WMP2.IsActive = False

                If Me.WMP2.PlayMode = XPPlayMode.pmCrossFader Then
                    ActivatePlayer(WMP1)
                Else
                    btnMixerStopPlay.Image = My.Resources.ResourcesImages.PauseDisabled
                    btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1Normal
                    Me.WMP1.PauseNow()
                    ShowGeneralInfoTimed("Single Play Mode - Player Paused", _
                                  "Single Play Mode is turned on, which means that you need to manually start the player " & _
                                  "by clicking its play button. You can also turn single mode off, by clicking the 'Single Mode' " & _
                                  "button once again, until its background is transparent again.")
                End If

            End If

            NewMusicItem(2)

        End If

        ' With neither player playing (the playlist has run out), Start Play is enabled again.
        DisableMixerKeys()

        If GeneralFunctions.fKiosk.Visible Then
            GeneralFunctions.fKiosk.GetInfo()
        End If

        ' The fader position records the live deck: 0 for player 2 and 100 for player 1.
        ' iManualFade is kept in step with it.
        If WMP2.IsActive Then
            iManualFade = 0
            Me.tbMixerFader.Value = 0
        Else
            iManualFade = 100
            Me.tbMixerFader.Value = 100
        End If

    End Sub

#End Region

#Region " SERIALIZE ' POST SONG INFO - PLAYER 1 "

    'Player1 Serialize
    Private Sub WMP1_MediaLoaded() Handles WMP1.MediaLoaded
        ' When XML output is enabled, each track loaded into player 1 is written to Player1.xml.
        If My.MySettings.Default.SerializeXML Then
            GeneralFunctions.SerializeXML(Me.WMP1.currentMedia, "Player1.xml")
        End If
    End Sub

#End Region

#Region " SERIALIZE - POST SONG INFO - PLAYER 2 "

    'Player2 Serialize
    Private Sub WMP2_MediaLoaded() Handles WMP2.MediaLoaded
        ' Player 2 writes its loaded track to its own file, Player2.xml.
        If My.MySettings.Default.SerializeXML Then
            GeneralFunctions.SerializeXML(Me.WMP2.currentMedia, "Player2.xml")
        End If
    End Sub

#End Region

#Region " HANDLERS "

    ''' <summary>
    ''' Both decks raise this event when they play. The Static previous URL ignores further events
    ''' for the same URL, so a resumed track or the same track played twice in a row is not written
    ''' or posted again.
    ''' </summary>
    Private Sub StartPlayingHandler(ByVal mTag As GeneralFunctions.Tags) Handles WMP1.PlayerIsPlaying, WMP2.PlayerIsPlaying

        Static sPrevURL As String = ""

        If mTag.URL = sPrevURL Then
            Exit Sub
        End If
        sPrevURL = mTag.URL


        If My.MySettings.Default.SerializeXML Then
            GeneralFunctions.SerializeXML(mTag, "PlayerActive.xml")
        End If
        'Post Song Info
        If My.MySettings.Default.InternetPostSongInfo Then
            ' Posting runs on its own lowest-priority thread, so network work does not hold up the
            ' form. Each new track starts a separate thread.
            Dim ip = New InternetPosting(mTag)
            Dim myThread As New System.Threading.Thread(AddressOf ip.PostSongInfo)
            myThread.Name = "InternetPost"
            myThread.Priority = Threading.ThreadPriority.Lowest
            myThread.Start()

        End If
    End Sub

    ''' <summary>
    ''' Shows a "Now Playing" popup for the active deck, which is WMP1 when it is active and WMP2
    ''' otherwise. Nothing is shown while either deck is full screen or when the deck has no
    ''' MediaTags.
    ''' </summary>
    Private Sub ShowPopUp()

        If WMP1.IsFullScreen Or WMP2.IsFullScreen Then Exit Sub

        Dim bHelper As Boolean = False

        Dim currentplayer As PlayerControl
        Dim nextPlayer As PlayerControl

        If (WMP1.IsActive) Then
            currentplayer = WMP1
            nextPlayer = WMP2
        Else
            currentplayer = WMP2
            nextPlayer = WMP1
        End If

        Dim tag As GeneralFunctions.Tags

        Try
            With currentplayer
                If Not (.MediaTags Is Nothing) Then
                    tag = .MediaTags
                    popup.TitleText = "Now Playing"
                    popup.Image = tag.AlbumImage
                    popup.ContentText = tag.Artist & vbCrLf & tag.Title
                    popup.BodyColor = GeneralFunctions.cBackColor2
                    popup.ShowDelay = 10000
                    popup.CloseButton = False
                    popup.Popup()
                End If
            End With

        Catch ex As Exception
            ' for some reason this error rises VERY often, so we skip. There just is no media yet. Skip it!
        End Try


    End Sub

#End Region

#Region "YOUTUBE HANDLERS"

    Public Sub SetSoundDevices()
        ' Each deck is assigned its own audio device from the settings.
        WMP1.SoundDevice = My.MySettings.Default.Player1AudioDevice
        WMP2.SoundDevice = My.MySettings.Default.Player2AudioDevice
    End Sub

    'Youtube add kiosk
    Public Sub wmp_YoutubeStart(ByVal ID As String) Handles WMP1.YouTubeStart, WMP2.YouTubeStart
        ' When the setting forces it, a YouTube start opens the kiosk if it is hidden; otherwise
        ' the kiosk button turns orange as a cue. In both cases the video ID is passed to the
        ' kiosk.
        If My.MySettings.Default.YoutubeForcesKioskShow Then
            If Not GeneralFunctions.fKiosk.Visible Then

                ShowKiosk()

            End If
        Else
            tsMain_Kiosk.BackColor = Color.Orange
        End If

        GeneralFunctions.fKiosk.YouTubeStart(ID)
    End Sub


    ''' <summary>
    ''' Fills whichever deck is not active: WMP2 when WMP1 is active, and WMP1 otherwise, including
    ''' when neither deck is active. A deck that already holds an unplayed track is left alone.
    ''' </summary>
    Public Sub wmp_FillNextPlayerNOW() Handles WMP1.FillNextPlayer, WMP2.FillNextPlayer

        Dim nextPlayer As PlayerControl

        If WMP1.IsActive Then
            nextPlayer = WMP2
        Else
            nextPlayer = WMP1
        End If


        With nextPlayer

            ' If MediaTags is nothing, or its track has ended, load a new media item into that player
            If (.MediaTags Is Nothing) Or .bMediaEnded Then
                Me.NewMusicItem(.ID)
            End If


        End With


    End Sub

    'Youtube other handlers
    Public Sub wmp_YoutubePause(ByVal ID As String) Handles WMP1.YouTubePause, WMP2.YouTubePause
        ' The pause, play, stop and position handlers pass the ID to the kiosk only when it
        ' exists. Stop also clears the orange set on the kiosk button at start.
        If GeneralFunctions.fKiosk IsNot Nothing Then
            GeneralFunctions.fKiosk.YouTubePause(ID)
        End If
    End Sub
    Public Sub wmp_YoutubePlay(ByVal ID As String) Handles WMP1.YouTubePlay, WMP2.YouTubePlay
        If GeneralFunctions.fKiosk IsNot Nothing Then
            GeneralFunctions.fKiosk.YouTubePlay(ID)
        End If
    End Sub
    Public Sub wmp_YoutubeStop(ByVal id As String) Handles WMP1.YouTubeStop, WMP2.YouTubeStop
        If GeneralFunctions.fKiosk IsNot Nothing Then
            GeneralFunctions.fKiosk.YouTubeStop(id)
            tsMain_Kiosk.BackColor = Color.Transparent
        End If
    End Sub
    Public Sub wmp_YoutubePos(ByVal iPos As Int32, ByVal ID As String) Handles WMP1.YouTubePosChange, WMP2.YouTubePosChange
        If GeneralFunctions.fKiosk IsNot Nothing Then
            GeneralFunctions.fKiosk.YouTubePosChange(iPos, ID)
        End If
    End Sub

#End Region

#Region " SEARCH HANDLERS "

    'Search Events
    Public Sub wmp_searchartist(ByVal sArtist As String) Handles WMP1.SearchArtist, WMP2.SearchArtist
        ' The search handlers pass a deck's search request to the media panel; titles go through
        ' StripTitle first.
        MediaPanel.SearchArtist(sArtist)
    End Sub
    Public Sub wmp_searchsuggest(ByVal mTag As GeneralFunctions.Tags) Handles WMP1.SearchSuggestEvent, WMP2.SearchSuggestEvent
        MediaPanel.SuggestView(mTag)
    End Sub
    Public Sub wmp_searchtitle(ByVal sTitle As String) Handles WMP1.SearchTitle, WMP2.SearchTitle
        MediaPanel.SearchTitle(GeneralFunctions.StripTitle(sTitle))
    End Sub
    Public Sub WMP_searchGenre(ByVal sGenre As String) Handles WMP1.SearchGenre, WMP2.SearchGenre
        MediaPanel.SearchGenre(sGenre)
    End Sub
    Public Sub WMP_SearchAlbum(ByVal sAlbum As String) Handles WMP1.SearchAlbum, WMP2.SearchAlbum
        MediaPanel.SearchAlbum(sAlbum, False)
    End Sub
    Public Sub WMP_SearchDate(ByVal sYear As String) Handles WMP1.SearchYear, WMP2.SearchYear
        MediaPanel.SearchYear(sYear)
    End Sub
    Public Sub WMP_SearchBPM(ByVal iBPM As Int32) Handles WMP1.SearchBPM, WMP2.SearchBPM
        MediaPanel.SearchBPM(iBPM)
    End Sub

#End Region

#Region " AUTOFILL "

    ''' <summary>
    ''' Each tick reads the idle seconds and uses them for video full screen and the kiosk. After 30
    ''' idle seconds it starts media discovery once. It checks the autofill schedules every 26 ticks
    ''' and makes the registration check. It blinks Start Play while that button is enabled, ticking
    ''' every second then and every two seconds otherwise.
    ''' </summary>
    Private Sub timerGeneral_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerGeneral.Tick

        ' The Static flag flips on every tick to alternate the Start Play image.
        Static bTimerTick As Boolean = True

        ' ********** KIOSKTIMER  CODE **********
        ' Update counter
        Dim iSeconds As Int32 = IdleTracker.IdleTimeInSeconds

        ' Only one deck is considered, and WMP1 is checked first.
        If WMP1.IsPlaying And WMP1.IsActive And WMP1.IsVideo Then
            If My.MySettings.Default.VideoAutoFullScreen And iSeconds > My.MySettings.Default.VideoAutoFullScreenSeconds Then
                If WMP1.IsFullScreen = False Or WMP1.IsFullScreenWindow2 = False Then
                    WMP1.Fullscreen()
                End If
            End If

        ElseIf WMP2.IsPlaying And WMP2.IsActive And WMP2.IsVideo Then
            If My.MySettings.Default.VideoAutoFullScreen And iSeconds > My.MySettings.Default.VideoAutoFullScreenSeconds Then
                If WMP2.IsFullScreen = False Or WMP2.IsFullScreenWindow2 = False Then
                    WMP2.Fullscreen()
                End If
            End If

        End If

        ' The kiosk opens when idle time passes the setting, the kiosk is enabled, a deck is
        ' playing and neither deck is full screen.
        If (iSeconds > My.MySettings.Default.KioskShowTimeInSeconds) And My.MySettings.Default.KioskEnabled Then
            If (WMP1.IsPlaying Or WMP2.IsPlaying) AndAlso _
               Not (WMP1.IsFullScreen Or WMP2.IsFullScreen) Then
                If GeneralFunctions.fKiosk.Visible = False Then
                    ShowKiosk()
                End If
            End If
        End If

        ' ********** MEDIA CODE **********
        If (iSeconds >= 30) And (bMediaDiscoveryStarted = False) Then
            ' The flag is set even when the manager is not started (it is already visible or the
            ' setting is off), so this check is not repeated while the flag stays set.
            bMediaDiscoveryStarted = True
            If MediaFilesManager1.Visible = False AndAlso My.MySettings.Default.AutoStartMediaDiscovery = True Then

                ShowGeneralInfo("Media Management", "Media management has started in the background. It will look for changes in your media files since the last time. You can halt execution by clicking 'Halt Media Mgmt.' in the upper right corner", "", "")
                tsMain_MediaManager.Text = "Stop Media Mgmt."
                MediaFilesManager1.Visible = True
                MediaFilesManager1.SearchForNewFiles()
            End If
        End If

        ' ********** AUTOFILL - sqls ARE CHECKED AND CHANGED IF NEEDED **********

        If iAutoFillTickCounter = 25 Then
            ' The counter counts up to 25 and resets to 0, so the schedule is checked on every
            ' 26th tick: about 26 s at a 1000 ms interval and about 52 s at 2000 ms.
            CheckAutoFillStartTimes()
            iAutoFillTickCounter = 0
        Else
            If bUpdateCheckDone = 0 And iAutoFillTickCounter = 1 Then
                ' ONCE, shortly after program start (iAutoFillTickCounter = 1)
                bUpdateCheckDone = -1
                ' This runs only once: bUpdateCheckDone becomes -1 first, and the counter does not
                ' advance on that tick.
                GeneralFunctions.CheckForUpdates()
                ShowRegistrationInfo()
            Else
                iAutoFillTickCounter += 1
            End If
        End If

        '******************* CHECK VALIDITY ******************

        If GeneralFunctions.bIsUserRegistered = False Then
            ' While the program is unregistered the counter rises once per tick. At 2000 playback
            ' stops, the timer is halted during the modal question and the counter resets, so the
            ' stop repeats after another 2001 ticks. A Yes answer opens the registration page.
            If iRegCounter = 2000 Then
                Me.btnMixerStopPlayPerformClick()
                iRegCounter = 0
                Me.timerGeneral.Stop()
                If MsgBox("Playback has stopped because this version is not registered. " & _
                    "Please register this version of AV Mix Master. Would you like to register now?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, "Unregistered Version") = vbYes Then
                    System.Diagnostics.Process.Start("http://www.musicvendor.example/register")
                End If
                Me.timerGeneral.Start()
            Else
                iRegCounter += 1
            End If
        End If
        '******************* CHECK VALIDITY ******************
        If btnMixerStartPlay.Enabled = True Then

            ' just show graphic items
            If bTimerTick Then
                btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1NormalRed
            Else
                btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1Normal
            End If

            bTimerTick = Not (bTimerTick)
            ' While Start Play blinks, the timer runs every second; otherwise it runs every two
            ' seconds.
            Me.timerGeneral.Interval = 1000

        Else
            Me.timerGeneral.Interval = 2000
        End If


    End Sub


    ''' <summary>
    ''' Chooses the autofill show from ShowTimes. With bAnyHow every entry qualifies and the one
    ''' with the smallest elapsed value wins, and the playlist is always cleared and refilled.
    ''' Without it only the matching window applies, and the list is refilled only when the title
    ''' changed while autofill is active.
    ''' </summary>
    Public Sub CheckAutoFillStartTimes(Optional ByVal bAnyHow As Boolean = False)

        Dim iElapsedMinutes As Int32 = 0
        Dim iShortestMinutes As Int32 = 0
        Dim iElapsedT As TimeSpan
        Dim iCounter As Int32 = 0
        Dim iShortestCounter As Int32 = 0
        Dim bShow As Boolean = False
        Dim sLastFill As String = ""

        For Each s As GeneralFunctions.ShowTimeEntry In ShowTimes

            ' Hours*60+Minutes ignores whole days, and a show later than now gives a negative
            ' value. For example, at 10:15 a 09:00 entry gives 75 while an 11:00 entry gives -45,
            ' so with bAnyHow the 11:00 entry wins.
            iElapsedT = (DateTime.Now.Subtract(s.dShowTime))
            ' These values are minutes since midnight. Example: a show at 14:30 gives 870; at
            ' 14:31 now is 871, the difference is 1 and the show matches. Only
            ' differences of 0 or 1 match, so a tick that misses that two-minute window skips the
            ' show until the next call with bAnyHow. A show at 23:59 seen at 00:00 gives -1439 and
            ' does not match.
            iElapsedMinutes = iElapsedT.Hours * 60 + iElapsedT.Minutes

            If bAnyHow = True Then
                bShow = True
                ' The first entry, iCounter 0, seeds the minimum.
                If (iCounter = 0) Or (iElapsedMinutes < iShortestMinutes) Then
                    iShortestCounter = iCounter
                    iShortestMinutes = iElapsedMinutes
                End If
            Else
                ' either startup or sql changed
                iElapsedMinutes = s.dShowTime.Hour * 60 + s.dShowTime.Minute
                ' Now is read separately for each entry, so every entry is compared against the
                ' current clock minute.
                Dim iNowMinutes As Int32 = (Now.Hour * 60 + Now.Minute)
                ' autofill seems to have started between 0 and 2 minutes ago
                If ((iNowMinutes - iElapsedMinutes) < 2) And ((iNowMinutes - iElapsedMinutes) >= 0) Then
                    ' show new autofill & start it
                    iShortestCounter = iCounter
                    bShow = True
                End If
            End If
            ' With bAnyHow, iShortestMinutes holds the smallest value seen so far and iShortestCounter
            ' its entry. Without it, when several entries match, the last one wins.
            iCounter += 1
        Next

        ' When no entry matches, the current SQL and title stay unchanged.
        If bShow Then

            ' The previous title is kept to detect a new show.
            sLastFill = AutoFillCurrentTitle
            AutoFillCurrentSQL = ShowTimes(iShortestCounter).sAutoFillSQL
            AutoFillCurrentTitle = ShowTimes(iShortestCounter).sAutoFillTitle

            ' We might jump in - during startup, or when a new fill has started
            If (bAnyHow = True) Or ((sLastFill <> AutoFillCurrentTitle) And (GeneralFunctions.bAutoFillActive = True)) Then
                ' Clearing the list before DoAutoFill discards any rows the user had queued.
                lvPlayList.Items.Clear()
                DoAutoFill(AutoFillCurrentTitle, AutoFillCurrentSQL)
            End If

        End If

    End Sub

#End Region

#Region " ADD FADER ONLY ON RUN TIME "

    ''' <summary>
    ''' When player 1 asks for a fade, the fade targets player 2, and the other way round.
    ''' The next player is filled first: a track shorter than ten fade times fades before FillNextPlayer (90 %).
    ''' </summary>
    Public Sub WMP1FadeRequired() Handles WMP1.RequiresFade
        wmp_FillNextPlayerNOW()
        StartFade(2)
    End Sub

    Public Sub WMP2FadeRequired() Handles WMP2.RequiresFade
        wmp_FillNextPlayerNOW()
        StartFade(1)
    End Sub

    ''' <summary>
    ''' Startup autoplay. When the list has fewer than two rows it starts an autofill, then pumps
    ''' messages until more than one row exists or autofill stops. It plays the first row, waits for
    ''' the active deck to finish loading, and then loads the next row into the other deck.
    ''' </summary>
    Private Sub StartAutoPlay()

        ' Play at StartUp is TRUE

        Me.Visible = True

        ShowGeneralInfo("AutoPlay", "AutoPlay is starting. Please wait while AutoFill fills the playlist. Playing will start momentarily.", "", "")

        ' fillup list if nessecary (no music loaded yet)
        Dim sCountDown1 As String = WMP1.lblCountDown.Text, sCountDown2 As String = WMP2.lblCountDown.Text
        If lvPlayList.Items.Count < 2 Then
            WMP1.lblCountDown.Text = "Loading"
            WMP2.lblCountDown.Text = "Loading"
            DoAutoFill("", "")
        End If

        ' give other events time to kick in (AutoFill fills the list; without it nothing more comes)
        While Me.lvPlayList.Items.Count <= 1 And GeneralFunctions.bAutoFillActive
            ' DoEvents lets pending events, including the autofill that adds rows, run while this
            ' method waits. The loop also ends with one row if autofill turns off.
            Application.DoEvents()
        End While
        If lvPlayList.Items.Count = 0 Then
            ' Nothing to load: the players read what they read before "Loading", and a track
            ' waiting on player 2 is the one played.
            WMP1.lblCountDown.Text = sCountDown1
            WMP2.lblCountDown.Text = sCountDown2
            ' A track already waiting on player 2 makes it the active player number.
            If WMP2.URL IsNot Nothing Then iActivePlayer = 2
            Exit Sub
        End If

        ' start playing player1
        PlayNow(lvPlayList.Items(0))

        ' give other events time to kick in
        If Me.WMP1.IsActive Then
            ' Waits on whichever deck PlayNow made active, pumping messages until that deck
            ' reports LoadFinished.
            While Me.WMP1.LoadFinished = False
                Application.DoEvents()
            End While
        Else
            While Me.WMP2.LoadFinished = False
                Application.DoEvents()
            End While
        End If

        ' load next player; a player that gets no track reads what it read before "Loading"
        If lvPlayList.Items.Count > 0 Then PlayNext(lvPlayList.Items(0))
        If WMP1.lblCountDown.Text = "Loading" Then WMP1.lblCountDown.Text = sCountDown1
        If WMP2.lblCountDown.Text = "Loading" Then WMP2.lblCountDown.Text = sCountDown2

    End Sub

#End Region

End Class
