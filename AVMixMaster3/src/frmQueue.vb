''' <summary>
''' Previews one list entry before it is queued. Setting MusicItem loads the entry's tags into the
''' WMP player, paused, and titles the window. Each button then passes the same item to frmMain in
''' its own way and closes, which stops and releases the media.
''' </summary>
Public Class frmQueue
    Dim lvItem As ListViewItem
    Dim cTag As GeneralFunctions.Tags
    Property MusicItem() As ListViewItem
        Get
            Return lvItem
        End Get
        Set(ByVal value As ListViewItem)
            lvItem = value
            ' Assigning the item starts the preview, so callers only set this property.
            QueueNewItem()
        End Set
    End Property
    Public Sub QueueNewItem()
        If lvItem Is Nothing Then Return
        ' The item's Tag string carries its tag data.
        cTag = New GeneralFunctions.Tags(CStr(lvItem.Tag))
        Text = cTag.Title
        WMP.NewMedia(cTag)
        WMP.PauseNow()
        WMP.Zoom()
        WMP.ShowFX()
    End Sub
    Private Sub frmQueue_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A dialog shown with ShowDialog is only hidden by closing, so this instance is reused for
        ' the next preview; each button's Close call therefore stops and releases the media.
        WMP.StopNow()
        WMP.ReleaseMedia()
    End Sub
    Private Sub tsFadeInNow_Click(sender As System.Object, e As System.EventArgs) Handles tsFadeInNow.Click
        frmMain.PlayNext(lvItem)
        ' Placing the item next and then triggering the mixer skip moves playback straight to it.
        frmMain.btnMixerSkipPerformClick()
        Me.Close()
    End Sub

    Private Sub tsQueueOnTop_Click(sender As System.Object, e As System.EventArgs) Handles tsQueueOnTop.Click
        frmMain.QueueOnTop(lvItem)
        Me.Close()
    End Sub

    Private Sub tsPlayNext_Click(sender As System.Object, e As System.EventArgs) Handles tsPlayNext.Click
        frmMain.PlayNext(lvItem)
        Me.Close()
    End Sub

    Private Sub tsQueueLast_Click(sender As System.Object, e As System.EventArgs) Handles tsQueueLast.Click
        ' Queue accepts an array, so the single item is wrapped.
        Dim lvItems() As ListViewItem = {lvItem}
        frmMain.Queue(lvItems)
        Me.Close()
    End Sub
End Class
