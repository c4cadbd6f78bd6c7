' Stand-in for MRG.Controls.UI.LoadingCircle, the spinning "busy" circle control (an outside library not to be had here).
' Draws NumberSpoke spokes between the inner and outer radius; while Active, the bright spoke moves on every RotationSpeed ms.
Namespace MRG.Controls.UI

    Public Class LoadingCircle
        Inherits Control

        Private WithEvents _timer As New Timer()
        Private _active As Boolean
        Private _color As Color = Color.DarkGray
        Private _innerRadius As Integer = 8
        Private _outerRadius As Integer = 10
        Private _spokes As Integer = 10
        Private _thickness As Integer = 4
        Private _position As Integer

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
            _timer.Interval = 80
        End Sub

        Public Property Active As Boolean
            Get
                Return _active
            End Get
            Set(ByVal value As Boolean)
                _active = value
                _timer.Enabled = value
                Invalidate()
            End Set
        End Property

        Public Property Color As Color
            Get
                Return _color
            End Get
            Set(ByVal value As Color)
                _color = value
                Invalidate()
            End Set
        End Property

        Public Property InnerCircleRadius As Integer
            Get
                Return _innerRadius
            End Get
            Set(ByVal value As Integer)
                _innerRadius = value
                Invalidate()
            End Set
        End Property

        Public Property OuterCircleRadius As Integer
            Get
                Return _outerRadius
            End Get
            Set(ByVal value As Integer)
                _outerRadius = value
                Invalidate()
            End Set
        End Property

        Public Property NumberSpoke As Integer
            Get
                Return _spokes
            End Get
            Set(ByVal value As Integer)
                _spokes = Math.Max(1, value)
                Invalidate()
            End Set
        End Property

        ' Milliseconds between two steps of the turn.
        Public Property RotationSpeed As Integer
            Get
                Return _timer.Interval
            End Get
            Set(ByVal value As Integer)
                _timer.Interval = Math.Max(1, value)
            End Set
        End Property

        Public Property SpokeThickness As Integer
            Get
                Return _thickness
            End Get
            Set(ByVal value As Integer)
                _thickness = Math.Max(1, value)
                Invalidate()
            End Set
        End Property

        Private Sub _timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
            _position = (_position + 1) Mod _spokes
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim cx As Single = Width / 2.0F, cy As Single = Height / 2.0F
            For i As Integer = 0 To _spokes - 1
                ' The spoke at the current position is brightest; those behind it fade out. Inactive, all are dim.
                Dim age As Integer = (_position - i + _spokes) Mod _spokes
                Dim alpha As Integer = If(_active, 255 - (age * 225 \ _spokes), 60)
                Dim angle As Double = 2 * Math.PI * i / _spokes
                Using p As New Pen(Color.FromArgb(alpha, _color), _thickness)
                    p.StartCap = Drawing2D.LineCap.Round
                    p.EndCap = Drawing2D.LineCap.Round
                    e.Graphics.DrawLine(p, cx + CSng(Math.Cos(angle) * _innerRadius), cy + CSng(Math.Sin(angle) * _innerRadius),
                                        cx + CSng(Math.Cos(angle) * _outerRadius), cy + CSng(Math.Sin(angle) * _outerRadius))
                End Using
            Next
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then _timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
