Imports System.Linq
Imports System.Windows.Forms
Imports AV_Mix_Master_3

''' <summary>
''' Tests the Options dialog against stored settings. Each test opens the dialog over a fresh
''' library through Options, drives its controls and its OK or Register button, then checks
''' My.Settings or the global settings file. Each setting a test changes is put back at its end. The
''' add-in test restores the global settings file byte for byte, even when an assertion fails.
''' </summary>
Public Class SettingsTests

    ' The Options dialog over a new library.
    Private Function Options(ByVal sName As String) As frmOptions
        ' NewLibrary runs before the dialog is created, so the dialog loads over that library
        ' rather than an earlier test's.
        NewLibrary(sName)
        Dim Dialog As New frmOptions
        ' Show is modeless, so it returns at once and the caller can go on setting controls and
        ' clicking buttons.
        Dialog.Show()
        Return Dialog
    End Function

    <Fact>
    Public Sub OptionChangedAndConfirmedIsKept()
        OnUiThread(Sub()
                       ' a sound device saved that is no longer there (the 10th of 2) is left unselected, the rest loaded
                       Dim Device As Integer = AV_Mix_Master_3.My.MySettings.Default.Player1AudioDevice
                       AV_Mix_Master_3.My.MySettings.Default.Player1AudioDevice = 9
                       Dim Dialog As frmOptions = Options("options")
                       ' SelectedIndex -1 means the combo shows no device at all, rather than
                       ' falling back to the first one.
                       Assert.Equal(-1, Dialog.cmbPlayer1SoundDevice.SelectedIndex)
                       Assert.Equal(AV_Mix_Master_3.My.MySettings.Default.Player2AudioDevice, Dialog.cmbPlayer2SoundDevice.SelectedIndex)
                       Dim Seconds As Integer = AV_Mix_Master_3.My.MySettings.Default.KioskShowTimeInSeconds + 7
                       Dialog.numKioskSeconds.Value = Seconds
                       Dialog.btnOK.PerformClick()
                       ' Reload discards in-memory values and rereads the stored ones, so the next
                       ' assertion holds only if OK actually saved the new seconds.
                       AV_Mix_Master_3.My.MySettings.Default.Reload()
                       Assert.Equal(Seconds, AV_Mix_Master_3.My.MySettings.Default.KioskShowTimeInSeconds)
                       AV_Mix_Master_3.My.MySettings.Default.Player1AudioDevice = Device
                       AV_Mix_Master_3.My.MySettings.Default.Save()
                   End Sub)
    End Sub

    <Fact>
    Public Sub AddInTickedOnItsPageIsStoredOnOK()
        OnUiThread(Sub()
                       Dim Before As String = AV_Mix_Master_3.My.MySettings.Default.AddinFolders
                       ' The whole file is kept as bytes and written back in Finally, so whatever
                       ' the dialog stores there is undone even when an assertion throws.
                       Dim Settings As Byte() = File.ReadAllBytes(GeneralFunctions.strGlobalSettings)
                       Try
                           Dim Dialog As frmOptions = Options("addins")
                           Dialog.tvSelectPanel.SelectedNode = Dialog.tvSelectPanel.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Add-Ins")
                           ' the reader that the build puts in the Add-ins folder
                           Assert.Equal({"SMSReader"}, Dialog.lstAddins.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray)
                           Dialog.lstAddins.SetItemChecked(0, True)
                           Dialog.btnOK.PerformClick()
                           ' Checked add-ins are stored as names, each followed by a semicolon;
                           ' with one ticked, the value is that name and one semicolon.
                           Assert.Equal("SMSReader;", AV_Mix_Master_3.My.MySettings.Default.AddinFolders)
                       Finally
                           AV_Mix_Master_3.My.MySettings.Default.AddinFolders = Before
                           AV_Mix_Master_3.My.MySettings.Default.Save()
                           File.WriteAllBytes(GeneralFunctions.strGlobalSettings, Settings)
                       End Try
                   End Sub)
    End Sub

    <Fact>
    Public Sub MadeUpKeyIsRefusedByTheRegistrationAndNothingStored()
        OnUiThread(Sub()
                       Dim Dialog As frmOptions = Options("register")
                       Dialog.tvSelectPanel.SelectedNode = Dialog.tvSelectPanel.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Registration")
                       ' The key stored before the attempt is read here, so the last checks can
                       ' show that a refused key leaves it unchanged.
                       Dim Key As String = GeneralFunctions.LoadGlobalSetting("Key")
                       Dialog.txtUserName.Text = "John Doe"
                       Dialog.txtUserEmail.Text = "john@example.org"
                       Dialog.txtUserKey.Text = "QUJDREVGR0hJSktMTU5PUA=="
                       Dim Refusal As String = Nothing
                       ' The handler runs on the message box the click brings up: it records the
                       ' box's caption and closes it with OK, so PerformClick can return.
                       Answer(Sub(Box)
                                  Refusal = Box.Text
                                  Box.DialogResult = DialogResult.OK
                              End Sub)
                       Dialog.btnRegister.PerformClick()
                       Assert.Equal("Error", Refusal)
                       Assert.True(Dialog.btnRegister.Enabled)
                       Dialog.Close()
                       ' Closing the dialog first makes sure the checks see what remains stored,
                       ' not just the dialog's fields.
                       Assert.False(GeneralFunctions.bIsUserRegistered)
                       Assert.Equal(Key, GeneralFunctions.LoadGlobalSetting("Key"))
                       Assert.NotEqual("QUJDREVGR0hJSktMTU5PUA==", AV_Mix_Master_3.My.MySettings.Default.UserKey)
                   End Sub)
    End Sub

End Class
