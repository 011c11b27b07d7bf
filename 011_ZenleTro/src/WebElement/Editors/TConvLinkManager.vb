' Converters for link and page properties turn values into one line of display text.
' TConvServerSiteScripting and TConvVisiblePerLanguage return fixed text. TConvLinkFile,
' TConvLinkTarget and TConvHTML remember the last value passed to ConvertTo and return it from
' ConvertFrom without reading the text, so ConvertTo has to run first on the same instance.
' TConvLocalizableString is the only one that writes edited text back, storing it into the
' remembered LocalizableString for the current page culture.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Page
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.Editors.Common
Imports zenleTro.WebElement.Editors.Internal
Imports zenleTro.WebElement.Internal

Namespace WebElement.Editors
    Namespace Converter
        Public Class TConvServerSiteScripting
            Inherits EnumConverter
            Public Sub New()
                MyBase.New(GetType(EnuServerSiteScripting))
            End Sub
            ''' <summary>
            ''' Every value outside Php, Asp and Aspx, including any number with no member, shows as
            ''' HTM. Unlike the other enum converters, this one never calls the base converter.
            ''' </summary>
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                Select Case CType(value, EnuServerSiteScripting)
                    Case EnuServerSiteScripting.Php : Return "PHP"
                    Case EnuServerSiteScripting.Asp : Return "ASP"
                    Case EnuServerSiteScripting.Aspx : Return "ASP.NET"
                    Case Else : Return "HTM"
                End Select
            End Function
        End Class

        Public Class TConvVisiblePerLanguage
            Inherits TypeConverter
            ''' <summary>
            ''' The value is ignored and the same resource text is always returned. ConvertFrom is
            ''' not overridden, so conversion back is left to TypeConverter.
            ''' </summary>
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                Return My.Resources.Text.WebElement._0048
            End Function
        End Class

        Public Class TConvLinkFile
            Inherits TypeConverter
            ''' <summary>
            ''' Variables Privée
            ''' </summary>
            Private _BaseValue As Object
            Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
                Return _BaseValue
            End Function
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                Try
                    If value Is Nothing = True Then Return My.Resources.Text.WebElement._0032
                    _BaseValue = value
                    ' The link text comes from Link.GetLink for the culture given by
                    ' Utils.GetPageCultureContext. An empty result shows the placeholder used for
                    ' Nothing, and a cast or lookup failure is caught and yields Nothing.
                    Dim sNameFic As String = DirectCast(value, LinksManager.Link).GetLink(Utils.GetPageCultureContext(context))
                    If String.IsNullOrEmpty(sNameFic) Then
                        ConvertTo = My.Resources.Text.WebElement._0032
                    Else
                        ConvertTo = sNameFic
                    End If
                    Exit Function
                Catch ex As Exception
                End Try
                Return Nothing
            End Function
        End Class

        Public Class TConvLinkTarget
            Inherits TypeConverter
            ''' <summary>
            ''' Variables Privée
            ''' </summary>
            Private _BaseValue As Object
            Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
                Return _BaseValue
            End Function
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                If value Is Nothing = True Then Return My.Resources.Text.WebElement._0032
                _BaseValue = value
                ' Only the exact strings _blank and _popup get their own text; any other target,
                ' including an empty one, falls to Case Else.
                Select Case DirectCast(value, LinkTarget).Target
                    Case "_blank" : Return My.Resources.Text.WebElement._0034
                    Case "_popup" : Return My.Resources.Text.WebElement._0035
                    Case Else : Return My.Resources.Text.WebElement._0036
                End Select
            End Function
        End Class

        ' This is the Converter class for the HTML property
        Public Class TConvHTML
            Inherits TypeConverter
            ''' <summary>
            ''' Variables Privée
            ''' </summary>
            Private _BaseHtmlBlock As WebElement.DataType.HtmlBlock
            Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
                Return _BaseHtmlBlock
            End Function

            ''' <summary>
            ''' Always returns the same text whatever the block holds. The DirectCast accepts
            ''' Nothing, which is then what ConvertFrom hands back, but it throws for any other
            ''' type.
            ''' </summary>
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                _BaseHtmlBlock = DirectCast(value, WebElement.DataType.HtmlBlock)
                Return My.Resources.Text.WebElement._0033
            End Function

        End Class

        Public Class TConvLocalizableString
            Inherits StringConverter
            ''' <summary>
            ''' Variables Privée
            ''' </summary>
            Private _BaseLocalizableString As WebElement.DataType.LocalizableString
            ''' <summary>
            ''' Only string input is written back. SetValue is called, for the current page culture,
            ''' on the LocalizableString remembered by the last ConvertTo, and Serialization.Clone
            ''' of it is returned rather than the remembered instance itself. This needs ConvertTo
            ''' to have run first, otherwise the field is Nothing; non-string input goes to
            ''' StringConverter.
            ''' </summary>
            Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
                If TypeOf value Is String Then
                    _BaseLocalizableString.SetValue(CStr(value), Utils.GetPageCultureContext(context))
                    Return Serialization.Clone(_BaseLocalizableString)
                End If
                Return MyBase.ConvertFrom(context, culture, value)
            End Function

            ''' <summary>
            ''' Remembers the LocalizableString and shows only the text stored for the culture from
            ''' Utils.GetPageCultureContext. Other value types are formatted by StringConverter.
            ''' </summary>
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                If TypeOf value Is WebElement.DataType.LocalizableString Then
                    _BaseLocalizableString = DirectCast(value, WebElement.DataType.LocalizableString)
                    Return _BaseLocalizableString.GetValue(Utils.GetPageCultureContext(context))
                End If
                Return MyBase.ConvertTo(context, culture, value, destinationType)
            End Function

        End Class

    End Namespace
End Namespace
