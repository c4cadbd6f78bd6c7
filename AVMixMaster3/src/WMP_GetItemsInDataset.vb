' Reads one named Windows Media Player playlist and builds a "Tracks" DataTable with a row for
' each item whose source file exists on disk. SearchMediaLib replaces the stored dataset and calls
' BuildDataTable for the schema. It then copies each item's library attributes into a row, using
' defaults where an attribute is empty or not numeric. The SearchCallBack receives the row count,
' an error message (empty on success), the dataset, a one-element zero array and the thread name.
Imports WMPLib

Public Class WMP_GetItemsInDataset
    Private mPlayListToMake As DataSet
    Private CallBackMethod As SearchCallBack
    Private sPlayListName As String
    Private iMax As Integer = 0
    ''' <summary>
    ''' The dataset given here is not read; SearchMediaLib starts from a new one.
    ''' </summary>
    Public Sub New(mPlaylist As DataSet, cb As SearchCallBack, s_Playlistname As String)

        mPlayListToMake = mPlaylist
        CallBackMethod = cb
        sPlayListName = s_Playlistname
    End Sub

    Public Sub SearchMediaLib()
        Dim iLatestID As Integer

        Dim fsi As IO.FileSystemInfo
        Dim iTrackNum As Integer
        Dim drTrackToAdd As DataRow

        Dim iMaxReturned As Integer
        Dim iReturned(0) As Integer

        Dim pWMP As New WindowsMediaPlayer

        Dim Release_Genre As String
        Dim Results As String = ""
        Dim iStartCount As Integer
        Dim iPlayCount As Integer
        Dim iUserRating As Integer
        Dim iUserEffectiveRating As Integer
        iMaxReturned = 0

        Dim pMedia As IWMPMedia
        Dim pPlaylist As IWMPPlaylist


        Try

            mPlayListToMake = New DataSet("Tracks")
            BuildDataTable()


            ' Only the first playlist returned for the name is read.
            pPlaylist = pWMP.playlistCollection.getByName(sPlayListName).Item(0)
            If pPlaylist.count > 0 Then
                For i As Integer = 0 To pPlaylist.count - 1
                    pMedia = pPlaylist.Item(i)

                    ' Items whose sourceURL is not an existing file are skipped, but the loop
                    ' index still advances, so IDs can have gaps: if item 1 of three is missing,
                    ' the rows get IDs 0 and 2.
                    If IO.File.Exists(pMedia.sourceURL) Then

                        drTrackToAdd = mPlayListToMake.Tables("Tracks").NewRow

                        With pMedia
                            Release_Genre = ""
                            Dim qArtist As String = .getItemInfo("Artist")
                            Dim qTitle As String = .name
                            Dim qAlbum As String = .getItemInfo("WM/AlbumTitle")
                            Dim Release_AlbumArtist As String = .getItemInfo("WM/AlbumArtist")
                            Dim qDuration As String = .durationString
                            ' Track number comes from OriginalIndex and defaults to 0 when the
                            ' attribute is empty or not an integer; iTrackNum serves only as
                            ' scratch for every TryParse below.
                            Dim iTrackNumber As Integer = 0
                            If .getItemInfo("OriginalIndex") <> "" Then
                                If Integer.TryParse(.getItemInfo("OriginalIndex"), iTrackNum) Then
                                    iTrackNumber = iTrackNum
                                End If
                            End If
                            Dim qReleaseYear As String = .getItemInfo("WM/Year")
                            ' Both ratings default to 50 when the attribute is empty or not an
                            ' integer, so "75" gives 75 and "abc" gives 50.
                            If .getItemInfo("UserRating") <> "" Then
                                If Integer.TryParse(.getItemInfo("UserRating"), iTrackNum) Then
                                    iUserRating = iTrackNum
                                Else
                                    iUserRating = 50
                                End If
                            Else
                                iUserRating = 50
                            End If

                            If .getItemInfo("UserEffectiveRating") <> "" Then
                                If Integer.TryParse(.getItemInfo("UserEffectiveRating"), iTrackNum) Then
                                    iUserEffectiveRating = iTrackNum
                                Else
                                    iUserEffectiveRating = 50
                                End If
                            Else
                                iUserEffectiveRating = 50
                            End If

                            ' Play count falls back to 0 under the same conditions.
                            If .getItemInfo("PlayCount") <> "" Then
                                If Integer.TryParse(.getItemInfo("PlayCount"), iTrackNum) Then
                                    iPlayCount = iTrackNum
                                Else
                                    iPlayCount = 0
                                End If
                            Else
                                iPlayCount = 0
                            End If
                            iStartCount = 0
                            iLatestID = 0

                            Dim dAcquired As String = IO.File.GetCreationTime(.sourceURL)

                            fsi = My.Computer.FileSystem.GetFileInfo(.sourceURL)
                            Dim Release_MediaType As String
                            ' Media type depends on which setting string contains the lowercased
                            ' extension, with audio checked first. Empty genres become "Unknown"
                            ' for both audio and video; for "other" files Genre keeps the empty
                            ' string set at the top of the block.
                            If My.Settings.audio.Contains(fsi.Extension.ToLower) Then
                                Release_MediaType = "audio"
                                If .getItemInfo("Genre") <> "" Then
                                    Release_Genre = .getItemInfo("Genre")
                                Else
                                    Release_Genre = "Unknown"
                                End If
                            ElseIf My.Settings.video.Contains(fsi.Extension.ToLower) Then
                                Release_MediaType = "video"
                                If .getItemInfo("Genre") <> "" Then
                                    Release_Genre = .getItemInfo("Genre")
                                Else
                                    Release_Genre = "Unknown"
                                End If

                            Else
                                Release_MediaType = "other"
                            End If
                            Dim sLastPlayed As String
                            ' LastPlayed is written only when the attribute has text. The string
                            ' is converted to the DateTime column type on assignment, and text
                            ' that cannot be converted raises an exception that ends the whole
                            ' read.
                            If .getItemInfo("UserLastPlayedTime").Length > 0 Then
                                sLastPlayed = .getItemInfo("UserLastPlayedTime")
                                drTrackToAdd.Item("LastPlayed") = sLastPlayed
                            End If
                            ' ID is the item's position in the playlist, not a database key.
                            drTrackToAdd.Item("ID") = i
                            drTrackToAdd.Item("URL") = .sourceURL
                            drTrackToAdd.Item("Artist") = qArtist
                            drTrackToAdd.Item("TrackNum") = iTrackNumber
                            drTrackToAdd.Item("Title") = qTitle
                            drTrackToAdd.Item("Album") = qAlbum
                            drTrackToAdd.Item("AlbumArtist") = Release_AlbumArtist
                            drTrackToAdd.Item("Genre") = Release_Genre
                            ' Duration is the player's own duration string, stored without
                            ' reformatting.
                            drTrackToAdd.Item("Duration") = qDuration
                            drTrackToAdd.Item("UserRating") = iUserRating
                            drTrackToAdd.Item("UserEffectiveRating") = iUserEffectiveRating
                            drTrackToAdd.Item("PlayCount") = iPlayCount
                            drTrackToAdd.Item("AutoPlayCount") = 0
                            drTrackToAdd.Item("StartCount") = 0
                            ' AcquisitionTime is the file's creation time on disk, not a library
                            ' attribute.
                            drTrackToAdd.Item("AcquisitionTime") = IO.File.GetCreationTime(.sourceURL)
                            ' The WM/Year text is stored as is, with no range check.
                            drTrackToAdd.Item("ReleaseYear") = qReleaseYear
                            drTrackToAdd.Item("MediaType") = Release_MediaType
                            drTrackToAdd.Item("BPM") = 0
                            drTrackToAdd.Item("MarkerStart") = 0
                            drTrackToAdd.Item("MarkerEnd") = 0
                            drTrackToAdd.Item("FavoredBy") = ""
                            drTrackToAdd.Item("Dirty") = False
                        End With

                        mPlayListToMake.Tables("Tracks").Rows.Add(drTrackToAdd)
                    End If
                Next


            End If
            ' The count is set only after a complete read; on an exception it stays 0 even if some
            ' rows were added.
            iMaxReturned = mPlayListToMake.Tables("Tracks").Rows.Count
        Catch ex As Exception
            Results = ex.Message
        End Try

        CallBackMethod.Invoke(iMaxReturned, Results, mPlayListToMake, iReturned, Threading.Thread.CurrentThread.Name)
    End Sub

    ''' <summary>
    ''' Adds an empty "Tracks" table to mPlayListToMake, which must already hold the new DataSet.
    ''' Its columns match the ones GetFilesInDataset builds, so rows from a folder scan and from a
    ''' playlist share one layout. LastPlayed stays DBNull when the player has no play time.
    ''' </summary>
    Private Sub BuildDataTable()
        Dim TracksTable As DataTable = New DataTable("Tracks")

        mPlayListToMake.Tables.Add(TracksTable)

        TracksTable.Columns.Add("ID", GetType(Int32))
        TracksTable.Columns.Add("URL", GetType(String))
        TracksTable.Columns.Add("Artist", GetType(String))
        TracksTable.Columns.Add("TrackNum", GetType(Int32))
        TracksTable.Columns.Add("Title", GetType(String))
        TracksTable.Columns.Add("Album", GetType(String))
        TracksTable.Columns.Add("AlbumArtist", GetType(String))
        TracksTable.Columns.Add("Genre", GetType(String))
        TracksTable.Columns.Add("Duration", GetType(String))
        TracksTable.Columns.Add("UserRating", GetType(Int32))
        TracksTable.Columns.Add("UserEffectiveRating", GetType(Int32))
        TracksTable.Columns.Add("PlayCount", GetType(Int32))
        TracksTable.Columns.Add("AutoPlayCount", GetType(Int32))
        TracksTable.Columns.Add("StartCount", GetType(Int32))
        TracksTable.Columns.Add("AcquisitionTime", GetType(DateTime))
        TracksTable.Columns.Add("ReleaseYear", GetType(String))
        TracksTable.Columns.Add("MediaType", GetType(String))
        TracksTable.Columns.Add("BPM", GetType(Int32))
        TracksTable.Columns.Add("MarkerStart", GetType(Int32))
        TracksTable.Columns.Add("MarkerEnd", GetType(Int32))
        TracksTable.Columns.Add("LastPlayed", GetType(DateTime))
        TracksTable.Columns.Add("FavoredBy", GetType(String))
        TracksTable.Columns.Add("Dirty", GetType(Boolean))
    End Sub


End Class
