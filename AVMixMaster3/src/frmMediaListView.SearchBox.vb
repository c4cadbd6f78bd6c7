' Drives the media list's search box and its result list. The text box shows a gray italic cue
' until the user types, and that italic font is the shared flag that every handler here checks to
' tell cue text from real input. On key release, Up and Down move through the suggestion list;
' other keys start suggestions and a timer-driven immediate search. The Go command first reads
' keyword prefixes such as youtube, genre, album, year, artist, bpm and title. Otherwise it builds
' a LIKE query over title and artist and runs it on a background thread, whose live reference
' makes the next Go click act as a stop. Autocomplete entries are gathered on a worker thread and
' handed back to the UI thread through Invoke.
Imports System.Data.OleDb
Imports System.Timers
Imports Un4seen.Bass
Imports Un4seen.Bass.AddOn.Fx
Imports System.Threading
Partial Public Class frmMediaListView
    Inherits System.Windows.Forms.UserControl

#Region " Scrolling Text "
#End Region


#Region "Media List Control Event Procedures"

    'Form loading
    Private Sub frmMediaListView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Collapsing the splitter to zero and hiding Panel1 leaves only the second panel showing
        ' on load.
        SplitContainer1.SplitterDistance = 0
        SplitContainer1.Panel1.Hide()
        ' OwnerDraw must be on, or the DrawColumnHeader, DrawItem and DrawSubItem handlers below
        ' are never raised.
        lvSearch.OwnerDraw = True
        CheckUnCheckSuggest()
        ' With empty text, SearchCues writes the italic cue, so the control starts in the cue
        ' state.
        SearchCues()
        ColorSettings()

    End Sub


    ''' <summary>
    ''' Does nothing unless the setting is on; the collection is built on a below-normal-priority
    ''' thread and delivered to SearchAutoCompleteFinished from that thread.
    ''' </summary>
    Private Sub SearchAutoCompleteInit()

        If My.Settings.SearchAutoComplete = True Then
            Dim obj As New SearchAutoComplete(AddressOf SearchAutoCompleteFinished)
            Dim t1 As New Thread(AddressOf obj.GetAutoCompleteEntries)
            t1.Name = "GetAutoCompleteEntries"
            t1.Priority = Threading.ThreadPriority.BelowNormal
            t1.Start()
        End If
    End Sub

    Public Sub SearchAutoCompleteFinished(ByVal sList As AutoCompleteStringCollection)
        ' Runs first on the worker thread, so it re-enters itself on the UI thread through Invoke
        ' with the same list; Invoke blocks the worker until the assignment is done.
        If Me.InvokeRequired Then
            Dim d As New SearchAutoCompleteCallback(AddressOf SearchAutoCompleteFinished)
            Me.Invoke(d, New Object() {sList})
        Else

            AutoCompleteCollections = sList
            ' CustomSource must be chosen, or the custom collection set on the next line is not
            ' used for suggestions.
            tsSearchText.AutoCompleteSource = AutoCompleteSource.CustomSource
            tsSearchText.AutoCompleteCustomSource = AutoCompleteCollections

        End If
    End Sub

    Public Sub ColorSettings()
        lvSearch.BackColor = cLVBackColor
        lvAlbums.BackColor = cLVBackColor
        tvMedia.BackColor = cLVBackColor
        tsMediaLibDropDown.BackColor = cLVBackColor
        tsSearchText.BackColor = cLVBackColor
        ToolStrip1.BackColor = cLVBackColor
        panelGoogleSuggestions.BackColor = GeneralFunctions.cLVBackColor
        lblSearchHelper.BackColor = GeneralFunctions.cLVBackColor
        lstGoogleSuggestions.BackColor = GeneralFunctions.cLVBackColor
        ' Puts the suggestion panel just under the text box, e.g. a text box at Top 3 with Height
        ' 20 places the panel at Top 23.
        panelGoogleSuggestions.Left = tsSearchText.TextBox.Left
        panelGoogleSuggestions.Top = tsSearchText.TextBox.Top + tsSearchText.TextBox.Height
    End Sub


    Private Sub tsSearch_MediaLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSearch_MediaLibrary.Click

        lvAlbums.Visible = True
        ' Italic means the cue text is showing, so an empty string is searched instead of the cue
        ' words.
        If Not tsSearchText.Font.Italic Then
            SearchAlbumsView(tsSearchText.Text, False)
        Else
            SearchAlbumsView("", False)
        End If
    End Sub


    'Search Listview event procedures

    'Drag and drop
    Private Sub lvSearch_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvSearch.DragEnter

        ' Only drags that carry Serializable data are accepted, as a move; anything else shows the
        ' no-drop cursor.
        If (e.Data.GetDataPresent(DataFormats.Serializable)) Then

            e.Effect = DragDropEffects.Move

        Else

            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub lvSearch_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lvSearch.ItemDrag

        ' Start dragging
        tmrMouseDown.Stop()
        ' The mouse-down timer and flag are cleared before DoDragDrop, which blocks until the drop
        ' finishes.
        bMouseDown = False
        lvSearch.DoDragDrop(e.Item, DragDropEffects.Move)

    End Sub

    'Full screen search toggle
    Public Sub Float(ByVal bOn As Boolean)
        Try


            ' Off restores the distance saved by the last On call, so the calls are meant to
            ' alternate On then Off.
            If bOn = False Then 'Search to bottom of window(floated)
                frmMain.splitPlaylistAndSearch.SplitterDistance = iPrevDist

            Else
                iPrevDist = frmMain.splitPlaylistAndSearch.SplitterDistance
                ' Pushes the splitter near the bottom, e.g. a height of 600 and a panel height of
                ' 100 give a distance of 499.
                frmMain.splitPlaylistAndSearch.SplitterDistance = frmMain.splitPlaylistAndSearch.Height - frmMain.splitterTrackInfoSearch.Panel1.Height - 1
            End If
        Catch ex As Exception
            Throw ex

        End Try
    End Sub

    'Resize Columns
    Private Sub ResizeColumns()
        ' iTotalWidth starts at 0 and sums every column except the rating column.
        Dim i, iTotalWidth, iColWidth As Integer
        lvSearch.BeginUpdate()

        'First resize the columns to the longest item and get the total width of all columns
        For i = 0 To lvSearch.Columns.Count - 1
            If i = colRating.Index Then   'Rating
                If lvSearch.Items.Count > 0 Then
                    ' Gives room for five stars, each as wide as the row height minus 4 as drawn
                    ' in DrawSubItem; a 20 px row gives 80 px. It is skipped on an empty list.
                    lvSearch.Columns(i).Width = (lvSearch.Items(0).Bounds.Height - 4) * 5
                End If
            Else
                ' Width -1 sizes the column to its longest item; reading it back gives the real
                ' pixel width.
                lvSearch.Columns(i).Width = -1
                iColWidth = lvSearch.Columns(i).Width
                ' Wide columns are capped at 200 px so one long title cannot crowd out the rest.
                If iColWidth > 200 Then
                    lvSearch.Columns(i).Width = 200
                    iColWidth = 200
                End If
                iTotalWidth += iColWidth
            End If

        Next i

        'Add padding for the last column
        If iTotalWidth < lvSearch.Width Then
            ' The last column absorbs the spare width: list 800, total 600, last column 100 gives
            ' 500 for the others, so the last column becomes 300.
            iTotalWidth -= lvSearch.Columns(lvSearch.Columns.Count - 1).Width
            lvSearch.Columns(lvSearch.Columns.Count - 1).Width = lvSearch.Width - iTotalWidth
        End If
        lvSearch.EndUpdate()
    End Sub

    ''' <summary>
    ''' Wired to Click despite its name; the whole text is selected only on the first click, since
    ''' nothing here clears m_SearchClicked.
    ''' </summary>
    Private Sub tsSearchText_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSearchText.Click
        If m_SearchClicked = False Then
            tsSearchText.SelectAll()
            m_SearchClicked = True  'this will prevent constantly calling the SelectAll method which may slow down the computer
        End If
    End Sub

    Private Sub tsSearchCommandsLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSearchCommandsLabel.Click
        ShowOnScreenKeyBoard()
    End Sub

    Public Sub ShowOnScreenKeyBoard()
        Try
            ' NormalNoFocus keeps focus in the app; the process id is kept so the Go click can
            ' close the keyboard again.
            OSK_ID = Shell("osk.exe", AppWinStyle.NormalNoFocus, False)
            tsSearchText.Text = ""
            tsSearchText.Focus()
        Catch ex As Exception
            frmMain.ShowErrorMessage("On Screen Keyboard Error", "Cannot start Virtual Keyboard (osk.exe), please install accessability options for the virtual keyboard to work.", True)
        End Try

    End Sub

    ''' <summary>
    ''' Clearing the text first makes SearchCues see length 0 and restore the cue.
    ''' </summary>
    Public Sub SearchEmpty()
        searchTimerEnabled = False
        tsSearchText.Text = ""
        SearchCues()
        tsSearchText.Focus()
    End Sub

    Public Sub SearchCues()

        ' Empty text and the exact cue string both count as no input; either one rewrites the cue
        ' and hides both panels, while any other text gets regular white styling.
        If tsSearchText.Text.Length = 0 Or tsSearchText.Text = "Type Artist or Title..." Then

            'Search cues
            searchTimerEnabled = False
            tsSearchText.Text = "Type Artist or Title..."
            tsSearchText.Font = New Font(tsSearchText.Font, FontStyle.Italic)
            tsSearchText.ForeColor = Color.Gray

            If panelSearchExtraInfo.Visible Then
                panelSearchExtraInfo.Visible = False
            End If

            If panelGoogleSuggestions.Visible Then
                panelGoogleSuggestions.Visible = False
            End If

        Else
            tsSearchText.Font = New Font(tsSearchText.Font, FontStyle.Regular)
            tsSearchText.ForeColor = Color.White
        End If

    End Sub

    ''' <summary>
    ''' Used when typing starts over the cue; the regular font makes later Italic checks treat the
    ''' text as real input.
    ''' </summary>
    Public Sub SearchCueArtistOff()

        tsSearchText.Font = New Font(tsSearchText.Font, FontStyle.Regular)
        tsSearchText.ForeColor = Color.White
        tsSearchText.Text = ""
        searchTimerEnabled = False


    End Sub

#Region "Custom draw"
    Private Sub lvSearch_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles lvSearch.DrawColumnHeader

        Dim lgbr As Drawing2D.LinearGradientBrush
        Dim strFrmt As StringFormat

        Dim ptsArr(1) As Point  'For curve drawing
        Dim fntHeader As Font
        Dim rectHead As Rectangle

        ' The gradient spans the whole control rather than one header, so adjacent headers share
        ' one continuous gradient.
        lgbr = New Drawing2D.LinearGradientBrush(New RectangleF(0.0F, 0.0F, Me.Width - 1, Me.Height),
                                                 Color.Gray, cBackColor,
                                                Drawing2D.LinearGradientMode.ForwardDiagonal)
        strFrmt = New StringFormat

        Try
            'Set column header text alignment
            With strFrmt
                ' Left alignment has no case and keeps the StringFormat default of Near.
                Select Case e.Header.TextAlign
                    Case HorizontalAlignment.Center
                        .Alignment = StringAlignment.Center
                    Case HorizontalAlignment.Right
                        .Alignment = StringAlignment.Far
                End Select
            End With

            'Set the background color if the column header is selected
            If e.State = ListViewItemStates.Selected Then
                Using lgbrSel As New Drawing2D.LinearGradientBrush(New RectangleF(0.0F, 0.0F, Me.Width - 1, Me.Height),
                                                 Color.Gray, cBackColor2,
                                                Drawing2D.LinearGradientMode.ForwardDiagonal)
                    e.Graphics.FillRectangle(lgbrSel, e.Bounds)
                End Using
            Else
                e.Graphics.FillRectangle(lgbr, e.Bounds)
            End If

            'Draw right edge line
            ptsArr(0).X = e.Bounds.Left + e.Bounds.Width - 1
            ptsArr(0).Y = e.Bounds.Top
            ptsArr(1).X = e.Bounds.Left + e.Bounds.Width - 1
            ptsArr(1).Y = e.Bounds.Height - 2
            e.Graphics.DrawLines(Pens.DarkGray, ptsArr)

            'Draw bottom edge line
            ptsArr(0).X = e.Bounds.Left
            ptsArr(0).Y = e.Bounds.Height - 2
            ptsArr(1).X = e.Bounds.Left + e.Bounds.Width - 1
            ptsArr(1).Y = e.Bounds.Height - 2
            e.Graphics.DrawLines(Pens.DarkGray, ptsArr)

            'Draw header text
            fntHeader = New Font("Tahoma", 8, FontStyle.Regular)
            strFrmt.LineAlignment = StringAlignment.Center
            ' The inner Finally frees the font and the shared gradient brush; the outer one frees
            ' the StringFormat even if alignment setup throws.
            Try
                rectHead = New Rectangle(e.Bounds.Left + 1, e.Bounds.Top, e.Bounds.Width, e.Bounds.Height)
                e.Graphics.DrawString(e.Header.Text, fntHeader, Brushes.White, rectHead, strFrmt)
            Finally
                fntHeader.Dispose()
                lgbr.Dispose()
            End Try
        Finally
            strFrmt.Dispose()
        End Try

    End Sub

    Private Sub lvSearch_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles lvSearch.DrawItem
        ' Whole rows keep default drawing; only the rating subitem is custom drawn below.
        e.DrawDefault = True
    End Sub

    Private Sub lvSearch_DrawSubItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles lvSearch.DrawSubItem

        Dim img As Image
        Dim iStarsNoToDraw, iHeight, CellRectPosX As Integer

        ' The rating is drawn as one star per character of the subitem text, e.g. "***" gives
        ' three stars.
        If e.ColumnIndex = colRating.Index Then

            e.DrawDefault = False

            ' A selected row is highlighted only while the list has focus; otherwise it is filled
            ' with the plain back colour.
            If e.Item.Selected = True Then
                If lvSearch.Focused Then
                    e.Graphics.FillRectangle(SystemBrushes.MenuHighlight, e.Bounds)
                Else
                    Using brBack As New SolidBrush(lvSearch.BackColor)
                        e.Graphics.FillRectangle(brBack, e.Bounds)
                    End Using
                End If


            Else
                e.DrawBackground()
            End If

            ' Stars are squares of row height minus 4, matching ResizeColumns; with a 20 px row
            ' they sit at x, x+16 and x+32.
            iHeight = e.SubItem.Bounds.Height - 4
            Dim rectangleCell As New Rectangle(e.SubItem.Bounds.X, e.SubItem.Bounds.Y, iHeight, iHeight)

            ' Star colour comes from the subitem ForeColor: LightBlue gives blue, OrangeRed gives
            ' red, and any other colour gives gold.
            If e.SubItem.ForeColor = Color.LightBlue Then
                img = My.Resources.ResourcesImages.Favorites_Blue
            ElseIf e.SubItem.ForeColor = Color.OrangeRed Then
                img = My.Resources.ResourcesImages.Favorites_Red
            Else
                img = My.Resources.ResourcesImages.Favorites_Gold
            End If


            iStarsNoToDraw = 0
            iStarsNoToDraw = e.SubItem.Text.Length

            For CellRectPosX = 1 To iStarsNoToDraw

                e.Graphics.DrawImage(img, rectangleCell)
                rectangleCell.Offset(New Point(iHeight, 0))

            Next


        Else
            e.DrawDefault = True
        End If
    End Sub
#End Region

#Region "Search Internet"
    Private Sub tsSearchText_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSearchText.GotFocus
        AutoSearchOn()
    End Sub

    ''' <summary>
    ''' Hooks TextChanged each time it runs, here on every GotFocus.
    ''' </summary>
    Public Sub AutoSearchOn()
        AddHandler tsSearchText.TextChanged, AddressOf tsSearchText_TextChanged
    End Sub

