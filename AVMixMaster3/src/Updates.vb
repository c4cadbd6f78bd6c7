Imports System.Threading

''' <summary>
''' Looks up the newest version number at the UpdateURL setting on a background thread and, when
''' it is newer than the running one, offers the upgrade (GeneralFunctions.GetVersionNumberUpgrade)
''' on the thread that asked.
''' </summary>
Public Class Updates
    Private syncContext As SynchronizationContext

    Public Sub CheckUpdate()
        syncContext = SynchronizationContext.Current
        Dim page As New WebPages(My.Settings.UpdateURL, AddressOf VersionRead)
        Dim updateThread As New Thread(AddressOf page.ReadPage)
        updateThread.Name = "CheckUpdate"
        updateThread.IsBackground = True
        updateThread.Start()
    End Sub

    Private Sub VersionRead(ByVal sVersion As String)
        Dim d As New GetversionDelegate(AddressOf GetVersionNumberUpgrade)
        If syncContext Is Nothing Then
            d.Invoke(sVersion)
        Else
            syncContext.Post(Sub(state) d.Invoke(CStr(state)), sVersion)
        End If
    End Sub
End Class
