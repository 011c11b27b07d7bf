' Two converters show an object as a single line of text and hand the same object back when that
' text is converted. Each ConvertTo remembers the last value it formatted in _BaseValue.
' ConvertFrom ignores its input and returns that remembered value, so ConvertTo must run on an
' instance before ConvertFrom gives anything but Nothing.
Imports Net = System.Net
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports HtmlAgilityPack
Imports zenleTro.WebElement.Page
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.DataType.Enum
Imports zenleTro.WebElement.Controls.Common
Imports zenleTro.WebElement.Editors.Common
Imports zenleTro.WebElement.Internal

Namespace WebElement.Editors
    Namespace Converter

        Public Class TConvSectionsMedia
            Inherits TypeConverter
            ''' <summary>
            ''' Variables Privée
            ''' </summary>
            Private _BaseValue As Object
            ''' <summary>
            ''' Récupération de la valeur depuis string.
            ''' </summary>
            Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
                ' The text passed in is not parsed; the object stored by the last ConvertTo call
                ' on this instance is returned.
                Return _BaseValue
            End Function
            ''' <summary>
            ''' Conversion en string
            ''' </summary>
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                Try
                    ' Stored before the Nothing check, so a Nothing value also clears the
                    ' remembered object.
                    _BaseValue = value
                    If value Is Nothing = True Then Return My.Resources.Text.WebElement._0032
                    ' Every non-Nothing value gets the same fixed resource text; its contents are
                    ' not inspected.
                    Return My.Resources.Text.WebElement._0049
                Catch ex As Exception
                End Try
                Return Nothing
            End Function
        End Class

        Public Class TConvToolTip
            Inherits TypeConverter
            ''' <summary>
            ''' Variables Privée
            ''' </summary>
            Private _BaseValue As Object
            ''' <summary>
            ''' Récupération de la valeur depuis string.
            ''' </summary>
            Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
                Return _BaseValue
            End Function
            ''' <summary>
            ''' Conversion en string
            ''' </summary>
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                Try
                    ' Unlike TConvSectionsMedia, the Nothing check comes before storing, so a
                    ' Nothing value leaves the previously remembered object in place.
                    If value Is Nothing = True Then Return My.Resources.Text.WebElement._0032
                    _BaseValue = value
                    ' The tooltip text is read for the culture that Utils.GetPageCultureContext
                    ' derives from the context. A value that is not a ToolTip makes DirectCast
                    ' throw, and the Catch swallows it so the method returns Nothing.
                    Dim sText As String = DirectCast(value, ToolTip).Text.GetValue(Utils.GetPageCultureContext(context))
                    If String.IsNullOrEmpty(sText) Then
                        ConvertTo = My.Resources.Text.WebElement._0032
                    Else
                        ConvertTo = sText
                    End If
                    ' Exit Function returns the text assigned to ConvertTo above; without it,
                    ' control would fall through to Return Nothing.
                    Exit Function
                Catch ex As Exception
                End Try
                Return Nothing
            End Function
        End Class

    End Namespace
End Namespace
