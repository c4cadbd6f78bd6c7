<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImages
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImages))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.tsSearchText = New System.Windows.Forms.ToolStripComboBox
        Me.tsSearchGo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.lblInfo = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnUsePicture = New System.Windows.Forms.Button
        Me.picOrignal = New System.Windows.Forms.PictureBox
        Me.googlePicturesListView = New System.Windows.Forms.ListView
        Me.lowresImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.googleBackGroundWorker = New System.ComponentModel.BackgroundWorker
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.picOrignal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.tsSearchText, Me.tsSearchGo, Me.ToolStripSeparator2, Me.tsProgress, Me.lblInfo, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(459, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(65, 22)
        Me.ToolStripLabel1.Text = "Search For:"
        '
        'tsSearchText
        '
        Me.tsSearchText.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.tsSearchText.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.tsSearchText.Name = "tsSearchText"
        Me.tsSearchText.Size = New System.Drawing.Size(300, 25)
        '
        'tsSearchGo
        '
        Me.tsSearchGo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsSearchGo.Image = CType(resources.GetObject("tsSearchGo.Image"), System.Drawing.Image)
        Me.tsSearchGo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearchGo.Name = "tsSearchGo"
        Me.tsSearchGo.Size = New System.Drawing.Size(46, 22)
        Me.tsSearchGo.Text = "Search"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsProgress
        '
        Me.tsProgress.Name = "tsProgress"
        Me.tsProgress.Size = New System.Drawing.Size(100, 22)
        Me.tsProgress.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.tsProgress.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(22, 22)
        Me.lblInfo.Text = "     "
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.btnCancel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.btnUsePicture)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.picOrignal)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.googlePicturesListView)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(707, 379)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(707, 404)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(504, 245)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(200, 29)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnUsePicture
        '
        Me.btnUsePicture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUsePicture.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnUsePicture.Location = New System.Drawing.Point(504, 210)
        Me.btnUsePicture.Name = "btnUsePicture"
        Me.btnUsePicture.Size = New System.Drawing.Size(200, 29)
        Me.btnUsePicture.TabIndex = 2
        Me.btnUsePicture.Text = "Use Picture"
        Me.btnUsePicture.UseVisualStyleBackColor = True
        '
        'picOrignal
        '
        Me.picOrignal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picOrignal.Location = New System.Drawing.Point(504, 3)
        Me.picOrignal.Name = "picOrignal"
        Me.picOrignal.Size = New System.Drawing.Size(200, 200)
        Me.picOrignal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picOrignal.TabIndex = 1
        Me.picOrignal.TabStop = False
        '
        'googlePicturesListView
        '
        Me.googlePicturesListView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.googlePicturesListView.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.googlePicturesListView.LargeImageList = Me.lowresImageList
        Me.googlePicturesListView.Location = New System.Drawing.Point(0, 0)
        Me.googlePicturesListView.Name = "googlePicturesListView"
        Me.googlePicturesListView.Size = New System.Drawing.Size(498, 379)
        Me.googlePicturesListView.TabIndex = 0
        Me.googlePicturesListView.UseCompatibleStateImageBehavior = False
        '
        'lowresImageList
        '
        Me.lowresImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.lowresImageList.ImageSize = New System.Drawing.Size(100, 100)
        Me.lowresImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'BackgroundWorker1
        '
        '
        'googleBackGroundWorker
        '
        Me.googleBackGroundWorker.WorkerReportsProgress = True
        Me.googleBackGroundWorker.WorkerSupportsCancellation = True
        '
        'frmImages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(707, 404)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmImages"
        Me.ShowIcon = False
        Me.Text = "Images"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        CType(Me.picOrignal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsSearchGo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents googlePicturesListView As System.Windows.Forms.ListView
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents googleBackGroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents lowresImageList As System.Windows.Forms.ImageList
    Friend WithEvents picOrignal As System.Windows.Forms.PictureBox
    Friend WithEvents tsProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblInfo As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnUsePicture As System.Windows.Forms.Button
    Friend WithEvents tsSearchText As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
