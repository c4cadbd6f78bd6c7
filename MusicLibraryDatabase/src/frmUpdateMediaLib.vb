' Scans the folders named on the command line for media files, reads their tags through BASS and
' adds any file not yet in the Tracks table of an OLE DB database. It can also delete rows whose
' files are gone and import the Windows Media Player library. Load reads the database path from a
' shared settings file, then StartSearch handles the arguments in order: switches set flags, and
' folders feed RecursiveSearch, which builds one path list that AddFilesToDB writes at the end.
' The form fields carry state between these steps, and every long loop checks bCancel after
' Application.DoEvents. AddToLog appends to a text log and turns off auto exit, so any error keeps
' the window open.
Imports Un4seen.Bass
Imports Un4seen.Bass.AddOn.Tags
Imports System.Data.OleDb
Imports WMPLib
Imports Microsoft.Win32

Public Class frmUpdateMediaLib
    ''' <summary>
    ''' Set by the cancel button or by closing the form. Every long-running loop checks it after
    ''' pumping messages and stops early when it is set.
    ''' </summary>
    Dim bCancel As Boolean = False
    ''' <summary>
    ''' True once /newfilesonly has been handled. RecursiveSearch then keeps only files created
    ''' after dLastDate.
    ''' </summary>
    Dim bNewOnly As Boolean = False
    ''' <summary>
    ''' The cutoff used for /newfilesonly. It is one day before the newest AcquisitionTime in
    ''' Tracks, or a century back when that lookup fails.
    ''' </summary>
    Dim dLastDate As Date
    ''' <summary>
    ''' When true, setting the cancel button caption to "Close" reports back to the player and ends
    ''' the process. AddToLog clears it, and StartSearch clears it again after errors, so errors
    ''' keep the window open.
    ''' </summary>
    Dim bAutoExit As Boolean = False
    ''' <summary>
    ''' Shared configuration file in the all-users application data folder. LoadGlobalSetting and
    ''' SaveGlobalSetting open it through clsAppSettings on every call.
    ''' </summary>
    Public strGlobalSettings As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "AV Soft\AV Mix Master 3.config")
    ''' <summary>
    ''' Set by AddToLog after the first logged error. It makes StartSearch show an error notice, and
    ''' it lets a click on the database label open the log.
    ''' </summary>
    Dim bErrorLog As Boolean = False
    Dim sErrorLogPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "AlbeNor\AlbeNor ErrorLog.txt")
    ''' <summary>
    ''' Only shows the current user's application data folder in a message box, then returns.
    ''' </summary>
    Private Sub DeleteDatabase()
        Dim FolderPath As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        MsgBox(FolderPath)
    End Sub

    ''' <summary>
    ''' Closing the window while a scan is still pumping messages sets the cancel flag, so the
    ''' running loop stops at its next check.
    ''' </summary>
    Private Sub frmUpdateMediaLib_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        bCancel = True
    End Sub

    ''' <summary>
    ''' All the work runs inside Load on the UI thread. The database path must be stored in
    ''' My.Settings.DBName first, because every database method builds its connection string from
    ''' it. The Show and DoEvents calls paint the window before the long blocking scan begins.
    ''' </summary>
    Private Sub frmUpdateMediaLib_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Registers the BASS library before any other BASS call is made.
        BassNet.Registration("user@example.com", "YOUR-BASS-REGISTRATION-KEY")
        Dim sPath As String = LoadGlobalSetting("DBloc")
        lblDBLoc.Text = "Database location: " & sPath
        My.Settings.DBName = sPath
        Application.DoEvents()
        Me.Show()
        Application.DoEvents()
        'Check if this application is already running
        CheckInstanceOfApp()
        ' Runs synchronously. The form stays responsive only through the DoEvents calls inside the
        ' scanning and adding loops.
        StartSearch()
    End Sub

    ''' <summary>
    ''' Returns the named value under HKEY_LOCAL_MACHINE as a string. It returns "" when the key is
    ''' missing, and also when the value is absent, because GetValue falls back to the supplied
    ''' default "".
    ''' </summary>
    Public Function ReadRegistryLocalMachine(ByVal sKey As String, ByVal sValue As String) As String

        Dim regkey As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey(sKey)
        If regkey IsNot Nothing Then
            Dim sPath As String = CStr(regkey.GetValue(sValue, ""))
            Return sPath
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Looks up processes by this executable's file name without its extension. The result includes
    ''' the current process, so a count above one means another copy is already running, and End
    ''' then stops this one at once.
    ''' </summary>
    Private Sub CheckInstanceOfApp()
        Dim ThisProrcess As String
        ThisProrcess = Process.GetCurrentProcess.MainModule.ModuleName
        Dim processname = System.IO.Path.GetFileNameWithoutExtension(ThisProrcess)

        Dim myProcess() As Process
        myProcess = System.Diagnostics.Process.GetProcessesByName(processname)
        If myProcess.Length > 1 Then
            End
        End If
    End Sub

    ''' <summary>
    ''' Starts the player executable found beside this program and passes it two quoted arguments:
    ''' the word ReportBack and the current status text. For example, the status "Finished integrity
    ''' check." becomes "ReportBack" "Finished integrity check.". Nothing is started if that
    ''' executable is missing.
    ''' </summary>
    Private Sub ReportBack()
        Dim args As String = """ReportBack"" """ & Me.lblDescription.Text & """"
        Dim mplayerpath As String = IO.Path.Combine(Application.StartupPath, "AV Mix Master 3.exe")
        If IO.File.Exists(mplayerpath) Then
            System.Diagnostics.Process.Start(mplayerpath, args)
        End If
    End Sub

    ''' <summary>
    ''' Finds the newest AcquisitionTime in Tracks and steps back one day. The overlap means files
    ''' created near the last run are scanned again; AddFilesToDB's URL lookup then skips those
    ''' already stored. Any failure is logged and returns a date 100 years back, so practically
    ''' every file counts as new.
    ''' </summary>
    Private Function GetLastAcquisitionTime() As Date
        Dim dReturnDate As Date
        Try
            Dim dAcquisitionTime As Date

            ' Create connection to database
            Dim adoCn As New OleDb.OleDbConnection()

            Dim adoCmd As New OleDb.OleDbCommand
            Dim adoAdapter As New OleDb.OleDbDataAdapter
            adoCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Settings.DBName

            ' Open connection
            adoCn.Open()

            ' Command to execute
            adoCmd.Connection = adoCn
            ' TOP 1 with a descending sort returns only the single newest acquisition time.
            adoCmd.CommandText = "SELECT TOP 1 Tracks.AcquisitionTime FROM(Tracks) ORDER BY Tracks.AcquisitionTime DESC;"

            dAcquisitionTime = CDate(adoCmd.ExecuteScalar)

            dReturnDate = dAcquisitionTime.AddDays(-1)

        Catch orderException As Exception
            Me.AddToLog(Now.ToString & " - GetLastAcquisitionTime - " & orderException.Message)
            ' A failed lookup must not hide files, so the cutoff falls far enough back to let them
            ' all through.
            dReturnDate = Now.AddYears(-100)
        Finally
        End Try
        Return dReturnDate
    End Function

    ''' <summary>
    ''' Counts the rows in Tracks by ID. StartSearch takes this count before and after adding and
    ''' reports the difference. When an exception is logged, no Return runs, so the function yields
    ''' the Integer default of 0.
    ''' </summary>
    Private Function GetItemCount() As Integer
        Try


            ' Create connection to database
            Dim adoCn As New OleDb.OleDbConnection()

            Dim adoCmd As New OleDb.OleDbCommand
            Dim adoAdapter As New OleDb.OleDbDataAdapter
            adoCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Settings.DBName

            ' Open connection
            adoCn.Open()

            ' Command to execute
            adoCmd.Connection = adoCn


            ' << PHYSICAL TABLE >>
            adoCmd.CommandText = "SELECT COUNT([ID]) FROM(Tracks)"

            Return CInt(adoCmd.ExecuteScalar)

        Catch ex As Exception
            Me.AddToLog(Now.ToString & " - GetItemCount *** " & ex.Message)
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Handles the command-line arguments strictly in order, so switches and folders can be mixed.
    ''' For example, "/newfilesonly C:\Music" sets the cutoff before the folder is scanned. In the
    ''' order "C:\Music /newfilesonly", the folder is scanned while bNewOnly is still False. All
    ''' collected paths are written in one AddFilesToDB call after the loop.
    ''' </summary>
    Private Sub StartSearch()
        Dim NewItemList As New List(Of String)
        Dim iBefore, iAfter As Integer
        Dim s As String
        iBefore = 0
        iAfter = 0

        Me.Show()

        ProgressBar1.Style = ProgressBarStyle.Marquee
        ' The starting count is taken before any argument runs, so the final message can report
        ' how many rows were added.
        iBefore = GetItemCount()
        If My.Application.CommandLineArgs.Count > 0 Then
            For i As Integer = 0 To My.Application.CommandLineArgs.Count - 1
                s = My.Application.CommandLineArgs(i)
                If s.ToLower = "/newfilesonly" Then 'Check newly acquired files only
                    Me.Text = "Search for New Files"
                    lblDescription.Text = "Searching in folder: " & s & " (for new files only)"
                    bNewOnly = True
                    dLastDate = GetLastAcquisitionTime()
                ElseIf s.ToLower = "/integritycheck" Then 'Determine if any entries are missing the file
                    ' The integrity check deletes rows, so the baseline count is taken again
                    ' afterwards. Otherwise the deletions would lower the reported number of added
                    ' files.
                    CheckIntegrity()
                    iBefore = GetItemCount()
                ElseIf s.ToLower = "/autoexit" Then 'Report back to media player and close
                    bAutoExit = True
                ElseIf s.ToLower = "/importwmplib" Then
                    ' ImportWMPLib ends the process with End when it finishes, so later arguments
                    ' are never handled. It returns here only if it was cancelled partway through.
                    bAutoExit = True
                    ImportWMPLib()
                Else
                    lblDescription.Text = "Searching in folder: " & s
                End If

                ' Every argument is tested as a directory, switches included, and only existing
                ' folders are scanned.
                If IO.Directory.Exists(s) Then
                    RecursiveSearch(s, NewItemList)
                End If
            Next
        End If

        ' Runs even when no paths were collected. It still sets up BASS and opens the database
        ' before its loop finds nothing to do.
        If Not bCancel Then AddFilesToDB(NewItemList)
        If Not bCancel Then
            iAfter = GetItemCount()
            lblDescription.Text = "Finished adding files to media library. " & (iAfter - iBefore).ToString & " files were added to the library."
        Else
            lblDescription.Text = "Media addition was cancelled by the user."
        End If
        lblDescription.Text = lblDescription.Text & vbNewLine & vbNewLine & (iAfter - iBefore).ToString & " files were added to the library."

        ' Any logged error cancels auto exit, so the window stays open and the label click can
        ' open the log.
        If bErrorLog Then
            bAutoExit = False
            lblDBLoc.Text = "Some errors were found; see the error log for more details"
        End If
        ' Changing the caption fires btnCancel_TextChanged. When bAutoExit is still set, that
        ' handler reports back and ends the process, so for auto-exit runs this line is the exit
        ' point.
        btnCancel.Text = "Close"

    End Sub

    ''' <summary>
    ''' Loads only ID and URL from Tracks. The command builder needs the primary key in this result
    ''' to generate the DELETE command used by Update. Each row whose URL no longer names an
    ''' existing file is marked deleted in the DataSet, and the database changes only at the single
    ''' Update after the loop.
    ''' </summary>
    Private Sub CheckIntegrity()
        Dim connPlaylists As System.Data.OleDb.OleDbConnection
        Dim ad1 As System.Data.OleDb.OleDbDataAdapter
        Dim cb1 As System.Data.OleDb.OleDbCommandBuilder
        Dim ds1 As System.Data.DataSet
        Dim iCorrect, iIncorrect As Integer
        Dim iResults(0) As Integer
        Dim str As String = ""
        Dim str1 As String
        Dim dr1 As DataRow
        '
        ' Create connection and adapter
        '
        str = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Settings.DBName
        ' Sets the message that StartSearch later replaces. The counts shown during the check stay
        ' on lblItemNum.
        lblDescription.Text = "Checking all database entries for file existance. None-existant entries will be deleted from the database."
        lblItemNum.Text = "Fetching database..."
        Application.DoEvents()
        ds1 = New DataSet()

        connPlaylists = New System.Data.OleDb.OleDbConnection(str)

        ad1 = New System.Data.OleDb.OleDbDataAdapter( _
            "SELECT [ID],[URL] FROM [Tracks]", connPlaylists)

        cb1 = New System.Data.OleDb.OleDbCommandBuilder(ad1)

        'fill dataset normally 
        ad1.Fill(ds1, "Tracks")
        ProgressBar1.Style = ProgressBarStyle.Blocks
        ProgressBar1.Value = 0
        ' One progress step per row, so the bar is full when every row has been checked.
        ProgressBar1.Maximum = ds1.Tables("Tracks").Rows.Count
        ProgressBar1.Step = 1


        For Each dr1 In ds1.Tables("Tracks").Rows
            str1 = dr1.Item("URL")
            ' Only the file's existence is checked. A path on a missing drive or an unreachable
            ' share also counts as missing, and its row is deleted.
            If IO.File.Exists(str1) = False Then
                dr1.Delete()
                iIncorrect += 1
            Else
                iCorrect += 1
            End If
            ProgressBar1.PerformStep()
            lblItemNum.Text = iCorrect.ToString & " item(s) correct; " & iIncorrect.ToString & " item(s) incorrect."
            Application.DoEvents()
            If bCancel Then Exit Sub
        Next

        ' All deletions are written in one Update after a scan that was not cancelled.
        ad1.Update(ds1, "Tracks")

        ' Marks the DataSet's changes as accepted once Update has written them.
        ds1.AcceptChanges()

        connPlaylists.Close()
        lblDescription.Text = "Finished integrity check."
        ' If /autoexit came earlier on the command line, this caption change makes the TextChanged
        ' handler report back and end the process here.
        btnCancel.Text = "Close"
    End Sub

    ''' <summary>
    ''' For each collected path not already in Tracks, opens a BASS stream to read its tags and
    ''' length, builds a row, and writes it with its own Update. Each file is therefore committed
    ''' separately, and a failure is logged against that file only. The whole Tracks table is loaded
    ''' first, so the existence test is an in-memory lookup.
    ''' </summary>
    Private Sub AddFilesToDB(ByVal urlList As List(Of String))
        Dim iLastPosition As Integer = 0
        ' VB array bounds are inclusive, so this holds Count+1 entries. The loop below fills
        ' indices 0 to Count-1 with their own index, so files are added in list order.
        Dim iRandomList(urlList.Count) As Integer
        ' Declare local variables

        Dim retry As Integer = 0
        ' Set when a database error occurred
        Dim bDbError As Boolean = False

        ' Create connection to database
        Dim adoCn As New OleDbConnection()

        Dim adoCmd As New OleDbCommand
        Dim adoAdapter As New OleDbDataAdapter
        Dim dsTracks As New DataSet
        Dim dr As DataRow
        Dim fileURL As String
        Dim sSQL As String
        Dim sConn As String
        Dim ValidExtensions As String = My.Settings.sValidExtensions.ToLower
        Dim sPSMI As String
        Dim iCount As Integer = 0
        Dim i As Integer = 0
        Dim iUserRating As Integer
        Dim iTrackNum As Int16
        Dim iPlayCount As Integer
        Dim iUserEffectiveRating As Integer
        Dim iAutoPlayCount As Integer
        Dim iStartCount As Integer
        Dim dtAcquisitionTime As String
        Dim fileInfoFileSystem As System.IO.FileSystemInfo
        Dim iValue As Integer
        Dim lastPlayed As String


        ProgressBar1.Style = ProgressBarStyle.Blocks
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = urlList.Count
        ProgressBar1.Step = 1
        lblItemNum.Text = "Randomizing items..."
        Application.DoEvents()
        Application.DoEvents()

        For i = 0 To urlList.Count - 1
            iRandomList(i) = i
        Next
        lblDescription.Text = "Waiting to add files to database..."
        lblItemNum.Text = "Waiting to add files..."

        Application.DoEvents()
        Application.DoEvents()

        '*********** BASS START *************
        ' Initialize speaker
        If Not Bass.BASS_Init(-1, 44100, BASSInit.BASS_DEVICE_DEFAULT, Me.Handle, Nothing) Then
            MessageBox.Show("BASS INIT ERROR")
            End
        End If


        ' Load all available plugins
        If (0 = Bass.BASS_PluginLoad("basswma.dll")) Then
            MsgBox("cannot load wma plugin")
        End If
        If (0 = Bass.BASS_PluginLoad("bass_aac.dll")) Then
            MsgBox("cannot load aac plugin")
        End If
        ' Also loads any further plugins found in the application folder.
        Bass.BASS_PluginLoadDirectory(My.Application.Info.DirectoryPath)

        Dim fs As System.IO.FileStream
        Dim strSearchList As String
        sConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Settings.DBName
        adoCn.ConnectionString = sConn
        ' Open connection
        adoCn.Open()

        ' Command to execute
        sSQL = "Select * From Tracks"
        adoCmd.Connection = adoCn
        adoCmd.CommandText = sSQL
        adoAdapter.SelectCommand = adoCmd

        ' Loads every existing row so that duplicates can be found without a query per file.
        adoAdapter.Fill(dsTracks, "Tracks")

        ' The builder derives the INSERT command from the SELECT on Tracks, which lets Update
        ' write the rows added to the DataTable.
        Dim cBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(adoAdapter)
        Dim dv As New DataView(dsTracks.Tables("Tracks"))

        ' DataView.Find searches the sort key, so sorting on URL is required. Find returns -1 when
        ' no row matches. The view follows rows added to the table during this loop, so a path
        ' listed twice, for example a folder given twice, is skipped the second time.
        dv.Sort = "URL"

        For i = 0 To urlList.Count - 1
            fileURL = urlList(iRandomList(i)).ToString
            lblDescription.Text = "Adding " & fileURL
            ' A cancel stops before the current file is written. Files already processed are
            ' committed because each one was updated on its own.
            If bCancel Then Exit Sub
            If dv.Find(fileURL) = -1 Then
                ' Opens a decoding stream only to read tags and the byte length; nothing is
                ' played.
                Dim stream As Integer = Bass.BASS_StreamCreateFile(fileURL, 0, 0, BASSFlag.BASS_DEFAULT)
                Dim tagInfo As TAG_INFO = New TAG_INFO(fileURL)
                Dim RatingPercentage As Integer

                BassTags.BASS_TAG_GetFromFile(stream, tagInfo)

                ' Write tags
                Try

                    dr = dsTracks.Tables("Tracks").NewRow()
                    dr("URL") = fileURL
                    dr("Artist") = tagInfo.artist
                    dr("Title") = tagInfo.title
                    dr("Album") = tagInfo.album
                    dr("AlbumArtist") = tagInfo.albumartist

                    ' A track tag such as "3/12" fails Short.TryParse, so TrackNum stays unset for
                    ' that row instead of raising an error.
                    If tagInfo.track <> "" Then
                        If Short.TryParse(tagInfo.track, iTrackNum) Then
                            Try
                                dr("TrackNum") = iTrackNum
                            Catch ex As Exception
                                MsgBox("hit")

                            End Try
                        End If
                    End If
                    ' Converts the stream's byte length to seconds and formats it through the BASS
                    ' utility class with the "MMSS" pattern.
                    dr("Duration") = Utils.FixTimespan(Bass.BASS_ChannelBytes2Seconds(stream, _
                        Bass.BASS_ChannelGetLength(stream)), "MMSS")
                    ' The year is kept only when it parses as an integer below 3000. For example,
                    ' "1999" is stored, while "1999-05-01" fails to parse and "3010" is too large,
                    ' and both store "".
                    If Integer.TryParse(tagInfo.year, iValue) Then
                        If iValue < 3000 Then
                            dr("ReleaseYear") = tagInfo.year
                        Else
                            dr("ReleaseYear") = ""
                        End If
                    Else
                        dr("ReleaseYear") = ""
                    End If

                    ' Ratings come from the generic tag first, and the WMA shared rating is read
                    ' only when that tag is empty. A number is used for both columns, so "80"
                    ' gives 80 and 80. Text other than "medium", and "0", give 0 and 50, so "good"
                    ' gives 0 and 50. With no rating at all, the columns get 0 and 50.
                    iUserRating = 0
                    iUserEffectiveRating = 50
                    If tagInfo.rating <> "" Then 'Does the file have a rating?
                        Integer.TryParse(tagInfo.rating, RatingPercentage)
                        If RatingPercentage = 0 Then 'Is there a rating number? (50 stars, 100 stars etc.)
                            Select Case tagInfo.rating.ToLower 'If not, get text
                                Case "medium"
                                    iUserRating = 50
                                    iUserEffectiveRating = 50
                                Case Else
                                    iUserRating = 0
                                    iUserEffectiveRating = 50
                            End Select
                        Else
                            iUserRating = RatingPercentage
                            iUserEffectiveRating = RatingPercentage
                        End If
                    ElseIf tagInfo.NativeTag("WM/SharedUserRating") <> "" Then 'Does the file have Native tags?
                        Integer.TryParse(tagInfo.NativeTag("WM/SharedUserRating"), RatingPercentage) '50 stars, 100
                        If RatingPercentage = 0 Then 'Is it a descriptive rating? (medium, good, great etc.)
                            Select Case tagInfo.NativeTag("WM/SharedUserRating").ToLower
                                Case "medium"
                                    iUserRating = 50
                                    iUserEffectiveRating = 50
                                Case Else
                                    iUserRating = 0
                                    iUserEffectiveRating = 50
                            End Select
                        Else
                            iUserRating = RatingPercentage
                            iUserEffectiveRating = RatingPercentage
                        End If

                    Else 'If no rating info, set it to default without user input
                        iUserRating = 0
                        iUserEffectiveRating = 50
                    End If
                    dr("UserRating") = iUserRating
                    dr("UserEffectiveRating") = iUserEffectiveRating
                    dr("PlayCount") = 0
                    dr("AutoPlayCount") = 0
                    dr("StartCount") = 0
                    ' Uses the file's creation time, the same value RecursiveSearch compares
                    ' against the cutoff for /newfilesonly.
                    dr("AcquisitionTime") = System.IO.File.GetCreationTime(fileURL)
                    fileInfoFileSystem = My.Computer.FileSystem.GetFileInfo(fileURL)
                    ' The audio and video settings are plain strings searched for the extension,
                    ' for example ".mp3". Audio without a genre gets "Unknown" and video gets
                    ' "Video". Other types get no Genre value.
                    If My.Settings.audio.Contains(fileInfoFileSystem.Extension.ToLower) Then
                        dr("MediaType") = "audio"
                        If tagInfo.genre.Length > 0 Then
                            dr("Genre") = tagInfo.genre
                        Else
                            dr("Genre") = "Unknown"
                        End If

                    ElseIf My.Settings.video.Contains(fileInfoFileSystem.Extension.ToLower) Then
                        dr("MediaType") = "video"
                        If tagInfo.genre.Length > 0 Then
                            dr("Genre") = tagInfo.genre
                        Else
                            dr("Genre") = "Video"
                        End If

                    Else
                        dr("MediaType") = "other"
                    End If
                    ' A BPM tag that cannot be converted to an Integer throws here. The row is
                    ' then never added, and the catch below logs the error.
                    If tagInfo.bpm <> "" Then dr("BPM") = CInt(tagInfo.bpm)
                    dsTracks.Tables("Tracks").Rows.Add(dr)

                Catch ex As Exception
                    ' After a failure here Rows.Add has not run, but the Update below still runs
                    ' and the file is still counted as added.
                    Me.AddToLog(Now.ToString & " - AddFilesToDB - " & fileURL & " *** " & ex.Message)
                End Try

                Try

                    ' Sends all pending DataTable changes, normally just the row built above.
                    adoAdapter.Update(dsTracks, "Tracks")

                Catch ex As Exception
                    Me.AddToLog(Now.ToString() & " - AddFilesToDB - " & fileURL & " *** " & ex.Message)
                End Try

                ' Counts files that reached this point, not inserts the database confirmed.
                iCount += 1
                ' A stream is freed for each file that was looked at. Files already in the table
                ' never open one.
                Bass.BASS_StreamFree(stream)
            Else
                ' Counts files skipped because their URL is already in Tracks.
                iLastPosition += 1
            End If
            lblItemNum.Text = iCount.ToString & " item(s) added; " & iLastPosition.ToString & " skipped (already in database)"
            ProgressBar1.PerformStep()
            Application.DoEvents()

        Next
        Try

        Catch dbEx As OleDbException

            AddToLog(Now.ToString & " *** " & dbEx.Message)
            bDbError = True

        End Try
        ' Clears the in-memory copy of the table before closing the connection.
        dsTracks.Clear()
        adoCn.Close()

    End Sub

    ''' <summary>
    ''' Reads every item in the Windows Media Player library through WMPLib and inserts the ones
    ''' missing from Tracks. Instead of file tags, it uses the player's own metadata: name, ratings,
    ''' play count and last-played time. It then ends the process with End, unless the user
    ''' cancelled first. Each item is written by its own Update, as in AddFilesToDB.
    ''' </summary>
    Private Sub ImportWMPLib()
        Dim iLastPosition As Integer = 0

        Dim retry As Integer = 0
        ' Set when a database error occurred
        Dim bDbError As Boolean = False

        ' Create connection to database
        Dim adoCn As New OleDbConnection()

        Dim adoCmd As New OleDbCommand
        Dim adoAdapter As New OleDbDataAdapter
        Dim dsTracks As New DataSet
        Dim dr As DataRow
        Dim fileURL As String
        Dim sSQL As String
        Dim sConn As String
        Dim ValidExtensions As String = My.Settings.sValidExtensions.ToLower
        Dim sPSMI As String
        Dim iCount As Integer = 0
        Dim i As Integer = 0
        Dim iUserRating As Int16
        Dim iPlayCount As Integer
        Dim iUserEffectiveRating As Integer
        Dim iAutoPlayCount As Integer
        Dim iStartCount As Integer
        Dim dtAcquisitionTime As String
        Dim fileInfoFileSystem As System.IO.FileSystemInfo
        Dim sMediaType As String
        Dim sGenre As String
        Dim iValue, j, iTrackNum As Integer
        Dim sYear As String

        Dim pls As IWMPPlaylist
        Dim iTagValue As IWMPSyncDevice2
        Dim player As WindowsMediaPlayer = New WindowsMediaPlayer()
        Dim media As IWMPControls2
        Dim fs As System.IO.FileStream
        Dim strSearchList As String
        Dim ahh As Array
        Dim sFullPath As String

        Me.Text = "Import Media Library"
        lblItemNum.Text = "Connecting to media library..."
        Application.DoEvents()

        ' getAll returns the whole library as one playlist, and items are read by index.
        pls = (CType(player, WMPLib.IWMPPlayer4)).mediaCollection.getAll()
        ProgressBar1.Style = ProgressBarStyle.Blocks
        ProgressBar1.Value = 0
        ' One step per library item. Items with an empty source URL take no step, so the bar may
        ' stop short of full.
        ProgressBar1.Maximum = pls.count
        ProgressBar1.Step = 1
        Dim sPath As String
        Dim sTitle As String
        Dim sArtist As String
        Dim sAlbum As String
        Dim sAlbumArtist As String
        Dim sDuration As String
        Dim sFileType As String
        Dim sReleaseYear As String
        Dim sDateAcquired As String
        Dim iStars As Integer
        Dim iPlayCounts As Integer
        Dim iUserAddedRating As Integer
        Dim iEffectiveRating As Integer
        Dim ssGenre As String
        Dim sModified As String
        Dim sSQL2 As String
        sConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Settings.DBName
        adoCn.ConnectionString = sConn
        ' Open connection
        adoCn.Open()

        ' Command to execute
        sSQL = "Select * From Tracks"
        adoCmd.Connection = adoCn
        adoCmd.CommandText = sSQL
        adoAdapter.SelectCommand = adoCmd

        adoAdapter.Fill(dsTracks, "Tracks")

        Dim cBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(adoAdapter)
        Dim dv As New DataView(dsTracks.Tables("Tracks"))

        dv.Sort = "URL"

        For i = 0 To pls.count - 1
            fileURL = pls.Item(i).sourceURL
            If fileURL.Length > 0 Then
                ' The extension is searched for as a substring of the configured extension list.
                If ValidExtensions.Contains(IO.Path.GetExtension(fileURL).ToLower) Then
                    lblDescription.Text = "Adding " & fileURL
                    If bCancel Then Exit Sub
                    If dv.Find(fileURL) = -1 Then
                        Dim RatingPercentage As Integer

                        ' Items with URLs longer than 255 characters and .wpl or .asx playlist
                        ' files jump to the skip label. That label updates the display without
                        ' counting the item as either added or skipped.
                        If fileURL.Length > 255 Or fileURL.ToLower.EndsWith(".wpl") = True Or fileURL.ToLower.EndsWith(".asx") = True Then
                            GoTo skip
                        End If
                        ' Write tags
                        Try
                            ssGenre = ""
                            iValue = 0
                            dr = dsTracks.Tables("Tracks").NewRow()
                            dr("URL") = fileURL
                            ' The strings passed to getItemInfo are Windows Media Player attribute
                            ' names. A missing attribute comes back as "" and falls to the
                            ' defaults below.
                            sArtist = pls.Item(i).getItemInfo("Artist")
                            sTitle = pls.Item(i).name
                            sAlbum = pls.Item(i).getItemInfo("WM/AlbumTitle")
                            sAlbumArtist = pls.Item(i).getItemInfo("WM/AlbumArtist")
                            sDuration = pls.Item(i).durationString
                            ' The track number defaults to 0 when OriginalIndex is empty or not
                            ' numeric, because iValue is reset at the top of each item.
                            If pls.Item(i).getItemInfo("OriginalIndex") <> "" Then
                                If Short.TryParse(pls.Item(i).getItemInfo("OriginalIndex"), iTrackNum) Then
                                    iValue = iTrackNum
                                End If
                            End If
                            sYear = pls.Item(i).getItemInfo("WM/Year")

                            ' Despite its name, iUserEffectiveRating ends up in the UserRating
                            ' column, while the player's UserEffectiveRating goes through
                            ' iEffectiveRating. Both default to 50 when missing or not numeric.
                            If pls.Item(i).getItemInfo("UserRating") <> "" Then
                                If Integer.TryParse(pls.Item(i).getItemInfo("UserRating"), iTrackNum) Then
                                    iUserEffectiveRating = iTrackNum
                                Else
                                    iUserEffectiveRating = 50
                                End If
                            Else
                                iUserEffectiveRating = 50
                            End If
                            If pls.Item(i).getItemInfo("UserEffectiveRating") <> "" Then
                                If Integer.TryParse(pls.Item(i).getItemInfo("UserEffectiveRating"), iTrackNum) Then
                                    iEffectiveRating = iTrackNum
                                Else
                                    iEffectiveRating = 50
                                End If
                            Else
                                iEffectiveRating = 50
                            End If
                            ' The play count defaults to 0 when it is missing or not numeric.
                            ' AutoPlayCount and StartCount always start at 0.
                            If pls.Item(i).getItemInfo("PlayCount") <> "" Then
                                If Integer.TryParse(pls.Item(i).getItemInfo("PlayCount"), iTrackNum) Then
                                    iPlayCount = iTrackNum
                                Else
                                    iPlayCount = 0
                                End If
                            Else
                                iPlayCount = 0
                            End If
                            iAutoPlayCount = 0
                            iStartCount = 0
                            ' The creation date passes through a string here before it is stored
                            ' in AcquisitionTime.
                            sDateAcquired = System.IO.File.GetCreationTime(fileURL)
                            fileInfoFileSystem = My.Computer.FileSystem.GetFileInfo(fileURL)
                            ' Unlike AddFilesToDB, video without a genre gets "Unknown" here.
                            If My.Settings.audio.Contains(fileInfoFileSystem.Extension.ToLower) Then
                                sMediaType = "audio"
                                If pls.Item(i).getItemInfo("Genre") <> "" Then
                                    ssGenre = pls.Item(i).getItemInfo("Genre")
                                Else
                                    ssGenre = "Unknown"
                                End If


                            ElseIf My.Settings.video.Contains(fileInfoFileSystem.Extension.ToLower) Then
                                sMediaType = "video"
                                If pls.Item(i).getItemInfo("Genre") <> "" Then
                                    ssGenre = pls.Item(i).getItemInfo("Genre")
                                Else
                                    ssGenre = "Unknown"
                                End If


                            Else
                                sMediaType = "other"
                            End If

                            dr("PlayCount") = iPlayCount
                            dr("UserEffectiveRating") = iEffectiveRating
                            dr("UserRating") = iUserEffectiveRating
                            dr("Artist") = sArtist
                            dr("Title") = sTitle
                            dr("Album") = sAlbum
                            dr("AlbumArtist") = sAlbumArtist
                            dr("TrackNum") = iValue
                            dr("Duration") = sDuration
                            dr("ReleaseYear") = sYear
                            dr("StartCount") = iStartCount
                            dr("AutoPlayCount") = iAutoPlayCount
                            dr("AcquisitionTime") = sDateAcquired
                            dr("MediaType") = sMediaType
                            dr("Genre") = ssGenre
                            ' LastPlayed is set only when the player reports a value, and stays
                            ' empty otherwise.
                            If pls.Item(i).getItemInfo("UserLastPlayedTime").Length > 0 Then
                                sModified = pls.Item(i).getItemInfo("UserLastPlayedTime")
                                dr("LastPlayed") = sModified
                            End If
                            ' Rows typed "other" are built but never added. The Update below still
                            ' runs and the counter still increases for them.
                            If sMediaType = "audio" Or sMediaType = "video" Then
                                dsTracks.Tables("Tracks").Rows.Add(dr)
                            End If

                        Catch ex As Exception
                            AddToLog(Now.ToString & " - ImportWMPLib - " & fileURL & " *** " & ex.Message)
                            ' The error also appears on the database label, so it is visible
                            ' without opening the log.
                            lblDBLoc.Text = ex.Message
                        End Try

                        Try

                            adoAdapter.Update(dsTracks, "Tracks")
                            iCount += 1
                        Catch ex As Exception
                            AddToLog(Now.ToString & " - ImportWMPLib - " & fileURL & " *** " & ex.Message)
                            lblDBLoc.Text = fileURL & " **** " & ex.Message
                        End Try

                    Else
                        ' The URL is already in Tracks.
                        iLastPosition += 1
                    End If
