Imports Mono.Data.Sqlite
Imports System.Linq

Public Class AVDBCheckTests

    Private Shared Function Query(ByVal File As String, ByVal Sql As String) As Object
        Using Connection As New SqliteConnection("Data Source=" & File)
            Connection.Open()
            Return New SqliteCommand(Sql, Connection).ExecuteScalar()
        End Using
    End Function

    ' The library and its dated copies in the program folder (not AV Mix Master's medialibrary_empty.mdb beside them).
    Private Shared Function Libraries(ByVal Folder As String) As String()
        Return Directory.GetFiles(Folder, "medialibrary*.mdb").Where(Function(f) Not f.EndsWith("_empty.mdb")).ToArray
    End Function

    <Fact>
    Public Sub CompactRenamesToDatedCopyAndWritesCompactedLibrary()
        ' Relative file names in this test, such as the ones passed to Query, resolve against the
        ' folder the form's assembly was loaded from, because that folder is made the current
        ' directory.
        Dim Folder As String = Path.GetDirectoryName(GetType(AVDBCheck.Form1).Assembly.Location)
        Directory.SetCurrentDirectory(Folder)
        ' Deleting every earlier library and copy means the count at the end sees only what this
        ' run created.
        For Each Old As String In Libraries(Folder) : File.Delete(Old) : Next
        Query("medialibrary.mdb", "CREATE TABLE Tracks(Title); INSERT INTO Tracks VALUES('a'),('b'),('c')")
        Using Form As New AVDBCheck.Form1
            Form.Show()
            Form.btnCompact.PerformClick()
            Assert.DoesNotContain("Error:", Form.txtInfo.Text)
            Assert.Contains("Finished Compacting", Form.txtInfo.Text)
            Assert.True(Form.btnCompact.Enabled)
        End Using
        ' After compaction the library still answers with the three rows inserted above;
        ' ExecuteScalar on COUNT(*) returns a Long, hence 3L.
        Assert.Equal(3L, Query("medialibrary.mdb", "SELECT COUNT(*) FROM Tracks"))
        ' Two matches are expected: the compacted library and the one copy the compact left beside
        ' it.
        Assert.Equal(2, Libraries(Folder).Length)
    End Sub

    <Fact>
    Public Sub CompactWithoutLibraryShowsErrorAndEnablesButton()
        Dim Folder As String = Path.GetDirectoryName(GetType(AVDBCheck.Form1).Assembly.Location)
        Directory.SetCurrentDirectory(Folder)
        ' With every library removed, the compact has no file to work on.
        For Each Old As String In Libraries(Folder) : File.Delete(Old) : Next
        Using Form As New AVDBCheck.Form1
            Form.Show()
            Form.btnCompact.PerformClick()
            Assert.Contains("Error:", Form.txtInfo.Text)
            ' The button comes back enabled even when the compact reports an error.
            Assert.True(Form.btnCompact.Enabled)
        End Using
    End Sub

End Class
