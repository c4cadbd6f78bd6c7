' Compacts the Access database when the button is clicked: the file is renamed to a timestamped
' copy, and DAO then compacts that copy back under the original name. Progress and errors go to
' the info box.
Imports System.IO
Imports dao

Public Class Form1

    Dim DatabaseName As String = "medialibrary.mdb"


    Private Sub btnCompact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompact.Click
        btnCompact.Enabled = False
        txtInfo.Text &= "Start compact database...Please Wait..." & vbCrLf
        CompactDB()
        txtInfo.Text &= "Finished Compacting... Close window to continue..." & vbCrLf
        btnCompact.Enabled = True

    End Sub


    Private Sub CompactDB()
        Dim mydbase As DBEngine
        Dim BaseName As String = Path.GetFileNameWithoutExtension(DatabaseName)
        Dim DBpath As String = My.Application.Info.DirectoryPath

        Try
            ' The copy's name is the base name plus a month-day-year-hour-minute-second stamp.
            Dim DbCopyName As String = DBpath & "\" & BaseName & Format(Now, "MMddyyyyHHmmss") & ".mdb"
            Rename(DatabaseName, DbCopyName)

            mydbase = New DBEngine

            ' The rename frees the original name, so DAO can write the compacted file there.
            mydbase.CompactDatabase(DbCopyName, DBpath & "\" & BaseName & ".mdb")
        Catch ex As System.Exception
            ' Errors are caught here, so the click handler still reports that compacting finished.
            txtInfo.Text &= "Error: " & ex.Message
        End Try

    End Sub

End Class
