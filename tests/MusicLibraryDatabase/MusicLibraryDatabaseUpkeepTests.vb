Imports System.Data
Imports MusicLibraryDatabase

' Music Library Database keeping the library up to date: integrity check and player library import (helpers in MusicLibraryDatabaseTests.vb).
Partial Public Class MusicLibraryDatabaseTests

    <Fact>
    Public Sub IntegrityCheckReportsNoFilesAddedAfterDeletingTheMissingOnes()
        MakeMp3(Path.Combine(Music, "01 Kept.mp3"), "Alpha Band", "Kept", "A", "Alpha Band", "Rock", 1, 1999)
        MakeMp3(Path.Combine(Music, "02 Gone.mp3"), "Beta Crew", "Gone", "B", "Beta Crew", "Jazz", 2, 2004)
        Run(Music).Dispose()
        File.Delete(Path.Combine(Music, "02 Gone.mp3"))
        Using Window As frmUpdateMediaLib = Run("/integritycheck")
            Assert.StartsWith("Finished adding files to media library. 0 files were added", Window.lblDescription.Text)
        End Using
        Assert.Single(Query("SELECT ID FROM Tracks").Rows)
    End Sub

    <Fact>
    Public Sub ImportGivesAFileWithoutTrackNumberNoneOfThePreviousItem()
        MakeMp3(Path.Combine(Music, "01 Numbered.mp3"), "Alpha Band", "Numbered", "A", "Alpha Band", "Rock", 5, 1999)
        MakeMp3(Path.Combine(Music, "02 Unnumbered.mp3"), "Beta Crew", "Unnumbered", "B", "Beta Crew", "Jazz", 0, 2004)
        Assert.True(RunProgram(Library, Folder, "/importwmplib /autoexit"))
        Assert.Equal({5, 0}, Query("SELECT TrackNum FROM Tracks ORDER BY Title").Rows.Cast(Of DataRow).Select(Function(Row) CInt(Row(0))))
    End Sub

End Class
