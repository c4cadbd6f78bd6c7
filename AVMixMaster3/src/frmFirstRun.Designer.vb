<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFirstRun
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblWelcome = New System.Windows.Forms.Label()
        Me.lblPlayer1 = New System.Windows.Forms.Label()
        Me.lblPlayer2 = New System.Windows.Forms.Label()
        Me.lblPreListen = New System.Windows.Forms.Label()
        Me.cmbPlayer1SoundDevice = New System.Windows.Forms.ComboBox()
        Me.cmbPlayer2SoundDevice = New System.Windows.Forms.ComboBox()
        Me.cmbPreListenSoundDevice = New System.Windows.Forms.ComboBox()
        Me.lblMediaFolders = New System.Windows.Forms.Label()
        Me.lstMediaFolders = New System.Windows.Forms.ListBox()
        Me.btnFolderAdd = New System.Windows.Forms.Button()
        Me.btnFolderRemove = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblWelcome
        '
        Me.lblWelcome.Location = New System.Drawing.Point(12, 9)
        Me.lblWelcome.Name = "lblWelcome"
        Me.lblWelcome.Size = New System.Drawing.Size(460, 45)
        Me.lblWelcome.TabIndex = 0
        Me.lblWelcome.Text = "Choose the sound devices of the players and the folders that hold your music and " & _
            "videos. The folders are added to your media library when you click OK."
        '
        'lblPlayer1
        '
        Me.lblPlayer1.AutoSize = True
        Me.lblPlayer1.Location = New System.Drawing.Point(12, 63)
        Me.lblPlayer1.Name = "lblPlayer1"
        Me.lblPlayer1.TabIndex = 1
        Me.lblPlayer1.Text = "Player 1:"
        '
        'lblPlayer2
        '
        Me.lblPlayer2.AutoSize = True
        Me.lblPlayer2.Location = New System.Drawing.Point(12, 90)
        Me.lblPlayer2.Name = "lblPlayer2"
        Me.lblPlayer2.TabIndex = 3
        Me.lblPlayer2.Text = "Player 2:"
        '
        'lblPreListen
        '
        Me.lblPreListen.AutoSize = True
        Me.lblPreListen.Location = New System.Drawing.Point(12, 117)
        Me.lblPreListen.Name = "lblPreListen"
        Me.lblPreListen.TabIndex = 5
        Me.lblPreListen.Text = "Pre-listen:"
        '
        'cmbPlayer1SoundDevice
        '
        Me.cmbPlayer1SoundDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlayer1SoundDevice.Location = New System.Drawing.Point(100, 60)
        Me.cmbPlayer1SoundDevice.Name = "cmbPlayer1SoundDevice"
        Me.cmbPlayer1SoundDevice.Size = New System.Drawing.Size(372, 21)
        Me.cmbPlayer1SoundDevice.TabIndex = 2
        '
        'cmbPlayer2SoundDevice
        '
        Me.cmbPlayer2SoundDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlayer2SoundDevice.Location = New System.Drawing.Point(100, 87)
        Me.cmbPlayer2SoundDevice.Name = "cmbPlayer2SoundDevice"
        Me.cmbPlayer2SoundDevice.Size = New System.Drawing.Size(372, 21)
        Me.cmbPlayer2SoundDevice.TabIndex = 4
        '
        'cmbPreListenSoundDevice
        '
        Me.cmbPreListenSoundDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPreListenSoundDevice.Location = New System.Drawing.Point(100, 114)
        Me.cmbPreListenSoundDevice.Name = "cmbPreListenSoundDevice"
        Me.cmbPreListenSoundDevice.Size = New System.Drawing.Size(372, 21)
        Me.cmbPreListenSoundDevice.TabIndex = 6
        '
        'lblMediaFolders
        '
        Me.lblMediaFolders.AutoSize = True
        Me.lblMediaFolders.Location = New System.Drawing.Point(12, 148)
        Me.lblMediaFolders.Name = "lblMediaFolders"
        Me.lblMediaFolders.TabIndex = 7
        Me.lblMediaFolders.Text = "Media folders:"
        '
        'lstMediaFolders
        '
        Me.lstMediaFolders.Location = New System.Drawing.Point(15, 167)
        Me.lstMediaFolders.Name = "lstMediaFolders"
        Me.lstMediaFolders.Size = New System.Drawing.Size(376, 108)
        Me.lstMediaFolders.TabIndex = 8
        '
        'btnFolderAdd
        '
        Me.btnFolderAdd.Location = New System.Drawing.Point(397, 167)
        Me.btnFolderAdd.Name = "btnFolderAdd"
        Me.btnFolderAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnFolderAdd.TabIndex = 9
        Me.btnFolderAdd.Text = "Add..."
        Me.btnFolderAdd.UseVisualStyleBackColor = True
        '
        'btnFolderRemove
        '
        Me.btnFolderRemove.Location = New System.Drawing.Point(397, 196)
        Me.btnFolderRemove.Name = "btnFolderRemove"
        Me.btnFolderRemove.Size = New System.Drawing.Size(75, 23)
        Me.btnFolderRemove.TabIndex = 10
        Me.btnFolderRemove.Text = "Remove"
        Me.btnFolderRemove.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(316, 290)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(397, 290)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmFirstRun
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(484, 325)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnFolderRemove)
        Me.Controls.Add(Me.btnFolderAdd)
        Me.Controls.Add(Me.lstMediaFolders)
        Me.Controls.Add(Me.lblMediaFolders)
        Me.Controls.Add(Me.cmbPreListenSoundDevice)
        Me.Controls.Add(Me.cmbPlayer2SoundDevice)
        Me.Controls.Add(Me.cmbPlayer1SoundDevice)
        Me.Controls.Add(Me.lblPreListen)
        Me.Controls.Add(Me.lblPlayer2)
        Me.Controls.Add(Me.lblPlayer1)
        Me.Controls.Add(Me.lblWelcome)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFirstRun"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AV Mix Master - First Run"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblWelcome As System.Windows.Forms.Label
    Friend WithEvents lblPlayer1 As System.Windows.Forms.Label
    Friend WithEvents lblPlayer2 As System.Windows.Forms.Label
    Friend WithEvents lblPreListen As System.Windows.Forms.Label
    Friend WithEvents cmbPlayer1SoundDevice As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPlayer2SoundDevice As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPreListenSoundDevice As System.Windows.Forms.ComboBox
    Friend WithEvents lblMediaFolders As System.Windows.Forms.Label
    Friend WithEvents lstMediaFolders As System.Windows.Forms.ListBox
    Friend WithEvents btnFolderAdd As System.Windows.Forms.Button
    Friend WithEvents btnFolderRemove As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
