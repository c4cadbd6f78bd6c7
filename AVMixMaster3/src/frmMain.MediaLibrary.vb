' Form logic for two players, WMP1 and WMP2, plus the surrounding library and AutoFill controls.
' Toolbar toggles for party, gapless and single mode push the same setting into both players. The
' playlist is saved to and reloaded from AVMM3.m3u in the user's application data folder. The
' options panel adds files to the library directly or starts MusicLibraryDatabase.exe to scan
' folders. Internet channels are fetched on a worker thread, and RetrieveChannelsCompleted brings
' the result back to the UI thread. It stores the list in GeneralFunctions.lstInternetChannels,
' which the AutoFill menus then read, and may start playback.
Imports System.IO
Imports System.Threading
Imports AV_Mix_Master_3.GeneralFunctions
Imports System.Web
Imports System.Data.OleDb
Imports Gma.UserActivityMonitor
Imports System.Web.Services
Partial Public Class frmMain
    Inherits AV_Mix_Master_3.GradientForm

#Region "Controls"
#End Region

#Region "Declarations"

#End Region

#Region "Delegates"
    ''' <summary>
    ''' Callback signatures that carry album or track tag data, message text with a temporary flag,
    ''' wait-and-return state objects, search text, or a command string that returns a reply.
    ''' </summary>
    Public Delegate Sub AlbumInfoDelegate(ByVal mTag As GeneralFunctions.AlbumTags)
    Public Delegate Sub ShowErrorMessageCallback(ByVal sTitle As String, ByVal sInfo As String, ByVal bTemp As Boolean)
    Public Delegate Sub ShowErrorMessageWaitAndReturnCallback(ByVal stateInfo As Object)
    Public Delegate Sub ShowGeneralInfoCallback(ByVal sTitle As String, ByVal sInfo As String, ByVal sGoText As String, ByVal sGoTag As String)
    Public Delegate Sub ShowInfoMessageWaitAndReturnCallback(ByVal stateInfo As Object)
    Public Delegate Sub TrackInfoDelegate(ByVal mTag As GeneralFunctions.Tags)
    Public Delegate Sub delExternalSearchParse(ByVal strSearchText As String)
    Public Delegate Function dlgWebserverCommand(ByVal sCMD As String) As String
#End Region

