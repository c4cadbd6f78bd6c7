''' <summary>
''' ListView with optimized double buffering turned on, which reduces flicker when it repaints.
''' </summary>
Public Class ListViewDoubleBuffered
    Inherits ListView

    Public Sub New()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
    End Sub
End Class
