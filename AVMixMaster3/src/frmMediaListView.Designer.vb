Partial Class frmMediaListView
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GroupStrip As System.Windows.Forms.ListViewGroup
        Dim GroupYear As System.Windows.Forms.ListViewGroup
        Dim GroupGenre As System.Windows.Forms.ListViewGroup
        Dim GroupArtists As System.Windows.Forms.ListViewGroup
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMediaListView))
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Album Artists")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Artists")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Albums", 1, 1)
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Genre", 5, 5)
        Dim TreeNode29 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Play Lists")
        Dim TreeNode30 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Auto Play Lists")
        Dim TreeNode31 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Computer")
        Dim TreeNode32 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Videos")
        GroupStrip = New System.Windows.Forms.ListViewGroup("Suggestions", System.Windows.Forms.HorizontalAlignment.Left)
        GroupYear = New System.Windows.Forms.ListViewGroup("Same Year", System.Windows.Forms.HorizontalAlignment.Left)
        GroupGenre = New System.Windows.Forms.ListViewGroup("Same Genre / BPM", System.Windows.Forms.HorizontalAlignment.Left)
        GroupArtists = New System.Windows.Forms.ListViewGroup("Same Artist", System.Windows.Forms.HorizontalAlignment.Left)
        Me.contextListViews = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.contextQueue = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextQueueAsNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextPlayNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextPlayNow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.contextPreListen = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditTagsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.contextRating = New System.Windows.Forms.ToolStripMenuItem()
        Me.StarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StarsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StarsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StarsToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StarsToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoveRatingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSearch_FindYoutube = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FromSameArtistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WithSameTitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FromSameAlbumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FromSameYearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WithSameGenreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SameTitleWithSameDurationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicatesArtistTitleDurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicatesArtistTitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectFileInExplorerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlbumImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.AlbumImageListSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.panelSearchInfo = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanelSongInfo = New System.Windows.Forms.FlowLayoutPanel()
        Me.panelSearchInfo_Artist = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_linkAlbumName = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_linkTitle = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_Year = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_Genre = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_General = New System.Windows.Forms.LinkLabel()
        Me.panelSearchInfo_UserRating = New UserRatings()
        Me.panelSearchInfo_picAlbum = New System.Windows.Forms.PictureBox()
        Me.ToolStripContainerSearch = New System.Windows.Forms.ToolStripContainer()
        Me.panelSearchExtraInfo = New System.Windows.Forms.Panel()
        Me.lblSearchExtraInfo = New System.Windows.Forms.Label()
        Me.panelMedia = New System.Windows.Forms.Panel()
        Me.tvMedia = New System.Windows.Forms.TreeView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsMediaLibDropDown = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ArtistsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlbumsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlayListsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lvSuggestions = New AV_Mix_Master_3.TransparentListView()
        Me.colArtist = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colTitle = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colLength = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colRating = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvAlbums = New AV_Mix_Master_3.TransparentListView()
        Me.colAlbum = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.txtSearchInfo = New System.Windows.Forms.Label()
        Me.LoadingCircle1 = New MRG.Controls.UI.LoadingCircle()
        Me.lvSearch = New AV_Mix_Master_3.TransparentListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tsSearchQueueCommands = New System.Windows.Forms.ToolStrip()
        Me.tsSearchAlbumView = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSearchPlayNext = New System.Windows.Forms.ToolStripButton()
        Me.tsSearchPlayNow = New System.Windows.Forms.ToolStripButton()
        Me.tsSearchQueueItUp = New System.Windows.Forms.ToolStripButton()
        Me.tsSearchQueueAsNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSearchPreListen = New System.Windows.Forms.ToolStripButton()
        Me.tsSearchTags = New System.Windows.Forms.ToolStripButton()
        Me.tsSearchCommands = New System.Windows.Forms.ToolStrip()
        Me.tsSearchShowMediaLib = New System.Windows.Forms.ToolStripButton()
        Me.tsSearchCommandsLabel = New System.Windows.Forms.ToolStripLabel()
        Me.tsSearchText = New System.Windows.Forms.ToolStripTextBox()
        Me.tsSearchCommandGo = New System.Windows.Forms.ToolStripButton()
        Me.tsSuggest = New System.Windows.Forms.ToolStripSplitButton()
        Me.InternetSuggestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChooseGenreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.SearchSuggestStars5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchSuggestStars4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchSuggestStars3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchSuggestStars2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchSuggestStars1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.SearchSuggestStarsAtLeast = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchSuggestStarsEffective = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.InternetSuggestionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsExtendedSearch = New System.Windows.Forms.ToolStripButton()
        Me.tsSearch_MediaLibrary = New System.Windows.Forms.ToolStripButton()
        Me.tsSearch_YouTubeSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.tsSearchCommandPreviousSearch = New System.Windows.Forms.ToolStripButton()
        Me.tsSearchFavorites = New System.Windows.Forms.ToolStripButton()
        Me.tsRandom = New System.Windows.Forms.ToolStripSplitButton()
        Me.RandomOnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortOnArtistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortOnTitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortOnDurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortOnRatingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortOnAlbumNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortOnLastPlayedDateateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortOnPlayCountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortOnDateAdded = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SortDescendingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelGoogleSuggestions = New System.Windows.Forms.Panel()
        Me.picGoogleSuggestCancel = New System.Windows.Forms.PictureBox()
        Me.lstGoogleSuggestions = New System.Windows.Forms.ListBox()
        Me.lblSearchHelper = New System.Windows.Forms.Label()
        Me.contextListViews.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.panelSearchInfo.SuspendLayout()
        Me.FlowLayoutPanelSongInfo.SuspendLayout()
        CType(Me.panelSearchInfo_picAlbum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripContainerSearch.ContentPanel.SuspendLayout()
        Me.ToolStripContainerSearch.LeftToolStripPanel.SuspendLayout()
        Me.ToolStripContainerSearch.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainerSearch.SuspendLayout()
        Me.panelSearchExtraInfo.SuspendLayout()
        Me.panelMedia.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.tsSearchQueueCommands.SuspendLayout()
        Me.tsSearchCommands.SuspendLayout()
        Me.panelGoogleSuggestions.SuspendLayout()
        CType(Me.picGoogleSuggestCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'contextListViews
        '
        Me.contextListViews.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.contextQueue, Me.contextQueueAsNext, Me.contextPlayNext, Me.contextPlayNow, Me.ToolStripSeparator4, Me.contextPreListen, Me.EditTagsToolStripMenuItem, Me.ToolStripSeparator3, Me.contextRating, Me.DeleteToolStripMenuItem, Me.ToolStripMenuItem2, Me.tsSearch_FindYoutube, Me.FindToolStripMenuItem, Me.SelectToolStripMenuItem})
        Me.contextListViews.Name = "contextListViews"
        Me.contextListViews.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.contextListViews.Size = New System.Drawing.Size(183, 264)
        '
        'contextQueue
        '
        Me.contextQueue.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.ArrowUp
        Me.contextQueue.Name = "contextQueue"
        Me.contextQueue.Size = New System.Drawing.Size(182, 22)
        Me.contextQueue.Text = "Queue It Up"
        '
        'contextQueueAsNext
        '
        Me.contextQueueAsNext.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.ArrowUp2
        Me.contextQueueAsNext.Name = "contextQueueAsNext"
        Me.contextQueueAsNext.Size = New System.Drawing.Size(182, 22)
        Me.contextQueueAsNext.Text = "Queue On Top"
        '
        'contextPlayNext
        '
        Me.contextPlayNext.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.ArrowLeft
        Me.contextPlayNext.Name = "contextPlayNext"
        Me.contextPlayNext.Size = New System.Drawing.Size(182, 22)
        Me.contextPlayNext.Text = "Play Next"
        '
        'contextPlayNow
        '
        Me.contextPlayNow.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.PlayNowBlue
        Me.contextPlayNow.Name = "contextPlayNow"
        Me.contextPlayNow.Size = New System.Drawing.Size(182, 22)
        Me.contextPlayNow.Text = "Play Now"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(179, 6)
        '
        'contextPreListen
        '
        Me.contextPreListen.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.Headphones
        Me.contextPreListen.Name = "contextPreListen"
        Me.contextPreListen.Size = New System.Drawing.Size(182, 22)
        Me.contextPreListen.Text = "Pre-Listen..."
        '
        'EditTagsToolStripMenuItem
        '
        Me.EditTagsToolStripMenuItem.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.Edit3
        Me.EditTagsToolStripMenuItem.Name = "EditTagsToolStripMenuItem"
        Me.EditTagsToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.EditTagsToolStripMenuItem.Text = "Edit Tags..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(179, 6)
        '
        'contextRating
        '
        Me.contextRating.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StarToolStripMenuItem, Me.StarsToolStripMenuItem, Me.StarsToolStripMenuItem1, Me.StarsToolStripMenuItem2, Me.StarsToolStripMenuItem3, Me.ToolStripMenuItem1, Me.RemoveRatingToolStripMenuItem})
        Me.contextRating.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.Favorites_Gold32
        Me.contextRating.Name = "contextRating"
        Me.contextRating.Size = New System.Drawing.Size(182, 22)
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
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.DeleteRed
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(179, 6)
        '
        'tsSearch_FindYoutube
        '
        Me.tsSearch_FindYoutube.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.youtube_logo
        Me.tsSearch_FindYoutube.Name = "tsSearch_FindYoutube"
        Me.tsSearch_FindYoutube.Size = New System.Drawing.Size(182, 22)
        Me.tsSearch_FindYoutube.Text = "Find &Youtube match"
        '
        'FindToolStripMenuItem
        '
        Me.FindToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FromSameArtistToolStripMenuItem, Me.WithSameTitleToolStripMenuItem, Me.FromSameAlbumToolStripMenuItem, Me.FromSameYearToolStripMenuItem, Me.WithSameGenreToolStripMenuItem})
        Me.FindToolStripMenuItem.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.Search2
        Me.FindToolStripMenuItem.Name = "FindToolStripMenuItem"
        Me.FindToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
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
        Me.SelectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsSelectAll, Me.ToolStripSeparator1, Me.SameTitleWithSameDurationsToolStripMenuItem, Me.DuplicatesArtistTitleDurationToolStripMenuItem, Me.DuplicatesArtistTitleToolStripMenuItem, Me.ToolStripMenuItem4, Me.SelectFileInExplorerToolStripMenuItem})
        Me.SelectToolStripMenuItem.Name = "SelectToolStripMenuItem"
        Me.SelectToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SelectToolStripMenuItem.Text = "Select"
        '
        'tsSelectAll
        '
        Me.tsSelectAll.Name = "tsSelectAll"
        Me.tsSelectAll.Size = New System.Drawing.Size(291, 22)
        Me.tsSelectAll.Text = "All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(288, 6)
        '
        'SameTitleWithSameDurationsToolStripMenuItem
        '
        Me.SameTitleWithSameDurationsToolStripMenuItem.Name = "SameTitleWithSameDurationsToolStripMenuItem"
        Me.SameTitleWithSameDurationsToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.SameTitleWithSameDurationsToolStripMenuItem.Text = "Duplicates (Artist, Title, Duration, Album)"
        '
        'DuplicatesArtistTitleDurationToolStripMenuItem
        '
        Me.DuplicatesArtistTitleDurationToolStripMenuItem.Name = "DuplicatesArtistTitleDurationToolStripMenuItem"
        Me.DuplicatesArtistTitleDurationToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.DuplicatesArtistTitleDurationToolStripMenuItem.Text = "Duplicates (Artist, Title, Duration)"
        '
        'DuplicatesArtistTitleToolStripMenuItem
        '
        Me.DuplicatesArtistTitleToolStripMenuItem.Name = "DuplicatesArtistTitleToolStripMenuItem"
        Me.DuplicatesArtistTitleToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.DuplicatesArtistTitleToolStripMenuItem.Text = "Duplicates (Artist, Title)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(288, 6)
        '
        'SelectFileInExplorerToolStripMenuItem
        '
        Me.SelectFileInExplorerToolStripMenuItem.Name = "SelectFileInExplorerToolStripMenuItem"
        Me.SelectFileInExplorerToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.SelectFileInExplorerToolStripMenuItem.Text = "Select File In Explorer"
        '
        'AlbumImageList
        '
        Me.AlbumImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.AlbumImageList.ImageSize = New System.Drawing.Size(75, 75)
        Me.AlbumImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'AlbumImageListSmall
        '
        Me.AlbumImageListSmall.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.AlbumImageListSmall.ImageSize = New System.Drawing.Size(16, 16)
        Me.AlbumImageListSmall.TransparentColor = System.Drawing.Color.Transparent
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.panelSearchInfo)
        Me.SplitContainer1.Panel1MinSize = 0
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ToolStripContainerSearch)
        Me.SplitContainer1.Size = New System.Drawing.Size(771, 413)
        Me.SplitContainer1.SplitterDistance = 100
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 0
        '
        'panelSearchInfo
        '
        Me.panelSearchInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelSearchInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearchInfo.Controls.Add(Me.FlowLayoutPanelSongInfo)
        Me.panelSearchInfo.Controls.Add(Me.panelSearchInfo_UserRating)
        Me.panelSearchInfo.Controls.Add(Me.panelSearchInfo_picAlbum)
        Me.panelSearchInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelSearchInfo.ForeColor = System.Drawing.SystemColors.InfoText
        Me.panelSearchInfo.Location = New System.Drawing.Point(0, 0)
        Me.panelSearchInfo.Name = "panelSearchInfo"
        Me.panelSearchInfo.Padding = New System.Windows.Forms.Padding(5)
        Me.panelSearchInfo.Size = New System.Drawing.Size(771, 100)
        Me.panelSearchInfo.TabIndex = 4
        '
        'FlowLayoutPanelSongInfo
        '
        Me.FlowLayoutPanelSongInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanelSongInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FlowLayoutPanelSongInfo.Controls.Add(Me.panelSearchInfo_Artist)
        Me.FlowLayoutPanelSongInfo.Controls.Add(Me.panelSearchInfo_linkAlbumName)
        Me.FlowLayoutPanelSongInfo.Controls.Add(Me.panelSearchInfo_linkTitle)
        Me.FlowLayoutPanelSongInfo.Controls.Add(Me.panelSearchInfo_Year)
        Me.FlowLayoutPanelSongInfo.Controls.Add(Me.panelSearchInfo_Genre)
        Me.FlowLayoutPanelSongInfo.Controls.Add(Me.panelSearchInfo_General)
        Me.FlowLayoutPanelSongInfo.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanelSongInfo.Location = New System.Drawing.Point(161, -2)
        Me.FlowLayoutPanelSongInfo.Name = "FlowLayoutPanelSongInfo"
        Me.FlowLayoutPanelSongInfo.Size = New System.Drawing.Size(484, 82)
        Me.FlowLayoutPanelSongInfo.TabIndex = 9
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
        'panelSearchInfo_UserRating
        '
        Me.panelSearchInfo_UserRating.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearchInfo_UserRating.IsRatingSelection = CType(False, Object)
        Me.panelSearchInfo_UserRating.Location = New System.Drawing.Point(651, 70)
        Me.panelSearchInfo_UserRating.Name = "panelSearchInfo_UserRating"
        Me.panelSearchInfo_UserRating.RatingReturn = "Is At Least"
        Me.panelSearchInfo_UserRating.RatingUserValue = CType(0S, Object)
        Me.panelSearchInfo_UserRating.RatingValue = CType(0S, Object)
        Me.panelSearchInfo_UserRating.Size = New System.Drawing.Size(112, 23)
        Me.panelSearchInfo_UserRating.TabIndex = 8
        '
        'panelSearchInfo_picAlbum
        '
        Me.panelSearchInfo_picAlbum.Image = CType(resources.GetObject("panelSearchInfo_picAlbum.Image"), System.Drawing.Image)
        Me.panelSearchInfo_picAlbum.InitialImage = CType(resources.GetObject("panelSearchInfo_picAlbum.InitialImage"), System.Drawing.Image)
        Me.panelSearchInfo_picAlbum.Location = New System.Drawing.Point(-1, -1)
        Me.panelSearchInfo_picAlbum.Name = "panelSearchInfo_picAlbum"
        Me.panelSearchInfo_picAlbum.Size = New System.Drawing.Size(110, 100)
        Me.panelSearchInfo_picAlbum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.panelSearchInfo_picAlbum.TabIndex = 0
        Me.panelSearchInfo_picAlbum.TabStop = False
        '
        'ToolStripContainerSearch
        '
        '
        'ToolStripContainerSearch.ContentPanel
        '
        Me.ToolStripContainerSearch.ContentPanel.Controls.Add(Me.panelSearchExtraInfo)
        Me.ToolStripContainerSearch.ContentPanel.Controls.Add(Me.panelMedia)
        Me.ToolStripContainerSearch.ContentPanel.Controls.Add(Me.lvSuggestions)
        Me.ToolStripContainerSearch.ContentPanel.Controls.Add(Me.lvAlbums)
        Me.ToolStripContainerSearch.ContentPanel.Controls.Add(Me.txtSearchInfo)
        Me.ToolStripContainerSearch.ContentPanel.Controls.Add(Me.LoadingCircle1)
        Me.ToolStripContainerSearch.ContentPanel.Controls.Add(Me.lvSearch)
        Me.ToolStripContainerSearch.ContentPanel.Size = New System.Drawing.Size(747, 287)
        Me.ToolStripContainerSearch.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'ToolStripContainerSearch.LeftToolStripPanel
        '
        Me.ToolStripContainerSearch.LeftToolStripPanel.Controls.Add(Me.tsSearchQueueCommands)
        Me.ToolStripContainerSearch.LeftToolStripPanel.ForeColor = System.Drawing.Color.White
        Me.ToolStripContainerSearch.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainerSearch.Name = "ToolStripContainerSearch"
        Me.ToolStripContainerSearch.Size = New System.Drawing.Size(771, 312)
        Me.ToolStripContainerSearch.TabIndex = 3
        Me.ToolStripContainerSearch.Text = "ToolStripContainer2"
        '
        'ToolStripContainerSearch.TopToolStripPanel
        '
        Me.ToolStripContainerSearch.TopToolStripPanel.Controls.Add(Me.tsSearchCommands)
        '
        'panelSearchExtraInfo
        '
        Me.panelSearchExtraInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelSearchExtraInfo.BackColor = System.Drawing.Color.Transparent
        Me.panelSearchExtraInfo.Controls.Add(Me.lblSearchExtraInfo)
        Me.panelSearchExtraInfo.Location = New System.Drawing.Point(24, 50)
        Me.panelSearchExtraInfo.Name = "panelSearchExtraInfo"
        Me.panelSearchExtraInfo.Size = New System.Drawing.Size(694, 185)
        Me.panelSearchExtraInfo.TabIndex = 6
        Me.panelSearchExtraInfo.Visible = False
        '
        'lblSearchExtraInfo
        '
        Me.lblSearchExtraInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchExtraInfo.ForeColor = System.Drawing.Color.White
        Me.lblSearchExtraInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblSearchExtraInfo.Name = "lblSearchExtraInfo"
        Me.lblSearchExtraInfo.Size = New System.Drawing.Size(694, 185)
        Me.lblSearchExtraInfo.TabIndex = 0
        Me.lblSearchExtraInfo.Text = "Your search does not match any database entries. Press ENTER to also search album" & _
    " names and youtube videos."
        Me.lblSearchExtraInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelMedia
        '
        Me.panelMedia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panelMedia.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.panelMedia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMedia.Controls.Add(Me.tvMedia)
        Me.panelMedia.Controls.Add(Me.ToolStrip1)
        Me.panelMedia.Location = New System.Drawing.Point(3, 0)
        Me.panelMedia.Name = "panelMedia"
        Me.panelMedia.Size = New System.Drawing.Size(201, 265)
        Me.panelMedia.TabIndex = 1
        Me.panelMedia.Visible = False
        '
        'tvMedia
        '
        Me.tvMedia.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tvMedia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvMedia.ForeColor = System.Drawing.Color.White
        Me.tvMedia.Location = New System.Drawing.Point(0, 25)
        Me.tvMedia.Name = "tvMedia"
        TreeNode9.Name = "nodeAlbumArtists"
        TreeNode9.Text = "Album Artists"
        TreeNode10.Name = "nodeArtists"
        TreeNode10.SelectedImageIndex = 0
        TreeNode10.Text = "Artists"
        TreeNode11.ImageIndex = 1
        TreeNode11.Name = "nodeAlbums"
        TreeNode11.SelectedImageIndex = 1
        TreeNode11.Text = "Albums"
        TreeNode12.ImageIndex = 5
        TreeNode12.Name = "nodeGenre"
        TreeNode12.SelectedImageIndex = 5
        TreeNode12.Text = "Genre"
        TreeNode29.Name = "nodePlaylists"
        TreeNode29.Text = "Play Lists"
        TreeNode30.Name = "nodeAutoPlaylists"
        TreeNode30.Text = "Auto Play Lists"
        TreeNode31.Name = "nodeComputer"
        TreeNode31.Text = "Computer"
        TreeNode32.Name = "nodeVideos"
        TreeNode32.Text = "Videos"
        Me.tvMedia.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode9, TreeNode10, TreeNode11, TreeNode12, TreeNode29, TreeNode30, TreeNode31, TreeNode32})
        Me.tvMedia.ShowRootLines = False
        Me.tvMedia.Size = New System.Drawing.Size(199, 238)
        Me.tvMedia.TabIndex = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMediaLibDropDown})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(199, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsMediaLibDropDown
        '
        Me.tsMediaLibDropDown.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArtistsToolStripMenuItem, Me.AlbumsToolStripMenuItem, Me.PlayListsToolStripMenuItem, Me.YearToolStripMenuItem})
        Me.tsMediaLibDropDown.Image = CType(resources.GetObject("tsMediaLibDropDown.Image"), System.Drawing.Image)
        Me.tsMediaLibDropDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsMediaLibDropDown.Name = "tsMediaLibDropDown"
        Me.tsMediaLibDropDown.Size = New System.Drawing.Size(69, 22)
        Me.tsMediaLibDropDown.Text = "Artists"
        '
        'ArtistsToolStripMenuItem
        '
        Me.ArtistsToolStripMenuItem.Name = "ArtistsToolStripMenuItem"
        Me.ArtistsToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.ArtistsToolStripMenuItem.Text = "&Artists"
        '
        'AlbumsToolStripMenuItem
        '
        Me.AlbumsToolStripMenuItem.Name = "AlbumsToolStripMenuItem"
        Me.AlbumsToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.AlbumsToolStripMenuItem.Text = "A&lbums"
        '
        'PlayListsToolStripMenuItem
        '
        Me.PlayListsToolStripMenuItem.Name = "PlayListsToolStripMenuItem"
        Me.PlayListsToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.PlayListsToolStripMenuItem.Text = "&Play Lists"
        '
        'YearToolStripMenuItem
        '
        Me.YearToolStripMenuItem.Name = "YearToolStripMenuItem"
        Me.YearToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.YearToolStripMenuItem.Text = "&Year"
        '
        'lvSuggestions
        '
        Me.lvSuggestions.AllowDrop = True
        Me.lvSuggestions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvSuggestions.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvSuggestions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colArtist, Me.colTitle, Me.colLength, Me.colRating, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16})
        Me.lvSuggestions.ContextMenuStrip = Me.contextListViews
        Me.lvSuggestions.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvSuggestions.ForeColor = System.Drawing.Color.White
        Me.lvSuggestions.FullRowSelect = True
        Me.lvSuggestions.HideSelection = False
        Me.lvSuggestions.Location = New System.Drawing.Point(0, 0)
        Me.lvSuggestions.Name = "lvSuggestions"
        Me.lvSuggestions.Size = New System.Drawing.Size(747, 265)
        Me.lvSuggestions.TabIndex = 5
        Me.lvSuggestions.UseCompatibleStateImageBehavior = False
        Me.lvSuggestions.View = System.Windows.Forms.View.Details
        Me.lvSuggestions.Visible = False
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
        'colLength
        '
        Me.colLength.Text = "Length"
        '
        'colRating
        '
        Me.colRating.Text = "Rating"
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Album Title"
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Tr."
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "PC"
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Extra Information"
        '
        'lvAlbums
        '
        Me.lvAlbums.AllowDrop = True
        Me.lvAlbums.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvAlbums.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvAlbums.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colAlbum})
        Me.lvAlbums.ForeColor = System.Drawing.Color.White
        Me.lvAlbums.FullRowSelect = True
        'Create the necessary ListViewGroups and set their  
        'properties.  
        GroupStrip.Header = "Suggestions"
        GroupStrip.Name = "General"
        GroupYear.Header = "Same Year"
        GroupYear.Name = "Year"
        GroupGenre.Header = "Same Genre / BPM"
        GroupGenre.Name = "Genre"
        GroupArtists.Header = "Same Artist"
        GroupArtists.Name = "Artist"
        'Add the ListViewGroups to the ListView control.  
        Me.lvAlbums.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {GroupStrip, GroupYear, GroupGenre, GroupArtists})
        Me.lvAlbums.LargeImageList = Me.AlbumImageList
        Me.lvAlbums.Location = New System.Drawing.Point(0, 0)
        Me.lvAlbums.Name = "lvAlbums"
        Me.lvAlbums.Size = New System.Drawing.Size(747, 265)
        Me.lvAlbums.SmallImageList = Me.AlbumImageListSmall
        Me.lvAlbums.TabIndex = 4
        Me.lvAlbums.UseCompatibleStateImageBehavior = False
        Me.lvAlbums.Visible = False
        '
        'colAlbum
        '
        Me.colAlbum.Text = "Album"
        '
        'txtSearchInfo
        '
        Me.txtSearchInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchInfo.BackColor = System.Drawing.Color.Transparent
        Me.txtSearchInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchInfo.ForeColor = System.Drawing.Color.Gainsboro
        Me.txtSearchInfo.Location = New System.Drawing.Point(3, 266)
        Me.txtSearchInfo.Name = "txtSearchInfo"
        Me.txtSearchInfo.Size = New System.Drawing.Size(737, 21)
        Me.txtSearchInfo.TabIndex = 3
        Me.txtSearchInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LoadingCircle1
        '
        Me.LoadingCircle1.Active = False
        Me.LoadingCircle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LoadingCircle1.Color = System.Drawing.Color.DarkGray
        Me.LoadingCircle1.InnerCircleRadius = 18
        Me.LoadingCircle1.Location = New System.Drawing.Point(210, 112)
        Me.LoadingCircle1.Name = "LoadingCircle1"
        Me.LoadingCircle1.NumberSpoke = 36
        Me.LoadingCircle1.OuterCircleRadius = 24
        Me.LoadingCircle1.RotationSpeed = 100
        Me.LoadingCircle1.Size = New System.Drawing.Size(60, 60)
        Me.LoadingCircle1.SpokeThickness = 2
        Me.LoadingCircle1.TabIndex = 2
        Me.LoadingCircle1.Text = "LoadingCircle1"
        Me.LoadingCircle1.Visible = False
        '
        'lvSearch
        '
        Me.lvSearch.AllowDrop = True
        Me.lvSearch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvSearch.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.lvSearch.ContextMenuStrip = Me.contextListViews
        Me.lvSearch.ForeColor = System.Drawing.Color.White
        Me.lvSearch.FullRowSelect = True
        Me.lvSearch.Location = New System.Drawing.Point(0, 0)
        Me.lvSearch.Name = "lvSearch"
        Me.lvSearch.Size = New System.Drawing.Size(747, 265)
        Me.lvSearch.TabIndex = 1
        Me.lvSearch.UseCompatibleStateImageBehavior = False
        Me.lvSearch.View = System.Windows.Forms.View.Details
        Me.lvSearch.VirtualMode = True
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Artist"
        Me.ColumnHeader1.Width = 125
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Title"
        Me.ColumnHeader2.Width = 200
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Length"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Rating"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Album Title"
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Tr."
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "PC"
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Extra Information"
        '
        'tsSearchQueueCommands
        '
        Me.tsSearchQueueCommands.Dock = System.Windows.Forms.DockStyle.None
        Me.tsSearchQueueCommands.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsSearchAlbumView, Me.ToolStripSeparator5, Me.tsSearchPlayNext, Me.tsSearchPlayNow, Me.tsSearchQueueItUp, Me.tsSearchQueueAsNext, Me.ToolStripSeparator6, Me.tsSearchPreListen, Me.tsSearchTags})
        Me.tsSearchQueueCommands.Location = New System.Drawing.Point(0, 3)
        Me.tsSearchQueueCommands.Name = "tsSearchQueueCommands"
        Me.tsSearchQueueCommands.Size = New System.Drawing.Size(24, 184)
        Me.tsSearchQueueCommands.TabIndex = 1
        Me.tsSearchQueueCommands.Text = "ToolStrip2"
        '
        'tsSearchAlbumView
        '
        Me.tsSearchAlbumView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSearchAlbumView.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.CDDisk
        Me.tsSearchAlbumView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsSearchAlbumView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearchAlbumView.Name = "tsSearchAlbumView"
        Me.tsSearchAlbumView.Size = New System.Drawing.Size(22, 20)
        Me.tsSearchAlbumView.Text = "Cover View"
        Me.tsSearchAlbumView.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(22, 6)
        '
        'tsSearchPlayNext
        '
        Me.tsSearchPlayNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSearchPlayNext.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.ArrowLeft
        Me.tsSearchPlayNext.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsSearchPlayNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearchPlayNext.Name = "tsSearchPlayNext"
        Me.tsSearchPlayNext.Size = New System.Drawing.Size(22, 20)
        Me.tsSearchPlayNext.Text = "Play Next"
        Me.tsSearchPlayNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsSearchPlayNow
        '
        Me.tsSearchPlayNow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSearchPlayNow.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.PlayNowBlue
        Me.tsSearchPlayNow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsSearchPlayNow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearchPlayNow.Name = "tsSearchPlayNow"
        Me.tsSearchPlayNow.Size = New System.Drawing.Size(22, 20)
        Me.tsSearchPlayNow.Text = "Play Now"
        Me.tsSearchPlayNow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsSearchQueueItUp
        '
        Me.tsSearchQueueItUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSearchQueueItUp.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.ArrowUp
        Me.tsSearchQueueItUp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsSearchQueueItUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearchQueueItUp.Name = "tsSearchQueueItUp"
        Me.tsSearchQueueItUp.Size = New System.Drawing.Size(22, 20)
        Me.tsSearchQueueItUp.Text = "Queue"
        Me.tsSearchQueueItUp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsSearchQueueAsNext
        '
        Me.tsSearchQueueAsNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSearchQueueAsNext.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.ArrowUp2
        Me.tsSearchQueueAsNext.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsSearchQueueAsNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearchQueueAsNext.Name = "tsSearchQueueAsNext"
        Me.tsSearchQueueAsNext.Size = New System.Drawing.Size(22, 20)
        Me.tsSearchQueueAsNext.Text = "Queue Top"
        Me.tsSearchQueueAsNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(22, 6)
        '
        'tsSearchPreListen
        '
        Me.tsSearchPreListen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSearchPreListen.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.Headphones
        Me.tsSearchPreListen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsSearchPreListen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearchPreListen.Name = "tsSearchPreListen"
        Me.tsSearchPreListen.Size = New System.Drawing.Size(22, 20)
        Me.tsSearchPreListen.Text = "Pre-Listen"
        Me.tsSearchPreListen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsSearchTags
        '
        Me.tsSearchTags.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSearchTags.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.Edit3
        Me.tsSearchTags.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsSearchTags.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearchTags.Name = "tsSearchTags"
        Me.tsSearchTags.Size = New System.Drawing.Size(22, 20)
        Me.tsSearchTags.Text = "Edit Tags"
        Me.tsSearchTags.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsSearchCommands
        '
        Me.tsSearchCommands.AllowItemReorder = True
        Me.tsSearchCommands.Dock = System.Windows.Forms.DockStyle.None
        Me.tsSearchCommands.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsSearchShowMediaLib, Me.tsSearchCommandsLabel, Me.tsSearchText, Me.tsSearchCommandGo, Me.tsSuggest, Me.tsExtendedSearch, Me.tsSearch_MediaLibrary, Me.tsSearch_YouTubeSearch, Me.ToolStripSeparator2, Me.ToolStripButton1, Me.tsSearchCommandPreviousSearch, Me.tsSearchFavorites, Me.tsRandom})
        Me.tsSearchCommands.Location = New System.Drawing.Point(3, 0)
        Me.tsSearchCommands.Name = "tsSearchCommands"
        Me.tsSearchCommands.Size = New System.Drawing.Size(578, 25)
        Me.tsSearchCommands.TabIndex = 0
        '
        'tsSearchShowMediaLib
        '
        Me.tsSearchShowMediaLib.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSearchShowMediaLib.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.DriveCD1
        Me.tsSearchShowMediaLib.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearchShowMediaLib.Name = "tsSearchShowMediaLib"
        Me.tsSearchShowMediaLib.Size = New System.Drawing.Size(23, 22)
        Me.tsSearchShowMediaLib.Text = "Show / Hide Media Library"
        '
        'tsSearchCommandsLabel
        '
        Me.tsSearchCommandsLabel.Name = "tsSearchCommandsLabel"
        Me.tsSearchCommandsLabel.Size = New System.Drawing.Size(45, 22)
        Me.tsSearchCommandsLabel.Text = "&Search:"
        '
        'tsSearchText
        '
        Me.tsSearchText.AutoSize = False
        Me.tsSearchText.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tsSearchText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tsSearchText.ForeColor = System.Drawing.Color.White
        Me.tsSearchText.Name = "tsSearchText"
        Me.tsSearchText.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.tsSearchText.Size = New System.Drawing.Size(120, 23)
        Me.tsSearchText.TextBox.MinimumSize = Me.tsSearchText.Size 'Mono sizes a hosted box by its text, AutoSize off or not
        Me.tsSearchText.TextBox.MaximumSize = Me.tsSearchText.Size
        AddHandler Me.tsSearchText.TextBox.MouseDown, AddressOf tsSearchText_MouseDown 'Mono passes no mouse events of the box to its item
        AddHandler Me.tsSearchText.TextBox.Click, AddressOf tsSearchText_Enter
        Me.tsSearchText.ToolTipText = "Type the text to search"
        '
        'tsSearchCommandGo
        '
        Me.tsSearchCommandGo.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.Search
        Me.tsSearchCommandGo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearchCommandGo.Name = "tsSearchCommandGo"
        Me.tsSearchCommandGo.Size = New System.Drawing.Size(42, 22)
        Me.tsSearchCommandGo.Text = "Go"
        Me.tsSearchCommandGo.ToolTipText = "Start Search"
        '
        'tsSuggest
        '
        Me.tsSuggest.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InternetSuggestToolStripMenuItem, Me.ToolStripSeparator7, Me.SearchSuggestStars5, Me.SearchSuggestStars4, Me.SearchSuggestStars3, Me.SearchSuggestStars2, Me.SearchSuggestStars1, Me.ToolStripMenuItem5, Me.SearchSuggestStarsAtLeast, Me.SearchSuggestStarsEffective, Me.ToolStripMenuItem6, Me.InternetSuggestionsToolStripMenuItem})
        Me.tsSuggest.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.New1
        Me.tsSuggest.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSuggest.Name = "tsSuggest"
        Me.tsSuggest.Size = New System.Drawing.Size(81, 22)
        Me.tsSuggest.Text = "Suggest"
        '
        'InternetSuggestToolStripMenuItem
        '
        Me.InternetSuggestToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChooseGenreToolStripMenuItem})
        Me.InternetSuggestToolStripMenuItem.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.Globe
        Me.InternetSuggestToolStripMenuItem.Name = "InternetSuggestToolStripMenuItem"
        Me.InternetSuggestToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.InternetSuggestToolStripMenuItem.Text = "Internet Suggest"
        '
        'ChooseGenreToolStripMenuItem
        '
        Me.ChooseGenreToolStripMenuItem.Name = "ChooseGenreToolStripMenuItem"
        Me.ChooseGenreToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.ChooseGenreToolStripMenuItem.Text = "Choose Genre:"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(188, 6)
        '
        'SearchSuggestStars5
        '
        Me.SearchSuggestStars5.Name = "SearchSuggestStars5"
        Me.SearchSuggestStars5.Size = New System.Drawing.Size(191, 22)
        Me.SearchSuggestStars5.Text = "5 Stars"
        '
        'SearchSuggestStars4
        '
        Me.SearchSuggestStars4.Name = "SearchSuggestStars4"
        Me.SearchSuggestStars4.Size = New System.Drawing.Size(191, 22)
        Me.SearchSuggestStars4.Text = "4 Stars"
        '
        'SearchSuggestStars3
        '
        Me.SearchSuggestStars3.Name = "SearchSuggestStars3"
        Me.SearchSuggestStars3.Size = New System.Drawing.Size(191, 22)
        Me.SearchSuggestStars3.Text = "3 Stars"
        '
        'SearchSuggestStars2
        '
        Me.SearchSuggestStars2.Name = "SearchSuggestStars2"
        Me.SearchSuggestStars2.Size = New System.Drawing.Size(191, 22)
        Me.SearchSuggestStars2.Text = "2 Stars"
        '
        'SearchSuggestStars1
        '
        Me.SearchSuggestStars1.Name = "SearchSuggestStars1"
        Me.SearchSuggestStars1.Size = New System.Drawing.Size(191, 22)
        Me.SearchSuggestStars1.Text = "1 Star"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(188, 6)
        '
        'SearchSuggestStarsAtLeast
        '
        Me.SearchSuggestStarsAtLeast.Name = "SearchSuggestStarsAtLeast"
        Me.SearchSuggestStarsAtLeast.Size = New System.Drawing.Size(191, 22)
        Me.SearchSuggestStarsAtLeast.Text = "At Least # Stars"
        '
        'SearchSuggestStarsEffective
        '
        Me.SearchSuggestStarsEffective.Name = "SearchSuggestStarsEffective"
        Me.SearchSuggestStarsEffective.Size = New System.Drawing.Size(191, 22)
        Me.SearchSuggestStarsEffective.Text = "Effective Rating"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(188, 6)
        '
        'InternetSuggestionsToolStripMenuItem
        '
        Me.InternetSuggestionsToolStripMenuItem.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.Globe2
        Me.InternetSuggestionsToolStripMenuItem.Name = "InternetSuggestionsToolStripMenuItem"
        Me.InternetSuggestionsToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.InternetSuggestionsToolStripMenuItem.Text = "Internet Suggestions..."
        Me.InternetSuggestionsToolStripMenuItem.Visible = False
        '
        'tsExtendedSearch
        '
        Me.tsExtendedSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExtendedSearch.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.Search2
        Me.tsExtendedSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExtendedSearch.Name = "tsExtendedSearch"
        Me.tsExtendedSearch.Size = New System.Drawing.Size(23, 22)
        Me.tsExtendedSearch.Text = "Extended Search"
        '
        'tsSearch_MediaLibrary
        '
        Me.tsSearch_MediaLibrary.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSearch_MediaLibrary.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.CDDisk
        Me.tsSearch_MediaLibrary.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearch_MediaLibrary.Name = "tsSearch_MediaLibrary"
        Me.tsSearch_MediaLibrary.Size = New System.Drawing.Size(23, 22)
        Me.tsSearch_MediaLibrary.Text = "Search in Album View"
        '
        'tsSearch_YouTubeSearch
        '
        Me.tsSearch_YouTubeSearch.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.youtube_logo
        Me.tsSearch_YouTubeSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearch_YouTubeSearch.Name = "tsSearch_YouTubeSearch"
        Me.tsSearch_YouTubeSearch.Size = New System.Drawing.Size(72, 22)
        Me.tsSearch_YouTubeSearch.Text = "Youtube"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.Wait
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "History"
        '
        'tsSearchCommandPreviousSearch
        '
        Me.tsSearchCommandPreviousSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSearchCommandPreviousSearch.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.Undo
        Me.tsSearchCommandPreviousSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearchCommandPreviousSearch.Name = "tsSearchCommandPreviousSearch"
        Me.tsSearchCommandPreviousSearch.Size = New System.Drawing.Size(23, 22)
        Me.tsSearchCommandPreviousSearch.Text = "Show Previous Search Results"
        '
        'tsSearchFavorites
        '
        Me.tsSearchFavorites.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSearchFavorites.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.Favorites
        Me.tsSearchFavorites.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearchFavorites.Name = "tsSearchFavorites"
        Me.tsSearchFavorites.Size = New System.Drawing.Size(23, 22)
        Me.tsSearchFavorites.Text = "Favorites"
        '
        'tsRandom
        '
        Me.tsRandom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RandomOnToolStripMenuItem, Me.SortOnArtistToolStripMenuItem, Me.SortOnTitleToolStripMenuItem, Me.SortOnDurationToolStripMenuItem, Me.SortOnRatingToolStripMenuItem, Me.SortOnAlbumNameToolStripMenuItem, Me.SortOnLastPlayedDateateToolStripMenuItem, Me.SortOnPlayCountToolStripMenuItem, Me.SortOnDateAdded, Me.ToolStripMenuItem3, Me.SortDescendingToolStripMenuItem})
        Me.tsRandom.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.PlayModeRandomNormal
        Me.tsRandom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsRandom.Name = "tsRandom"
        Me.tsRandom.Size = New System.Drawing.Size(60, 22)
        Me.tsRandom.Text = "Sort"
        '
        'RandomOnToolStripMenuItem
        '
        Me.RandomOnToolStripMenuItem.CheckOnClick = True
        Me.RandomOnToolStripMenuItem.Name = "RandomOnToolStripMenuItem"
        Me.RandomOnToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.RandomOnToolStripMenuItem.Text = "Not Sorted (Random)"
        '
        'SortOnArtistToolStripMenuItem
        '
        Me.SortOnArtistToolStripMenuItem.CheckOnClick = True
        Me.SortOnArtistToolStripMenuItem.Name = "SortOnArtistToolStripMenuItem"
        Me.SortOnArtistToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SortOnArtistToolStripMenuItem.Text = "Sort on Artist"
        '
        'SortOnTitleToolStripMenuItem
        '
        Me.SortOnTitleToolStripMenuItem.CheckOnClick = True
        Me.SortOnTitleToolStripMenuItem.Name = "SortOnTitleToolStripMenuItem"
        Me.SortOnTitleToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SortOnTitleToolStripMenuItem.Text = "Sort on Title"
        '
        'SortOnDurationToolStripMenuItem
        '
        Me.SortOnDurationToolStripMenuItem.CheckOnClick = True
        Me.SortOnDurationToolStripMenuItem.Name = "SortOnDurationToolStripMenuItem"
        Me.SortOnDurationToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SortOnDurationToolStripMenuItem.Text = "Sort on Duration"
        '
        'SortOnRatingToolStripMenuItem
        '
        Me.SortOnRatingToolStripMenuItem.CheckOnClick = True
        Me.SortOnRatingToolStripMenuItem.Name = "SortOnRatingToolStripMenuItem"
        Me.SortOnRatingToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SortOnRatingToolStripMenuItem.Text = "Sort on Rating"
        '
        'SortOnAlbumNameToolStripMenuItem
        '
        Me.SortOnAlbumNameToolStripMenuItem.CheckOnClick = True
        Me.SortOnAlbumNameToolStripMenuItem.Name = "SortOnAlbumNameToolStripMenuItem"
        Me.SortOnAlbumNameToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SortOnAlbumNameToolStripMenuItem.Text = "Sort on Album Name"
        '
        'SortOnLastPlayedDateateToolStripMenuItem
        '
        Me.SortOnLastPlayedDateateToolStripMenuItem.CheckOnClick = True
        Me.SortOnLastPlayedDateateToolStripMenuItem.Name = "SortOnLastPlayedDateateToolStripMenuItem"
        Me.SortOnLastPlayedDateateToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SortOnLastPlayedDateateToolStripMenuItem.Text = "Sort on Last Played Date"
        '
        'SortOnPlayCountToolStripMenuItem
        '
        Me.SortOnPlayCountToolStripMenuItem.CheckOnClick = True
        Me.SortOnPlayCountToolStripMenuItem.Name = "SortOnPlayCountToolStripMenuItem"
        Me.SortOnPlayCountToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SortOnPlayCountToolStripMenuItem.Text = "Sort on PlayCount"
        '
        'SortOnDateAdded
        '
        Me.SortOnDateAdded.Name = "SortOnDateAdded"
        Me.SortOnDateAdded.Size = New System.Drawing.Size(201, 22)
        Me.SortOnDateAdded.Text = "Sort on Date Added"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(198, 6)
        '
        'SortDescendingToolStripMenuItem
        '
        Me.SortDescendingToolStripMenuItem.CheckOnClick = True
        Me.SortDescendingToolStripMenuItem.Name = "SortDescendingToolStripMenuItem"
        Me.SortDescendingToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SortDescendingToolStripMenuItem.Text = "Sort Descending"
        '
        'panelGoogleSuggestions
        '
        Me.panelGoogleSuggestions.AutoSize = True
        Me.panelGoogleSuggestions.BackColor = System.Drawing.Color.Black
        Me.panelGoogleSuggestions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelGoogleSuggestions.Controls.Add(Me.lblSearchHelper)
        Me.panelGoogleSuggestions.Controls.Add(Me.picGoogleSuggestCancel)
        Me.panelGoogleSuggestions.Controls.Add(Me.lstGoogleSuggestions)
        Me.panelGoogleSuggestions.Location = New System.Drawing.Point(133, 88)
        Me.panelGoogleSuggestions.Name = "panelGoogleSuggestions"
        Me.panelGoogleSuggestions.Size = New System.Drawing.Size(430, 189)
        Me.panelGoogleSuggestions.TabIndex = 8
        Me.panelGoogleSuggestions.Visible = False
        '
        'picGoogleSuggestCancel
        '
        Me.picGoogleSuggestCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picGoogleSuggestCancel.Image = Global.AV_Mix_Master_3.My.Resources.ResourcesImages.Cancel
        Me.picGoogleSuggestCancel.Location = New System.Drawing.Point(388, 162)
        Me.picGoogleSuggestCancel.Name = "picGoogleSuggestCancel"
        Me.picGoogleSuggestCancel.Size = New System.Drawing.Size(16, 16)
        Me.picGoogleSuggestCancel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picGoogleSuggestCancel.TabIndex = 1
        Me.picGoogleSuggestCancel.TabStop = False
        '
        'lstGoogleSuggestions
        '
        Me.lstGoogleSuggestions.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstGoogleSuggestions.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstGoogleSuggestions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstGoogleSuggestions.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstGoogleSuggestions.ForeColor = System.Drawing.Color.White
        Me.lstGoogleSuggestions.FormattingEnabled = True
        Me.lstGoogleSuggestions.ItemHeight = 17
        Me.lstGoogleSuggestions.Items.AddRange(New Object() {"test", "fdsalkkjlfsd"})
        Me.lstGoogleSuggestions.Location = New System.Drawing.Point(0, 0)
        Me.lstGoogleSuggestions.Name = "lstGoogleSuggestions"
        Me.lstGoogleSuggestions.Size = New System.Drawing.Size(426, 185)
        Me.lstGoogleSuggestions.TabIndex = 0
        '
        'lblSearchHelper
        '
        Me.lblSearchHelper.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSearchHelper.ForeColor = System.Drawing.Color.White
        Me.lblSearchHelper.Location = New System.Drawing.Point(0, 0)
        Me.lblSearchHelper.Name = "lblSearchHelper"
        Me.lblSearchHelper.Size = New System.Drawing.Size(423, 185)
        Me.lblSearchHelper.TabIndex = 2
        Me.lblSearchHelper.Text = resources.GetString("lblSearchHelper.Text")
        '
        'frmMediaListView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.panelGoogleSuggestions)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "frmMediaListView"
        Me.Size = New System.Drawing.Size(771, 413)
        Me.contextListViews.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.panelSearchInfo.ResumeLayout(False)
        Me.FlowLayoutPanelSongInfo.ResumeLayout(False)
        Me.FlowLayoutPanelSongInfo.PerformLayout()
        CType(Me.panelSearchInfo_picAlbum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripContainerSearch.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainerSearch.LeftToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainerSearch.LeftToolStripPanel.PerformLayout()
        Me.ToolStripContainerSearch.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainerSearch.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainerSearch.ResumeLayout(False)
        Me.ToolStripContainerSearch.PerformLayout()
        Me.panelSearchExtraInfo.ResumeLayout(False)
        Me.panelMedia.ResumeLayout(False)
        Me.panelMedia.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.tsSearchQueueCommands.ResumeLayout(False)
        Me.tsSearchQueueCommands.PerformLayout()
        Me.tsSearchCommands.ResumeLayout(False)
        Me.tsSearchCommands.PerformLayout()
        Me.panelGoogleSuggestions.ResumeLayout(False)
        CType(Me.picGoogleSuggestCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
