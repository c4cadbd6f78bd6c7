' Stand-in for EConTech.Windows.MACUI.MACTrackBar, a drawn track bar control (an outside library not to be had here).
' Draws the track line, ticks and the tracker; a click or drag moves the tracker and raises Scroll. Vertical: Maximum at the top.
Namespace EConTech.Windows.MACUI

    Public Class MACTrackBar
        Inherits Control

        Public Event Scroll As EventHandler

        Private _minimum As Integer = 0
        Private _maximum As Integer = 10
        Private _value As Integer = 0
        Private _orientation As Orientation = Orientation.Horizontal
        Private _tickStyle As TickStyle = TickStyle.None
        Private _textTickStyle As TickStyle = TickStyle.None
        Private _trackerSize As New Size(10, 20)
        Private _borderColor As Color = SystemColors.ActiveBorder
        Private _tickColor As Color = Color.Gray
        Private _trackerColor As Color = Color.LightSeaGreen
        Private _trackLineColor As Color = Color.DimGray
        Private _indentHeight As Integer = 0
        Private _indentWidth As Integer = 0
        Private _tickHeight As Integer = 4
        Private _trackLineHeight As Integer = 2

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Property Minimum As Integer
            Get
                Return _minimum
            End Get
            Set(ByVal value As Integer)
                _minimum = value
                If _maximum < value Then _maximum = value
                Me.Value = _value
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return _maximum
            End Get
            Set(ByVal value As Integer)
                _maximum = value
                If _minimum > value Then _minimum = value
                Me.Value = _value
            End Set
        End Property

        ' Set by code, the value only moves the tracker (kept within Minimum..Maximum); Scroll comes from the user only.
        Public Property Value As Integer
            Get
                Return _value
            End Get
            Set(ByVal value As Integer)
                ' Setting the value by code raises no event here, whereas the library's track bar
                ' raises its ValueChanged event whenever the value changes.
                _value = Math.Max(_minimum, Math.Min(_maximum, value))
                Invalidate()
            End Set
        End Property

        Public Property Orientation As Orientation
            Get
                Return _orientation
            End Get
            Set(ByVal value As Orientation)
                _orientation = value
                Invalidate()
            End Set
        End Property

        Public Property TickStyle As TickStyle
            Get
                Return _tickStyle
            End Get
            Set(ByVal value As TickStyle)
                _tickStyle = value
                Invalidate()
            End Set
        End Property

        ' Where the Minimum and Maximum values are written as text beside the track.
        Public Property TextTickStyle As TickStyle
            Get
                Return _textTickStyle
            End Get
            Set(ByVal value As TickStyle)
                _textTickStyle = value
                Invalidate()
            End Set
        End Property

        ' The tracker's size as seen on the screen.
        Public Property TrackerSize As Size
            Get
                Return _trackerSize
            End Get
            Set(ByVal value As Size)
                _trackerSize = value
                Invalidate()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(ByVal value As Color)
                _borderColor = value
                Invalidate()
            End Set
        End Property

        Public Property TickColor As Color
            Get
                Return _tickColor
            End Get
            Set(ByVal value As Color)
                _tickColor = value
                Invalidate()
            End Set
        End Property

        Public Property TrackerColor As Color
            Get
                Return _trackerColor
            End Get
            Set(ByVal value As Color)
                _trackerColor = value
                Invalidate()
            End Set
        End Property

        Public Property TrackLineColor As Color
            Get
                Return _trackLineColor
            End Get
            Set(ByVal value As Color)
                _trackLineColor = value
                Invalidate()
            End Set
        End Property

        ' Margin across the track (top and bottom when horizontal).
        Public Property IndentHeight As Integer
            Get
                Return _indentHeight
            End Get
            Set(ByVal value As Integer)
                _indentHeight = value
                Invalidate()
            End Set
        End Property

        ' Margin at both ends of the track.
        Public Property IndentWidth As Integer
            Get
                Return _indentWidth
            End Get
            Set(ByVal value As Integer)
                _indentWidth = value
                Invalidate()
            End Set
        End Property

        Public Property TickHeight As Integer
            Get
                Return _tickHeight
            End Get
            Set(ByVal value As Integer)
                _tickHeight = value
                Invalidate()
            End Set
        End Property

        Public Property TrackLineHeight As Integer
            Get
                Return _trackLineHeight
            End Get
            Set(ByVal value As Integer)
                _trackLineHeight = value
                Invalidate()
            End Set
        End Property

        ' The drawing works along the track: "along" is the length axis, "across" the other; vertical bars are turned by 90 degrees.
        Private ReadOnly Property AlongLength As Integer
            Get
                Return If(_orientation = Orientation.Horizontal, Width, Height)
            End Get
        End Property

        Private ReadOnly Property AcrossLength As Integer
            Get
                Return If(_orientation = Orientation.Horizontal, Height, Width)
            End Get
        End Property

        Private ReadOnly Property TrackerAlong As Integer
            Get
                Return If(_orientation = Orientation.Horizontal, _trackerSize.Width, _trackerSize.Height)
            End Get
        End Property

        Private ReadOnly Property TrackerAcross As Integer
            Get
                Return Math.Min(AcrossLength - 2 * _indentHeight, If(_orientation = Orientation.Horizontal, _trackerSize.Height, _trackerSize.Width))
            End Get
        End Property

        ' Position (along the track) of the tracker's centre for a value.
        Private Function PositionOf(ByVal v As Integer) As Single
            Dim first As Single = _indentWidth + TrackerAlong / 2.0F
            Dim span As Single = Math.Max(1, AlongLength - 2 * first)
            If _maximum = _minimum Then Return first
            Return first + span * (v - _minimum) / (_maximum - _minimum)
        End Function

        Private Function ValueAt(ByVal position As Single) As Integer
            Dim first As Single = _indentWidth + TrackerAlong / 2.0F
            Dim span As Single = Math.Max(1, AlongLength - 2 * first)
            Return CInt(Math.Round(_minimum + (position - first) / span * (_maximum - _minimum)))
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            If _orientation = Orientation.Vertical Then
                g.TranslateTransform(0, Height)
                g.RotateTransform(-90)
            End If
            Dim middle As Single = AcrossLength / 2.0F
            Dim first As Single = PositionOf(_minimum), last As Single = PositionOf(_maximum)

            ' Ticks, ten steps along the range, on the side(s) the TickStyle names.
            If _tickStyle <> TickStyle.None Then
                Using p As New Pen(_tickColor)
                    ' The ticks are always eleven lines, Minimum to Maximum in tenths of the
                    ' range, whatever the range; the library's track bar spaces them by its
                    ' TickFrequency.
                    For i As Integer = 0 To 10
                        Dim x As Single = first + (last - first) * i / 10
                        If _tickStyle = TickStyle.TopLeft Or _tickStyle = TickStyle.Both Then g.DrawLine(p, x, _indentHeight, x, _indentHeight + _tickHeight)
                        If _tickStyle = TickStyle.BottomRight Or _tickStyle = TickStyle.Both Then g.DrawLine(p, x, AcrossLength - 1 - _indentHeight, x, AcrossLength - 1 - _indentHeight - _tickHeight)
                    Next
                End Using
            End If
            ' Track line, then the tracker with its border.
            Dim lineHeight As Single = Math.Max(1, _trackLineHeight)
            Using b As New SolidBrush(_trackLineColor)
                g.FillRectangle(b, first, middle - lineHeight / 2, last - first, lineHeight)
            End Using
            Dim tracker As New RectangleF(PositionOf(_value) - TrackerAlong / 2.0F, middle - TrackerAcross / 2.0F, TrackerAlong - 1, TrackerAcross - 1)
            Using b As New SolidBrush(If(Enabled, _trackerColor, SystemColors.ControlDark))
                g.FillRectangle(b, tracker)
            End Using
            Using p As New Pen(_borderColor)
                g.DrawRectangle(p, tracker.X, tracker.Y, tracker.Width, tracker.Height)
            End Using

            ' Minimum and Maximum as text beside the ends of the track, upright and inside the control.
            If _textTickStyle <> TickStyle.None Then
                g.ResetTransform()
                Dim farSide As Boolean = _textTickStyle = TickStyle.BottomRight
                Using b As New SolidBrush(ForeColor)
                    For Each v As Integer In New Integer() {_minimum, _maximum}
                        Dim text As String = v.ToString()
                        Dim textSize As SizeF = g.MeasureString(text, Font)
                        Dim x As Single, y As Single
                        If _orientation = Orientation.Horizontal Then
                            x = Math.Max(0, Math.Min(Width - textSize.Width, PositionOf(v) - textSize.Width / 2))
                            y = If(farSide, Height - _indentHeight - textSize.Height, _indentHeight)
                        Else
                            x = If(farSide, Width - _indentHeight - textSize.Width, _indentHeight)
                            y = Math.Max(0, Math.Min(Height - textSize.Height, Height - PositionOf(v) - textSize.Height / 2))
                        End If
                        g.DrawString(text, Font, b, x, y)
                    Next
                End Using
            End If
        End Sub

        Private Sub MoveTo(ByVal location As Point)
            Dim position As Single = If(_orientation = Orientation.Horizontal, location.X, Height - location.Y)
            Dim newValue As Integer = Math.Max(_minimum, Math.Min(_maximum, ValueAt(position)))
            If newValue <> _value Then
                Value = newValue
                RaiseEvent Scroll(Me, EventArgs.Empty)
            End If
        End Sub

        ''' <summary>
        ''' Only the mouse moves the tracker in this stub; the library's track bar also moves it
        ''' with the arrow and page keys and the mouse wheel.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left Then
                Capture = True
                MoveTo(e.Location)
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If e.Button = MouseButtons.Left Then MoveTo(e.Location)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Capture = False
        End Sub

    End Class

End Namespace
