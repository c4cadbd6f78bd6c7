<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchThorough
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
        Me.lblArtist = New System.Windows.Forms.Label()
        Me.txtArtist = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.lblAlbum = New System.Windows.Forms.Label()
        Me.txtAlbum = New System.Windows.Forms.TextBox()
        Me.lblQueries = New System.Windows.Forms.Label()
        Me.lstQueries = New System.Windows.Forms.TreeView()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblArtist
        '
        Me.lblArtist.AutoSize = True
        Me.lblArtist.BackColor = System.Drawing.Color.Transparent
        Me.lblArtist.Location = New System.Drawing.Point(12, 15)
        Me.lblArtist.Name = "lblArtist"
        Me.lblArtist.Size = New System.Drawing.Size(33, 13)
        Me.lblArtist.TabIndex = 0
        Me.lblArtist.Text = "&Artist:"
        '
        'txtArtist
        '
        Me.txtArtist.Location = New System.Drawing.Point(70, 12)
        Me.txtArtist.Name = "txtArtist"
        Me.txtArtist.Size = New System.Drawing.Size(262, 20)
        Me.txtArtist.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Location = New System.Drawing.Point(12, 41)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(30, 13)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "&Title:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(70, 38)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(262, 20)
        Me.txtTitle.TabIndex = 3
        '
        'lblAlbum
        '
        Me.lblAlbum.AutoSize = True
        Me.lblAlbum.BackColor = System.Drawing.Color.Transparent
        Me.lblAlbum.Location = New System.Drawing.Point(12, 67)
        Me.lblAlbum.Name = "lblAlbum"
        Me.lblAlbum.Size = New System.Drawing.Size(39, 13)
        Me.lblAlbum.TabIndex = 4
        Me.lblAlbum.Text = "A&lbum:"
        '
        'txtAlbum
        '
        Me.txtAlbum.Location = New System.Drawing.Point(70, 64)
        Me.txtAlbum.Name = "txtAlbum"
        Me.txtAlbum.Size = New System.Drawing.Size(262, 20)
        Me.txtAlbum.TabIndex = 5
        '
        'lblQueries
        '
        Me.lblQueries.AutoSize = True
        Me.lblQueries.BackColor = System.Drawing.Color.Transparent
        Me.lblQueries.Location = New System.Drawing.Point(12, 96)
        Me.lblQueries.Name = "lblQueries"
        Me.lblQueries.Size = New System.Drawing.Size(124, 13)
        Me.lblQueries.TabIndex = 6
        Me.lblQueries.Text = "Or choose a saved &query:"
        '
        'lstQueries
        '
        Me.lstQueries.HideSelection = False
        Me.lstQueries.Location = New System.Drawing.Point(15, 114)
        Me.lstQueries.Name = "lstQueries"
        Me.lstQueries.Size = New System.Drawing.Size(317, 150)
        Me.lstQueries.TabIndex = 7
        '
        'btnSearch
        '
        Me.btnSearch.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSearch.Location = New System.Drawing.Point(176, 274)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnSearch.TabIndex = 8
        Me.btnSearch.Text = "&Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(257, 274)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSearchThorough
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(344, 309)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.lstQueries)
        Me.Controls.Add(Me.lblQueries)
        Me.Controls.Add(Me.txtAlbum)
        Me.Controls.Add(Me.lblAlbum)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtArtist)
        Me.Controls.Add(Me.lblArtist)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearchThorough"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Extended Search"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblArtist As System.Windows.Forms.Label
    Friend WithEvents txtArtist As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblAlbum As System.Windows.Forms.Label
    Friend WithEvents txtAlbum As System.Windows.Forms.TextBox
    Friend WithEvents lblQueries As System.Windows.Forms.Label
    Friend WithEvents lstQueries As System.Windows.Forms.TreeView
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
