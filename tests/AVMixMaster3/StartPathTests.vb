Imports System.Data
Imports System.Windows.Forms
Imports AV_Mix_Master_3

Public Class StartPathTests

    <Fact>
    Public Sub GlobalSettingsFileKeepsValuesAcrossInstancesWithKeysInEitherCase()
        Dim File As String = Path.Combine(Path.GetTempPath(), "avmm3test", "AV Mix Master 3.config")
        If IO.File.Exists(File) Then IO.File.Delete(File)
        Dim Settings As New clsAppSettings(File, True)
        Settings("DBLoc", Nothing) = "/music/medialibrary.mdb"
        Settings.WriteSettings()
        Settings = New clsAppSettings(File, True)
        Assert.Equal("/music/medialibrary.mdb", Settings("DBloc", Nothing))
        Assert.Null(Settings("Key", Nothing))
        Settings("dbloc", Nothing) = "/other.mdb"
        Settings.WriteSettings()
        Settings = New clsAppSettings(File, True)
        Assert.Equal("/other.mdb", Settings("DBLOC", Nothing))
        Assert.Single(Xml.Linq.XDocument.Load(File).Descendants("add"))
    End Sub

    <Fact>
    Public Sub KeyCheckRefusesMadeUpKeys()
        Assert.False(EncryptionTools.CheckKey3("John Doe", "john@example.org", "QUJDREVGR0hJSktMTU5PUA=="))
        Assert.False(EncryptionTools.CheckKey3("John Doe", "john@example.org", "not a key"))
        Assert.False(EncryptionTools.CheckKey3("", "", ""))
    End Sub

    <Fact>
    Public Sub OpenRequestsBecomeSearchLinesOnce()
        Dim Requests As New DataSet
        Dim Table As DataTable = Requests.Tables.Add("Requests")
        For Each Column As String In {"ID", "Search", "User", "Text", "Priority"} : Table.Columns.Add(Column) : Next
        Table.Rows.Add("1", "queen", "bob smith", "for anna", "next")
        Table.Rows.Add("2", "abba", DBNull.Value, DBNull.Value, "")
        Dim Listener As New RequestMusicByTarget
        Assert.Equal({"queen user=bobsmith text=for anna -next", "abba"}, Listener.RequestLines(Requests))
        Table.Rows.Add("3", "u2", "eve", "", "noshow")
        Assert.Equal({"u2 user=eve -noshow"}, Listener.RequestLines(Requests))
    End Sub

    <Fact>
    Public Sub IdleTimeGrowsAndKeyboardInputResetsIt()
        Dim Before As Integer = IdleTracker.IdleTimeInSeconds
        Threading.Thread.Sleep(2100)
        Assert.True(IdleTracker.IdleTimeInSeconds >= Before + 2)
        IdleTracker.InputFilter.PreFilterMessage(Message.Create(IntPtr.Zero, &H100, IntPtr.Zero, IntPtr.Zero))
        Assert.Equal(0, IdleTracker.IdleTimeInSeconds)
    End Sub

End Class
