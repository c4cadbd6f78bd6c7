''' <summary>
''' Builds a request line from the dialog's boxes and inserts it at the front of Form1.sSearchItems,
''' then closes the dialog. Nothing is added when TextBox2 is empty. For example, "song", "bob" and
''' "hi" become "song user bob text hi".
''' </summary>
Public Class frmSendRequest

    Private Sub btnRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRequest.Click
        Dim sRequest As String = ""
        If TextBox2.Text.Length > 0 Then
            sRequest = TextBox2.Text
            If TextBox1.Text.Length > 0 Then
                sRequest = sRequest & " user " & TextBox1.Text
            End If
            If TextBox3.Text.Length > 0 Then
                sRequest = sRequest & " text " & TextBox3.Text
            End If
            Form1.sSearchItems.Insert(0, sRequest)
        End If
        Me.Close()
    End Sub

    Private Sub frmSendRequest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox3.Text = sDefaultText
        TextBox1.Text = "SMSUser"
    End Sub
End Class
