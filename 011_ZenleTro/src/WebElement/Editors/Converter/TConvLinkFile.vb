' Shows a LinksManager.Link as the link it resolves to for the page culture taken from the
' property context. A missing link or an empty result shows "(Aucun)". ConvertFrom returns the
' last non-Nothing link displayed, whatever text it receives.
Namespace WebElement.Editors.Converter
Public Class TConvLinkFile
    Inherits ComponentModel.TypeConverter

    '*********************************************************************
    '* Membres privés
    '*********************************************************************

    Private _BaseValue As Object

    '*********************************************************************
    '* Méthodes de convertions
    '*********************************************************************
    Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
        Return (_BaseValue)
    End Function

    Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
        If value Is Nothing Then Return "(Aucun)"
        _BaseValue = value

        ' The displayed text depends on the page culture read from the context, so the same link
        ' can show different text in different cultures.
        Dim FileLink As String = DirectCast(value, LinksManager.Link).GetLink(Utils.GetPageCultureContext(context))
        If String.IsNullOrEmpty(FileLink) Then Return "(Aucun)"
        Return FileLink
    End Function

End Class
End Namespace
