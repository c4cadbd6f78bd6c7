Imports System.Data
Imports System.Linq
Imports System.Windows.Forms
Imports AV_Mix_Master_3

' AV Mix Master keeps its library up to date: Search for New Files, and the watched folders' monitor.
Public Class LibraryUpkeepTests
    Implements IDisposable

    ''' <summary>
    ''' The process ID in the folder name keeps concurrent runs apart.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "avmm3upkeep" & Process.GetCurrentProcess().Id)
    Private ReadOnly Music As String = Path.Combine(Folder, "Music")
    Private ReadOnly Library As String = Path.Combine(Folder, "medialibrary.mdb")
    Private ReadOnly Main As frmMain

    Public Sub New()
        ' Leftovers from an earlier run are removed, so only this test's files are in Music.
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Music)
        File.WriteAllBytes(Library, File.ReadAllBytes(Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "medialibrary_empty.mdb")))
        GeneralFunctions.strConn = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source = " & Library & ";"
        ' The folder lists are ";"-terminated. Music is the only media folder, so Search for New
        ' Files scans just this folder.
        AV_Mix_Master_3.My.MySettings.Default.MediaFolders = Music & ";"
        ' The watch list is emptied before frmMain is made, so the new window starts with no
        ' monitor.
        AV_Mix_Master_3.My.MySettings.Default.WatchFolders = ""
        Main = New frmMain
        ' Reading Handle creates the main window's native window without showing it.
        Dim Handle As IntPtr = Main.Handle
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        AV_Mix_Master_3.My.MySettings.Default.WatchFolders = ""
        ' The watch list is emptied first, so FileMonitoringStart leaves no monitor running on a
        ' folder about to be deleted.
        Main.FileMonitoringStart()
        Main.Dispose()
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub SearchForNewFilesAddsNewFilesAndUpdatesRewrittenOnes()
        ' Rows as Music Library Database writes them (no LastModified), one written before its file changed, one after.
        Query("INSERT INTO Tracks (URL, Title, LastModified) VALUES ('" & Mp3("a.mp3", "A") & "', 'old A', NULL), ('" & Mp3("b.mp3", "B") & "', 'old B', '" &
              Now.AddDays(-1).ToString("yyyy-MM-dd HH:mm:ss") & "'), ('" & Mp3("c.mp3", "C") & "', 'C kept', '" & Now.AddDays(1).ToString("yyyy-MM-dd HH:mm:ss") & "')")
        Mp3("d.mp3", "D")
        Main.tsMainAddNewFiles.PerformClick()
        Wait(Function() Main.panelInfo_lblTitle.Text = "Media Management Finished")
        Assert.Equal({"A", "B", "C kept", "D"}, Column("Title"))
    End Sub

    <Fact>
    Public Sub FileOrFolderRemovedFromAWatchedFolderLosesItsRows()
        Directory.CreateDirectory(Path.Combine(Music, "Sub"))
        Query("INSERT INTO Tracks (URL, Title) VALUES ('" & Mp3("a.mp3", "A") & "', 'A'), ('" & Mp3("b.mp3", "B") & "', 'B'), ('" & Mp3(Path.Combine("Sub", "c.mp3"), "C") & "', 'C')")
        Watch()
        File.Delete(Path.Combine(Music, "a.mp3"))
        Directory.Move(Path.Combine(Music, "Sub"), Path.Combine(Folder, "Sub"))
        ' The wait ends when one row is left: a.mp3 was deleted, and Sub with c.mp3 was moved out
        ' of the watched folder.
        Wait(Function() Column("Title").Length = 1)
        Assert.Equal({"B"}, Column("Title"))
    End Sub

    <Fact>
    Public Sub FileRenamedInAWatchedFolderKeepsItsOneRowAndOneRenamedToMediaIsAdded()
        Query("INSERT INTO Tracks (URL, Title) VALUES ('" & Mp3("a.mp3", "A") & "', 'A')")
        ' B is hidden as a non-media .part file before watching starts, so only the later rename
        ' makes it media.
        File.Move(Mp3("b.mp3", "B"), Path.Combine(Music, "b.part"))
        Watch()
        ' Renamed as a user does (Mono's File.Move links and unlinks, which the monitor sees as created and deleted).
        Process.Start(New ProcessStartInfo("sh", "-c ""mv a.mp3 renamed.mp3 && mv b.part b.mp3""") With {.WorkingDirectory = Music, .UseShellExecute = False}).WaitForExit()
        ' The URLs are sorted, and "b.mp3" comes before "renamed.mp3".
        Dim Expected As String() = {Path.Combine(Music, "b.mp3"), Path.Combine(Music, "renamed.mp3")}
        Wait(Function() Column("URL").SequenceEqual(Expected))
        Assert.Equal(Expected, Column("URL"))
    End Sub

    Private Sub Watch()
        AV_Mix_Master_3.My.MySettings.Default.WatchFoldersEnabled = True
        AV_Mix_Master_3.My.MySettings.Default.WatchFolders = Music & ";"
        Main.FileMonitoringStart()
    End Sub

    Private Sub Wait(ByVal Done As Func(Of Boolean))
        WaitFor(Done, 10000)
        ' After the condition holds, 500 ms and a DoEvents let any late monitor events land, so an
        ' extra or duplicate row would still fail the asserts.
        Threading.Thread.Sleep(500)
        Application.DoEvents()
    End Sub

    Private Function Column(ByVal Name As String) As String()
        ' Sorting by the column itself makes the results independent of row order in the table.
        Return Query("SELECT " & Name & " FROM Tracks ORDER BY " & Name).Rows.Cast(Of DataRow).Select(Function(Row) Row(0).ToString).ToArray
    End Function

    Private Function Query(ByVal Sql As String) As DataTable
        Return Table(Sql, Library)
    End Function

    ' Silent MPEG-1 layer III frames under Music, titled with TagLib; returns the full path.
    Private Function Mp3(ByVal Name As String, ByVal Title As String) As String
        ' 40 silent frames, shorter than the mixer tests' 77-frame two-second tracks.
        Dim FullPath As String = SilentMp3(Music, Name, 40)
        Using Tagged As TagLib.File = TagLib.File.Create(FullPath)
            Tagged.Tag.Title = Title
            Tagged.Save()
        End Using
        Return FullPath
    End Function

End Class
