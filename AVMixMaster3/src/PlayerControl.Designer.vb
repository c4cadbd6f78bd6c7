Partial Class PlayerControl
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.panelActive = New System.Windows.Forms.Panel()
        Me.lblSongInfo = New System.Windows.Forms.Label()
        Me.panelSongInfo = New System.Windows.Forms.Panel()
        Me.panelLinks = New System.Windows.Forms.Panel()
        Me.panelSearchInfo_Artist = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_linkTitle = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_linkAlbumName = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_Genre = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_General = New System.Windows.Forms.LinkLabel()
        Me.ratEffectiveRating = New AV_Mix_Master_3.UserRatings()
        Me.panelSearchInfo_Year = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_bpm = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_Suggest = New System.Windows.Forms.Button()
        Me.panelSearchInfo_picAlbum = New System.Windows.Forms.PictureBox()
        Me.panelFX = New System.Windows.Forms.Panel()
        Me.chkFlanger = New System.Windows.Forms.CheckBox()
        Me.chkRotate = New System.Windows.Forms.CheckBox()
        Me.chkEcho = New System.Windows.Forms.CheckBox()
        Me.chkSwap = New System.Windows.Forms.CheckBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSpeedMinus = New System.Windows.Forms.Button()
        Me.tbTempo = New EConTech.Windows.MACUI.MACTrackBar()
        Me.btnSpeedPlus = New System.Windows.Forms.Button()
        Me.btnTempoReset = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnPitchMinus = New System.Windows.Forms.Button()
        Me.tbPitch = New EConTech.Windows.MACUI.MACTrackBar()
        Me.btnPitchPlus = New System.Windows.Forms.Button()
        Me.btnPitchReset = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnVolumeMinus = New System.Windows.Forms.Button()
        Me.tbGain = New EConTech.Windows.MACUI.MACTrackBar()
        Me.btnVolumePlus = New System.Windows.Forms.Button()
        Me.btnGainReset = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbMarkers = New System.Windows.Forms.ComboBox()
        Me.btnSetMarker = New System.Windows.Forms.Button()
        Me.btnMarkerGoTo = New System.Windows.Forms.Button()
        Me.btnMarkerRemove = New System.Windows.Forms.Button()
        Me.panelBass = New System.Windows.Forms.Panel()
        Me.PictureBoxWave = New System.Windows.Forms.PictureBox()
        Me.picBusy = New System.Windows.Forms.PictureBox()
        Me.ledLeft = New LEDMeterLIB.VuMeter()
        Me.ledRight = New LEDMeterLIB.VuMeter()
        Me.btnPlay = New System.Windows.Forms.Button()
        Me.btnCue = New System.Windows.Forms.Button()
        Me.btnEject = New System.Windows.Forms.Button()
        Me.picPlayPauseBusy = New System.Windows.Forms.PictureBox()
        Me.picCueAnimated = New System.Windows.Forms.PictureBox()
        Me.lblCountDown = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblBPM = New System.Windows.Forms.Label()
        Me.ledBeat = New LEDMeterLIB.VuMeter()
        Me.btnFX = New System.Windows.Forms.Button()
        Me.btnHeadset = New System.Windows.Forms.Button()
        Me.btnSoundMin = New System.Windows.Forms.Button()
        Me.tbVolume = New EConTech.Windows.MACUI.MACTrackBar()
        Me.btnSoundPlus = New System.Windows.Forms.Button()
        Me.picVideo = New System.Windows.Forms.PictureBox()
        Me.contextPlayer = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MusicEffectsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DynamicGainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GainOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoftGainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediumGainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HardGainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextMarkers = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertCueMarkerMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertFadeOutMarkerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertEndMarkerPermanentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertMixInMarkerPermanentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertMixOutMarkerPermanentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoveMarkersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetMarkersToDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panelActive.SuspendLayout()
        Me.panelSongInfo.SuspendLayout()
        Me.panelLinks.SuspendLayout()
        CType(Me.panelSearchInfo_picAlbum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFX.SuspendLayout()
        Me.panelBass.SuspendLayout()
        CType(Me.PictureBoxWave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBusy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPlayPauseBusy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCueAnimated, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.contextPlayer.SuspendLayout()
        Me.contextMarkers.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelActive
        '
        Me.panelActive.BackColor = System.Drawing.Color.Transparent
        Me.panelActive.Controls.Add(Me.lblSongInfo)
        Me.panelActive.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelActive.Location = New System.Drawing.Point(0, 0)
        Me.panelActive.Name = "panelActive"
        Me.panelActive.Size = New System.Drawing.Size(421, 28)
        Me.panelActive.TabIndex = 0
        '
        'lblSongInfo
        '
        Me.lblSongInfo.AutoEllipsis = True
        Me.lblSongInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblSongInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSongInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSongInfo.ForeColor = System.Drawing.Color.White
        Me.lblSongInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblSongInfo.Name = "lblSongInfo"
        Me.lblSongInfo.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lblSongInfo.Size = New System.Drawing.Size(421, 28)
        Me.lblSongInfo.TabIndex = 0
        Me.lblSongInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSongInfo.UseMnemonic = False
        '
        'panelSongInfo
        '
        Me.panelSongInfo.BackColor = System.Drawing.Color.Transparent
        Me.panelSongInfo.Controls.Add(Me.panelLinks)
        Me.panelSongInfo.Controls.Add(Me.panelSearchInfo_picAlbum)
        Me.panelSongInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelSongInfo.Location = New System.Drawing.Point(0, 28)
        Me.panelSongInfo.Name = "panelSongInfo"
        Me.panelSongInfo.Size = New System.Drawing.Size(421, 79)
        Me.panelSongInfo.TabIndex = 1
        '
        'panelLinks
        '
        Me.panelLinks.BackColor = System.Drawing.Color.Transparent
        Me.panelLinks.Controls.Add(Me.panelSearchInfo_Artist)
        Me.panelLinks.Controls.Add(Me.panelSearchInfo_linkTitle)
        Me.panelLinks.Controls.Add(Me.panelSearchInfo_linkAlbumName)
        Me.panelLinks.Controls.Add(Me.panelSearchInfo_Genre)
        Me.panelLinks.Controls.Add(Me.panelSearchInfo_General)
        Me.panelLinks.Controls.Add(Me.ratEffectiveRating)
        Me.panelLinks.Controls.Add(Me.panelSearchInfo_Year)
        Me.panelLinks.Controls.Add(Me.panelSearchInfo_bpm)
        Me.panelLinks.Controls.Add(Me.panelSearchInfo_Suggest)
        Me.panelLinks.Location = New System.Drawing.Point(84, 2)
        Me.panelLinks.Name = "panelLinks"
        Me.panelLinks.Size = New System.Drawing.Size(336, 75)
        Me.panelLinks.TabIndex = 1
        '
        'panelSearchInfo_Artist
        '
        Me.panelSearchInfo_Artist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearchInfo_Artist.AutoEllipsis = True
        Me.panelSearchInfo_Artist.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_Artist.ForeColor = System.Drawing.Color.White
        Me.panelSearchInfo_Artist.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.panelSearchInfo_Artist.LinkColor = System.Drawing.Color.White
        Me.panelSearchInfo_Artist.Location = New System.Drawing.Point(0, 0)
        Me.panelSearchInfo_Artist.Name = "panelSearchInfo_Artist"
        Me.panelSearchInfo_Artist.Size = New System.Drawing.Size(216, 15)
        Me.panelSearchInfo_Artist.TabIndex = 0
        Me.panelSearchInfo_Artist.UseMnemonic = False
        '
        'panelSearchInfo_linkTitle
        '
        Me.panelSearchInfo_linkTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearchInfo_linkTitle.AutoEllipsis = True
        Me.panelSearchInfo_linkTitle.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_linkTitle.ForeColor = System.Drawing.Color.White
        Me.panelSearchInfo_linkTitle.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.panelSearchInfo_linkTitle.LinkColor = System.Drawing.Color.White
        Me.panelSearchInfo_linkTitle.Location = New System.Drawing.Point(0, 15)
        Me.panelSearchInfo_linkTitle.Name = "panelSearchInfo_linkTitle"
        Me.panelSearchInfo_linkTitle.Size = New System.Drawing.Size(216, 15)
        Me.panelSearchInfo_linkTitle.TabIndex = 1
        Me.panelSearchInfo_linkTitle.UseMnemonic = False
        '
        'panelSearchInfo_linkAlbumName
        '
        Me.panelSearchInfo_linkAlbumName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearchInfo_linkAlbumName.AutoEllipsis = True
        Me.panelSearchInfo_linkAlbumName.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_linkAlbumName.ForeColor = System.Drawing.Color.White
        Me.panelSearchInfo_linkAlbumName.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.panelSearchInfo_linkAlbumName.LinkColor = System.Drawing.Color.White
        Me.panelSearchInfo_linkAlbumName.Location = New System.Drawing.Point(0, 30)
        Me.panelSearchInfo_linkAlbumName.Name = "panelSearchInfo_linkAlbumName"
        Me.panelSearchInfo_linkAlbumName.Size = New System.Drawing.Size(216, 15)
        Me.panelSearchInfo_linkAlbumName.TabIndex = 2
        Me.panelSearchInfo_linkAlbumName.UseMnemonic = False
        '
        'panelSearchInfo_Genre
        '
        Me.panelSearchInfo_Genre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearchInfo_Genre.AutoEllipsis = True
        Me.panelSearchInfo_Genre.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_Genre.ForeColor = System.Drawing.Color.White
        Me.panelSearchInfo_Genre.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.panelSearchInfo_Genre.LinkColor = System.Drawing.Color.White
        Me.panelSearchInfo_Genre.Location = New System.Drawing.Point(0, 45)
        Me.panelSearchInfo_Genre.Name = "panelSearchInfo_Genre"
        Me.panelSearchInfo_Genre.Size = New System.Drawing.Size(216, 15)
        Me.panelSearchInfo_Genre.TabIndex = 3
        Me.panelSearchInfo_Genre.UseMnemonic = False
        '
        'panelSearchInfo_General
        '
        Me.panelSearchInfo_General.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearchInfo_General.AutoEllipsis = True
        Me.panelSearchInfo_General.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_General.ForeColor = System.Drawing.Color.White
        Me.panelSearchInfo_General.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.panelSearchInfo_General.LinkColor = System.Drawing.Color.White
        Me.panelSearchInfo_General.Location = New System.Drawing.Point(0, 60)
        Me.panelSearchInfo_General.Name = "panelSearchInfo_General"
        Me.panelSearchInfo_General.Size = New System.Drawing.Size(216, 15)
        Me.panelSearchInfo_General.TabIndex = 4
        Me.panelSearchInfo_General.UseMnemonic = False
        '
        'ratEffectiveRating
        '
        Me.ratEffectiveRating.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ratEffectiveRating.BackColor = System.Drawing.Color.Transparent
        Me.ratEffectiveRating.IsRatingSelection = CType(False, Object)
        Me.ratEffectiveRating.Location = New System.Drawing.Point(222, 0)
        Me.ratEffectiveRating.Name = "ratEffectiveRating"
        Me.ratEffectiveRating.RatingReturn = "Is At Least"
        Me.ratEffectiveRating.RatingUserValue = CType(0, Short)
        Me.ratEffectiveRating.RatingValue = CType(0, Short)
        Me.ratEffectiveRating.Size = New System.Drawing.Size(112, 23)
        Me.ratEffectiveRating.TabIndex = 5
        '
        'panelSearchInfo_Year
        '
        Me.panelSearchInfo_Year.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearchInfo_Year.AutoSize = True
        Me.panelSearchInfo_Year.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_Year.ForeColor = System.Drawing.Color.White
        Me.panelSearchInfo_Year.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.panelSearchInfo_Year.LinkColor = System.Drawing.Color.White
        Me.panelSearchInfo_Year.Location = New System.Drawing.Point(222, 26)
        Me.panelSearchInfo_Year.Name = "panelSearchInfo_Year"
        Me.panelSearchInfo_Year.Size = New System.Drawing.Size(0, 13)
        Me.panelSearchInfo_Year.TabIndex = 6
        Me.panelSearchInfo_Year.UseMnemonic = False
        '
        'panelSearchInfo_bpm
        '
        Me.panelSearchInfo_bpm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearchInfo_bpm.AutoSize = True
        Me.panelSearchInfo_bpm.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_bpm.ForeColor = System.Drawing.Color.White
        Me.panelSearchInfo_bpm.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.panelSearchInfo_bpm.LinkColor = System.Drawing.Color.White
        Me.panelSearchInfo_bpm.Location = New System.Drawing.Point(262, 26)
        Me.panelSearchInfo_bpm.Name = "panelSearchInfo_bpm"
        Me.panelSearchInfo_bpm.Size = New System.Drawing.Size(0, 13)
        Me.panelSearchInfo_bpm.TabIndex = 7
        Me.panelSearchInfo_bpm.UseMnemonic = False
        '
        'panelSearchInfo_Suggest
        '
        Me.panelSearchInfo_Suggest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearchInfo_Suggest.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_Suggest.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SlateBlue
        Me.panelSearchInfo_Suggest.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Blue
        Me.panelSearchInfo_Suggest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.panelSearchInfo_Suggest.ForeColor = System.Drawing.Color.Cyan
        Me.panelSearchInfo_Suggest.Location = New System.Drawing.Point(259, 50)
        Me.panelSearchInfo_Suggest.Name = "panelSearchInfo_Suggest"
        Me.panelSearchInfo_Suggest.Size = New System.Drawing.Size(75, 23)
        Me.panelSearchInfo_Suggest.TabIndex = 8
        Me.panelSearchInfo_Suggest.Text = "Suggest"
        Me.panelSearchInfo_Suggest.UseVisualStyleBackColor = False
        '
        'panelSearchInfo_picAlbum
        '
        Me.panelSearchInfo_picAlbum.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_picAlbum.Cursor = System.Windows.Forms.Cursors.Hand
        Me.panelSearchInfo_picAlbum.Location = New System.Drawing.Point(4, 2)
        Me.panelSearchInfo_picAlbum.Name = "panelSearchInfo_picAlbum"
        Me.panelSearchInfo_picAlbum.Size = New System.Drawing.Size(75, 75)
        Me.panelSearchInfo_picAlbum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.panelSearchInfo_picAlbum.TabIndex = 0
        Me.panelSearchInfo_picAlbum.TabStop = False
        '
        'panelFX
        '
        Me.panelFX.BackColor = System.Drawing.Color.Transparent
        Me.panelFX.Controls.Add(Me.chkFlanger)
        Me.panelFX.Controls.Add(Me.chkRotate)
        Me.panelFX.Controls.Add(Me.chkEcho)
        Me.panelFX.Controls.Add(Me.chkSwap)
        Me.panelFX.Controls.Add(Me.btnExit)
        Me.panelFX.Controls.Add(Me.Label3)
        Me.panelFX.Controls.Add(Me.btnSpeedMinus)
        Me.panelFX.Controls.Add(Me.tbTempo)
        Me.panelFX.Controls.Add(Me.btnSpeedPlus)
        Me.panelFX.Controls.Add(Me.btnTempoReset)
        Me.panelFX.Controls.Add(Me.Label2)
        Me.panelFX.Controls.Add(Me.btnPitchMinus)
        Me.panelFX.Controls.Add(Me.tbPitch)
        Me.panelFX.Controls.Add(Me.btnPitchPlus)
        Me.panelFX.Controls.Add(Me.btnPitchReset)
        Me.panelFX.Controls.Add(Me.Label1)
        Me.panelFX.Controls.Add(Me.btnVolumeMinus)
        Me.panelFX.Controls.Add(Me.tbGain)
        Me.panelFX.Controls.Add(Me.btnVolumePlus)
        Me.panelFX.Controls.Add(Me.btnGainReset)
        Me.panelFX.Controls.Add(Me.Label4)
        Me.panelFX.Controls.Add(Me.cmbMarkers)
        Me.panelFX.Controls.Add(Me.btnSetMarker)
        Me.panelFX.Controls.Add(Me.btnMarkerGoTo)
        Me.panelFX.Controls.Add(Me.btnMarkerRemove)
        Me.panelFX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelFX.Location = New System.Drawing.Point(0, 28)
        Me.panelFX.Name = "panelFX"
        Me.panelFX.Size = New System.Drawing.Size(421, 79)
        Me.panelFX.TabIndex = 2
        Me.panelFX.Visible = False
        '
        'chkFlanger
        '
        Me.chkFlanger.AutoSize = True
        Me.chkFlanger.BackColor = System.Drawing.Color.Transparent
        Me.chkFlanger.ForeColor = System.Drawing.Color.White
        Me.chkFlanger.Location = New System.Drawing.Point(4, 2)
        Me.chkFlanger.Name = "chkFlanger"
        Me.chkFlanger.Size = New System.Drawing.Size(62, 17)
        Me.chkFlanger.TabIndex = 0
        Me.chkFlanger.Text = "Flanger"
        Me.chkFlanger.UseVisualStyleBackColor = False
        '
        'chkRotate
        '
        Me.chkRotate.AutoSize = True
        Me.chkRotate.BackColor = System.Drawing.Color.Transparent
        Me.chkRotate.ForeColor = System.Drawing.Color.White
        Me.chkRotate.Location = New System.Drawing.Point(72, 2)
        Me.chkRotate.Name = "chkRotate"
        Me.chkRotate.Size = New System.Drawing.Size(58, 17)
        Me.chkRotate.TabIndex = 1
        Me.chkRotate.Text = "Rotate"
        Me.chkRotate.UseVisualStyleBackColor = False
        '
        'chkEcho
        '
        Me.chkEcho.AutoSize = True
        Me.chkEcho.BackColor = System.Drawing.Color.Transparent
        Me.chkEcho.ForeColor = System.Drawing.Color.White
        Me.chkEcho.Location = New System.Drawing.Point(136, 2)
        Me.chkEcho.Name = "chkEcho"
        Me.chkEcho.Size = New System.Drawing.Size(51, 17)
        Me.chkEcho.TabIndex = 2
        Me.chkEcho.Text = "Echo"
        Me.chkEcho.UseVisualStyleBackColor = False
        '
        'chkSwap
        '
        Me.chkSwap.AutoSize = True
        Me.chkSwap.BackColor = System.Drawing.Color.Transparent
        Me.chkSwap.ForeColor = System.Drawing.Color.White
        Me.chkSwap.Location = New System.Drawing.Point(193, 2)
        Me.chkSwap.Name = "chkSwap"
        Me.chkSwap.Size = New System.Drawing.Size(70, 17)
        Me.chkSwap.TabIndex = 3
        Me.chkSwap.Text = "Swap L/R"
        Me.chkSwap.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.BackColor = System.Drawing.Color.Transparent
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(370, 0)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(48, 22)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Close"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(2, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Tempo"
        '
        'btnSpeedMinus
        '
        Me.btnSpeedMinus.BackColor = System.Drawing.Color.Transparent
        Me.btnSpeedMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSpeedMinus.ForeColor = System.Drawing.Color.White
        Me.btnSpeedMinus.Location = New System.Drawing.Point(44, 23)
        Me.btnSpeedMinus.Name = "btnSpeedMinus"
        Me.btnSpeedMinus.Size = New System.Drawing.Size(22, 22)
        Me.btnSpeedMinus.TabIndex = 6
        Me.btnSpeedMinus.Text = "-"
        Me.btnSpeedMinus.UseVisualStyleBackColor = False
        '
        'tbTempo
        '
        Me.tbTempo.BackColor = System.Drawing.Color.Transparent
        Me.tbTempo.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.tbTempo.IndentHeight = 0
        Me.tbTempo.IndentWidth = 3
        Me.tbTempo.Location = New System.Drawing.Point(68, 25)
        Me.tbTempo.Maximum = 2000
        Me.tbTempo.Minimum = -2000
        Me.tbTempo.Name = "tbTempo"
        Me.tbTempo.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.tbTempo.Size = New System.Drawing.Size(110, 18)
        Me.tbTempo.TabIndex = 7
        Me.tbTempo.TextTickStyle = System.Windows.Forms.TickStyle.None
        Me.tbTempo.TickColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.tbTempo.TickHeight = 4
        Me.tbTempo.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbTempo.TrackerColor = System.Drawing.Color.LightSeaGreen
        Me.tbTempo.TrackerSize = New System.Drawing.Size(5, 15)
        Me.tbTempo.TrackLineColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.tbTempo.TrackLineHeight = 1
        Me.tbTempo.Value = 0
        '
        'btnSpeedPlus
        '
        Me.btnSpeedPlus.BackColor = System.Drawing.Color.Transparent
        Me.btnSpeedPlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSpeedPlus.ForeColor = System.Drawing.Color.White
        Me.btnSpeedPlus.Location = New System.Drawing.Point(180, 23)
        Me.btnSpeedPlus.Name = "btnSpeedPlus"
        Me.btnSpeedPlus.Size = New System.Drawing.Size(22, 22)
        Me.btnSpeedPlus.TabIndex = 8
        Me.btnSpeedPlus.Text = "+"
        Me.btnSpeedPlus.UseVisualStyleBackColor = False
        '
        'btnTempoReset
        '
        Me.btnTempoReset.BackColor = System.Drawing.Color.Transparent
        Me.btnTempoReset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTempoReset.ForeColor = System.Drawing.Color.White
        Me.btnTempoReset.Location = New System.Drawing.Point(204, 23)
        Me.btnTempoReset.Name = "btnTempoReset"
        Me.btnTempoReset.Size = New System.Drawing.Size(22, 22)
        Me.btnTempoReset.TabIndex = 9
        Me.btnTempoReset.Text = "0"
        Me.btnTempoReset.UseVisualStyleBackColor = False
        Me.btnTempoReset.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(230, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 15)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Pitch"
        '
        'btnPitchMinus
        '
        Me.btnPitchMinus.BackColor = System.Drawing.Color.Transparent
        Me.btnPitchMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPitchMinus.ForeColor = System.Drawing.Color.White
        Me.btnPitchMinus.Location = New System.Drawing.Point(266, 23)
        Me.btnPitchMinus.Name = "btnPitchMinus"
        Me.btnPitchMinus.Size = New System.Drawing.Size(22, 22)
        Me.btnPitchMinus.TabIndex = 11
        Me.btnPitchMinus.Text = "-"
        Me.btnPitchMinus.UseVisualStyleBackColor = False
        '
        'tbPitch
        '
        Me.tbPitch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPitch.BackColor = System.Drawing.Color.Transparent
        Me.tbPitch.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.tbPitch.IndentHeight = 0
        Me.tbPitch.IndentWidth = 3
        Me.tbPitch.Location = New System.Drawing.Point(290, 25)
        Me.tbPitch.Maximum = 1200
        Me.tbPitch.Minimum = -1200
        Me.tbPitch.Name = "tbPitch"
        Me.tbPitch.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.tbPitch.Size = New System.Drawing.Size(58, 18)
        Me.tbPitch.TabIndex = 12
        Me.tbPitch.TextTickStyle = System.Windows.Forms.TickStyle.None
        Me.tbPitch.TickColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.tbPitch.TickHeight = 4
        Me.tbPitch.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbPitch.TrackerColor = System.Drawing.Color.LightSeaGreen
        Me.tbPitch.TrackerSize = New System.Drawing.Size(5, 15)
        Me.tbPitch.TrackLineColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.tbPitch.TrackLineHeight = 1
        Me.tbPitch.Value = 0
        '
        'btnPitchPlus
        '
        Me.btnPitchPlus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPitchPlus.BackColor = System.Drawing.Color.Transparent
        Me.btnPitchPlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPitchPlus.ForeColor = System.Drawing.Color.White
        Me.btnPitchPlus.Location = New System.Drawing.Point(350, 23)
        Me.btnPitchPlus.Name = "btnPitchPlus"
        Me.btnPitchPlus.Size = New System.Drawing.Size(22, 22)
        Me.btnPitchPlus.TabIndex = 13
        Me.btnPitchPlus.Text = "+"
        Me.btnPitchPlus.UseVisualStyleBackColor = False
        '
        'btnPitchReset
        '
        Me.btnPitchReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPitchReset.BackColor = System.Drawing.Color.Transparent
        Me.btnPitchReset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPitchReset.ForeColor = System.Drawing.Color.White
        Me.btnPitchReset.Location = New System.Drawing.Point(374, 23)
        Me.btnPitchReset.Name = "btnPitchReset"
        Me.btnPitchReset.Size = New System.Drawing.Size(22, 22)
        Me.btnPitchReset.TabIndex = 14
        Me.btnPitchReset.Text = "0"
        Me.btnPitchReset.UseVisualStyleBackColor = False
        Me.btnPitchReset.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(2, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 15)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Gain"
        '
        'btnVolumeMinus
        '
        Me.btnVolumeMinus.BackColor = System.Drawing.Color.Transparent
        Me.btnVolumeMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVolumeMinus.ForeColor = System.Drawing.Color.White
        Me.btnVolumeMinus.Location = New System.Drawing.Point(44, 46)
        Me.btnVolumeMinus.Name = "btnVolumeMinus"
        Me.btnVolumeMinus.Size = New System.Drawing.Size(22, 22)
        Me.btnVolumeMinus.TabIndex = 16
        Me.btnVolumeMinus.Text = "-"
        Me.btnVolumeMinus.UseVisualStyleBackColor = False
        Me.btnVolumeMinus.Visible = False
        '
        'tbGain
        '
        Me.tbGain.BackColor = System.Drawing.Color.Transparent
        Me.tbGain.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.tbGain.IndentHeight = 0
        Me.tbGain.IndentWidth = 3
        Me.tbGain.Location = New System.Drawing.Point(68, 48)
        Me.tbGain.Maximum = 4000
        Me.tbGain.Minimum = 0
        Me.tbGain.Name = "tbGain"
        Me.tbGain.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.tbGain.Size = New System.Drawing.Size(110, 18)
        Me.tbGain.TabIndex = 17
        Me.tbGain.TextTickStyle = System.Windows.Forms.TickStyle.None
        Me.tbGain.TickColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.tbGain.TickHeight = 4
        Me.tbGain.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbGain.TrackerColor = System.Drawing.Color.LightSeaGreen
        Me.tbGain.TrackerSize = New System.Drawing.Size(5, 15)
        Me.tbGain.TrackLineColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.tbGain.TrackLineHeight = 1
        Me.tbGain.Value = 1000
        '
        'btnVolumePlus
        '
        Me.btnVolumePlus.BackColor = System.Drawing.Color.Transparent
        Me.btnVolumePlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVolumePlus.ForeColor = System.Drawing.Color.White
        Me.btnVolumePlus.Location = New System.Drawing.Point(180, 46)
        Me.btnVolumePlus.Name = "btnVolumePlus"
        Me.btnVolumePlus.Size = New System.Drawing.Size(22, 22)
        Me.btnVolumePlus.TabIndex = 18
        Me.btnVolumePlus.Text = "+"
        Me.btnVolumePlus.UseVisualStyleBackColor = False
        Me.btnVolumePlus.Visible = False
        '
        'btnGainReset
        '
        Me.btnGainReset.BackColor = System.Drawing.Color.Transparent
        Me.btnGainReset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGainReset.ForeColor = System.Drawing.Color.White
        Me.btnGainReset.Location = New System.Drawing.Point(204, 46)
        Me.btnGainReset.Name = "btnGainReset"
        Me.btnGainReset.Size = New System.Drawing.Size(22, 22)
        Me.btnGainReset.TabIndex = 19
        Me.btnGainReset.Text = "0"
        Me.btnGainReset.UseVisualStyleBackColor = False
        Me.btnGainReset.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(2, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 15)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Marker"
        '
        'cmbMarkers
        '
        Me.cmbMarkers.FormattingEnabled = True
        Me.cmbMarkers.Location = New System.Drawing.Point(44, 69)
        Me.cmbMarkers.Name = "cmbMarkers"
        Me.cmbMarkers.Size = New System.Drawing.Size(160, 21)
        Me.cmbMarkers.TabIndex = 21
        '
        'btnSetMarker
        '
        Me.btnSetMarker.BackColor = System.Drawing.Color.Transparent
        Me.btnSetMarker.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSetMarker.ForeColor = System.Drawing.Color.White
        Me.btnSetMarker.Location = New System.Drawing.Point(208, 69)
        Me.btnSetMarker.Name = "btnSetMarker"
        Me.btnSetMarker.Size = New System.Drawing.Size(50, 22)
        Me.btnSetMarker.TabIndex = 22
        Me.btnSetMarker.Text = "Set"
        Me.btnSetMarker.UseVisualStyleBackColor = False
        '
        'btnMarkerGoTo
        '
        Me.btnMarkerGoTo.BackColor = System.Drawing.Color.Transparent
        Me.btnMarkerGoTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMarkerGoTo.ForeColor = System.Drawing.Color.White
        Me.btnMarkerGoTo.Location = New System.Drawing.Point(260, 69)
        Me.btnMarkerGoTo.Name = "btnMarkerGoTo"
        Me.btnMarkerGoTo.Size = New System.Drawing.Size(50, 22)
        Me.btnMarkerGoTo.TabIndex = 23
        Me.btnMarkerGoTo.Text = "Go to"
        Me.btnMarkerGoTo.UseVisualStyleBackColor = False
        '
        'btnMarkerRemove
        '
        Me.btnMarkerRemove.BackColor = System.Drawing.Color.Transparent
        Me.btnMarkerRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMarkerRemove.ForeColor = System.Drawing.Color.White
        Me.btnMarkerRemove.Location = New System.Drawing.Point(312, 69)
        Me.btnMarkerRemove.Name = "btnMarkerRemove"
        Me.btnMarkerRemove.Size = New System.Drawing.Size(60, 22)
        Me.btnMarkerRemove.TabIndex = 24
        Me.btnMarkerRemove.Text = "Remove"
        Me.btnMarkerRemove.UseVisualStyleBackColor = False
        '
        'panelBass
        '
        Me.panelBass.BackColor = System.Drawing.Color.Transparent
        Me.panelBass.Controls.Add(Me.PictureBoxWave)
        Me.panelBass.Controls.Add(Me.picBusy)
        Me.panelBass.Controls.Add(Me.ledLeft)
        Me.panelBass.Controls.Add(Me.ledRight)
        Me.panelBass.Controls.Add(Me.btnPlay)
        Me.panelBass.Controls.Add(Me.btnCue)
        Me.panelBass.Controls.Add(Me.btnEject)
        Me.panelBass.Controls.Add(Me.picPlayPauseBusy)
        Me.panelBass.Controls.Add(Me.picCueAnimated)
        Me.panelBass.Controls.Add(Me.lblCountDown)
        Me.panelBass.Controls.Add(Me.lblStatus)
        Me.panelBass.Controls.Add(Me.lblBPM)
        Me.panelBass.Controls.Add(Me.ledBeat)
        Me.panelBass.Controls.Add(Me.btnFX)
        Me.panelBass.Controls.Add(Me.btnHeadset)
        Me.panelBass.Controls.Add(Me.btnSoundMin)
        Me.panelBass.Controls.Add(Me.tbVolume)
        Me.panelBass.Controls.Add(Me.btnSoundPlus)
        Me.panelBass.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelBass.Location = New System.Drawing.Point(0, 107)
        Me.panelBass.Name = "panelBass"
        Me.panelBass.Size = New System.Drawing.Size(421, 86)
        Me.panelBass.TabIndex = 3
        '
        'PictureBoxWave
        '
        Me.PictureBoxWave.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxWave.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxWave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBoxWave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxWave.Location = New System.Drawing.Point(2, 2)
        Me.PictureBoxWave.Name = "PictureBoxWave"
        Me.PictureBoxWave.Size = New System.Drawing.Size(417, 34)
        Me.PictureBoxWave.TabIndex = 0
        Me.PictureBoxWave.TabStop = False
        '
        'picBusy
        '
        Me.picBusy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picBusy.BackColor = System.Drawing.Color.Transparent
        Me.picBusy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picBusy.Location = New System.Drawing.Point(2, 38)
        Me.picBusy.Name = "picBusy"
        Me.picBusy.Size = New System.Drawing.Size(417, 11)
        Me.picBusy.TabIndex = 1
        Me.picBusy.TabStop = False
        Me.picBusy.Visible = False
        '
        'ledLeft
        '
        Me.ledLeft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ledLeft.BackColor = System.Drawing.Color.Transparent
        Me.ledLeft.Level = 0
        Me.ledLeft.Location = New System.Drawing.Point(2, 38)
        Me.ledLeft.Name = "ledLeft"
        Me.ledLeft.Size = New System.Drawing.Size(417, 5)
        Me.ledLeft.TabIndex = 2
        '
        'ledRight
        '
        Me.ledRight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ledRight.BackColor = System.Drawing.Color.Transparent
        Me.ledRight.Level = 0
        Me.ledRight.Location = New System.Drawing.Point(2, 44)
        Me.ledRight.Name = "ledRight"
        Me.ledRight.Size = New System.Drawing.Size(417, 5)
        Me.ledRight.TabIndex = 3
        '
        'btnPlay
        '
        Me.btnPlay.BackColor = System.Drawing.Color.Transparent
        Me.btnPlay.BackgroundImage = My.Resources.ResourcesImages.play_pause_vierkant_normal
        Me.btnPlay.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPlay.Enabled = False
        Me.btnPlay.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnPlay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlay.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlay.ForeColor = System.Drawing.Color.White
        Me.btnPlay.Location = New System.Drawing.Point(2, 52)
        Me.btnPlay.Name = "btnPlay"
        Me.btnPlay.Size = New System.Drawing.Size(32, 32)
        Me.btnPlay.TabIndex = 4
        Me.btnPlay.Text = "Play"
        Me.btnPlay.UseVisualStyleBackColor = False
        '
        'btnCue
        '
        Me.btnCue.BackColor = System.Drawing.Color.Transparent
        Me.btnCue.BackgroundImage = My.Resources.ResourcesImages.cuenormal
        Me.btnCue.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCue.Enabled = False
        Me.btnCue.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnCue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCue.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCue.ForeColor = System.Drawing.Color.White
        Me.btnCue.Location = New System.Drawing.Point(36, 52)
        Me.btnCue.Name = "btnCue"
        Me.btnCue.Size = New System.Drawing.Size(32, 32)
        Me.btnCue.TabIndex = 5
        Me.btnCue.Text = "Cue"
        Me.btnCue.UseVisualStyleBackColor = False
        '
        'btnEject
        '
        Me.btnEject.BackColor = System.Drawing.Color.Transparent
        Me.btnEject.BackgroundImage = My.Resources.ResourcesImages.ejectnormal
        Me.btnEject.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEject.Enabled = False
        Me.btnEject.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnEject.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEject.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEject.ForeColor = System.Drawing.Color.White
        Me.btnEject.Location = New System.Drawing.Point(70, 52)
        Me.btnEject.Name = "btnEject"
        Me.btnEject.Size = New System.Drawing.Size(32, 32)
        Me.btnEject.TabIndex = 6
        Me.btnEject.Text = "Eject"
        Me.btnEject.UseVisualStyleBackColor = False
        '
        'picPlayPauseBusy
        '
        Me.picPlayPauseBusy.BackColor = System.Drawing.Color.Transparent
        Me.picPlayPauseBusy.Image = My.Resources.ResourcesImages.picPlayPauseAnimated
        Me.picPlayPauseBusy.Location = New System.Drawing.Point(104, 52)
        Me.picPlayPauseBusy.Name = "picPlayPauseBusy"
        Me.picPlayPauseBusy.Size = New System.Drawing.Size(16, 16)
        Me.picPlayPauseBusy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPlayPauseBusy.TabIndex = 7
        Me.picPlayPauseBusy.TabStop = False
        Me.picPlayPauseBusy.Visible = False
        '
        'picCueAnimated
        '
        Me.picCueAnimated.BackColor = System.Drawing.Color.Transparent
        Me.picCueAnimated.Image = My.Resources.ResourcesImages.picCueAnimated
        Me.picCueAnimated.Location = New System.Drawing.Point(104, 68)
        Me.picCueAnimated.Name = "picCueAnimated"
        Me.picCueAnimated.Size = New System.Drawing.Size(16, 16)
        Me.picCueAnimated.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCueAnimated.TabIndex = 8
        Me.picCueAnimated.TabStop = False
        Me.picCueAnimated.Visible = False
        '
        'lblCountDown
        '
        Me.lblCountDown.BackColor = System.Drawing.Color.Transparent
        Me.lblCountDown.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountDown.ForeColor = System.Drawing.Color.White
        Me.lblCountDown.Location = New System.Drawing.Point(122, 51)
        Me.lblCountDown.Name = "lblCountDown"
        Me.lblCountDown.Size = New System.Drawing.Size(84, 20)
        Me.lblCountDown.TabIndex = 9
        Me.lblCountDown.Text = "- 00:00"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Location = New System.Drawing.Point(124, 70)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(82, 15)
        Me.lblStatus.TabIndex = 10
        Me.lblStatus.Text = "Empty"
        '
        'lblBPM
        '
        Me.lblBPM.BackColor = System.Drawing.Color.Transparent
        Me.lblBPM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBPM.ForeColor = System.Drawing.Color.White
        Me.lblBPM.Location = New System.Drawing.Point(208, 54)
        Me.lblBPM.Name = "lblBPM"
        Me.lblBPM.Size = New System.Drawing.Size(54, 15)
        Me.lblBPM.TabIndex = 11
        '
        'ledBeat
        '
        Me.ledBeat.BackColor = System.Drawing.Color.Transparent
        Me.ledBeat.Level = 0
        Me.ledBeat.Location = New System.Drawing.Point(210, 71)
        Me.ledBeat.Name = "ledBeat"
        Me.ledBeat.Size = New System.Drawing.Size(10, 10)
        Me.ledBeat.TabIndex = 12
        '
        'btnFX
        '
        Me.btnFX.BackColor = System.Drawing.Color.Transparent
        Me.btnFX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFX.ForeColor = System.Drawing.Color.White
        Me.btnFX.Location = New System.Drawing.Point(264, 57)
        Me.btnFX.Name = "btnFX"
        Me.btnFX.Size = New System.Drawing.Size(28, 22)
        Me.btnFX.TabIndex = 13
        Me.btnFX.Text = "FX"
        Me.btnFX.UseVisualStyleBackColor = False
        '
        'btnHeadset
        '
        Me.btnHeadset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHeadset.BackColor = System.Drawing.Color.Transparent
        Me.btnHeadset.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnHeadset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHeadset.Image = My.Resources.ResourcesImages.Headphones
        Me.btnHeadset.Location = New System.Drawing.Point(294, 56)
        Me.btnHeadset.Name = "btnHeadset"
        Me.btnHeadset.Size = New System.Drawing.Size(24, 24)
        Me.btnHeadset.TabIndex = 14
        Me.btnHeadset.UseVisualStyleBackColor = False
        '
        'btnSoundMin
        '
        Me.btnSoundMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSoundMin.BackColor = System.Drawing.Color.Transparent
        Me.btnSoundMin.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnSoundMin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSoundMin.ForeColor = System.Drawing.Color.White
        Me.btnSoundMin.Image = My.Resources.ResourcesImages.Volume1Decrease
        Me.btnSoundMin.Location = New System.Drawing.Point(320, 57)
        Me.btnSoundMin.Name = "btnSoundMin"
        Me.btnSoundMin.Size = New System.Drawing.Size(22, 22)
        Me.btnSoundMin.TabIndex = 15
        Me.btnSoundMin.Text = "-"
        Me.btnSoundMin.UseVisualStyleBackColor = False
        '
        'tbVolume
        '
        Me.tbVolume.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbVolume.BackColor = System.Drawing.Color.Transparent
        Me.tbVolume.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.tbVolume.IndentHeight = 0
        Me.tbVolume.IndentWidth = 3
        Me.tbVolume.Location = New System.Drawing.Point(344, 59)
        Me.tbVolume.Maximum = 100
        Me.tbVolume.Minimum = 0
        Me.tbVolume.Name = "tbVolume"
        Me.tbVolume.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.tbVolume.Size = New System.Drawing.Size(51, 18)
        Me.tbVolume.TabIndex = 16
        Me.tbVolume.TextTickStyle = System.Windows.Forms.TickStyle.None
        Me.tbVolume.TickColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.tbVolume.TickHeight = 4
        Me.tbVolume.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbVolume.TrackerColor = System.Drawing.Color.LightSeaGreen
        Me.tbVolume.TrackerSize = New System.Drawing.Size(5, 15)
        Me.tbVolume.TrackLineColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.tbVolume.TrackLineHeight = 1
        Me.tbVolume.Value = 100
        '
        'btnSoundPlus
        '
        Me.btnSoundPlus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSoundPlus.BackColor = System.Drawing.Color.Transparent
        Me.btnSoundPlus.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnSoundPlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSoundPlus.ForeColor = System.Drawing.Color.White
        Me.btnSoundPlus.Image = My.Resources.ResourcesImages.Volume1Increase
        Me.btnSoundPlus.Location = New System.Drawing.Point(397, 57)
        Me.btnSoundPlus.Name = "btnSoundPlus"
        Me.btnSoundPlus.Size = New System.Drawing.Size(22, 22)
        Me.btnSoundPlus.TabIndex = 17
        Me.btnSoundPlus.Text = "+"
        Me.btnSoundPlus.UseVisualStyleBackColor = False
        '
        'picVideo
        '
        Me.picVideo.BackColor = System.Drawing.Color.Black
        Me.picVideo.Location = New System.Drawing.Point(2, 60)
        Me.picVideo.Name = "picVideo"
        Me.picVideo.Size = New System.Drawing.Size(140, 105)
        Me.picVideo.TabIndex = 4
        Me.picVideo.TabStop = False
        Me.picVideo.Visible = False
        '
        'contextPlayer
        '
        Me.contextPlayer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MusicEffectsToolStripMenuItem})
        Me.contextPlayer.Name = "contextPlayer"
        Me.contextPlayer.Size = New System.Drawing.Size(147, 26)
        '
        'MusicEffectsToolStripMenuItem
        '
        Me.MusicEffectsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DynamicGainToolStripMenuItem})
        Me.MusicEffectsToolStripMenuItem.Name = "MusicEffectsToolStripMenuItem"
        Me.MusicEffectsToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.MusicEffectsToolStripMenuItem.Text = "Music Effects"
        '
        'DynamicGainToolStripMenuItem
        '
        Me.DynamicGainToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GainOffToolStripMenuItem, Me.SoftGainToolStripMenuItem, Me.MediumGainToolStripMenuItem, Me.HardGainToolStripMenuItem})
        Me.DynamicGainToolStripMenuItem.Name = "DynamicGainToolStripMenuItem"
        Me.DynamicGainToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.DynamicGainToolStripMenuItem.Text = "Dynamic Gain"
        '
        'GainOffToolStripMenuItem
        '
        Me.GainOffToolStripMenuItem.Checked = True
        Me.GainOffToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.GainOffToolStripMenuItem.Name = "GainOffToolStripMenuItem"
        Me.GainOffToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.GainOffToolStripMenuItem.Text = "Off"
        '
        'SoftGainToolStripMenuItem
        '
        Me.SoftGainToolStripMenuItem.Name = "SoftGainToolStripMenuItem"
        Me.SoftGainToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.SoftGainToolStripMenuItem.Text = "Soft"
        '
        'MediumGainToolStripMenuItem
        '
        Me.MediumGainToolStripMenuItem.Name = "MediumGainToolStripMenuItem"
        Me.MediumGainToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.MediumGainToolStripMenuItem.Text = "Medium"
        '
        'HardGainToolStripMenuItem
        '
        Me.HardGainToolStripMenuItem.Name = "HardGainToolStripMenuItem"
        Me.HardGainToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.HardGainToolStripMenuItem.Text = "Hard"
        '
        'contextMarkers
        '
        Me.contextMarkers.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertCueMarkerMenuItem, Me.InsertFadeOutMarkerToolStripMenuItem, Me.ToolStripSeparator1, Me.InsertEndMarkerPermanentToolStripMenuItem, Me.InsertMixInMarkerPermanentToolStripMenuItem, Me.InsertMixOutMarkerPermanentToolStripMenuItem, Me.ToolStripSeparator2, Me.RemoveMarkersToolStripMenuItem, Me.ToolStripSeparator3, Me.ResetMarkersToDefaultToolStripMenuItem})
        Me.contextMarkers.Name = "contextMarkers"
        Me.contextMarkers.Size = New System.Drawing.Size(243, 176)
        '
        'InsertCueMarkerMenuItem
        '
        Me.InsertCueMarkerMenuItem.Name = "InsertCueMarkerMenuItem"
        Me.InsertCueMarkerMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.InsertCueMarkerMenuItem.Text = "Insert Cue Marker"
        '
        'InsertFadeOutMarkerToolStripMenuItem
        '
        Me.InsertFadeOutMarkerToolStripMenuItem.Name = "InsertFadeOutMarkerToolStripMenuItem"
        Me.InsertFadeOutMarkerToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.InsertFadeOutMarkerToolStripMenuItem.Text = "Insert Fade-Out Marker"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(239, 6)
        '
        'InsertEndMarkerPermanentToolStripMenuItem
        '
        Me.InsertEndMarkerPermanentToolStripMenuItem.Name = "InsertEndMarkerPermanentToolStripMenuItem"
        Me.InsertEndMarkerPermanentToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.InsertEndMarkerPermanentToolStripMenuItem.Text = "Insert End Marker (permanent)"
        '
        'InsertMixInMarkerPermanentToolStripMenuItem
        '
        Me.InsertMixInMarkerPermanentToolStripMenuItem.Name = "InsertMixInMarkerPermanentToolStripMenuItem"
        Me.InsertMixInMarkerPermanentToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.InsertMixInMarkerPermanentToolStripMenuItem.Text = "Insert Mix-In Marker (permanent)"
        '
        'InsertMixOutMarkerPermanentToolStripMenuItem
        '
        Me.InsertMixOutMarkerPermanentToolStripMenuItem.Name = "InsertMixOutMarkerPermanentToolStripMenuItem"
        Me.InsertMixOutMarkerPermanentToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.InsertMixOutMarkerPermanentToolStripMenuItem.Text = "Insert Mix-Out Marker (permanent)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(239, 6)
        '
        'RemoveMarkersToolStripMenuItem
        '
        Me.RemoveMarkersToolStripMenuItem.Name = "RemoveMarkersToolStripMenuItem"
        Me.RemoveMarkersToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.RemoveMarkersToolStripMenuItem.Text = "Remove Marker"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(239, 6)
        '
        'ResetMarkersToDefaultToolStripMenuItem
        '
        Me.ResetMarkersToDefaultToolStripMenuItem.Name = "ResetMarkersToDefaultToolStripMenuItem"
        Me.ResetMarkersToDefaultToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.ResetMarkersToDefaultToolStripMenuItem.Text = "Reset Markers to Default"
        '
        'PlayerControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ContextMenuStrip = Me.contextPlayer
        Me.Controls.Add(Me.picVideo)
        Me.Controls.Add(Me.panelSongInfo)
        Me.Controls.Add(Me.panelFX)
        Me.Controls.Add(Me.panelBass)
        Me.Controls.Add(Me.panelActive)
        Me.ForeColor = System.Drawing.Color.White
        Me.Name = "PlayerControl"
        Me.Size = New System.Drawing.Size(423, 195)
        Me.ToolTip1.SetToolTip(Me.btnPlay, "Play / Pause")
        Me.ToolTip1.SetToolTip(Me.btnCue, "Left click: back to the cue point, again for cue mode" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right click: set the cue point here")
        Me.ToolTip1.SetToolTip(Me.btnEject, "Eject")
        Me.ToolTip1.SetToolTip(Me.PictureBoxWave, "Left click: play from here" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right click: insert a marker")
        Me.ToolTip1.SetToolTip(Me.lblBPM, "Left click: tap the beat" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Right click: detect the BPM again")
        Me.ToolTip1.SetToolTip(Me.ledLeft, "Click to switch normalization on or off")
        Me.ToolTip1.SetToolTip(Me.ledRight, "Click to switch normalization on or off")
        Me.ToolTip1.SetToolTip(Me.btnFX, "Effects, tempo, pitch and markers")
        Me.ToolTip1.SetToolTip(Me.btnHeadset, "Pre-listen on the headphones")
        Me.ToolTip1.SetToolTip(Me.btnSoundMin, "Volume down (hold)")
        Me.ToolTip1.SetToolTip(Me.btnSoundPlus, "Volume up (hold)")
        Me.ToolTip1.SetToolTip(Me.btnTempoReset, "Reset the tempo")
        Me.ToolTip1.SetToolTip(Me.btnPitchReset, "Reset the pitch")
        Me.ToolTip1.SetToolTip(Me.btnGainReset, "Reset the gain")
        Me.panelActive.ResumeLayout(False)
        Me.panelSongInfo.ResumeLayout(False)
        Me.panelLinks.ResumeLayout(False)
        Me.panelLinks.PerformLayout()
        CType(Me.panelSearchInfo_picAlbum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFX.ResumeLayout(False)
        Me.panelFX.PerformLayout()
        Me.panelBass.ResumeLayout(False)
        CType(Me.PictureBoxWave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBusy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPlayPauseBusy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCueAnimated, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVideo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.contextPlayer.ResumeLayout(False)
        Me.contextMarkers.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblSongInfo As System.Windows.Forms.Label
    Friend WithEvents panelSongInfo As System.Windows.Forms.Panel
    Friend WithEvents panelLinks As System.Windows.Forms.Panel
    Friend WithEvents panelSearchInfo_General As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_Genre As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_Year As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_Artist As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_linkTitle As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_linkAlbumName As System.Windows.Forms.LinkLabel
    Friend WithEvents panelSearchInfo_picAlbum As System.Windows.Forms.PictureBox
    Friend WithEvents ratEffectiveRating As AV_Mix_Master_3.UserRatings
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents panelBass As System.Windows.Forms.Panel
    Friend WithEvents btnPlay As System.Windows.Forms.Button
    Friend WithEvents PictureBoxWave As System.Windows.Forms.PictureBox
    Friend WithEvents btnEject As System.Windows.Forms.Button
    Friend WithEvents btnCue As System.Windows.Forms.Button
    Friend WithEvents tbVolume As EConTech.Windows.MACUI.MACTrackBar
    Friend WithEvents lblBPM As System.Windows.Forms.Label
    Friend WithEvents panelSearchInfo_bpm As System.Windows.Forms.LinkLabel
    Friend WithEvents contextPlayer As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MusicEffectsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DynamicGainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SoftGainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MediumGainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HardGainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GainOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelFX As System.Windows.Forms.Panel
    Friend WithEvents chkFlanger As System.Windows.Forms.CheckBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents chkRotate As System.Windows.Forms.CheckBox
    Friend WithEvents picBusy As System.Windows.Forms.PictureBox
    Friend WithEvents chkEcho As System.Windows.Forms.CheckBox
    Friend WithEvents chkSwap As System.Windows.Forms.CheckBox
    Friend WithEvents btnFX As System.Windows.Forms.Button
    Friend WithEvents tbPitch As EConTech.Windows.MACUI.MACTrackBar
    Friend WithEvents btnTempoReset As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbTempo As EConTech.Windows.MACUI.MACTrackBar
    Friend WithEvents btnPitchReset As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picPlayPauseBusy As System.Windows.Forms.PictureBox
    Friend WithEvents picCueAnimated As System.Windows.Forms.PictureBox
    Friend WithEvents btnSetMarker As System.Windows.Forms.Button
    Friend WithEvents cmbMarkers As System.Windows.Forms.ComboBox
    Friend WithEvents btnMarkerGoTo As System.Windows.Forms.Button
    Friend WithEvents btnMarkerRemove As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents panelSearchInfo_Suggest As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnSoundMin As System.Windows.Forms.Button
    Friend WithEvents btnSoundPlus As System.Windows.Forms.Button
    Friend WithEvents btnHeadset As System.Windows.Forms.Button
    Friend WithEvents ledBeat As LEDMeterLIB.VuMeter
    Friend WithEvents ledRight As LEDMeterLIB.VuMeter

End Class
