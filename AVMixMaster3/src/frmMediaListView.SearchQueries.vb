' Builds query strings for the media search list from a dialog, toolbar commands and public entry
' points, and runs each one on a background thread through a Searches object whose completion
' callback, SearchCompleted, hands the results back on the UI thread. Most entry points first call
' CleanUpBeforeNextSearch, which saves the current result set, shuffle state and top item as the
' "previous" search, empties the virtual list, shows the busy animation and aborts a running
' search thread. Alongside the full query, each path stores the filter part in sWHEREClause and a
' sort description in sLastSortOrder, which other members of the class share. Results end up in
' mCurSearchPlaylist, and the list view runs in virtual mode, pulling rows through a small item
' cache that is filled on demand. The previous-search command swaps the current and previous state
' as a whole.
Imports System.Windows.Forms
Imports System.IO
Imports System.Threading
Imports System.Data
Imports System.Web

Partial Public Class frmMediaListView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Doubles every double quote so a value fits inside the double-quoted literals built below,
    ''' and turns Nothing into an empty string so the concatenations never fail; for example, Say
    ''' "hi" becomes Say ""hi"".
    ''' </summary>
    Private Function QuoteSQLText(ByVal sValue As String) As String
        If sValue Is Nothing Then Return ""
        Return sValue.Replace("""", """""")
    End Function
    ''' <summary>
    ''' Runs the search only when the dialog returns OK. A favorite picked in the dialog's tree
    ''' takes priority over the three text boxes, and when neither gives any SQL no thread is
    ''' started.
    ''' </summary>
    Public Sub ExtendedSearch()
        Dim sArtist As String = ""
        Dim sTitleTitle As String = ""
        Dim sAlbumAlbum As String = ""

        Dim frmSearchForm As New frmSearchThorough
        frmSearchForm.Focus()
        If frmSearchForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sArtist = frmSearchForm.txtArtist.Text
            sTitleTitle = frmSearchForm.txtTitle.Text
            sAlbumAlbum = frmSearchForm.txtAlbum.Text
            Console.WriteLine(Date.Now)
            Dim NewSearch As New Searches(mCurSearchPlaylist, AddressOf SearchCompleted, False, True, -1)

            ' Used only as a length test: when all three boxes are blank and no favorite is
            ' chosen, sSQL stays empty and the block at the next test is skipped.
            Dim sSearch As String = sArtist & sAlbumAlbum & sTitleTitle
            Dim sSQL As String = ""
            If frmSearchForm.lstQueries.SelectedNode IsNot Nothing Then 'A favorite was selected
                sSQL = frmSearchForm.lstQueries.SelectedNode.Tag
            ElseIf sSearch.Length > 0 Then

                sSQL = "SELECT * FROM [Tracks] "
                ' Each box is wrapped in % wildcards, so a blank box becomes Like "%%" and only
                ' the filled boxes narrow the result; for example, artist abba with the other
                ' boxes blank gives [Title] Like "%%" AND [Artist] Like "%abba%" AND [Album] Like
                ' "%%".
                sSQL &= "WHERE [Title] Like ""%" & QuoteSQLText(sTitleTitle) & "%"" AND [Artist] Like ""%" & QuoteSQLText(sArtist) & "%"" AND [Album] Like ""%" & QuoteSQLText(sAlbumAlbum) & "%"""
                sSQL &= " ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"
            End If

            If sSQL.Length > 0 Then
                ' Holds only the filter part, without ORDER BY; a favorite's filter is its own rows, by ID.
                If frmSearchForm.lstQueries.SelectedNode IsNot Nothing Then
                    sWHEREClause = "WHERE [ID] IN (SELECT [ID] FROM (" & sSQL & "))"
                Else
                    sWHEREClause = "WHERE [Title] Like ""%" & QuoteSQLText(sTitleTitle) & "%"" AND [Artist] Like ""%" & QuoteSQLText(sArtist) & "%"" AND [Album] Like ""%" & QuoteSQLText(sAlbumAlbum) & "%"""
                End If
                sLastSortOrder = "UserRating DESC"
                NewSearch.AddQueryAttributes(sSQL)
                CleanUpBeforeNextSearch()

                ' Lets pending UI messages, such as the cleared list and the loading animation set
                ' up by CleanUpBeforeNextSearch, be processed before the worker thread starts.
                System.Windows.Forms.Application.DoEvents()
                SearchThread = New System.Threading.Thread(AddressOf NewSearch.BasicSearch)
                ' The toolbar's current text becomes the thread's name.
                SearchThread.Name = tsSearchText.Text
                SearchThread.Priority = ThreadPriority.AboveNormal
                SearchThread.Start()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs caller-supplied SQL unchanged. sLastSortOrder is cleared, but sWHEREClause keeps
    ''' whatever the previous search left in it.
    ''' </summary>
    Public Sub SearchSQL(ByVal sSQL As String)
        Dim NewSearch As New Searches(mCurSearchPlaylist, AddressOf SearchCompleted, False, True, -1)
        sLastSortOrder = ""
        NewSearch.AddQueryAttributes(sSQL)
        CleanUpBeforeNextSearch()
        System.Windows.Forms.Application.DoEvents()
        SearchThread = New System.Threading.Thread(AddressOf NewSearch.BasicSearch)
        SearchThread.Name = "Generic Search"
        SearchThread.Priority = ThreadPriority.AboveNormal
        SearchThread.Start()
    End Sub
    ''' <summary>
    ''' Pre-listening works on exactly one selected item; a null selection or a multiple selection
    ''' does nothing.
    ''' </summary>
    Private Sub contextPreListen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles contextPreListen.Click, tsSearchPreListen.Click
        Dim lvItems As ListViewItem() = GetSelectedSearchItems()
        If lvItems IsNot Nothing Then
            If lvItems.Length = 1 Then
                Dim sItem As ListViewItem = lvItems(0)
                GeneralFunctions.PreListen(sItem, 0, 0, False)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Swaps four pairs of state (result set, shuffle order, shuffle flag and top item), so
    ''' pressing the command twice returns to the original results. It does nothing when no earlier
    ''' search was saved, and any error is silently ignored.
    ''' </summary>
    Private Sub tsSearchCommandPreviousSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSearchCommandPreviousSearch.Click
        Dim tCurIndex As ListViewItem = Nothing
        Try
            If Not mPreviousSearchPlaylist Is Nothing Then
                Dim mTemp As DataSet
                Dim bTemp As Boolean
                Dim iTemp() As Integer

                mTemp = mCurSearchPlaylist
                mCurSearchPlaylist = mPreviousSearchPlaylist
                mPreviousSearchPlaylist = mTemp
                mTemp = Nothing

                iTemp = lvRandomList
                lvRandomList = lvPreviousRandomList
                lvPreviousRandomList = iTemp
                iTemp = Nothing

                bTemp = lvRandom
                lvRandom = lvPreviousRandom
                lvPreviousRandom = bTemp
                bTemp = False

                tCurIndex = lvCurrentIndex
                lvCurrentIndex = lvPreviousIndex
                lvPreviousIndex = tCurIndex
                tCurIndex = Nothing

                txtSearchInfo.Text = mCurSearchPlaylist.Tables("Tracks").Rows.Count() & " item(s) found"
                frmMain.ShowGeneralInfo("Previous Search", "The previous search results are now shown", "", "")
                ' The cache holds items built from the other result set, so it is dropped;
                ' RetrieveVirtualItem then builds items from the swapped-in rows.
                lvVirtualCache = Nothing
                Try
                    ' An out-of-range size is ignored, which leaves the list at its previous size.
                    lvSearch.VirtualListSize = mCurSearchPlaylist.Tables("Tracks").Rows.Count()
                Catch ex As ArgumentOutOfRangeException
                End Try
                Try
                    If lvCurrentIndex IsNot Nothing Then
                        ' Scrolls back to the item that was on top when these results were last
                        ' shown; a failure here only skips the scroll and repaint.
                        lvSearch.TopItem = lvCurrentIndex
                    End If
                    lvSearch.Invalidate()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tsSearchFavorites_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSearchFavorites.Click
        SearchFavorites()
    End Sub


    Private Sub Suggest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSuggest.Click
        ' Searches only when the click did not come from the drop-down part of the button, using
        ' the rating saved in the settings.
        If tsSuggest.DropDownButtonPressed = False Then SearchSuggest(My.Settings.SuggestRating)
    End Sub
    ''' <summary>
    ''' Saves the previous-search state only when the list is already in virtual mode. On the first
    ''' search the list is emptied instead and then switched into virtual mode, so there is nothing
    ''' to save. Saved fields refer to the same DataSet and array objects, not to copies.
    ''' </summary>
    Private Sub CleanUpBeforeNextSearch()
        If lvSearch.VirtualMode Then
            mPreviousSearchPlaylist = mCurSearchPlaylist
            lvPreviousRandom = lvRandom
            lvPreviousRandomList = lvRandomList
            ' A list with no visible top item keeps the previously saved index.
            If lvSearch.TopItem IsNot Nothing Then
                lvPreviousIndex = lvSearch.TopItem
            End If
        Else
            lvSearch.VirtualListSize = 0
            lvSearch.Items.Clear()
            lvSearch.VirtualMode = True
        End If
        If frmMain.bSearchVisible = False Then
            frmMain.ShowHideSearch(True)
        End If
        If lvAlbums.Visible Or lvSuggestions.Visible Then UndoAlbumsearch()
        If panelSearchExtraInfo.Visible Then panelSearchExtraInfo.Visible = False
        If panelGoogleSuggestions.Visible Then panelGoogleSuggestions.Visible = False
        ' Empties the virtual list and resets the cache window and the sort and shuffle flags, so
        ' nothing from the old rows can be drawn while the new search runs.
        lvSearch.VirtualListSize = 0
        lvVirtualCachePointer = 0
        lvVirtualCache = Nothing
        lvSort = False
        lvRandom = False
        ' SearchCompleted subtracts this time to report how long the search took.
        lvSearchStartDate = Date.Now
        frmMain.ShowGeneralInfo("Search Started", "Please wait.", "", "")
        tsSearchCommandGo.Image = My.Resources.ResourcesImages.Search_animated
        tsSearchCommandGo.Text = "Stop"
        tsSearchCommandGo.ToolTipText = "Click here to stop the current search"
        WaitCursor(True, lvSearch)
        ' An earlier search thread that is still running is aborted before the caller replaces
        ' SearchThread with a new one.
        If SearchThread IsNot Nothing Then
            If SearchThread.IsAlive Then
                SearchThread.Abort()
            End If
        End If
        txtSearchInfo.Text = "Searching..."
    End Sub
    ''' <summary>
    ''' Centres the loading circle on the given list view and takes that list's background colour.
    ''' When turning the circle off, the list argument is not used, which is why SearchCompleted can
    ''' pass Nothing. Example: a list 400 wide and a circle 40 wide give Left = 200 - 20 = 180.
    ''' </summary>
    Public Sub WaitCursor(ByVal bState As Boolean, ByVal UIObject As System.Windows.Forms.ListView)
        If bState = False Then 'Turn off animation
            LoadingCircle1.Visible = False
            LoadingCircle1.Active = False
        Else
            LoadingCircle1.BackColor = UIObject.BackColor
            LoadingCircle1.Parent = UIObject
            LoadingCircle1.Left = (UIObject.Width / 2) - (LoadingCircle1.Width / 2)
            LoadingCircle1.Top = (UIObject.Height / 2) - (LoadingCircle1.Height / 2)
            LoadingCircle1.Visible = True
            LoadingCircle1.Active = True
        End If
    End Sub
    ''' <summary>
    ''' Picks up to 100 random tracks by rating. Two settings choose between at-least (&gt;=) and
    ''' exact (=) matching and between the effective rating column and the plain user rating column.
    ''' lvSuggest stays True until SearchCompleted clears it.
    ''' </summary>
    Private Sub SearchSuggest(ByVal iMinRating As Short)
        Dim iWMPRating As Integer
        Dim sGreaterThan As String
        Dim sDB_Rating As String
        Dim sSQL As String
        CleanUpBeforeNextSearch()
        lvSuggest = True
        Dim NewSearch As New Searches(mCurSearchPlaylist, AddressOf SearchCompleted, True, True, -1)

        'Translate Database rating to WMP rating
        If My.Settings.SuggestSearchAtLeast = True Then
            sGreaterThan = ">="
            iWMPRating = GeneralFunctions.TranslateRatingToWMP(iMinRating)
        Else
            sGreaterThan = "="
            iWMPRating = GeneralFunctions.TranslateRatingToWMPExact(iMinRating)
        End If
        If My.Settings.SuggestSearchEffective Then
            sDB_Rating = "UserEffectiveRating"
        Else
            sDB_Rating = "UserRating"
        End If

        Dim rndBasedOnRating As New Random
        ' In Jet/Access SQL, Rnd with a negative argument returns a value fixed by that argument,
        ' so each row gets a value from its ID and a seed. A new seed from Random on every call
        ' gives a new order, and TOP 100 keeps the first 100 rows of it. Example: seed 12345 and
        ' ID 7 give Rnd(-86415) for that row.
        sSQL = "SELECT TOP 100 Rnd([ID]),* FROM [Tracks] "
        sSQL &= "WHERE [" & sDB_Rating & "] " & sGreaterThan & iWMPRating
        sSQL &= " ORDER BY Rnd(-1*[ID]*" & rndBasedOnRating.Next & ")"
        sLastSortOrder = "Random"
        sWHEREClause = "WHERE [" & sDB_Rating & "] " & sGreaterThan & iWMPRating

        NewSearch.AddQueryAttributes(sSQL)
        SearchThread = New System.Threading.Thread(AddressOf NewSearch.BasicSearch)
        SearchThread.Name = "Suggest Search"
        SearchThread.Priority = ThreadPriority.AboveNormal
        SearchThread.Start()
    End Sub
    ''' <summary>
    ''' Lists up to 1000 tracks that have been played at least once, most played first.
    ''' </summary>
    Private Sub SearchFavorites()
        Dim sSQL As String
        CleanUpBeforeNextSearch()
        Dim NewSearch As New Searches(mCurSearchPlaylist, AddressOf SearchCompleted, True, True, -1)
        sSQL = "SELECT TOP 1000 * FROM [Tracks] "
        sSQL &= "WHERE [PlayCount] > 0"
        sSQL &= " ORDER BY [PlayCount] DESC"
        sLastSortOrder = "PlayCount DESC"
        sWHEREClause = "WHERE [PlayCount] > 0"
        NewSearch.AddQueryAttributes(sSQL)
        SearchThread = New System.Threading.Thread(AddressOf NewSearch.BasicSearch)
        SearchThread.Name = "Search for Favorites"
        SearchThread.Priority = ThreadPriority.AboveNormal
        SearchThread.Start()
    End Sub

    ''' <summary>
    ''' Deletes the selected tracks from the database, from disk and from the in-memory table after
    ''' the user confirms; the default button is No. The UI is disabled during the loop and
    ''' re-enabled afterwards, and the cancel flag of the progress form is checked after each item.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        Dim sMsg As String = "Are you sure you want to delete " & lvSearch.SelectedIndices.Count & " items PERMANENTLY from your library and harddisk?"
        Dim eRes As DialogResult = MessageBox.Show(sMsg, "Delete Files", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If eRes = Windows.Forms.DialogResult.Yes Then
            Dim DeleteForm As New frmDelete
            DeleteForm.Show()
            Dim dataRow As DataRow
            Dim iCount As Integer
            frmMain.ShowGeneralInfo("Deleting Items", "Please wait while items are being deleted.", "", "")
            WaitCursor(True, lvSearch)
            tsSearchCommands.Enabled = False
            lvSearch.Enabled = False
            ' Walks from the highest selected index down, so lower indices still point at the same
            ' rows even if a deleted row leaves the collection at once.
            For iCount = lvSearch.SelectedIndices.Count - 1 To 0 Step -1
                Try
                    dataRow = mCurSearchPlaylist.Tables("Tracks").Rows(lvSearch.SelectedIndices(iCount))
                    DeleteForm.Label1.Text = "Deleting " & dataRow("Title")
                    System.Windows.Forms.Application.DoEvents()
                    ' Each row is removed in order: database, then file, then DataRow. If any step
                    ' throws, the rest are skipped for that row; for example, a failed File.Delete
                    ' leaves the DataRow in the table.
                    GeneralFunctions.PerformSQLCommand("DELETE FROM [Tracks] WHERE [ID]=" & dataRow("ID"))
                    File.Delete(dataRow("URL"))
                    dataRow.Delete()
                Catch ex As Exception
                End Try
                If DeleteForm.IsCancelled = True Then
                    Exit For
                End If
            Next

            ' Removes the rows marked as deleted, so that Rows.Count matches the list size set
            ' just below.
            mCurSearchPlaylist.AcceptChanges()
            Try
                ' Any error while scrolling, resizing or clearing the selection, for example on a
                ' list that is now empty, is ignored so that the UI is still re-enabled.
                lvSearch.EnsureVisible(0)
                lvSearch.VirtualListSize = mCurSearchPlaylist.Tables("Tracks").Rows.Count()
                lvSearch.SelectedIndices.Clear()
            Catch ex As Exception
            End Try
            UserSort()
            lvSearch.Enabled = True
            tsSearchCommands.Enabled = True
            WaitCursor(False, lvSearch)
            frmMain.ShowGeneralInfo("Delete Complete", "All selected items are now removed.", "", "")
            DeleteForm.Close()
        End If
    End Sub
    ''' <summary>
    ''' Matches the artist exactly, not by pattern, and ranks by effective rating, then by play
    ''' count.
    ''' </summary>
    Public Sub SearchArtist(ByVal sArtist As String)
        CleanUpBeforeNextSearch()
        Dim NewSearch As New Searches(mCurSearchPlaylist, AddressOf SearchCompleted, False, True, -1)
        Dim sSQL As String = "SELECT * FROM [Tracks] "
        sSQL = sSQL & "WHERE [Artist] = """ & QuoteSQLText(sArtist) & """"
        sSQL &= " ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"
        sWHEREClause = "WHERE [Artist] = """ & QuoteSQLText(sArtist) & """"
        sLastSortOrder = "UserRating DESC"
        NewSearch.AddQueryAttributes(sSQL)
        SearchThread = New System.Threading.Thread(AddressOf NewSearch.BasicSearch)
        SearchThread.Name = "artist: " & sArtist
        SearchThread.Priority = ThreadPriority.AboveNormal
        SearchThread.Start()
    End Sub
    Public Sub SearchDate(ByVal sDate As String)

    End Sub
    ''' <summary>
    ''' Matches the genre exactly, with the same ranking as the artist search.
    ''' </summary>
    Public Sub SearchGenre(ByVal sGenre As String)
        CleanUpBeforeNextSearch()
        Dim NewSearch As New Searches(mCurSearchPlaylist, AddressOf SearchCompleted, True, True, -1)
        Dim sSQL As String = "SELECT * FROM [Tracks] "
        sSQL = sSQL & "WHERE [Genre] = """ & QuoteSQLText(sGenre) & """"
        sSQL &= " ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"
        sWHEREClause = "WHERE [Genre] = """ & QuoteSQLText(sGenre) & """"
        sLastSortOrder = "UserRating DESC"
        NewSearch.AddQueryAttributes(sSQL)
        SearchThread = New System.Threading.Thread(AddressOf NewSearch.BasicSearch)
        SearchThread.Name = "genre: " & sGenre
        SearchThread.Priority = ThreadPriority.AboveNormal
        SearchThread.Start()
    End Sub
    Public Sub SearchTitle(ByVal sTitle As String)
        CleanUpBeforeNextSearch()
        Dim NewSearch As New Searches(mCurSearchPlaylist, AddressOf SearchCompleted, False, True, -1)
        Dim sSQL As String = "SELECT * FROM [Tracks] "
        ' Matches titles that start with the text only; "love" finds "Lovesong" but not "True
        ' Love".
        sSQL = sSQL & "WHERE [Title] Like """ & QuoteSQLText(sTitle) & "%"""
        sSQL &= " ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"
        sLastSortOrder = "UserRating DESC"
        sWHEREClause = "WHERE [Title] Like """ & QuoteSQLText(sTitle) & "%"""
        NewSearch.AddQueryAttributes(sSQL)
        SearchThread = New System.Threading.Thread(AddressOf NewSearch.BasicSearch)
        SearchThread.Name = "title: " & sTitle
        SearchThread.Priority = ThreadPriority.AboveNormal
        SearchThread.Start()
    End Sub
    ''' <summary>
    ''' With bNoShow, the visible list and its saved filter and sort are left alone. afFillPlaylist
    ''' makes SearchCompleted pass the rows to AutoFillCompleted instead of showing them.
    ''' </summary>
    Public Sub SearchAlbum(ByVal sAlbum As String, Optional ByVal bNoShow As Boolean = False)
        If bNoShow = True Then
            afFillPlaylist = True
        Else
            CleanUpBeforeNextSearch()
            lvSort = True
        End If

        Dim NewSearch As New Searches(mCurSearchPlaylist, AddressOf SearchCompleted, False, True, -1)
        Dim sSQL As String = "SELECT * FROM [Tracks] "
        ' The key is the album name and the album artist joined with no separator, so a caller
        ' must pass both joined the same way; for example, album "Blue" by "Joni" is found with
        ' "BlueJoni". Results come back in track order.
        sSQL = sSQL & "WHERE [Album] & [AlbumArtist]= """ & QuoteSQLText(sAlbum) & """"
        sSQL &= " ORDER BY [TrackNum]"
        If bNoShow = False Then
            sLastSortOrder = "TrackNum"
            sWHEREClause = "WHERE [Album] & [AlbumArtist]=""" & QuoteSQLText(sAlbum) & """"
        End If

        NewSearch.AddQueryAttributes(sSQL)
        SearchThread = New System.Threading.Thread(AddressOf NewSearch.BasicSearch)
        SearchThread.Name = sAlbum
        SearchThread.Priority = ThreadPriority.AboveNormal
        SearchThread.Start()
    End Sub

    Public Sub SearchAlbumName(ByVal sAlbum As String)
        CleanUpBeforeNextSearch()
        lvSort = True
        Dim NewSearch As New Searches(mCurSearchPlaylist, AddressOf SearchCompleted, False, True, -1)
        Dim sSQL As String = "SELECT * FROM [Tracks] "
        ' Finds albums whose name contains the text anywhere.
        sSQL = sSQL & "WHERE [Album] Like ""%" & QuoteSQLText(sAlbum) & "%"""
        sSQL &= " ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"
        sLastSortOrder = "UserRating DESC"
        sWHEREClause = "WHERE [Album] Like ""%" & QuoteSQLText(sAlbum) & "%"""

        NewSearch.AddQueryAttributes(sSQL)
        SearchThread = New System.Threading.Thread(AddressOf NewSearch.BasicSearch)
        SearchThread.Name = "album: " & sAlbum
        SearchThread.Priority = ThreadPriority.AboveNormal
        SearchThread.Start()
    End Sub
    Public Sub SearchYear(ByVal sYear As String)
        CleanUpBeforeNextSearch()
        lvSort = True
        Dim NewSearch As New Searches(mCurSearchPlaylist, AddressOf SearchCompleted, False, True, -1)
        Dim sSQL As String = "SELECT * FROM [Tracks] "
        ' Compares the year as a quoted text value, so sYear must match the stored value exactly.
        sSQL &= "WHERE [ReleaseYear] = """ & QuoteSQLText(sYear) & """"
        sSQL &= " ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"
        sLastSortOrder = "UserRating DESC"
        sWHEREClause = "WHERE [ReleaseYear] = """ & QuoteSQLText(sYear) & """"
        NewSearch.AddQueryAttributes(sSQL)
        SearchThread = New System.Threading.Thread(AddressOf NewSearch.BasicSearch)
        SearchThread.Name = "year: " & sYear
        SearchThread.Priority = ThreadPriority.AboveNormal
        SearchThread.Start()
    End Sub
    Public Sub SearchBPM(ByVal iBPM As Integer)
        ' A BPM of zero starts no search and leaves the current results untouched.
        If iBPM = 0 Then Exit Sub
        CleanUpBeforeNextSearch()
        lvSort = True
        Dim NewSearch As New Searches(mCurSearchPlaylist, AddressOf SearchCompleted, False, True, -1)
        Dim sSQL As String = "SELECT * FROM [Tracks] "
        ' Uses an inclusive window of one beat either side; 120 finds tracks from 119 to 121.
        sSQL &= "WHERE [BPM] >= " & iBPM - 1 & " AND [BPM] <= " & iBPM + 1
        sSQL &= " ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"
        sLastSortOrder = "UserRating DESC"
        sWHEREClause = "WHERE [BPM] >= " & iBPM - 1 & " AND [BPM] <= " & iBPM + 1
        NewSearch.AddQueryAttributes(sSQL)
        SearchThread = New System.Threading.Thread(AddressOf NewSearch.BasicSearch)
        SearchThread.Name = "BPM: " & iBPM.ToString()
        SearchThread.Priority = ThreadPriority.AboveNormal
        SearchThread.Start()
    End Sub
    ''' <summary>
    ''' Called from the worker thread, it re-invokes itself on the UI thread with the same arguments
    ''' and only then changes any state. An "Album Search:" marker in threadName sets bAlbumSearch.
    ''' A pending auto-fill takes the rows and leaves the list untouched. Otherwise the new DataSet
    ''' and shuffle order replace the current ones and the status, timing and focus are updated.
    ''' </summary>
    Private Sub SearchCompleted(ByVal iSearchResults As Integer, ByVal sErrorMessage As String, ByVal mPlaylist As DataSet, ByVal lvRand() As Integer, ByVal threadName As String)
        If lvSearch.InvokeRequired Then
            Dim d As New SearchCallBack(AddressOf SearchCompleted)
            Me.Invoke(d, New Object() {iSearchResults, sErrorMessage, mPlaylist, lvRand, threadName})
        Else
            bRegularSearchInProgress = False
            If threadName.Contains("Album Search:") Then
                bAlbumSearch = True
            Else
                bAlbumSearch = False
            End If


            If afFillPlaylist Then 'Automagically generating a playlist for adding to shadow deck?
                afFillPlaylist = False
                AutoFillCompleted(mPlaylist, iSearchResults, sErrorMessage)
            Else 'NOT generating a playlist for auto-deck
                mCurSearchPlaylist = mPlaylist
                lvRandomList = lvRand
                If lvSuggest Then lvSuggest = False
                txtSearchInfo.Text = iSearchResults & " item(s) found"
                If sErrorMessage.Length > 0 Then
                    frmMain.ShowErrorMessage("Search Error", sErrorMessage, True)
                End If
                tsSearchCommandGo.Image = My.Resources.ResourcesImages.Search
                tsSearchCommandGo.Text = "Go"
                tsSearchCommandGo.ToolTipText = "Click here to start your search"
                WaitCursor(False, Nothing)
                Dim dEndDate As Date = Date.Now
                Dim tSearchTimeSpan As TimeSpan = dEndDate.Subtract(lvSearchStartDate)
                frmMain.ShowGeneralInfo("Search Finished", "Your search resulted in " & iSearchResults & " items. The search took " & tSearchTimeSpan.TotalSeconds.ToString("0.00") & " seconds.", "", "")
                ' A "History" search that takes longer than two seconds also offers to remove
                ' excess history.
                If tSearchTimeSpan.TotalSeconds > 2 And threadName = "History" Then frmMain.ShowGeneralInfo("History Finished", "Your history files are getting long and this makes searching history taking longer. You may want to remove excess history information now to speed up your system.", "Remove Excess History", "History")
                AutoSearchOff()

                Try
                    ' The list size is set only after mCurSearchPlaylist has been replaced, so the
                    ' virtual item events read the new rows. An out-of-range size is ignored.
                    lvSearch.VirtualListSize = iSearchResults
                Catch ex As ArgumentOutOfRangeException
                End Try
                CheckUnCheckSort()
                If My.Settings.AutoResizeSearchColumns = True And iSearchResults > 0 Then
                    ResizeColumns()
                End If

                ' With no results, a YouTube search follows only when the setting allows it and
                ' the finished search was not already a YouTube search, which prevents an endless
                ' chain of YouTube searches.
                If iSearchResults = 0 Then
                    If threadName.ToLower.StartsWith("youtube:") = False Then
                        If My.Settings.SearchYouTubeWhenNothingMatches = True Then
                            If SearchThread.IsAlive Then SearchThread.Abort()
                            SearchYoutube()
                        Else
                            tsSearchText.Focus()
                        End If
                    End If
                Else
                    lvSearch.Focus()
                End If
                ' Shows the search name in the toolbar with any "youtube:" prefix removed.
                tsSearchText.Text = threadName.Replace("youtube:", "").Trim
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps one window of ready-made items starting at lvVirtualCachePointer. A requested range
    ''' inside that window reuses it; otherwise the window is rebuilt for the new range.
    ''' </summary>
    Private Sub lvSearch_CacheVirtualItems(ByVal sender As System.Object, ByVal e As System.Windows.Forms.CacheVirtualItemsEventArgs) Handles lvSearch.CacheVirtualItems
        Dim dataRow As DataRow
        Dim iCount As Integer
        Dim iArrayCount As Integer
        'If item already in cache, and within range, there is no need
        'to regenerate the cache so we exit
        If Not lvVirtualCache Is Nothing Then
            If e.StartIndex >= lvVirtualCachePointer And _
                e.EndIndex <= lvVirtualCachePointer + lvVirtualCache.Length Then
                Exit Sub
            End If
        End If
        '
        'The code below is only executed when the item isn't in cache
        'and the cache has to be regenerated
        Try
            lvVirtualCachePointer = e.StartIndex
            iCount = e.EndIndex - e.StartIndex
            ' ReDim takes the upper bound, so the cache holds EndIndex - StartIndex + 1 items and
            ' covers both ends; Start 10 and End 29 give 20 items for rows 10 to 29.
            ReDim lvVirtualCache(iCount)
            'After the resize, we populate the cache with items created
            'from data in the mCurSearchPlaylist structure
            For iArrayCount = 0 To lvVirtualCache.Length - 1
                dataRow = mCurSearchPlaylist.Tables("Tracks").Rows(lvVirtualCachePointer + iArrayCount)
                lvVirtualCache(iArrayCount) = GeneralFunctions.MakeLvItem(dataRow)
            Next
            Exit Sub
        Catch ex As Exception
            ' Any failure, such as an index past the end of the table, empties the list and drops
            ' the result set and the cache.
            lvSearch.VirtualListSize = 0
            mCurSearchPlaylist = Nothing
            lvVirtualCache = Nothing
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Serves an item from the cache when its index lies in [pointer, pointer + length); otherwise
    ''' it builds the item directly from the row. With pointer 10 and 20 cached items, index 15
    ''' returns cache(5) and index 30 is built from row 30.
    ''' </summary>
    Private Sub lvSearch_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles lvSearch.RetrieveVirtualItem
        Try
            If Not lvVirtualCache Is Nothing Then
                If e.ItemIndex >= lvVirtualCachePointer And _
                    e.ItemIndex < lvVirtualCachePointer + lvVirtualCache.Length Then
                    e.Item = lvVirtualCache(e.ItemIndex - lvVirtualCachePointer)
                    Exit Sub
                End If
            End If
            Dim lvItem As New ListViewItem
            Dim dataRow As DataRow
            'Retrieve data from DataTable, add to ListView, and pass to 
            'ListView control with the e.Item property
            dataRow = mCurSearchPlaylist.Tables("Tracks").Rows(e.ItemIndex)
            lvItem = GeneralFunctions.MakeLvItem(dataRow)
            e.Item = lvItem
            Exit Sub
        Catch ex As Exception
            ' Any failure here resets the list the same way as in CacheVirtualItems, leaving an
            ' empty list with no result set.
            lvSearch.VirtualListSize = 0
            mCurSearchPlaylist = Nothing
            lvVirtualCache = Nothing
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Fills lvRandomList with the row indices 0 to n-1 of the current result set and then shuffles
    ''' them. An empty table gives a zero-length array and the loop does not run.
    ''' </summary>
    Private Sub ShuffleSearch()
        Dim icount As Integer
        icount = mCurSearchPlaylist.Tables("Tracks").Rows.Count()
        lvRandomList = Nothing

        ReDim lvRandomList(0 To mCurSearchPlaylist.Tables("Tracks").Rows.Count() - 1)
        For icount = 0 To mCurSearchPlaylist.Tables("Tracks").Rows.Count() - 1
            lvRandomList(icount) = icount
        Next
        RandomizeArray(lvRandomList)
    End Sub
    ''' <summary>
    ''' Fisher-Yates shuffle from the top down: each position i is swapped with a random position
    ''' from LowerBound to i, because the upper bound of Random.Next is exclusive. For four
    ''' elements, i = 3 draws r from 0 to 3. System.Random is already seeded when it is constructed,
    ''' so the first Next call only discards one value.
    ''' </summary>
    Private Sub RandomizeArray(ByRef ArrayIn() As Integer)
        'This curious routine exchanges elements in an array randomly
        Dim i As Integer
        Dim intTemp As Integer
        Dim r As Integer
        Dim UpperBound As Integer
        Dim LowerBound As Integer
        Dim Rand As New System.Random()
        'Initialize the random-number generator.
        Rand.Next()
        'Randomly exchange Array elements a large number of times.
        LowerBound = LBound(ArrayIn)
        UpperBound = UBound(ArrayIn)
        For i = UpperBound To LowerBound Step -1
            r = Rand.Next(LowerBound, i + 1)
            intTemp = ArrayIn(r)
            ArrayIn(r) = ArrayIn(i)
            ArrayIn(i) = intTemp
        Next
    End Sub

End Class
