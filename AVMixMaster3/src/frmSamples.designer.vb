<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSamples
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSamples))
        Me.PlayerTimer = New System.Windows.Forms.Timer(Me.components)
        Me.btnLoopNow = New System.Windows.Forms.Button()
        Me.txtEnd = New System.Windows.Forms.NumericUpDown()
        Me.txtBegin = New System.Windows.Forms.NumericUpDown()
        Me.btnSetEndPoint = New System.Windows.Forms.Button()
        Me.btnCue = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.chkAutoStop = New System.Windows.Forms.CheckBox()
        Me.chkLoop = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pictureBoxWave = New System.Windows.Forms.PictureBox()
        Me.panelSamples = New System.Windows.Forms.Panel()
        Me.tsSamples = New System.Windows.Forms.ToolStrip()
        CType(Me.txtEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBegin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureBoxWave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSamples.SuspendLayout()
        Me.SuspendLayout()
        '
        'PlayerTimer
        '
        Me.PlayerTimer.Interval = 200
        '
        'btnLoopNow
        '
        Me.btnLoopNow.BackColor = System.Drawing.Color.Transparent
        Me.btnLoopNow.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLoopNow.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnLoopNow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoopNow.ForeColor = System.Drawing.Color.White
        Me.btnLoopNow.Location = New System.Drawing.Point(568, 264)
        Me.btnLoopNow.Name = "btnLoopNow"
        Me.btnLoopNow.Size = New System.Drawing.Size(100, 23)
        Me.btnLoopNow.TabIndex = 21
        Me.btnLoopNow.Text = "Loop / Test"
        Me.btnLoopNow.UseVisualStyleBackColor = False
        '
        'txtEnd
        '
        Me.txtEnd.Increment = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.txtEnd.Location = New System.Drawing.Point(425, 118)
        Me.txtEnd.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Size = New System.Drawing.Size(107, 20)
        Me.txtEnd.TabIndex = 20
        '
        'txtBegin
        '
        Me.txtBegin.Increment = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.txtBegin.Location = New System.Drawing.Point(425, 83)
        Me.txtBegin.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.txtBegin.Name = "txtBegin"
        Me.txtBegin.Size = New System.Drawing.Size(107, 20)
        Me.txtBegin.TabIndex = 19
        '
        'btnSetEndPoint
        '
        Me.btnSetEndPoint.BackColor = System.Drawing.Color.Transparent
        Me.btnSetEndPoint.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSetEndPoint.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnSetEndPoint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSetEndPoint.ForeColor = System.Drawing.Color.White
        Me.btnSetEndPoint.Location = New System.Drawing.Point(444, 264)
        Me.btnSetEndPoint.Name = "btnSetEndPoint"
        Me.btnSetEndPoint.Size = New System.Drawing.Size(100, 23)
        Me.btnSetEndPoint.TabIndex = 18
        Me.btnSetEndPoint.Text = "Set End Point"
        Me.btnSetEndPoint.UseVisualStyleBackColor = False
        '
        'btnCue
        '
        Me.btnCue.BackColor = System.Drawing.Color.Transparent
        Me.btnCue.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCue.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnCue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCue.ForeColor = System.Drawing.Color.White
        Me.btnCue.Location = New System.Drawing.Point(320, 264)
        Me.btnCue.Name = "btnCue"
        Me.btnCue.Size = New System.Drawing.Size(100, 23)
        Me.btnCue.TabIndex = 17
        Me.btnCue.Text = "Set Cue Point"
        Me.btnCue.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(317, 290)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(390, 33)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Use LEFT mouse button to set cue point and RIGHT mouse button to set the end point" & _
            "."
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(425, 51)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(282, 20)
        Me.txtURL.TabIndex = 13
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(425, 18)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(282, 20)
        Me.txtName.TabIndex = 12
        '
        'chkAutoStop
        '
        Me.chkAutoStop.AutoSize = True
        Me.chkAutoStop.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoStop.ForeColor = System.Drawing.Color.White
        Me.chkAutoStop.Location = New System.Drawing.Point(555, 86)
        Me.chkAutoStop.Name = "chkAutoStop"
        Me.chkAutoStop.Size = New System.Drawing.Size(117, 17)
        Me.chkAutoStop.TabIndex = 11
        Me.chkAutoStop.Text = "Hold Down Sample"
        Me.chkAutoStop.UseVisualStyleBackColor = False
        '
        'chkLoop
        '
        Me.chkLoop.AutoSize = True
        Me.chkLoop.BackColor = System.Drawing.Color.Transparent
        Me.chkLoop.ForeColor = System.Drawing.Color.White
        Me.chkLoop.Location = New System.Drawing.Point(555, 119)
        Me.chkLoop.Name = "chkLoop"
        Me.chkLoop.Size = New System.Drawing.Size(89, 17)
        Me.chkLoop.TabIndex = 10
        Me.chkLoop.Text = "Loop Forever"
        Me.chkLoop.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(329, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "End Position:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(329, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Start Position:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(329, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "URL:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(329, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Name:"
        '
        'pictureBoxWave
        '
        Me.pictureBoxWave.BackColor = System.Drawing.Color.Transparent
        Me.pictureBoxWave.Location = New System.Drawing.Point(317, 144)
        Me.pictureBoxWave.Name = "pictureBoxWave"
        Me.pictureBoxWave.Size = New System.Drawing.Size(390, 108)
        Me.pictureBoxWave.TabIndex = 5
        Me.pictureBoxWave.TabStop = False
        '
        'panelSamples
        '
        Me.panelSamples.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panelSamples.BackColor = System.Drawing.Color.Transparent
        Me.panelSamples.Controls.Add(Me.tsSamples)
        Me.panelSamples.Location = New System.Drawing.Point(1, 3)
        Me.panelSamples.Name = "panelSamples"
        Me.panelSamples.Size = New System.Drawing.Size(313, 394)
        Me.panelSamples.TabIndex = 4
        '
        'tsSamples
        '
        Me.tsSamples.AllowDrop = True
        Me.tsSamples.BackColor = System.Drawing.Color.Transparent
        Me.tsSamples.CanOverflow = False
        Me.tsSamples.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsSamples.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSamples.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsSamples.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tsSamples.Location = New System.Drawing.Point(0, 0)
        Me.tsSamples.Name = "tsSamples"
        Me.tsSamples.Size = New System.Drawing.Size(313, 394)
        Me.tsSamples.TabIndex = 4
        Me.tsSamples.Text = "ToolStrip1"
        '
        'frmSamples
        '
        Me.AllowDrop = True
        Me.ClientSize = New System.Drawing.Size(719, 399)
        Me.Controls.Add(Me.btnLoopNow)
        Me.Controls.Add(Me.txtEnd)
        Me.Controls.Add(Me.txtBegin)
        Me.Controls.Add(Me.btnSetEndPoint)
        Me.Controls.Add(Me.btnCue)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.chkAutoStop)
        Me.Controls.Add(Me.chkLoop)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pictureBoxWave)
        Me.Controls.Add(Me.panelSamples)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmSamples"
        Me.Text = "Samples"
        Me.TopMost = True
        CType(Me.txtEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBegin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureBoxWave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSamples.ResumeLayout(False)
        Me.panelSamples.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panelSamples As System.Windows.Forms.Panel
    Friend WithEvents tsSamples As System.Windows.Forms.ToolStrip
    Friend WithEvents pictureBoxWave As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkLoop As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoStop As System.Windows.Forms.CheckBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents PlayerTimer As System.Windows.Forms.Timer
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnCue As System.Windows.Forms.Button
    Friend WithEvents btnSetEndPoint As System.Windows.Forms.Button
    Friend WithEvents txtBegin As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtEnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnLoopNow As System.Windows.Forms.Button
End Class
