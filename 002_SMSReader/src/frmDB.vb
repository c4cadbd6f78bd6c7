Public Class frmDB

    Private Sub frmDB_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Me.UsersTableAdapter.Update(Me.UsersDataSet.Users)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmDB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.UsersTableAdapter.Fill(Me.UsersDataSet.Users)

    End Sub
End Class
