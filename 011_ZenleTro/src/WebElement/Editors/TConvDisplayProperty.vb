' Three enum converters replace the display text of styles enum values with entries from the Other
' text resources, falling back to the base EnumConverter for any value without its own Case.
' TConvIgnoreYesNo and TConvDisplayProperty both work on EnuIgnoreYesNo and share the Nomodif
' text. They swap the Yes and No strings, so the same stored value reads the opposite way
' depending on which converter a property uses.
Imports System.ComponentModel

Namespace WebElement.Editors
    Namespace Converter
        Public Class TConvIgnoreYesNo
            Inherits EnumConverter
            Public Sub New()
                MyBase.New(GetType(StylesManager.Styles.EnuIgnoreYesNo))
            End Sub
            ''' <summary>
            ''' Here Yes maps to _0336 and No to _0337; TConvDisplayProperty uses the reverse.
            ''' </summary>
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                Select Case CType(value, StylesManager.Styles.EnuIgnoreYesNo)
                    Case StylesManager.Styles.EnuIgnoreYesNo.Nomodif : Return My.Resources.Text.Other._0335
                    Case StylesManager.Styles.EnuIgnoreYesNo.Yes : Return My.Resources.Text.Other._0336
                    Case StylesManager.Styles.EnuIgnoreYesNo.No : Return My.Resources.Text.Other._0337
                    Case Else : Return MyBase.ConvertTo(context, culture, value, destinationType)
                End Select
            End Function
        End Class

        Public Class TConvDisplayProperty
            Inherits EnumConverter
            ''' <summary>
            ''' Built on EnuIgnoreYesNo, the same enum as TConvIgnoreYesNo, so both converters offer
            ''' the same standard values and differ only in the text returned.
            ''' </summary>
            Public Sub New()
                MyBase.New(GetType(StylesManager.Styles.EnuIgnoreYesNo))
            End Sub
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                Select Case CType(value, StylesManager.Styles.EnuIgnoreYesNo)
                    Case StylesManager.Styles.EnuIgnoreYesNo.Nomodif : Return My.Resources.Text.Other._0335
                    Case StylesManager.Styles.EnuIgnoreYesNo.Yes : Return My.Resources.Text.Other._0337
                    Case StylesManager.Styles.EnuIgnoreYesNo.No : Return My.Resources.Text.Other._0336
                    Case Else : Return MyBase.ConvertTo(context, culture, value, destinationType)
                End Select
            End Function
        End Class

        Public Class TConvDisplayPropertyOLD
            Inherits EnumConverter
            ''' <summary>
            ''' Works on EnuDefaultYes, for which only Nomodif and Yes have their own text; any
            ''' other value goes to the base converter.
            ''' </summary>
            Public Sub New()
                MyBase.New(GetType(StylesManager.Styles.EnuDefaultYes))
            End Sub
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                Select Case CType(value, StylesManager.Styles.EnuDefaultYes)
                    Case StylesManager.Styles.EnuDefaultYes.Nomodif : Return My.Resources.Text.Other._0339
                    Case StylesManager.Styles.EnuDefaultYes.Yes : Return My.Resources.Text.Other._0338
                    Case Else : Return MyBase.ConvertTo(context, culture, value, destinationType)
                End Select
            End Function
        End Class
    End Namespace
End Namespace
