''' <summary>
''' A five-star rating control: picRating1 to picRating5 take their images from template picture
''' boxes, and PaintRating picks the image set by whether userRating is nonzero. currentRating is
''' the count shown at rest; a nonzero userRating marks an explicit user rating and selects the
''' red/full images, while zero selects the effective images. Hovering a star previews that count,
''' leaving repaints currentRating, and a left click commits the count and raises RatingChanged. The
''' context menu sets the comparison text in RatingReturn and switches between user and effective
''' rating, and each choice raises RatingChanged so a host can reread the properties.
''' </summary>
Public Class UserRatings

    ''' <summary>
    ''' Star count restored by every mouse leave and by the property setters; hover never changes
    ''' it, so previews stay temporary.
    ''' </summary>
    Dim currentRating As Short = 0
    Dim oldRating As Short = 0
    ''' <summary>
    ''' Nonzero means an explicit user rating. PaintRating reads this field, not its argument, to
    ''' choose the image set, so it must be updated before repainting.
    ''' </summary>
    Dim userRating As Short = 0
    ''' <summary>
    ''' When True, a left click on any star clears an existing user rating instead of replacing it.
    ''' </summary>
    Dim settingSelectorToggle As Boolean = False
    ''' <summary>
    ''' Holds one of the three comparison texts set by the menu handlers, or whatever a host assigns
    ''' through RatingReturn.
    ''' </summary>
    Dim settingRatingReturn As String = "Is At Least"

#Region "Properties"
    '<Property>
    Public Property IsRatingSelection
        Get
            Return settingSelectorToggle
        End Get
        Set(ByVal value)
            settingSelectorToggle = value
            ' Repaints only the effective/user menu checks and reattaches the context menu; the
            ' comparison checks are left as they were.
            DrawToggleMenu()
        End Set
    End Property

    '<Property>
    Public Property RatingReturn
        Get
            Return settingRatingReturn
        End Get
        Set(ByVal value)
            settingRatingReturn = value
            DrawToggleMenu()
        End Set
    End Property

    '<Property>
    Public Property RatingValue As Object
        Get
            Return currentRating
        End Get
        Set(ByVal value As Object)
            ' The untyped value is converted to Short here. If the conversion throws, the
            ' exception is swallowed and both fields keep their previous values, but the stars are
            ' still repainted below.
            Try
                currentRating = value
                oldRating = value
            Catch ex As Exception

            End Try
            ' With userRating still zero, this shows the value in the effective image set; with a
            ' user rating set, it uses the user set.
            PaintRating(currentRating)
        End Set
    End Property

    '<Property>
    Public Property RatingUserValue As Object
        Get
            Return userRating
        End Get
        Set(ByVal value As Object)
            ' userRating is assigned first so that PaintRating picks the right image set. A
            ' positive value also becomes the resting count, so mouse leave keeps showing it.
            userRating = value
            If userRating > 0 Then
                currentRating = userRating
                PaintRating(userRating)
            Else
                ' Zero or negative falls back to the resting count, drawn in the effective image
                ' set.
                PaintRating(currentRating)
            End If
        End Set
    End Property
