' Shows a SelectIDElement as its unique ID and gives that same element back when the text is
' converted, by remembering the last value formatted in _BaseValue.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports zenleTro.WebElement.Page
Imports zenleTro.WebElement.Elements.ElementBase
Imports zenleTro.WebElement.DataType

Namespace WebElement.Editors
    Namespace Converter
        Public Class TConvElementID
            Inherits TypeConverter
            Private _BaseValue As Object
            Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
                Return _BaseValue
            End Function

            ''' <summary>
            ''' There is no Try here, so a value that is not a SelectIDElement makes DirectCast
            ''' throw to the caller. Nothing and an empty ID both give the same placeholder text,
            ''' but only a non-Nothing value replaces the remembered element.
            ''' </summary>
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

                If value Is Nothing = True Then Return My.Resources.Text.WebElement._0032
                _BaseValue = value
                Dim sText As String = DirectCast(value, SelectIDElement).getUniqueID
                If String.IsNullOrEmpty(sText) Then
                    Return My.Resources.Text.WebElement._0032
                Else
                    Return sText
                End If
            End Function

        End Class
    End Namespace

End Namespace
