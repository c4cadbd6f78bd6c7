''' <summary>
''' TreeView whose style permits a transparent BackColor.
''' </summary>
Public Class TreeViewTransparent
    Inherits TreeView


    Public Sub New()
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub
End Class
