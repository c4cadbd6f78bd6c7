Partial Class UserRatings
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents picRatingRed As System.Windows.Forms.PictureBox
    Friend WithEvents picRatingRedEmpty As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents picRatingFull As System.Windows.Forms.PictureBox
    Friend WithEvents picRating5 As System.Windows.Forms.PictureBox
    Friend WithEvents picRating4 As System.Windows.Forms.PictureBox
    Friend WithEvents picRating3 As System.Windows.Forms.PictureBox
    Friend WithEvents picRating2 As System.Windows.Forms.PictureBox
    Friend WithEvents picRating1 As System.Windows.Forms.PictureBox
    Friend WithEvents picRatingEmpty As System.Windows.Forms.PictureBox
    Friend WithEvents picRatingEffectiveFull As System.Windows.Forms.PictureBox
    Friend WithEvents picRatingEffectiveEmpty As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserRatings))
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.mnuRemoveRating = New System.Windows.Forms.MenuItem
        Me.contextSelector = New System.Windows.Forms.ContextMenu
        Me.mnuIsExaxt = New System.Windows.Forms.MenuItem
        Me.mnuIsAtLeast = New System.Windows.Forms.MenuItem
        Me.mnuIsAtMost = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuUserRatingOnly = New System.Windows.Forms.MenuItem
        Me.mnuEffectiveRating = New System.Windows.Forms.MenuItem
        Me.picRatingEffectiveEmpty = New System.Windows.Forms.PictureBox
        Me.picRatingEffectiveFull = New System.Windows.Forms.PictureBox
        Me.picRatingEmpty = New System.Windows.Forms.PictureBox
        Me.picRatingFull = New System.Windows.Forms.PictureBox
        Me.picRating5 = New System.Windows.Forms.PictureBox
        Me.picRating4 = New System.Windows.Forms.PictureBox
        Me.picRating3 = New System.Windows.Forms.PictureBox
        Me.picRating2 = New System.Windows.Forms.PictureBox
        Me.picRating1 = New System.Windows.Forms.PictureBox
        Me.picRatingRed = New System.Windows.Forms.PictureBox
        Me.picRatingRedEmpty = New System.Windows.Forms.PictureBox
        CType(Me.picRatingEffectiveEmpty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRatingEffectiveFull, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRatingEmpty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRatingFull, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRating5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRating4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRating3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRating2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRating1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRatingRed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRatingRedEmpty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRemoveRating})
        '
        'mnuRemoveRating
        '
        Me.mnuRemoveRating.Index = 0
        Me.mnuRemoveRating.Text = "Remove Rating"
        '
        'contextSelector
        '
        Me.contextSelector.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIsExaxt, Me.mnuIsAtLeast, Me.mnuIsAtMost, Me.MenuItem4, Me.mnuUserRatingOnly, Me.mnuEffectiveRating})
        '
        'mnuIsExaxt
        '
        Me.mnuIsExaxt.Index = 0
        Me.mnuIsExaxt.Text = "Is Exaxtly"
        '
        'mnuIsAtLeast
        '
        Me.mnuIsAtLeast.Index = 1
        Me.mnuIsAtLeast.Text = "Is At Least"
        '
        'mnuIsAtMost
        '
        Me.mnuIsAtMost.Index = 2
        Me.mnuIsAtMost.Text = "Is At Most"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "-"
        '
        'mnuUserRatingOnly
        '
        Me.mnuUserRatingOnly.Index = 4
        Me.mnuUserRatingOnly.Text = "User Rating Only"
        '
        'mnuEffectiveRating
        '
        Me.mnuEffectiveRating.Index = 5
        Me.mnuEffectiveRating.Text = "Effective Rating"
        '
        'picRatingEffectiveEmpty
        '
        Me.picRatingEffectiveEmpty.Image = My.Resources.ResourcesImages.Favorites_Blue32_Empty
        Me.picRatingEffectiveEmpty.Location = New System.Drawing.Point(72, 56)
        Me.picRatingEffectiveEmpty.Name = "picRatingEffectiveEmpty"
        Me.picRatingEffectiveEmpty.Size = New System.Drawing.Size(32, 32)
        Me.picRatingEffectiveEmpty.TabIndex = 45
        Me.picRatingEffectiveEmpty.TabStop = False
        Me.picRatingEffectiveEmpty.Visible = False
        '
        'picRatingEffectiveFull
        '
        Me.picRatingEffectiveFull.Image = CType(resources.GetObject("picRatingEffectiveFull.Image"), System.Drawing.Image)
        Me.picRatingEffectiveFull.Location = New System.Drawing.Point(32, 56)
        Me.picRatingEffectiveFull.Name = "picRatingEffectiveFull"
        Me.picRatingEffectiveFull.Size = New System.Drawing.Size(32, 32)
        Me.picRatingEffectiveFull.TabIndex = 44
        Me.picRatingEffectiveFull.TabStop = False
        Me.picRatingEffectiveFull.Visible = False
        '
        'picRatingEmpty
        '
        Me.picRatingEmpty.Image = CType(resources.GetObject("picRatingEmpty.Image"), System.Drawing.Image)
        Me.picRatingEmpty.Location = New System.Drawing.Point(72, 32)
        Me.picRatingEmpty.Name = "picRatingEmpty"
        Me.picRatingEmpty.Size = New System.Drawing.Size(32, 32)
        Me.picRatingEmpty.TabIndex = 43
        Me.picRatingEmpty.TabStop = False
        Me.picRatingEmpty.Visible = False
        '
        'picRatingFull
        '
        Me.picRatingFull.Image = CType(resources.GetObject("picRatingFull.Image"), System.Drawing.Image)
        Me.picRatingFull.Location = New System.Drawing.Point(32, 32)
        Me.picRatingFull.Name = "picRatingFull"
        Me.picRatingFull.Size = New System.Drawing.Size(32, 32)
        Me.picRatingFull.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picRatingFull.TabIndex = 42
        Me.picRatingFull.TabStop = False
        Me.picRatingFull.Visible = False
        '
        'picRating5
        '
        Me.picRating5.ContextMenu = Me.ContextMenu1
        Me.picRating5.Image = CType(resources.GetObject("picRating5.Image"), System.Drawing.Image)
        Me.picRating5.Location = New System.Drawing.Point(89, 0)
        Me.picRating5.Name = "picRating5"
        Me.picRating5.Size = New System.Drawing.Size(22, 24)
        Me.picRating5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picRating5.TabIndex = 41
        Me.picRating5.TabStop = False
        '
        'picRating4
        '
        Me.picRating4.ContextMenu = Me.ContextMenu1
        Me.picRating4.Image = CType(resources.GetObject("picRating4.Image"), System.Drawing.Image)
        Me.picRating4.Location = New System.Drawing.Point(67, 0)
        Me.picRating4.Name = "picRating4"
        Me.picRating4.Size = New System.Drawing.Size(22, 24)
        Me.picRating4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picRating4.TabIndex = 40
        Me.picRating4.TabStop = False
        '
        'picRating3
        '
        Me.picRating3.ContextMenu = Me.ContextMenu1
        Me.picRating3.Image = CType(resources.GetObject("picRating3.Image"), System.Drawing.Image)
        Me.picRating3.Location = New System.Drawing.Point(45, 0)
        Me.picRating3.Name = "picRating3"
        Me.picRating3.Size = New System.Drawing.Size(22, 24)
        Me.picRating3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picRating3.TabIndex = 39
        Me.picRating3.TabStop = False
        '
        'picRating2
        '
        Me.picRating2.ContextMenu = Me.ContextMenu1
        Me.picRating2.Image = CType(resources.GetObject("picRating2.Image"), System.Drawing.Image)
        Me.picRating2.Location = New System.Drawing.Point(23, 0)
        Me.picRating2.Name = "picRating2"
        Me.picRating2.Size = New System.Drawing.Size(22, 24)
        Me.picRating2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picRating2.TabIndex = 38
        Me.picRating2.TabStop = False
        '
        'picRating1
        '
        Me.picRating1.ContextMenu = Me.ContextMenu1
        Me.picRating1.Image = CType(resources.GetObject("picRating1.Image"), System.Drawing.Image)
        Me.picRating1.Location = New System.Drawing.Point(0, 0)
        Me.picRating1.Name = "picRating1"
        Me.picRating1.Size = New System.Drawing.Size(22, 24)
        Me.picRating1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picRating1.TabIndex = 37
        Me.picRating1.TabStop = False
        '
        'picRatingRed
        '
        Me.picRatingRed.Image = My.Resources.ResourcesImages.Favorites_Red32
        Me.picRatingRed.Location = New System.Drawing.Point(0, 70)
        Me.picRatingRed.Name = "picRatingRed"
        Me.picRatingRed.Size = New System.Drawing.Size(32, 32)
        Me.picRatingRed.TabIndex = 46
        Me.picRatingRed.TabStop = False
        Me.picRatingRed.Visible = False
        '
        'picRatingRedEmpty
        '
        Me.picRatingRedEmpty.Image = My.Resources.ResourcesImages.Favorites_Red32_empty
        Me.picRatingRedEmpty.Location = New System.Drawing.Point(120, 56)
        Me.picRatingRedEmpty.Name = "picRatingRedEmpty"
        Me.picRatingRedEmpty.Size = New System.Drawing.Size(32, 32)
        Me.picRatingRedEmpty.TabIndex = 47
        Me.picRatingRedEmpty.TabStop = False
        Me.picRatingRedEmpty.Visible = False
        '
        'UserRatings
        '
        Me.Controls.Add(Me.picRatingRedEmpty)
        Me.Controls.Add(Me.picRatingRed)
        Me.Controls.Add(Me.picRatingEffectiveEmpty)
        Me.Controls.Add(Me.picRatingEffectiveFull)
        Me.Controls.Add(Me.picRatingEmpty)
        Me.Controls.Add(Me.picRatingFull)
        Me.Controls.Add(Me.picRating5)
        Me.Controls.Add(Me.picRating4)
        Me.Controls.Add(Me.picRating3)
        Me.Controls.Add(Me.picRating2)
        Me.Controls.Add(Me.picRating1)
        Me.Name = "UserRatings"
        Me.Size = New System.Drawing.Size(155, 114)
        CType(Me.picRatingEffectiveEmpty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRatingEffectiveFull, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRatingEmpty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRatingFull, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRating5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRating4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRating3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRating2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRating1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRatingRed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRatingRedEmpty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuRemoveRating As System.Windows.Forms.MenuItem
    Friend WithEvents contextSelector As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuIsExaxt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIsAtLeast As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIsAtMost As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUserRatingOnly As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEffectiveRating As System.Windows.Forms.MenuItem
End Class