#End Region

    Public Event ToggleSelectorChanges As EventHandler
    Public Event RatingChanged As EventHandler

    Protected Overridable Sub OnValueChanged(ByVal e As System.EventArgs)
        RaiseEvent RatingChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Lets a host raise RatingChanged without changing any value, for example to make listeners
    ''' reread the properties.
    ''' </summary>
    Public Sub ForceChanged()
        OnValueChanged(EventArgs.Empty)
    End Sub

    Protected Overridable Sub OnToggleChanged(ByVal e As System.EventArgs)
        RaiseEvent ToggleSelectorChanges(Me, e)
    End Sub


    Private Sub picRating1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picRating1.MouseEnter, picRating1.MouseHover
        PaintRating(1)
    End Sub

    Private Sub picRating2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picRating2.MouseHover, picRating2.MouseEnter
        PaintRating(2)
    End Sub

    Private Sub picRating3_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picRating3.MouseEnter, picRating3.MouseHover
        PaintRating(3)
    End Sub

    Private Sub picRating4_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picRating4.MouseHover, picRating4.MouseEnter
        PaintRating(4)
    End Sub

    Private Sub picRating5_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picRating5.MouseEnter, picRating5.MouseHover
        PaintRating(5)
    End Sub

    ''' <summary>
    ''' One handler covers the control and all five stars, so moving between stars and leaving the
    ''' control both end any hover preview.
    ''' </summary>
    Private Sub myBase_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave, picRating1.MouseLeave, picRating2.MouseLeave, picRating3.MouseLeave, picRating4.MouseLeave, picRating5.MouseLeave
        PaintRating(currentRating)
    End Sub

    ''' <summary>
    ''' Only 0 to 5 match a case. Any other value leaves all five images unchanged. Example: with
    ''' userRating 3 and iRating 4, stars 1 to 4 get picRatingFull and star 5 gets picRatingEmpty.
    ''' </summary>
    Public Sub PaintRating(ByVal iRating As Short)
        If userRating > 0 Then
            Select Case iRating
                ' In user mode, 0 and 1 use the red images rather than the full/empty ones.
                Case 0
                    picRating1.Image = picRatingRedEmpty.Image
                    picRating2.Image = picRatingRedEmpty.Image
                    picRating3.Image = picRatingRedEmpty.Image
                    picRating4.Image = picRatingRedEmpty.Image
                    picRating5.Image = picRatingRedEmpty.Image
                Case 1
                    picRating1.Image = picRatingRed.Image
                    picRating2.Image = picRatingRedEmpty.Image
                    picRating3.Image = picRatingRedEmpty.Image
                    picRating4.Image = picRatingRedEmpty.Image
                    picRating5.Image = picRatingRedEmpty.Image
                Case 2
                    picRating1.Image = picRatingFull.Image
                    picRating2.Image = picRatingFull.Image
                    picRating3.Image = picRatingEmpty.Image
                    picRating4.Image = picRatingEmpty.Image
                    picRating5.Image = picRatingEmpty.Image
                Case 3
                    picRating1.Image = picRatingFull.Image
                    picRating2.Image = picRatingFull.Image
                    picRating3.Image = picRatingFull.Image
                    picRating4.Image = picRatingEmpty.Image
                    picRating5.Image = picRatingEmpty.Image
                Case 4
                    picRating1.Image = picRatingFull.Image
                    picRating2.Image = picRatingFull.Image
                    picRating3.Image = picRatingFull.Image
                    picRating4.Image = picRatingFull.Image
                    picRating5.Image = picRatingEmpty.Image
                Case 5
                    picRating1.Image = picRatingFull.Image
                    picRating2.Image = picRatingFull.Image
                    picRating3.Image = picRatingFull.Image
                    picRating4.Image = picRatingFull.Image
                    picRating5.Image = picRatingFull.Image
            End Select
        Else
            ' In effective mode, 0 and 2 to 5 use the effective images, but 1 still uses the same
            ' red images as user mode.
            Select Case iRating
                Case 0
                    picRating1.Image = picRatingEffectiveEmpty.Image
                    picRating2.Image = picRatingEffectiveEmpty.Image
                    picRating3.Image = picRatingEffectiveEmpty.Image
                    picRating4.Image = picRatingEffectiveEmpty.Image
                    picRating5.Image = picRatingEffectiveEmpty.Image
                Case 1
                    picRating1.Image = picRatingRed.Image
                    picRating2.Image = picRatingRedEmpty.Image
                    picRating3.Image = picRatingRedEmpty.Image
                    picRating4.Image = picRatingRedEmpty.Image
                    picRating5.Image = picRatingRedEmpty.Image
                Case 2
                    picRating1.Image = picRatingEffectiveFull.Image
                    picRating2.Image = picRatingEffectiveFull.Image
                    picRating3.Image = picRatingEffectiveEmpty.Image
                    picRating4.Image = picRatingEffectiveEmpty.Image
                    picRating5.Image = picRatingEffectiveEmpty.Image
                Case 3
                    picRating1.Image = picRatingEffectiveFull.Image
                    picRating2.Image = picRatingEffectiveFull.Image
                    picRating3.Image = picRatingEffectiveFull.Image
                    picRating4.Image = picRatingEffectiveEmpty.Image
                    picRating5.Image = picRatingEffectiveEmpty.Image
                Case 4
                    picRating1.Image = picRatingEffectiveFull.Image
                    picRating2.Image = picRatingEffectiveFull.Image
                    picRating3.Image = picRatingEffectiveFull.Image
                    picRating4.Image = picRatingEffectiveFull.Image
                    picRating5.Image = picRatingEffectiveEmpty.Image
                Case 5
                    picRating1.Image = picRatingEffectiveFull.Image
                    picRating2.Image = picRatingEffectiveFull.Image
                    picRating3.Image = picRatingEffectiveFull.Image
                    picRating4.Image = picRatingEffectiveFull.Image
                    picRating5.Image = picRatingEffectiveFull.Image
            End Select
        End If
    End Sub

