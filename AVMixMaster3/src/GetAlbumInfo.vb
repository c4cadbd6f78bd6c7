''' <summary>
''' Builds a GeneralFunctions.AlbumTags from the album ID and artist stored at construction and
''' passes it straight to the callback; any exception from that constructor reaches the caller of
''' GetInfo.
''' </summary>
Public Class GetAlbumInfo
    Private sAlbum As String
    Private sArtist As String
    Private pCallBackMethod As GetAlbumInfoCallBack

    Public Sub New(AlbumID As String, Artist As String, cb As GetAlbumInfoCallBack)
        sAlbum = AlbumID
        sArtist = Artist
        pCallBackMethod = cb
    End Sub

    Public Sub GetInfo()
        Dim mAlbumTags As GeneralFunctions.AlbumTags

        Dim sError As String = ""

        mAlbumTags = New GeneralFunctions.AlbumTags(sAlbum, sArtist)
        pCallBackMethod.Invoke(mAlbumTags)
    End Sub

End Class
