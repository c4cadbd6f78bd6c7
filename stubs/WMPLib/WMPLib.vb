' Stand-in for Windows Media Player's library (WMPLib), a host program with its own media library that can't be had here.
' Only the members AV Mix Master and Music Library Database call. The media library is the media files under the user's
' Music folder, their attributes read from the files' tags with TagLibSharp ("" where a file holds no value); the playlists
' are .m3u files in the folder "Playlists" that the stand-in keeps in the Music folder beside the media.
Imports System.Collections.Generic
Imports System.IO

Namespace WMPLib

    ''' <summary>
    ''' Imitates the Windows Media Player object model on the file system. WindowsMediaPlayer serves
    ''' as its own media collection and playlist collection and has no fields. Each query builds a
    ''' fresh Playlist of Media or PlaylistMedia items, either by scanning the Music folder or by
    ''' reading the .m3u files. A Media reads its file's tags with TagLibSharp once, on its first
    ''' attribute, name or duration request, and answers later requests from that cache. A Playlist
    ''' made from a file writes through to it only in appendItem, while sorting with setItemInfo
    ''' reorders just the list in memory.
    ''' </summary>
    Public Interface IWMPMedia
        ReadOnly Property name As String
        ReadOnly Property sourceURL As String
        ReadOnly Property durationString As String
        Function getItemInfo(ByVal bstrItemName As String) As String
    End Interface

    Public Interface IWMPPlaylist
        ReadOnly Property name As String
        ReadOnly Property count As Integer
        Default ReadOnly Property Item(ByVal lIndex As Integer) As IWMPMedia
        Sub appendItem(ByVal pIWMPMedia As IWMPMedia)
        Sub setItemInfo(ByVal bstrName As String, ByVal bstrValue As String)
    End Interface

    Public Interface IWMPPlaylistArray
        ReadOnly Property count As Integer
        Default ReadOnly Property Item(ByVal lIndex As Integer) As IWMPPlaylist
    End Interface

    Public Interface IWMPPlaylistCollection
        Function newPlaylist(ByVal bstrName As String) As IWMPPlaylist
        Function getByName(ByVal bstrName As String) As IWMPPlaylistArray
    End Interface

    Public Interface IWMPMediaCollection
        Function getAll() As IWMPPlaylist
        Function getByAttribute(ByVal bstrAttribute As String, ByVal bstrValue As String) As IWMPPlaylist
    End Interface

    Public Interface IWMPPlayer4
        ReadOnly Property mediaCollection As IWMPMediaCollection
        ReadOnly Property playlistCollection As IWMPPlaylistCollection
        Function newMedia(ByVal bstrURL As String) As IWMPMedia
    End Interface

    ' Only declared by the callers.
    Public Interface IWMPControls2
    End Interface

    Public Interface IWMPSyncDevice2
    End Interface

    ''' <summary>The player: its library and playlist collection. Made anywhere without touching a file.</summary>
    Public Class WindowsMediaPlayer
        Implements IWMPPlayer4, IWMPMediaCollection, IWMPPlaylistCollection

        ' The extensions of the media files the library holds.
        Private Const MediaExtensions As String = ".mp3;.wma;.m4a;.aac;.ogg;.oga;.opus;.flac;.wav;.aif;.aiff;.ape;.mpc;.wv;" &
            ".mp4;.m4v;.avi;.mpg;.mpeg;.wmv;.asf;.dvr-ms;.divx;.xvid;.flv;.mkv;.mov;.ogv;.webm"

        ' The user's Music folder as the VB runtime gives it.
        Friend Shared Function MusicFolder() As String
            Try
                Return FileIO.SpecialDirectories.MyMusic
            Catch ex As Exception
                Return Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
            End Try
        End Function

        Friend Shared Function PlaylistFolder() As String
            Return Path.Combine(MusicFolder(), "Playlists")
        End Function

        Public ReadOnly Property mediaCollection As IWMPMediaCollection Implements IWMPPlayer4.mediaCollection
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property playlistCollection As IWMPPlaylistCollection Implements IWMPPlayer4.playlistCollection
            Get
                Return Me
            End Get
        End Property

        Public Function newMedia(ByVal bstrURL As String) As IWMPMedia Implements IWMPPlayer4.newMedia
            Return New Media(bstrURL)
        End Function

        ' The whole library: every media file under the Music folder.
        Private Function getAll() As IWMPPlaylist Implements IWMPMediaCollection.getAll
            Dim All As New Playlist("All Music")
            Dim Folder As String = MusicFolder()
            If Folder <> "" AndAlso Directory.Exists(Folder) Then
                For Each FileName As String In Directory.GetFiles(Folder, "*", SearchOption.AllDirectories)
                    Dim Extension As String = Path.GetExtension(FileName).ToLowerInvariant
                    If Extension <> "" AndAlso (MediaExtensions & ";").Contains(Extension & ";") Then All.Items.Add(New Media(FileName))
                Next
            End If
            All.Items.Sort(Function(a, b) String.Compare(a.sourceURL, b.sourceURL, StringComparison.Ordinal))
            Return All
        End Function

        ' The library items whose attribute has the value; MediaType "playlist" gives the playlists.
        Private Function getByAttribute(ByVal bstrAttribute As String, ByVal bstrValue As String) As IWMPPlaylist Implements IWMPMediaCollection.getByAttribute
            Dim Found As New Playlist(bstrValue)
            Dim Candidates As New List(Of IWMPMedia)
            If String.Equals(bstrAttribute, "MediaType", StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(bstrValue, "playlist", StringComparison.OrdinalIgnoreCase) Then
                For Each List As String In PlaylistFiles()
                    Candidates.Add(New PlaylistMedia(List))
                Next
            Else
                Candidates = CType(getAll(), Playlist).Items
            End If
            For Each Item As IWMPMedia In Candidates
                If String.Equals(Item.getItemInfo(bstrAttribute), bstrValue, StringComparison.OrdinalIgnoreCase) Then Found.Items.Add(Item)
            Next
            Return Found
        End Function

        Private Shared Function PlaylistFiles() As String()
            If Not Directory.Exists(PlaylistFolder()) Then Return New String() {}
            Dim Files() As String = Directory.GetFiles(PlaylistFolder(), "*.m3u")
            Array.Sort(Files, StringComparer.Ordinal)
            Return Files
        End Function

        ' A new empty playlist file; one of the same name is kept.
        Private Function newPlaylist(ByVal bstrName As String) As IWMPPlaylist Implements IWMPPlaylistCollection.newPlaylist
            Dim FileName As String = Path.Combine(PlaylistFolder(), bstrName & ".m3u")
            If Not File.Exists(FileName) Then
                Directory.CreateDirectory(PlaylistFolder())
                File.WriteAllText(FileName, "#EXTM3U" & vbLf)
            End If
            Return New Playlist(bstrName, FileName)
        End Function

        ' The playlists of this name (none or one).
        Private Function getByName(ByVal bstrName As String) As IWMPPlaylistArray Implements IWMPPlaylistCollection.getByName
            Dim Lists As New PlaylistArray
            For Each FileName As String In PlaylistFiles()
                If String.Equals(Path.GetFileNameWithoutExtension(FileName), bstrName, StringComparison.OrdinalIgnoreCase) Then
                    Lists.Items.Add(New Playlist(Path.GetFileNameWithoutExtension(FileName), FileName))
                End If
            Next
            Return Lists
        End Function

    End Class

    Friend Class PlaylistArray
        Implements IWMPPlaylistArray
        Friend Items As New List(Of IWMPPlaylist)

        Public ReadOnly Property count As Integer Implements IWMPPlaylistArray.count
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal lIndex As Integer) As IWMPPlaylist Implements IWMPPlaylistArray.Item
            Get
                Return Items(lIndex)
            End Get
        End Property
    End Class

    ''' <summary>A list of media: a query result in memory, or an .m3u file (one path a line, # lines are comments).</summary>
    Friend Class Playlist
        Implements IWMPPlaylist
        Friend Items As New List(Of IWMPMedia)
        Private ReadOnly sName As String
        Private ReadOnly sFile As String

        Public Sub New(ByVal Name As String, Optional ByVal FileName As String = Nothing)
            sName = Name
            sFile = FileName
            If sFile Is Nothing Then Exit Sub
            For Each Line As String In File.ReadAllLines(sFile)
                Line = Line.Trim
                If Line <> "" AndAlso Not Line.StartsWith("#") Then
                    If Not Path.IsPathRooted(Line) Then Line = Path.Combine(Path.GetDirectoryName(sFile), Line)
                    Items.Add(New Media(Line))
                End If
            Next
        End Sub

        Public ReadOnly Property name As String Implements IWMPPlaylist.name
            Get
                Return sName
            End Get
        End Property

        Public ReadOnly Property count As Integer Implements IWMPPlaylist.count
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal lIndex As Integer) As IWMPMedia Implements IWMPPlaylist.Item
            Get
                Return Items(lIndex)
            End Get
        End Property

        Public Sub appendItem(ByVal pIWMPMedia As IWMPMedia) Implements IWMPPlaylist.appendItem
            Items.Add(pIWMPMedia)
            If sFile IsNot Nothing Then File.AppendAllText(sFile, pIWMPMedia.sourceURL & vbLf)
        End Sub

        ' "SortAttribute" orders the items by that attribute ("Name": by name).
        Public Sub setItemInfo(ByVal bstrName As String, ByVal bstrValue As String) Implements IWMPPlaylist.setItemInfo
            ' This stub ignores every attribute name but SortAttribute, unlike Windows Media
            ' Player, which sets the named attribute on the playlist. The new order is also never
            ' written back to the .m3u file.
            If String.Equals(bstrName, "SortAttribute", StringComparison.OrdinalIgnoreCase) Then
                Items = Items.OrderBy(Function(m) If(String.Equals(bstrValue, "Name", StringComparison.OrdinalIgnoreCase), m.name, m.getItemInfo(bstrValue)), StringComparer.CurrentCultureIgnoreCase).ToList
            End If
        End Sub
    End Class

    ''' <summary>A playlist as a library item (MediaType "playlist").</summary>
    Friend Class PlaylistMedia
        Implements IWMPMedia
        Private ReadOnly sFile As String

        Public Sub New(ByVal FileName As String)
            sFile = FileName
        End Sub

        Public ReadOnly Property name As String Implements IWMPMedia.name
            Get
                Return Path.GetFileNameWithoutExtension(sFile)
            End Get
        End Property

        Public ReadOnly Property sourceURL As String Implements IWMPMedia.sourceURL
            Get
                Return sFile
            End Get
        End Property

        Public ReadOnly Property durationString As String Implements IWMPMedia.durationString
            Get
                Return ""
            End Get
        End Property

        ' The .m3u files are plain (not auto) playlists: their class is the player's class of plain playlists.
        Public Function getItemInfo(ByVal bstrItemName As String) As String Implements IWMPMedia.getItemInfo
            ' In this stub any name but these three gives "", even "SourceURL", which Windows
            ' Media Player answers with the item's address.
            Select Case bstrItemName.ToLowerInvariant
                Case "mediatype" : Return "playlist"
                Case "mediaclasssecondaryid" : Return "{D0E20D5C-CAD6-4F66-9FA1-6018830F1DCC}"
                Case "name" : Return name
                Case Else : Return ""
            End Select
        End Function
    End Class

    ''' <summary>A media file of the library; its tags are read on first use.</summary>
    Friend Class Media
        Implements IWMPMedia
        Private ReadOnly sFile As String
        Private Info As Dictionary(Of String, String)
        Private sDuration As String = ""

        Public Sub New(ByVal FileName As String)
            sFile = FileName
        End Sub

        Public ReadOnly Property sourceURL As String Implements IWMPMedia.sourceURL
            Get
                Return sFile
            End Get
        End Property

        ' The title, or the file name where the file holds none.
        Public ReadOnly Property name As String Implements IWMPMedia.name
            Get
                Dim Title As String = getItemInfo("Title")
                If Title = "" Then Return Path.GetFileNameWithoutExtension(sFile)
                Return Title
            End Get
        End Property

        ' "mm:ss", or "h:mm:ss" from one hour on; "" when the length can't be read.
        Public ReadOnly Property durationString As String Implements IWMPMedia.durationString
            Get
                ReadTags()
                Return sDuration
            End Get
        End Property

        ''' <summary>
        ''' This stub answers only the attributes ReadTags stored and gives "" for any other, such
        ''' as "SourceURL", unlike Windows Media Player, which returns the media's address for it.
        ''' </summary>
        Public Function getItemInfo(ByVal bstrItemName As String) As String Implements IWMPMedia.getItemInfo
            ReadTags()
            Dim Value As String = Nothing
            If Info.TryGetValue(bstrItemName, Value) Then Return Value
            Return ""
        End Function

        Private Sub ReadTags()
            If Info IsNot Nothing Then Exit Sub
            Info = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Try
                Using TagFile As TagLib.File = TagLib.File.Create(sFile)
                    Dim Tag As TagLib.Tag = TagFile.Tag
                    Info("Title") = If(Tag.Title, "")
                    Info("Artist") = If(Tag.JoinedPerformers, "")
                    Info("WM/AlbumTitle") = If(Tag.Album, "")
                    Info("WM/AlbumArtist") = If(Tag.JoinedAlbumArtists, "")
                    Info("Genre") = If(Tag.JoinedGenres, "")
                    If Tag.Track > 0 Then Info("OriginalIndex") = Tag.Track.ToString
                    If Tag.Year > 0 Then Info("WM/Year") = Tag.Year.ToString
                    ' Rating (0-99 as the player counts it) and play count where the file holds an ID3v2 popularimeter.
                    Dim Id3 As TagLib.Id3v2.Tag = TryCast(TagFile.GetTag(TagLib.TagTypes.Id3v2, False), TagLib.Id3v2.Tag)
                    If Id3 IsNot Nothing Then
                        For Each Frame As TagLib.Id3v2.PopularimeterFrame In Id3.GetFrames(Of TagLib.Id3v2.PopularimeterFrame)()
                            If Frame.Rating > 0 Then
                                Dim Rating As Integer = If(Frame.Rating < 32, 1, If(Frame.Rating < 96, 25, If(Frame.Rating < 160, 50, If(Frame.Rating < 224, 75, 99))))
                                Info("UserRating") = Rating.ToString
                                Info("UserEffectiveRating") = Rating.ToString
                            End If
                            If Frame.PlayCount > 0 Then Info("PlayCount") = Frame.PlayCount.ToString
                            Exit For
                        Next
                    End If
                    If TagFile.Properties IsNot Nothing Then
                        Dim Length As TimeSpan = TagFile.Properties.Duration
                        If Length > TimeSpan.Zero Then
                            If Length.TotalHours >= 1 Then
                                sDuration = String.Format("{0}:{1:00}:{2:00}", CInt(Math.Floor(Length.TotalHours)), Length.Minutes, Length.Seconds)
                            Else
                                sDuration = String.Format("{0:00}:{1:00}", Length.Minutes, Length.Seconds)
                            End If
                        End If
                        If (TagFile.Properties.MediaTypes And TagLib.MediaTypes.Video) <> 0 Then
                            Info("MediaType") = "video"
                        ElseIf (TagFile.Properties.MediaTypes And TagLib.MediaTypes.Audio) <> 0 Then
                            Info("MediaType") = "audio"
                        End If
                    End If
                End Using
            Catch ex As Exception
                ' A file TagLib can't read (or gone) keeps only its name and place.
            End Try
        End Sub
    End Class

End Namespace
