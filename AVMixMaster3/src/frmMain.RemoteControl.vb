Imports System.IO
Imports System.ComponentModel
Imports System.Threading
Imports System.Timers
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Web.HttpUtility
Imports Un4seen.Bass
Imports Un4seen.Bass.AddOn.Fx
Imports WPFToolTip

Partial Public Class frmMain
    Inherits GradientForm

    Public bSearchVisible = True
    Public bPartyMode As Boolean = False
    Private frmIsResizing As Boolean = False
    Private bSingleMode As Boolean = False
    Private bEjectAfterFade As Boolean = False
    Private iCountSongs As Integer = -1
    Private iManualFade As Integer = 0
    Private bMediaDiscoveryStarted As Boolean = False
    Private ShowTimes As New List(Of ShowTimeEntry)
    Public AutoFillCurrentSQL As String = ""
    Public AutoFillCurrentTitle As String = ""
    Private iAutoFillTickCounter As Integer = 0
    Private iRegCounter As Integer = 0
    Private bUpdateCheckDone As Integer = 0
    ''' <summary>
    ''' Gates WndProc: only while this is True are window messages first offered to the MCE remote
    ''' handler; otherwise every message goes straight to the base form.
    ''' </summary>
    Private bAllowMCERemote As Boolean = False
    ''' <summary>
    ''' Processes launched by AddInStart. AddInStop kills the ones still running and removes them
    ''' from this list, so it holds the add-ins started since the last stop.
    ''' </summary>
    Private sRunningAddIns As New List(Of Process)
    Private WithEvents RequestMusicListener As New RequestMusicByTarget()

    Public lInternetSuggestions As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Loads the user's gradient bitmap only when the file named in settings exists; otherwise
    ''' cGradient keeps whatever value it already had. It is applied as a tiled background only when
    ''' TransparentListviews is on, while the solid back colors below are set in every case.
    ''' </summary>
    Public Sub SetColors()
        If File.Exists(My.Settings.UserGradientFileName) Then
            cGradient = GetBitMap(My.Settings.UserGradientFileName)
        End If

        Me.ForeColor = Color.White

        ' ToolStripManager.Renderer is application-wide, so this color scheme applies to every
        ' tool strip that uses the manager renderer, not just this form's.
        ToolStripManager.Renderer = New ToolStripProfessionalRenderer(New TanColorScheme)
        ' With OwnerDraw on, the playlist's items are painted by the form's draw handlers rather
        ' than by the default list view drawing.
        lvPlayList.OwnerDraw = True
        lvPlayList.BackColor = cLVBackColor
        If My.Settings.TransparentListviews = True Then
            lvPlayList.BackgroundImage = cGradient
            lvPlayList.BackgroundImageTiled = True
            MediaPanel.lvSearch.BackgroundImage = cGradient
            MediaPanel.lvAlbums.BackgroundImage = cGradient
            MediaPanel.lvSuggestions.BackgroundImage = cGradient
            MediaPanel.lvSearch.BackgroundImageTiled = True
            MediaPanel.lvSearch.BackgroundImageTiled = True
            MediaPanel.lvAlbums.BackgroundImageTiled = True
        End If

        MediaPanel.tsSearchText.BackColor = GeneralFunctions.cLVBackColor
        MediaPanel.lvSearch.BackColor = GeneralFunctions.cLVBackColor
        MediaPanel.lvAlbums.BackColor = GeneralFunctions.cLVBackColor
        MediaPanel.lvSuggestions.BackColor = GeneralFunctions.cLVBackColor

        ' The shared flag is assigned before the call so that the toolstrip setup which follows
        ' runs with the current large-toolbar setting.
        bShowToolStripText = My.Settings.ToolBarSizeLarge
        ChangeToolstripTextSetup()
    End Sub
    Public Sub ResetToolbar()
        Try
            ' Restores the toolstrip layout saved under the key "Reset". Any failure is swallowed
            ' and leaves the current layout unchanged.
            ToolStripManager.LoadSettings(Me, "Reset")
        Catch ex As Exception

        End Try
    End Sub

    Private WithEvents MCERemoteMain As New RC
    Public delWebServerCommand As New WebServerCallBack(AddressOf WebServerCommand)

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Reading Me.Handle forces the window handle to be created, so the remote is registered
        ' against this form's handle. This happens only when the setting allows remote commands.
        If My.Settings.AllowMCERemoteCommands = True Then MCERemoteMain.Initialize(Me.Handle)
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    ''' <summary>
    ''' When the remote is enabled, a True result from the handler means it consumed the message.
    ''' The message is then cleared and not passed on, so the form does not process it a second
    ''' time.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If bAllowMCERemote Then
            If MCERemoteMain.WndProcHandler(m) Then
                m = Nothing
            Else
                MyBase.WndProc(m)
            End If
        Else
            MyBase.WndProc(m)
        End If
    End Sub
    ''' <summary>
    ''' The message is offered to the remote handler, and then handed to the base class whatever
    ''' that handler returned. False is always returned, so the key is reported as not handled here.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If MCERemoteMain.WndProcHandler(msg) Then
            MyBase.ProcessCmdKey(msg, keyData)
        Else
            MyBase.ProcessCmdKey(msg, keyData)
        End If
        Return False
    End Function


    ''' <summary>
    ''' Maps the four media keys to the RC_ commands. Play/Pause toggles: it pauses if either player
    ''' is playing and starts playback otherwise. Only these keys are marked handled; all other keys
    ''' pass through untouched.
    ''' </summary>
    Public Sub KeyBoardHookReceiver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.MediaPlayPause
                If WMP1.IsPlaying Or WMP2.IsPlaying Then
                    RC_Pause()
                    fRemoteControlCommands.RemoteText("Pause")
                Else
                    RC_Play()
                    fRemoteControlCommands.RemoteText("Play")
                End If
                e.Handled = True
            Case Keys.MediaNextTrack
                RC_Skip()
                fRemoteControlCommands.RemoteText("Skip")
                e.Handled = True
            Case Keys.MediaPreviousTrack
                fRemoteControlCommands.RemoteText("Cue")
                RC_Cue()
                e.Handled = True
            Case Keys.MediaStop
                fRemoteControlCommands.RemoteText("Stop")
                RC_Stop()
                e.Handled = True
        End Select
    End Sub


    ''' <summary>
    ''' Play and Pause behave identically, each toggling on the playing state of both players. The
    ''' volume buttons only show their text and trigger no other action here. MoreInfo toggles the
    ''' kiosk window, creating or showing it through ShowKiosk when it is hidden.
    ''' </summary>
    Private Sub MceRemote1_ButtonPressed(ByVal Button As MCERemoteButtons) Handles MCERemoteMain.ButtonPressed
        Select Case Button
            Case MCERemoteButtons.Play
                If WMP1.IsPlaying Or WMP2.IsPlaying Then
                    RC_Pause()
                    fRemoteControlCommands.RemoteText("Pause")
                Else
                    RC_Play()
                    fRemoteControlCommands.RemoteText("Play")
                End If

            Case MCERemoteButtons.Pause
                If WMP1.IsPlaying Or WMP2.IsPlaying Then
                    RC_Pause()
                    fRemoteControlCommands.RemoteText("Pause")
                Else
                    RC_Play()
                    fRemoteControlCommands.RemoteText("Play")
                End If

            Case MCERemoteButtons.Replay
                fRemoteControlCommands.RemoteText("Cue")
                RC_Cue()
            Case MCERemoteButtons.Skip
                fRemoteControlCommands.RemoteText("Skip")
                ' The 50 ms sleep blocks the calling thread after the text is shown and before the
                ' skip runs.
                System.Threading.Thread.Sleep(50)
                RC_Skip()

            Case MCERemoteButtons.Stop
                fRemoteControlCommands.RemoteText("Stop")
                RC_Stop()

            Case MCERemoteButtons.ChannelDown
                fRemoteControlCommands.RemoteText("Rating -1")
                RC_RatingDown()

            Case MCERemoteButtons.ChannelUp
                fRemoteControlCommands.RemoteText("Rating +1")
                RC_RatingUp()

            Case MCERemoteButtons.VolumeDown
                fRemoteControlCommands.RemoteText("Volume -")

            Case MCERemoteButtons.VolumeUp
                fRemoteControlCommands.RemoteText("Volume +")

            Case MCERemoteButtons.Forward
                fRemoteControlCommands.RemoteText("FFWD")
                RC_FFWD()

            Case MCERemoteButtons.Rewind
                fRemoteControlCommands.RemoteText("REW")
                RC_RWD()

            Case MCERemoteButtons.MoreInfo
                fRemoteControlCommands.RemoteText("Kiosk On/Off")
                If Not fKiosk.Visible Then
                    ShowKiosk()
                Else
                    fKiosk.Visible = False
                End If

        End Select

    End Sub
    ''' <summary>
    ''' The RC_ helpers are the common entry points for keyboard, MCE remote and web commands, so
    ''' all three sources share the same behaviour.
    ''' </summary>
    Sub RC_Skip()
        btnMixerSkipPerformClick()
    End Sub
    Sub RC_Cue()
        ' Acts on WMP1 when it is active and on WMP2 otherwise, so WMP2 receives the command even
        ' when neither player is active. The pause and seek helpers follow the same pattern.
        If WMP1.IsActive Then WMP1.CueNow() Else WMP2.CueNow()
    End Sub
    Sub RC_Stop()
        btnMixerStopPlayPerformClick()
    End Sub
    Sub RC_Play()
        btnMixerStartPlayPerformClick()
    End Sub
    Sub RC_Pause()
        If WMP1.IsActive Then WMP1.PauseNow() Else WMP2.PauseNow()
    End Sub
    Sub RC_FFWD()
        ' Both seek helpers pass the same step of 30 to whichever player is active.
        If WMP1.IsActive Then WMP1.FFWD(30) Else WMP2.FFWD(30)
    End Sub
    Sub RC_RWD()
        If WMP1.IsActive Then WMP1.RWD(30) Else WMP2.RWD(30)
    End Sub
    Sub RC_RatingUp()
        ' Unlike the transport helpers, the rating change does nothing when neither player is
        ' active.
        If WMP1.IsActive Then
            WMP1.RatingUpDown(True)
        ElseIf WMP2.IsActive Then
            WMP2.RatingUpDown(True)
        End If
    End Sub
    Sub RC_RatingDown()
        If WMP1.IsActive Then
            WMP1.RatingUpDown(False)
        ElseIf WMP2.IsActive Then
            WMP2.RatingUpDown(False)
        End If
    End Sub

    ''' <summary>
    ''' Returns the HTML or text reply for one web request. When called from a non-UI thread, the
    ''' call is re-entered on the UI thread through Invoke, which blocks until it finishes and
    ''' returns that call's string. The command is split at the first '&amp;' if it appears after
    ''' position 0, otherwise at the first '?'. Example: "playnext&amp;C:/m/a.mp3" gives the command
    ''' "playnext" and the parameters "C:/m/a.mp3".
    ''' </summary>
    Public Function WebServerCommand(ByVal sCMD As String) As String
        Dim sParams As String
        Dim sResponse As String = ""
        Dim lvi As ListViewItem
        Dim dlgCmd As dlgWebserverCommand
        Dim i, iMax As Integer

        If Me.InvokeRequired Then
            dlgCmd = New dlgWebserverCommand(AddressOf WebServerCommand)
            Return Me.Invoke(dlgCmd, sCMD)
        End If

        ' '&' is checked before '?'. For "search?title=a&b" the split happens at the '&', so
        ' "search?title=a" becomes the command and matches no case.
        If sCMD.IndexOf("&") > 0 Then
            sParams = sCMD.Substring(sCMD.IndexOf("&") + 1)
            sCMD = sCMD.Substring(0, sCMD.IndexOf("&"))
        ElseIf sCMD.IndexOf("?") > 0 Then
            sParams = sCMD.Substring(sCMD.IndexOf("?") + 1)
            sCMD = sCMD.Substring(0, sCMD.IndexOf("?"))
        Else
            sParams = ""
        End If
        ' Matching ignores case, but the on-screen remote text shows the command exactly as it was
        ' received.
        Select Case sCMD.ToLower
            Case "skip"
                sResponse = "Skip Done"
                fRemoteControlCommands.RemoteText(sCMD)
                RC_Skip()
            Case "pause"
                sResponse = "Paused"
                fRemoteControlCommands.RemoteText(sCMD)
                RC_Pause()
            Case "play"
                sResponse = "Player(s) started"
                fRemoteControlCommands.RemoteText(sCMD)
                RC_Play()
            Case "search"
                ' Strips every "title=" from the parameters, then URL-decodes what remains. The
                ' reply is the block of links built by WebServerSearch.
                sParams = sParams.Replace("title=", "")
                sResponse = WebServerSearch(HttpUtility.UrlDecode(sParams))
            Case "playnext"
                lvi = New ListViewItem
                ' Forward slashes from the URL are turned into the platform separator so the path
                ' can be checked on disk. Nothing is queued unless the file exists.
                sParams = HttpUtility.UrlDecode(sParams).Replace("/", IO.Path.DirectorySeparatorChar)
                If File.Exists(sParams) Then
                    lvi = MakeLvItem(sParams)
                    ' A clone is queued, so the item used for the reply text is separate from the
                    ' one placed in the playlist.
                    Me.PlayNext(CType(lvi.Clone, ListViewItem))
                    sResponse = HttpUtility.HtmlEncode(lvi.Text) & " will be played next."
                Else
                    sResponse = "No such file"
                End If

            Case "playlist"
                ' Lists at most 21 entries, indexes 0 to 20. On an empty playlist iMax is -1 and
                ' the loop body never runs. Each listed item must have a second subitem, since
                ' SubItems(1) is read.
                iMax = lvPlayList.Items.Count - 1
                If iMax > 20 Then iMax = 20
                If bAutoFillActive Then
                    sResponse &= "AutoFill is active<br><br>"
                End If
                For i = 0 To iMax
                    sResponse &= HttpUtility.HtmlEncode(lvPlayList.Items(i).Text) & " - " & HttpUtility.HtmlEncode(lvPlayList.Items(i).SubItems(1).Text) & "<br>"
                Next


            Case "message"
                sParams = sParams.Replace("msg=", "")
                sResponse = HttpUtility.UrlDecode(sParams)
                If fKiosk.Visible Then
                    fKiosk.ShowInfo("message", "New request by ", sResponse)
                Else
                    ' The kiosk is shown first, and DoEvents lets it process pending messages
                    ' before the request text is placed on it.
                    ShowKiosk()
                    Application.DoEvents()
                    fKiosk.ShowInfo("message", "New request by ", sResponse)
                End If
                ' The reply overwrites the decoded message, so the sender gets a fixed
                ' confirmation rather than an echo.
                sResponse = "Message was succesfully shown"
            Case Else
                sResponse = "Unknown Command"
        End Select
        Return sResponse
    End Function

    ''' <summary>
    ''' Splits the search on spaces and adds one "LIKE ?" condition per term, joined with AND,
    ''' against Title and Artist concatenated with no separator. Every term must therefore appear in
    ''' that combined text, and a term may span the end of the title and the start of the artist.
    ''' Example: "foo bar" gives two conditions with the parameters "%foo%" and "%bar%".
    ''' </summary>
    Public Function WebServerSearch(ByVal sSearch As String) As String
        Dim objConn As OleDbConnection
        Dim dataAdapter As OleDbDataAdapter
        Dim dataSet As DataSet
        Dim drCurrent As DataRow
        Dim sSearchResult As String = ""
        Dim sSQL As String
        Dim iTotalResults As Integer = 0
        Dim iCurrentPage As Integer() = New Integer(0) {}
        Dim sList As String = ""
        Dim iCounter As Integer
        Dim wss As String = ""
        Dim sSearchString As String = "[Title] & [Artist]" ' may add Album here
        Dim lParams As New List(Of String)

        Dim slist2 As List(Of String) = GetDelimitedParams(sSearch, " ")
        ' With a single term, the whole trimmed search string is used as the pattern.
        If slist2.Count = 1 Then
            wss = "WHERE " & sSearchString & " LIKE ?"
            lParams.Add("%" & sSearch.Trim & "%")
        Else
            iCounter = slist2.Count
            wss = "WHERE "
            For i As Integer = 0 To slist2.Count - 1
                wss &= sSearchString & " LIKE ?"
                lParams.Add("%" & slist2(i).Trim & "%")
                If i < slist2.Count - 1 Then
                    wss &= " AND "
                Else
                    wss &= ""
                End If
            Next
        End If
        sSQL = "SELECT [Artist],[Title],[URL] FROM [Tracks] "
        sSQL &= wss
        sSQL &= " ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"

        Try
            dataSet = New DataSet("Tracks")
            objConn = New OleDbConnection(strConn)

            dataAdapter = New OleDbDataAdapter(sSQL, objConn)
            ' OleDb parameters are positional, so values are added in the same order as the "?"
            ' marks in the WHERE text; the "?" name itself plays no part.
            For Each sParam As String In lParams
                dataAdapter.SelectCommand.Parameters.AddWithValue("?", sParam)
            Next

            ' Fetches at most 10 rows starting at row 0, taken from the results ordered by
            ' effective rating and then play count.
            dataAdapter.Fill(dataSet, 0, 10, "Tracks")

            objConn.Close()
            objConn.Dispose()
            iTotalResults = dataSet.Tables("Tracks").Rows.Count
            For Each drCurrent In dataSet.Tables("Tracks").Rows
                ' Each link points back to the "playnext&" command of WebServerCommand, carrying
                ' the track's URL as its parameter. The URL is attribute-encoded, and the
                ' displayed text is HTML-encoded.
                sList &= "<a href=""./playnext&" & HttpUtility.HtmlAttributeEncode(Convert.ToString(drCurrent("URL"))) & """>" & HttpUtility.HtmlEncode(Convert.ToString(drCurrent("Artist"))) & " - " & HttpUtility.HtmlEncode(Convert.ToString(drCurrent("Title"))) & "</a><br>"
            Next

        Catch ex As Exception
            sSearchResult = ex.Message
        End Try
        ' Only the link list is returned. When an exception occurs, it holds whatever links were
        ' built before the failure.
        Return sList
    End Function
    ''' <summary>
    ''' For each semicolon-separated name in AddinFolders, searches the Add-ins folder and all its
    ''' subfolders for "&lt;name&gt;.exe" and starts the first match found. Any exception ends the
    ''' loop, so the remaining names are not started.
    ''' </summary>
    Sub AddInStart()
        Dim sExecutable As String
        Dim sPath As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Add-ins")
        Dim apName As String
        Dim sCollection As System.Collections.ObjectModel.ReadOnlyCollection(Of String)

        Try
            For Each apName In GetDelimitedParams(My.Settings.AddinFolders, ";")
                sExecutable = apName & ".exe"
                sCollection = My.Computer.FileSystem.GetFiles(sPath, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, sExecutable)
                If sCollection.Count > 0 Then
                    sExecutable = sCollection(0)
                    If File.Exists(sExecutable) Then
                        sRunningAddIns.Add(Process.Start(sExecutable))
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
    Sub AddInStop()
        Dim sPath As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Add-ins")
        Dim proc As Process
        Try
            ' The started processes themselves: under Mono an add-in's process name is the runtime's
            ' (mono-sgen), so a search by the add-in's name finds nothing.
            For Each proc In sRunningAddIns.ToArray()
                If Not proc.HasExited Then proc.Kill()
                sRunningAddIns.Remove(proc)
            Next
        Catch ex As Exception

        End Try
    End Sub