#End Region

#Region "Searches"

    Private Sub tsSearchArtist_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tsSearchText.KeyPress
        ' Enter is consumed and routed through the Go button, so Enter and clicking run the same
        ' search.
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            tsSearchCommandGo.PerformClick()

        End If
    End Sub

    ''' <summary>
    ''' Wired to KeyUp despite its name; while the suggestion panel shows, Up and Down move its
    ''' selection, going from -1 to 0 and stopping at either end.
    ''' </summary>
    Private Sub tsSearchText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tsSearchText.KeyUp

        If e.KeyCode = Keys.Down Then
            If panelGoogleSuggestions.Visible Then
                e.Handled = True
                If lstGoogleSuggestions.Items.Count > 0 Then


                    If lstGoogleSuggestions.SelectedIndex = -1 Then
                        lstGoogleSuggestions.SelectedIndex = 0
                    ElseIf lstGoogleSuggestions.SelectedIndex < lstGoogleSuggestions.Items.Count - 1 Then 'Less than max index

                        lstGoogleSuggestions.SelectedIndex += 1

                    End If


                End If
            End If

        ElseIf e.KeyCode = Keys.Up Then
            If panelGoogleSuggestions.Visible Then
                e.Handled = True
                If lstGoogleSuggestions.Items.Count > 0 Then


                    If lstGoogleSuggestions.SelectedIndex = -1 Then
                        lstGoogleSuggestions.SelectedIndex = 0
                    ElseIf lstGoogleSuggestions.SelectedIndex > 0 Then

                        lstGoogleSuggestions.SelectedIndex -= 1

                    End If


                End If
            End If

        Else

            'Start listening to text if cue search textbox is focused
            e.Handled = True
            ' The first key over the cue clears it; without Alt or Control, a single-character key
            ' name such as "A" becomes the text, while "D1" is longer and is not copied.
            If tsSearchText.Font.Italic = True Then

                SearchCueArtistOff()

                If Not (e.Modifiers = Keys.Alt Or e.Modifiers = Keys.Control) Then 'Cater for copy and paste operations

                    If e.KeyData.ToString.Length = 1 Then

                        tsSearchText.Text = e.KeyData.ToString
                        tsSearchText.SelectionStart = tsSearchText.TextLength

                    End If

                End If

                e.Handled = False
            End If

            ' Enter, Left and Right neither fetch suggestions nor start the immediate search;
            ' other keys pass the current text.
            If Not e.KeyCode = Keys.Enter And Not e.KeyCode = Keys.Right And Not e.KeyCode = Keys.Left Then
                If My.Settings.SearchWhenTypingFromLocal = True Or My.Settings.SearchWhenTypingFromInternet = True Then
                    'Search Auto
                    StartGoogleSuggestions(tsSearchText.Text)
                End If

                If My.Settings.SearchWhenTyping = True Then
                    StartImmediateSearch(tsSearchText.Text)
                End If
            End If


        End If

    End Sub


    ''' <summary>
    ''' Ignored while a Go search is flagged; restarting the timer on each key makes it run from the
    ''' last keystroke, with the query held in searchTimerText.
    ''' </summary>
    Private Sub StartImmediateSearch(ByVal sText As String)
        Static sPrevSearchText As String = ""
        If bRegularSearchInProgress Then Return
        SearchTimer.Stop() ''The active search timer
        WaitCursor(False, Nothing)
        If Not (searchTimerthread Is Nothing) AndAlso searchTimerthread.IsAlive Then 'Abort suggestions if it is executing
            searchTimerthread.Abort()
        End If

        If tsSearchText.Font.Italic = False And tsSearchText.Text.Length > 0 Then


            SearchTimer.Start()
            searchTimerEnabled = True
            txtSearchInfo.Text = "Searching..."
            searchTimerText = sText
            WaitCursor(True, lvSearch)
        Else
            searchTimerEnabled = False
            txtSearchInfo.Text = ""

        End If

    End Sub


