' Sorts, searches and acts on the rows of the search list, and fills the main playlist when an
' auto-fill search finishes. The search results live in mCurSearchPlaylist, a DataSet whose
' "Tracks" table feeds the virtual lvSearch list. Each sort sets the Sort of the table's
' DefaultView and copies the view into a new DataSet that replaces mCurSearchPlaylist. It records
' the order in sLastSortOrder, then calls UserSort, which clears lvVirtualCache so rows are
' fetched again in the new order. Searches run on their own threads through a Searches or
' GoogleSuggest object and report back through a completion callback such as SearchCompleted or
' SearchTimedCompleted.
Imports CoreAudioApi
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Web

Partial Public Class frmMediaListView
    Inherits System.Windows.Forms.UserControl

#Region "Search Triggered Events"
    ''' <summary>
    ''' A header click toggles that column's direction by comparing sLastSortOrder with the plain
    ''' name. For example, "Artist" becomes "Artist DESC", while "Artist DESC" or any other order
    ''' gives "Artist". Rating and play count are the reverse: the first click gives "UserRating
    ''' DESC" and a second gives "UserRating".
    ''' </summary>
    Private Sub lvSearch_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvSearch.ColumnClick
        If mCurSearchPlaylist Is Nothing Then Exit Sub
        Dim data_view As DataView = mCurSearchPlaylist.Tables("Tracks").DefaultView
        ' Leaves random mode, which tsRandom_Click turns on, so the chosen column order is what
        ' UserSort shows.
        lvRandom = False

        Select Case e.Column
            Case 0
                If sLastSortOrder = "Artist" Then
                    data_view.Sort = "Artist DESC"
                Else
                    data_view.Sort = "Artist"
                End If
            Case 1
                If sLastSortOrder = "Title" Then
                    data_view.Sort = "Title DESC"
                Else
                    data_view.Sort = "Title"
                End If
            Case 2
                If sLastSortOrder = "Duration" Then
                    data_view.Sort = "Duration DESC"
                Else
                    data_view.Sort = "Duration"
                End If
            Case 3
                If sLastSortOrder = "UserRating DESC" Then
                    data_view.Sort = "UserRating"
                Else
                    data_view.Sort = "UserRating DESC"
                End If
            Case 4
                If sLastSortOrder = "Album" Then
                    data_view.Sort = "Album DESC"
                Else
                    data_view.Sort = "Album"
                End If
            Case 5
                If sLastSortOrder = "TrackNum" Then
                    data_view.Sort = "TrackNum DESC"
                Else
                    data_view.Sort = "TrackNum"
                End If
            Case 6
                If sLastSortOrder = "PlayCount DESC" Then
                    data_view.Sort = "PlayCount"
                Else
                    data_view.Sort = "PlayCount DESC"
                End If
        End Select
        ' The stored order is what the next header click compares against, and what
        ' CheckUnCheckSort reads to tick the sort menu.
        sLastSortOrder = data_view.Sort
        ' ToTable copies the rows in the view's sort order and keeps the table name "Tracks", so
        ' later lookups by that name still work and row indexes now follow the new order.
        mCurSearchPlaylist = New DataSet
        mCurSearchPlaylist.Tables.Add(data_view.ToTable)

        UserSort()
    End Sub

    ''' <summary>
    ''' Returns clones of the selected search rows only while lvSearch has focus, delegates to
    ''' frmMain while the playlist has focus, and otherwise returns Nothing. Nothing also comes back
    ''' when nothing is selected, so every caller checks for Nothing before indexing the array.
    ''' </summary>
    Public Function GetSelectedSearchItems() As ListViewItem()
        If lvSearch.Focused Then
            If lvSearch.SelectedIndices.Count > 0 Then
                ' VB array bounds are inclusive, so three selected rows give an array with indexes
                ' 0 to 2.
                Dim lvi(lvSearch.SelectedIndices.Count - 1) As ListViewItem
                For i As Integer = 0 To lvSearch.SelectedIndices.Count - 1
                    lvi(i) = CType(lvSearch.Items(lvSearch.SelectedIndices(i)).Clone, ListViewItem)
                Next
                Return lvi
            Else
                Return Nothing
            End If
        ElseIf frmMain.lvPlayList.Focused Then
            Return frmMain.GetSelectedPlayListItems
        Else
            Return Nothing
        End If
    End Function

    Private Sub tsSearchQueueAsNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSearchQueueAsNext.Click, contextQueueAsNext.Click
        Dim lvi() As ListViewItem = GetSelectedSearchItems()
        If lvi IsNot Nothing Then frmMain.QueueOnTop(lvi)
    End Sub

    Private Sub tsSearchQueueItUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSearchQueueItUp.Click, contextQueue.Click
        Dim lvi() As ListViewItem = GetSelectedSearchItems()
        If lvi IsNot Nothing Then frmMain.Queue(lvi)
    End Sub

    Private Sub tsSearchPlayNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSearchPlayNow.Click, contextPlayNow.Click
        Dim lvi() As ListViewItem = GetSelectedSearchItems()
        ' Only the first selected item is played, even when several are selected.
        If lvi IsNot Nothing Then frmMain.PlayNow(lvi(0))
    End Sub

    Private Sub tsSearchPlayNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSearchPlayNext.Click, contextPlayNext.Click
        Dim lvi() As ListViewItem = GetSelectedSearchItems()
        If lvi IsNot Nothing Then frmMain.PlayNext(lvi(0))
    End Sub

    Private Sub lvSearch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvSearch.DoubleClick
        ' Clears the pending mouse-down timer and flag, as lvSearch_MouseUp does, before the
        ' selection is passed to frmMain.QueueForm.
        tmrMouseDown.Stop()
        bMouseDown = False
        Dim lvi() As ListViewItem = GetSelectedSearchItems()
        If lvi IsNot Nothing Then frmMain.QueueForm(lvi)
        ' Mono gives the list no focus back from the dialog, and its selection is read only while it has it.
        lvSearch.Focus()
    End Sub

    Private Sub ShowHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Lists the 250 most recent history entries, newest History.ID first, with each play date
        ' joined to its track row. The results arrive through SearchCompleted on a separate
        ' thread.
        CleanUpBeforeNextSearch()
        Dim s As New Searches(mCurSearchPlaylist, AddressOf SearchCompleted, True, True, -1)
        Dim squery As String = "SELECT TOP 250 History.PlayDate, Tracks.* "
        squery += "FROM History INNER JOIN Tracks ON History.TrackID = Tracks.ID "
        squery += "ORDER BY History.ID DESC;"

        ' Set before the search starts, so CheckUnCheckSort strips " DESC" and ticks the Last
        ' Played item.
        sLastSortOrder = "LastPlayed DESC"
        s.AddQueryAttributes(squery)
        SearchThread = New Thread(AddressOf s.BasicSearch)
        SearchThread.Name = "History"
        SearchThread.Priority = ThreadPriority.AboveNormal
        SearchThread.Start()
    End Sub

    ''' <summary>
    ''' Shows a DataSet built elsewhere in the search list. The current list and its random state
    ''' are first saved in the Previous fields so they can be brought back. The DataSet must hold a
    ''' "Tracks" table, since its row count becomes the virtual list size.
    ''' </summary>
    Public Sub NewPlayListInSearch(ByVal mPlayList As DataSet)
        mPreviousSearchPlaylist = mCurSearchPlaylist
        lvPreviousRandomList = lvRandomList
        lvPreviousRandom = lvRandom

        mCurSearchPlaylist = mPlayList

        txtSearchInfo.Text = "Internet Playlist"

        frmMain.ShowGeneralInfoTimed("Internet Suggestions", "These internet suggestions have been found in your media library.")
        lvRandom = False
        lvSort = True
        ' Dropping the cache makes the virtual list read rows from the new DataSet rather than the
        ' old one.
        lvVirtualCache = Nothing
        Try
            ' An ArgumentOutOfRangeException from setting the size is caught and ignored, and the
            ' list keeps its previous size.
            lvSearch.VirtualListSize = mCurSearchPlaylist.Tables("Tracks").Rows.Count
        Catch ex As ArgumentOutOfRangeException
        End Try
        frmMain.ShowGeneralInfoTimed("Internet Suggestions", "Your internet suggestions are now shown in the search window.")
    End Sub

    Private Sub tsRandom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsRandom.Click
        ' A click on the split button's arrow only opens its menu; only a click on the button face
        ' switches to random order.
        If tsRandom.DropDownButtonPressed Then Exit Sub
        lvRandom = True
        UserSort()
    End Sub

    ''' <summary>
    ''' Must follow every replacement of mCurSearchPlaylist or change of lvRandom. It resets the
    ''' cache pointer and cache so rows are fetched again, repaints the list and re-ticks the sort
    ''' menu.
    ''' </summary>
    Public Sub UserSort()
        lvVirtualCachePointer = 0
        lvVirtualCache = Nothing
        lvSearch.Refresh()
        CheckUnCheckSort()
    End Sub

    Private Sub SortOnArtistToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SortOnArtistToolStripMenuItem.Click
        SearchSortOn("Artist")
    End Sub

    Private Sub RandomOnToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RandomOnToolStripMenuItem.Click
        SearchSortOn("Random")
    End Sub

    Private Sub SortOnLastPlayedDateateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SortOnLastPlayedDateateToolStripMenuItem.Click
        SearchSortOn("LastPlayed DESC")
    End Sub

    Private Sub SortOnTitleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SortOnTitleToolStripMenuItem.Click
        SearchSortOn("Title")
    End Sub

    Private Sub SortOnDurationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SortOnDurationToolStripMenuItem.Click
        SearchSortOn("Duration")
    End Sub

    Private Sub SortOnRatingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SortOnRatingToolStripMenuItem.Click
        SearchSortOn("UserEffectiveRating DESC")
    End Sub

    Private Sub SortOnAlbumNameToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SortOnAlbumNameToolStripMenuItem.Click
        ' Album sort groups by FileType in descending order first, then by album name in ascending
        ' order within each file type.
        SearchSortOn("FileType DESC, Album")
    End Sub

    Private Sub SortDescendingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SortDescendingToolStripMenuItem.Click
        ' Reverses the last order and re-applies it. "Artist" becomes "Artist DESC", "Artist DESC"
        ' becomes "Artist", and "Random" stays as it is.
        If sLastSortOrder.EndsWith(" DESC") Then
            ' Only the trailing " DESC" goes. For example, "FileType DESC, Album DESC" toggles to
            ' "FileType DESC, Album".
            sLastSortOrder = sLastSortOrder.Substring(0, sLastSortOrder.Length - 5)
        ElseIf sLastSortOrder <> "Random" Then
            sLastSortOrder += " DESC"
        End If
        SearchSortOn(sLastSortOrder)
    End Sub

    Private Sub SortOnPlayCountToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SortOnPlayCountToolStripMenuItem.Click
        SearchSortOn("PlayCount DESC")
    End Sub

    Private Sub SortOnDateAdded_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SortOnDateAdded.Click
        SearchSortOn("AcquisitionTime DESC")
    End Sub

    ''' <summary>
    ''' Re-sorts the current search rows by a DataView sort string, or by "Random". A column name
    ''' missing from the table makes the Sort assignment throw, and nothing here catches it.
    ''' </summary>
    Public Sub SearchSortOn(ByVal sSearchOrder As String)
        If mCurSearchPlaylist Is Nothing Then Exit Sub
        Dim data_view As DataView = mCurSearchPlaylist.Tables("Tracks").DefaultView
        If sSearchOrder = "Random" Then
            ' An empty sort leaves the view in the table's current row order, so the copy below
            ' keeps rows where they are.
            data_view.Sort = ""
            sLastSortOrder = "Random"
        Else
            ' The order is applied as given, so a multi-key order such as "FileType DESC, Album"
            ' keeps the direction of each key.
            data_view.Sort = sSearchOrder
            ' The value read back from the view is stored, so the next toggle or menu tick works
            ' on exactly what was applied.
            sLastSortOrder = data_view.Sort
        End If

        mCurSearchPlaylist = New DataSet
        mCurSearchPlaylist.Tables.Add(data_view.ToTable)
        UserSort()
    End Sub

    ''' <summary>
    ''' Unticks all ten sort items, then ticks one by matching sLastSortOrder with every " DESC"
    ''' removed. Descending is ticked separately when the order ends in " DESC". For example,
    ''' "PlayCount DESC" ticks both Play Count and Descending, and "Title" ticks only Title.
    ''' </summary>
    Private Sub CheckUnCheckSort()
        RandomOnToolStripMenuItem.Checked = False
        SortOnAlbumNameToolStripMenuItem.Checked = False
        SortOnArtistToolStripMenuItem.Checked = False
        SortOnDurationToolStripMenuItem.Checked = False
        SortOnLastPlayedDateateToolStripMenuItem.Checked = False
        SortOnPlayCountToolStripMenuItem.Checked = False
        SortOnRatingToolStripMenuItem.Checked = False
        SortDescendingToolStripMenuItem.Checked = False
        SortOnTitleToolStripMenuItem.Checked = False
        SortOnDateAdded.Checked = False
        Dim sSortOrder As String = sLastSortOrder.Replace(" DESC", "")
        Select Case sSortOrder
            Case "Random"
                RandomOnToolStripMenuItem.Checked = True
            Case "Artist"
                SortOnArtistToolStripMenuItem.Checked = True
            ' Several column names can map to one menu item, so orders from different sources tick
            ' the same entry.
            Case "PlayCount", "UserPlayCount"
                SortOnPlayCountToolStripMenuItem.Checked = True
            Case "WM/AlbumTitle", "Album"
                SortOnAlbumNameToolStripMenuItem.Checked = True
            Case "UserRating", "UserEffectiveRating"
                SortOnRatingToolStripMenuItem.Checked = True
            Case "Duration"
                SortOnDurationToolStripMenuItem.Checked = True
            Case "Title"
                SortOnTitleToolStripMenuItem.Checked = True
            Case "LastPlayed"
                SortOnLastPlayedDateateToolStripMenuItem.Checked = True
            Case "AcquisitionTime"
                SortOnDateAdded.Checked = True
        End Select
        If sLastSortOrder.EndsWith(" DESC") Then SortDescendingToolStripMenuItem.Checked = True
    End Sub

    ''' <summary>
    ''' Each star item stores its rating in settings, runs SearchSuggest with that rating at once,
    ''' and re-ticks the menu from settings.
    ''' </summary>
    Private Sub SearchSuggestStars5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchSuggestStars5.Click
        My.Settings.SuggestRating = 5
        SearchSuggest(5)
        CheckUnCheckSuggest()
    End Sub

    Private Sub SearchSuggestStars4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchSuggestStars4.Click
        My.Settings.SuggestRating = 4
        SearchSuggest(4)
        CheckUnCheckSuggest()
    End Sub

    Private Sub SearchSuggestStars3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchSuggestStars3.Click
        My.Settings.SuggestRating = 3
        SearchSuggest(3)
        CheckUnCheckSuggest()
    End Sub

    Private Sub SearchSuggestStars2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchSuggestStars2.Click
        My.Settings.SuggestRating = 2
        SearchSuggest(2)
        CheckUnCheckSuggest()
    End Sub

    Private Sub SearchSuggestStars1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchSuggestStars1.Click
        My.Settings.SuggestRating = 1
        SearchSuggest(1)
        CheckUnCheckSuggest()
    End Sub

    Private Sub SearchSuggestStarsAtLeast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchSuggestStarsAtLeast.Click
        ' Only flips the stored setting and re-ticks the menu; no search runs until a star item is
        ' clicked.
        Dim bSug As Boolean = My.Settings.SuggestSearchAtLeast
        bSug = Not bSug
        My.Settings.SuggestSearchAtLeast = bSug
        CheckUnCheckSuggest()
    End Sub

    ''' <summary>
    ''' Rebuilds every tick from My.Settings. A stored rating outside 1 to 5 leaves every star
    ''' unticked.
    ''' </summary>
    Private Sub CheckUnCheckSuggest()
        SearchSuggestStars1.Checked = False
        SearchSuggestStars2.Checked = False
        SearchSuggestStars3.Checked = False
        SearchSuggestStars4.Checked = False
        SearchSuggestStars5.Checked = False
        SearchSuggestStarsAtLeast.Checked = False
        SearchSuggestStarsEffective.Checked = False

        Select Case My.Settings.SuggestRating
            Case 1
                SearchSuggestStars1.Checked = True
            Case 2
                SearchSuggestStars2.Checked = True
            Case 3
                SearchSuggestStars3.Checked = True
            Case 4
                SearchSuggestStars4.Checked = True
            Case 5
                SearchSuggestStars5.Checked = True
        End Select
        SearchSuggestStarsAtLeast.Checked = My.Settings.SuggestSearchAtLeast
        SearchSuggestStarsEffective.Checked = My.Settings.SuggestSearchEffective
    End Sub

    Public Sub SearchNewItems()
        ' Lists tracks whose ID is above iDBLatestID, best effective rating first and, within
        ' equal ratings, most played first.
        SearchSQL("SELECT * FROM [Tracks] WHERE [ID] > " & iDBLatestID & " ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC")
    End Sub

    Private Sub SearchSuggestStarsEffective_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchSuggestStarsEffective.Click
        ' Like the at-least toggle, this only flips the setting and re-ticks the menu.
        Dim ses As Boolean = My.Settings.SuggestSearchEffective
        ses = Not ses
        My.Settings.SuggestSearchEffective = ses
        CheckUnCheckSuggest()
    End Sub

