''' <summary>
''' Two panels that paint their own backgrounds. PanelWithCustomGradient draws its base background
''' first. It then moves the graphics origin to its form's origin and raises the form's paint, so
''' the form's own drawing shows through the panel. PanelWithGradient fills itself with a horizontal
''' gradient from GeneralFunctions.cBackColor to gray.
''' </summary>
Public Class PanelWithCustomGradient
    Inherits Panel

    Public Sub New()
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(e)
        Dim p As Form = Me.FindForm
        If (p IsNot Nothing) Then
            ' The panel's top-left corner is converted into the form's client coordinates. For
            ' example, a point of (10, 40) gives a shift of (-10, -40), so the form's pixel (10,
            ' 40) lands on the panel's pixel (0, 0).
            Dim pt As Point = p.PointToClient(Me.PointToScreen( _
                                                                New Point(0, 0)))
            e.Graphics.TranslateTransform( _
                -pt.X, - _
                                pt.Y)
            Me.InvokePaint(p, e)
        End If
    End Sub
End Class

Public Class PanelWithGradient
    Inherits Panel

    Public Sub New()
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim gb As New Drawing2D.LinearGradientBrush( _
        Me.ClientRectangle, _
        GeneralFunctions.cBackColor, _
        Color.Gray, _
        Drawing2D.LinearGradientMode.Horizontal)
        e.Graphics.FillRectangle(gb, Me.ClientRectangle)
        gb.Dispose()
        ' The base OnPaint runs after the fill, so Paint handlers draw on top of the gradient.
        MyBase.OnPaint(e)
    End Sub
End Class
