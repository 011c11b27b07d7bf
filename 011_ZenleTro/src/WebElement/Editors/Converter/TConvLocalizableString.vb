' Lets a LocalizableString be edited as plain text in the page's current culture. ConvertTo caches
' the instance and shows its value for that culture. ConvertFrom writes typed text into the cached
' instance and returns Serialization.Clone of it.
Namespace WebElement.Editors.Converter
Public Class TConvLocalizableString
    Inherits ComponentModel.StringConverter

    Private _BaseLocalizableString As WebElement.DataType.LocalizableString

    '*********************************************************************
    '* Méthodes de convertions
    '*********************************************************************
    Public Overloads Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object

        If TypeOf value Is String Then
            ' Depends on ConvertTo having run first on a LocalizableString, because it writes into
            ' the instance cached there. The cached instance itself is changed for that culture,
            ' not only the returned value.
            _BaseLocalizableString.SetValue(DirectCast(value, String), Utils.GetPageCultureContext(context))
            Return Serialization.Clone(_BaseLocalizableString)
        End If

        ' Input that is not a string goes to the standard StringConverter handling.
        Return MyBase.ConvertFrom(context, culture, value)
    End Function

    Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
        If TypeOf value Is WebElement.DataType.LocalizableString Then
            _BaseLocalizableString = DirectCast(value, WebElement.DataType.LocalizableString)
            Return _BaseLocalizableString.GetValue(Utils.GetPageCultureContext(context))
        End If

        ' Values that are not a LocalizableString fall back to the base converter and leave the
        ' cache as it was.
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function

End Class
End Namespace
