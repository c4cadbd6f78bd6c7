<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
        Me.Version = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Copyright = New System.Windows.Forms.Label
        Me.ApplicationTitle = New System.Windows.Forms.Label
        Me.btnRegister = New System.Windows.Forms.Button
        Me.btnTry = New System.Windows.Forms.Button
        Me.lblRegisterText = New System.Windows.Forms.Label
        Me.timerClose = New System.Windows.Forms.Timer(Me.components)
        Me.lblMediaInformation = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Version
        '
        Me.Version.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.Version.ForeColor = System.Drawing.Color.White
        Me.Version.Location = New System.Drawing.Point(307, 2)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(195, 20)
        Me.Version.TabIndex = 0
        Me.Version.Text = "(c) 2008 - CALVOTOR Soft"
        Me.Version.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = My.Resources.ResourcesImages.rondgoed1
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(173, 177)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Copyright
        '
        Me.Copyright.AutoSize = True
        Me.Copyright.BackColor = System.Drawing.Color.Transparent
        Me.Copyright.ForeColor = System.Drawing.Color.White
        Me.Copyright.Location = New System.Drawing.Point(206, 68)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.Size = New System.Drawing.Size(95, 13)
        Me.Copyright.TabIndex = 2
        Me.Copyright.Text = "Copyright text here"
        '
        'ApplicationTitle
        '
        Me.ApplicationTitle.AutoSize = True
        Me.ApplicationTitle.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitle.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationTitle.ForeColor = System.Drawing.Color.White
        Me.ApplicationTitle.Location = New System.Drawing.Point(202, 31)
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Size = New System.Drawing.Size(211, 37)
        Me.ApplicationTitle.TabIndex = 3
        Me.ApplicationTitle.Text = "CALVOTOR Mix Master 3"
        '
        'btnRegister
        '
        Me.btnRegister.Location = New System.Drawing.Point(380, 239)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(112, 23)
        Me.btnRegister.TabIndex = 5
        Me.btnRegister.Text = "Register..."
        Me.btnRegister.UseVisualStyleBackColor = True
        '
        'btnTry
        '
        Me.btnTry.Enabled = False
        Me.btnTry.Location = New System.Drawing.Point(380, 210)
        Me.btnTry.Name = "btnTry"
        Me.btnTry.Size = New System.Drawing.Size(112, 23)
        Me.btnTry.TabIndex = 6
        Me.btnTry.Text = "Evaluate"
        Me.btnTry.UseVisualStyleBackColor = True
        '
        'lblRegisterText
        '
        Me.lblRegisterText.BackColor = System.Drawing.Color.Transparent
        Me.lblRegisterText.ForeColor = System.Drawing.Color.White
        Me.lblRegisterText.Location = New System.Drawing.Point(12, 210)
        Me.lblRegisterText.Name = "lblRegisterText"
        Me.lblRegisterText.Size = New System.Drawing.Size(362, 52)
        Me.lblRegisterText.TabIndex = 7
        Me.lblRegisterText.Text = resources.GetString("lblRegisterText.Text")
        '
        'timerClose
        '
        Me.timerClose.Interval = 2000
        '
        'lblMediaInformation
        '
        Me.lblMediaInformation.BackColor = System.Drawing.Color.Transparent
        Me.lblMediaInformation.ForeColor = System.Drawing.Color.White
        Me.lblMediaInformation.Location = New System.Drawing.Point(206, 111)
        Me.lblMediaInformation.Name = "lblMediaInformation"
        Me.lblMediaInformation.Size = New System.Drawing.Size(275, 97)
        Me.lblMediaInformation.TabIndex = 8
        Me.lblMediaInformation.Text = "Registered To:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(206, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 17)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Media Library:"
        '
        'frmSplash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.ResourcesImages.background12
        Me.ClientSize = New System.Drawing.Size(504, 269)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblMediaInformation)
        Me.Controls.Add(Me.lblRegisterText)
        Me.Controls.Add(Me.btnTry)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.ApplicationTitle)
        Me.Controls.Add(Me.Copyright)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Version)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Copyright As System.Windows.Forms.Label
    Friend WithEvents ApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents btnTry As System.Windows.Forms.Button
    Friend WithEvents lblRegisterText As System.Windows.Forms.Label
    Friend WithEvents timerClose As System.Windows.Forms.Timer
    Friend WithEvents lblMediaInformation As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
