' Copies the options dialog's controls into My.Settings, pushes each group of changes to the main
' form and its two players, and ends by saving the settings. The dialog also edits the AutoFill
' playlist-generator rows held in dsAutoFillGenres. Each handler below writes to the row whose
' index is cmbSuperGenre.SelectedIndex. ApplySettings then rebuilds every row's SQLQuery through
' BuildAutoFillQuery and writes the table back through daAutoFillGenres. The check and search
' buttons build similar queries straight from the selected row.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmOptions
    Inherits GradientForm

    ''' <summary>
    ''' Runs each group in the same order: assign the settings, then call the frmMain routine for
    ''' that group. The file ends with My.Settings.Save(), so nothing is persisted if an earlier
    ''' step throws.
    ''' </summary>
    Private Sub ApplySettings()
        'Devices
        Dim intCounter As Integer = 0

        My.Settings.SaveWaveForm = chkSaveWF.Checked

        ' Device settings store the combo position, not a device name, so they depend on the combo
        ' lists keeping the same order. SetSoundDevices is called only after all three are
        ' assigned.
        My.Settings.Player1AudioDevice = cmbPlayer1SoundDevice.SelectedIndex
        My.Settings.Player2AudioDevice = cmbPlayer2SoundDevice.SelectedIndex
        My.Settings.PreListenAudioDevice = cmbPreListenSoundDevice.SelectedIndex
        frmMain.SetSoundDevices()
        My.Settings.GetSilence = chkCalculateSilences.Checked
        My.Settings.RenderWaveForm = chkRenderWaveForm.Checked
        My.Settings.VideoAutoShowFullscreen = chkVideoAuto.Checked
        My.Settings.Player1DynamicGainMode = cmbPlayer1DynamicGain.SelectedIndex
        My.Settings.Player2DynamicGainMode = cmbPlayer2DynamicGain.SelectedIndex

        My.Settings.Player1Compressor = cmbPlayer1Compressor.SelectedIndex
        My.Settings.Player2Compressor = cmbPlayer2Compressor.SelectedIndex

        My.Settings.FaderTotalTime = numFaderStart.Value
        My.Settings.FaderOutTime = numFaderSpan.Value
        My.Settings.FaderInTime = numFaderInSpan.Value

        My.Settings.InActivePlayerSoundRedirect = chkInactivePlayerChangeDevice.Checked

        ' The stored flag is the inverse of the checkbox: ticking 32-bit stores Player16Bit =
        ' False.
        My.Settings.Player16Bit = Not chk32bit.Checked
        My.Settings.Normalize = chkNormalize.Checked
        ' Both players are reset only after all fader, gain, compressor and bit-depth settings
        ' have been assigned.
        frmMain.WMP1.ResetFader()
        frmMain.WMP2.ResetFader()

        frmMain.WMP1.SetDynamicGain()
        frmMain.WMP2.SetDynamicGain()

        frmMain.WMP1.SetCompressor()
        frmMain.WMP2.SetCompressor()

        ' Unregistered users skip this whole block, so their internet posting and web server
        ' settings keep their previous values.
        If bIsUserRegistered Then
            My.Settings.InternetPostSongInfo = chkInternetPosting.Checked
            My.Settings.InternetPostURL = txtInternetPostURL.Text
            My.Settings.RunWebServer = chkInternetServer.Checked
            ' If the port text is not numeric, the previous port is kept.
            Dim intPort As Integer
            If Integer.TryParse(txtInternetWebServerPort.Text, intPort) Then
                My.Settings.WebserverPort = intPort
            End If
            ' WebServerStart is called for every registered user, whether or not RunWebServer was
            ' ticked.
            WebServerStart()
        End If

        My.Settings.RequestMusicAutoStart = chkRequestMusicStart.Checked
        My.Settings.RequestMusicTargetID = txtRequestTargetID.Text
        frmMain.StartRequests()

        My.Settings.KioskEnabled = chkKioskEnabled.Checked
        ' CInt rounds the decimal to even on a tie, so 2.5 is stored as 2 and 3.5 as 4.
        My.Settings.KioskShowTimeInSeconds = CInt(numKioskSeconds.Value)
        My.Settings.KioskOpacity = tbKioskOpacity.Value
        My.Settings.KioskShowTime = chkKioskShowTime.Checked
        My.Settings.KioskShowUpcoming = chkKioskShowUpcoming.Checked
        My.Settings.KioskShowTimeLarge = radioKioskShowTimeLarge.Checked

        My.Settings.ShowPopUp = chkShowPopup.Checked
        My.Settings.YouTube = chkYouTube.Checked
        My.Settings.AutoLyrics = chkAutoLyrics.Checked
        My.Settings.KioskShowOnSecondaryMonitor = chkKioskShowOnSecondaryMonitor.Checked
        My.Settings.VideoShowOnSecondaryMonitor = chkVideoShowOnSecondaryMonitor.Checked
        My.Settings.settingAlbumArtFolderJPG = chkUseFolderArt.Checked

        My.Settings.ConfirmOnQuit = chkGeneralConfirmOnQuit.Checked

        My.Settings.SearchWhenTyping = chkSearchWhenTyping.Checked
        My.Settings.SearchWhenTypingFromLocal = chkSearchWhenTypingLocal.Checked
        My.Settings.SearchWhenTypingFromInternet = chkSearchWhenTypingInternet.Checked

        My.Settings.AllowMCERemoteCommands = chkAllowRemoteCommands.Checked
        My.Settings.AutoUpdate = chkAutoUpdate.Checked
        My.Settings.AutoSuggest = chkAutoSuggest.Checked
        My.Settings.AutoPlay = chkAutoPlay.Checked
        My.Settings.SlowCPU = chkSlowCPU.Checked
        
        My.Settings.MaximizeFullScreen = chkMaximizeFullscreen.Checked

        My.Settings.OnScreenKeyBoard = chkOnScreenKeyBoard.Checked
        My.Settings.SerializeXML = chkSerializeXML.Checked
        My.Settings.SerializeXMLLocation = txtXMLPath.Text


        My.Settings.AutoStartMediaDiscovery = chkAutoStartMediaDiscovery.Checked
        ' The list is rebuilt from scratch with a ';' after each entry. Folders A and B give
        ' "A;B;", and an empty list gives "".
        My.Settings.MediaFolders = ""
        For intCounter = 0 To lstMediaFolders.Items.Count - 1
            My.Settings.MediaFolders &= lstMediaFolders.Items(intCounter) & ";"
        Next
        My.Settings.WatchFolders = ""
        ' Only checked entries become watch folders, in the same ';'-terminated form, so a
        ' folder's check state in lstMediaFolders marks it as watched.
        For intCounter = 0 To lstMediaFolders.CheckedItems.Count - 1
            My.Settings.WatchFolders &= lstMediaFolders.CheckedItems(intCounter) & ";"
        Next
        My.Settings.WatchFoldersEnabled = chkWatchFoldersEnabled.Checked
        ' No call is made here when watching is turned off.
        If chkWatchFoldersEnabled.Checked Then
            ' start watching the folders
            frmMain.FileMonitoringStart()
        End If
        ' The database path is stored three ways: in the settings, in strConn (which
        ' btnCheckPlayList opens), and as the global setting "DBLoc".
        My.Settings.MediaDB = sMediaLibDB
        strConn = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source = " & sMediaLibDB & ";"
        SaveGlobalSetting("DBLoc", sMediaLibDB)

        ' Only checked add-ins are kept, in the same ';'-terminated format.
        My.Settings.AddinFolders = ""
        For intCounter = 0 To lstAddins.CheckedItems.Count - 1
            My.Settings.AddinFolders &= lstAddins.CheckedItems(intCounter) & ";"
        Next

        ' have to go thru the control and apply
        ' to the dataset
        If Not daAutoFillGenres Is Nothing Then
            ' set the data adapter, since it isn't
            ' defined as a visual element
            cbAutoFillGenres.DataAdapter = daAutoFillGenres
            ' Every row's SQLQuery is regenerated from its current fields before the update, so
            ' stored queries reflect edits made through the handlers below.
            Dim dr As DataRow
            For Each dr In dsAutoFillGenres.Tables("AutoFill").Rows
                BuildAutoFillQuery(dr)
            Next dr
            ' allow us to clobber bad data and continue
            daAutoFillGenres.ContinueUpdateOnError = True
            ' With ContinueUpdateOnError, a failing row does not stop the other rows.
            ' AcceptChanges then marks every row unchanged, so failed rows are not sent again.
            Dim iUpdated As Integer = daAutoFillGenres.Update(dsAutoFillGenres, "AutoFill")
            dsAutoFillGenres.AcceptChanges()
            ' reloads the playlist generators from the DB
            frmMain.LoadGenres()
        End If

        ' Each colour is written both to the settings and to the matching in-memory variable. Only
        ' the list views are recoloured immediately.
        My.Settings.ColorBack1 = panelColor1.BackColor
        cBackColor = panelColor1.BackColor

        My.Settings.ColorBack2 = panelColor2.BackColor
        cBackColor2 = panelColor2.BackColor

        My.Settings.ColorListView = panelColor3.BackColor
        cLVBackColor = panelColor3.BackColor

        My.Settings.ColorKiosk1 = panelColorKiosk1.BackColor
        cKioskColor = panelColorKiosk1.BackColor

        My.Settings.ColorKiosk2 = panelColorKiosk2.BackColor
        cKioskColor2 = panelColorKiosk2.BackColor

        My.Settings.ColorPlayerActive = panelColorActivePlayer.BackColor
        cActivePlayerColor = panelColorActivePlayer.BackColor

        frmMain.lvPlayList.BackColor = cLVBackColor
        frmMain.MediaPanel.lvSearch.BackColor = cLVBackColor
        frmMain.MediaPanel.lvAlbums.BackColor = cLVBackColor

        My.Settings.TransparentListviews = chkUseBackGroundTransparentPlayLists.Checked
        My.Settings.ColorsUseBackGround = chkUseBackGroundTexture.Checked
        ' picGradient.Tag carries the chosen image path. The image is loaded and wrapped in a
        ' tiling TextureBrush used for backgrounds.
        If picGradient.Tag IsNot Nothing Then
            My.Settings.UserGradientFileName = picGradient.Tag.ToString
            colorbars = New Bitmap(My.Settings.UserGradientFileName)
            backgroundBrush = New TextureBrush(colorbars, Drawing2D.WrapMode.Tile)
        End If

        If bForceRedraw Then
            ' Re-assigns IsActive on whichever player is active (WMP2 when WMP1 is not), so that
            ' player re-applies its state before SetColors.
            If frmMain.WMP1.IsActive Then
                frmMain.WMP1.IsActive = True
            Else
                frmMain.WMP2.IsActive = True
            End If

            frmMain.SetColors()

            ' force update of stuff
            Dim fs As FormWindowState = frmMain.WindowState
            ' Minimizing, pumping messages and restoring the saved window state forces the main
            ' form to repaint with the new colours.
            frmMain.WindowState = FormWindowState.Minimized
            Application.DoEvents()
            frmMain.WindowState = fs
        End If

        My.Settings.Save()

    End Sub

#Region "   Buttons with a governing intent"
    ''' <summary>
    ''' Settings are applied before the form closes. Closing without OK applies nothing from this
    ''' file.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ApplySettings()
        Me.Close()
    End Sub

    Private Sub btnAddMediaFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMediaFolder.Click
        Dim fb As New FolderBrowserDialog

        fb.Description = "Select any folder that contains music or video items. This folder will then be scanned for these items so that they appear in your media library."

        If fb.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' browsing completed.. add it to the listbox
            lstMediaFolders.Items.Add(fb.SelectedPath.ToString, CheckState.Checked)
        End If

    End Sub


    Private Sub btnRemoveMediaFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveMediaFolder.Click
        ' Runs only when at least one folder is selected.
        If lstMediaFolders.SelectedItems.Count > 0 Then
            Dim i As Integer
            For i = 0 To lstMediaFolders.SelectedItems.Count - 1
                lstMediaFolders.Items.Remove(lstMediaFolders.SelectedItems(i))
            Next
        End If

    End Sub


    Private Sub btnMediaLibraryAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMediaLibraryAdd.Click
        Dim strFolder As String = ""
        ' Each folder is quoted and followed by a space, e.g. "A" "B" , so paths containing spaces
        ' arrive as single arguments. An empty list passes an empty argument string.
        For Each strItem As String In lstMediaFolders.Items
            strFolder = strFolder & """" & strItem & """ "
        Next
        Process.Start(Path.Combine(Application.StartupPath, "MusicLibraryDatabase.exe"), strFolder)
    End Sub


    Private Sub btnMediaLibraryAddChecked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMediaLibraryAddChecked.Click
        Dim strFolder As String = ""
        ' Same as btnMediaLibraryAdd_Click, but only checked folders are passed.
        For Each strItem As String In lstMediaFolders.CheckedItems
            strFolder = strFolder & """" & strItem & """ "
        Next
        Process.Start(Path.Combine(Application.StartupPath, "MusicLibraryDatabase.exe"), strFolder)
    End Sub


    Private Sub btnMediaLibraryIntegrityCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMediaLibraryIntegrityCheck.Click
        ' invoke the database editor
        Process.Start(Path.Combine(Application.StartupPath, "MusicLibraryDatabase.exe"), "/integritycheck")

    End Sub

