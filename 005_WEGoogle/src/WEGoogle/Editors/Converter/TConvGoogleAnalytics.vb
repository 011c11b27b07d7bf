Imports System.ComponentModel

Namespace WEGoogle.Editors.Converter
    ''' <summary>
    ''' Property-grid converter of the Google elements' Script: the grid shows a short mark
    ''' instead of the whole code, and the code is changed only through the property's editor form.
    ''' </summary>
    Public Class TConvGoogleAnalytics
        Inherits TypeConverter

        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            Return False
        End Function

        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
            If destinationType Is GetType(String) Then
                If String.IsNullOrEmpty(CStr(value)) Then Return String.Empty
                Return "(Script)"
            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function
    End Class
End Namespace
