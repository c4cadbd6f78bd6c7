Partial Class frmOptions
    Inherits GradientForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("General")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Registration")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Media Library")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Players")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("AutoFill")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Kiosk")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Colors & Layout")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Add-Ins")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Internet")
        Me.panelMediaLibrary = New System.Windows.Forms.Panel
        Me.txtDBLocation = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.btnDBLocationChange = New System.Windows.Forms.Button
        Me.btnMediaLibraryDeleteHistory = New System.Windows.Forms.Button
        Me.btnMediaLibraryIntegrityCheck = New System.Windows.Forms.Button
        Me.btnMediaLibraryAddChecked = New System.Windows.Forms.Button
        Me.chkWatchFoldersEnabled = New System.Windows.Forms.CheckBox
        Me.lstMediaFolders = New System.Windows.Forms.CheckedListBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnRefreshMediaInformation = New System.Windows.Forms.Button
        Me.btnMediaLibraryAdd = New System.Windows.Forms.Button
        Me.lblMediaInformation = New System.Windows.Forms.Label
        Me.btnRemoveMediaFolder = New System.Windows.Forms.Button
        Me.btnAddMediaFolder = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.panelColors = New System.Windows.Forms.Panel
        Me.chkUseBackGroundTransparentPlayLists = New System.Windows.Forms.CheckBox
        Me.btnGradientChoose = New System.Windows.Forms.Button
        Me.picGradient = New System.Windows.Forms.PictureBox
        Me.chkUseBackGroundTexture = New System.Windows.Forms.CheckBox
        Me.btnResetColorScheme = New System.Windows.Forms.Button
        Me.panelColorKiosk2 = New System.Windows.Forms.Panel
        Me.btnColorKiosk2 = New System.Windows.Forms.Button
        Me.panelColorKiosk1 = New System.Windows.Forms.Panel
        Me.btnColorKiosk1 = New System.Windows.Forms.Button
        Me.panelColorActivePlayer = New System.Windows.Forms.Panel
        Me.btnColorActivePlayer = New System.Windows.Forms.Button
        Me.panelColor3 = New System.Windows.Forms.Panel
        Me.btnColorListViewBackGround = New System.Windows.Forms.Button
        Me.panelColor2 = New System.Windows.Forms.Panel
        Me.panelColor1 = New System.Windows.Forms.Panel
        Me.btnColor2 = New System.Windows.Forms.Button
        Me.btnColor1 = New System.Windows.Forms.Button
        Me.Label27 = New System.Windows.Forms.Label
        Me.panelInternet = New System.Windows.Forms.Panel
        Me.txtRequestTargetID = New System.Windows.Forms.TextBox
        Me.lnkRequestMusicURL = New System.Windows.Forms.LinkLabel
        Me.chkRequestMusicStart = New System.Windows.Forms.CheckBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.lnkCheckUpgradeNOW = New System.Windows.Forms.LinkLabel
        Me.btnInternetWebServerTest = New System.Windows.Forms.LinkLabel
        Me.txtInternetWebServerPort = New System.Windows.Forms.TextBox
        Me.chkInternetServer = New System.Windows.Forms.CheckBox
        Me.chkAutoUpdate = New System.Windows.Forms.CheckBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtInternetPostURL = New System.Windows.Forms.TextBox
        Me.chkInternetPosting = New System.Windows.Forms.CheckBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.panelRegistration = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.btnDonate = New System.Windows.Forms.Button
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.btnRegister = New System.Windows.Forms.Button
        Me.txtUserKey = New System.Windows.Forms.TextBox
        Me.txtUserEmail = New System.Windows.Forms.TextBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.lblRegistration = New System.Windows.Forms.Label
        Me.panelAutoFill = New System.Windows.Forms.Panel
        Me.Label19 = New System.Windows.Forms.Label
        Me.numAutofillDaysOld = New System.Windows.Forms.NumericUpDown
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtAutoFillPreferredStartTime = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtAutoFillTitle = New System.Windows.Forms.TextBox
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnShowResultsInSearchPane = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.chkRandomSelect = New System.Windows.Forms.CheckBox
        Me.chkAutoFillSortOnLastPlayed = New System.Windows.Forms.CheckBox
        Me.lblCheckResults = New System.Windows.Forms.Label
        Me.btnCheckPlayList = New System.Windows.Forms.Button
        Me.afRating = New AV_Mix_Master_3.UserRatings
        Me.Label13 = New System.Windows.Forms.Label
        Me.radioExcludeGenre = New System.Windows.Forms.RadioButton
        Me.radioIncludeGenre = New System.Windows.Forms.RadioButton
        Me.lstGenres = New System.Windows.Forms.CheckedListBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.cmbSuperGenre = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.panelPlayers = New System.Windows.Forms.Panel
        Me.chkSaveWF = New System.Windows.Forms.CheckBox
        Me.chkNormalize = New System.Windows.Forms.CheckBox
        Me.chk32bit = New System.Windows.Forms.CheckBox
        Me.picFader = New System.Windows.Forms.PictureBox
        Me.numFaderInSpan = New System.Windows.Forms.NumericUpDown
        Me.Label31 = New System.Windows.Forms.Label
        Me.chkInactivePlayerChangeDevice = New System.Windows.Forms.CheckBox
        Me.numFaderSpan = New System.Windows.Forms.NumericUpDown
        Me.numFaderStart = New System.Windows.Forms.NumericUpDown
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.cmbPlayer2Compressor = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbPlayer1Compressor = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbPlayer2DynamicGain = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbPlayer1DynamicGain = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.chkVideoAuto = New System.Windows.Forms.CheckBox
        Me.chkCalculateSilences = New System.Windows.Forms.CheckBox
        Me.chkRenderWaveForm = New System.Windows.Forms.CheckBox
        Me.cmbPreListenSoundDevice = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbPlayer2SoundDevice = New System.Windows.Forms.ComboBox
        Me.cmbPlayer1SoundDevice = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblPlayer1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.panelGeneral = New System.Windows.Forms.Panel
        Me.chkSearchWhenTypingInternet = New System.Windows.Forms.CheckBox
        Me.chkSearchWhenTypingLocal = New System.Windows.Forms.CheckBox
        Me.chkAutoStartMediaDiscovery = New System.Windows.Forms.CheckBox
        Me.btnXMLPathFolder = New System.Windows.Forms.Button
        Me.txtXMLPath = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.chkSerializeXML = New System.Windows.Forms.CheckBox
        Me.chkOnScreenKeyBoard = New System.Windows.Forms.CheckBox
        Me.chkMaximizeFullscreen = New System.Windows.Forms.CheckBox
        Me.chkSlowCPU = New System.Windows.Forms.CheckBox
        Me.chkAutoPlay = New System.Windows.Forms.CheckBox
        Me.chkAutoSuggest = New System.Windows.Forms.CheckBox
        Me.chkAllowRemoteCommands = New System.Windows.Forms.CheckBox
        Me.chkSearchWhenTyping = New System.Windows.Forms.CheckBox
        Me.chkGeneralConfirmOnQuit = New System.Windows.Forms.CheckBox
        Me.chkUseFolderArt = New System.Windows.Forms.CheckBox
        Me.btnResetToolbars = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.panelKiosk = New System.Windows.Forms.Panel
        Me.chkAutoLyrics = New System.Windows.Forms.CheckBox
        Me.chkVideoShowOnSecondaryMonitor = New System.Windows.Forms.CheckBox
        Me.chkKioskShowOnSecondaryMonitor = New System.Windows.Forms.CheckBox
        Me.chkYouTube = New System.Windows.Forms.CheckBox
        Me.chkShowPopup = New System.Windows.Forms.CheckBox
        Me.radioKioskShowTimeSmall = New System.Windows.Forms.RadioButton
        Me.radioKioskShowTimeLarge = New System.Windows.Forms.RadioButton
        Me.chkKioskShowUpcoming = New System.Windows.Forms.CheckBox
        Me.chkKioskShowTime = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.numKioskSeconds = New System.Windows.Forms.NumericUpDown
        Me.tbKioskOpacity = New System.Windows.Forms.TrackBar
        Me.chkKioskEnabled = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.panelAddins = New System.Windows.Forms.Panel
        Me.Label28 = New System.Windows.Forms.Label
        Me.lstAddins = New System.Windows.Forms.CheckedListBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.tvSelectPanel = New System.Windows.Forms.TreeView
        Me.panelMediaLibrary.SuspendLayout()
        Me.panelColors.SuspendLayout()
        CType(Me.picGradient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelInternet.SuspendLayout()
        Me.panelRegistration.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.panelAutoFill.SuspendLayout()
        CType(Me.numAutofillDaysOld, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPlayers.SuspendLayout()
        CType(Me.picFader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFaderInSpan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFaderSpan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFaderStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelGeneral.SuspendLayout()
        Me.panelKiosk.SuspendLayout()
        CType(Me.numKioskSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbKioskOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelAddins.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelMediaLibrary
        '
        Me.panelMediaLibrary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMediaLibrary.Controls.Add(Me.txtDBLocation)
        Me.panelMediaLibrary.Controls.Add(Me.Label34)
        Me.panelMediaLibrary.Controls.Add(Me.btnDBLocationChange)
        Me.panelMediaLibrary.Controls.Add(Me.btnMediaLibraryDeleteHistory)
        Me.panelMediaLibrary.Controls.Add(Me.btnMediaLibraryIntegrityCheck)
        Me.panelMediaLibrary.Controls.Add(Me.btnMediaLibraryAddChecked)
        Me.panelMediaLibrary.Controls.Add(Me.chkWatchFoldersEnabled)
        Me.panelMediaLibrary.Controls.Add(Me.lstMediaFolders)
        Me.panelMediaLibrary.Controls.Add(Me.Label9)
        Me.panelMediaLibrary.Controls.Add(Me.btnRefreshMediaInformation)
        Me.panelMediaLibrary.Controls.Add(Me.btnMediaLibraryAdd)
        Me.panelMediaLibrary.Controls.Add(Me.lblMediaInformation)
        Me.panelMediaLibrary.Controls.Add(Me.btnRemoveMediaFolder)
        Me.panelMediaLibrary.Controls.Add(Me.btnAddMediaFolder)
        Me.panelMediaLibrary.Controls.Add(Me.Label8)
        Me.panelMediaLibrary.Controls.Add(Me.Label11)
        Me.panelMediaLibrary.Location = New System.Drawing.Point(206, 12)
        Me.panelMediaLibrary.Name = "panelMediaLibrary"
        Me.panelMediaLibrary.Size = New System.Drawing.Size(554, 429)
        Me.panelMediaLibrary.TabIndex = 9
        '
        'txtDBLocation
        '
        Me.txtDBLocation.Enabled = False
        Me.txtDBLocation.Location = New System.Drawing.Point(8, 400)
        Me.txtDBLocation.Name = "txtDBLocation"
        Me.txtDBLocation.Size = New System.Drawing.Size(447, 20)
        Me.txtDBLocation.TabIndex = 19
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(5, 386)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(100, 13)
        Me.Label34.TabIndex = 21
        Me.Label34.Text = "Database Location:"
        '
        'btnDBLocationChange
        '
        Me.btnDBLocationChange.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDBLocationChange.Location = New System.Drawing.Point(461, 398)
        Me.btnDBLocationChange.Name = "btnDBLocationChange"
        Me.btnDBLocationChange.Size = New System.Drawing.Size(29, 23)
        Me.btnDBLocationChange.TabIndex = 20
        Me.btnDBLocationChange.Text = "..."
        Me.btnDBLocationChange.UseVisualStyleBackColor = True
        '
        'btnMediaLibraryDeleteHistory
        '
        Me.btnMediaLibraryDeleteHistory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMediaLibraryDeleteHistory.Location = New System.Drawing.Point(295, 339)
        Me.btnMediaLibraryDeleteHistory.Name = "btnMediaLibraryDeleteHistory"
        Me.btnMediaLibraryDeleteHistory.Size = New System.Drawing.Size(125, 23)
        Me.btnMediaLibraryDeleteHistory.TabIndex = 18
        Me.btnMediaLibraryDeleteHistory.Text = "Delete History..."
        Me.btnMediaLibraryDeleteHistory.UseVisualStyleBackColor = True
        '
        'btnMediaLibraryIntegrityCheck
        '
        Me.btnMediaLibraryIntegrityCheck.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMediaLibraryIntegrityCheck.Location = New System.Drawing.Point(428, 339)
        Me.btnMediaLibraryIntegrityCheck.Name = "btnMediaLibraryIntegrityCheck"
        Me.btnMediaLibraryIntegrityCheck.Size = New System.Drawing.Size(99, 23)
        Me.btnMediaLibraryIntegrityCheck.TabIndex = 17
        Me.btnMediaLibraryIntegrityCheck.Text = "Integrity Check"
        Me.btnMediaLibraryIntegrityCheck.UseVisualStyleBackColor = True
        '
        'btnMediaLibraryAddChecked
        '
        Me.btnMediaLibraryAddChecked.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMediaLibraryAddChecked.Location = New System.Drawing.Point(4, 339)
        Me.btnMediaLibraryAddChecked.Name = "btnMediaLibraryAddChecked"
        Me.btnMediaLibraryAddChecked.Size = New System.Drawing.Size(285, 23)
        Me.btnMediaLibraryAddChecked.TabIndex = 16
        Me.btnMediaLibraryAddChecked.Text = "Check the watched folders for new files..."
        Me.btnMediaLibraryAddChecked.UseVisualStyleBackColor = True
        '
        'chkWatchFoldersEnabled
        '
        Me.chkWatchFoldersEnabled.Location = New System.Drawing.Point(8, 286)
        Me.chkWatchFoldersEnabled.Name = "chkWatchFoldersEnabled"
        Me.chkWatchFoldersEnabled.Size = New System.Drawing.Size(531, 33)
        Me.chkWatchFoldersEnabled.TabIndex = 15
        Me.chkWatchFoldersEnabled.Text = "Check for file changes in the checked folders above. Setting this option will sho" & _
            "w you that files have been added to your file locations. Clicking the button bel" & _
            "ow will only check the changed folders."
        Me.chkWatchFoldersEnabled.UseVisualStyleBackColor = True
        '
        'lstMediaFolders
        '
        Me.lstMediaFolders.CheckOnClick = True
        Me.lstMediaFolders.FormattingEnabled = True
        Me.lstMediaFolders.Location = New System.Drawing.Point(7, 147)
        Me.lstMediaFolders.Name = "lstMediaFolders"
        Me.lstMediaFolders.Size = New System.Drawing.Size(384, 64)
        Me.lstMediaFolders.TabIndex = 14
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(4, 225)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(387, 32)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Click the button below to scan the folders above for new media files. New files w" & _
            "ill be added to your media library."
        '
        'btnRefreshMediaInformation
        '
        Me.btnRefreshMediaInformation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefreshMediaInformation.Location = New System.Drawing.Point(404, 46)
        Me.btnRefreshMediaInformation.Name = "btnRefreshMediaInformation"
        Me.btnRefreshMediaInformation.Size = New System.Drawing.Size(101, 23)
        Me.btnRefreshMediaInformation.TabIndex = 11
        Me.btnRefreshMediaInformation.Text = "Refresh Info"
        Me.btnRefreshMediaInformation.UseVisualStyleBackColor = True
        '
        'btnMediaLibraryAdd
        '
        Me.btnMediaLibraryAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMediaLibraryAdd.Location = New System.Drawing.Point(3, 260)
        Me.btnMediaLibraryAdd.Name = "btnMediaLibraryAdd"
        Me.btnMediaLibraryAdd.Size = New System.Drawing.Size(395, 23)
        Me.btnMediaLibraryAdd.TabIndex = 10
        Me.btnMediaLibraryAdd.Text = "Add New Media Items..."
        Me.btnMediaLibraryAdd.UseVisualStyleBackColor = True
        '
        'lblMediaInformation
        '
        Me.lblMediaInformation.Location = New System.Drawing.Point(4, 46)
        Me.lblMediaInformation.Name = "lblMediaInformation"
        Me.lblMediaInformation.Size = New System.Drawing.Size(387, 71)
        Me.lblMediaInformation.TabIndex = 9
        Me.lblMediaInformation.Text = "Media Library Status is being retrieved..."
        '
        'btnRemoveMediaFolder
        '
        Me.btnRemoveMediaFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemoveMediaFolder.Location = New System.Drawing.Point(404, 178)
        Me.btnRemoveMediaFolder.Name = "btnRemoveMediaFolder"
        Me.btnRemoveMediaFolder.Size = New System.Drawing.Size(101, 23)
        Me.btnRemoveMediaFolder.TabIndex = 8
        Me.btnRemoveMediaFolder.Text = "Remove Folder..."
        Me.btnRemoveMediaFolder.UseVisualStyleBackColor = True
        '
        'btnAddMediaFolder
        '
        Me.btnAddMediaFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddMediaFolder.Location = New System.Drawing.Point(404, 149)
        Me.btnAddMediaFolder.Name = "btnAddMediaFolder"
        Me.btnAddMediaFolder.Size = New System.Drawing.Size(101, 23)
        Me.btnAddMediaFolder.TabIndex = 7
        Me.btnAddMediaFolder.Text = "Add Folder..."
        Me.btnAddMediaFolder.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 131)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(134, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Folders that contain media:"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(3, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(548, 30)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Media Library"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelColors
        '
        Me.panelColors.Controls.Add(Me.chkUseBackGroundTransparentPlayLists)
        Me.panelColors.Controls.Add(Me.btnGradientChoose)
        Me.panelColors.Controls.Add(Me.picGradient)
        Me.panelColors.Controls.Add(Me.chkUseBackGroundTexture)
        Me.panelColors.Controls.Add(Me.btnResetColorScheme)
        Me.panelColors.Controls.Add(Me.panelColorKiosk2)
        Me.panelColors.Controls.Add(Me.btnColorKiosk2)
        Me.panelColors.Controls.Add(Me.panelColorKiosk1)
        Me.panelColors.Controls.Add(Me.btnColorKiosk1)
        Me.panelColors.Controls.Add(Me.panelColorActivePlayer)
        Me.panelColors.Controls.Add(Me.btnColorActivePlayer)
        Me.panelColors.Controls.Add(Me.panelColor3)
        Me.panelColors.Controls.Add(Me.btnColorListViewBackGround)
        Me.panelColors.Controls.Add(Me.panelColor2)
        Me.panelColors.Controls.Add(Me.panelColor1)
        Me.panelColors.Controls.Add(Me.btnColor2)
        Me.panelColors.Controls.Add(Me.btnColor1)
        Me.panelColors.Controls.Add(Me.Label27)
        Me.panelColors.Location = New System.Drawing.Point(206, 12)
        Me.panelColors.Name = "panelColors"
        Me.panelColors.Size = New System.Drawing.Size(554, 429)
        Me.panelColors.TabIndex = 10
        '
        'chkUseBackGroundTransparentPlayLists
        '
        Me.chkUseBackGroundTransparentPlayLists.Location = New System.Drawing.Point(319, 154)
        Me.chkUseBackGroundTransparentPlayLists.Name = "chkUseBackGroundTransparentPlayLists"
        Me.chkUseBackGroundTransparentPlayLists.Size = New System.Drawing.Size(187, 62)
        Me.chkUseBackGroundTransparentPlayLists.TabIndex = 19
        Me.chkUseBackGroundTransparentPlayLists.Text = "Playlists/Searchlists transparent"
        Me.chkUseBackGroundTransparentPlayLists.UseVisualStyleBackColor = True
        '
        'btnGradientChoose
        '
        Me.btnGradientChoose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGradientChoose.ForeColor = System.Drawing.Color.White
        Me.btnGradientChoose.Location = New System.Drawing.Point(18, 241)
        Me.btnGradientChoose.Name = "btnGradientChoose"
        Me.btnGradientChoose.Size = New System.Drawing.Size(186, 23)
        Me.btnGradientChoose.TabIndex = 18
        Me.btnGradientChoose.Text = "Select BackgroundTexture"
        Me.btnGradientChoose.UseVisualStyleBackColor = True
        '
        'picGradient
        '
        Me.picGradient.Location = New System.Drawing.Point(210, 240)
        Me.picGradient.Name = "picGradient"
        Me.picGradient.Size = New System.Drawing.Size(151, 84)
        Me.picGradient.TabIndex = 17
        Me.picGradient.TabStop = False
        '
        'chkUseBackGroundTexture
        '
        Me.chkUseBackGroundTexture.Location = New System.Drawing.Point(319, 100)
        Me.chkUseBackGroundTexture.Name = "chkUseBackGroundTexture"
        Me.chkUseBackGroundTexture.Size = New System.Drawing.Size(187, 62)
        Me.chkUseBackGroundTexture.TabIndex = 16
        Me.chkUseBackGroundTexture.Text = "Use Background Texture (overrides background colors)"
        Me.chkUseBackGroundTexture.UseVisualStyleBackColor = True
        '
        'btnResetColorScheme
        '
        Me.btnResetColorScheme.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResetColorScheme.ForeColor = System.Drawing.Color.White
        Me.btnResetColorScheme.Location = New System.Drawing.Point(320, 66)
        Me.btnResetColorScheme.Name = "btnResetColorScheme"
        Me.btnResetColorScheme.Size = New System.Drawing.Size(186, 23)
        Me.btnResetColorScheme.TabIndex = 15
        Me.btnResetColorScheme.Text = "Reset Color Scheme"
        Me.btnResetColorScheme.UseVisualStyleBackColor = True
        '
        'panelColorKiosk2
        '
        Me.panelColorKiosk2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelColorKiosk2.Location = New System.Drawing.Point(210, 212)
        Me.panelColorKiosk2.Name = "panelColorKiosk2"
        Me.panelColorKiosk2.Size = New System.Drawing.Size(70, 23)
        Me.panelColorKiosk2.TabIndex = 14
        '
        'btnColorKiosk2
        '
        Me.btnColorKiosk2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColorKiosk2.ForeColor = System.Drawing.Color.White
        Me.btnColorKiosk2.Location = New System.Drawing.Point(18, 211)
        Me.btnColorKiosk2.Name = "btnColorKiosk2"
        Me.btnColorKiosk2.Size = New System.Drawing.Size(186, 23)
        Me.btnColorKiosk2.TabIndex = 13
        Me.btnColorKiosk2.Text = "Kiosk Gradient End"
        Me.btnColorKiosk2.UseVisualStyleBackColor = True
        '
        'panelColorKiosk1
        '
        Me.panelColorKiosk1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelColorKiosk1.Location = New System.Drawing.Point(210, 183)
        Me.panelColorKiosk1.Name = "panelColorKiosk1"
        Me.panelColorKiosk1.Size = New System.Drawing.Size(70, 23)
        Me.panelColorKiosk1.TabIndex = 14
        '
        'btnColorKiosk1
        '
        Me.btnColorKiosk1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColorKiosk1.ForeColor = System.Drawing.Color.White
        Me.btnColorKiosk1.Location = New System.Drawing.Point(18, 182)
        Me.btnColorKiosk1.Name = "btnColorKiosk1"
        Me.btnColorKiosk1.Size = New System.Drawing.Size(186, 23)
        Me.btnColorKiosk1.TabIndex = 13
        Me.btnColorKiosk1.Text = "Kiosk Gradient Begin"
        Me.btnColorKiosk1.UseVisualStyleBackColor = True
        '
        'panelColorActivePlayer
        '
        Me.panelColorActivePlayer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelColorActivePlayer.Location = New System.Drawing.Point(210, 154)
        Me.panelColorActivePlayer.Name = "panelColorActivePlayer"
        Me.panelColorActivePlayer.Size = New System.Drawing.Size(70, 23)
        Me.panelColorActivePlayer.TabIndex = 12
        '
        'btnColorActivePlayer
        '
        Me.btnColorActivePlayer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColorActivePlayer.ForeColor = System.Drawing.Color.White
        Me.btnColorActivePlayer.Location = New System.Drawing.Point(18, 153)
        Me.btnColorActivePlayer.Name = "btnColorActivePlayer"
        Me.btnColorActivePlayer.Size = New System.Drawing.Size(186, 23)
        Me.btnColorActivePlayer.TabIndex = 11
        Me.btnColorActivePlayer.Text = "Active Player Color"
        Me.btnColorActivePlayer.UseVisualStyleBackColor = True
        '
        'panelColor3
        '
        Me.panelColor3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelColor3.Location = New System.Drawing.Point(210, 125)
        Me.panelColor3.Name = "panelColor3"
        Me.panelColor3.Size = New System.Drawing.Size(70, 23)
        Me.panelColor3.TabIndex = 10
        '
        'btnColorListViewBackGround
        '
        Me.btnColorListViewBackGround.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColorListViewBackGround.ForeColor = System.Drawing.Color.White
        Me.btnColorListViewBackGround.Location = New System.Drawing.Point(18, 124)
        Me.btnColorListViewBackGround.Name = "btnColorListViewBackGround"
        Me.btnColorListViewBackGround.Size = New System.Drawing.Size(186, 23)
        Me.btnColorListViewBackGround.TabIndex = 9
        Me.btnColorListViewBackGround.Text = "Search/PlayList Background"
        Me.btnColorListViewBackGround.UseVisualStyleBackColor = True
        '
        'panelColor2
        '
        Me.panelColor2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelColor2.Location = New System.Drawing.Point(210, 96)
        Me.panelColor2.Name = "panelColor2"
        Me.panelColor2.Size = New System.Drawing.Size(70, 23)
        Me.panelColor2.TabIndex = 8
        '
        'panelColor1
        '
        Me.panelColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelColor1.Location = New System.Drawing.Point(210, 66)
        Me.panelColor1.Name = "panelColor1"
        Me.panelColor1.Size = New System.Drawing.Size(70, 23)
        Me.panelColor1.TabIndex = 7
        '
        'btnColor2
        '
        Me.btnColor2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColor2.ForeColor = System.Drawing.Color.White
        Me.btnColor2.Location = New System.Drawing.Point(18, 95)
        Me.btnColor2.Name = "btnColor2"
        Me.btnColor2.Size = New System.Drawing.Size(186, 23)
        Me.btnColor2.TabIndex = 6
        Me.btnColor2.Text = "Background Color End Gradient"
        Me.btnColor2.UseVisualStyleBackColor = True
        '
        'btnColor1
        '
        Me.btnColor1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColor1.ForeColor = System.Drawing.Color.White
        Me.btnColor1.Location = New System.Drawing.Point(18, 67)
        Me.btnColor1.Name = "btnColor1"
        Me.btnColor1.Size = New System.Drawing.Size(186, 23)
        Me.btnColor1.TabIndex = 5
        Me.btnColor1.Text = "Background Color Begin Gradient"
        Me.btnColor1.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(3, 10)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(548, 30)
        Me.Label27.TabIndex = 4
        Me.Label27.Text = "Colors & Layout"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label27.UseMnemonic = False
        '
        'panelInternet
        '
        Me.panelInternet.Controls.Add(Me.txtRequestTargetID)
        Me.panelInternet.Controls.Add(Me.lnkRequestMusicURL)
        Me.panelInternet.Controls.Add(Me.chkRequestMusicStart)
        Me.panelInternet.Controls.Add(Me.Label35)
        Me.panelInternet.Controls.Add(Me.lnkCheckUpgradeNOW)
        Me.panelInternet.Controls.Add(Me.btnInternetWebServerTest)
        Me.panelInternet.Controls.Add(Me.txtInternetWebServerPort)
        Me.panelInternet.Controls.Add(Me.chkInternetServer)
        Me.panelInternet.Controls.Add(Me.chkAutoUpdate)
        Me.panelInternet.Controls.Add(Me.Label33)
        Me.panelInternet.Controls.Add(Me.txtInternetPostURL)
        Me.panelInternet.Controls.Add(Me.chkInternetPosting)
        Me.panelInternet.Controls.Add(Me.Label39)
        Me.panelInternet.Location = New System.Drawing.Point(206, 12)
        Me.panelInternet.Name = "panelInternet"
        Me.panelInternet.Size = New System.Drawing.Size(554, 429)
        Me.panelInternet.TabIndex = 12
        '
        'txtRequestTargetID
        '
        Me.txtRequestTargetID.Location = New System.Drawing.Point(328, 285)
        Me.txtRequestTargetID.Name = "txtRequestTargetID"
        Me.txtRequestTargetID.Size = New System.Drawing.Size(178, 20)
        Me.txtRequestTargetID.TabIndex = 19
        '
        'lnkRequestMusicURL
        '
        Me.lnkRequestMusicURL.AutoSize = True
        Me.lnkRequestMusicURL.LinkColor = System.Drawing.Color.White
        Me.lnkRequestMusicURL.Location = New System.Drawing.Point(41, 308)
        Me.lnkRequestMusicURL.Name = "lnkRequestMusicURL"
        Me.lnkRequestMusicURL.Size = New System.Drawing.Size(114, 13)
        Me.lnkRequestMusicURL.TabIndex = 18
        Me.lnkRequestMusicURL.TabStop = True
        Me.lnkRequestMusicURL.Text = "http://WebAddress:81"
        '
        'chkRequestMusicStart
        '
        Me.chkRequestMusicStart.AutoSize = True
        Me.chkRequestMusicStart.Location = New System.Drawing.Point(18, 287)
        Me.chkRequestMusicStart.Name = "chkRequestMusicStart"
        Me.chkRequestMusicStart.Size = New System.Drawing.Size(298, 17)
        Me.chkRequestMusicStart.TabIndex = 17
        Me.chkRequestMusicStart.Text = "Allow internet requests to be inserted in playlist, Target ID:"
        Me.chkRequestMusicStart.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(41, 392)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(475, 28)
        Me.Label35.TabIndex = 16
        Me.Label35.Text = "NOTE: Requires Administrator priviliges"
        Me.Label35.UseMnemonic = False
        '
        'lnkCheckUpgradeNOW
        '
        Me.lnkCheckUpgradeNOW.AutoSize = True
        Me.lnkCheckUpgradeNOW.LinkColor = System.Drawing.Color.White
        Me.lnkCheckUpgradeNOW.Location = New System.Drawing.Point(38, 81)
        Me.lnkCheckUpgradeNOW.Name = "lnkCheckUpgradeNOW"
        Me.lnkCheckUpgradeNOW.Size = New System.Drawing.Size(125, 13)
        Me.lnkCheckUpgradeNOW.TabIndex = 15
        Me.lnkCheckUpgradeNOW.TabStop = True
        Me.lnkCheckUpgradeNOW.Text = "Check For Upgrade Now"
        '
        'btnInternetWebServerTest
        '
        Me.btnInternetWebServerTest.AutoSize = True
        Me.btnInternetWebServerTest.LinkColor = System.Drawing.Color.White
        Me.btnInternetWebServerTest.Location = New System.Drawing.Point(41, 366)
        Me.btnInternetWebServerTest.Name = "btnInternetWebServerTest"
        Me.btnInternetWebServerTest.Size = New System.Drawing.Size(114, 13)
        Me.btnInternetWebServerTest.TabIndex = 14
        Me.btnInternetWebServerTest.TabStop = True
        Me.btnInternetWebServerTest.Text = "http://WebAddress:81"
        '
        'txtInternetWebServerPort
        '
        Me.txtInternetWebServerPort.Location = New System.Drawing.Point(328, 341)
        Me.txtInternetWebServerPort.Name = "txtInternetWebServerPort"
        Me.txtInternetWebServerPort.Size = New System.Drawing.Size(48, 20)
        Me.txtInternetWebServerPort.TabIndex = 13
        '
        'chkInternetServer
        '
        Me.chkInternetServer.AutoSize = True
        Me.chkInternetServer.Location = New System.Drawing.Point(18, 345)
        Me.chkInternetServer.Name = "chkInternetServer"
        Me.chkInternetServer.Size = New System.Drawing.Size(296, 17)
        Me.chkInternetServer.TabIndex = 12
        Me.chkInternetServer.Text = "Run Web Server to accept web commands, port number:"
        Me.chkInternetServer.UseVisualStyleBackColor = True
        '
        'chkAutoUpdate
        '
        Me.chkAutoUpdate.AutoSize = True
        Me.chkAutoUpdate.Location = New System.Drawing.Point(18, 60)
        Me.chkAutoUpdate.Name = "chkAutoUpdate"
        Me.chkAutoUpdate.Size = New System.Drawing.Size(224, 17)
        Me.chkAutoUpdate.TabIndex = 11
        Me.chkAutoUpdate.Text = "Check for updates automatically at startup"
        Me.chkAutoUpdate.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(38, 190)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(475, 94)
        Me.Label33.TabIndex = 7
        Me.Label33.Text = resources.GetString("Label33.Text")
        Me.Label33.UseMnemonic = False
        '
        'txtInternetPostURL
        '
        Me.txtInternetPostURL.Location = New System.Drawing.Point(41, 124)
        Me.txtInternetPostURL.Multiline = True
        Me.txtInternetPostURL.Name = "txtInternetPostURL"
        Me.txtInternetPostURL.Size = New System.Drawing.Size(465, 58)
        Me.txtInternetPostURL.TabIndex = 6
        '
        'chkInternetPosting
        '
        Me.chkInternetPosting.AutoSize = True
        Me.chkInternetPosting.Location = New System.Drawing.Point(18, 104)
        Me.chkInternetPosting.Name = "chkInternetPosting"
        Me.chkInternetPosting.Size = New System.Drawing.Size(282, 17)
        Me.chkInternetPosting.TabIndex = 5
        Me.chkInternetPosting.Text = "Post song information to the following internet address:"
        Me.chkInternetPosting.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label39.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(3, 10)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(548, 30)
        Me.Label39.TabIndex = 4
        Me.Label39.Text = "Internet Settings"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelRegistration
        '
        Me.panelRegistration.Controls.Add(Me.GroupBox2)
        Me.panelRegistration.Controls.Add(Me.GroupBox1)
        Me.panelRegistration.Controls.Add(Me.btnDonate)
        Me.panelRegistration.Controls.Add(Me.LinkLabel1)
        Me.panelRegistration.Controls.Add(Me.Label22)
        Me.panelRegistration.Controls.Add(Me.Label23)
        Me.panelRegistration.Controls.Add(Me.Label24)
        Me.panelRegistration.Controls.Add(Me.btnRegister)
        Me.panelRegistration.Controls.Add(Me.txtUserKey)
        Me.panelRegistration.Controls.Add(Me.txtUserEmail)
        Me.panelRegistration.Controls.Add(Me.txtUserName)
        Me.panelRegistration.Controls.Add(Me.lblRegistration)
        Me.panelRegistration.Location = New System.Drawing.Point(206, 12)
        Me.panelRegistration.Name = "panelRegistration"
        Me.panelRegistration.Size = New System.Drawing.Size(554, 429)
        Me.panelRegistration.TabIndex = 9
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 290)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(440, 80)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Why Should I Register?"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(416, 48)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Registering will allow you full use of this application without any nag screens or" & _
            " time limits. Furthermore it will help development of future versions by motivat" & _
            "ing the developer."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 55)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 80)
        Me.GroupBox1.TabIndex = 32
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "How Do I Register?"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(5, 25)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(416, 48)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = resources.GetString("Label21.Text")
        '
        'btnDonate
        '
        Me.btnDonate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDonate.BackgroundImage = CType(resources.GetObject("btnDonate.BackgroundImage"), System.Drawing.Image)
        Me.btnDonate.ForeColor = System.Drawing.Color.White
        Me.btnDonate.Location = New System.Drawing.Point(328, 145)
        Me.btnDonate.Name = "btnDonate"
        Me.btnDonate.Size = New System.Drawing.Size(64, 32)
        Me.btnDonate.TabIndex = 31
        '
        'LinkLabel1
        '
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkColor = System.Drawing.Color.White
        Me.LinkLabel1.Location = New System.Drawing.Point(26, 152)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(373, 24)
        Me.LinkLabel1.TabIndex = 30
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Register at http://www.vendor-site.example/register/"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(13, 237)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 24)
        Me.Label22.TabIndex = 28
        Me.Label22.Text = "Registration Key:"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(13, 213)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 16)
        Me.Label23.TabIndex = 27
        Me.Label23.Text = "Email address:"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(13, 189)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 16)
        Me.Label24.TabIndex = 26
        Me.Label24.Text = "Full Name:"
        '
        'btnRegister
        '
        Me.btnRegister.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRegister.Location = New System.Drawing.Point(457, 190)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(88, 40)
        Me.btnRegister.TabIndex = 25
        Me.btnRegister.Text = "Register"
        '
        'txtUserKey
        '
        Me.txtUserKey.Location = New System.Drawing.Point(93, 237)
        Me.txtUserKey.Multiline = True
        Me.txtUserKey.Name = "txtUserKey"
        Me.txtUserKey.Size = New System.Drawing.Size(358, 40)
        Me.txtUserKey.TabIndex = 24
        '
        'txtUserEmail
        '
        Me.txtUserEmail.Location = New System.Drawing.Point(93, 213)
        Me.txtUserEmail.Name = "txtUserEmail"
        Me.txtUserEmail.Size = New System.Drawing.Size(358, 20)
        Me.txtUserEmail.TabIndex = 23
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(93, 189)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(358, 20)
        Me.txtUserName.TabIndex = 22
        '
        'lblRegistration
        '
        Me.lblRegistration.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblRegistration.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegistration.ForeColor = System.Drawing.Color.White
        Me.lblRegistration.Location = New System.Drawing.Point(3, 10)
        Me.lblRegistration.Name = "lblRegistration"
        Me.lblRegistration.Size = New System.Drawing.Size(548, 30)
        Me.lblRegistration.TabIndex = 4
        Me.lblRegistration.Text = "Registration"
        Me.lblRegistration.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelAutoFill
        '
        Me.panelAutoFill.Controls.Add(Me.Label19)
        Me.panelAutoFill.Controls.Add(Me.numAutofillDaysOld)
        Me.panelAutoFill.Controls.Add(Me.Label18)
        Me.panelAutoFill.Controls.Add(Me.txtAutoFillPreferredStartTime)
        Me.panelAutoFill.Controls.Add(Me.Label17)
        Me.panelAutoFill.Controls.Add(Me.txtAutoFillTitle)
        Me.panelAutoFill.Controls.Add(Me.btnRemove)
        Me.panelAutoFill.Controls.Add(Me.btnShowResultsInSearchPane)
        Me.panelAutoFill.Controls.Add(Me.Label14)
        Me.panelAutoFill.Controls.Add(Me.chkRandomSelect)
        Me.panelAutoFill.Controls.Add(Me.chkAutoFillSortOnLastPlayed)
        Me.panelAutoFill.Controls.Add(Me.lblCheckResults)
        Me.panelAutoFill.Controls.Add(Me.btnCheckPlayList)
        Me.panelAutoFill.Controls.Add(Me.afRating)
        Me.panelAutoFill.Controls.Add(Me.Label13)
        Me.panelAutoFill.Controls.Add(Me.radioExcludeGenre)
        Me.panelAutoFill.Controls.Add(Me.radioIncludeGenre)
        Me.panelAutoFill.Controls.Add(Me.lstGenres)
        Me.panelAutoFill.Controls.Add(Me.btnAdd)
        Me.panelAutoFill.Controls.Add(Me.cmbSuperGenre)
        Me.panelAutoFill.Controls.Add(Me.Label7)
        Me.panelAutoFill.Location = New System.Drawing.Point(206, 12)
        Me.panelAutoFill.Name = "panelAutoFill"
        Me.panelAutoFill.Size = New System.Drawing.Size(554, 429)
        Me.panelAutoFill.TabIndex = 7
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(394, 321)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(97, 13)
        Me.Label19.TabIndex = 26
        Me.Label19.Text = "days (0=include all)"
        '
        'numAutofillDaysOld
        '
        Me.numAutofillDaysOld.Location = New System.Drawing.Point(336, 319)
        Me.numAutofillDaysOld.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numAutofillDaysOld.Name = "numAutofillDaysOld"
        Me.numAutofillDaysOld.Size = New System.Drawing.Size(52, 20)
        Me.numAutofillDaysOld.TabIndex = 25
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(186, 321)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(145, 13)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "Only Include if not older than:"
        '
        'txtAutoFillPreferredStartTime
        '
        Me.txtAutoFillPreferredStartTime.Location = New System.Drawing.Point(115, 318)
        Me.txtAutoFillPreferredStartTime.Name = "txtAutoFillPreferredStartTime"
        Me.txtAutoFillPreferredStartTime.Size = New System.Drawing.Size(41, 20)
        Me.txtAutoFillPreferredStartTime.TabIndex = 23
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(5, 97)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(30, 13)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "Title:"
        '
        'txtAutoFillTitle
        '
        Me.txtAutoFillTitle.Location = New System.Drawing.Point(41, 95)
        Me.txtAutoFillTitle.Name = "txtAutoFillTitle"
        Me.txtAutoFillTitle.Size = New System.Drawing.Size(190, 20)
        Me.txtAutoFillTitle.TabIndex = 21
        '
        'btnRemove
        '
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemove.Location = New System.Drawing.Point(286, 66)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(75, 23)
        Me.btnRemove.TabIndex = 20
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnShowResultsInSearchPane
        '
        Me.btnShowResultsInSearchPane.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnShowResultsInSearchPane.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowResultsInSearchPane.Location = New System.Drawing.Point(7, 398)
        Me.btnShowResultsInSearchPane.Name = "btnShowResultsInSearchPane"
        Me.btnShowResultsInSearchPane.Size = New System.Drawing.Size(176, 23)
        Me.btnShowResultsInSearchPane.TabIndex = 19
        Me.btnShowResultsInSearchPane.Text = "Show All Results in Search Pane"
        Me.btnShowResultsInSearchPane.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(5, 321)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 13)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Preferred Start Time:"
        '
        'chkRandomSelect
        '
        Me.chkRandomSelect.AutoSize = True
        Me.chkRandomSelect.Location = New System.Drawing.Point(351, 283)
        Me.chkRandomSelect.Name = "chkRandomSelect"
        Me.chkRandomSelect.Size = New System.Drawing.Size(125, 17)
        Me.chkRandomSelect.TabIndex = 15
        Me.chkRandomSelect.Text = "Randomly Pick Items"
        Me.chkRandomSelect.UseVisualStyleBackColor = True
        '
        'chkAutoFillSortOnLastPlayed
        '
        Me.chkAutoFillSortOnLastPlayed.AutoSize = True
        Me.chkAutoFillSortOnLastPlayed.Location = New System.Drawing.Point(233, 283)
        Me.chkAutoFillSortOnLastPlayed.Name = "chkAutoFillSortOnLastPlayed"
        Me.chkAutoFillSortOnLastPlayed.Size = New System.Drawing.Size(108, 17)
        Me.chkAutoFillSortOnLastPlayed.TabIndex = 14
        Me.chkAutoFillSortOnLastPlayed.Text = "Sort by Play Date"
        Me.chkAutoFillSortOnLastPlayed.UseVisualStyleBackColor = True
        '
        'lblCheckResults
        '
        Me.lblCheckResults.AutoSize = True
        Me.lblCheckResults.Location = New System.Drawing.Point(202, 369)
        Me.lblCheckResults.Name = "lblCheckResults"
        Me.lblCheckResults.Size = New System.Drawing.Size(0, 13)
        Me.lblCheckResults.TabIndex = 13
        '
        'btnCheckPlayList
        '
        Me.btnCheckPlayList.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnCheckPlayList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCheckPlayList.Location = New System.Drawing.Point(7, 369)
        Me.btnCheckPlayList.Name = "btnCheckPlayList"
        Me.btnCheckPlayList.Size = New System.Drawing.Size(176, 23)
        Me.btnCheckPlayList.TabIndex = 12
        Me.btnCheckPlayList.Text = "Check Results"
        Me.btnCheckPlayList.UseVisualStyleBackColor = False
        '
        'afRating
        '
        Me.afRating.IsRatingSelection = False
        Me.afRating.Location = New System.Drawing.Point(90, 279)
        Me.afRating.Name = "afRating"
        Me.afRating.RatingReturn = "Is At Least"
        Me.afRating.RatingUserValue = CType(0, Short)
        Me.afRating.RatingValue = CType(0, Short)
        Me.afRating.Size = New System.Drawing.Size(123, 25)
        Me.afRating.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(5, 284)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(79, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Minimal Rating:"
        '
        'radioExcludeGenre
        '
        Me.radioExcludeGenre.AutoSize = True
        Me.radioExcludeGenre.Location = New System.Drawing.Point(412, 100)
        Me.radioExcludeGenre.Name = "radioExcludeGenre"
        Me.radioExcludeGenre.Size = New System.Drawing.Size(127, 17)
        Me.radioExcludeGenre.TabIndex = 9
        Me.radioExcludeGenre.TabStop = True
        Me.radioExcludeGenre.Text = "Exclude these genres"
        Me.radioExcludeGenre.UseVisualStyleBackColor = True
        '
        'radioIncludeGenre
        '
        Me.radioIncludeGenre.AutoSize = True
        Me.radioIncludeGenre.Location = New System.Drawing.Point(270, 100)
        Me.radioIncludeGenre.Name = "radioIncludeGenre"
        Me.radioIncludeGenre.Size = New System.Drawing.Size(124, 17)
        Me.radioIncludeGenre.TabIndex = 8
        Me.radioIncludeGenre.TabStop = True
        Me.radioIncludeGenre.Text = "Include these genres"
        Me.radioIncludeGenre.UseVisualStyleBackColor = True
        '
        'lstGenres
        '
        Me.lstGenres.CheckOnClick = True
        Me.lstGenres.FormattingEnabled = True
        Me.lstGenres.Location = New System.Drawing.Point(8, 121)
        Me.lstGenres.MultiColumn = True
        Me.lstGenres.Name = "lstGenres"
        Me.lstGenres.Size = New System.Drawing.Size(531, 139)
        Me.lstGenres.TabIndex = 7
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Location = New System.Drawing.Point(205, 66)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'cmbSuperGenre
        '
        Me.cmbSuperGenre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSuperGenre.FormattingEnabled = True
        Me.cmbSuperGenre.Location = New System.Drawing.Point(8, 66)
        Me.cmbSuperGenre.Name = "cmbSuperGenre"
        Me.cmbSuperGenre.Size = New System.Drawing.Size(191, 21)
        Me.cmbSuperGenre.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(3, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(548, 30)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "AutoFill"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelPlayers
        '
        Me.panelPlayers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPlayers.Controls.Add(Me.chkSaveWF)
        Me.panelPlayers.Controls.Add(Me.chkNormalize)
        Me.panelPlayers.Controls.Add(Me.chk32bit)
        Me.panelPlayers.Controls.Add(Me.picFader)
        Me.panelPlayers.Controls.Add(Me.numFaderInSpan)
        Me.panelPlayers.Controls.Add(Me.Label31)
        Me.panelPlayers.Controls.Add(Me.chkInactivePlayerChangeDevice)
        Me.panelPlayers.Controls.Add(Me.numFaderSpan)
        Me.panelPlayers.Controls.Add(Me.numFaderStart)
        Me.panelPlayers.Controls.Add(Me.Label30)
        Me.panelPlayers.Controls.Add(Me.Label29)
        Me.panelPlayers.Controls.Add(Me.cmbPlayer2Compressor)
        Me.panelPlayers.Controls.Add(Me.Label16)
        Me.panelPlayers.Controls.Add(Me.cmbPlayer1Compressor)
        Me.panelPlayers.Controls.Add(Me.Label15)
        Me.panelPlayers.Controls.Add(Me.cmbPlayer2DynamicGain)
        Me.panelPlayers.Controls.Add(Me.Label12)
        Me.panelPlayers.Controls.Add(Me.cmbPlayer1DynamicGain)
        Me.panelPlayers.Controls.Add(Me.Label10)
        Me.panelPlayers.Controls.Add(Me.chkVideoAuto)
        Me.panelPlayers.Controls.Add(Me.chkCalculateSilences)
        Me.panelPlayers.Controls.Add(Me.chkRenderWaveForm)
        Me.panelPlayers.Controls.Add(Me.cmbPreListenSoundDevice)
        Me.panelPlayers.Controls.Add(Me.Label3)
        Me.panelPlayers.Controls.Add(Me.cmbPlayer2SoundDevice)
        Me.panelPlayers.Controls.Add(Me.cmbPlayer1SoundDevice)
        Me.panelPlayers.Controls.Add(Me.Label2)
        Me.panelPlayers.Controls.Add(Me.lblPlayer1)
        Me.panelPlayers.Controls.Add(Me.Label1)
        Me.panelPlayers.Location = New System.Drawing.Point(206, 12)
        Me.panelPlayers.Name = "panelPlayers"
        Me.panelPlayers.Size = New System.Drawing.Size(554, 429)
        Me.panelPlayers.TabIndex = 6
        '
        'chkSaveWF
        '
        Me.chkSaveWF.AutoSize = True
        Me.chkSaveWF.Location = New System.Drawing.Point(350, 289)
        Me.chkSaveWF.Name = "chkSaveWF"
        Me.chkSaveWF.Size = New System.Drawing.Size(156, 17)
        Me.chkSaveWF.TabIndex = 32
        Me.chkSaveWF.Text = "Save .WF (WaveForm) files"
        Me.chkSaveWF.UseVisualStyleBackColor = True
        '
        'chkNormalize
        '
        Me.chkNormalize.AutoSize = True
        Me.chkNormalize.Location = New System.Drawing.Point(350, 266)
        Me.chkNormalize.Name = "chkNormalize"
        Me.chkNormalize.Size = New System.Drawing.Size(145, 17)
        Me.chkNormalize.TabIndex = 31
        Me.chkNormalize.Text = "Normalize (Level) Volume"
        Me.chkNormalize.UseVisualStyleBackColor = True
        '
        'chk32bit
        '
        Me.chk32bit.AutoSize = True
        Me.chk32bit.Location = New System.Drawing.Point(350, 240)
        Me.chk32bit.Name = "chk32bit"
        Me.chk32bit.Size = New System.Drawing.Size(211, 17)
        Me.chk32bit.TabIndex = 30
        Me.chk32bit.Text = "32-Bit Processing (Fast computers only)"
        Me.chk32bit.UseVisualStyleBackColor = True
        '
        'picFader
        '
        Me.picFader.BackColor = System.Drawing.Color.Transparent
        Me.picFader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picFader.Location = New System.Drawing.Point(209, 339)
        Me.picFader.Name = "picFader"
        Me.picFader.Size = New System.Drawing.Size(328, 74)
        Me.picFader.TabIndex = 29
        Me.picFader.TabStop = False
        '
        'numFaderInSpan
        '
        Me.numFaderInSpan.DecimalPlaces = 1
        Me.numFaderInSpan.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.numFaderInSpan.Location = New System.Drawing.Point(151, 394)
        Me.numFaderInSpan.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.numFaderInSpan.Name = "numFaderInSpan"
        Me.numFaderInSpan.Size = New System.Drawing.Size(47, 20)
        Me.numFaderInSpan.TabIndex = 28
        Me.numFaderInSpan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(14, 396)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(125, 13)
        Me.Label31.TabIndex = 27
        Me.Label31.Text = "Fade In Span Time (ms.):"
        '
        'chkInactivePlayerChangeDevice
        '
        Me.chkInactivePlayerChangeDevice.AutoSize = True
        Me.chkInactivePlayerChangeDevice.Location = New System.Drawing.Point(14, 309)
        Me.chkInactivePlayerChangeDevice.Name = "chkInactivePlayerChangeDevice"
        Me.chkInactivePlayerChangeDevice.Size = New System.Drawing.Size(303, 17)
        Me.chkInactivePlayerChangeDevice.TabIndex = 26
        Me.chkInactivePlayerChangeDevice.Text = "Use pre-listen sound device when cueing in inactive player"
        Me.chkInactivePlayerChangeDevice.UseVisualStyleBackColor = True
        '
        'numFaderSpan
        '
        Me.numFaderSpan.DecimalPlaces = 1
        Me.numFaderSpan.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.numFaderSpan.Location = New System.Drawing.Point(151, 368)
        Me.numFaderSpan.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.numFaderSpan.Name = "numFaderSpan"
        Me.numFaderSpan.Size = New System.Drawing.Size(47, 20)
        Me.numFaderSpan.TabIndex = 25
        Me.numFaderSpan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numFaderStart
        '
        Me.numFaderStart.DecimalPlaces = 1
        Me.numFaderStart.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.numFaderStart.Location = New System.Drawing.Point(151, 342)
        Me.numFaderStart.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.numFaderStart.Name = "numFaderStart"
        Me.numFaderStart.Size = New System.Drawing.Size(47, 20)
        Me.numFaderStart.TabIndex = 24
        Me.numFaderStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.Color.White
        Me.Label30.Location = New System.Drawing.Point(14, 370)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(131, 13)
        Me.Label30.TabIndex = 23
        Me.Label30.Text = "Fade out Span Time (ms.):"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label29.Location = New System.Drawing.Point(14, 344)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(131, 13)
        Me.Label29.TabIndex = 22
        Me.Label29.Text = "Fade out (ms. before end):"
        '
        'cmbPlayer2Compressor
        '
        Me.cmbPlayer2Compressor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlayer2Compressor.FormattingEnabled = True
        Me.cmbPlayer2Compressor.Items.AddRange(New Object() {"Off", "Very Soft", "Soft", "Medium", "Hard"})
        Me.cmbPlayer2Compressor.Location = New System.Drawing.Point(335, 167)
        Me.cmbPlayer2Compressor.Name = "cmbPlayer2Compressor"
        Me.cmbPlayer2Compressor.Size = New System.Drawing.Size(66, 21)
        Me.cmbPlayer2Compressor.TabIndex = 21
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(223, 170)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(106, 13)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "Player 2 Compressor:"
        '
        'cmbPlayer1Compressor
        '
        Me.cmbPlayer1Compressor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlayer1Compressor.FormattingEnabled = True
        Me.cmbPlayer1Compressor.Items.AddRange(New Object() {"Off", "Very Soft", "Soft", "Medium", "Hard"})
        Me.cmbPlayer1Compressor.Location = New System.Drawing.Point(335, 97)
        Me.cmbPlayer1Compressor.Name = "cmbPlayer1Compressor"
        Me.cmbPlayer1Compressor.Size = New System.Drawing.Size(66, 21)
        Me.cmbPlayer1Compressor.TabIndex = 19
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(223, 100)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(106, 13)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Player 1 Compressor:"
        '
        'cmbPlayer2DynamicGain
        '
        Me.cmbPlayer2DynamicGain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlayer2DynamicGain.FormattingEnabled = True
        Me.cmbPlayer2DynamicGain.Items.AddRange(New Object() {"Off", "Soft", "Medium", "Hard"})
        Me.cmbPlayer2DynamicGain.Location = New System.Drawing.Point(142, 167)
        Me.cmbPlayer2DynamicGain.Name = "cmbPlayer2DynamicGain"
        Me.cmbPlayer2DynamicGain.Size = New System.Drawing.Size(66, 21)
        Me.cmbPlayer2DynamicGain.TabIndex = 17
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(14, 170)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(117, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "Player 2 Dynamic Gain:"
        '
        'cmbPlayer1DynamicGain
        '
        Me.cmbPlayer1DynamicGain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlayer1DynamicGain.FormattingEnabled = True
        Me.cmbPlayer1DynamicGain.Items.AddRange(New Object() {"Off", "Soft", "Medium", "Hard"})
        Me.cmbPlayer1DynamicGain.Location = New System.Drawing.Point(142, 96)
        Me.cmbPlayer1DynamicGain.Name = "cmbPlayer1DynamicGain"
        Me.cmbPlayer1DynamicGain.Size = New System.Drawing.Size(66, 21)
        Me.cmbPlayer1DynamicGain.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(14, 99)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(117, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Player 1 Dynamic Gain:"
        '
        'chkVideoAuto
        '
        Me.chkVideoAuto.AutoSize = True
        Me.chkVideoAuto.Location = New System.Drawing.Point(14, 286)
        Me.chkVideoAuto.Name = "chkVideoAuto"
        Me.chkVideoAuto.Size = New System.Drawing.Size(299, 17)
        Me.chkVideoAuto.TabIndex = 13
        Me.chkVideoAuto.Text = "Play Videos in Full Screen automatically (when user is idle)"
        Me.chkVideoAuto.UseVisualStyleBackColor = True
        '
        'chkCalculateSilences
        '
        Me.chkCalculateSilences.AutoSize = True
        Me.chkCalculateSilences.Location = New System.Drawing.Point(14, 263)
        Me.chkCalculateSilences.Name = "chkCalculateSilences"
        Me.chkCalculateSilences.Size = New System.Drawing.Size(313, 17)
        Me.chkCalculateSilences.TabIndex = 12
        Me.chkCalculateSilences.Text = "Calculate silence at begin and end of media (Fast CPUs only)"
        Me.chkCalculateSilences.UseVisualStyleBackColor = True
        '
        'chkRenderWaveForm
        '
        Me.chkRenderWaveForm.AutoSize = True
        Me.chkRenderWaveForm.Location = New System.Drawing.Point(14, 240)
        Me.chkRenderWaveForm.Name = "chkRenderWaveForm"
        Me.chkRenderWaveForm.Size = New System.Drawing.Size(314, 17)
        Me.chkRenderWaveForm.TabIndex = 11
        Me.chkRenderWaveForm.Text = "Render the wave form when player is loaded (fast CPUs only)"
        Me.chkRenderWaveForm.UseVisualStyleBackColor = True
        '
        'cmbPreListenSoundDevice
        '
        Me.cmbPreListenSoundDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPreListenSoundDevice.FormattingEnabled = True
        Me.cmbPreListenSoundDevice.Location = New System.Drawing.Point(142, 201)
        Me.cmbPreListenSoundDevice.Name = "cmbPreListenSoundDevice"
        Me.cmbPreListenSoundDevice.Size = New System.Drawing.Size(316, 21)
        Me.cmbPreListenSoundDevice.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(14, 204)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Pre-Listen Sound Device:"
        '
        'cmbPlayer2SoundDevice
        '
        Me.cmbPlayer2SoundDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlayer2SoundDevice.FormattingEnabled = True
        Me.cmbPlayer2SoundDevice.Location = New System.Drawing.Point(142, 134)
        Me.cmbPlayer2SoundDevice.Name = "cmbPlayer2SoundDevice"
        Me.cmbPlayer2SoundDevice.Size = New System.Drawing.Size(316, 21)
        Me.cmbPlayer2SoundDevice.TabIndex = 8
        '
        'cmbPlayer1SoundDevice
        '
        Me.cmbPlayer1SoundDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlayer1SoundDevice.FormattingEnabled = True
        Me.cmbPlayer1SoundDevice.Location = New System.Drawing.Point(142, 62)
        Me.cmbPlayer1SoundDevice.Name = "cmbPlayer1SoundDevice"
        Me.cmbPlayer1SoundDevice.Size = New System.Drawing.Size(316, 21)
        Me.cmbPlayer1SoundDevice.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(14, 138)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Player 2 Sound Device:"
        '
        'lblPlayer1
        '
        Me.lblPlayer1.AutoSize = True
        Me.lblPlayer1.ForeColor = System.Drawing.Color.White
        Me.lblPlayer1.Location = New System.Drawing.Point(14, 67)
        Me.lblPlayer1.Name = "lblPlayer1"
        Me.lblPlayer1.Size = New System.Drawing.Size(119, 13)
        Me.lblPlayer1.TabIndex = 5
        Me.lblPlayer1.Text = "Player 1 Sound Device:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(548, 30)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Players"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelGeneral
        '
        Me.panelGeneral.Controls.Add(Me.chkSearchWhenTypingInternet)
        Me.panelGeneral.Controls.Add(Me.chkSearchWhenTypingLocal)
        Me.panelGeneral.Controls.Add(Me.chkAutoStartMediaDiscovery)
        Me.panelGeneral.Controls.Add(Me.btnXMLPathFolder)
        Me.panelGeneral.Controls.Add(Me.txtXMLPath)
        Me.panelGeneral.Controls.Add(Me.Label32)
        Me.panelGeneral.Controls.Add(Me.chkSerializeXML)
        Me.panelGeneral.Controls.Add(Me.chkOnScreenKeyBoard)
        Me.panelGeneral.Controls.Add(Me.chkMaximizeFullscreen)
        Me.panelGeneral.Controls.Add(Me.chkSlowCPU)
        Me.panelGeneral.Controls.Add(Me.chkAutoPlay)
        Me.panelGeneral.Controls.Add(Me.chkAutoSuggest)
        Me.panelGeneral.Controls.Add(Me.chkAllowRemoteCommands)
        Me.panelGeneral.Controls.Add(Me.chkSearchWhenTyping)
        Me.panelGeneral.Controls.Add(Me.chkGeneralConfirmOnQuit)
        Me.panelGeneral.Controls.Add(Me.chkUseFolderArt)
        Me.panelGeneral.Controls.Add(Me.btnResetToolbars)
        Me.panelGeneral.Controls.Add(Me.lblTitle)
        Me.panelGeneral.Location = New System.Drawing.Point(206, 12)
        Me.panelGeneral.Name = "panelGeneral"
        Me.panelGeneral.Size = New System.Drawing.Size(554, 429)
        Me.panelGeneral.TabIndex = 1
        '
        'chkSearchWhenTypingInternet
        '
        Me.chkSearchWhenTypingInternet.AutoSize = True
        Me.chkSearchWhenTypingInternet.Location = New System.Drawing.Point(250, 180)
        Me.chkSearchWhenTypingInternet.Name = "chkSearchWhenTypingInternet"
        Me.chkSearchWhenTypingInternet.Size = New System.Drawing.Size(148, 17)
        Me.chkSearchWhenTypingInternet.TabIndex = 22
        Me.chkSearchWhenTypingInternet.Text = "Give Internet Suggestions"
        Me.chkSearchWhenTypingInternet.UseVisualStyleBackColor = True
        '
        'chkSearchWhenTypingLocal
        '
        Me.chkSearchWhenTypingLocal.AutoSize = True
        Me.chkSearchWhenTypingLocal.Location = New System.Drawing.Point(9, 180)
        Me.chkSearchWhenTypingLocal.Name = "chkSearchWhenTypingLocal"
        Me.chkSearchWhenTypingLocal.Size = New System.Drawing.Size(138, 17)
        Me.chkSearchWhenTypingLocal.TabIndex = 21
        Me.chkSearchWhenTypingLocal.Text = "Give Local Suggestions"
        Me.chkSearchWhenTypingLocal.UseVisualStyleBackColor = True
        '
        'chkAutoStartMediaDiscovery
        '
        Me.chkAutoStartMediaDiscovery.AutoSize = True
        Me.chkAutoStartMediaDiscovery.Location = New System.Drawing.Point(9, 232)
        Me.chkAutoStartMediaDiscovery.Name = "chkAutoStartMediaDiscovery"
        Me.chkAutoStartMediaDiscovery.Size = New System.Drawing.Size(272, 17)
        Me.chkAutoStartMediaDiscovery.TabIndex = 20
        Me.chkAutoStartMediaDiscovery.Text = "Automatically start media discovery after 30 seconds"
        Me.chkAutoStartMediaDiscovery.UseVisualStyleBackColor = True
        '
        'btnXMLPathFolder
        '
        Me.btnXMLPathFolder.BackColor = System.Drawing.Color.Transparent
        Me.btnXMLPathFolder.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnXMLPathFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnXMLPathFolder.Location = New System.Drawing.Point(505, 385)
        Me.btnXMLPathFolder.Name = "btnXMLPathFolder"
        Me.btnXMLPathFolder.Size = New System.Drawing.Size(37, 23)
        Me.btnXMLPathFolder.TabIndex = 19
        Me.btnXMLPathFolder.Text = "..."
        Me.btnXMLPathFolder.UseVisualStyleBackColor = False
        '
        'txtXMLPath
        '
        Me.txtXMLPath.Location = New System.Drawing.Point(239, 387)
        Me.txtXMLPath.Name = "txtXMLPath"
        Me.txtXMLPath.Size = New System.Drawing.Size(267, 20)
        Me.txtXMLPath.TabIndex = 18
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(201, 392)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(32, 13)
        Me.Label32.TabIndex = 17
        Me.Label32.Text = "Path:"
        '
        'chkSerializeXML
        '
        Me.chkSerializeXML.AutoSize = True
        Me.chkSerializeXML.Location = New System.Drawing.Point(9, 389)
        Me.chkSerializeXML.Name = "chkSerializeXML"
        Me.chkSerializeXML.Size = New System.Drawing.Size(166, 17)
        Me.chkSerializeXML.TabIndex = 16
        Me.chkSerializeXML.Text = "Output Track Info to XML-File"
        Me.chkSerializeXML.UseVisualStyleBackColor = True
        '
        'chkOnScreenKeyBoard
        '
        Me.chkOnScreenKeyBoard.AutoSize = True
        Me.chkOnScreenKeyBoard.Location = New System.Drawing.Point(9, 366)
        Me.chkOnScreenKeyBoard.Name = "chkOnScreenKeyBoard"
        Me.chkOnScreenKeyBoard.Size = New System.Drawing.Size(225, 17)
        Me.chkOnScreenKeyBoard.TabIndex = 15
        Me.chkOnScreenKeyBoard.Text = "Use On-Screen Keyboard when searching"
        Me.chkOnScreenKeyBoard.UseVisualStyleBackColor = True
        '
        'chkMaximizeFullscreen
        '
        Me.chkMaximizeFullscreen.AutoSize = True
        Me.chkMaximizeFullscreen.Location = New System.Drawing.Point(9, 340)
        Me.chkMaximizeFullscreen.Name = "chkMaximizeFullscreen"
        Me.chkMaximizeFullscreen.Size = New System.Drawing.Size(326, 17)
        Me.chkMaximizeFullscreen.TabIndex = 14
        Me.chkMaximizeFullscreen.Text = "Maximize full screen (uncheck to maximize to working area only)"
        Me.chkMaximizeFullscreen.UseVisualStyleBackColor = True
        '
        'chkSlowCPU
        '
        Me.chkSlowCPU.AutoSize = True
        Me.chkSlowCPU.Location = New System.Drawing.Point(10, 313)
        Me.chkSlowCPU.Name = "chkSlowCPU"
        Me.chkSlowCPU.Size = New System.Drawing.Size(273, 17)
        Me.chkSlowCPU.TabIndex = 13
        Me.chkSlowCPU.Text = "Slow CPU (Check here if you have a slow computer)"
        Me.chkSlowCPU.UseVisualStyleBackColor = True
        '
        'chkAutoPlay
        '
        Me.chkAutoPlay.AutoSize = True
        Me.chkAutoPlay.Location = New System.Drawing.Point(10, 286)
        Me.chkAutoPlay.Name = "chkAutoPlay"
        Me.chkAutoPlay.Size = New System.Drawing.Size(267, 17)
        Me.chkAutoPlay.TabIndex = 12
        Me.chkAutoPlay.Text = "AutoPlay (Start playback after program is launched)"
        Me.chkAutoPlay.UseVisualStyleBackColor = True
        '
        'chkAutoSuggest
        '
        Me.chkAutoSuggest.AutoSize = True
        Me.chkAutoSuggest.Location = New System.Drawing.Point(9, 259)
        Me.chkAutoSuggest.Name = "chkAutoSuggest"
        Me.chkAutoSuggest.Size = New System.Drawing.Size(247, 17)
        Me.chkAutoSuggest.TabIndex = 11
        Me.chkAutoSuggest.Text = "Automatically Suggest Tracks when user is idle"
        Me.chkAutoSuggest.UseVisualStyleBackColor = True
        '
        'chkAllowRemoteCommands
        '
        Me.chkAllowRemoteCommands.AutoSize = True
        Me.chkAllowRemoteCommands.Location = New System.Drawing.Point(9, 206)
        Me.chkAllowRemoteCommands.Name = "chkAllowRemoteCommands"
        Me.chkAllowRemoteCommands.Size = New System.Drawing.Size(251, 17)
        Me.chkAllowRemoteCommands.TabIndex = 9
        Me.chkAllowRemoteCommands.Text = "Allow remote commands (MCE Infrared Remote)"
        Me.chkAllowRemoteCommands.UseVisualStyleBackColor = True
        '
        'chkSearchWhenTyping
        '
        Me.chkSearchWhenTyping.AutoSize = True
        Me.chkSearchWhenTyping.Location = New System.Drawing.Point(9, 157)
        Me.chkSearchWhenTyping.Name = "chkSearchWhenTyping"
        Me.chkSearchWhenTyping.Size = New System.Drawing.Size(346, 17)
        Me.chkSearchWhenTyping.TabIndex = 8
        Me.chkSearchWhenTyping.Text = "Start search while typing search text (do not use on slow computers)"
        Me.chkSearchWhenTyping.UseVisualStyleBackColor = True
        '
        'chkGeneralConfirmOnQuit
        '
        Me.chkGeneralConfirmOnQuit.AutoSize = True
        Me.chkGeneralConfirmOnQuit.Location = New System.Drawing.Point(8, 129)
        Me.chkGeneralConfirmOnQuit.Name = "chkGeneralConfirmOnQuit"
        Me.chkGeneralConfirmOnQuit.Size = New System.Drawing.Size(346, 17)
        Me.chkGeneralConfirmOnQuit.TabIndex = 7
        Me.chkGeneralConfirmOnQuit.Text = "Show confirmation dialog when quitting AV Mix Master whilst playing"
        Me.chkGeneralConfirmOnQuit.UseVisualStyleBackColor = True
        '
        'chkUseFolderArt
        '
        Me.chkUseFolderArt.AutoSize = True
        Me.chkUseFolderArt.Location = New System.Drawing.Point(8, 101)
        Me.chkUseFolderArt.Name = "chkUseFolderArt"
        Me.chkUseFolderArt.Size = New System.Drawing.Size(166, 17)
        Me.chkUseFolderArt.TabIndex = 6
        Me.chkUseFolderArt.Text = "Use album art even if arbitrary"
        Me.chkUseFolderArt.UseVisualStyleBackColor = True
        '
        'btnResetToolbars
        '
        Me.btnResetToolbars.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnResetToolbars.Location = New System.Drawing.Point(7, 62)
        Me.btnResetToolbars.Name = "btnResetToolbars"
        Me.btnResetToolbars.Size = New System.Drawing.Size(176, 23)
        Me.btnResetToolbars.TabIndex = 5
        Me.btnResetToolbars.Text = "Reset Toolbars"
        Me.btnResetToolbars.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(548, 30)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "General"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelKiosk
        '
        Me.panelKiosk.Controls.Add(Me.chkAutoLyrics)
        Me.panelKiosk.Controls.Add(Me.chkVideoShowOnSecondaryMonitor)
        Me.panelKiosk.Controls.Add(Me.chkKioskShowOnSecondaryMonitor)
        Me.panelKiosk.Controls.Add(Me.chkYouTube)
        Me.panelKiosk.Controls.Add(Me.chkShowPopup)
        Me.panelKiosk.Controls.Add(Me.radioKioskShowTimeSmall)
        Me.panelKiosk.Controls.Add(Me.radioKioskShowTimeLarge)
        Me.panelKiosk.Controls.Add(Me.chkKioskShowUpcoming)
        Me.panelKiosk.Controls.Add(Me.chkKioskShowTime)
        Me.panelKiosk.Controls.Add(Me.Label6)
        Me.panelKiosk.Controls.Add(Me.Label5)
        Me.panelKiosk.Controls.Add(Me.numKioskSeconds)
        Me.panelKiosk.Controls.Add(Me.tbKioskOpacity)
        Me.panelKiosk.Controls.Add(Me.chkKioskEnabled)
        Me.panelKiosk.Controls.Add(Me.Label4)
        Me.panelKiosk.Location = New System.Drawing.Point(206, 12)
        Me.panelKiosk.Name = "panelKiosk"
        Me.panelKiosk.Size = New System.Drawing.Size(554, 429)
        Me.panelKiosk.TabIndex = 8
        '
        'chkAutoLyrics
        '
        Me.chkAutoLyrics.AutoSize = True
        Me.chkAutoLyrics.Location = New System.Drawing.Point(8, 290)
        Me.chkAutoLyrics.Name = "chkAutoLyrics"
        Me.chkAutoLyrics.Size = New System.Drawing.Size(140, 17)
        Me.chkAutoLyrics.TabIndex = 18
        Me.chkAutoLyrics.Text = "Find Lyrics automatically"
        Me.chkAutoLyrics.UseVisualStyleBackColor = True
        '
        'chkVideoShowOnSecondaryMonitor
        '
        Me.chkVideoShowOnSecondaryMonitor.AutoSize = True
        Me.chkVideoShowOnSecondaryMonitor.Location = New System.Drawing.Point(7, 393)
        Me.chkVideoShowOnSecondaryMonitor.Name = "chkVideoShowOnSecondaryMonitor"
        Me.chkVideoShowOnSecondaryMonitor.Size = New System.Drawing.Size(226, 17)
        Me.chkVideoShowOnSecondaryMonitor.TabIndex = 17
        Me.chkVideoShowOnSecondaryMonitor.Text = "Show Video On Secondary Monitor (if any)"
        Me.chkVideoShowOnSecondaryMonitor.UseVisualStyleBackColor = True
        '
        'chkKioskShowOnSecondaryMonitor
        '
        Me.chkKioskShowOnSecondaryMonitor.AutoSize = True
        Me.chkKioskShowOnSecondaryMonitor.Location = New System.Drawing.Point(7, 361)
        Me.chkKioskShowOnSecondaryMonitor.Name = "chkKioskShowOnSecondaryMonitor"
        Me.chkKioskShowOnSecondaryMonitor.Size = New System.Drawing.Size(225, 17)
        Me.chkKioskShowOnSecondaryMonitor.TabIndex = 16
        Me.chkKioskShowOnSecondaryMonitor.Text = "Show Kiosk On Secondary Monitor (if any)"
        Me.chkKioskShowOnSecondaryMonitor.UseVisualStyleBackColor = True
        '
        'chkYouTube
        '
        Me.chkYouTube.AutoSize = True
        Me.chkYouTube.Location = New System.Drawing.Point(8, 330)
        Me.chkYouTube.Name = "chkYouTube"
        Me.chkYouTube.Size = New System.Drawing.Size(206, 17)
        Me.chkYouTube.TabIndex = 15
        Me.chkYouTube.Text = "Show YouTube video in kiosk if found"
        Me.chkYouTube.UseVisualStyleBackColor = True
        '
        'chkShowPopup
        '
        Me.chkShowPopup.AutoSize = True
        Me.chkShowPopup.Location = New System.Drawing.Point(10, 261)
        Me.chkShowPopup.Name = "chkShowPopup"
        Me.chkShowPopup.Size = New System.Drawing.Size(250, 17)
        Me.chkShowPopup.TabIndex = 14
        Me.chkShowPopup.Text = "Show Popup window when new song is playing"
        Me.chkShowPopup.UseVisualStyleBackColor = True
        '
        'radioKioskShowTimeSmall
        '
        Me.radioKioskShowTimeSmall.AutoSize = True
        Me.radioKioskShowTimeSmall.Location = New System.Drawing.Point(159, 227)
        Me.radioKioskShowTimeSmall.Name = "radioKioskShowTimeSmall"
        Me.radioKioskShowTimeSmall.Size = New System.Drawing.Size(74, 17)
        Me.radioKioskShowTimeSmall.TabIndex = 13
        Me.radioKioskShowTimeSmall.TabStop = True
        Me.radioKioskShowTimeSmall.Text = "Small Font"
        Me.radioKioskShowTimeSmall.UseVisualStyleBackColor = True
        '
        'radioKioskShowTimeLarge
        '
        Me.radioKioskShowTimeLarge.AutoSize = True
        Me.radioKioskShowTimeLarge.Location = New System.Drawing.Point(68, 227)
        Me.radioKioskShowTimeLarge.Name = "radioKioskShowTimeLarge"
        Me.radioKioskShowTimeLarge.Size = New System.Drawing.Size(76, 17)
        Me.radioKioskShowTimeLarge.TabIndex = 12
        Me.radioKioskShowTimeLarge.TabStop = True
        Me.radioKioskShowTimeLarge.Text = "Large Font"
        Me.radioKioskShowTimeLarge.UseVisualStyleBackColor = True
        '
        'chkKioskShowUpcoming
        '
        Me.chkKioskShowUpcoming.AutoSize = True
        Me.chkKioskShowUpcoming.Location = New System.Drawing.Point(9, 172)
        Me.chkKioskShowUpcoming.Name = "chkKioskShowUpcoming"
        Me.chkKioskShowUpcoming.Size = New System.Drawing.Size(202, 17)
        Me.chkKioskShowUpcoming.TabIndex = 11
        Me.chkKioskShowUpcoming.Text = "Show Upcoming Song in Kiosk Mode"
        Me.chkKioskShowUpcoming.UseVisualStyleBackColor = True
        '
        'chkKioskShowTime
        '
        Me.chkKioskShowTime.AutoSize = True
        Me.chkKioskShowTime.Location = New System.Drawing.Point(9, 204)
        Me.chkKioskShowTime.Name = "chkKioskShowTime"
        Me.chkKioskShowTime.Size = New System.Drawing.Size(149, 17)
        Me.chkKioskShowTime.TabIndex = 10
        Me.chkKioskShowTime.Text = "Show Time in Kiosk Mode"
        Me.chkKioskShowTime.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 148)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Transparancy Level"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(187, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Automatically Show Kiosk in Seconds:"
        '
        'numKioskSeconds
        '
        Me.numKioskSeconds.Location = New System.Drawing.Point(205, 98)
        Me.numKioskSeconds.Maximum = New Decimal(New Integer() {9000, 0, 0, 0})
        Me.numKioskSeconds.Name = "numKioskSeconds"
        Me.numKioskSeconds.Size = New System.Drawing.Size(85, 20)
        Me.numKioskSeconds.TabIndex = 7
        '
        'tbKioskOpacity
        '
        Me.tbKioskOpacity.Location = New System.Drawing.Point(209, 142)
        Me.tbKioskOpacity.Maximum = 100
        Me.tbKioskOpacity.Minimum = 1
        Me.tbKioskOpacity.Name = "tbKioskOpacity"
        Me.tbKioskOpacity.Size = New System.Drawing.Size(267, 45)
        Me.tbKioskOpacity.TabIndex = 6
        Me.tbKioskOpacity.TickFrequency = 10
        Me.tbKioskOpacity.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbKioskOpacity.Value = 98
        '
        'chkKioskEnabled
        '
        Me.chkKioskEnabled.AutoSize = True
        Me.chkKioskEnabled.Location = New System.Drawing.Point(7, 68)
        Me.chkKioskEnabled.Name = "chkKioskEnabled"
        Me.chkKioskEnabled.Size = New System.Drawing.Size(118, 17)
        Me.chkKioskEnabled.TabIndex = 5
        Me.chkKioskEnabled.Text = "Enable Kiosk Mode"
        Me.chkKioskEnabled.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(3, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(548, 30)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Kiosk (Song Information)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelAddins
        '
        Me.panelAddins.Controls.Add(Me.Label28)
        Me.panelAddins.Controls.Add(Me.lstAddins)
        Me.panelAddins.Controls.Add(Me.Label26)
        Me.panelAddins.Controls.Add(Me.Label20)
        Me.panelAddins.Location = New System.Drawing.Point(206, 12)
        Me.panelAddins.Name = "panelAddins"
        Me.panelAddins.Size = New System.Drawing.Size(554, 429)
        Me.panelAddins.TabIndex = 11
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(20, 259)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(496, 13)
        Me.Label28.TabIndex = 7
        Me.Label28.Text = "Check the add-ins you want to load with startup of AV Mix Master. Add-ins are foun" & _
            "d in the add-in folder."
        '
        'lstAddins
        '
        Me.lstAddins.CheckOnClick = True
        Me.lstAddins.FormattingEnabled = True
        Me.lstAddins.Location = New System.Drawing.Point(8, 74)
        Me.lstAddins.Name = "lstAddins"
        Me.lstAddins.Size = New System.Drawing.Size(534, 109)
        Me.lstAddins.TabIndex = 6
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(5, 55)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(91, 13)
        Me.Label26.TabIndex = 5
        Me.Label26.Text = "Available Add-ins:"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(3, 10)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(548, 30)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "Add-Ins"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label20.UseMnemonic = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Location = New System.Drawing.Point(523, 447)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(604, 447)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnApply
        '
        Me.btnApply.BackColor = System.Drawing.Color.Transparent
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApply.Location = New System.Drawing.Point(685, 447)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 0
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = False
        '
        'tvSelectPanel
        '
        Me.tvSelectPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tvSelectPanel.ForeColor = System.Drawing.Color.White
        Me.tvSelectPanel.Location = New System.Drawing.Point(12, 12)
        Me.tvSelectPanel.Name = "tvSelectPanel"
        TreeNode1.Name = "nodeGeneral"
        TreeNode1.Text = "General"
        TreeNode2.Name = "nodeRegistration"
        TreeNode2.Text = "Registration"
        TreeNode3.Name = "nodeMediaLibrary"
        TreeNode3.Text = "Media Library"
        TreeNode4.Name = "nodePlayers"
        TreeNode4.Text = "Players"
        TreeNode5.Name = "nodeAutoFill"
        TreeNode5.Text = "AutoFill"
        TreeNode6.Name = "nodeKiosk"
        TreeNode6.Text = "Kiosk"
        TreeNode7.Name = "nodeColors"
        TreeNode7.Text = "Colors & Layout"
        TreeNode8.Name = "nodeAddins"
        TreeNode8.Text = "Add-Ins"
        TreeNode9.Name = "nodeInternet"
        TreeNode9.Text = "Internet"
        Me.tvSelectPanel.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode8, TreeNode9})
        Me.tvSelectPanel.Size = New System.Drawing.Size(188, 429)
        Me.tvSelectPanel.TabIndex = 0
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(772, 478)
        Me.Controls.Add(Me.panelInternet)
        Me.Controls.Add(Me.panelKiosk)
        Me.Controls.Add(Me.panelGeneral)
        Me.Controls.Add(Me.panelMediaLibrary)
        Me.Controls.Add(Me.panelPlayers)
        Me.Controls.Add(Me.panelRegistration)
        Me.Controls.Add(Me.panelColors)
        Me.Controls.Add(Me.panelAutoFill)
        Me.Controls.Add(Me.panelAddins)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.tvSelectPanel)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.Text = "Options"
        Me.panelMediaLibrary.ResumeLayout(False)
        Me.panelMediaLibrary.PerformLayout()
        Me.panelColors.ResumeLayout(False)
        CType(Me.picGradient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelInternet.ResumeLayout(False)
        Me.panelInternet.PerformLayout()
        Me.panelRegistration.ResumeLayout(False)
        Me.panelRegistration.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.panelAutoFill.ResumeLayout(False)
        Me.panelAutoFill.PerformLayout()
        CType(Me.numAutofillDaysOld, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPlayers.ResumeLayout(False)
        Me.panelPlayers.PerformLayout()
        CType(Me.picFader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFaderInSpan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFaderSpan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFaderStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelGeneral.ResumeLayout(False)
        Me.panelGeneral.PerformLayout()
        Me.panelKiosk.ResumeLayout(False)
        Me.panelKiosk.PerformLayout()
        CType(Me.numKioskSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbKioskOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelAddins.ResumeLayout(False)
        Me.panelAddins.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
