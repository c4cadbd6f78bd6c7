Imports System.Linq
Imports Mono.Data.Sqlite
Imports System.Windows.Forms
Imports SMSReader

''' <summary>
''' Each test works on its own temporary copy of users.mdb and sets the shared globals it depends on
''' (bMaskPhone, sDefaultText, sAppLoc, bIsUserRegistered), because they outlive each test.
''' </summary>
Public Class SMSReaderTests

    ' SMS-DELIVER PDUs as the phone lists them: service centre, sender (international, semi-octets), 7-bit text.
    Private Const MadonnaVogue As String = "0D" & "CD30F9ED768741D6F7B95E06"
    Private Const QueenForBob As String = "1E" & "D17AB9EC06D5E765794FFC1683E8653CBD872EB3D96F508BFE8603"
    Private Const SlashNext As String = "05" & "2F77194F07"

    ''' <summary>
    ''' Fixed fields go around the sender, the timestamp and the user data, so only these three vary
    ''' between messages.
    ''' </summary>
    Private Shared Function Pdu(ByVal Sender As String, ByVal Sent As Date, ByVal UserData As String) As String
        Dim Stamp As String = ""
        For Each Part As Integer In {Sent.Year Mod 100, Sent.Month, Sent.Day, Sent.Hour, Sent.Minute, Sent.Second}
            ' Each two-digit part is written with its digits swapped, as PDU semi-octets: month 7
            ' gives "07" and then "70", and year 2025 gives 25 and then "52".
            Stamp &= StrReverse(Part.ToString("00"))
        Next
        ' the phone's line ends with a carriage return
        Return "07911356131313F3" & "04" & "0B91" & Sender & "0000" & Stamp & "00" & UserData & vbCr
    End Function

    ''' <summary>A copy of the users.mdb beside SMSReader.exe, holding only alice on 0612345678.</summary>
    Private Shared Function UsersDatabase() As String
        ' The folder name is fixed, so each call overwrites the previous copy; CreateDirectory
        ' does nothing if the folder already exists.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "smsreadertests")
        Directory.CreateDirectory(Folder)
        Dim Users As String = Path.Combine(Folder, "users.mdb")
        File.WriteAllBytes(Users, File.ReadAllBytes(Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "users.mdb")))
        ' The copy is reset to a single known user so that later counts and lookups start from one
        ' row.
        Query(Users, "DELETE FROM Users; INSERT INTO Users ([User], Phone, Allowed) VALUES ('alice', '0612345678', 1)")
        Return Users
    End Function

    ''' <summary>
    ''' ExecuteScalar gives the first column of the first row, or Nothing when the statement returns
    ''' no rows.
    ''' </summary>
    Private Shared Function Query(ByVal Users As String, ByVal Sql As String) As Object
        Using Connection As New SqliteConnection("Data Source=" & Users)
            Connection.Open()
            Return New SqliteCommand(Sql, Connection).ExecuteScalar()
        End Using
    End Function

    Private Shared Function NewReader(ByVal Users As String) As Form1
        Dim Reader As New Form1
        ' Masking and the default text are shared globals, so each reader made here also sets them
        ' for every test that follows.
        Reader.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Users
        bMaskPhone = True
        sDefaultText = "SMS Request"
        Return Reader
    End Function

    <Fact>
    Public Sub UserNamedInMessageIsStoredAndFlagMovedToEnd()
        Dim Users As String = UsersDatabase()
        Using Reader As Form1 = NewReader(Users)
            ' The user named in the message is added to the database, so the lookup below finds it
            ' and the row count becomes 2.
            Reader.DecodeSMS(Pdu("1386674523F1", Date.UtcNow, QueenForBob))
            Assert.Equal({"Queen user=bob text=hello  -top"}, Reader.sSearchItems.ToArray())
            Assert.Equal("bob", Reader.GetUserFromDB("0687654321"))
        End Using
        ' Sqlite returns COUNT(*) as a 64-bit integer, and Assert.Equal on Object compares types
        ' too, hence 2L.
        Assert.Equal(2L, Query(Users, "SELECT COUNT(*) FROM Users"))
    End Sub

    <Fact>
    Public Sub ListedMessageFromKnownNumberBecomesEntryAndStaysOnPhoneUnregistered()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "smsreaderphone")
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Folder)
        ' Trim drops the carriage return that Pdu appends before the message is written to the
        ' file.
        File.WriteAllText(Path.Combine(Folder, "01.pdu"), Pdu("1316325476F8", Date.UtcNow, MadonnaVogue).Trim())
        ' the phone stand-in on a pseudo-terminal pair
        Dim Phone As Process() = PhoneOnPair(Folder)
        Try
            Threading.Thread.Sleep(1500)
            ' With this flag False, the message stays on the phone, as the asserts on "will not be
            ' deleted" and on 01.pdu check.
            bIsUserRegistered = False
            Using Reader As Form1 = NewReader(UsersDatabase())
                Reader.SerialPort1.PortName = Folder & "/ttySMS"
                Reader.CheckForSMS()
                Reader.SerialPort1.Close()
                Assert.Contains("From: 31612345678", Reader.txtSMS.Text)
                Assert.Equal({"Madonna Vogue user=alice text=SMS Request"}, Reader.sSearchItems.ToArray())
                Assert.Contains("will not be deleted", Reader.txtMessages.Text)
                Assert.Contains("... 1 items found", Reader.txtMessages.Text)
            End Using
            Assert.True(File.Exists(Path.Combine(Folder, "01.pdu")))
        Finally
            For Each Part As Process In Phone : Part.Kill() : Next
        End Try
    End Sub

    <Fact>
    Public Sub SlashMessageIsPassedOnAsCommand()
        ' A harmless program takes the commands, so "Send to AVMM" can run without side effects.
        sAppLoc = "/bin/true"
        Using Reader As Form1 = NewReader(UsersDatabase())
            ' from a number not allowed in the users database, and an old one from an allowed number
            Reader.DecodeSMS(Pdu("1386674523F1", Date.UtcNow, SlashNext))
            ' This message is five hours old. Neither it nor the one from the unlisted number
            ' reaches the command step, which the next assert checks.
            Reader.DecodeSMS(Pdu("1316325476F8", Date.UtcNow.AddHours(-5), SlashNext))
            Assert.DoesNotContain("Send to AVMM", Reader.txtSMS.Text)
            Reader.DecodeSMS(Pdu("1316325476F8", Date.UtcNow, SlashNext))
            ' A slash message goes out as a command and is never queued as a search.
            Assert.Empty(Reader.sSearchItems)
            Assert.Contains("Send to AVMM: /next", Reader.txtSMS.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NextEntryIsSentAsSearchAndLeavesTheList()
        sAppLoc = "/bin/true"
        Using Reader As New Form1
            Dim Requests As New List(Of String) From {"Queen user=bob", "ABBA user=alice"}
            ' The first entry is sent and removed from the list, so the list shrinks from two
            ' entries to one.
            Reader.ExecuteSearch(Requests)
            Assert.Contains("Send to AVMM: Queen user=bob", Reader.txtSMS.Text)
            Assert.Equal({"ABBA user=alice"}, Requests.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub UserDatabaseWindowListsTheSenderJustStoredAndSavesEditOnClosing()
        Dim Users As String = UsersDatabase()
        Dim Listed As String() = Nothing
        Using Reader As Form1 = NewReader(Users)
            Reader.DecodeSMS(Pdu("1386674523F1", Date.UtcNow, QueenForBob))
            Answer(Sub(Window)
                       ' The new-row placeholder is skipped, and cell 1 holds the user name.
                       Listed = CType(Window, frmDB).DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray()
                       ' The first row is alice, and renaming her before the window closes checks
                       ' that closing writes the edit back.
                       CType(Window, frmDB).UsersDataSet.Users(0).User = "carol"
                       Window.Close()
                   End Sub)
            ' the reader's button handler (its window is not shown: a hidden button takes no click)
            GetType(Form1).GetMethod("btnFormUserDB_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Reader, {Reader.btnFormUserDB, EventArgs.Empty})
        End Using
        Assert.Equal({"alice", "bob"}, Listed)
        Assert.Equal("carol", Query(Users, "SELECT [User] FROM Users WHERE Phone = '0612345678'"))
    End Sub

End Class
