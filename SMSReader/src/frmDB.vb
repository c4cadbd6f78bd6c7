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
        ' Mono's grid misses rows that come after it bound to the empty table (and keeps a new row of its own): bind again
        Me.UsersBindingSource.CancelEdit()
        Me.DataGridView1.DataSource = Nothing
        Me.DataGridView1.DataSource = Me.UsersBindingSource

    End Sub
End Class
