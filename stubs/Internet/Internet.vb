' Stand-in for the internet servers AV Mix Master calls, all shut down or placeholder hosts, and no internet here.
' One HTTP server, answering this machine only, that the programs reach as their web proxy (the environment's http_proxy, which Mono
' honours for WebClient, WebRequest and the SOAP clients), so the URLs in the code and settings stay as they are:
'   mono Internet.exe [port, 8123] [data folder, InternetData beside the program]
'   http_proxy=http://127.0.0.1:8123/ mono "AV Mix Master 3.exe"
' Every answer is worked out from the request and the data folder:
'   SOAP  GetOpenRequests(TargetID)          requests placed on the request page for that target, each handed out once (DataSet)
'   SOAP  GetProviders / GetChannelTracks     radio.xml: the providers, and a provider's tracks page by page
'   SOAP  Search (image search)               images/*: files whose names hold every word of the query
'   GET   .../music/default.aspx?ID=          the request page: a form, and placing a request (Search, User, Text, Priority)
'   GET   .../PostSong.aspx?Title=...         the song posting: recorded in posted.txt in the working folder and shown
'   GET   /api/api.php?a=&t=                  lyrics.xml: the song's lyrics (lyricsfly's reply)
'   GET   /feeds/api/videos?q=                videos.xml: the videos whose title holds every word (Atom feed)
'   GET   /complete/search?q=                 suggestions: artists and "Artist - Title" of radio.xml and videos.xml that start with the text
'   GET   .../suggestsites.xml                the list of the chart files in charts/; GET .../<chart>.xml one chart
'   GET   .../*version.txt                    the newest version number, from the file of that name
'   GET   /images/<file>, /thumbnails/<file>  an image, and the same image scaled down to 96 pixels
'   GET   /youtube.htm?videoID=               a page naming the video (the kiosk's player page)
Imports System.Data
Imports System.Drawing
Imports System.Net
Imports System.Text
Imports System.Web
Imports System.Xml

