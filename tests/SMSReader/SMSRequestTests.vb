Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports SMSReader
Imports AV_Mix_Master_3

' The SMS Reader's requests: messages decoded and filtered, the test request, the saved interval, and requests as AV Mix
' Master's request parser and search take them over a small library.
Public Class SMSRequestTests

    ' SMS-DELIVER PDU: service centre, first octet (44 with a user data header), sender in semi-octets, coding scheme.
    Private Shared Function Pdu(ByVal FirstOctet As String, ByVal Sender As String, ByVal Coding As String, ByVal Sent As Date, ByVal UserData As String) As String
        Dim Stamp As String = ""
        For Each Part As Integer In {Sent.Year Mod 100, Sent.Month, Sent.Day, Sent.Hour, Sent.Minute, Sent.Second}
            Stamp &= StrReverse(Part.ToString("00"))
        Next
        Return "07911356131313F3" & FirstOctet & "0B91" & Sender & "00" & Coding & Stamp & "00" & UserData & vbCr
    End Function

    ' A reader over a copy of the users.mdb beside SMSReader.exe (no users), phone numbers shown unmasked unless asked.
    Private Shared Function NewReader() As Form1
        Dim Users As String = Path.Combine(Path.GetTempPath(), "smsrequestusers.mdb")
        File.WriteAllBytes(Users, File.ReadAllBytes(Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "users.mdb")))
        Dim Reader As New Form1
        Reader.strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Users
        bMaskPhone = False
        sDefaultText = "SMS Request"
        Return Reader
    End Function

    ' The request handed to a player's parser; the user shown in the playlist row it queued for the file, or Nothing.
    Private Shared Function Queued(ByVal Request As String, ByVal URL As String) As String
        GeneralFunctions.strConn = Library("avmm3smsrequests.mdb", "INSERT INTO Tracks (URL, Artist, Title, Album, AlbumArtist, Genre, Duration, UserRating, UserEffectiveRating, PlayCount, ReleaseYear, MediaType) VALUES " &
            "('/music/vogue.mp3', 'Madonna', 'Vogue', 'I''m Breathless', 'Madonna', 'Pop', '04:50', 0, 0, 0, '1990', 'audio'), " &
            "('/music/waterloo.mp3', 'ABBA', 'Waterloo', 'Waterloo', 'ABBA', 'Pop', '02:47', 0, 0, 0, '1974', 'audio')")
        Using Main As New frmMain
            Dim Handle As IntPtr = Main.Handle
            Main.ExternalSearchParse(Request)
            Dim Row As ListViewItem = Nothing
            Dim Clock As Stopwatch = Stopwatch.StartNew()
            Do While Row Is Nothing AndAlso Clock.ElapsedMilliseconds < 5000
                Application.DoEvents()
                Row = Main.lvPlayList.Items.Cast(Of ListViewItem).FirstOrDefault(Function(i) CStr(i.Tag) = URL)
            Loop
            Return If(Row Is Nothing, Nothing, Row.SubItems(3).Text)
        End Using
    End Function

    <Fact>
    Public Sub MaskedRequestFromUnknownNumberQueuesTheTrack()
        Using Reader As Form1 = NewReader()
            bMaskPhone = True
            Reader.DecodeSMS(Pdu("04", "1386674523F1", "00", Date.UtcNow, "0D" & "CD30F9ED768741D6F7B95E06"))
            Assert.Equal({"Madonna Vogue user=xxxxx4321 text=SMS Request"}, Reader.sSearchItems.ToArray())
            Assert.Equal("xxxxx4321", Queued(Reader.sSearchItems(0), "/music/vogue.mp3"))
        End Using
        ' the unknown number is not stored
        Assert.Null(Query("SELECT [User] FROM Users WHERE Phone = '0687654321'", Path.Combine(Path.GetTempPath(), "smsrequestusers.mdb")))
    End Sub

    <Fact>
    Public Sub MessageOlderThanTheIgnoreHoursSetIsIgnored()
        Using Reader As Form1 = NewReader()
            Reader.numIgnoreHours.Value = 2
            Reader.DecodeSMS(Pdu("04", "1386674523F1", "00", Date.UtcNow.AddHours(-3), "0D" & "CD30F9ED768741D6F7B95E06"))
            Assert.Empty(Reader.sSearchItems)
            Assert.Contains("Ignored old SMS: Madonna Vogue", Reader.txtSMS.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UnicodeAndHeaderMessagesBecomeEntriesWithTheirText()
        Using Reader As Form1 = NewReader()
            Dim Ucs2 As String = BitConverter.ToString(System.Text.Encoding.BigEndianUnicode.GetBytes("Prince Kiss text=Dzięki")).Replace("-", "")
            Reader.DecodeSMS(Pdu("04", "1386674523F1", "08", Date.UtcNow, (Ucs2.Length \ 2).ToString("X2") & Ucs2))
            ' a part of a long message: header 05 00 03 42 01 01, then 7-bit text after one fill bit
            Reader.DecodeSMS(Pdu("44", "1386674523F1", "00", Date.UtcNow, "12" & "050003420101" & "A86FFA1B1434CBD3E330"))
            Assert.Equal({"Prince Kiss text=Dzięki user=0687654321", "Toto Africa user=0687654321 text=SMS Request"}, Reader.sSearchItems.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub TestRequestWithTheDefaultUserIsPlacedFirstAndQueuedAndAnEmptyOneIsNotSent()
        Dim Reader As Form1 = SMSReader.My.MyProject.Forms.Form1
        Reader.sSearchItems.Clear()
        sDefaultText = "SMS Request"
        Using Request As New frmSendRequest
            Request.Show()
            Request.btnRequest.PerformClick()
        End Using
        Assert.Empty(Reader.sSearchItems)
        Reader.sSearchItems.Add("Queen user=alice")
        Using Request As New frmSendRequest
            Request.Show()
            Request.TextBox2.Text = "ABBA Waterloo"
            Request.btnRequest.PerformClick()
        End Using
        Assert.Equal({"ABBA Waterloo user SMSUser text SMS Request", "Queen user=alice"}, Reader.sSearchItems.ToArray())
        Assert.Equal("SMSUser", Queued(Reader.sSearchItems(0), "/music/waterloo.mp3"))
    End Sub

    <Fact>
    Public Sub ChangedReadingIntervalIsSavedOnClosing()
        Dim Saved As String(,) = GetAllSettings("SMSReader", "Settings")
        Try
            Using Reader As Form1 = NewReader()
                Reader.numInterval.Value = 30
                GetType(Form1).GetMethod("Form1_FormClosing", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Reader,
                    {Reader, New FormClosingEventArgs(CloseReason.UserClosing, False)})
            End Using
            ' under the reader's own name, as its next start reads it
            Assert.Equal("30", GetSetting("SMSReader", "Settings", "Interval"))
        Finally
            SMSReaderJobTests.PutBackSettings(Saved)
        End Try
    End Sub

End Class
