''' <summary>
''' Toolbar painting helpers. TransparentToolStripContentPanel draws its base background, then
''' shifts the origin by its offset inside its form and raises the form's paint, so the form shows
''' through; without a form it draws only the base background. TanColorScheme themes toolstrips from
''' the shared cBackColor, cBackColor2 and cLVBackColor values. In that theme, image margins and
''' dropdowns are white, while strip, grip, border and overflow colors are transparent.
''' </summary>
Public Class TransparentToolStripContentPanel
    Inherits ToolStripContentPanel

    Public Sub New()
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(e)
        Dim p As Form = Me.FindForm
        If (p IsNot Nothing) Then
            ' The panel's top-left corner is mapped into form coordinates. For example, a panel 24
            ' pixels below the form's client top gives (0, 24), and the transform of (0, -24)
            ' draws the form's row 24 at the panel's row 0.
            Dim pt As Point = p.PointToClient(Me.PointToScreen(New Point(0, 0)))
            e.Graphics.TranslateTransform( _
                -pt.X, - _
                                pt.Y)
            Me.InvokePaint(p, e)

        End If
    End Sub
End Class


''' <summary>
''' Color table for the professional toolstrip renderer. Where begin, middle and end return the same
''' color, the result is a flat fill rather than a visible gradient.
''' </summary>
Public Class TanColorScheme
    Inherits ProfessionalColorTable
    ''' <summary>
    ''' Checked buttons use cBackColor2 for all three stops, which gives a solid block of that
    ''' color.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonCheckedGradientBegin() As Color
        Get
            Return cBackColor2
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientEnd() As Color
        Get
            Return cBackColor2
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientMiddle() As Color
        Get
            Return cBackColor2
        End Get
    End Property

    ''' <summary>
    ''' Pressed buttons use cLVBackColor for the border and every stop, so the pressed state shows
    ''' as one flat color with no separate outline.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonPressedBorder() As Color
        Get
            Return cLVBackColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientBegin() As Color
        Get
            Return cLVBackColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientEnd() As Color
        Get
            Return cLVBackColor
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientMiddle() As Color
        Get
            Return cLVBackColor
        End Get
    End Property

    ''' <summary>
    ''' The selected border keeps the base table's default color.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonSelectedBorder() As Color
        Get
            Return MyBase.ButtonSelectedBorder
        End Get
    End Property

    ''' <summary>
    ''' Selected buttons begin and end in cBackColor2. Only the middle stop differs, returning
    ''' cLVBackColor.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonSelectedGradientBegin() As Color
        Get
            Return cBackColor2
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientEnd() As Color
        Get
            Return cBackColor2
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientMiddle() As Color
        Get
            Return cLVBackColor
        End Get
    End Property


    ''' <summary>
    ''' Check backgrounds are transparent in every state.
    ''' </summary>
    Public Overrides ReadOnly Property CheckBackground() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property CheckPressedBackground() As Color
        Get
            Return Color.Transparent
        End Get
    End Property


    Public Overrides ReadOnly Property CheckSelectedBackground() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    ''' <summary>
    ''' Both grip colors are transparent, so the grip is drawn invisibly.
    ''' </summary>
    Public Overrides ReadOnly Property GripDark() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property GripLight() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    ''' <summary>
    ''' Image margins are white in both the normal and revealed states.
    ''' </summary>
    Public Overrides ReadOnly Property ImageMarginGradientBegin() As Color
        Get
            Return Color.White
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientEnd() As Color
        Get
            Return Color.White
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginGradientMiddle() As Color
        Get
            Return Color.White
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginRevealedGradientBegin() As Color
        Get
            Return Color.White
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginRevealedGradientEnd() As Color
        Get
            Return Color.White
        End Get
    End Property

    Public Overrides ReadOnly Property ImageMarginRevealedGradientMiddle() As Color
        Get
            Return Color.White
        End Get
    End Property

    ''' <summary>
    ''' Menu and menu item borders are transparent, so no outline is drawn around them.
    ''' </summary>
    Public Overrides ReadOnly Property MenuBorder() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemBorder() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    ''' <summary>
    ''' Pressed menu items match pressed buttons, with cLVBackColor for all stops.
    ''' </summary>
    Public Overrides ReadOnly Property MenuItemPressedGradientBegin() As Color
        Get
            Return cLVBackColor
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemPressedGradientEnd() As Color
        Get
            Return cLVBackColor
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemPressedGradientMiddle() As Color
        Get
            Return cLVBackColor
        End Get
    End Property

    ''' <summary>
    ''' Selected menu items are LightBlue, and their gradient runs from SlateBlue to LightBlue.
    ''' </summary>
    Public Overrides ReadOnly Property MenuItemSelected() As Color
        Get
            Return Color.LightBlue
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemSelectedGradientBegin() As Color
        Get
            Return Color.SlateBlue
        End Get
    End Property

    Public Overrides ReadOnly Property MenuItemSelectedGradientEnd() As Color
        Get
            Return Color.LightBlue
        End Get
    End Property

    ''' <summary>
    ''' The menu strip fades from cBackColor to cBackColor2.
    ''' </summary>
    Public Overrides ReadOnly Property MenuStripGradientBegin() As Color
        Get
            Return cBackColor
        End Get
    End Property

    Public Overrides ReadOnly Property MenuStripGradientEnd() As Color
        Get
            Return cBackColor2
        End Get
    End Property

    ''' <summary>
    ''' Overflow button, toolstrip panel and rafting container colors are transparent, so whatever
    ''' is painted behind those areas stays visible.
    ''' </summary>
    Public Overrides ReadOnly Property OverflowButtonGradientBegin() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property OverflowButtonGradientEnd() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property OverflowButtonGradientMiddle() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripPanelGradientBegin() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripPanelGradientEnd() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property RaftingContainerGradientBegin() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property RaftingContainerGradientEnd() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    ''' <summary>
    ''' Separators use a gray dark line and a dark gray light line.
    ''' </summary>
    Public Overrides ReadOnly Property SeparatorDark() As Color
        Get
            Return Color.Gray
        End Get
    End Property

    Public Overrides ReadOnly Property SeparatorLight() As Color
        Get
            Return Color.DarkGray
        End Get
    End Property

    ''' <summary>
    ''' Toolstrip borders and gradient stops are transparent, so a strip shows what lies behind it
    ''' instead of a fill.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripBorder() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    ''' <summary>
    ''' Dropdowns get a white background, matching the white image margins.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripDropDownBackground() As Color
        Get
            Return Color.White
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientBegin() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientEnd() As Color
        Get
            Return Color.Transparent
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientMiddle() As Color
        Get
            Return Color.Transparent
        End Get
    End Property
End Class
