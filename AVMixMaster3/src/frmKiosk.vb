' Shows a full-screen kiosk view of frmMain's two players: the active player's track (cover,
' title, artist, album, rating and countdown) and the other player's track as coming up, painted
' by OnPaint over a slowly rotating colour gradient. GetInfo copies tags and the BASS channel from
' the players, and GetCountDownInfo reruns it whenever the active player changes; timerMoveColors
' polls this once a second while the form is visible. One embedded browser, ExtWeb, is shared in
' turn by a YouTube page (found by a background search, or driven through the YouTube* methods for
' YouTube tracks) and a lyrics page built from a settings template. A BASS SFX visualisation
' plugin renders into picFX, which has the browser's bounds, so showing any one of these first
' stops or hides the others.
Imports System.Drawing.Drawing2D
Imports System.IO

Imports Un4seen.Bass.AddOn.Sfx

Public Class frmKiosk

#Region "Declarations"

    ''' <summary>
    ''' Angle in degrees of the background gradient; it advances by m_Delta once a minute in
    ''' timerMoveColors_Tick and wraps to 0 at 360.
    ''' </summary>
    Private m_Theta As Single = 0
    Private m_Delta As Single = 3

    ''' <summary>
    ''' mTag is the active player's track as drawn by OnPaint; m2Tag is the other player's track, or
    ''' Nothing when nothing is coming up.
    ''' </summary>
    Private mTag, m2Tag As AV_Mix_Master_3.GeneralFunctions.Tags

    ''' <summary>
    ''' Countdown text drawn large at the top right, refreshed from the active player by GetInfo and
    ''' GetCountDownInfo.
    ''' </summary>
    Private mCountDown As String

    ''' <summary>
    ''' 1 or 2 for the player GetCountDownInfo last saw as active, 0 for none; a change triggers a
    ''' full GetInfo.
    ''' </summary>
    Private iCurrentActivePlayer As Integer = 0
    ''' <summary>
    ''' Set in Load when the form is under 800 px high; OnPaint then draws "Now Playing" rotated
    ''' down the left edge.
    ''' </summary>
    Private bSmallScreen As Boolean = False

    ''' <summary>
    ''' Artist plus stripped title of the last YouTube search, so repeated GetInfo calls for the
    ''' same track start no new search.
    ''' </summary>
    Private sYouTubeSearchText As String = ""
    ''' <summary>
    ''' iShowInfoTimer counts OnPaint calls, not time; iShowInfoTimer2 counts timer ticks.
    ''' </summary>
    Private iShowInfoTimer As Integer = 0
    Private iShowInfoTimer2 As Integer = 0
    ''' <summary>
    ''' Caption and two text lines set by ShowInfo and drawn beside picComingUp while iShowInfoTimer
    ''' is positive.
    ''' </summary>
    Private sInfoCaption As String = ""
    Private sInfoText1 As String = ""
    Private sInfoText2 As String = ""
    ''' <summary>
    ''' Bitmap of the info caption; ShowInfo puts it in picInfo, and OnPaint also puts it in
    ''' picComingUp while the info is shown.
    ''' </summary>
    Private bmpInfo As Image = Nothing
    Private bmpInfo2 As Image = Nothing

    Private iCurPosInSeconds As Integer = 0
    ''' <summary>
    ''' Video ids from the last search; ExtWeb.Tag holds the one showing, and btnYouTubeNext_Click
    ''' steps through the list.
    ''' </summary>
    Private sYouTubeVideosList As New List(Of String)
    ''' <summary>
    ''' Starts True because the page is loaded muted; ExtWeb_VisibleChanged reads it to decide
    ''' whether hiding must mute the page.
    ''' </summary>
    Private bYouTubeMuted As Boolean = True
    Private bYouTubeFullScreen As Boolean = False
    ''' <summary>
    ''' Normal bounds of the browser and of picFX, captured in Load and restored on leaving full
    ''' screen.
    ''' </summary>
    Private recYouTubeRectangle, recPicFXRectangle As Rectangle

    Private sFoundLyrics As String = ""
    Private bAutoShowLyrics As Boolean = False

    Private blyricsVisible As Boolean = False

    ''' <summary>
    ''' strm is the active player's BASS channel taken by GetInfo and fed to the plugin; sfx is the
    ''' plugin handle; sfx_Number is the index of the last plugin picked by GetWMPVIS.
    ''' </summary>
    Private strm, sfx, sfx_Number As Integer

    ''' <summary>
    ''' True while the visualisation fills the form; timerMoveColors_Tick then skips its partial
    ''' countdown repaint.
    ''' </summary>
    Private bPicFXFullScreen As Boolean = False

    Private hVisDC As IntPtr = IntPtr.Zero

    ''' <summary>
    ''' When True, LyricsFound shows lyrics as soon as they arrive instead of only revealing
    ''' btnLyrics.
    ''' </summary>
    Public Property AutoShowLyrics As Boolean
        Get
            Return bAutoShowLyrics
        End Get
        Set(ByVal value As Boolean)
            bAutoShowLyrics = value
        End Set
    End Property

#End Region

#Region "Control a-z"

    ''' <summary>
    ''' Keeps the kiosk screen on by swallowing the system's screensaver and monitor-power requests.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_SYSCOMMAND As Integer = &H112
        Const SC_SCREENSAVE As Integer = &HF140
        Const SC_MONITORPOWER As Integer = &HF170
        ' Messages other than WM_SYSCOMMAND reach the base procedure; a screensaver or
        ' monitor-power command is replaced by an empty Message.
        If m.Msg = WM_SYSCOMMAND Then
            If m.WParam = New IntPtr(SC_SCREENSAVE) Or m.WParam = New IntPtr(SC_MONITORPOWER) Then
                m = New Message
            End If
        Else
            MyBase.WndProc(m)
        End If
    End Sub

    Private Sub timerMoveColors_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerMoveColors.Tick
        Static sPrevCountDown As String
        Static iPrevCountDownMinute As Integer

        ' iShowInfoTimer2 alternates the two request images. While it is positive it
        ' counts down from 15 with picInfo (the requester) shown. At zero it jumps to -1
        ' and counts down with picInfo2 (the request text) shown, until -15 resets it to
        ' 15. Starting from 15 that gives 15 ticks (seconds) of picInfo, then 14 of picInfo2.
        ' Zero means no alternation. It is counted on this tick because OnPaint also runs for
        ' each transparent control's background, and a Visible change there would repaint without
        ' end. A ShowInfo message on picInfo holds the alternation.
        If iShowInfoTimer > 0 Then
        ElseIf iShowInfoTimer2 > 0 Then

            iShowInfoTimer2 -= 1

            If iShowInfoTimer2 = 0 Then iShowInfoTimer2 = -1

            If Not picInfo.Visible Then picInfo.Visible = True
            If picInfo2.Visible Then picInfo2.Visible = False


        ElseIf iShowInfoTimer2 < 0 Then

            If picInfo.Visible Then picInfo.Visible = False
            If Not picInfo2.Visible Then
                picInfo2.Visible = True
            End If

            iShowInfoTimer2 -= 1

            If iShowInfoTimer2 = -15 Then
                iShowInfoTimer2 = 15
            End If

        End If

        ' A countdown text equal to the remembered one needs no redraw.
        If sPrevCountDown = mCountDown Then
            Exit Sub
        End If

        ' Once a minute the whole form repaints and the gradient turns by m_Delta; at 3 degrees a
        ' minute a full turn takes 120 minutes (3 × 120 = 360).
        If iPrevCountDownMinute <> Now.Minute Then
            GetCountDownInfo()
            m_Theta += m_Delta
            If m_Theta >= 360.0F Then
                m_Theta = 0
            End If
            Invalidate()
            iPrevCountDownMinute = Now.Minute
            Exit Sub
        End If

        ' During a fade OnPaint shows "Fading" instead of the countdown, and a full-screen
        ' visualisation covers the region, so the partial repaint is skipped.
        If frmMain.bFadeInProgress Or bPicFXFullScreen Then
            Exit Sub
        End If

        ' Only the 400 × 150 px corner at the top right, where the countdown and track count are
        ' drawn, is invalidated each second, which avoids repainting the whole gradient.
        Dim CDCountDownRegion As Region = New Region(New Rectangle(Width - 400, 0, 400, 150))
        GetCountDownInfo()
        Invalidate(CDCountDownRegion)
        CDCountDownRegion.Dispose()

    End Sub


    Protected Overrides Sub OnPaint(ByVal pe As System.Windows.Forms.PaintEventArgs)
        Try
            ' Nothing is painted while a player video or the YouTube page is full screen;
            ' YouTubeFullScreen invalidates the form when leaving it so the view is redrawn.
            If frmMain.WMP1.IsFullScreen Or frmMain.WMP2.IsFullScreen Or bYouTubeFullScreen Then Exit Sub

            Dim fntCountDown As New Font("Trebuchet MS", 80, FontStyle.Regular)

            Dim stringFormat As New System.Drawing.StringFormat
            Dim gradientRect As New Rectangle(-3, -3, ClientSize.Width + 6, ClientSize.Height + 6)
            ' The gradient runs between the two kiosk colours at angle m_Theta, so each minute's
            ' step visibly rotates the background.
            Dim gradientBrush As LinearGradientBrush = New LinearGradientBrush(gradientRect, AV_Mix_Master_3.GeneralFunctions.cKioskColor, AV_Mix_Master_3.GeneralFunctions.cKioskColor2, Me.m_Theta, False)
            Dim yStart As Integer

            pe.Graphics.Clear(Me.BackColor)
            pe.Graphics.FillRectangle(gradientBrush, Me.ClientRectangle)
            gradientBrush.Dispose()

            If bSmallScreen Then
                With pe.Graphics
                    ' Moves the origin 25 px in and down by the label's width, then turns -90
                    ' degrees so the text runs upward and ends at the top edge.
                    .TranslateTransform(25, pe.Graphics.MeasureString("Now Playing ", Me.Font).Width)
                    .RotateTransform(-90)
                    .DrawString("Now Playing", Me.Font, Brushes.Gray, 0, 0, stringFormat)
                    .ResetTransform()
                End With
            Else
                stringFormat.Alignment = StringAlignment.Near
                stringFormat.LineAlignment = StringAlignment.Near
                pe.Graphics.DrawString("Now Playing", Me.Font, Brushes.Gray, 20, 20, stringFormat)
            End If


            ' Title, artist and album stack under the cover at +20, +80 and +125 px from its
            ' bottom edge.
            yStart = picAlbum.Top + picAlbum.Height + 20

            pe.Graphics.DrawString(mTag.Title, Me.Font, Brushes.White, picAlbum.Left, yStart, stringFormat)
            yStart = yStart + 60

            pe.Graphics.DrawString(mTag.Artist, Me.Font, Brushes.Gray, picAlbum.Left, yStart, stringFormat)
            yStart = yStart + 45

            pe.Graphics.DrawString(mTag.Album, Me.Font, Brushes.Gray, picAlbum.Left, yStart, stringFormat)

            If frmMain.bFadeInProgress Then
                ' The countdown font is 80 pt and starts 400 px from the right edge, matching the
                ' region invalidated each second.
                pe.Graphics.DrawString("Fading", fntCountDown, System.Drawing.Brushes.DarkCyan, CInt(Me.Width - 400), Me.Top, stringFormat)
            Else

                pe.Graphics.DrawString(mCountDown, fntCountDown, System.Drawing.Brushes.DarkCyan, CInt(Me.Width - 400), Me.Top, stringFormat)

            End If

            fntCountDown = New Font("Trebuchet MS", 16.0F, FontStyle.Regular)

            ' With autofill running, the autofill label and current autofill title replace the
            ' playlist track count.
            If GeneralFunctions.bAutoFillActive Then
                pe.Graphics.DrawString("AUTOFILL", fntCountDown, System.Drawing.Brushes.LightBlue, CInt(Me.Width - 220), 63, stringFormat)
                pe.Graphics.DrawString(frmMain.AutoFillCurrentTitle, fntCountDown, System.Drawing.Brushes.LightBlue, CInt(Me.Width - 220), 120, stringFormat)
            Else
                pe.Graphics.DrawString(frmMain.lvPlayList.Items.Count.ToString & " TRACKS", fntCountDown, System.Drawing.Brushes.LightBlue, CInt(Me.Width - 220), 120, stringFormat)
            End If


            Dim fntTitle As New Font("Trebuchet MS", 24.0F, FontStyle.Regular)
            Dim iWidth As Integer

            ' Each paint of a positive iShowInfoTimer uses up one step, so ShowInfo's setting
            ' lasts that many paints, not seconds.
            If iShowInfoTimer > 0 Then

                iShowInfoTimer -= 1

                ' The block is placed by its widest line so that all three lines end at
                ' picComingUp's left edge.
                If pe.Graphics.MeasureString(sInfoText2, fntTitle).Width > pe.Graphics.MeasureString(sInfoText1, fntTitle).Width Then
                    iWidth = CInt(pe.Graphics.MeasureString(sInfoText2, fntTitle).Width)
                Else
                    iWidth = CInt(pe.Graphics.MeasureString(sInfoText1, fntTitle).Width)
                End If

                If pe.Graphics.MeasureString(sInfoCaption, fntTitle).Width > iWidth Then
                    iWidth = CInt(pe.Graphics.MeasureString(sInfoCaption, fntTitle).Width)
                End If

                ' Right-aligns the text block: with picComingUp at x 1500 and a widest line of 300
                ' px, the lines start at x 1200.
                iWidth = picComingUp.Left - iWidth

                pe.Graphics.DrawString(sInfoCaption, fntTitle, System.Drawing.Brushes.Gray, iWidth, picComingUp.Top, stringFormat)
                pe.Graphics.DrawString(sInfoText1, fntTitle, System.Drawing.Brushes.Gray, iWidth, picComingUp.Top + 40, stringFormat)
                pe.Graphics.DrawString(sInfoText2, fntTitle, System.Drawing.Brushes.Gray, iWidth, picComingUp.Top + 70, stringFormat)

                picComingUp.Image = bmpInfo

            Else
                ' When the count reaches 0 it is set to -1 so this runs once: picInfo hides and
                ' GetInfo restores the request images and the coming-up picture.
                If iShowInfoTimer = 0 Then
                    iShowInfoTimer = -1
                    picInfo.Visible = False
                    GetInfo()
                End If

                If My.Settings.KioskShowUpcoming AndAlso m2Tag IsNot Nothing Then

                    If pe.Graphics.MeasureString(m2Tag.Title, fntTitle).Width > pe.Graphics.MeasureString(m2Tag.Artist, fntTitle).Width Then
                        iWidth = CInt(pe.Graphics.MeasureString(m2Tag.Title, fntTitle).Width)
                    Else
                        iWidth = CInt(pe.Graphics.MeasureString(m2Tag.Artist, fntTitle).Width)
                    End If

                    ' The "Just Played:" label is always measured so the block keeps its position
                    ' when a fade swaps in that label.
                    If pe.Graphics.MeasureString("Just Played:", fntTitle).Width > iWidth Then
                        iWidth = CInt(pe.Graphics.MeasureString("Just Played:", fntTitle).Width)
                    End If

                    iWidth = picComingUp.Left - iWidth

                    ' During a fade the other player is taking over, so its track is labelled as
                    ' just played rather than coming up.
                    If frmMain.bFadeInProgress Then
                        pe.Graphics.DrawString("Just Played:", fntTitle, System.Drawing.Brushes.Gray, iWidth, picComingUp.Top, stringFormat)
                    Else
                        pe.Graphics.DrawString("Coming Up:", fntTitle, System.Drawing.Brushes.Gray, iWidth, picComingUp.Top, stringFormat)
                    End If


                    pe.Graphics.DrawString(m2Tag.Title, fntTitle, System.Drawing.Brushes.Gray, iWidth, picComingUp.Top + 40, stringFormat)
                    pe.Graphics.DrawString(m2Tag.Artist, fntTitle, System.Drawing.Brushes.Gray, iWidth, picComingUp.Top + 70, stringFormat)

                End If

            End If


            If My.Settings.KioskShowTime Then
                ' Large time is 48 pt 100 px above the bottom edge; the small one is 10 pt 15 px
                ' above it, both at the left edge.
                If My.Settings.KioskShowTimeLarge Then
                    fntCountDown = New Drawing.Font("Trebuchet MS", 48, FontStyle.Regular)
                    pe.Graphics.DrawString(DateTime.Now.ToShortTimeString, fntCountDown, Brushes.DarkCyan, 0, Me.Height - 100, stringFormat)
                Else
                    fntCountDown = New Drawing.Font("Trebuchet MS", 10, FontStyle.Regular)
                    pe.Graphics.DrawString(DateTime.Now.ToShortTimeString, fntCountDown, Brushes.DarkCyan, 0, Me.Height - 15, stringFormat)
                End If
            End If

            pe.Dispose()
            fntCountDown.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The active player is treated as the current track and the other player as the next one.
    ''' Returns False when either player has no MediaTags, or the other player's track has ended.
    ''' strm is reset to 0 only for the first player, and a zero strm keeps the visualisation from
    ''' starting.
    ''' </summary>
    Public Function GetInfo() As Boolean
        ' WMP1Block is the active player and WMP2BLock the other one, whichever of frmMain's
        ' players they are.
        Dim WMP1Block, WMP2BLock As PlayerControl
        Try
            Dim bIsVideo As Boolean = False

            If frmMain.WMP1.IsActive Then
                WMP1Block = frmMain.WMP1
                WMP2BLock = frmMain.WMP2
            Else
                WMP1Block = frmMain.WMP2
                WMP2BLock = frmMain.WMP1
            End If

            ' Get first block (the one which plays first)
            Try

                With WMP1Block
                    If .MediaTags Is Nothing Then
                        strm = 0
                        Return False
                    End If

                    iCurPosInSeconds = .GetPlayPosition
                    mTag = .MediaTags
                    ' The channel handle is kept for the visualisation methods, which only start a
                    ' plugin when it is nonzero.
                    strm = .BassChannel

                    ratCurrent.RatingUserValue = .ratEffectiveRating.RatingUserValue
                    ratCurrent.RatingValue = .ratEffectiveRating.RatingValue

                    ' The eject button that sets AutoPlayCount to -1 only makes sense for autofill
                    ' tracks, so it appears only for them.
                    If mTag.IsAutoFill Then
                        btnEjectNoAutoPlayAnymore.Visible = True
                    Else
                        btnEjectNoAutoPlayAnymore.Visible = False
                    End If

                    ' The countdown is copied as the label shows it; GetCountDownInfo later
                    ' replaces it with "- " plus the player's CountDownValue.
                    mCountDown = .lblCountDown.Text

                    picAlbum.Image = mTag.AlbumImage

                    ' A request shows the requester in picInfo and the request text in picInfo2,
                    ' starting the alternation from 15 (see timerMoveColors_Tick).
                    If mTag.IsUserRequest Then
                        picInfo.Image = GeneralFunctions.CreateBitmap("Requested by " & mTag.RequestUser, False)
                        picInfo2.Image = GeneralFunctions.CreateBitmap(mTag.RequestText, False)
                        picInfo2.Visible = False
                        picInfo.Visible = True
                        iShowInfoTimer2 = 15
                    Else
                        iShowInfoTimer2 = 0
                        iShowInfoTimer = -1
                        picInfo.Visible = False
                        picInfo2.Visible = False
                    End If


                    ' A YouTube track is played by the page itself, so IsYoutube blocks
                    ' MuteYouTube and lyrics; a local video goes full screen in its player and the
                    ' browser is hidden.
                    If mTag.IsYoutubeVideo Then
                        ExtWeb.Visible = True
                        IsYoutube = True
                    ElseIf mTag.IsVideo Then
                        bIsVideo = True
                        IsYoutube = False
                        StopInternetBrowser()
                        ExtWeb.Visible = False
                        .Fullscreen()
                    Else
                        IsYoutube = False
                        YouTubeCurrentID = ""
                        If My.Settings.YouTube Then
                            ' A search starts only when artist plus stripped title differs from
                            ' the last one, hiding the previous video meanwhile.
                            If mTag.Artist & " " & GeneralFunctions.StripTitle(mTag.Title) <> sYouTubeSearchText Then
                                btnYoutube.Visible = False
                                StopInternetBrowser()
                                ExtWeb.Visible = False
                                picAlbum.Visible = True
                                sYouTubeSearchText = mTag.Artist & " " & GeneralFunctions.StripTitle(mTag.Title)

                                ' The search runs on a below-normal background thread; Tube calls
                                ' YouTubeVideoFound with the results, which marshals back to the
                                ' UI thread.
                                Dim YouTubeSearch As New Tube(mTag, AddressOf YouTubeVideoFound)
                                Dim thrdYouTubeSearch As New System.Threading.Thread(AddressOf YouTubeSearch.GetYouTubeHTML)
                                thrdYouTubeSearch.Name = "YouTube"
                                thrdYouTubeSearch.Priority = Threading.ThreadPriority.BelowNormal
                                thrdYouTubeSearch.Start()
                            End If
                        Else
                            ExtWeb.Visible = False
                        End If

                        ' SearchLyrics ignores a repeat of the same artist and title itself, so
                        ' calling it on every GetInfo is cheap.
                        If My.Settings.AutoLyrics Then
                            SearchLyrics(mTag.Artist, mTag.Title)
                        End If
                    End If

                End With
            Catch ex As Exception
                ' A failure while reading the active player returns False before the coming-up
                ' part is touched.
                Return False
            End Try

            ' Second Block (currently playing from list)
            With WMP2BLock
                ' A track that has ended does not play again: as for a player with no track,
                ' nothing is shown as coming up.
                If .MediaTags Is Nothing Or .bMediaEnded Then
                    m2Tag = Nothing
                    picComingUp.Visible = False
                    Me.Invalidate()
                    Return False
                End If

                m2Tag = .MediaTags
                ' The coming-up picture is shown only when the setting allows it, and not over the
                ' full-screen YouTube page.
                If My.Settings.KioskShowUpcoming Then
                    picComingUp.Image = m2Tag.AlbumImage
                    If Not bYouTubeFullScreen Then
                        picComingUp.Visible = True
                    End If
                Else
                    picComingUp.Visible = False
                End If

                If m2Tag.IsVideo Then
                    bIsVideo = True
                End If
            End With

        Catch ex As Exception
            ' An error here jumps to GetOut, which clears the locals and falls out of the
            ' function, returning False.
            GoTo GetOut
        End Try

        Me.Invalidate()

        Return True

GetOut:
        WMP1Block = Nothing
        WMP2BLock = Nothing

    End Function

    ''' <summary>
    ''' Re-enters itself through Invoke when called off the UI thread, since the browser may only be
    ''' changed on the thread that owns it.
    ''' </summary>
    Private Sub HideExtWeb()
        If Me.InvokeRequired Then
            Dim d As New delHideExtweb(AddressOf HideExtWeb)
            Me.Invoke(d)
        Else
            ExtWeb.Visible = False
        End If
    End Sub
    Private Delegate Sub delHideExtweb()

    ''' <summary>
    ''' Callback from the YouTube search thread; a hidden kiosk discards the results.
    ''' </summary>
    Private Sub YouTubeVideoFound(ByVal sURL As List(Of String))
        If Not Me.Visible Then
            Exit Sub
        End If

        If Me.InvokeRequired Then
            Dim d As New YouTubeCallBack(AddressOf YouTubeVideoFound)
            ' Both branches marshal the same call; a failing Invoke is ignored only when there
            ' were results.
            If sURL.Count = 0 Then
                Me.Invoke(d, New Object() {sURL})
            Else

                Try
                    Me.Invoke(d, New Object() {sURL})
                Catch exp As Exception
                End Try
            End If
        Else
            ' A non-empty list becomes the current one and its first id is shown; an empty list
            ' hides the browser.
            If sURL IsNot Nothing Then
                If sURL.Count > 0 Then
                    sYouTubeVideosList = sURL
                    ExtWeb.Tag = sYouTubeVideosList(0)
                    ShowYouTube()
                Else
                    HideExtWeb()
                End If
            End If

        End If
    End Sub



    ''' <summary>
    ''' Mutes the page first so the players keep their sound while the next video loads.
    ''' </summary>
    Private Sub btnYouTubeNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYouTubeNext.Click
        Try
            MuteYouTube()

            Dim sCurrentURL As String = CStr(ExtWeb.Tag)
            Dim iCurPos As Integer
            Dim sNextURL As String
            Dim iNewPos As Integer

            ' When the current id is not in the list the loop ends with iCurPos equal to Count,
            ' which wraps to the first video like the last one does.
            For iCurPos = 0 To sYouTubeVideosList.Count - 1
                If sYouTubeVideosList(iCurPos) = sCurrentURL Then
                    Exit For
                End If
            Next

            ' With three videos, index 2 wraps to 0 and index 0 moves to 1; an empty list fails on
            ' the index below and the outer handler drops the click.
            If iCurPos >= sYouTubeVideosList.Count - 1 Then
                iNewPos = 0
            Else
                iNewPos = iCurPos + 1
            End If
            sNextURL = sYouTubeVideosList(iNewPos)
            ExtWeb.Tag = sNextURL

            ' Without a document the host page is loaded with the id; otherwise its loadVideo
            ' script swaps the video in place and mute keeps it silent.
            If ExtWeb.Document Is Nothing Then
                ExtWeb.Navigate("http://www.player-host.example/youtube.htm?videoID=" & ExtWeb.Tag & "&startMuted=0")
            Else
                Try
                    ExtWeb.Document.InvokeScript("loadVideo", New Object() {ExtWeb.Tag})
                    ExtWeb.Document.InvokeScript("mute")
                Catch ex As Exception
                    ExtWeb.Navigate("http://www.player-host.example/youtube.htm?videoID=" & ExtWeb.Tag & "&startMuted=0")
                    ' Navigate
                Finally
                End Try
            End If

            btnYoutube.Visible = True

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Called each second by timerMoveColors_Tick; it detects a change of active player and
    ''' refreshes the countdown text.
    ''' </summary>
    Public Sub GetCountDownInfo()
        Try
            Dim MP As PlayerControl
            Dim WMPIndex As Integer

            If frmMain.WMP1.IsActive Then
                MP = frmMain.WMP1
                WMPIndex = 1
            ElseIf frmMain.WMP2.IsActive Then
                MP = frmMain.WMP2
                WMPIndex = 2
            Else
                MP = Nothing
                WMPIndex = 0
            End If

            ' A change of active player reloads everything through GetInfo; with no active player
            ' the kiosk hides.
            If WMPIndex <> iCurrentActivePlayer Then
                iCurrentActivePlayer = WMPIndex
                If WMPIndex > 0 Then
                    GetInfo()
                Else
                    Me.Hide()
                End If
            End If

            ' With no active player MP is Nothing, so these reads throw and the empty handler
            ' leaves mCountDown unchanged.
            With MP
                iCurPosInSeconds = .GetPlayPosition
                mCountDown = "- " & .CountDownValue
            End With
            MP = Nothing

        Catch ex As Exception

        End Try

    End Sub




    Private Sub frmKiosk_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing by the user only hides the form and cancels the close, keeping the instance for
        ' the next show; other close reasons go through.
        If e.CloseReason = Windows.Forms.CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub frmKiosk_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Media keys are forwarded to frmMain's remote-control commands and echoed as remote text.
        Select Case CType(e.KeyCode, Keys)


            Case Keys.MediaPlayPause
                If frmMain.WMP1.IsPlaying Or frmMain.WMP2.IsPlaying Then
                    frmMain.RC_Pause()
                    GeneralFunctions.fRemoteControlCommands.RemoteText("Pause")
                Else
                    frmMain.RC_Play()
                    GeneralFunctions.fRemoteControlCommands.RemoteText("Play")
                End If

                e.Handled = True

            Case Keys.MediaNextTrack
                frmMain.RC_Skip()
                GeneralFunctions.fRemoteControlCommands.RemoteText("Skip")
                e.Handled = True

            Case Keys.MediaPreviousTrack
                GeneralFunctions.fRemoteControlCommands.RemoteText("Cue")
                frmMain.RC_Cue()
                e.Handled = True

            Case Keys.MediaStop
                GeneralFunctions.fRemoteControlCommands.RemoteText("Stop")
                frmMain.RC_Stop()
                e.Handled = True

        End Select

        ' Any key, media or not, then hides the kiosk and returns to the main form's search.
        Me.Hide()
        frmMain.MediaPanel.SearchEmpty()

    End Sub

    Private Sub frmKiosk_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If My.Settings.KioskShowOnSecondaryMonitor Then
            ' The loop leaves Scn on the first non-primary screen, or on the last screen listed
            ' when there is only the primary one.
            Dim Scn As Screen = Screen.PrimaryScreen()
            For Each Scn In Screen.AllScreens()
                If Scn.Primary = False Then Exit For
            Next
            Me.Bounds = Scn.Bounds
        Else
            Me.Left = 0
            Me.Top = 0
            Me.Width = My.Computer.Screen.Bounds.Width
            Me.Height = My.Computer.Screen.Bounds.Height
        End If

        ' The cover is a square half the form's height, centred on the first third of the width;
        ' at 1920 × 1080 it is 540 px wide with its left edge at 640 - 270 = 370.
        picAlbum.Height = CInt(Me.Height / 2)
        picAlbum.Width = picAlbum.Height
        picAlbum.Left = CInt(Me.Width / 3 - (picAlbum.Width / 2))
        With picInfo
            .Width = picAlbum.Width
            .Height = picAlbum.Height
            ' Both request pictures have the cover's size and sit 25 px from the right edge, one
            ' over the other, so the timer can swap them.
            .Left = Me.Width - .Width - 25
        End With
        With picInfo2
            .Width = picAlbum.Width
            .Height = picAlbum.Height
            .Left = Me.Width - .Width - 25
        End With

        ' Low screens raise the cover: at 768 px high the top is 768 / 3.5 - 192, about 27; at
        ' 1080 px it is 1080 / 2.5 - 270 = 162.
        If Me.Height < 800 Then
            picAlbum.Top = CInt((Me.Height / 3.5) - (picAlbum.Height / 2))
            picInfo.Top = picAlbum.Top
            picInfo2.Top = picAlbum.Top
            bSmallScreen = True

        Else
            picAlbum.Top = CInt((Me.Height / 2.5) - (picAlbum.Height / 2))
            picInfo.Top = picAlbum.Top
            picInfo2.Top = picAlbum.Top
            bSmallScreen = False
        End If


        ' The button column sits 5 px left of the cover: CD cover at its top, then lyrics, YouTube
        ' and FX one button height apart.
        btnYoutube.Left = CInt(picAlbum.Left - btnYoutube.Width - 5)
        btnYoutube.Top = CInt(picAlbum.Top + btnYoutube.Height * 2)

        btnCDCover.Top = picAlbum.Top
        btnCDCover.Left = btnYoutube.Left

        btnLyrics.Left = btnYoutube.Left
        btnLyrics.Top = CInt(picAlbum.Top + btnYoutube.Height)
        btnFX.Left = btnYoutube.Left
        btnFX.Top = CInt(picAlbum.Top + btnYoutube.Height * 3)

        ExtWeb.Left = picAlbum.Left
        ' On large screens the browser extends 100 px above the cover, and its width is 4/3 of its
        ' height, so 640 px high gives 853 px wide.
        If bSmallScreen Then
            ExtWeb.Top = CInt(picAlbum.Top)
            ExtWeb.Height = picAlbum.Height
        Else
            ExtWeb.Top = CInt(picAlbum.Top - 100)
            ExtWeb.Height = CInt(picAlbum.Height + 100)
        End If
        ExtWeb.Width = CInt(ExtWeb.Height * 4 / 3)

        recYouTubeRectangle = ExtWeb.Bounds

        ' Dimensions same as YouTube
        picFX.Bounds = recYouTubeRectangle
        ' picFX gets the browser's bounds so a visualisation replaces the video in the same place,
        ' and both rectangles are kept for restoring.
        recPicFXRectangle = picFX.Bounds
        Me.BackColor = GeneralFunctions.cKioskColor2
    End Sub


    Private Sub btnEject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEject.Click
        frmMain.btnMixerSkipPerformClick()
    End Sub
    Private Sub btnEjectNoAutoPlayAnymore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEjectNoAutoPlayAnymore.Click
        ' Marks the active player's current media with AutoPlayCount -1 before skipping to the
        ' next track.
        If frmMain.WMP1.IsActive Then
            frmMain.WMP1.currentMedia.AutoPlayCount = -1
        ElseIf frmMain.WMP2.IsActive Then
            frmMain.WMP2.currentMedia.AutoPlayCount = -1
        End If
        frmMain.btnMixerSkipPerformClick()

    End Sub
#Region "Eject key"
    Private Sub btneject_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnEject.MouseDown
        btnEject.Image = My.Resources.ResourcesImages.SkipForwardPressed
    End Sub

    Private Sub btnMixerSkip_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEject.MouseHover
        If Not frmMain.bFadeInProgress Then
            btnEject.Image = My.Resources.ResourcesImages.SkipForwardHot
        Else
            ' While a fade runs the skip button shows its red image.
            btnEject.Image = My.Resources.ResourcesImages.SkipForwardNormalRed
        End If
    End Sub

    Private Sub btnMixerSkip_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEject.MouseLeave, btnEject.MouseUp
        If Not frmMain.bFadeInProgress Then
            btnEject.Image = My.Resources.ResourcesImages.SkipForwardNormal
        Else
            btnEject.Image = My.Resources.ResourcesImages.SkipForwardNormalRed
        End If
    End Sub

#End Region
#Region "YouTube"
    Private Sub btnHideYouTube_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHideYouTube.Click
        MuteYouTube()
        StopInternetBrowser()
        ExtWeb.Visible = False
        btnHideYouTube.Visible = False
    End Sub

#End Region

    Public Sub ShowInfo(ByVal sTitle As String, ByVal sText1 As String, ByVal stext2 As String)
        sInfoCaption = sTitle
        sInfoText1 = sText1
        sInfoText2 = stext2
        iShowInfoTimer = My.Settings.KioskInfoTimer

        ' picInfo shows the caption as a bitmap while OnPaint draws the full text; a positive
        ' iShowInfoTimer also pauses the request alternation in timerMoveColors_Tick.
        bmpInfo = GeneralFunctions.CreateBitmap(sInfoCaption, False)
        picInfo.Image = bmpInfo
        picInfo.Visible = True

    End Sub

#Region "YoutubeCode"
    Private Sub ExtWeb_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtWeb.GotFocus
        ' Each time the browser gets focus, the page source is copied to the clipboard.
        Clipboard.SetText(ExtWeb.DocumentText)
    End Sub

    Private Sub ExtWeb_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtWeb.SizeChanged
        ' In full screen the page controls line up on the form's right edge and the side buttons
        ' move to x 0.
        If bYouTubeFullScreen Then
            btnHideYouTube.Left = Me.Bounds.Left + Me.Bounds.Width - btnHideYouTube.Width
            btnHideYouTube.Top = ExtWeb.Top
            btnYouTubeNext.Top = btnHideYouTube.Top + btnHideYouTube.Height
            btnYouTubeNext.Left = btnHideYouTube.Left
            btnYouTubeVolume.Left = btnHideYouTube.Left
            btnYouTubeVolume.Top = btnYouTubeNext.Top + btnYouTubeNext.Height
            btnYouTubeFullScreen.Top = Me.Bounds.Top
            btnYouTubeFullScreen.Left = btnYouTubeVolume.Left
            btnYouTubeFullScreen.BringToFront()
            btnLyricsStop.Left = Me.Bounds.Left + Me.Bounds.Width - btnHideYouTube.Width
            btnLyricsFaster.Left = btnLyricsStop.Left
            btnLyricsSlower.Left = btnLyricsStop.Left
            btnYoutube.Left = 0
            btnCDCover.Left = 0
            btnLyrics.Left = 0
            btnFX.Left = 0
        Else
            ' Otherwise the column starts four button heights above the browser's bottom, so the
            ' fourth button, full screen, ends level with it.
            btnHideYouTube.Left = ExtWeb.Left + ExtWeb.Width + 10
            btnHideYouTube.Top = ExtWeb.Top + ExtWeb.Height - (4 * btnHideYouTube.Height)

            btnYouTubeNext.Top = btnHideYouTube.Top + btnHideYouTube.Height
            btnYouTubeNext.Left = btnHideYouTube.Left

            btnYouTubeVolume.Left = btnHideYouTube.Left
            btnYouTubeVolume.Top = btnYouTubeNext.Top + btnYouTubeNext.Height

            btnYouTubeFullScreen.Top = btnYouTubeVolume.Top + btnYouTubeVolume.Height
            btnYouTubeFullScreen.Left = btnYouTubeVolume.Left

            btnLyricsStop.Left = btnHideYouTube.Left
            btnLyricsFaster.Left = btnHideYouTube.Left
            btnLyricsSlower.Left = btnHideYouTube.Left
            btnYoutube.Left = CInt(picAlbum.Left - btnYoutube.Width - 5)
            btnLyrics.Left = btnYoutube.Left
            btnCDCover.Left = btnYoutube.Left
            btnFX.Left = btnYoutube.Left
        End If
    End Sub

    ''' <summary>
    ''' Showing the browser hides the cover and moves the rating under the browser's right corner.
    ''' Hiding it mutes a loaded page that was unmuted, which gives the players their sound back,
    ''' marks the page as muted, restores the cover, hides every overlay button and leaves full
    ''' screen.
    ''' </summary>
    Private Sub ExtWeb_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtWeb.VisibleChanged

        If ExtWeb.Visible Then
            picAlbum.Visible = False
            ratCurrent.Left = CInt(ExtWeb.Left + ExtWeb.Width - ratCurrent.Width)
            ratCurrent.Top = CInt(ExtWeb.Top + ExtWeb.Height)

        Else
            ' Only a page that has loaded text can be muted; VisibleChanged fires during hiding as
            ' well as showing.
            If ExtWeb.DocumentText.Length > 0 Then
                If Not bYouTubeMuted Then MuteYouTube()
                bYouTubeMuted = True
                btnYouTubeVolume.Image = My.Resources.ResourcesImages.Volume1
            End If

            picAlbum.Visible = True

            btnHideYouTube.Visible = False
            btnYouTubeNext.Visible = False
            btnYouTubeVolume.Visible = False
            btnYouTubeFullScreen.Visible = False
            btnLyricsStop.Visible = False
            btnLyricsFaster.Visible = False
            btnLyricsSlower.Visible = False

            ' YouTubeFullScreen toggles, so here it leaves full screen.
            If bYouTubeFullScreen Then YouTubeFullScreen()

        End If
    End Sub
#End Region
    Private Sub picAlbum_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles picAlbum.VisibleChanged
        If picAlbum.Visible Then
            ' The rating sits under the cover's right corner whenever the cover is shown.
            ratCurrent.Left = CInt(picAlbum.Left + picAlbum.Width - ratCurrent.Width)
            ratCurrent.Top = CInt(picAlbum.Top + picAlbum.Height)
        End If
    End Sub

    Private Sub ratCurrent_RatingChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ratCurrent.RatingChanged
        ' Rating changes go to the active player's rating control, and ChangeRating applies them
        ' there.
        If frmMain.WMP1.IsActive Then
            frmMain.WMP1.ratEffectiveRating.RatingUserValue = ratCurrent.RatingUserValue
            frmMain.WMP1.ratEffectiveRating.RatingValue = ratCurrent.RatingValue
            frmMain.WMP1.ChangeRating()
        ElseIf frmMain.WMP2.IsActive Then
            frmMain.WMP2.ratEffectiveRating.RatingUserValue = ratCurrent.RatingUserValue
            frmMain.WMP2.ratEffectiveRating.RatingValue = ratCurrent.RatingValue
            frmMain.WMP2.ChangeRating()
        End If
    End Sub


#Region "Volume Control"

    Private Sub btnYouTubeVolume_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnYouTubeVolume.Click
        ' Toggles between page sound and player sound through UnMuteYouTube and MuteYouTube.
        If bYouTubeMuted Then
            UnMuteYouTube()
        Else
            MuteYouTube()
        End If
    End Sub

    ''' <summary>
    ''' This does nothing while the playing track is itself a YouTube video. Muting the page calls
    ''' MutePlayers(False) and unmuting calls MutePlayers(True), so sound switches between the main
    ''' players and the page. A missing document is ignored by both.
    ''' </summary>
    Private Sub MuteYouTube()
        ' A YouTube track's sound comes from the page, so it must not be muted here.
        If IsYoutube Then
            Exit Sub
        End If
        Try
            ExtWeb.Document.InvokeScript("mute")
            btnYouTubeVolume.Image = My.Resources.ResourcesImages.Volume1

            frmMain.MutePlayers(False)

            bYouTubeMuted = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub UnMuteYouTube()
        ' Unmuting silences the main players through MutePlayers(True); without a document there
        ' is nothing to unmute.
        If ExtWeb.Document Is Nothing Then Exit Sub
        ExtWeb.Document.InvokeScript("unMute")
        btnYouTubeVolume.Image = My.Resources.ResourcesImages.Volume1Muted

        frmMain.MutePlayers(True)

        bYouTubeMuted = False
    End Sub

    Private Sub frmKiosk_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged, Me.SizeChanged
        ' Both players place their video windows relative to ExtWeb, so moving or resizing the
        ' kiosk moves them too.
        frmMain.WMP1.ResizeVideoWindow(ExtWeb, frmMain.WMP1.fNewVideo)
        frmMain.WMP2.ResizeVideoWindow(ExtWeb, frmMain.WMP2.fNewVideo)
    End Sub

    Private Sub frmKiosk_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Hiding stops the once-a-second refresh and mutes the page so the players are heard
        ' again.
        If Me.Visible = False Then
            timerMoveColors.Stop()
            MuteYouTube()
        Else
            ' Bounds are set again on each show, as in Load, in case the screen setting or layout
            ' changed since.
            If My.Settings.KioskShowOnSecondaryMonitor Then
                Dim Scn As Screen = Screen.PrimaryScreen()
                For Each Scn In Screen.AllScreens()
                    If Scn.Primary = False Then Exit For
                Next
                Me.Bounds = Scn.Bounds
            Else
                Me.Left = 0
                Me.Top = 0
                Me.Width = My.Computer.Screen.Bounds.Width
                Me.Height = My.Computer.Screen.Bounds.Height
            End If

            ' Data is loaded before the timer starts so the first paint already shows the current
            ' tracks.
            GetInfo()
            timerMoveColors.Interval = 1000
            timerMoveColors.Start()
        End If
    End Sub

    Private Sub btnYouTubeFullScreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnYouTubeFullScreen.Click
        YouTubeFullScreen()
    End Sub

    Private Sub YouTubeFullScreen()

        ' Leaving restores the saved bounds and the controls that full screen hid, then
        ' invalidates because OnPaint drew nothing meanwhile.
        If bYouTubeFullScreen Then
            bYouTubeFullScreen = False
            ExtWeb.Bounds = recYouTubeRectangle
            picComingUp.Visible = True
            ratCurrent.Visible = True
            btnFX.Visible = True
            Me.Invalidate()

        Else
            bYouTubeFullScreen = True
            ' Entering makes the browser cover the whole form on a black background with the
            ' full-screen button on top.
            ExtWeb.SuspendLayout()
            ExtWeb.Top = 0
            ExtWeb.Height = Me.Bounds.Height
            ExtWeb.Width = Me.Bounds.Width
            ExtWeb.Left = 0
            ExtWeb.ResumeLayout()
            Me.BackColor = Color.Black

            picComingUp.Visible = False
            ratCurrent.Visible = False
            btnFX.Visible = False
            btnYoutube.Visible = False
            btnYouTubeFullScreen.BringToFront()


        End If

    End Sub

    ''' <summary>
    ''' The browser takes key presses away from the form's KeyDown, so keys here leave full screen
    ''' or else hide the kiosk like KeyDown does.
    ''' </summary>
    Private Sub ExtWeb_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles ExtWeb.PreviewKeyDown
        If bYouTubeFullScreen Then
            YouTubeFullScreen()
        Else
            Me.Hide()
            frmMain.MediaPanel.SearchEmpty()
        End If
    End Sub

    Private Sub ExtWeb_NewWindow(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ExtWeb.NewWindow
        ' A request from the page to open a new window is cancelled and toggles full screen
        ' instead.
        e.Cancel = True
        YouTubeFullScreen()
    End Sub

#End Region
#End Region

#Region "Lyrics"

    Public Sub SearchLyrics(ByVal sArtist As String, ByVal sTitle As String)
        ' The last stripped artist and title are kept between calls so a repeated search is
        ' skipped.
        Static sPrevArtist As String = ""
        Static sPrevTitle As String = ""

        sArtist = GeneralFunctions.StripTitle(sArtist)
        sTitle = GeneralFunctions.StripTitle(sTitle)

        If sArtist = sPrevArtist And sTitle = sPrevTitle Then
            Exit Sub
        End If

        sPrevArtist = sArtist
        sPrevTitle = sTitle

        ' The search runs on a below-normal background thread and reports through LyricsFound.
        Dim GetLyric = New GetLyrics(sArtist, sTitle, AddressOf LyricsFound)
        Dim thrdLyric = New Threading.Thread(AddressOf GetLyric.SearchLyric)
        thrdLyric.Name = "Lyrics Search: " & sArtist & "-" & sTitle
        thrdLyric.Priority = Threading.ThreadPriority.BelowNormal
        thrdLyric.Start()


    End Sub

    Private Sub LyricsFound(ByVal sLyrics As String)

        ' Marshals to the UI thread before touching controls.
        If Me.InvokeRequired Then
            Dim d As New LyricsCallBack(AddressOf LyricsFound)
            Me.Invoke(d, New Object() {sLyrics})
        Else

            ' Lyrics are kept only when some were found and the track is not a YouTube video,
            ' since the browser is then in use for the track.
            If sLyrics.Length > 0 And Not IsYoutube Then
                sFoundLyrics = sLyrics
                btnLyrics.Visible = True
                If bAutoShowLyrics Then
                    ShowLyrics()
                End If

            Else
                sFoundLyrics = ""
                btnLyrics.Visible = False
            End If
        End If
    End Sub

    Private Sub ShowLyrics()


        ' The visualisation occupies the same area as the browser, so it is stopped first.
        StopFX()

        Dim sStr As String = My.Settings.LyricsHTML

        If sFoundLyrics.Length > 0 Then
            ' The template's %HEIGHT% and %WIDTH% take the browser size, e.g. "640px" and "853px",
            ' and %TEXT% takes the HTML-encoded lyrics so their characters show as text.
            sStr = sStr.Replace("%HEIGHT%", ExtWeb.Height.ToString & "px").Replace("%WIDTH%", ExtWeb.Width.ToString & "px")
            sStr = sStr.Replace("%TEXT%", System.Net.WebUtility.HtmlEncode(sFoundLyrics))

            ' Loading this page replaces any YouTube page, so a later ShowYouTube finds no
            ' loadVideo script and navigates afresh.
            ExtWeb.DocumentText = sStr
            blyricsVisible = True
        End If

    End Sub

    ''' <summary>
    ''' stopTimer and the other script names used below must exist in the LyricsHTML template.
    ''' A browser without a document (Mono's WebBrowser has none) is left alone, as in MuteYouTube.
    ''' </summary>
    Private Sub StopLyrics()
        If ExtWeb.Document IsNot Nothing Then ExtWeb.Document.InvokeScript("stopTimer")
    End Sub
    Private Sub StartLyrics()
        If ExtWeb.Document IsNot Nothing Then ExtWeb.Document.InvokeScript("startTimer")
    End Sub
    Private Sub IncreaseLyricsSpeed()
        If ExtWeb.Document IsNot Nothing Then ExtWeb.Document.InvokeScript("increaseInterval")
    End Sub
    Private Sub DecreaseLyricsSpeed()
        If ExtWeb.Document IsNot Nothing Then ExtWeb.Document.InvokeScript("decreaseInterval")
    End Sub

    Private Sub btnLyrics_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLyrics.Click
        If IsYoutube Then
            Exit Sub
        End If

        ' Mutes any YouTube page and swaps the video controls for the lyrics controls before the
        ' lyrics page loads.
        If Not ExtWeb.Visible Then ExtWeb.Visible = True
        MuteYouTube()
        ExtWeb.ScrollBarsEnabled = True

        btnHideYouTube.Visible = False
        btnYouTubeNext.Visible = False
        btnYouTubeVolume.Visible = False

        btnLyricsStop.Visible = True
        btnLyricsFaster.Visible = True
        btnLyricsSlower.Visible = True

        ShowLyrics()
    End Sub

    Private Sub btnLyricsSlower_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLyricsSlower.Click
        DecreaseLyricsSpeed()
    End Sub

    Private Sub btnLyricsFaster_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLyricsFaster.Click
        IncreaseLyricsSpeed()
    End Sub

    Private Sub btnLyricsStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLyricsStop.Click
        ' Any Tag other than "stopped", including the starting one, stops the scroll first; each
        ' click then alternates.
        If btnLyricsStop.Tag = "stopped" Then
            StartLyrics()
            btnLyricsStop.Tag = "started"
        Else
            StopLyrics()
            btnLyricsStop.Tag = "stopped"
        End If
    End Sub

    Private Sub HideLyrics()
        ' Hiding the browser triggers ExtWeb_VisibleChanged, which mutes the page, restores the
        ' cover and hides the buttons.
        ExtWeb.Visible = False
        StopLyrics()
        StopInternetBrowser()
        btnLyricsStop.Visible = False
        btnLyricsFaster.Visible = False
        btnLyricsSlower.Visible = False

        blyricsVisible = False
    End Sub
#End Region

    Private Sub btnCDCover_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCDCover.Click
        ShowCDCover()
    End Sub
    Public Sub ShowCDCover()

        ' The steps share one handler, so a failure skips the rest, but the cover is still shown.
        Try
            MuteYouTube()
            HideLyrics()
            StopFX()
            HideExtWeb()
        Catch ex As Exception
        End Try

        picAlbum.Visible = True

    End Sub

    Private Sub btnYoutube_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnYoutube.Click

        StopFX()

        ' Replays the first found video for a normal track, muted, which also leaves the players'
        ' sound on through MuteYouTube.
        If Not IsYoutube Then
            If sYouTubeVideosList IsNot Nothing Then
                If sYouTubeVideosList.Count > 0 Then
                    ExtWeb.Tag = sYouTubeVideosList(0)
                    ShowYouTube()
                    MuteYouTube()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Needs a non-empty sYouTubeVideosList; an empty first id hides the browser and the YouTube
    ''' button.
    ''' </summary>
    Public Sub ShowYouTube()
        If sYouTubeVideosList(0).Length > 0 Then

            ' The lyrics page and the video share the browser, so the lyrics are closed first.
            If blyricsVisible Then
                HideLyrics()
            End If

            ExtWeb.ScrollBarsEnabled = False
            ExtWeb.Visible = True

            btnHideYouTube.Visible = True
            btnYouTubeNext.Visible = True
            btnYouTubeVolume.Visible = True
            btnYouTubeFullScreen.Visible = True

            If ExtWeb.Document Is Nothing Then
                ExtWeb.Navigate("http://www.player-host.example/youtube.htm?videoID=" & ExtWeb.Tag & "&startMuted=0")
            Else
                Try
                    ' An already loaded player page is reused through loadVideo and muted; any
                    ' other page, such as lyrics, is replaced by navigating.
                    If ExtWeb.DocumentText.ToLower.Contains("loadvideo") Then
                        ExtWeb.Document.InvokeScript("loadVideo", New Object() {ExtWeb.Tag})
                        ExtWeb.Document.InvokeScript("mute")
                    Else
                        ExtWeb.Navigate("http://www.player-host.example/youtube.htm?videoID=" & ExtWeb.Tag & "&startMuted=0")
                    End If
                Catch ex As Exception
                    ExtWeb.Navigate("http://www.player-host.example/youtube.htm?videoID=" & ExtWeb.Tag & "&startMuted=0")

                Finally

                End Try
            End If

            btnYoutube.Visible = True
        Else
            ExtWeb.Visible = False
            btnYoutube.Visible = False
        End If
    End Sub

#Region "Youtube Control"
    ''' <summary>
    ''' IsYoutube is True while the current track is a YouTube video; YouTubeCurrentID is the id the
    ''' page was last told to play.
    ''' </summary>
    Private IsYoutube As Boolean = False
    Private YouTubeCurrentID As String = ""

    ''' <summary>
    ''' Plays a YouTube track through the page: unlike ShowYouTube it unmutes, because the track's
    ''' sound comes from the page.
    ''' </summary>
    Public Sub YouTubeStart(ByVal id As String)

        If blyricsVisible Then
            HideLyrics()
        End If

        ExtWeb.ScrollBarsEnabled = False
        ExtWeb.Visible = True

        btnHideYouTube.Visible = True
        btnYouTubeNext.Visible = True
        btnYouTubeVolume.Visible = True
        btnYouTubeFullScreen.Visible = True

        If ExtWeb.Document Is Nothing Then
            ExtWeb.Navigate("http://www.player-host.example/youtube.htm?videoID=" & id & "&Quality=large")
            YouTubeCurrentID = id
        Else
            Try
                If ExtWeb.DocumentText.ToLower.Contains("loadvideo") Then
                    ExtWeb.Document.InvokeScript("loadVideo", New Object() {id})
                    ExtWeb.Document.InvokeScript("unMute")
                Else
                    ExtWeb.Navigate("http://www.player-host.example/youtube.htm?videoID=" & id)
                End If
            Catch ex As Exception
                ExtWeb.Navigate("http://www.player-host.example/youtube.htm?videoID=" & id)

            Finally
                ' The id is recorded even when the script fails and the page is reloaded instead.
                YouTubeCurrentID = id
            End Try
        End If

        btnYoutube.Visible = True

    End Sub
    ''' <summary>
    ''' Seek, pause and stop commands for any other id than the current one are ignored.
    ''' </summary>
    Public Sub YouTubePosChange(ByVal iPos As Integer, ByVal id As String)
        If id <> YouTubeCurrentID Then Exit Sub
        If ExtWeb.Document IsNot Nothing Then
            ExtWeb.Document.InvokeScript("seekTo", New Object() {iPos})
        End If
    End Sub

    Public Sub YouTubePause(ByVal id As String)
        If id <> YouTubeCurrentID Then Exit Sub
        If ExtWeb.Document IsNot Nothing Then
            ExtWeb.Document.InvokeScript("pause")
        End If
    End Sub
    Public Sub YouTubePlay(ByVal id As String)
        ' Play for a new id loads that video rather than resuming the old one.
        If id <> YouTubeCurrentID Then
            YouTubeStart(id)
            Exit Sub
        End If
        If ExtWeb.Document IsNot Nothing Then
            ExtWeb.Document.InvokeScript("play")
        End If
    End Sub

    Public Sub YouTubeStop(ByVal id As String)
        If id <> YouTubeCurrentID Then Exit Sub
        If ExtWeb.Document IsNot Nothing Then
            Try
                ExtWeb.Document.InvokeScript("stopVideo")
            Catch ex As Exception

            End Try
        End If
    End Sub
#End Region

    Private Sub StopInternetBrowser()
        HideExtWeb()
    End Sub


    Private Sub btnFX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFX.Click

    End Sub

#Region "Visualizations"
    Private Sub ShowFX()
        Dim vis_file As String
        ' The plugin comes from the VisDLL setting, or the default file name when the setting is
        ' empty.
        If My.Settings.VisDLL <> "" Then
            vis_file = My.Settings.VisDLL
        Else
            vis_file = "blaze.dll"
        End If

        If File.Exists(vis_file) Then
            ' The plugin draws into picFX's window at its size; it is started and given the stream
            ' only when GetInfo has found a channel, and each timerFX tick then renders a frame.
            sfx = BassSfx.BASS_SFX_PluginCreate(vis_file, picFX.Handle, picFX.Width, picFX.Height, BASSSFXFlag.BASS_SFX_DEFAULT)
            If sfx <> 0 Then
                If strm <> 0 Then
                    If BassSfx.BASS_SFX_PluginStart(sfx) Then
                        hVisDC = picFX.CreateGraphics().GetHdc()
                        BassSfx.BASS_SFX_PluginSetStream(sfx, strm)
                        timerFX.Start()
                    End If
                End If
            End If
        End If
    End Sub


    Private Sub BrowseFX()
        Dim browse As New OpenFileDialog
        browse.ShowDialog()
        ' A cancelled dialog gives a file name that does not exist, so nothing changes.
        Dim vis_file As String = browse.FileName

        If File.Exists(vis_file) Then
            sfx = BassSfx.BASS_SFX_PluginCreate(vis_file, picFX.Handle, picFX.Width, picFX.Height, BASSSFXFlag.BASS_SFX_DEFAULT)
            If sfx <> 0 Then
                If strm <> 0 Then
                    ' The choice is saved to VisDLL only after the plugin was created and a stream
                    ' exists, so a failed file is not remembered.
                    My.Settings.VisDLL = vis_file
                    If BassSfx.BASS_SFX_PluginStart(sfx) Then
                        hVisDC = picFX.CreateGraphics().GetHdc()
                        BassSfx.BASS_SFX_PluginSetStream(sfx, strm)
                        timerFX.Start()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the running visualisation with the plugin named by VIS_name, which GetWMPVIS passes
    ''' as a plugin class id.
    ''' </summary>
    Private Sub ChangeFX(ByVal VIS_name As String)

        StopFX()

        sfx = BassSfx.BASS_SFX_PluginCreate(VIS_name, picFX.Handle, picFX.Width, picFX.Height, BASSSFXFlag.BASS_SFX_DEFAULT)
        If sfx <> 0 Then
            If strm <> 0 Then
                picFX.Visible = True
                If BassSfx.BASS_SFX_PluginStart(sfx) Then
                    hVisDC = picFX.CreateGraphics().GetHdc()
                    BassSfx.BASS_SFX_PluginSetStream(sfx, strm)
                    timerFX.Start()
                End If
            End If
        End If
    End Sub

    Private Sub StopFX()
        ' picFX is hidden even when no plugin exists; with one, rendering and the plugin stop and
        ' picFX returns to its normal size.
        picFX.Visible = False

        If sfx <> 0 Then
            timerFX.Stop()
            BassSfx.BASS_SFX_PluginStop(sfx)
            picFX.Bounds = recPicFXRectangle
            bPicFXFullScreen = False
        End If

    End Sub

    Private Sub timerFX_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerFX.Tick

        ' During a fade a full-screen visualisation shrinks back so the kiosk shows the fade;
        ' bPicFXFullScreen stays True, so after the fade the branch below grows it again.
        If frmMain.bFadeInProgress Then
            If bPicFXFullScreen Then
                If picFX.Bounds <> recPicFXRectangle Then
                    picFX.Bounds = recPicFXRectangle
                    BassSfx.BASS_SFX_PluginResize(sfx, picFX.Width, picFX.Height)
                    Me.Invalidate()
                End If
            End If
        Else
            If bPicFXFullScreen Then
                ' Left other than 0 means picFX is still at its normal bounds, so it is stretched
                ' over the form and the plugin resized once.
                If picFX.Left <> 0 Then
                    With picFX
                        .Left = 0
                        .Top = 0
                        .Width = Me.Width
                        .Height = Me.Height
                        BassSfx.BASS_SFX_PluginResize(sfx, picFX.Width, picFX.Height)
                        Me.Invalidate()
                    End With
                End If
            End If

        End If


        Try
            ' A fresh Graphics is taken for each frame and disposed afterwards; any rendering
            ' error just skips the frame.
            Dim g As Graphics = picFX.CreateGraphics()
            Try
                BassSfx.BASS_SFX_PluginRender(sfx, strm, g.GetHdc())
            Finally
                If g IsNot Nothing Then
                    '  Free GDI resources.
                    DirectCast(g, IDisposable).Dispose()
                End If
            End Try
            Exit Sub

        Catch ex As Exception

        End Try
    End Sub

    Private Sub GetWMPVIS()
        Dim sfx_Number_max As Integer
        sfx_Number_max = BassSfx.BASS_SFX_WMP_GetPluginCount()
        ' Steps to the next plugin and wraps to 0 at the plugin count, so with three plugins the
        ' picks go 1, 2, 0, 1.
        sfx_Number = sfx_Number + 1

        If sfx_Number >= sfx_Number_max Then
            sfx_Number = 0
        End If
        Dim info As BASS_SFX_PLUGININFO = BassSfx.BASS_SFX_WMP_GetPlugin(sfx_Number)
        ChangeFX(info.clsid)
    End Sub

    ''' <summary>
    ''' Toggles the visualisation between its normal rectangle and the whole form, pausing rendering
    ''' while the plugin is resized.
    ''' </summary>
    Private Sub ResizeFX()
        timerFX.Stop()
        ' The normal rectangle starts at the cover's left edge, which is positive, so a positive
        ' Left means it is not full screen yet.
        If picFX.Left > 0 Then
            With picFX
                .Left = 0
                .Top = 0
                .Width = Me.Width
                .Height = Me.Height
                bPicFXFullScreen = True
            End With
        Else
            picFX.Bounds = recPicFXRectangle
            bPicFXFullScreen = False
        End If
        hVisDC = picFX.CreateGraphics().GetHdc()
        ' If the plugin cannot follow the new size, picFX goes back to its normal rectangle.
        If Not BassSfx.BASS_SFX_PluginResize(sfx, picFX.Width, picFX.Height) Then
            MsgBox("Could not resize vis")
            picFX.Bounds = recPicFXRectangle
            bPicFXFullScreen = False
        End If

        timerFX.Start()

    End Sub

    Private Sub picFX_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picFX.MouseDown
        ' A left click toggles full screen; any other button cycles through the plugins.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ResizeFX()
        Else
            GetWMPVIS()
        End If
    End Sub

    Private Sub btnFX_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnFX.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' A stopped render timer means no visualisation is running, so a left click starts one
            ' and the next stops it; other buttons open the file dialog.
            If timerFX.Enabled = False Then
                picFX.Visible = True
                picFX.BringToFront()
                ShowFX()
            Else
                StopFX()
            End If
        Else
            BrowseFX()
        End If
    End Sub

#End Region


    Private Sub frmKiosk_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Any click on the form hides the kiosk and returns to the main form's search.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Hide()
        Else
            Me.Hide()
        End If
        frmMain.MediaPanel.SearchEmpty()
    End Sub

End Class