#Region "Toolbar Options"


    ''' <summary>
    ''' Flips bPartyMode and writes the new value to both players, so they always agree. The button
    ''' turns OrangeRed when the mode is on and Transparent when it is off, and calling this twice
    ''' restores the original state.
    ''' </summary>
    Public Sub PartyMode()
        bPartyMode = Not bPartyMode
        If bPartyMode Then
            btnMixerPartyMode.BackColor = Color.OrangeRed
            WMP1.IsPartyMode = True
            WMP2.IsPartyMode = True
        Else
            btnMixerPartyMode.BackColor = Color.Transparent
            WMP1.IsPartyMode = False
            WMP2.IsPartyMode = False
        End If
    End Sub

    ''' <summary>
    ''' Flips bGapless, then repaints the fader, swaps the button image and explains the new mode in
    ''' the info panel.
    ''' </summary>
    Private Sub btnMixerGapless_Click(sender As System.Object, e As System.EventArgs) Handles btnMixerGapless.Click
        If bGapless = False Then
            bGapless = True
            FaderPaint()
            btnMixerGapless.Image = My.Resources.ResourcesImages.GaplessPlayOff
            ShowGeneralInfo("Gapless Play Mode Turned ON", "Gapless play mode temporarily disables the fader and silence detection. Use this for live albums and other music you don't want to fade over.", "", "")
        Else
            bGapless = False
            FaderPaint()
            ShowGeneralInfo("Gapless Play Mode Turned OFF", "Gapless play mode temporarily disables the fader and silence detection. Use this for live albums and other music you don't want to fade over.", "", "")
            btnMixerGapless.Image = My.Resources.ResourcesImages.GaplessPlayOn
        End If
        ' Each player that has media loaded gets its silence detection reset with Not bGapless, so
        ' detection stays enabled only while gapless mode is off; a player with no current media
        ' is skipped.
        If Not WMP1.currentMedia Is Nothing Then
            WMP1.ResetSilence(Not bGapless)
        End If
        If Not WMP2.currentMedia Is Nothing Then
            WMP2.ResetSilence(Not bGapless)
        End If
    End Sub

    ''' <summary>
    ''' The branch depends on the players' current PlayMode, not on bSingleMode. If either player is
    ''' in cross-fader mode, both switch to single; otherwise both return to cross-fader. For
    ''' example, WMP1 in cross-fader and WMP2 in single both end up in single, so a mixed state
    ''' always converges.
    ''' </summary>
    Private Sub btnMixerSingleMode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMixerSingleMode.Click
        If WMP1.PlayMode = XPPlayMode.pmCrossFader Or WMP2.PlayMode = XPPlayMode.pmCrossFader Then
            bSingleMode = True

            FaderPaint()
            WMP1.PlayMode = XPPlayMode.pmSingle
            WMP2.PlayMode = XPPlayMode.pmSingle

            btnMixerSingleMode.Image = My.Resources.ResourcesImages.SinglePlayOn
            ShowGeneralInfo("Single Mode Turned ON", "Single mode will stop the player after a song has finished, but it will not start the other player (you need to do this manually).", "", "")
        Else
            bSingleMode = False
            FaderPaint()
            WMP1.PlayMode = XPPlayMode.pmCrossFader
            WMP2.PlayMode = XPPlayMode.pmCrossFader

            btnMixerSingleMode.Image = My.Resources.ResourcesImages.SinglePlayOff
            ShowGeneralInfo("Single Mode Turned OFF", "Single mode will stop the player after a song has finished, but it will not start the other player (you need to do this manually).", "", "")
        End If
    End Sub

#End Region

#Region "Playlist Functions"


    ''' <summary>
    ''' Each line of AVMM3.m3u is treated as a full path and added through MakeLvItem only if the
    ''' file still exists, so moved or deleted entries drop out silently. Items are appended to
    ''' whatever lvPlayList already holds. If the file is missing, nothing is added.
    ''' </summary>
    Public Sub LoadLastPlaylist()
        Dim itm As ListViewItem
        Dim mp3Entry = ""
        Dim Fulltext = ""
        ' This must be the same location and file name that SaveCurrentPlayList writes.
        Dim AppFolder = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        Dim FolderFull = Path.Combine(AppFolder, "AVMM3.m3u")
        Try
            If File.Exists(FolderFull) = True Then
                Using rdr As StreamReader = New StreamReader(FolderFull)
                    Do Until rdr.EndOfStream
                        mp3Entry = rdr.ReadLine
                        If File.Exists(mp3Entry) Then
                            itm = MakeLvItem(mp3Entry)
                            lvPlayList.Items.Add(itm)
                        End If
                    Loop

                End Using
            End If
        Catch ex As Exception
        End Try
        ' Runs outside the Try, so the totals always reflect whatever was loaded, even after an
        ' exception stopped the read part-way.
        CountSongTime()
    End Sub
    ''' <summary>
    ''' Writes WMP1's current URL, then WMP2's, then each playlist item's Tag, one per
    ''' CRLF-terminated line. For example, WMP1 playing a.mp3, WMP2 empty and a playlist of b and c
    ''' produce a, b, c, so currently playing tracks come first on the next load. Entries that are
    ''' not existing files are later skipped by LoadLastPlaylist.
    ''' </summary>
    Public Sub SaveCurrentPlayList()
        Dim mp3 = ""
        Dim AppFolder = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        Dim FolderFull = Path.Combine(AppFolder, "AVMM3.m3u")
        Try
            If Not WMP1.currentMedia Is Nothing Then
                mp3 = mp3 & WMP1.currentMedia.URL & ControlChars.CrLf
            End If
            If Not WMP2.currentMedia Is Nothing Then
                mp3 = mp3 & WMP2.currentMedia.URL & ControlChars.CrLf
            End If
            For lvPL = 0 To lvPlayList.Items.Count - 1
                mp3 = mp3 & lvPlayList.Items(lvPL).Tag.ToString & ControlChars.CrLf
            Next
            ' When there is nothing to save, the previous file is left untouched. Otherwise the
            ' file is overwritten, because append is False. An exception while building the text
            ' means nothing is written.
            If mp3.Length > 0 Then
                My.Computer.FileSystem.WriteAllText(FolderFull, mp3, False)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "ImportsExports"


