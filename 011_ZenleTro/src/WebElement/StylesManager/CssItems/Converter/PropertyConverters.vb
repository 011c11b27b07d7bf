' Turns CSS enum values into localized display text for property editing, and holds a set of
' shared converter instances. Each TConvCssEnum class passes its enum type to EnumConverter and
' overrides only ConvertTo, mapping known members to resource strings. ConvertFrom and the list of
' standard values are left to EnumConverter. SharedConverter creates one instance of each listed
' CSS converter when the class is first used, so code such as CssColor.ToCss and SetCss can reuse
' them instead of creating converters.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils.Svg
Imports odtReader
Imports zenleTro.Dialog
Imports zenleTro.Forms
Imports zenleTro.ODT.UI
Imports zenleTro.ODT
Imports zenleTro.Tools

Namespace WebElement.StylesManager.CssItems.Converter

    Public Class TConvCssEnumBackgroundSize
        Inherits EnumConverter

        Public Sub New()
            MyBase.New(GetType(CssEnum.BGSize))
        End Sub

        ''' <summary>
        ''' destinationType is never checked, so every call returns a string. Cover and contain get
        ''' their localized labels. Any other BGSize member, or a value of another type including
        ''' Nothing, gives an empty string.
        ''' </summary>
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            If Not TypeOf value Is CssEnum.BGSize Then
                Return ""
            End If

            Select Case CType(value, CssEnum.BGSize)

                Case CssEnum.BGSize.cover
                    Return My.Resources.Text.Style._0117

                Case CssEnum.BGSize.contain
                    Return My.Resources.Text.Style._0118

            End Select

            Return ""

        End Function

    End Class

    Public Class TConvCssEnumBorderCollapse
        Inherits EnumConverter

        Public Sub New()
            MyBase.New(GetType(CssEnum.BorderCollapse))
        End Sub

        ''' <summary>
        ''' Follows the same pattern as the background-size converter: collapse and separate map to
        ''' resource labels, and anything else, including a value that is not a BorderCollapse,
        ''' gives an empty string.
        ''' </summary>
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            If Not TypeOf value Is CssEnum.BorderCollapse Then
                Return ""
            End If

            Select Case CType(value, CssEnum.BorderCollapse)

                Case CssEnum.BorderCollapse.collapse
                    Return My.Resources.Text.Style._0112

                Case CssEnum.BorderCollapse.separate
                    Return My.Resources.Text.Style._0113

            End Select

            Return ""

        End Function

    End Class


    Public Class TConvCssEnumFontSize
        Inherits EnumConverter

        Public Sub New()
            MyBase.New(GetType(CssEnum.FontSize))
        End Sub

        ''' <summary>
        ''' Handles the six sizes from xsmall to xxlarge. A FontSize member outside these six, or a
        ''' value that is not a FontSize, is shown as an empty string.
        ''' </summary>
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

            If Not TypeOf value Is CssEnum.FontSize Then
                Return ""
            End If

            Select Case CType(value, CssEnum.FontSize)

                Case CssEnum.FontSize.xsmall
                    Return My.Resources.Text.Style._0045

                Case CssEnum.FontSize.small
                    Return My.Resources.Text.Style._0046

                Case CssEnum.FontSize.medium
                    Return My.Resources.Text.Style._0047

                Case CssEnum.FontSize.large
                    Return My.Resources.Text.Style._0048

                Case CssEnum.FontSize.xlarge
                    Return My.Resources.Text.Style._0049

                Case CssEnum.FontSize.xxlarge
                    Return My.Resources.Text.Style._0050

            End Select

            Return ""

        End Function


    End Class

    Public Class TConvCssEnumInset
        Inherits EnumConverter

        Public Sub New()
            MyBase.New(GetType(CssEnum.Inset))
        End Sub

        ''' <summary>
        ''' Maps no and inset to their labels. Because the result ignores destinationType, a caller
        ''' asking for a non-string type still receives a string.
        ''' </summary>
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object

            If Not TypeOf value Is CssEnum.Inset Then
                Return ""
            End If

            Select Case CType(value, CssEnum.Inset)

                Case CssEnum.Inset.no
                    Return My.Resources.Text.Style._0110

                Case CssEnum.Inset.inset
                    Return My.Resources.Text.Style._0111

            End Select

            Return ""

        End Function

    End Class


    ''' <summary>
    ''' The shared fields are all created in the type initializer on the first access to
    ''' SharedConverter. Every caller then uses those same instances, so any state a converter keeps
    ''' is seen by all of them.
    ''' </summary>
    Public Class SharedConverter

        Public Shared TConvCssBackground As TConvCssBackground = New TConvCssBackground()
        Public Shared TConvCssBorder As TConvCssBorder = New TConvCssBorder()
        Public Shared TConvCssColor As TConvCssColor = New TConvCssColor()
        Public Shared TConvCssFont As TConvCssFont = New TConvCssFont()
        Public Shared TConvCssFontFamily As TConvCssFontFamily = New TConvCssFontFamily()
        Public Shared TConvCssPosition As TConvCssPosition = New TConvCssPosition()
        Public Shared TConvCssSpacing As TConvCssSpacing = New TConvCssSpacing()
        Public Shared TConvCssUnit As TConvCssUnit = New TConvCssUnit()
        Public Shared TConvCssFontSize As TConvCssFontSize = New TConvCssFontSize()
        Public Shared TConvCssBoxShadow As TConvCssBoxShadow = New TConvCssBoxShadow()
        Public Shared TConvCssTextShadow As TConvCssTextShadow = New TConvCssTextShadow()
        Public Shared TConvCssEnumInset As TConvCssEnumInset = New TConvCssEnumInset()
        Public Shared TConvCssBorderRadius As TConvCssBorderRadius = New TConvCssBorderRadius()
        Public Shared TConvCssDegree As TConvCssDegree = New TConvCssDegree()
        Public Shared TConvCssRotation As TConvCssRotation = New TConvCssRotation()
        ''' <summary>
        ''' TConvCssBackgroundSize here is a different class from TConvCssEnumBackgroundSize above.
        ''' Of the enum converters declared in this file, only TConvCssEnumInset has an instance
        ''' here.
        ''' </summary>
        Public Shared TConvCssBackgroundSize As TConvCssBackgroundSize = New TConvCssBackgroundSize()
        ''' <summary>
        ''' This is the instance CssColor uses for ToCss and SetCss; CssColor also names the same
        ''' converter type in its TypeConverter attribute.
        ''' </summary>
        Public Shared TConvCssColor2 As TConvCssColor2 = New TConvCssColor2()

    End Class


End Namespace
