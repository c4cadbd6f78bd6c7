Imports WMPLib

''' <summary>
''' Lets the user pick a Windows Media Player playlist, the one used last first, or name a new one.
''' </summary>
Public Class frmAddToPlaylist

    Private Sub frmAddToPlaylist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If sLastAddPlayList.Length > 0 Then cmbPlayLists.Items.Add(sLastAddPlayList)
        Try
            Dim wmpPlayer As New WindowsMediaPlayer
            Dim pPlayList As IWMPPlaylist = CType(wmpPlayer.mediaCollection.getByAttribute("MediaType", "playlist"), IWMPPlaylist)
            For iCount As Integer = 0 To pPlayList.count - 1
                If Not cmbPlayLists.Items.Contains(pPlayList.Item(iCount).name) Then cmbPlayLists.Items.Add(pPlayList.Item(iCount).name)
            Next
        Catch ex As Exception
            frmMain.ShowErrorMessage("Cannot read playlists", ex.Message, True)
        End Try
        If cmbPlayLists.Items.Count > 0 Then cmbPlayLists.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' A name typed in the box is a new playlist.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If cmbPlayLists.SelectedItem Is Nothing And cmbPlayLists.Text.Trim.Length > 0 Then
            cmbPlayLists.SelectedIndex = cmbPlayLists.Items.Add(cmbPlayLists.Text.Trim)
        End If
    End Sub
End Class