#End Region

#Region "Mute"
    ''' <summary>
    ''' Only the active player is affected; the other keeps its volume. Unmuting always sets volume
    ''' to 100 rather than restoring the earlier level, so a player at 60 goes to 0 and then back to
    ''' 100.
    ''' </summary>
    Public Sub MutePlayers(ByVal bMuteON As Boolean)
        If bMuteON Then
            If WMP1.IsActive Then
                WMP1.Volume = 0
            Else
                WMP2.Volume = 0
            End If
        Else
            If WMP1.IsActive Then
                WMP1.Volume = 100
            Else
                WMP2.Volume = 100
            End If
        End If
    End Sub

#End Region

#Region "KeyCommandStart"

#End Region

#Region "PictureBoxControl"


#End Region

#Region "Listview Control"

#End Region

#Region "btnBigButtons"


    ''' <summary>
    ''' Runs the action named by the button's Tag. The comparison is lower-cased, so the Tag's
    ''' letter case does not matter. Unknown tags do nothing, and the button is hidden after every
    ''' press so an action cannot be repeated from the same message.
    ''' </summary>
    Private Sub panelInfo_GoButton_Click(sender As System.Object, e As System.EventArgs) Handles panelInfo_GoButton.Click
        Dim sTag As String = panelInfo_GoButton.Tag
        Dim sCMD As String = ""
        Select Case sTag.ToLower
            Case "startplay"
                btnMixerStartPlayPerformClick()
            Case "medialibcheck"
                IntegrityCheckToolStripMenuItem.PerformClick()
            Case "newfiles"
                ' tsMain_MediaManager's button toggles, so if the media manager is already visible
                ' this stops it instead of starting a search.
                tsMain_MediaManager.PerformButtonClick()
            Case "addfiles"
                ' Seeds the folder setting with My Music so it is never empty when the media
                ' manager is opened.
                If My.Settings.MediaFolders.Length = 0 Then
                    My.Settings.MediaFolders = My.Computer.FileSystem.SpecialDirectories.MyMusic
                End If
                tsMain_MediaManager.PerformButtonClick()
            Case "history"
                GeneralFunctions.DeleteHistory()
                ' The label is updated directly, so the panel keeps showing this confirmation
                ' after the button is hidden below.
                panelInfo_lblInfo.Text = "Your excess history information is now deleted. History searching should be faster now."
        End Select
        panelInfo_GoButton.Visible = False
    End Sub

#End Region

#Region "frmMain Events"


    ''' <summary>
    ''' The location, size and activation handlers all re-fit each player's embedded video window to
    ''' its picture box, so video follows the form. A full-screen player is left alone.
    ''' </summary>
    Private Sub frmMain_LocationChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.LocationChanged
        If Not WMP1.IsFullScreen Then
            WMP1.ResizeVideoWindow(WMP1.picVideo, WMP1.fNewVideo)
        End If
        If Not WMP2.IsFullScreen Then
            WMP2.ResizeVideoWindow(WMP2.picVideo, WMP2.fNewVideo)
        End If
    End Sub
    Private Sub frmMain_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        If Not WMP1.IsFullScreen Then
            WMP1.ResizeVideoWindow(WMP1.picVideo, WMP1.fNewVideo)
        End If
        If Not WMP2.IsFullScreen Then
            WMP2.ResizeVideoWindow(WMP2.picVideo, WMP2.fNewVideo)
        End If
    End Sub

    Private Sub frmMain_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.GotFocus, Me.Activated
        If Not WMP1.IsFullScreen Then
            WMP1.ResizeVideoWindow(WMP1.picVideo, WMP1.fNewVideo)
        End If
        If Not WMP2.IsFullScreen Then
            WMP2.ResizeVideoWindow(WMP2.picVideo, WMP2.fNewVideo)
        End If
    End Sub
    ''' <summary>
    ''' WinForms raises Click before DoubleClick, so the options panel toggles once before the form
    ''' closes.
    ''' </summary>
    Private Sub picControlBox_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles picControlBox.DoubleClick
        Me.Close()
    End Sub

