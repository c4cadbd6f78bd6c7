' Stand-in for the GSM phone that the SMS Reader reads on its serial port (a device, not to be had here).
' It talks AT commands on one end of a pseudo-terminal pair that socat makes; the SMS Reader opens the other end:
'   socat PTY,link=/tmp/ttySMS,raw,echo=0 PTY,link=/tmp/ttyPhone,raw,echo=0 &
'   mono Phone.exe /tmp/ttyPhone <folder> [model] [battery %] [signal 0-31]
' Its message store is the folder: each *.pdu file holds one received message as a PDU (hex). A file is "received unread"
' until a list of unread messages shows it; AT+CMGD deletes the file. It logs the commands it gets.
Imports System.Text

Module Phone

    Private sFolder As String
    Private sModel As String = "Nokia 6230i"
    Private iBattery As Integer = 80
    Private iSignal As Integer = 21
    ' storage index of each message file, and the files already listed as read
    Private ReadOnly indexes As New Dictionary(Of String, Integer)
    Private ReadOnly readFiles As New HashSet(Of String)
    Private iNextIndex As Integer = 1
    Private output As Stream

    Sub Main(ByVal args As String())
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: Phone.exe <pseudo-terminal> <folder of .pdu files> [model] [battery %] [signal 0-31]")
            Environment.Exit(2)
        End If
        sFolder = args(1)
        If args.Length > 2 Then sModel = args(2)
        If args.Length > 3 Then iBattery = CInt(args(3))
        If args.Length > 4 Then iSignal = CInt(args(4))
        Directory.CreateDirectory(sFolder)
        output = New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Dim input As New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        Dim sCommand As New StringBuilder
        Do
            Dim b As Integer = input.ReadByte()
            If b < 0 Then Exit Do
            If b = 13 Then
                If sCommand.Length > 0 Then Answer(sCommand.ToString().Trim())
                sCommand.Length = 0
            ElseIf b <> 10 Then
                sCommand.Append(ChrW(b))
            End If
        Loop
    End Sub

    Private Sub Answer(ByVal sCommand As String)
        Console.WriteLine("phone < " & sCommand)
        Dim sUpper As String = sCommand.ToUpperInvariant()
        Dim sReply As New StringBuilder
        If sUpper = "AT" Then
        ElseIf sUpper = "AT+GMM" Then
            sReply.Append(sModel & vbCrLf)
        ElseIf sUpper = "AT+CBC" Then
            sReply.Append("+CBC: 0," & iBattery & vbCrLf)
        ElseIf sUpper = "AT+CSQ" Then
            sReply.Append("+CSQ: " & iSignal & ",99" & vbCrLf)
        ElseIf sUpper = "AT+CMGL" OrElse sUpper.StartsWith("AT+CMGL=") Then
            ' PDU mode: 0 received unread (also when left out), 1 received read, 4 all
            Dim iStat As Integer = 0
            If sUpper.Length > 8 AndAlso Not Integer.TryParse(sUpper.Substring(8), iStat) Then
                Reply("ERROR")
                Return
            End If
            For Each f As String In StoredMessages()
                Dim iFileStat As Integer = If(readFiles.Contains(f), 1, 0)
                If iStat <> 4 AndAlso iStat <> iFileStat Then Continue For
                Dim sPDU As String = File.ReadAllText(f).Trim()
                ' length: the octets after the service centre address
                Dim iLength As Integer = sPDU.Length \ 2 - 1 - Convert.ToInt32(sPDU.Substring(0, 2), 16)
                sReply.Append("+CMGL: " & indexes(f) & "," & iFileStat & ",," & iLength & vbCrLf & sPDU & vbCrLf)
                readFiles.Add(f)
                Console.WriteLine("phone > message " & indexes(f) & " (" & Path.GetFileName(f) & ")")
            Next
        ElseIf sUpper.StartsWith("AT+CMGD=") Then
            Dim iIndex As Integer
            Dim f As String = Nothing
            If Integer.TryParse(sUpper.Substring(8), iIndex) Then
                f = StoredMessages().FirstOrDefault(Function(x) indexes(x) = iIndex)
            End If
            If f Is Nothing Then
                Reply("ERROR")
                Return
            End If
            File.Delete(f)
            indexes.Remove(f)
            readFiles.Remove(f)
            Console.WriteLine("phone > deleted message " & iIndex & " (" & Path.GetFileName(f) & ")")
        Else
            Reply("ERROR")
            Return
        End If
        Reply(If(sReply.Length > 0, sReply.ToString() & vbCrLf, "") & "OK")
    End Sub

    ''' <summary>The message files in the folder, each with its storage index (a new file takes the next free one).</summary>
    Private Function StoredMessages() As List(Of String)
        Dim files As List(Of String) = Directory.GetFiles(sFolder, "*.pdu").OrderBy(Function(x) x, StringComparer.Ordinal).ToList()
        For Each f As String In files
            If Not indexes.ContainsKey(f) Then
                indexes(f) = iNextIndex
                iNextIndex += 1
            End If
        Next
        Return files
    End Function

    Private Sub Reply(ByVal sText As String)
        Dim b As Byte() = Encoding.ASCII.GetBytes(vbCrLf & sText & vbCrLf)
        output.Write(b, 0, b.Length)
        output.Flush()
    End Sub

End Module
