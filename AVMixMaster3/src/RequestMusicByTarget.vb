Imports System.Text.RegularExpressions

''' <summary>
''' Polls the request web service for the open song requests of TargetID every Interval ms
''' between StartListening and StopListening. New requests are raised with NewRequest and wait in
''' RequestList as lines for frmMain.ExternalSearchParse: "words user=NAME text=MSG -top".
''' The service answers a table whose rows hold ID, Search, User, Text and Priority (top, next or
''' noshow); only Search is needed. A request is passed on once, known by its ID.
''' </summary>
Public Class RequestMusicByTarget
    Private WithEvents pollTimer As New System.Timers.Timer(10000)
    Private lstRequests As New List(Of String)
    Private lstDone As New List(Of String)
    Private bListening As Boolean = False

    Public TargetID As String = "ALL"
    Public Event NewRequest()

    Public Property Interval() As Integer
        Get
            Return CInt(pollTimer.Interval)
        End Get
        Set(ByVal value As Integer)
            pollTimer.Interval = value
        End Set
    End Property

    ''' <summary>
    ''' The requests of the last NewRequest.
    ''' </summary>
    Public ReadOnly Property RequestList() As List(Of String)
        Get
            Return lstRequests
        End Get
    End Property

    Public Sub StartListening()
        bListening = True
        pollTimer.AutoReset = False
        pollTimer.Start()
    End Sub

    Public Sub StopListening()
        bListening = False
        pollTimer.Stop()
    End Sub

    ''' <summary>
    ''' Runs on a pool thread; the next poll is timed from the end of this one. An unreachable
    ''' service gives no requests.
    ''' </summary>
    Private Sub pollTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles pollTimer.Elapsed
        Try
            Using service As New RequestMusic.RequestService
                Dim lstNew As List(Of String) = RequestLines(service.GetOpenRequests(TargetID))
                If lstNew.Count > 0 Then
                    lstRequests = lstNew
                    RaiseEvent NewRequest()
                End If
            End Using
        Catch ex As Exception
        End Try
        If bListening Then pollTimer.Start()
    End Sub

    ''' <summary>
    ''' The lines of the requests in dsRequests not passed on before.
    ''' </summary>
    Private Function RequestLines(ByVal dsRequests As DataSet) As List(Of String)
        Dim lstNew As New List(Of String)
        If dsRequests Is Nothing OrElse dsRequests.Tables.Count = 0 Then Return lstNew
        Dim tbl As DataTable = dsRequests.Tables(0)
        For Each row As DataRow In tbl.Rows
            Dim sLine As String = Field(row, "Search")
            If sLine.Length = 0 Then Continue For
            ' The user name is read up to the first non-word character, so others are dropped.
            Dim sUser As String = Regex.Replace(Field(row, "User"), "\W", "")
            If sUser.Length > 0 Then sLine &= " user=" & sUser
            If Field(row, "Text").Length > 0 Then sLine &= " text=" & Field(row, "Text")
            Select Case Field(row, "Priority").ToLower
                Case "top", "next", "noshow"
                    sLine &= " -" & Field(row, "Priority").ToLower
            End Select
            Dim sID As String = Field(row, "ID")
            If sID.Length = 0 Then sID = sLine
            If Not lstDone.Contains(sID) Then
                lstDone.Add(sID)
                lstNew.Add(sLine)
            End If
        Next
        Return lstNew
    End Function

    Private Function Field(ByVal row As DataRow, ByVal sColumn As String) As String
        If Not row.Table.Columns.Contains(sColumn) OrElse IsDBNull(row(sColumn)) Then Return ""
        Return CStr(row(sColumn)).Trim
    End Function
End Class
