<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MediaFilesManager
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.bgFileChecker = New System.ComponentModel.BackgroundWorker()
        Me.lblPercentage = New System.Windows.Forms.Label()
        Me.bgFileSearch = New System.ComponentModel.BackgroundWorker()
        Me.lcProgress = New System.Windows.Forms.ProgressBar()
        Me.bgIntegrity = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(104, 4)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(321, 29)
        Me.lblInfo.TabIndex = 1
        Me.lblInfo.Text = "Label1"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblInfo.Visible = False
        '
        'bgFileChecker
        '
        '
        'lblPercentage
        '
        Me.lblPercentage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPercentage.Location = New System.Drawing.Point(59, 12)
        Me.lblPercentage.Name = "lblPercentage"
        Me.lblPercentage.Size = New System.Drawing.Size(39, 13)
        Me.lblPercentage.TabIndex = 2
        Me.lblPercentage.Text = "100%"
        Me.lblPercentage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPercentage.Visible = False
        '
        'bgFileSearch
        '
        Me.bgFileSearch.WorkerReportsProgress = True
        Me.bgFileSearch.WorkerSupportsCancellation = True
        '
        'lcProgress
        '
        Me.lcProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lcProgress.ForeColor = System.Drawing.Color.LightBlue
        Me.lcProgress.Location = New System.Drawing.Point(3, 12)
        Me.lcProgress.Name = "lcProgress"
        Me.lcProgress.Size = New System.Drawing.Size(59, 13)
        Me.lcProgress.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.lcProgress.TabIndex = 3
        Me.lcProgress.Visible = False
        '
        'bgIntegrity
        '
        Me.bgIntegrity.WorkerReportsProgress = True
        Me.bgIntegrity.WorkerSupportsCancellation = True
        '
        'MediaFilesManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.lcProgress)
        Me.Controls.Add(Me.lblPercentage)
        Me.Controls.Add(Me.lblInfo)
        Me.Name = "MediaFilesManager"
        Me.Size = New System.Drawing.Size(480, 39)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents bgFileChecker As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblPercentage As System.Windows.Forms.Label
    Friend WithEvents bgFileSearch As System.ComponentModel.BackgroundWorker
    Friend WithEvents lcProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents bgIntegrity As System.ComponentModel.BackgroundWorker

End Class
