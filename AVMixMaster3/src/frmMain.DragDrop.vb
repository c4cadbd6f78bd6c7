' Supplies the main form's startup checks against the Tracks table, its shutdown sequence,
' keyboard shortcuts, drag-and-drop onto the two players and the playlist, and hand-made title-bar
' dragging and corner resizing. Dropped data arrives as file paths, a Bitmap or a ListViewItem,
' and becomes playlist items through MakeLvItem or Clone, or an "Album Inserted" row followed by
' MediaPanel.SearchAlbum. Several handler pairs share form-level state: DragEnter snapshots the
' playlist into arLVItems and DragLeave restores it. MaximizeForm stores curFormSize and
' curFormLocation for MaxMinForm. The resize grip's MouseDown, MouseMove and MouseUp share
' frmRectangle, frmWidth/frmHeight, frmLastWidth/frmLastHeight and frmIsResizing.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.IO

Partial Public Class frmMain
    Inherits AV_Mix_Master_3.GradientForm

    Dim s As List(Of String)

    ''' <summary>
    ''' Picks one of two info-panel messages depending on whether CountDB finds any tracks. It gives
    ''' the Go button matching text and a Tag, "addfiles" or "StartPlay", then reshapes the form
    ''' with RoundForm.
    ''' </summary>
    Public Sub FirstRun()

        ' CountDB also yields 0 when the query fails, because its Catch has no Return. A database
        ' error therefore shows the error message first and then this "empty" branch.
        If CountDB() = 0 Then
            ShowGeneralInfo("Your media database is empty", "You should add files to your media library. You can click the top-left settings button to add files to your media library or click 'Add Media'", "", "")
            panelInfo_GoButton.Text = "Add Media"
            panelInfo_GoButton.Tag = "addfiles"
            panelInfo_GoButton.Visible = True
        Else
            ShowGeneralInfo(My.Resources.ResourcesStrings._FirstRunWelcomeTitle, My.Resources.ResourcesStrings._FirstRunWelcome, "", "")
            panelInfo_GoButton.Text = "Start Play"
            panelInfo_GoButton.Tag = "StartPlay"
            panelInfo_GoButton.Visible = True
        End If
        RoundForm()
    End Sub

    ''' <summary>
    ''' Runs its own count query and shows frmFirstRun modally when the table is empty or bAnyway is
    ''' set.
    ''' </summary>
    Public Sub WizardFirstRun(Optional ByVal bAnyway As Boolean = False)
        Try
            Dim cnnMedia As New OleDbConnection
            Dim cmdMedia As New OleDbCommand
            Dim dsMedia As New DataSet

            cnnMedia.ConnectionString = strConn
            cnnMedia.Open()
            cmdMedia.Connection = cnnMedia

            cmdMedia.CommandText = "SELECT Count([ID]) FROM Tracks;"

            ' ExecuteScalar returns an Object that is compared late-bound. Because Or does not
            ' short-circuit, the query still runs when bAnyway is True, so a database failure
            ' lands in Catch and the wizard is not shown even when forced.
            If cmdMedia.ExecuteScalar() = 0 Or bAnyway Then
                Dim frmSetup As New frmFirstRun
                frmSetup.ShowDialog()
            End If
            cmdMedia.Dispose()
            cnnMedia.Close()
            cnnMedia.Dispose()

            Exit Sub
        Catch ex As Exception
            ShowErrorMessage("Initialization error", "Error reading database", True)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Opens a fresh connection on each call and returns the row count of Tracks. Any exception
    ''' shows an error message and the function returns the Integer default of 0.
    ''' </summary>
    Public Function CountDB() As Integer
        Try
            Dim cnnMedia As New OleDbConnection
            Dim cmdMedia As New OleDbCommand
            Dim dsMedia As New DataSet
            Dim iTrackCount As Integer = 0

            cnnMedia.ConnectionString = strConn
            cnnMedia.Open()
            cmdMedia.Connection = cnnMedia

            cmdMedia.CommandText = "SELECT Count([ID]) FROM Tracks;"
            ' The Object from ExecuteScalar is converted implicitly to Integer.
            iTrackCount = cmdMedia.ExecuteScalar
            cmdMedia.Dispose()
            cnnMedia.Close()
            cnnMedia.Dispose()
            Return iTrackCount
        Catch ex As Exception
            ShowErrorMessage("Initialization error", "Error reading database", True)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Asks for confirmation only when the user is closing, a player is playing and ConfirmOnQuit
    ''' is on; Cancel keeps the form open. Otherwise it tears down in order: players, timer, web
    ''' server thread, fader worker, add-ins. It then persists column widths, toolstrip layout,
    ''' bounds and splitter positions, saves the playlist, frees BASS, and records a normal
    ''' shutdown. Both exit paths finish with End, which stops the process at once.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If e.CloseReason = CloseReason.UserClosing AndAlso (WMP1.IsPlaying Or WMP2.IsPlaying) = True Then
            If My.Settings.ConfirmOnQuit = True Then
                If MessageBox.Show("Are you sure you want to exit?", "Close AV Mix Master", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        WMP1.ShutDown()
        WMP2.ShutDown()
        timerGeneral.Stop()
        Try
            ' The stop flag is set before Abort so a server loop that checks it can also end on
            ' its own.
            bStopWebServer = True
            If WebServerThread IsNot Nothing Then
                If WebServerThread.IsAlive Then
                    WebServerThread.Abort()
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            If bgFader.IsBusy = True Then
                Me.bgFader.CancelAsync()
                ' CancelAsync only requests a stop. IsBusy stays True until the worker's
                ' completion is marshalled back to this UI thread, so DoEvents must pump messages
                ' or the loop would never end.
                While bgFader.IsBusy
                    Application.DoEvents()
                End While
            End If
        Catch ex As Exception

        End Try
        AddInStop()
        Try
            Dim alListCol As ArrayList
            alListCol = New ArrayList

            ' Widths are stored in column order, so they can only be reapplied by index to the
            ' same set of columns.
            For Each ListCol As ColumnHeader In lvPlayList.Columns
                alListCol.Add(ListCol.Width)
            Next
            My.Settings.PlayListColumns = alListCol
        Catch ex As Exception

        End Try

        ToolStripManager.SaveSettings(Me)

        ' Bounds are read while the form is still shown and sized, before Hide.
        My.Settings.FormBounds = Me.Bounds

        My.Settings.SongInfoHeight = Me.splitterTrackInfoSearch.SplitterDistance
        My.Settings.PlayListHeight = Me.splitPlaylistAndSearch.SplitterDistance
        My.Settings.Save()
        SaveCurrentPlayList()
        ' The BASS video add-on is released before BASS itself.
        BassVideo.BASS_Video_Free()
        Un4seen.Bass.Bass.BASS_Free()
        ' Writes the ShutDownAbnormal value as False through the VB registry settings helper; this
        ' happens only when shutdown gets this far.
        SaveSetting(My.Application.Info.ProductName, "Settings", "ShutDownAbnormal", CStr(False))
        ' The form is hidden first so the unregistered dialog appears on its own.
        Me.Hide()
        If bIsUserRegistered = False Then
            Using frmUnregisteredQ As New frmUnregisteredQuit

                frmUnregisteredQ.ShowDialog(Me)
            End Using
            End
        End If

        Application.Exit()
        End

    End Sub
    ''' <summary>
    ''' Takes the window style the base form would create and ORs in the &amp;H20000 bit, leaving
    ''' the other style bits unchanged.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim Result As CreateParams = MyBase.CreateParams

            Result.Style = Result.Style Or &H20000
            Return Result
        End Get
    End Property
    ''' <summary>
    ''' With True, reparents LoadingCircle1 into the given list view, matches its background and
    ''' centres it. For example, a 400x300 list and a 40x40 circle give Left 180 and Top 130; "/"
    ''' yields a Double that is rounded back to Integer. With False, it only hides and stops the
    ''' circle and leaves its parent as it is.
    ''' </summary>
    Public Sub WaitCursor(ByVal bState As Boolean, ByVal UIObject As ListView)
        If bState = False Then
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
    ''' Because = binds tighter than And, each test reads as modifier And (KeyCode = key). Alt
    ''' combinations are checked before Control ones. Ctrl+A acts on whichever list has focus;
    ''' Delete acts only on the playlist.
    ''' </summary>
    Private Sub frmListView_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.Alt And e.KeyCode = Keys.S Then
            MediaPanel.SearchEmpty()
        ElseIf e.Alt And e.KeyCode = Keys.V Then
            MediaPanel.lvSearch.Focus()
        ElseIf e.Control And e.KeyCode = Keys.S Then
            MediaPanel.ExtendedSearch()
        ElseIf e.Control And e.KeyCode = Keys.A Then
            If lvPlayList.Focused = True Then
                PlayListSelectAll()
            ElseIf MediaPanel.lvSearch.Focused = True Then
                MediaPanel.SearchSelectAll()
            End If
        ElseIf e.KeyCode = Keys.Delete Then
            If lvPlayList.Focused = True Then
                RemoveSelectedPlayListItems()
            End If
        End If

    End Sub
    ''' <summary>
    ''' BeginUpdate/EndUpdate stop the list repainting once per selected item.
    ''' </summary>
    Public Sub PlayListSelectAll()
        lvPlayList.BeginUpdate()
        For Each li As ListViewItem In lvPlayList.Items
            li.Selected = True
        Next
        lvPlayList.EndUpdate()
    End Sub
    ''' <summary>
    ''' Only data offering the Serializable or FileDrop format is accepted, as a Move; anything else
    ''' gets None and never reaches the drop handler.
    ''' </summary>
    Private Sub WMP1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles WMP1.DragEnter
        If e.Data.GetDataPresent(DataFormats.Serializable) Or e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Drop event for WMP1
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub WMP1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles WMP1.DragDrop
        ' Builds one item to play from the drop. From a file drop it takes the first path only,
        ' and only if it exists on disk. A Bitmap or an album row adds an "Album Inserted" row at
        ' the top and searches that album. Any other ListViewItem is cloned. All exceptions are
        ' swallowed without feedback.
        Dim li As ListViewItem
        Dim liPlay As ListViewItem
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                'Files were dragged
                Dim filepaths As String() = e.Data.GetData(DataFormats.FileDrop)
                If File.Exists(filepaths(0)) Then
                    liPlay = MakeLvItem(filepaths(0))
                End If
            ElseIf e.Data.GetDataPresent(DataFormats.Bitmap) Then
                ' The album key for a Bitmap drop comes from the Tag of the album-name link in the
                ' search info panel, not from the drop data.
                lvPlayList.Items.Insert(0, "Album Inserted")
                MediaPanel.SearchAlbum(panelSearchInfo_linkAlbumName.Tag, True)
            Else
                li = e.Data.GetData(GetType(ListViewItem))
                If li.ListView Is MediaPanel.lvAlbums Then
                    lvPlayList.Items.Insert(0, "Album Inserted")
                    MediaPanel.SearchAlbum(li.Tag, True)
                Else
                    liPlay = li.Clone
                End If
            End If

            ' Dropping on the player that is already active plays immediately and re-activates it;
            ' dropping on the other player queues the item next.
            If iActivePlayer = 1 Then
                PlayNow(liPlay)
                ActivatePlayer(WMP1)
            Else
                PlayNext(liPlay)
            End If
            ' The clone has already been handed on, so removing the original turns a drag out of
            ' the playlist into a move.
            If li.ListView Is lvPlayList Then
                li.Remove()
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same acceptance rule as WMP1_DragEnter.
    ''' </summary>
    Private Sub WMP2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles WMP2.DragEnter
        If e.Data.GetDataPresent(DataFormats.Serializable) Or e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Drop event for WMP2
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub WMP2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles WMP2.DragDrop
        ' Mirrors WMP1_DragDrop, except that it compares against player 2 and activates WMP2.
        Dim li As ListViewItem
        Dim liPlay As ListViewItem
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                'Files were dragged
                Dim filepaths As String() = e.Data.GetData(DataFormats.FileDrop)
                If File.Exists(filepaths(0)) Then
                    liPlay = MakeLvItem(filepaths(0))
                End If
            ElseIf e.Data.GetDataPresent(DataFormats.Bitmap) Then
                lvPlayList.Items.Insert(0, "Album Inserted")
                MediaPanel.SearchAlbum(panelSearchInfo_linkAlbumName.Tag, True)
            Else
                li = e.Data.GetData(GetType(ListViewItem))
                If li.ListView Is MediaPanel.lvAlbums Then
                    lvPlayList.Items.Insert(0, "Album Inserted")
                    MediaPanel.SearchAlbum(li.Tag, True)
                Else
                    liPlay = li.Clone
                End If
            End If

            ' Plays immediately only when player 2 is the active one; otherwise queues next.
            If iActivePlayer = 2 Then
                PlayNow(liPlay)
                ActivatePlayer(WMP2)
            Else
                PlayNext(liPlay)
            End If
            If li.ListView Is lvPlayList Then
                li.Remove()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Passes all selected playlist items to QueueForm, then removes only the first selected item
    ''' from the playlist.
    ''' </summary>
    Private Sub lvPlayList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvPlayList.DoubleClick
        Dim li() As ListViewItem = GetSelectedPlayListItems()
        If li IsNot Nothing Then
            QueueForm(li)
            If lvPlayList.SelectedItems.Count > 0 Then
                lvPlayList.SelectedItems(0).Remove()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Also handles drops on the form itself. The target row is found by converting the screen drop
    ''' point to list coordinates; no row under the point means append. Exit Sub inside the Try
    ''' still runs Finally, so EndUpdate and CountSongTime happen on every path.
    ''' </summary>
    Private Sub lvPlayList_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvPlayList.DragDrop, Me.DragDrop

        Dim dropIndex As Integer = 0
        Try

            With lvPlayList
                .BeginUpdate()

                ' We need to determine by which item we are "hovering" using
                ' the current drop coordinates.
                Dim DragToItem As ListViewItem = .GetItemAt(.PointToClient(New Point(e.X, e.Y)).X, .PointToClient(New Point(e.X, e.Y)).Y)

                Dim item As ListViewItem
                Dim li As ListViewItem

                ' GetData returns Nothing when no ListViewItem is in the data, which routes file
                ' and Bitmap drops into the branch below.
                li = CType(e.Data.GetData(GetType(ListViewItem)), ListViewItem)

                If li Is Nothing Then
                    If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                        Dim filepaths As String() = e.Data.GetData(DataFormats.FileDrop)
                        ' Each path keeps its offset from the target row. For example, three files
                        ' dropped on row 5 go to rows 5, 6 and 7. A missing file is skipped but
                        ' its offset is still counted.
                        For dropIndex = 0 To filepaths.Length - 1
                            If File.Exists(filepaths(dropIndex)) Then
                                If DragToItem Is Nothing Then
                                    lvPlayList.Items.Add(MakeLvItem(filepaths(dropIndex)))
                                Else
                                    lvPlayList.Items.Insert(DragToItem.Index + dropIndex, MakeLvItem(filepaths(dropIndex)))

                                End If
                            End If
                        Next
                        Exit Sub
                    ElseIf e.Data.GetDataPresent(DataFormats.Bitmap) Then
                        If DragToItem Is Nothing Then
                            lvPlayList.Items.Add("Album Inserted")
                            MediaPanel.SearchAlbum(panelSearchInfo_linkAlbumName.Tag, True)
                        Else

                            lvPlayList.Items.Insert(DragToItem.Index, "Album Inserted")
                            MediaPanel.SearchAlbum(panelSearchInfo_linkAlbumName.Tag, True)

                        End If
                    End If
                    Exit Sub
                ElseIf DragToItem Is Nothing Then
                    If li.ListView Is Nothing Then
                        .Items.Add(li)
                        CountSongTime()
                    ElseIf li.ListView.Name = "lvSearch" Then
                        SearchAddToList(li.ListView)
                    ElseIf li.ListView Is lvPlayList Then
                        For Each item In li.ListView.SelectedItems
                            .Items.Add(item.Clone)
                            If item.ListView Is lvPlayList Then
                                item.Remove()
                            End If
                        Next
                        CountSongTime()

                    ElseIf li.ListView.Name = "lvAlbums" Then
                        lvPlayList.Items.Add("Album Inserted")
                        MediaPanel.SearchAlbum(li.Tag, True)
                    Else
                        For Each item In li.ListView.SelectedItems
                            .Items.Add(item.Clone)
                            dropIndex += 1
                        Next
                        CountSongTime()
                    End If
                Else
                    If li.ListView Is Nothing Then
                        .Items.Add(li)
                        CountSongTime()
                    ElseIf li.ListView.Name = "lvSearch" Then
                        SearchAddToList(li.ListView, DragToItem.Index)
                    ElseIf li.ListView Is lvPlayList Then
                        dropIndex = DragToItem.Index
                        For Each item In li.ListView.SelectedItems
                            .Items.Insert(dropIndex, item.Clone)
                            If item.ListView Is lvPlayList Then
                                item.Remove()
                            End If
                            dropIndex += 1
                        Next
                        CountSongTime()
                    ElseIf li.ListView.Name = "lvAlbums" Then
                        lvPlayList.Items.Insert(DragToItem.Index, "Album Inserted")
                        MediaPanel.SearchAlbum(li.Tag, True)

                    Else
                        dropIndex = DragToItem.Index
                        For Each item In li.ListView.SelectedItems
                            .Items.Insert(dropIndex, item.Clone)
                            dropIndex += 1
                        Next
                        CountSongTime()
                    End If

                End If
                ' Reached only by ListViewItem drops; the file and Bitmap paths leave through Exit
                ' Sub without this notice.
                ShowGeneralInfoTimed("Playlist Changed", "Item(s) have been added to the playlist")
            End With
        Catch ex As Exception
        Finally
            ' Pairs with the BeginUpdate above whichever way the Try is left.
            lvPlayList.EndUpdate()
            CountSongTime()
        End Try

    End Sub

    ''' <summary>
    ''' Takes the selection from MediaPanel when the list view belongs to this form, otherwise from
    ''' the full media panel's window. Nothing selected means no change. Auto-play items are removed
    ''' before adding.
    ''' </summary>
    Private Sub SearchAddToList(ByVal lListViewObject As ListView, Optional ByVal iLoc As Integer = -1)
        Dim iInsertLocation As Integer
        Dim lItems() As ListViewItem
        If lListViewObject.FindForm Is Me Then
            lItems = MediaPanel.GetSelectedSearchItems
        Else
            lItems = fMediaTreeView.FullMediaPanel.GetSelectedSearchItems
        End If
        If lItems Is Nothing Then
            Exit Sub
        Else
            iInsertLocation = iLoc
            RemoveAutoPlayItems()
            Dim itemtoinsert As ListViewItem
            For Each li As ListViewItem In lItems
                ' iLoc of -1, or an empty playlist, appends; otherwise items go in consecutively.
                ' For example, iLoc 4 with three items gives rows 4, 5 and 6.
                If iLoc <> -1 And lvPlayList.Items.Count > 0 Then
                    itemtoinsert = li.Clone
                    lvPlayList.Items.Insert(iInsertLocation, itemtoinsert)
                    iInsertLocation = iInsertLocation + 1
                Else
                    itemtoinsert = li.Clone
                    lvPlayList.Items.Add(itemtoinsert)
                End If
                itemtoinsert = Nothing
            Next
            CountSongTime()
        End If
    End Sub
    ''' <summary>
    ''' Only the row under the mouse is put in the data. The playlist drop handler rereads the full
    ''' SelectedItems, so the whole selection moves.
    ''' </summary>
    Private Sub lvPlayList_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lvPlayList.ItemDrag
        lvPlayList.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' While auto-fill is active, entering a drag hides its panel and moves every playlist row into
    ''' arLVItems, leaving the list empty for the drop. An empty list gives ReDim arLVItems(-1),
    ''' which is a valid zero-length array. The All effect lets the source decide between copy and
    ''' move.
    ''' </summary>
    Private Sub lvPlayList_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvPlayList.DragEnter
        ' Add the Copy effect to allow drag-in from other apps
        If e.Data.GetDataPresent(DataFormats.Serializable) Or e.Data.GetDataPresent(DataFormats.FileDrop) Then
            If bAutoFillActive = True Then
                panelAutoFill.Hide()
                ReDim arLVItems(lvPlayList.Items.Count - 1)
                lvPlayList.Items.CopyTo(arLVItems, 0)
                lvPlayList.Items.Clear()
            End If
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Fires when a drag leaves or is cancelled, but not after a completed drop. The snapshot is
    ''' re-added only in that case, and only while auto-fill is active.
    ''' </summary>
    Private Sub lvPlayList_DragLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvPlayList.DragLeave
        If bAutoFillActive = True Then
            panelAutoFill.Show()
            If Not arLVItems Is Nothing Then
                lvPlayList.Items.AddRange(arLVItems)
            End If
        End If
    End Sub

