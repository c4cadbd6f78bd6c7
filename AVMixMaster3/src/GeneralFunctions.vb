' Shared helpers for a media player's track library and user interface, kept in a module whose
' constructor runs before any member is first used. The constructor finds the Jet .mdb media
' library and builds strConn, and each database helper below opens its own short-lived OleDb
' connection from it. Tracks enter the Tracks table through AddFilesToDB, which reads tags and
' duration with BASS. They leave it as ListViewItems through the MakeLvItem overloads, or as Tags
' and AlbumTags objects that merge database rows, file tags and album-art file lookups. Ratings
' are stored as numbers from 0 to 99, shown as one to five stars by InterpretRating and the
' Translate functions, with 50 as the neutral effective rating. The rest formats images, text and
' times, reads and writes the global settings file, and runs the version check that can hand over
' to an external updater.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Threading
Imports Un4seen.Bass.AddOn.Tags
Imports Un4seen.Bass
Imports Gma.UserActivityMonitor

Public Module GeneralFunctions
    ''' <summary>
    ''' Holds only the most recent save thread; each SaveTagsToDB call replaces the reference while
    ''' earlier threads keep running on their own.
    ''' </summary>
    Dim dbThread As Thread
    Public WebServerThread As Thread
    Private upd As New Updates
    Public fKiosk As New frmKiosk
    ''' <summary>
    ''' One preview form instance is created here and reused by every PreListen call instead of
    ''' opening a new window per track.
    ''' </summary>
    Private fPreview As New frmPreview

    Public fMediaTreeView As New frmMediaTreeView
    Public fQueueForm As New frmQueue
    Public fRemoteControlCommands As New frmRemoteControlCommands

    Public sAlbumArtURL As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "AlbumArt.jpg")
    Public sAlbumArtURLSave As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "AlbumArtSave.jpg")
    Public bAutoFillActive As Boolean = False
    Public iPlayerThatNeedsTrack As Integer = 0 'when 1 = PlayerA, 2 = PlayerB
    ''' <summary>
    ''' Both stay empty until the module constructor resolves the library path. The runtime runs
    ''' that constructor before any member of the module is first used, so every helper that opens
    ''' strConn sees the resolved value.
    ''' </summary>
    Public sMediaLibDB As String = ""
    Public strConn As String = ""
    ''' <summary>
    ''' Shared column list for SELECT statements built from it; AddFilesToDB declares a local of the
    ''' same name, which hides this field inside that method.
    ''' </summary>
    Public strSELECT As String = "[Artist],[Title],[URL],[Duration],[UserRating],[UserEffectiveRating],[MediaType],[Album],[PlayCount],[AutoPlayCount],[TrackNum],[AcquisitionTime]"
    Public AutoFillArray As New ArrayList
    Public iDBLatestID As Integer = 0
    ''' <summary>
    ''' The global config lives in the common (all users) application-data folder, not the per-user
    ''' one, so every account on the machine shares the saved library location and update settings.
    ''' </summary>
    Public strGlobalSettings As String = IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "AV Soft\AV Mix Master 3.config")
    Public ytMatches As New Dictionary(Of String, YoutubeTrack)
    ''' <summary>
    ''' These initializers run before the constructor body; on a first run the constructor reads the
    ''' same settings again after My.Settings.Upgrade so the colors reflect upgraded values.
    ''' </summary>
    Public cBackColor As Color = My.Settings.ColorBack1
    Public cBackColor2 As Color = My.Settings.ColorBack2
    Public cLVBackColor As Color = My.Settings.ColorListView
    Public cKioskColor As Color = My.Settings.ColorKiosk1
    Public cKioskColor2 As Color = My.Settings.ColorKiosk2
    Public cActivePlayerColor As Color = My.Settings.ColorPlayerActive
    Public cInactivePlayerColor As Color = Color.OrangeRed
    ''' <summary>
    ''' Chain of derived objects: the built-in background image is copied into a Bitmap, which a
    ''' tiling TextureBrush then paints with. The constructor may replace all three from a user
    ''' gradient file, and the three must be replaced together to stay consistent.
    ''' </summary>
    Public cGradient As Image = My.Resources.ResourcesImages.background12
    Public colorbars As Image = New Bitmap(cGradient)
    Public backgroundBrush As Brush = New TextureBrush(colorbars, Drawing2D.WrapMode.Tile)

    Public MyWatcher As New List(Of IO.FileSystemWatcher)
    Public bIsUserRegistered As Boolean = False
    Public bFirstRun As Boolean = False

    Public sNowPlaying As String = ""
    Public sComingUp As String = ""
    Public bShowToolStripText As Boolean = My.Settings.ToolBarSizeLarge

    Public sLastAddPlayList As String = ""

    Public bAbnormalShutdown As Boolean = True
    Public IsExiting As Boolean = False
    Public bStopWebServer As Boolean = False
    Public bGapless As Boolean = False

    Public lstInternetChannels As New RadioChannels.Channels

    ''' <summary>
    ''' Module constructor. Order matters: field initializers have already read My.Settings, so on a
    ''' first run the settings are upgraded and every color and brush is rebuilt. Then the user
    ''' gradient is applied, the config folder is made, the database file is chosen or created, and
    ''' only then is strConn built and saved.
    ''' </summary>
    Sub New()
        ' Registers the BASS library before any other BASS call in this module, since later
        ' methods open streams through it.
        Un4seen.Bass.BassNet.Registration("user@mail.example", "YOUR-BASS-REGISTRATION-KEY")

        bFirstRun = My.Settings.FirstRun
        If bFirstRun = True Then
            My.Settings.Upgrade()
            cBackColor = My.Settings.ColorBack1
            cBackColor2 = My.Settings.ColorBack2
            cLVBackColor = My.Settings.ColorListView
            cKioskColor = My.Settings.ColorKiosk1
            cKioskColor2 = My.Settings.ColorKiosk2
            cActivePlayerColor = My.Settings.ColorPlayerActive
            cInactivePlayerColor = Color.OrangeRed
            cGradient = My.Resources.ResourcesImages.background12
            colorbars = New Bitmap(cGradient)
            backgroundBrush = New TextureBrush(colorbars, Drawing2D.WrapMode.Tile)
            ' Read again after Upgrade, so bFirstRun reflects the value carried over from the
            ' earlier settings rather than the default that triggered this branch.
            bFirstRun = My.Settings.FirstRun
        End If
        ' A non-empty UserGradientFileName whose file exists overrides the built-in background; a
        ' missing file is ignored and the default image stays in use.
        If My.Settings.UserGradientFileName.Length > 0 Then
            If File.Exists(My.Settings.UserGradientFileName) Then
                colorbars = New Bitmap(My.Settings.UserGradientFileName)
                cGradient = colorbars
                backgroundBrush = New TextureBrush(colorbars, Drawing2D.WrapMode.Tile)
            End If
        End If

        Dim sGlobalConfigFile As String
        Try
            ' Only the folder is created here; the config file itself appears later when
            ' SaveGlobalSetting writes through clsAppSettings. A failure shows a message, and
            ' construction continues.
            If File.Exists(strGlobalSettings) = False Then
                My.Computer.FileSystem.CreateDirectory(IO.Path.GetDirectoryName(strGlobalSettings))
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "Could not create settings file")
            WriteErrorToEvent(ex)
        End Try
        ' Template database: medialibrary_empty.mdb in the program folder by default, replaced by
        ' medialibrary.mdb when that file sits next to the program. The template is only copied
        ' from, never opened.
        sGlobalConfigFile = Path.Combine(My.Application.Info.DirectoryPath, "medialibrary_empty.mdb")
        Dim sNewFile As String = ""
        Dim sGlobalDB As String = ""
        ' Three cases follow. A saved location whose file exists is used as is. A saved location
        ' that is gone falls back to medialibrary.mdb in the common application-data folder,
        ' copying the template there if needed. No saved location takes the same fallback path.
        sGlobalDB = LoadGlobalSetting("DBloc")
        If IO.File.Exists(Path.Combine(My.Application.Info.DirectoryPath, "medialibrary.mdb")) Then
            sGlobalConfigFile = IO.Path.Combine(My.Application.Info.DirectoryPath, "medialibrary.mdb")
        End If
        If sGlobalDB.Length > 0 Then
            If IO.File.Exists(sGlobalDB) Then
                sMediaLibDB = sGlobalDB
            Else
                sNewFile = IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "AV Soft\medialibrary.mdb")
                Try
                    If Not My.Computer.FileSystem.DirectoryExists(IO.Path.GetDirectoryName(sNewFile)) Then My.Computer.FileSystem.CreateDirectory(IO.Path.GetDirectoryName(sNewFile))
                    ' The copy happens only when the fallback file is absent, so an existing
                    ' library there is never overwritten by the template.
                    If Not IO.File.Exists(sNewFile) Then File.Copy(sGlobalConfigFile, sNewFile)
                    sMediaLibDB = sNewFile
                Catch ex As Exception
                    ' If the folder creation or copy throws, the assignment after the copy is
                    ' skipped and sMediaLibDB keeps its earlier value, which is empty here, so
                    ' strConn ends up with an empty Data Source.
                    MsgBox("Error creating new database")
                End Try
            End If
        Else
            sNewFile = IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "AV Soft\medialibrary.mdb")
            sMediaLibDB = sNewFile
            ' The empty Then branch is intended: an existing fallback file is used unchanged, and
            ' only a missing one receives a copy of the template.
            If IO.File.Exists(sNewFile) Then
            Else
                Try
                    If Not My.Computer.FileSystem.DirectoryExists(IO.Path.GetDirectoryName(sMediaLibDB)) Then My.Computer.FileSystem.CreateDirectory(IO.Path.GetDirectoryName(sMediaLibDB))
                    File.Copy(sGlobalConfigFile, sNewFile)
                Catch ex As Exception
                    MsgBox("Error creating new database")
                End Try
            End If
        End If

        ' The Jet 4.0 OLE DB provider opens .mdb files; this string is built once, and every
        ' method below connects with it.
        strConn = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source = " & sMediaLibDB & ";"

        ' Written back on every start, so a fallback path chosen above becomes the saved location
        ' for the next run.
        SaveGlobalSetting("DBLoc", sMediaLibDB)

        ' An empty DownloadURL is taken to mean the settings file has never been initialised, so
        ' the download address, install folder (the program folder) and Encrypted flag are written
        ' together; the 0 is passed as the string "0".
        If LoadGlobalSetting("DownloadURL").Length = 0 Then
            SaveGlobalSetting("DownloadURL", "http://www.vendor.example/download/AVMM3/avmm3update.zip")
            SaveGlobalSetting("InstallPath", My.Application.Info.DirectoryPath)
            SaveGlobalSetting("Encrypted", 0)
        End If
    End Sub
    Public Sub WriteErrorToEvent(ByVal ex As Exception)

    End Sub
    ''' <summary>
    ''' Builds a detached DataSet holding one empty "Tracks" table whose typed columns follow the
    ''' library's Tracks fields plus a Boolean Dirty flag. Nothing here touches the database;
    ''' callers add the rows. Duration is text, the same "MMSS"-formatted string that AddFilesToDB
    ''' stores.
    ''' </summary>
    Public Function BuildDataTable() As DataSet
        Dim myDataSet As New DataSet("Tracks")
        Dim myDataTable As New DataTable("Tracks")
        myDataSet.Tables.Add(myDataTable)
        myDataTable.Columns.Add("ID", GetType(System.Int32))
        myDataTable.Columns.Add("URL", GetType(System.String))
        myDataTable.Columns.Add("Artist", GetType(System.String))
        myDataTable.Columns.Add("TrackNum", GetType(System.Int32))
        myDataTable.Columns.Add("Title", GetType(System.String))
        myDataTable.Columns.Add("Album", GetType(System.String))
        myDataTable.Columns.Add("AlbumArtist", GetType(System.String))
        myDataTable.Columns.Add("Genre", GetType(System.String))
        myDataTable.Columns.Add("Duration", GetType(System.String))
        myDataTable.Columns.Add("UserRating", GetType(System.Int32))
        myDataTable.Columns.Add("UserEffectiveRating", GetType(System.Int32))
        myDataTable.Columns.Add("PlayCount", GetType(System.Int32))
        myDataTable.Columns.Add("AutoPlayCount", GetType(System.Int32))
        myDataTable.Columns.Add("StartCount", GetType(System.Int32))
        myDataTable.Columns.Add("AcquisitionTime", GetType(System.DateTime))
        myDataTable.Columns.Add("ReleaseYear", GetType(System.String))
        myDataTable.Columns.Add("MediaType", GetType(System.String))
        myDataTable.Columns.Add("BPM", GetType(System.Int32))
        myDataTable.Columns.Add("MarkerStart", GetType(System.Int32))
        myDataTable.Columns.Add("MarkerEnd", GetType(System.Int32))
        myDataTable.Columns.Add("LastPlayed", GetType(System.DateTime))
        myDataTable.Columns.Add("FavoredBy", GetType(System.String))
        myDataTable.Columns.Add("Dirty", GetType(Boolean))

        Return myDataSet
    End Function
    ''' <summary>
    ''' Saves on a new background thread at below-normal priority so the caller is not blocked; a
    ''' Nothing tag is ignored. Each call starts a separate thread, so several saves can run at the
    ''' same time against the same .mdb file.
    ''' </summary>
    Public Sub SaveTagsToDB(ByVal mTag As GeneralFunctions.Tags)
        If mTag Is Nothing = False Then
            Dim newSave As New SavePlayInfo(mTag, True, False)
            dbThread = New Thread(AddressOf newSave.SaveToDB)
            dbThread.Name = "DB Update"
            dbThread.Priority = ThreadPriority.BelowNormal
            dbThread.Start()
        End If
    End Sub

    ''' <summary>
    ''' Runs one non-query statement as given. With Try/Finally and no Catch, any database error
    ''' reaches the caller after the connection is closed, so the result is True or an exception,
    ''' never False. Text values placed into sSQL need MakeSaveForDBUse first.
    ''' </summary>
    Public Function PerformSQLCommand(ByVal sSQL As String) As Boolean
        Dim myConnect As New OleDbConnection
        Dim myCommand As New OleDbCommand

        myConnect.ConnectionString = strConn
        Try
            myConnect.Open()
            myCommand.Connection = myConnect
            myCommand.CommandText = sSQL
            myCommand.ExecuteNonQuery()
            Return True
        Finally
            myConnect.Close()
            myConnect.Dispose()
            myCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored PageNumber for a genre. A genre with no row makes ExecuteScalar return
    ''' Nothing, which converts to 0; any exception also leaves 0. A Nothing genre is looked up as
    ''' "".
    ''' </summary>
    Public Function GetNextPageForInternetGenre(ByVal Genre As String) As Integer
        Dim myConnect As New OleDbConnection
        Dim myCommand As New OleDbCommand
        Dim iPageNumber As Integer = 0
        Try
            myConnect.ConnectionString = strConn
            myConnect.Open()
            myCommand.Connection = myConnect
            myCommand.CommandText = "SELECT PageNumber FROM InternetSuggestions WHERE Genre=?;"
            myCommand.Parameters.AddWithValue("@Genre", If(Genre, ""))
            iPageNumber = myCommand.ExecuteScalar
            myConnect.Close()
            myConnect.Dispose()
            myCommand.Dispose()
        Catch ex As Exception

        End Try
        Return iPageNumber
    End Function

    ''' <summary>
    ''' Upsert: a reader first checks whether the genre has a row, then either UPDATE or INSERT runs
    ''' on the same command. OleDb binds ? placeholders by position, not by name, so the parameters
    ''' are cleared and re-added in each statement's order: PageNumber then Genre for UPDATE, Genre
    ''' then PageNumber for INSERT. Swapping two AddWithValue calls would bind the values to the
    ''' wrong columns.
    ''' </summary>
    Public Sub SaveNextPageForInternetGenre(ByVal Genre As String, ByVal NextPageNumber As Integer)
        Dim myConnect As New OleDbConnection
        Dim myCommand As New OleDbCommand
        Dim strsql As String = ""
        Dim AlreadyPresent As Boolean = False
        Try
            myConnect.ConnectionString = strConn
            myConnect.Open()
            myCommand.Connection = myConnect
            strsql = "SELECT PageNumber FROM InternetSuggestions WHERE Genre=?"
            myCommand.CommandText = strsql
            myCommand.Parameters.AddWithValue("@Genre", If(Genre, ""))
            Dim myOleDbDataReader As OleDbDataReader = myCommand.ExecuteReader
            If myOleDbDataReader.HasRows = True Then AlreadyPresent = True
            ' The reader must be closed before the same connection runs another command; ADO.NET
            ' refuses a second command while a reader is open on it.
            myOleDbDataReader.Close()
            If AlreadyPresent = True Then
                strsql = "UPDATE [InternetSuggestions] SET [PageNumber]=? WHERE [Genre]=?"
                myCommand.CommandText = strsql
                myCommand.Parameters.Clear()
                myCommand.Parameters.AddWithValue("@PageNumber", NextPageNumber)
                myCommand.Parameters.AddWithValue("@Genre", If(Genre, ""))
                myCommand.ExecuteScalar()
            Else
                myCommand.CommandText = "INSERT INTO [InternetSuggestions] ([Genre],[PageNumber]) VALUES (?,?)"
                myCommand.Parameters.Clear()
                myCommand.Parameters.AddWithValue("@Genre", If(Genre, ""))
                myCommand.Parameters.AddWithValue("@PageNumber", NextPageNumber)

                myCommand.ExecuteScalar()
            End If
        Catch ex As Exception

        End Try
        myConnect.Dispose()
        myCommand.Dispose()
    End Sub

    ''' <summary>
    ''' Deletes History rows older than 30 days. Jet evaluates Date() and DateAdd on the database
    ''' side, so the cutoff is midnight 30 days before today: run on 31 March, rows with a PlayDate
    ''' before 1 March are removed.
    ''' </summary>
    Public Sub DeleteHistory()
        Try
            Dim myRecord As Integer = 0
            Dim strSQL As String = "DELETE * FROM History WHERE (((History.PlayDate)<DateAdd(""d"",-30,Date())));"

            Dim myConnection As New OleDbConnection
            Dim myCommand As New OleDbCommand

            myConnection.ConnectionString = strConn
            myConnection.Open()
            myCommand.Connection = myConnection
            myCommand.CommandText = strSQL
            myRecord = myCommand.ExecuteNonQuery

            myCommand.Dispose()
            myConnection.Close()
            myConnection.Dispose()

        Catch ex As Exception
            WriteErrorToEvent(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Downloads the resource into a MemoryStream one byte at a time, rewinds it and decodes it.
    ''' Image.FromStream needs its stream to stay open for the life of the image, and the
    ''' MemoryStream is left open for that reason. An empty download, undecodable data, a bad URI or
    ''' a network error leads to a return of Nothing.
    ''' </summary>
    Public Function LoadImage(ByVal link As String) As Image
        Dim ibyte As Integer
        Dim myMemoryStream As MemoryStream
        Try
            Dim myUri As New Uri(link)
            Dim sw As New Net.WebClient

            Dim myStream As Stream = sw.OpenRead(myUri)
            myMemoryStream = New MemoryStream
            ibyte = myStream.ReadByte
            Do While ibyte <> -1
                myMemoryStream.WriteByte(CByte(ibyte))
                ibyte = myStream.ReadByte
            Loop
            myStream.Close()
            sw.Dispose()
            myMemoryStream.Seek(0, SeekOrigin.Begin)
            If myMemoryStream.Length > 0 Then
                Try
                    Dim myImage As Image = Image.FromStream(myMemoryStream)
                    Return myImage
                Catch ex As Exception

                End Try
            End If
            sw.Dispose()
        Catch ex As Exception
            WriteErrorToEvent(ex)
        End Try

    End Function
    Public Sub NotYetImplemented()
        MessageBox.Show("Not yet implemented", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Returns the Tracks row for a URL only when exactly one row matches; zero rows, duplicate
    ''' rows or any error give Nothing, which MakeLvItem(String) takes as "not in the library" and
    ''' then reads the file itself.
    ''' </summary>
    Private Function CheckDBForURL(ByVal sURL As String) As DataRow
        Dim strURL As String = ""
        Dim myDataRow As DataRow = Nothing
        Try

            Dim myDataSet As New DataSet("Tracks")
            Dim myConnection As OleDbConnection = New OleDbConnection(strConn)
            Dim myDataAdapter As New OleDbDataAdapter("SELECT * FROM [Tracks] WHERE [URL]=?", myConnection)
            myDataAdapter.SelectCommand.Parameters.AddWithValue("@URL", If(sURL, ""))

            myDataAdapter.Fill(myDataSet, "Tracks")

            myConnection.Close()
            myConnection.Dispose()

            If myDataSet.Tables("Tracks").Rows.Count = 1 Then
                myDataRow = myDataSet.Tables("Tracks").Rows(0)
            End If
        Catch ex As Exception
            myDataRow = Nothing
        End Try
        Return myDataRow
    End Function

    ''' <summary>
    ''' Builds a list row from a Tags object along three paths. A file that is not on disk is built
    ''' purely from the tag fields. A file with a library row is built from that row. When the file
    ''' exists but the query finds no row, execution reaches the end of the function and it returns
    ''' Nothing; errors also give Nothing.
    ''' </summary>
    Public Function MakeLvItem(ByVal mTag As Tags) As ListViewItem
        Dim sURL As String = mTag.URL
        Dim sAlbum As String = ""
        Dim iTrackNum As Integer() = {0}
        Dim mItem As New ListViewItem
        ' Columns here run Artist, Title, Duration, rating, a type label ("Youtube" in green or
        ' "Unknown" in orange), TrackNum, PlayCount and LastPlayDate, with the request line added
        ' after them for user requests.
        If Not File.Exists(mTag.URL) Then
            mItem.Text = mTag.Artist
            mItem.SubItems.Add(mTag.Title)
            mItem.Tag = mTag.URL
            mItem.SubItems.Add(mTag.Duration)
            mItem.SubItems.Add(mTag.UserEffectiveRating)
            If mTag.IsYoutubeVideo = True Then
                mItem.SubItems.Add("Youtube").ForeColor = Color.LightGreen
            Else
                mItem.SubItems.Add("Unknown").ForeColor = Color.Orange
            End If
            mItem.SubItems.Add(mTag.TrackNum)
            mItem.SubItems.Add(mTag.PlayCount)
            mItem.SubItems.Add(mTag.LastPlayDate)
            If mTag.IsUserRequest = True Then
                mItem.SubItems.Add(mTag.RequestLineComplete)
                ' Requests are recolored light green across every subitem so they stand out in the
                ' list.
                mItem = MakeLvItemColored(mItem, Color.LightGreen)
            End If
            Return mItem
        End If
        Try
            Dim myDataSet As New DataSet("Tracks")
            Dim myConnection As OleDbConnection = New OleDbConnection(strConn)
            Dim myDataAdapter As New OleDbDataAdapter("SELECT * FROM [Tracks] WHERE [URL]=?", myConnection)
            myDataAdapter.SelectCommand.Parameters.AddWithValue("@URL", If(sURL, ""))

            myDataAdapter.Fill(myDataSet, "Tracks")

            myConnection.Close()
            myConnection.Dispose()
            myDataAdapter.Dispose()

            ' More than one matching row is accepted here and the first is used, unlike
            ' CheckDBForURL, which insists on exactly one.
            If myDataSet.Tables("Tracks").Rows.Count > 0 Then
                Dim dr_computer = myDataSet.Tables("Tracks").Rows(0)
                mItem = MakeLvItem(dr_computer)
                If mTag.IsUserRequest = True Then
                    ' Index 7 is the last column that MakeLvItem(DataRow) adds, the play-count and
                    ' date-added info text; for a request it is replaced with the request line.
                    mItem.SubItems(7).Text = mTag.RequestLineComplete
                    mItem = MakeLvItemColored(mItem, Color.LightGreen)
                    Return mItem
                Else
                    ' A non-request drops the row-built item and rebuilds through the string
                    ' overload, which repeats the lookup through CheckDBForURL. With duplicate
                    ' rows for the URL that lookup finds no single row, so the item is then built
                    ' from the file's own tags.
                    Return MakeLvItem(mTag.URL)
                End If
            End If

            myDataSet.Dispose()

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A library row always wins; otherwise a temporary BASS stream supplies the tags and the
    ''' length, and it is freed before returning. Columns: artist, title, duration, an "EXT" label
    ''' in the rating column, album or "Video" or "Other", track number, a play count of 0, and the
    ''' file creation time.
    ''' </summary>
    Public Function MakeLvItem(ByVal sURL As String) As ListViewItem

        Dim mItem As New ListViewItem

        Dim dr As DataRow = CheckDBForURL(sURL)
        If dr Is Nothing = False Then
            Return MakeLvItem(dr)
        End If

        Dim mHandle As Long = Un4seen.Bass.Bass.BASS_StreamCreateFile(sURL, 0, 0, BASSFlag.BASS_DEFAULT)

        Dim TAG As New Un4seen.Bass.AddOn.Tags.TAG_INFO(sURL)
        Dim ntv As String
        Dim sAlbum As String
        Dim sTitle As String
        Dim iTrackNum As Short

        BassTags.BASS_TAG_GetFromFile(mHandle, TAG)

        For Each ntv In TAG.NativeTags
        Next
        ' sAlbum first holds the artist and is reused for the album further down.
        sAlbum = TAG.artist
        sTitle = TAG.title
        If sAlbum = "" Then
            If InStr(sTitle, "-") > 0 Then
                ' InStr is 1-based. For "Band - Song" it returns 6, so Substring(0, 5).Trim gives
                ' "Band" as the artist and Substring(6).Trim gives "Song" as the title. Without a
                ' hyphen the artist becomes "[Untitled]" and the title is kept whole.
                sAlbum = sTitle.Substring(0, InStr(sTitle, "-") - 1).Trim
                sTitle = sTitle.Substring(InStr(sTitle, "-")).Trim
            Else
                sAlbum = "[Untitled]"
            End If
        End If
        mItem.Text = sAlbum
        mItem.SubItems.Add(sTitle)
        mItem.Tag = sURL
        mItem.SubItems.Add(Un4seen.Bass.Utils.FixTimespan(Bass.BASS_ChannelBytes2Seconds(mHandle, Bass.BASS_ChannelGetLength(mHandle)), "MMSS"))
        mItem.SubItems.Add("EXT").ForeColor = Color.LightBlue
        ' Must be False for the per-subitem ForeColor and Font set in this method to show;
        ' otherwise WinForms paints every subitem in the item's own style.
        mItem.UseItemStyleForSubItems = False
        mItem.SubItems(3).Font = New Font("Tahoma", 12)
        Dim mInfo As FileSystemInfo = My.Computer.FileSystem.GetFileInfo(sURL)
        ' Extension includes its leading dot and is lowercased before it is looked up in the audio
        ' and video extension settings.
        If My.Settings.audio.Contains(mInfo.Extension.ToLower) Then
            sAlbum = TAG.album
            If sAlbum = "" Then sAlbum = "[Untitled]"
            mItem.SubItems.Add(sAlbum)
            If TAG.track <> "" Then
                Try
                    ' CShort throws on text that is not a whole number, such as a "3/12"
                    ' track/total tag, which leaves the track number at 0.
                    iTrackNum = CShort(TAG.track)
                Catch ex As Exception
                    iTrackNum = 0
                End Try

            End If
        ElseIf My.Settings.video.Contains(mInfo.Extension.ToLower) Then

            mItem.SubItems.Add("Video").ForeColor = Color.LightGreen
            iTrackNum = 0
        Else
            mItem.SubItems.Add("Other").ForeColor = Color.Red
            iTrackNum = 0
        End If
        mItem.SubItems.Add(iTrackNum)
        Dim iUserPlayCount As Short = 0
        mItem.SubItems.Add(iUserPlayCount)
        mItem.SubItems.Add(System.IO.File.GetCreationTime(sURL))

        Bass.BASS_StreamFree(mHandle)

        Return mItem
    End Function

    ''' <summary>
    ''' Wrapping one URL in a list makes the list overload select only that row instead of loading
    ''' the whole Tracks table.
    ''' </summary>
    Public Sub AddFilesToDB(ByVal url As String)
        Dim urlList As New List(Of String)
        urlList.Add(url)
        AddFilesToDB(urlList)
        urlList = Nothing
    End Sub

    Public Sub DelFilesFromDB(ByVal url As String)
        Dim myConnect As New OleDbConnection
        Dim myCommand As New OleDbCommand
        Dim myAdapter As New OleDbDataAdapter
        Dim myDataSet As New DataSet
        Dim mxCount As Integer = 0
        Try
            Dim sConString As String = (strConn)

            myConnect.ConnectionString = sConString

            myConnect.Open()
            Dim strSQL As String
            ' An existing folder path deletes only a row whose URL equals it exactly. Otherwise
            ' the LIKE pattern also removes rows under that path: for "D:\Music\Old" it matches
            ' "D:\Music\Old\a.mp3" but not "D:\Music\Older\b.mp3". Characters such as %, _ or [
            ' inside url act as LIKE pattern characters. Errors are swallowed.
            If FolderExists(url) = True Then
                strSQL = "DELETE From Tracks WHERE URL=?"
                myCommand.Parameters.AddWithValue("@URL", If(url, ""))
            Else
                ' A deleted file or folder no longer exists: its own row and the rows under it go.
                strSQL = "DELETE From Tracks WHERE URL=? OR URL LIKE ?"
                myCommand.Parameters.AddWithValue("@URL", If(url, ""))
                myCommand.Parameters.AddWithValue("@Folder", url & IO.Path.DirectorySeparatorChar & "%")
            End If

            myCommand.Connection = myConnect
            myCommand.CommandText = strSQL
            mxCount = myCommand.ExecuteNonQuery
            myCommand.Dispose()
            myConnect.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Replaces the URL only on the row whose URL equals OldURL exactly; rows for files inside a
    ''' renamed folder are not changed. The parameters are added in placeholder order, the new value
    ''' for SET first and the old value for WHERE second. Errors are swallowed.
    ''' </summary>
    Public Sub RenameFilesInDB(ByVal OldURL As String, ByVal NewURL As String)
        Dim myConnect As New OleDbConnection
        Dim myCommand As New OleDbCommand
        Dim myAdapter As New OleDbDataAdapter
        Dim myDataSet As New DataSet
        Dim mxCount As Integer = 0
        Try
            Dim sConString As String = (strConn)

            myConnect.ConnectionString = sConString

            myConnect.Open()

            Dim strSQL As String = "UPDATE Tracks SET URL=? WHERE URL= ?"
            myCommand.Parameters.AddWithValue("@NewURL", If(NewURL, ""))
            myCommand.Parameters.AddWithValue("@OldURL", If(OldURL, ""))

            myCommand.Connection = myConnect
            myCommand.CommandText = strSQL
            mxCount = myCommand.ExecuteNonQuery
            myCommand.Dispose()
            myConnect.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Imports or refreshes library rows from file tags. Each file is matched against the loaded
    ''' rows by URL, its tags and duration are read with BASS, the row is filled, and the adapter
    ''' writes it back at once, so a failure partway through keeps the files already written.
    ''' </summary>
    Public Sub AddFilesToDB(ByVal urlList As List(Of String))
        Dim mHandle As Integer
        Dim i As Integer = 0
        Dim sList(urlList.Count) As Integer
        Dim iRowCounter As Integer = 0
        Dim bFound As Boolean = False
        Dim myDataSet As DataSet
        Dim myDataView As DataView
        Dim FinfoO As System.IO.FileSystemInfo
        Dim iTotalCount As Integer = 0
        Dim iCount As Integer = 0

        Dim myConnect As New OleDbConnection
        Dim myCommand As New OleDbCommand
        Dim myAdapter As New OleDbDataAdapter
        myDataSet = New DataSet
        Dim iTrackYear As Integer = 0
        Dim iCountSuccess As Integer = 0
        Dim iTrack As Integer = 0
        Dim iParsedRating As Integer = 0
        Dim iRatingFromTAG As Integer = 0
        Dim iEffectiveRatingFromTag As Integer = 0
        Dim sFile As String = ""

        Dim myDataRow As DataRow
        myConnect.ConnectionString = (strConn)
        ' One connection serves the whole batch. Opening it and filling the table are outside any
        ' Try, so database errors at this stage reach the caller.
        myConnect.Open()
        Dim strSELECT As String
        ' One URL selects just its row; several URLs load the entire Tracks table, which is then
        ' held in memory so that every file can be matched without further queries.
        If urlList.Count = 1 Then
            strSELECT = "Select * From Tracks WHERE URL=?  Order By URL"
            myCommand.Parameters.AddWithValue("@URL", urlList(0).ToString)
        Else
            strSELECT = "Select * From Tracks Order By URL"
        End If
        myCommand.Connection = myConnect
        myCommand.CommandText = strSELECT
        myAdapter.SelectCommand = myCommand
        ' FillSchema brings in the primary key and column definitions. The command builder needs
        ' the key to generate the UPDATE commands used by Update, and it also gives new rows the
        ' ID column's settings.
        myAdapter.FillSchema(myDataSet, SchemaType.Source, "Tracks")
        myAdapter.Fill(myDataSet, "Tracks")
        Dim myCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(myAdapter)
        ' Sorting the view on URL makes Find a lookup by URL; Find returns -1 when no row has that
        ' URL.
        myDataView = New DataView(myDataSet.Tables("Tracks"))
        myDataView.Sort = "URL"

        For i = 0 To urlList.Count - 1
            sFile = urlList.Item(i).ToString

            Dim myRowIndex As Integer = myDataView.Find(sFile)
            If myRowIndex = -1 Then
                'DBRecord is not present yet
                myDataRow = myDataSet.Tables("Tracks").NewRow
            Else
                'DBRecord is present already
                myDataRow = myDataView(myRowIndex).Row
            End If
            If myDataRow Is Nothing = False Then

                ' A stream handle is opened for each file only to read tags and length; it is
                ' freed at the end of the same iteration.
                mHandle = Un4seen.Bass.Bass.BASS_StreamCreateFile(sFile, 0, 0, BASSFlag.BASS_DEFAULT)

                Dim TAG As New Un4seen.Bass.AddOn.Tags.TAG_INFO(sFile)
                BassTags.BASS_TAG_GetFromFile(mHandle, TAG)

                Try

                    myDataRow.Item("URL") = sFile

                    myDataRow.Item("Artist") = TAG.artist
                    myDataRow.Item("Title") = TAG.title
                    myDataRow.Item("Album") = TAG.album
                    myDataRow.Item("AlbumArtist") = TAG.albumartist

                    ' Only a track tag that parses as a Short is stored, so "7" is kept while
                    ' "7/12" leaves TrackNum unchanged.
                    If TAG.track <> "" Then
                        If Short.TryParse(TAG.track, iTrack) Then
                            Try
                                myDataRow.Item("TrackNum") = iTrack
                            Catch ex As Exception

                            End Try

                        End If

                    End If
                    myDataRow.Item("Duration") = Un4seen.Bass.Utils.FixTimespan(Bass.BASS_ChannelBytes2Seconds(mHandle, Bass.BASS_ChannelGetLength(mHandle)), "MMSS")
                    ' The year is kept as text only when it is a number below 3000: "1999" is
                    ' stored, while "1999-05-01" or "12345" becomes "".
                    If Integer.TryParse(TAG.year, iTrackYear) Then
                        If iTrackYear < 3000 Then
                            myDataRow.Item("ReleaseYear") = TAG.year
                        Else
                            myDataRow.Item("ReleaseYear") = ""
                        End If
                    Else
                        myDataRow.Item("ReleaseYear") = ""
                    End If
                    ' Defaults are user rating 0 and effective rating 50. A numeric tag sets both
                    ' to that number. TryParse leaves 0 when parsing fails, which sends "medium"
                    ' to user 50 and effective 50, and any other word, or a literal 0, to 0 and
                    ' 50. The plain rating tag takes precedence over the WM/SharedUserRating
                    ' native tag.
                    iRatingFromTAG = 0
                    iEffectiveRatingFromTag = 50

                    If TAG.rating <> "" Then
                        Integer.TryParse(TAG.rating, iParsedRating)
                        If iParsedRating = 0 Then
                            Select Case TAG.rating.ToLower
                                Case "medium"
                                    '2 stars?
                                    iRatingFromTAG = 50
                                    iEffectiveRatingFromTag = 50
                                Case Else
                                    iRatingFromTAG = 0
                                    iEffectiveRatingFromTag = 50
                            End Select
                        Else
                            iRatingFromTAG = iParsedRating
                            iEffectiveRatingFromTag = iParsedRating
                        End If
                    ElseIf TAG.NativeTag("WM/SharedUserRating") <> "" Then
                        If TAG.NativeTag("WM/SharedUserRating").ToLower = "medium" Then
                            MsgBox("mediaum")
                        End If
                        Integer.TryParse(TAG.NativeTag("WM/SharedUserRating"), iParsedRating)
                        If iParsedRating = 0 Then
                            Select Case TAG.NativeTag("WM/SharedUserRating").ToLower
                                Case "medium"
                                    '2 stars?
                                    iRatingFromTAG = 50
                                    iEffectiveRatingFromTag = 50
                                Case Else
                                    iRatingFromTAG = 0
                                    iEffectiveRatingFromTag = 50
                            End Select

                        Else
                            iRatingFromTAG = iParsedRating
                            iEffectiveRatingFromTag = iParsedRating
                        End If
                    Else
                        iRatingFromTAG = 0
                        iEffectiveRatingFromTag = 50
                    End If

                    ' Ratings and counters are written only when the column is still DBNull, so
                    ' re-importing a known file keeps the ratings and counts already in the
                    ' library; new rows start with the tag ratings and zero counts.
                    If DBNull.Value.Equals(myDataRow.Item("UserRating")) Then myDataRow.Item("UserRating") = iRatingFromTAG
                    If DBNull.Value.Equals(myDataRow.Item("UserEffectiveRating")) Then myDataRow.Item("UserEffectiveRating") = iEffectiveRatingFromTag

                    If DBNull.Value.Equals(myDataRow.Item("PlayCount")) Then myDataRow.Item("PlayCount") = 0
                    If DBNull.Value.Equals(myDataRow.Item("AutoPlayCount")) Then myDataRow.Item("AutoPlayCount") = 0
                    If DBNull.Value.Equals(myDataRow.Item("StartCount")) Then myDataRow.Item("StartCount") = 0

                    ' Overwritten on every import, including existing rows, with the file's
                    ' creation time.
                    myDataRow.Item("AcquisitionTime") = System.IO.File.GetCreationTime(sFile)

                    FinfoO = My.Computer.FileSystem.GetFileInfo(sFile)
                    ' MediaType comes from the extension lists. A blank genre becomes "Unknown"
                    ' for audio and "Video" for video; other files get MediaType "other" and Genre
                    ' is left as it was.
                    If My.Settings.audio.Contains(FinfoO.Extension.ToLower) Then
                        myDataRow.Item("MediaType") = "audio"
                        If TAG.genre.Length > 0 Then
                            myDataRow.Item("Genre") = TAG.genre
                        Else
                            myDataRow.Item("Genre") = "Unknown"
                        End If

                    ElseIf My.Settings.video.Contains(FinfoO.Extension.ToLower) Then
                        myDataRow.Item("MediaType") = "video"
                        If TAG.genre.Length > 0 Then
                            myDataRow.Item("Genre") = TAG.genre
                        Else
                            myDataRow.Item("Genre") = "Video"
                        End If
                    Else
                        myDataRow.Item("MediaType") = "other"
                    End If

                    ' CInt throws on a BPM tag that is not a number, jumping to the Catch and
                    ' skipping the rest of this block. For a new row that includes the Rows.Add
                    ' below, so the file is not added on that pass.
                    If TAG.bpm <> "" Then myDataRow.Item("BPM") = CInt(TAG.bpm)
                    myDataRow.Item("LastModified") = Now

                    ' A fresh read from the file clears the Dirty flag.
                    myDataRow.Item("Dirty") = False

                    ' A row from NewRow stays Detached until it is added; rows found through the
                    ' view already belong to the table.
                    If myDataRow.RowState = DataRowState.Detached Then myDataSet.Tables("Tracks").Rows.Add(myDataRow)

                Catch ex As Exception
                    WriteErrorToEvent(ex)
                End Try

                Try
                    ' Updating after each file writes that change immediately. A failed update is
                    ' passed to WriteErrorToEvent and the loop goes on, and iCountSuccess is still
                    ' incremented.
                    myAdapter.Update(myDataSet, "Tracks")
                Catch ex As Exception
                    WriteErrorToEvent(ex)
                End Try


                iCountSuccess = iCountSuccess + 1

                Bass.BASS_StreamFree(mHandle)
                ' DoEvents lets the UI process messages between files during a long import.
                Application.DoEvents()
            End If
        Next

        myDataSet.Clear()
        myConnect.Close()

        myDataSet.Dispose()
        myConnect.Dispose()
        myCommand.Dispose()
        myCommandBuilder.Dispose()

        myAdapter.Dispose()
    End Sub

    ''' <summary>
    ''' Sets the ForeColor of every subitem, the item text included, on the same instance it was
    ''' given, and returns that instance.
    ''' </summary>
    Public Function MakeLvItemColored(ByVal lvItem As ListViewItem, ByVal lvColor As Color) As ListViewItem
        For Each subItemString As ListViewItem.ListViewSubItem In lvItem.SubItems
            subItemString.ForeColor = lvColor
        Next
        Return lvItem
    End Function

    ''' <summary>
    ''' Builds a list row from a Tracks row. Artist, Title, Duration, MediaType and Album are
    ''' converted directly, so a DBNull in any of them throws; TrackNum and the play counts fall
    ''' back to 0 when DBNull.
    ''' </summary>
    Public Function MakeLvItem(ByVal mMedia As DataRow) As ListViewItem
        Dim sAlbum As String
        Dim iTrackNum As Integer
        Dim iPlayCount As Integer
        Dim iAutoPlayCount As Integer
        Dim mItem As New ListViewItem
        Dim mArtist As String = mMedia.Item("Artist")
        Dim mTitle As String = mMedia.Item("Title")
        ' Same fallback as the string overload: "Band - Song" with no artist gives artist "Band"
        ' and title "Song", and a title without a hyphen gives "[Untitled]".
        If mArtist = "" Then
            If InStr(mTitle, "-") > 0 Then
                mArtist = mTitle.Substring(0, InStr(mTitle, "-") - 1).Trim
                mTitle = mTitle.Substring(InStr(mTitle, "-")).Trim
            Else
                mArtist = "[Untitled]"
            End If
        End If
        mItem.Text = mArtist
        mItem.SubItems.Add(mTitle)
        mItem.Tag = mMedia.Item("URL")
        mItem.SubItems.Add(mMedia.Item("Duration"))
        ' An explicit user rating shows its stars in orange-red for one or two and light green for
        ' three to five. Without one, the effective rating's stars appear in light blue: user 0
        ' with effective 50 shows "***" in light blue.
        If IsUserRated(mMedia.Item("UserEffectiveRating"), mMedia.Item("UserRating")) Then
            Dim sRating As String = InterpretRating(mMedia.Item("UserEffectiveRating"), mMedia.Item("UserRating"))
            Select Case sRating.Length
                Case 1, 2
                    mItem.SubItems.Add(sRating).ForeColor = Color.OrangeRed
                Case 3, 4, 5
                    mItem.SubItems.Add(sRating).ForeColor = Color.LightGreen
            End Select

        Else
            mItem.SubItems.Add(InterpretRating(mMedia.Item("UserEffectiveRating"), mMedia.Item("UserRating"))).ForeColor = Color.LightBlue
        End If


        mItem.UseItemStyleForSubItems = False
        mItem.SubItems(3).Font = New Font("Tahoma", 12)
        ' Video and YouTube rows show their media type in green and a track number of 0; other
        ' rows show the album, or "[Untitled]" when the album is empty.
        If mMedia.Item("MediaType") = "video" Or mMedia.Item("MediaType") = "youtube" Then
            mItem.SubItems.Add(mMedia.Item("MediaType")).ForeColor = Color.LightGreen
            iTrackNum = 0
        Else
            sAlbum = mMedia.Item("Album")
            If sAlbum = "" Then sAlbum = "[Untitled]"
            mItem.SubItems.Add(sAlbum)
            If mMedia.Item("TrackNum") Is DBNull.Value = False Then
                iTrackNum = mMedia.Item("TrackNum")
            Else
                iTrackNum = 0
            End If
        End If
        mItem.SubItems.Add(iTrackNum)
        If mMedia.Item("PlayCount") Is DBNull.Value = False Then
            iPlayCount = mMedia.Item("PlayCount")
        End If
        If mMedia.Item("AutoPlayCount") Is DBNull.Value = False Then
            iAutoPlayCount = mMedia.Item("AutoPlayCount")
        End If

        ' Shows user plays plus automatic plays, with a negative automatic count counted as 0:
        ' PlayCount 3 and AutoPlayCount 2 show 5.
        mItem.SubItems.Add(iPlayCount + Math.Max(iAutoPlayCount, 0))
        ' Column 7 carries the detail text; MakeLvItem(Tags) replaces it with the request line for
        ' user requests.
        mItem.SubItems.Add("User PlayCount: " & iPlayCount & "; Auto PlayCount: " & iAutoPlayCount & "; Date Added: " & mMedia.Item("AcquisitionTime"))
        Return mItem
    End Function
    ''' <summary>
    ''' True only when the user rating parses to more than 0. Text that is not a number parses to 0,
    ''' and a function ending without Return gives False, so unrated or unreadable input returns
    ''' False. The effective rating is parsed but does not affect the result.
    ''' </summary>
    Public Function IsUserRated(ByVal sEffectiveRating As String, ByVal sUserRating As String) As Boolean
        Dim iEffectiveRating As Short = 50
        Dim iUserRating As Short = 0

        If sEffectiveRating <> "" Then Short.TryParse(sEffectiveRating, iEffectiveRating)
        If sUserRating <> "" Then Short.TryParse(sUserRating, iUserRating)

        If iUserRating > 0 Then Return True

    End Function

    ''' <summary>
    ''' A user rating above 0 wins, otherwise the effective rating is used. Bands of about 25
    ''' surround 0, 25, 50, 75 and 99: effective 50 gives "***", user 80 gives "****". A value of
    ''' 100 or more, or below 0, gives "", and non-numeric input makes CInt throw.
    ''' </summary>
    Public Function InterpretRating(ByVal sEffectiveRating As String, ByVal sUserRating As String) As String
        Dim iEffectiveRating As Short
        Dim iRating As Short
        Dim iRatingFromTAG As Short

        If sEffectiveRating <> "" Then
            iEffectiveRating = CInt(sEffectiveRating)
        End If

        If sUserRating <> "" Then
            iRatingFromTAG = CInt(sUserRating)
        End If


        If iRatingFromTAG > 0 Then
            iRating = iRatingFromTAG
        Else
            iRating = iEffectiveRating
        End If


        Select Case iRating
            Case 0 To 12
                Return "*"
            Case 13 To 37
                Return "**"
            Case 38 To 62
                Return "***"
            Case 63 To 86
                Return "****"
            Case 87 To 99
                Return "*****"
        End Select
        Return ""
    End Function

    Public Function GetEmbeddedAlbumArt(ByVal sURL As String) As Image
        Dim sAlbumArtURL As String = ""
        If sAlbumArtURL.Length > 0 Then
            If File.Exists(sAlbumArtURL) Then
                Return GetBitMap(sAlbumArtURL)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Image.FromFile keeps its file locked until the image is disposed. Copying into a new Bitmap
    ''' and disposing the original releases the lock, so the file can be replaced while the copy is
    ''' in use. A missing or unreadable file gives Nothing.
    ''' </summary>
    Public Function GetBitMap(ByVal sFileName As String) As Image
        Try
            Dim mPic As Image = Image.FromFile(sFileName)
            Dim myBitMap As New Bitmap(mPic, mPic.Width, mPic.Height)
            mPic.Dispose()
            Return myBitMap
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Frees the icon handle that GetHicon creates; ReplaceCursor calls it before making a new
    ''' cursor.
    ''' </summary>
    Private Declare Function DestroyIcon Lib "user32" (ByVal hIcon As IntPtr) As Boolean
    ''' <summary>
    ''' Makes mCursor a cursor from baseImage's icon handle, disposing the cursor it held and, on Windows (user32 is
    ''' not there under Mono), destroying the icon handle that one was made from.
    ''' </summary>
    Public Sub ReplaceCursor(ByRef mCursor As Cursor, ByRef hIcon As IntPtr, ByVal baseImage As Bitmap)
        If mCursor IsNot Nothing Then mCursor.Dispose()
        If hIcon <> IntPtr.Zero AndAlso Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(hIcon)
        hIcon = baseImage.GetHicon
        mCursor = New Cursor(hIcon)
    End Sub
    ''' <summary>
    ''' Returns a copy of the box's image scaled to the box's size; a box without an image throws
    ''' inside the Try and gives Nothing.
    ''' </summary>
    Public Function GetBitMap(ByVal pBox As PictureBox) As Image
        Try
            Dim mPic As Image = CType(pBox.Image.Clone, Image)
            Dim myBitMap As New Bitmap(mPic, pBox.Width, pBox.Height)
            mPic.Dispose()
            Return myBitMap
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns an independent copy at the source's own size, so the caller may dispose the source
    ''' afterwards.
    ''' </summary>
    Public Function GetBitMap(ByVal Img As Image) As Image
        Try
            Dim mPic As Image = CType(Img.Clone, Image)
            Dim myBitMap As New Bitmap(mPic, Img.Width, Img.Height)
            mPic.Dispose()
            Return myBitMap
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Finds an album-art file beside the media file and returns its path, or "" when none is
    ''' found. The search order is: a file named after the album ID, the AlbumArt_ID file of the
    ''' requested size, AlbumArtSmall.jpg (small only), Folder.jpg (only when that setting is on),
    ''' and finally AlbumCover.jpg in the program folder.
    ''' </summary>
    Public Function GetAlbumArt(ByVal sURL As String, ByVal sID As String, ByVal sAlbumID As String, Optional bLarge As Boolean = True) As String
        Dim sDir As String = ""
        Dim sAlbumArtFile As String = ""
        Try
            ' With an empty sURL, sDir stays "", so the file names below are relative and resolve
            ' against the process's current directory.
            If sURL.Length > 0 Then
                sDir = Path.GetDirectoryName(sURL)
                If bLarge Then
                    sAlbumArtFile = Path.Combine(sDir, "AlbumArt_" & sID & "_Large.jpg")
                Else
                    sAlbumArtFile = Path.Combine(sDir, "AlbumArt_" & sID & "_Small.jpg")
                End If

            End If
            ' Strips characters that cannot appear in a file name: album ID "AC/DC Live" is looked
            ' for as "ACDC Live.jpg". A Nothing sAlbumID throws here and ends in the Catch with
            ' "".
            sAlbumID = sAlbumID.Replace("/", "").Replace("\", "").Replace("""", "")
            If File.Exists(Path.Combine(sDir, sAlbumID & ".jpg")) Then Return Path.Combine(sDir, sAlbumID & ".jpg")
            If File.Exists(sAlbumArtFile) Then Return sAlbumArtFile
            If File.Exists(Path.Combine(sDir, "AlbumArtSmall.jpg")) And bLarge = False Then
                sAlbumArtFile = Path.Combine(sDir, "AlbumArtSmall.jpg")
                Return sAlbumArtFile
            End If
            If File.Exists(Path.Combine(sDir, "Folder.jpg")) And My.Settings.settingAlbumArtFolderJPG Then
                sAlbumArtFile = Path.Combine(sDir, "Folder.jpg")
                Return sAlbumArtFile
            End If

            If File.Exists(Path.Combine(Application.StartupPath, "AlbumCover.jpg")) Then
                sAlbumArtFile = Path.Combine(Application.StartupPath, "AlbumCover.jpg")
                Return sAlbumArtFile
            End If

            Return ""
        Catch ex As Exception
            WriteErrorToEvent(ex)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Same search as GetAlbumArt, except that Folder.jpg is used whatever the setting and there is
    ''' no fallback to the program folder; any exception gives "".
    ''' </summary>
    Public Function GetArbitraryAlbumArt(ByVal sURL As String, ByVal sID As String, ByVal sAlbumID As String, Optional bLarge As Boolean = True) As String
        Try
            sAlbumID = sAlbumID.Replace("/", "").Replace("\", "").Replace("""", "")
            Dim sAlbumArtFile As String
            Dim sDir As String = Path.GetDirectoryName(sURL)
            If bLarge = True Then
                sAlbumArtFile = Path.Combine(sDir, "AlbumArt_" & sID & "_Large.jpg")
            Else
                sAlbumArtFile = Path.Combine(sDir, "AlbumArt_" & sID & "_Small.jpg")
            End If
            If File.Exists(Path.Combine(sDir, sAlbumID & ".jpg")) Then Return Path.Combine(sDir, sAlbumID & ".jpg")
            If File.Exists(sAlbumArtFile) Then Return sAlbumArtFile
            If File.Exists(Path.Combine(sDir, "AlbumArtSmall.jpg")) And bLarge = False Then
                sAlbumArtFile = Path.Combine(sDir, "AlbumArtSmall.jpg")
                Return sAlbumArtFile
            End If

            If File.Exists(Path.Combine(sDir, "Folder.jpg")) Then
                sAlbumArtFile = Path.Combine(sDir, "Folder.jpg")
                Return sAlbumArtFile
            End If

            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' sURL is an album-art image path, and sFileURL is the media file. The order is: the first
    ''' picture embedded in the file's tags; then GetEmbeddedAlbumArt; then the image file at sURL;
    ''' and when sURL is empty, a generated 200x200 gradient card with the artist and title drawn on
    ''' it.
    ''' </summary>
    Public Function CreatePictureFromURL(ByVal sURL As String, ByVal sFileURL As String, ByVal sArtist As String, ByVal sTitle As String) As Image
        Dim myImage As Image = Nothing
        Dim myRandomObject As New Random
        Dim iRandom As Integer
        Dim iColor1 As Color
        Dim iColor2 As Color
        Dim iGradientPosition As Drawing2D.LinearGradientMode
        Dim Handle As Long = Un4seen.Bass.Bass.BASS_StreamCreateFile(sFileURL, 0, 0, BASSFlag.BASS_DEFAULT)
        Dim TAG As New Un4seen.Bass.AddOn.Tags.TAG_INFO(sFileURL)
        BassTags.BASS_TAG_GetFromFile(Handle, TAG)
        If TAG.PictureCount > 0 Then
            myImage = TAG.PictureGetImage(0)
        Else
            myImage = GetEmbeddedAlbumArt(sFileURL)
        End If
        ' The stream was needed only for tag reading, so it is freed before any image work.
        Un4seen.Bass.Bass.BASS_StreamFree(Handle)
        If myImage Is Nothing Then
            If sURL.Length > 0 Then

                Dim imag As Image
                ' The decoded image is copied into a new Bitmap so the FileStream can be closed;
                ' an image from FromStream would otherwise need its stream kept open. A missing
                ' file throws to the caller, because there is no Try here.
                Dim fs As New FileStream(sURL, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Dim imagFromStream As Image = System.Drawing.Image.FromStream(fs)
                imag = New Bitmap(imagFromStream)
                imagFromStream.Dispose()
                fs.Close()
                fs.Dispose()
                myImage = imag
            Else
                ' Random.Next(1, 5) returns 1 to 4, so one of four gradient directions and one of
                ' four color pairs are chosen.
                iRandom = myRandomObject.Next(1, 5)
                Select Case iRandom
                    Case 1
                        iGradientPosition = Drawing2D.LinearGradientMode.BackwardDiagonal
                    Case 2
                        iGradientPosition = Drawing2D.LinearGradientMode.ForwardDiagonal
                    Case 3
                        iGradientPosition = Drawing2D.LinearGradientMode.Horizontal
                    Case 4
                        iGradientPosition = Drawing2D.LinearGradientMode.Vertical
                End Select
                iRandom = myRandomObject.Next(1, 5)
                Select Case iRandom
                    Case 1
                        iColor1 = Color.DarkBlue
                        iColor2 = Color.LightBlue
                    Case 2
                        iColor1 = Color.LightGreen
                        iColor2 = Color.DarkGreen
                    Case 3
                        iColor1 = Color.Orange
                        iColor2 = Color.Red
                    Case 4
                        iColor1 = Color.Red
                        iColor2 = Color.Black
                    Case Else
                        iColor1 = Color.Red
                        iColor2 = Color.Black
                End Select

                Dim myRect As New RectangleF(0, 0, 200, 200)
                Dim myBrush As New System.Drawing.Drawing2D.LinearGradientBrush(myRect, iColor1, iColor2, iGradientPosition)
                Dim myBitmap As New Bitmap(200, 200)
                Dim myGraphics As Graphics = Graphics.FromImage(myBitmap)
                myGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                Dim myFont As New Font("Tahoma", 18)
                myGraphics.FillRectangle(myBrush, New RectangleF(0, 0, myBitmap.Width, myBitmap.Height))
                ' The artist goes in the top half in white. The title goes in the bottom half,
                ' right- and bottom-aligned in italic light gray, word-wrapped with an ellipsis
                ' when too long. NoPrefix keeps "&" from being treated as a mnemonic marker.
                myGraphics.DrawString(sArtist, myFont, Brushes.White, New Rectangle(0, 0, 200, 100))
                Dim flags As TextFormatFlags = TextFormatFlags.Bottom Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix Or TextFormatFlags.Right Or TextFormatFlags.WordBreak
                myFont.Dispose()
                myFont = New Font("Tahoma", 18, FontStyle.Italic)
                Dim myTextRect As New Rectangle(0, 100, 200, 100)
                TextRenderer.DrawText(myGraphics, sTitle, myFont, myTextRect, Color.LightGray, flags)
                myGraphics.DrawRectangle(Pens.Transparent, myTextRect)
                ' A copy is taken before the graphics, bitmap, font and brush are disposed, so the
                ' returned image does not depend on any of them.
                myImage = New Bitmap(myBitmap, myBitmap.Width, myBitmap.Height)

                myGraphics.Dispose()
                myBitmap.Dispose()
                myFont.Dispose()
                myBrush.Dispose()
            End If

        End If
        Return myImage
    End Function
    ''' <summary>
    ''' Makes a 200x200 card with sText centred in white 24pt text over a random gradient. In
    ''' transparent mode both colors are transparent and the direction stays at its default of
    ''' Horizontal, so only the text shows. Tags uses it for the "Video" and "ERROR" images.
    ''' </summary>
    Public Function CreateBitmap(ByVal sText As String, Optional bTransparent As Boolean = False) As Image
        Dim myRandomObject As New Random
        Dim iRandom As Integer
        Dim iColor1 As Color
        Dim iColor2 As Color
        Dim iGradientPosition As Drawing2D.LinearGradientMode

        If bTransparent = False Then
            iRandom = myRandomObject.Next(1, 5)
            Select Case iRandom
                Case 1
                    iGradientPosition = Drawing2D.LinearGradientMode.BackwardDiagonal
                Case 2
                    iGradientPosition = Drawing2D.LinearGradientMode.ForwardDiagonal
                Case 3
                    iGradientPosition = Drawing2D.LinearGradientMode.Horizontal
                Case 4
                    iGradientPosition = Drawing2D.LinearGradientMode.Vertical
            End Select
            iRandom = myRandomObject.Next(1, 5)
            Select Case iRandom
                Case 1
                    iColor1 = Color.DarkBlue
                    iColor2 = Color.LightBlue
                Case 2
                    iColor1 = Color.LightGreen
                    iColor2 = Color.DarkGreen
                Case 3
                    iColor1 = Color.Orange
                    iColor2 = Color.Red
                Case 4
                    iColor1 = Color.Red
                    iColor2 = Color.Black
                Case Else
                    iColor1 = Color.Red
                    iColor2 = Color.Black
            End Select
        Else
            iColor1 = Color.Transparent
            iColor2 = Color.Transparent
        End If
        Dim myRect As New RectangleF(0, 0, 200, 200)
        Dim myBrush As New System.Drawing.Drawing2D.LinearGradientBrush(myRect, iColor1, iColor2, iGradientPosition)
        Dim myBitmap As New Bitmap(200, 200)
        Dim myGraphics As Graphics = Graphics.FromImage(myBitmap)
        myGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim myFont As New Font("Tahoma", 24)
        myGraphics.FillRectangle(myBrush, New RectangleF(0, 0, myBitmap.Width, myBitmap.Height))
        Dim flags As TextFormatFlags = TextFormatFlags.EndEllipsis Or TextFormatFlags.HorizontalCenter Or TextFormatFlags.NoPrefix Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak
        ' Draw text in center of target with maximum width specified.
        Dim mRect As New Rectangle(0, 0, 200, 200)
        TextRenderer.DrawText(myGraphics, sText, myFont, mRect, Color.White, flags)
        myGraphics.DrawRectangle(Pens.Transparent, mRect)
        Dim myImage As Image = New Bitmap(myBitmap, myBitmap.Width, myBitmap.Height)
        myGraphics.Dispose()
        myBitmap.Dispose()
        myFont.Dispose()
        myBrush.Dispose()
        Return myImage
    End Function

    ''' <summary>
    ''' Cuts the title at the first "(", then at the first "[", then at the first "{": "Song (Live)
    ''' [Remix]" becomes "Song", and a title that begins with "(" becomes "".
    ''' </summary>
    Public Function StripTitle(ByVal strTitle As String) As String
        Dim iPos As Integer

        iPos = InStr(strTitle, "(")
        If iPos > 0 Then
            strTitle = strTitle.Substring(0, iPos - 1).Trim
        End If
        iPos = InStr(strTitle, "[")
        If iPos > 0 Then
            strTitle = strTitle.Substring(0, iPos - 1).Trim
        End If
        iPos = InStr(strTitle, "{")
        If iPos > 0 Then
            strTitle = strTitle.Substring(0, iPos - 1).Trim
        End If

        Return strTitle.Trim
    End Function

    ''' <summary>
    ''' Doubles double and single quotes so the text can sit inside a quoted SQL literal: O'Brien
    ''' becomes O''Brien. The parameterized queries in this module do not need it, and a Nothing
    ''' input throws.
    ''' </summary>
    Public Function MakeSaveForDBUse(ByVal sIn As String) As String
        sIn = sIn.Replace("""", """""")
        sIn = sIn.Replace("'", "''")
        Return sIn
    End Function

    Public Function GetCountDown(ByVal dCurPos As Double, ByVal dDuration As Double) As String
        Dim sTemp As New System.Text.StringBuilder()
        ' Assigning the Double difference to an Integer rounds it. With a duration of 200.4 and a
        ' position of 10, 190.4 becomes 190, so 3 minutes and 10 seconds give "- 03:10".
        Dim iReturn As Integer = dDuration - dCurPos
        Dim sMM As Integer
        Dim sSS As Integer
        sSS = iReturn Mod 60
        sMM = Int(iReturn / 60)
        sTemp.Append("- ")
        sTemp.AppendFormat("{0:00}:{1:00}", sMM, sSS)
        Return sTemp.ToString
    End Function

    Public Function ProperCase(ByVal sString As String) As String
        ' Lowercases first because ToTitleCase leaves words written entirely in capitals
        ' unchanged, so "THE BEATLES" becomes "The Beatles"; underscores turn into spaces after
        ' the casing.
        sString = System.Threading.Thread.CurrentThread.CurrentCulture.TextInfo.ToTitleCase(sString.ToLower)
        sString = sString.Replace("_", " ")
        Return sString
    End Function

    ''' <summary>
    ''' Splits on a one-character delimiter after trimming trailing delimiters: "a,b,c," gives "a",
    ''' "b" and "c". The loop runs only while the delimiter is found past position 0, so a string
    ''' starting with the delimiter is returned as one element, and a string without it as a single
    ''' item.
    ''' </summary>
    Public Function GetDelimitedParams(ByVal sString As String, ByVal sDelimiter As String) As List(Of String)
        Dim lst As New List(Of String)
        Dim iPos As Integer
        sString = sString.TrimEnd(sDelimiter)
        iPos = sString.IndexOf(sDelimiter)
        Do While iPos > 0
            lst.Add(sString.Substring(0, iPos))
            sString = sString.Substring(iPos + 1)
            iPos = sString.IndexOf(sDelimiter)
        Loop
        lst.Add(sString)
        Return lst
    End Function

    ''' <summary>
    ''' Returns the text between the first open delimiter after sParamName and the next close
    ''' delimiter. GetParam("id=[42]", "id", "[", "]") gives "42", and "id=[]" gives ""; a missing
    ''' close delimiter throws.
    ''' </summary>
    Public Function GetParam(ByVal sComplete As String, ByVal sParamName As String, ByVal sDelimiterOpen As String, ByVal sDelimiterClose As String) As String
        ' A missing parameter name gives -1, so the search starts at 0 and returns the text in the
        ' first delimiters found anywhere. The +1 steps over the open delimiter on the assumption
        ' that it is one character long.
        Dim iPos As Integer = sComplete.IndexOf(sParamName)
        iPos = sComplete.IndexOf(sDelimiterOpen, iPos + 1) + 1
        Dim iLength As Integer = sComplete.IndexOf(sDelimiterClose, iPos) - iPos
        Dim sParam As String = sComplete.Substring(iPos, iLength)
        Return sParam
    End Function
    'Function to create an array of random numbers.
    'The Upper bound is required. Lower is assumed to be 1
    'if not supplied.  HowMany is the number of random numbers
    'to generate - 1 if not supplied. Unique is a Boolean flag
    'indicating whether each number may appear only once in
    'the returned array (the default).
    Public Function RandomNumbers(ByVal Upper As Integer, _
                           Optional ByVal Lower As Integer = 1, _
                           Optional ByVal HowMany As Integer = 1, _
                           Optional ByVal Unique As Boolean = True) _
                           As Integer()
        Dim RandNum As New Random()
        ' With Unique on, more than Upper - Lower + 1 requests cannot be met and give Nothing:
        ' Upper 5, Lower 1 allows at most 5. Without Unique the limit in the first test is one
        ' higher.
        If HowMany > (Upper + 1 - (Lower - 1)) OrElse (Unique AndAlso HowMany > (Upper + 1 - Lower)) Then Return Nothing
        Dim strList As Microsoft.VisualBasic.Collection
        Dim vEntry As Integer
        Dim vID As Integer
        Dim iReturn() As Integer

        'Prepare the collection from which we will add
        'to the array of random numbers
        strList = New Microsoft.VisualBasic.Collection
        ' HowMany 0 makes an empty array; the collection holds every value from Lower to Upper.
        ReDim iReturn(HowMany - 1)
        With strList
            For vEntry = Lower To Upper
                .Add(vEntry)
            Next
        End With

        For vEntry = 0 To HowMany - 1
            'Generate the array of random numbers from which
            'we will make our returned array.
            vID = (RandNum.Next(1, strList.Count + 1))
            iReturn(vEntry) = CInt(strList.Item(vID))
            ' Removing the drawn entry keeps it from being picked again; without Unique the full
            ' list stays, and values may repeat.
            If Unique = True Then strList.Remove(vID)
        Next
        strList = Nothing
        Return iReturn
    End Function

    ''' <summary>
    ''' Formats seconds as H:MM:SS, M:SS or 0:SS: 12045 gives "3:20:45" (H = 3, M = 200 - 180 = 20,
    ''' S = 45), 125 gives "2:05", and 59 gives "0:59".
    ''' </summary>
    Public Function ConvertSeconds(ByVal lSeconds As Int64) As String
        If lSeconds > 59 Then
            Dim M, H, S As Int64

            S = lSeconds Mod 60
            If lSeconds > 3599 Then
                H = Fix(lSeconds / 3600)
                M = Fix(lSeconds / 60) - (60 * H)
                Return H & ":" & Format(M, "00") & ":" & Format(S, "00") 'returns the given seconds in the format 3:20:45 H:M:SS
            Else
                M = Fix(lSeconds / 60)
                Return M & ":" & Format(S, "00")
            End If
        Else
            Return "0:" & Format(lSeconds, "00")
        End If
    End Function

    ''' <summary>
    ''' Maps a 0-99 rating to stars using the same bands as InterpretRating, with 0 kept as 0 for
    ''' unrated: 50 gives 3. A value outside 0-99 matches no case and returns the default 0.
    ''' </summary>
    Public Function TranslateRating(ByVal iRating As Short) As Short
        Select Case iRating
            Case 0
                Return 0
            Case 1 To 12
                Return 1
            Case 13 To 37
                Return 2
            Case 38 To 62
                Return 3
            Case 63 To 86
                Return 4
            Case 87 To 99
                Return 5
        End Select
    End Function

    ''' <summary>
    ''' Returns the lower bound of each star's band, so TranslateRating maps the result back to the
    ''' same star: 4 gives 63, which gives 4. Values outside 0-5 return 0.
    ''' </summary>
    Public Function TranslateRatingToWMP(ByVal iRating As Short) As Short
        Select Case iRating
            Case 0
                Return 0
            Case 1
                Return 1
            Case 2
                Return 13
            Case 3
                Return 38
            Case 4
                Return 63
            Case 5
                Return 87
        End Select
    End Function
    ''' <summary>
    ''' Returns the centre value of each star's band (25, 50, 75, 99), which InterpretRating shows
    ''' as the same number of stars; values outside 0-5 return 0.
    ''' </summary>
    Public Function TranslateRatingToWMPExact(ByVal iRating As Short) As Short
        Select Case iRating
            Case 0
                Return 0
            Case 1
                Return 1
            Case 2
                Return 25
            Case 3
                Return 50
            Case 4
                Return 75
            Case 5
                Return 99
        End Select
    End Function
    ''' <summary>
    ''' Converts a star count to a stored rating inside that star's band: 2 gives 26 and 3 gives 51.
    ''' Anything other than 1 to 5 gives 0, meaning unrated.
    ''' </summary>
    Public Function CalculateNewRatingFromStars(ByVal iRating As Short) As Short
        Select Case iRating
            Case 1
                Return 1
            Case 2
                Return 26
            Case 3
                Return 51
            Case 4
                Return 75
            Case 5
                Return 99
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Opens the key under HKEY_LOCAL_MACHINE read-only; a missing key or a missing value gives "".
    ''' </summary>
    Public Function ReadRegistryLocalMachine(ByVal sKey As String, ByVal sValue As String) As String
        Dim rKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sKey)
        If rKey Is Nothing = False Then
            Dim value As String = rKey.GetValue(sValue, "")
            Return value
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Each call builds a new clsAppSettings over the global config file, sets one key and writes
    ''' it out; any exception gives False.
    ''' </summary>
    Public Function SaveGlobalSetting(ByVal sKey As String, ByVal sValue As String) As Boolean

        Try
            Dim clsas As New clsAppSettings(strGlobalSettings, True)
            clsas(sKey, Nothing) = sValue
            clsas.WriteSettings()
            Return True
        Catch ex As Exception
            WriteErrorToEvent(ex)
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Any exception while reading gives "", which callers such as the module constructor take to
    ''' mean the key is not set.
    ''' </summary>
    Public Function LoadGlobalSetting(ByVal sKey As String) As String
        Try

            Dim sValue As String = ""
            Dim clsas As New clsAppSettings(strGlobalSettings, True)

            sValue = clsas(sKey, Nothing).ToString
            Return sValue
        Catch ex As Exception
            WriteErrorToEvent(ex)
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Writes artist, title, album and album-art path as XML to a file under the configured
    ''' SerializeXMLLocation folder, replacing any file of that name; errors are swallowed.
    ''' </summary>
    Public Sub SerializeXML(ByVal cTag As Tags, ByVal sFileName As String)
        Try
            Dim sFile As String = IO.Path.Combine(My.Settings.SerializeXMLLocation, sFileName)
            Dim tag As New XMLTag
            With tag
                .Artist = cTag.Artist
                .Title = cTag.Title
                .Album = cTag.Album
                .AlbumArt = cTag.AlbumArtURL
            End With
            Dim writer As XmlSerializer = New XmlSerializer(GetType(XMLTag))
            Dim myFile As New System.IO.StreamWriter(sFile)
            writer.Serialize(myFile, tag)
            myFile.Close()
        Catch ex As Exception
            WriteErrorToEvent(ex)
        End Try
    End Sub

    ''' <summary>
    ''' XmlSerializer needs a public type with a parameterless constructor; each public field here
    ''' becomes an element, App included, in every file written.
    ''' </summary>
    Public Class XMLTag
        Public App As String = "AV Mix Master 3 - (c) 2009 AV Soft. www.vendor.example"
        Public Artist As String
        Public Title As String
        Public Album As String
        Public AlbumArt As String
    End Class

    ''' <summary>
    ''' Nothing, empty, missing or malformed paths all give False; DirectoryInfo throws on a
    ''' malformed path and the Catch turns that into False.
    ''' </summary>
    Public Function FolderExists(ByVal FolderPath As String) As Boolean
        If FolderPath Is Nothing Then Return False
        If FolderPath.Length = 0 Then Return False
        Try
            Dim folderInfo As New DirectoryInfo(FolderPath)
            'Return true if the directory data specified by the user exists, 
            'false otherwise
            Return folderInfo.Exists
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the highest ID in Tracks. An empty table makes Max return DBNull, whose conversion
    ''' throws, and the function then ends without Return and gives 0, as it does on any other
    ''' error.
    ''' </summary>
    Public Function GetLatestMediaID() As Integer
        Dim myCommand As OleDbCommand
        Dim myDataSet As DataSet
        Dim myConnect As OleDbConnection
        Dim myAdapter As OleDbDataAdapter
        Dim iLastID As Integer = 0
        Try
            myConnect = New OleDbConnection
            myCommand = New OleDbCommand
            myAdapter = New OleDbDataAdapter
            myDataSet = New DataSet


            myConnect.ConnectionString = (strConn)


            myConnect.Open()
            myCommand.Connection = myConnect
            myCommand.CommandText = "SELECT Max([ID]) FROM Tracks;"
            iLastID = myCommand.ExecuteScalar
            myCommand.Dispose()
            myConnect.Close()
            myConnect.Dispose()
            Return iLastID
        Catch ex As Exception
            WriteErrorToEvent(ex)
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Clears LastPlayed and zeroes PlayCount, AutoPlayCount and StartCount on every track in one
    ''' statement.
    ''' </summary>
    Public Function ResetPlayCounts() As Boolean
        Dim myCommand As OleDbCommand
        Dim myDataSet As DataSet
        Dim myConnect As OleDbConnection
        Dim myAdapter As OleDbDataAdapter
        Try
            myConnect = New OleDbConnection
            myCommand = New OleDbCommand
            myAdapter = New OleDbDataAdapter
            myDataSet = New DataSet


            myConnect.ConnectionString = (strConn)


            myConnect.Open()
            myCommand.Connection = myConnect
            myCommand.CommandText = "UPDATE Tracks SET Tracks.LastPlayed = Null, Tracks.PlayCount=0, Tracks.AutoPlayCount=0, Tracks.StartCount=0;"
            myCommand.ExecuteScalar()
            myCommand.Dispose()
            myConnect.Close()
            myConnect.Dispose()
            Return True
        Catch ex As Exception
            WriteErrorToEvent(ex)
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' The order matters: effective ratings first copy the user ratings, then every resulting 0 (an
    ''' unrated track) is set to the neutral 50. Reversing the two statements would leave unrated
    ''' tracks at 0.
    ''' </summary>
    Public Function ResetEffectiveRatings() As Boolean
        Dim myCommand As OleDbCommand
        Dim myDataSet As DataSet
        Dim myConnect As OleDbConnection
        Dim myAdapter As OleDbDataAdapter
        Try
            myConnect = New OleDbConnection
            myCommand = New OleDbCommand
            myAdapter = New OleDbDataAdapter
            myDataSet = New DataSet


            myConnect.ConnectionString = (strConn)


            myConnect.Open()
            myCommand.Connection = myConnect
            myCommand.CommandText = "UPDATE Tracks SET Tracks.UserEffectiveRating = Tracks.UserRating;"
            myCommand.ExecuteScalar()
            myCommand.CommandText = "UPDATE Tracks SET Tracks.UserEffectiveRating = 50 WHERE (((Tracks.UserEffectiveRating)=0));"
            myCommand.ExecuteScalar()
            myCommand.Dispose()
            myConnect.Close()
            myConnect.Dispose()
            Return True
        Catch ex As Exception
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Zeroes every user rating; effective ratings are left as they were.
    ''' </summary>
    Public Function ResetUserRatings() As Boolean
        Dim myCommand As OleDbCommand
        Dim myDataSet As DataSet
        Dim myConnect As OleDbConnection
        Dim myAdapter As OleDbDataAdapter
        Try
            myConnect = New OleDbConnection
            myCommand = New OleDbCommand
            myAdapter = New OleDbDataAdapter
            myDataSet = New DataSet


            myConnect.ConnectionString = (strConn)


            myConnect.Open()
            myCommand.Connection = myConnect
            myCommand.CommandText = "UPDATE Tracks SET Tracks.UserRating = 0;"
            myCommand.ExecuteScalar()
            myCommand.Dispose()
            myConnect.Close()
            myConnect.Dispose()
            Return True
        Catch ex As Exception
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Looks only at direct children, not grandchildren. A Nothing ctrlType returns all of them,
    ''' and IsAssignableFrom also admits subclasses of ctrlType.
    ''' </summary>
    Public Function GetChildControls( _
      ByVal ctrl As Control, _
      Optional ByVal ctrlType As Type = Nothing _
      ) As Control()
        Dim list As New ArrayList()

        For Each child As Control In ctrl.Controls
            If (ctrlType Is Nothing) OrElse _
             ctrlType.IsAssignableFrom(child.GetType) Then
                list.Add(child)
            End If
        Next
        Return CType(list.ToArray(GetType(Control)), _
          Control())
    End Function

    ''' <summary>
    ''' Centers the preview form only when it is not already showing, so a window the user has moved
    ''' keeps its position. The device is set after Show, then the item and finally the URL taken
    ''' from the item's Tag.
    ''' </summary>
    Public Sub PreListen(ByVal lvItem As ListViewItem, Optional ByVal x As Integer = 0, Optional ByVal y As Integer = 0, Optional ByVal bShowTags As Boolean = False)
        If Not fPreview Is Nothing Then
            If Not fPreview.Visible Then
                fPreview.StartPosition = FormStartPosition.CenterScreen
            End If

        End If
        fPreview.ShowTags = bShowTags
        fPreview.Show()
        fPreview.PlayerControl1.SoundDevice = My.Settings.PreListenAudioDevice
        fPreview.Item = lvItem
        fPreview.URL = lvItem.Tag
    End Sub
    Public Sub CheckForUpdates()
        upd.CheckUpdate()
    End Sub
    Public Delegate Sub GetversionDelegate(ByVal sVersion As String)
    ''' <summary>
    ''' Compares the offered version with the running one part by part and offers an upgrade only
    ''' when it is newer and between 1 and 19 characters long. The "9" padding changes only the text
    ''' compared for length and shown in the message; the comparison uses the unpadded
    ''' sOfferedVersion. Errors are swallowed.
    ''' </summary>
    Friend Sub GetVersionNumberUpgrade(ByVal sVersion As String)
        Dim sCurVersion As String = My.Application.Info.Version.ToString
        sVersion = sVersion.Trim
        Dim sOfferedVersion As String = sVersion
        If sCurVersion.Length > sVersion.Length Then
            sVersion = sVersion.PadRight(sCurVersion.Length, "9")
        End If
        Try
            If sVersion.Length > 0 And sVersion.Length < 20 Then
                If CompareVersionParts(sOfferedVersion, sCurVersion) > 0 Then
                    If MsgBox("A newer version is available on the internet. Would you like to download and install that one?" & Chr(13) & Chr(10) & _
                              Chr(13) & Chr(10) & "Current version: " & My.Application.Info.Version.ToString & Chr(13) & Chr(10) & "Newer version: " & sVersion & _
                              Chr(13) & Chr(10) & Chr(13) & Chr(10) & "NOTE: Clicking Yes will quit AV Mix Master in order to upgrade.", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "Update available") = MsgBoxResult.Yes Then
                        UpgradeNow()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Function CompareVersionParts(ByVal sA As String, ByVal sB As String) As Integer
        Dim aParts() As String = sA.Split("."c)
        Dim bParts() As String = sB.Split("."c)
        For i As Integer = 0 To Math.Max(aParts.Length, bParts.Length) - 1
            Dim iA As Integer = 0
            Dim iB As Integer = 0
            If i < aParts.Length Then Integer.TryParse(aParts(i), iA)
            If i < bParts.Length Then Integer.TryParse(bParts(i), iB)
            If iA <> iB Then Return iA.CompareTo(iB)
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Starts LiveUpdater.exe from the program folder when it is present; the End statement then
    ''' stops the application at once without running form closing code. When the updater is missing
    ''' the user is offered the website instead.
    ''' </summary>
    Public Sub UpgradeNow()
        Try
            Dim sProgramStartPath As String = Path.Combine(Application.StartupPath, "LiveUpdater.exe")
            If Not File.Exists(sProgramStartPath) Then
                If MsgBox("Could not find the Live Update program. Please download the newer version from the website. Click OK to go there.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Update Failed") = MsgBoxResult.Ok Then
                    Process.Start("http://www.vendor.example/")
                End If

            Else
                System.Diagnostics.Process.Start(sProgramStartPath, "")
                End
            End If
        Catch ex As Exception
            MsgBox("Could not upgrade. Run Setup again from http://www.vendor.example", MsgBoxStyle.Critical, "Error Upgrading")
        End Try
    End Sub

    Public Structure XMLTrack
        Public Position As Integer
        Public Artist As String
        Public Title As String
        Public URL As String
    End Structure
    Public Class ShowTimeEntry
        Public dShowTime As DateTime
        Public sAutoFillTitle As String
        Public sAutoFillSQL As String
    End Class
    ''' <summary>
    ''' Immutable pair of a display name and its SQL text, fixed when constructed.
    ''' </summary>
    Public Class AutoFillEntry
        Private Name As String
        Private SQL As String
        Public Sub New(ByVal sName As String, ByVal sSQL As String)
            Name = sName
            SQL = sSQL
        End Sub
        Public ReadOnly Property GetName() As String
            Get
                Return Name
            End Get
        End Property
        Public ReadOnly Property GetSQL() As String
            Get
                Return SQL
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Track details gathered from a library row, or from the file's tags when there is no single
    ''' row, together with album-art paths and an album image. Request and auto-fill flags are set
    ''' later by callers. All data is loaded in the constructor; the properties then only read or
    ''' set the stored values.
    ''' </summary>
    Public Class Tags
        Private sSourceURL As String
        Private sAlbumArtist As String
        Private sAlbumArt As String = "" 'Original Album Art Picture
        Private sAlbumArtSmall As String = "" 'Small Size Album Art Picture
        Private sAlbumArtArbitrary As String
        Private sAlbumID As String = ""  'Albumid: 'album-albumartist' OR When not available: 'album-filename', in case there is no album
        Private sAlbumAndAlbumArtist As String = ""  'Album + (albumartist)
        Private sArtist As String = "" 'Track Artist from TAG
        Private sDuration As String = "" 'Duration
        Private sGenre As String = "" 'Genre from TAG
        Private iTrackNum As Integer 'Track number of the album from TAG
        Private sTrackTitleDuration As String = "" 'Tracknumber + title + (duration)
        Private sReleaseYear As String = ""
        Private iPlaycount As Integer = 0
        Private iAutoPlayCount As Integer = 0
        Private sLastPlayDate As String = "" 'Last Play Date from DB
        Private sTitle As String = ""
        Private bExists As Boolean = False
        Private iUserRating As Integer = 0  'Rating from DB
        Private iUserEffectiveRating As Integer = 0
        Private sAlbum As String = ""
        Private bVideo As Boolean = False
        Private pAlbum As Image = Nothing
        Private iBPM As Integer
        Private iStartPlay As Integer = 0
        Private iMarkerStart As Long
        Private iMarkerEnd As Long
        Private iTrackID As Integer

        Private sRequestUser As String = ""
        Private bIsRequest As Boolean = False
        Private sRequestText As String = ""
        Private sRequestLineComplete As String = ""
        Private bIsAutoFill As Boolean = False
        Private bIsYouTubeVideo As Boolean = False
        Sub New()


        End Sub
        ''' <summary>
        ''' Loads a track by URL. No Try surrounds this constructor, so a failure to open the
        ''' database, or a DBNull in a column that is read directly, throws to the caller.
        ''' </summary>
        Sub New(ByVal sURL As String)
            Dim myCommand As OleDbCommand
            Dim myDataSet As DataSet
            Dim myConnect As OleDbConnection
            Dim myAdapter As OleDbDataAdapter
            Dim myBuilder As OleDbCommandBuilder
            Dim myDataRow As DataRow

            myConnect = New OleDbConnection
            myCommand = New OleDbCommand
            myAdapter = New OleDbDataAdapter
            myDataSet = New DataSet


            myConnect.ConnectionString = GeneralFunctions.strConn
            myConnect.Open()
            Dim strSELECT As String = "Select * From Tracks WHERE [URL]=?"
            myCommand.Parameters.AddWithValue("@URL", If(sURL, ""))
            myCommand.Connection = myConnect
            myCommand.CommandText = strSELECT
            myAdapter.SelectCommand = myCommand
            myAdapter.Fill(myDataSet, "Tracks")
            myBuilder = New OleDbCommandBuilder(myAdapter)
            ' Exactly one row takes the library path; zero or several rows fall through to reading
            ' the file's own tags with BASS.
            If myDataSet.Tables("Tracks").Rows.Count = 1 Then
                myDataRow = myDataSet.Tables("Tracks").Rows(0)
                Dim iPOS As Integer = 0
                Dim iLenght As Integer = 0
                sSourceURL = sURL
                ' A file missing from disk ends construction early with the placeholder artist
                ' text and an "ERROR" image, leaving the other fields at their defaults.
                bExists = File.Exists(sURL)
                If bExists = False Then
                    sArtist = "File does not exist!"
                    pAlbum = CreateBitmap("ERROR")
                    myConnect.Close()
                    myConnect.Dispose()
                    myCommand.Dispose()
                    myBuilder.Dispose()
                    Exit Sub
                End If
                iTrackID = CInt(myDataRow.Item("ID"))
                sAlbum = myDataRow.Item("Album")
                sAlbumArtist = myDataRow.Item("AlbumArtist")
                sAlbumAndAlbumArtist = sAlbum
                If sAlbumArtist.Length > 0 Then
                    sAlbumAndAlbumArtist = sAlbumAndAlbumArtist & " (" & sAlbumArtist & ")"
                End If

                ' Album and album artist are joined with no separator: "Abbey Road" and "The
                ' Beatles" give "Abbey RoadThe Beatles". GetAlbumArt then looks for that name,
                ' stripped of slashes and quotes, as a .jpg.
                sAlbumID = sAlbum & sAlbumArtist
                sAlbumArt = GetAlbumArt(sURL, "", sAlbumID, True)
                sAlbumArtSmall = GetAlbumArt(sURL, "", sAlbumID, False)
                sAlbumArtArbitrary = GetArbitraryAlbumArt(sURL, "", sAlbumID, True)

                ' Any media type other than "audio", such as video, youtube or other, is treated
                ' as video.
                If myDataRow.Item("MediaType") <> "audio" Then
                    bVideo = True
                Else
                    bVideo = False
                End If
                sArtist = myDataRow.Item("Artist")
                If myDataRow.Item("Genre") Is DBNull.Value = False Then
                    sGenre = myDataRow.Item("Genre")
                Else
                    sGenre = "Unknown"
                End If

                If myDataRow.Item("TrackNum") Is DBNull.Value = False Then
                    iTrackNum = myDataRow.Item("TrackNum")
                Else
                    iTrackNum = 0
                End If
                ' With track 3, title "Song" and duration "3:45" the combined text is "3. Song
                ' (3:45)"; a track number of 0 omits the prefix.
                If iTrackNum > 0 Then
                    sTrackTitleDuration = iTrackNum.ToString & ". "
                End If
                sTitle = myDataRow.Item("Title")
                sTrackTitleDuration = sTrackTitleDuration & sTitle
                sDuration = myDataRow.Item("Duration")
                sTrackTitleDuration = sTrackTitleDuration & " (" & sDuration & ")"
                sReleaseYear = myDataRow.Item("ReleaseYear")
                If myDataRow.Item("MarkerStart") Is DBNull.Value = False Then
                    iMarkerStart = myDataRow.Item("MarkerStart")
                Else
                    iMarkerStart = 0
                End If
                If myDataRow.Item("MarkerEnd") Is DBNull.Value = False Then
                    iMarkerEnd = myDataRow.Item("MarkerEnd")
                Else
                    iMarkerEnd = 0
                End If
                If myDataRow.Item("PlayCount") Is DBNull.Value = False Then
                    iPlaycount = myDataRow.Item("PlayCount")
                End If
                If myDataRow.Item("AutoPlayCount") Is DBNull.Value = False Then
                    iAutoPlayCount = myDataRow.Item("AutoPlayCount")
                End If
                If myDataRow.Item("StartCount") Is DBNull.Value = False Then
                    iStartPlay = myDataRow.Item("StartCount")
                End If
                ' The last-played date is shown only once StartCount is above 0; otherwise the
                ' text is "Not played yet", and a positive StartCount with a DBNull LastPlayed
                ' leaves it "".
                If iStartPlay > 0 Then
                    If myDataRow.Item("LastPlayed") Is DBNull.Value = False Then
                        sLastPlayDate = myDataRow.Item("LastPlayed") 'Date of last play from DB
                    End If
                Else
                    sLastPlayDate = "Not played yet"
                End If

                ' Converted directly, so a DBNull rating throws out of the constructor.
                iUserRating = myDataRow.Item("UserRating")
                iUserEffectiveRating = myDataRow.Item("UserEffectiveRating")
                If bVideo Then
                    pAlbum = CreateBitmap("Video")
                Else
                    ' The album name is passed as the title text, so a generated card shows the
                    ' artist and the album.
                    pAlbum = CreatePictureFromURL(sAlbumArt, sURL, sArtist, sAlbum)
                End If
                If myDataRow.Item("BPM") Is DBNull.Value = False Then iBPM = myDataRow.Item("BPM")


            Else

                'make new media entry
                Dim mHandle As Long = Un4seen.Bass.Bass.BASS_StreamCreateFile(sURL, 0, 0, BASSFlag.BASS_DEFAULT)
                Dim TAG As New Un4seen.Bass.AddOn.Tags.TAG_INFO(sURL)
                Dim ntv As String

                BassTags.BASS_TAG_GetFromFile(mHandle, TAG)

                For Each ntv In TAG.NativeTags
                Next
                sSourceURL = sURL
                bExists = File.Exists(sURL)
                If bExists = False Then
                    sArtist = "File does not exist!"
                    pAlbum = CreateBitmap("ERROR")
                    myConnect.Close()
                    myConnect.Dispose()
                    myCommand.Dispose()
                    myBuilder.Dispose()
                    Exit Sub
                End If
                ' An ID of -1 marks a track that is not in the library.
                iTrackID = -1
                sAlbum = TAG.album
                sAlbumArtist = TAG.albumartist
                sAlbumAndAlbumArtist = sAlbum
                If sAlbumArtist.Length > 0 Then
                    sAlbumAndAlbumArtist = sAlbumAndAlbumArtist & " (" & sAlbumArtist & ")"
                End If
                sAlbumID = sAlbum & sAlbumArtist
                sAlbumArt = GetAlbumArt(sURL, "", sAlbumID, True)
                sAlbumArtSmall = GetAlbumArt(sURL, "", sAlbumID, False)
                sAlbumArtArbitrary = GetArbitraryAlbumArt(sURL, "", sAlbumID, True)

                Dim mInfo As FileSystemInfo = My.Computer.FileSystem.GetFileInfo(sURL)
                ' Unlike the library path, every extension that is not in the audio list counts as
                ' video here.
                If My.Settings.audio.Contains(mInfo.Extension.ToLower) Then
                    bVideo = False
                Else
                    bVideo = True
                End If
                sArtist = TAG.artist
                sGenre = TAG.genre
                If TAG.track <> "" Then
                    Try
                        iTrackNum = CInt(TAG.track)
                    Catch ex As Exception
                        iTrackNum = 0
                    End Try

                End If
                If iTrackNum > 0 Then
                    sTrackTitleDuration = iTrackNum.ToString & ". "
                End If
                sTitle = TAG.title
                sTrackTitleDuration = sTrackTitleDuration & sTitle
                sDuration = Un4seen.Bass.Utils.FixTimespan(Bass.BASS_ChannelBytes2Seconds(mHandle, Bass.BASS_ChannelGetLength(mHandle)), "MMSS")
                sTrackTitleDuration = sTrackTitleDuration & " (" & sDuration & ")"
                sReleaseYear = TAG.year
                iPlaycount = 0
                iAutoPlayCount = 0
                sLastPlayDate = ""
                iUserRating = 0
                ' The defaults match what AddFilesToDB stores for a new file: no user rating,
                ' effective rating 50, and zero plays.
                iUserEffectiveRating = 50
                If bVideo Then
                    pAlbum = CreateBitmap("Video")
                Else
                    pAlbum = CreatePictureFromURL(sAlbumArt, sURL, sArtist, sAlbum)
                End If

                iBPM = 0
                iStartPlay = 0

                Bass.BASS_StreamFree(mHandle)

            End If

            myConnect.Close()
            myConnect.Dispose()
            myCommand.Dispose()
            myBuilder.Dispose()
        End Sub

        Private Sub SaveAlbumImage()

        End Sub

        Public Property MarkerStart() As Long
            Get
                Return iMarkerStart
            End Get
            Set(ByVal value As Long)
                iMarkerStart = value
            End Set
        End Property

        Public Property IsYoutubeVideo() As Boolean
            Get
                Return bIsYouTubeVideo
            End Get
            Set(ByVal value As Boolean)
                bIsYouTubeVideo = value
            End Set
        End Property


        Public Property MarkerEnd() As Long
            Get
                Return iMarkerEnd
            End Get
            Set(ByVal value As Long)
                iMarkerEnd = value
            End Set
        End Property

        Public ReadOnly Property TrackID() As Integer
            Get
                Return iTrackID
            End Get
        End Property
        Public Property IsAutoFill() As Boolean
            Get
                Return bIsAutoFill
            End Get
            Set(ByVal value As Boolean)
                bIsAutoFill = value
            End Set
        End Property

        Public Property IsUserRequest() As Boolean
            Get
                Return bIsRequest
            End Get
            Set(ByVal value As Boolean)
                bIsRequest = value
            End Set
        End Property
        Public Property RequestUser() As String
            Get
                Return sRequestUser
            End Get
            Set(ByVal value As String)
                sRequestUser = value
            End Set
        End Property

        Public Property RequestText() As String
            Get
                Return sRequestText
            End Get
            Set(ByVal value As String)
                sRequestText = value
            End Set
        End Property
        Public Property RequestLineComplete() As String
            Get
                Return sRequestLineComplete
            End Get
            Set(ByVal value As String)
                sRequestLineComplete = value
            End Set
        End Property

        Public Property PlayStartCount() As Integer
            Get
                Return iStartPlay
            End Get
            Set(ByVal value As Integer)
                iStartPlay = value
            End Set
        End Property

        Public Property BPM() As Integer
            Get
                Return iBPM
            End Get
            Set(ByVal value As Integer)
                iBPM = value
            End Set
        End Property

        Public ReadOnly Property AlbumArtArbitrary() As String
            Get
                Return sAlbumArtArbitrary
            End Get
        End Property
        Public Property IsVideo() As Boolean
            Get
                Return bVideo
            End Get
            Set(ByVal value As Boolean)
                bVideo = value
            End Set
        End Property

        Public Property AlbumArtist() As String
            Get
                Return sAlbumArtist
            End Get
            Set(ByVal value As String)
                sAlbumArtist = value
            End Set
        End Property

        Public Property AlbumImage() As Image
            Get
                Return pAlbum
            End Get
            Set(ByVal value As Image)
                pAlbum = value
                SaveAlbumImage()
            End Set
        End Property

        Public Property URL() As String
            Get
                Return sSourceURL
            End Get
            Set(ByVal value As String)
                sSourceURL = value
            End Set
        End Property
        Public Property Exists() As Boolean
            Get
                Return bExists
            End Get
            Set(ByVal value As Boolean)
                bExists = value
            End Set
        End Property
        Public ReadOnly Property AlbumArtURL() As String
            Get
                Return sAlbumArt
            End Get
        End Property
        Public ReadOnly Property AlbumArtSmallURL() As String
            Get
                Return sAlbumArtSmall
            End Get
        End Property
        Public ReadOnly Property AlbumID() As String
            Get
                Return sAlbumID
            End Get
        End Property
        Public ReadOnly Property AlbumAndArtist() As String
            Get
                Return sAlbumAndAlbumArtist
            End Get
        End Property
        Public Property Artist() As String
            Get
                Return sArtist
            End Get
            Set(ByVal value As String)
                sArtist = value
            End Set
        End Property
        Public Property Genre() As String
            Get
                Return sGenre
            End Get
            Set(ByVal value As String)
                sGenre = value
            End Set
        End Property

        Public ReadOnly Property TrackNum() As Integer
            Get
                Return iTrackNum
            End Get
        End Property
        Public Property TrackTitleDuration() As String
            Get
                Return sTrackTitleDuration
            End Get
            Set(ByVal value As String)
                sTrackTitleDuration = value
            End Set
        End Property

        Public ReadOnly Property ReleaseYear() As String
            Get
                Return sReleaseYear
            End Get
        End Property

        Public Property PlayCount() As Integer
            Get
                Return iPlaycount
            End Get
            Set(ByVal value As Integer)
                iPlaycount = value
            End Set
        End Property
        Public Property AutoPlayCount() As Integer
            Get
                Return iAutoPlayCount
            End Get
            Set(ByVal value As Integer)
                iAutoPlayCount = value
            End Set
        End Property
        Public Property LastPlayDate() As String
            Get
                Return sLastPlayDate
            End Get
            Set(ByVal value As String)
                sLastPlayDate = value
            End Set
        End Property
        Public Property Title() As String
            Get
                Return sTitle
            End Get
            Set(ByVal value As String)
                sTitle = value
            End Set
        End Property
        Public Property Duration() As String
            Get
                Return sDuration
            End Get
            Set(ByVal value As String)
                sDuration = value
            End Set
        End Property
        ''' <summary>
        ''' Setting a user rating also overwrites the effective rating, so an explicit rating
        ''' replaces whatever effective value was held.
        ''' </summary>
        Public Property UserRating() As Integer
            Get
                Return iUserRating
            End Get
            Set(ByVal value As Integer)
                iUserRating = value
                iUserEffectiveRating = value
            End Set
        End Property
        Public Property UserEffectiveRating() As Integer
            Get
                Return iUserEffectiveRating
            End Get
            Set(ByVal value As Integer)
                iUserEffectiveRating = value
            End Set
        End Property
        Public Property Album() As String
            Get
                Return sAlbum
            End Get
            Set(ByVal value As String)
                sAlbum = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Album summary built from every library track with a given album and album artist: track
    ''' titles in order, total running time, album-art paths and an album image. URL, genre and year
    ''' come from the last track returned.
    ''' </summary>
    Public Class AlbumTags
        Private sSourceURL As String
        Private sTrackList As New Dictionary(Of String, String)
        Private iTrackCount As Integer
        Private sAlbumArtist As String
        Private sAlbumArt As String = "" 'Original Album Art Picture
        Private sAlbumArtSmall As String = "" 'Small Size Album Art Picture
        Private sAlbumArtArbitrary As String
        Private sAlbumID As String = ""  'Albumid: 'album-albumartist' OR When not available: 'album-filename', in case there is no album
        Private sAlbumAndAlbumArtist As String = ""  'Album + (albumartist)
        Private sArtist As String = "" 'Track Artist from TAG
        Private sDuration As String = "" 'Duration
        Private sGenre As String = "" 'Genre from TAG
        Private sReleaseYear As String = ""
        Private sAlbum As String = ""
        Private pAlbum As Image = Nothing

        ''' <summary>
        ''' Database errors are swallowed, so a failed load leaves an object with the album name and
        ''' ID set and everything else at its defaults.
        ''' </summary>
        Public Sub New(ByVal Album As String, ByVal AlbumArtist As String)
            Dim myCommand As OleDbCommand
            Dim myDataSet As DataSet
            Dim myConnect As OleDbConnection
            Dim myAdapter As OleDbDataAdapter
            Dim myBuilder As OleDbCommandBuilder
            Dim myDataRow As DataRow
            Dim iTrackCount As Integer = 0
            Dim iTrackDurationHours As Integer = 0
            Dim iTrackDurationMinutes As Integer = 0
            Dim iTrackDurationSeconds As Integer = 0
            Dim iTrackCount2 As Integer = 0
            Dim iTotalDurationSeconds As Int64
            Dim iCounterEnd As Integer = 0

            myConnect = New OleDbConnection
            myCommand = New OleDbCommand
            myAdapter = New OleDbDataAdapter
            myDataSet = New DataSet

            Try
                sAlbum = Album
                sAlbumArtist = AlbumArtist

                sAlbumID = sAlbum & sAlbumArtist
                sAlbumAndAlbumArtist = sAlbum
                If sAlbumArtist.Length > 0 Then
                    sAlbumAndAlbumArtist = sAlbumAndAlbumArtist & " (" & sAlbumArtist & ")"
                End If

                myConnect.ConnectionString = GeneralFunctions.strConn
                myConnect.Open()
                Dim strSELECT As String = "Select * From Tracks WHERE [Album]=? AND [AlbumArtist]=? ORDER BY [TrackNum]"
                myCommand.Parameters.AddWithValue("@Album", If(sAlbum, ""))
                myCommand.Parameters.AddWithValue("@AlbumArtist", If(sAlbumArtist, ""))
                myCommand.Connection = myConnect
                myCommand.CommandText = strSELECT
                myAdapter.SelectCommand = myCommand
                myAdapter.Fill(myDataSet, "Tracks")
                myBuilder = New OleDbCommandBuilder(myAdapter)

                ' No matching tracks leaves the track list empty, TrackCount 0 and Duration "".
                iTrackCount = myDataSet.Tables("Tracks").Rows.Count
                If iTrackCount > 0 Then

                    iTrackCount = 0
                    For Each myDataRow In myDataSet.Tables("Tracks").Rows

                        iTrackCount += 1
                        Dim sTitle As String = CStr(myDataRow.Item("Title"))
                        ' Keys are running positions "1", "2" and so on, in TrackNum order, not
                        ' the TrackNum values themselves.
                        sTrackList.Add(iTrackCount.ToString, sTitle)
                        Try
                            Dim sDuration As String = CStr(myDataRow.Item("Duration"))
                            ' "3:45" has one colon and adds 3 * 60 + 45 = 225 seconds. "1:02:30"
                            ' has two colons and adds 3600 + 120 + 30 = 3750 seconds, the two
                            ' characters after the first colon being the minutes. A duration with
                            ' no colon throws inside the Try and adds nothing.
                            Dim iLast As Integer = sDuration.LastIndexOf(":")
                            iTrackCount2 = sDuration.IndexOf(":")
                            If iTrackCount2 > 0 And iTrackCount2 = iLast Then
                                Integer.TryParse(sDuration.Substring(0, iTrackCount2), iTrackDurationMinutes)
                                Integer.TryParse(sDuration.Substring(iTrackCount2 + 1), iTrackDurationSeconds)
                                iTotalDurationSeconds += (iTrackDurationMinutes * 60) + iTrackDurationSeconds
                            Else
                                Integer.TryParse(sDuration.Substring(0, iTrackCount2), iTrackDurationHours)
                                Integer.TryParse(sDuration.Substring(iTrackCount2 + 1, 2), iTrackDurationMinutes)
                                Integer.TryParse(sDuration.Substring(iLast + 1), iTrackDurationSeconds)
                                iTotalDurationSeconds += (iTrackDurationHours * 60 * 60) + (iTrackDurationMinutes * 60) + iTrackDurationSeconds
                            End If

                        Catch ex As Exception

                        End Try
                    Next
                    ' The summed seconds are formatted by ConvertSeconds: tracks of 225 and 3750
                    ' seconds total 3975, shown as "1:06:15".
                    sDuration = ConvertSeconds(iTotalDurationSeconds)

                    Me.iTrackCount = sTrackList.Count

                    ' After the loop myDataRow still refers to the last row, the one with the
                    ' highest TrackNum, so URL, genre and release year come from that track.
                    sSourceURL = CStr(myDataRow.Item("URL"))

                    sAlbumArt = GetAlbumArt(sSourceURL, "", sAlbumID, True)
                    sAlbumArtSmall = GetAlbumArt(sSourceURL, "", sAlbumID, False)
                    sAlbumArtArbitrary = GetArbitraryAlbumArt(sSourceURL, "", sAlbumID, True)

                    ' CStr throws on a DBNull genre or year, and the Catch then leaves the
                    ' remaining fields and the album image unset.
                    sGenre = CStr(myDataRow.Item("Genre"))

                    sReleaseYear = CStr(myDataRow.Item("ReleaseYear"))

                    pAlbum = CreatePictureFromURL(sAlbumArt, sSourceURL, sArtist, sAlbum)

                    myConnect.Close()
                    myConnect.Dispose()
                End If

            Catch ex As Exception

            Finally
                ' Runs even after the earlier close; closing and disposing an already closed
                ' connection is harmless.
                myConnect.Close()
                myConnect.Dispose()
            End Try
        End Sub
        Public ReadOnly Property AlbumArtArbitrary() As String
            Get
                Return sAlbumArtArbitrary
            End Get
        End Property
        Public ReadOnly Property TrackCount() As Integer
            Get
                Return iTrackCount
            End Get
        End Property

        Public ReadOnly Property AlbumArtist() As String
            Get
                Return sAlbumArtist
            End Get
        End Property

        Public Property AlbumImage() As Image
            Get
                Return pAlbum
            End Get
            Set(ByVal value As Image)
                pAlbum = value
            End Set
        End Property

        Public ReadOnly Property URL() As String
            Get
                Return sSourceURL
            End Get
        End Property
        Public ReadOnly Property AlbumArtURL() As String
            Get
                Return sAlbumArt
            End Get
        End Property
        Public ReadOnly Property AlbumArtSmallURL() As String
            Get
                Return sAlbumArtSmall
            End Get
        End Property
        Public ReadOnly Property AlbumID() As String
            Get
                Return sAlbumID
            End Get
        End Property
        Public ReadOnly Property AlbumAndArtist() As String
            Get
                Return sAlbumAndAlbumArtist
            End Get
        End Property
        Public Property Artist() As String
            Get
                Return sArtist
            End Get
            Set(ByVal value As String)
                sArtist = value
            End Set
        End Property
        Public Property Genre() As String
            Get
                Return sGenre
            End Get
            Set(ByVal value As String)
                sGenre = value
            End Set
        End Property


        Public ReadOnly Property ReleaseYear() As String
            Get
                Return sReleaseYear
            End Get
        End Property
        ''' <summary>
        ''' Title is another name for the album; getting or setting it reads or changes the same
        ''' field as Album.
        ''' </summary>
        Public Property Title() As String
            Get
                Return sAlbum
            End Get
            Set(ByVal value As String)
                sAlbum = value
            End Set
        End Property
        Public ReadOnly Property Duration() As String
            Get
                Return sDuration
            End Get
        End Property

        Public Property Album() As String
            Get
                Return sAlbum
            End Get
            Set(ByVal value As String)
                sAlbum = value
            End Set
        End Property

    End Class

End Module
