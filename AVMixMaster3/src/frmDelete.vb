''' <summary>
''' Shows which item is being deleted; Cancel asks the deleting loop to stop after the current
''' item.
''' </summary>
Public Class frmDelete
    Public IsCancelled As Boolean = False

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        IsCancelled = True
        btnCancel.Enabled = False
    End Sub
End Class
