' Stand-in for LEDMeterLIB.VuMeter, an LED level meter control (an outside library not to be had here).
' Draws a row of LEDs along the longer side (from the bottom when upright, from the left when lying), lit in
' proportion to Level out of LevelMax: green, then yellow, then red. A meter about as long as wide is one LED,
' lit while Level is above 0.
Namespace LEDMeterLIB

    Public Class VuMeter
        Inherits Control

        Private _level As Integer
        Private _levelMax As Integer = 32768

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Property Level As Integer
            Get
                Return _level
            End Get
            Set(ByVal value As Integer)
                If value = _level Then Exit Property
                _level = value
                Invalidate()
            End Set
        End Property

        ' The level that lights every LED (BASS channel levels reach 32768).
        Public Property LevelMax As Integer
            Get
                Return _levelMax
            End Get
            Set(ByVal value As Integer)
                _levelMax = Math.Max(1, value)
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim upright As Boolean = Height >= Width
            Dim alongLength As Integer = If(upright, Height, Width), acrossLength As Integer = If(upright, Width, Height)
            Const pitch As Integer = 5
            Dim count As Integer = If(alongLength < 2 * acrossLength, 1, Math.Max(1, alongLength \ pitch))
            Dim size As Single = alongLength / CSng(count)
            ' Any level above 0 lights at least the first LED.
            Dim lit As Integer = CInt(Math.Ceiling(Math.Max(0, Math.Min(_level, _levelMax)) * count / CDbl(_levelMax)))
            For i As Integer = 0 To count - 1
                Dim c As Color = If(count > 1 AndAlso i >= count * 0.85, Color.Red, If(count > 1 AndAlso i >= count * 0.6, Color.Yellow, Color.LimeGreen))
                If i >= lit Then c = Color.FromArgb(c.R \ 4, c.G \ 4, c.B \ 4)
                Dim gap As Single = If(count > 1, 1, 0)
                Dim r As RectangleF
                If upright Then
                    r = New RectangleF(0, Height - (i + 1) * size, acrossLength, size - gap)
                Else
                    r = New RectangleF(i * size, 0, size - gap, acrossLength)
                End If
                Using b As New SolidBrush(c)
                    e.Graphics.FillRectangle(b, r)
                End Using
            Next
        End Sub

    End Class

End Namespace
