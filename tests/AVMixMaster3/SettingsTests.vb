Imports System.Linq
Imports System.Windows.Forms
Imports AV_Mix_Master_3

Public Class SettingsTests

    ' The Options dialog over a new library, with the Add-ins folder that an installed program has beside it (its Add-ins page lists it).
    Private Function Options(ByVal sName As String) As frmOptions
        NewLibrary(sName)
        Directory.CreateDirectory(Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "Add-ins"))
        Dim Dialog As New frmOptions
        Dialog.Show()
        Return Dialog
    End Function

    <Fact>
    Public Sub OptionChangedAndConfirmedIsKept()
        OnUiThread(Sub()
                       Dim Dialog As frmOptions = Options("options")
                       Dim Seconds As Integer = AV_Mix_Master_3.My.MySettings.Default.KioskShowTimeInSeconds + 7
                       Dialog.numKioskSeconds.Value = Seconds
                       Dialog.btnOK.PerformClick()
                       AV_Mix_Master_3.My.MySettings.Default.Reload()
                       Assert.Equal(Seconds, AV_Mix_Master_3.My.MySettings.Default.KioskShowTimeInSeconds)
                   End Sub)
    End Sub

    <Fact>
    Public Sub MadeUpKeyIsRefusedByTheRegistrationAndNothingStored()
        OnUiThread(Sub()
                       Dim Dialog As frmOptions = Options("register")
                       Dialog.tvSelectPanel.SelectedNode = Dialog.tvSelectPanel.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Registration")
                       Dim Key As String = GeneralFunctions.LoadGlobalSetting("Key")
                       Dialog.txtUserName.Text = "John Doe"
                       Dialog.txtUserEmail.Text = "john@example.org"
                       Dialog.txtUserKey.Text = "QUJDREVGR0hJSktMTU5PUA=="
                       Dim Refusal As String = Nothing
                       Answer(Sub(Box)
                                  Refusal = Box.Text
                                  Box.DialogResult = DialogResult.OK
                              End Sub)
                       Dialog.btnRegister.PerformClick()
                       Assert.Equal("Error", Refusal)
                       Assert.True(Dialog.btnRegister.Enabled)
                       Dialog.Close()
                       Assert.False(GeneralFunctions.bIsUserRegistered)
                       Assert.Equal(Key, GeneralFunctions.LoadGlobalSetting("Key"))
                       Assert.NotEqual("QUJDREVGR0hJSktMTU5PUA==", AV_Mix_Master_3.My.MySettings.Default.UserKey)
                   End Sub)
    End Sub

End Class
