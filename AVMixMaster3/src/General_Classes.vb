Imports System.Threading
Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.XPath
Imports System.IO.Ports
Imports Google.GData.Client
Imports Google.GData.YouTube

''' <summary>
''' This class searches the library for the best rated track that matches every word of a search query and delivers its location through a callback.
''' </summary>
Public Class ExternalSearches
    ''' <summary>
    ''' Delegate that receives the original text, user, the URL found and the search query once the
    ''' lookup succeeds.
    ''' </summary>
    Private CallBackMethod As ExternalSearchCallBack
    Private sText As String
    Private sUser As String
    Private sSearch As String
    ''' <summary>
    ''' The values are only stored here; BasicSearch, run later and usually on another thread, reads
    ''' them and passes sText, sUser and sSearch back unchanged with the result.
    ''' </summary>
    Sub New(ByVal s_Text As String, ByVal s_User As String, ByVal s_Search As String, ByVal cb As ExternalSearchCallBack)
        CallBackMethod = cb
        sText = s_Text
        sSearch = s_Search
        sUser = s_User
    End Sub
    ''' <summary>
    ''' Builds one LIKE condition per search word, runs the query and hands back only the first URL,
    ''' so the highest-rated match with the most plays wins. On any exception the error is swallowed
    ''' and the callback is not invoked at all.
    ''' </summary>
    Public Sub BasicSearch()
        Dim sError As String = ""
        Dim lCount As Integer = 0
        Dim SearchFilter(0) As Integer
        Dim iMatch As Integer
        Dim sFilter As String
        Dim oConnection As OleDb.OleDbConnection
        Dim oCommand As OleDb.OleDbCommand
        Dim sSQL As String
        Dim sPath As String
        Dim lstValues As New List(Of String)

        Try
            ' Artist is appended straight after the title, so a word is matched in either field,
            ' or even across the join between them.
            Dim sFilterOn As String = "[Title] & [Artist]"

            'Construct filter so that every word in the search query is present one way or the other in the title | artist field
            Dim spl As List(Of String) = GetDelimitedParams(sSearch, " ")
            ' With a single word the whole trimmed query becomes the pattern, so "abba" gives
            ' "WHERE [Title] & [Artist] LIKE ?" with the value "%abba%".
            If spl.Count = 1 Then
                sFilter = "WHERE " & sFilterOn & " LIKE ?"
                lstValues.Add("%" & sSearch.Trim & "%")
            Else
                iMatch = spl.Count
                sFilter = "WHERE "
                ' If the split yields "red" and "hot", the loop produces two LIKE clauses joined
                ' by AND, with the values "%red%" and "%hot%", so a track must contain both words.
                For iMatch = 0 To spl.Count - 1
                    sFilter = sFilter & sFilterOn & " LIKE ?"
                    lstValues.Add("%" & spl(iMatch).Trim & "%")
                    If iMatch < (spl.Count - 1) Then sFilter = sFilter & " AND " Else sFilter = sFilter & ""
                Next
            End If

            ' Only the URL column is selected, because ExecuteScalar below reads nothing but the
            ' first column of the first row.
            sSQL = "SELECT [URL] FROM [Tracks] "
            sSQL = sSQL & sFilter
            ' Sorting by rating and then by play count decides which of several matching tracks
            ' comes first and is returned.
            sSQL = sSQL & " ORDER BY [UserEffectiveRating] DESC, [PlayCount] DESC"

            oConnection = New OleDb.OleDbConnection
            oCommand = New OleDb.OleDbCommand
            oConnection.ConnectionString = strConn
            oConnection.Open()
            oCommand.Connection = oConnection
            oCommand.CommandText = sSQL
            ' OleDb binds "?" placeholders by position, so the values must be added in the same
            ' order as the LIKE clauses were appended.
            For Each sValue As String In lstValues
                oCommand.Parameters.AddWithValue("?", sValue)
            Next
            ' When no track matches, ExecuteScalar returns Nothing, and that is what the callback
            ' receives as the path.
            sPath = oCommand.ExecuteScalar
            oCommand.Dispose()
            oConnection.Close()
            oConnection.Dispose()
            CallBackMethod.Invoke(sText, sUser, sPath, sSearch)
        Catch ex As Exception
            sError = ex.Message
        End Try

    End Sub

