' Keeps the media library database in step with the media folders on disk, using three background
' workers that share one pending-change queue and one status message. SearchForNewFiles scans the
' folders and queues Add entries for unknown files and Update entries for files written after
' their stored LastModified. A search that finishes without cancellation calls StartProcessing,
' whose worker drains the queue and applies each entry through GeneralFunctions. IntegrityCheck
' runs separately and deletes rows for missing files and playlist entries. Each worker writes _msg
' on its own thread, and its ProgressChanged handler copies it to lblInfo; completion handlers
' hide the progress controls and raise Finished.
Imports System.IO
Imports System.Data.OleDb

Public Class MediaFilesManager
    ''' <summary>
    ''' Entry being applied by the file checker; it is taken from the queue under the lock and then
    ''' read outside it.
    ''' </summary>
    Private _curFile As MediaFileEntry
    Private _curPercentage As Integer = 0
    Private _curFolder As String = ""
    ''' <summary>
    ''' Pending changes shared by callers, the search worker and the file checker; adds, removals
    ''' and Clear take a SyncLock on the list itself.
    ''' </summary>
    Private _curFilesToDo As New List(Of MediaFileEntry)
    ''' <summary>
    ''' Set by the public starters and cleared by StopProcessing; each private Start method exits at
    ''' once when its flag is false.
    ''' </summary>
    Private _IsAddingStarted As Boolean = False
    Private _IsSearchStarted As Boolean = False
    Private _IsIntegrityStarted As Boolean = False
    ''' <summary>
    ''' Status text written by whichever worker is running and shown by its ProgressChanged handler
    ''' on the UI thread.
    ''' </summary>
    Private _msg As String = ""

    ''' <summary>
    ''' Running totals of Add and Update entries queued by the current search; reset when a search
    ''' starts and on StopProcessing.
    ''' </summary>
    Private _iCount As Integer = 0
    Private _iUpdateCount As Integer = 0

    ''' <summary>
    ''' Finished receives the final lblInfo text of the operation that ended.
    ''' </summary>
    Public Delegate Sub FinishedEventHandler(ByVal msg As String)
    Public Event Finished As FinishedEventHandler

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The duplicate test uses List.Contains, which relies on reference equality because
    ''' MediaFileEntry declares no Equals, so only the very same instance is rejected.
    ''' </summary>
    Public Sub AddFilesToQueue(ByVal file As MediaFileEntry)
        SyncLock _curFilesToDo
            If _curFilesToDo.Contains(file) Then
                Exit Sub
            End If

            _curFilesToDo.Add(file)
        End SyncLock
    End Sub
    ''' <summary>
    ''' Appends the whole list without any duplicate test.
    ''' </summary>
    Public Sub AddFilesToQueue(ByVal files As List(Of MediaFileEntry))
        SyncLock _curFilesToDo
            _curFilesToDo.AddRange(files)
        End SyncLock
    End Sub

    ''' <summary>
    ''' When the search worker is already running, the call only sets the flag and leaves the
    ''' counters and the running search as they are.
    ''' </summary>
    Public Sub SearchForNewFiles()
        _IsSearchStarted = True
        If bgFileSearch.IsBusy = False Then
            _iCount = 0
            _iUpdateCount = 0
            StartSearching()
        End If
    End Sub
    Public Sub IntegrityCheck()
        _IsIntegrityStarted = True
        If bgIntegrity.IsBusy = False Then
            StartIntegrityCheck()
        End If
    End Sub

    ''' <summary>
    ''' Also called by bgFileSearch_RunWorkerCompleted after a search that was not cancelled, so
    ''' found files are applied automatically.
    ''' </summary>
    Public Sub StartProcessing()
        _IsAddingStarted = True
        If bgFileChecker.IsBusy = False Then
            StartAdding()
        End If

    End Sub
    ''' <summary>
    ''' Cancellation is only requested here: each worker stops at its next CancellationPending
    ''' check, and its completion handler still runs. Clearing the queue also ends the file
    ''' checker's loop after its current entry.
    ''' </summary>
    Public Sub StopProcessing()
        _IsAddingStarted = False
        If bgFileChecker.IsBusy Then bgFileChecker.CancelAsync()

        _IsSearchStarted = False
        If bgFileSearch.IsBusy Then bgFileSearch.CancelAsync()

        _IsIntegrityStarted = False
        If bgIntegrity.IsBusy Then bgIntegrity.CancelAsync()

        SyncLock _curFilesToDo
            _curFilesToDo.Clear()
        End SyncLock

        _iCount = 0
        _iUpdateCount = 0
    End Sub


#Region "Background task"

    ''' <summary>
    ''' The bar's range is the queue length at start, and each ProgressChanged performs one step, so
    ''' the bar counts processed entries.
    ''' </summary>
    Private Sub StartAdding()
        If _IsAddingStarted = False Then Exit Sub
        Me.lcProgress.Visible = True
        Me.lcProgress.Style = ProgressBarStyle.Blocks
        Me.lcProgress.Minimum = 0
        Me.lcProgress.Maximum = _curFilesToDo.Count()
        Me.lcProgress.Value = 0
        Me.lcProgress.Step = 1

        Me.lblPercentage.Visible = True
        Me.lblInfo.Visible = True
        Me.lblInfo.Text = "New Media Discovery In Progress..."

        ' Both flags must be set before RunWorkerAsync, because BackgroundWorker throws on
        ' ReportProgress or CancelAsync when they are off.
        bgFileChecker.WorkerReportsProgress = True
        bgFileChecker.WorkerSupportsCancellation = True
        bgFileChecker.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Marquee style is used because the number of files to scan is not known in advance.
    ''' </summary>
    Private Sub StartSearching()
        If _IsSearchStarted = False Then Exit Sub
        Me.lcProgress.Visible = True
        Me.lcProgress.Style = ProgressBarStyle.Marquee

        Me.lblInfo.Visible = True
        Me.lblInfo.Text = "New Media Discovery In Progress..."

        bgFileSearch.WorkerReportsProgress = True
        bgFileSearch.WorkerSupportsCancellation = True
        bgFileSearch.RunWorkerAsync()
    End Sub
    Private Sub StartIntegrityCheck()
        If _IsIntegrityStarted = False Then Exit Sub
        Me.lcProgress.Visible = True
        Me.lcProgress.Style = ProgressBarStyle.Marquee

        Me.lblInfo.Visible = True
        Me.lblInfo.Text = "Integrity Check In Progress..."

        bgIntegrity.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. It loads every stored URL once into a sorted view, then takes
    ''' entries from the head of the queue until the queue is empty or cancellation is requested.
    ''' Rename lookups use this snapshot, so they do not see rows added during the run.
    ''' </summary>
    Private Sub bgFileChecker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgFileChecker.DoWork
        Dim iCnt As Integer = 0, iTotCnt As Integer = _curFilesToDo.Count
        Dim iPerc As Integer = 0

        Dim cmd As New OleDbCommand
        Dim connection As New OleDbConnection
        Dim com As OleDbCommandBuilder
        Dim adp As New OleDbDataAdapter
        Dim ds1 As New DataSet
        connection.ConnectionString = GeneralFunctions.strConn
        connection.Open()
        Dim CommandText As String = "Select URL From Tracks"

        cmd.Connection = connection
        cmd.CommandText = CommandText

        adp.SelectCommand = cmd
        adp.Fill(ds1, "Tracks")
        com = New OleDbCommandBuilder(adp)

        Dim dv As New DataView(ds1.Tables("Tracks"))
        ' DataView.Find searches the sort key, so this sort is what lets the Rename case look up
        ' the old path.
        dv.Sort = "URL"

        ' The Count test outside the lock is repeated inside it, because StopProcessing may empty
        ' the list in between.
        While _curFilesToDo.Count > 0
            SyncLock _curFilesToDo
                If _curFilesToDo.Count = 0 Then Exit While
                _curFile = _curFilesToDo(0)
                _curFilesToDo.RemoveAt(0)
            End SyncLock

            iCnt += 1
            ' The total is recomputed on each pass because callers may still append entries while
            ' the worker runs.
            iTotCnt = _curFilesToDo.Count + iCnt
            ' The / operator divides as Double and the result is rounded on assignment: with one
            ' entry done and two left, 1 / 3 * 100 = 33.3, reported as 33.
            iPerc = iCnt / iTotCnt * 100

            Select Case _curFile.Operation
                Case MediaFileEntry.Operations.Add
                    _msg = "Add to DB: " & Path.GetFileNameWithoutExtension(_curFile.FileName)
                    ' Progress is reported before the database call, so the label names the file
                    ' being worked on.
                    bgFileChecker.ReportProgress(iPerc)
                    GeneralFunctions.AddFilesToDB(_curFile.FileName)

                Case MediaFileEntry.Operations.Remove
                    _msg = "Remove from DB: " & Path.GetFileNameWithoutExtension(_curFile.FileName)
                    bgFileChecker.ReportProgress(iPerc)
                    GeneralFunctions.DelFilesFromDB(_curFile.FileName)

                Case MediaFileEntry.Operations.Rename

                    ' When the old path is not in the library, the entry falls back to adding the new one.
                    If dv.Find(_curFile.FileName) > -1 Then
                        _msg = "File Move in DB: " & Path.GetFileNameWithoutExtension(_curFile.FileName)
                        bgFileChecker.ReportProgress(iPerc)
                        GeneralFunctions.RenameFilesInDB(_curFile.FileName, _curFile.FileNameNew)
                    Else
                        _msg = "Add to DB: " & Path.GetFileNameWithoutExtension(_curFile.FileNameNew)
                        bgFileChecker.ReportProgress(iPerc)
                        GeneralFunctions.AddFilesToDB(_curFile.FileNameNew)
                    End If

                ' Updates go through AddFilesToDB as well; only the message differs from Add.
                Case MediaFileEntry.Operations.Update
                    _msg = "Update Tags: " & Path.GetFileNameWithoutExtension(_curFile.FileName)
                    bgFileChecker.ReportProgress(iPerc)
                    GeneralFunctions.AddFilesToDB(_curFile.FileName)

            End Select
            ' Checked after each entry, so a cancel request lets the current database change
            ' finish first.
            If bgFileChecker.CancellationPending Then
                e.Cancel = True
                Exit While
            End If
        End While
        ds1.Clear()
        dv.Dispose()
        connection.Close()
        ds1.Dispose()
        connection.Dispose()
        cmd.Dispose()
        com.Dispose()
        adp.Dispose()

    End Sub
    ''' <summary>
    ''' Runs on the UI thread for each report; PerformStep advances the bar by its Step of 1.
    ''' </summary>
    Private Sub bgFileChecker_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgFileChecker.ProgressChanged
        Me.lblPercentage.Text = e.ProgressPercentage.ToString() & "%"
        Me.lblInfo.Text = _msg
        Me.lcProgress.PerformStep()

    End Sub
    ''' <summary>
    ''' Runs on the UI thread once DoWork returns, whether the queue emptied or cancellation ended
    ''' it.
    ''' </summary>
    Private Sub bgFileChecker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgFileChecker.RunWorkerCompleted
        If e.Cancelled Then
            Me.lcProgress.Visible = False
            Me.lblPercentage.Visible = False
            Me.lblInfo.Text = "Media Library Update was cancelled..."
        Else
            Me.lcProgress.Visible = False
            Me.lblPercentage.Visible = False
            Me.lblInfo.Text = "Media Library is up to date"
        End If
        RaiseEvent Finished(lblInfo.Text)
    End Sub

    ''' <summary>
    ''' Uses the stored URLs and LastModified values, sorted by URL, as the reference for
    ''' RecursiveSearch, which adds its finds straight into the shared queue.
    ''' </summary>
    Private Sub bgFileSearch_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgFileSearch.DoWork
        Dim path As String = ""
        Dim sKeepWatching As String = My.Settings.WatchFolders
        Dim connection As New OleDbConnection
        Dim cmd As New OleDbCommand
        Dim com As OleDbCommandBuilder
        Dim adp As New OleDbDataAdapter
        Dim ds1 As New DataSet
        connection.ConnectionString = GeneralFunctions.strConn
        connection.Open()
        Dim CommandText As String = "Select URL,LastModified From Tracks"
        cmd.Connection = connection
        cmd.CommandText = CommandText
        adp.SelectCommand = cmd
        adp.Fill(ds1, "Tracks")
        com = New OleDbCommandBuilder(adp)
        Dim dv As New DataView(ds1.Tables("Tracks"))
        dv.Sort = "URL"

        If sKeepWatching IsNot Nothing AndAlso sKeepWatching.Length > 0 Then

            ' Watched folders are searched when any is set; otherwise MediaFolders is read.
            Dim list As List(Of String) = GeneralFunctions.GetDelimitedParams(sKeepWatching, ";")
            For Each path In list
                RecursiveSearch(path, _curFilesToDo, dv, True)
            Next
        Else
            ' An empty MediaFolders setting is replaced with the user's Music folder before it is
            ' split on semicolons.
            If My.Settings.MediaFolders.Length = 0 Then
                My.Settings.MediaFolders = My.Computer.FileSystem.SpecialDirectories.MyMusic
            End If
            Dim list As List(Of String) = GeneralFunctions.GetDelimitedParams(My.Settings.MediaFolders, ";")
            For Each path In list
                RecursiveSearch(path, _curFilesToDo, dv, True)
            Next
        End If

        ' Only reported here; RecursiveSearch has already stopped descending once cancellation is
        ' pending.
        If bgFileSearch.CancellationPending Then
            e.Cancel = True
        End If
        ds1.Clear()
        dv.Dispose()
        connection.Close()
        ds1.Dispose()
        connection.Dispose()
        cmd.Dispose()
        com.Dispose()
        adp.Dispose()
    End Sub
    ''' <summary>
    ''' Walks one folder tree depth-first and queues media files created after the last enumeration
    ''' time. It queues Add when the path is not in dv, and Update when the path is there but the
    ''' file is newer than its stored LastModified; with bNewOnly False nothing is queued. Returns
    ''' False when cancellation is seen at the top of a loop pass, and True otherwise.
    ''' </summary>
    Private Function RecursiveSearch(ByVal path As String, ByRef urlList As List(Of MediaFileEntry), ByRef dv As DataView, ByVal bNewOnly As Boolean) As Boolean
        Dim dirInfo As DirectoryInfo
        Dim sExts As String = My.Settings.ReadableMediaExtensions
        Dim sLastCheck As String = My.Settings.LastMediaEnumerationDateTime
        Dim iIndex As Integer = -1
        Dim dAccessTimeUTC As Date = Now()
        Try
            dirInfo = New DirectoryInfo(path)
            ' If search get cancelled
            For Each fsi As FileSystemInfo In dirInfo.GetFileSystemInfos()
                If bgFileSearch.CancellationPending Then
                    Return False
                End If
                ' A nonzero And result counts as True, so any entry carrying the Directory
                ' attribute is descended into.
                If (fsi.Attributes And FileAttributes.Directory) Then
                    RecursiveSearch(fsi.FullName, urlList, dv, bNewOnly)
                Else
                    ' This is a substring test against the settings string, so any extension that
                    ' appears anywhere in that string matches; a file without one does not.
                    If fsi.Extension <> "" AndAlso sExts.Contains(fsi.Extension.ToLower()) Then
                        If bNewOnly Then
                            ' The LastMediaEnumerationDateTime setting string is converted to a
                            ' Date for this comparison; files created earlier are not looked up at
                            ' all.
                            If File.GetCreationTime(fsi.FullName.ToString()) > sLastCheck Then
                                iIndex = dv.Find(fsi.FullName.ToString())
                                If iIndex = -1 Then 'New Track found
                                    Dim k As New MediaFileEntry(fsi.FullName.ToString(), "", MediaFileEntry.Operations.Add)
                                    SyncLock urlList
                                        If urlList.Contains(k) = False Then
                                            urlList.Add(k)
                                            _iCount += 1
                                            _msg = "New files found: " & _iCount.ToString() & ", Files needing update: " & _iUpdateCount.ToString()
                                            ' bgFileSearch_ProgressChanged ignores the percentage
                                            ' and shows only _msg.
                                            bgFileSearch.ReportProgress(0)
                                        End If
                                    End SyncLock
                                Else  'Check if the file needs to be updated
                                    dAccessTimeUTC = File.GetLastWriteTime(fsi.FullName.ToString())
                                    ' An existing track is queued as an update when its file was
                                    ' written after the stored LastModified, or none is stored.
                                    If IsDBNull(dv.Item(iIndex)("LastModified")) OrElse dAccessTimeUTC > dv.Item(iIndex)("LastModified") Then
                                        Dim k As New MediaFileEntry(fsi.FullName.ToString(), "", MediaFileEntry.Operations.Update)
                                        SyncLock urlList
                                            If urlList.Contains(k) = False Then
                                                urlList.Add(k)
                                                _iUpdateCount += 1
                                                _msg = "New files found: " & _iCount.ToString() & ", Files needing update: " & _iUpdateCount.ToString()
                                                bgFileSearch.ReportProgress(0)
                                            End If
                                        End SyncLock
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' Exit Try leaves the loop and falls through to Return True.
                If bgFileSearch.CancellationPending Then
                    Exit Try
                End If

            Next
        Catch ex As Exception
        End Try

        ' Also reached when the directory cannot be listed or any step throws, since the empty
        ' Catch discards the exception and the caller moves on to its next entry.
        Return True
    End Function
    Private Sub bgFileSearch_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgFileSearch.ProgressChanged
        Me.lblInfo.Text = _msg
    End Sub
    ''' <summary>
    ''' Only a cancelled search raises Finished here; otherwise StartProcessing applies the queue,
    ''' and the file checker's completion raises the event.
    ''' </summary>
    Private Sub bgFileSearch_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgFileSearch.RunWorkerCompleted
        If e.Cancelled Then
            Me.lcProgress.Visible = False
            Me.lblPercentage.Visible = False
            Me.lblInfo.Text = "Media Library Search was cancelled..."
            RaiseEvent Finished(lblInfo.Text)
        Else
            Me.lcProgress.Visible = False
            Me.lblPercentage.Visible = False
            Me.lblInfo.Text = "Media Library Search Finished..."
            StartProcessing()
        End If
    End Sub

    ''' <summary>
    ''' Loads every track's ID and URL and marks a row for deletion when its file no longer exists
    ''' or ends in .wpl or .asx, counting both outcomes for the status text. The command builder
    ''' supplies the DELETE command that Update uses.
    ''' </summary>
    Private Sub bgIntegrity_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgIntegrity.DoWork
        Dim lOKFiles As Integer, iBadFiles As Integer
        Dim sFile As String = ""
        Dim iIndices(0) As Integer
        Dim dsTracks As New DataSet()
        Dim cnEntries As New OleDbConnection(GeneralFunctions.strConn)
        Dim adapterEntries As New OleDbDataAdapter("SELECT [ID],[URL] FROM [Tracks] ORDER BY [URL]", cnEntries)
        Dim builderEntries As New OleDbCommandBuilder(adapterEntries)
        ' Fill opens and closes the connection by itself, which is why the connection is never
        ' opened explicitly here.
        adapterEntries.Fill(dsTracks, "Tracks")
        Dim rEntry As DataRow
        For Each rEntry In dsTracks.Tables("Tracks").Rows
            sFile = rEntry("URL")
            ' Or evaluates all three tests, and the extension checks are lowercased, so letter
            ' case does not matter.
            If File.Exists(sFile) = False Or sFile.ToLower.EndsWith(".wpl") Or sFile.ToLower.EndsWith(".asx") Then
                rEntry.Delete()
                iBadFiles += 1
            Else
                lOKFiles += 1
            End If
            _msg = "Integrity Check: " & lOKFiles.ToString & " item(s) correct; " & iBadFiles.ToString & " item(s) incorrect."
            bgIntegrity.ReportProgress(0)
            If bgIntegrity.CancellationPending Then
                e.Cancel = True
                Exit For
            End If
        Next
        _msg = lOKFiles.ToString & " item(s) correct; " & iBadFiles.ToString & " item(s) incorrect."
        ' Marked rows are written to the database in one batch here, after a scan that was not
        ' cancelled.
        If Not e.Cancel Then adapterEntries.Update(dsTracks, "Tracks")
        ' AcceptChanges drops the deleted rows from the local table in both cases; after a cancel,
        ' the database itself is left untouched.
        dsTracks.AcceptChanges()

        cnEntries.Close()
        adapterEntries.Dispose()
        dsTracks.Dispose()
        builderEntries.Dispose()
        cnEntries.Dispose()
    End Sub
    Private Sub bgIntegrity_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgIntegrity.ProgressChanged
        Me.lblInfo.Text = _msg
    End Sub
    ''' <summary>
    ''' _msg still holds the final counts set after the loop, which the success text embeds, e.g.
    ''' "Integrity Check Finished (10 item(s) correct; 2 item(s) incorrect.)".
    ''' </summary>
    Private Sub bgIntegrity_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgIntegrity.RunWorkerCompleted
        If e.Cancelled Then
            Me.lcProgress.Visible = False
            Me.lblPercentage.Visible = False
            Me.lblInfo.Text = "Media Integrity Check was cancelled..."
        Else
            Me.lcProgress.Visible = False
            Me.lblPercentage.Visible = False
            Me.lblInfo.Text = "Integrity Check Finished (" & _msg & ")"
        End If
        RaiseEvent Finished(lblInfo.Text)
    End Sub
#End Region

End Class
