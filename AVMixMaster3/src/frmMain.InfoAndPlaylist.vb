' Drives the main form's information panels and its playlist. Status and error messages go to one
' shared message panel, and its Tag records whether a timed auto-hide is pending. Track and album
' details are fetched on background threads and passed back through callbacks that re-invoke onto
' the UI thread before filling the search-info panel. Queue operations edit lvPlayList and then
' call CountSongTime, which recomputes the totals only when the item count has changed. When the
' playlist runs empty, NewMusicItem and DoAutoFill ask MediaPanel to refill it, either from a
' stored SQL query or from a radio channel by genre title.
Imports System.Threading

Partial Public Class frmMain
    Inherits GradientForm

#Region " Status and Information Panel Updates "

    'This sub updates controls which show basic text and help information to the user
    Public Sub ShowGeneralInfo(ByVal sTitle As String, ByVal sInfo As String, Optional ByVal sGoText As String = "", Optional ByVal sGoTag As String = "")
        ' When called from a worker thread, the call is re-sent to the UI thread with the same
        ' four arguments; Invoke blocks until the UI thread has shown the message.
        If InvokeRequired Then
            Dim d As New ShowGeneralInfoCallback(AddressOf ShowGeneralInfo)
            Invoke(d, New Object() {sTitle, sInfo, sGoText, sGoTag})
        Else
            ' A general message takes the search panel's color, which sets it apart from the red
            ' used by ShowErrorMessage.
            panelInfoMessage.BackColor = panelSearchInfo.BackColor
            panelInfo_lblInfo.Text = sInfo
            panelInfo_lblTitle.Text = sTitle
            panelInfo_Picture.Image = My.Resources.ResourcesImages.InfoBox
            panelInfoMessage.BringToFront()
            panelInfoMessage.BringToFront()
            panelInfoMessage.Visible = True
            ' An empty Tag marks a message with no pending timer; GetAlbumInfoCompleted hides the
            ' panel only while the Tag is empty.
            panelInfoMessage.Tag = ""
            ' The go button is shown only when caption text is given, and its Tag carries the
            ' action key for its click handler.
            If sGoText.Length > 0 Then
                panelInfo_GoButton.Visible = True
                panelInfo_GoButton.Text = sGoText
                panelInfo_GoButton.Tag = sGoTag
            Else
                panelInfo_GoButton.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the controls directly with no InvokeRequired check, so callers must already be on the
    ''' UI thread.
    ''' </summary>
    Public Sub ShowGeneralInfoTimed(ByVal sTitle As String, ByVal sInfo As String)
        panelInfoMessage.BackColor = panelSearchInfo.BackColor
        panelInfo_lblInfo.Text = sInfo
        panelInfo_lblTitle.Text = sTitle
        panelInfo_Picture.Image = My.Resources.ResourcesImages.InfoBox
        panelInfoMessage.BringToFront()
        panelInfoMessage.BringToFront()
        panelInfoMessage.Visible = True
        ' The "Timed" Tag keeps GetAlbumInfoCompleted from hiding this message early; the pool
        ' thread queued next hides it after its wait.
        panelInfoMessage.Tag = "Timed"
        ThreadPool.QueueUserWorkItem(AddressOf ShowInfoMessageWaitAndReturn)
    End Sub

    'This sub is kicked off as a separate thread to wait and then hide the message
    Public Sub ShowInfoMessageWaitAndReturn(ByVal stateInfo As Object)
        ' On the pool thread the control needs marshalling, so the wait happens there and only the
        ' hiding is invoked onto the UI thread, where this test fails and the panel is hidden.
        If panelInfoMessage.InvokeRequired Then
            ' Sleeps 10 seconds on a pool thread. The panel is then hidden whatever message it
            ' shows at that moment.
            System.Threading.Thread.Sleep(10000)
            Dim d As New ShowInfoMessageWaitAndReturnCallback(AddressOf ShowErrorMessageWaitAndReturn)
            Invoke(d, New Object() {New Object()})
        Else
            panelInfoMessage.Visible = False
        End If

    End Sub

    'This shows an error to the user; if its permanent (e.g. playback error of a file or internet connection) then bTemp is false. 
    'If it is temporary a separate thread is kicked off which hides the message after 10 seconds
    Public Sub ShowErrorMessage(ByVal sTitle As String, ByVal sInfo As String, Optional ByVal bTemp As Boolean = True)
        If InvokeRequired Then
            Dim d As New ShowErrorMessageCallback(AddressOf ShowErrorMessage)
            Invoke(d, New Object() {sTitle, sInfo, bTemp})
        Else
            ' The Tag is left as it was, so an error keeps the timed or untimed state of the
            ' message shown before it.
            panelInfoMessage.BackColor = Color.Red
            panelInfo_lblTitle.Text = sTitle
            panelInfo_lblInfo.Text = sInfo
            panelInfo_Picture.Image = My.Resources.ResourcesImages.ErrorCircle
            panelInfoMessage.Visible = True
            ' Permanent errors (bTemp False) stay visible until another message or a track display
            ' replaces them.
            If bTemp Then ThreadPool.QueueUserWorkItem(AddressOf ShowErrorMessageWaitAndReturn)
        End If
    End Sub

    'This sub is kicked off as a separate thread to wait and then hide the message
    Public Sub ShowErrorMessageWaitAndReturn(ByVal stateInfo As Object)
        If panelInfoMessage.InvokeRequired Then
            ' Same pattern as the info version: wait 10 seconds off the UI thread, then invoke
            ' back so the Else branch hides the panel.
            System.Threading.Thread.Sleep(10000)
            Dim d As New ShowErrorMessageWaitAndReturnCallback(AddressOf ShowErrorMessageWaitAndReturn)
            Invoke(d, New Object() {New Object()})
        Else
            panelInfoMessage.Visible = False
        End If

    End Sub

