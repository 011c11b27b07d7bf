' Displays any HtmlBlock as the fixed text "(HTML)" and stores the block it was given. ConvertFrom
' ignores the incoming text and returns that stored block, so editing the text alone cannot change
' the value.
Namespace WebElement.Editors.Converter
Public Class TConvHTML
    Inherits ComponentModel.TypeConverter

    '*********************************************************************
    '* Membres privés
    '*********************************************************************

    Private _BaseHtmlBlock As WebElement.DataType.HtmlBlock

    '*********************************************************************
    '* Méthodes de convertions
    '*********************************************************************
    Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
        Return (_BaseHtmlBlock)
    End Function

    Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
        ' Nothing is stored here too, and a later ConvertFrom would then return Nothing.
        _BaseHtmlBlock = value
        Return "(HTML)"
    End Function

End Class

End Namespace
