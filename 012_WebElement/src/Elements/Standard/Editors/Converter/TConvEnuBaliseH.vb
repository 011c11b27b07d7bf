' Converts values of the label's EnuBaliseH enumeration into localized display text, so a property
' editor shows a translated name for the paragraph and each heading choice instead of the raw
' member name.
Imports System.ComponentModel

Namespace Elements.Standard.Editors.Converter
Public Class TConvEnuBaliseH
    Inherits EnumConverter

    Sub New()
        ' Binding the base EnumConverter to EnuBaliseH makes its inherited conversions and
        ' standard values come from that enumeration.
        MyBase.New(GetType(WebElement.Elements.Standard.WELabel.EnuBaliseH))
    End Sub

    ''' <summary>
    ''' Overrides only the enum-to-text direction, and neither culture nor destinationType is
    ''' consulted.
    ''' </summary>
    Public Overloads Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
        ' Each of the seven members, p and h1 through h6, maps to its own resource entry.
        Select Case CType(value, WebElement.Elements.Standard.WELabel.EnuBaliseH)
            Case WebElement.Elements.Standard.WELabel.EnuBaliseH.p : Return My.Resources.text.LocalizableFormAndConverter._0015
            Case WebElement.Elements.Standard.WELabel.EnuBaliseH.h1 : Return My.Resources.text.LocalizableFormAndConverter._0129
            Case WebElement.Elements.Standard.WELabel.EnuBaliseH.h2 : Return My.Resources.text.LocalizableFormAndConverter._0130
            Case WebElement.Elements.Standard.WELabel.EnuBaliseH.h3 : Return My.Resources.text.LocalizableFormAndConverter._0131
            Case WebElement.Elements.Standard.WELabel.EnuBaliseH.h4 : Return My.Resources.text.LocalizableFormAndConverter._0132
            Case WebElement.Elements.Standard.WELabel.EnuBaliseH.h5 : Return My.Resources.text.LocalizableFormAndConverter._0133
            Case WebElement.Elements.Standard.WELabel.EnuBaliseH.h6 : Return My.Resources.text.LocalizableFormAndConverter._0134
            ' Any other numeric value, such as one not defined in the enumeration, yields an empty
            ' string.
            Case Else : Return ""
        End Select
    End Function

End Class
End Namespace
