' Turns a LinkTarget's Target code into a French label for display and remembers the object shown.
' ConvertFrom ignores the text it receives and returns that remembered object.
Namespace WebElement.Editors.Converter
Public Class TConvLinkTarget
    Inherits ComponentModel.TypeConverter

    '========================================================================================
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
        Dim LinkTarget As WebElement.DataType.LinkTarget = value

        ' "_blank" maps to new window and "_popup" to popup. Every other code, including an empty
        ' or unknown one, shows as same window.
        Select Case LinkTarget.Target
            Case "_blank"
                Return "Nouvelle fenêtre"
            Case "_popup"
                Return "Popup"
            Case Else
                Return "Même fenêtre"
        End Select
    End Function

End Class
End Namespace