Module Internet

    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const ImageHost As String = "http://images.search.example/"
    Private sData As String
    ' requests placed per target (upper case), waiting to be handed out
    Private ReadOnly Requests As New Dictionary(Of String, List(Of String()))
    Private iRequestID As Integer = 0

    Sub Main(ByVal args As String())
        Dim iPort As Integer = If(args.Length > 0, CInt(args(0)), 8123)
        sData = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "InternetData"))
        Dim Listener As New HttpListener
        ' Proxy requests name the server they are meant for; any host is answered.
        Listener.Prefixes.Add("http://*:" & iPort & "/")
        Listener.Start()
        Console.WriteLine("Internet stand-in on 127.0.0.1:" & iPort & ", data " & sData)
        Do
            Dim Context As HttpListenerContext = Listener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Answer(Context))
        Loop
    End Sub

    Private Sub Answer(ByVal Context As HttpListenerContext)
        Dim Request As HttpListenerRequest = Context.Request
        Dim Reply As HttpListenerResponse = Context.Response
        Try
            ' Only this machine is served.
            If Not IPAddress.IsLoopback(Request.RemoteEndPoint.Address) Then
                Send(Reply, 403, "text/plain", "only this machine is served")
                Return
            End If
            ' The address asked for: a proxy request names it whole (Url would carry this server's port).
            Dim Asked As Uri = Nothing
            If Not Uri.TryCreate(Request.RawUrl, UriKind.Absolute, Asked) OrElse Asked.Scheme <> Uri.UriSchemeHttp Then Asked = Request.Url
            Dim sPath As String = Asked.AbsolutePath.ToLowerInvariant
            Dim Query As Specialized.NameValueCollection = HttpUtility.ParseQueryString(Asked.Query)
            If Request.HttpMethod = "POST" AndAlso sPath.EndsWith(".asmx") Then
                Soap(Request, Reply)
            ElseIf sPath.EndsWith("/music/default.aspx") Then
                If Request.HttpMethod = "POST" Then Query.Add(HttpUtility.ParseQueryString(New StreamReader(Request.InputStream).ReadToEnd))
                RequestPage(Query, Reply)
            ElseIf sPath.EndsWith("/postsong.aspx") Then
                PostSong(Query, Reply)
            ElseIf sPath = "/api/api.php" Then
                Lyrics(Query, Reply)
            ElseIf sPath = "/feeds/api/videos" Then
                VideoFeed(Query, Reply)
            ElseIf sPath = "/complete/search" Then
                Suggestions(Query, Reply)
            ElseIf sPath.EndsWith("/suggestsites.xml") Then
                ChartList(Asked, Reply)
            ElseIf sPath.EndsWith("version.txt") Then
                SendFile(Reply, Path.Combine(sData, Path.GetFileName(sPath)), "text/plain")
            ElseIf sPath.StartsWith("/avmm/suggestions/") Then
                SendFile(Reply, Path.Combine(sData, "charts", Path.GetFileName(sPath)), "text/xml")
            ElseIf sPath.StartsWith("/images/") Then
                SendFile(Reply, Path.Combine(sData, "images", Path.GetFileName(sPath)), "image/png")
            ElseIf sPath.StartsWith("/thumbnails/") Then
                Thumbnail(Path.Combine(sData, "images", Path.GetFileName(sPath)), Reply)
            ElseIf sPath = "/youtube.htm" Then
                PlayerPage(Query("videoID"), Reply)
            Else
                Send(Reply, 404, "text/plain", "not served here")
            End If
        Catch ex As Exception
            Console.WriteLine("  error: " & ex.Message)
            Try
                Send(Reply, 500, "text/plain", ex.Message)
            Catch
            End Try
        End Try
        Console.WriteLine(Request.HttpMethod & " " & Request.RawUrl & " -> " & Reply.StatusCode)
    End Sub

    Private Sub Send(ByVal Reply As HttpListenerResponse, ByVal iStatus As Integer, ByVal sType As String, ByVal Body As Object)
        Dim Bytes As Byte() = If(TypeOf Body Is Byte(), DirectCast(Body, Byte()), Encoding.UTF8.GetBytes(CStr(Body)))
        Reply.StatusCode = iStatus
        Reply.ContentType = sType & If(TypeOf Body Is String, "; charset=utf-8", "")
        Reply.ContentLength64 = Bytes.Length
        Reply.OutputStream.Write(Bytes, 0, Bytes.Length)
        Reply.OutputStream.Close()
    End Sub

    Private Sub SendFile(ByVal Reply As HttpListenerResponse, ByVal sFile As String, ByVal sType As String)
        If File.Exists(sFile) Then
            Send(Reply, 200, sType, File.ReadAllBytes(sFile))
        Else
            Send(Reply, 404, "text/plain", "no such file")
        End If
    End Sub

    ' Words of a text, lower case, without punctuation.
    Private Function Words(ByVal sText As String) As String()
        Return RegularExpressions.Regex.Split(If(sText, "").ToLowerInvariant, "[^\p{L}\p{N}]+").Where(Function(w) w <> "").ToArray
    End Function

    Private Function HoldsAll(ByVal sText As String, ByVal sQuery As String) As Boolean
        Dim Have As String() = Words(sText)
        Return Words(sQuery).Length > 0 AndAlso Words(sQuery).All(Function(w) Have.Contains(w))
    End Function

