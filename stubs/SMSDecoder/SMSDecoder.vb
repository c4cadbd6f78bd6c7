' Stand-in for the SMS.Decoder PDU library, not to be had here. Only the members the SMS Reader calls.
' It decodes PDUs for real after GSM 03.40: service centre address, first octet and message type, originating,
' destination or recipient address in semi-octets, protocol and coding scheme, time stamps, a user data header (EMS)
' and the user data in the GSM 7-bit default alphabet (03.38) or UCS-2.
Imports System.Text

Namespace SMS.Decoder

    ''' <summary>What every PDU holds: the service centre, the first octet, protocol, coding scheme and user data.</summary>
    Public MustInherit Class SMSBase

        Public Enum SMSType
            SMS_RECEIVED = 0
            SMS_SUBMIT = 1
            SMS_STATUS_REPORT = 2
            EMS_RECEIVED = 3
            EMS_SUBMIT = 4
        End Enum

        ' GSM 03.38 default alphabet and its extension table (after the escape septet 27).
        Private Const GsmChars As String = "@£$¥èéùìòÇ" & vbLf & "Øø" & vbCr & "ÅåΔ_ΦΓΛΩΠΨΣΘΞ" & ChrW(27) & "ÆæßÉ !""#¤%&'()*+,-./0123456789:;<=>?" &
            "¡ABCDEFGHIJKLMNOPQRSTUVWXYZÄÖÑÜ§¿abcdefghijklmnopqrstuvwxyzäöñüà"
        Private Const GsmExtCodes As String = "^{}\[~]|€"
        Private Shared ReadOnly GsmExtSeptets As Integer() = {&H14, &H28, &H29, &H2F, &H3C, &H3D, &H3E, &H40, &H65}

        Protected FirstOctet As Integer
        Public TP_DCS As Integer
        Public TP_UDL As Integer
        Public TP_UDHL As Integer
        Public TP_UD As String = ""

        Private pdu As String
        Private pos As Integer
        ' Bits between a user data header and the first septet of 7-bit text.
        Private fillBits As Integer

        Protected Sub New(ByVal sPDU As String)
            pdu = sPDU.Trim()
            Dim iLen As Integer = ReadOctet()
            If iLen > 0 Then ReadAddress(iLen, False) ' service centre
            FirstOctet = ReadOctet()
        End Sub

        ''' <summary>The kind of PDU: the message type indicator of the first octet, EMS when a user data header is there.</summary>
        Public Shared Function GetSMSType(ByVal sPDU As String) As SMSType
            sPDU = sPDU.Trim()
            Dim iFirst As Integer = Convert.ToInt32(sPDU.Substring(2 + 2 * Convert.ToInt32(sPDU.Substring(0, 2), 16), 2), 16)
            Dim bHeader As Boolean = (iFirst And &H40) <> 0
            Select Case iFirst And 3
                Case 0
                    Return If(bHeader, SMSType.EMS_RECEIVED, SMSType.SMS_RECEIVED)
                Case 1
                    Return If(bHeader, SMSType.EMS_SUBMIT, SMSType.SMS_SUBMIT)
                Case 2
                    Return SMSType.SMS_STATUS_REPORT
            End Select
            Throw New ArgumentException("Unknown PDU type: " & (iFirst And 3).ToString())
        End Function

        Protected Function ReadOctet() As Integer
            Dim i As Integer = Convert.ToInt32(pdu.Substring(pos, 2), 16)
            pos += 2
            Return i
        End Function

        Protected Function MoreOctets() As Boolean
            Return pos + 2 <= pdu.Length
        End Function

        ''' <summary>An address: the type of address octet, then digits in swapped semi-octets (F fills), or 7-bit text.</summary>
        Protected Function ReadAddress(ByVal iLength As Integer, ByVal bLengthInDigits As Boolean) As String
            Dim iOctets As Integer = If(bLengthInDigits, (iLength + 1) \ 2, iLength - 1)
            Dim iType As Integer = ReadOctet()
            Dim sValue As String = pdu.Substring(pos, 2 * iOctets)
            pos += 2 * iOctets
            If (iType And &H70) = &H50 Then
                Return decode7bit(sValue, If(bLengthInDigits, iLength * 4 \ 7, iOctets * 8 \ 7))
            End If
            Dim sb As New StringBuilder
            For i As Integer = 0 To sValue.Length - 2 Step 2
                sb.Append(sValue(i + 1)).Append(sValue(i))
            Next
            Return sb.ToString().TrimEnd("F"c, "f"c)
        End Function

        ''' <summary>A time stamp: year, month, day, hour, minute, second in swapped semi-octets, then the zone in quarter hours.</summary>
        Protected Function ReadTimeStamp() As Date
            Dim d(6) As Integer
            For i As Integer = 0 To 6
                Dim b As Integer = ReadOctet()
                d(i) = (b And &HF) * 10 + (b >> 4)
            Next
            Dim iQuarters As Integer = ((d(6) \ 10) And 7) * 10 + d(6) Mod 10
            If (d(6) \ 10 And 8) <> 0 Then iQuarters = -iQuarters
            Dim t As New DateTimeOffset(2000 + d(0), d(1), d(2), d(3), d(4), d(5), TimeSpan.FromMinutes(15 * iQuarters))
            Return t.LocalDateTime
        End Function

        ''' <summary>Coding scheme, length and user data; with a header (first octet bit 6) its length and the data after it.</summary>
        Protected Sub ReadUserData()
            TP_UDL = ReadOctet()
            Dim bSeptets As Boolean = (TP_DCS And &HC) = 0
            Dim iOctets As Integer = If(bSeptets, (TP_UDL * 7 + 7) \ 8, TP_UDL)
            If (FirstOctet And &H40) <> 0 Then
                TP_UDHL = ReadOctet()
                pos += 2 * TP_UDHL
                iOctets -= 1 + TP_UDHL
                fillBits = (7 - ((1 + TP_UDHL) * 8) Mod 7) Mod 7
            End If
            TP_UD = pdu.Substring(pos, Math.Min(2 * iOctets, pdu.Length - pos))
            pos += TP_UD.Length
        End Sub

        ''' <summary>Septets packed into octets (least significant bit first) as text of the GSM default alphabet.</summary>
        Public Function decode7bit(ByVal sUD As String, ByVal iSeptets As Integer) As String
            Dim sb As New StringBuilder
            Dim bEscape As Boolean = False
            For i As Integer = 0 To iSeptets - 1
                Dim iBit As Integer = fillBits + 7 * i
                Dim iHex As Integer = 2 * (iBit \ 8)
                If iHex + 2 > sUD.Length Then Exit For
                Dim iValue As Integer = Convert.ToInt32(sUD.Substring(iHex, 2), 16) >> (iBit Mod 8)
                If iBit Mod 8 > 1 AndAlso iHex + 4 <= sUD.Length Then
                    iValue = iValue Or (Convert.ToInt32(sUD.Substring(iHex + 2, 2), 16) << (8 - iBit Mod 8))
                End If
                iValue = iValue And &H7F
                If bEscape Then
                    Dim iExt As Integer = Array.IndexOf(GsmExtSeptets, iValue)
                    sb.Append(If(iExt >= 0, GsmExtCodes(iExt), GsmChars(iValue)))
                    bEscape = False
                ElseIf iValue = 27 Then
                    bEscape = True
                Else
                    sb.Append(GsmChars(iValue))
                End If
            Next
            Return sb.ToString()
        End Function

        ''' <summary>UCS-2 user data (big-endian) as text.</summary>
        Public Function DecodeUnicode(ByVal sUD As String) As String
            Dim b(sUD.Length \ 2 - 1) As Byte
            For i As Integer = 0 To b.Length - 1
                b(i) = Convert.ToByte(sUD.Substring(2 * i, 2), 16)
            Next
            Return Encoding.BigEndianUnicode.GetString(b)
        End Function
    End Class

    ''' <summary>SMS-DELIVER: a message the phone received.</summary>
    Public Class SMS_RECEIVED
        Inherits SMSBase

        Public SrcAddressValue As String
        Public TP_SCTS As Date

        Public Sub New(ByVal sPDU As String)
            MyBase.New(sPDU)
            SrcAddressValue = ReadAddress(ReadOctet(), True)
            ReadOctet() ' protocol
            TP_DCS = ReadOctet()
            TP_SCTS = ReadTimeStamp()
            ReadUserData()
        End Sub
    End Class

    ''' <summary>SMS-DELIVER with a user data header (EMS).</summary>
    Public Class EMS_RECEIVED
        Inherits SMS_RECEIVED

        Public Sub New(ByVal sPDU As String)
            MyBase.New(sPDU)
        End Sub
    End Class

    ''' <summary>SMS-SUBMIT: a message the phone sends or keeps to send.</summary>
    Public Class SMS_SUBMIT
        Inherits SMSBase

        Public DesAddressValue As String

        Public Sub New(ByVal sPDU As String)
            MyBase.New(sPDU)
            ReadOctet() ' message reference
            DesAddressValue = ReadAddress(ReadOctet(), True)
            ReadOctet() ' protocol
            TP_DCS = ReadOctet()
            ' validity period: none, relative (one octet), enhanced or absolute (seven)
            Select Case (FirstOctet >> 3) And 3
                Case 2
                    ReadOctet()
                Case 1, 3
                    For i As Integer = 1 To 7
                        ReadOctet()
                    Next
            End Select
            ReadUserData()
        End Sub
    End Class

    ''' <summary>SMS-SUBMIT with a user data header (EMS).</summary>
    Public Class EMS_SUBMIT
        Inherits SMS_SUBMIT

        Public Sub New(ByVal sPDU As String)
            MyBase.New(sPDU)
        End Sub
    End Class

    ''' <summary>SMS-STATUS-REPORT: the fate of a message sent before.</summary>
    Public Class SMS_STATUS_REPORT
        Inherits SMSBase

        ''' <summary>When the service centre took the message.</summary>
        Public TP_SCTS As Date
        ''' <summary>When it was delivered (discharge time).</summary>
        Public TP_DP As Date
        Public status As Integer

        Public Sub New(ByVal sPDU As String)
            MyBase.New(sPDU)
            ReadOctet() ' message reference
            ReadAddress(ReadOctet(), True) ' recipient
            TP_SCTS = ReadTimeStamp()
            TP_DP = ReadTimeStamp()
            status = ReadOctet()
            ' optional parameter indicator: protocol, coding scheme, user data
            If MoreOctets() Then
                Dim iPI As Integer = ReadOctet()
                If (iPI And 1) <> 0 Then ReadOctet()
                If (iPI And 2) <> 0 Then TP_DCS = ReadOctet()
                If (iPI And 4) <> 0 Then ReadUserData()
            End If
        End Sub
    End Class

End Namespace
