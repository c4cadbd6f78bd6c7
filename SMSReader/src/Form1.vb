Imports System.Text.RegularExpressions
Imports System.Data.OleDb

''' <summary>
''' Polls a phone over a serial port for SMS messages, decodes each PDU and turns it into a request
''' line that is queued in sSearchItems; a second timer passes one queued line per tick to the
''' program at sAppLoc as a "/search" argument. Messages starting with "/" skip the queue and go
''' straight to that program, but only from phones marked Allowed in users.mdb. SendCommand fills
''' both sSearchItems (through DecodeSMS) and sIDsToBeDeleted during a listing, and CheckForSMS then
''' deletes and clears those indices. Every serial exchange pumps messages with DoEvents, so
''' CheckForSMS and the test dialog stop both timers around their work.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Pending request lines. DecodeSMS appends only lines not already present, and ExecuteSearch
    ''' removes them from the front one at a time.
    ''' </summary>
    Public sSearchItems As New List(Of String)
    ''' <summary>
    ''' Storage indices read during the current listing, stored as Integer. DeleteSMS uses them, and
    ''' CheckForSMS clears them at the end of every check.
    ''' </summary>
    Private sIDsToBeDeleted As New Collection
    ''' <summary>
    ''' Form1_Load replaces this with "AT+CMGL=0" or "AT+CMGL" after reading the phone model.
    ''' </summary>
    Private sListCmd As String = "AT+CMGL"
    ''' <summary>
    ''' Jet connection to users.mdb beside the executable, shared by the three database helpers and
    ''' handed to frmDB.
    ''' </summary>
    Public strConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\users.mdb"

    Private Sub btnReadSMSNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadSMSNow.Click
        CheckForSMS()
    End Sub

    ''' <summary>
    ''' Both timers stop first so no tick can start a second serial exchange or launch a search
    ''' while SendCommand pumps messages with DoEvents.
    ''' </summary>
    Public Sub CheckForSMS()
        tmrReadCommPort.Stop()
        tmrSendRequests.Stop()
        WriteText(System.DateTime.Now & " Check for SMS")
        ' clear all old search items
        sSearchItems.Clear()
        ' The returned text is not used; what matters are the side effects on sSearchItems and
        ' sIDsToBeDeleted.
        SendCommand(sListCmd)

        ' The reported count is the number of listed headers, including messages DecodeSMS ignored
        ' as old or duplicate.
        If sIDsToBeDeleted.Count > 0 Then
            If bIsUserRegistered Then
                DeleteSMS()
            Else
                WriteText("Your old SMS messages will not be deleted. Register AV Mix Master and these items will be deleted automatically. Register at http://www.albenor.example/register" & vbCrLf)
            End If
            WriteText("... " & sIDsToBeDeleted.Count.ToString & " items found" & vbCrLf)
            ' The list is cleared whether or not the messages were deleted. Messages left on the
            ' phone are listed again on the next poll, and only the age check in DecodeSMS stops
            ' old ones from being queued again.
            sIDsToBeDeleted.Clear()
        Else
            WriteText("... no items found" & vbCrLf)
        End If

        tmrReadCommPort.Start()
        tmrSendRequests.Start()
    End Sub

    ''' <summary>
    ''' Launches at most one request per call. The item is removed only after Process.Start returns,
    ''' so a failed launch leaves it at the head to be tried on the next tick.
    ''' </summary>
    Public Sub ExecuteSearch(ByVal sRequests As Generic.List(Of String))
        If sRequests.Count > 0 Then
            Try
                ' For a queued line "song user=bob text=hi" the arguments become "/search song
                ' user=bob text=hi".
                Process.Start(sAppLoc, "/search " & sRequests.Item(0))
                WriteSMSText("Send to AVMM: " & sRequests.Item(0))
                ' send the search to AVMM then remove it from the list (avoid repeated searches)
                sRequests.RemoveAt(0)
            Catch ex As Exception

            End Try
        End If
    End Sub


    ''' <summary>
    ''' The whole message text, such as "/next", is passed unchanged as the argument string.
    ''' </summary>
    Public Sub ExecuteCommand(ByVal sCmd As String)
        Try
            Process.Start(sAppLoc, sCmd)
            WriteSMSText("Send to AVMM: " & sCmd)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the command ended by a carriage return, then reads whole lines until one starts with
    ''' OK or ERROR. Each earlier line, including any echo of the command, is joined with CRLF. Any
    ''' exception makes the result "ERROR", which callers then fail to parse and handle in their own
    ''' Catch.
    ''' </summary>
    Public Function GetATStatus(ByVal sCMD As String) As String
        Dim sResult As String = ""

        Try
            If SerialPort1.IsOpen = False Then
                SerialPort1.Open()
                ' Half a second after opening gives the phone time before the first command.
                Threading.Thread.Sleep(500)
            End If

            ' read status
            SerialPort1.Write(sCMD & Chr(13))
            Dim strLine As String
            Do
                strLine = SerialPort1.ReadLine()
                Application.DoEvents()
                ' Wait until we receive an OK
                If strLine.StartsWith("OK") Or strLine.StartsWith("ERROR") Then Exit Do
                sResult = sResult & strLine & vbCrLf
            Loop

        Catch ex As Exception
            WriteText("Error: " & ex.Message & vbCrLf)
            sResult = "ERROR"
        End Try
        Return sResult
    End Function

    ''' <summary>
    ''' Unlike GetATStatus, this loop ends as soon as nothing is waiting after a 100 ms pause, so a
    ''' reply that arrives later is left for the next read. Each "+CMGL:" header line is followed by
    ''' its PDU line, which is decoded on the spot.
    ''' </summary>
    Public Function SendCommand(ByVal sCMD As String) As String
        Dim sResult As String = ""

        Try
            If SerialPort1.IsOpen = False Then
                SerialPort1.Open()
                Threading.Thread.Sleep(500)
            End If

            SerialPort1.Write(sCMD & Chr(13))
            Do
                ' wait for the response to come
                Threading.Thread.Sleep(100)
                Application.DoEvents()
                If SerialPort1.BytesToRead = 0 Then Exit Do

                Dim strLine As String
                strLine = SerialPort1.ReadLine()
                Application.DoEvents()
                If strLine.StartsWith("OK") Or strLine.StartsWith("ERROR") Then
                    sResult = sResult & strLine & vbCrLf
                    Exit Do
                End If
                sResult = sResult & strLine & vbCrLf
                If strLine.StartsWith("+CMGL:") Then
                    Dim iPos As Integer = InStr(strLine, ",")
                    Dim iIndex As Integer = 0
                    ' The index text starts at offset 7, just after "+CMGL: ", and its length is
                    ' taken from InStr, which counts from 1. Without a comma the index stays 0.
                    If iPos > 0 Then iIndex = strLine.Substring(7, iPos - 7).Trim
                    Application.DoEvents()
                    strLine = SerialPort1.ReadLine()
                    sResult = sResult & strLine & vbCrLf
                    ' DecodeSMS queues the request before the index is recorded; a decode failure
                    ' is caught inside DecodeSMS, so the index is still kept.
                    DecodeSMS(strLine)
                    ' Recorded even for messages DecodeSMS ignored, so those are deleted too when
                    ' deletion runs.
                    sIDsToBeDeleted.Add(iIndex)
                End If
            Loop

        Catch ex As Exception
            WriteText("Error: " & ex.Message & vbCrLf)
        End Try
        Return sResult
    End Function


    Public Sub DecodeSMS(ByVal sSMS As String)
        Dim sMessage As String = ""
        Dim sFromAddress As String = ""
        Dim sUser As String = ""

        Try
            ' The final character of the line is dropped before decoding.
            Dim oSMS As SMSMessage = PDUDecode(sSMS.Substring(0, sSMS.Length - 1))

            ' oSMS.SMS is the sender address followed by the text, split here by fixed offsets.
            ' For "xx123456789song" the sender becomes "0123456789" and the message "song".
            sFromAddress = "0" & oSMS.SMS.Substring(2, 9)
            sMessage = oSMS.SMS.Substring(11)

            ' check if this message is older than the hours set to ignore
            ' if so: ignore it
            If System.DateTime.Now.Subtract(oSMS.TimeReceived).TotalHours > iIgnoreHours Then
                WriteSMSText("Ignored old SMS: " & sMessage)
                Exit Sub
            End If
            ' Commands bypass the tagging and the queue. A phone with no Users row, or Allowed
            ' false, has its command silently dropped.
            If sMessage.StartsWith("/") Then
                If IsPhoneAllowed(sFromAddress) Then ExecuteCommand(sMessage)
                Exit Sub
            End If

            ' With no user tag in the text, the stored name for the phone is used. Failing that,
            ' the phone number itself is used.
            If sMessage.ToLower.Contains("user=") = False And sMessage.ToLower.Contains("user ") = False Then
                ' no user defined. do we have one?
                sUser = GetUserFromDB(sFromAddress)
                If sUser.Length = 0 Then
                    ' no user
                    If bMaskPhone Then
                        ' Remove(0, 6) keeps the number from its seventh character on, so
                        ' "0123456789" gives " user=xxxxx6789".
                        sMessage = sMessage & " user=xxxxx" & sFromAddress.Remove(0, 6)
                    Else
                        sMessage = sMessage & " user=" & sFromAddress
                    End If
                Else
                    sMessage = sMessage & " user=" & sUser
                End If
            Else
                ' Matches "user" at a word start followed by one of '=', '|', ':' or space, then a
                ' run of word characters. Only the first match is stored, and SubmitUserToDB keeps
                ' any name the phone already has.
                Dim myMatches As MatchCollection = System.Text.RegularExpressions.Regex.Matches(sMessage, "(?<tag>\buser[=|:| ])(?<user>\w+)\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                If myMatches.Count > 0 Then
                    sUser = myMatches(0).Groups.Item("user").Value
                    SubmitUserToDB(sUser, sFromAddress)
                End If
            End If

            ' if no text is defined
            If sMessage.ToLower.Contains("text=") = False And sMessage.ToLower.Contains("text ") = False Then
                sMessage = sMessage & " text=" & sDefaultText
            End If

            ' Only the first flag found, in the order -top, -next, -noshow, is handled. Its lower,
            ' title and upper case forms are removed and the lower case form is appended, so "-Top
            ' song" becomes " song -top".
            If sMessage.ToLower.Contains("-top") Then
                sMessage = sMessage.Replace("-top", "").Replace("-TOP", "").Replace("-Top", "")
                sMessage = sMessage & " -top"
            ElseIf sMessage.ToLower.Contains("-next") Then
                sMessage = sMessage.Replace("-next", "").Replace("-Next", "").Replace("-NEXT", "")
                sMessage = sMessage & " -next"
            ElseIf sMessage.ToLower.Contains("-noshow") Then
                sMessage = sMessage.Replace("-noshow", "").Replace("-Noshow", "").Replace("-NOSHOW", "")
                sMessage = sMessage & " -noshow"
            End If

            sMessage = sMessage.Replace("\'", "'")

            ' Duplicates are judged against the current queue only, which CheckForSMS empties at
            ' the start of each check.
            If Not sSearchItems.Contains(sMessage) Then
                sSearchItems.Add(sMessage)
                WriteText(vbCrLf & "New entry: " & sMessage)
            Else
                WriteText(vbCrLf & "Duplicate entry ignored: " & sMessage)
            End If


        Catch ex As Exception
            WriteText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one AT+CMGD per stored index and reads until OK or ERROR before the next. An exception
    ''' stops the remaining deletes, and the caller still clears the list.
    ''' </summary>
    Public Sub DeleteSMS()
        Dim sResult As String = ""

        Try
            If SerialPort1.IsOpen = False Then
                SerialPort1.Open()
                Threading.Thread.Sleep(500)
            End If
            Application.DoEvents()

            For Each i As Integer In sIDsToBeDeleted
                SerialPort1.Write("AT+CMGD=" & i.ToString & Chr(13))
                Threading.Thread.Sleep(100)
                Application.DoEvents()
                Do
                    Dim strLine As String
                    strLine = SerialPort1.ReadLine()
                    If strLine.StartsWith("OK") Or strLine.StartsWith("ERROR") Then Exit Do
                Loop
            Next
        Catch ex As Exception
            WriteText("Error: " & ex.Message & vbCrLf)
        End Try
    End Sub

    ''' <summary>
    ''' The decoder is held in an Object and used late-bound. The SMS type picks the decoder class,
    ''' then tp_DCS picks 7-bit decoding when it is 0 and Unicode otherwise.
    ''' </summary>
    Public Function PDUDecode(ByVal txtPDU As String) As SMSMessage
        Dim a As Object = Nothing
        Dim strText As String = ""
        Dim Content As String = ""
        Dim Res As String = ""
        Dim oSMS As New SMSMessage

        Try

        ' Line breaks are removed so the decoder sees one continuous hex string.
        Res = txtPDU.Replace(vbCrLf, "")
        Dim typ As SMS.Decoder.SMSBase.SMSType
        typ = SMS.Decoder.SMSBase.GetSMSType(Res)

        Select Case typ
            Case SMS.Decoder.SMSBase.SMSType.EMS_RECEIVED
                a = New SMS.Decoder.EMS_RECEIVED(Res)
                oSMS.TimeReceived = a.TP_SCTS
                strText += "From: " + a.SrcAddressValue + "  Time:" + a.TP_SCTS + vbCrLf
            Case SMS.Decoder.SMSBase.SMSType.SMS_RECEIVED
                a = New SMS.Decoder.SMS_RECEIVED(Res)
                oSMS.FromAddress = a.SrcAddressValue
                oSMS.TimeReceived = a.TP_SCTS
                strText += "From: " + a.SrcAddressValue + "  Time:" + a.TP_SCTS + vbCrLf
            Case SMS.Decoder.SMSBase.SMSType.EMS_SUBMIT
                a = New SMS.Decoder.EMS_SUBMIT(Res)
                strText += "Send to:" + a.DesAddressValue + vbCrLf + vbCrLf
            Case SMS.Decoder.SMSBase.SMSType.SMS_SUBMIT
                a = New SMS.Decoder.SMS_SUBMIT(Res)
                strText += "Send to:" + a.DesAddressValue + vbCrLf + vbCrLf
            Case SMS.Decoder.SMSBase.SMSType.SMS_STATUS_REPORT
                a = New SMS.Decoder.SMS_STATUS_REPORT(Res)
                strText += "Send time:" + a.TP_SCTS + "  Receive time:" + a.TP_DP + "   ״̬:" + a.status.ToString + vbCrLf + vbCrLf
            Case Else
                ' With no decoder created, a stays Nothing. The tp_DCS read then throws into the
                ' Catch below, and the later read of SrcAddressValue outside the Try throws on to
                ' the caller.
                strText = "Sorry, maybe it is a wrong PDU Code"

        End Select

        If a.tp_DCS = 0 Then
            If typ = SMS.Decoder.SMSBase.SMSType.SMS_RECEIVED _
                Or typ = SMS.Decoder.SMSBase.SMSType.SMS_STATUS_REPORT _
                Or typ = SMS.Decoder.SMSBase.SMSType.SMS_SUBMIT Then
                Content = a.decode7bit(a.tp_UD, a.TP_UDL)
                strText = strText + Content + " "
            End If
            If typ = SMS.Decoder.SMSBase.SMSType.EMS_RECEIVED _
                Or typ = SMS.Decoder.SMSBase.SMSType.EMS_SUBMIT Then
                ' For EMS the user-data header takes 8 * (1 + UDHL) bits. In septets that is
                ' divided by 7, so UDHL 6 gives 56 / 7 = 8 septets fewer to decode.
                Content = a.decode7bit(a.tp_ud, a.tp_udl - (8 * (1 + a.tp_udhl)) / 7)
                strText += Content + " "
            End If
        Else
            Content = a.DecodeUnicode(a.TP_UD)
            strText = strText + Content + vbCrLf
        End If

        Catch Ex As Exception
            WriteText(Ex.Message)
        End Try

        WriteSMSText(strText.Replace(vbCrLf, " "))

        ' Address and text are joined with no separator; DecodeSMS depends on the fixed offsets of
        ' this layout.
        oSMS.SMS = a.SrcAddressValue & Content

        PDUDecode = oSMS
    End Function

    ''' <summary>
    ''' Appends without a line break and scrolls the log to its end; callers add vbCrLf themselves.
    ''' </summary>
    Sub WriteText(ByVal sString As String)
        txtMessages.Text += sString
        txtMessages.SelectionStart = txtMessages.Text.Length
        txtMessages.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' Like WriteText, but always ends the entry with a line break.
    ''' </summary>
    Sub WriteSMSText(ByVal sString As String)
        txtSMS.Text += sString & vbCrLf
        txtSMS.SelectionStart = txtSMS.Text.Length
        txtSMS.ScrollToCaret()
    End Sub


    ''' <summary>
    ''' The port is closed before the timer stops. Settings go to the registry under the product
    ''' name through GetSetting and SaveSetting, and the two-second sleep holds the closing form
    ''' meanwhile.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
            Threading.Thread.Sleep(500)
        End If

        tmrReadCommPort.Stop()
        Application.DoEvents()
        WriteText(vbCrLf & vbCrLf & "Closing... Please wait..." & vbCrLf)

        SaveSetting(Application.ProductName, "Settings", "MaskPhone", bMaskPhone)
        SaveSetting(Application.ProductName, "Settings", "DefaultText", sDefaultText)
        SaveSetting(Application.ProductName, "Settings", "PortName", sPortName)
        SaveSetting(Application.ProductName, "Settings", "AVMM3Location", sAppLoc)
        SaveSetting(Application.ProductName, "Settings", "Interval", iInterval)
        SaveSetting(Application.ProductName, "Settings", "IgnoreHours", iIgnoreHours)
        Application.DoEvents()
        Threading.Thread.Sleep(2000)
    End Sub

    ''' <summary>
    ''' Loadsettings must run first because it opens the port that the status queries use. Show and
    ''' DoEvents make the window appear before the slow serial calls.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmrReadCommPort.Stop()
        Loadsettings()

        Me.Show()
        Application.DoEvents()

        CheckIfRegistered()

        If bIsUserRegistered Then
            WriteText("Registered add-in for AV Mix Master 3 - Full Mode Functionality" & vbCrLf)
        Else
            WriteText("Unregistered add-in for AV Mix Master 3 - Limited Functionality" & vbCrLf)
        End If

        txtStatusBar.Text = "Connecting to phone..."
        WriteText(System.DateTime.Now & " Initialize connection to phone..." & vbCrLf)
        ' check model of the phone
        If GetATStatus("AT+GMM").ToLower.Contains("sony") Then
            sListCmd = "AT+CMGL=0"
        Else
            sListCmd = "AT+CMGL"
        End If
        GetBatteryStatus()
        GetAntennaStatus()

        txtStatusBar.Text = "OK. Next SMS retrieval will start at " & System.DateTime.Now.AddMilliseconds(tmrReadCommPort.Interval).ToString
        ' Pressing Start in code starts the polling timer and sets the buttons as for a user
        ' click.
        btnStart.PerformClick()
    End Sub

    Public Sub GetBatteryStatus()
        Try
            Dim iPos As Integer
            Dim iVal As Integer
            Dim sStatus As String
            sStatus = GetATStatus("AT+CBC")
            iPos = sStatus.IndexOf(",")
            iVal = CInt(sStatus.Substring(iPos + 1))
            ' Readings of 90 or more are shown as a full bar; any parse or serial failure shows 0.
            If iVal >= 90 Then iVal = 100
            progrBattery.Value = iVal
        Catch ex As Exception
            progrBattery.Value = 0
        End Try
    End Sub

    Public Sub GetAntennaStatus()
        Try
            Dim iPos As Integer
            Dim iVal As Integer
            Dim sStatus As String
            sStatus = GetATStatus("AT+CSQ")
            iPos = sStatus.IndexOf("+CSQ:")
            ' Two characters are read starting six past "+CSQ:", so a reply "+CSQ: 23,99" gives
            ' 23.
            iVal = CInt(sStatus.Substring(iPos + 6, 2))
            progrAntenna.Value = iVal
        Catch ex As Exception
            progrAntenna.Value = 0
        End Try
    End Sub

    Private Sub tmrReadCommPort_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrReadCommPort.Tick
        GetBatteryStatus()
        GetAntennaStatus()
        CheckForSMS()

        txtStatusBar.Text = "OK. Next SMS retrieval will start at " & System.DateTime.Now.AddMilliseconds(tmrReadCommPort.Interval).ToString
    End Sub

    Public Sub Loadsettings()
        sPortName = GetSetting(Application.ProductName, "Settings", "PortName", "COM1")
        sAppLoc = GetSetting(Application.ProductName, "Settings", "AVMM3Location", "c:\Program Files\AV Soft\AV Mix Master 3\AV Mix Master 3.exe")
        ' start with one minute interval
        iInterval = GetSetting(Application.ProductName, "Settings", "Interval", 60)
        bMaskPhone = GetSetting(Application.ProductName, "Settings", "MaskPhone", True)
        sDefaultText = GetSetting(Application.ProductName, "Settings", "DefaultText", sDefaultText)
        iIgnoreHours = GetSetting(Application.ProductName, "Settings", "IgnoreHours", 1)
        chkMaskPhoneNumbers.Checked = bMaskPhone
        TextBox1.Text = sDefaultText
        tmrReadCommPort.Interval = iInterval * 1000
        ' send search requests every 10 seconds
        tmrSendRequests.Start()

        ' This assignment raises numInterval_ValueChanged when the value changes, which already
        ' starts the polling timer.
        numInterval.Value = iInterval
        numIgnoreHours.Value = iIgnoreHours
        ' The port name must be set before Open; Open is not wrapped in a Try here.
        SerialPort1.PortName = sPortName
        SerialPort1.Open()
        Threading.Thread.Sleep(500)
        Me.Text = "SMS Reader Add-In for AV Mix Master (" & sPortName & ")"

    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        tmrReadCommPort.Stop()
        btnStop.Enabled = False
        btnStart.Enabled = True
        numInterval.Enabled = True
    End Sub

    ''' <summary>
    ''' The interval box stays disabled while polling runs.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        tmrReadCommPort.Start()
        btnStart.Enabled = False
        btnStop.Enabled = True
        numInterval.Enabled = False
    End Sub

    ''' <summary>
    ''' Stopping and restarting the timer resets its countdown to the new interval.
    ''' </summary>
    Private Sub numInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numInterval.ValueChanged
        tmrReadCommPort.Stop()
        iInterval = numInterval.Value
        tmrReadCommPort.Interval = numInterval.Value * 1000
        tmrReadCommPort.Start()
        txtStatusBar.Text = "OK. Next SMS retrieval will start at " & System.DateTime.Now.AddMilliseconds(tmrReadCommPort.Interval).ToString
    End Sub

    ''' <summary>
    ''' At most one queued request leaves per tick.
    ''' </summary>
    Private Sub tmrSendRequests_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSendRequests.Tick
        'check if there are new requests pending
        ExecuteSearch(sSearchItems)
    End Sub

    ''' <summary>
    ''' Inserts a row only when the phone has no user yet, so an existing name is never changed.
    ''' OleDb fills the ? placeholders by position, so the parameter order must match the column
    ''' order.
    ''' </summary>
    Public Sub SubmitUserToDB(ByVal sUserName As String, ByVal sPhoneNumber As String)
        Dim dbcmd As New OleDb.OleDbCommand
        Dim sDBUser As String = ""

        Try
            ' first check if user is already in the DB, so we won't read it out again
            sDBUser = GetUserFromDB(sPhoneNumber)
            dbcmd.Connection = New OleDbConnection(strConn)
            dbcmd.Connection.Open()
            If sDBUser.Length <= 0 Then
                dbcmd.CommandText = "INSERT INTO Users ([User],[Phone]) VALUES (?,?)"
                dbcmd.Parameters.AddWithValue("@User", If(sUserName, ""))
                dbcmd.Parameters.AddWithValue("@Phone", If(sPhoneNumber, ""))
                dbcmd.ExecuteNonQuery()
            End If

            dbcmd.Connection.Close()
        Catch ex As Exception
            WriteSMSText(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' ExecuteScalar gives Nothing when no row matches, which is returned as an empty string.
    ''' Errors are logged to the SMS pane and also return an empty string.
    ''' </summary>
    Public Function GetUserFromDB(ByVal sPhoneNumber As String) As String
        Dim dbcmd As New OleDb.OleDbCommand
        Dim sUser As String = ""

        Try
            dbcmd.Connection = New OleDbConnection(strConn)
            dbcmd.Connection.Open()
            dbcmd.CommandText = "SELECT [User] FROM Users WHERE [Phone]=?"
            dbcmd.Parameters.AddWithValue("@Phone", If(sPhoneNumber, ""))
            sUser = dbcmd.ExecuteScalar
            dbcmd.Connection.Close()
        Catch ex As Exception
            WriteSMSText(ex.Message)
        End Try
        If sUser IsNot Nothing Then Return sUser
        Return ""
    End Function

    ''' <summary>
    ''' A missing row or any error leaves the result False, so only listed phones with Allowed set
    ''' can send commands.
    ''' </summary>
    Public Function IsPhoneAllowed(ByVal sPhoneNumber As String) As Boolean
        Dim dbcmd As New OleDb.OleDbCommand
        Dim bAllowed As Boolean = False

        Try
            dbcmd.Connection = New OleDbConnection(strConn)
            dbcmd.Connection.Open()
            dbcmd.CommandText = "SELECT [Allowed] FROM Users WHERE [Phone]=?"
            dbcmd.Parameters.AddWithValue("@Phone", If(sPhoneNumber, ""))
            bAllowed = dbcmd.ExecuteScalar
            dbcmd.Connection.Close()
        Catch ex As Exception
            WriteSMSText(ex.Message)
        End Try
        Return bAllowed
    End Function
    Private Sub chkMaskPhoneNumbers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMaskPhoneNumbers.CheckedChanged
        bMaskPhone = chkMaskPhoneNumbers.Checked
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        sDefaultText = TextBox1.Text
    End Sub

    Private Sub numIgnoreHours_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numIgnoreHours.ValueChanged
        iIgnoreHours = numIgnoreHours.Value
    End Sub

    Private Sub btnFormUserDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFormUserDB.Click
        Dim frmDB As New frmDB
        ' The dialog is pointed at the same users.mdb that the lookups use.
        frmDB.UsersTableAdapter.Connection.ConnectionString = strConn
        frmDB.ShowDialog()

    End Sub

    ''' <summary>
    ''' Both timers are paused while the modal dialog is open, so no polling or launches happen
    ''' until it closes.
    ''' </summary>
    Private Sub btnSendTestRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendTestRequest.Click
        tmrReadCommPort.Stop()
        tmrSendRequests.Stop()
        Dim frmSendRequest As New frmSendRequest
        frmSendRequest.ShowDialog()
        tmrReadCommPort.Start()
        tmrSendRequests.Start()
    End Sub
End Class
