' Drives the media library tree and the search list. Selecting a top-level tree node fills its
' children on a background thread. Selecting a leaf or a folder node instead starts a search
' thread whose rows come back through SearchCompleted. Child lists are built by FillTreeViewNodes
' or WMP_FillTreeViewNodes, which hand the finished nodes to TreeNodeExpandCompleted to be swapped
' in on the UI thread. Each search started here calls CleanUpBeforeNextSearch first and then
' reassigns the shared SearchThread. The remaining handlers act on the selected search rows and on
' the suggestion list.
Imports System.IO
Imports MusicBeeTipBoxTest.GradientToolTip
Imports System.ComponentModel
Imports AV_Mix_Master_3.GoogleCloudMessage
Imports Google.GData.Client
Imports Google.YouTube
Imports Google.GData.Extensions


Partial Public Class frmMediaListView
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Matches the signature of TreeNodeExpandCompleted, so that method can pass itself to Invoke
    ''' when a worker thread calls it.
    ''' </summary>
    Delegate Sub ExpandDelegate(ByVal tvArray() As TreeNode, ByVal tNode As TreeNode)
    Public Delegate Sub AutoFillRevertEventHandler()

    'Variables for media library searching


    Private Sub SelectNodes(ByVal node As TreeNode)
        ' Stays True for top-level nodes so the drop-down shows the chosen category. Leaf and
        ' folder selections clear it and leave the drop-down text alone.
        Dim bSetDropDownText As Boolean
        Dim nodeNew As TreeNode
        Dim sDriveText As String = ""
        bSetDropDownText = True
        Dim drive As DriveInfo

        ' Top-level nodes are matched by Name. ExpandNodes returns at once if the node already has
        ' children, so reselecting a category does not query again.
        Select Case node.Name
            Case "nodeAlbumArtists"
                ExpandNodes("AlbumArtist", "audio", node, False)
            Case "nodeArtists"
                ExpandNodes("Artist", "audio", node, False)
            Case "nodeAlbums"
                ExpandNodes("Album", "audio", node, False)
            Case "nodeGenre"
                ExpandNodes("Genre", "audio", node, False)
            Case "nodePlaylists"
                ExpandNodes("MediaType", "playlist", node, False)
            Case "nodeAutoPlaylists"
                ExpandNodes("MediaType", "autoplaylist", node, False)
            Case "nodeVideos"
                ' Videos get no child nodes; selecting the node runs a direct search of all video
                ' tracks.
                SearchSQL("SELECT * FROM [Tracks] WHERE [MediaType]='video'")
            Case "nodeComputer"
                ' Drives are listed only on the first selection, while Computer has no children.
                If node.GetNodeCount(False) = 0 Then
                    For Each drive In My.Computer.FileSystem.Drives
                        ' Only fixed drives are listed, so removable, network and optical drives
                        ' are skipped.
                        If drive.DriveType = DriveType.Fixed Then
                            sDriveText = drive.ToString
                            ' VolumeLabel is read only when the drive is ready, because reading it
                            ' from a drive that is not ready throws. For example, "C:\" becomes
                            ' "C:\ (System)" when the drive is ready.
                            If drive.IsReady Then
                                sDriveText = sDriveText & " (" & drive.VolumeLabel.ToString & ")"
                            End If
                            nodeNew = New TreeNode()
                            nodeNew.Text = sDriveText
                            ' Tag keeps the bare root path, which EnumerateChildren later opens as
                            ' a DirectoryInfo. Text may carry the volume label.
                            nodeNew.Tag = drive.ToString
                            node.Nodes.Add(nodeNew)
                        End If
                    Next
                    node.Expand()
                End If
            ' Leaf nodes are dispatched by their parent's Name, and the node's own text is the
            ' value searched for.
            Case Else
                bSetDropDownText = False
                Select Case node.Parent.Name
                    Case "nodeArtists"
                        SearchArtist(node.Text)
                    Case "nodeAlbumArtists"
                        SearchAlbumsView(node.Text, True)
                    Case "nodeAlbums"
                        SearchAlbumName(node.Text)
                    Case "nodeGenre"
                        SearchGenre(node.Text)
                    Case "nodePlaylists", "nodeAutoPlaylists"
                        SearchPlayList(node.Text)
                    Case Else
                        ' FullPath joins node texts with the tree's separator. A drive or folder
                        ' under the Computer root therefore starts with "Computer\", for example
                        ' "Computer\C:\ (System)\Music".
                        If node.FullPath.StartsWith("Computer\") Then
                            EnumerateChildren(node)
                        End If
                End Select
        End Select

        If bSetDropDownText Then
            Me.tsMediaLibDropDown.Text = node.Text
        End If
    End Sub

#Region "Move Folder to Media Tree View"


    ''' <summary>
    ''' Rebuilds a folder node's children from the directory path in its Tag. It then lists that
    ''' folder's files in the search view through ReEnumerateChildren.
    ''' </summary>
    Private Sub EnumerateChildren(ByVal oParent As TreeNode)
        Dim di As DirectoryInfo
        Dim f As FileInfo
        Dim diRoot As DirectoryInfo
        Dim sFullPath As String
        Dim nodeNew As TreeNode
        sFullPath = oParent.Tag

        ' Clearing first makes reselecting a folder refresh its subfolders instead of adding them
        ' a second time.
        If oParent.Nodes.Count > 0 Then
            'Prevent multiple directroy/files listing under the same folder
            oParent.Nodes.Clear()
        End If

        diRoot = New DirectoryInfo(sFullPath)
        Try
            For Each di In diRoot.GetDirectories
                ' Hidden is a bit flag, so the And isolates it. For example, a folder marked
                ' Hidden and System is skipped, while a folder marked only ReadOnly is kept.
                If (di.Attributes And FileAttributes.Hidden) = 0 Then
                    'Process only visible directories and files
                    nodeNew = New TreeNode()
                    nodeNew.Text = di.Name
                    nodeNew.Tag = di.FullName
                    ' Image 0 is the folder icon when not selected and image 1 the icon when
                    ' selected.
                    nodeNew.ImageIndex = 0
                    nodeNew.SelectedImageIndex = 1
                    oParent.Nodes.Add(nodeNew)
                End If
            Next
            oParent.Expand()
        Catch ex As Exception
            MsgBox("Cannot list folders of " & oParent.FullPath & ":" & ex.ToString)
        End Try
        ' Sits outside the Try, so the folder's files are searched even when listing its
        ' subfolders failed.
        Call ReEnumerateChildren(oParent)
    End Sub
#End Region

#Region "Media Library View Code"

    ''' <summary>
    ''' Fills a top-level category node with the distinct values of one Tracks column, on a
    ''' background thread. Playlist categories branch to GetPlayLists instead.
    ''' </summary>
    Private Sub ExpandNodes(ByVal sAttribute As String, ByVal sMediaType As String, ByVal tNode As TreeNode, Optional ByVal bOnStartUp As Boolean = False)

        Dim sSQLQuery As String = ""

        'Check if the node has already been expanded
        If tNode.Nodes.Count > 0 Then Exit Sub

        'Find the tracks called for that category
        tNode.Nodes.Add("Working...")
        ' The "Working..." placeholder also counts as a child, so a second call returns at the
        ' count check before the worker finishes. At startup the node is filled without being
        ' opened.
        If bOnStartUp = False Then tNode.Expand()

        'Find the tracks called for that category
        Select Case tNode.Name
            ' The node's Name picks which column's distinct values become child nodes.
            Case "nodeArtists"
                sSQLQuery = "SELECT DISTINCT [Artist] FROM [Tracks]"
            Case "nodeAlbumArtists"
                sSQLQuery = "SELECT DISTINCT [AlbumArtist] FROM [Tracks]"
            Case "nodeAlbums"
                sSQLQuery = "SELECT DISTINCT [Album] FROM [Tracks]"
            Case "nodeGenre"
                sSQLQuery = "SELECT DISTINCT [Genre] FROM [Tracks]"
            Case "nodePlaylists"
                Call GetPlayLists(tNode, False)
                Exit Sub
            Case "nodeAutoPlaylists"
                Call GetPlayLists(tNode, True)
                Exit Sub
        End Select

        Dim tNodeName As String = tNode.Name
        Dim iImageIndex As Integer = tNode.ImageIndex

        ' The worker gets the query, media type, parent image index and a callback. GetNodes runs
        ' on the new thread and passes the built nodes, together with tNode, to
        ' TreeNodeExpandCompleted.
        Dim FTVN As New FillTreeViewNodes(tNode, sSQLQuery, sMediaType, iImageIndex, AddressOf TreeNodeExpandCompleted)
        Dim thread As New System.Threading.Thread(AddressOf FTVN.GetNodes)
        thread.Name = "GetTrackInfo"
        ' Below-normal priority keeps the UI thread ahead of the database read.
        thread.Priority = System.Threading.ThreadPriority.BelowNormal
        thread.Start()


    End Sub

    ''' <summary>
    ''' Fills a playlist category node through WMP_FillTreeViewNodes. The mode string "AUTOPLAY" or
    ''' "NORMAL" stands in place of a query, and the same completion callback is used.
    ''' </summary>
    Private Sub GetPlayLists(ByVal tNode As TreeNode, ByVal bAutoPLayLists As Boolean)
        Dim tNodeName As String = tNode.Name
        Dim iImageIndex As Integer = tNode.ImageIndex
        Dim WFTVN As New WMP_FillTreeViewNodes(tNode, IIf(bAutoPLayLists, "AUTOPLAY", "NORMAL"), "", iImageIndex, AddressOf TreeNodeExpandCompleted)
        Dim thread As New System.Threading.Thread(AddressOf WFTVN.GetNodes)
        thread.Name = "GetPlayLists"
        thread.Priority = System.Threading.ThreadPriority.BelowNormal
        thread.Start()

    End Sub

    ''' <summary>
    ''' Lists the tracks of a named playlist into mCurSearchPlaylist on a new SearchThread, with the
    ''' results delivered to SearchCompleted.
    ''' </summary>
    Private Sub SearchPlayList(ByVal sPlaylistName As String)

        'Prepare for search
        Call CleanUpBeforeNextSearch()
        ' Lets the UI process pending messages from the cleanup before the worker thread starts.
        Application.DoEvents()

        'Initiate the Search Control
        Dim GWI As New WMP_GetItemsInDataset(mCurSearchPlaylist, AddressOf SearchCompleted, sPlaylistName)
        'Start the search as a seperate thread
        SearchThread = New System.Threading.Thread(AddressOf GWI.SearchMediaLib)
        ' The thread is named after the current search box text.
        SearchThread.Name = Me.tsSearchText.Text
        SearchThread.Priority = System.Threading.ThreadPriority.BelowNormal
        SearchThread.Start()
    End Sub


    ''' <summary>
    ''' Passes the folder path held in the node's Tag to SearchFolder, which lists that folder's
    ''' files.
    ''' </summary>
    Private Sub ReEnumerateChildren(ByVal oParent As TreeNode)
        Dim di As DirectoryInfo
        Dim f As FileInfo
        Dim sLastFolder As String
        sLastFolder = oParent.Tag
        SearchFolder(sLastFolder)


    End Sub

    ''' <summary>
    ''' Follows the same sequence as SearchPlayList (cleanup, a worker object bound to
    ''' mCurSearchPlaylist and SearchCompleted, then a below-normal SearchThread), with
    ''' GetFilesInDataset scanning sFolderName.
    ''' </summary>
    Private Sub SearchFolder(ByVal sFolderName As String)
        'Prepare for search
        Call CleanUpBeforeNextSearch()
        Application.DoEvents()
        'Initiate the Search Control
        Dim GF As New GetFilesInDataset(mCurSearchPlaylist, AddressOf SearchCompleted, sFolderName)

        'Start the search as a seperate thread
        SearchThread = New System.Threading.Thread(AddressOf GF.SearchFolder)
        SearchThread.Name = Me.tsSearchText.Text
        SearchThread.Priority = System.Threading.ThreadPriority.BelowNormal
        SearchThread.Start()
    End Sub

    ''' <summary>
    ''' Fills an artist node with that artist's distinct albums, using the same placeholder and
    ''' callback pattern as ExpandNodes.
    ''' </summary>
    Private Sub ExpandArtistNode(ByVal tNode As TreeNode)
        Dim sSQLQuery As String = ""
        'Check if the node has already been expanded
        If tNode.Nodes.Count > 0 Then Exit Sub

        'Find the tracks called for that category
        tNode.Nodes.Add("Working...")
        tNode.Expand()

        ' Single quotes are doubled so the name stays one SQL string literal. For example, O'Neil
        ' becomes 'O''Neil'.
        sSQLQuery = "SELECT DISTINCT [Album] FROM [Tracks] WHERE [Artist]='" & tNode.Text.Replace("'", "''") & "'"

        Dim tNodeName As String = tNode.Name
        Dim iImageIndex As Integer = tNode.ImageIndex

        Dim FTVN As New FillTreeViewNodes(tNode, sSQLQuery, "", iImageIndex, AddressOf TreeNodeExpandCompleted)
        Dim thread As New System.Threading.Thread(AddressOf FTVN.GetNodes)
        thread.Name = "GetTrackInfo"
        thread.Priority = System.Threading.ThreadPriority.BelowNormal
        thread.Start()

    End Sub

    ''' <summary>
    ''' Runs first on the worker thread, then again on the UI thread through Invoke, which blocks
    ''' the worker until the node update is done.
    ''' </summary>
    Private Sub TreeNodeExpandCompleted(ByVal tvArray() As TreeNode, ByVal tNode As TreeNode)
        'Best to confirm that we're calling this from the tvMedia control thread
        If Me.InvokeRequired Then
            'Pass the treeview to the delegate
            Dim myRefresh As New ExpandDelegate(AddressOf TreeNodeExpandCompleted)
            Me.Invoke(myRefresh, New Object() {tvArray, tNode})
        Else
            ' When the result is empty, the "Working..." placeholder stays. Because the node then
            ' still has a child, the expand methods never query it again.
            If tvArray IsNot Nothing AndAlso tvArray.Length > 0 Then
                ' BeginUpdate stops the tree from redrawing for each node while the children are
                ' replaced.
                Me.tvMedia.BeginUpdate()
                ' Removes the placeholder before the real children are added.
                tNode.Nodes.Clear()
                tNode.Nodes.AddRange(tvArray)
                ' GetNodeCount(False) counts direct children only. For example, "Artists" with 42
                ' values becomes "Artists (42)".
                tNode.Text = tNode.Text & " (" & CStr(tNode.GetNodeCount(False)) & ")"
                Me.tvMedia.EndUpdate()
            Else
                System.Diagnostics.Debug.WriteLine("DEBUG: No subnodes")
            End If

        End If

    End Sub

#End Region

#Region "Method for Listview Enter, Click, DoubleClick"

    ''' <summary>
    ''' Enter or Space opens the row context menu at the first selected row, giving keyboard access
    ''' to what the mouse timer does.
    ''' </summary>
    Private Sub lvSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvSearch.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Space Then
            Dim SelectedItems1 As ListViewItem() = GetSelectedSearchItems()
            If Not SelectedItems1 Is Nothing AndAlso SelectedItems1.Length > 0 Then
                'Show context menu
                Me.contextListViews.Show(Me.lvSearch, SelectedItems1(0).Bounds.Location)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A press on a selection starts a 400 ms timer, and the context menu appears when the timer
    ''' ticks.
    ''' </summary>
    Private Sub lvSearch_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvSearch.MouseDown
        If lvSearch.SelectedIndices.Count > 0 Then
            bMouseDown = True
            Me.tmrMouseDown.Interval = 400
            Me.tmrMouseDown.Start()
        End If
    End Sub

    ''' <summary>
    ''' Stopping the timer first makes each press show the menu at most once. Any exception while
    ''' showing the menu is ignored.
    ''' </summary>
    Public Sub tmrMouseDown_Elapsed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMouseDown.Tick
        'Prevents the contextmenu from showing after double-click causes drag 'n drop
        Me.tmrMouseDown.Stop()
        bMouseDown = False
        Try
            If lvSearch.SelectedIndices.Count > 0 Then
                Dim SelectedItems1 As ListViewItem() = GetSelectedSearchItems()
                If SelectedItems1.Length > 0 Then
                    'Show context menu
                    Me.contextListViews.Show(Me.lvSearch, SelectedItems1(0).Bounds.Location)
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Media Search Functions"
    Private Sub tsSearch_YouTubeSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSearch_YouTubeSearch.Click

        SearchYoutube()

    End Sub

    Private Sub SearchYoutube()
        ' Static, so it keeps the last query sent to YouTube across calls.
        Static sYoutubeHold As String = ""

        Dim sYoutube As String = Me.tsSearchText.Text
        ' An empty box, or one that still shows the cue text, starts no search.
        If Me.tsSearchText.Text.Length = 0 Or Me.tsSearchText.Text = "Type Artist or Title..." Then
            sYoutube = ""
        Else
            YoutubeView(sYoutube)
            sYoutubeHold = sYoutube
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the channel submenu from lstInternetChannels. Each entry routes to
    ''' AutoFillInternet, which uses the clicked entry's text as the provider.
    ''' </summary>
    Public Sub ChangeRadioChannels()
        Me.InternetSuggestToolStripMenuItem.DropDownItems.Clear()
        For i As Integer = 0 To lstInternetChannels.Items.Count - 1
            Me.InternetSuggestToolStripMenuItem.DropDownItems.Add(lstInternetChannels.Items(i).ToString, My.Resources.ResourcesImages.Globe2, AddressOf AutoFillInternet)
        Next
    End Sub

    Public Sub AutoFillInternet(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ToolStripSender As ToolStripDropDownItem = sender
        ' Passing False sends the channel results to the search list instead of auto-filling the
        ' playlist.
        GetRadioChannel(ToolStripSender.Text, False)
    End Sub

    ''' <summary>
    ''' In auto-fill mode it marks frmMain.lvPlayList with the "AutoFill" tag and sets the shared
    ''' auto-fill flags before the thread starts. Otherwise it only clears the previous search. Both
    ''' modes pass My.Settings.AutoFillNumber to the worker.
    ''' </summary>
    Public Sub GetRadioChannel(Optional ByVal Provider As String = "Pop", Optional ByVal bIsAutoFill As Boolean = True)

        If bIsAutoFill Then
            WaitCursor(True, frmMain.lvPlayList)
            frmMain.lvPlayList.Tag = "AutoFill"
            bAutoFillActive = True
            frmMain.ShowHideAutoFill(True)
            afFillPlaylist = True
        Else
            'Prepare for search
            Call CleanUpBeforeNextSearch()
        End If


        'Initiate the internet search control
        Dim GR As New RadioChannelMatching(Provider, mCurSearchPlaylist, AddressOf SearchCompleted, True, True, My.Settings.AutoFillNumber)

        'Start the search as a different thread
        SearchThread = New System.Threading.Thread(AddressOf GR.GetChannel)
        SearchThread.Name = "InternetChannel"
        SearchThread.Priority = System.Threading.ThreadPriority.AboveNormal 'Give preferential treatment
        SearchThread.Start()
    End Sub


    Public Sub YoutubeView(ByVal sSearch As String)
        bRegularSearchInProgress = True

        'Close any OSK that are left
        If OSK_ID > 0 Then
            Try
                If Not Process.GetProcessById(OSK_ID).HasExited Then
                    Process.GetProcessById(OSK_ID).Kill()
                End If
            Catch ex As Exception
            Finally
                OSK_ID = 0
            End Try
        End If

        searchTimerEnabled = False

        'Stop the previous search
        If Not SearchThread Is Nothing Then
            If (SearchThread.IsAlive) Then
                SearchThread.Abort()
                txtSearchInfo.Text = "No items found"
                tsSearchCommandGo.Image = My.Resources.ResourcesImages.Search
                tsSearchCommandGo.Text = "Go"
                tsSearchCommandGo.ToolTipText = "Click here to start your search"
                frmMain.ShowGeneralInfo("Search aborted", "You have stopped the previous search. Please enter a new search query and try again.", "", "")
                WaitCursor(False, Nothing)
                Exit Sub
            End If
        End If

        Dim sSearchString As String = sSearch.ToLower

        'Prepare for new search
        Call CleanUpBeforeNextSearch()
        Application.DoEvents()

        ' A fresh table keeps the YouTube results from mixing with the previous search's rows.
        mCurSearchPlaylist = BuildDataTable()

        Dim ytSearch As New YouTubeSearch(mCurSearchPlaylist, sSearchString, AddressOf SearchCompleted, False, True, -1)

        'Start the search as a seperate thread
        SearchThread = New System.Threading.Thread(AddressOf ytSearch.RetrieveYouTubeVideos)
        SearchThread.Name = "youtube:" & Me.tsSearchText.Text
        SearchThread.Priority = System.Threading.ThreadPriority.AboveNormal 'Give preferential treatment
        SearchThread.Start()
    End Sub

    Private Sub tsSearch_FindYoutube_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSearch_FindYoutube.Click
        Dim SelectedItems1 As ListViewItem() = GetSelectedSearchItems()
        If SelectedItems1 IsNot Nothing Then
            ' The query joins the first selected row's first and second column texts with a space.
            Dim sSearchName = SelectedItems1(0).Text & " " & SelectedItems1(0).SubItems(1).Text
            YoutubeView(sSearchName)
        End If
    End Sub


    Private Sub panelSearchInfo_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panelSearchInfo.Paint


    End Sub


    Private Sub panelSearchInfo_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlowLayoutPanelSongInfo.SizeChanged
        With Me.FlowLayoutPanelSongInfo
            ' Select Case takes the first matching range, so a height of 300 gives 12.25 and 400
            ' gives 16. For example, 150 gives 8.25, 350 gives 16 and 401 gives 18.
            Select Case .Height
                Case Is < 200
                    .Font = New Font(.Font.FontFamily.Name, 8.25)
                Case 200 To 300
                    .Font = New Font(.Font.FontFamily.Name, 12.25)
                Case 300 To 400
                    .Font = New Font(.Font.FontFamily.Name, 16)
                Case Else
                    .Font = New Font(.Font.FontFamily.Name, 18)
            End Select
        End With
    End Sub

#End Region

    Private Sub picGoogleSuggestCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picGoogleSuggestCancel.Click
        Me.panelGoogleSuggestions.Hide()
    End Sub

    Private Sub lstGoogleSuggestions_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstGoogleSuggestions.KeyDown
        ' Enter takes the highlighted suggestion into the search box and runs the search. With
        ' nothing selected, SelectedItem is Nothing and the exception from ToString is ignored.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Try
                Me.panelGoogleSuggestions.Visible = False
                Me.tsSearchText.Text = Me.lstGoogleSuggestions.SelectedItem.ToString
                Me.tsSearchText.Focus()
                Me.tsSearchText.SelectionStart = Me.tsSearchText.TextLength
                Me.tsSearchCommandGo.PerformClick()
            Catch ex As Exception

            End Try
        ElseIf e.KeyCode = Keys.Up Then
            ' Pressing Up on the first suggestion returns focus to the search box with the caret
            ' at the end.
            If Me.lstGoogleSuggestions.SelectedIndex = 0 Then
                e.Handled = True
                Me.tsSearchText.Focus()
                Me.tsSearchText.SelectionStart = Me.tsSearchText.TextLength
            End If

        End If
    End Sub

    ''' <summary>
    ''' A click runs the search for the clicked suggestion. The exception from clicking empty space
    ''' is ignored.
    ''' </summary>
    Private Sub lstGoogleSuggestions_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstGoogleSuggestions.MouseUp
        Try
            Me.tsSearchText.Text = Me.lstGoogleSuggestions.SelectedItem.ToString
            Me.tsSearchText.Focus()
            Me.tsSearchText.SelectionStart = Me.tsSearchText.TextLength
            Me.tsSearchCommandGo.PerformClick()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Moving through the list only copies the suggestion into the box; no search runs until Enter
    ''' or a click.
    ''' </summary>
    Private Sub lstGoogleSuggestions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGoogleSuggestions.SelectedIndexChanged
        Try
            If Me.lstGoogleSuggestions.SelectedIndex >= 0 Then
                Me.tsSearchText.Text = Me.lstGoogleSuggestions.SelectedItem
                Me.tsSearchText.Focus()
                Me.tsSearchText.SelectionStart = Me.tsSearchText.TextLength
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsSearchText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tsSearchText.MouseDown
        ' SearchCueArtistOff runs only while the box's font is italic.
        If Me.tsSearchText.Font.Italic Then SearchCueArtistOff()
    End Sub

    ''' <summary>
    ''' Each star menu item maps to 1 through 5 stars, and Remove Rating keeps 0. Every selected
    ''' row's tags are rewritten and saved to the database.
    ''' </summary>
    Private Sub ChangeRating_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StarToolStripMenuItem.Click, StarsToolStripMenuItem.Click, StarsToolStripMenuItem1.Click, StarsToolStripMenuItem2.Click, StarsToolStripMenuItem3.Click, RemoveRatingToolStripMenuItem.Click
        Dim SelectedItems1 As ListViewItem() = GetSelectedSearchItems()
        If SelectedItems1 Is Nothing Then Exit Sub
        ' Remove Rating stores 0, the unrated value.
        Dim iStars As Short = 0
        If sender Is StarToolStripMenuItem Then iStars = 1
        If sender Is StarsToolStripMenuItem Then iStars = 2
        If sender Is StarsToolStripMenuItem1 Then iStars = 3
        If sender Is StarsToolStripMenuItem2 Then iStars = 4
        If sender Is StarsToolStripMenuItem3 Then iStars = 5
        For Each lvItem As ListViewItem In SelectedItems1
            Dim mTag As New GeneralFunctions.Tags(CStr(lvItem.Tag))
            mTag.UserRating = GeneralFunctions.CalculateNewRatingFromStars(iStars)
            GeneralFunctions.SaveTagsToDB(mTag)
        Next
    End Sub

    Private Sub Find_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FromSameArtistToolStripMenuItem.Click, WithSameTitleToolStripMenuItem.Click, FromSameAlbumToolStripMenuItem.Click, FromSameYearToolStripMenuItem.Click, WithSameGenreToolStripMenuItem.Click
        Dim SelectedItems1 As ListViewItem() = GetSelectedSearchItems()
        If SelectedItems1 Is Nothing Then Exit Sub
        ' The first selected row's tags give the value searched for.
        Dim mTag As New GeneralFunctions.Tags(CStr(SelectedItems1(0).Tag))
        If sender Is FromSameArtistToolStripMenuItem Then SearchArtist(mTag.Artist)
        If sender Is WithSameTitleToolStripMenuItem Then SearchTitle(mTag.Title)
        If sender Is FromSameAlbumToolStripMenuItem Then SearchAlbum(mTag.AlbumID)
        If sender Is FromSameYearToolStripMenuItem Then SearchYear(mTag.ReleaseYear)
        If sender Is WithSameGenreToolStripMenuItem Then SearchGenre(mTag.Genre)
    End Sub

End Class
