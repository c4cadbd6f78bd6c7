Imports Mono.Data.Sqlite

Public Class AVDBCheckTests

    Private Shared Function Query(ByVal File As String, ByVal Sql As String) As Object
        Using Connection As New SqliteConnection("Data Source=" & File)
            Connection.Open()
            Return New SqliteCommand(Sql, Connection).ExecuteScalar()
        End Using
    End Function

    <Fact>
    Public Sub CompactRenamesToDatedCopyAndWritesCompactedLibrary()
        Dim Folder As String = Path.GetDirectoryName(GetType(AVDBCheck.Form1).Assembly.Location)
        Directory.SetCurrentDirectory(Folder)
        For Each Old As String In Directory.GetFiles(Folder, "medialibrary*.mdb") : File.Delete(Old) : Next
        Query("medialibrary.mdb", "CREATE TABLE Tracks(Title); INSERT INTO Tracks VALUES('a'),('b'),('c')")
        Using Form As New AVDBCheck.Form1
            Form.Show()
            Form.btnCompact.PerformClick()
            Assert.DoesNotContain("Error:", Form.txtInfo.Text)
            Assert.Contains("Finished Compacting", Form.txtInfo.Text)
            Assert.True(Form.btnCompact.Enabled)
        End Using
        Assert.Equal(3L, Query("medialibrary.mdb", "SELECT COUNT(*) FROM Tracks"))
        Assert.Equal(2, Directory.GetFiles(Folder, "medialibrary*.mdb").Length)
    End Sub

    <Fact>
    Public Sub CompactWithoutLibraryShowsErrorAndEnablesButton()
        Dim Folder As String = Path.GetDirectoryName(GetType(AVDBCheck.Form1).Assembly.Location)
        Directory.SetCurrentDirectory(Folder)
        For Each Old As String In Directory.GetFiles(Folder, "medialibrary*.mdb") : File.Delete(Old) : Next
        Using Form As New AVDBCheck.Form1
            Form.Show()
            Form.btnCompact.PerformClick()
            Assert.Contains("Error:", Form.txtInfo.Text)
            Assert.True(Form.btnCompact.Enabled)
        End Using
    End Sub

End Class
