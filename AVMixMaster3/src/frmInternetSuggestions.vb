' Builds a window that loads suggestion lists from a local XML file and from configured internet
' links into a tree view, each on its own background thread. Choosing a list node fetches that
' list's tracks into the list view. When the auto-check setting is on, each row is then checked
' for availability one at a time on a worker thread. The UI thread waits in a DoEvents loop
' meanwhile, and results come back through Invoke. Rows marked found carry their URL in Tag, which
' drag, play, queue and the SQL search handed to the main form's media panel rely on. The fields
' SuggestThread, iCurrentItem and bCancel are shared by all of these paths.
Imports System.Windows.Forms
Imports System.Drawing
Imports MRG.Controls.UI
Imports System.Threading
Imports System.Text

Public Class frmInternetSuggestions
    ''' <summary>
    ''' Holds only the most recently started worker thread; every start overwrites it, so IsAlive
    ''' and Abort calls elsewhere reach only the latest thread.
    ''' </summary>
    Private SuggestThread As Thread
    ''' <summary>
    ''' Index of the row being checked during a batch availability pass; CheckNext reads it to pick
    ''' the row.
    ''' </summary>
    Private iCurrentItem As Integer
    ''' <summary>
    ''' Set by the cancel button and polled by the DoEvents wait loops; each loop resets it to False
    ''' once it finishes.
    ''' </summary>
    Private bCancel As Boolean = False

#Region "Last Listview Column Sort"

    ''' <summary>
    ''' The header currently carrying a "&gt; " or "&lt; " prefix; Nothing until the first column
    ''' click.
    ''' </summary>
    Private m_SortingColumn As ColumnHeader

    Private Sub lvPlayList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvPlayList.ColumnClick
        ' Get the new sorting column.
        Dim new_sorting_column As ColumnHeader = lvPlayList.Columns(e.Column)

        ' Figure out the new sorting order.
        Dim sort_order As System.Windows.Forms.SortOrder
        ' The prefix doubles as the stored sort state. Clicking Artist gives "> Artist"
        ' (ascending), clicking it again gives "< Artist" (descending), and clicking Title then
        ' restores "Artist" and shows "> Title".
        If m_SortingColumn Is Nothing Then
            ' New column. Sort ascending.
            sort_order = Windows.Forms.SortOrder.Ascending
        Else
            ' See if this is the same column.
            If new_sorting_column.Equals(m_SortingColumn) Then
                ' Same column. Switch the sort order.
                If m_SortingColumn.Text.StartsWith("> ") Then
                    ' The header text starts with "> ", so the current order is ascending and it
                    ' flips to descending.
                    sort_order = Windows.Forms.SortOrder.Descending
                Else
                    ' A "< " prefix means the current order is descending, so it flips back to
                    ' ascending.
                    sort_order = Windows.Forms.SortOrder.Ascending
                End If
            Else
                ' New column. Sort ascending.
                sort_order = Windows.Forms.SortOrder.Ascending
            End If

            ' Remove the old sort indicator.
            m_SortingColumn.Text = _
                m_SortingColumn.Text.Substring(2)
        End If

        ' Display the new sort order.
        m_SortingColumn = new_sorting_column
        ' Substring(2) above strips exactly these two-character prefixes, so any new indicator
        ' must stay two characters long.
        If sort_order = Windows.Forms.SortOrder.Ascending Then
            m_SortingColumn.Text = "> " & m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " & m_SortingColumn.Text
        End If

        ' Create a comparer.
        lvPlayList.ListViewItemSorter = _
            New ListViewComparer(e.Column, sort_order)

        ' Sort.
        lvPlayList.Sort()
    End Sub