#End Region

#Region "Options Panel Handlers"

    ''' <summary>
    ''' Hides the options panel once the integrity check call returns.
    ''' </summary>
    Private Sub tsMediaIntegrityCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMediaIntegrityCheck.Click
        MediaFilesManager1.IntegrityCheck()
        Me.panelOptions.Hide()
    End Sub

    Private Sub tsMainAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMainAddFiles.Click
        ' Turns each dotted extension into a wildcard, so a value such as ".mp3;.wma" becomes
        ' "*.mp3;*.wma". The combined audio and video list serves as both the filter's display
        ' text and its pattern.
        Dim sAudio As String = My.Settings.audio.Replace(".", "*.")
        Dim sVideo As String = My.Settings.video.Replace(".", "*.")
        Dim fDialog As New OpenFileDialog()
        Dim lFiles As New List(Of String)

        fDialog.CheckFileExists = True
        fDialog.CheckPathExists = True
        fDialog.Filter = "All Media Files (" & sAudio & ";" & sVideo & ")|" & sAudio & ";" & sVideo
        fDialog.Multiselect = True
        fDialog.Title = "Select media files to be added to the library"
        fDialog.AutoUpgradeEnabled = True
        fDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyMusic
        If (fDialog.ShowDialog() = DialogResult.OK) Then
            ShowGeneralInfo("Adding Files", "Files are added to the library. Please wait.", "", "")
            For Each fname As String In fDialog.FileNames
                ' Only paths that exist are collected. The count in the message is the number of
                ' paths handed to AddFilesToDB.
                If File.Exists(fname) Then
                    lFiles.Add(fname)
                End If
            Next
            GeneralFunctions.AddFilesToDB(lFiles)
            ' Called after the database insert so the media panel can find the new rows.
            MediaPanel.SearchNewItems()
            Me.ShowGeneralInfo("New files were added to the library", lFiles.Count.ToString & " file(s) were added to the media library.", "", "")
        End If
        ' Runs whether or not the dialog was accepted.
        Me.panelOptions.Hide()

    End Sub

    ''' <summary>
    ''' Process.Start does not wait, so the panel hides at once while the external import runs on
    ''' its own with /importwmplib and /autoexit.
    ''' </summary>
    Private Sub tsMainImportWMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMainImportWMP.Click
        Me.tsMain_AddMedia.PerformClick()
        System.Diagnostics.Process.Start(Path.Combine(Application.StartupPath, "MusicLibraryDatabase.exe"), "/importwmplib /autoexit")
        Me.panelOptions.Hide()

    End Sub

    Private Sub tsMainAddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMainAddFolder.Click
        Dim FolderDialog As New FolderBrowserDialog
        FolderDialog.Description = "Select the folder that you wish to scan for media items."
        FolderDialog.SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyMusic
        ' The scan is started only for an accepted dialog whose selected folder still exists.
        If (FolderDialog.ShowDialog()) = Windows.Forms.DialogResult.OK AndAlso FolderExists(FolderDialog.SelectedPath) Then
            Dim sFoldersoScan = ""
            ' The path is wrapped in double quotes so spaces stay inside a single command-line
            ' argument, and a trailing space separates arguments.
            sFoldersoScan = sFoldersoScan & """" & FolderDialog.SelectedPath & """" + " "
            System.Diagnostics.Process.Start(Path.Combine(Application.StartupPath, "MusicLibraryDatabase.exe"), "/autoexit " & sFoldersoScan)
        End If
        Me.panelOptions.Hide()
    End Sub


    ''' <summary>
    ''' Uses the semicolon-separated MonitorFoldersFound list when it is set, otherwise the
    ''' configured media folders, with My Music as the fallback. The manager is opened through its
    ''' toggle button, so pressing this while the manager is visible stops it instead.
    ''' </summary>
    Private Sub tsMainAddNewFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMainAddNewFiles.Click
        Dim sFoldersoScan = ""
        If Not MonitorFoldersFound Is Nothing Then
            For Each sentry As String In GeneralFunctions.GetDelimitedParams(MonitorFoldersFound, ";")
                sFoldersoScan = sFoldersoScan & """" & sentry & """" + " "
            Next
        Else
            If My.Settings.MediaFolders.Length = 0 Then
                My.Settings.MediaFolders = My.Computer.FileSystem.SpecialDirectories.MyMusic
            End If
            For Each sentry As String In GeneralFunctions.GetDelimitedParams(My.Settings.MediaFolders, ";")
                sFoldersoScan = sFoldersoScan & """" & sentry & """" + " "
            Next
        End If
        Me.tsMain_MediaManager.PerformButtonClick()
        Me.panelOptions.Hide()
    End Sub

    ''' <summary>
    ''' Passes every configured folder, quoted and space-separated, after /autoexit. For example,
    ''' folders "A;B" become /autoexit "A" "B" followed by a trailing space.
    ''' </summary>
    Private Sub tsFullFolderScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsFullFolderScan.Click
        Dim sFoldersoScan = ""
        If My.Settings.MediaFolders.Length = 0 Then
            My.Settings.MediaFolders = My.Computer.FileSystem.SpecialDirectories.MyMusic
        End If
        For Each sentry As String In GeneralFunctions.GetDelimitedParams(My.Settings.MediaFolders, ";")
            sFoldersoScan = sFoldersoScan & """" & sentry & """" + " "
        Next
        System.Diagnostics.Process.Start(Path.Combine(Application.StartupPath, "MusicLibraryDatabase.exe"), "/autoexit " & sFoldersoScan)
        Me.panelOptions.Hide()
    End Sub


    ''' <summary>
    ''' A single click toggles the options panel; the MouseEnter and MouseLeave handlers below only
    ''' highlight the control box.
    ''' </summary>
    Private Sub picControlBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picControlBox.Click
        Me.panelOptions.Visible = Not Me.panelOptions.Visible
    End Sub

    ''' <summary>
    ''' The flag must flip before ChangeToolstripTextSetup runs so the new text layout is applied.
    ''' </summary>
    Private Sub btnBigButtons_Click(sender As Object, e As System.EventArgs) Handles btnBigButtons.Click
        bShowToolStripText = Not bShowToolStripText
        Me.ChangeToolstripTextSetup()
    End Sub

    Private Sub picOptionsClose_Click(sender As System.Object, e As System.EventArgs) Handles picOptionsClose.Click
        panelOptions.Visible = False
    End Sub

    Private Sub picControlBox_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles picControlBox.MouseEnter
        picControlBox.BackColor = Color.LightBlue
    End Sub

    Private Sub picControlBox_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles picControlBox.MouseLeave
        picControlBox.BackColor = Color.Transparent
    End Sub

    Private Sub tsMediaResetPlayCounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMediaResetPlayCounts.Click
        ' Runs only after a Yes answer. ResetPlayCounts returns success or failure, and the panel
        ' is hidden either way.
        If MsgBox("Resetting the play counts of all media items will allow AutoPlay and other features to reset to default values. It will delete the user play count, the autoplay play count and last played values in the media library. Are you sure you want to continue?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Reset Playcounts") = MsgBoxResult.Yes Then
            If GeneralFunctions.ResetPlayCounts Then
                Me.ShowGeneralInfo("PlayCount Reset", "All PlayCount values have been resetted.", "", "")
            Else
                Me.ShowGeneralInfo("PlayCount Reset", "An error occurred during the PlayCount reset.", "", "")
            End If
        End If
        Me.panelOptions.Hide()
    End Sub

    Private Sub tsMediaResetAutoRatings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMediaResetAutoRatings.Click
        ' Same confirm-then-report pattern as the play-count reset, this time calling
        ' ResetEffectiveRatings.
        If MsgBox("Resetting the Automatic Rating of all media items will allow AutoPlay and other features to reset to default values. It will delete the user play count, the autoplay play count and last played values in the media library. Are you sure you want to continue?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Reset Playcounts") = MsgBoxResult.Yes Then
            If GeneralFunctions.ResetEffectiveRatings Then
                Me.ShowGeneralInfo("Auto Rating Reset", "All Auto Rating values have been resetted.", "", "")
            Else
                Me.ShowGeneralInfo("Auto Rating Reset", "An error occurred during the Auto Rating reset.", "", "")
            End If
        End If
        Me.panelOptions.Hide()
    End Sub


    Private Sub tsPlaylistCommands_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsPlaylistCommands.ItemClicked
    End Sub

    ''' <summary>
    ''' Hiding on mouse leave makes the options panel behave like a hover menu.
    ''' </summary>
    Private Sub panelOptions_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles panelOptions.MouseLeave
        Me.panelOptions.Hide()
    End Sub

