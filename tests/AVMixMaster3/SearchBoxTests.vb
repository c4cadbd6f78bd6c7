Imports System.Reflection
Imports System.Windows.Forms
Imports AV_Mix_Master_3

Public Class SearchBoxTests

    <Fact>
    Public Sub SearchBoxKeepsItsWidthAndAClickInItClearsTheCue()
        Using Host As New Form With {.Size = New Drawing.Size(800, 400)}
            Dim Panel As New frmMediaListView With {.Dock = DockStyle.Fill}
            Host.Controls.Add(Panel)
            Host.Show()
            Application.DoEvents()
            Dim Box As TextBox = Panel.tsSearchText.TextBox
            Assert.Equal("Type Artist or Title...", Box.Text)
            Assert.Equal(120, Box.Width)
            Assert.Equal(Panel.tsSearchText.Bounds.Left, Box.Left)

            GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            Assert.Equal("", Box.Text)
            Assert.False(Box.Font.Italic)
        End Using
    End Sub

End Class
