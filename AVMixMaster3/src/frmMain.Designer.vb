Partial Class frmMain
    Inherits GradientForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.splitPlayersAndViews = New AV_Mix_Master_3.SplitContainerWithCustomGradient()
        Me.PanelWithCustomGradient1 = New AV_Mix_Master_3.PanelWithCustomGradient()
        Me.panelOptions = New System.Windows.Forms.Panel()
        Me.picOptionsClose = New System.Windows.Forms.PictureBox()
        Me.tsOptions = New System.Windows.Forms.ToolStrip()
        Me.tsMain_AddMedia = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsMainAddFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMainAddFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsMainImportWMP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsMainAddNewFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsFullFolderScan = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsMediaIntegrityCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsMediaResetPlayCounts = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMediaResetAutoRatings = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnBigButtons = New System.Windows.Forms.ToolStripButton()
        Me.tsMain_Settings = New System.Windows.Forms.ToolStripButton()
        Me.tsPlayerFunctions = New AV_Mix_Master_3.PanelWithCustomGradient()
        Me.btnMixerSampler = New System.Windows.Forms.Button()
        Me.picFader = New System.Windows.Forms.PictureBox()
        Me.btnMixerSingleMode = New System.Windows.Forms.Button()
        Me.btnMixerGapless = New System.Windows.Forms.Button()
        Me.btnMixerPartyMode = New System.Windows.Forms.Button()
        Me.tbMixerFader = New EConTech.Windows.MACUI.MACTrackBar()
        Me.btnMixerSkip = New System.Windows.Forms.PictureBox()
        Me.btnMixerStopPlay = New System.Windows.Forms.PictureBox()
        Me.btnMixerStartPlay = New System.Windows.Forms.PictureBox()
        Me.lblPlayer2ActivityStatus = New System.Windows.Forms.Label()
        Me.lblPlayer1ActivityStatus = New System.Windows.Forms.Label()
        Me.WMP1 = New AV_Mix_Master_3.PlayerControl()
        Me.WMP2 = New AV_Mix_Master_3.PlayerControl()
        Me.splitPlaylistAndSearch = New AV_Mix_Master_3.SplitContainerWithCustomGradient()
        Me.tsContainerPlaylist = New System.Windows.Forms.ToolStripContainer()
        Me.LoadingCircle1 = New MRG.Controls.UI.LoadingCircle()
        Me.panelAutoFill = New System.Windows.Forms.Panel()
        Me.btnRefreshPlaylist = New System.Windows.Forms.PictureBox()
        Me.lblAutoFillGenre = New System.Windows.Forms.Label()
        Me.btnKeepPlaylist = New System.Windows.Forms.PictureBox()
        Me.btnRemovePlaylist = New System.Windows.Forms.PictureBox()
        Me.lblAutoFillTitle = New System.Windows.Forms.Label()
        Me.lblPlayListInfo = New System.Windows.Forms.Label()
        Me.lvPlayList = New System.Windows.Forms.ListView()
        Me.colArtist = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colTitle = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colDuration = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colRating = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAlbumTitle = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colTrackNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colPlayCount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colExtraInfo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.contextListViews = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.contextQueue = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextQueueAsNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextPlayNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextPlayNow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.contextPreListen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.contextRating = New System.Windows.Forms.ToolStripMenuItem()
        Me.StarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StarsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StarsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StarsToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StarsToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoveRatingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditTagsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FromSameArtistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WithSameTitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FromSameAlbumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FromSameYearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WithSameGenreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SameTitleWithSameDurationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsPlaylistCommands = New System.Windows.Forms.ToolStrip()
        Me.tsPLPlayAsNext = New System.Windows.Forms.ToolStripButton()
        Me.txPLPlayNow = New System.Windows.Forms.ToolStripButton()
        Me.tsPLQueueAsNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsPLRemoveItem = New System.Windows.Forms.ToolStripButton()
        Me.tsPLAddToPlaylist = New System.Windows.Forms.ToolStripButton()
        Me.tsPlaylistGeneralCommands = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.plbtnAutoFill = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsPLRemoveAll = New System.Windows.Forms.ToolStripDropDownButton()
        Me.RemoveCompletePlaylistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveSelectedItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsPLShuffle = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsPLMediaLibrary = New System.Windows.Forms.ToolStripButton()
        Me.splitterTrackInfoSearch = New AV_Mix_Master_3.SplitContainerWithCustomGradient()
        Me.panelSearchInfo = New AV_Mix_Master_3.PanelWithCustomGradient()
        Me.FlowLayoutSongInfo = New System.Windows.Forms.FlowLayoutPanel()
        Me.panelSearchInfo_Artist = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_linkAlbumName = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_linkTitle = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_Year = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_Genre = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_General = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_Suggest = New System.Windows.Forms.Button()
        Me.panelSearchInfo_UserRating = New AV_Mix_Master_3.UserRatings()
        Me.panelSearchInfo_picAlbum = New System.Windows.Forms.PictureBox()
        Me.panelInfoMessage = New AV_Mix_Master_3.PanelWithCustomGradient()
        Me.panelInfo_GoButton = New System.Windows.Forms.Button()
        Me.panelInfo_Picture = New System.Windows.Forms.PictureBox()
        Me.panelInfo_lblInfo = New System.Windows.Forms.Label()
        Me.panelInfo_lblTitle = New System.Windows.Forms.Label()
        Me.picFormResize = New System.Windows.Forms.PictureBox()
        Me.MediaPanel = New AV_Mix_Master_3.frmMediaListView()
        Me.panelTitleBackground = New AV_Mix_Master_3.PanelWithCustomGradient()
        Me.MediaFilesManager1 = New AV_Mix_Master_3.MediaFilesManager()
        Me.tsMainMenu = New System.Windows.Forms.ToolStrip()
        Me.tsMain_MediaManager = New System.Windows.Forms.ToolStripSplitButton()
        Me.IntegrityCheckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMain_Kiosk = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsMain_Minimize = New System.Windows.Forms.ToolStripButton()
        Me.tsMain_Maximize = New System.Windows.Forms.ToolStripButton()
        Me.tsMain_Exit = New System.Windows.Forms.ToolStripButton()
        Me.lblMainKiosk = New System.Windows.Forms.Label()
        Me.lblMainSettings = New System.Windows.Forms.Label()
        Me.picControlBox = New System.Windows.Forms.PictureBox()
        Me.lblAppTitle = New System.Windows.Forms.Label()
        Me.contextAutoFill = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.bgFader = New System.ComponentModel.BackgroundWorker()
        Me.timerGeneral = New System.Windows.Forms.Timer(Me.components)
        Me.popup = New PopupNotifier()
        Me.ContentPanel = New AV_Mix_Master_3.TransparentToolStripContentPanel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAutoFillIncludeYoutube = New System.Windows.Forms.CheckBox()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.splitPlayersAndViews.Panel1.SuspendLayout()
        Me.splitPlayersAndViews.Panel2.SuspendLayout()
        Me.splitPlayersAndViews.SuspendLayout()
        Me.PanelWithCustomGradient1.SuspendLayout()
        Me.panelOptions.SuspendLayout()
        CType(Me.picOptionsClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsOptions.SuspendLayout()
        Me.tsPlayerFunctions.SuspendLayout()
        CType(Me.picFader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMixerSkip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMixerStopPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMixerStartPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitPlaylistAndSearch.Panel1.SuspendLayout()
        Me.splitPlaylistAndSearch.Panel2.SuspendLayout()
        Me.splitPlaylistAndSearch.SuspendLayout()
        Me.tsContainerPlaylist.ContentPanel.SuspendLayout()
        Me.tsContainerPlaylist.LeftToolStripPanel.SuspendLayout()
        Me.tsContainerPlaylist.TopToolStripPanel.SuspendLayout()
        Me.tsContainerPlaylist.SuspendLayout()
        Me.panelAutoFill.SuspendLayout()
        CType(Me.btnRefreshPlaylist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnKeepPlaylist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRemovePlaylist, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.contextListViews.SuspendLayout()
        Me.tsPlaylistCommands.SuspendLayout()
        Me.tsPlaylistGeneralCommands.SuspendLayout()
        Me.splitterTrackInfoSearch.Panel1.SuspendLayout()
        Me.splitterTrackInfoSearch.Panel2.SuspendLayout()
        Me.splitterTrackInfoSearch.SuspendLayout()
        Me.panelSearchInfo.SuspendLayout()
        Me.FlowLayoutSongInfo.SuspendLayout()
        CType(Me.panelSearchInfo_picAlbum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelInfoMessage.SuspendLayout()
        CType(Me.panelInfo_Picture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFormResize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTitleBackground.SuspendLayout()
        Me.tsMainMenu.SuspendLayout()
        CType(Me.picControlBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BottomToolStripPanel
        '
        Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BottomToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'TopToolStripPanel
        '
        Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TopToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'RightToolStripPanel
        '
        Me.RightToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RightToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'LeftToolStripPanel
        '
        Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.splitPlayersAndViews)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.panelTitleBackground)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1096, 732)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1096, 757)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Enabled = False
        '
        'splitPlayersAndViews
        '
        Me.splitPlayersAndViews.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splitPlayersAndViews.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitPlayersAndViews.Location = New System.Drawing.Point(0, 42)
        Me.splitPlayersAndViews.Name = "splitPlayersAndViews"
        '
        'splitPlayersAndViews.Panel1
        '
        Me.splitPlayersAndViews.Panel1.Controls.Add(Me.PanelWithCustomGradient1)
        '
        'splitPlayersAndViews.Panel2
        '
        Me.splitPlayersAndViews.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.splitPlayersAndViews.Panel2.Controls.Add(Me.splitPlaylistAndSearch)
        Me.splitPlayersAndViews.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.splitPlayersAndViews.Size = New System.Drawing.Size(1096, 690)
        Me.splitPlayersAndViews.SplitterDistance = 446
        Me.splitPlayersAndViews.SplitterWidth = 1
        Me.splitPlayersAndViews.TabIndex = 0
        '
        'PanelWithCustomGradient1
        '
        Me.PanelWithCustomGradient1.BackColor = System.Drawing.Color.Transparent
        Me.PanelWithCustomGradient1.Controls.Add(Me.panelOptions)
        Me.PanelWithCustomGradient1.Controls.Add(Me.tsPlayerFunctions)
        Me.PanelWithCustomGradient1.Controls.Add(Me.WMP1)
        Me.PanelWithCustomGradient1.Controls.Add(Me.WMP2)
        Me.PanelWithCustomGradient1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelWithCustomGradient1.Location = New System.Drawing.Point(0, 0)
        Me.PanelWithCustomGradient1.Name = "PanelWithCustomGradient1"
        Me.PanelWithCustomGradient1.Size = New System.Drawing.Size(446, 690)
        Me.PanelWithCustomGradient1.TabIndex = 1
        '
        'panelOptions
        '
        Me.panelOptions.BackColor = System.Drawing.Color.Transparent
        Me.panelOptions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelOptions.Controls.Add(Me.picOptionsClose)
        Me.panelOptions.Controls.Add(Me.tsOptions)
        Me.panelOptions.Location = New System.Drawing.Point(3, 3)
        Me.panelOptions.Name = "panelOptions"
        Me.panelOptions.Size = New System.Drawing.Size(241, 184)
        Me.panelOptions.TabIndex = 8
        Me.panelOptions.Visible = False
        '
        'picOptionsClose
        '
        Me.picOptionsClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picOptionsClose.Image = My.Resources.ResourcesImages.Close
        Me.picOptionsClose.Location = New System.Drawing.Point(213, 3)
        Me.picOptionsClose.Name = "picOptionsClose"
        Me.picOptionsClose.Size = New System.Drawing.Size(21, 21)
        Me.picOptionsClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picOptionsClose.TabIndex = 1
        Me.picOptionsClose.TabStop = False
        '
        'tsOptions
        '
        Me.tsOptions.AutoSize = False
        Me.tsOptions.Dock = System.Windows.Forms.DockStyle.Left
        Me.tsOptions.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsOptions.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.tsOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMain_AddMedia, Me.btnBigButtons, Me.tsMain_Settings})
        Me.tsOptions.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tsOptions.Location = New System.Drawing.Point(0, 0)
        Me.tsOptions.Name = "tsOptions"
        Me.tsOptions.Size = New System.Drawing.Size(209, 180)
        Me.tsOptions.Stretch = True
        Me.tsOptions.TabIndex = 0
        Me.tsOptions.Text = "ToolStrip1"
        '
        'tsMain_AddMedia
        '
        Me.tsMain_AddMedia.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMainAddFiles, Me.tsMainAddFolder, Me.ToolStripSeparator6, Me.tsMainImportWMP, Me.ToolStripMenuItem3, Me.tsMainAddNewFiles, Me.tsFullFolderScan, Me.ToolStripMenuItem4, Me.tsMediaIntegrityCheck, Me.ToolStripMenuItem5, Me.tsMediaResetPlayCounts, Me.tsMediaResetAutoRatings})
        Me.tsMain_AddMedia.Image = My.Resources.ResourcesImages.IndicatorCircleGreenOff
        Me.tsMain_AddMedia.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsMain_AddMedia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsMain_AddMedia.Name = "tsMain_AddMedia"
        Me.tsMain_AddMedia.Size = New System.Drawing.Size(207, 52)
        Me.tsMain_AddMedia.Text = "Library Management"
        '
        'tsMainAddFiles
        '
        Me.tsMainAddFiles.Name = "tsMainAddFiles"
        Me.tsMainAddFiles.Size = New System.Drawing.Size(272, 22)
        Me.tsMainAddFiles.Text = "Add File(s)..."
        '
        'tsMainAddFolder
        '
        Me.tsMainAddFolder.Name = "tsMainAddFolder"
        Me.tsMainAddFolder.Size = New System.Drawing.Size(272, 22)
        Me.tsMainAddFolder.Text = "Add Folder..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(269, 6)
        '
        'tsMainImportWMP
        '
        Me.tsMainImportWMP.Name = "tsMainImportWMP"
        Me.tsMainImportWMP.Size = New System.Drawing.Size(272, 22)
        Me.tsMainImportWMP.Text = "Import Windows Media Player Library"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(269, 6)
        '
        'tsMainAddNewFiles
        '
        Me.tsMainAddNewFiles.Name = "tsMainAddNewFiles"
        Me.tsMainAddNewFiles.Size = New System.Drawing.Size(272, 22)
        Me.tsMainAddNewFiles.Text = "Search for New Files..."
        '
        'tsFullFolderScan
        '
        Me.tsFullFolderScan.Name = "tsFullFolderScan"
        Me.tsFullFolderScan.Size = New System.Drawing.Size(272, 22)
        Me.tsFullFolderScan.Text = "Search All Media Folders..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(269, 6)
        '
        'tsMediaIntegrityCheck
        '
        Me.tsMediaIntegrityCheck.Name = "tsMediaIntegrityCheck"
        Me.tsMediaIntegrityCheck.Size = New System.Drawing.Size(272, 22)
        Me.tsMediaIntegrityCheck.Text = "Integrity Check..."
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(269, 6)
        '
        'tsMediaResetPlayCounts
        '
        Me.tsMediaResetPlayCounts.Name = "tsMediaResetPlayCounts"
        Me.tsMediaResetPlayCounts.Size = New System.Drawing.Size(272, 22)
        Me.tsMediaResetPlayCounts.Text = "Reset Play Counts..."
        '
        'tsMediaResetAutoRatings
        '
        Me.tsMediaResetAutoRatings.Name = "tsMediaResetAutoRatings"
        Me.tsMediaResetAutoRatings.Size = New System.Drawing.Size(272, 22)
        Me.tsMediaResetAutoRatings.Text = "Reset Auto Ratings..."
        '
        'btnBigButtons
        '
        Me.btnBigButtons.Image = My.Resources.ResourcesImages.BackCircleYellow
        Me.btnBigButtons.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBigButtons.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBigButtons.Name = "btnBigButtons"
        Me.btnBigButtons.Size = New System.Drawing.Size(207, 52)
        Me.btnBigButtons.Text = "Toggle Toolbar Size"
        '
        'tsMain_Settings
        '
        Me.tsMain_Settings.Image = My.Resources.ResourcesImages.BackCircleGreen
        Me.tsMain_Settings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsMain_Settings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsMain_Settings.Name = "tsMain_Settings"
        Me.tsMain_Settings.Size = New System.Drawing.Size(207, 52)
        Me.tsMain_Settings.Text = "Settings"
        '
        'tsPlayerFunctions
        '
        Me.tsPlayerFunctions.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsPlayerFunctions.Controls.Add(Me.btnMixerSampler)
        Me.tsPlayerFunctions.Controls.Add(Me.picFader)
        Me.tsPlayerFunctions.Controls.Add(Me.btnMixerSingleMode)
        Me.tsPlayerFunctions.Controls.Add(Me.btnMixerGapless)
        Me.tsPlayerFunctions.Controls.Add(Me.btnMixerPartyMode)
        Me.tsPlayerFunctions.Controls.Add(Me.tbMixerFader)
        Me.tsPlayerFunctions.Controls.Add(Me.btnMixerSkip)
        Me.tsPlayerFunctions.Controls.Add(Me.btnMixerStopPlay)
        Me.tsPlayerFunctions.Controls.Add(Me.btnMixerStartPlay)
        Me.tsPlayerFunctions.Controls.Add(Me.lblPlayer2ActivityStatus)
        Me.tsPlayerFunctions.Controls.Add(Me.lblPlayer1ActivityStatus)
        Me.tsPlayerFunctions.Location = New System.Drawing.Point(12, 282)
        Me.tsPlayerFunctions.Name = "tsPlayerFunctions"
        Me.tsPlayerFunctions.Size = New System.Drawing.Size(423, 95)
        Me.tsPlayerFunctions.TabIndex = 4
        '
        'btnMixerSampler
        '
        Me.btnMixerSampler.BackColor = System.Drawing.Color.Transparent
        Me.btnMixerSampler.FlatAppearance.BorderColor = System.Drawing.Color.LightGreen
        Me.btnMixerSampler.FlatAppearance.BorderSize = 0
        Me.btnMixerSampler.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Blue
        Me.btnMixerSampler.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnMixerSampler.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMixerSampler.ForeColor = System.Drawing.Color.White
        Me.btnMixerSampler.Image = My.Resources.ResourcesImages.BackBoxGreen
        Me.btnMixerSampler.Location = New System.Drawing.Point(206, 56)
        Me.btnMixerSampler.Name = "btnMixerSampler"
        Me.btnMixerSampler.Size = New System.Drawing.Size(70, 32)
        Me.btnMixerSampler.TabIndex = 25
        Me.btnMixerSampler.Text = "Samples"
        Me.btnMixerSampler.UseVisualStyleBackColor = False
        Me.btnMixerSampler.Visible = False
        '
        'picFader
        '
        Me.picFader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFader.Location = New System.Drawing.Point(290, 4)
        Me.picFader.Name = "picFader"
        Me.picFader.Size = New System.Drawing.Size(130, 45)
        Me.picFader.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picFader.TabIndex = 24
        Me.picFader.TabStop = False
        '
        'btnMixerSingleMode
        '
        Me.btnMixerSingleMode.BackColor = System.Drawing.Color.Transparent
        Me.btnMixerSingleMode.FlatAppearance.BorderColor = System.Drawing.Color.LightGreen
        Me.btnMixerSingleMode.FlatAppearance.BorderSize = 0
        Me.btnMixerSingleMode.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Blue
        Me.btnMixerSingleMode.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnMixerSingleMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMixerSingleMode.ForeColor = System.Drawing.Color.White
        Me.btnMixerSingleMode.Image = My.Resources.ResourcesImages.SinglePlayOff
        Me.btnMixerSingleMode.Location = New System.Drawing.Point(168, 55)
        Me.btnMixerSingleMode.Name = "btnMixerSingleMode"
        Me.btnMixerSingleMode.Size = New System.Drawing.Size(32, 32)
        Me.btnMixerSingleMode.TabIndex = 23
        Me.btnMixerSingleMode.UseVisualStyleBackColor = False
        '
        'btnMixerGapless
        '
        Me.btnMixerGapless.BackColor = System.Drawing.Color.Transparent
        Me.btnMixerGapless.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.btnMixerGapless.FlatAppearance.BorderSize = 0
        Me.btnMixerGapless.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Blue
        Me.btnMixerGapless.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnMixerGapless.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMixerGapless.ForeColor = System.Drawing.Color.White
        Me.btnMixerGapless.Image = My.Resources.ResourcesImages.GaplessPlayOn
        Me.btnMixerGapless.Location = New System.Drawing.Point(130, 55)
        Me.btnMixerGapless.Name = "btnMixerGapless"
        Me.btnMixerGapless.Size = New System.Drawing.Size(32, 32)
        Me.btnMixerGapless.TabIndex = 22
        Me.btnMixerGapless.UseVisualStyleBackColor = False
        '
        'btnMixerPartyMode
        '
        Me.btnMixerPartyMode.BackColor = System.Drawing.Color.Transparent
        Me.btnMixerPartyMode.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.btnMixerPartyMode.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Blue
        Me.btnMixerPartyMode.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnMixerPartyMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMixerPartyMode.ForeColor = System.Drawing.Color.White
        Me.btnMixerPartyMode.Location = New System.Drawing.Point(124, 4)
        Me.btnMixerPartyMode.Name = "btnMixerPartyMode"
        Me.btnMixerPartyMode.Size = New System.Drawing.Size(16, 22)
        Me.btnMixerPartyMode.TabIndex = 20
        Me.btnMixerPartyMode.Text = "Party Mode"
        Me.btnMixerPartyMode.UseVisualStyleBackColor = False
        Me.btnMixerPartyMode.Visible = False
        '
        'tbMixerFader
        '
        Me.tbMixerFader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMixerFader.BackColor = System.Drawing.Color.Transparent
        Me.tbMixerFader.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.tbMixerFader.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMixerFader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.tbMixerFader.IndentHeight = 0
        Me.tbMixerFader.IndentWidth = 3
        Me.tbMixerFader.Location = New System.Drawing.Point(290, 55)
        Me.tbMixerFader.Maximum = 100
        Me.tbMixerFader.Minimum = 0
        Me.tbMixerFader.Name = "tbMixerFader"
        Me.tbMixerFader.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.tbMixerFader.Size = New System.Drawing.Size(130, 15)
        Me.tbMixerFader.TabIndex = 19
        Me.tbMixerFader.TextTickStyle = System.Windows.Forms.TickStyle.None
        Me.tbMixerFader.TickColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.tbMixerFader.TickHeight = 4
        Me.tbMixerFader.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbMixerFader.TrackerColor = System.Drawing.Color.LightSeaGreen
        Me.tbMixerFader.TrackerSize = New System.Drawing.Size(5, 15)
        Me.tbMixerFader.TrackLineColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.tbMixerFader.TrackLineHeight = 1
        Me.tbMixerFader.Value = 100
        '
        'btnMixerSkip
        '
        Me.btnMixerSkip.BackColor = System.Drawing.Color.Transparent
        Me.btnMixerSkip.Enabled = False
        Me.btnMixerSkip.ForeColor = System.Drawing.Color.White
        Me.btnMixerSkip.Image = My.Resources.ResourcesImages.SkipForwardDisabled
        Me.btnMixerSkip.Location = New System.Drawing.Point(130, 4)
        Me.btnMixerSkip.Name = "btnMixerSkip"
        Me.btnMixerSkip.Size = New System.Drawing.Size(81, 45)
        Me.btnMixerSkip.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btnMixerSkip.TabIndex = 17
        Me.btnMixerSkip.TabStop = False
        '
        'btnMixerStopPlay
        '
        Me.btnMixerStopPlay.BackColor = System.Drawing.Color.Transparent
        Me.btnMixerStopPlay.Enabled = False
        Me.btnMixerStopPlay.ForeColor = System.Drawing.Color.White
        Me.btnMixerStopPlay.Image = My.Resources.ResourcesImages.PauseDisabled
        Me.btnMixerStopPlay.Location = New System.Drawing.Point(3, 4)
        Me.btnMixerStopPlay.Name = "btnMixerStopPlay"
        Me.btnMixerStopPlay.Size = New System.Drawing.Size(60, 45)
        Me.btnMixerStopPlay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btnMixerStopPlay.TabIndex = 16
        Me.btnMixerStopPlay.TabStop = False
        '
        'btnMixerStartPlay
        '
        Me.btnMixerStartPlay.BackColor = System.Drawing.Color.Transparent
        Me.btnMixerStartPlay.ForeColor = System.Drawing.Color.White
        Me.btnMixerStartPlay.Image = My.Resources.ResourcesImages.Play1Normal
        Me.btnMixerStartPlay.Location = New System.Drawing.Point(69, 4)
        Me.btnMixerStartPlay.Name = "btnMixerStartPlay"
        Me.btnMixerStartPlay.Size = New System.Drawing.Size(60, 45)
        Me.btnMixerStartPlay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btnMixerStartPlay.TabIndex = 15
        Me.btnMixerStartPlay.TabStop = False
        '
        'lblPlayer2ActivityStatus
        '
        Me.lblPlayer2ActivityStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblPlayer2ActivityStatus.Location = New System.Drawing.Point(1, 74)
        Me.lblPlayer2ActivityStatus.Name = "lblPlayer2ActivityStatus"
        Me.lblPlayer2ActivityStatus.Size = New System.Drawing.Size(114, 14)
        Me.lblPlayer2ActivityStatus.TabIndex = 1
        Me.lblPlayer2ActivityStatus.Text = "Player 2: Empty"
        Me.lblPlayer2ActivityStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPlayer1ActivityStatus
        '
        Me.lblPlayer1ActivityStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblPlayer1ActivityStatus.Location = New System.Drawing.Point(1, 60)
        Me.lblPlayer1ActivityStatus.Name = "lblPlayer1ActivityStatus"
        Me.lblPlayer1ActivityStatus.Size = New System.Drawing.Size(114, 14)
        Me.lblPlayer1ActivityStatus.TabIndex = 0
        Me.lblPlayer1ActivityStatus.Text = "Player 1: Empty"
        Me.lblPlayer1ActivityStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'WMP1
        '
        Me.WMP1.AllowDrop = True
        Me.WMP1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WMP1.BackColor = System.Drawing.Color.Transparent
        Me.WMP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WMP1.fNewVideo = Nothing
        Me.WMP1.fNewVideo2 = Nothing
        Me.WMP1.ForeColor = System.Drawing.Color.White
        Me.WMP1.ID = 1
        Me.WMP1.IsActive = True
        Me.WMP1.IsAutoPlay = False
        Me.WMP1.IsPartyMode = False
        Me.WMP1.Location = New System.Drawing.Point(12, 5)
        Me.WMP1.Name = "WMP1"
        Me.WMP1.PlayMode = 1
        Me.WMP1.Size = New System.Drawing.Size(423, 195)
        Me.WMP1.SoundDevice = 1
        Me.WMP1.StartPlayOnLoad = False
        Me.WMP1.TabIndex = 3
        Me.WMP1.Volume = -1
        '
        'WMP2
        '
        Me.WMP2.AllowDrop = True
        Me.WMP2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WMP2.BackColor = System.Drawing.Color.Transparent
        Me.WMP2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WMP2.fNewVideo = Nothing
        Me.WMP2.fNewVideo2 = Nothing
        Me.WMP2.ForeColor = System.Drawing.Color.White
        Me.WMP2.ID = 2
        Me.WMP2.IsActive = False
        Me.WMP2.IsAutoPlay = False
        Me.WMP2.IsPartyMode = False
        Me.WMP2.Location = New System.Drawing.Point(12, 418)
        Me.WMP2.Name = "WMP2"
        Me.WMP2.PlayMode = 1
        Me.WMP2.Size = New System.Drawing.Size(423, 195)
        Me.WMP2.SoundDevice = 1
        Me.WMP2.StartPlayOnLoad = False
        Me.WMP2.TabIndex = 2
        Me.WMP2.Volume = -1
        '
        'splitPlaylistAndSearch
        '
        Me.splitPlaylistAndSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitPlaylistAndSearch.Location = New System.Drawing.Point(5, 5)
        Me.splitPlaylistAndSearch.Name = "splitPlaylistAndSearch"
        Me.splitPlaylistAndSearch.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitPlaylistAndSearch.Panel1
        '
        Me.splitPlaylistAndSearch.Panel1.Controls.Add(Me.tsContainerPlaylist)
        '
        'splitPlaylistAndSearch.Panel2
        '
        Me.splitPlaylistAndSearch.Panel2.Controls.Add(Me.splitterTrackInfoSearch)
        Me.splitPlaylistAndSearch.Size = New System.Drawing.Size(639, 680)
        Me.splitPlaylistAndSearch.SplitterDistance = 240
        Me.splitPlaylistAndSearch.TabIndex = 0
        '
        'tsContainerPlaylist
        '
        '
        'tsContainerPlaylist.ContentPanel
        '
        Me.tsContainerPlaylist.ContentPanel.Controls.Add(Me.LoadingCircle1)
        Me.tsContainerPlaylist.ContentPanel.Controls.Add(Me.panelAutoFill)
        Me.tsContainerPlaylist.ContentPanel.Controls.Add(Me.lblPlayListInfo)
        Me.tsContainerPlaylist.ContentPanel.Controls.Add(Me.lvPlayList)
        Me.tsContainerPlaylist.ContentPanel.Size = New System.Drawing.Size(615, 215)
        Me.tsContainerPlaylist.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'tsContainerPlaylist.LeftToolStripPanel
        '
        Me.tsContainerPlaylist.LeftToolStripPanel.Controls.Add(Me.tsPlaylistCommands)
        Me.tsContainerPlaylist.Location = New System.Drawing.Point(0, 0)
        Me.tsContainerPlaylist.Name = "tsContainerPlaylist"
        Me.tsContainerPlaylist.Size = New System.Drawing.Size(639, 240)
        Me.tsContainerPlaylist.TabIndex = 0
        Me.tsContainerPlaylist.Text = "ToolStripContainer1"
        '
        'tsContainerPlaylist.TopToolStripPanel
        '
        Me.tsContainerPlaylist.TopToolStripPanel.Controls.Add(Me.tsPlaylistGeneralCommands)
        '
        'LoadingCircle1
        '
        Me.LoadingCircle1.Active = False
        Me.LoadingCircle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LoadingCircle1.Color = System.Drawing.Color.DarkGray
        Me.LoadingCircle1.InnerCircleRadius = 18
        Me.LoadingCircle1.Location = New System.Drawing.Point(213, 47)
        Me.LoadingCircle1.Name = "LoadingCircle1"
        Me.LoadingCircle1.NumberSpoke = 36
        Me.LoadingCircle1.OuterCircleRadius = 24
        Me.LoadingCircle1.RotationSpeed = 100
        Me.LoadingCircle1.Size = New System.Drawing.Size(60, 60)
        Me.LoadingCircle1.SpokeThickness = 2
        Me.LoadingCircle1.TabIndex = 8
        Me.LoadingCircle1.Text = "LoadingCircle1"
        Me.LoadingCircle1.Visible = False
        '
        'panelAutoFill
        '
        Me.panelAutoFill.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelAutoFill.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelAutoFill.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelAutoFill.Controls.Add(Me.chkAutoFillIncludeYoutube)
        Me.panelAutoFill.Controls.Add(Me.btnRefreshPlaylist)
        Me.panelAutoFill.Controls.Add(Me.lblAutoFillGenre)
        Me.panelAutoFill.Controls.Add(Me.btnKeepPlaylist)
        Me.panelAutoFill.Controls.Add(Me.btnRemovePlaylist)
        Me.panelAutoFill.Controls.Add(Me.lblAutoFillTitle)
        Me.panelAutoFill.ForeColor = System.Drawing.SystemColors.InfoText
        Me.panelAutoFill.Location = New System.Drawing.Point(13, 113)
        Me.panelAutoFill.Name = "panelAutoFill"
        Me.panelAutoFill.Padding = New System.Windows.Forms.Padding(5)
        Me.panelAutoFill.Size = New System.Drawing.Size(572, 57)
        Me.panelAutoFill.TabIndex = 7
        Me.panelAutoFill.Visible = False
        '
        'btnRefreshPlaylist
        '
        Me.btnRefreshPlaylist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshPlaylist.Image = My.Resources.ResourcesImages.Refresh
        Me.btnRefreshPlaylist.Location = New System.Drawing.Point(463, 0)
        Me.btnRefreshPlaylist.Name = "btnRefreshPlaylist"
        Me.btnRefreshPlaylist.Size = New System.Drawing.Size(32, 32)
        Me.btnRefreshPlaylist.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnRefreshPlaylist.TabIndex = 8
        Me.btnRefreshPlaylist.TabStop = False
        '
        'lblAutoFillGenre
        '
        Me.lblAutoFillGenre.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAutoFillGenre.BackColor = System.Drawing.Color.Transparent
        Me.lblAutoFillGenre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAutoFillGenre.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoFillGenre.ForeColor = System.Drawing.Color.White
        Me.lblAutoFillGenre.Location = New System.Drawing.Point(101, 5)
        Me.lblAutoFillGenre.Name = "lblAutoFillGenre"
        Me.lblAutoFillGenre.Size = New System.Drawing.Size(344, 27)
        Me.lblAutoFillGenre.TabIndex = 7
        Me.lblAutoFillGenre.Text = "Click here to choose your genre"
        '
        'btnKeepPlaylist
        '
        Me.btnKeepPlaylist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnKeepPlaylist.Image = My.Resources.ResourcesImages.OK
        Me.btnKeepPlaylist.Location = New System.Drawing.Point(501, 0)
        Me.btnKeepPlaylist.Name = "btnKeepPlaylist"
        Me.btnKeepPlaylist.Size = New System.Drawing.Size(32, 32)
        Me.btnKeepPlaylist.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnKeepPlaylist.TabIndex = 6
        Me.btnKeepPlaylist.TabStop = False
        '
        'btnRemovePlaylist
        '
        Me.btnRemovePlaylist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemovePlaylist.Image = My.Resources.ResourcesImages.Cancel1
        Me.btnRemovePlaylist.Location = New System.Drawing.Point(539, -1)
        Me.btnRemovePlaylist.Name = "btnRemovePlaylist"
        Me.btnRemovePlaylist.Size = New System.Drawing.Size(32, 32)
        Me.btnRemovePlaylist.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnRemovePlaylist.TabIndex = 5
        Me.btnRemovePlaylist.TabStop = False
        '
        'lblAutoFillTitle
        '
        Me.lblAutoFillTitle.AutoSize = True
        Me.lblAutoFillTitle.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoFillTitle.ForeColor = System.Drawing.Color.White
        Me.lblAutoFillTitle.Location = New System.Drawing.Point(8, 5)
        Me.lblAutoFillTitle.Name = "lblAutoFillTitle"
        Me.lblAutoFillTitle.Size = New System.Drawing.Size(76, 25)
        Me.lblAutoFillTitle.TabIndex = 0
        Me.lblAutoFillTitle.Text = "AutoFill"
        '
        'lblPlayListInfo
        '
        Me.lblPlayListInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPlayListInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayListInfo.ForeColor = System.Drawing.Color.Gainsboro
        Me.lblPlayListInfo.Location = New System.Drawing.Point(3, 197)
        Me.lblPlayListInfo.Name = "lblPlayListInfo"
        Me.lblPlayListInfo.Size = New System.Drawing.Size(609, 18)
        Me.lblPlayListInfo.TabIndex = 2
        Me.lblPlayListInfo.Text = "Your playlist is empty."
        Me.lblPlayListInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lvPlayList
        '
        Me.lvPlayList.AllowDrop = True
        Me.lvPlayList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvPlayList.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvPlayList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colArtist, Me.colTitle, Me.colDuration, Me.colRating, Me.colAlbumTitle, Me.colTrackNumber, Me.colPlayCount, Me.colExtraInfo})
        Me.lvPlayList.ContextMenuStrip = Me.contextListViews
        Me.lvPlayList.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvPlayList.ForeColor = System.Drawing.Color.White
        Me.lvPlayList.FullRowSelect = True
        Me.lvPlayList.Location = New System.Drawing.Point(0, 0)
        Me.lvPlayList.Name = "lvPlayList"
        Me.lvPlayList.Size = New System.Drawing.Size(615, 194)
        Me.lvPlayList.TabIndex = 1
        Me.lvPlayList.UseCompatibleStateImageBehavior = False
        Me.lvPlayList.View = System.Windows.Forms.View.Details
        '
        'colArtist
        '
        Me.colArtist.Text = "Artist"
        Me.colArtist.Width = 125
        '
        'colTitle
        '
        Me.colTitle.Text = "Title"
        Me.colTitle.Width = 200
        '
        'colDuration
        '
        Me.colDuration.Text = "Duration"
        '
        'colRating
        '
        Me.colRating.Text = "Rating"
        '
        'colAlbumTitle
        '
        Me.colAlbumTitle.Text = "Album Title"
        '
        'colTrackNumber
        '
        Me.colTrackNumber.Text = "Track"
        '
        'colPlayCount
        '
        Me.colPlayCount.Text = "PlayCount"
        '
        'colExtraInfo
        '
        Me.colExtraInfo.Text = "Extra Information"
        '
        'contextListViews
        '
        Me.contextListViews.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.contextQueue, Me.contextQueueAsNext, Me.contextPlayNext, Me.contextPlayNow, Me.ToolStripSeparator4, Me.contextPreListen, Me.ToolStripSeparator3, Me.contextRating, Me.EditTagsToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.ToolStripMenuItem2, Me.FindToolStripMenuItem, Me.SelectToolStripMenuItem})
        Me.contextListViews.Name = "contextListViews"
        Me.contextListViews.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.contextListViews.Size = New System.Drawing.Size(153, 242)
        '
        'contextQueue
        '
        Me.contextQueue.Image = My.Resources.ResourcesImages.ArrowUp
        Me.contextQueue.Name = "contextQueue"
        Me.contextQueue.Size = New System.Drawing.Size(152, 22)
        Me.contextQueue.Text = "Queue It Up"
        '
        'contextQueueAsNext
        '
        Me.contextQueueAsNext.Image = My.Resources.ResourcesImages.ArrowUp2
        Me.contextQueueAsNext.Name = "contextQueueAsNext"
        Me.contextQueueAsNext.Size = New System.Drawing.Size(152, 22)
        Me.contextQueueAsNext.Text = "Queue On Top"
        '
        'contextPlayNext
        '
        Me.contextPlayNext.Image = My.Resources.ResourcesImages.ArrowLeft
        Me.contextPlayNext.Name = "contextPlayNext"
        Me.contextPlayNext.Size = New System.Drawing.Size(152, 22)
        Me.contextPlayNext.Text = "Play Next"
        '
        'contextPlayNow
        '
        Me.contextPlayNow.Image = My.Resources.ResourcesImages.PlayNowBlue
        Me.contextPlayNow.Name = "contextPlayNow"
        Me.contextPlayNow.Size = New System.Drawing.Size(152, 22)
        Me.contextPlayNow.Text = "Play Now"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(149, 6)
        '
        'contextPreListen
        '
        Me.contextPreListen.Image = My.Resources.ResourcesImages.Headphones
        Me.contextPreListen.Name = "contextPreListen"
        Me.contextPreListen.Size = New System.Drawing.Size(152, 22)
        Me.contextPreListen.Text = "Pre-Listen..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(149, 6)
        '
        'contextRating
        '
        Me.contextRating.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StarToolStripMenuItem, Me.StarsToolStripMenuItem, Me.StarsToolStripMenuItem1, Me.StarsToolStripMenuItem2, Me.StarsToolStripMenuItem3, Me.ToolStripMenuItem1, Me.RemoveRatingToolStripMenuItem})
        Me.contextRating.Image = My.Resources.ResourcesImages.Favorites
        Me.contextRating.Name = "contextRating"
        Me.contextRating.Size = New System.Drawing.Size(152, 22)
        Me.contextRating.Text = "Change Rating"
        '
        'StarToolStripMenuItem
        '
        Me.StarToolStripMenuItem.Name = "StarToolStripMenuItem"
        Me.StarToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.StarToolStripMenuItem.Text = "1 Star"
        '
        'StarsToolStripMenuItem
        '
        Me.StarsToolStripMenuItem.Name = "StarsToolStripMenuItem"
        Me.StarsToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.StarsToolStripMenuItem.Text = "2 Stars"
        '
        'StarsToolStripMenuItem1
        '
        Me.StarsToolStripMenuItem1.Name = "StarsToolStripMenuItem1"
        Me.StarsToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.StarsToolStripMenuItem1.Text = "3 Stars"
        '
        'StarsToolStripMenuItem2
        '
        Me.StarsToolStripMenuItem2.Name = "StarsToolStripMenuItem2"
        Me.StarsToolStripMenuItem2.Size = New System.Drawing.Size(154, 22)
        Me.StarsToolStripMenuItem2.Text = "4 Stars"
        '
        'StarsToolStripMenuItem3
        '
        Me.StarsToolStripMenuItem3.Name = "StarsToolStripMenuItem3"
        Me.StarsToolStripMenuItem3.Size = New System.Drawing.Size(154, 22)
        Me.StarsToolStripMenuItem3.Text = "5 Stars"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(151, 6)
        '
        'RemoveRatingToolStripMenuItem
        '
        Me.RemoveRatingToolStripMenuItem.Name = "RemoveRatingToolStripMenuItem"
        Me.RemoveRatingToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.RemoveRatingToolStripMenuItem.Text = "Remove Rating"
        '
        'EditTagsToolStripMenuItem
        '
        Me.EditTagsToolStripMenuItem.Image = My.Resources.ResourcesImages.Edit3
        Me.EditTagsToolStripMenuItem.Name = "EditTagsToolStripMenuItem"
        Me.EditTagsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.EditTagsToolStripMenuItem.Text = "Edit Tags..."
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = My.Resources.ResourcesImages.DeleteRed
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(149, 6)
        '
        'FindToolStripMenuItem
        '
        Me.FindToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FromSameArtistToolStripMenuItem, Me.WithSameTitleToolStripMenuItem, Me.FromSameAlbumToolStripMenuItem, Me.FromSameYearToolStripMenuItem, Me.WithSameGenreToolStripMenuItem})
        Me.FindToolStripMenuItem.Image = My.Resources.ResourcesImages.Search
        Me.FindToolStripMenuItem.Name = "FindToolStripMenuItem"
        Me.FindToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.FindToolStripMenuItem.Text = "Find"
        '
        'FromSameArtistToolStripMenuItem
        '
        Me.FromSameArtistToolStripMenuItem.Name = "FromSameArtistToolStripMenuItem"
        Me.FromSameArtistToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.FromSameArtistToolStripMenuItem.Text = "From Same Artist"
        '
        'WithSameTitleToolStripMenuItem
        '
        Me.WithSameTitleToolStripMenuItem.Name = "WithSameTitleToolStripMenuItem"
        Me.WithSameTitleToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.WithSameTitleToolStripMenuItem.Text = "With Same Title"
        '
        'FromSameAlbumToolStripMenuItem
        '
        Me.FromSameAlbumToolStripMenuItem.Name = "FromSameAlbumToolStripMenuItem"
        Me.FromSameAlbumToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.FromSameAlbumToolStripMenuItem.Text = "From Same Album"
        '
        'FromSameYearToolStripMenuItem
        '
        Me.FromSameYearToolStripMenuItem.Name = "FromSameYearToolStripMenuItem"
        Me.FromSameYearToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.FromSameYearToolStripMenuItem.Text = "From Same Year"
        '
        'WithSameGenreToolStripMenuItem
        '
        Me.WithSameGenreToolStripMenuItem.Name = "WithSameGenreToolStripMenuItem"
        Me.WithSameGenreToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.WithSameGenreToolStripMenuItem.Text = "With Same Genre"
        '
        'SelectToolStripMenuItem
        '
        Me.SelectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SameTitleWithSameDurationsToolStripMenuItem})
        Me.SelectToolStripMenuItem.Name = "SelectToolStripMenuItem"
        Me.SelectToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SelectToolStripMenuItem.Text = "Select"
        '
        'SameTitleWithSameDurationsToolStripMenuItem
        '
        Me.SameTitleWithSameDurationsToolStripMenuItem.Name = "SameTitleWithSameDurationsToolStripMenuItem"
        Me.SameTitleWithSameDurationsToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.SameTitleWithSameDurationsToolStripMenuItem.Text = "Same Title With Same Durations"
        '
        'tsPlaylistCommands
        '
        Me.tsPlaylistCommands.AllowDrop = True
        Me.tsPlaylistCommands.Dock = System.Windows.Forms.DockStyle.None
        Me.tsPlaylistCommands.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsPLPlayAsNext, Me.txPLPlayNow, Me.tsPLQueueAsNext, Me.ToolStripSeparator1, Me.tsPLRemoveItem, Me.tsPLAddToPlaylist})
        Me.tsPlaylistCommands.Location = New System.Drawing.Point(0, 3)
        Me.tsPlaylistCommands.Name = "tsPlaylistCommands"
        Me.tsPlaylistCommands.Size = New System.Drawing.Size(24, 132)
        Me.tsPlaylistCommands.TabIndex = 1
        Me.tsPlaylistCommands.Text = "ToolStrip1"
        '
        'tsPLPlayAsNext
        '
        Me.tsPLPlayAsNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPLPlayAsNext.Image = My.Resources.ResourcesImages.ArrowLeft
        Me.tsPLPlayAsNext.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsPLPlayAsNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPLPlayAsNext.Name = "tsPLPlayAsNext"
        Me.tsPLPlayAsNext.Size = New System.Drawing.Size(22, 20)
        Me.tsPLPlayAsNext.Text = "Play Next"
        Me.tsPLPlayAsNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txPLPlayNow
        '
        Me.txPLPlayNow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.txPLPlayNow.Image = My.Resources.ResourcesImages.PlayNowBlue
        Me.txPLPlayNow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txPLPlayNow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.txPLPlayNow.Name = "txPLPlayNow"
        Me.txPLPlayNow.Size = New System.Drawing.Size(22, 20)
        Me.txPLPlayNow.Text = "Play Now"
        Me.txPLPlayNow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsPLQueueAsNext
        '
        Me.tsPLQueueAsNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPLQueueAsNext.Image = My.Resources.ResourcesImages.ArrowUp2
        Me.tsPLQueueAsNext.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsPLQueueAsNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPLQueueAsNext.Name = "tsPLQueueAsNext"
        Me.tsPLQueueAsNext.Size = New System.Drawing.Size(22, 20)
        Me.tsPLQueueAsNext.Text = "Queue Top"
        Me.tsPLQueueAsNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(22, 6)
        '
        'tsPLRemoveItem
        '
        Me.tsPLRemoveItem.AllowDrop = True
        Me.tsPLRemoveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPLRemoveItem.Image = My.Resources.ResourcesImages.DeleteRed
        Me.tsPLRemoveItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsPLRemoveItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPLRemoveItem.Name = "tsPLRemoveItem"
        Me.tsPLRemoveItem.Size = New System.Drawing.Size(22, 20)
        Me.tsPLRemoveItem.Text = "Remove"
        Me.tsPLRemoveItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsPLAddToPlaylist
        '
        Me.tsPLAddToPlaylist.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPLAddToPlaylist.Image = My.Resources.ResourcesImages.Plus
        Me.tsPLAddToPlaylist.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsPLAddToPlaylist.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPLAddToPlaylist.Name = "tsPLAddToPlaylist"
        Me.tsPLAddToPlaylist.Size = New System.Drawing.Size(22, 20)
        Me.tsPLAddToPlaylist.Text = "Add to Playlist"
        Me.tsPLAddToPlaylist.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsPlaylistGeneralCommands
        '
        Me.tsPlaylistGeneralCommands.Dock = System.Windows.Forms.DockStyle.None
        Me.tsPlaylistGeneralCommands.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.plbtnAutoFill, Me.tsPLRemoveAll, Me.tsPLShuffle, Me.ToolStripSeparator2, Me.tsPLMediaLibrary})
        Me.tsPlaylistGeneralCommands.Location = New System.Drawing.Point(3, 0)
        Me.tsPlaylistGeneralCommands.Name = "tsPlaylistGeneralCommands"
        Me.tsPlaylistGeneralCommands.Size = New System.Drawing.Size(438, 25)
        Me.tsPlaylistGeneralCommands.TabIndex = 0
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(44, 22)
        Me.ToolStripLabel1.Text = "Playlist"
        '
        'plbtnAutoFill
        '
        Me.plbtnAutoFill.Image = My.Resources.ResourcesImages.FilePlayList2
        Me.plbtnAutoFill.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.plbtnAutoFill.Name = "plbtnAutoFill"
        Me.plbtnAutoFill.Size = New System.Drawing.Size(77, 22)
        Me.plbtnAutoFill.Text = "AutoFill"
        '
        'tsPLRemoveAll
        '
        Me.tsPLRemoveAll.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveCompletePlaylistToolStripMenuItem, Me.RemoveSelectedItemsToolStripMenuItem})
        Me.tsPLRemoveAll.Image = My.Resources.ResourcesImages.DeleteRed
        Me.tsPLRemoveAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPLRemoveAll.Name = "tsPLRemoveAll"
        Me.tsPLRemoveAll.Size = New System.Drawing.Size(96, 22)
        Me.tsPLRemoveAll.Text = "Remove All"
        '
        'RemoveCompletePlaylistToolStripMenuItem
        '
        Me.RemoveCompletePlaylistToolStripMenuItem.Image = My.Resources.ResourcesImages.DeleteRed
        Me.RemoveCompletePlaylistToolStripMenuItem.Name = "RemoveCompletePlaylistToolStripMenuItem"
        Me.RemoveCompletePlaylistToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.RemoveCompletePlaylistToolStripMenuItem.Text = "Remove Complete Playlist"
        '
        'RemoveSelectedItemsToolStripMenuItem
        '
        Me.RemoveSelectedItemsToolStripMenuItem.Image = My.Resources.ResourcesImages.DeleteRed
        Me.RemoveSelectedItemsToolStripMenuItem.Name = "RemoveSelectedItemsToolStripMenuItem"
        Me.RemoveSelectedItemsToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.RemoveSelectedItemsToolStripMenuItem.Text = "Remove Selected Items"
        '
        'tsPLShuffle
        '
        Me.tsPLShuffle.Image = CType(resources.GetObject("tsPLShuffle.Image"), System.Drawing.Image)
        Me.tsPLShuffle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPLShuffle.Name = "tsPLShuffle"
        Me.tsPLShuffle.Size = New System.Drawing.Size(104, 22)
        Me.tsPLShuffle.Text = "Shuffle Playlist"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsPLMediaLibrary
        '
        Me.tsPLMediaLibrary.Image = My.Resources.ResourcesImages.DriveCD1
        Me.tsPLMediaLibrary.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPLMediaLibrary.Name = "tsPLMediaLibrary"
        Me.tsPLMediaLibrary.Size = New System.Drawing.Size(99, 22)
        Me.tsPLMediaLibrary.Text = "Media Library"
        '
        'splitterTrackInfoSearch
        '
        Me.splitterTrackInfoSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitterTrackInfoSearch.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitterTrackInfoSearch.Location = New System.Drawing.Point(0, 0)
        Me.splitterTrackInfoSearch.Name = "splitterTrackInfoSearch"
        Me.splitterTrackInfoSearch.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitterTrackInfoSearch.Panel1
        '
        Me.splitterTrackInfoSearch.Panel1.Controls.Add(Me.panelSearchInfo)
        Me.splitterTrackInfoSearch.Panel1.Controls.Add(Me.panelInfoMessage)
        '
        'splitterTrackInfoSearch.Panel2
        '
        Me.splitterTrackInfoSearch.Panel2.Controls.Add(Me.picFormResize)
        Me.splitterTrackInfoSearch.Panel2.Controls.Add(Me.MediaPanel)
        Me.splitterTrackInfoSearch.Panel2MinSize = 0
        Me.splitterTrackInfoSearch.Size = New System.Drawing.Size(639, 436)
        Me.splitterTrackInfoSearch.SplitterDistance = 89
        Me.splitterTrackInfoSearch.TabIndex = 2
        '
        'panelSearchInfo
        '
        Me.panelSearchInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearchInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelSearchInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearchInfo.Controls.Add(Me.FlowLayoutSongInfo)
        Me.panelSearchInfo.Controls.Add(Me.panelSearchInfo_Suggest)
        Me.panelSearchInfo.Controls.Add(Me.panelSearchInfo_UserRating)
        Me.panelSearchInfo.Controls.Add(Me.panelSearchInfo_picAlbum)
        Me.panelSearchInfo.ForeColor = System.Drawing.SystemColors.InfoText
        Me.panelSearchInfo.Location = New System.Drawing.Point(24, 0)
        Me.panelSearchInfo.Name = "panelSearchInfo"
        Me.panelSearchInfo.Padding = New System.Windows.Forms.Padding(5)
        Me.panelSearchInfo.Size = New System.Drawing.Size(615, 86)
        Me.panelSearchInfo.TabIndex = 3
        '
        'FlowLayoutSongInfo
        '
        Me.FlowLayoutSongInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutSongInfo.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutSongInfo.Controls.Add(Me.panelSearchInfo_Artist)
        Me.FlowLayoutSongInfo.Controls.Add(Me.panelSearchInfo_linkAlbumName)
        Me.FlowLayoutSongInfo.Controls.Add(Me.panelSearchInfo_linkTitle)
        Me.FlowLayoutSongInfo.Controls.Add(Me.panelSearchInfo_Year)
        Me.FlowLayoutSongInfo.Controls.Add(Me.panelSearchInfo_Genre)
        Me.FlowLayoutSongInfo.Controls.Add(Me.panelSearchInfo_General)
        Me.FlowLayoutSongInfo.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutSongInfo.Location = New System.Drawing.Point(105, 6)
        Me.FlowLayoutSongInfo.Name = "FlowLayoutSongInfo"
        Me.FlowLayoutSongInfo.Size = New System.Drawing.Size(384, 80)
        Me.FlowLayoutSongInfo.TabIndex = 10
        '
        'panelSearchInfo_Artist
        '
        Me.panelSearchInfo_Artist.AutoSize = True
        Me.panelSearchInfo_Artist.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_Artist.ForeColor = System.Drawing.Color.White
        Me.panelSearchInfo_Artist.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.panelSearchInfo_Artist.LinkColor = System.Drawing.Color.White
        Me.panelSearchInfo_Artist.Location = New System.Drawing.Point(3, 0)
        Me.panelSearchInfo_Artist.Name = "panelSearchInfo_Artist"
        Me.panelSearchInfo_Artist.Size = New System.Drawing.Size(30, 13)
        Me.panelSearchInfo_Artist.TabIndex = 4
        Me.panelSearchInfo_Artist.TabStop = True
        Me.panelSearchInfo_Artist.Text = "Artist"
        Me.panelSearchInfo_Artist.UseMnemonic = False
        Me.panelSearchInfo_Artist.Visible = False
        '
        'panelSearchInfo_linkAlbumName
        '
        Me.panelSearchInfo_linkAlbumName.AutoSize = True
        Me.panelSearchInfo_linkAlbumName.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_linkAlbumName.ForeColor = System.Drawing.Color.White
        Me.panelSearchInfo_linkAlbumName.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.panelSearchInfo_linkAlbumName.LinkColor = System.Drawing.Color.White
        Me.panelSearchInfo_linkAlbumName.Location = New System.Drawing.Point(3, 13)
        Me.panelSearchInfo_linkAlbumName.Name = "panelSearchInfo_linkAlbumName"
        Me.panelSearchInfo_linkAlbumName.Size = New System.Drawing.Size(36, 13)
        Me.panelSearchInfo_linkAlbumName.TabIndex = 2
        Me.panelSearchInfo_linkAlbumName.TabStop = True
        Me.panelSearchInfo_linkAlbumName.Text = "Album"
        Me.panelSearchInfo_linkAlbumName.UseMnemonic = False
        Me.panelSearchInfo_linkAlbumName.Visible = False
        '
        'panelSearchInfo_linkTitle
        '
        Me.panelSearchInfo_linkTitle.AutoSize = True
        Me.panelSearchInfo_linkTitle.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_linkTitle.ForeColor = System.Drawing.Color.White
        Me.panelSearchInfo_linkTitle.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.panelSearchInfo_linkTitle.LinkColor = System.Drawing.Color.White
        Me.panelSearchInfo_linkTitle.Location = New System.Drawing.Point(3, 26)
        Me.panelSearchInfo_linkTitle.Name = "panelSearchInfo_linkTitle"
        Me.panelSearchInfo_linkTitle.Size = New System.Drawing.Size(27, 13)
        Me.panelSearchInfo_linkTitle.TabIndex = 3
        Me.panelSearchInfo_linkTitle.TabStop = True
        Me.panelSearchInfo_linkTitle.Text = "Title"
        Me.panelSearchInfo_linkTitle.UseMnemonic = False
        Me.panelSearchInfo_linkTitle.Visible = False
        '
        'panelSearchInfo_Year
        '
        Me.panelSearchInfo_Year.AutoSize = True
        Me.panelSearchInfo_Year.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_Year.ForeColor = System.Drawing.Color.White
        Me.panelSearchInfo_Year.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.panelSearchInfo_Year.LinkColor = System.Drawing.Color.White
        Me.panelSearchInfo_Year.Location = New System.Drawing.Point(3, 39)
        Me.panelSearchInfo_Year.Name = "panelSearchInfo_Year"
        Me.panelSearchInfo_Year.Size = New System.Drawing.Size(29, 13)
        Me.panelSearchInfo_Year.TabIndex = 5
        Me.panelSearchInfo_Year.TabStop = True
        Me.panelSearchInfo_Year.Text = "Year"
        Me.panelSearchInfo_Year.UseMnemonic = False
        Me.panelSearchInfo_Year.Visible = False
        '
        'panelSearchInfo_Genre
        '
        Me.panelSearchInfo_Genre.AutoSize = True
        Me.panelSearchInfo_Genre.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_Genre.ForeColor = System.Drawing.Color.White
        Me.panelSearchInfo_Genre.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.panelSearchInfo_Genre.LinkColor = System.Drawing.Color.White
        Me.panelSearchInfo_Genre.Location = New System.Drawing.Point(3, 52)
        Me.panelSearchInfo_Genre.Name = "panelSearchInfo_Genre"
        Me.panelSearchInfo_Genre.Size = New System.Drawing.Size(36, 13)
        Me.panelSearchInfo_Genre.TabIndex = 6
        Me.panelSearchInfo_Genre.TabStop = True
        Me.panelSearchInfo_Genre.Text = "Genre"
        Me.panelSearchInfo_Genre.UseMnemonic = False
        Me.panelSearchInfo_Genre.Visible = False
        '
        'panelSearchInfo_General
        '
        Me.panelSearchInfo_General.AutoSize = True
        Me.panelSearchInfo_General.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_General.ForeColor = System.Drawing.Color.White
        Me.panelSearchInfo_General.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.panelSearchInfo_General.LinkColor = System.Drawing.Color.White
        Me.panelSearchInfo_General.Location = New System.Drawing.Point(3, 65)
        Me.panelSearchInfo_General.Name = "panelSearchInfo_General"
        Me.panelSearchInfo_General.Size = New System.Drawing.Size(52, 13)
        Me.panelSearchInfo_General.TabIndex = 7
        Me.panelSearchInfo_General.TabStop = True
        Me.panelSearchInfo_General.Text = "Extra Info"
        Me.panelSearchInfo_General.UseMnemonic = False
        Me.panelSearchInfo_General.Visible = False
        '
        'panelSearchInfo_Suggest
        '
        Me.panelSearchInfo_Suggest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearchInfo_Suggest.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_Suggest.FlatAppearance.MouseDownBackColor = System.Drawing.Color.SlateBlue
        Me.panelSearchInfo_Suggest.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Blue
        Me.panelSearchInfo_Suggest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.panelSearchInfo_Suggest.ForeColor = System.Drawing.Color.Cyan
        Me.panelSearchInfo_Suggest.Location = New System.Drawing.Point(530, 53)
        Me.panelSearchInfo_Suggest.Name = "panelSearchInfo_Suggest"
        Me.panelSearchInfo_Suggest.Size = New System.Drawing.Size(75, 23)
        Me.panelSearchInfo_Suggest.TabIndex = 9
        Me.panelSearchInfo_Suggest.Text = "Suggest"
        Me.panelSearchInfo_Suggest.UseVisualStyleBackColor = False
        '
        'panelSearchInfo_UserRating
        '
        Me.panelSearchInfo_UserRating.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearchInfo_UserRating.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchInfo_UserRating.IsRatingSelection = CType(False, Object)
        Me.panelSearchInfo_UserRating.Location = New System.Drawing.Point(493, 4)
        Me.panelSearchInfo_UserRating.Name = "panelSearchInfo_UserRating"
        Me.panelSearchInfo_UserRating.RatingReturn = "Is At Least"
        Me.panelSearchInfo_UserRating.RatingUserValue = CType(0, Short)
        Me.panelSearchInfo_UserRating.RatingValue = CType(0, Short)
        Me.panelSearchInfo_UserRating.Size = New System.Drawing.Size(112, 23)
        Me.panelSearchInfo_UserRating.TabIndex = 8
        '
        'panelSearchInfo_picAlbum
        '
        Me.panelSearchInfo_picAlbum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearchInfo_picAlbum.Image = CType(resources.GetObject("panelSearchInfo_picAlbum.Image"), System.Drawing.Image)
        Me.panelSearchInfo_picAlbum.InitialImage = CType(resources.GetObject("panelSearchInfo_picAlbum.InitialImage"), System.Drawing.Image)
        Me.panelSearchInfo_picAlbum.Location = New System.Drawing.Point(8, 2)
        Me.panelSearchInfo_picAlbum.Name = "panelSearchInfo_picAlbum"
        Me.panelSearchInfo_picAlbum.Size = New System.Drawing.Size(80, 80)
        Me.panelSearchInfo_picAlbum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.panelSearchInfo_picAlbum.TabIndex = 0
        Me.panelSearchInfo_picAlbum.TabStop = False
        '
        'panelInfoMessage
        '
        Me.panelInfoMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelInfoMessage.BackColor = System.Drawing.Color.CadetBlue
        Me.panelInfoMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelInfoMessage.Controls.Add(Me.panelInfo_GoButton)
        Me.panelInfoMessage.Controls.Add(Me.panelInfo_Picture)
        Me.panelInfoMessage.Controls.Add(Me.panelInfo_lblInfo)
        Me.panelInfoMessage.Controls.Add(Me.panelInfo_lblTitle)
        Me.panelInfoMessage.ForeColor = System.Drawing.SystemColors.InfoText
        Me.panelInfoMessage.Location = New System.Drawing.Point(24, 0)
        Me.panelInfoMessage.Name = "panelInfoMessage"
        Me.panelInfoMessage.Padding = New System.Windows.Forms.Padding(5)
        Me.panelInfoMessage.Size = New System.Drawing.Size(615, 86)
        Me.panelInfoMessage.TabIndex = 4
        '
        'panelInfo_GoButton
        '
        Me.panelInfo_GoButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelInfo_GoButton.BackColor = System.Drawing.Color.Red
        Me.panelInfo_GoButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.panelInfo_GoButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.panelInfo_GoButton.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelInfo_GoButton.ForeColor = System.Drawing.Color.White
        Me.panelInfo_GoButton.Location = New System.Drawing.Point(485, 4)
        Me.panelInfo_GoButton.Name = "panelInfo_GoButton"
        Me.panelInfo_GoButton.Size = New System.Drawing.Size(126, 23)
        Me.panelInfo_GoButton.TabIndex = 4
        Me.panelInfo_GoButton.Text = "Execute"
        Me.panelInfo_GoButton.UseVisualStyleBackColor = False
        Me.panelInfo_GoButton.Visible = False
        '
        'panelInfo_Picture
        '
        Me.panelInfo_Picture.BackColor = System.Drawing.Color.Transparent
        Me.panelInfo_Picture.Image = My.Resources.ResourcesImages.InfoBox
        Me.panelInfo_Picture.Location = New System.Drawing.Point(8, 9)
        Me.panelInfo_Picture.Name = "panelInfo_Picture"
        Me.panelInfo_Picture.Size = New System.Drawing.Size(64, 64)
        Me.panelInfo_Picture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.panelInfo_Picture.TabIndex = 3
        Me.panelInfo_Picture.TabStop = False
        '
        'panelInfo_lblInfo
        '
        Me.panelInfo_lblInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelInfo_lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.panelInfo_lblInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.panelInfo_lblInfo.ForeColor = System.Drawing.Color.White
        Me.panelInfo_lblInfo.Location = New System.Drawing.Point(82, 33)
        Me.panelInfo_lblInfo.Name = "panelInfo_lblInfo"
        Me.panelInfo_lblInfo.Size = New System.Drawing.Size(523, 46)
        Me.panelInfo_lblInfo.TabIndex = 2
        Me.panelInfo_lblInfo.Text = "Label1"
        '
        'panelInfo_lblTitle
        '
        Me.panelInfo_lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelInfo_lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.panelInfo_lblTitle.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelInfo_lblTitle.ForeColor = System.Drawing.Color.White
        Me.panelInfo_lblTitle.Location = New System.Drawing.Point(78, 4)
        Me.panelInfo_lblTitle.Name = "panelInfo_lblTitle"
        Me.panelInfo_lblTitle.Size = New System.Drawing.Size(527, 29)
        Me.panelInfo_lblTitle.TabIndex = 1
        Me.panelInfo_lblTitle.Text = "Label1"
        '
        'picFormResize
        '
        Me.picFormResize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFormResize.Image = My.Resources.ResourcesImages.GripStyle
        Me.picFormResize.Location = New System.Drawing.Point(629, 332)
        Me.picFormResize.Name = "picFormResize"
        Me.picFormResize.Size = New System.Drawing.Size(12, 12)
        Me.picFormResize.TabIndex = 2
        Me.picFormResize.TabStop = False
        '
        'MediaPanel
        '
        Me.MediaPanel.BackColor = System.Drawing.Color.Transparent
        Me.MediaPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MediaPanel.Location = New System.Drawing.Point(0, 0)
        Me.MediaPanel.Name = "MediaPanel"
        Me.MediaPanel.Size = New System.Drawing.Size(639, 343)
        Me.MediaPanel.TabIndex = 0
        '
        'panelTitleBackground
        '
        Me.panelTitleBackground.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelTitleBackground.Controls.Add(Me.MediaFilesManager1)
        Me.panelTitleBackground.Controls.Add(Me.tsMainMenu)
        Me.panelTitleBackground.Controls.Add(Me.lblMainKiosk)
        Me.panelTitleBackground.Controls.Add(Me.lblMainSettings)
        Me.panelTitleBackground.Controls.Add(Me.picControlBox)
        Me.panelTitleBackground.Controls.Add(Me.lblAppTitle)
        Me.panelTitleBackground.Location = New System.Drawing.Point(0, 0)
        Me.panelTitleBackground.Name = "panelTitleBackground"
        Me.panelTitleBackground.Size = New System.Drawing.Size(1096, 43)
        Me.panelTitleBackground.TabIndex = 3
        '
        'MediaFilesManager1
        '
        Me.MediaFilesManager1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MediaFilesManager1.BackColor = System.Drawing.Color.Transparent
        Me.MediaFilesManager1.Location = New System.Drawing.Point(65, 1)
        Me.MediaFilesManager1.Name = "MediaFilesManager1"
        Me.MediaFilesManager1.Size = New System.Drawing.Size(623, 38)
        Me.MediaFilesManager1.TabIndex = 8
        Me.MediaFilesManager1.Visible = False
        '
        'tsMainMenu
        '
        Me.tsMainMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsMainMenu.BackColor = System.Drawing.Color.Transparent
        Me.tsMainMenu.Dock = System.Windows.Forms.DockStyle.None
        Me.tsMainMenu.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tsMainMenu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMainMenu.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMain_MediaManager, Me.tsMain_Kiosk, Me.ToolStripSeparator5, Me.tsMain_Minimize, Me.tsMain_Maximize, Me.tsMain_Exit})
        Me.tsMainMenu.Location = New System.Drawing.Point(721, 0)
        Me.tsMainMenu.Name = "tsMainMenu"
        Me.tsMainMenu.Size = New System.Drawing.Size(372, 39)
        Me.tsMainMenu.TabIndex = 0
        '
        'tsMain_MediaManager
        '
        Me.tsMain_MediaManager.AutoSize = False
        Me.tsMain_MediaManager.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IntegrityCheckToolStripMenuItem})
        Me.tsMain_MediaManager.Image = My.Resources.ResourcesImages.Music
        Me.tsMain_MediaManager.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsMain_MediaManager.Name = "tsMain_MediaManager"
        Me.tsMain_MediaManager.Size = New System.Drawing.Size(150, 36)
        Me.tsMain_MediaManager.Text = "Add Media"
        '
        'IntegrityCheckToolStripMenuItem
        '
        Me.IntegrityCheckToolStripMenuItem.Name = "IntegrityCheckToolStripMenuItem"
        Me.IntegrityCheckToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.IntegrityCheckToolStripMenuItem.Text = "Integrity Check"
        '
        'tsMain_Kiosk
        '
        Me.tsMain_Kiosk.Image = My.Resources.ResourcesImages.SlideShow
        Me.tsMain_Kiosk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsMain_Kiosk.Name = "tsMain_Kiosk"
        Me.tsMain_Kiosk.Size = New System.Drawing.Size(105, 36)
        Me.tsMain_Kiosk.Text = "Kiosk Mode"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 39)
        '
        'tsMain_Minimize
        '
        Me.tsMain_Minimize.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsMain_Minimize.Image = My.Resources.ResourcesImages.BackCircleBlueMinimize
        Me.tsMain_Minimize.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsMain_Minimize.Name = "tsMain_Minimize"
        Me.tsMain_Minimize.Size = New System.Drawing.Size(36, 36)
        Me.tsMain_Minimize.Text = "Minimize"
        '
        'tsMain_Maximize
        '
        Me.tsMain_Maximize.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsMain_Maximize.Image = My.Resources.ResourcesImages.BackCircleRedMaximize
        Me.tsMain_Maximize.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsMain_Maximize.Name = "tsMain_Maximize"
        Me.tsMain_Maximize.Size = New System.Drawing.Size(36, 36)
        Me.tsMain_Maximize.Text = "Maximize/Restore"
        '
        'tsMain_Exit
        '
        Me.tsMain_Exit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsMain_Exit.Image = My.Resources.ResourcesImages.PowerCircle
        Me.tsMain_Exit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsMain_Exit.Name = "tsMain_Exit"
        Me.tsMain_Exit.Size = New System.Drawing.Size(36, 36)
        Me.tsMain_Exit.Text = "Quit AV Mix Master"
        '
        'lblMainKiosk
        '
        Me.lblMainKiosk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMainKiosk.BackColor = System.Drawing.Color.Transparent
        Me.lblMainKiosk.ForeColor = System.Drawing.Color.White
        Me.lblMainKiosk.Image = My.Resources.ResourcesImages.fullscreentoggle
        Me.lblMainKiosk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMainKiosk.Location = New System.Drawing.Point(893, 3)
        Me.lblMainKiosk.Name = "lblMainKiosk"
        Me.lblMainKiosk.Size = New System.Drawing.Size(54, 24)
        Me.lblMainKiosk.TabIndex = 7
        Me.lblMainKiosk.Text = "Kiosk"
        Me.lblMainKiosk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMainSettings
        '
        Me.lblMainSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMainSettings.BackColor = System.Drawing.Color.Transparent
        Me.lblMainSettings.ForeColor = System.Drawing.Color.White
        Me.lblMainSettings.Image = CType(resources.GetObject("lblMainSettings.Image"), System.Drawing.Image)
        Me.lblMainSettings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMainSettings.Location = New System.Drawing.Point(953, 3)
        Me.lblMainSettings.Name = "lblMainSettings"
        Me.lblMainSettings.Size = New System.Drawing.Size(64, 24)
        Me.lblMainSettings.TabIndex = 6
        Me.lblMainSettings.Text = "Settings"
        Me.lblMainSettings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'picControlBox
        '
        Me.picControlBox.BackColor = System.Drawing.Color.Transparent
        Me.picControlBox.Image = CType(resources.GetObject("picControlBox.Image"), System.Drawing.Image)
        Me.picControlBox.Location = New System.Drawing.Point(12, 3)
        Me.picControlBox.Name = "picControlBox"
        Me.picControlBox.Size = New System.Drawing.Size(36, 36)
        Me.picControlBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picControlBox.TabIndex = 2
        Me.picControlBox.TabStop = False
        '
        'lblAppTitle
        '
        Me.lblAppTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAppTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblAppTitle.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppTitle.ForeColor = System.Drawing.Color.Gainsboro
        Me.lblAppTitle.Location = New System.Drawing.Point(59, 3)
        Me.lblAppTitle.Name = "lblAppTitle"
        Me.lblAppTitle.Size = New System.Drawing.Size(828, 36)
        Me.lblAppTitle.TabIndex = 1
        Me.lblAppTitle.Text = "AV Mix Master 4"
        Me.lblAppTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'contextAutoFill
        '
        Me.contextAutoFill.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.contextAutoFill.Name = "contextAutoFill"
        Me.contextAutoFill.Size = New System.Drawing.Size(61, 4)
        '
        'bgFader
        '
        Me.bgFader.WorkerReportsProgress = True
        Me.bgFader.WorkerSupportsCancellation = True
        '
        'timerGeneral
        '
        Me.timerGeneral.Interval = 2500
        '
        'popup
        '
        Me.popup.BodyColor = System.Drawing.Color.White
        Me.popup.ContentColor = System.Drawing.Color.White
        Me.popup.ContentFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.popup.ContentText = Nothing
        Me.popup.Image = Nothing
        Me.popup.ImagePosition = New System.Drawing.Point(12, 21)
        Me.popup.ImageSize = New System.Drawing.Size(75, 75)
        Me.popup.OptionsMenu = Nothing
        Me.popup.ShowDelay = 5000
        Me.popup.ShowGrip = False
        Me.popup.Size = New System.Drawing.Size(250, 120)
        Me.popup.TextPadding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.popup.TitleColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.popup.TitleFont = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.popup.TitleText = Nothing
        '
        'ContentPanel
        '
        Me.ContentPanel.Size = New System.Drawing.Size(465, 258)
        '
        'chkAutoFillIncludeYoutube
        '
        Me.chkAutoFillIncludeYoutube.AutoSize = True
        Me.chkAutoFillIncludeYoutube.ForeColor = System.Drawing.Color.White
        Me.chkAutoFillIncludeYoutube.Location = New System.Drawing.Point(101, 36)
        Me.chkAutoFillIncludeYoutube.Name = "chkAutoFillIncludeYoutube"
        Me.chkAutoFillIncludeYoutube.Size = New System.Drawing.Size(261, 17)
        Me.chkAutoFillIncludeYoutube.TabIndex = 9
        Me.chkAutoFillIncludeYoutube.Text = "Use Youtube video if media is not available locally"
        Me.chkAutoFillIncludeYoutube.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(1096, 757)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.Text = "AV Mix Master 3"
        Me.TransparencyKey = System.Drawing.Color.Purple
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.splitPlayersAndViews.Panel1.ResumeLayout(False)
        Me.splitPlayersAndViews.Panel2.ResumeLayout(False)
        Me.splitPlayersAndViews.ResumeLayout(False)
        Me.PanelWithCustomGradient1.ResumeLayout(False)
        Me.panelOptions.ResumeLayout(False)
        Me.panelOptions.PerformLayout()
        CType(Me.picOptionsClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsOptions.ResumeLayout(False)
        Me.tsOptions.PerformLayout()
        Me.tsPlayerFunctions.ResumeLayout(False)
        CType(Me.picFader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMixerSkip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMixerStopPlay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMixerStartPlay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitPlaylistAndSearch.Panel1.ResumeLayout(False)
        Me.splitPlaylistAndSearch.Panel2.ResumeLayout(False)
        Me.splitPlaylistAndSearch.ResumeLayout(False)
        Me.tsContainerPlaylist.ContentPanel.ResumeLayout(False)
        Me.tsContainerPlaylist.LeftToolStripPanel.ResumeLayout(False)
        Me.tsContainerPlaylist.LeftToolStripPanel.PerformLayout()
        Me.tsContainerPlaylist.TopToolStripPanel.ResumeLayout(False)
        Me.tsContainerPlaylist.TopToolStripPanel.PerformLayout()
        Me.tsContainerPlaylist.ResumeLayout(False)
        Me.tsContainerPlaylist.PerformLayout()
        Me.panelAutoFill.ResumeLayout(False)
        Me.panelAutoFill.PerformLayout()
        CType(Me.btnRefreshPlaylist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnKeepPlaylist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRemovePlaylist, System.ComponentModel.ISupportInitialize).EndInit()
        Me.contextListViews.ResumeLayout(False)
        Me.tsPlaylistCommands.ResumeLayout(False)
        Me.tsPlaylistCommands.PerformLayout()
        Me.tsPlaylistGeneralCommands.ResumeLayout(False)
        Me.tsPlaylistGeneralCommands.PerformLayout()
        Me.splitterTrackInfoSearch.Panel1.ResumeLayout(False)
        Me.splitterTrackInfoSearch.Panel2.ResumeLayout(False)
        Me.splitterTrackInfoSearch.ResumeLayout(False)
        Me.panelSearchInfo.ResumeLayout(False)
        Me.FlowLayoutSongInfo.ResumeLayout(False)
        Me.FlowLayoutSongInfo.PerformLayout()
        CType(Me.panelSearchInfo_picAlbum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelInfoMessage.ResumeLayout(False)
        CType(Me.panelInfo_Picture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFormResize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTitleBackground.ResumeLayout(False)
        Me.panelTitleBackground.PerformLayout()
        Me.tsMainMenu.ResumeLayout(False)
        Me.tsMainMenu.PerformLayout()
        CType(Me.picControlBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
