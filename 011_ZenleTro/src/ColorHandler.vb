Imports ZenleTro.Tools

Friend NotInheritable Class ColorHandler

  ''' <summary>
  ''' All parts use 0-255. Hue 0-255 spans a full turn, so one step is about 1.41 degrees.
  ''' </summary>
  Friend Structure HSV
    Public Hue As Integer
    Public Saturation As Integer
    Public Value As Integer

    Public Sub New(ByVal H As Integer, ByVal S As Integer, ByVal V As Integer)
      Hue = H
      Saturation = S
      Value = V
    End Sub
    Public Overrides Function ToString() As String
      Return (String.Format("({0}, {1}, {2})", Hue, Saturation, Value))
    End Function 'ToString
  End Structure

  Friend Structure RGB
    Public Red As Integer
    Public Green As Integer
    Public Blue As Integer

    Public Sub New(ByVal R As Integer, ByVal G As Integer, ByVal B As Integer)
      Red = R
      Green = G
      Blue = B
    End Sub
    Public Overrides Function ToString() As String
      Return (String.Format("({0}, {1}, {2})", Red, Green, Blue))
    End Function
  End Structure


  '''<param name="H">Hue, 0-255</param>
  Friend Shared Function HSVtoRGB(ByVal H As Integer, ByVal S As Integer, ByVal V As Integer) As RGB
    Dim HSV As New HSV(H, S, V)
    Return (HSVtoRGB(HSV))
  End Function

  Friend Shared Function HSVtoColor(ByVal HSV As HSV) As System.Drawing.Color
    Dim rgb As RGB = ColorHandler.HSVtoRGB(HSV)
    Return System.Drawing.Color.FromArgb(rgb.Red, rgb.Green, rgb.Blue)
  End Function

  Friend Shared Function HSVtoColor(ByVal H As Integer, ByVal S As Integer, ByVal V As Integer) As System.Drawing.Color
    Dim HSV As New HSV(H, S, V)
    Return HSVtoColor(HSV)
  End Function

  ''' <summary>Converts a Hue-Saturation-Value tuple into an equivalent red-green-blue.</summary>
  '''<param name="HSV">Contains Hue 0-255, Saturation 0-255, Value 0-255, where 0-255 is equivalent to 0.0-1.0.</param>
  '''<returns>Returns RGB, each value in the range 0-255 where 0-255 is equivalent to 0.0-1.0.</returns>
  Friend Shared Function HSVtoRGB(ByVal HSV As HSV) As RGB
    '"Normalize" H to [0,360), S and V to range [0,1]
    Dim H As Decimal = ((HSV.Hue / 255.0@) * 360.0@) Mod 360.0@
    ' Hue 255 maps to 360, which Mod turns into 0, so 0 and 255 both give red. Example: hue 128
    ' is about 180.7 degrees.
    Dim S As Decimal = HSV.Saturation / 255.0@
    Dim V As Decimal = HSV.Value / 255.0@
    Dim R, G, B As Decimal

    If S = 0.0@ Then
      'Achromatic color, e.g. white, grey, black, etc.
      R = V
      G = V
      B = V
    Else 'Color
      'Split Hue into sectors, and get fraction portion of sector
      Dim Hdiv As Decimal = H / 60.0@
      ' Hsec is 0-5 because H stays below 360. Hfrac is the position inside the 60-degree
      ' sector.
      Dim Hsec As Integer = Math.Floor(Hdiv) 'Sector index
      Dim Hfrac As Decimal = Hdiv - Hsec

      Dim p As Decimal = V * (1.0@ - S)
      Dim q As Decimal = V * (1.0@ - (S * Hfrac))
      Dim t As Decimal = V * (1.0@ - (S * (1.0@ - Hfrac)))

      Select Case Hsec
        Case 0
          R = V
          G = t
          B = p
          Exit Select
        Case 1
          R = q
          G = V
          B = p
          Exit Select
        Case 2
          R = p
          G = V
          B = t
          Exit Select
        Case 3
          R = p
          G = q
          B = V
          Exit Select
        Case 4
          R = t
          G = p
          B = V
          Exit Select
        Case 5
          R = V
          G = p
          B = q
          Exit Select
      End Select
    End If

    ' Convert.ToInt32 rounds halves to even. Example: HSV(0,255,255) gives sector 0 with t = p =
    ' 0, so RGB(255,0,0).
    Return (New RGB(Convert.ToInt32(R * 255.0@), Convert.ToInt32(G * 255.0@), Convert.ToInt32(B * 255.0@)))
  End Function

  ''' <summary>Converts a red-green-blue tuple into an equivalent hue-saturation-value.</summary>
  '''<param name="RGB">Contains Red Value, Green Value, Blue Value, where 0-255 is equivalent to 0.0-1.0.</param>
  '''<returns>Returns HSV, each value in the range 0-255 where 0-255 is equivalent to 0.0-1.0.</returns>
  Friend Shared Function RGBtoHSV(ByVal RGB As RGB) As HSV
    Dim nRed As Decimal = RGB.Red / 255.0@
    Dim nGreen As Decimal = RGB.Green / 255.0@
    Dim nBlue As Decimal = RGB.Blue / 255.0@

    Dim nMin As Decimal = Math.Min(Math.Min(nRed, nGreen), nBlue)
    Dim nMax As Decimal = Math.Max(Math.Max(nRed, nGreen), nBlue)
    Dim nChroma As Decimal = nMax - nMin

    Dim nHue As Decimal = 0.0@
    Dim nSat As Decimal = 0.0@
    Dim nVal As Decimal = nMax

    ' Black and greys have no hue, so hue and saturation both report 0.
    If nMax = 0.0@ Or nChroma = 0.0@ Then
      nHue = 0.0@
      nSat = 0.0@
    Else
      nSat = nChroma / nMax
      If nRed = nMax Then
        nHue = (nGreen - nBlue) / nChroma
      ElseIf nGreen = nMax Then
        nHue = 2.0@ + (nBlue - nRed) / nChroma
      Else
        nHue = 4.0@ + (nRed - nGreen) / nChroma
      End If
    End If

    nHue *= 60.0@
    ' Red-dominant colours with blue above green give a negative hue; adding 360 keeps it in
    ' [0,360).
    If nHue < 0.0@ Then nHue += 360.0@

    ' Example: RGB(0,0,255) gives 4 * 60 = 240 degrees, stored as 170, with saturation and value
    ' 255. Hue is rounded to 256 steps, so converting back and forth can shift it slightly.
    Return (New HSV(Convert.ToInt32(nHue / 360.0@ * 255.0@), Convert.ToInt32(nSat * 255.0@), Convert.ToInt32(nVal * 255.0@)))
  End Function 'RGBtoHSV

End Class
