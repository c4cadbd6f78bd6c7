<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreview
    Inherits AV_Mix_Master_3.GradientForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreview))
        Me.tsPreview = New System.Windows.Forms.ToolStrip
        Me.tsPlayNow = New System.Windows.Forms.ToolStripButton
        Me.tsPlayNext = New System.Windows.Forms.ToolStripButton
        Me.tsQueue = New System.Windows.Forms.ToolStripButton
        Me.tsQueueOnTop = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsEditTags = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.cmbTrack = New System.Windows.Forms.ToolStripComboBox
        Me.tsMenu = New System.Windows.Forms.ToolStripDropDownButton
        Me.OpenFileLocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.countTimer = New System.Windows.Forms.Timer(Me.components)
        Me.txtArtist = New System.Windows.Forms.TextBox
        Me.txtAlbum = New System.Windows.Forms.TextBox
        Me.txtGenre = New System.Windows.Forms.ComboBox
        Me.picAlbum = New System.Windows.Forms.PictureBox
        Me.btnAlbumArt = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnUndo = New System.Windows.Forms.Button
        Me.btnProperCase = New System.Windows.Forms.Button
        Me.LoadingCircle1 = New MRG.Controls.UI.LoadingCircle
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.UserRatings1 = New AV_Mix_Master_3.UserRatings
        Me.PlayerControl1 = New AV_Mix_Master_3.PlayerControl
        Me.btnSaveOK = New System.Windows.Forms.Button
        Me.tsPreview.SuspendLayout()
        CType(Me.picAlbum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsPreview
        '
        Me.tsPreview.BackColor = System.Drawing.Color.Transparent
        Me.tsPreview.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsPreview.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsPlayNow, Me.tsPlayNext, Me.tsQueue, Me.tsQueueOnTop, Me.ToolStripSeparator1, Me.tsEditTags, Me.ToolStripSeparator2, Me.ToolStripLabel1, Me.cmbTrack, Me.tsMenu})
        Me.tsPreview.Location = New System.Drawing.Point(0, 0)
        Me.tsPreview.Name = "tsPreview"
        Me.tsPreview.Size = New System.Drawing.Size(420, 25)
        Me.tsPreview.TabIndex = 8
        Me.tsPreview.Text = "ToolStrip1"
        '
        'tsPlayNow
        '
        Me.tsPlayNow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPlayNow.Image = My.Resources.ResourcesImages.PlayNowBlue
        Me.tsPlayNow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPlayNow.Name = "tsPlayNow"
        Me.tsPlayNow.Size = New System.Drawing.Size(23, 22)
        Me.tsPlayNow.Text = "Play Now"
        '
        'tsPlayNext
        '
        Me.tsPlayNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPlayNext.Image = My.Resources.ResourcesImages.ArrowLeft
        Me.tsPlayNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPlayNext.Name = "tsPlayNext"
        Me.tsPlayNext.Size = New System.Drawing.Size(23, 22)
        Me.tsPlayNext.Text = "Play Next"
        '
        'tsQueue
        '
        Me.tsQueue.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsQueue.Image = My.Resources.ResourcesImages.ArrowUp
        Me.tsQueue.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsQueue.Name = "tsQueue"
        Me.tsQueue.Size = New System.Drawing.Size(23, 22)
        Me.tsQueue.Text = "Queue"
        '
        'tsQueueOnTop
        '
        Me.tsQueueOnTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsQueueOnTop.Image = My.Resources.ResourcesImages.ArrowUp2
        Me.tsQueueOnTop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsQueueOnTop.Name = "tsQueueOnTop"
        Me.tsQueueOnTop.Size = New System.Drawing.Size(23, 22)
        Me.tsQueueOnTop.Text = "Queue On Top"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsEditTags
        '
        Me.tsEditTags.ForeColor = System.Drawing.Color.White
        Me.tsEditTags.Image = My.Resources.ResourcesImages.Edit3
        Me.tsEditTags.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsEditTags.Name = "tsEditTags"
        Me.tsEditTags.Size = New System.Drawing.Size(75, 22)
        Me.tsEditTags.Text = "Edit Tags"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(39, 22)
        Me.ToolStripLabel1.Text = "Track:"
        '
        'cmbTrack
        '
        Me.cmbTrack.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cmbTrack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrack.DropDownWidth = 200
        Me.cmbTrack.ForeColor = System.Drawing.Color.White
        Me.cmbTrack.Name = "cmbTrack"
        Me.cmbTrack.Size = New System.Drawing.Size(125, 25)
        '
        'tsMenu
        '
        Me.tsMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenFileLocationToolStripMenuItem})
        Me.tsMenu.Image = CType(resources.GetObject("tsMenu.Image"), System.Drawing.Image)
        Me.tsMenu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsMenu.Name = "tsMenu"
        Me.tsMenu.Size = New System.Drawing.Size(62, 22)
        Me.tsMenu.Text = "Options"
        '
        'OpenFileLocationToolStripMenuItem
        '
        Me.OpenFileLocationToolStripMenuItem.Name = "OpenFileLocationToolStripMenuItem"
        Me.OpenFileLocationToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.OpenFileLocationToolStripMenuItem.Text = "Open File Location"
        '
        'txtArtist
        '
        Me.txtArtist.Location = New System.Drawing.Point(54, 253)
        Me.txtArtist.Name = "txtArtist"
        Me.txtArtist.Size = New System.Drawing.Size(194, 22)
        Me.txtArtist.TabIndex = 0
        '
        'txtAlbum
        '
        Me.txtAlbum.Location = New System.Drawing.Point(54, 305)
        Me.txtAlbum.Name = "txtAlbum"
        Me.txtAlbum.Size = New System.Drawing.Size(194, 22)
        Me.txtAlbum.TabIndex = 2
        '
        'txtGenre
        '
        Me.txtGenre.FormattingEnabled = True
        Me.txtGenre.Items.AddRange(New Object() {"Pop", "Dance", "Dance Classics", "Disco", "Easy Listening", "Jazz", "Top 40"})
        Me.txtGenre.Location = New System.Drawing.Point(54, 331)
        Me.txtGenre.Name = "txtGenre"
        Me.txtGenre.Size = New System.Drawing.Size(194, 21)
        Me.txtGenre.TabIndex = 3
        '
        'picAlbum
        '
        Me.picAlbum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picAlbum.Location = New System.Drawing.Point(271, 253)
        Me.picAlbum.Name = "picAlbum"
        Me.picAlbum.Size = New System.Drawing.Size(140, 136)
        Me.picAlbum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAlbum.TabIndex = 7
        Me.picAlbum.TabStop = False
        '
        'btnAlbumArt
        '
        Me.btnAlbumArt.Location = New System.Drawing.Point(271, 395)
        Me.btnAlbumArt.Name = "btnAlbumArt"
        Me.btnAlbumArt.Size = New System.Drawing.Size(140, 23)
        Me.btnAlbumArt.TabIndex = 10
        Me.btnAlbumArt.Text = "Get Album Art..."
        Me.btnAlbumArt.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(15, 256)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Artist:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(15, 282)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Title:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(15, 308)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Album:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(15, 334)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Genre:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(15, 365)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Rating:"
        '
        'btnUndo
        '
        Me.btnUndo.Location = New System.Drawing.Point(18, 395)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(71, 23)
        Me.btnUndo.TabIndex = 6
        Me.btnUndo.Text = "Undo"
        Me.btnUndo.UseVisualStyleBackColor = True
        Me.btnUndo.Visible = False
        '
        'btnProperCase
        '
        Me.btnProperCase.Location = New System.Drawing.Point(172, 360)
        Me.btnProperCase.Name = "btnProperCase"
        Me.btnProperCase.Size = New System.Drawing.Size(76, 23)
        Me.btnProperCase.TabIndex = 4
        Me.btnProperCase.Text = "Clean Tags"
        Me.btnProperCase.UseVisualStyleBackColor = True
        '
        'LoadingCircle1
        '
        Me.LoadingCircle1.Active = False
        Me.LoadingCircle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LoadingCircle1.Color = System.Drawing.Color.DarkGray
        Me.LoadingCircle1.InnerCircleRadius = 18
        Me.LoadingCircle1.Location = New System.Drawing.Point(309, 292)
        Me.LoadingCircle1.Name = "LoadingCircle1"
        Me.LoadingCircle1.NumberSpoke = 36
        Me.LoadingCircle1.OuterCircleRadius = 24
        Me.LoadingCircle1.RotationSpeed = 100
        Me.LoadingCircle1.Size = New System.Drawing.Size(60, 60)
        Me.LoadingCircle1.SpokeThickness = 2
        Me.LoadingCircle1.TabIndex = 9
        Me.LoadingCircle1.Text = "LoadingCircle1"
        Me.LoadingCircle1.Visible = False
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(54, 279)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(194, 22)
        Me.txtTitle.TabIndex = 1
        '
        'UserRatings1
        '
        Me.UserRatings1.BackColor = System.Drawing.Color.Transparent
        Me.UserRatings1.IsRatingSelection = False
        Me.UserRatings1.Location = New System.Drawing.Point(54, 358)
        Me.UserRatings1.Name = "UserRatings1"
        Me.UserRatings1.RatingReturn = "Is At Least"
        Me.UserRatings1.RatingUserValue = CType(0, Short)
        Me.UserRatings1.RatingValue = CType(0, Short)
        Me.UserRatings1.Size = New System.Drawing.Size(112, 31)
        Me.UserRatings1.TabIndex = 5
        '
        'PlayerControl1
        '
        Me.PlayerControl1.BackColor = System.Drawing.Color.Transparent
        Me.PlayerControl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PlayerControl1.ForeColor = System.Drawing.Color.White
        Me.PlayerControl1.ID = 3
        Me.PlayerControl1.IsActive = False
        Me.PlayerControl1.IsAutoPlay = False
        Me.PlayerControl1.IsPartyMode = False
        Me.PlayerControl1.Location = New System.Drawing.Point(0, 28)
        Me.PlayerControl1.Name = "PlayerControl1"
        Me.PlayerControl1.PlayMode = 1
        Me.PlayerControl1.Size = New System.Drawing.Size(420, 219)
        Me.PlayerControl1.SoundDevice = 1
        Me.PlayerControl1.StartPlayOnLoad = False
        Me.PlayerControl1.TabIndex = 7
        Me.PlayerControl1.Volume = -1
        '
        'btnSaveOK
        '
        Me.btnSaveOK.Location = New System.Drawing.Point(95, 395)
        Me.btnSaveOK.Name = "btnSaveOK"
        Me.btnSaveOK.Size = New System.Drawing.Size(153, 23)
        Me.btnSaveOK.TabIndex = 16
        Me.btnSaveOK.Text = "Apply"
        Me.btnSaveOK.UseVisualStyleBackColor = True
        Me.btnSaveOK.Visible = False
        '
        'frmPreview
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(420, 430)
        Me.Controls.Add(Me.btnSaveOK)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.LoadingCircle1)
        Me.Controls.Add(Me.btnProperCase)
        Me.Controls.Add(Me.btnUndo)
        Me.Controls.Add(Me.btnAlbumArt)
        Me.Controls.Add(Me.picAlbum)
        Me.Controls.Add(Me.txtGenre)
        Me.Controls.Add(Me.txtAlbum)
        Me.Controls.Add(Me.txtArtist)
        Me.Controls.Add(Me.PlayerControl1)
        Me.Controls.Add(Me.tsPreview)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UserRatings1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "frmPreview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Preview"
        Me.TopMost = True
        Me.tsPreview.ResumeLayout(False)
        Me.tsPreview.PerformLayout()
        CType(Me.picAlbum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsPreview As System.Windows.Forms.ToolStrip
    Friend WithEvents countTimer As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PlayerControl1 As AV_Mix_Master_3.PlayerControl
    Friend WithEvents tsPlayNow As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsPlayNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsQueue As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsQueueOnTop As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsEditTags As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtArtist As System.Windows.Forms.TextBox
    Friend WithEvents txtAlbum As System.Windows.Forms.TextBox
    Friend WithEvents txtGenre As System.Windows.Forms.ComboBox
    Friend WithEvents UserRatings1 As AV_Mix_Master_3.UserRatings
    Friend WithEvents picAlbum As System.Windows.Forms.PictureBox
    Friend WithEvents btnAlbumArt As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents btnProperCase As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmbTrack As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsMenu As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents OpenFileLocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadingCircle1 As MRG.Controls.UI.LoadingCircle
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveOK As System.Windows.Forms.Button
End Class
