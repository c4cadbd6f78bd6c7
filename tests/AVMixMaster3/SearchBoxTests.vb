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

            ' Typed words and Go search the titles and artists, also a first word that only begins with a command (year)
            ' and a BPM command given text; the results in random order, then Sort Descending, stay listed
            NewLibrary("searchbox", "Yearly Report", "Bpm Abc")
            For Each sTyped As String In {"yearly report", "bpm abc"}
                Box.Text = sTyped
                Panel.txtSearchInfo.Text = ""
                Panel.tsSearchCommandGo.PerformClick()
                WaitFor(Function() Panel.txtSearchInfo.Text = "1 item(s) found")
                Assert.Equal(sTyped, Panel.lvSearch.Items(0).SubItems(1).Text.ToLower)
            Next
            Panel.RandomOnToolStripMenuItem.PerformClick()
            Panel.SortDescendingToolStripMenuItem.PerformClick()
            Assert.Equal(1, Panel.lvSearch.VirtualListSize)
        End Using
    End Sub

End Class
