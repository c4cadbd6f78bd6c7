''' <summary>
''' ListView subclass whose constructor, SetTransparency and OnPaint override all leave drawing and
''' behavior to the base ListView.
''' </summary>
Public Class TransparentListView

    Inherits ListView
    Public Sub New()
    End Sub

    Public Sub SetTransparency(ByVal bOn As Boolean)
        If bOn Then
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub
End Class
