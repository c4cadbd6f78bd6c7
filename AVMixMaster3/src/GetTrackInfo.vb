''' <summary>
''' Produces a GeneralFunctions.Tags for the list item and passes it to the callback. If the item's
''' Tag text is a key in GeneralFunctions.ytMatches, the tags are built from that YoutubeTrack, with
''' fixed album and genre text, a rating derived from its importance and a thumbnail image.
''' Otherwise the Tags constructor is given the Tag text. Tag must not be Nothing, since ToString is
''' called on it.
''' </summary>
Public Class GetTrackInfo
    Private lvMedia As ListViewItem
    Private pCallBackMethod As GetTrackInfoCallBack
    Private pAlbumArtLarge As Boolean
    Public Sub New(lvItem As ListViewItem, bAlbumArtLarge As Boolean, cb As GetTrackInfoCallBack)
        lvMedia = lvItem
        pCallBackMethod = cb
        pAlbumArtLarge = bAlbumArtLarge
    End Sub

    Public Sub GetInfo()
        Dim myTag As GeneralFunctions.Tags

        Dim sError As String = ""

        If GeneralFunctions.ytMatches.ContainsKey(lvMedia.Tag.ToString) Then
            Dim ytMatch As YoutubeTrack = GeneralFunctions.ytMatches.Item(lvMedia.Tag.ToString)
            myTag = New GeneralFunctions.Tags()
            myTag.Artist = ytMatch.Artist
            myTag.Album = "Youtube Video"
            myTag.Title = ytMatch.Title
            Dim NewImg As System.Drawing.Image

            ' Importance maps onto a 1 to 99 scale: 1 or less gives 1, 2 gives 25, 3 gives 50, 4
            ' gives 75, and 5 or more gives 99. Both rating fields get the same value.
            Select Case ytMatch.Importance
                Case Is <= 1
                    myTag.UserRating = 1
                    myTag.UserEffectiveRating = 1
                Case 2
                    myTag.UserRating = 25
                    myTag.UserEffectiveRating = 25
                Case 3
                    myTag.UserRating = 50
                    myTag.UserEffectiveRating = 50
                Case 4
                    myTag.UserRating = 75
                    myTag.UserEffectiveRating = 75
                Case Is >= 5
                    myTag.UserRating = 99
                    myTag.UserEffectiveRating = 99
            End Select

            myTag.PlayCount = ytMatch.PlayCount
            myTag.AutoPlayCount = 0
            myTag.Genre = "Youtube Video"
            myTag.TrackTitleDuration = ytMatch.Title
            myTag.Duration = ytMatch.Duration
            myTag.IsYoutubeVideo = True
            myTag.LastPlayDate = ytMatch.LastPlayDate
            myTag.Exists = True
            myTag.IsVideo = True
            myTag.URL = ytMatch.VideoURL
            NewImg = GeneralFunctions.LoadImage(ytMatch.ThumbnailURL)
            ' When LoadImage returns Nothing, the bitmap from
            ' GeneralFunctions.CreateBitmap("Youtube", False) is used instead, so AlbumImage gets
            ' a value on either branch.
            If NewImg IsNot Nothing Then
                myTag.AlbumImage = NewImg
            Else
                myTag.AlbumImage = GeneralFunctions.CreateBitmap("Youtube", False)
            End If
        Else
            myTag = New GeneralFunctions.Tags(CStr(lvMedia.Tag))
        End If


        pCallBackMethod.Invoke(myTag)
    End Sub

End Class
