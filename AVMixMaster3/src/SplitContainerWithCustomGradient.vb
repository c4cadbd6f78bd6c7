''' <summary>
''' Split container that uses its containing form's painting as its background. It shifts the
''' graphics by its own offset inside that form and replays the form's paint. If it has no form,
''' only the base background is drawn.
''' </summary>
Public Class SplitContainerWithCustomGradient
    Inherits SplitContainer

    Public Sub New()
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(e)
        Dim p As Form = Me.FindForm
        If (p IsNot Nothing) Then
            Dim pt As Point = p.PointToClient(Me.PointToScreen( _
                                                                New Point(0, 0)))
            e.Graphics.TranslateTransform( _
                -pt.X, - _
                                pt.Y)
            Me.InvokePaint(p, e)
        End If
    End Sub

End Class