#Region "Menu"
    Private Sub mnuRemoveRating_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveRating.Click
        ' Both fields are cleared before painting, so the zero stars come out in the
        ' effective-empty images.
        userRating = 0
        currentRating = 0
        PaintRating(0)
        OnValueChanged(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The user/effective checks are derived only from userRating, so they match whatever the
    ''' property setters just stored.
    ''' </summary>
    Sub DrawToggleMenu()
        picRating1.ContextMenu = contextSelector
        picRating2.ContextMenu = contextSelector
        picRating3.ContextMenu = contextSelector
        picRating4.ContextMenu = contextSelector
        picRating5.ContextMenu = contextSelector
        If userRating = 0 Then
            mnuEffectiveRating.Checked = True
            mnuUserRatingOnly.Checked = False
        Else
            mnuEffectiveRating.Checked = False
            mnuUserRatingOnly.Checked = True
        End If
    End Sub

    Private Sub mnuIsExaxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIsExaxt.Click
        ' Each comparison handler keeps exactly one of the three items checked, and it raises
        ' RatingChanged even though no star count changed, so listeners pick up the new
        ' RatingReturn.
        settingRatingReturn = "Is"
        mnuIsAtMost.Checked = False
        mnuIsAtLeast.Checked = False
        mnuIsExaxt.Checked = True
        OnValueChanged(EventArgs.Empty)
    End Sub

    Private Sub mnuIsAtLeast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIsAtLeast.Click
        settingRatingReturn = "Is At Least"
        mnuIsAtMost.Checked = False
        mnuIsAtLeast.Checked = True
        mnuIsExaxt.Checked = False
        OnValueChanged(EventArgs.Empty)
    End Sub

    Private Sub mnuIsAtMost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIsAtMost.Click
        settingRatingReturn = "Is No More Than"
        mnuIsAtMost.Checked = True
        mnuIsAtLeast.Checked = False
        mnuIsExaxt.Checked = False
        OnValueChanged(EventArgs.Empty)
    End Sub

    Private Sub mnuUserRatingOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUserRatingOnly.Click
        ' Promotes the shown count to a user rating. No repaint happens here, so the stars keep
        ' their current image set until the next PaintRating, such as on mouse leave.
        userRating = currentRating
        mnuUserRatingOnly.Checked = True
        mnuEffectiveRating.Checked = False
        OnValueChanged(EventArgs.Empty)
    End Sub

    Private Sub mnuEffectiveRating_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEffectiveRating.Click
        ' Drops only the user rating. currentRating stays, so the same count is still shown
        ' afterwards, in the effective images at the next repaint.
        userRating = 0
        mnuUserRatingOnly.Checked = False
        mnuEffectiveRating.Checked = True
        OnValueChanged(EventArgs.Empty)
    End Sub
#End Region

    Private Sub picRating1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picRating1.MouseUp
        ' Only the left button commits a rating; the right button is left to the context menu.
        If e.Button = MouseButtons.Left Then
            currentRating = 1
            ' Toggle example: with userRating 0, clicking star 1 sets userRating to 1. Clicking
            ' any star again sets userRating to 0, while currentRating follows the clicked star.
            ' Without toggle, the click always sets userRating.
            If settingSelectorToggle = True Then
                If userRating = 0 Then
                    userRating = 1
                Else
                    userRating = 0
                End If
            Else
                userRating = 1
            End If
            ' The paint comes after userRating is updated, so a toggle-off click shows one star in
            ' the effective images.
            PaintRating(1)
            OnValueChanged(EventArgs.Empty)
        End If
    End Sub

    Private Sub picRating2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picRating2.MouseUp
        If e.Button = MouseButtons.Left Then
            currentRating = 2
            ' Same toggle rule as star 1. Clicking star 2 while a user rating of 5 exists clears
            ' it rather than replacing it with 2.
            If settingSelectorToggle = True Then
                If userRating = 0 Then
                    userRating = 2
                Else
                    userRating = 0
                End If
            Else
                userRating = 2
            End If
            PaintRating(2)
            OnValueChanged(EventArgs.Empty)
        End If
    End Sub

    Private Sub picRating3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picRating3.MouseUp
        If e.Button = MouseButtons.Left Then
            ' currentRating is set before the toggle branch, so even a clearing click changes the
            ' resting count to 3.
            currentRating = 3
            If settingSelectorToggle = True Then
                If userRating = 0 Then
                    userRating = 3
                Else
                    userRating = 0
                End If
            Else
                userRating = 3
            End If
            PaintRating(3)
            OnValueChanged(EventArgs.Empty)
        End If
    End Sub

    Private Sub picRating4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picRating4.MouseUp
        If e.Button = MouseButtons.Left Then
            ' Same sequence for star 4: resting count first, then the toggle or direct user
            ' rating, then repaint and RatingChanged.
            currentRating = 4
            If settingSelectorToggle = True Then
                If userRating = 0 Then
                    userRating = 4
                Else
                    userRating = 0
                End If
            Else
                userRating = 4
            End If
            PaintRating(4)
            OnValueChanged(EventArgs.Empty)
        End If
    End Sub

    Private Sub picRating5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picRating5.MouseUp
        If e.Button = MouseButtons.Left Then
            ' Same sequence for star 5; in non-toggle mode this always leaves userRating and
            ' currentRating both at 5.
            currentRating = 5
            If settingSelectorToggle = True Then
                If userRating = 0 Then
                    userRating = 5
                Else
                    userRating = 0
                End If
            Else
                userRating = 5
            End If
            PaintRating(5)
            OnValueChanged(EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first because it creates the picture boxes and menus that
    ''' PaintRating writes to. The following PaintRating(0) shows five effective-empty stars, since
    ''' userRating starts at zero.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PaintRating(currentRating)
    End Sub

End Class
