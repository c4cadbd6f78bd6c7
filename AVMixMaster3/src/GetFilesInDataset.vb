' Scans one folder, without subfolders, for files whose extension appears in the audio or video
' settings, and builds a "Tracks" DataTable with one row per file. SearchFolder first creates a
' fresh DataSet and calls BuildDataTable to give it the schema. It then opens each file as a BASS
' stream to read its tags and length before freeing the stream. The SearchCallBack then receives
' the row count, an error message (empty on success), the dataset, a one-element zero array and
' the current thread's name.
Imports System.Threading
Imports Un4seen.Bass
Imports Un4seen.Bass.AddOn.Tags

Public Class GetFilesInDataset
    Private mPlayListToMake As DataSet
    Private CallBackMethod As SearchCallBack
    Private sFolderPath As String
    Private iMax As Integer = 0
    Public Sub New(mPlaylist As DataSet, cb As SearchCallBack, s_FolderPath As String)

        mPlayListToMake = mPlaylist
        CallBackMethod = cb
        sFolderPath = s_FolderPath
    End Sub

    Public Sub SearchFolder()
        Dim chan As Integer
        Dim drTrackToAdd As DataRow
        Dim fsi As IO.FileSystemInfo
        Dim iMaxReturned As Integer
        Dim iReturned(0) As Integer
        Dim tAGi As TAG_INFO
        Dim Results As String = ""
        iMaxReturned = 0
        Dim tmpInt As Integer
        Dim iyear As Integer

        ' Both lists are joined into one lowercase string and tested with Contains, so an
        ' extension passes if its text appears anywhere in it; for example ".mp3" passes when the
        ' audio setting holds ".mp3".
        Dim sSupportedExtensions As String = My.Settings.audio.ToLower & My.Settings.video.ToLower
        Try

            mPlayListToMake = New DataSet("Tracks")
            BuildDataTable()

            Dim AudioFileArray As ObjectModel.ReadOnlyCollection(Of String)

            AudioFileArray = My.Computer.FileSystem.GetFiles(sFolderPath, FileIO.SearchOption.SearchTopLevelOnly, New String() {"*.*"})
            For Each foundFile As String In AudioFileArray
                ' Files without an extension are rejected first, because an empty string is
                ' contained in every string.
                If System.IO.Path.GetExtension(foundFile) <> "" AndAlso sSupportedExtensions.Contains(System.IO.Path.GetExtension(foundFile).ToLower) Then
                    chan = Bass.BASS_StreamCreateFile(foundFile, 0, 0, 0) ' create the stream 
                    tAGi = New TAG_INFO(foundFile)
                    BassTags.BASS_TAG_GetFromFile(chan, tAGi)

                    drTrackToAdd = mPlayListToMake.Tables("Tracks").NewRow

                    drTrackToAdd.Item("URL") = foundFile
                    drTrackToAdd.Item("Artist") = tAGi.artist
                    drTrackToAdd.Item("Title") = tAGi.title
                    drTrackToAdd.Item("Album") = tAGi.album
                    drTrackToAdd.Item("AlbumArtist") = tAGi.albumartist

                    ' TrackNum is set only when the tag text parses as an integer; otherwise the
                    ' column stays DBNull.
                    If tAGi.track <> "" Then
                        If Integer.TryParse(tAGi.track, tmpInt) Then
                            drTrackToAdd.Item("TrackNum") = tmpInt
                        End If
                    End If


                    ' The length is read before the stream is freed on the next line; the seconds
                    ' value is formatted by Utils.FixTimespan with the "MMSS" option.
                    drTrackToAdd.Item("Duration") = Utils.FixTimespan(Bass.BASS_ChannelBytes2Seconds(chan, Bass.BASS_ChannelGetLength(chan)), "MMSS")
                    Bass.BASS_StreamFree(chan)

                    ' Year text that parses to an integer below 3000 is kept as written, so "1999"
                    ' stays "1999", while "12345" or "n/a" become an empty string.
                    If Integer.TryParse(tAGi.year, iyear) Then
                        If iyear < 3000 Then
                            drTrackToAdd.Item("ReleaseYear") = tAGi.year
                        Else
                            drTrackToAdd.Item("ReleaseYear") = ""
                        End If
                    Else
                        drTrackToAdd.Item("ReleaseYear") = ""
                    End If

                    ' A present rating tag goes into both rating columns through CInt, and
                    ' non-numeric text throws and ends the whole scan in the outer Catch. With no
                    ' tag, UserRating is 0 and UserEffectiveRating is 50.
                    If tAGi.NativeTag("WM/SharedUserRating") <> "" Then
                        drTrackToAdd.Item("UserRating") = CInt(tAGi.NativeTag("WM/SharedUserRating"))
                        drTrackToAdd.Item("UserEffectiveRating") = CInt(tAGi.NativeTag("WM/SharedUserRating"))
                    Else
                        drTrackToAdd.Item("UserRating") = 0
                        drTrackToAdd.Item("UserEffectiveRating") = 50
                    End If

                    drTrackToAdd.Item("PlayCount") = 0
                    drTrackToAdd.Item("StartCount") = 0
                    drTrackToAdd.Item("AcquisitionTime") = IO.File.GetCreationTime(foundFile)

                    fsi = My.Computer.FileSystem.GetFileInfo(foundFile)
                    ' Media type depends on which setting string contains the lowercased
                    ' extension, with audio checked first. Empty genres become "Unknown" for audio
                    ' and "Video" for video; a file in neither list is "other" and its Genre stays
                    ' DBNull.
                    If My.Settings.audio.Contains(fsi.Extension.ToLower) Then
                        drTrackToAdd.Item("MediaType") = "audio"
                        If tAGi.genre.Length > 0 Then
                            drTrackToAdd.Item("Genre") = tAGi.genre
                        Else
                            drTrackToAdd.Item("Genre") = "Unknown"
                        End If
                    ElseIf My.Settings.video.Contains(fsi.Extension.ToLower) Then
                        drTrackToAdd.Item("MediaType") = "video"
                        If tAGi.genre.Length > 0 Then
                            drTrackToAdd.Item("Genre") = tAGi.genre
                        Else
                            drTrackToAdd.Item("Genre") = "Video"
                        End If
                    Else
                        drTrackToAdd.Item("MediaType") = "other"
                    End If

                    ' A non-empty BPM tag goes through CInt, so "120" is stored as 120 and
                    ' non-numeric text aborts the scan like a bad rating.
                    If tAGi.bpm <> "" Then
                        drTrackToAdd.Item("BPM") = CInt(tAGi.bpm)
                    Else
                        drTrackToAdd.Item("BPM") = 0
                    End If
                    drTrackToAdd.Item("MarkerStart") = 0

                    drTrackToAdd.Item("MarkerEnd") = 0

                    drTrackToAdd.Item("FavoredBy") = ""
                    drTrackToAdd.Item("Dirty") = False
                    mPlayListToMake.Tables("Tracks").Rows.Add(drTrackToAdd)
                End If
            Next


            ' The count is taken only after the loop completes; on an exception it stays 0 even
            ' though rows already added remain in the dataset passed on.
            iMaxReturned = mPlayListToMake.Tables("Tracks").Rows.Count

        Catch ex As Exception
            Results = ex.Message
        End Try

        CallBackMethod.Invoke(iMaxReturned, Results, mPlayListToMake, iReturned, Thread.CurrentThread.Name)
    End Sub

    ''' <summary>
    ''' Adds an empty "Tracks" table to mPlayListToMake, so that field must already hold the new
    ''' DataSet. Column names must match those SearchFolder writes; ID, AutoPlayCount and LastPlayed
    ''' are never set there and stay DBNull.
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