#End Region

#Region "Sampler"
    ''' <summary>
    ''' The sampler window is created once and reused, so later clicks show the same instance.
    ''' </summary>
    Private Sub btnMixerSampler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMixerSampler.Click
        If fSamples Is Nothing Then
            fSamples = New frmSamples()
        End If
        fSamples.Show()
    End Sub
#End Region

#Region "Media Manager Toolbar"

    ''' <summary>
    ''' The button text tracks the media manager's state. When visible, processing stops and the
    ''' label returns to "Add Media"; otherwise the manager is shown and starts searching for new
    ''' files.
    ''' </summary>
    Private Sub tsMain_MediaManager_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles tsMain_MediaManager.ButtonClick
        If Me.MediaFilesManager1.Visible Then
            MediaFilesManager1.StopProcessing()
            Me.MediaFilesManager1.Visible = False
            Me.tsMain_MediaManager.Text = "Add Media"
        Else
            Me.tsMain_MediaManager.Text = "Stop Media Mgmt."
            Me.MediaFilesManager1.Visible = True
            Me.MediaFilesManager1.SearchForNewFiles()
        End If
    End Sub

    ''' <summary>
    ''' Shows the manager without changing the toolbar text. The Finished event handled below hides
    ''' it again when the check ends.
    ''' </summary>
    Private Sub IntegrityCheckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntegrityCheckToolStripMenuItem.Click
        Me.MediaFilesManager1.Visible = True
        Me.MediaFilesManager1.IntegrityCheck()
    End Sub

    ''' <summary>
    ''' Restores the same idle state as the stop branch of the toolbar toggle and then shows the
    ''' manager's message.
    ''' </summary>
    Private Sub MediaManagerFinished(ByVal msg As String) Handles MediaFilesManager1.Finished
        Me.tsMain_MediaManager.Text = "Add Media"
        Me.MediaFilesManager1.Visible = False
        Me.ShowGeneralInfo("Media Management Finished", msg, "", "")
    End Sub

