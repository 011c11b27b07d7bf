' Shows the upload type enum as localized text in the property grid, attached through the
' TypeConverter attribute on AppUploadType; only display is overridden, and other conversions come
' from EnumConverter.
Imports System.ComponentModel
Imports System.Globalization

Namespace AppConfig.Converter

    Public Class TConvConfigUpload_Type : Inherits EnumConverter


        Public Sub New()
            MyBase.New(GetType(ApplicationConfig.EnuTypeUpload))
        End Sub

        ''' <summary>
        ''' Maps each of the four EnuTypeUpload values to its own resource string by its Short
        ''' value; anything else, such as 7, falls back to the Site text, and culture and
        ''' destinationType are not used.
        ''' </summary>
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            Select Case CType(value, Short)
                Case ApplicationConfig.EnuTypeUpload.Site
                    Return My.Resources.Text.Other._0068
                Case ApplicationConfig.EnuTypeUpload.AllOpenPage
                    Return My.Resources.Text.Other._0069
                Case ApplicationConfig.EnuTypeUpload.ActivPage
                    Return My.Resources.Text.Other._0070
                Case ApplicationConfig.EnuTypeUpload.SiteSync
                    Return My.Resources.Text.Other._0071
                Case Else
                    Return My.Resources.Text.Other._0068
            End Select
        End Function
    End Class
End Namespace