#Region "Filemonitoring"

    ''' <summary>
    ''' Rebuilds the watchers from the settings. The existing ones are torn down first, with
    ''' handlers removed and each watcher disposed, so repeated calls do not deliver duplicate
    ''' events. A new watcher is then created for each listed folder that exists.
    ''' </summary>
    Public Sub FileMonitoringStart()
        Dim fsw As FileSystemWatcher
        Dim i As Integer
        Dim sPath As String

        If MyWatcher.Count > 0 Then
            ' Walks backwards because RemoveAt shifts the later entries down.
            For i = MyWatcher.Count - 1 To 0 Step -1
                Dim MyLocalWatcher As FileSystemWatcher = MyWatcher(i)
                ' RemoveHandler with a newly created delegate still detaches the handler, because
                ' delegates for the same method on the same instance compare equal.
                RemoveHandler MyLocalWatcher.[Error], New ErrorEventHandler(AddressOf FileMonitorError)
                RemoveHandler MyLocalWatcher.Created, New FileSystemEventHandler(AddressOf FileMonitorFileAdded)
                RemoveHandler MyLocalWatcher.Changed, New FileSystemEventHandler(AddressOf FileMonitorFileAdded)
                RemoveHandler MyLocalWatcher.Deleted, New FileSystemEventHandler(AddressOf FileMonitorFileDeleted)
                RemoveHandler MyLocalWatcher.Renamed, New RenamedEventHandler(AddressOf FileMonitorFileRenamed)
                MyLocalWatcher.Dispose()
                MyLocalWatcher = Nothing
                MyWatcher.RemoveAt(i)
            Next
        End If
        Try
            If My.Settings.WatchFoldersEnabled Then
                For Each sPath In GetDelimitedParams(My.Settings.WatchFolders, ";")
                    If FolderExists(sPath) Then

                        MyWatcher.Add(New FileSystemWatcher)
                        fsw = MyWatcher(MyWatcher.Count - 1)
                        fsw.Path = sPath
                        ' LastWrite is what makes Changed fire when file contents are written. The
                        ' name filters cover Created, Deleted and Renamed events for both files
                        ' and folders.
                        fsw.NotifyFilter = NotifyFilters.CreationTime Or NotifyFilters.DirectoryName Or NotifyFilters.FileName Or NotifyFilters.LastWrite

                        fsw.IncludeSubdirectories = True
                        AddHandler fsw.[Error], New ErrorEventHandler(AddressOf FileMonitorError)
                        AddHandler fsw.Created, New FileSystemEventHandler(AddressOf FileMonitorFileAdded)
                        AddHandler fsw.Changed, New FileSystemEventHandler(AddressOf FileMonitorFileAdded)
                        AddHandler fsw.Deleted, New FileSystemEventHandler(AddressOf FileMonitorFileDeleted)
                        AddHandler fsw.Renamed, New RenamedEventHandler(AddressOf FileMonitorFileRenamed)
                        fsw.EnableRaisingEvents = True
                    End If
                Next

            End If
        Catch ex As Exception
            ' Watchers added before the failure stay active, and the error is shown in a message
            ' box.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "FileMonitoring Error")
        End Try

    End Sub
    Delegate Sub FileMonitorFileAddesDelegate(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs)
    ''' <summary>
    ''' Handles both Created and Changed. Watcher events arrive on worker threads, so each handler
    ''' re-enters itself on the UI thread through Invoke before touching the media manager.
    ''' </summary>
    Sub FileMonitorFileAdded(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs)
        If Me.InvokeRequired Then
            Dim d As New FileMonitorFileAddesDelegate(AddressOf FileMonitorFileAdded)
            Me.Invoke(d, New Object() {sender, e})
        Else
            ' Static, so its value is kept across calls and shared by the Created and Changed
            ' branches. A Created event followed by Changed events for the same path queues only
            ' the Add; a later edit to that same file is skipped until another path is queued in
            ' between.
            Static sLastPath As String = ""
            If e.ChangeType = IO.WatcherChangeTypes.Deleted Then Exit Sub

            If e.ChangeType = IO.WatcherChangeTypes.Created Then
                Dim MediaExtensions As String = IO.Path.GetExtension(e.FullPath).ToLower()
                ' The extension test is a substring search in the settings text, so any extension
                ' that occurs anywhere inside that text passes. Paths containing "recycler" are
                ' ignored. The length check short-circuits, but the And terms after it are always
                ' evaluated.
                If MediaExtensions.Length > 0 AndAlso InStr(My.Settings.ReadableMediaExtensions.ToLower(), MediaExtensions) > 0 And InStr(e.FullPath.ToLower(), "recycler") = 0 And Not sLastPath = e.FullPath Then
                    MediaFilesManager1.AddFilesToQueue(New MediaFileEntry(e.FullPath, "", MediaFileEntry.Operations.Add))
                    MediaFilesManager1.StartProcessing()
                    sLastPath = e.FullPath
                End If
            ElseIf e.ChangeType = IO.WatcherChangeTypes.Changed Then
                Dim MediaExtensions As String = IO.Path.GetExtension(e.FullPath).ToLower()
                If MediaExtensions.Length > 0 AndAlso InStr(My.Settings.ReadableMediaExtensions.ToLower(), MediaExtensions) > 0 And InStr(e.FullPath.ToLower(), "recycler") = 0 And Not sLastPath = e.FullPath Then
                    MediaFilesManager1.AddFilesToQueue(New MediaFileEntry(e.FullPath, "", MediaFileEntry.Operations.Update))
                    MediaFilesManager1.StartProcessing()
                    sLastPath = e.FullPath
                End If
            End If
        End If
    End Sub

    Delegate Sub FileMonitorFileRenamedDelegate(ByVal sender As System.Object, ByVal e As System.IO.RenamedEventArgs)
    ''' <summary>
    ''' Only the new name's extension is checked. A rename to a non-media extension queues nothing,
    ''' while a rename from any extension to a media one queues a Rename carrying both the old and
    ''' the new full path.
    ''' </summary>
    Sub FileMonitorFileRenamed(ByVal sender As System.Object, ByVal e As System.IO.RenamedEventArgs)
        If Me.InvokeRequired Then
            Dim d As New FileMonitorFileRenamedDelegate(AddressOf FileMonitorFileRenamed)
            Me.Invoke(d, New Object() {sender, e})
        Else

            If e.ChangeType = IO.WatcherChangeTypes.Deleted Then Exit Sub
            Dim sExtOld As String = IO.Path.GetExtension(e.OldName).ToLower
            Dim MediaExtensions As String = IO.Path.GetExtension(e.Name).ToLower()
            If MediaExtensions.Length > 0 AndAlso InStr(My.Settings.ReadableMediaExtensions.ToLower(), MediaExtensions) > 0 And InStr(e.FullPath.ToLower(), "recycler") = 0 Then
                MediaFilesManager1.AddFilesToQueue(New MediaFileEntry(e.OldFullPath, e.FullPath, MediaFileEntry.Operations.Rename))
                MediaFilesManager1.StartProcessing()
            End If
        End If
        Exit Sub
    End Sub

    Delegate Sub FileMonitorFileDeletedDelegate(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs)
    Sub FileMonitorFileDeleted(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs)
        If Me.InvokeRequired Then
            Dim d As New FileMonitorFileDeletedDelegate(AddressOf FileMonitorFileDeleted)
            Me.Invoke(d, New Object() {sender, e})
        Else
            ' There is no empty-extension check here, and the settings text is not lowercased.
            ' InStr returns 1 for an empty search string, so an extensionless path, such as a
            ' deleted folder, is also queued for removal whenever the extension list is not empty.
            If InStr(My.Settings.ReadableMediaExtensions, IO.Path.GetExtension(e.FullPath).ToLower()) > 0 And InStr(e.FullPath.ToLower(), "recycler") = 0 Then
                MediaFilesManager1.AddFilesToQueue(New MediaFileEntry(e.FullPath, "", MediaFileEntry.Operations.Remove))
                MediaFilesManager1.StartProcessing()
            End If
        End If
        Exit Sub
    End Sub

    Delegate Sub FileMonitorErrorDelegate(ByVal sender As System.Object, ByVal e As System.IO.ErrorEventArgs)
    ''' <summary>
    ''' Only reports the error on the UI thread. The watcher that raised it is not recreated here,
    ''' so FileMonitoringStart must be called again to rebuild the watchers.
    ''' </summary>
    Sub FileMonitorError(ByVal sender As System.Object, ByVal e As System.IO.ErrorEventArgs)
        If Me.InvokeRequired Then
            Dim d As New FileMonitorErrorDelegate(AddressOf FileMonitorError)
            Me.Invoke(d, New Object() {sender, e})
        Else
            MsgBox("File Monitor Error: " & e.GetException.Message)


        End If
    End Sub

#End Region

End Class
