Imports AV_Mix_Master_3

Public Class AddInTests

    ' The ids of the running processes whose command line holds the given program file.
    Friend Shared Function Running(ByVal Program As String) As Integer()
        ' Each process's command line is read from /proc/<id>/cmdline. A process that exits
        ' between the listing and the read throws an IOException (file or directory not found),
        ' and that process is skipped.
        Dim Ids As New List(Of Integer)
        For Each Other As Process In Process.GetProcesses()
            Try
                ' The arguments in cmdline are separated by NUL characters, so Contains matches
                ' the program path anywhere in the whole command line.
                If File.ReadAllText("/proc/" & Other.Id & "/cmdline").Contains(Program) Then Ids.Add(Other.Id)
            Catch ex As IOException
            End Try
        Next
        Return Ids.ToArray()
    End Function

    <Fact>
    Public Sub TickedAddInIsStartedFromTheAddInsFolderAndEndedWithThePlayer()
        Dim Bin As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
        Dim Reader As String = Path.Combine(Bin, "Add-ins", "SMSReader", "SMSReader.exe")
        ' the phone stand-in on a pseudo-terminal pair; the reader's port setting under a home of the test's own
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "avmm3addin")
        ' Removing the folder left by a previous run makes the settings and port start fresh.
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Dim Settings As String = Path.Combine(Folder, ".mono/registry/CurrentUser/software/vb and vba program settings/smsreader/settings")
        Directory.CreateDirectory(Settings)
        ' Mono keeps the registry under HOME/.mono/registry, so this values.xml holds the reader's
        ' PortName setting, a device path inside Folder, once HOME points there.
        File.WriteAllText(Path.Combine(Settings, "values.xml"), "<values><value name=""PortName"" type=""string"">" & Folder & "/ttySMS</value></values>")
        ' Phone(1)'s standard output is read below for what the reader sends.
        Dim Phone As Process() = PhoneOnPair(Folder)
        Dim Home As String = Environment.GetEnvironmentVariable("HOME")
        Try
            Using Main As New frmMain
                AV_Mix_Master_3.My.MySettings.Default.AddinFolders = "SMSReader;"
                ' HOME is changed only around AddInStart so that the started process inherits it.
                ' It is put back at once, and again in Finally in case AddInStart throws.
                Environment.SetEnvironmentVariable("HOME", Folder)
                Main.AddInStart()
                Environment.SetEnvironmentVariable("HOME", Home)
                ' the reader runs and asks the phone for its model
                Dim Line As Threading.Tasks.Task(Of String) = Phone(1).StandardOutput.ReadLineAsync()
                ' The wait is up to 30 seconds for one line, since the reader has to start and
                ' open the port first.
                Assert.True(Line.Wait(30000), "the add-in did not start")
                Assert.Equal("phone < AT+GMM", Line.Result)
                ' Exactly one process runs with the reader's path on its command line, so the
                ' add-in was started once.
                Assert.Single(Running(Reader))
                Main.AddInStop()
                Dim Clock As Stopwatch = Stopwatch.StartNew()
                ' Stopping may not end the process at once, so this polls every 100 ms for up to 5
                ' seconds.
                Do While Running(Reader).Length > 0 AndAlso Clock.ElapsedMilliseconds < 5000 : Threading.Thread.Sleep(100) : Loop
                Assert.Empty(Running(Reader))
            End Using
        Finally
            Environment.SetEnvironmentVariable("HOME", Home)
            AV_Mix_Master_3.My.MySettings.Default.AddinFolders = ""
            ' Cleanup runs even when an assertion failed. It kills any reader still running and
            ' every phone process, so later tests and runs do not find them.
            For Each Id As Integer In Running(Reader) : Process.GetProcessById(Id).Kill() : Next
            For Each Part As Process In Phone : Part.Kill() : Next
        End Try
    End Sub

End Class