#End Region

#Region "Updating of Labels"

    ''' <summary>
    ''' Each call starts a new below-normal-priority thread. The worker reports through
    ''' GetTrackInfoCompleted, and only that callback touches the UI.
    ''' </summary>
    Public Sub ShowTrackInfo(ByVal lvItem As ListViewItem)
        'This sub kicks off a separate thread to get the track info
        Dim worker As GetTrackInfo
        worker = New GetTrackInfo(lvItem, True, AddressOf GetTrackInfoCompleted)
        Dim workerThread As New System.Threading.Thread(AddressOf worker.GetInfo)
        workerThread.Name = "GetTrackInfo"
        workerThread.Priority = ThreadPriority.BelowNormal
        workerThread.Start()
    End Sub

    ''' <summary>
    ''' Fills the search-info panel from the tag data. All failures inside are written to the
    ''' console, leaving whatever was already filled in place.
    ''' </summary>
    Private Sub GetTrackInfoCompleted(ByVal mTag As GeneralFunctions.Tags)
        'This sub is always run from a spearate thread, but needs to invoke back to the main thread!
        If InvokeRequired Then
            Dim d As New TrackInfoDelegate(AddressOf GetTrackInfoCompleted)
            Invoke(d, New Object() {mTag})
        Else
            Try
                'First, fill the track info flyout
                'We now also use the info for the 'task area'
                cCurrentSelectedTrack = mTag
                ' cCurrentSelectedTrack is stored before this check, so the suggest handlers see
                ' the track even when its file is missing.
                If mTag.Exists = False Then
                    FileErrorMessage()
                    Return
                End If
                panelSearchInfo.Visible = True
                panelInfoMessage.Visible = False
                panelSearchInfo_Artist.Visible = True
                panelSearchInfo_General.Visible = True
                panelSearchInfo_Genre.Visible = True
                panelSearchInfo_linkAlbumName.Visible = True
                panelSearchInfo_linkTitle.Visible = True
                panelSearchInfo_Year.Visible = True
                panelSearchInfo_picAlbum.Visible = True
                panelSearchInfo_UserRating.Visible = True
                With mTag
                    panelSearchInfo.Tag = .URL
                    panelSearchInfo_UserRating.RatingUserValue = GeneralFunctions.TranslateRating(.UserRating)
                    panelSearchInfo_UserRating.RatingValue = GeneralFunctions.TranslateRating(.UserEffectiveRating)
                    ' YouTube thumbnails are zoomed to keep their aspect ratio; other album art is
                    ' stretched to the square picture box.
                    If .IsYoutubeVideo Then
                        panelSearchInfo_picAlbum.BackColor = Color.Transparent
                        panelSearchInfo_picAlbum.SizeMode = PictureBoxSizeMode.Zoom
                    Else
                        panelSearchInfo_picAlbum.SizeMode = PictureBoxSizeMode.StretchImage
                    End If
                    ' A clone gives the picture box its own image, separate from the one held by
                    ' the tag object.
                    panelSearchInfo_picAlbum.Image = CType(.AlbumImage.Clone, Image)
                    panelSearchInfo_linkAlbumName.Text = .AlbumAndArtist
                    panelSearchInfo_linkAlbumName.Tag = .AlbumID
                    panelSearchInfo_Artist.Text = .Artist
                    panelSearchInfo_linkTitle.Text = .TrackTitleDuration
                    ' The Tag keeps the bare title, while the Text also carries the duration; the
                    ' title link handler searches on the Tag.
                    panelSearchInfo_linkTitle.Tag = .Title
                    panelSearchInfo_Genre.Text = .Genre
                    If .ReleaseYear.Length > 0 Then
                        panelSearchInfo_Year.Text = .ReleaseYear
                        panelSearchInfo_Year.Visible = True
                    Else
                        panelSearchInfo_Year.Visible = False
                    End If
                    ' Because + binds tighter than &, the counts are added before the text is
                    ' joined; e.g. PlayCount 5 and AutoPlayCount 2 give "7 times played", and a
                    ' negative auto count adds nothing.
                    If .PlayCount > 0 Or .AutoPlayCount > 0 Then
                        panelSearchInfo_General.Text = .PlayCount + Math.Max(.AutoPlayCount, 0) & " times played, last play date: " & CDate(.LastPlayDate).ToLongDateString & " " & CDate(.LastPlayDate).ToShortTimeString
                    Else
                        panelSearchInfo_General.Text = "Not played yet"
                    End If
                End With
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The error is permanent (bTemp False), and clicking the integrity-check menu item runs that
    ''' menu's handler.
    ''' </summary>
    Public Sub FileErrorMessage()
        ShowErrorMessage("File Error", "The file you selected does not exist. This could mean that the file was deleted or moved to another disk. To make sure that your media library is up-to-date, an integrity check of your media files is scheduled in the background.", False)
        IntegrityCheckToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Same threading pattern as ShowTrackInfo, with the result coming back through
    ''' GetAlbumInfoCompleted.
    ''' </summary>
    Public Sub ShowAlbumInfo(ByVal sArtist As String, ByVal sAlbum As String)
        'This sub kicks off a separate thread to get the album info
        Dim worker As GetAlbumInfo
        worker = New GetAlbumInfo(sAlbum, sArtist, AddressOf GetAlbumInfoCompleted)

        Dim workerThread As New System.Threading.Thread(AddressOf worker.GetInfo)
        workerThread.Name = "GetTrackInfo"
        workerThread.Priority = ThreadPriority.BelowNormal
        workerThread.Start()
    End Sub

    Private Sub GetAlbumInfoCompleted(ByVal mTag As GeneralFunctions.AlbumTags)
        'This sub is always run from a spearate thread, but needs to invoke back to the main thread!
        If InvokeRequired Then
            Dim d As New AlbumInfoDelegate(AddressOf GetAlbumInfoCompleted)
            Invoke(d, New Object() {mTag})
        Else
            Try
                ' Only an untimed message is cleared here; a timed message is left for its own
                ' pool thread to hide.
                If panelInfoMessage.Tag = "" Then
                    panelInfoMessage.Visible = False
                End If
                panelSearchInfo_Artist.Visible = True
                panelSearchInfo_General.Visible = True
                panelSearchInfo_Genre.Visible = True
                panelSearchInfo_linkAlbumName.Visible = True
                panelSearchInfo_linkTitle.Visible = True
                panelSearchInfo_Year.Visible = True
                panelSearchInfo_picAlbum.Visible = True
                ' The rating control is hidden because the album data carries no single user
                ' rating.
                panelSearchInfo_UserRating.Visible = False
                With mTag
                    panelSearchInfo.Tag = .URL
                    panelSearchInfo_picAlbum.Image = .AlbumImage
                    panelSearchInfo_linkAlbumName.Text = .Album
                    panelSearchInfo_linkAlbumName.Tag = .AlbumID
                    panelSearchInfo_Artist.Text = .AlbumArtist
                    panelSearchInfo_Genre.Text = .Genre
                    ' The title link is reused for the album's total duration and the general link
                    ' for its track count.
                    panelSearchInfo_linkTitle.Text = "Total Duration: " & .Duration
                    panelSearchInfo_General.Text = "Contains " & .TrackCount.ToString & " track(s)"
                    If .ReleaseYear.Length > 0 Then
                        panelSearchInfo_Year.Text = .ReleaseYear
                        panelSearchInfo_Year.Visible = True
                    Else
                        panelSearchInfo_Year.Visible = False
                    End If
                End With
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        End If
    End Sub

    Public Sub UpdateTrackInfo(ByVal lvItem As ListViewItem)
        ShowTrackInfo(lvItem)
    End Sub

    Public Sub UpdateAlbumInfo(ByVal sArtist As String, ByVal sAlbum As String)
        ShowAlbumInfo(sArtist, sAlbum)
    End Sub


    ''' <summary>
    ''' Only the text labels are hidden; the album picture and the rating control keep their last
    ''' state.
    ''' </summary>
    Public Sub ReleaseTrackInfo()
        'This sub releases the track information if the mouse leaves the listview or if the selection is deleted because of a search
        panelSearchInfo_Artist.Visible = False
        panelSearchInfo_General.Visible = False
        panelSearchInfo_Genre.Visible = False
        panelSearchInfo_linkAlbumName.Visible = False
        panelSearchInfo_linkTitle.Visible = False
        panelSearchInfo_Year.Visible = False
    End Sub


    ''' <summary>
    ''' Keeps the album picture square at the panel height minus 10; e.g. a 110-pixel panel gives a
    ''' 100x100 picture at left 5, so the song-info flow starts at 115.
    ''' </summary>
    Private Sub panelSearchInfo_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panelSearchInfo.SizeChanged
        Dim iSize As Integer = panelSearchInfo.Height - 10
        Dim iLeft As Integer = 5
        panelSearchInfo_picAlbum.Left = iLeft
        panelSearchInfo_picAlbum.Height = iSize
        panelSearchInfo_picAlbum.Width = iSize

        'now start resizing the container so that the LinkLabel get the correct width and don't block on one another.
        iLeft = panelSearchInfo_picAlbum.Width + 15
        With FlowLayoutSongInfo
            .Left = iLeft
            ' The flow panel takes the width between the picture and the rating control, with a
            ' 15-pixel margin on the right.
            .Width = panelSearchInfo.Width - panelSearchInfo_UserRating.Width - iLeft - 15
            ' The font grows with the flow panel's height. Select Case takes the first matching
            ' case, so a height of exactly 200 gets 12.25, 201 to 300 gets 16, and anything over
            ' 300 gets 18.
            Select Case .Height
                Case Is < 135
                    .Font = New Font(.Font.FontFamily.ToString, 8.25)
                Case 135 To 200
                    .Font = New Font(.Font.FontFamily.ToString, 12.25)
                Case 200 To 300
                    .Font = New Font(.Font.FontFamily.ToString, 16.0)
                Case Else
                    .Font = New Font(.Font.FontFamily.ToString, 18.0)
            End Select
        End With
    End Sub

    Private Sub panelSearchInfo_Artist_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles panelSearchInfo_Artist.LinkClicked
        ' A left click searches tracks by this artist; any other button opens the albums view for
        ' the artist.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            MediaPanel.SearchArtist(panelSearchInfo_Artist.Text)
        Else
            MediaPanel.SearchAlbumsView(panelSearchInfo_Artist.Text, True)
        End If
    End Sub

    Private Sub panelSearchInfo_linkTitle_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles panelSearchInfo_linkTitle.LinkClicked
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The stored bare title is stripped by StripTitle before the search, so the appended
            ' duration never reaches the query.
            MediaPanel.SearchTitle(GeneralFunctions.StripTitle(panelSearchInfo_linkTitle.Tag.ToString))
        Else
            MediaPanel.SearchAlbumsView(GeneralFunctions.StripTitle(panelSearchInfo_linkTitle.Tag.ToString), False)
        End If
    End Sub

    Private Sub panelSearchInfo_linkAlbumName_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles panelSearchInfo_linkAlbumName.LinkClicked
        ' Searches by the album ID held in the Tag, not by the displayed album-and-artist text.
        MediaPanel.SearchAlbum(panelSearchInfo_linkAlbumName.Tag, False)
    End Sub

    Private Sub panelSearchInfo_Genre_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles panelSearchInfo_Genre.LinkClicked
        MediaPanel.SearchGenre(panelSearchInfo_Genre.Text)
    End Sub

    Private Sub panelSearchInfo_Year_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles panelSearchInfo_Year.LinkClicked
        ' Both mouse buttons run the same year search.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            MediaPanel.SearchYear(panelSearchInfo_Year.Text.ToString)
        Else
            MediaPanel.SearchYear(panelSearchInfo_Year.Text.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Clicking the album art does the same as clicking the album link.
    ''' </summary>
    Private Sub panelSearchInfo_picAlbum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelSearchInfo_picAlbum.Click
        MediaPanel.SearchAlbum(panelSearchInfo_linkAlbumName.Tag, False)
    End Sub

    Private Sub panelSearchInfo_General_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles panelSearchInfo_General.LinkClicked
        ' The general link and the suggest button both open suggestions for the track last shown
        ' by GetTrackInfoCompleted.
        MediaPanel.SuggestView(cCurrentSelectedTrack)
    End Sub

    Private Sub panelSearchInfo_Suggest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelSearchInfo_Suggest.Click
        MediaPanel.SuggestView(cCurrentSelectedTrack)
    End Sub

#End Region

    ''' <summary>
    ''' Returns at once unless an auto fill is active. Otherwise the whole playlist is cleared,
    ''' because every auto-filled item is dropped before user items are queued.
    ''' </summary>
    Public Sub RemoveAutoPlayItems()
        If bAutoFillActive = False Then Return
        bAutoFillActive = False
        panelAutoFill.Visible = False
        With lvPlayList
            .BeginUpdate()
            .Items.Clear()
            .EndUpdate()
            ' Resetting the Tag stops CountSongTime from reporting a running auto fill and from
            ' calling CheckAutoFillStartTimes.
            .Tag = ""
        End With
        CountSongTime()
    End Sub

    ''' <summary>
    ''' Inserts only when bAnyhow is True. With bSecondIfPossible and at least two items, the track
    ''' goes to index 1 so the head item stays first; otherwise it goes to the top.
    ''' </summary>
    Private Sub ReQueue(ByVal mTag As GeneralFunctions.Tags, Optional ByVal bAnyhow As Boolean = False, Optional ByVal bSecondIfPossible As Boolean = False)
        Dim lvItem As New ListViewItem
        If bAnyhow Then
            lvItem = MakeLvItem(mTag)
            If bSecondIfPossible And lvPlayList.Items.Count > 1 Then
                lvPlayList.Items.Insert(1, lvItem)
            Else
                lvPlayList.Items.Insert(0, lvItem)
            End If
        End If
        CountSongTime()
    End Sub

    ''' <summary>
    ''' Only the first item of the array goes to the queue dialog. The dialog is centered on the
    ''' mouse and then clamped inside the primary screen's working area.
    ''' </summary>
    Public Sub QueueForm(ByVal lvItem() As ListViewItem)
        fQueueForm.MusicItem = lvItem(0)
        With fQueueForm
            .Left = MousePosition.X - fQueueForm.Width / 2
            .Top = MousePosition.Y - fQueueForm.Height / 2
            If .Top < 0 Then .Top = 0
            If .Top + .Height > Screen.PrimaryScreen.WorkingArea.Height Then .Top = Screen.PrimaryScreen.WorkingArea.Height - .Height
            If .Left < 0 Then .Left = 0
            If .Left + .Width > Screen.PrimaryScreen.WorkingArea.Width Then .Left = Screen.PrimaryScreen.WorkingArea.Width - .Width
        End With

        ' ShowDialog blocks until the dialog closes, so the recount afterwards sees any changes it
        ' made.
        fQueueForm.ShowDialog()
        CountSongTime()
    End Sub

    ''' <summary>
    ''' Removes auto-fill items first so that user-queued items replace an auto-filled list rather
    ''' than mixing with it.
    ''' </summary>
    Public Sub Queue(ByVal lvItem() As ListViewItem)
        Dim i As Integer = 0
        RemoveAutoPlayItems()
        With lvPlayList
            .BeginUpdate()
            For i = 0 To lvItem.Length - 1
                .Items.Add(lvItem(i))
            Next
            .EndUpdate()
        End With
        ' After the For loop the counter equals the array length, e.g. 3 for three items, so it
        ' serves as the count in the message.
        ShowGeneralInfoTimed("Playlist Changed", CStr(i) & " item(s) have been added to the playlist")
        CountSongTime()
    End Sub

    ''' <summary>
    ''' Walks the array backwards, inserting each item at index 0, so the items keep their order at
    ''' the top: with A, B, C, inserting C, then B, then A gives A, B, C.
    ''' </summary>
    Public Sub QueueOnTop(ByVal lvItem() As ListViewItem)
        Dim i As Integer = 0
        RemoveAutoPlayItems()
        With lvPlayList
            .BeginUpdate()
            For i = lvItem.Length - 1 To 0 Step -1
                ' A clone is inserted because a ListViewItem belongs to one ListView at a time. If
                ' the source item was already in the playlist, the original is then removed so it
                ' does not appear twice.
                .Items.Insert(0, lvItem(i).Clone)
                If lvItem(i).ListView Is lvPlayList Then
                    lvItem(i).Remove()
                End If
            Next
            .EndUpdate()
        End With
        ShowGeneralInfoTimed("Playlist Changed", CStr(lvItem.Length) & " item(s) have been inserted at the top of the playlist")
        CountSongTime()
    End Sub

    ''' <summary>
    ''' The single-item form does the same insert-clone-then-remove, and its message always reports
    ''' one item.
    ''' </summary>
    Public Sub QueueOnTop(ByVal lvItem As ListViewItem)
        Dim i As Integer = 0
        RemoveAutoPlayItems()
        With lvPlayList
            .BeginUpdate()
            .Items.Insert(0, lvItem.Clone)
            If lvItem.ListView Is lvPlayList Then
                lvItem.Remove()
            End If
            .EndUpdate()
        End With
        ShowGeneralInfoTimed("Playlist Changed", CStr(i + 1) & " item(s) have been inserted at the top of the playlist")
        CountSongTime()
    End Sub

    ''' <summary>
    ''' Loads the item into the player that is active now, with StartPlayOnLoad on only during the
    ''' load so that later loads do not start by themselves.
    ''' </summary>
    Public Sub PlayNow(ByVal lvItem As ListViewItem)
        If iActivePlayer = 1 Then
            WMP1.StartPlayOnLoad = True
            AddItemToPlayer(lvItem, WMP1, True) 'True: Override autoplay false
            WMP1.StartPlayOnLoad = False
            WMP1.IsAutoPlay = False
            ActivatePlayer(WMP1)
        Else
            WMP2.StartPlayOnLoad = True
            AddItemToPlayer(lvItem, WMP2, False)
            WMP2.StartPlayOnLoad = False
            WMP2.IsAutoPlay = False
            ActivatePlayer(WMP2)
        End If
        ShowGeneralInfoTimed("Play Now", "A new item was queued for immediate play")
    End Sub

    ''' <summary>
    ''' Loads the item into the player that is not active, so it follows the current track;
    ''' IsAutoPlay False marks it as chosen by the user.
    ''' </summary>
    Public Sub PlayNext(ByVal lvItem As ListViewItem)
        If iActivePlayer = 1 Then
            AddItemToPlayer(lvItem, WMP2, True) 'True: Override autoplay false
            WMP2.IsAutoPlay = False
        Else
            AddItemToPlayer(lvItem, WMP1, True) 'True: Override autoplay false
            WMP1.IsAutoPlay = False
        End If
        ShowGeneralInfoTimed("Play Next", "A new item was queued as the next song")
    End Sub

    Public Sub NewMusicItem(ByVal iPlayer As Integer)
        'when this sub is called it means a new item is being played, either automatically from the playlist, or because it is being skipped.
        'iPlayer is the player needing a new track; since we need to be able to queue up further tracks for auto play, there needs to be at least one item in the playlist which will ever be played automatically.
        'This is the first item; if the playlist is empty there is no next item played
        If lvPlayList.Items.Count = 0 Then
            'First, check if we need to AutoFill
            If My.Settings.PlayMode = 1 Then
                'Get a new play mix
                DoAutoFill()
            ElseIf My.Settings.PlayMode = 2 Then
                'Play stream
            End If
            'and we may need to wait for Genre Mode loader to fill in the lvplaylist
            iPlayerThatNeedsTrack = iPlayer
            ' iPlayerThatNeedsTrack records which player waits, so that it can be served once the
            ' refill adds tracks.
            If iPlayer = 1 Then
                WMP1.lblStatus.Text = "Waiting"
            ElseIf iPlayer = 2 Then
                WMP2.lblStatus.Text = "Waiting"
            End If
        Else ' Autoplay whatever is on the list
            ' The head item is handed to the player; it is not removed from the list here.
            Dim myLvItem As ListViewItem = lvPlayList.Items(0)
            If iPlayer = 1 Then
                AddItemToPlayer(myLvItem, WMP1, False)
            Else
                AddItemToPlayer(myLvItem, WMP2, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sums the duration column (subitem 2) of every playlist item and shows the count, total time
    ''' and expected finish time.
    ''' </summary>
    Public Sub CountSongTime()
        Dim iCount As Short = 0
        Dim iPos, iLast As Short
        Dim sTime As String
        Dim iSec, iMin, iHour As Integer
        Dim iTotalDur As Long
        iSec = 0 : iMin = 0 : iHour = 0
        'ignore invokerequired since this procedure can run only on teh main thread
        If iCountSongs = lvPlayList.Items.Count Then Exit Sub
        iCountSongs = lvPlayList.Items.Count
        For Each lvItem As ListViewItem In lvPlayList.Items
            Try
                ' An item is counted before its time is parsed, so an item with an unreadable
                ' duration still counts but adds no time.
                iCount += 1
                sTime = lvItem.SubItems(2).Text
                iLast = sTime.LastIndexOf(":")
                iPos = sTime.IndexOf(":")
                ' One colon means "m:ss", e.g. "3:45" gives 3*60+45 = 225 seconds.
                If iPos > 0 And iPos = iLast Then
                    'no hours, only minutes/seconds
                    Int32.TryParse(sTime.Substring(0, iPos), iMin)
                    Int32.TryParse(sTime.Substring(iPos + 1), iSec)
                    iTotalDur += iMin * 60 + iSec
                Else
                    ' Two colons mean "h:mm:ss", e.g. "1:02:03" gives 3600+120+3 = 3723. With no
                    ' colon at all, iPos is -1, Substring throws, and the Catch skips the item.
                    Int32.TryParse(sTime.Substring(0, iPos), iHour)
                    Int32.TryParse(sTime.Substring(iPos + 1, 2), iMin)
                    Int32.TryParse(sTime.Substring(iLast + 1), iSec)
                    iTotalDur += iHour * 60 * 60 + iMin * 60 + iSec
                End If
            Catch

            End Try
        Next
        Dim iNotPlayedTime As Integer = 0
        ' The finish time is the current clock time plus the total seconds.
        Dim sAdd As String = " (finished at " & (DateTime.Now.AddSeconds(iTotalDur + iNotPlayedTime).ToShortTimeString) & ")"
        If lvPlayList.Tag = "AutoPlay" Then
            lblPlayListInfo.Text = iCount & " item(s); Auto Fill is currently running; " & "Total Playing Time = " & ConvertSeconds(iTotalDur + iNotPlayedTime) & sAdd
        Else
            lblPlayListInfo.Text = iCount & " item(s); " & "Total Playing Time = " & ConvertSeconds(iTotalDur + iNotPlayedTime) & sAdd
        End If
        ' An empty auto-fill playlist hands control to CheckAutoFillStartTimes so that it can
        ' start another fill.
        If lvPlayList.Items.Count = 0 And lvPlayList.Tag = "AutoPlay" Then CheckAutoFillStartTimes(True)

    End Sub


#Region "Auto Fill"

    ''' <summary>
    ''' Matches the auto-fill panel's background to the playlist and swaps it with the search area.
    ''' </summary>
    Public Sub ShowHideAutoFill(ByVal sShow As Boolean)
        If sShow Then
            panelAutoFill.BackColor = lvPlayList.BackColor
            panelAutoFill.Visible = True
            ShowHideSearch(False)
        Else
            panelAutoFill.Visible = False
            ShowHideSearch(True)
        End If
    End Sub

    Public Sub ShowHideSearch(ByVal bShow As Boolean)
    End Sub

    ''' <summary>
    ''' The clicked menu item's Tag holds the SQL and its Text the title; both become the current
    ''' auto-fill settings before the fill starts.
    ''' </summary>
    Private Sub AutoFillInvoke(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mnuItem As ToolStripDropDownItem
        mnuItem = CType(sender, ToolStripDropDownItem)
        AutoFillCurrentSQL = mnuItem.Tag
        AutoFillCurrentTitle = mnuItem.Text
        lblAutoFillGenre.Text = AutoFillCurrentTitle
        DoAutoFill(AutoFillCurrentTitle, AutoFillCurrentSQL)

    End Sub

    ''' <summary>
    ''' Runs when MediaPanel raises AutoFillRevert. It shows a temporary error, then either asks for
    ''' media or falls back to a built-in query: the ten least recently played tracks with an
    ''' effective rating of at least 50.
    ''' </summary>
    Private Sub AutoFillProblem() Handles MediaPanel.AutoFillRevert
        'if a problem occurs; it reverts to fallback
        ShowErrorMessage("AutoFill Error", "Autofill was unable to retrieve new entries using the current settings. In order to preserve playback all settings have been reverted", True)
        Dim sSQL As String = "SELECT TOP 10 * FROM [Tracks] WHERE [UserEffectiveRating] >=50 ORDER BY [LastPlayed]"
        If CountDB() = 0 Then
            ShowGeneralInfo("AutoFill cannot find any music", _
            "You should add files to your media library. You can click the top-left settings button to add files to your media library or click 'Add Media'")
            ' The go button is set after ShowGeneralInfo, because that call hides it when no go
            ' text is passed.
            panelInfo_GoButton.Text = "Add Media"
            panelInfo_GoButton.Tag = "addfiles"
            panelInfo_GoButton.Visible = True
        Else
            DoAutoFill("FallBack Playlist", sSQL)
        End If
    End Sub

    ''' <summary>
    ''' With a title given, the title and SQL become the new current settings and the title is saved
    ''' to settings. Without one, the stored values are reused.
    ''' </summary>
    Private Sub DoAutoFill(Optional ByVal sTitle As String = "", Optional ByVal sSQL As String = "")
        'if there are values provided start using those and replace the old ones
        If sTitle.Length > 0 Then
            My.Settings.LastAutoFillGenre = sTitle
            AutoFillCurrentTitle = sTitle
            AutoFillCurrentSQL = sSQL
        Else
            ' When no SQL has been stored yet, this branch is empty, so execution falls through to
            ' the radio-channel path using the stored title.
            If AutoFillCurrentSQL Is Nothing Then
            ElseIf AutoFillCurrentSQL.Length = 0 And AutoFillCurrentTitle.Length = 0 Then
                CheckAutoFillStartTimes(True)
                Exit Sub
            ElseIf AutoFillCurrentTitle.Length = 0 And AutoFillCurrentSQL.Length > 0 Then
                CheckAutoFillStartTimes(True)
                Exit Sub
            End If
        End If
        lblAutoFillGenre.Text = AutoFillCurrentTitle
        ' The playlist is cleared, and the count cache reset forces the next CountSongTime to
        ' rebuild the totals for the new fill.
        lvPlayList.Items.Clear()
        iCountSongs = -1
        ' A stored SQL string means a favourite or dynamic playlist that is queried locally;
        ' otherwise the title is used as a genre to fetch a radio channel.
        If AutoFillCurrentSQL IsNot Nothing AndAlso AutoFillCurrentSQL.Length > 0 Then
            'It's an AutoFill Favourite or a dynamic playlist
            ShowGeneralInfo("AutoFill", "AutoFill has just kicked in, since your playlist was empty. It is currently searching in genre: " & AutoFillCurrentTitle)
            MediaPanel.AutoFill(AutoFillCurrentSQL)
        Else
            ShowGeneralInfo("AutoFill", "AutoFill has just kicked in, since your playlist was empty. It is currently searching the internet for tracks in genre: " & AutoFillCurrentTitle)
            MediaPanel.GetRadioChannel(AutoFillCurrentTitle, True)
        End If

    End Sub
#End Region

#Region "Playlist manipulation functions"

    ''' <summary>
    ''' Returns clones of the selected items in SelectedIndices order, or Nothing when nothing is
    ''' selected; callers check for Nothing before use.
    ''' </summary>
    Public Function GetSelectedPlayListItems() As ListViewItem()
        Dim lvItems() As ListViewItem
        Dim i As Integer
        With lvPlayList
            If .SelectedIndices.Count > 0 Then
                ReDim lvItems(.SelectedIndices.Count - 1)
                For i = 0 To .SelectedIndices.Count - 1
                    lvItems(i) = .Items(.SelectedIndices(i)).Clone
                Next
                Return lvItems
            End If
        End With
        Return Nothing
    End Function

    Public Sub RemoveSelectedPlayListItems()
        If lvPlayList.SelectedItems.Count = 0 Then Exit Sub
        With lvPlayList
            .BeginUpdate()
            ' Always removes the first selected index, because each removal shifts the remaining
            ' indices; the loop ends when the selection is empty.
            Do While .SelectedIndices.Count > 0
                .Items(.SelectedIndices(0)).Remove()
            Loop
            .EndUpdate()
        End With
        CountSongTime()

    End Sub

    Private Sub tsPLQueueAsNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsPLQueueAsNext.Click, contextQueueAsNext.Click
        Dim lvItems() As ListViewItem = GetSelectedPlayListItems()
        ' The originals go before the copies come in: under Mono a copy keeps its Selected state.
        RemoveSelectedPlayListItems()
        ' The clones from GetSelectedPlayListItems belong to no ListView, so QueueOnTop only
        ' inserts them and has nothing to remove.
        If lvItems IsNot Nothing Then QueueOnTop(lvItems)
    End Sub

    Private Sub txPLPlayNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txPLPlayNow.Click, contextPlayNow.Click
        Dim lvItems() As ListViewItem = GetSelectedPlayListItems()
        ' Only the first selected item is played, but every selected item is then removed from the
        ' playlist.
        If lvItems IsNot Nothing Then PlayNow(lvItems(0))
        RemoveSelectedPlayListItems()
    End Sub


    Private Sub tsPLPlayAsNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsPLPlayAsNext.Click, contextPlayNext.Click
        Dim lvItems() As ListViewItem = GetSelectedPlayListItems()
        ' As with play now, only the first selection goes to the idle player, and all selected
        ' items leave the playlist.
        If lvItems IsNot Nothing Then PlayNext(lvItems(0))
        RemoveSelectedPlayListItems()
    End Sub

#End Region

End Class
