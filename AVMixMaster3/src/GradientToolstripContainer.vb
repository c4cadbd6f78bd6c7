''' <summary>
''' Toolstrip container whose style allows a transparent BackColor to be set.
''' </summary>
Public Class GradientToolstripContainer
    Inherits ToolStripContainer
    Public Sub New()
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub


End Class