End Class

''' <summary>
''' This class looks up the lyrics for the song if they are available online. It uses the API at lyricsfly.com
''' </summary>
Public Class GetLyrics
    ''' <summary>
    ''' Delegate that receives the finished HTML fragment, or an error message.
    ''' </summary>
    Private CallBackMethod As LyricsCallBack
    Private sArtist As String
    Private sTitle As String
    Sub New(ByVal s_Artist As String, ByVal s_Title As String, ByVal cb As LyricsCallBack)
        CallBackMethod = cb
        sArtist = s_Artist
        sTitle = s_Title
    End Sub
    ''' <summary>
    ''' Downloads an XML reply for the artist and title, turns it into HTML with the lyric text
    ''' followed by a correction link, and always calls the callback exactly once.
    ''' </summary>
    Public Sub SearchLyric()
        Dim sLyric As String = String.Empty
        ' Artist and title are put into the query string exactly as given, without URL encoding.
        Dim searchUrl As String = String.Format("http://lyricsfly.com/api/api.php?i={0}&a={1}&t={2}", "YOUR_LYRICSFLY_KEY", sArtist, sTitle)
        Try
            Using webClient As WebClient = New WebClient()
                Dim xml As String = webClient.DownloadString(searchUrl)
                ' An empty reply leaves sLyric empty, so the callback receives an empty string
                ' rather than an error.
                If xml = String.Empty Then sLyric = String.Empty
                Try
                    If xml <> String.Empty Then
                        Dim xmlText As New XmlTextReader(New StringReader(xml))
                        xmlText.DtdProcessing = DtdProcessing.Ignore
                        Dim xmlDoc As XPathDocument = New XPathDocument(xmlText)
                        Dim xmlNav As XPathNavigator = xmlDoc.CreateNavigator()
                        ' The reply must have a "start" root with an "sg" child; anything else
                        ' yields an empty result.
                        If xmlNav.MoveToChild("start", "") AndAlso xmlNav.MoveToChild("sg", "") Then
                            If xmlNav.MoveToChild("cs", "") Then
                                sLyric = "http://lyricsfly.com/search/correction.php?" & xmlNav.Value.Trim
                            End If
                            ' "id" and "tx" are searched as siblings of the node the navigator now
                            ' sits on, so they are found after "cs" whether or not that node was
                            ' present.
                            If xmlNav.MoveToNext("id", "") Then
                                sLyric = sLyric & "&id=" & xmlNav.Value.Trim
                            End If
                            If sLyric <> String.Empty Then
                                sLyric = "<a href='" & sLyric & "'>Click here to correct these lyrics</a>"
                            End If
                            ' The lyric's "[br]" markers become HTML line breaks, and the text is
                            ' placed in front of the correction link built above.
                            If xmlNav.MoveToNext("tx", "") Then
                                sLyric = "</br></br>" & xmlNav.Value.Replace("[br]", "</br>").Trim & "</br></br>" & sLyric
                            End If
                        End If
                    End If
                Catch ex As XmlException

                End Try
            End Using
        Catch ex As Exception
            ' Any network or other non-XML failure replaces the result with this message; a
            ' malformed XML reply is caught by the inner handler instead and leaves whatever was
            ' built so far.
            sLyric = "Could not connect to lyricsserver. Please make sure your internet connection is on and that you can navigate to this address: http://lyricsfly.com/"
        End Try
        ' Placed outside both Try blocks, so the caller is notified whether the lookup succeeded
        ' or failed.
        CallBackMethod.Invoke(sLyric)
    End Sub
End Class

