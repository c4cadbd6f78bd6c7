''' <summary>
''' Extended search: artist, title and album boxes, or one of the saved AutoFill queries, whose
''' node Tag holds its SQL.
''' </summary>
Public Class frmSearchThorough

    Private Sub frmSearchThorough_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lstQueries.Nodes.Clear()
        For Each entry As GeneralFunctions.AutoFillEntry In GeneralFunctions.AutoFillArray
            lstQueries.Nodes.Add(entry.GetName).Tag = entry.GetSQL
        Next
        ' No node is chosen until the user picks one, so the typed fields are used by default.
        lstQueries.SelectedNode = Nothing
        txtArtist.Select()
    End Sub

    Private Sub lstQueries_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles lstQueries.NodeMouseDoubleClick
        lstQueries.SelectedNode = e.Node
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ' Typing into a box means the typed fields are searched, not a saved query.
    Private Sub txtFields_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArtist.TextChanged, txtTitle.TextChanged, txtAlbum.TextChanged
        lstQueries.SelectedNode = Nothing
    End Sub
End Class
