' Handles crossfading between the two players, the fader display, incoming search requests and
' form start-up. ExternalSearchCompleted may be raised on another thread; it hops to the UI thread
' and places the result in the playlist. StartFade picks a target player and starts the bgFader
' worker, whose loop reports the share of the fade still remaining every 20 ms. ProgressChanged
' turns those reports into trackbar moves, player activation and a bar drawn by DrawFaderProgress
' over the background that FaderPaint draws. RunWorkerCompleted snaps volumes and the trackbar to
' the target and resets the shared fade state (iFadeToPlayer, bFadeInProgress, bEjectAfterFade,
' iManualFade).
Imports System.Data.OleDb
Imports System.Web
Imports System.Security.Cryptography
Imports System.Windows.Forms.Integration
Imports Un4seen.Bass
Imports Google.GData.YouTube
Imports Google.GData.Client
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.ComponentModel
Imports Un4seen.Bass.AddOn.Vst
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports Gma.UserActivityMonitor

Partial Public Class frmMain
    Inherits GradientForm

    ''' <summary>
    ''' Places the URL found by an external search into the playlist, driven by -top, -next and
    ''' -noshow flags in sText, and reports the outcome in the info panel and the kiosk. A Nothing
    ''' URL means the search failed.
    ''' </summary>
    Private Sub ExternalSearchCompleted(ByVal sText As String, ByVal sUser As String, ByVal sURL As String, ByVal sSearch As String)
        'raised by the fileserver page as an event

        If Me.InvokeRequired Then
            ' The method calls back into itself through Invoke, so everything after the Else runs
            ' on the UI thread and may touch the list view and the players.
            Dim d As New ExternalSearchCallBack(AddressOf ExternalSearchCompleted)
            Me.Invoke(d, New Object() {sText, sUser, sURL, sSearch})
        Else
            If IsNothing(sURL) Then
                'search did not yield usable results
                ShowGeneralInfo("External Search Failed", "An external source tried to search for an item, but the search did not match anything. You can turn external search off in the settings dialog." & Chr(13) & Chr(10) & "The command line was: " & sSearch, "", "")
                If fKiosk.Visible Then
                    fKiosk.ShowInfo("REQUEST FAILED", "Request initiated by " & sUser, "Your search did not match anything")
                ElseIf My.Settings.ExternalSearchShowsKiosk Then
                    ShowKiosk()
                    fKiosk.ShowInfo("REQUEST FAILED", "Request initiated by " & sUser, "Your search did not match anything")
                End If
            Else
                ' Static, so it survives between calls and is shared by every request. It holds
                ' the last 20 distinct URLs, newest first, so a repeat of any of them is refused
                ' with an "Already requested" notice.
                Static PreviousRequests As New List(Of String)
                Dim i As Integer
                Dim li As ListViewItem
                Dim ShowType As String
                Dim bNoShow As Boolean
                Dim bAlreadyInList As Boolean
                Dim bAlreadyPlaying As Boolean
                Dim sInfo As String
                Dim k As Integer

                k = 0
                bNoShow = False
                bAlreadyInList = False
                bAlreadyPlaying = False
                sInfo = ""

                If PreviousRequests.Contains(sURL) Then
                    If fKiosk.Visible Then
                        fKiosk.ShowInfo("Already requested", "Request initiated by " & sUser, "This item was already requested")
                    ElseIf My.Settings.ExternalSearchShowsKiosk Then
                        ShowKiosk()
                        fKiosk.ShowInfo("Already requested", "Request initiated by " & sUser, "This item was already requested")
                    End If
                    'already requested this SAME request, do nothing
                    Exit Sub
                Else
                    'not in list yet, add it
                    PreviousRequests.Insert(0, sURL)
                    ' Trims the oldest entry at the end, keeping the list at 20 at most.
                    If PreviousRequests.Count > 20 Then PreviousRequests.RemoveAt(PreviousRequests.Count - 1)
                End If

                'parse -top or -next command from text
                If sText.ToLower.Contains("-top") Then
                    ' The match is case-insensitive but only these three spellings are removed
                    ' from the text stored with the item.
                    sText = sText.Replace("-top", "").Replace("-TOP", "").Replace("-Top", "")
                    ShowType = "-top"
                ElseIf sText.ToLower.Contains("-next") Then
                    sText = sText.Replace("-next", "").Replace("-Next", "").Replace("-NEXT", "")
                    ShowType = "-next"
                Else
                    ShowType = "-standard"
                End If

                'parse -noshow command from text
                If sText.ToLower.Contains("-noshow") Then
                    sText = sText.Replace("-noshow", "").Replace("-Noshow", "").Replace("-NOSHOW", "")
                    bNoShow = True
                End If

                'make new listviewitem for our search result
                li = New ListViewItem
                ' The empty item made on the line above is discarded; MakeLvItem builds the real
                ' one from the URL.
                li = GeneralFunctions.MakeLvItem(sURL)

                If bNoShow Then
                Else
                    ' With -noshow the item keeps the plain look and has no "REQUEST:" marker in
                    ' sub-item 7. The marker is what the playlist scan below uses to place later
                    ' requests behind it.
                    li.SubItems(3).Text = sUser 'add username to listviewitem
                    li.SubItems(7).Text = "REQUEST: user=[" & sUser & "] text=[" & sText & "] search=[" & sSearch & "] time=[" & Now().ToString & "]"
                    li = GeneralFunctions.MakeLvItemColored(li, Color.LightGreen)
                End If


                Try
                    ' If the idle player holds an auto-fill pick, the request is treated as -next.
                    ' Any exception in these checks is ignored and the parsed ShowType stays.
                    If WMP1.IsActive Then
                        If WMP2.currentMedia.IsAutoFill Then
                            'if we're actively running an autofill, force the pick to be next for player 2
                            ShowType = "-next"
                        End If
                    ElseIf WMP2.IsActive Then
                        If WMP1.currentMedia.IsAutoFill Then
                            'if we're actively running an autofill, force the pick to be next for player 1
                            ShowType = "-next"
                        End If
                    End If
                Catch ex As Exception
                End Try

                'check if this same item is currently playing in one of the players
                If WMP1.URL = sURL Then
                    bAlreadyInList = True
                    bAlreadyPlaying = True
                    sInfo = "Request already queued"
                ElseIf WMP2.URL = sURL Then
                    bAlreadyInList = True
                    bAlreadyPlaying = True
                    sInfo = "Request already queued"
                Else
                    ' Reached only when neither player holds this URL. The scan either finds the
                    ' URL already listed (li and k then point at that row) or leaves k one past
                    ' the last request row met before a match. Example: requests at rows 0 and 2
                    ' and no match give k = 3.
                    RemoveAutoPlayItems() 'first remove old search results
                    For i = 0 To lvPlayList.Items.Count - 1 'then check if this item was already in the playlist
                        If lvPlayList.Items(i).Tag = sURL Then
                            li = lvPlayList.Items(i)
                            bAlreadyInList = True
                            k = i
                            Exit For
                        ElseIf lvPlayList.Items(i).SubItems(7).Text.ToLower.Contains("request") Then
                            k = i + 1
                        End If
                    Next
                End If

                If Not bAlreadyInList Then 'if this item was not already in playlist
                    ' Only -top, or -next from the user named "vipuser", leave standard placement.
                    ' A -next from any other user falls through to the insert at k.
                    If ShowType = "-top" Then
                        QueueOnTop(li)
                    ElseIf ShowType = "-next" And sUser.ToLower = "vipuser" Then
                        'as a test
                        PlayNext(li)
                        bAlreadyPlaying = True
                        bAlreadyInList = True
                        sInfo = "New Request Coming Up"
                    Else
                        ' Inserting at k keeps requests in arrival order below earlier requests.
                        ' With no request rows k stays 0, so the item goes to the top.
                        lvPlayList.Items.Insert(k, li) 'at this new item 1 downfrom our last standing request
                        sInfo = "REQUEST"
                    End If
                Else
                    If bAlreadyPlaying Then
                        'do nothing
                    Else
                        If ShowType = "-next" And sUser.ToLower = "vipuser" Then
                            'as a test
                            PlayNext(li)
                            bAlreadyPlaying = True
                            bAlreadyInList = True
                            sInfo = "New Request Coming Up"
                        Else
                            ' An item already in the list is moved to the top rather than added
                            ' again; sInfo keeps its empty start value here.
                            li = lvPlayList.Items(k) 'get the already in list item
                            QueueOnTop(li) 'then move into place
                        End If
                    End If
                End If

                If Not bNoShow Then
                    ShowGeneralInfo("External Search Finished", "An external source has provided a search item which was found and the top most item is queued for playback. You can remove this item if you wish or otherwise manipulate it. You can turn external search off in the settings dialog.", "", "")
                    ' An open kiosk shows the notice at once. Otherwise the kiosk is only opened
                    ' when the setting allows it and there has been no user input for more than 10
                    ' seconds.
                    If fKiosk.Visible Then
                        fKiosk.ShowInfo(sInfo, "New request by " & sUser, li.Text & " - " & li.SubItems(1).Text)
                    ElseIf My.Settings.ExternalSearchShowsKiosk And IdleTracker.IdleTimeInSeconds > 10 Then
                        ShowKiosk()
                        fKiosk.ShowInfo(sInfo, "New request by " & sUser, li.Text & " - " & li.SubItems(1).Text)
                    End If
                End If
            End If
        End If
    End Sub

    Public Sub DrawFaderProgress(ByVal iPercent As Integer)
        Dim FaderImage As Bitmap
        Dim g As Graphics = Nothing
        Dim p As Pen = Nothing

        ' The reported value is the share of the fade still remaining, so it is inverted and the
        ' bar grows as the fade proceeds.
        iPercent = 100 - iPercent
        ' Example: a width of 200 and 30 percent remaining give iPercent 70 and a bar 200 / 100 *
        ' 70 - 1 = 139 pixels wide.
        Dim r As Rectangle = New Rectangle(1, 1, picFader.Width / 100 * iPercent - 1, picFader.Height - 1)

        FaderImage = New Bitmap(picFader.Width, picFader.Height)
        g = Graphics.FromImage(FaderImage)
        ' At 100 nothing is drawn, so the transparent bitmap hides the bar and leaves the
        ' background grid visible.
        If iPercent < 100 Then
            Dim b As SolidBrush = New SolidBrush(Color.FromArgb(190, 0, 74, 127))
            p = New Pen(Color.Blue)
            g.DrawRectangle(p, r)
            g.FillRectangle(b, r)
        End If

        If p IsNot Nothing Then
            p.Dispose()
        End If

        If g IsNot Nothing Then
            g.Dispose()
        End If

        ' Set as Image so it lies over the grid and curves that FaderPaint places in
        ' BackgroundImage.
        picFader.Image = FaderImage
    End Sub

    Public Sub FaderPaint()
        Dim iLeftMargin As Integer = 3
        Dim FaderImage As Bitmap
        Dim iLongestFadeSeconds As Integer = 0
        Dim g As Graphics = Nothing
        Dim p As Pen = Nothing
        Dim x1 As Integer, x2 As Integer, y1 As Integer, y2 As Integer, i As Integer

        FaderImage = New Bitmap(picFader.Width, picFader.Height)
        g = Graphics.FromImage(FaderImage)

        ' The grid scale follows the longest of the three fader settings, with 10 used when all
        ' are 0.
        If My.Settings.FaderInTime > iLongestFadeSeconds Then iLongestFadeSeconds = My.Settings.FaderInTime
        If My.Settings.FaderOutTime > iLongestFadeSeconds Then iLongestFadeSeconds = My.Settings.FaderOutTime
        If My.Settings.FaderTotalTime > iLongestFadeSeconds Then iLongestFadeSeconds = My.Settings.FaderTotalTime
        If iLongestFadeSeconds = 0 Then iLongestFadeSeconds = 10

        p = New Pen(Color.FromArgb(180, 0, 166, 0))
        ' One vertical line per second of the longest setting. The Step is rounded to an Integer;
        ' a width of 200 and a longest setting of 10 give lines at 0, 20, ..., 200.
        For i = 0 To FaderImage.Width Step (FaderImage.Width / iLongestFadeSeconds)
            x1 = i
            y1 = 0
            x2 = i
            y2 = FaderImage.Height
            g.DrawLine(p, x1, y1, x2, y2)
        Next

        ' Three horizontal lines: top, middle and bottom.
        For i = 0 To FaderImage.Height Step (FaderImage.Height / 2)
            x1 = 0
            y1 = i
            x2 = FaderImage.Width
            y2 = i
            g.DrawLine(p, x1, y1, x2, y2)
        Next

        'edges
        g.DrawLine(p, picFader.Width - 1, 0, picFader.Width - 1, picFader.Height - 1)
        ' The last grid lines fall at x = Width and y = Height, just outside the bitmap, so the
        ' right and bottom edges are drawn at Width - 1 and Height - 1 instead.
        g.DrawLine(p, 0, picFader.Height - 1, picFader.Width - 1, picFader.Height - 1)

        'fades
        Dim b As Integer = picFader.Width 'faderwidth
        Dim c1 As Color
        Dim c2 As Color

        ' c1 always belongs to player 1 and c2 to player 2. Which of them gets the active colour
        ' follows the player that is active now.
        If WMP1.IsActive Then
            c1 = cActivePlayerColor
            c2 = cInactivePlayerColor
        Else
            c2 = cActivePlayerColor
            c1 = cInactivePlayerColor
        End If

        ' Gapless mode has no ramps: each player gets a flat bracket in its own half, player 1 on
        ' the left and player 2 on the right.
        If bGapless Then
            x1 = iLeftMargin
            x2 = (FaderImage.Width / 2) - 1
            y1 = iLeftMargin
            y2 = FaderImage.Height - iLeftMargin
            p = New Pen(c1, 2)
            g.DrawLine(p, x1, y1, x2, y1) 'top line
            g.DrawLine(p, x2, y1, x2, y2) 'left line
            x1 = (FaderImage.Width / 2) + 1
            x2 = FaderImage.Width - iLeftMargin
            y1 = iLeftMargin
            y2 = FaderImage.Height - iLeftMargin
            p = New Pen(c2, 2)
            g.DrawLine(p, x1, y1, x2, y1) 'top line
            g.DrawLine(p, x1, y1, x1, y2) 'right line
        ElseIf bSingleMode Then
            ' Single mode draws only player 1's half.
            x1 = iLeftMargin
            x2 = (FaderImage.Width / 2) - 1
            y1 = iLeftMargin
            y2 = FaderImage.Height - iLeftMargin
            p = New Pen(c1, 2)
            g.DrawLine(p, x1, y1, x2, y1) 'top line
            g.DrawLine(p, x2, y1, x2, y2) 'left line
        Else
            ' Crossfade view: player 1 ramps up from bottom-left over FaderInTime, then stays at
            ' full volume.
            x1 = iLeftMargin
            ' End of player 1's ramp. Width 200, FaderInTime 3 and a longest setting of 10 give 3 + 60 -
            ' 2 = 61.
            x2 = iLeftMargin + CInt(b * (My.Settings.FaderInTime / iLongestFadeSeconds)) - 2 'wifth
            y1 = FaderImage.Height - iLeftMargin
            y2 = iLeftMargin
            p = New Pen(c1, 2)
            g.DrawLine(p, x1, y1, x2, y2) 'incline left to top (player 1 fading in)
            g.DrawLine(p, x2, y2, FaderImage.Width - iLeftMargin, y2) 'top line (player 1 is full volume)
            ' Start of player 2's ramp down. Width 200, FaderOutTime 4 and longest 10 give 200 - 80
            ' - 3 = 117.
            x1 = b - CInt(b * (My.Settings.FaderOutTime / iLongestFadeSeconds)) - iLeftMargin 'wifth
            x2 = b - iLeftMargin
            y1 = iLeftMargin
            y2 = FaderImage.Height - iLeftMargin
            p = New Pen(c2, 2)
            ' Player 2 stays at full volume from the left margin to x1, then ramps down to the
            ' bottom-right over FaderOutTime.
            g.DrawLine(p, iLeftMargin, y1, x1, y1) 'top line (player 2 is full volume. fade + track is longer than total fade time)
            g.DrawLine(p, x1, y1, x2, y2) 'incline from top to right (player 2 fading out)
        End If

        If p IsNot Nothing Then
            p.Dispose()
        End If

        If g IsNot Nothing Then
            g.Dispose()
        End If

        ' RunWorkerCompleted calls this again, so the colours follow the player that has just
        ' become active.
        picFader.BackgroundImage = FaderImage
    End Sub

    ''' <summary>
    ''' Starts a crossfade unless one is already running; calls made while the worker is busy are
    ''' ignored. With iToPlayer 0 it fades towards the player that is not active and fades the other
    ''' out.
    ''' </summary>
    Private Sub StartFade(Optional ByVal iToPlayer As Integer = 0)
        If Not bgFader.IsBusy Then
            If iToPlayer = 0 Then
                ' If neither player is active, iFadeToPlayer keeps its previous value, which is 0
                ' after a completed fade. That value reaches the Else below, so the fade goes to
                ' player 2.
                If WMP1.IsActive Then
                    iFadeToPlayer = 2
                ElseIf WMP2.IsActive Then
                    iFadeToPlayer = 1
                End If
            Else
                iFadeToPlayer = iToPlayer
            End If

            If iFadeToPlayer = 1 Then
                WMP1.FadeIn(False)
                ' With an explicit target, only that player is faded in. The other player gets no
                ' FadeOut call.
                If iToPlayer = 0 Then
                    WMP2.FadeOut(False)
                End If
            Else
                WMP2.FadeIn(False)
                If iToPlayer = 0 Then
                    WMP1.FadeOut(False)
                End If
            End If

            bFadeInProgress = True
            btnMixerSkip.Image = My.Resources.ResourcesImages.SkipForwardNormalRed
            ' The red skip image marks the running fade; RunWorkerCompleted restores the normal
            ' one.
            bgFader.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and only reports progress; all UI and player changes happen in
    ''' ProgressChanged and RunWorkerCompleted on the UI thread.
    ''' </summary>
    Private Sub bgFader_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgFader.DoWork
        Dim bAlreadySuggested As Boolean = False

        ' With no fade-out time or in gapless mode, a single report of 0 is sent and completion
        ' snaps straight to the target.
        If My.Settings.FaderOutTime = 0 Or bGapless Then
            bgFader.ReportProgress(0)
            Exit Sub
        End If

        Dim iPercent As Integer
        Dim dEndTime As DateTime
        ' A fader already moved part of the way by hand shortens the run in proportion. Example:
        ' FaderTotalTime 10 and iManualFade 30 give an end 3 seconds from now.
        If iManualFade > 0 And iManualFade < 100 Then
            'what we mean here is that fading is manual and we've calculated where in the fade we are
            'then we'd say the fader should be at 10% and therefore continue there
            dEndTime = DateTime.Now.AddSeconds(CInt(My.Settings.FaderTotalTime * (iManualFade / 100)))
        Else
            dEndTime = DateTime.Now.AddSeconds(My.Settings.FaderTotalTime)
        End If

        ' Polls every 20 ms until the remaining share reaches 0 or a cancellation is requested.
        Do
            Thread.Sleep(20) '50 times a second
            If bgFader.CancellationPending Then
                e.Cancel = True
                Exit Do
            End If
            Dim iMilliSeconds As Integer
            iMilliSeconds = (dEndTime.Subtract(DateTime.Now)).TotalMilliseconds
            ' Milliseconds left divided by the total time times 1000, scaled to percent. Example:
            ' 4000 ms left of a 10 second fade gives 4000 / 10 / 10 = 40.
            iPercent = ((iMilliSeconds / My.Settings.FaderTotalTime) / 10)
            If iPercent < 0 Then iPercent = 0
            bgFader.ReportProgress(iPercent)
        Loop While iPercent > 0
    End Sub

    ''' <summary>
    ''' Receives the remaining share on the UI thread. It moves the trackbar towards the target,
    ''' activates the target player and has both players update their volume.
    ''' </summary>
    Private Sub bgFader_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgFader.ProgressChanged
        DrawFaderProgress(e.ProgressPercentage)
        If iFadeToPlayer = 2 Then
            ' Fading to player 2 drives the trackbar down towards 0. It is only lowered while it
            ' is not already more than one step below the reported value, so a hand-dragged fader
            ' that is further ahead is left alone.
            If tbMixerFader.Value >= e.ProgressPercentage - 1 Then
                tbMixerFader.Value = e.ProgressPercentage
            End If
            ' The value counts down from 100, so this holds while at least half of the fade
            ' remains.
            If e.ProgressPercentage >= 50 Then
                If Not WMP2.IsActive Then
                    ActivatePlayer(WMP2)
                End If
            End If
        ElseIf iFadeToPlayer = 1 Then
            ' Fading to player 1 drives the trackbar up towards 100, and it is only ever raised.
            If tbMixerFader.Value <= 100 - e.ProgressPercentage - 1 Then
                tbMixerFader.Value = 100 - e.ProgressPercentage
            End If
            If e.ProgressPercentage >= 50 Then
                If Not WMP1.IsActive Then ActivatePlayer(WMP1)
            End If
        End If
        ' Both players update after every report so their volumes follow the new fader position.
        WMP1.VolumeUpdate()
        WMP2.VolumeUpdate()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread when the loop ends or is cancelled. It forces the final trackbar
    ''' value, iManualFade and volumes to match the target, whatever the last report was.
    ''' </summary>
    Private Sub bgFader_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgFader.RunWorkerCompleted
        If iFadeToPlayer = 2 Then
            tbMixerFader.Value = 0
            iManualFade = 0
            ActivatePlayer(WMP2)
            WMP2.Volume = 100
            WMP1.Volume = 0
        ElseIf iFadeToPlayer = 1 Then
            tbMixerFader.Value = 100
            iManualFade = 100
            ActivatePlayer(WMP1)
            WMP1.Volume = 100
            WMP2.Volume = 0
        End If

        ' The player faded out is ejected only when bEjectAfterFade was set before the fade; the
        ' flag is cleared below.
        If bEjectAfterFade Then
            If iFadeToPlayer = 2 Then
                WMP1.Eject()
            ElseIf iFadeToPlayer = 1 Then
                WMP2.Eject()
            End If
        End If

        ' Suggestions only appear when the user has been idle for more than 5 seconds. The Else
        ' also covers a target of 0.
        If My.Settings.AutoSuggest Then
            If IdleTracker.IdleTimeInSeconds > 5 Then
                If iFadeToPlayer = 2 Then
                    MediaPanel.SuggestView(WMP2.currentMedia)
                Else
                    MediaPanel.SuggestView(WMP1.currentMedia)
                End If
            End If
        End If

        ' Resets the shared fade state so the next StartFade begins clean.
        iFadeToPlayer = 0
        bFadeInProgress = False
        bEjectAfterFade = False
        btnMixerSkip.Image = My.Resources.ResourcesImages.SkipForwardNormal
        If Not (fKiosk Is Nothing) Then
            fKiosk.btnEject.Image = My.Resources.ResourcesImages.SkipForwardNormal
            ' The kiosk labels the next track "Coming Up:" again once the fade has ended.
            fKiosk.Invalidate()
        End If
        FaderPaint()
        ' Removes the progress bar; the repainted background remains.
        picFader.Image = Nothing
    End Sub

    ''' <summary>
    ''' Accepts serialized list items and dropped files as a move, and refuses everything else.
    ''' </summary>
    Private Sub frmMain_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.Serializable) Or e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' The order matters: the first-run wizard comes before the splash, the audio library and
    ''' plugins before SetSoundDevices, and layout and data loading while the splash is up. Only
    ''' after the form is shown does it hook the keyboard and start listening for requests.
    ''' </summary>
    Public Sub frmMain_load(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dSplasher As New frmSplash

        ' The wizard runs before the splash appears; clearing the setting keeps it from showing
        ' again.
        If bFirstRun Then
            WizardFirstRun(False)
            My.Settings.FirstRun = False
            'make this one so it's not shown again
        End If

        dSplasher.Show()
        Application.DoEvents()

        If My.Settings.StartMaximized Then
            MaximizeForm()
        ElseIf Not (My.Settings.FormBounds.Width = 0) Then
            Me.Bounds = My.Settings.FormBounds
        End If

        ' BASS device 0 is the no-sound device, so the loop initialises each real output device at
        ' 44100 Hz.
        For x As Integer = 1 To Bass.BASS_GetDeviceCount() - 1
            Bass.BASS_Init(x, 44100, BASSInit.BASS_DEVICE_DEFAULT, Me.Handle, Nothing)
        Next
        Bass.BASS_SetConfig(BASSConfig.BASS_CONFIG_UPDATETHREADS, 2)
        AddOn.Sfx.BassSfx.BASS_SFX_Init(Process.GetCurrentProcess.Handle, Me.Handle)
        ' A plugin that fails to load only produces a message; start-up continues without that
        ' format.
        If Bass.BASS_PluginLoad("basswma.dll") = 0 Then
            MsgBox("Cannot load wma plugin")
        End If
        If Bass.BASS_PluginLoad("bass_aac.dll") = 0 Then
            MsgBox("Cannot load AAC plugin")
        End If
        If Bass.BASS_PluginLoad("bassvideo.dll") = 0 Then
            MsgBox("Cannot load video plugin")
        End If

        bAllowMCERemote = My.Settings.AllowMCERemoteCommands
        SetSoundDevices()
        ' Saves the tool strip layout under the key "Reset" before any user changes are applied.
        ToolStripManager.SaveSettings(Me, "Reset")
        panelSearchInfo_UserRating.IsRatingSelection = False
        Me.curSplitDistance = splitPlaylistAndSearch.SplitterDistance
        chkAutoFillIncludeYoutube.Checked = My.Settings.AutoFillIncludeYoutube

        'apply column widths
        Try
            ' Saved width i is applied to column i. Any error, such as more saved widths than
            ' columns, is ignored and the remaining widths stay at their defaults.
            Dim htColumns As New ArrayList
            Dim i As Integer
            htColumns = My.Settings.PlayListColumns
            If Not (htColumns Is Nothing) Then
                If htColumns.Count > 0 Then
                    For i = 0 To htColumns.Count - 1
                        lvPlayList.Columns.Item(i).Width = htColumns(i)
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
        SetColors()
        WMP1.panelSearchInfo_picAlbum.Image = GeneralFunctions.CreateBitmap("PLAYER 1", False)
        WMP2.panelSearchInfo_picAlbum.Image = GeneralFunctions.CreateBitmap("PLAYER 2", False)

        LoadGenres()

        lblAppTitle.Text = ChrW(60) & ChrW(45) & ChrW(45) & " change settings here"

        FirstRun()

        timerGeneral.Start()
        FileMonitoringStart()
        WebServerStart()
        AddInStart()

        Try
            ' Width -2 makes the last column take up the remaining width; the search list is virtual,
            ' where Mono can't measure -2, so it gets the remaining width directly.
            lvPlayList.Columns.Item(lvPlayList.Columns.Count - 1).Width = -2
            With MediaPanel.lvSearch
                .Columns.Item(.Columns.Count - 1).Width = Math.Max(.Columns.Item(.Columns.Count - 1).Width, .ClientSize.Width - .Columns.Cast(Of ColumnHeader).Take(.Columns.Count - 1).Sum(Function(c) c.Width))
            End With
        Catch ex As Exception
            MsgBox("Problem with columns in listboxes.")
        End Try

        If My.Settings.AutoUpdate Then
            bUpdateCheckDone = 0
        Else
            bUpdateCheckDone = -1
        End If

        'if previously force shutdown, show message to user
        If bAbnormalShutdown Then
            ShowErrorMessage("Abnormal Termination", "AV Mix Master did not shutdown properly. Your playlist is recovered (when possible) and if this problem remains, please see http://www.djsoftware.example for more details.", False)
            LoadLastPlaylist()
        End If

        ShowHideAutoFill(True)

        FaderPaint()
        'make sure splash form is done
        If dSplasher.Visible Then
            ' Busy-waits, pumping messages, until the splash form disables itself.
            While dSplasher.Enabled
                Application.DoEvents()
            End While
        End If

        ' Splitter positions are set after the form is sized. A saved value the splitter rejects
        ' is ignored.
        Try
            splitterTrackInfoSearch.SplitterDistance = My.Settings.SongInfoHeight
            splitPlaylistAndSearch.SplitterDistance = My.Settings.PlayListHeight
        Catch ex As Exception
        End Try

        Me.Show()
        Application.DoEvents()
        ' Disposed, which closes it as Close does: Mono ignores Close on the disabled splash.
        dSplasher.Dispose()
        ' The global keyboard hook is attached only once the form is visible.
        AddHandler HookManager.KeyDown, AddressOf KeyBoardHookReceiver
        StartRequests()
    End Sub

    ''' <summary>
    ''' Starts or stops the request listener according to the auto-start setting, so calling it
    ''' again applies a changed setting.
    ''' </summary>
    Public Sub StartRequests()
        If My.Settings.RequestMusicAutoStart Then
            RequestMusicListener.TargetID = My.Settings.RequestMusicTargetID
            RequestMusicListener.Interval = 10000
            RequestMusicListener.StartListening()
        Else
            RequestMusicListener.StopListening()
        End If
    End Sub

    ''' <summary>
    ''' Sets the title, adding an unregistered suffix when GeneralFunctions reports the user as not
    ''' registered.
    ''' </summary>
    Public Sub ShowRegistrationInfo()
        lblAppTitle.Text = "AV Mix Master"
        If GeneralFunctions.bIsUserRegistered Then
            lblAppTitle.Text &= ""
        Else
            lblAppTitle.Text &= " - UNREGISTERED VERSION"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the auto-fill list, the show times and the auto-fill menu from the AutoFill table.
    ''' Any exception ends it silently, so rows after the failing one are not added and
    ''' RetrieveChannels is not called.
    ''' </summary>
    Public Sub LoadGenres()
        Try
            ' Clearing first lets this run again without duplicate entries or menu items.
            GeneralFunctions.AutoFillArray.Clear()
            plbtnAutoFill.DropDownItems.Clear()

            ShowTimes.Clear()
            Dim dShowTime As GeneralFunctions.ShowTimeEntry

            Dim conDatabase As OleDb.OleDbConnection = New OleDb.OleDbConnection(GeneralFunctions.strConn)
            Dim cmdAutoFill As OleDb.OleDbCommand = New OleDb.OleDbCommand("Select * From [AutoFill] ORDER BY [Title]", conDatabase)
            conDatabase.Open()
            Dim drMusicInfoReader As OleDb.OleDbDataReader = cmdAutoFill.ExecuteReader()
            Dim sSQL As String
            While drMusicInfoReader.Read()
                ' Rows without a Title or an SQLQuery are skipped completely.
                If Not drMusicInfoReader.Item("Title") Is DBNull.Value And Not drMusicInfoReader.Item("SQLQuery") Is DBNull.Value Then
                    'this is necessary otherwise old hard coded values would be overwritten in our autofill
                    If Not drMusicInfoReader.Item("HardSQLQuery") Is DBNull.Value Then
                        sSQL = drMusicInfoReader.Item("HardSQLQuery")
                    Else
                        sSQL = drMusicInfoReader.Item("SQLQuery")
                    End If

                    GeneralFunctions.AutoFillArray.Add(New GeneralFunctions.AutoFillEntry(drMusicInfoReader.Item("Title"), sSQL))

                    ' A row with a StartTime becomes a scheduled show; a row without one is only
                    ' scheduled when its title is "All Music".
                    If Not drMusicInfoReader.Item("StartTime") Is DBNull.Value Then
                        dShowTime = New GeneralFunctions.ShowTimeEntry
                        dShowTime.dShowTime = drMusicInfoReader.Item("StartTime")
                        dShowTime.sAutoFillTitle = drMusicInfoReader.Item("Title")
                        dShowTime.sAutoFillSQL = sSQL
                        ShowTimes.Add(dShowTime)
                    Else
                        If drMusicInfoReader.Item("Title") = "All Music" Then
                            'set all music to midnight so it has the lowest priority to 'trigger'
                            dShowTime = New GeneralFunctions.ShowTimeEntry
                            dShowTime.dShowTime = DateTime.Parse("00:00")
                            dShowTime.sAutoFillTitle = drMusicInfoReader.Item("Title")
                            dShowTime.sAutoFillSQL = sSQL
                            ShowTimes.Add(dShowTime)
                        End If
                    End If
                End If
            End While
            drMusicInfoReader.Close()
            drMusicInfoReader.Dispose()
            conDatabase.Close()
            conDatabase.Dispose()
            cmdAutoFill.Dispose()

            Dim tsMusicDrop As ToolStripDropDownItem
            For Each af As GeneralFunctions.AutoFillEntry In GeneralFunctions.AutoFillArray
                ' Each menu item carries its query in Tag; AutoFillInvoke handles every item's
                ' click.
                tsMusicDrop = plbtnAutoFill.DropDownItems.Add(af.GetName)
                tsMusicDrop.Tag = af.GetSQL
                AddHandler tsMusicDrop.Click, AddressOf AutoFillInvoke
            Next

            ' Runs only after the menu has been built without error.
            RetrieveChannels()
        Catch ex As Exception
        End Try
    End Sub

End Class
