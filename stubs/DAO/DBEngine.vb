' Stand-in for DAO 3.6's DBEngine (the Jet database engine's COM library, not to be had here).
' The media library is a SQLite file here (see stubs/JetOleDb), so compacting it is SQLite's VACUUM INTO.
Imports Mono.Data.Sqlite

Namespace Global.dao

    Public Class DBEngine

        ' Writes a compacted copy of the database SrcName to DstName; like Jet, fails when DstName exists.
        Public Sub CompactDatabase(ByVal SrcName As String, ByVal DstName As String)
            ' SQLite opens files itself, past MONO_IOMAP: the callers' backslashes become this system's separator.
            SrcName = SrcName.Replace("\"c, IO.Path.DirectorySeparatorChar)
            DstName = DstName.Replace("\"c, IO.Path.DirectorySeparatorChar)
            If Not IO.File.Exists(SrcName) Then Throw New IO.FileNotFoundException("Could not find file '" & SrcName & "'.")
            If IO.File.Exists(DstName) Then Throw New IO.IOException("Database '" & DstName & "' already exists.")
            Using Connection As New SqliteConnection("Data Source=" & SrcName)
                Connection.Open()
                Using Command As New SqliteCommand("VACUUM INTO ?", Connection)
                    Command.Parameters.Add(New SqliteParameter With {.Value = DstName})
                    Command.ExecuteNonQuery()
                End Using
            End Using
        End Sub

    End Class

End Namespace