#End Region

    Private Sub tsSearchPlayNow_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If lvPlayList.SelectedItems.Count > 0 Then
            Dim LvItem As ListViewItem = lvPlayList.SelectedItems(0)
            ' Only rows whose Tag holds a URL, set when a check reports Found, are handed to the
            ' main form for playing.
            If LvItem IsNot Nothing AndAlso LvItem.Tag.ToString.Length > 0 Then
                frmMain.PlayNow(LvItem)
            End If
        End If
    End Sub

    Private Sub tsSearchQueueItUp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If lvPlayList.SelectedItems.Count > 0 Then
            ' The array is sized to the selection count and filled in the order of the
            ' SelectedItems collection.
            Dim items(lvPlayList.SelectedItems.Count - 1) As ListViewItem
            For n As Integer = 0 To lvPlayList.SelectedItems.Count - 1
                items(n) = lvPlayList.SelectedItems(n)
            Next
            frmMain.Queue(items)
        End If
    End Sub

    Private Sub tsSearchQueueAsNext_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If lvPlayList.SelectedItems.Count > 0 Then
            ' Built the same way as the queue handler, but handed to QueueOnTop instead of Queue.
            Dim items(lvPlayList.SelectedItems.Count - 1) As ListViewItem
            For n As Integer = 0 To lvPlayList.SelectedItems.Count - 1
                items(n) = lvPlayList.SelectedItems(n)
            Next
            frmMain.QueueOnTop(items)
        End If
    End Sub

    Private Sub btnCheckIfAvailable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CheckAvailability()
    End Sub

    ''' <summary>
    ''' Checks the rows strictly one after another: one thread is started, then waited on, before
    ''' the next row begins.
    ''' </summary>
    Private Sub CheckAvailability()
        If Not My.Settings.InternetSuggestAutoCheckAvailability Then Exit Sub
        ' Needed because CheckNext indexes Items(iCurrentItem) unconditionally.
        If lvPlayList.Items.Count = 0 Then Exit Sub
        IsBusy(True)
        btnCancel.Text = "Cancel"
        btnCancel.Visible = True
        iCurrentItem = 0
        While iCurrentItem < lvPlayList.Items.Count
            CheckNext(False)
            ' DoEvents keeps the window responsive and lets the worker's Invoke into
            ' ItemCheckCompleted run on this thread while the loop waits.
            While SuggestThread.IsAlive
                Application.DoEvents()
                If bCancel Then SuggestThread.Abort()
            End While
            ' A cancel stops the pass at the current row; the rows that were already found still
            ' reach PutInPlaylist below.
            If bCancel Then Exit While
            iCurrentItem += 1
        End While
        ' Runs after every pass, cancelled or not, so the media panel shows whatever was found so
        ' far.
        PutInPlaylist()
        btnCancel.Visible = False
        bCancel = False
        IsBusy(False)
    End Sub

    ''' <summary>
    ''' Builds one query that ORs together the URL of every found row. For URLs a and b it yields
    ''' SELECT * FROM [Tracks] WHERE, then [URL]="a" OR, then [URL]="b"; each URL starts a new line.
    ''' </summary>
    Private Sub PutInPlaylist()
        Dim LvItem As ListViewItem
        Dim CriteriaSB As New StringBuilder()
        CriteriaSB.Append("SELECT * FROM [Tracks] WHERE ")
        For Each LvItem In lvPlayList.Items
            ' Tag stays Nothing on freshly listed rows and is set only by ItemCheckCompleted, so
            ' only found rows join the query.
            If LvItem.Tag IsNot Nothing Then
                CriteriaSB.AppendLine() 'nice new line
                CriteriaSB.Append("[URL]=""")
                ' A double quote inside a URL is doubled, so a"b becomes a""b in the query
                ' literal.
                CriteriaSB.Append(LvItem.Tag.ToString.Replace("""", """"""))
                CriteriaSB.Append("""")
                CriteriaSB.Append(" OR ")
            End If
        Next
        Dim SQL As String = CriteriaSB.ToString & ";"
        ' Each condition appends a trailing " OR ", which sits just before the final ";" and is
        ' removed here.
        SQL = SQL.Replace(" OR ;", ";")
        ' With no found rows the text is just the WHERE followed by ";", so nothing is sent to the
        ' media panel.
        If SQL.EndsWith(" WHERE ;") Then Exit Sub
        frmMain.MediaPanel.SearchSQL(SQL)
    End Sub

    ''' <summary>
    ''' Sub-items 1 and 2 hold artist and title, and sub-item 3 holds the status text that
    ''' ItemCheckCompleted later overwrites; bLossy is passed straight through to ItemChecks.
    ''' </summary>
    Private Sub CheckNext(ByVal bLossy As Boolean)
        If Not My.Settings.InternetSuggestAutoCheckAvailability Then Exit Sub
        Dim LvItem As ListViewItem = lvPlayList.Items(iCurrentItem)
        LvItem.SubItems(3).Text = "Checking..."
        ' The row index travels with the check, so the callback can find the row again without
        ' reading iCurrentItem.
        Dim ItemCheck = New ItemChecks(iCurrentItem, LvItem.SubItems(1).Text, LvItem.SubItems(2).Text, AddressOf ItemCheckCompleted, bLossy)
        SuggestThread = New Thread(AddressOf ItemCheck.CheckIfExists)
        SuggestThread.Name = "ItemCheck"
        SuggestThread.Priority = ThreadPriority.Lowest
        SuggestThread.Start()
    End Sub

    ''' <summary>
    ''' Same as CheckNext for one chosen row, but it always passes True as the last argument and
    ''' ignores the auto-check setting.
    ''' </summary>
    Private Sub CheckSingle(ByVal iID As Integer)
        Dim LvItem As ListViewItem = lvPlayList.Items(iID)
        LvItem.SubItems(3).Text = "Thoroughly Checking..."
        Dim ItemCheck = New ItemChecks(iID, LvItem.SubItems(1).Text, LvItem.SubItems(2).Text, AddressOf ItemCheckCompleted, True)
        SuggestThread = New Thread(AddressOf ItemCheck.CheckIfExists)
        SuggestThread.Name = "ItemCheck"
        SuggestThread.Priority = ThreadPriority.Lowest
        SuggestThread.Start()
    End Sub

    Private Sub CheckTitle(ByVal iID As Integer)
        Dim LvItem As ListViewItem = lvPlayList.Items(iID)
        LvItem.SubItems(3).Text = "Title Check..."
        ' The artist is passed as an empty string, so only the title text goes into the check.
        Dim ItemCheck = New ItemChecks(iID, "", LvItem.SubItems(2).Text, AddressOf ItemCheckCompleted, False)
        SuggestThread = New Thread(AddressOf ItemCheck.CheckIfExists)
        SuggestThread.Name = "ItemCheck"
        SuggestThread.Priority = ThreadPriority.Lowest
        SuggestThread.Start()
    End Sub

    ''' <summary>
    ''' Invoke blocks the worker until the UI thread has run this method, and it gets there through
    ''' the DoEvents loops that are waiting on the thread.
    ''' </summary>
    Private Sub ItemCheckCompleted(ByVal iID As Integer, ByVal sURL As String)
        If Me.InvokeRequired Then
            Dim d As New ItemCheckCallback(AddressOf ItemCheckCompleted)
            Me.Invoke(d, New Object() {iID, sURL})
        Else
            Dim LvItem As ListViewItem = lvPlayList.Items(iID)
            ' An empty or null URL counts as not found; the row keeps whatever Tag it already had.
            If String.IsNullOrEmpty(sURL) Then
                LvItem.SubItems(3).ForeColor = Color.Red
                LvItem.SubItems(3).Text = "Not Found"
            Else
                LvItem.SubItems(3).ForeColor = Color.LightGreen
                LvItem.SubItems(3).Text = "Found"
                ' Storing the URL here is what makes the row eligible for PutInPlaylist, dragging
                ' and Play Now.
                LvItem.Tag = sURL
            End If

        End If
    End Sub

    Private Sub btnGetSuggestions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SuggestTreeView()
    End Sub

    Private Sub GetInternetSuggestLists()

    End Sub

    ''' <summary>
    ''' Fills the "Internet" group of the tree from the links in the InternetSuggestXMLLinks
    ''' setting; the result arrives in FetchTreeViewCompleted.
    ''' </summary>
    Private Sub SuggestTreeView()
        'Threaded
        IsBusy(True)
        Try
            lvPlayList.Items.Clear()
            Dim InternetSuggest = New InternetSuggestions(My.Settings.InternetSuggestXMLLinks, AddressOf FetchTreeViewCompleted)
            SuggestThread = New Thread(AddressOf InternetSuggest.GetXMLTracks)
            SuggestThread.Name = "FetchInternetLists"
            SuggestThread.Priority = ThreadPriority.Lowest
            SuggestThread.Start()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SuggestTreeViewLocal()
        'Threaded
        IsBusy(True)
        Try
            ' The file name from settings is resolved against the application folder, and the
            ' fetch starts only if that file exists.
            Dim LocalFile As String = IO.Path.Combine(Application.StartupPath, My.Settings.LocalSuggestionsXML)
            If IO.File.Exists(LocalFile) Then
                lvPlayList.Items.Clear()
                Dim InternetSuggest = New InternetSuggestions(LocalFile, AddressOf FetchTreeViewLocalCompleted)
                SuggestThread = New Thread(AddressOf InternetSuggest.GetXMLTracks)
                SuggestThread.Name = "FetchLocalLists"
                SuggestThread.Priority = ThreadPriority.Lowest
                SuggestThread.Start()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Called with the URL stored in a list node's Tag; the tracks arrive in FetchListCompleted.
    ''' </summary>
    Private Sub Suggest(ByVal sURL As String)
        'Threaded
        IsBusy(True)
        lvPlayList.Items.Clear()
        Dim InternetSuggest = New InternetSuggestions(sURL, AddressOf FetchListCompleted)
        SuggestThread = New Thread(AddressOf InternetSuggest.GetXMLTracks)
        SuggestThread.Name = "FetchInternetSuggestions"
        SuggestThread.Priority = ThreadPriority.Lowest
        SuggestThread.Start()
    End Sub

    Private Sub FetchTreeViewCompleted(ByVal XMLs() As GeneralFunctions.XMLTrack)
        'Threaded
        If Me.InvokeRequired Then
            Dim d As New InternetSuggestCallBack(AddressOf FetchTreeViewCompleted)
            Me.Invoke(d, New Object() {XMLs})
        Else
            Dim Tn As TreeNode
            ' Each completion adds its own group node; Load starts both fetches, so "Local" and
            ' "Internet" appear in whichever order their threads finish.
            Dim Group As TreeNode = tvLists.Nodes.Add("Internet")
            For Each S As GeneralFunctions.XMLTrack In XMLs
                Tn = New TreeNode
                Tn.Text = S.Artist
                ' The node Tag holds the list URL that tvLists_AfterSelect passes to Suggest.
                Tn.Tag = S.URL
                Group.Nodes.Add(Tn)
            Next
            tvLists.ExpandAll()
            IsBusy(False)
        End If
    End Sub

    Private Sub FetchTreeViewLocalCompleted(ByVal XMLs() As GeneralFunctions.XMLTrack)
        'Threaded
        If Me.InvokeRequired Then
            Dim d As New InternetSuggestCallBack(AddressOf FetchTreeViewLocalCompleted)
            Me.Invoke(d, New Object() {XMLs})
        Else
            Dim Tn As TreeNode
            Dim Group As TreeNode = tvLists.Nodes.Add("Local")
            For Each S As GeneralFunctions.XMLTrack In XMLs
                Tn = New TreeNode
                Tn.Text = S.Artist
                Tn.Tag = S.URL
                Group.Nodes.Add(Tn)
            Next
            tvLists.ExpandAll()
            IsBusy(False)
        End If
    End Sub

    Private Sub FetchListCompleted(ByVal XMLs() As GeneralFunctions.XMLTrack)
        'Threaded
        If Me.InvokeRequired Then
            Dim d As New InternetSuggestCallBack(AddressOf FetchListCompleted)
            Me.Invoke(d, New Object() {XMLs})
        Else
            Dim LvItem As ListViewItem
            For Each XML As GeneralFunctions.XMLTrack In XMLs
                LvItem = New ListViewItem
                ' Turned off so that sub-item 3 can take its own red or green ForeColor in
                ' ItemCheckCompleted.
                LvItem.UseItemStyleForSubItems = False
                LvItem.Text = XML.Position
                LvItem.SubItems.Add(XML.Artist)
                LvItem.SubItems.Add(XML.Title)
                LvItem.SubItems.Add("Availability Unknown")
                lvPlayList.Items.Add(LvItem)
            Next
            IsBusy(False)
            ' IsBusy(False) runs first, then CheckAvailability turns the busy state back on if a
            ' check pass actually begins.
            CheckAvailability()
        End If
    End Sub

    ''' <summary>
    ''' Swaps the loading circle, progress bar and cancel button against the info label.
    ''' </summary>
    Private Sub IsBusy(ByVal bOn As Boolean)
        LoadingCircle1.Visible = bOn
        LoadingCircle1.Active = bOn
        If bOn Then
            ProgressBar1.Visible = True
            btnCancel.Visible = True
            lblInfo.Visible = False
        Else
            ProgressBar1.Visible = False
            btnCancel.Visible = False
            lblInfo.Visible = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnCancel.Text = "Cancelling..."
        bCancel = True
    End Sub

    ''' <summary>
    ''' Any running fetch or check is aborted first; group nodes have no Tag, so selecting one only
    ''' stops the current work.
    ''' </summary>
    Private Sub tvLists_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLists.AfterSelect
        If bCancel Then bCancel = False
        If SuggestThread.IsAlive Then SuggestThread.Abort()
        If e.Node.Tag IsNot Nothing Then
            Suggest(e.Node.Tag)
        End If
    End Sub

    Private Sub frmInternetSuggestions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If SuggestThread.IsAlive Then SuggestThread.Abort()
    End Sub

    Private Sub frmInternetSuggestions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        tvLists.BackColor = GeneralFunctions.cLVBackColor
        lvPlayList.BackColor = GeneralFunctions.cLVBackColor
        ' Assigning Checked raises CheckedChanged, which writes the same value back and may call
        ' CheckAvailability; that returns at once here because the list is still empty.
        chkAutoCheckAvailability.Checked = My.Settings.InternetSuggestAutoCheckAvailability
        SuggestTreeViewLocal()
        SuggestTreeView()
    End Sub

    Private Sub btnCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        bCancel = True
        ' Besides raising the flag, this aborts the current thread directly, so the wait loops see
        ' IsAlive go false and finish.
        SuggestThread.Abort()
    End Sub

    Private Sub lvPlayList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvPlayList.DoubleClick
        IsBusy(True)
        btnCancel.Text = "Cancel"
        btnCancel.Visible = True
        ' A double-click rechecks the first selected row and waits on it the same way the batch
        ' loop does.
        CheckSingle(lvPlayList.SelectedItems(0).Index)
        While SuggestThread.IsAlive
            Application.DoEvents()
            If bCancel Then SuggestThread.Abort()
        End While
        btnCancel.Visible = False
        bCancel = False
        IsBusy(False)
    End Sub

    Private Sub chkAutoCheckAvailability_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoCheckAvailability.CheckedChanged
        ' The setting is saved on every toggle; switching it on immediately checks the rows
        ' already listed.
        My.Settings.InternetSuggestAutoCheckAvailability = chkAutoCheckAvailability.Checked
        If chkAutoCheckAvailability.Checked Then
            CheckAvailability()
        End If
    End Sub

    Private Sub SearchArtistTitleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchArtistTitleToolStripMenuItem.Click
        If lvPlayList.SelectedItems.Count = 0 Then Exit Sub
        IsBusy(True)
        btnCancel.Text = "Cancel"
        btnCancel.Visible = True
        CheckSingle(lvPlayList.SelectedItems(0).Index)
        While SuggestThread.IsAlive
            Application.DoEvents()
            If bCancel Then SuggestThread.Abort()
        End While
        btnCancel.Visible = False
        bCancel = False
        IsBusy(False)
    End Sub

    Private Sub SearchTitleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchTitleToolStripMenuItem.Click
        If lvPlayList.SelectedItems.Count = 0 Then Exit Sub
        IsBusy(True)
        btnCancel.Text = "Cancel"
        btnCancel.Visible = True
        CheckTitle(lvPlayList.SelectedItems(0).Index)
        While SuggestThread.IsAlive
            Application.DoEvents()
            If bCancel Then SuggestThread.Abort()
        End While
        btnCancel.Visible = False
        bCancel = False
        IsBusy(False)
    End Sub

    Private Sub lvPlayList_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lvPlayList.ItemDrag
        ' Only found rows can be dragged; a track item is built from the stored URL and offered as
        ' a move.
        If e.Item.tag IsNot Nothing Then
            Dim TrackLvItem As ListViewItem = GeneralFunctions.MakeLvItem(e.Item.tag)
            lvPlayList.DoDragDrop(TrackLvItem, DragDropEffects.Move)
        End If
    End Sub

    Private Sub PlayNowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayNowToolStripMenuItem.Click

    End Sub

    Private Sub PlaceAllFoundItemsInSearchWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlaceAllFoundItemsInSearchWindowToolStripMenuItem.Click
        ' Sends every row found so far to the media panel search without running any new checks.
        PutInPlaylist()
    End Sub

End Class
