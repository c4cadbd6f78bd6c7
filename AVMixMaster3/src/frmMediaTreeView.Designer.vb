<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMediaTreeView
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FullMediaPanel = New AV_Mix_Master_3.frmMediaListView()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FullMediaPanel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(900, 515)
        Me.Panel1.TabIndex = 0
        '
        'FullMediaPanel
        '
        Me.FullMediaPanel.BackColor = System.Drawing.Color.Transparent
        Me.FullMediaPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FullMediaPanel.Location = New System.Drawing.Point(0, 0)
        Me.FullMediaPanel.Name = "FullMediaPanel"
        Me.FullMediaPanel.Size = New System.Drawing.Size(900, 515)
        Me.FullMediaPanel.TabIndex = 2
        '
        'frmMediaTreeView
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(900, 515)
        Me.Controls.Add(Me.Panel1)
        Me.ForeColor = System.Drawing.Color.White
        Me.Name = "frmMediaTreeView"
        Me.Text = "Media Library"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    Friend WithEvents FullMediaPanel As AV_Mix_Master_3.frmMediaListView
End Class