#End Region


    ''' <summary>
    ''' Counts the tracks the selected generator would match. It uses lstGenres' current checks
    ''' rather than the row's stored GenreList. The button is disabled during the query and restored
    ''' in Finally even if the query throws; the exception itself is not caught here.
    ''' </summary>
    Private Sub btnCheckPlayList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckPlayList.Click
        ' run the generator
        ' show the number of results
        Dim objConn As New OleDbConnection
        Dim objCommand As New OleDbCommand
        Dim iNumResults As Integer
        Dim dR As DataRow
        Dim sGenres As String = ""
        Dim sCmd As String

        btnCheckPlayList.Text = "Please Wait..."
        btnCheckPlayList.Enabled = False
        lblCheckResults.Text = ""

        ' take all the genres and perculate them together 
        ' for the where clause
        For Each sCmd In lstGenres.CheckedItems
            ' Builds tokens such as "~~Rock~~~~Pop~~". The query looks for "~~" & Genre & "~~"
            ' inside this text, so only whole names match: "Rock" matches, but "Ro" does not.
            sGenres = sGenres & "~~" & sCmd & "~~"
        Next

        ' Assumes the combo's item order matches the AutoFill table's row order. Every row handler
        ' below relies on the same assumption.
        dR = dsAutoFillGenres.Tables("AutoFill").Rows(cmbSuperGenre.SelectedIndex)

        Dim sSQL As String = "SELECT COUNT([ID]) FROM [Tracks] "
        ' UserRatingOnly picks which rating column is compared, and MinimumRating is the inclusive
        ' lower bound.
        sSQL = sSQL & "WHERE [" & IIf(dR("UserRatingOnly"), "UserRating", "UserEffectiveRating") & "] " & ">=" & dR("MinimumRating")

        ' When PreviousDays > 0, only tracks acquired on or after today minus that many days are
        ' counted. The date is written as an unpadded year-month-day value between '#' marks, the
        ' Jet date-literal form.
        If dR("PreviousDays") > 0 Then
            ' we exclude past days
            Dim dtExclude As DateTime
            ' only include past days
            dtExclude = DateTime.Today.Subtract(TimeSpan.FromDays(dR("PreviousDays")))
            Dim sTmp As String = dtExclude.Year & "-" & dtExclude.Month & "-" & dtExclude.Day
            sSQL = sSQL & " AND [AcquisitionTime] >= #" & sTmp & "#"
        End If

        ' Double quotes in the genre text are doubled so they stay inside the string literal.
        ' IncludeGenres chooses "> 0" (track genre is in the list) or "= 0" (track genre is not in
        ' the list).
        sSQL = sSQL & " AND (((InStr(""" & Replace(sGenres, """", """""") & """,""~~"" & [Genre] & ""~~""))" & IIf(dR("IncludeGenres"), ">", "=") & "0))"

        dR = Nothing

        Try
            objConn.ConnectionString = strConn
            objConn.Open()
            objCommand.Connection = objConn
            objCommand.CommandText = sSQL
            iNumResults = objCommand.ExecuteScalar

            lblCheckResults.Text = "Your query results in " & iNumResults.ToString & " item(s)"
        Finally
            objCommand.Dispose()
            objConn.Close()
            objConn.Dispose()
            btnCheckPlayList.Text = "Check Results"
            btnCheckPlayList.Enabled = True
        End Try

    End Sub


    Private Sub chkAutoFillSortOnLastPlayed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoFillSortOnLastPlayed.CheckedChanged
        Dim dR As DataRow
        dR = dsAutoFillGenres.Tables("AutoFill").Rows(cmbSuperGenre.SelectedIndex)
        ' Row handlers change only the in-memory row. Nothing reaches the database until
        ' ApplySettings runs the adapter update.
        dR("Sort") = chkAutoFillSortOnLastPlayed.Checked
        dR = Nothing

    End Sub

    Private Sub chkRandomSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRandomSelect.CheckedChanged
        Dim dR As DataRow
        dR = dsAutoFillGenres.Tables("AutoFill").Rows(cmbSuperGenre.SelectedIndex)
        dR("Random") = chkRandomSelect.Checked
        dR = Nothing

    End Sub

    Private Sub afRating_RatingChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles afRating.RatingChanged
        Dim dR As DataRow
        dR = dsAutoFillGenres.Tables("AutoFill").Rows(cmbSuperGenre.SelectedIndex)
        ' The control's rating is converted by TranslateRatingToWMPExact before it is stored, so
        ' MinimumRating uses the same scale as the rating columns it is compared with.
        dR("MinimumRating") = TranslateRatingToWMPExact(CShort(afRating.RatingValue))
        dR = Nothing
    End Sub

    Private Sub txtAutoFillPreferredStartTime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAutoFillPreferredStartTime.LostFocus
        Try
            ' update it 
            Dim dR As DataRow
            dR = dsAutoFillGenres.Tables("AutoFill").Rows(cmbSuperGenre.SelectedIndex)
            ' Empty text stores DBNull rather than an empty string. Any exception, such as one
            ' from an invalid row index, is swallowed.
            If txtAutoFillPreferredStartTime.Text.Length > 0 Then
                dR("StartTime") = txtAutoFillPreferredStartTime.Text
            Else
                dR("StartTime") = DBNull.Value
            End If
            dR = Nothing
        Catch ex As Exception

        End Try

    End Sub

    Private Sub radioIncludeGenre_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioIncludeGenre.CheckedChanged
        Dim dR As DataRow
        dR = dsAutoFillGenres.Tables("AutoFill").Rows(cmbSuperGenre.SelectedIndex)
        dR("IncludeGenres") = radioIncludeGenre.Checked
        dR = Nothing
    End Sub

    Private Sub lstGenres_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGenres.LostFocus
        Dim sGenres As String = ""
        Dim sGenre As String
        For Each sGenre In lstGenres.CheckedItems
            ' Stored form is "~~Rock~~;~~Pop~~;". The ';' separators do not affect the "~~Genre~~"
            ' matching. The row is updated only when the list loses focus, so checks made just
            ' before another button is pressed may not be stored yet.
            sGenres = sGenres & "~~" & sGenre & "~~;"
        Next
        Dim dR As DataRow
        dR = dsAutoFillGenres.Tables("AutoFill").Rows(cmbSuperGenre.SelectedIndex)
        dR("GenreList") = sGenres
        dR = Nothing
    End Sub

    ''' <summary>
    ''' Produces the stored playlist query: an inner TOP 250 subquery over the filtered tracks,
    ''' optionally wrapped in a random ordering. The result is written to the row's SQLQuery column,
    ''' and the %RANDOM% token is kept as literal text in it.
    ''' </summary>
    Private Sub BuildAutoFillQuery(ByVal dR As DataRow)
        ' builds autofill query to be executed
        Randomize()
        Dim sSQL As String
        Dim dtExclude As DateTime
        Dim sExclude As String

        With dR
            sSQL = "SELECT * FROM (SELECT TOP 250 * FROM [Tracks] "
            sSQL = sSQL & "WHERE [" & IIf(.Item("UserRatingOnly"), "UserRating", "UserEffectiveRating") & "] " & ">=" & .Item("MinimumRating")
            If .Item("PreviousDays") > 0 Then
                ' we exclude past days

                ' only include past days
                dtExclude = DateTime.Today.Subtract(TimeSpan.FromDays(.Item("PreviousDays")))
                sExclude = dtExclude.Year & "-" & dtExclude.Month & "-" & dtExclude.Day
                sSQL = sSQL & " AND [AcquisitionTime] >= #" & sExclude & "#"
            End If

            sSQL = sSQL & " AND (((InStr(""" & Replace(.Item("GenreList").ToString(), """", """""") & """,""~~"" & [Genre] & ""~~""))" & IIf(.Item("IncludeGenres"), ">", "=") & "0))"
            ' Tracks whose AutoPlayCount is -1 are left out of generated playlists. The
            ' search-pane preview below omits this filter.
            sSQL &= " AND ([AutoPlayCount]<>-1)"
            ' Sort orders the inner query by LastPlayed ascending, so TOP 250 takes the tracks
            ' with the earliest LastPlayed values. Random then shuffles only those 250 through the
            ' outer ORDER BY.
            sSQL &= IIf(dR("Sort"), " ORDER BY [LastPlayed]", "") & ")" & IIf(dR("Random"), " ORDER BY Rnd(-1*[ID]*%RANDOM%)", "")
            .Item("SQLQuery") = sSQL
        End With
    End Sub

    ''' <summary>
    ''' Builds the same query as BuildAutoFillQuery from the selected row's stored fields, without
    ''' the AutoPlayCount filter, and hands it to the media panel's search view.
    ''' </summary>
    Private Sub btnShowResultsInSearchPane_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowResultsInSearchPane.Click
        Dim dR As DataRow
        dR = dsAutoFillGenres.Tables("AutoFill").Rows(cmbSuperGenre.SelectedIndex)
        ' show the search result in the Search Pane
        Dim sSQL As String
        Dim dtExclude As DateTime
        Dim sExclude As String

        With dR
            sSQL = "SELECT * FROM (SELECT TOP 250 * FROM [Tracks] "
            sSQL = sSQL & "WHERE [" & IIf(.Item("UserRatingOnly"), "UserRating", "UserEffectiveRating") & "] " & ">=" & .Item("MinimumRating")
            If .Item("PreviousDays") > 0 Then
                ' we exclude past days

                ' only include past days
                dtExclude = DateTime.Today.Subtract(TimeSpan.FromDays(.Item("PreviousDays")))
                sExclude = dtExclude.Year & "-" & dtExclude.Month & "-" & dtExclude.Day
                sSQL = sSQL & " AND [AcquisitionTime] >= #" & sExclude & "#"
            End If

            sSQL = sSQL & " AND (((InStr(""" & Replace(.Item("GenreList").ToString(), """", """""") & """,""~~"" & [Genre] & ""~~""))" & IIf(.Item("IncludeGenres"), ">", "=") & "0))"
            sSQL &= IIf(.Item("Sort"), " ORDER BY [LastPlayed]", "") & ")" & IIf(.Item("Random"), " ORDER BY Rnd(-1*[ID]*%RANDOM%)", "")


        End With
        dR = Nothing
        frmMain.MediaPanel.SearchSQL(sSQL)
    End Sub


End Class
