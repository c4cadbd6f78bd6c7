''' <summary>
''' Writes a track's play statistics back to its Tracks row, matched by URL, and optionally adds a
''' History row. SaveToDB loads the matching row through a parameterised select, edits it and lets
''' an OleDbCommandBuilder derive the update. The same command object is then reused for the history
''' insert, and the Finally block releases the connection and both adapters.
''' </summary>
Public Class SavePlayInfo
    Private mTag As GeneralFunctions.Tags
    Private bSaveAll As Boolean
    Private bSaveHistory As Boolean

    Public Sub New(mT As GeneralFunctions.Tags, bAll As Boolean, bSaveHist As Boolean)
        mTag = mT
        bSaveAll = bAll
        bSaveHistory = bSaveHist
    End Sub

    Public Sub SaveToDB()
        Dim strConn As String
        Dim conn As New OleDb.OleDbConnection
        Dim dset As New DataSet
        Dim daAdapter As OleDb.OleDbCommand
        Dim dsAdapter As OleDb.OleDbDataAdapter
        Dim MyCommandBuilder As OleDb.OleDbCommandBuilder
        Dim strSQL As String

        daAdapter = New OleDb.OleDbCommand
        dsAdapter = New OleDb.OleDbDataAdapter
        strConn = GeneralFunctions.strConn
        conn.ConnectionString = strConn
        Try
        conn.Open()

        Dim dr As DataRow

        strSQL = "Select * From Tracks WHERE [URL]=?"
        daAdapter.Connection = conn
        daAdapter.CommandText = strSQL
        ' A Nothing URL is sent as an empty string. The row is changed only when exactly one row
        ' matches, so zero or several matches leave the table untouched and Update sends nothing.
        daAdapter.Parameters.AddWithValue("@URL", If(mTag.URL, ""))
        dsAdapter.SelectCommand = daAdapter
        dsAdapter.Fill(dset, "Tracks")
        MyCommandBuilder = New OleDb.OleDbCommandBuilder(dsAdapter)
        If dset.Tables("Tracks").Rows.Count = 1 Then
            dr = dset.Tables("Tracks").Rows(0)

            dr.Item("StartCount") = mTag.PlayStartCount
            dr.Item("PlayCount") = mTag.PlayCount
            dr.Item("AutoPlayCount") = mTag.AutoPlayCount
            dr.Item("LastPlayed") = Date.Now
            dr.Item("UserRating") = mTag.UserRating
            dr.Item("UserEffectiveRating") = mTag.UserEffectiveRating
            dr.Item("BPM") = mTag.BPM
            dr.Item("MarkerStart") = mTag.MarkerStart
            dr.Item("MarkerEnd") = mTag.MarkerEnd
            ' With bSaveAll the descriptive tags are copied too and the row is flagged Dirty with
            ' a LastModified time; otherwise only counts, ratings, BPM, markers and LastPlayed
            ' change.
            If bSaveAll Then
                dr.Item("Dirty") = True
                dr.Item("Artist") = mTag.Artist
                dr.Item("Title") = mTag.Title
                dr.Item("Album") = mTag.Album
                dr.Item("AlbumArtist") = mTag.AlbumArtist
                dr.Item("UserRating") = mTag.UserRating
                dr.Item("TrackNum") = mTag.TrackNum
                dr.Item("Genre") = mTag.Genre
                dr.Item("LastModified") = Now()
            End If

        End If
        ' Errors from Update are discarded so the history insert still runs. The same command
        ' object is the adapter's select command, and it is rewritten for the insert only after
        ' Update.
        Try
            dsAdapter.Update(dset, "Tracks")
        Catch ex As Exception
        End Try
        dset.Clear()
        If bSaveHistory Then
            Try
                Dim sArtist As String
                Dim sTitle As String
                sArtist = mTag.Artist
                ' Artist and title are cut to their first 40 characters, so a 55-character title
                ' is stored as its first 40.
                If sArtist.Length > 40 Then sArtist = sArtist.Substring(0, 40)
                sTitle = mTag.Title
                If sTitle.Length > 40 Then sTitle = sTitle.Substring(0, 40)

                strSQL = "INSERT INTO History (TrackID,Artist,Title) VALUES (?,?,?)"
                daAdapter.CommandText = strSQL
                ' The URL parameter from the select is still on the command and must be removed.
                ' OleDb binds "?" markers by position, so the parameters are added in TrackID,
                ' Artist, Title order.
                daAdapter.Parameters.Clear()
                daAdapter.Parameters.AddWithValue("@TrackID", mTag.TrackID)
                daAdapter.Parameters.AddWithValue("@Artist", sArtist)
                daAdapter.Parameters.AddWithValue("@Title", sTitle)
                daAdapter.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

        Finally
            conn.Close()
            conn.Dispose()
            daAdapter.Dispose()
            dsAdapter.Dispose()
        End Try

    End Sub

End Class