#End Region

#Region "Retrieval and binding of channels"


    ''' <summary>
    ''' GetChannels runs on a new BelowNormal-priority thread. RetrieveChannelsCompleted is handed
    ''' over as the callback and checks InvokeRequired, so it can be called from that worker thread.
    ''' </summary>
    Private Sub RetrieveChannels()
        Dim miProfiles As New RadioChannels(New RadioChannelsCallBack(AddressOf RetrieveChannelsCompleted))
        Dim trdMonitoringLog As New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf miProfiles.GetChannels))
        trdMonitoringLog.Priority = ThreadPriority.BelowNormal
        trdMonitoringLog.Start()
    End Sub
    ''' <summary>
    ''' When called off the UI thread, the method re-invokes itself through Invoke with the same
    ''' arguments; Invoke blocks the worker until the UI-thread pass has done all the work.
    ''' </summary>
    Private Sub RetrieveChannelsCompleted(ByVal _List As RadioChannels.Channels, ByVal _Error As String)
        ' ===== Local variables
        Dim OnTime As Boolean = False
        Dim ShowTime As Object

        ' ===== Handle cross threading
        If Me.InvokeRequired Then
            Dim d As New RadioChannelsCallBack(AddressOf RetrieveChannelsCompleted)
            Me.Invoke(d, New Object() {_List, _Error})
        Else

            ' =====  Handle error
            If _Error.Length > 0 Then
                ' On error the channel list is not stored, but the AutoPlay check below still
                ' runs.
                ShowGeneralInfoTimed("Internet Channels", "Could not retrieve the internet channels due to an error: " & _Error)
            Else

                ' ===== Assign Values
                GeneralFunctions.lstInternetChannels = _List

                ' The media panel is refreshed only after the shared list has been replaced.
                Me.MediaPanel.ChangeRadioChannels()


                ' Every channel becomes an AutoFill drop-down item wired to AutoFillInvoke. OnTime
                ' becomes True when any channel name matches the last saved AutoFill genre.
                Dim sLastGenre As String = My.Settings.LastAutoFillGenre
                For i As Integer = 0 To GeneralFunctions.lstInternetChannels.Items.Count - 1
                    Me.plbtnAutoFill.DropDownItems.Add(GeneralFunctions.lstInternetChannels.Items(i).ToString, My.Resources.ResourcesImages.Globe2, AddressOf AutoFillInvoke)
                    If GeneralFunctions.lstInternetChannels.Items(i).ToString = sLastGenre Then OnTime = True
                Next

                'Check if Autofill needs to restart
                ShowTime = New GeneralFunctions.ShowTimeEntry
                ' The last genre is restored only when ShowTimes holds exactly one entry, that
                ' entry's time is 00:00 and the genre is among the channels. For example, a single
                ' midnight entry with a saved genre of "Jazz" present in the list restores "Jazz";
                ' zero or two entries restore nothing.
                If ShowTimes.Count = 1 Then

                    ShowTime = ShowTimes(0)
                    If ShowTime.dShowTime.Minute = 0 And ShowTime.dShowTime.Hour = 0 And OnTime Then
                        AutoFillCurrentTitle = My.Settings.LastAutoFillGenre
                    End If
                End If

            End If
            ' Sits outside the error branch, so AutoPlay starts playback even when channel
            ' retrieval failed.
            If My.Settings.AutoPlay Then
                Me.btnMixerStartPlayPerformClick()
            End If
        End If
    End Sub