''' <summary>
''' This class is used to query Youtube for getting videos based on their titles (Artist Name - Title).
''' </summary>
Public Class Tube
    ''' <summary>
    ''' Supplies the artist and title used to build the search query.
    ''' </summary>
    Private sSongName As Tags
    Private pCallback As YouTubeCallBack
    Sub New(ByVal s_SongName As Tags, ByVal cb As YouTubeCallBack)
        sSongName = s_SongName
        pCallback = cb
    End Sub
    ''' <summary>
    ''' Queries the video feed for the track, keeps only public videos whose title contains every
    ''' query word, and orders them by a small score before returning the video IDs through the
    ''' callback.
    ''' </summary>
    Public Sub GetYouTubeHTML()
        Dim iParts As Integer
        Dim iScore As Integer
        Dim iHighScore As Integer
        Dim sPart As String
        Dim lstOutput As New List(Of String)
        Dim service As YouTubeService
        Dim feed As YouTubeFeed
        Dim i As Integer

        service = New YouTubeService("AV Mix Master 3", "YOUR_YOUTUBE_DEVELOPER_KEY")
        Dim entry As YouTubeEntry
        Dim Query As New YouTubeQuery("http://gdata.youtube.com/feeds/api/videos")
        iParts = 0
        Dim dValue As Double = 0
        iScore = 0
        iHighScore = 0
        Dim sHTML As String = ""
        ' StripTitle is applied to artist and title separately before they are joined with a
        ' space.
        Dim sQuery As String = StripTitle(sSongName.Artist) & " " & StripTitle(sSongName.Title)

        Try
            ' Apostrophes are removed and the query is lowercased, because titles are later
            ' compared in lowercase word by word.
            sQuery = sQuery.Replace("'", "").ToLower
            Query.ExtraParameters = "&format=5&fmt=22"
            Query.OrderBy = "rating"
            Query.SafeSearch = YouTubeQuery.SafeSearchValues.Moderate
            Query.Query = sQuery
            Query.Restriction = "NL"
            feed = service.Query(Query)

            ' Entries are walked from last to first, so when scores tie, an entry earlier in the
            ' rating-ordered feed is inserted later and ends up nearer the front.
            For i = feed.Entries.Count - 1 To 0 Step -1
                entry = feed.Entries(i)
                Try
                    If entry.Private = False Then
                        iParts = 0
                        ' Each query word is counted once per occurrence in the query, so a
                        ' repeated word needs only one occurrence in the title.
                        For Each sPart In sQuery.Split(" ")
                            If entry.Title.Text.ToLower.Contains(sPart) Then iParts += 1
                        Next
                        If iParts >= sQuery.Split(" ").Length Then
                            iScore = 0
                            ' One point if the title has the same word count as the query once
                            ' hyphens become spaces and double spaces are collapsed; official
                            ' uploads gain two and covers lose two.
                            If entry.Title.Text.Replace("-", " ").Replace("  ", " ").Replace("  ", " ").Split(" ").Length = sQuery.Split(" ").Length Then iScore += 1
                            If entry.Title.Text.ToLower.Contains("official") Then iScore += 2
                            If entry.Title.Text.ToLower.Contains("cover") Then iScore -= 2
                            ' Example with feed order A=0, B=2, C=1: C goes to the front (high 1),
                            ' B goes to the front (high 2), A is appended, giving B, C, A.
                            ' Negative scores are always appended, because iHighScore starts at 0.
                            If iScore >= iHighScore Then
                                lstOutput.Insert(0, entry.VideoId)
                                iHighScore = iScore
                                Continue For
                            End If
                            lstOutput.Add(entry.VideoId)
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
            ' A failed query returns a list holding one empty string rather than an empty list.
            lstOutput.Clear()
            lstOutput.Add("")
        End Try

        pCallback.Invoke(lstOutput)

    End Sub
End Class

''' <summary>
''' This class evaluates input from the webserver and starts the server on a separate thread
''' </summary>
Public Class WebServer

    Private port As Integer
    Private prefix As String
    Private cb As WebServerCallBack
    ''' <summary>
    ''' Polled by StartServer; StopServer sets it, and the loop notices within about one second.
    ''' </summary>
    Private bStopServer As Boolean = False

    Sub New(ByVal iPort As Integer, ByVal sPrefix As String, ByVal CallBack As WebServerCallBack)
        port = iPort
        prefix = sPrefix
        cb = CallBack
    End Sub

    Public Sub StopServer()
        bStopServer = True
    End Sub

    ''' <summary>
    ''' Blocks the calling thread while serving requests, so it is meant to run on its own thread.
    ''' Any failure while adding prefixes or starting falls through to Close.
    ''' </summary>
    Public Sub StartServer()
        Using listener As HttpListener = New HttpListener()
            ' With a prefix the server answers under "/prefix/" on the machine's host name;
            ' without one it answers at the root.
            If prefix = "" Then
                prefix = "http://" & Dns.GetHostName & ":" & port & "/"
            Else
                prefix = "http://" & Dns.GetHostName & ":" & port & "/" & prefix & "/"
            End If
            Try
                listener.Prefixes.Add(prefix)
                ' A second root prefix on localhost lets the machine reach the server even when a
                ' subpath is set.
                listener.Prefixes.Add("http://localhost:" & port & "/")
                listener.Start()
                While bStopServer = False
                    ' Starts an asynchronous accept and waits at most one second for it, so the
                    ' stop flags are checked at least once a second.
                    Dim data As IAsyncResult = listener.BeginGetContext(New AsyncCallback(AddressOf ListenerCallback), listener)
                    data.AsyncWaitHandle.WaitOne(1000)
                    ' The loop also ends when bStopWebServer is True, independent of this
                    ' instance's own flag.
                    If bStopWebServer = True Then Exit While
                End While
                listener.Stop()
            Catch ex As Exception

            End Try
            listener.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Handles one request: the command is the raw URL without its leading slash, and the reply
    ''' HTML is sent as UTF-8. Errors, such as calling EndGetContext after the listener has stopped,
    ''' are ignored.
    ''' </summary>
    Sub ListenerCallback(ByVal result As IAsyncResult)
        Try
            Dim listener As HttpListener = DirectCast(result.AsyncState, HttpListener)
            Dim context As HttpListenerContext = listener.EndGetContext(result)
            Dim responseString As String = ParseResponse(context.Request.RawUrl.Remove(0, 1))
            Dim response As HttpListenerResponse = context.Response
            Dim buffer() As Byte = System.Text.Encoding.UTF8.GetBytes(responseString)
            ' The content length is set from the encoded byte count before the body is written,
            ' not from the string length.
            response.ContentLength64 = buffer.Length
            Dim output As System.IO.Stream = response.OutputStream
            output.Write(buffer, 0, buffer.Length)
            output.Close()
            output.Dispose()
            context.Response.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Maps a command path to an HTML reply. Most commands append the command menu built below;
    ''' nowplaying, comingup and playlist return their text without it.
    ''' </summary>
    Private Function ParseResponse(ByVal sCmd As String) As String
        Dim sReturn As String = ""
        Dim sOut As String = ""
        Dim sNL As String = "<br>"
        sOut = sOut & sNL & "Commands available:" & sNL & sNL
        sOut = sOut & "<a href='/skip'>SKIP</a> - Skips current track" & sNL
        sOut = sOut & "<a href='/pause'>PAUSE</a> - Pauses playback" & sNL
        sOut = sOut & "<a href='/play'>PLAY</a> - Starts Playback" & sNL
        sOut = sOut & "<a href='/nowplaying'>NOWPLAYING</a> - Shows what's currently playing" & sNL
        sOut = sOut & "<a href='/comingup'>COMINGUP</a> - Shows the song that is coming up" & sNL
        sOut = sOut & "<a href='/playlist'>PLAYLIST</a> - Shows the playlist" & sNL
        sOut = sOut & "<a href='/message'>MESSAGE</a> - Shows a message on the kiosk screen" & sNL
        sOut = sOut & "<form action='/search'><input type='text' name='title'><input type='submit' value='Search'></form>"
        Dim sRemove As String
        ' The command name is whatever comes before the first "&" or, failing that, the first "?",
        ' but only when that character is not at position 0, so "?x" stays whole and is unknown.
        If sCmd.IndexOf("&") > 0 Then
            sRemove = sCmd.Substring(0, sCmd.IndexOf("&"))
        ElseIf sCmd.IndexOf("?") > 0 Then
            sRemove = sCmd.Substring(0, sCmd.IndexOf("?"))
        Else
            sRemove = sCmd
        End If
        ' Matching is case-insensitive; "search?title=abba" becomes "search", while the callback
        ' receives the full string with its parameters.
        Select Case sRemove.ToLower
            Case ""
                sReturn = "Welcome to AV Mix Master Web Server" & sNL & sNL
                sReturn = sReturn & sOut
            Case "nowplaying"
                sOut = "Now playing: " & sNowPlaying
                sReturn = sOut
            Case "comingup"
                sOut = "Coming Up: " & sComingUp
                sReturn = sOut
            ' Playlist, skip, pause and play send only a fixed keyword to the callback, so any
            ' parameters after the name are dropped.
            Case "playlist"
                sReturn = cb.Invoke("Playlist")
            Case "skip"
                sReturn = cb.Invoke("Skip") & sOut
            Case "pause"
                sReturn = cb.Invoke("Pause") & sOut
            Case "play"
                sReturn = cb.Invoke("Play") & sOut
            Case "search"
                sReturn = cb.Invoke(sCmd) & sOut
            Case "playnext"
                sReturn = cb.Invoke(sCmd) & sOut
            Case "message"
                sReturn = cb.Invoke(sCmd) & sOut
            Case Else
                sReturn = "Unknown command" & sOut
        End Select
        Return sReturn
    End Function
