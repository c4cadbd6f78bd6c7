Imports System.Threading
Imports System.Data.OleDb

''' <summary>
''' Fills a search or AutoFill from an internet radio channel: the tracks the channel plays are
''' fetched page by page from the radio web service and each is matched to the library's Tracks
''' row of the same artist and title. The page reached is kept per channel, so the next fill
''' goes on where this one stopped.
''' </summary>
Public Class RadioChannelMatching
    Private sProvider As String
    Private mPlayListToMake As DataSet
    Private CallBackMethod As SearchCallBack
    Private bRandomReturn As Boolean
    Private bReturnVideo As Boolean
    Private iMax As Integer

    Public Sub New(ByVal Provider As String, ByVal mPlaylist As DataSet, ByVal cb As SearchCallBack, ByVal bRandom As Boolean, ByVal bVideo As Boolean, Optional ByVal iMaxResults As Integer = -1)
        sProvider = Provider
        mPlayListToMake = mPlaylist
        CallBackMethod = cb
        bRandomReturn = bRandom
        bReturnVideo = bVideo
        iMax = iMaxResults
        If iMax <= 0 Then iMax = My.Settings.MaxRandom
    End Sub

    Public Sub GetChannel()
        Dim Results As String = ""
        Dim iReturned(0) As Integer
        Dim iPage As Integer
        Dim iPagesRead As Integer = 0

        mPlayListToMake = New DataSet("Tracks")
        Try
            Dim rs As New AVMMRadio.RadioStations
            iPage = GetNextPageForInternetGenre(sProvider)
            ' Pages are read until enough tracks are matched or the channel's list ends.
            Do
                Dim page As AVMMRadio.ChannelPage = rs.GetChannelTracks(sProvider, iPage)
                iPagesRead += 1
                MatchTracks(page.Tracks, GeneralFunctions.strConn, mPlayListToMake)
                iPage = page.NextPage
                SaveNextPageForInternetGenre(sProvider, iPage)
            Loop While iPage <> 0 AndAlso mPlayListToMake.Tables("Tracks").Rows.Count < iMax AndAlso iPagesRead < 100
        Catch ex As Exception
            Results = ex.Message
        End Try

        If mPlayListToMake.Tables("Tracks") Is Nothing Then mPlayListToMake.Tables.Add("Tracks")
        CallBackMethod.Invoke(mPlayListToMake.Tables("Tracks").Rows.Count, Results, mPlayListToMake, iReturned, Thread.CurrentThread.Name)
    End Sub

    ''' <summary>
    ''' Adds to the Tracks table of ds the library row of each channel track (same artist and
    ''' title, without regard to case), each library track once, up to the maximum. Video rows
    ''' are left out unless video was asked for. Returns the number of rows added.
    ''' </summary>
    Private Function MatchTracks(ByVal ChannelTracks() As AVMMRadio.RadioTrack, ByVal sConnection As String, ByVal ds As DataSet) As Integer
        Dim iAdded As Integer = 0
        If ChannelTracks Is Nothing Then Return 0
        Dim con As New OleDbConnection(sConnection)
        con.Open()
        For Each rt As AVMMRadio.RadioTrack In ChannelTracks
            If ds.Tables("Tracks") IsNot Nothing AndAlso ds.Tables("Tracks").Rows.Count >= iMax Then Exit For
            Dim oCommand As New OleDbCommand("SELECT * FROM [Tracks] WHERE [Artist] = ? AND [Title] = ? ORDER BY [UserEffectiveRating] DESC", con)
            oCommand.Parameters.AddWithValue("?", If(rt.Artist, "").Trim)
            oCommand.Parameters.AddWithValue("?", If(rt.Title, "").Trim)
            Dim foundSet As New DataSet
            Dim daAdapter As New OleDbDataAdapter
            daAdapter.SelectCommand = oCommand
            daAdapter.Fill(foundSet, "Tracks")
            Dim found As DataTable = foundSet.Tables("Tracks")
            daAdapter.Dispose()
            oCommand.Dispose()
            For Each dr As DataRow In found.Rows
                If Not bReturnVideo AndAlso found.Columns.Contains("MediaType") AndAlso CStr(If(TypeOf dr("MediaType") Is DBNull, "", dr("MediaType"))) = "video" Then Continue For
                If ds.Tables("Tracks") Is Nothing Then ds.Tables.Add(found.Clone())
                If ds.Tables("Tracks").Select("[ID] = " & CInt(dr("ID"))).Length = 0 Then
                    ds.Tables("Tracks").ImportRow(dr)
                    iAdded += 1
                End If
                Exit For
            Next
        Next
        con.Close()
        con.Dispose()
        Return iAdded
    End Function
End Class
