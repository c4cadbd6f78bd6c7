<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.txtMessages = New System.Windows.Forms.TextBox
        Me.btnReadSMSNow = New System.Windows.Forms.Button
        Me.tmrReadCommPort = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.txtSMS = New System.Windows.Forms.TextBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.progrBattery = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.progrAntenna = New System.Windows.Forms.ToolStripProgressBar
        Me.txtStatusBar = New System.Windows.Forms.ToolStripStatusLabel
        Me.btnStart = New System.Windows.Forms.Button
        Me.btnStop = New System.Windows.Forms.Button
        Me.numInterval = New System.Windows.Forms.NumericUpDown
        Me.tmrSendRequests = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkMaskPhoneNumbers = New System.Windows.Forms.CheckBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.numIgnoreHours = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnFormUserDB = New System.Windows.Forms.Button
        Me.btnSendTestRequest = New System.Windows.Forms.Button
        Me.StatusStrip1.SuspendLayout()
        CType(Me.numInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numIgnoreHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtMessages
        '
        Me.txtMessages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessages.Location = New System.Drawing.Point(12, 96)
        Me.txtMessages.Multiline = True
        Me.txtMessages.Name = "txtMessages"
        Me.txtMessages.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMessages.Size = New System.Drawing.Size(665, 152)
        Me.txtMessages.TabIndex = 0
        '
        'btnReadSMSNow
        '
        Me.btnReadSMSNow.Location = New System.Drawing.Point(540, 10)
        Me.btnReadSMSNow.Name = "btnReadSMSNow"
        Me.btnReadSMSNow.Size = New System.Drawing.Size(137, 23)
        Me.btnReadSMSNow.TabIndex = 1
        Me.btnReadSMSNow.Text = "Read SMS Now"
        Me.btnReadSMSNow.UseVisualStyleBackColor = True
        '
        'tmrReadCommPort
        '
        Me.tmrReadCommPort.Enabled = True
        Me.tmrReadCommPort.Interval = 60000
        '
        'SerialPort1
        '
        Me.SerialPort1.DiscardNull = True
        Me.SerialPort1.DtrEnable = True
        Me.SerialPort1.PortName = "COM4"
        Me.SerialPort1.ReadBufferSize = 512
        Me.SerialPort1.ReadTimeout = 10000
        Me.SerialPort1.RtsEnable = True
        '
        'txtSMS
        '
        Me.txtSMS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSMS.Location = New System.Drawing.Point(12, 254)
        Me.txtSMS.Multiline = True
        Me.txtSMS.Name = "txtSMS"
        Me.txtSMS.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSMS.Size = New System.Drawing.Size(665, 151)
        Me.txtSMS.TabIndex = 4
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.progrBattery, Me.ToolStripStatusLabel2, Me.progrAntenna, Me.txtStatusBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 408)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(689, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(44, 17)
        Me.ToolStripStatusLabel1.Text = "Battery"
        '
        'progrBattery
        '
        Me.progrBattery.Name = "progrBattery"
        Me.progrBattery.Size = New System.Drawing.Size(100, 16)
        Me.progrBattery.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(52, 17)
        Me.ToolStripStatusLabel2.Text = "Antenna"
        '
        'progrAntenna
        '
        Me.progrAntenna.Maximum = 31
        Me.progrAntenna.Name = "progrAntenna"
        Me.progrAntenna.Size = New System.Drawing.Size(100, 16)
        Me.progrAntenna.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'txtStatusBar
        '
        Me.txtStatusBar.Name = "txtStatusBar"
        Me.txtStatusBar.Size = New System.Drawing.Size(374, 17)
        Me.txtStatusBar.Spring = True
        Me.txtStatusBar.Text = "ToolStripStatusLabel3"
        Me.txtStatusBar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(12, 10)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(101, 23)
        Me.btnStart.TabIndex = 6
        Me.btnStart.Text = "Start"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(119, 10)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(101, 23)
        Me.btnStop.TabIndex = 7
        Me.btnStop.Text = "Stop"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'numInterval
        '
        Me.numInterval.Location = New System.Drawing.Point(299, 13)
        Me.numInterval.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.numInterval.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numInterval.Name = "numInterval"
        Me.numInterval.Size = New System.Drawing.Size(47, 20)
        Me.numInterval.TabIndex = 8
        Me.numInterval.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'tmrSendRequests
        '
        Me.tmrSendRequests.Enabled = True
        Me.tmrSendRequests.Interval = 10000
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(226, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Check every"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(357, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "seconds"
        '
        'chkMaskPhoneNumbers
        '
        Me.chkMaskPhoneNumbers.AutoSize = True
        Me.chkMaskPhoneNumbers.Location = New System.Drawing.Point(12, 53)
        Me.chkMaskPhoneNumbers.Name = "chkMaskPhoneNumbers"
        Me.chkMaskPhoneNumbers.Size = New System.Drawing.Size(131, 17)
        Me.chkMaskPhoneNumbers.TabIndex = 11
        Me.chkMaskPhoneNumbers.Text = "Mask Phone Numbers"
        Me.chkMaskPhoneNumbers.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(246, 50)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(277, 20)
        Me.TextBox1.TabIndex = 12
        Me.TextBox1.Text = "SMS Request. Text your request to "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(181, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Default Text:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(182, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(163, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Ignore SMS messages older than"
        '
        'numIgnoreHours
        '
        Me.numIgnoreHours.Location = New System.Drawing.Point(351, 71)
        Me.numIgnoreHours.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.numIgnoreHours.Name = "numIgnoreHours"
        Me.numIgnoreHours.Size = New System.Drawing.Size(47, 20)
        Me.numIgnoreHours.TabIndex = 15
        Me.numIgnoreHours.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(404, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "hours"
        '
        'btnFormUserDB
        '
        Me.btnFormUserDB.Location = New System.Drawing.Point(540, 39)
        Me.btnFormUserDB.Name = "btnFormUserDB"
        Me.btnFormUserDB.Size = New System.Drawing.Size(137, 23)
        Me.btnFormUserDB.TabIndex = 17
        Me.btnFormUserDB.Text = "Open User DB..."
        Me.btnFormUserDB.UseVisualStyleBackColor = True
        '
        'btnSendTestRequest
        '
        Me.btnSendTestRequest.Location = New System.Drawing.Point(540, 67)
        Me.btnSendTestRequest.Name = "btnSendTestRequest"
        Me.btnSendTestRequest.Size = New System.Drawing.Size(137, 23)
        Me.btnSendTestRequest.TabIndex = 18
        Me.btnSendTestRequest.Text = "Send Test Request"
        Me.btnSendTestRequest.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(689, 430)
        Me.Controls.Add(Me.btnSendTestRequest)
        Me.Controls.Add(Me.btnFormUserDB)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.numIgnoreHours)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.chkMaskPhoneNumbers)
        Me.Controls.Add(Me.numInterval)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.txtSMS)
        Me.Controls.Add(Me.btnReadSMSNow)
        Me.Controls.Add(Me.txtMessages)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "SMS Reader Add-in for AV Mix Master"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.numInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numIgnoreHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtMessages As System.Windows.Forms.TextBox
    Friend WithEvents btnReadSMSNow As System.Windows.Forms.Button
    Friend WithEvents tmrReadCommPort As System.Windows.Forms.Timer
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents txtSMS As System.Windows.Forms.TextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents progrBattery As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents progrAntenna As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents txtStatusBar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents numInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents tmrSendRequests As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkMaskPhoneNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents numIgnoreHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnFormUserDB As System.Windows.Forms.Button
    Friend WithEvents btnSendTestRequest As System.Windows.Forms.Button

End Class
