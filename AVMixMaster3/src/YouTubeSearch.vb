Imports System.Threading
Imports Google.GData.Client
Imports Google.GData.YouTube

''' <summary>
''' Searches YouTube for a query and lists the videos as Tracks rows (MediaType "youtube"). Each
''' row's URL is the key of its video in GeneralFunctions.ytMatches, which the decks and the
''' track info read.
''' </summary>
Public Class YouTubeSearch
    Private mPlayListToMake As DataSet
    Private sQuery As String
    ''' <summary>
    ''' Invoked once at the end of RetrieveYouTubeVideos, whether or not the search failed.
    ''' </summary>
    Private CallBackMethod As SearchCallBack
    Private bRandomReturn As Boolean
    Private bReturnVideo As Boolean
    ''' <summary>
    ''' With -1 (the default) or 0 there is no cap. A positive value stops adding rows once the
    ''' Tracks table holds that many, and this count includes rows that were there before the
    ''' search.
    ''' </summary>
    Private iMax As Integer

    Public Sub New(ByVal mPlaylist As DataSet, ByVal sSearch As String, ByVal cb As SearchCallBack, ByVal bRandom As Boolean, ByVal bVideo As Boolean, Optional ByVal iMaxResults As Integer = -1)
        mPlayListToMake = mPlaylist
        sQuery = sSearch
        CallBackMethod = cb
        bRandomReturn = bRandom
        bReturnVideo = bVideo
        iMax = iMaxResults
    End Sub

    Public Sub RetrieveYouTubeVideos()
        Dim Results As String = ""
        Dim iReturned(0) As Integer
        ' New rows are appended to the dataset's existing Tracks table, and rows already in it are
        ' kept.
        Dim table As DataTable = mPlayListToMake.Tables("Tracks")

        Try
            Dim service As New YouTubeService("AV Mix Master 3", "YOUR_YOUTUBE_DEVELOPER_KEY")
            Dim Query As New YouTubeQuery("http://gdata.youtube.com/feeds/api/videos")
            Query.SafeSearch = YouTubeQuery.SafeSearchValues.Moderate
            Query.Query = sQuery
            ' The search runs synchronously on the calling thread. A failure here or in the loop
            ' jumps to the Catch, and rows added so far stay in the table.
            Dim feed As YouTubeFeed = service.Query(Query)

            For i As Integer = 0 To feed.Entries.Count - 1
                ' Example: with iMax 10 and 4 rows already in the table, at most 6 videos are
                ' added.
                If iMax > 0 AndAlso table.Rows.Count >= iMax Then Exit For
                Dim entry As YouTubeEntry = feed.Entries(i)
                ' A private entry is skipped but still uses up its index i, so the IDs of later
                ' rows leave a gap.
                If entry.Private Then Continue For

                Dim yt As New YoutubeTrack
                Dim sTitle As String = entry.Title.Text
                ' "Artist - Title" is split as the library rows are; other titles keep no artist.
                If sTitle.Contains("-") Then
                    ' The split is at the first hyphen only, so "Band - Song - Live" gives artist
                    ' "Band" and title "Song - Live".
                    yt.Artist = sTitle.Substring(0, sTitle.IndexOf("-")).Trim
                    yt.Title = sTitle.Substring(sTitle.IndexOf("-") + 1).Trim
                Else
                    yt.Artist = ""
                    yt.Title = sTitle.Trim
                End If
                yt.VideoID = entry.VideoId
                yt.VideoURL = "http://www.youtube.com/watch?v=" & entry.VideoId
                ' The decks parse the duration as "mm:ss".
                yt.Duration = Un4seen.Bass.Utils.FixTimespan(CDbl(entry.Media.Duration.Seconds), "MMSS")

                ' The dictionary is shared with the decks and track info, so it is written under a
                ' lock. A video already listed under the same URL is replaced.
                SyncLock ytMatches
                    ytMatches(yt.VideoURL) = yt
                End SyncLock

                Dim dr As DataRow = table.NewRow
                ' The ID comes from the feed position: entry 0 gets -1 and entry 2 gets -3.
                dr("ID") = -(i + 1)
                dr("URL") = yt.VideoURL
                dr("Artist") = yt.Artist
                dr("Title") = yt.Title
                dr("TrackNum") = 0
                dr("Album") = "Youtube Video"
                dr("AlbumArtist") = yt.Artist
                dr("Genre") = "Youtube Video"
                dr("Duration") = yt.Duration
                dr("UserRating") = 0
                dr("UserEffectiveRating") = 0
                dr("PlayCount") = 0
                dr("AutoPlayCount") = 0
                dr("StartCount") = 0
                dr("AcquisitionTime") = Date.Now
                dr("ReleaseYear") = ""
                dr("MediaType") = "youtube"
                table.Rows.Add(dr)
            Next
        Catch ex As Exception
            ' The message reaches the callback through Results, which stays empty when the search
            ' succeeds.
            Results = ex.Message
        End Try

        ' The callback always runs. It receives the total row count of the table (including older
        ' rows), the error text, the dataset, a one-element array holding 0, and the current
        ' thread's name.
        CallBackMethod.Invoke(table.Rows.Count, Results, mPlayListToMake, iReturned, Thread.CurrentThread.Name)
    End Sub
End Class
