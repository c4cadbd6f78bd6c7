''' <summary>
''' Form holding FullMediaPanel. A user close only hides it so it can be reused, while other close
''' reasons proceed. Loading applies cLVBackColor and calls ShowMediaLib.
''' </summary>
Public Class frmMediaTreeView

    Private Sub frmMediaTreeView_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub frmMediaTreeView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cLVBackColor
        Me.FullMediaPanel.ShowMediaLib()
    End Sub

End Class