End Class

''' <summary>
''' This class retrieves the contents of a webpage and returns it as a string. It runs within a separate thread.
''' </summary>
Public Class WebPages
    ''' <summary>
    ''' Address of the page to download, and the delegate that receives its text.
    ''' </summary>
    Private sURL As String
    Private pCallback As WebPageCallBack
    Sub New(ByVal URL As String, ByVal cb As WebPageCallBack)
        sURL = URL
        pCallback = cb
    End Sub
    ''' <summary>
    ''' Reads the whole response and passes it to the callback only on success; when the request
    ''' fails, the callback is not called at all.
    ''' </summary>
    Public Sub ReadPage()
        Dim iBufferSize As Integer = 16384
        Dim sReturn As String = ""
        Try
            Dim request As WebRequest = System.Net.WebRequest.Create(sURL)
            Dim response As WebResponse = request.GetResponse()
            Dim urlStream As Stream = response.GetResponseStream()
            ' The body is always decoded as UTF-8, whatever charset the server declares.
            Dim ac As Encoding = Encoding.GetEncoding("utf-8")
            Dim sr As New StreamReader(urlStream, ac)
            sReturn = sr.ReadToEnd()
            response.Close()
            pCallback.Invoke(sReturn)
        Catch ex As Exception
            sReturn = ""
        End Try
    End Sub
