''' <summary>
''' Shown when an unregistered copy quits; Register opens the registration page.
''' </summary>
Public Class frmUnregisteredQuit

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Try
            System.Diagnostics.Process.Start("http://www.softwarevendor.example/register")
        Catch ex As Exception
        End Try
        Me.Close()
    End Sub
End Class
