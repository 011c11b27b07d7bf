' Wraps a LocalizableString for serialization. The Text getter creates an empty one when none is
' set, so the value-and-culture constructor can call SetValue on it directly, and Text is never
' Nothing when read.
Imports zenleTro.WebElement.DataType
<Serializable>
Public Class GResXText

    Public Sub New()
    End Sub

    Public Sub New(ByVal value As String,
                   ByVal culture As String)

        Text.SetValue(value, culture)

    End Sub

    Public Sub New(ByVal text As LocalizableString)

        _Text = text

    End Sub

    Private _Text As LocalizableString
    Public Property Text As LocalizableString
        Get
            If _Text Is Nothing Then
                _Text = New LocalizableString
            End If
            Return _Text
        End Get
        Set(ByVal value As LocalizableString)
            _Text = value
        End Set
    End Property

End Class
