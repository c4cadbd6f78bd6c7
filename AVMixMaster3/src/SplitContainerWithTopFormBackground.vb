''' <summary>
''' Works like the form-backed split container, but always replays frmMain's painting rather than
''' that of its containing form. The offset is also measured against frmMain's client area.
''' </summary>
Public Class SplitContainerWithTopFormBackground
    Inherits SplitContainer

    Public Sub New()
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(e)
        Dim pt As Point = frmMain.PointToClient(Me.PointToScreen( _
                                                            New Point(0, 0)))
        e.Graphics.TranslateTransform( _
            -pt.X, - _
                            pt.Y)
        Me.InvokePaint(frmMain, e)
    End Sub
End Class