#Region "Form movement and resizing"
    Private Sub lblAppTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAppTitle.DoubleClick
        MaxMinForm()
    End Sub
    Private Sub tsMain_Maximize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain_Maximize.Click
        MaxMinForm()
    End Sub

    ''' <summary>
    ''' StartMaximized doubles as the current state. When False, the form is maximized and the flag
    ''' set. When True, the size and location saved by the last MaximizeForm are restored.
    ''' </summary>
    Public Sub MaxMinForm()
        If My.Settings.StartMaximized = False Then
            MaximizeForm()
            My.Settings.StartMaximized = True
        Else
            Me.Size = curFormSize
            Me.Location = curFormLocation
            My.Settings.StartMaximized = False
        End If
        RoundForm()
    End Sub
    ''' <summary>
    ''' Size and location are saved before changing them so MaxMinForm can restore them.
    ''' MaximizeFullScreen picks the whole primary monitor instead of the working area, which leaves
    ''' out the taskbar.
    ''' </summary>
    Public Sub MaximizeForm()
        curFormSize = Me.Size
        curFormLocation = Me.Location
        Me.SuspendLayout()
        Me.Location = Windows.Forms.SystemInformation.WorkingArea.Location
        If My.Settings.MaximizeFullScreen Then
            Me.Size = SystemInformation.PrimaryMonitorSize
        Else
            Me.Size = Windows.Forms.SystemInformation.WorkingArea.Size
        End If
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Close raises FormClosing, so the full shutdown sequence runs.
    ''' </summary>
    Private Sub tsMain_Exit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain_Exit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Example: form X 100 and mouse X 150 give an offset of -50; when the mouse reaches 200,
    ''' MouseMove puts the form at 150.
    ''' </summary>
    Private Sub lblAppTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAppTitle.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Set the offset that tells us where on the title bar
            ' we clicked. We must remember this offset so that
            ' while initiating a drag, we can set the form's 
            ' position correctly.
            frmOffsetX = Me.Location.X - MousePosition.X
            frmOffsetY = Me.Location.Y - MousePosition.Y
        End If
    End Sub
    Private Sub lblAppTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAppTitle.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' User is dragging
            Me.Location = New Point(frmOffsetX + MousePosition.X, frmOffsetY + MousePosition.Y)
        End If
    End Sub

    ''' <summary>
    ''' Splits the panel height, less 25, between the two players, with the toolstrip between them
    ''' and 10-pixel gaps. For example, a panel 525 high, a toolstrip 30 high and WMP1.Top 20 give
    ''' heights of 225, toolstrip Top 255 and WMP2.Top 295.
    ''' </summary>
    Private Sub PanelWithCustomGradient1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelWithCustomGradient1.SizeChanged
        Dim pnlHeight As Integer = PanelWithCustomGradient1.Height - 25

        Dim buttonsTop As Integer = (pnlHeight - tsPlayerFunctions.Height - WMP1.Top) / 2

        WMP1.Height = buttonsTop

        tsPlayerFunctions.Top = WMP1.Top + WMP1.Height + 10

        WMP2.Top = tsPlayerFunctions.Top + tsPlayerFunctions.Height + 10
        WMP2.Height = buttonsTop

    End Sub
    ''' <summary>
    ''' Draws the starting outline. DrawReversibleFrame inverts screen pixels, so drawing the same
    ''' rectangle again erases it; every later draw depends on knowing the last rectangle drawn.
    ''' frmIsResizing is cleared so the first MouseMove erases this rectangle rather than stale last
    ''' bounds.
    ''' </summary>
    Private Sub statusInfo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picFormResize.MouseDown
        ' Save the current size.
        frmWidth = Me.Width
        frmHeight = Me.Height

        frmIsResizing = False
        frmRectangle.Location = New Point(Me.Left, Me.Top)
        frmRectangle.Size = New Size(frmWidth, frmHeight)
        ControlPaint.DrawReversibleFrame(frmRectangle, Color.Empty, FrameStyle.Thick)

        ' The frame will be drawn in this size.
        Me.Width = frmWidth
        Me.Height = frmHeight
    End Sub

    Private Sub picFormResize_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFormResize.MouseHover
        picFormResize.Cursor = Cursors.SizeNWSE

    End Sub

    ''' <summary>
    ''' The new size is the mouse position relative to the form's top-left, with a minimum of 176 by
    ''' 160. For example, a form at (100,100) and a mouse at (500,420) give 400 by 320. Each move
    ''' erases the previous outline and draws the new one.
    ''' </summary>
    Private Sub statusInfo_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picFormResize.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Get the mouse's position relative to this form.
            Dim mouse_x As Integer = MousePosition.X - Location.X
            Dim mouse_y As Integer = MousePosition.Y - Location.Y

            ' Keep the form from getting too small.
            If mouse_x < 176 Then mouse_x = 176
            If mouse_y < 160 Then mouse_y = 160

            ' Get the new form size.
            frmWidth = mouse_x
            frmHeight = mouse_y

            ' Zero means no outline has been recorded yet, so the first move seeds the last size
            ' with the current one.
            If frmLastWidth = 0 Then frmLastWidth = frmWidth
            If frmLastHeight = 0 Then frmLastHeight = frmHeight
            If frmIsResizing Then
                ' There is already a frame. Use its last bounds.
                frmRectangle.Location = New Point(Me.Left, Me.Top)
                frmRectangle.Size = New Size(frmLastWidth, frmLastHeight)
            End If
            frmIsResizing = True

            ' Erase the previous frame.
            ControlPaint.DrawReversibleFrame(frmRectangle, _
                Color.Empty, FrameStyle.Thick)
            frmLastWidth = frmWidth
            frmLastHeight = frmHeight

            ' Draw the new frame.
            frmRectangle.Location = New Point(Me.Left, Me.Top)
            frmRectangle.Size = New Size(frmWidth, frmHeight)
            ControlPaint.DrawReversibleFrame(frmRectangle, _
                Color.Empty, FrameStyle.Thick)
        End If
    End Sub

    ''' <summary>
    ''' Redrawing the last outline at frmWidth/frmHeight erases it. The form then takes that size
    ''' and RoundForm reshapes it.
    ''' </summary>
    Private Sub statusInfo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picFormResize.MouseUp
        frmIsResizing = False
        frmRectangle.Location = New Point(Me.Left, Me.Top)
        frmRectangle.Size = New Size(frmWidth, frmHeight)
        ControlPaint.DrawReversibleFrame(frmRectangle, Color.Empty, FrameStyle.Thick)

        ' The frame will be drawn in this size.
        Me.Width = frmWidth
        Me.Height = frmHeight
        RoundForm()

    End Sub
#End Region


End Class
