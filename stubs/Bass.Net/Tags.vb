' Stand-in for Bass.Net's tag reading (BassTags, TAG_INFO): the tags are read for real with TagLibSharp from
' the file the stream was made from.
Namespace Global.Un4seen.Bass.AddOn.Tags

    Public Class TAG_INFO
        Public filename As String = ""
        Public artist As String = ""
        Public title As String = ""
        Public album As String = ""
        Public albumartist As String = ""
        Public track As String = ""
        Public year As String = ""
        Public genre As String = ""
        Public bpm As String = ""
        Public rating As String = ""
        ' The file's own tags as "name=value" (the WMA attributes such as "WM/SharedUserRating").
        Public NativeTags As String() = New String() {}
        Friend Pictures As TagLib.IPicture() = New TagLib.IPicture() {}

        ' Without a title tag the title is the file name without its extension.
        Public Sub New(ByVal file As String)
            filename = file
            title = IO.Path.GetFileNameWithoutExtension(file.Replace("\"c, "/"c))
        End Sub

        Public Function NativeTag(ByVal tagname As String) As String
            For Each item As String In NativeTags
                If item.StartsWith(tagname & "=", StringComparison.OrdinalIgnoreCase) Then Return item.Substring(tagname.Length + 1)
            Next
            Return ""
        End Function

        Public ReadOnly Property PictureCount As Integer
            Get
                Return Pictures.Length
            End Get
        End Property

        Public Function PictureGetImage(ByVal i As Integer) As Image
            If i < 0 OrElse i >= Pictures.Length Then Return Nothing
            Try
                Return Image.FromStream(New IO.MemoryStream(Pictures(i).Data.Data))
            Catch ex As ArgumentException
                Return Nothing
            End Try
        End Function
    End Class

    Public NotInheritable Class BassTags

        Private Sub New()
        End Sub

        ' Fills tags from the stream's file; False for no stream.
        Public Shared Function BASS_TAG_GetFromFile(ByVal handle As Integer, ByVal tags As TAG_INFO) As Boolean
            Dim chan As Channel = Channel.Find(handle)
            If chan Is Nothing OrElse tags Is Nothing Then Return False
            Dim tag As TagLib.Tag = chan.Media.Tag
            tags.artist = If(tag.FirstPerformer, "")
            If Not String.IsNullOrEmpty(tag.Title) Then tags.title = tag.Title
            tags.album = If(tag.Album, "")
            tags.albumartist = If(tag.FirstAlbumArtist, "")
            tags.track = If(tag.Track > 0, tag.Track.ToString(), "")
            tags.year = If(tag.Year > 0, tag.Year.ToString(), "")
            tags.genre = If(tag.FirstGenre, "")
            tags.bpm = If(tag.BeatsPerMinute > 0, tag.BeatsPerMinute.ToString(), "")
            tags.Pictures = If(tag.Pictures, New TagLib.IPicture() {})
            ' ID3v2 popularity (0-255) on the 1/25/50/75/99 scale of the WMA rating.
            Dim id3 As TagLib.Id3v2.Tag = TryCast(chan.Media.GetTag(TagLib.TagTypes.Id3v2), TagLib.Id3v2.Tag)
            If id3 IsNot Nothing Then
                For Each frame As TagLib.Id3v2.PopularimeterFrame In id3.GetFrames(Of TagLib.Id3v2.PopularimeterFrame)()
                    If frame.Rating > 0 Then tags.rating = {1, 25, 50, 75, 99}(Math.Min(4, (frame.Rating + 32) \ 64)).ToString()
                    Exit For
                Next
            End If
            Dim asf As TagLib.Asf.Tag = TryCast(chan.Media.GetTag(TagLib.TagTypes.Asf), TagLib.Asf.Tag)
            If asf IsNot Nothing Then
                Dim native As New List(Of String)
                For Each descriptor As TagLib.Asf.ContentDescriptor In asf
                    native.Add(descriptor.Name & "=" & descriptor.ToString())
                Next
                tags.NativeTags = native.ToArray()
            End If
            Return True
        End Function

    End Class

End Namespace
