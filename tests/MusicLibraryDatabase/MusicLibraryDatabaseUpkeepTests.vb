Imports System.Data
Imports MusicLibraryDatabase

' Music Library Database keeping the library up to date: the player library import (helpers in MusicLibraryDatabaseTests.vb).
Partial Public Class MusicLibraryDatabaseTests

    <Fact>
    Public Sub ImportGivesAFileWithoutTrackNumberNoneOfThePreviousItem()
        MakeMp3(Path.Combine(Music, "01 Numbered.mp3"), "Alpha Band", "Numbered", "A", "Alpha Band", "Rock", 5, 1999)
        MakeMp3(Path.Combine(Music, "02 Unnumbered.mp3"), "Beta Crew", "Unnumbered", "B", "Beta Crew", "Jazz", 0, 2004)
        Assert.True(RunProgram(Library, Folder, "/importwmplib /autoexit"))
        Assert.Equal({5, 0}, Query("SELECT TrackNum FROM Tracks ORDER BY Title").Rows.Cast(Of DataRow).Select(Function(Row) CInt(Row(0))))
    End Sub

End Class
