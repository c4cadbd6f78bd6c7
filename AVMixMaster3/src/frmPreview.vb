' Previews a track and edits its tags. Setting URL calls PlayFile, which loads a Tags object into
' the player, fills the edit boxes and keeps the original values for Undo. Edits set dirty flags,
' and SaveTags writes the changes when the Save button is clicked, when the form closes and before
' the track combo switches track. When the album changes, a background search fills the track
' combo with that album's tracks. Its callback runs on the UI thread and drops results from any
' thread other than the latest. Closing only hides the form, so the same instance is reused.
Imports System.Threading
Public Class frmPreview
    Private sURL As String
    Private lvItem As ListViewItem

    ''' <summary>
    ''' Tags of the file currently loaded; PlayFile replaces it on every load, and SaveTags and the
    ''' proper-case button write into it.
    ''' </summary>
    Private mTag As GeneralFunctions.Tags
    ''' <summary>
    ''' The original values, captured in PlayFile, are what btnUndo_Click puts back into the edit
    ''' controls.
    ''' </summary>
    Private sOrginalArtist As String
    Private sOrginalTitle As String
    Private sOrginalAlbum As String
    Private sOrginalGenre As String
    Private sOrginalRating As Integer
    ''' <summary>
    ''' Set by any change to the text boxes or rating; SaveTags writes tag fields only while this is
    ''' True.
    ''' </summary>
    Private bDirty As Boolean = False
    ''' <summary>
    ''' Set only when a new picture is picked in frmImages; it makes SaveTags write the image as a
    ''' .jpg beside the track.
    ''' </summary>
    Private bDirtyAlbum As Boolean = False
    Private bShowTags As Boolean = False
    ''' <summary>
    ''' Lets PlayFile skip the album search when consecutive tracks share an AlbumID.
    ''' </summary>
    Private sPreviousAlbumID As String = ""
    ''' <summary>
    ''' The most recent album-search thread; its Name (the AlbumID) is what AlbumSearchCompleted
    ''' compares against.
    ''' </summary>
    Private SearchThread As Thread
    ''' <summary>
    ''' Tracks of the current album; row order equals cmbTrack item order, so a combo index selects
    ''' the row whose URL is loaded.
    ''' </summary>
    Private mPL As DataSet
    ''' <summary>
    ''' True when neighbouring album tracks differ in AlbumArtist (ignoring case); the proper-case
    ''' button uses it to pick the album artist.
    ''' </summary>
    Private bVariousArtists As Boolean = False

    ''' <summary>
    ''' Setting the path loads it at once, and PlayFile starts playback unless the tag editor is
    ''' showing.
    ''' </summary>
    Public Property URL() As String
        Get
            Return sURL
        End Get
        Set(ByVal sFilename As String)
            sURL = sFilename
            PlayFile(sURL)
        End Set
    End Property

    Public Property ShowTags() As Boolean
        Get
            Return bShowTags
        End Get
        Set(ByVal bVal As Boolean)
            bShowTags = bVal
            ShowTagsWindows()
        End Set
    End Property

    ''' <summary>
    ''' The list item that the Play and Queue buttons pass to frmMain; setting URL does not change
    ''' it.
    ''' </summary>
    Public Property Item() As ListViewItem
        Get
            Return lvItem
        End Get
        Set(ByVal lvI As ListViewItem)
            lvItem = lvI
        End Set
    End Property

    ''' <summary>
    ''' When a track ends, the next album track is selected, wrapping to the first; the selection
    ''' change runs cmbTrack_SelectionChangeCommitted, which saves and loads it.
    ''' </summary>
    Private Sub MediaEnded1() Handles PlayerControl1.MediaEnded
        If cmbTrack.SelectedIndex < cmbTrack.Items.Count - 1 Then
            cmbTrack.SelectedIndex += 1
        ElseIf cmbTrack.Items.Count > 0 Then
            cmbTrack.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Expects a dragged ListViewItem whose Tag holds the file path; any failure here is swallowed
    ''' and nothing loads.
    ''' </summary>
    Private Sub frmPreview_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Try
            Dim lvSelectedItemColl As ListViewItem = DirectCast(e.Data.GetData(GetType(ListViewItem)), ListViewItem)
            lvItem = lvSelectedItemColl
            PlayFile(lvSelectedItemColl.Tag)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmPreview_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' Only data that offers the Serializable format is accepted for a drop.
        If e.Data.GetDataPresent(DataFormats.Serializable) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Playback stops and pending edits are saved before the media is released; cancelling the
    ''' close keeps the form for reuse.
    ''' </summary>
    Private Sub frmPreview_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        PlayerControl1.StopNow()
        SaveTags()
        PlayerControl1.ReleaseMedia()
        Me.Hide()
        e.Cancel = True
    End Sub

    Private Sub frmPreview_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        PlayerControl1.Volume = 100
        PlayerControl1.SoundDevice = My.Settings.PreListenAudioDevice
        tsPreview.Renderer = New ToolStripProfessionalRenderer(New TanColorScheme)
    End Sub

    ''' <summary>
    ''' StartPlayOnLoad is True only for this load and only when the tag editor is hidden, then
    ''' reset so later loads do not autoplay.
    ''' </summary>
    Private Sub PlayFile(ByVal sURL As String)

        mTag = New GeneralFunctions.Tags(sURL)
        If bShowTags = False Then
            PlayerControl1.StartPlayOnLoad = True
        End If
        PlayerControl1.NewMedia(mTag)
        PlayerControl1.Volume = 100
        PlayerControl1.StartPlayOnLoad = False

        ' Filling the text boxes below raises TextChanged, which sets bDirty and shows the
        ' buttons.
        bDirty = False
        sOrginalAlbum = mTag.Album
        sOrginalArtist = mTag.Artist
        sOrginalGenre = mTag.Genre
        sOrginalRating = mTag.UserRating
        sOrginalTitle = mTag.Title

        txtArtist.Text = mTag.Artist
        txtTitle.Text = mTag.Title
        txtAlbum.Text = mTag.Album
        txtGenre.Text = mTag.Genre

        ' Stored ratings are converted by TranslateRating into values for the star control.
        UserRatings1.RatingUserValue = GeneralFunctions.TranslateRating(CShort(mTag.UserRating))
        UserRatings1.RatingValue = GeneralFunctions.TranslateRating(CShort(mTag.UserEffectiveRating))
        picAlbum.Image = mTag.AlbumImage

        ' The track list is only re-queried when the album changes.
        If mTag.AlbumID <> sPreviousAlbumID Then
            GetOtherAlbumTitles()
            sPreviousAlbumID = mTag.AlbumID
        End If

        ' Clears the dirty state and buttons set by the TextChanged events above, so a fresh load
        ' is not treated as an edit.
        bDirty = False
        btnUndo.Visible = False
        btnSaveOK.Visible = False

    End Sub

    Public Sub WaitCursor(ByVal bState As Boolean)
        If bState = False Then
            LoadingCircle1.Visible = False
            LoadingCircle1.Active = False
        Else
            ' The spinner takes the form's back colour before it is shown.
            LoadingCircle1.BackColor = Me.BackColor
            LoadingCircle1.Visible = True
            LoadingCircle1.Active = True
        End If
    End Sub

    ''' <summary>
    ''' Both flags are cleared even when writing fails, so a failed save is not retried on the next
    ''' call.
    ''' </summary>
    Private Sub SaveTags()
        WaitCursor(True)
        Try
            If bDirty = True Then
                mTag.Artist = txtArtist.Text
                mTag.Title = txtTitle.Text
                mTag.Album = txtAlbum.Text
                mTag.Genre = txtGenre.Text
                ' Only a changed star rating is written: setting UserRating also sets the effective rating.
                If CShort(UserRatings1.RatingUserValue) <> GeneralFunctions.TranslateRating(CShort(mTag.UserRating)) Then mTag.UserRating = GeneralFunctions.CalculateNewRatingFromStars(CType(UserRatings1.RatingUserValue, Short))
                mTag.AlbumImage = picAlbum.Image
                GeneralFunctions.SaveTagsToDB(mTag)
            End If
            ' Image errors are caught here, so the flags are still cleared afterwards.
            Try
                If bDirtyAlbum = True Then
                    Dim sImageName As String
                    ' The image is saved next to the track as Album followed by AlbumArtist with a
                    ' .jpg extension, without slashes and quotes, as GetAlbumArt looks it up.
                    sImageName = IO.Path.Combine(IO.Path.GetDirectoryName(mTag.URL), (mTag.Album & mTag.AlbumArtist).Replace("/", "").Replace("\", "").Replace("""", "") & ".jpg")
                    picAlbum.Image.Save(sImageName, System.Drawing.Imaging.ImageFormat.Jpeg)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Could not write tags", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        bDirty = False
        bDirtyAlbum = False
        WaitCursor(False)
    End Sub

    Private Sub panelSearchInfo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsPreview.MouseEnter
        Me.BringToFront()
    End Sub

    Private Sub tsPlayNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPlayNow.Click
        frmMain.PlayNow(lvItem)
    End Sub

    Private Sub tsPlayNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPlayNext.Click
        frmMain.PlayNext(lvItem)
    End Sub

    Private Sub tsQueue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsQueue.Click
        ' Queue and QueueOnTop take arrays, so the single item is wrapped.
        Dim lv() As ListViewItem = {lvItem}
        frmMain.Queue(lv)
    End Sub

    Private Sub tsQueueOnTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsQueueOnTop.Click
        Dim lv() As ListViewItem = {lvItem}
        frmMain.QueueOnTop(lv)
    End Sub

    Private Sub tsEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsEditTags.Click
        bShowTags = Not bShowTags
        ShowTagsWindows()
    End Sub

    Private Sub ShowTagsWindows()
        If bShowTags Then
            tsEditTags.Checked = True
            ' The taller height reveals the tag editor below the player; the shorter one hides it.
            Me.Height = 460
            Me.Text = "Edit Tags"
        Else
            tsEditTags.Checked = False
            Me.Height = 272
            Me.Text = "Preview"
        End If
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveOK.Click
        SaveTags()
    End Sub

    ''' <summary>
    ''' One handler for every edit control marks the form dirty and offers Undo and Save.
    ''' </summary>
    Private Sub txtArtist_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged, txtGenre.TextChanged, txtAlbum.TextChanged, UserRatings1.RatingChanged, txtArtist.TextChanged
        bDirty = True
        btnUndo.Visible = True
        btnSaveOK.Visible = True
    End Sub

    ''' <summary>
    ''' Each assignment below raises the change handler, which sets bDirty, so the flags are cleared
    ''' only after all of them.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        txtArtist.Text = sOrginalArtist
        txtTitle.Text = sOrginalTitle
        txtAlbum.Text = sOrginalAlbum
        txtGenre.Text = sOrginalGenre
        UserRatings1.RatingUserValue = GeneralFunctions.TranslateRating(CShort(sOrginalRating))
        UserRatings1.RatingValue = GeneralFunctions.TranslateRating(CShort(mTag.UserEffectiveRating))
        picAlbum.Image = mTag.AlbumImage
        bDirty = False
        bDirtyAlbum = False
        btnUndo.Visible = False
    End Sub

    ''' <summary>
    ''' Splits an "Artist - Title" string into separate fields. For example, artist and title both
    ''' "Artist - Song.mp3": InStr gives 8, Substring(0,7) trims to "Artist", Substring(8) trims to
    ''' "Song.mp3", and the extension is dropped to "Song".
    ''' </summary>
    Private Sub btnProperCase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProperCase.Click
        'Get correct artist
        If txtArtist.Text.ToLower = txtTitle.Text.ToLower And txtArtist.Text.Contains("-") Then
            If InStr(txtTitle.Text, "-") > 0 Then
                txtArtist.Text = txtTitle.Text.Substring(0, InStr(txtTitle.Text, "-") - 1).Trim
                txtTitle.Text = txtTitle.Text.Substring(InStr(txtTitle.Text, "-")).Trim
                txtTitle.Text = System.IO.Path.GetFileNameWithoutExtension(txtTitle.Text)
            Else
                txtArtist.Text = "[Untitled]"
            End If
        End If
        'if there is no artist then
        If txtArtist.Text = "" Then
            If InStr(txtTitle.Text, "-") > 0 Then
                txtArtist.Text = txtTitle.Text.Substring(0, InStr(txtTitle.Text, "-") - 1).Trim
                txtTitle.Text = txtTitle.Text.Substring(InStr(txtTitle.Text, "-")).Trim
                txtTitle.Text = System.IO.Path.GetFileNameWithoutExtension(txtTitle.Text)
            Else
                txtArtist.Text = "[Untitled]"
            End If
        End If
        ' Videos with an empty genre or album get default values.
        If txtGenre.Text.Length = 0 AndAlso mTag.IsVideo Then
            txtGenre.Text = "Pop"
        End If
        If txtAlbum.Text.Length = 0 AndAlso mTag.IsVideo Then
            txtAlbum.Text = "Video"
        End If

        txtAlbum.Text = GeneralFunctions.ProperCase(txtAlbum.Text)
        txtArtist.Text = GeneralFunctions.ProperCase(txtArtist.Text)
        txtTitle.Text = GeneralFunctions.ProperCase(txtTitle.Text)
        txtGenre.Text = GeneralFunctions.ProperCase(txtGenre.Text)

        ' AlbumArtist has no text box, so it is set on mTag directly, and only when empty.
        If mTag.AlbumArtist = "" Then
            If bVariousArtists Then
                mTag.AlbumArtist = "Various Artists"
            Else
                mTag.AlbumArtist = txtArtist.Text
            End If
        End If

    End Sub

    ''' <summary>
    ''' Pre-fills the image search with several artist/album/title combinations and starts the first
    ''' search before the dialog opens.
    ''' </summary>
    Private Sub btnAlbumArt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlbumArt.Click
        Dim fNewForm As New frmImages
        With fNewForm
            .Left = Me.Left
            .Top = Me.Top
            .tsSearchText.Text = mTag.AlbumArtist & " " & GeneralFunctions.StripTitle(mTag.Album)
            .tsSearchText.Items.Add(mTag.AlbumArtist & " " & GeneralFunctions.StripTitle(mTag.Album))
            .tsSearchText.Items.Add(mTag.Artist & " " & GeneralFunctions.StripTitle(mTag.Album))
            .tsSearchText.Items.Add(mTag.Artist & " " & GeneralFunctions.StripTitle(mTag.Title))
            .tsSearchText.Items.Add(GeneralFunctions.StripTitle(mTag.Album))
            .tsSearchText.Items.Add(mTag.Artist)

            .tsSearchGo.PerformClick()
        End With
        ' TopMost is dropped while the modal image dialog is open and restored afterwards.
        TopMost = False
        If fNewForm.ShowDialog() = DialogResult.OK Then
            picAlbum.Image = fNewForm.picOrignal.Image
            bDirtyAlbum = True
            btnUndo.Visible = True
            btnSaveOK.Visible = True
        End If
        TopMost = True

    End Sub

    Private Sub GetOtherAlbumTitles()
        Dim sSQL As String
        Dim Searches As New Searches(mPL, AddressOf AlbumSearchCompleted, False, False, -1)
        sSQL = "SELECT * FROM [Tracks] "
        ' Matches the concatenation of Album and AlbumArtist against AlbumID; embedded quotes are
        ' doubled so the value stays inside the double-quoted literal, e.g. a"b becomes a""b.
        sSQL = sSQL & "WHERE [Album] & [AlbumArtist] = """ & Replace(mTag.AlbumID, """", """""") & """"
        sSQL = sSQL & " ORDER BY [TrackNum] ASC"
        Searches.AddQueryAttributes(sSQL)
        SearchThread = New System.Threading.Thread(AddressOf Searches.BasicSearch)
        ' The thread name carries the AlbumID so the callback can recognise stale results.
        SearchThread.Name = mTag.AlbumID
        SearchThread.Priority = ThreadPriority.Lowest
        SearchThread.Start()
    End Sub

    Private Sub AlbumSearchCompleted(ByVal iSearchResults As Integer, ByVal sErrorMessage As String, ByVal mPlaylist As DataSet, ByVal lvRand() As Integer, ByVal threadName As String)
        ' Invoke re-enters this method on the UI thread with the same arguments.
        If Me.InvokeRequired Then
            Dim scb As New SearchCallBack(AddressOf AlbumSearchCompleted)
            Me.Invoke(scb, New Object() {iSearchResults, sErrorMessage, mPlaylist, lvRand, threadName})
            Exit Sub
        End If
        ' Results from an earlier search are dropped when a newer thread has replaced
        ' SearchThread.
        If SearchThread IsNot Nothing AndAlso threadName <> SearchThread.Name Then
            Exit Sub
        End If
        ' The handler is detached while the combo is refilled, so clearing and adding items cannot
        ' load a track; it is reattached at the end.
        RemoveHandler cmbTrack.SelectedIndexChanged, AddressOf cmbTrack_SelectionChangeCommitted

        Dim sPreArtist As String
        Dim R As DataRow
        sPreArtist = ""
        bVariousArtists = False

        mPL = mPlaylist
        cmbTrack.Items.Clear()
        For Each R In mPL.Tables("Tracks").Rows
            cmbTrack.Items.Add(R.Item("TrackNum") & ". " & R.Item("Title"))
            If sPreArtist = "" Then
                sPreArtist = R.Item("AlbumArtist")
            End If
            ' Each row is compared with the previous row's AlbumArtist; for album artists A, A, B
            ' the flag becomes True at the third row.
            If sPreArtist.ToLower <> R.Item("AlbumArtist").ToString.ToLower Then
                bVariousArtists = True
            End If
            sPreArtist = R.Item("AlbumArtist")

        Next
        AddHandler cmbTrack.SelectedIndexChanged, AddressOf cmbTrack_SelectionChangeCommitted

    End Sub

    Private Sub cmbTrack_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
        ' PlayFile reloads the media, so the playing state is read first and playback resumed only
        ' if it was running.
        Dim bPlaying As Boolean = PlayerControl1.IsPlaying
        SaveTags()
        Dim sURL As String = CStr(mPL.Tables("Tracks").Rows(cmbTrack.SelectedIndex).Item("URL"))
        PlayFile(sURL)
        If bPlaying = True Then
            PlayerControl1.PlayNow()
        End If
    End Sub

    Private Sub OpenFileLocationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenFileLocationToolStripMenuItem.Click
        ' Opens the folder holding the current track.
        Process.Start(IO.Path.GetDirectoryName(mTag.URL))
    End Sub
End Class
