<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKiosk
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKiosk))
        Me.timerMoveColors = New System.Windows.Forms.Timer(Me.components)
        Me.picAlbum = New System.Windows.Forms.PictureBox()
        Me.btnEject = New System.Windows.Forms.Button()
        Me.picComingUp = New System.Windows.Forms.PictureBox()
        Me.ExtWeb = New System.Windows.Forms.WebBrowser()
        Me.btnHideYouTube = New System.Windows.Forms.Button()
        Me.picInfo = New System.Windows.Forms.PictureBox()
        Me.picInfo2 = New System.Windows.Forms.PictureBox()
        Me.btnEjectNoAutoPlayAnymore = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnYouTubeNext = New System.Windows.Forms.Button()
        Me.btnYouTubeVolume = New System.Windows.Forms.Button()
        Me.btnYouTubeFullScreen = New System.Windows.Forms.Button()
        Me.btnLyrics = New System.Windows.Forms.Button()
        Me.btnLyricsStop = New System.Windows.Forms.Button()
        Me.btnLyricsFaster = New System.Windows.Forms.Button()
        Me.btnLyricsSlower = New System.Windows.Forms.Button()
        Me.btnYoutube = New System.Windows.Forms.Button()
        Me.btnCDCover = New System.Windows.Forms.Button()
        Me.btnFX = New System.Windows.Forms.Button()
        Me.picFX = New System.Windows.Forms.PictureBox()
        Me.timerFX = New System.Windows.Forms.Timer(Me.components)
        Me.ratCurrent = New AV_Mix_Master_3.UserRatings()
        CType(Me.picAlbum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picComingUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'timerMoveColors
        '
        '
        'picAlbum
        '
        Me.picAlbum.BackColor = System.Drawing.Color.Black
        Me.picAlbum.Image = CType(resources.GetObject("picAlbum.Image"), System.Drawing.Image)
        Me.picAlbum.InitialImage = CType(resources.GetObject("picAlbum.InitialImage"), System.Drawing.Image)
        Me.picAlbum.Location = New System.Drawing.Point(241, 143)
        Me.picAlbum.Name = "picAlbum"
        Me.picAlbum.Size = New System.Drawing.Size(400, 400)
        Me.picAlbum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAlbum.TabIndex = 0
        Me.picAlbum.TabStop = False
        '
        'btnEject
        '
        Me.btnEject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEject.BackColor = System.Drawing.Color.Transparent
        Me.btnEject.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEject.FlatAppearance.BorderSize = 0
        Me.btnEject.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnEject.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnEject.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEject.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEject.ForeColor = System.Drawing.Color.White
        Me.btnEject.Image = My.Resources.ResourcesImages.SkipForwardNormal
        Me.btnEject.Location = New System.Drawing.Point(1153, 143)
        Me.btnEject.Name = "btnEject"
        Me.btnEject.Size = New System.Drawing.Size(99, 87)
        Me.btnEject.TabIndex = 18
        Me.btnEject.UseVisualStyleBackColor = False
        '
        'picComingUp
        '
        Me.picComingUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picComingUp.BackColor = System.Drawing.Color.Black
        Me.picComingUp.Image = CType(resources.GetObject("picComingUp.Image"), System.Drawing.Image)
        Me.picComingUp.InitialImage = CType(resources.GetObject("picComingUp.InitialImage"), System.Drawing.Image)
        Me.picComingUp.Location = New System.Drawing.Point(1143, 866)
        Me.picComingUp.Name = "picComingUp"
        Me.picComingUp.Size = New System.Drawing.Size(120, 120)
        Me.picComingUp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picComingUp.TabIndex = 19
        Me.picComingUp.TabStop = False
        '
        'ExtWeb
        '
        Me.ExtWeb.AllowWebBrowserDrop = False
        Me.ExtWeb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ExtWeb.Location = New System.Drawing.Point(241, 206)
        Me.ExtWeb.MinimumSize = New System.Drawing.Size(20, 20)
        Me.ExtWeb.Name = "ExtWeb"
        Me.ExtWeb.ScriptErrorsSuppressed = True
        Me.ExtWeb.ScrollBarsEnabled = False
        Me.ExtWeb.Size = New System.Drawing.Size(639, 433)
        Me.ExtWeb.TabIndex = 20
        Me.ExtWeb.Visible = False
        Me.ExtWeb.WebBrowserShortcutsEnabled = False
        '
        'btnHideYouTube
        '
        Me.btnHideYouTube.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHideYouTube.BackColor = System.Drawing.Color.Transparent
        Me.btnHideYouTube.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnHideYouTube.FlatAppearance.BorderSize = 0
        Me.btnHideYouTube.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnHideYouTube.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Cyan
        Me.btnHideYouTube.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHideYouTube.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHideYouTube.ForeColor = System.Drawing.Color.White
        Me.btnHideYouTube.Image = My.Resources.ResourcesImages.Cancel
        Me.btnHideYouTube.Location = New System.Drawing.Point(886, 206)
        Me.btnHideYouTube.Name = "btnHideYouTube"
        Me.btnHideYouTube.Size = New System.Drawing.Size(64, 40)
        Me.btnHideYouTube.TabIndex = 21
        Me.btnHideYouTube.UseVisualStyleBackColor = False
        Me.btnHideYouTube.Visible = False
        '
        'picInfo
        '
        Me.picInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picInfo.BackColor = System.Drawing.Color.Black
        Me.picInfo.Image = CType(resources.GetObject("picInfo.Image"), System.Drawing.Image)
        Me.picInfo.InitialImage = CType(resources.GetObject("picInfo.InitialImage"), System.Drawing.Image)
        Me.picInfo.Location = New System.Drawing.Point(915, 315)
        Me.picInfo.Name = "picInfo"
        Me.picInfo.Size = New System.Drawing.Size(357, 357)
        Me.picInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picInfo.TabIndex = 22
        Me.picInfo.TabStop = False
        Me.picInfo.Visible = False
        '
        'picInfo2
        '
        Me.picInfo2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picInfo2.BackColor = System.Drawing.Color.Black
        Me.picInfo2.Image = CType(resources.GetObject("picInfo2.Image"), System.Drawing.Image)
        Me.picInfo2.InitialImage = CType(resources.GetObject("picInfo2.InitialImage"), System.Drawing.Image)
        Me.picInfo2.Location = New System.Drawing.Point(915, 315)
        Me.picInfo2.Name = "picInfo2"
        Me.picInfo2.Size = New System.Drawing.Size(357, 357)
        Me.picInfo2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picInfo2.TabIndex = 23
        Me.picInfo2.TabStop = False
        Me.picInfo2.Visible = False
        '
        'btnEjectNoAutoPlayAnymore
        '
        Me.btnEjectNoAutoPlayAnymore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEjectNoAutoPlayAnymore.BackColor = System.Drawing.Color.Transparent
        Me.btnEjectNoAutoPlayAnymore.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnEjectNoAutoPlayAnymore.FlatAppearance.BorderSize = 0
        Me.btnEjectNoAutoPlayAnymore.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnEjectNoAutoPlayAnymore.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnEjectNoAutoPlayAnymore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEjectNoAutoPlayAnymore.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEjectNoAutoPlayAnymore.ForeColor = System.Drawing.Color.White
        Me.btnEjectNoAutoPlayAnymore.Image = My.Resources.ResourcesImages.SkipForwardNoAutoPlay
        Me.btnEjectNoAutoPlayAnymore.Location = New System.Drawing.Point(1153, 236)
        Me.btnEjectNoAutoPlayAnymore.Name = "btnEjectNoAutoPlayAnymore"
        Me.btnEjectNoAutoPlayAnymore.Size = New System.Drawing.Size(99, 73)
        Me.btnEjectNoAutoPlayAnymore.TabIndex = 24
        Me.btnEjectNoAutoPlayAnymore.UseVisualStyleBackColor = False
        '
        'btnYouTubeNext
        '
        Me.btnYouTubeNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnYouTubeNext.BackColor = System.Drawing.Color.Transparent
        Me.btnYouTubeNext.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnYouTubeNext.FlatAppearance.BorderSize = 0
        Me.btnYouTubeNext.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnYouTubeNext.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Cyan
        Me.btnYouTubeNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnYouTubeNext.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYouTubeNext.ForeColor = System.Drawing.Color.White
        Me.btnYouTubeNext.Image = My.Resources.ResourcesImages.SeekForwardHot
        Me.btnYouTubeNext.Location = New System.Drawing.Point(886, 244)
        Me.btnYouTubeNext.Name = "btnYouTubeNext"
        Me.btnYouTubeNext.Size = New System.Drawing.Size(64, 40)
        Me.btnYouTubeNext.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.btnYouTubeNext, "Next YouTube Video Match")
        Me.btnYouTubeNext.UseVisualStyleBackColor = False
        Me.btnYouTubeNext.Visible = False
        '
        'btnYouTubeVolume
        '
        Me.btnYouTubeVolume.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnYouTubeVolume.BackColor = System.Drawing.Color.Transparent
        Me.btnYouTubeVolume.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnYouTubeVolume.FlatAppearance.BorderSize = 0
        Me.btnYouTubeVolume.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnYouTubeVolume.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Cyan
        Me.btnYouTubeVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnYouTubeVolume.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYouTubeVolume.ForeColor = System.Drawing.Color.White
        Me.btnYouTubeVolume.Image = My.Resources.ResourcesImages.Volume1
        Me.btnYouTubeVolume.Location = New System.Drawing.Point(886, 282)
        Me.btnYouTubeVolume.Name = "btnYouTubeVolume"
        Me.btnYouTubeVolume.Size = New System.Drawing.Size(64, 40)
        Me.btnYouTubeVolume.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.btnYouTubeVolume, "Mutes/Unmutes Youtube (main player volume unmutes/mutes accordingly)")
        Me.btnYouTubeVolume.UseVisualStyleBackColor = False
        Me.btnYouTubeVolume.Visible = False
        '
        'btnYouTubeFullScreen
        '
        Me.btnYouTubeFullScreen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnYouTubeFullScreen.BackColor = System.Drawing.Color.Transparent
        Me.btnYouTubeFullScreen.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnYouTubeFullScreen.FlatAppearance.BorderSize = 0
        Me.btnYouTubeFullScreen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnYouTubeFullScreen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Cyan
        Me.btnYouTubeFullScreen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnYouTubeFullScreen.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYouTubeFullScreen.ForeColor = System.Drawing.Color.White
        Me.btnYouTubeFullScreen.Image = My.Resources.ResourcesImages.PlayerModeFullScreenMode2
        Me.btnYouTubeFullScreen.Location = New System.Drawing.Point(886, 315)
        Me.btnYouTubeFullScreen.Name = "btnYouTubeFullScreen"
        Me.btnYouTubeFullScreen.Size = New System.Drawing.Size(64, 40)
        Me.btnYouTubeFullScreen.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.btnYouTubeFullScreen, "Full Screen Toggle")
        Me.btnYouTubeFullScreen.UseVisualStyleBackColor = False
        Me.btnYouTubeFullScreen.Visible = False
        '
        'btnLyrics
        '
        Me.btnLyrics.BackColor = System.Drawing.Color.Transparent
        Me.btnLyrics.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnLyrics.FlatAppearance.BorderSize = 0
        Me.btnLyrics.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnLyrics.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnLyrics.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLyrics.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLyrics.ForeColor = System.Drawing.Color.White
        Me.btnLyrics.Image = CType(resources.GetObject("btnLyrics.Image"), System.Drawing.Image)
        Me.btnLyrics.Location = New System.Drawing.Point(173, 479)
        Me.btnLyrics.Name = "btnLyrics"
        Me.btnLyrics.Size = New System.Drawing.Size(62, 64)
        Me.btnLyrics.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.btnLyrics, "Show Lyrics of current song")
        Me.btnLyrics.UseVisualStyleBackColor = False
        Me.btnLyrics.Visible = False
        '
        'btnLyricsStop
        '
        Me.btnLyricsStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLyricsStop.BackColor = System.Drawing.Color.Transparent
        Me.btnLyricsStop.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnLyricsStop.FlatAppearance.BorderSize = 0
        Me.btnLyricsStop.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLyricsStop.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Cyan
        Me.btnLyricsStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLyricsStop.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLyricsStop.ForeColor = System.Drawing.Color.White
        Me.btnLyricsStop.Image = CType(resources.GetObject("btnLyricsStop.Image"), System.Drawing.Image)
        Me.btnLyricsStop.Location = New System.Drawing.Point(886, 376)
        Me.btnLyricsStop.Name = "btnLyricsStop"
        Me.btnLyricsStop.Size = New System.Drawing.Size(64, 40)
        Me.btnLyricsStop.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.btnLyricsStop, "Pause/Unpause scrolling")
        Me.btnLyricsStop.UseVisualStyleBackColor = False
        Me.btnLyricsStop.Visible = False
        '
        'btnLyricsFaster
        '
        Me.btnLyricsFaster.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLyricsFaster.BackColor = System.Drawing.Color.Transparent
        Me.btnLyricsFaster.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnLyricsFaster.FlatAppearance.BorderSize = 0
        Me.btnLyricsFaster.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLyricsFaster.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Cyan
        Me.btnLyricsFaster.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLyricsFaster.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLyricsFaster.ForeColor = System.Drawing.Color.White
        Me.btnLyricsFaster.Image = CType(resources.GetObject("btnLyricsFaster.Image"), System.Drawing.Image)
        Me.btnLyricsFaster.Location = New System.Drawing.Point(886, 435)
        Me.btnLyricsFaster.Name = "btnLyricsFaster"
        Me.btnLyricsFaster.Size = New System.Drawing.Size(64, 40)
        Me.btnLyricsFaster.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.btnLyricsFaster, "Increase Scroll Speed")
        Me.btnLyricsFaster.UseVisualStyleBackColor = False
        Me.btnLyricsFaster.Visible = False
        '
        'btnLyricsSlower
        '
        Me.btnLyricsSlower.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLyricsSlower.BackColor = System.Drawing.Color.Transparent
        Me.btnLyricsSlower.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnLyricsSlower.FlatAppearance.BorderSize = 0
        Me.btnLyricsSlower.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLyricsSlower.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Cyan
        Me.btnLyricsSlower.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLyricsSlower.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLyricsSlower.ForeColor = System.Drawing.Color.White
        Me.btnLyricsSlower.Image = CType(resources.GetObject("btnLyricsSlower.Image"), System.Drawing.Image)
        Me.btnLyricsSlower.Location = New System.Drawing.Point(886, 495)
        Me.btnLyricsSlower.Name = "btnLyricsSlower"
        Me.btnLyricsSlower.Size = New System.Drawing.Size(64, 40)
        Me.btnLyricsSlower.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.btnLyricsSlower, "Decrease Scroll Speed")
        Me.btnLyricsSlower.UseVisualStyleBackColor = False
        Me.btnLyricsSlower.Visible = False
        '
        'btnYoutube
        '
        Me.btnYoutube.BackColor = System.Drawing.Color.Transparent
        Me.btnYoutube.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnYoutube.FlatAppearance.BorderSize = 0
        Me.btnYoutube.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnYoutube.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnYoutube.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYoutube.ForeColor = System.Drawing.Color.White
        Me.btnYoutube.Image = My.Resources.ResourcesImages.youtube_logo
        Me.btnYoutube.Location = New System.Drawing.Point(173, 409)
        Me.btnYoutube.Name = "btnYoutube"
        Me.btnYoutube.Size = New System.Drawing.Size(62, 64)
        Me.btnYoutube.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.btnYoutube, "Show Lyrics of current song")
        Me.btnYoutube.UseVisualStyleBackColor = False
        Me.btnYoutube.Visible = False
        '
        'btnCDCover
        '
        Me.btnCDCover.BackColor = System.Drawing.Color.Transparent
        Me.btnCDCover.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCDCover.FlatAppearance.BorderSize = 0
        Me.btnCDCover.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnCDCover.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnCDCover.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCDCover.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCDCover.ForeColor = System.Drawing.Color.White
        Me.btnCDCover.Image = My.Resources.ResourcesImages.CDDisk
        Me.btnCDCover.Location = New System.Drawing.Point(173, 350)
        Me.btnCDCover.Name = "btnCDCover"
        Me.btnCDCover.Size = New System.Drawing.Size(62, 64)
        Me.btnCDCover.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.btnCDCover, "Show Lyrics of current song")
        Me.btnCDCover.UseVisualStyleBackColor = False
        '
        'btnFX
        '
        Me.btnFX.BackColor = System.Drawing.Color.Transparent
        Me.btnFX.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnFX.FlatAppearance.BorderSize = 0
        Me.btnFX.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnFX.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnFX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFX.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFX.ForeColor = System.Drawing.Color.White
        Me.btnFX.Image = My.Resources.ResourcesImages.PlayerOscilliscope
        Me.btnFX.Location = New System.Drawing.Point(173, 558)
        Me.btnFX.Name = "btnFX"
        Me.btnFX.Size = New System.Drawing.Size(62, 64)
        Me.btnFX.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.btnFX, "Show Visualizations")
        Me.btnFX.UseVisualStyleBackColor = False
        '
        'picFX
        '
        Me.picFX.BackColor = System.Drawing.Color.Black
        Me.picFX.Location = New System.Drawing.Point(241, 134)
        Me.picFX.Name = "picFX"
        Me.picFX.Size = New System.Drawing.Size(645, 504)
        Me.picFX.TabIndex = 35
        Me.picFX.TabStop = False
        Me.picFX.Visible = False
        '
        'timerFX
        '
        Me.timerFX.Interval = 27
        '
        'ratCurrent
        '
        Me.ratCurrent.AutoSize = True
        Me.ratCurrent.BackColor = System.Drawing.Color.Transparent
        Me.ratCurrent.IsRatingSelection = False
        Me.ratCurrent.Location = New System.Drawing.Point(527, 549)
        Me.ratCurrent.Name = "ratCurrent"
        Me.ratCurrent.RatingReturn = "Is At Least"
        Me.ratCurrent.RatingUserValue = CType(0, Short)
        Me.ratCurrent.RatingValue = CType(0, Short)
        Me.ratCurrent.Size = New System.Drawing.Size(114, 28)
        Me.ratCurrent.TabIndex = 25
        '
        'frmKiosk
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(27.0!, 65.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1264, 988)
        Me.Controls.Add(Me.picFX)
        Me.Controls.Add(Me.btnFX)
        Me.Controls.Add(Me.btnYoutube)
        Me.Controls.Add(Me.btnLyrics)
        Me.Controls.Add(Me.ExtWeb)
        Me.Controls.Add(Me.ratCurrent)
        Me.Controls.Add(Me.btnEjectNoAutoPlayAnymore)
        Me.Controls.Add(Me.picInfo2)
        Me.Controls.Add(Me.picInfo)
        Me.Controls.Add(Me.picComingUp)
        Me.Controls.Add(Me.btnEject)
        Me.Controls.Add(Me.picAlbum)
        Me.Controls.Add(Me.btnCDCover)
        Me.Controls.Add(Me.btnLyricsSlower)
        Me.Controls.Add(Me.btnLyricsFaster)
        Me.Controls.Add(Me.btnLyricsStop)
        Me.Controls.Add(Me.btnYouTubeFullScreen)
        Me.Controls.Add(Me.btnYouTubeVolume)
        Me.Controls.Add(Me.btnYouTubeNext)
        Me.Controls.Add(Me.btnHideYouTube)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(13)
        Me.Name = "frmKiosk"
        Me.Opacity = 0.98R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmKiosk"
        Me.TopMost = True
        CType(Me.picAlbum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picComingUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents timerMoveColors As System.Windows.Forms.Timer
    Friend WithEvents picAlbum As System.Windows.Forms.PictureBox
    Friend WithEvents btnEject As System.Windows.Forms.Button
    Friend WithEvents picComingUp As System.Windows.Forms.PictureBox
    Friend WithEvents ExtWeb As System.Windows.Forms.WebBrowser
    Friend WithEvents btnHideYouTube As System.Windows.Forms.Button
    Friend WithEvents picInfo As System.Windows.Forms.PictureBox
    Friend WithEvents picInfo2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnEjectNoAutoPlayAnymore As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ratCurrent As AV_Mix_Master_3.UserRatings
    Friend WithEvents btnYouTubeNext As System.Windows.Forms.Button
    Friend WithEvents btnYouTubeVolume As System.Windows.Forms.Button
    Friend WithEvents btnYouTubeFullScreen As System.Windows.Forms.Button
    Friend WithEvents btnLyrics As System.Windows.Forms.Button
    Friend WithEvents btnLyricsStop As System.Windows.Forms.Button
    Friend WithEvents btnLyricsFaster As System.Windows.Forms.Button
    Friend WithEvents btnLyricsSlower As System.Windows.Forms.Button
    Friend WithEvents btnYoutube As System.Windows.Forms.Button
    Friend WithEvents btnCDCover As System.Windows.Forms.Button
    Friend WithEvents picFX As System.Windows.Forms.PictureBox
    Friend WithEvents btnFX As System.Windows.Forms.Button
    Protected WithEvents timerFX As System.Windows.Forms.Timer
End Class
