Imports System.Drawing.Drawing2D
Imports ZenleTro.ColorHandler

''' <summary>
''' The colour wheel painted by Controls.CtlColorPicker: hue by angle and saturation by distance
''' from the centre in the wheel rectangle, brightness (HSV value, top = 255) in the brightness
''' strip, and the resulting colour in the result swatch. A mouse drag that starts in the wheel
''' changes hue and saturation, one that starts in the strip changes brightness, until SetMouseUp.
''' Every Draw raises ColorChanged with the colour drawn.
''' </summary>
Friend NotInheritable Class ColorWheel

    Public Event ColorChanged(ByVal sender As Object, ByVal e As ColorChangedEventArgs)

    Private Enum MouseArea
        None
        Wheel
        Brightness
    End Enum

    Private ReadOnly _ColorRect As Rectangle
    Private ReadOnly _BrightnessRect As Rectangle
    Private ReadOnly _ResultRect As Rectangle
    Private _Area As MouseArea = MouseArea.None
    Private _HSV As New HSV(0, 0, 255)

    Public Sub New(ByVal colorRect As Rectangle, ByVal brightnessRect As Rectangle, ByVal resultRect As Rectangle)
        _ColorRect = colorRect
        _BrightnessRect = brightnessRect
        _ResultRect = resultRect
    End Sub

    Public ReadOnly Property Color As Color
        Get
            Return HSVtoColor(_HSV)
        End Get
    End Property

    ''' <summary>
    ''' Ends the drag: the next point chooses the area again.
    ''' </summary>
    Public Sub SetMouseUp()
        _Area = MouseArea.None
    End Sub

    Public Sub Draw(ByVal g As Graphics, ByVal rgb As RGB)
        Draw(g, RGBtoHSV(rgb))
    End Sub

    ''' <summary>
    ''' Takes the colour at the point: hue and saturation in the wheel, brightness in the strip. A
    ''' point outside the area the drag started in is brought back to its edge.
    ''' </summary>
    Public Sub Draw(ByVal g As Graphics, ByVal mousePoint As Point)
        If _Area = MouseArea.None Then
            If _BrightnessRect.Contains(mousePoint) Then
                _Area = MouseArea.Brightness
            ElseIf InWheel(mousePoint) Then
                _Area = MouseArea.Wheel
            End If
        End If
        Dim hsv As HSV = _HSV
        Select Case _Area
            Case MouseArea.Wheel
                Dim radius As Double = Math.Min(_ColorRect.Width, _ColorRect.Height) / 2
                Dim dx As Double = mousePoint.X - (_ColorRect.Left + _ColorRect.Width / 2)
                Dim dy As Double = mousePoint.Y - (_ColorRect.Top + _ColorRect.Height / 2)
                Dim angle As Double = Math.Atan2(dy, dx) * 180 / Math.PI
                If angle < 0 Then angle += 360
                Dim distance As Double = Math.Min(Math.Sqrt(dx * dx + dy * dy), radius)
                hsv.Hue = CInt(angle * 255 / 360) Mod 256
                hsv.Saturation = If(radius > 0, CInt(distance * 255 / radius), 0)
            Case MouseArea.Brightness
                Dim y As Integer = Math.Min(Math.Max(mousePoint.Y, _BrightnessRect.Top), _BrightnessRect.Bottom)
                hsv.Value = If(_BrightnessRect.Height > 0, CInt(255 - (y - _BrightnessRect.Top) * 255 / _BrightnessRect.Height), 255)
        End Select
        Draw(g, hsv)
    End Sub

    Public Sub Draw(ByVal g As Graphics, ByVal hsv As HSV)
        _HSV = hsv
        g.SmoothingMode = SmoothingMode.AntiAlias

        ' Wheel: the rim runs through the hues at full saturation, the centre is grey, both at the
        ' current brightness.
        Dim wheel As Rectangle = WheelRect()
        If wheel.Width > 0 AndAlso wheel.Height > 0 Then
            Const steps As Integer = 72
            Dim points(steps - 1) As PointF
            Dim colors(steps - 1) As Color
            For i As Integer = 0 To steps - 1
                Dim a As Double = i * 2 * Math.PI / steps
                points(i) = New PointF(CSng(wheel.Left + wheel.Width / 2 + Math.Cos(a) * wheel.Width / 2), CSng(wheel.Top + wheel.Height / 2 + Math.Sin(a) * wheel.Height / 2))
                colors(i) = HSVtoColor(i * 255 \ steps, 255, hsv.Value)
            Next
            Using rim As New PathGradientBrush(points)
                rim.CenterPoint = New PointF(wheel.Left + wheel.Width / 2.0F, wheel.Top + wheel.Height / 2.0F)
                rim.CenterColor = HSVtoColor(0, 0, hsv.Value)
                rim.SurroundColors = colors
                g.FillEllipse(rim, wheel)
            End Using
            ' Marker of the current hue and saturation.
            Dim r As Double = hsv.Saturation / 255.0 * wheel.Width / 2
            Dim angle As Double = hsv.Hue / 255.0 * 2 * Math.PI
            Dim mx As Single = CSng(wheel.Left + wheel.Width / 2 + Math.Cos(angle) * r)
            Dim my As Single = CSng(wheel.Top + wheel.Height / 2 + Math.Sin(angle) * r)
            g.DrawEllipse(Pens.Black, mx - 3, my - 3, 6, 6)
        End If

        ' Brightness strip, from full brightness at the top to black at the bottom.
        If _BrightnessRect.Width > 0 AndAlso _BrightnessRect.Height > 0 Then
            Using brush As New LinearGradientBrush(_BrightnessRect, HSVtoColor(hsv.Hue, hsv.Saturation, 255), Color.Black, LinearGradientMode.Vertical)
                g.FillRectangle(brush, _BrightnessRect)
            End Using
            Dim by As Integer = _BrightnessRect.Top + CInt((255 - hsv.Value) * _BrightnessRect.Height / 255)
            g.DrawLine(Pens.White, _BrightnessRect.Left, by, _BrightnessRect.Right, by)
        End If

        ' Result swatch.
        Using brush As New SolidBrush(Color)
            g.FillRectangle(brush, _ResultRect)
        End Using
        g.DrawRectangle(Pens.Black, _ResultRect)

        RaiseEvent ColorChanged(Me, New ColorChangedEventArgs(HSVtoRGB(hsv), hsv))
    End Sub

    ''' <summary>
    ''' The largest circle centred in the wheel rectangle.
    ''' </summary>
    Private Function WheelRect() As Rectangle
        Dim size As Integer = Math.Min(_ColorRect.Width, _ColorRect.Height)
        Return New Rectangle(_ColorRect.Left + (_ColorRect.Width - size) \ 2, _ColorRect.Top + (_ColorRect.Height - size) \ 2, size, size)
    End Function

    Private Function InWheel(ByVal p As Point) As Boolean
        Dim wheel As Rectangle = WheelRect()
        Dim dx As Double = p.X - (wheel.Left + wheel.Width / 2)
        Dim dy As Double = p.Y - (wheel.Top + wheel.Height / 2)
        Return wheel.Width > 0 AndAlso dx * dx + dy * dy <= (wheel.Width / 2) ^ 2
    End Function

End Class
