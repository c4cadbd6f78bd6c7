' Runs a caller-supplied SQL query and returns its rows in a new "Tracks" DataSet through the
' SearchCallBack. AddQueryAttributes must be called first, because it stores the query and settles
' iMax, which BasicSearch uses as the row limit for Fill. The callback gets the row count, an
' error message or an empty string, the dataset and the thread name, and the dataset is disposed
' after the callback returns.
Imports System.Threading
Public Class Searches
    Private mPlayListToMake As DataSet
    Private CallBackMethod As SearchCallBack
    Private QueryAttrs As String
    Private bRandomReturn As Boolean
    Private bReturnVideo As Boolean
    Private iMax As Integer = 0
    Public Sub New(mPlaylist As DataSet, cb As SearchCallBack, bRandom As Boolean, bVideo As Boolean, Optional iMaxResults As Integer = -1)

        mPlayListToMake = mPlaylist
        CallBackMethod = cb
        bRandomReturn = bRandom
        bReturnVideo = bVideo
        iMax = iMaxResults
    End Sub

    Public Sub AddQueryAttributes(strQuery As String)
        Dim iStartIndex As Integer
        Dim strMax As String
        Dim r As New Random
        ' Every "%RANDOM%" token becomes the same single random non-negative integer.
        QueryAttrs = strQuery.Replace("%RANDOM%", r.Next)
        If iMax = -1 Then

            If QueryAttrs.ToLower.Contains("select top ") Then
                Try
                    iStartIndex = QueryAttrs.ToLower.IndexOf("select top ") + "select top ".Length
                    ' With iMax at -1 the limit is read from the query: "SELECT TOP 25 * FROM
                    ' Tracks" yields the text between "select top " and the next space, "25". A
                    ' failed parse or a missing TOP clause falls back to My.Settings.MaxRandom.
                    strMax = QueryAttrs.Substring(iStartIndex, QueryAttrs.ToLower.IndexOf(" ", iStartIndex) - iStartIndex)
                    iMax = CInt(strMax)
                Catch ex As Exception
                    iMax = My.Settings.MaxRandom
                End Try

            Else
                iMax = My.Settings.MaxRandom
            End If

        End If

    End Sub

    Public Sub BasicSearch()


        Dim Results As String = ""
        Dim iMaxReturned As Integer = 0
        Dim iReturned(0) As Integer

        Try
            mPlayListToMake = New DataSet("Tracks")
            Dim con As New OleDb.OleDbConnection(GeneralFunctions.strConn)
            Dim daAdapter As New OleDb.OleDbDataAdapter(QueryAttrs, con)
            daAdapter.Fill(mPlayListToMake, 0, iMax, "Tracks")
            con.Close()
            con.Dispose()
            iMaxReturned = mPlayListToMake.Tables("Tracks").Rows.Count

            daAdapter.Dispose()

        Catch ex As Exception
            Results = ex.Message
        End Try


        CallBackMethod.Invoke(iMaxReturned, Results, mPlayListToMake, iReturned, Thread.CurrentThread.Name)

        mPlayListToMake.Dispose()

    End Sub


End Class
