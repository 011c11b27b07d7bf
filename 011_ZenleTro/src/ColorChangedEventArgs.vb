' Event data for a color change, carrying the color both as an RGB and as an HSV value, set once
' in the constructor and exposed read-only.
Imports ZenleTro.ColorHandler

Friend NotInheritable Class ColorChangedEventArgs : Inherits EventArgs

    Private mRGB As RGB
    Private mHSV As HSV

    Public Sub New(ByVal RGB As RGB, ByVal HSV As HSV)
        mRGB = RGB
        mHSV = HSV
    End Sub

    Public ReadOnly Property RGB() As RGB
        Get
            Return mRGB
        End Get
    End Property

    Public ReadOnly Property HSV() As HSV
        Get
            Return mHSV
        End Get
    End Property
End Class