End Class

''' <summary>
''' Checks if a title with the same name already exists in the library and delivers its location
''' </summary>
Public Class ItemChecks
    ''' <summary>
    ''' ID is passed back untouched, so the caller can tell which item the answer belongs to when
    ''' several checks run at once.
    ''' </summary>
    Private sArtist As String
    Private sTitle As String
    Private pCallback As ItemCheckCallback
    Private iID As Integer
    Private bLossySearch As Boolean
    Sub New(ByVal ID As Integer, ByVal ArtistName As String, ByVal Title As String, ByVal cb As ItemCheckCallback, Optional ByVal bLossy As Boolean = True)
        sArtist = ArtistName
        sTitle = Title
        pCallback = cb
        iID = ID
        bLossySearch = bLossy
    End Sub

    ''' <summary>
    ''' Looks up the first URL whose artist and title match, either loosely with wildcards or
    ''' exactly, and returns it with the ID. Exceptions are not caught here, so a database failure
    ''' skips the callback.
    ''' </summary>
    Public Sub CheckIfExists()
        Dim oConnection As OleDb.OleDbConnection = New OleDb.OleDbConnection
        Dim oCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim oReader As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
        Dim oDataset As DataSet = New DataSet
        Dim sSQL As String
        Dim sReturn As String
        Dim sArtistValue As String
        Dim sTitleValue As String
        ' Lossy mode keeps only the artist's first word and overwrites the sArtist field with it,
        ' so a second call sees the already shortened name.
        If bLossySearch Then
            If sArtist.ToLower.Contains(" ") Then
                sArtist = sArtist.Substring(0, sArtist.IndexOf(" ")).Trim
            End If
            sSQL = "SELECT [URL] FROM [Tracks] WHERE [Artist] Like ? AND [Title] Like ?"
            ' Spaces and "&" become "%" wildcards, so "The Beatles" / "Let It Be" searches for
            ' "%The%" and "%Let%It%Be%".
            sArtistValue = "%" & sArtist.Replace(" ", "%").Replace("&", "%") & "%"
            sTitleValue = "%" & sTitle.Replace(" ", "%").Replace("&", "%") & "%"
        Else
            ' Exact mode compares with "=", and a Nothing artist or title is sent as an empty
            ' string.
            sSQL = "SELECT [URL] FROM [Tracks] WHERE [Artist] = ? AND [Title] = ?"
            sArtistValue = If(sArtist, "")
            sTitleValue = If(sTitle, "")
        End If

        oConnection.ConnectionString = strConn
        oConnection.Open()
        oCommand.Connection = oConnection
        oCommand.CommandText = sSQL
        oCommand.Parameters.AddWithValue("?", sArtistValue)
        oCommand.Parameters.AddWithValue("?", sTitleValue)
        ' Nothing is returned when no row matches, so the callback must handle a missing location.
        sReturn = oCommand.ExecuteScalar
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()
        pCallback.Invoke(iID, sReturn)
    End Sub
