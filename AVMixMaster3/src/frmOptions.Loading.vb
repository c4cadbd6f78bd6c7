' Fills the options form from saved settings, the media database and the file system, and switches
' between its settings panels. When the form loads, every child panel takes the list-view back
' color. The panel set through SetInitialPanel is then shown, or the general panel if none was
' set, and each control is filled from My.Settings, the BASS sound device list and the Add-ins
' folder. Selecting a tree node shows one panel through ShowPanel; the AutoFill and media library
' nodes also requery their data from the database at strConn. The AutoFill code needs a fixed
' order: dsAutoFillGenres must be loaded before SuperGenreSelect reads a row, and lstGenres must
' be filled before its items can be ticked.
Imports System.IO
Partial Public Class frmOptions
    Inherits GradientForm

    Private Sub btnResetToolbars_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResetToolbars.Click
        MsgBox("DEBUG: Not Yet Implemented. WORKAROUND: Clear settings file located in c:\users\%USERNAME%\AppData\Local\AlbeNor\", MsgBoxStyle.Information, "Not Yet Implemented")
    End Sub

#Region "Panels"

    ''' <summary>
    ''' Lets a caller pick the panel that opens first; it must be set before the form loads, because
    ''' frmOptions_Load reads pInitialPanel once and falls back to panelGeneral when it is Nothing.
    ''' </summary>
    Property SetInitialPanel() As Panel
        Set(ByVal Value As Panel)
            pInitialPanel = Value
        End Set
        Get
            Return pInitialPanel
        End Get
    End Property

    'Panels events
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvSelectPanel.AfterSelect
        'See which node was clicked based on the key and show the appropriate panel
        Dim sNode As String = e.Node.Name
        ' The node's Name, not its text, picks the panel, so renaming a node in the designer makes
        ' its case unreachable, and an unmatched name leaves the current panel showing. The
        ' AutoFill and media library cases requery the database on every selection, so returning
        ' to them shows current data.
        Select Case sNode
            Case "nodeGeneral"
                ShowPanel(panelGeneral)
            Case "nodePlayers"
                ShowPanel(panelPlayers)
            Case "nodeKiosk"
                ShowPanel(panelKiosk)
            Case "nodeAutoFill"
                ShowPanel(panelAutoFill)
                panelAutoFillStartup()
            Case "nodeMediaLibrary"
                ShowPanel(panelMediaLibrary)
                MediaPanelStartUp()
            Case "nodeRegistration"
                ShowPanel(panelRegistration)
            Case "nodeColors"
                ShowPanel(panelColors)
                bForceRedraw = True
            Case "nodeAddins"
                ShowPanel(panelAddins)
            Case "nodeInternet"
                ShowPanel(panelInternet)
        End Select
    End Sub

    ''' <summary>
    ''' Hides every Panel that GetChildControls returns for the form, then shows only the requested
    ''' one, so a single settings panel is visible at a time. Layout is suspended so the hide-all
    ''' and show steps reflow once, at ResumeLayout.
    ''' </summary>
    Private Sub ShowPanel(ByVal panelName As Panel)
        Me.SuspendLayout()
        'First hide all panels
        Dim ctrls() As Control = GetChildControls(Me, GetType(Panel))
        For Each ctrl As Control In ctrls
            ctrl.Visible = False
        Next
        'Now show the correct panel and bring it to the front
        panelName.Visible = True
        ' Moves the chosen panel to the top of its siblings' z-order so it draws above any other
        ' control in the same area.
        panelName.BringToFront()
        Me.ResumeLayout()
    End Sub
#End Region

#Region "Media Panel"
    Private Sub btnRefreshMediaInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshMediaInformation.Click
        MediaPanelStartUp()
    End Sub
#End Region

#Region "AutoFill Panel"
    ''' <summary>
    ''' Reads all AutoFill rows, ordered by Title, into dsAutoFillGenres and lists each Title in
    ''' cmbSuperGenre in that same order. As a result, a combo index equals a row index, which
    ''' SuperGenreSelect relies on. Any exception ends the method quietly, and Finally closes the
    ''' connection.
    ''' </summary>
    Private Sub LoadAutoFillGenres()
        Dim cnConnect As New System.Data.OleDb.OleDbConnection
        Try
            Dim cmdToExecute As New System.Data.OleDb.OleDbCommand
            Dim sqlQuery As String
            daAutoFillGenres = New OleDb.OleDbDataAdapter
            dsAutoFillGenres = New DataSet

            cnConnect.ConnectionString = strConn
            cnConnect.Open()

            sqlQuery = "Select * From [AutoFill] ORDER BY [Title]"
            cmdToExecute.Connection = cnConnect
            cmdToExecute.CommandText = sqlQuery
            daAutoFillGenres.SelectCommand = cmdToExecute
            daAutoFillGenres.Fill(dsAutoFillGenres, "AutoFill")
            ' The command builder derives insert, update and delete commands from this select, and
            ' it is kept with the adapter in fields so the edited DataSet can be written back
            ' through daAutoFillGenres.
            cbAutoFillGenres = New OleDb.OleDbCommandBuilder(daAutoFillGenres)

            cnConnect.Close()

            Dim dtRow As DataRow
            cmbSuperGenre.Items.Clear()
            For Each dtRow In dsAutoFillGenres.Tables("AutoFill").Rows
                cmbSuperGenre.Items.Add(dtRow.Item("Title"))
            Next
            ' Shows the first AutoFill entry. If the table has no rows, setting index 0 throws and
            ' the empty Catch ends the method.
            cmbSuperGenre.SelectedIndex = 0
            SuperGenreSelect(0)
        Catch ex As Exception

        Finally
            cnConnect.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the AutoFill rows and fills lstGenres with each distinct Genre in Tracks. It then
    ''' selects the first AutoFill entry again so that entry's ticks apply to the new list. Errors
    ''' are shown in lblMediaInformation.
    ''' </summary>
    Private Sub panelAutoFillStartup()

        Dim iGenreCount As Integer = 0
        Dim iItemCount As Integer = 0
        ' Lets pending messages run so the newly shown panel paints before the database calls
        ' block the UI thread.
        Application.DoEvents()
        LoadAutoFillGenres()
        Dim cnConnect As New System.Data.OleDb.OleDbConnection
        Dim dtreader As System.Data.OleDb.OleDbDataReader = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor
            ''Get all our genres
            Dim cmdToExecute As New System.Data.OleDb.OleDbCommand
            Dim daMusicFolder As New OleDb.OleDbDataAdapter
            Dim sfolderName As String

            ' BeginUpdate stops the list repainting for each added genre; the matching EndUpdate
            ' is in Finally, so it also runs after an error.
            lstGenres.BeginUpdate()
            lstGenres.Items.Clear()

            'Build sql statement
            cnConnect.ConnectionString = strConn

            cnConnect.Open()
            cmdToExecute.Connection = cnConnect
            cmdToExecute.CommandText = "SELECT DISTINCT [Genre] FROM Tracks ORDER BY [GENRE];"

            dtreader = cmdToExecute.ExecuteReader
            Do While dtreader.Read
                ' A null genre becomes an empty item, so every distinct row, null included, gets a
                ' place in the list.
                If dtreader.Item(0) IsNot System.DBNull.Value Then
                    sfolderName = CStr(dtreader.Item(0))
                Else
                    sfolderName = ""
                End If
                lstGenres.Items.Add(sfolderName)
                iGenreCount += 1
            Loop
            dtreader.Close()
            cmdToExecute.Dispose()
            cnConnect.Close()
            ' SuperGenreSelect already ran inside LoadAutoFillGenres, but lstGenres was still
            ' empty or stale then; running it again ticks the genres that were just loaded.
            cmbSuperGenre.SelectedIndex = 0
            SuperGenreSelect(0)
        Catch ex As Exception
            lblMediaInformation.Text = ex.Message
        Finally
            If dtreader IsNot Nothing Then dtreader.Close()
            cnConnect.Close()
            lstGenres.EndUpdate()
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Handles SelectionChangeCommitted, which fires only for user choices and not for code that
    ''' sets SelectedIndex. Because of this, the loading code's own SelectedIndex = 0 does not run
    ''' SuperGenreSelect a second time.
    ''' </summary>
    Private Sub cmbSuperGenre_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSuperGenre.SelectionChangeCommitted
        SuperGenreSelect(Me.cmbSuperGenre.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Copies one AutoFill row into the panel's controls. iRow must be a valid row index of the
    ''' AutoFill table, which matches the order of cmbSuperGenre.
    ''' </summary>
    Private Sub SuperGenreSelect(ByVal iRow As Integer)
        Dim iCounter As Integer = 0
        Dim dtRow As DataRow

        dtRow = dsAutoFillGenres.Tables("AutoFill").Rows(iRow)

        For iCounter = 0 To (Me.lstGenres.Items.Count - 1)
            ' GenreList holds each genre wrapped in double tildes, matched without regard to case.
            ' For a stored value "~~Rock~~~~Pop~~", the items Rock and Pop are ticked, but "Pop
            ' Rock" is not, because "~~pop rock~~" does not appear in it.
            If dtRow.Item("GenreList").ToLower.Contains("~~" & Me.lstGenres.Items.Item(iCounter).ToLower & "~~") Then
                Me.lstGenres.SetItemChecked(iCounter, True)
            Else
                Me.lstGenres.SetItemChecked(iCounter, False)
            End If
        Next
        Me.txtAutoFillTitle.Text = CStr(dtRow.Item("Title"))
        If CBool(dtRow.Item("IncludeGenres")) = True Then
            radioIncludeGenre.Checked = True
        Else
            radioExcludeGenre.Checked = True
        End If
        ' The user rating and the displayed rating both get the same TranslateRating result for
        ' MinimumRating.
        Me.afRating.RatingUserValue = TranslateRating(CShort(dtRow.Item("MinimumRating")))
        Me.afRating.RatingValue = TranslateRating(CShort(dtRow.Item("MinimumRating")))

        If Not dtRow.Item("StartTime") Is DBNull.Value Then
            Dim dtStartTime As Date = CDate(dtRow.Item("StartTime"))
            ' Shows the start time as two-digit 24-hour hours and minutes, with seconds dropped;
            ' for example, 9:05:30 PM becomes "21:05".
            txtAutoFillPreferredStartTime.Text = dtStartTime.Hour.ToString("00") & ":" & dtStartTime.Minute.ToString("00")
        Else
            txtAutoFillPreferredStartTime.Text = ""
        End If
        ' When PreviousDays is null, numAutofillDaysOld keeps whatever value it already showed,
        ' possibly one from the previously selected entry.
        If dtRow.Item("PreviousDays") IsNot System.DBNull.Value Then
            Me.numAutofillDaysOld.Value = CDec(dtRow.Item("PreviousDays"))
        End If
        Me.chkAutoFillSortOnLastPlayed.Checked = CBool(dtRow.Item("Sort"))
        Me.chkRandomSelect.Checked = CBool(dtRow.Item("Random"))
    End Sub

#End Region

#Region "Media Panel"
    ''' <summary>
    ''' Runs five scalar counts on one open connection and writes them to lblMediaInformation, one
    ''' per line. Any failure replaces the label text with the exception message.
    ''' </summary>
    Private Sub MediaPanelStartUp()
        Dim iTotalItems As Integer = 0
        Dim iArtists As Integer = 0
        Dim iAlbums As Integer = 0
        Dim iGenres As Integer = 0
        Dim iVideos As Integer = 0

        Me.lblMediaInformation.Text = "Media Information is being retrieved. Please wait."
        ' Lets the waiting message paint before the count queries block the UI thread.
        Application.DoEvents()
        Dim cnConnect As New System.Data.OleDb.OleDbConnection
        Try
            Dim cmdToExecute As New System.Data.OleDb.OleDbCommand
            Dim daTitles As New OleDb.OleDbDataAdapter
            Dim dsTitles As New DataSet

            cnConnect.ConnectionString = strConn
            cnConnect.Open()
            cmdToExecute.Connection = cnConnect

            cmdToExecute.CommandText = "SELECT Count([ID]) FROM Tracks;"
            ' Counts rows by ID.
            iTotalItems = CInt(cmdToExecute.ExecuteScalar())

            'Get amount of artists
            cmdToExecute.CommandText = "SELECT COUNT([Artist]) FROM (SELECT DISTINCT [Artist] FROM [Tracks]);"
            ' The inner DISTINCT gives one row per artist value, and COUNT of a column skips
            ' nulls, so tracks with no artist add nothing. The album and genre counts below work
            ' the same way.
            iArtists = CInt(cmdToExecute.ExecuteScalar())

            'Get amount of albums
            cmdToExecute.CommandText = "SELECT COUNT([Album]) FROM (SELECT DISTINCT [Album] FROM [Tracks]);"
            iAlbums = CInt(cmdToExecute.ExecuteScalar())

            'Get amount of genres
            cmdToExecute.CommandText = "SELECT COUNT([Genre]) FROM (SELECT DISTINCT [Genre] FROM [Tracks]);"
            iGenres = CInt(cmdToExecute.ExecuteScalar())

            'Get amount of videos
            cmdToExecute.CommandText = "SELECT COUNT([MediaType]) FROM [Tracks] WHERE [MediaType]='video';"
            ' Only rows whose MediaType equals 'video' exactly are counted.
            iVideos = CInt(cmdToExecute.ExecuteScalar())

            Me.lblMediaInformation.Text = "Number of items: " & iTotalItems.ToString & vbCrLf
            lblMediaInformation.Text &= "Number of artists: " & iArtists.ToString & vbCrLf
            lblMediaInformation.Text &= "Number of albums: " & iAlbums.ToString & vbCrLf
            lblMediaInformation.Text &= "Number of genres: " & iGenres.ToString & vbCrLf
            lblMediaInformation.Text &= "Number of videos: " & iVideos.ToString & vbCrLf
            cmdToExecute.Dispose()
            cnConnect.Close()
        Catch ex As Exception
            lblMediaInformation.Text = ex.Message
        Finally
            cnConnect.Close()
        End Try
    End Sub
#End Region

#Region "Loading of Options Form"
    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'General
        Dim iCountItems As Integer = 0
        ' Paints the tree and every child panel in the list-view back color before any panel is
        ' shown.
        tvSelectPanel.BackColor = cLVBackColor
        Dim ctrl As Control
        Dim ctrls() As Control = GetChildControls(Me, GetType(Panel))
        For Each ctrl In ctrls
            ctrl.BackColor = cLVBackColor
        Next

        If pInitialPanel Is Nothing Then
            pInitialPanel = panelGeneral
        End If
        ' The requested panel is shown before the controls are filled, so it is visible first.
        ShowPanel(pInitialPanel)

        chkUseFolderArt.Checked = My.Settings.settingAlbumArtFolderJPG
        chkGeneralConfirmOnQuit.Checked = My.Settings.ConfirmOnQuit
        chkSearchWhenTyping.Checked = My.Settings.SearchWhenTyping
        chkSearchWhenTypingLocal.Checked = My.Settings.SearchWhenTypingFromLocal
        chkSearchWhenTypingInternet.Checked = My.Settings.SearchWhenTypingFromInternet

        chkAllowRemoteCommands.Checked = My.Settings.AllowMCERemoteCommands
        chkAutoUpdate.Checked = My.Settings.AutoUpdate
        chkAutoSuggest.Checked = My.Settings.AutoSuggest
        chkAutoPlay.Checked = My.Settings.AutoPlay
        chkSlowCPU.Checked = My.Settings.SlowCPU
        chkMaximizeFullscreen.Checked = My.Settings.MaximizeFullScreen
        chkOnScreenKeyBoard.Checked = My.Settings.OnScreenKeyBoard
        chkSerializeXML.Checked = My.Settings.SerializeXML
        txtXMLPath.Text = My.Settings.SerializeXMLLocation
        chkAutoStartMediaDiscovery.Checked = My.Settings.AutoStartMediaDiscovery
        chkSaveWF.Checked = My.Settings.SaveWaveForm
        'Internet stuff

        If bIsUserRegistered Then
            ' Registered users see their saved posting choice and URL. Otherwise, posting is
            ' forced on with a fixed URL template, and both controls are locked.
            chkInternetPosting.Checked = My.Settings.InternetPostSongInfo
            txtInternetPostURL.Text = My.Settings.InternetPostURL
        Else
            chkInternetPosting.Checked = True
            chkInternetPosting.Enabled = False
            txtInternetPostURL.Text = "http://www.songpost.example/music/PostSong.aspx?Title=%TITLE%&Artist=%ARTIST%&TrackNum=%TRACKNUM%&Album=%ALBUM%&Duration=%DURATION%&SourceURL=%SOURCEURL%"
            txtInternetPostURL.Enabled = False
        End If


        chkRequestMusicStart.Checked = My.Settings.RequestMusicAutoStart

        txtRequestTargetID.Text = My.Settings.RequestMusicTargetID

        chkInternetServer.Checked = My.Settings.RunWebServer
        txtInternetWebServerPort.Text = CStr(My.Settings.WebserverPort)
        ' The test button's caption is built from this machine's host name and the port text that
        ' was just loaded.
        btnInternetWebServerTest.Text = "http://" & System.Net.Dns.GetHostName & ":" & txtInternetWebServerPort.Text

        'Registration
        txtUserName.Text = My.Settings.UserName
        txtUserEmail.Text = My.Settings.UserEmail
        txtUserKey.Text = My.Settings.UserKey

        'Players
        For iCountItems = 0 To CInt(Un4seen.Bass.Bass.BASS_GetDeviceCount - 1)
            ' Each BASS device index fills the same position in all three combo boxes, so a saved
            ' device number is used directly as a combo index.
            Me.cmbPlayer1SoundDevice.Items.Add(Un4seen.Bass.Bass.BASS_GetDeviceInfo(iCountItems).name)
            Me.cmbPlayer2SoundDevice.Items.Add(Un4seen.Bass.Bass.BASS_GetDeviceInfo(iCountItems).name)
            Me.cmbPreListenSoundDevice.Items.Add(Un4seen.Bass.Bass.BASS_GetDeviceInfo(iCountItems).name)
        Next
        chkInactivePlayerChangeDevice.Checked = My.Settings.InActivePlayerSoundRedirect
        ' A saved device index is applied only when it is in range, so if a device is no longer
        ' present, that combo is left without a selection.
        If My.Settings.Player1AudioDevice < cmbPlayer1SoundDevice.Items.Count Then cmbPlayer1SoundDevice.SelectedIndex = My.Settings.Player1AudioDevice
        If My.Settings.Player2AudioDevice < cmbPlayer2SoundDevice.Items.Count Then cmbPlayer2SoundDevice.SelectedIndex = My.Settings.Player2AudioDevice
        If My.Settings.PreListenAudioDevice < cmbPreListenSoundDevice.Items.Count Then cmbPreListenSoundDevice.SelectedIndex = My.Settings.PreListenAudioDevice
        chkCalculateSilences.Checked = My.Settings.GetSilence
        chkRenderWaveForm.Checked = My.Settings.RenderWaveForm

        chkVideoAuto.Checked = My.Settings.VideoAutoShowFullscreen

        Me.cmbPlayer1DynamicGain.SelectedIndex = My.Settings.Player1DynamicGainMode
        Me.cmbPlayer2DynamicGain.SelectedIndex = My.Settings.Player2DynamicGainMode
        Me.cmbPlayer1Compressor.SelectedIndex = My.Settings.Player1Compressor
        Me.cmbPlayer2Compressor.SelectedIndex = My.Settings.Player2Compressor

        numFaderStart.Value = My.Settings.FaderTotalTime
        numFaderSpan.Value = My.Settings.FaderOutTime
        numFaderInSpan.Value = My.Settings.FaderInTime
        ' The 32-bit box shows the inverse of the Player16Bit setting.
        chk32bit.Checked = Not My.Settings.Player16Bit
        chkNormalize.Checked = My.Settings.Normalize
        'Kiosk
        chkKioskEnabled.Checked = My.Settings.KioskEnabled
        numKioskSeconds.Value = My.Settings.KioskShowTimeInSeconds
        tbKioskOpacity.Value = My.Settings.KioskOpacity
        chkKioskShowTime.Checked = My.Settings.KioskShowTime
        chkKioskShowUpcoming.Checked = My.Settings.KioskShowUpcoming
        If My.Settings.KioskShowTimeLarge Then
            radioKioskShowTimeLarge.Checked = True
        Else
            radioKioskShowTimeSmall.Checked = True
        End If
        chkShowPopup.Checked = My.Settings.ShowPopUp
        chkYouTube.Checked = My.Settings.YouTube
        chkAutoLyrics.Checked = My.Settings.AutoLyrics
        chkKioskShowOnSecondaryMonitor.Checked = My.Settings.KioskShowOnSecondaryMonitor
        chkVideoShowOnSecondaryMonitor.Checked = My.Settings.VideoShowOnSecondaryMonitor

        'Media Library
        Me.txtDBLocation.Text = sMediaLibDB
        Me.chkWatchFoldersEnabled.Checked = My.Settings.WatchFoldersEnabled
        ' An empty MediaFolders setting is replaced in memory by the My Music folder, or by
        ' c:\music if looking up that folder throws.
        If My.Settings.MediaFolders.Length = 0 Then
            Try
                My.Settings.MediaFolders = My.Computer.FileSystem.SpecialDirectories.MyMusic
            Catch ex As Exception
                My.Settings.MediaFolders = "c:\music"
            End Try

        End If
        ' MediaFolders holds folder paths separated by semicolons. A folder is ticked when its
        ' text appears anywhere in the WatchFolders setting.
        For Each sFolder As String In GetDelimitedParams(My.Settings.MediaFolders, ";")
            ' Items.Add returns the new item's index, which is reused at once to set its check
            ' state.
            iCountItems = Me.lstMediaFolders.Items.Add(sFolder)
            If My.Settings.WatchFolders.Contains(sFolder) Then
                Me.lstMediaFolders.SetItemChecked(iCountItems, True)
            End If
        Next
        'Colors
        Me.panelColor1.BackColor = My.Settings.ColorBack1
        Me.panelColor2.BackColor = My.Settings.ColorBack2
        Me.panelColor3.BackColor = My.Settings.ColorListView
        Me.panelColorActivePlayer.BackColor = My.Settings.ColorPlayerActive
        Me.panelColorKiosk1.BackColor = My.Settings.ColorKiosk1
        Me.panelColorKiosk2.BackColor = My.Settings.ColorKiosk2
        chkUseBackGroundTexture.Checked = My.Settings.ColorsUseBackGround
        Me.picGradient.Image = cGradient

        chkUseBackGroundTransparentPlayLists.Checked = My.Settings.TransparentListviews


        'Add-ins
        Me.lstAddins.Items.Clear()
        ' Add-ins are the .exe files in the Add-ins folder next to the application and its
        ' subfolders, each listed by file name without the extension.
        Dim sDirectory As String = Path.Combine(My.Application.Info.DirectoryPath, "Add-ins")
        ' This searches the Add-ins folder beside the executable, including subfolders. If that
        ' folder does not exist, the list stays empty.
        Dim lFiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = If(My.Computer.FileSystem.DirectoryExists(sDirectory), My.Computer.FileSystem.GetFiles(sDirectory, FileIO.SearchOption.SearchAllSubDirectories, "*.exe"), New System.Collections.ObjectModel.ReadOnlyCollection(Of String)(New String() {}))
        For Each sFile As String In lFiles
            Dim sAddinName As String = Path.GetFileNameWithoutExtension(sFile)
            iCountItems = Me.lstAddins.Items.Add(sAddinName)
            ' A file is ticked when its name appears anywhere in AddinFolders, compared without
            ' regard to case.
            If My.Settings.AddinFolders.ToLower.Contains(sAddinName.ToLower) Then
                Me.lstAddins.SetItemChecked(iCountItems, True)
            End If
        Next
    End Sub
#End Region

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' Apply only calls ApplySettings; this file only loads values into the controls and does
        ' not write them back.
        ApplySettings()
    End Sub
End Class
