' Shows a SelectIDElement in a property grid as its unique ID, or as "(Aucun)" when there is none.
' ConvertTo remembers the last object it displayed. ConvertFrom ignores the typed text and returns
' that object, so an edit to the text hands back the object unchanged.
Namespace WebElement.Editors.Converter
Public Class TConvElementID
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
        ' A Nothing value returns the placeholder before the cache is touched, so the previously
        ' cached object stays.
        If value Is Nothing Then Return "(Aucun)"
        _BaseValue = value

        Dim ElementID As String = DirectCast(value, WebElement.DataType.SelectIDElement).getUniqueID
        ' An empty or Nothing ID shows the same placeholder as a missing value.
        If String.IsNullOrEmpty(ElementID) Then Return "(Aucun)"
        Return ElementID
    End Function

End Class

End Namespace
