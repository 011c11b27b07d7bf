' Gives each EnuTypeResize member display text from the Other text resources. The base
' EnumConverter supplies the standard values and handles any value without its own Case.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports zenleTro.WebElement.Page
Imports zenleTro.WebElement.Elements.ElementBase
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.DataType.Enum

Namespace WebElement.Editors
    Namespace Converter
        Public Class TConvTypeResize
            Inherits EnumConverter
            Public Sub New()
                MyBase.New(GetType(EnuTypeResize))
            End Sub
            ''' <summary>
            ''' The first four members use consecutive entries _0077 to _0080, while KeepRatio uses
            ''' _0334. The result ignores destinationType, and an unknown value falls to the base
            ''' converter's formatting.
            ''' </summary>
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                Select Case CType(value, EnuTypeResize)
                    Case EnuTypeResize.Both : Return My.Resources.Text.Other._0077
                    Case EnuTypeResize.Width : Return My.Resources.Text.Other._0078
                    Case EnuTypeResize.Height : Return My.Resources.Text.Other._0079
                    Case EnuTypeResize.None : Return My.Resources.Text.Other._0080
                    Case EnuTypeResize.KeepRatio : Return My.Resources.Text.Other._0334
                    Case Else : Return MyBase.ConvertTo(context, culture, value, destinationType)
                End Select
            End Function
        End Class

    End Namespace
End Namespace