skip:
                    ' The progress update for both counted items and items skipped by the length
                    ' or playlist check above.
                    lblItemNum.Text = iCount.ToString & " item(s) added; " & iLastPosition.ToString & " skipped (already in database)"
                    ProgressBar1.PerformStep()
                    Application.DoEvents()
                Else
                    ' Cancellation is also checked here, so a long run of non-media items can
                    ' still be stopped.
                    lblDescription.Text = "Skipping (no playable media) " & fileURL
                    ProgressBar1.PerformStep()
                    Application.DoEvents()
                    If bCancel Then Exit Sub
                End If
            End If

        Next
        Try

        Catch dbEx As OleDbException

            bDbError = True
            AddToLog(Now.ToString & " *** " & dbEx.Message)

        End Try
        dsTracks.Clear()
        ' The End statement that follows terminates the process, so StartSearch does not continue
        ' after a completed import.
        adoCn.Close()

        End
    End Sub

    ''' <summary>
    ''' Follows the same steps as ImportWMPLib, but loads only the Tracks rows whose Dirty flag is
    ''' True. Find therefore compares library items against those rows alone, and inserts are
    ''' attempted for everything else. It does not check for empty URLs or skip .wpl and .asx items;
    ''' only URLs over 255 characters are skipped. It ends the process when finished.
    ''' </summary>
    Private Sub ExportWMPLib()
        Dim iLastPosition As Integer = 0

        Dim retry As Integer = 0
        ' Set when a database error occurred
        Dim bDbError As Boolean = False

        ' Create connection to database
        Dim adoCn As New OleDbConnection()

        Dim adoCmd As New OleDbCommand
        Dim adoAdapter As New OleDbDataAdapter
        Dim dsTracks As New DataSet
        Dim dr As DataRow
        Dim fileURL As String
        Dim sSQL As String
        Dim sConn As String
        Dim ValidExtensions As String = My.Settings.sValidExtensions.ToLower
        Dim sPSMI As String
        Dim iCount As Integer = 0
        Dim i As Integer = 0
        Dim iUserRating As Int16
        Dim iPlayCount As Integer
        Dim iUserEffectiveRating As Integer
        Dim iAutoPlayCount As Integer
        Dim iStartCount As Integer
        Dim dtAcquisitionTime As String
        Dim fileInfoFileSystem As System.IO.FileSystemInfo
        Dim sMediaType As String
        Dim sGenre As String
        Dim iValue, j, iTrackNum As Integer
        Dim sYear As String

        Dim pls As IWMPPlaylist
        Dim iTagValue As IWMPSyncDevice2
        Dim player As WindowsMediaPlayer = New WindowsMediaPlayer()
        Dim media As IWMPControls2
        Dim fs As System.IO.FileStream
        Dim strSearchList As String
        Dim ahh As Array
        Dim sFullPath As String

        Me.Text = "Export Media Library"
        lblItemNum.Text = "Connecting to media library..."
        Application.DoEvents()

        pls = (CType(player, WMPLib.IWMPPlayer4)).mediaCollection.getAll()
        ProgressBar1.Style = ProgressBarStyle.Blocks
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = pls.count
        ProgressBar1.Step = 1
        Dim sPath As String
        Dim sTitle As String
        Dim sArtist As String
        Dim sAlbum As String
        Dim sAlbumArtist As String
        Dim sDuration As String
        Dim sFileType As String
        Dim sReleaseYear As String
        Dim sDateAcquired As String
        Dim iStars As Integer
        Dim iPlayCounts As Integer
        Dim iUserAddedRating As Integer
        Dim iEffectiveRating As Integer
        Dim ssGenre As String
        Dim sModified As String
        Dim sSQL2 As String
        sConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Settings.DBName
        adoCn.ConnectionString = sConn
        ' Open connection
        adoCn.Open()

        ' Command to execute
        sSQL = "Select * From Tracks WHERE [Dirty]=True"
        adoCmd.Connection = adoCn
        adoCmd.CommandText = sSQL
        adoAdapter.SelectCommand = adoCmd

        adoAdapter.Fill(dsTracks, "Tracks")

        Dim cBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(adoAdapter)
        Dim dv As New DataView(dsTracks.Tables("Tracks"))
        dv.Sort = "URL"
        For i = 0 To pls.count - 1
            fileURL = pls.Item(i).sourceURL
            If ValidExtensions.Contains(IO.Path.GetExtension(fileURL).ToLower) Then
                lblDescription.Text = "Adding " & fileURL
                If bCancel Then Exit Sub
                If dv.Find(fileURL) = -1 Then
                    Dim RatingPercentage As Integer

                    ' A long URL jumps to the Skip label. That label updates the display without
                    ' counting the item.
                    If fileURL.Length > 255 Then GoTo Skip
                    ' Write tags
                    Try
                        ssGenre = ""
                        iValue = 0
                        dr = dsTracks.Tables("Tracks").NewRow()
                        dr("URL") = fileURL
                        sArtist = pls.Item(i).getItemInfo("Artist")
                        sTitle = pls.Item(i).name
                        sAlbum = pls.Item(i).getItemInfo("WM/AlbumTitle")
                        sAlbumArtist = pls.Item(i).getItemInfo("WM/AlbumArtist")
                        sDuration = pls.Item(i).durationString
                        If pls.Item(i).getItemInfo("OriginalIndex") <> "" Then
                            If Short.TryParse(pls.Item(i).getItemInfo("OriginalIndex"), iTrackNum) Then
                                iValue = iTrackNum
                            End If
                        End If
                        sYear = pls.Item(i).getItemInfo("WM/Year")


                        If pls.Item(i).getItemInfo("UserRating") <> "" Then
                            If Integer.TryParse(pls.Item(i).getItemInfo("UserRating"), iTrackNum) Then
                                iUserEffectiveRating = iTrackNum
                            Else
                                iUserEffectiveRating = 50
                            End If
                        Else
                            iUserEffectiveRating = 50
                        End If
                        If pls.Item(i).getItemInfo("UserEffectiveRating") <> "" Then
                            If Integer.TryParse(pls.Item(i).getItemInfo("UserEffectiveRating"), iTrackNum) Then
                                iEffectiveRating = iTrackNum
                            Else
                                iEffectiveRating = 50
                            End If
                        Else
                            iEffectiveRating = 50
                        End If
                        If pls.Item(i).getItemInfo("PlayCount") <> "" Then
                            If Integer.TryParse(pls.Item(i).getItemInfo("PlayCount"), iTrackNum) Then
                                iPlayCount = iTrackNum
                            Else
                                iPlayCount = 0
                            End If
                        Else
                            iPlayCount = 0
                        End If
                        iAutoPlayCount = 0
                        iStartCount = 0
                        sDateAcquired = System.IO.File.GetCreationTime(fileURL)
                        fileInfoFileSystem = My.Computer.FileSystem.GetFileInfo(fileURL)
                        If My.Settings.audio.Contains(fileInfoFileSystem.Extension.ToLower) Then
                            sMediaType = "audio"
                            If pls.Item(i).getItemInfo("Genre") <> "" Then
                                ssGenre = pls.Item(i).getItemInfo("Genre")
                            Else
                                ssGenre = "Unknown"
                            End If


                        ElseIf My.Settings.video.Contains(fileInfoFileSystem.Extension.ToLower) Then
                            sMediaType = "video"
                            If pls.Item(i).getItemInfo("Genre") <> "" Then
                                ssGenre = pls.Item(i).getItemInfo("Genre")
                            Else
                                ssGenre = "Unknown"
                            End If

                        Else
                            sMediaType = "other"
                        End If

                        dr("PlayCount") = iPlayCount
                        dr("UserEffectiveRating") = iEffectiveRating
                        dr("UserRating") = iUserEffectiveRating
                        dr("Artist") = sArtist
                        dr("Title") = sTitle
                        dr("Album") = sAlbum
                        dr("AlbumArtist") = sAlbumArtist
                        dr("TrackNum") = iValue
                        dr("Duration") = sDuration
                        dr("ReleaseYear") = sYear
                        dr("StartCount") = iStartCount
                        dr("AutoPlayCount") = iAutoPlayCount
                        dr("AcquisitionTime") = sDateAcquired
                        dr("MediaType") = sMediaType
                        dr("Genre") = ssGenre
                        If pls.Item(i).getItemInfo("UserLastPlayedTime").Length > 0 Then
                            sModified = pls.Item(i).getItemInfo("UserLastPlayedTime")
                            dr("LastPlayed") = sModified
                        End If
                        ' As in the import, only audio and video rows are added, while the Update
                        ' and the counter still run for every item that reaches this point.
                        If sMediaType = "audio" Or sMediaType = "video" Then
                            dsTracks.Tables("Tracks").Rows.Add(dr)
                        End If

                    Catch ex As Exception
                        AddToLog(Now.ToString & " - " & fileURL & " *** " & ex.Message)
                        lblDBLoc.Text = fileURL & " **** " & ex.Message
                    End Try

                    Try

                        adoAdapter.Update(dsTracks, "Tracks")
                        iCount += 1
                    Catch ex As Exception
                        AddToLog(Now.ToString & " - " & fileURL & " *** " & ex.Message)
                        lblDBLoc.Text = fileURL & " **** " & ex.Message
                    End Try

                Else
                    iLastPosition += 1
                End If
