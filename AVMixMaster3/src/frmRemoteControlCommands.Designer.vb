<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemoteControlCommands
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
        Me.components = New System.ComponentModel.Container()
        Me.timerRemoveRCCommand = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'timerRemoveRCCommand
        '
        Me.timerRemoveRCCommand.Interval = 2000
        '
        'frmRemoteControlCommands
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Purple
        Me.ClientSize = New System.Drawing.Size(688, 118)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRemoteControlCommands"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "frmRemoteControlCommands"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.Purple
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents timerRemoveRCCommand As System.Windows.Forms.Timer
End Class
