Imports System.IO

''' <summary>
''' The first-run wizard: sound devices of the players and the media folders, kept in the same
''' settings as the Options dialog. OK adds the folders to the library.
''' </summary>
Public Class frmFirstRun

    Private Sub frmFirstRun_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each box gets the same device names in BASS device order, so a box's item index is the
        ' BASS device number that is stored in the settings.
        For iCountItems As Integer = 0 To CInt(Un4seen.Bass.Bass.BASS_GetDeviceCount - 1)
            Me.cmbPlayer1SoundDevice.Items.Add(Un4seen.Bass.Bass.BASS_GetDeviceInfo(iCountItems).name)
            Me.cmbPlayer2SoundDevice.Items.Add(Un4seen.Bass.Bass.BASS_GetDeviceInfo(iCountItems).name)
            Me.cmbPreListenSoundDevice.Items.Add(Un4seen.Bass.Bass.BASS_GetDeviceInfo(iCountItems).name)
        Next
        SelectDevice(cmbPlayer1SoundDevice, My.Settings.Player1AudioDevice)
        SelectDevice(cmbPlayer2SoundDevice, My.Settings.Player2AudioDevice)
        SelectDevice(cmbPreListenSoundDevice, My.Settings.PreListenAudioDevice)

        ' With no saved folders, the list starts with the user's My Music folder.
        If My.Settings.MediaFolders.Length = 0 Then
            lstMediaFolders.Items.Add(My.Computer.FileSystem.SpecialDirectories.MyMusic)
        Else
            ' The length check drops empty pieces, such as the one after the terminating
            ' semicolon.
            For Each sFolder As String In GetDelimitedParams(My.Settings.MediaFolders, ";")
                If sFolder.Length > 0 Then lstMediaFolders.Items.Add(sFolder)
            Next
        End If
    End Sub

    Private Sub SelectDevice(ByVal cmb As ComboBox, ByVal iDevice As Integer)
        ' A saved device number past the end of the list leaves the box unselected. For example,
        ' device 3 with only two devices listed.
        If iDevice < cmb.Items.Count Then cmb.SelectedIndex = iDevice
    End Sub

    Private Sub btnFolderAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolderAdd.Click
        Dim fb As New FolderBrowserDialog
        ' Only a folder that exists is added, and duplicates are not checked.
        If fb.ShowDialog = Windows.Forms.DialogResult.OK AndAlso FolderExists(fb.SelectedPath) Then
            lstMediaFolders.Items.Add(fb.SelectedPath)
        End If
    End Sub

    Private Sub btnFolderRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolderRemove.Click
        If lstMediaFolders.SelectedIndex >= 0 Then lstMediaFolders.Items.RemoveAt(lstMediaFolders.SelectedIndex)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A box with nothing selected leaves its previous setting unchanged.
        If cmbPlayer1SoundDevice.SelectedIndex >= 0 Then My.Settings.Player1AudioDevice = cmbPlayer1SoundDevice.SelectedIndex
        If cmbPlayer2SoundDevice.SelectedIndex >= 0 Then My.Settings.Player2AudioDevice = cmbPlayer2SoundDevice.SelectedIndex
        If cmbPreListenSoundDevice.SelectedIndex >= 0 Then My.Settings.PreListenAudioDevice = cmbPreListenSoundDevice.SelectedIndex
        ' Runs only after all three device settings have been written.
        frmMain.SetSoundDevices()

        ' The list is semicolon-terminated, as the Options dialog writes it.
        Dim strFolder As String = ""
        ' The list is rebuilt from the box, so folders C:\A and D:\B give "C:\A;D:\B;".
        My.Settings.MediaFolders = ""
        For Each strItem As String In lstMediaFolders.Items
            My.Settings.MediaFolders &= strItem & ";"
            ' Each path is quoted and followed by a space, so a path containing spaces stays one
            ' command-line argument: "C:\A" "D:\B" .
            strFolder = strFolder & """" & strItem & """ "
        Next
        My.Settings.Save()

        ' The library import starts only when at least one folder is listed and the executable is
        ' in the startup folder. It is not waited for.
        If strFolder.Length > 0 And File.Exists(Path.Combine(Application.StartupPath, "MusicLibraryDatabase.exe")) Then
            Process.Start(Path.Combine(Application.StartupPath, "MusicLibraryDatabase.exe"), "/autoexit " & strFolder)
        End If
    End Sub
End Class