#Region "SOAP services"

    ' Reads the call (the first element in the Body: its name and its parameters) and answers it in the call's namespace.
    Private Sub Soap(ByVal Request As HttpListenerRequest, ByVal Reply As HttpListenerResponse)
        Dim Envelope As XDocument = XDocument.Load(Request.InputStream)
        Dim Body As XElement = Envelope.Root.Element(XName.Get("Body", SoapNs))
        Dim Called As XElement = Body.Elements.First
        Dim Ns As XNamespace = Called.Name.Namespace
        Dim Param As Func(Of String, String) = Function(n) CStr(Called.Element(Ns + n))
        Console.WriteLine("  SOAP " & Called.Name.LocalName)
        Dim Result As New XElement(Ns + (Called.Name.LocalName & "Result"))
        Select Case Called.Name.LocalName
            Case "GetOpenRequests"
                Result = OpenRequests(Param("_TargetID"), Ns)
            Case "GetProviders"
                For Each Provider As XElement In XDocument.Load(Path.Combine(sData, "radio.xml")).Root.Elements("provider")
                    Result.Add(New XElement(Ns + "string", CStr(Provider.@name)))
                Next
            Case "GetChannelTracks"
                Result.Add(ChannelPage(Param("Provider"), CInt(If(Param("Page"), "0")), Ns))
            Case "Search"
                Result = ImageSearch(Called.Element(Ns + "Request"), Ns)
            Case Else
                Dim Fault As New XElement(XName.Get("Fault", SoapNs), New XElement("faultcode", "soap:Client"),
                                          New XElement("faultstring", "Unknown method " & Called.Name.LocalName))
                Send(Reply, 500, "text/xml", SoapEnvelope(Fault))
                Return
        End Select
        Send(Reply, 200, "text/xml", SoapEnvelope(New XElement(Ns + (Called.Name.LocalName & "Response"), Result)))
    End Sub

    Private Function SoapEnvelope(ByVal Content As XElement) As String
        Return New XDocument(New XElement(XName.Get("Envelope", SoapNs), New XAttribute(XNamespace.Xmlns + "soap", SoapNs),
                                          New XElement(XName.Get("Body", SoapNs), Content))).ToString(SaveOptions.DisableFormatting)
    End Function

    ' The requests placed for the target since the last call, as a DataSet (table Requests: ID, Search, User, Text, Priority).
    Private Function OpenRequests(ByVal sTarget As String, ByVal Ns As XNamespace) As XElement
        Dim Table As New DataTable("Requests")
        For Each sColumn As String In {"ID", "Search", "User", "Text", "Priority"}
            Table.Columns.Add(sColumn)
        Next
        SyncLock Requests
            Dim sKey As String = If(sTarget, "").ToUpperInvariant
            If Requests.ContainsKey(sKey) Then
                For Each Row As String() In Requests(sKey)
                    Table.Rows.Add(Row)
                Next
                Requests.Remove(sKey)
            End If
        End SyncLock
        Dim Requested As New DataSet("Requests")
        Requested.Tables.Add(Table)
        Dim Text As New StringBuilder
        Using Writer As XmlWriter = XmlWriter.Create(Text, New XmlWriterSettings With {.OmitXmlDeclaration = True})
            Writer.WriteStartElement("GetOpenRequestsResult", Ns.NamespaceName)
            DirectCast(Requested, Serialization.IXmlSerializable).WriteXml(Writer)
            Writer.WriteEndElement()
        End Using
        Console.WriteLine("  " & Table.Rows.Count & " request(s) handed to target " & sTarget)
        Return XElement.Parse(Text.ToString)
    End Function

    ' One page of the provider's tracks (10 a page); NextPage is 0 after the last page.
    Private Function ChannelPage(ByVal sProvider As String, ByVal iPage As Integer, ByVal Ns As XNamespace) As XElement()
        Const PageSize As Integer = 10
        Dim Provider As XElement = XDocument.Load(Path.Combine(sData, "radio.xml")).Root.Elements("provider").
            FirstOrDefault(Function(p) String.Equals(CStr(p.@name), sProvider, StringComparison.OrdinalIgnoreCase))
        Dim Tracks As XElement() = If(Provider Is Nothing, New XElement() {}, Provider.Elements("track").ToArray)
        If iPage < 0 OrElse iPage * PageSize >= Tracks.Length Then iPage = 0
        Dim iNext As Integer = If((iPage + 1) * PageSize < Tracks.Length, iPage + 1, 0)
        Return {New XElement(Ns + "NextPage", iNext),
                New XElement(Ns + "Tracks", Tracks.Skip(iPage * PageSize).Take(PageSize).Select(
                    Function(t) New XElement(Ns + "RadioTrack", New XElement(Ns + "Artist", CStr(t.@artist)), New XElement(Ns + "Title", CStr(t.@title)))))}
    End Function

    ' The image files whose names hold every word of the query, at most Count of them, with their thumbnails.
    Private Function ImageSearch(ByVal SearchRequest As XElement, ByVal Ns As XNamespace) As XElement
        Dim sQuery As String = CStr(SearchRequest.Element(Ns + "Query"))
        Dim Asked As XElement = SearchRequest.Descendants(Ns + "SourceRequest").FirstOrDefault
        Dim iCount As Integer = If(Asked Is Nothing OrElse Asked.Element(Ns + "Count") Is Nothing, 10, CInt(Asked.Element(Ns + "Count")))
        Dim Found As String() = Directory.GetFiles(Path.Combine(sData, "images")).Select(Function(f) Path.GetFileName(f)).
            Where(Function(f) HoldsAll(Path.GetFileNameWithoutExtension(f), sQuery)).OrderBy(Function(f) f).ToArray
        Console.WriteLine("  image search """ & sQuery & """: " & Found.Length & " found")
        Return New XElement(Ns + "Response", New XElement(Ns + "Responses", New XElement(Ns + "SourceResponse",
            New XElement(Ns + "Source", "Image"), New XElement(Ns + "Total", Found.Length),
            New XElement(Ns + "Results", Found.Take(iCount).Select(Function(f) New XElement(Ns + "Result", New XElement(Ns + "Image",
                New XElement(Ns + "ImageURL", ImageHost & "images/" & Uri.EscapeDataString(f)),
                New XElement(Ns + "ThumbnailURL", ImageHost & "thumbnails/" & Uri.EscapeDataString(f)))))))))
    End Function

#End Region

#Region "Web pages and files"

    ' The request page of a target: places a request when one is sent, and offers the form.
    Private Sub RequestPage(ByVal Query As Specialized.NameValueCollection, ByVal Reply As HttpListenerResponse)
        Dim sTarget As String = If(Query("ID"), "ALL")
        Dim sMessage As String = ""
        If Not String.IsNullOrWhiteSpace(Query("Search")) Then
            SyncLock Requests
                Dim sKey As String = sTarget.ToUpperInvariant
                If Not Requests.ContainsKey(sKey) Then Requests(sKey) = New List(Of String())
                iRequestID += 1
                Requests(sKey).Add({CStr(iRequestID), Query("Search").Trim, If(Query("User"), ""), If(Query("Text"), ""), If(Query("Priority"), "")})
            End SyncLock
            sMessage = "<p>Your request for <b>" & HttpUtility.HtmlEncode(Query("Search")) & "</b> is placed.</p>"
            Console.WriteLine("  request for target " & sTarget & ": " & Query("Search"))
        End If
        Dim sWaiting As Integer
        SyncLock Requests
            sWaiting = If(Requests.ContainsKey(sTarget.ToUpperInvariant), Requests(sTarget.ToUpperInvariant).Count, 0)
        End SyncLock
        Send(Reply, 200, "text/html", "<html><body><h1>Request a song</h1>" & sMessage & "<p>" & sWaiting & " request(s) waiting.</p>" &
             "<form method=""post"" action=""default.aspx?ID=" & HttpUtility.UrlEncode(sTarget) & """>" &
             "Song: <input name=""Search""/> Your name: <input name=""User""/> Message: <input name=""Text""/> " &
             "<select name=""Priority""><option></option><option>next</option><option>top</option></select> " &
             "<input type=""submit"" value=""Request""/></form></body></html>")
    End Sub

    ' Records the song sent (the query's values) in posted.txt in the working folder.
    Private Sub PostSong(ByVal Query As Specialized.NameValueCollection, ByVal Reply As HttpListenerResponse)
        Dim sLine As String = Date.Now.ToString("s") & " " & String.Join(" ", Query.AllKeys.Select(Function(k) k & "=" & Query(k)))
        SyncLock Requests
            File.AppendAllText("posted.txt", sLine & Environment.NewLine)
        End SyncLock
        Console.WriteLine("  posted: " & sLine)
        Send(Reply, 200, "text/plain", "Recorded: " & Query("Artist") & " - " & Query("Title"))
    End Sub

    ' The lyrics of the artist's song (case and spacing aside), in lyricsfly's reply; status 204 when there are none.
    Private Sub Lyrics(ByVal Query As Specialized.NameValueCollection, ByVal Reply As HttpListenerResponse)
        Dim Songs As XElement() = XDocument.Load(Path.Combine(sData, "lyrics.xml")).Root.Elements("song").ToArray
        Dim i As Integer = Array.FindIndex(Songs, Function(s) String.Join(" ", Words(s.@artist)) = String.Join(" ", Words(Query("a"))) AndAlso
                                                              String.Join(" ", Words(s.@title)) = String.Join(" ", Words(Query("t"))))
        Dim Answer As XElement
        If i < 0 Then
            Answer = New XElement("start", New XElement("status", 204))
        Else
            Dim sText As String = String.Join("[br]", Songs(i).Value.Trim.Split({vbLf}, StringSplitOptions.None).Select(Function(l) l.Trim))
            Answer = New XElement("start", New XElement("status", 200), New XElement("sg",
                New XElement("cs", "cs=" & Math.Abs(sText.GetHashCode)), New XElement("id", i + 1),
                New XElement("ar", CStr(Songs(i).@artist)), New XElement("tt", CStr(Songs(i).@title)), New XElement("tx", sText)))
        End If
        Send(Reply, 200, "text/xml", Answer.ToString)
    End Sub

    ' The videos whose title holds every word of q, best rated first when asked, as a GData Atom feed.
    Private Sub VideoFeed(ByVal Query As Specialized.NameValueCollection, ByVal Reply As HttpListenerResponse)
        Dim Atom As XNamespace = "http://www.w3.org/2005/Atom"
        Dim Yt As XNamespace = "http://gdata.youtube.com/schemas/2007"
        Dim Media As XNamespace = "http://search.yahoo.com/mrss/"
        Dim Videos As IEnumerable(Of XElement) = XDocument.Load(Path.Combine(sData, "videos.xml")).Root.Elements("video").
            Where(Function(v) HoldsAll(v.@title, Query("q")))
        If Query("orderby") = "rating" Then Videos = Videos.OrderByDescending(Function(v) CDbl(v.@rating))
        Dim Feed As New XElement(Atom + "feed", New XAttribute(XNamespace.Xmlns + "yt", Yt), New XAttribute(XNamespace.Xmlns + "media", Media),
            New XElement(Atom + "title", "Videos matching: " & Query("q")),
            Videos.Select(Function(v) New XElement(Atom + "entry",
                New XElement(Atom + "id", "http://gdata.youtube.com/feeds/api/videos/" & v.@id),
                New XElement(Atom + "title", CStr(v.@title)),
                New XElement(Media + "group", New XElement(Yt + "videoid", CStr(v.@id)), New XElement(Yt + "duration", New XAttribute("seconds", CStr(v.@seconds))), If(v.@private = "true", New XElement(Yt + "private"), Nothing)))))
        Send(Reply, 200, "application/atom+xml", Feed.ToString)
    End Sub

    ' Artists and "Artist - Title" of the radio tracks and videos starting with the typed text, as the JSONP reply of the
    ' suggestion service: results(["text",[["suggestion",0],...]]).
    Private Sub Suggestions(ByVal Query As Specialized.NameValueCollection, ByVal Reply As HttpListenerResponse)
        Dim sTyped As String = If(Query("q"), "").Trim
        Dim Known As New List(Of String)
        For Each t As XElement In XDocument.Load(Path.Combine(sData, "radio.xml")).Descendants("track")
            Known.Add(t.@artist)
            Known.Add(t.@artist & " - " & t.@title)
        Next
        Known.AddRange(XDocument.Load(Path.Combine(sData, "videos.xml")).Descendants("video").Select(Function(v) CStr(v.@title)))
        Dim Found As String() = Known.Where(Function(s) sTyped <> "" AndAlso s.StartsWith(sTyped, StringComparison.OrdinalIgnoreCase)).
            Select(Function(s) s.ToLowerInvariant).Distinct.OrderBy(Function(s) s.Length).Take(10).ToArray
        Send(Reply, 200, "text/javascript", "results([" & Json(sTyped) & ",[" & String.Join(",", Found.Select(Function(s) "[" & Json(s) & ",0]")) & "]])")
    End Sub

    Private Function Json(ByVal s As String) As String
        Return """" & s.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    ' The chart files in charts/, each named by its root's name attribute, with its address beside this list.
    Private Sub ChartList(ByVal ListUrl As Uri, ByVal Reply As HttpListenerResponse)
        Dim List As New XElement("avmm-suggest")
        For Each sFile As String In Directory.GetFiles(Path.Combine(sData, "charts"), "*.xml").OrderBy(Function(f) f)
            List.Add(New XElement("item", New XElement("name", CStr(XDocument.Load(sFile).Root.@name)),
                                  New XElement("uri", New Uri(ListUrl, Path.GetFileName(sFile)).ToString)))
        Next
        Send(Reply, 200, "text/xml", List.ToString)
    End Sub

    ' The image scaled to at most 96 pixels either way, as PNG.
    Private Sub Thumbnail(ByVal sFile As String, ByVal Reply As HttpListenerResponse)
        If Not File.Exists(sFile) Then
            Send(Reply, 404, "text/plain", "no such file")
            Return
        End If
        Using Picture As Image = Image.FromFile(sFile)
            Dim dScale As Double = Math.Min(1, 96 / Math.Max(Picture.Width, Picture.Height))
            Using Small As New Bitmap(Picture, Math.Max(1, CInt(Picture.Width * dScale)), Math.Max(1, CInt(Picture.Height * dScale)))
                Using Data As New MemoryStream
                    Small.Save(Data, Imaging.ImageFormat.Png)
                    Send(Reply, 200, "image/png", Data.ToArray)
                End Using
            End Using
        End Using
    End Sub

    ' The kiosk's player page: names the video of the catalogue (no player here).
    Private Sub PlayerPage(ByVal sVideoID As String, ByVal Reply As HttpListenerResponse)
        Dim Video As XElement = XDocument.Load(Path.Combine(sData, "videos.xml")).Root.Elements("video").FirstOrDefault(Function(v) v.@id = sVideoID)
        Send(Reply, If(Video Is Nothing, 404, 200), "text/html", "<html><body style=""background:black;color:white""><h2>" &
             HttpUtility.HtmlEncode(If(Video Is Nothing, "No video " & sVideoID, CStr(Video.@title))) & "</h2>" &
             "<script>function loadVideo(id){} function mute(){} function unMute(){} function play(){} function pause(){} function seekTo(s){} function stopVideo(){}</script></body></html>")
    End Sub

#End Region

End Module
