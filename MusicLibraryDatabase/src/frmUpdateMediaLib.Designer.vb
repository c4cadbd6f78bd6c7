<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateMediaLib
    Inherits MusicLibraryDatabase.GradientForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateMediaLib))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblDBLoc = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblItemNum = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(434, 103)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblDBLoc
        '
        Me.lblDBLoc.AutoSize = True
        Me.lblDBLoc.BackColor = System.Drawing.Color.Transparent
        Me.lblDBLoc.ForeColor = System.Drawing.Color.White
        Me.lblDBLoc.Location = New System.Drawing.Point(19, 142)
        Me.lblDBLoc.Name = "lblDBLoc"
        Me.lblDBLoc.Size = New System.Drawing.Size(43, 13)
        Me.lblDBLoc.TabIndex = 5
        Me.lblDBLoc.Text = "DB Loc"
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.ForeColor = System.Drawing.Color.White
        Me.lblDescription.Location = New System.Drawing.Point(19, 23)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(490, 51)
        Me.lblDescription.TabIndex = 4
        Me.lblDescription.Text = "Searching for media files. Click Cancel to stop searching."
        '
        'lblItemNum
        '
        Me.lblItemNum.AutoSize = True
        Me.lblItemNum.BackColor = System.Drawing.Color.Transparent
        Me.lblItemNum.ForeColor = System.Drawing.Color.White
        Me.lblItemNum.Location = New System.Drawing.Point(19, 103)
        Me.lblItemNum.Name = "lblItemNum"
        Me.lblItemNum.Size = New System.Drawing.Size(67, 13)
        Me.lblItemNum.TabIndex = 3
        Me.lblItemNum.Text = "Item Number"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 77)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(497, 23)
        Me.ProgressBar1.TabIndex = 1
        '
        'frmUpdateMediaLib
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(521, 176)
        Me.Controls.Add(Me.lblDBLoc)
        Me.Controls.Add(Me.lblItemNum)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblDescription)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmUpdateMediaLib"
        Me.Text = "Media Library Update"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblItemNum As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblDBLoc As System.Windows.Forms.Label
End Class