#Region "Searching"

    Private Sub tsSearchCommandGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSearchCommandGo.Click

        ' Set before anything else so key handling cannot start an immediate search while this one
        ' is set up.
        bRegularSearchInProgress = True

        If panelSearchExtraInfo.Visible Then
            panelSearchExtraInfo.Visible = False
        End If

        If panelGoogleSuggestions.Visible Then
            panelGoogleSuggestions.Visible = False
        End If


        ' Closes the on-screen keyboard if one was started; any failure is ignored and OSK_ID is
        ' reset to 0 either way.
        If OSK_ID > 0 Then

            Try
                If Not Process.GetProcessById(OSK_ID).HasExited Then Process.GetProcessById(OSK_ID).Kill()
            Catch ex As Exception


            Finally
                OSK_ID = 0
            End Try

        End If


        'search timer
        searchTimerEnabled = False
        ' A live search thread turns Go into a stop: the thread is aborted, the button is reset,
        ' and no new search starts.
        If Not SearchThread Is Nothing AndAlso SearchThread.IsAlive Then
            SearchThread.Abort()

            txtSearchInfo.Text = "No items found"
            tsSearchCommandGo.Image = My.Resources.ResourcesImages.Search
            tsSearchCommandGo.Text = "Go"
            tsSearchCommandGo.ToolTipText = "Click here to start your search"

            frmMain.ShowGeneralInfo("Search aborted", "You have stopped the previous search. Please enter a new search query and try again.", "", "")
            WaitCursor(False, Nothing)
            Return
        End If

        If tsSearchText.Text.Length = 0 Then Return
        Dim i, cSeparator As Integer
        Dim searchText As String
        Dim oSearches As Searches
        searchText = tsSearchText.Text.ToLower

        ' Brackets become % so they act as wildcards rather than character classes in the LIKE
        ' pattern.
        searchText = searchText.Replace("[", "%")
        searchText = searchText.Replace("]", "%")

        Dim iMatchCount As Integer
        Dim sTextLeftClause, sTextSearchColumn, sSortText As String
        Dim SearchTokens As List(Of String)
        Dim sWhereText As String

        'Search query
        Dim cDelim() As Char = {" "c, "="c, ":"c}

        ' A keyword counts only if a space, = or : comes right after it, since IndexOfAny must
        ' equal its length. "genre: rock" gives index 5, then ": rock", trimmed to "rock".
        ' "genres" falls through to the plain search.
        If searchText.StartsWith("youtube") Then

            If searchText.IndexOfAny(cDelim) = 7 Then

                YoutubeView(searchText.Substring(searchText.IndexOfAny(cDelim)).Trim(cDelim))
                Return
            End If

        ElseIf searchText.StartsWith("genre") Then

            If searchText.IndexOfAny(cDelim) = 5 Then

                SearchGenre(searchText.Substring(searchText.IndexOfAny(cDelim)).Trim(cDelim))
                Return
            End If
        ElseIf searchText.StartsWith("album") Then

            If searchText.IndexOfAny(cDelim) = 5 Then

                SearchAlbumName(searchText.Substring(searchText.IndexOfAny(cDelim)).Trim(cDelim))
                Return
            End If
        ElseIf searchText.StartsWith("year") Then


            If searchText.IndexOfAny(cDelim) = 4 Then

                SearchYear(searchText.Substring(searchText.IndexOfAny(cDelim)).Trim(cDelim))
                Return
            End If
        ElseIf searchText.StartsWith("artist") Then


            If searchText.IndexOfAny(cDelim) = 6 Then

                SearchArtist(searchText.Substring(searchText.IndexOfAny(cDelim)).Trim(cDelim))
                Return
            End If
        ElseIf searchText.StartsWith("bpm") Then

            Dim iBpm As Integer
            ' bpm also needs an integer argument: "bpm=128" searches 128, while "bpm fast" falls
            ' through to the plain search.
            If searchText.IndexOfAny(cDelim) = 3 AndAlso Integer.TryParse(searchText.Substring(searchText.IndexOfAny(cDelim)).Trim(cDelim), iBpm) Then

                SearchBPM(iBpm)
                Return
            End If
        ElseIf searchText.StartsWith("title") Then


            If searchText.IndexOfAny(cDelim) = 5 Then

                SearchTitle(searchText.Substring(searchText.IndexOfAny(cDelim)).Trim(cDelim))
                Return
            End If


        ElseIf searchText = "new" Then
            SearchNewItems()
            Return


        ElseIf searchText.StartsWith("error") Or searchText.StartsWith("riesm") Then
            frmMain.LoadLastPlaylist()
        ElseIf searchText.StartsWith("apphang") Then
            Error 9000
        ElseIf searchText.StartsWith("partymode") Then
            frmMain.PartyMode()
        ElseIf searchText.StartsWith("god mode") Then
            frmMain.ShowGeneralInfo("God Mode", "Commands: Error - reload last playlist, AppHang - hangs application", "", "")
            Return
        End If


        'Pick up year on first letter

        Dim iYear As Integer
        ' A bare four-digit number such as "1999" is taken as a year search.
        If searchText.Length = 4 And Integer.TryParse(searchText, iYear) Then
            SearchYear(iYear.ToString)
            Return
        End If

        Call CleanUpBeforeNextSearch()

        Application.DoEvents()

        Console.WriteLine(DateTime.Now)


        ' The results come back through SearchCompleted; a query is attached only when the text is
        ' not the cue.
        oSearches = New Searches(mCurSearchPlaylist, AddressOf SearchCompleted, False, True, -1)
        If Not tsSearchText.Font.Italic Then 'implies that the search was not cued

            sTextSearchColumn = "[Title] & [Artist]"

            ' Every token must appear in the joined title and artist: "daft punk" gives two LIKE
            ' "%daft%" and "%punk%" tests joined by AND. Double quotes are doubled to stay inside
            ' the string literal.
            SearchTokens = GeneralFunctions.GetDelimitedParams(searchText, " ")

            If SearchTokens.Count = 1 Then
                sWHEREClause = "WHERE " & sTextSearchColumn & " LIKE ""%" & searchText.Trim.Replace("""", """""") & "%"""
            Else

                iMatchCount = SearchTokens.Count
                sWHEREClause = "WHERE "
                For i = 0 To SearchTokens.Count - 1

                    sWHEREClause &= sTextSearchColumn & " LIKE ""%" & SearchTokens(i).Trim.Replace("""", """""") & "%"""
                    If i < SearchTokens.Count - 1 Then
                        sWHEREClause &= " AND "
                    Else
                        sWHEREClause &= ""
                    End If
                Next

            End If


            sSortText = "SELECT * FROM [Tracks] "
            sSortText &= sWHEREClause
            ' Highest effective rating comes first, with play count breaking ties.
            sSortText &= " ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"

            sLastSortOrder = "UserRating DESC"
            oSearches.AddQueryAttributes(sSortText)
        End If


        ' This reference is what the next Go click checks to abort; the thread is named after the
        ' query text.
        SearchThread = New Thread(AddressOf oSearches.BasicSearch)
        SearchThread.Name = tsSearchText.Text
        SearchThread.Priority = System.Threading.ThreadPriority.AboveNormal
        SearchThread.Start()

    End Sub
#End Region
#End Region

    Private Sub tsExtendedSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsExtendedSearch.Click
        ExtendedSearch()
    End Sub

#End Region

End Class