#End Region

#Region "AutoFill"

    Private Sub btnKeepPlaylist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKeepPlaylist.Click
        AutoFillOff()
    End Sub

    ''' <summary>
    ''' The menu is cleared and rebuilt on every mouse down, so entries never accumulate. It lists
    ''' only the channels stored by RetrieveChannelsCompleted plus the user-defined entries.
    ''' </summary>
    Private Sub lblAutoFillGenre_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAutoFillGenre.MouseDown
        Me.contextAutoFill.Items.Clear()

        For i As Integer = 0 To GeneralFunctions.lstInternetChannels.Items.Count - 1
            Me.contextAutoFill.Items.Add(GeneralFunctions.lstInternetChannels.Items(i).ToString, My.Resources.ResourcesImages.Globe2, AddressOf AutoFillInvoke)
        Next

        'Load the userdefined autofill items
        For Each itm As GeneralFunctions.AutoFillEntry In GeneralFunctions.AutoFillArray
            ' User entries carry their SQL in Tag and a gold icon, while channel items get no Tag.
            ' Both kinds share the AutoFillInvoke handler.
            With Me.contextAutoFill.Items.Add(itm.GetName)
                .Tag = itm.GetSQL
                .Image = My.Resources.ResourcesImages.Favorites_Gold32
                AddHandler .Click, AddressOf AutoFillInvoke
            End With
        Next

        Me.contextAutoFill.Show(Cursor.Position)
    End Sub

    Private Sub btnRefreshPlaylist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshPlaylist.Click
        ' Re-runs AutoFill with the stored current title and SQL, so it repeats the last choice.
        DoAutoFill(AutoFillCurrentTitle, AutoFillCurrentSQL)
    End Sub

    Private Sub chkAutoFillIncludeYoutube_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoFillIncludeYoutube.CheckedChanged
        ' Saved as soon as the box changes, with no separate apply step.
        My.Settings.AutoFillIncludeYoutube = Me.chkAutoFillIncludeYoutube.Checked
    End Sub

#End Region

End Class
