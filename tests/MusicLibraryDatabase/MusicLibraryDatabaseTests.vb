Imports System.Collections.ObjectModel
Imports System.Data
Imports System.Reflection
Imports MusicLibraryDatabase

''' <summary>
''' Exercises the library updater frmUpdateMediaLib against a library file of its own, in a
''' temporary folder named per process. The constructor creates that folder with a Music subfolder,
''' the Tracks table and a settings file naming the library; Dispose frees Bass and deletes the
''' folder again. Tests write tagged, silent MP3s with MakeMp3 and run the updater in one of two
''' ways: in this process with Run, or as a separate mono process with RunProgram. Run sets the
''' command line and shows the window, whose Load does all the work. Each test then reads the Tracks
''' rows back through Query, including the ratings it wrote into the files.
''' </summary>
Public Class MusicLibraryDatabaseTests
    Implements IDisposable

    ''' <summary>
    ''' The process id in the name keeps two test runs on one machine from sharing, or deleting,
    ''' each other's folder.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "mldtest" & Process.GetCurrentProcess().Id)
    Private ReadOnly Music As String = Path.Combine(Folder, "Music")
    Private ReadOnly Library As String = Path.Combine(Folder, "medialibrary.mdb")
    Private ReadOnly Settings As String = Path.Combine(Folder, "AV Mix Master 3.config")

    Public Sub New()
        ' A folder left behind by an earlier run that crashed before Dispose is removed, so the
        ' library always starts with an empty Tracks table.
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Music)
        ' The columns are the ones the updater fills in and the tests read back, such as Duration
        ' as text like "00:03" and the two rating columns.
        Query("CREATE TABLE Tracks (ID INTEGER PRIMARY KEY AUTOINCREMENT, URL TEXT, Artist TEXT, TrackNum INT, Title TEXT, Album TEXT, AlbumArtist TEXT," &
              " Genre TEXT, Duration TEXT, UserRating INT, UserEffectiveRating INT, PlayCount INT, AutoPlayCount INT, StartCount INT, AcquisitionTime DATETIME," &
              " ReleaseYear TEXT, MediaType TEXT, BPM INT, LastPlayed DATETIME)")
        ' The window's strGlobalSettings is pointed at this file in Run, so in-process runs never
        ' touch the machine-wide settings file.
        SaveLocation(Settings, Library)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Bass is freed before the folder is deleted, so no file of the last window is left open
        ' in it.
        Un4seen.Bass.Bass.BASS_Free()
        Directory.Delete(Folder, True)
    End Sub

    Private Function Query(ByVal Sql As String) As DataTable
        Return Table(Sql, Library)
    End Function

    ''' <summary>The global settings file as AV Mix Master writes it, naming the library.</summary>
    Private Shared Sub SaveLocation(ByVal File As String, ByVal Location As String)
        ' A Nothing location writes an appSettings section with no DBLoc entry at all, which is
        ' how the no-library test starts the program with no library named.
        IO.File.WriteAllText(File, "<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf & "<configuration><appSettings>" &
            If(Location Is Nothing, "", "<add key=""DBLoc"" value=""" & Location & """ />") & "</appSettings></configuration>")
    End Sub

    ''' <summary>Three seconds of silent MPEG-1 layer III frames, tagged with TagLib.</summary>
    Private Shared Sub MakeMp3(ByVal File As String, ByVal Artist As String, ByVal Title As String, ByVal Album As String, ByVal AlbumArtist As String,
                               ByVal Genre As String, ByVal Track As UInteger, ByVal Year As UInteger, Optional ByVal Popularity As Byte = 0)
        SilentMp3(Path.GetDirectoryName(File), Path.GetFileName(File), 116)
        Using Tagged As TagLib.File = TagLib.File.Create(File)
            Tagged.Tag.Performers = {Artist}
            Tagged.Tag.Title = Title
            Tagged.Tag.Album = Album
            Tagged.Tag.AlbumArtists = {AlbumArtist}
            Tagged.Tag.Genres = {Genre}
            Tagged.Tag.Track = Track
            Tagged.Tag.Year = Year
            ' With the default Popularity of 0 no rating frame is written at all, so the file
            ' carries no rating; the tests expect 0 and 50 from such files.
            If Popularity > 0 Then
                ' Passing True to both GetTag and Get creates the ID3v2 tag and the popularimeter
                ' frame when the file has none yet.
                TagLib.Id3v2.PopularimeterFrame.Get(CType(Tagged.GetTag(TagLib.TagTypes.Id3v2, True), TagLib.Id3v2.Tag), "user@example.com", True).Rating = Popularity
            End If
            Tagged.Save()
        End Using
    End Sub

    ''' <summary>Starts the window with the given command line, as Music Library Database starts; all its work runs in Load.</summary>
    Private Function Run(ByVal ParamArray Args As String()) As frmUpdateMediaLib
        ' Bass is released first in case an earlier window in this process initialised it, so each
        ' window starts its own audio setup afresh.
        Un4seen.Bass.Bass.BASS_Free()
        ' Setting InternalCommandLine by reflection makes the application report Args as its
        ' command line, which the window reads while it loads.
        GetType(Microsoft.VisualBasic.ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .SetValue(MusicLibraryDatabase.My.MyProject.Application, New ReadOnlyCollection(Of String)(Args))
        Dim Window As New frmUpdateMediaLib
        ' This must be set before Show, because Load does all the work and reads the settings
        ' location straight away.
        Window.strGlobalSettings = Settings
        Window.Show()
        Return Window
    End Function

    ''' <summary>
    ''' Runs a copy of MusicLibraryDatabase.exe (alone in a folder, so no player is reported to) as AV Mix Master starts it,
    ''' with the global settings file naming Location; the file is put back as it was. True when the program ended within 15 s.
    ''' </summary>
    Private Function RunProgram(ByVal Location As String, ByVal Home As String, ByVal Arguments As String) As Boolean
        Dim Bin As String = Path.GetDirectoryName(GetType(frmUpdateMediaLib).Assembly.Location)
        Dim Copy As String = Path.Combine(Folder, "program")
        Directory.CreateDirectory(Copy)
        ' The "MusicLibraryDatabase.exe*" pattern also copies files such as the program's config
        ' that sit beside it, together with every DLL it may load.
        For Each Needed As String In Directory.GetFiles(Bin, "*.dll").Concat(Directory.GetFiles(Bin, "MusicLibraryDatabase.exe*"))
            File.WriteAllBytes(Path.Combine(Copy, Path.GetFileName(Needed)), File.ReadAllBytes(Needed))
        Next
        Dim GlobalSettings As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "AV Soft", "AV Mix Master 3.config")
        ' Kept stays Nothing when no settings file existed, so the Finally block deletes the
        ' test's file instead of restoring one.
        Dim Kept As Byte() = If(File.Exists(GlobalSettings), File.ReadAllBytes(GlobalSettings), Nothing)
        Directory.CreateDirectory(Path.GetDirectoryName(GlobalSettings))
        SaveLocation(GlobalSettings, Location)
        Try
            Dim Start As New ProcessStartInfo("mono", """" & Path.Combine(Copy, "MusicLibraryDatabase.exe") & """ " & Arguments) With {.UseShellExecute = False}
            ' With Home Nothing the child inherits this process's HOME unchanged.
            If Home IsNot Nothing Then Start.EnvironmentVariables("HOME") = Home
            Using Program As Process = Process.Start(Start)
                ' True means the program ended on its own within 15 s; otherwise it is killed and
                ' False is returned, which the no-library test expects.
                If Program.WaitForExit(15000) Then Return True
                Program.Kill()
                Return False
            End Using
        Finally
            If Kept Is Nothing Then File.Delete(GlobalSettings) Else File.WriteAllBytes(GlobalSettings, Kept)
        End Try
    End Function

    <Fact>
    Public Sub FolderScanAddsTaggedFilesOnceAndCountsSkippedOnSecondRun()
        ' Popularity 192 is stored and comes back below as UserRating and UserEffectiveRating 75;
        ' the third file has none and comes back as 0 and 50.
        MakeMp3(Path.Combine(Music, "01 First.mp3"), "Alpha Band", "First Song", "Greek Letters", "Various Artists", "Rock", 1, 1999, 192)
        MakeMp3(Path.Combine(Music, "02 Second.mp3"), "Beta Crew", "Second Song", "Greek Letters", "Various Artists", "Jazz", 2, 2004)
        Directory.CreateDirectory(Path.Combine(Music, "Sub"))
        MakeMp3(Path.Combine(Music, "Sub", "07 Third.mp3"), "Gamma Trio", "Third Song", "Deep Sub", "Gamma Trio", "Blues", 7, 2011)
        ' The text file in the scanned folder must be ignored: only the three MP3s, one of them in
        ' a subfolder, become rows.
        File.WriteAllText(Path.Combine(Music, "notes.txt"), "not media")
        Using Window As frmUpdateMediaLib = Run(Music)
            Assert.Contains("3 files were added", Window.lblDescription.Text)
            Assert.Equal("Close", Window.btnCancel.Text)
        End Using
        ' Ordering by TrackNum puts track 1 in row 0 and track 7 in row 2, the rows checked below.
        Dim Tracks As DataTable = Query("SELECT * FROM Tracks ORDER BY TrackNum")
        Assert.Equal(3, Tracks.Rows.Count)
        Dim First As DataRow = Tracks.Rows(0)
        Assert.Equal(Path.Combine(Music, "01 First.mp3"), First("URL"))
        Assert.Equal({"Alpha Band", "First Song", "Greek Letters", "Various Artists", "Rock", "00:03", "1999", "audio"},
                     {First("Artist"), First("Title"), First("Album"), First("AlbumArtist"), First("Genre"), First("Duration"), First("ReleaseYear"), First("MediaType")})
        Assert.Equal({1, 75, 75, 0}, {First("TrackNum"), First("UserRating"), First("UserEffectiveRating"), First("PlayCount")})
        Assert.Equal({7, 0, 50}, {Tracks.Rows(2)("TrackNum"), Tracks.Rows(2)("UserRating"), Tracks.Rows(2)("UserEffectiveRating")})
        ' A second scan of the same folder finds every URL already stored, so it adds none and
        ' reports all three as skipped.
        Using Window As frmUpdateMediaLib = Run(Music)
            Assert.Contains("0 files were added", Window.lblDescription.Text)
            Assert.Equal("0 item(s) added; 3 skipped (already in database)", Window.lblItemNum.Text)
        End Using
        Assert.Equal(3, Query("SELECT ID FROM Tracks").Rows.Count)
    End Sub

    <Fact>
    Public Sub NewFilesOnlyAddsFilesCreatedSinceADayBeforeTheLastImport()
        MakeMp3(Path.Combine(Music, "01 First.mp3"), "Alpha Band", "First Song", "Greek Letters", "Alpha Band", "Rock", 1, 1999)
        ' First is dated ten days back before the first import, so only its row marks the earlier
        ' import.
        File.SetLastWriteTime(Path.Combine(Music, "01 First.mp3"), Now.AddDays(-10))
        Run(Music).Dispose()
        MakeMp3(Path.Combine(Music, "02 Fresh.mp3"), "Delta Duo", "Fresh Song", "Now", "Delta Duo", "Pop", 2, 2024)
        MakeMp3(Path.Combine(Music, "03 Old.mp3"), "Epsilon", "Old Song", "Then", "Epsilon", "Rock", 3, 1980)
        ' Old, dated twelve days back, is older than the earlier import and is skipped; Fresh,
        ' written just now, is added; First is not added twice.
        File.SetLastWriteTime(Path.Combine(Music, "03 Old.mp3"), Now.AddDays(-12))
        Run("/newfilesonly", Music).Dispose()
        Assert.Equal({"First Song", "Fresh Song"}, Query("SELECT Title FROM Tracks ORDER BY Title").Rows.Cast(Of DataRow).Select(Function(Row) Row("Title")))
    End Sub

    <Fact>
    Public Sub IntegrityCheckDeletesRowsWhoseFileIsGone()
        MakeMp3(Path.Combine(Music, "01 Kept.mp3"), "Alpha Band", "Kept", "A", "Alpha Band", "Rock", 1, 1999)
        MakeMp3(Path.Combine(Music, "02 Gone.mp3"), "Beta Crew", "Gone", "B", "Beta Crew", "Jazz", 2, 2004)
        Run(Music).Dispose()
        File.Delete(Path.Combine(Music, "02 Gone.mp3"))
        ' Cancel pressed while it runs: nothing is deleted
        Using Clicker As New Windows.Forms.Timer With {.Interval = 1}
            AddHandler Clicker.Tick, Sub()
                                         Clicker.Stop()
                                         ' Last picks the most recently opened updater window, the
                                         ' one running the check.
                                         Windows.Forms.Application.OpenForms.OfType(Of frmUpdateMediaLib).Last().btnCancel.PerformClick()
                                     End Sub
            Clicker.Start()
            Run("/integritycheck").Dispose()
        End Using
        ' The cancelled check deleted nothing, so the row for the missing file is still there.
        Assert.Equal(2, Query("SELECT Title FROM Tracks").Rows.Count)
        ' Run uncancelled, the check removes the row whose file was deleted and adds no files.
        Using Window As frmUpdateMediaLib = Run("/integritycheck")
            Assert.StartsWith("Finished adding files to media library. 0 files were added", Window.lblDescription.Text)
        End Using
        Assert.Equal("Kept", Query("SELECT Title FROM Tracks").Rows.Cast(Of DataRow).Single()("Title"))
    End Sub

    <Fact>
    Public Sub DescriptiveSharedRatingOfAWindowsMediaFileIsRead()
        ' An ASF header holding only an empty header extension, then the player's shared rating written into it by TagLib.
        Dim Wma As String = Path.Combine(Music, "rated.wma")
        ' The header extension counts its own 46 bytes: a 16-byte GUID, an 8-byte size, a second
        ' 16-byte GUID, a 2-byte value and a 4-byte data length of 0.
        Dim Extension As Byte() = New Guid("5FBF03B5-A92E-11CF-8EE3-00C00C205365").ToByteArray().Concat(BitConverter.GetBytes(46L)) _
            .Concat(New Guid("ABD3D211-A9BA-11CF-8EE6-00C00C205365").ToByteArray()).Concat(BitConverter.GetBytes(6S)).Concat(BitConverter.GetBytes(0)).ToArray()
        ' The outer header's size of 76 is its 30 bytes (GUID 16, size 8, child count 4, two
        ' single bytes) plus the 46-byte extension, with a child count of 1.
        File.WriteAllBytes(Wma, New Guid("75B22630-668E-11CF-A6D9-00AA0062CE6C").ToByteArray().Concat(BitConverter.GetBytes(76L)).Concat(BitConverter.GetBytes(1)) _
            .Concat({CByte(1), CByte(2)}).Concat(Extension).ToArray())
        Using Tagged As TagLib.File = TagLib.File.Create(Wma)
            ' The descriptive rating "Medium" comes back as 50 in both rating columns.
            CType(Tagged.GetTag(TagLib.TagTypes.Asf, True), TagLib.Asf.Tag).SetDescriptorString("Medium", "WM/SharedUserRating")
            Tagged.Save()
        End Using
        Run(Music).Dispose()
        Dim Track As DataRow = Query("SELECT * FROM Tracks").Rows.Cast(Of DataRow).Single()
        Assert.Equal({50, 50}, {Track("UserRating"), Track("UserEffectiveRating")})
    End Sub

    <Fact>
    Public Sub AutoExitAddsFromTheLibraryInTheGlobalSettingsAndEnds()
        MakeMp3(Path.Combine(Music, "01 First.mp3"), "Alpha Band", "First Song", "Greek Letters", "Alpha Band", "Rock", 1, 1999)
        ' The folder is quoted so it reaches the program as one argument; True shows that
        ' /autoexit ended the program after adding.
        Assert.True(RunProgram(Library, Nothing, "/autoexit """ & Music & """"))
        Assert.Equal("First Song", Query("SELECT Title FROM Tracks").Rows.Cast(Of DataRow).Single()("Title"))
    End Sub

    <Fact>
    Public Sub AutoExitWithAnErrorLoggedStaysOpen()
        MakeMp3(Path.Combine(Music, "01 First.mp3"), "Alpha Band", "First Song", "Greek Letters", "Alpha Band", "Rock", 1, 1999)
        ' With no track yet, the cut-off for new files can't be read: that is logged, and every file counts as new.
        Using Window As frmUpdateMediaLib = Run("/autoexit", "/newfilesonly", Music)
            ' Although /autoexit was given, the logged error keeps the window open.
            Assert.True(Window.Visible)
            Assert.Equal("Some errors were found; see the error log for more details", Window.lblDBLoc.Text)
        End Using
        ' The error does not stop the import: the one file is still added.
        Assert.Single(Query("SELECT ID FROM Tracks").Rows)
    End Sub

    <Fact>
    Public Sub ImportAddsTheMediaPlayerLibraryWithItsTags()
        MakeMp3(Path.Combine(Music, "01 First.mp3"), "Alpha Band", "First Song", "Greek Letters", "Various Artists", "Rock", 1, 1999, 192)
        ' HOME is set to the test folder, the folder that holds Music and its tagged file.
        Assert.True(RunProgram(Library, Folder, "/importwmplib /autoexit"))
        Dim Track As DataRow = Query("SELECT * FROM Tracks").Rows.Cast(Of DataRow).Single()
        Assert.Equal({Path.Combine(Music, "01 First.mp3"), "Alpha Band", "First Song", "Greek Letters", "Various Artists", "Rock", "00:03", "1999", "audio"},
                     {Track("URL"), Track("Artist"), Track("Title"), Track("Album"), Track("AlbumArtist"), Track("Genre"), Track("Duration"), Track("ReleaseYear"), Track("MediaType")})
        Assert.Equal({1, 75, 75}, {Track("TrackNum"), Track("UserRating"), Track("UserEffectiveRating")})
    End Sub

    <Fact>
    Public Sub NoLibraryLocationIsLoggedAndTheWindowStaysOpen()
        Dim ErrorLog As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "AlbeNor", "AlbeNor ErrorLog.txt")
        ' Only log text written after this length is searched, so entries from earlier runs cannot
        ' satisfy the check.
        Dim Before As Long = If(File.Exists(ErrorLog), New FileInfo(ErrorLog).Length, 0)
        MakeMp3(Path.Combine(Music, "01 First.mp3"), "Alpha Band", "First Song", "Greek Letters", "Alpha Band", "Rock", 1, 1999)
        ' False means the program was still running after 15 s and was killed, so with no DBLoc
        ' entry /autoexit did not end it.
        Assert.False(RunProgram(Nothing, Nothing, "/autoexit """ & Music & """"))
        Assert.Contains("GetItemCount", File.ReadAllText(ErrorLog).Substring(CInt(Before)))
        ' With no library named, nothing was written to the test library.
        Assert.Empty(Query("SELECT ID FROM Tracks").Rows)
    End Sub

End Class
