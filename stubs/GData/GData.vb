' Stand-in for the Google GData client library (Google.GData.Client / Google.GData.YouTube), not to be had here.
' Only the members AV Mix Master calls. It does the client's work: builds the query URL from the query's settings, fetches
' it with an HTTP GET (WebClient, so through the proxy that the environment's http_proxy names) and reads the Atom feed.
Imports System.Collections.Generic
Imports System.Xml.Linq

Namespace Google.GData.Client

    ''' <summary>The text of an Atom text element (title).</summary>
    Public Class AtomTextConstruct
        Public Property Text As String = ""
    End Class

End Namespace

Namespace Google.GData.YouTube

    ''' <summary>A video search: the feed's URL and the search settings that become its query string.</summary>
    Public Class YouTubeQuery

        Public Enum SafeSearchValues
            None
            Moderate
            Strict
        End Enum

        Private ReadOnly sBaseUri As String

        Public Sub New(ByVal queryUri As String)
            sBaseUri = queryUri
        End Sub

        Public Property Query As String = ""
        Public Property OrderBy As String = ""
        Public Property Restriction As String = ""
        Public Property SafeSearch As SafeSearchValues = SafeSearchValues.None
        ' Appended as given ("&name=value" pairs).
        Public Property ExtraParameters As String = ""

        ' The URL that is fetched: the feed's URL with one parameter for each setting made.
        Public ReadOnly Property Uri As Uri
            Get
                Dim Parameters As New List(Of String)
                If Query <> "" Then Parameters.Add("q=" & System.Uri.EscapeDataString(Query))
                If OrderBy <> "" Then Parameters.Add("orderby=" & System.Uri.EscapeDataString(OrderBy))
                If SafeSearch <> SafeSearchValues.None Then Parameters.Add("safeSearch=" & SafeSearch.ToString.ToLowerInvariant)
                If Restriction <> "" Then Parameters.Add("restriction=" & System.Uri.EscapeDataString(Restriction))
                If ExtraParameters <> "" Then Parameters.Add(ExtraParameters.TrimStart("&"c))
                If Parameters.Count = 0 Then Return New Uri(sBaseUri)
                Return New Uri(sBaseUri & If(sBaseUri.Contains("?"), "&", "?") & String.Join("&", Parameters))
            End Get
        End Property
    End Class

    ''' <summary>A video of the feed.</summary>
    Public Class YouTubeEntry
        Public Property Title As New Client.AtomTextConstruct
        Public Property VideoId As String = ""
        Public Property [Private] As Boolean
        Public Property Media As New MediaGroup
    End Class

    ''' <summary>The entry's media:group, as far as read: the video's length.</summary>
    Public Class MediaGroup
        Public Property Duration As Duration
    End Class

    ''' <summary>The yt:duration of a video: its length in whole seconds, as the feed gives it.</summary>
    Public Class Duration
        Public Property Seconds As String = ""
    End Class

    ''' <summary>The feed the service returns: its entries in feed order.</summary>
    Public Class YouTubeFeed
        Public ReadOnly Property Entries As New List(Of YouTubeEntry)
    End Class

    ''' <summary>The client of the video feeds: sends the application's name and developer key with each request.</summary>
    Public Class YouTubeService

        Private Const AtomNs As String = "http://www.w3.org/2005/Atom"
        Private Const YouTubeNs As String = "http://gdata.youtube.com/schemas/2007"
        Private ReadOnly sApplicationName As String
        Private ReadOnly sDeveloperKey As String

        Public Sub New(ByVal applicationName As String, ByVal developerKey As String)
            sApplicationName = applicationName
            sDeveloperKey = developerKey
        End Sub

        ' Fetches the query's URL and reads the entries of the Atom feed; a failed request or a reply that is no feed throws.
        Public Function Query(ByVal feedQuery As YouTubeQuery) As YouTubeFeed
            Dim Reply As String
            Using Client As New Net.WebClient
                Client.Encoding = Text.Encoding.UTF8
                Client.Headers.Add(Net.HttpRequestHeader.UserAgent, sApplicationName)
                If sDeveloperKey <> "" Then Client.Headers.Add("X-GData-Key", "key=" & sDeveloperKey)
                Reply = Client.DownloadString(feedQuery.Uri)
            End Using
            Dim Document As XDocument = XDocument.Parse(Reply)
            If Document.Root.Name <> XName.Get("feed", AtomNs) Then Throw New FormatException("The reply is not an Atom feed.")
            Dim Feed As New YouTubeFeed
            For Each Entry As XElement In Document.Root.Elements(XName.Get("entry", AtomNs))
                Dim Video As New YouTubeEntry
                Video.Title.Text = If(CType(Entry.Element(XName.Get("title", AtomNs)), String), "")
                ' The video's id: its yt:videoid, else the last part of the entry's id (".../videos/ID" or "...:video:ID").
                Dim Id As XElement = Entry.Descendants(XName.Get("videoid", YouTubeNs)).FirstOrDefault
                If Id IsNot Nothing Then
                    Video.VideoId = Id.Value.Trim
                ElseIf Entry.Element(XName.Get("id", AtomNs)) IsNot Nothing Then
                    Dim EntryId As String = Entry.Element(XName.Get("id", AtomNs)).Value.Trim
                    Video.VideoId = EntryId.Substring(EntryId.LastIndexOfAny(New Char() {"/"c, ":"c}) + 1)
                End If
                Video.Private = Entry.Descendants(XName.Get("private", YouTubeNs)).Any
                Dim Length As XElement = Entry.Descendants(XName.Get("duration", YouTubeNs)).FirstOrDefault
                If Length IsNot Nothing Then Video.Media.Duration = New Duration With {.Seconds = CStr(Length.Attribute("seconds"))}
                Feed.Entries.Add(Video)
            Next
            Return Feed
        End Function
    End Class

End Namespace
