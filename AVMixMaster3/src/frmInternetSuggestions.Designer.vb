<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInternetSuggestions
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInternetSuggestions))
        Me.LoadingCircle1 = New MRG.Controls.UI.LoadingCircle
        Me.lvPlayList = New AV_Mix_Master_3.ListViewDoubleBuffered
        Me.colPosition = New System.Windows.Forms.ColumnHeader
        Me.colArtist = New System.Windows.Forms.ColumnHeader
        Me.colTitle = New System.Windows.Forms.ColumnHeader
        Me.colExtraInfo = New System.Windows.Forms.ColumnHeader
        Me.contextSearch = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SearchArtistTitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SearchTitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.PlayNowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlayNextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QueueOnTopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QueueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlaceAllFoundItemsInSearchWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tvLists = New System.Windows.Forms.TreeView
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.btnCancel = New System.Windows.Forms.Button
        Me.chkAutoCheckAvailability = New System.Windows.Forms.CheckBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.contextSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'LoadingCircle1
        '
        Me.LoadingCircle1.Active = False
        Me.LoadingCircle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LoadingCircle1.Color = System.Drawing.Color.DarkGray
        Me.LoadingCircle1.InnerCircleRadius = 18
        Me.LoadingCircle1.Location = New System.Drawing.Point(452, 218)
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
        'lvPlayList
        '
        Me.lvPlayList.AllowDrop = True
        Me.lvPlayList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvPlayList.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvPlayList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colPosition, Me.colArtist, Me.colTitle, Me.colExtraInfo})
        Me.lvPlayList.ContextMenuStrip = Me.contextSearch
        Me.lvPlayList.ForeColor = System.Drawing.Color.White
        Me.lvPlayList.FullRowSelect = True
        Me.lvPlayList.Location = New System.Drawing.Point(201, 12)
        Me.lvPlayList.Name = "lvPlayList"
        Me.lvPlayList.Size = New System.Drawing.Size(572, 456)
        Me.lvPlayList.TabIndex = 2
        Me.lvPlayList.UseCompatibleStateImageBehavior = False
        Me.lvPlayList.View = System.Windows.Forms.View.Details
        '
        'colPosition
        '
        Me.colPosition.Text = "#"
        Me.colPosition.Width = 30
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
        'colExtraInfo
        '
        Me.colExtraInfo.Text = "Extra Information"
        Me.colExtraInfo.Width = 320
        '
        'contextSearch
        '
        Me.contextSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SearchArtistTitleToolStripMenuItem, Me.SearchTitleToolStripMenuItem, Me.ToolStripMenuItem1, Me.PlayNowToolStripMenuItem, Me.PlayNextToolStripMenuItem, Me.QueueOnTopToolStripMenuItem, Me.QueueToolStripMenuItem, Me.PlaceAllFoundItemsInSearchWindowToolStripMenuItem})
        Me.contextSearch.Name = "contextSearch"
        Me.contextSearch.Size = New System.Drawing.Size(283, 164)
        '
        'SearchArtistTitleToolStripMenuItem
        '
        Me.SearchArtistTitleToolStripMenuItem.Name = "SearchArtistTitleToolStripMenuItem"
        Me.SearchArtistTitleToolStripMenuItem.Size = New System.Drawing.Size(282, 22)
        Me.SearchArtistTitleToolStripMenuItem.Text = "Search Artist and Title"
        '
        'SearchTitleToolStripMenuItem
        '
        Me.SearchTitleToolStripMenuItem.Name = "SearchTitleToolStripMenuItem"
        Me.SearchTitleToolStripMenuItem.Size = New System.Drawing.Size(282, 22)
        Me.SearchTitleToolStripMenuItem.Text = "Search Title"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(279, 6)
        '
        'PlayNowToolStripMenuItem
        '
        Me.PlayNowToolStripMenuItem.Name = "PlayNowToolStripMenuItem"
        Me.PlayNowToolStripMenuItem.Size = New System.Drawing.Size(282, 22)
        Me.PlayNowToolStripMenuItem.Text = "Play Now"
        '
        'PlayNextToolStripMenuItem
        '
        Me.PlayNextToolStripMenuItem.Name = "PlayNextToolStripMenuItem"
        Me.PlayNextToolStripMenuItem.Size = New System.Drawing.Size(282, 22)
        Me.PlayNextToolStripMenuItem.Text = "Play Next"
        '
        'QueueOnTopToolStripMenuItem
        '
        Me.QueueOnTopToolStripMenuItem.Name = "QueueOnTopToolStripMenuItem"
        Me.QueueOnTopToolStripMenuItem.Size = New System.Drawing.Size(282, 22)
        Me.QueueOnTopToolStripMenuItem.Text = "Queue on Top"
        '
        'QueueToolStripMenuItem
        '
        Me.QueueToolStripMenuItem.Name = "QueueToolStripMenuItem"
        Me.QueueToolStripMenuItem.Size = New System.Drawing.Size(282, 22)
        Me.QueueToolStripMenuItem.Text = "Queue"
        '
        'PlaceAllFoundItemsInSearchWindowToolStripMenuItem
        '
        Me.PlaceAllFoundItemsInSearchWindowToolStripMenuItem.Name = "PlaceAllFoundItemsInSearchWindowToolStripMenuItem"
        Me.PlaceAllFoundItemsInSearchWindowToolStripMenuItem.Size = New System.Drawing.Size(282, 22)
        Me.PlaceAllFoundItemsInSearchWindowToolStripMenuItem.Text = "Place all found items in Search Window"
        '
        'tvLists
        '
        Me.tvLists.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tvLists.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tvLists.ForeColor = System.Drawing.Color.White
        Me.tvLists.Location = New System.Drawing.Point(12, 12)
        Me.tvLists.Name = "tvLists"
        Me.tvLists.Size = New System.Drawing.Size(183, 456)
        Me.tvLists.TabIndex = 12
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(201, 474)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(445, 30)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 13
        Me.ProgressBar1.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(652, 474)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(121, 30)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Visible = False
        '
        'chkAutoCheckAvailability
        '
        Me.chkAutoCheckAvailability.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAutoCheckAvailability.AutoSize = True
        Me.chkAutoCheckAvailability.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoCheckAvailability.ForeColor = System.Drawing.Color.White
        Me.chkAutoCheckAvailability.Location = New System.Drawing.Point(12, 482)
        Me.chkAutoCheckAvailability.Name = "chkAutoCheckAvailability"
        Me.chkAutoCheckAvailability.Size = New System.Drawing.Size(172, 17)
        Me.chkAutoCheckAvailability.TabIndex = 15
        Me.chkAutoCheckAvailability.Text = "Automatically check availability"
        Me.chkAutoCheckAvailability.UseVisualStyleBackColor = False
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.AutoSize = True
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.ForeColor = System.Drawing.Color.White
        Me.lblInfo.Location = New System.Drawing.Point(304, 482)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(469, 13)
        Me.lblInfo.TabIndex = 16
        Me.lblInfo.Text = "Available items are shown in the search list. Close this dialog to queue or other" & _
            "wise use the results."
        Me.lblInfo.Visible = False
        '
        'frmInternetSuggestions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(785, 514)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.chkAutoCheckAvailability)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.tvLists)
        Me.Controls.Add(Me.LoadingCircle1)
        Me.Controls.Add(Me.lvPlayList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmInternetSuggestions"
        Me.Text = "Internet Suggestions"
        Me.TopMost = True
        Me.contextSearch.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents colArtist As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents colExtraInfo As System.Windows.Forms.ColumnHeader
    Friend WithEvents LoadingCircle1 As MRG.Controls.UI.LoadingCircle
    Friend WithEvents colPosition As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvPlayList As AV_Mix_Master_3.ListViewDoubleBuffered
    Friend WithEvents tvLists As System.Windows.Forms.TreeView
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkAutoCheckAvailability As System.Windows.Forms.CheckBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents contextSearch As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SearchArtistTitleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchTitleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PlayNowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlayNextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QueueOnTopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QueueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlaceAllFoundItemsInSearchWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