Skip:
                lblItemNum.Text = iCount.ToString & " item(s) added; " & iLastPosition.ToString & " skipped (already in database)"
                ProgressBar1.PerformStep()
                Application.DoEvents()
            Else
                lblDescription.Text = "Skipping (no playable media) " & fileURL
                ProgressBar1.PerformStep()
                Application.DoEvents()
                If bCancel Then Exit Sub
            End If

        Next
        Try

        Catch dbEx As OleDbException
            AddToLog(Now.ToString & " *** " & dbEx.Message)
            bDbError = True
        End Try
        dsTracks.Clear()
        ' The End statement that follows terminates the process after the connection is closed.
        adoCn.Close()

        End
    End Sub


    ''' <summary>
    ''' Shuffles the array in place, walking from the last index down and swapping each element with
    ''' one at a random index. Random.Next excludes its upper bound, so the random index lies
    ''' between the first index and one below the last. For a three-element array, every swap
    ''' partner is index 0 or 1.
    ''' </summary>
    Private Sub RandomizeArray(ByRef ArrayIn As Integer())
        Dim intQty As Integer ' determines how many times to randomize  
        Dim intRand As Integer ' temp variable used to hold index of array  
        Dim intFirstElement As Integer ' first element value  
        Dim intLastElement As Integer ' last element value  
        Dim intIndex As Integer  ' index counter  
        Dim objRandom As New Random() ' new instance of Random() class from System namespace  

        ' Draws and discards one value from the new generator before the loop.
        objRandom.Next()

        ' get first element value  
        intFirstElement = LBound(ArrayIn)

        ' get last element value  
        intLastElement = UBound(ArrayIn)

        ' loop backwards to randomly reassign array values  
        For intIndex = intLastElement To intFirstElement Step -1

            ' get random element between first & last  
            intRand = objRandom.Next(intFirstElement, intLastElement)

            ' store count value in temp variable  
            intQty = ArrayIn(intRand)

            ' replace current index element with element defined   
            ' by index of current value of intRand  
            ArrayIn(intRand) = ArrayIn(intIndex)

            ' replace element stored where intRand is assigned   
            ' with current element  
            ArrayIn(intIndex) = intQty
        Next
    End Sub

    ''' <summary>
    ''' A running total kept across all recursive calls and all folder arguments, shown in the item
    ''' label while scanning.
    ''' </summary>
    Dim iFoundCount As Integer
    ''' <summary>
    ''' Walks the folder tree depth-first, entering each subfolder as it meets it in the listing,
    ''' and adds every file whose extension appears in the configured extension list. Each level has
    ''' its own Try, so an error such as a denied folder silently ends that level's listing while
    ''' the parent carries on with its other entries. It always returns True, and callers ignore the
    ''' result.
    ''' </summary>
    Private Function RecursiveSearch(ByVal path As String, ByRef urlList As List(Of String)) As Boolean
        Dim itmType As String

        'Search for the files we want
        Dim dirInfo As New System.IO.DirectoryInfo(path)
        Dim fileInfoGeneric As System.IO.FileInfo
        Dim fileInfoFileSystem As System.IO.FileSystemInfo


        Dim fileExtensions As String = My.Settings.sValidExtensions.ToLower


        Try


            For Each fileInfoFileSystem In dirInfo.GetFileSystemInfos()
                If bCancel Then Exit Function

                ' Tests the Directory attribute bit to tell folders from files.
                If (fileInfoFileSystem.Attributes And IO.FileAttributes.Directory) <> 0 Then
                    'Search in the folder
                    RecursiveSearch(fileInfoFileSystem.FullName, urlList)
                Else

                    'Add files
                    If fileInfoFileSystem.Extension <> "" AndAlso fileExtensions.Contains(fileInfoFileSystem.Extension.ToLower) Then
                        ' In new-files-only mode, the file's creation time must be strictly later
                        ' than the cutoff. A file created exactly at dLastDate is left out.
                        If bNewOnly Then
                            If System.IO.File.GetCreationTime(fileInfoFileSystem.FullName.ToString) > dLastDate Then
                                urlList.Add(fileInfoFileSystem.FullName.ToString)
                                iFoundCount += 1
                            End If
                        Else
                            urlList.Add(fileInfoFileSystem.FullName.ToString)
                            iFoundCount += 1
                        End If
                        ' The item label updates only when a file matches an extension, and
                        ' DoEvents here keeps the Cancel button responsive during long scans.
                        lblItemNum.Text = iFoundCount.ToString & " items found"
                        Application.DoEvents()
                    End If
                End If
            Next


        Catch myException As Exception

        End Try

        Return True

    End Function

    ''' <summary>
    ''' One button serves as both Cancel and Close. Once the caption reads "Close", clicking closes
    ''' the form. Otherwise the click sets the cancel flag, which the running loop sees at its next
    ''' check. Because the work runs inside Load, the click is handled only during a DoEvents call.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If btnCancel.Text = "Close" Then Me.Close()
        bCancel = True
    End Sub

    ''' <summary>
    ''' Fires when the code sets the caption to "Close". With auto exit still on, it starts the
    ''' player with the status text and then ends the process at once.
    ''' </summary>
    Private Sub btnCancel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.TextChanged
        If btnCancel.Text = "Close" And bAutoExit Then
            ReportBack()
            End
        End If
    End Sub

    ''' <summary>
    ''' Opens the shared configuration file, stores the value under the key and writes the file. Any
    ''' exception is swallowed, and the result is False.
    ''' </summary>
    Public Function SaveGlobalSetting(ByVal sKey As String, ByVal sValue As String) As Boolean
        Try
            Dim myAppSettings As clsAppSettings = New clsAppSettings(strGlobalSettings, True)
            myAppSettings.Item(sKey, Nothing) = sValue
            myAppSettings.WriteSettings()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns "" on any exception. That includes calling ToString on a Nothing result, so a
    ''' missing value reaches Load as an empty database path.
    ''' </summary>
    Public Function LoadGlobalSetting(ByVal sKey As String) As String
        Try
            Dim sValue As String = ""
            Dim myAppSettings As clsAppSettings = New clsAppSettings(strGlobalSettings, True)
            sValue = myAppSettings.Item(sKey, Nothing).ToString
            Return sValue
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Creates the log folder before the first write. WriteAllText with append set to True then
    ''' creates the log file or adds a line to it. Each call also sets bErrorLog and clears
    ''' bAutoExit, so a run that hit errors stays on screen.
    ''' </summary>
    Public Sub AddToLog(ByVal sErrorMessage As String)
        If Not IO.File.Exists(sErrorLogPath) Then
            My.Computer.FileSystem.CreateDirectory(IO.Path.GetDirectoryName(sErrorLogPath))
        End If
        My.Computer.FileSystem.WriteAllText(sErrorLogPath, sErrorMessage & vbCrLf, True)
        bErrorLog = True
        bAutoExit = False
    End Sub

    Private Sub lblDBLoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDBLoc.Click
        ' Opens the log with the program associated with text files, but only after an error has
        ' been logged.
        If bErrorLog Then System.Diagnostics.Process.Start(sErrorLogPath)
    End Sub
End Class