End Class

''' <summary>
''' Reads an XML feed of charts and suggestions from a URL and returns each entry as an XMLTrack
''' through a callback.
''' </summary>
Public Class InternetSuggestions
    Private sURL As String
    Private pCallBack As InternetSuggestCallBack

    Sub New(ByVal sSuggestURL As String, ByVal cb As InternetSuggestCallBack)
        sURL = sSuggestURL
        pCallBack = cb
    End Sub
    ''' <summary>
    ''' Streams the XML once, creating a new XMLTrack for each "chart" element or each "item" in the
    ''' suggestion section, and filling in its fields from the child elements that follow.
    ''' </summary>
    Public Sub GetXMLTracks()
        Dim iCount As Integer
        Dim part As Integer
        Dim r As XmlTextReader
        Dim AVMMXML As String = sURL
        ' Starts with one empty slot and iCount at -1, so the first track fills index 0; if no
        ' track is found, the callback gets a one-element array whose element is Nothing.
        Dim XTracks(0) As XMLTrack
        iCount = -1

        Try
            r = New XmlTextReader(AVMMXML)
            r.DtdProcessing = DtdProcessing.Ignore
            Do While (r.Read()) 'Read until end of file 
                Select Case r.NodeType
                    Case XmlNodeType.Element
                        ' "part" records which section is being read: 1 for chart entries, 2 for
                        ' suggestion items after an "avmm-suggest" element.
                        If r.Name = "chart" Then
                            part = 1
                            iCount += 1
                            ReDim Preserve XTracks(iCount)
                            XTracks(iCount) = New XMLTrack
                            XTracks(iCount).Artist = ""
                            XTracks(iCount).Title = ""
                            XTracks(iCount).Position = 0
                            XTracks(iCount).URL = ""
                        ElseIf r.Name = "avmm-suggest" Then
                            part = 2
                        ElseIf r.Name = "item" And part = 2 Then
                            iCount += 1
                            ReDim Preserve XTracks(iCount)
                            XTracks(iCount) = New XMLTrack
                            XTracks(iCount).Artist = ""
                            XTracks(iCount).Title = ""
                            XTracks(iCount).Position = 0
                            XTracks(iCount).URL = ""
                        End If
                        ' In chart entries, any "position" attribute in the section is stored on
                        ' the current track.
                        If part = 1 Then
                            If r.HasAttributes Then
                                Do While r.MoveToNextAttribute()
                                    If r.Name = "position" Then XTracks(iCount).Position = r.Value
                                Loop
                            End If
                            ' Read() steps into the element's text node, so r.Value is the
                            ' element's content.
                            If r.Name.ToLower = "artist" Then r.Read() : XTracks(iCount).Artist = r.Value
                            ' Album and title both go into Title, so a chart of albums stores the
                            ' album name there.
                            If r.Name.ToLower = "album" Or r.Name.ToLower = "title" Then r.Read() : XTracks(iCount).Title = r.Value
                        ElseIf part = 2 Then
                            ' In suggestion items, "name" holds the artist and "uri" the link.
                            If r.Name.ToLower = "name" Then r.Read() : XTracks(iCount).Artist = r.Value
                            If r.Name.ToLower = "uri" Then r.Read() : XTracks(iCount).URL = r.Value
                        End If
                End Select
            Loop
        Catch ex As Exception
        End Try

        ' Called even after a parse or download error, with whatever tracks were collected before
        ' it.
        pCallBack.Invoke(XTracks)

    End Sub
End Class
