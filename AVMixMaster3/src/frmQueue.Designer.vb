<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQueue
    Inherits GradientForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.WMP = New AV_Mix_Master_3.PlayerControl()
        Me.tsQueue = New System.Windows.Forms.ToolStrip()
        Me.tsFadeInNow = New System.Windows.Forms.ToolStripButton()
        Me.tsQueueOnTop = New System.Windows.Forms.ToolStripButton()
        Me.tsPlayNext = New System.Windows.Forms.ToolStripButton()
        Me.tsQueueLast = New System.Windows.Forms.ToolStripButton()
        Me.tsQueue.SuspendLayout()
        Me.SuspendLayout()
        '
        'WMP
        '
        Me.WMP.BackColor = System.Drawing.Color.Transparent
        Me.WMP.ForeColor = System.Drawing.Color.White
        Me.WMP.ID = 0
        Me.WMP.IsActive = False
        Me.WMP.IsAutoPlay = False
        Me.WMP.IsPartyMode = False
        Me.WMP.Location = New System.Drawing.Point(137, 0)
        Me.WMP.Name = "WMP"
        Me.WMP.PlayMode = 1
        Me.WMP.Size = New System.Drawing.Size(495, 249)
        Me.WMP.SoundDevice = 1
        Me.WMP.StartPlayOnLoad = False
        Me.WMP.TabIndex = 0
        Me.WMP.Volume = -1
        '
        'tsQueue
        '
        Me.tsQueue.AutoSize = False
        Me.tsQueue.BackColor = System.Drawing.Color.Transparent
        Me.tsQueue.Dock = System.Windows.Forms.DockStyle.Left
        Me.tsQueue.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsQueue.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsQueue.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsFadeInNow, Me.tsQueueOnTop, Me.tsPlayNext, Me.tsQueueLast})
        Me.tsQueue.Location = New System.Drawing.Point(0, 0)
        Me.tsQueue.Name = "tsQueue"
        Me.tsQueue.Size = New System.Drawing.Size(134, 254)
        Me.tsQueue.TabIndex = 1
        Me.tsQueue.Text = "ToolStrip1"
        '
        'tsFadeInNow
        '
        Me.tsFadeInNow.ForeColor = System.Drawing.Color.White
        Me.tsFadeInNow.Image = My.Resources.ResourcesImages.PlayNowBlue
        Me.tsFadeInNow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsFadeInNow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsFadeInNow.Name = "tsFadeInNow"
        Me.tsFadeInNow.Size = New System.Drawing.Size(132, 36)
        Me.tsFadeInNow.Text = "Fade In Now"
        Me.tsFadeInNow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsQueueOnTop
        '
        Me.tsQueueOnTop.ForeColor = System.Drawing.Color.White
        Me.tsQueueOnTop.Image = My.Resources.ResourcesImages.ArrowUp2
        Me.tsQueueOnTop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsQueueOnTop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsQueueOnTop.Name = "tsQueueOnTop"
        Me.tsQueueOnTop.Size = New System.Drawing.Size(132, 36)
        Me.tsQueueOnTop.Text = "Queue On Top"
        Me.tsQueueOnTop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsPlayNext
        '
        Me.tsPlayNext.ForeColor = System.Drawing.Color.White
        Me.tsPlayNext.Image = My.Resources.ResourcesImages.ArrowLeft
        Me.tsPlayNext.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsPlayNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPlayNext.Name = "tsPlayNext"
        Me.tsPlayNext.Size = New System.Drawing.Size(132, 36)
        Me.tsPlayNext.Text = "Play Next"
        Me.tsPlayNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsQueueLast
        '
        Me.tsQueueLast.ForeColor = System.Drawing.Color.White
        Me.tsQueueLast.Image = My.Resources.ResourcesImages.ArrowUp
        Me.tsQueueLast.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsQueueLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsQueueLast.Name = "tsQueueLast"
        Me.tsQueueLast.Size = New System.Drawing.Size(132, 36)
        Me.tsQueueLast.Text = "Queue"
        Me.tsQueueLast.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmQueue
        '
        Me.ClientSize = New System.Drawing.Size(631, 254)
        Me.Controls.Add(Me.tsQueue)
        Me.Controls.Add(Me.WMP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmQueue"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Queue Item"
        Me.TopMost = True
        Me.tsQueue.ResumeLayout(False)
        Me.tsQueue.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WMP As AV_Mix_Master_3.PlayerControl
    Friend WithEvents tsQueue As System.Windows.Forms.ToolStrip
    Friend WithEvents tsQueueOnTop As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsFadeInNow As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsPlayNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsQueueLast As System.Windows.Forms.ToolStripButton
End Class
