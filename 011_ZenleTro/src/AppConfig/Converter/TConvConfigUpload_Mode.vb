' Shows the upload mode enum as localized text in the property grid, attached through the
' TypeConverter attribute on AppUploadMode.
Imports System.ComponentModel
Imports System.Globalization

Namespace AppConfig.Converter
    Public Class TConvConfigUpload_Mode : Inherits EnumConverter


        Public Sub New()
            MyBase.New(GetType(ApplicationConfig.EnuModeUpload))
        End Sub

        ''' <summary>
        ''' Casts the value to Short and ignores culture and destinationType; any value other than
        ''' Light shows the Complete text.
        ''' </summary>
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
            Select Case CType(value, Short)
                Case ApplicationConfig.EnuModeUpload.Complete
                    Return My.Resources.Text.Other._0072
                Case ApplicationConfig.EnuModeUpload.Light
                    Return My.Resources.Text.Other._0073
                Case Else
                    Return My.Resources.Text.Other._0072
            End Select
        End Function
    End Class
End Namespace
