' Manages the search results area of the media list control by switching between a virtual-mode
' track list (lvSearch), an album icon view (lvAlbums) and suggestion lists. Album and suggestion
' requests each start a worker thread held in the shared SearchThread field. The worker reports
' back through a completion method, which re-invokes itself on the UI thread when called from
' another thread and then fills the matching list. The album and suggestion views share the wait
' cursor, the status text and the Go button state. Dragging an album builds a custom cursor from
' its cover thumbnail with the arrow cursor drawn over it.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports AV_Mix_Master_3.frmMain
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Partial Public Class frmMediaListView
	Inherits System.Windows.Forms.UserControl

#Region " Class variables "
#End Region

	''' <summary>
	''' Invoked through a GoogleSuggestCallBack delegate; when called off the UI thread it passes
	''' its own argument array to Me.Invoke and returns, so the list is only touched on the UI
	''' thread.
	''' </summary>
	Public Sub GoogleSuggestionsCompleted(ByVal _matches As List(Of String))
		If Me.lvSearch.InvokeRequired Then
			Dim d As New GoogleSuggestCallBack(AddressOf GoogleSuggestionsCompleted)
			Dim args() As Object = {_matches}
			Me.Invoke(d, args)
		Else
			' Matches are shown only while the search box still has focus, so a reply arriving
			' after the user has moved away is dropped; an empty reply only hides the helper label
			' and leaves the previous suggestions in place.
			If Not _matches Is Nothing And tsSearchText.Focused Then
				If _matches.Count > 0 Then
					lblSearchHelper.Visible = False
					lstGoogleSuggestions.BeginUpdate()
					lstGoogleSuggestions.Items.Clear()
					lstGoogleSuggestions.Items.AddRange(_matches.ToArray)
					lstGoogleSuggestions.EndUpdate()

					If Not panelGoogleSuggestions.Visible Then panelGoogleSuggestions.Visible = True
				Else
					lblSearchHelper.Visible = False
				End If
			End If
		End If
	End Sub

	' *18-10-2008 --- Timed Search Completed
	' *CallBack from diffent thread (Different Threads cannot talk to each other directly)
	' *New Data is being passed to the current mPlaylist
	' *list is filled and is now shown on screen...

	Private Sub SearchTimedCompleted(ByVal iSearchResults As Integer, ByVal sErrorMessage As String, ByVal mPlaylist As DataSet, ByVal lvRand() As Integer, ByVal threadName As String)
		' Same self-marshalling pattern as the suggestion callback: the call off the UI thread
		' repacks all five arguments in parameter order for Invoke.
		If Me.lvSearch.InvokeRequired Then
			Dim d As New SearchCallBack(AddressOf SearchTimedCompleted)
			Dim args() As Object = {iSearchResults, sErrorMessage, mPlaylist, lvRand, threadName}
			Me.Invoke(d, args)
		Else
			mCurSearchPlaylist = mPlaylist
			WaitCursor(False, Nothing)

			Try ' Alternative mode has been set + add items
				' The virtual-list cache fields are reset before VirtualListSize is changed to the
				' new result count.
				lvVirtualCache = Nothing
				lvVirtualCachePointer = 0
				lvSearch.VirtualListSize = iSearchResults
				' Items must be cleared first because a ListView refuses to enter VirtualMode
				' while it still holds items.
				If Not lvSearch.VirtualMode Then
					lvSearch.Items.Clear()
					lvSearch.VirtualMode = True
				End If

				txtSearchInfo.Text = CStr(iSearchResults) & " item(s) found"
			Catch aex As ArgumentOutOfRangeException
				' Ignore - still searching most likely

			End Try

			If My.Settings.AutoResizeSearchColumns And iSearchResults > 0 Then ResizeColumns()

			If iSearchResults = 0 Then
				panelSearchExtraInfo.Visible = True
				tsSearchText.Focus()

			Else
				panelSearchExtraInfo.Visible = False
				' With fewer than five results and the suggestion panel open, each track's "Artist
				' Title" is pushed to the top of the suggestions; because each insert goes at
				' index 0, rows A, B, C end up listed as C, B, A above the older entries.
				If iSearchResults < 5 AndAlso panelGoogleSuggestions.Visible Then
					lstGoogleSuggestions.BeginUpdate()
					' The loop runs over the rows of the Tracks table in the returned data set,
					' not over iSearchResults.
					For x As Integer = 0 To mCurSearchPlaylist.Tables("Tracks").Rows.Count - 1
						Dim sInsertGoogleSuggest As String
						sInsertGoogleSuggest = CStr(mCurSearchPlaylist.Tables("Tracks").Rows(x).Item("Artist") & " ")
						sInsertGoogleSuggest = CStr(sInsertGoogleSuggest & mCurSearchPlaylist.Tables("Tracks").Rows(x).Item("Title"))

						lstGoogleSuggestions.Items.Insert(0, sInsertGoogleSuggest)
					Next
					lstGoogleSuggestions.EndUpdate()
				End If
			End If
		End If

	End Sub

	Private Sub tsSearchText_LostFocus(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsSearchText.LostFocus
		AutoSearchOff()
	End Sub

	''' <summary>
	''' Detaches the TextChanged handler so typing no longer triggers a search until it is attached
	''' again; removing a handler that is not attached does nothing, so repeated calls are harmless.
	''' </summary>
	Public Sub AutoSearchOff()
		'Turn of dynamic search
		RemoveHandler tsSearchText.TextChanged, AddressOf tsSearchText_TextChanged
		If panelGoogleSuggestions.Visible Then panelGoogleSuggestions.Visible = False
		If panelSearchExtraInfo.Visible Then panelSearchExtraInfo.Visible = False
	End Sub

	' *29-08-2008 --- Search Mode SwitchOver
	' *SearchMode switchover needs to be in the background
	' *when changes are made so that a delay will be avoided

	Private Sub tsSearchAlbumView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSearchAlbumView.Click
		' The button is unchecked when album view is being requested: the first request builds the
		' view, and later ones (bAlbumSearch set) only swap which list is visible.
		If Not tsSearchAlbumView.Checked Then ' Activate Album View
			If Not bAlbumSearch Then
				AlbumView()
			Else
				lvAlbums.Visible = True
				lvSearch.Visible = False
			End If
			' Checked mirrors lvAlbums.Visible, so if AlbumView exits early (no playlist, or it
			' aborted a running search) the button stays unchecked.
			tsSearchAlbumView.Checked = lvAlbums.Visible
		Else
			UndoAlbumsearch()
		End If
	End Sub

	Private Sub AlbumView()
		If mCurSearchPlaylist Is Nothing Then Exit Sub
		searchTimerEnabled = False
		' A running search is aborted and the method exits without starting the album search, so
		' the user has to ask for album view again.
		If SearchThread IsNot Nothing AndAlso SearchThread.IsAlive Then
			SearchThread.Abort()
			txtSearchInfo.Text = "No items found"
			tsSearchCommandGo.Image = My.Resources.ResourcesImages.Search
			tsSearchCommandGo.Text = "Go"
			tsSearchCommandGo.ToolTipText = "Click here to start your search"
			frmMain.ShowGeneralInfo("Search aborted", "You have stopped the previous search. Please enter a new search query and try again.", "", "")
			Exit Sub

		End If

		frmMain.ShowGeneralInfo("Album View", "Please wait while album view is composed.", "", "")

		lvAlbums.Visible = True
		lvAlbums.BeginUpdate()
		lvAlbums.Items.Clear()
		lvAlbums.View = View.LargeIcon
		AlbumImageList.Images.Clear()
		AlbumImageListSmall.Images.Clear()
		lvAlbums.EndUpdate()
		lvSearch.Visible = False

		WaitCursor(True, lvAlbums)
		' Icon cells are spaced 105 pixels wide and 110 pixels high to fit the cover thumbnails
		' plus their captions.
		ListViewSetSpacing(lvAlbums, 105, 110)
		Console.WriteLine(DateTime.Now)

		' The worker reads albums from the current result DataSet and reports through
		' AlbumSearchCompleted; the thread is named after the search text.
		Dim aSearch As New AlbumSearches(mCurSearchPlaylist, AddressOf AlbumSearchCompleted, False, True)
		SearchThread = New Thread(AddressOf aSearch.RetrieveAlbumsFromDataSet)
		SearchThread.Name = tsSearchText.Text
		SearchThread.Priority = ThreadPriority.AboveNormal

		SearchThread.Start()

	End Sub

	Private Sub UndoAlbumsearch()
		lvAlbums.Visible = False
		lvSuggestions.Visible = False
		lvSearch.Visible = True
		tsSearchAlbumView.Checked = False
	End Sub

	''' <summary>
	''' The selected album's Tag string is passed to SearchAlbum, and the track list is shown in
	''' place of the album icons.
	''' </summary>
	Private Sub lvAlbums_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvAlbums.DoubleClick
		If lvAlbums.SelectedItems.Count = 0 Then Exit Sub
		Dim item As ListViewItem = lvAlbums.SelectedItems(0)
		SearchAlbum(CStr(item.Tag), False)
		lvAlbums.Visible = False
		lvSearch.Visible = True
	End Sub

	Public Sub SuggestView(ByVal mTag As GeneralFunctions.Tags)
		If mTag Is Nothing Then Return

		Dim bAutoSuggest As Boolean = False
		' More than five seconds of user idle time marks this as an automatic suggestion: the
		' message wording changes and the worker thread runs at BelowNormal instead of AboveNormal
		' priority.
		If IdleTracker.IdleTimeInSeconds > 5 Then bAutoSuggest = True Else bAutoSuggest = False


		If bAutoSuggest Then
			frmMain.ShowGeneralInfo("Auto Suggest", "Please wait while suggestions are being retrieved for " & mTag.Artist & " - " & mTag.Title & ".", "", "")
		Else
			frmMain.ShowGeneralInfo("Suggestions", "Please wait while suggestions are being retrieved for " & mTag.Artist & " - " & mTag.Title & ".", "", "")
		End If

		' VirtualListSize is zeroed before VirtualMode is turned off, because
		' SuggestSearchCompleted adds real items to lvSearch.
		lvSearch.VirtualListSize = 0
		lvSearch.VirtualMode = False
		lvSearch.Visible = True
		lvAlbums.Visible = False
		WaitCursor(True, lvSearch)
		Console.WriteLine(DateTime.Now)

		Dim aSearch As New Suggestions(mTag, AddressOf SuggestSearchCompleted)
		SearchThread = New Thread(AddressOf aSearch.RetrieveSuggestions)
		SearchThread.Name = mTag.Artist & " - " & mTag.Title
		If bAutoSuggest Then
			SearchThread.Priority = ThreadPriority.BelowNormal
		Else
			SearchThread.Priority = ThreadPriority.AboveNormal
		End If
		SearchThread.Start()
	End Sub

	''' <summary>
	''' Receives ready-made ListViewItems from the Suggestions worker and adds them directly, so
	''' lvSearch must already be out of virtual mode.
	''' </summary>
	Private Sub SuggestSearchCompleted(ByVal intSearchResults As Integer, ByVal strErrorMessage As String, ByVal lvItems As System.Collections.Generic.List(Of ListViewItem), ByVal strThreadName As String)
		If Me.lvSearch.InvokeRequired Then
			Dim d As New SuggestCallBack(AddressOf SuggestSearchCompleted)
			Dim args() As Object = {intSearchResults, strErrorMessage, lvItems, strThreadName}
			Me.Invoke(d, args)
		Else
			lvSearch.Groups.Clear()
			Dim mGroupV As ListViewGroup = lvSearch.Groups.Add("Video", "Video Suggestions")
			Dim mGroupG As ListViewGroup = lvSearch.Groups.Add("General", "Generic Suggestions")
			Dim mGroupA As ListViewGroup = lvSearch.Groups.Add("Artist", "Artist Suggestions")
			Dim mGroupY As ListViewGroup = lvSearch.Groups.Add("Year", "Year Suggestions")
			Dim mGroupGr As ListViewGroup = lvSearch.Groups.Add("Genre", "Genre Suggestions")

			txtSearchInfo.Text = CStr(intSearchResults) & " item(s) found"

			If strErrorMessage.Length > 0 Then ' Errors are automatically displayed to user
				frmMain.ShowErrorMessage("Search Error", strErrorMessage, True)
			End If
			tsSearchCommandGo.Image = My.Resources.ResourcesImages.Search
			tsSearchCommandGo.Text = "Go"
			tsSearchCommandGo.ToolTipText = "Click here to start your search"

			WaitCursor(False, Nothing)
			Dim tChkTime As TimeSpan = Date.Now.Subtract(lvSearchStartDate)
			frmMain.ShowGeneralInfo("Suggest Finished", "Alternative suggestions for " & strThreadName & " are shown below.", "", "")
			' With zero results the existing items stay, and the count shown below reflects
			' whatever lvSearch still holds.
			If intSearchResults > 0 Then
				lvSearch.BeginUpdate()
				lvSearch.Items.Clear()
				lvSearch.View = View.Details
				lvSearch.ShowGroups = False

				For Each i As ListViewItem In lvItems
					lvSearch.Items.Add(i)
				Next
				ResizeColumns()
				lvSearch.EndUpdate()
			End If

			txtSearchInfo.Text = lvSearch.Items.Count.ToString & " suggestions found"
			WaitCursor(False, Nothing)
		End If
	End Sub

	Private Sub lvAlbums_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles lvAlbums.ItemDrag
		If e.Button = Windows.Forms.MouseButtons.Left Then
			' Drag starts only if the item's image index resolves to a cover in AlbumImageList;
			' the cover is turned into the drag cursor before DoDragDrop, which blocks until the
			' drop ends.
			If AlbumImageList.Images(e.Item.ImageIndex) Is Nothing Then Exit Sub

			Dim pImg As System.Drawing.Image = GeneralFunctions.GetBitMap(AlbumImageList.Images(e.Item.ImageIndex))
			DrawPictureCursor(pImg)
			pImg.Dispose()
			Dim dropEffect As DragDropEffects = sender.DoDragDrop(e.Item, DragDropEffects.Move)
			sender.allowdrop = True
		End If
	End Sub

	''' <summary>
	''' Scales the cover to a 100 by 100 thumbnail whatever its aspect ratio, then hands it to
	''' MakeMoveCursor.
	''' </summary>
	Private Sub DrawPictureCursor(ByVal Img As System.Drawing.Image)
		Dim picWidth As Integer = Img.Width
		Dim picHeight As Integer = Img.Height

		Dim Callback As System.Drawing.Image.GetThumbnailImageAbort = Nothing

		Dim myBitMap As System.Drawing.Bitmap
		Dim tImg As System.Drawing.Image = Img.GetThumbnailImage(100, 100, Callback, IntPtr.Zero)
		myBitMap = tImg

		MakeMoveCursor(myBitMap)

		tImg.Dispose()
		myBitMap.Dispose()

	End Sub

	''' <summary>
	''' Native cursor handle passed to GeneralFunctions.ReplaceCursor together with moveCursor
	''' whenever a new drag cursor is built.
	''' </summary>
	Private moveCursorHandle As IntPtr = IntPtr.Zero

	Private Sub MakeMoveCursor(ByVal baseImage As System.Drawing.Bitmap)

		' The arrow is drawn starting at the image centre: for a 100 by 100 thumbnail, CInt(100 /
		' 2) gives an offset of 50, 50.
		Dim blankImageCursorOffset As Integer = CInt(baseImage.Width / 2)
		Dim blankImageHeightOffset As Integer = CInt(baseImage.Height / 2)
		Dim moveCursorImage As System.Drawing.Bitmap = Me.GetCursorImage(System.Windows.Forms.Cursors.Arrow)

		Dim graphics1 As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(baseImage)
		graphics1.DrawImage(moveCursorImage, blankImageCursorOffset, blankImageHeightOffset)

		GeneralFunctions.ReplaceCursor(moveCursor, moveCursorHandle, baseImage)

		graphics1.Dispose()
		moveCursorImage.Dispose()
		baseImage.Dispose()
	End Sub

	Private Sub uxPictureDragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles lvAlbums.DragDrop
		sender.Image = CType(e.Data.GetData(DataFormats.Bitmap), System.Drawing.Bitmap)
	End Sub

	''' <summary>
	''' Turning off the default cursors lets moveCursor, built in MakeMoveCursor, stay visible for
	''' the whole drag.
	''' </summary>
	Private Sub SetCursorFeedback(ByVal sender As Object, ByVal e As GiveFeedbackEventArgs) Handles lvAlbums.GiveFeedback
		e.UseDefaultCursors = False
		Cursor.Current = moveCursor
	End Sub

	''' <summary>
	''' Renders a cursor into a bitmap of the cursor's size, treats the top-left pixel's colour as
	''' background, finds the bounding box of all other pixels and returns a copy cropped to that
	''' box. For example, foreground pixels spanning x 3 to 14 and y 2 to 20 give a 12 by 19 bitmap.
	''' If every pixel matches the corner colour, the width and height come out as zero or negative
	''' and the Bitmap constructor throws.
	''' </summary>
	Private Function GetCursorImage(ByVal baseCursor As Cursor) As System.Drawing.Bitmap
		Dim cursorSize As Size = New Size()
		cursorSize = baseCursor.Size

		Dim baseImage As System.Drawing.Bitmap = New System.Drawing.Bitmap(cursorSize.Width, cursorSize.Height)

		' a graphics object is needed to load the cursor into the bitmap
		Dim baseGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(baseImage)

		' load the cursor image into the bitmap
		Dim baseImageRectangle As System.Drawing.Rectangle = New System.Drawing.Rectangle(0, 0, cursorSize.Width, cursorSize.Height)
		baseCursor.Draw(baseGraphics, baseImageRectangle)

		' calculate the bounding rectangle around the extant pixels
		Dim leftEdge As Integer = cursorSize.Width
		Dim rightEdge As Integer = 0
		Dim upper As Integer = cursorSize.Height
		Dim lower As Integer = 0

		Dim transparentColor As System.Drawing.Color = baseImage.GetPixel(0, 0)

		Dim y As Integer = 0
		' The outer counter y walks rows and the inner x walks columns; GetPixel takes (x, y).
		While y < cursorSize.Height
			Dim x As Integer = 0
			While x < cursorSize.Width
				If (Not baseImage.GetPixel(x, y).Equals(transparentColor)) Then
					If (x < leftEdge) Then leftEdge = x
					If (x > rightEdge) Then rightEdge = x
					If (y < upper) Then upper = y
					If (y > lower) Then lower = y
				End If
				x += 1
			End While
			y += 1
		End While

		' create a new bitmap and copy the bounding rectangle from the original
		' cursor bitmap
		Dim finalCursorRectangle As System.Drawing.Rectangle = New System.Drawing.Rectangle( _
			0, _
			0, _
			rightEdge - leftEdge + 1, _
			lower - upper + 1 _
		)
		Dim finalBitmap As System.Drawing.Bitmap = New System.Drawing.Bitmap(finalCursorRectangle.Width, finalCursorRectangle.Height)
		Dim finalGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(finalBitmap)
		' Copies the source rectangle at (leftEdge, upper) of the computed size to the origin of
		' the new bitmap, pixel for pixel.
		finalGraphics.DrawImage(baseImage, _
			finalCursorRectangle, _
			leftEdge, _
			upper, _
			finalCursorRectangle.Width, _
			finalCursorRectangle.Height, _
			GraphicsUnit.Pixel _
		)
		' clean up
		finalGraphics.Dispose()
		baseGraphics.Dispose()
		baseImage.Dispose()

		Return finalBitmap
	End Function

	Public Sub ListViewSetSpacing(ByVal LView As ListView, ByVal x As Integer, ByVal y As Integer)

		Dim iLpAram As Integer
		' The spacing is packed for LVM_SETICONSPACING with x in the low 16 bits and y in the high
		' 16 bits; for 105 and 110 this gives 110 * 65536 + 105 = 7209065.
		iLpAram = (y * 65536) + (x And 65535)
		' user32 is there only on Windows; elsewhere the list keeps its own spacing.
		If Environment.OSVersion.Platform = PlatformID.Win32NT Then SendMessage(CInt(LView.Handle), LVM_SETICONSPACING, 0, iLpAram)

	End Sub

	Private Sub lvAlbums_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lvAlbums.MouseUp
		If e.Button = Windows.Forms.MouseButtons.Left Then
			If lvAlbums.SelectedItems.Count > 0 Then
				Dim lvi As ListViewItem = lvAlbums.SelectedItems(0)
				Try
					' Any exception is swallowed, for example the ArgumentOutOfRangeException
					' raised when the item has no second subitem.
					frmMain.UpdateAlbumInfo(lvi.SubItems(1).Text, lvi.Text)

				Catch ex As Exception

				End Try
			End If
		End If
	End Sub

	''' <summary>
	''' Completion target for both album searches; it replaces the album icons only when results
	''' exist, so a zero result keeps the old icons and reports their count.
	''' </summary>
	Private Sub AlbumSearchCompleted(ByVal intSearchResults As Integer, ByVal strErrorMessage As String, ByVal lvAlbumNames() As ListViewItem, ByVal pImages() As Drawing.Image, ByVal strThreadName As String)

		If Me.lvSearch.InvokeRequired Then
			Dim d As New AlbumSearchCallBack(AddressOf AlbumSearchCompleted)
			Dim args() As Object = {intSearchResults, strErrorMessage, lvAlbumNames, pImages, strThreadName}
			Me.Invoke(d, args)
		Else
			txtSearchInfo.Text = CStr(intSearchResults) & " item(s) found"

			If strErrorMessage.Length > 0 Then ' Errors are automatically displayed to user
				frmMain.ShowErrorMessage("Search Error", strErrorMessage, True)
			End If
			tsSearchCommandGo.Image = My.Resources.ResourcesImages.Search
			tsSearchCommandGo.Text = "Go"
			tsSearchCommandGo.ToolTipText = "Click here to start your search"

			WaitCursor(False, Nothing)
			' Elapsed time is measured from lvSearchStartDate and shown with two decimals, so
			' 1.234 seconds reads "1.23".
			Dim tChkTime As TimeSpan = Date.Now.Subtract(lvSearchStartDate)
			frmMain.ShowGeneralInfo("Album Search Finished", "Your search resulted in " & CStr(intSearchResults) & " items. The search took " & tChkTime.TotalSeconds.ToString("0.00") & " seconds.", "", "")

			If intSearchResults > 0 Then
				lvAlbums.BeginUpdate()
				lvAlbums.Items.Clear()
				AlbumImageList.Images.Clear()
				AlbumImageListSmall.Images.Clear()
				' AlbumImageList is refilled from pImages in array order, so an item with
				' ImageIndex n shows pImages(n); ItemDrag relies on the same indexing.
				AlbumImageList.Images.AddRange(pImages)
				lvAlbums.Items.AddRange(lvAlbumNames)
				lvAlbums.EndUpdate()

			End If
			txtSearchInfo.Text = lvAlbums.Items.Count.ToString() & " albums found"
			frmMain.ShowGeneralInfo("Album View", "Double click any album to see its tracks or drag the album to the playlist to play the complete album.", "", "")
			WaitCursor(False, Nothing)
			CheckUnCheckSort()
		End If
	End Sub


	''' <summary>
	''' Unlike AlbumView, which groups the current result DataSet, this method builds an SQL query
	''' and the worker runs it against mAlbumSearchPlaylist. As in AlbumView, a running search is
	''' aborted and the method returns without starting a new one.
	''' </summary>
	Public Sub SearchAlbumsView(Optional ByVal sAlbumID As String = "", Optional ByVal bExact As Boolean = False)
		' *Non-Resumings search
		' *Reset the search time (reset views) + timer delay
		searchTimerEnabled = False
		If SearchThread IsNot Nothing AndAlso SearchThread.IsAlive Then
			SearchThread.Abort()
			txtSearchInfo.Text = "No items found"
			tsSearchCommandGo.Image = My.Resources.ResourcesImages.Search
			tsSearchCommandGo.Text = "Go"
			tsSearchCommandGo.ToolTipText = "Click here to start your search"
			frmMain.ShowGeneralInfo("Search aborted", "You have stopped the previous search. Please enter a new search query and try again.", "", "")
			Exit Sub

		End If


		frmMain.ShowGeneralInfo("Album View", "Please wait while album view is composed.", "", "")
		lvAlbums.Visible = True

		lvAlbums.BeginUpdate()
		lvAlbums.Items.Clear()

		AlbumImageList.Images.Clear()
		AlbumImageListSmall.Images.Clear()
		lvAlbums.EndUpdate()
		lvSearch.Visible = False
		WaitCursor(True, lvAlbums)
		ListViewSetSpacing(lvAlbums, 105, 110)
		Console.WriteLine(DateTime.Now)

		Dim aSearch As New AlbumSearches(mAlbumSearchPlaylist, AddressOf AlbumSearchCompleted, False, True)
		Dim searchString As String = sAlbumID
		Dim sQuery As String = "SELECT DISTINCT Tracks.Album, First(Tracks.AlbumArtist) AS FirstOfAlbumArtist, First(Tracks.URL) AS FirstOfURL FROM(Tracks) "


		If searchString.Length > 0 Then
			' Double quotes in the search text are doubled so that they stay inside the quoted
			' literal; O"Neil becomes O""Neil.
			Dim sSafeString As String = searchString.Replace("""", """""")
			' Non-exact mode matches a prefix through the trailing %: "Abba" becomes Like "Abba%"
			' on Artist, AlbumArtist and Album; exact mode uses equality on the same three
			' columns.
			If bExact = False Then
				sQuery = sQuery & "WHERE Tracks.Artist Like """ & sSafeString & "%"" OR Tracks.AlbumArtist Like """ & sSafeString & "%"" OR Tracks.Album Like """ & sSafeString & "%"" "
			Else
				sQuery = sQuery & "WHERE Tracks.Artist=""" & sSafeString & """ OR Tracks.AlbumArtist=""" & sSafeString & """ OR Tracks.Album=""" & sSafeString & """ "
			End If
		Else
			' With no search text, the shared sWHEREClause from the last track search restricts
			' the album list instead.
			sQuery = sQuery & sWHEREClause & " "
		End If

		sQuery = sQuery & "GROUP BY Tracks.Album "
		sQuery = sQuery & "ORDER BY [Album]"


		' Recorded as "Album" because that is the column in the ORDER BY clause just built.
		sLastSortOrder = "Album"

		aSearch.AddQueryAttributes(sQuery)
		SearchThread = New Thread(AddressOf aSearch.AlbumSearch)
		SearchThread.Name = tsSearchText.Text
		SearchThread.Priority = ThreadPriority.AboveNormal

		SearchThread.Start()
	End Sub


	Public Sub SearchSelectAll()

		Dim x As Integer = 0
		lvSearch.BeginUpdate()
		' Selection is set item by item inside Begin/EndUpdate so the list redraws only once.
		For x = 0 To lvSearch.Items.Count - 1
			lvSearch.Items(x).Selected = True
		Next
		lvSearch.EndUpdate()
	End Sub

	Private Sub tsSearchShowMediaLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSearchShowMediaLib.Click
		ToggleMediaLib()
	End Sub

	''' <summary>
	''' There is no visibility check, so each call shifts the lists right by the panel width plus 5
	''' and narrows them again; the drop-down is rebuilt from the top-level tree nodes, with each
	''' item's Tag set to its node's Name.
	''' </summary>
	Public Sub ShowMediaLib()
		panelMedia.Visible = True
		lvSearch.Left = panelMedia.Width + 5
		lvSearch.Width -= panelMedia.Width
		lvAlbums.Left = panelMedia.Width + 5
		lvAlbums.Width -= panelMedia.Width
		tsMediaLibDropDown.Text = "Select..."
		tsMediaLibDropDown.DropDownItems.Clear()
		For Each mNode As TreeNode In tvMedia.Nodes
			Dim mItems As ToolStripDropDownItem = tsMediaLibDropDown.DropDownItems.Add(mNode.Text)
			mItems.Tag = mNode.Name
			AddHandler mItems.Click, AddressOf MediaLibDropDown

		Next
	End Sub

	''' <summary>
	''' Showing and hiding are symmetric: with a 200-pixel panel, showing sets Left to 205 and takes
	''' 200 off each list's width, and hiding sets Left back to 0 and adds the 200 back.
	''' </summary>
	Private Sub ToggleMediaLib()

		If panelMedia.Visible = False Then
			panelMedia.BackColor = lvSearch.BackColor
			panelMedia.ForeColor = lvSearch.ForeColor
			tvMedia.BackColor = lvSearch.BackColor
			tvMedia.ForeColor = lvSearch.ForeColor
			panelMedia.Visible = True
			lvSearch.Left = panelMedia.Width + 5
			lvSearch.Width -= panelMedia.Width
			lvAlbums.Left = panelMedia.Width + 5
			lvAlbums.Width -= panelMedia.Width
			tsMediaLibDropDown.Text = "Select..."
			tsMediaLibDropDown.DropDownItems.Clear()
			For Each mNode As TreeNode In tvMedia.Nodes
				Dim mItems As ToolStripDropDownItem = tsMediaLibDropDown.DropDownItems.Add(mNode.Text)
				mItems.Tag = mNode.Name
				AddHandler mItems.Click, AddressOf MediaLibDropDown
			Next
		Else
			panelMedia.Visible = False
			lvSearch.Left = 0
			lvSearch.Width += panelMedia.Width
			lvAlbums.Left = 0
			lvAlbums.Width += panelMedia.Width
		End If
	End Sub

	Private Sub MediaLibDropDown(ByVal sender As Object, ByVal e As EventArgs)
		Dim mItem As ToolStripDropDownItem = CType(sender, ToolStripDropDownItem)
		' The Tag holds a node Name taken from the top level of tvMedia, so Find searches only
		' that level (searchAllChildren False).
		Dim mNode() As TreeNode = tvMedia.Nodes.Find(mItem.Tag, False)
		mNode(0).EnsureVisible()
		SelectNodes(mNode(0))
	End Sub

	''' <summary>
	''' Both selecting and expanding a node route to SelectNodes.
	''' </summary>
	Private Sub tvMedia_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvMedia.AfterSelect, tvMedia.AfterExpand
		SelectNodes(e.Node)
	End Sub

End Class
