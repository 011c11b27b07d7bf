' Implements a color picker control that keeps the red, green and blue inputs, the hue, saturation
' and brightness inputs, and a ColorWheel drawing in agreement. Each input handler records which
' model changed in _ChangeType, stores the new RGB or HSV value, converts it to the other model to
' update the opposite widgets, and then invalidates the control. The Paint handler uses
' _ChangeType to choose which ColorWheel.Draw overload to call, then raises ColorChanged with save
' set to False. Changes that ColorWheel reports flow back into every scroll bar and spin editor
' through myColorWheel_ColorChanged.
Namespace Controls
Friend NotInheritable Class CtlColorPicker
    ''' <summary>
    ''' Selects the Draw overload in ColorChooser_Paint. None starts out drawing from
    ''' _SelectedPoint, the same as MouseMove.
    ''' </summary>
    Dim _ChangeType As ChangeStyle = ChangeStyle.None
    Dim _SelectedPoint As Point

    WithEvents _ColorWheel As ColorWheel

    Private RGB As ColorHandler.RGB
    Private HSV As ColorHandler.HSV

    Public Event ColorChanged(ByVal color As System.Drawing.Color, ByVal save As Boolean)

    Private Enum ChangeStyle
        MouseMove
        RGB
        HSV
        None
    End Enum

    ' THIS IS WHERE THE CONTROL IS SETUP.
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Eliminating Flicker
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)

        pnlSelectedColor.Visible = False
        pnlBrightness.Visible = False
        pnlColor.Visible = False

        Dim resultRect As New Rectangle(pnlSelectedColor.Location, pnlSelectedColor.Size)
        Dim brightnessRect As New Rectangle(pnlBrightness.Location, pnlBrightness.Size)
        Dim colorRect As New Rectangle(pnlColor.Location, pnlColor.Size)

        _ColorWheel = New ColorWheel(colorRect, brightnessRect, resultRect)

        ' CREATE AND RUN A SUBROUTINE FOR CHANGING THE SCROLL BARS FROM RGB TO HSV AND VICE VERSA
        SetRGB(RGB)
        SetHSV(HSV)

    End Sub

    ''' <summary>
    ''' Only the left button counts, so moving the mouse without a button held leaves the selection
    ''' alone. For example, a left press at (40, 25) stores that point and repaints, so Paint calls
    ''' Draw with (40, 25).
    ''' </summary>
    Private Sub HandleMouse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, MyBase.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' SET THE VALUE OF CHANGE TYPE TO MOUSEMOVE
            _ChangeType = ChangeStyle.MouseMove
            ' SET SELECTED POINT = TO THE CURSOR POINT
            _SelectedPoint = New Point(e.X, e.Y)
            ' INVALIDATE THIS SO THAT IT REDRAWS AGAIN
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Resetting to None still makes Paint draw from the last _SelectedPoint, so the picked point
    ''' stays shown after the button is released.
    ''' </summary>
    Private Sub frmMain_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        _ColorWheel.SetMouseUp()
        _ChangeType = ChangeStyle.None
    End Sub

    ' NOW CODE THIS SUBROUTINE WHICH CHANGES THE VALUES IN RGB AND HSV AND THEIR RELATIVE SCROLL BARS
    ' FIRST FOR RGB -- CHANGES RGB LABELS, CODE THIS SUBROUTINE
    Private Sub SetRGBLabels(ByVal rgb As ColorHandler.RGB)
        RefreshText(lblRed, rgb.Red)
        RefreshText(lblBlue, rgb.Blue)
        RefreshText(lblGreen, rgb.Green)
    End Sub

    Private Sub SetHSVLabels(ByVal hsv As ColorHandler.HSV)
        RefreshText(lblHue, hsv.Hue)
        RefreshText(lblSaturation, hsv.Saturation)
        RefreshText(lblBrightness, hsv.Value)
    End Sub

    ' NOW CODE THE SET RGB AND SET HSV SUBROUTINES
    ' FOR THE RGB SCROLL BARS AND THEIR RELATED LABELS
    Private Sub SetRGB(ByVal rgb As ColorHandler.RGB)
        RefreshValue(hsbRed, rgb.Red)
        RefreshValue(hsbBlue, rgb.Blue)
        RefreshValue(hsbGreen, rgb.Green)
        SetRGBLabels(rgb)
    End Sub


    Private Sub SetHSV(ByVal hsv As ColorHandler.HSV)
        RefreshValue(hsbHue, hsv.Hue)
        RefreshValue(hsbSaturation, hsv.Saturation)
        RefreshValue(hsbBrightness, hsv.Value)
        SetHSVLabels(hsv)
    End Sub

    Private Sub RefreshValue(ByVal hsb As DevExpress.XtraEditors.HScrollBar, ByVal value As Integer)
        hsb.Value = value
    End Sub

    Private Sub RefreshText(ByVal lbl As DevExpress.XtraEditors.SpinEdit, ByVal value As Integer)
        lbl.Value = value.ToString()
    End Sub

    ''' <summary>
    ''' The getter returns whatever the wheel last computed. The setter only stores RGB and HSV with
    ''' _ChangeType set to RGB and does not repaint, so the new color reaches the wheel and the
    ''' getter at the next paint.
    ''' </summary>
    Friend Property Color As Color
        Get
            Return _ColorWheel.Color
        End Get
        Set(ByVal value As Color)
            _ChangeType = ChangeStyle.RGB
            RGB = New ColorHandler.RGB(value.R, value.G, value.B)
            HSV = ColorHandler.RGBtoHSV(RGB)
        End Set
    End Property

    ''' <summary>
    ''' Only the widgets are updated here; the RGB and HSV fields keep their previous values.
    ''' </summary>
    Private Sub myColorWheel_ColorChanged(ByVal sender As Object, ByVal e As ColorChangedEventArgs) Handles _ColorWheel.ColorChanged
        SetRGB(e.RGB)
        SetHSV(e.HSV)
    End Sub

    ''' <summary>
    ''' Moving any of the three HSV bars rebuilds HSV from all three bar values. The derived RGB
    ''' only updates the widgets, and the RGB field is left unchanged.
    ''' </summary>
    Private Sub HandleHSVScroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbHue.Scroll, hsbSaturation.Scroll, hsbBrightness.Scroll
        _ChangeType = ChangeStyle.HSV
        HSV = New ColorHandler.HSV(hsbHue.Value, hsbSaturation.Value, hsbBrightness.Value)
        SetRGB(ColorHandler.HSVtoRGB(HSV))
        SetHSVLabels(HSV)
        Me.Invalidate()
    End Sub

    Private Sub HandleRGBScroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbRed.Scroll, hsbBlue.Scroll, hsbGreen.Scroll
        _ChangeType = ChangeStyle.RGB
        RGB = New ColorHandler.RGB(hsbRed.Value, hsbGreen.Value, hsbBlue.Value)
        SetHSV(ColorHandler.RGBtoHSV(RGB))
        SetRGBLabels(RGB)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Runs on every repaint, including repaints caused by mouse drags, so listeners receive
    ''' ColorChanged many times with save False.
    ''' </summary>
    Private Sub ColorChooser_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Select Case _ChangeType
            Case ChangeStyle.HSV
                _ColorWheel.Draw(e.Graphics, HSV)
            Case ChangeStyle.MouseMove, ChangeStyle.None
                _ColorWheel.Draw(e.Graphics, _SelectedPoint)
            Case ChangeStyle.RGB
                _ColorWheel.Draw(e.Graphics, RGB)
        End Select

        RaiseEvent ColorChanged(_ColorWheel.Color, False)

    End Sub

    ''' <summary>
    ''' Fires on both spin and key-up, so typing a digit updates the color right away. Validate runs
    ''' before the editor values are read, converted to integers and copied onto the matching scroll
    ''' bars.
    ''' </summary>
    Private Sub HandleHSVEditValue(sender As Object, e As EventArgs) Handles lblHue.Spin, lblSaturation.Spin, lblBrightness.Spin, lblHue.KeyUp, lblSaturation.KeyUp, lblBrightness.KeyUp
        Me.Validate()
        _ChangeType = ChangeStyle.HSV
        HSV = New ColorHandler.HSV(Convert.ToInt32(lblHue.Value), Convert.ToInt32(lblSaturation.Value), Convert.ToInt32(lblBrightness.Value))
        SetRGB(ColorHandler.HSVtoRGB(HSV))
        hsbHue.Value = Convert.ToInt32(lblHue.Value)
        hsbSaturation.Value = Convert.ToInt32(lblSaturation.Value)
        hsbBrightness.Value = Convert.ToInt32(lblBrightness.Value)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' This is the RGB counterpart of HandleHSVEditValue. The RGB constructor takes red, green,
    ''' blue, while the scroll bars are set in red, blue, green order, which does not affect the
    ''' result.
    ''' </summary>
    Private Sub HandleRGBEditValue(sender As Object, e As EventArgs) Handles lblRed.Spin, lblGreen.Spin, lblBlue.Spin, lblRed.KeyUp, lblGreen.KeyUp, lblBlue.KeyUp
        Me.Validate()
        _ChangeType = ChangeStyle.RGB
        RGB = New ColorHandler.RGB(Convert.ToInt32(lblRed.Value), Convert.ToInt32(lblGreen.Value), Convert.ToInt32(lblBlue.Value))
        SetHSV(ColorHandler.RGBtoHSV(RGB))
        hsbRed.Value = Convert.ToInt32(lblRed.Value)
        hsbBlue.Value = Convert.ToInt32(lblBlue.Value)
        hsbGreen.Value = Convert.ToInt32(lblGreen.Value)
        Me.Invalidate()
    End Sub

End Class
End Namespace