#End Region

#Region "Auto Fill"

    ''' <summary>
    ''' Starts a search for the playlist on a thread named "Favorites", passing
    ''' My.Settings.AutoFillNumber where the history search passes -1. It marks the playlist with
    ''' the "AutoFill" tag, shows the wait cursor on it and sets bAutoFillActive and afFillPlaylist.
    ''' </summary>
    Public Sub AutoFill(ByVal sSQl As String)
        Dim s As New Searches(mCurSearchPlaylist, AddressOf SearchCompleted, True, True, My.Settings.AutoFillNumber)
        s.AddQueryAttributes(sSQl)
        SearchThread = New Thread(AddressOf s.BasicSearch)
        SearchThread.Name = "Favorites"
        SearchThread.Priority = ThreadPriority.AboveNormal
        SearchThread.Start()
        WaitCursor(True, frmMain.lvPlayList)
        frmMain.lvPlayList.Tag = "AutoFill"
        bAutoFillActive = True
        frmMain.ShowHideAutoFill(True)
        afFillPlaylist = True
    End Sub

    ''' <summary>
    ''' Puts the auto-fill rows into the main playlist. If an item with the text "Album Inserted"
    ''' exists, the first one is removed and the new rows go in its place in order. For example, a
    ''' placeholder at index 4 with three rows gives the rows at 4, 5 and 6; without a placeholder
    ''' they are appended.
    ''' </summary>
    Private Sub AutoFillCompleted(ByVal mPL As DataSet, ByVal iCount As Integer, ByVal msg As String)
        'Remember to wipe out the new item
        Dim iPos As Integer = 0
        Dim iStart As Integer = -1
        For iPos = 0 To frmMain.lvPlayList.Items.Count - 1
            If frmMain.lvPlayList.Items(iPos).Text = "Album Inserted" Then
                frmMain.lvPlayList.Items.RemoveAt(iPos)
                iStart = iPos
                Exit For
            End If
        Next

        ' A count of zero or less counts as failure. The message is shown as an error,
        ' AutoFillRevert is raised, and the method returns at once.
        If iCount > 0 Then
            Dim dRow As DataRow
            iPos = 0
            Try
                ' Layout and painting are held off during the bulk insert. The Catch undoes both
                ' too, so an exception partway through still leaves the list redrawing.
                frmMain.lvPlayList.SuspendLayout()
                frmMain.lvPlayList.BeginUpdate()
                For Each dRow In mPL.Tables("Tracks").Rows
                    If iStart = -1 Then
                        frmMain.lvPlayList.Items.Add(GeneralFunctions.MakeLvItem(dRow))
                    Else
                        frmMain.lvPlayList.Items.Insert(iStart + iPos, GeneralFunctions.MakeLvItem(dRow))
                        iPos += 1
                    End If
                Next

                frmMain.ShowGeneralInfo("AutoFill", msg)

                frmMain.lvPlayList.EndUpdate()
                frmMain.CountSongTime()
                frmMain.lvPlayList.ResumeLayout()
            Catch ex As Exception
                frmMain.ShowErrorMessage("AutoFill", "AutoFill Error: " & ex.Message)
                frmMain.lvPlayList.EndUpdate()
                frmMain.lvPlayList.ResumeLayout()
            End Try
        Else
            'Error
            frmMain.ShowErrorMessage("AutoFill", msg)
            RaiseEvent AutoFillRevert()
            Exit Sub
        End If
        ' Runs only after a successful fill, because the failure branch has already returned.
        WaitCursor(False, Nothing)

        'Add the pending NewMusicItem if necessary
        If iPlayerThatNeedsTrack > 0 Then
            frmMain.NewMusicItem(iPlayerThatNeedsTrack)
            iPlayerThatNeedsTrack = 0
        End If
    End Sub
#End Region

#Region "Tag Editing"
    Private Sub EditTagsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSearchTags.Click, EditTagsToolStripMenuItem.Click
        Dim lvi() As ListViewItem = GetSelectedSearchItems()
        ' Tag editing opens only for exactly one selected row. It opens PreListen 10 pixels in
        ' from the control's left edge and at the control's height.
        If lvi IsNot Nothing Then
            If lvi.Length = 1 Then
                PreListen(lvi(0), Me.Left + 10, Me.Height, True)
            End If
        End If
    End Sub
#End Region

    Private Sub InternetSuggestionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InternetSuggestionsToolStripMenuItem.Click
        ' A hidden suggestions form is shown; an already visible one is only restored to normal
        ' size.
        If frmInternetSuggestions.Visible = False Then
            frmInternetSuggestions.Show()
        Else
            frmInternetSuggestions.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub lvSearch_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvSearch.MouseUp
        bMouseDown = False
        tmrMouseDown.Stop()

        ' A left-button release updates the track info for a single row, or reports the count for
        ' several, and only while a list has focus. Other buttons report lvSearch's own selection
        ' count, whatever has focus.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim lvi() As ListViewItem = GetSelectedSearchItems()
            If lvi IsNot Nothing Then
                If lvi.Length = 1 Then
                    frmMain.UpdateTrackInfo(lvi(0))
                Else
                    frmMain.ShowGeneralInfo("Selection", lvi.Length & " item(s) selected")
                End If
            End If
        Else
            frmMain.ShowGeneralInfo("Selection", lvSearch.SelectedIndices.Count.ToString & " item(s) selected")
        End If
    End Sub

    Private Sub tsSearchText_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSearchText.Leave
        ' Leaving the search box resets m_SearchClicked.
        Me.m_SearchClicked = False
    End Sub

#Region "Duplicate Search"

    Private Sub SameTitleWithSameDurationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SameTitleWithSameDurationsToolStripMenuItem.Click
        SelectDuplicates(0)
    End Sub

    ''' <summary>
    ''' Selects every duplicate after the first in each group of matching rows. Level 0 matches
    ''' artist, title, duration and album, level 1 drops album, and level 2 uses artist and title
    ''' only. Each group is sorted with the highest effective rating first, so the best-rated copy
    ''' stays unselected. For example, at level 2 three "Waterloo" rows rated 5, 3 and 3 leave the
    ''' first unselected and select the other two.
    ''' </summary>
    Private Sub SelectDuplicates(ByVal iLevel As Integer)
        If mCurSearchPlaylist Is Nothing Then Return
        Try
            Dim i As Integer = 0
            Dim lvi As ListViewItem
            lvSearch.BeginUpdate()


            WaitCursor(True, lvSearch)
            frmMain.ShowGeneralInfo("Searching for Duplicates", "Please wait while duplicates are being found...")
            ' Lets the wait message paint before the long loop starts.
            System.Windows.Forms.Application.DoEvents()

            'Sort the results
            Dim data_view As DataView = mCurSearchPlaylist.Tables("Tracks").DefaultView
            Select Case iLevel
                Case 0
                    data_view.Sort = "Artist,Title,Duration,Album, UserEffectiveRating DESC"
                Case 1
                    data_view.Sort = "Artist,Title,Duration, UserEffectiveRating DESC"
                Case 2
                    data_view.Sort = "Artist,Title, UserEffectiveRating DESC"
            End Select

            sLastSortOrder = data_view.Sort
            mCurSearchPlaylist = New DataSet
            mCurSearchPlaylist.Tables.Add(data_view.ToTable)
            UserSort()

            'We need to find the FIRST instance of a duplicate, so go from the top to the bottom
            Dim sKey As String = ""
            Dim sLastKey As String = ""
            For i = 0 To lvSearch.Items.Count - 1
                System.Windows.Forms.Application.DoEvents()
                ' The sub-items used, 1 for title, 2 for duration and 4 for album, are the same
                ' column positions that lvSearch_ColumnClick maps to those fields, with the item
                ' text being the artist.
                lvi = lvSearch.Items(i)
                Select Case iLevel
                    Case 0
                        sKey = lvi.Text & lvi.SubItems(1).Text & lvi.SubItems(2).Text & lvi.SubItems(4).Text
                    Case 1
                        sKey = lvi.Text & lvi.SubItems(1).Text & lvi.SubItems(2).Text
                    Case 2
                        sKey = lvi.Text & lvi.SubItems(1).Text
                End Select
                ' Only a selected row is deselected: Mono's virtual list throws on deselecting any other.
                If sKey.ToLower = sLastKey.ToLower Then
                    lvi.Selected = True
                ElseIf lvi.Selected Then
                    lvi.Selected = False
                End If
                sLastKey = sKey
            Next
        Catch ex As Exception
        Finally
            ' Runs even after an exception, which is caught and ignored. It scrolls to the first
            ' selected row, ends the update, clears the wait cursor and reports how many rows were
            ' selected.
            If lvSearch.SelectedIndices.Count > 0 Then lvSearch.EnsureVisible(lvSearch.SelectedIndices(0))
            lvSearch.EndUpdate()
            WaitCursor(False, lvSearch)
            frmMain.ShowGeneralInfo("Duplicates", lvSearch.SelectedIndices.Count.ToString & " duplicate item(s) have been selected. Check well before deleting these duplicates. Right-click any selected entry and choose Delete... to remove all selected items from your library.")

        End Try
    End Sub

    ''' <summary>
    ''' Selects every row, walking from the last index to the first.
    ''' </summary>
    Private Sub tsSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSelectAll.Click
        lvSearch.BeginUpdate()
        For i As Integer = lvSearch.Items.Count - 1 To 0 Step -1
            lvSearch.Items(i).Selected = True
        Next
        lvSearch.EndUpdate()
    End Sub

    Private Sub DuplicatesArtistTitleDurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DuplicatesArtistTitleDurationToolStripMenuItem.Click
        SelectDuplicates(1)
    End Sub

    Private Sub DuplicatesArtistTitleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DuplicatesArtistTitleToolStripMenuItem.Click
        SelectDuplicates(2)
    End Sub

#End Region

    Private Sub SelectFileInExplorerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectFileInExplorerToolStripMenuItem.Click
        If lvSearch.SelectedIndices.Count = 0 Then Exit Sub
        ' Passes "/select," with the first selected row's Tag in quotes to Explorer, which opens
        ' the containing folder with that file highlighted.
        Dim sFileLoc As String = "/select,""" & lvSearch.Items(lvSearch.SelectedIndices(0)).Tag & """"
        System.Diagnostics.Process.Start("explorer.exe", sFileLoc)
    End Sub

#Region "Instant Search"
    Private Sub tsSearchText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Runs the instant search when the search timer fires. It does nothing while a regular search
    ''' is running, and aborts any instant search thread still alive before starting another. It
    ''' also exits when the search is not armed, when the text is empty, or when the search box font
    ''' is italic.
    ''' </summary>
    Private Sub searchtimer_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles SearchTimer.Elapsed
        SearchTimer.Stop()
        If bRegularSearchInProgress Then Exit Sub
        If searchTimerthread IsNot Nothing Then
            If searchTimerthread.IsAlive Then searchTimerthread.Abort()
        End If
        If searchTimerEnabled = False Then Exit Sub
        If searchTimerText.Length = 0 Then Exit Sub

        Dim s As New Searches(mCurSearchPlaylist, AddressOf SearchTimedCompleted, False, True, -1)
        If tsSearchText.Font.Italic Then Exit Sub
        Dim squery As String
        Dim sText As String = searchTimerText
        Dim sSearchFields As String = "[Title] & [Artist]"

        ' Text of three or more characters is split on spaces, and each word must appear somewhere
        ' in the joined Title and Artist. For example, "abba water" gives two LIKE "%word%" tests
        ' joined with AND. Double quotes in a word are doubled so it stays one quoted literal.
        If sText.Length > 2 Then
            Dim db As List(Of String) = GeneralFunctions.GetDelimitedParams(sText, " ")
            Dim i As Integer

            If db.Count = 1 Then
                Me.sWHEREClause = "WHERE " & sSearchFields & " LIKE ""%" & sText.Trim.Replace("""", """""") & "%"""
            Else
                i = db.Count
                sWHEREClause = "WHERE "
                For i = 0 To db.Count - 1
                    Me.sWHEREClause += sSearchFields & " LIKE ""%" & db(i).Trim.Replace("""", """""") & "%"""
                    If i < db.Count - 1 Then sWHEREClause += " AND " Else sWHEREClause += ""
                Next
            End If

            squery = "SELECT * FROM [Tracks] "
            squery += sWHEREClause
        Else
            'Default Search for very small searches
            squery = "SELECT * FROM [Tracks] "
            squery += "WHERE [Title] = """ & sText.Replace("""", """""") & """ OR [Artist] = """ & sText.Replace("""", """""") & """"
            Me.sWHEREClause = "WHERE [Title] = """ & sText.Replace("""", """""") & """ OR [Artist] = """ & sText.Replace("""", """""") & """"
        End If

        ' Results come back best rated first. The stored order makes CheckUnCheckSort tick the
        ' rating item, and a later toggle turns it into "UserRating".
        squery += " ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"
        sLastSortOrder = "UserRating DESC"
        s.AddQueryAttributes(squery)
        Try
            searchTimerthread = New Thread(AddressOf s.BasicSearch)
            ' As a background thread it cannot keep the process alive, and the lower priority
            ' keeps typing responsive. The thread is named after the search box text.
            searchTimerthread.IsBackground = True
            searchTimerthread.Name = tsSearchText.Text
            searchTimerthread.Priority = ThreadPriority.BelowNormal
            searchTimerthread.Start()
        Catch ex As Exception

        End Try
        ' The search runs once per arming: the timer stops and the flag clears, so it fires again
        ' only when re-enabled.
        SearchTimer.Stop()
        searchTimerEnabled = False
    End Sub
#End Region

#Region "Google XML Search Threads"

    ''' <summary>
    ''' Fetches suggestions for the given text on a background thread and reports them through
    ''' GoogleSuggestionsCompleted. It is skipped during a regular search, and any earlier
    ''' suggestion thread still alive is aborted first. Any exception while starting is caught and
    ''' ignored.
    ''' </summary>
    Public Sub StartGoogleSuggestions(ByVal sText As String)
        Try
            If bRegularSearchInProgress Then Exit Sub
            If googleTimerThread IsNot Nothing Then
                If googleTimerThread.IsAlive Then googleTimerThread.Abort()
            End If

            Dim GoogleSuggestions As New GoogleSuggest(sText, AddressOf GoogleSuggestionsCompleted)
            googleTimerThread = New Thread(AddressOf GoogleSuggestions.GetSuggestions)
            googleTimerThread.IsBackground = True
            googleTimerThread.Name = "Google Suggest Search"
            googleTimerThread.Priority = ThreadPriority.BelowNormal
            googleTimerThread.Start()
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
