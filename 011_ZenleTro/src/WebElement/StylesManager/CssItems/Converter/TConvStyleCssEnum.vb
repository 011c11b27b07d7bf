' Enum converters that show CSS keyword enums as localized display text in a property grid,
' choosing one resource string per enum member. Only ConvertTo is overridden, so reading text back
' falls to EnumConverter for the enum type given to the base constructor. Values not listed give
' an empty string, except for units, which fall back to the base conversion.
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.ComponentModel.Design

Namespace WebElement.StylesManager.CssItems.Converter
''' <summary>
''' The enum type passed to the base constructor is what EnumConverter uses for standard values and
''' parsing.
''' </summary>
Public Class TConvCssEnumTextTransform
    Inherits EnumConverter
    Public Sub New()
        MyBase.New(GetType(CssEnum.TextTransform))
    End Sub
    Public Overrides Function ConvertTo(context As ComponentModel.ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object
        ' The text is chosen from the value alone, one resource string per member.
        Select Case CType(value, CssEnum.TextTransform)
            Case CssEnum.TextTransform.capitalize : Return My.Resources.Text.Style._0085
            Case CssEnum.TextTransform.lowercase : Return My.Resources.Text.Style._0086
            Case CssEnum.TextTransform.none : Return My.Resources.Text.Style._0041
            Case CssEnum.TextTransform.uppercase : Return My.Resources.Text.Style._0087
            Case Else : Return ""
        End Select
    End Function
End Class
Public Class TConvCssEnumUnit
    Inherits EnumConverter
    Public Sub New()
        MyBase.New(GetType(CssEnum.Unit))
    End Sub
    ''' <summary>
    ''' The cases cover the named units plus None, each with its own resource string.
    ''' </summary>
    Public Overrides Function ConvertTo(context As ComponentModel.ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object
        Select Case CType(value, CssEnum.Unit)
            Case CssEnum.Unit._em : Return My.Resources.Text.Style._0088
            Case CssEnum.Unit.None : Return My.Resources.Text.Style._0089
            Case CssEnum.Unit._mm : Return My.Resources.Text.Style._0090
            Case CssEnum.Unit._in : Return My.Resources.Text.Style._0091
            Case CssEnum.Unit._px : Return My.Resources.Text.Style._0092
            Case CssEnum.Unit._pc : Return My.Resources.Text.Style._0093
            Case CssEnum.Unit._pt : Return My.Resources.Text.Style._0094
            Case CssEnum.Unit._cm : Return My.Resources.Text.Style._0095
            Case CssEnum.Unit._ex : Return My.Resources.Text.Style._0096
            ' Unlike the other converters here, an unlisted unit goes to EnumConverter, which
            ' writes a name rather than an empty string.
            Case Else : Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Select
    End Function
End Class
Public Class TConvCssEnumVerticalAlign
    Inherits EnumConverter
    Public Sub New()
        MyBase.New(GetType(CssEnum.VerticalAlign))
    End Sub
    ''' <summary>
    ''' Each of the eight alignment members, including text_bottom and text_top, has its own
    ''' resource text.
    ''' </summary>
    Public Overrides Function ConvertTo(context As ComponentModel.ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object
        Select Case CType(value, CssEnum.VerticalAlign)
            Case CssEnum.VerticalAlign.baseline : Return My.Resources.Text.Style._0097
            Case CssEnum.VerticalAlign.bottom : Return My.Resources.Text.Style._0098
            Case CssEnum.VerticalAlign.middle : Return My.Resources.Text.Style._0099
            Case CssEnum.VerticalAlign.sub : Return My.Resources.Text.Style._0100
            Case CssEnum.VerticalAlign.super : Return My.Resources.Text.Style._0101
            Case CssEnum.VerticalAlign.text_bottom : Return My.Resources.Text.Style._0102
            Case CssEnum.VerticalAlign.text_top : Return My.Resources.Text.Style._0103
            Case CssEnum.VerticalAlign.top : Return My.Resources.Text.Style._0104
            Case Else : Return ""
        End Select
    End Function
End Class
Public Class TConvCssEnumVisibility
    Inherits EnumConverter
    Public Sub New()
        MyBase.New(GetType(CssEnum.Visibility))
    End Sub
    ''' <summary>
    ''' Only hidden and visible have display text; any other value shows as empty.
    ''' </summary>
    Public Overrides Function ConvertTo(context As ComponentModel.ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object
        Select Case CType(value, CssEnum.Visibility)
            Case CssEnum.Visibility.hidden : Return My.Resources.Text.Style._0105
            Case CssEnum.Visibility.visible : Return My.Resources.Text.Style._0106
            Case Else : Return ""
        End Select
    End Function
End Class
Public Class TConvCssEnumWhiteSpace
    Inherits EnumConverter
    Public Sub New()
        MyBase.New(GetType(CssEnum.WhiteSpace))
    End Sub
    ''' <summary>
    ''' normal, pre and nowrap each map to one resource string, and anything else is empty.
    ''' </summary>
    Public Overrides Function ConvertTo(context As ComponentModel.ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object
        Select Case CType(value, CssEnum.WhiteSpace)
            Case CssEnum.WhiteSpace.normal : Return My.Resources.Text.Style._0107
            Case CssEnum.WhiteSpace.pre : Return My.Resources.Text.Style._0108
            Case CssEnum.WhiteSpace.nowrap : Return My.Resources.Text.Style._0109
            Case Else : Return ""
        End Select
    End Function
End Class
End Namespace
