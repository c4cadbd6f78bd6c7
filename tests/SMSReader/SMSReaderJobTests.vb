Imports System.Collections.ObjectModel
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.ApplicationServices
Imports SMSReader

Public Class SMSReaderJobTests

    ' An SMS-DELIVER PDU as the phone lists it, sent now from +31612345678 (0612345678, not in its users database) reading "Madonna Vogue".
    Private Shared Function MadonnaVogue() As String
        Dim Stamp As String = ""
        For Each Part As Integer In {Date.UtcNow.Year Mod 100, Date.UtcNow.Month, Date.UtcNow.Day, Date.UtcNow.Hour, Date.UtcNow.Minute, Date.UtcNow.Second}
            Stamp &= StrReverse(Part.ToString("00"))
        Next
        Return "07911356131313F3040B911316325476F80000" & Stamp & "000DCD30F9ED768741D6F7B95E06"
    End Function

    ' A copy of the users.mdb beside SMSReader.exe.
    Private Shared Function Users() As String
        Dim Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "smsreaderjobs")).FullName
        Dim File As String = Path.Combine(Folder, "users.mdb")
        IO.File.WriteAllBytes(File, IO.File.ReadAllBytes(Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "users.mdb")))
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & File
    End Function

    ''' <summary>Puts back the reader's settings as GetAllSettings read them before a test (Nothing: none, nor their key): the reader
    ''' in the test process saves them to the runner's own registry (~/.mono), where its user keeps theirs.</summary>
    Friend Shared Sub PutBackSettings(ByVal Saved As String(,))
        If GetAllSettings("SMSReader", "Settings") IsNot Nothing Then DeleteSetting("SMSReader", If(Saved Is Nothing, Nothing, "Settings"))
        For i As Integer = 0 To If(Saved Is Nothing, -1, Saved.GetUpperBound(0))
            SaveSetting("SMSReader", "Settings", Saved(i, 0), Saved(i, 1))
        Next
    End Sub

    <Fact>
    Public Sub StartShowsThePhonesStatusAndTheTimerReadsNewMessages()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "smsreaderjobphone")
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Folder)
        Dim Phone As Process() = PhoneOnPair(Folder, " ""Nokia 6230i"" 80 21")
        Dim Saved As String(,) = GetAllSettings("SMSReader", "Settings")
        Try
            Threading.Thread.Sleep(1500)
            ' the settings the reader starts with: its port, reading every 10 s (the shortest it offers)
            SaveSetting("SMSReader", "Settings", "PortName", Folder & "/ttySMS")
            SaveSetting("SMSReader", "Settings", "Interval", "10")
            bIsUserRegistered = False
            Using Reader As New Form1
                Reader.strConn = Users()
                Reader.Show()
                Assert.Equal(80, Reader.progrBattery.Value)
                Assert.Equal(21, Reader.progrAntenna.Value)
                Assert.StartsWith("OK. Next SMS retrieval will start at", Reader.txtStatusBar.Text)
                File.WriteAllText(Path.Combine(Folder, "01.pdu"), MadonnaVogue())
                WaitFor(Function() Reader.txtSMS.Text.Contains("Madonna Vogue"), 12000)
                Assert.Contains("From: 31612345678", Reader.txtSMS.Text)
                Reader.SerialPort1.Close()
            End Using
        Finally
            PutBackSettings(Saved)
            For Each Part As Process In Phone : Part.Kill() : Next
        End Try
    End Sub

    <Fact>
    Public Sub SecondStartWithAPduIsDecodedByTheRunningReader()
        Dim Reader As Form1 = SMSReader.My.MyProject.Forms.Form1
        Reader.strConn = Users()
        Reader.sSearchItems.Clear()
        bMaskPhone = True
        sDefaultText = "SMS Request"
        Dim App As New SMSReader.My.MyApplication
        GetType(SMSReader.My.MyApplication).GetMethod("MyApplication_StartupNextInstance", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(App,
            {App, New StartupNextInstanceEventArgs(New ReadOnlyCollection(Of String)({MadonnaVogue()}), False)})
        Assert.Equal({"Madonna Vogue user=xxxxx5678 text=SMS Request"}, Reader.sSearchItems.ToArray())
    End Sub

End Class
