' Models the CSS font group of a style: style, variant and weight enums, a nested font-size object
' and a family string, each editable through property-grid attributes. Every setter compares the
' old and new value and, only on a change, brackets the assignment between the inherited
' OnBeforeUpdate and OnAfterUpdate calls. The same fields are rendered in two ways: ToCssBuilder
' emits one longhand declaration per property, while ToShortCss joins the values that are set into
' a single space-separated shorthand. Dispose releases the size object and resets the rest to
' their empty states.
Imports System.ComponentModel
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.StylesManager.CssItems.Converter

Namespace WebElement.StylesManager.CssItems

    <Serializable()>
    <TypeConverterAttribute(GetType(TConvCssFont))>
    Public Class CssFont
        Inherits CssBaseChildren
        Implements IDisposable


        Private _Style As CssEnum.FontStyle
        Private _Variant As CssEnum.FontVariant
        Private _Weight As CssEnum.FontWeight
        Private _Size As CssFontSize
        Private _Family As String

        Sub New()

        End Sub

        ''' <summary>
        ''' Binds the new font to a style name and owning CssBase through AttachUpdate. The
        ''' parameterless constructor leaves it unbound.
        ''' </summary>
        Sub New(styleName As CssBase.EnuStyleName, ByRef cssBase As CssBase)
            AttachUpdate(styleName, cssBase)
        End Sub

        ''' <summary>
        ''' Disposes the nested size first, then resets each enum to novalue and drops the size and
        ''' family. A later read of Size therefore builds a fresh size object.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _Size IsNot Nothing Then _Size.Dispose()
            _Style = CssEnum.FontStyle.novalue
            _Variant = CssEnum.FontVariant.novalue
            _Weight = CssEnum.FontWeight.novalue
            _Size = Nothing
            _Family = Nothing
        End Sub

        <CategoryAttribute("_Att04")>
        <LocalizableNameAtt("_0048_N")>
        <LocalizableDescrAtt("_0048_D")>
        Public Property Style As CssEnum.FontStyle
            Get
                Return Me._Style
            End Get
            Set(value As CssEnum.FontStyle)
                ' Skipping equal values means that assigning the style it already has raises no
                ' before/after update pair. The other setters in this class follow the same
                ' pattern.
                If Not Equals(_Style, value) Then
                    OnBeforeUpdate()
                    Me._Style = value
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <CategoryAttribute("_Att04")>
        <LocalizableNameAtt("_0049_N")>
        <LocalizableDescrAtt("_0049_D")>
        Public Property Variante As CssEnum.FontVariant
            Get
                Return Me._Variant
            End Get
            Set(value As CssEnum.FontVariant)
                If Not Equals(_Variant, value) Then
                    OnBeforeUpdate()
                    Me._Variant = value
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <CategoryAttribute("_Att04")>
        <LocalizableNameAtt("_0050_N")>
        <LocalizableDescrAtt("_0050_D")>
        Public Property Weight As CssEnum.FontWeight
            Get
                Return Me._Weight
            End Get
            Set(value As CssEnum.FontWeight)
                If Not Equals(_Weight, value) Then
                    OnBeforeUpdate()
                    Me._Weight = value
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <CategoryAttribute("_Att04")>
        <LocalizableNameAtt("_0051_N")>
        <LocalizableDescrAtt("_0051_D")>
        Public Property Size As CssFontSize
            Get
                ' Size is created on first read and bound to this font's style name and CssBase,
                ' so reading it never yields Nothing. ToCssBuilder and ToShortCss both read it, so
                ' rendering also creates it.
                If _Size Is Nothing Then
                    _Size = New CssFontSize(StyleName, CssBase)
                End If
                Return Me._Size
            End Get
            Set(value As CssFontSize)
                ' This is the shared two-argument Equals, so it defers to the size object's own
                ' Equals when both are set and treats two Nothing values as equal.
                If Not Equals(_Size, value) Then
                    OnBeforeUpdate()
                    Me._Size = value
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <CategoryAttribute("_Att04")>
        <LocalizableNameAtt("_0052_N")>
        <LocalizableDescrAtt("_0052_D")>
        <TypeConverterAttribute(GetType(TConvCssFontFamily))>
        Public Property Family As String
            Get
                Return Me._Family
            End Get
            Set(value As String)
                If Not Equals(_Family, value) Then
                    OnBeforeUpdate()
                    Me._Family = value
                    OnAfterUpdate()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Appends five longhand declarations in a fixed order: style, variant, weight, size,
        ''' family. Each one is passed to StylesUtils.ConcatCSSValueBuilder as a property name, a
        ''' converted value and a closing semicolon.
        ''' </summary>
        Public Sub ToCssBuilder(builder As System.Text.StringBuilder)
            StylesUtils.ConcatCSSValueBuilder(builder, "font-style:", CssEnumConverter.FontStyleToCss(Style), ";")
            StylesUtils.ConcatCSSValueBuilder(builder, "font-variant:", CssEnumConverter.FontVariantToCss(Variante), ";")
            StylesUtils.ConcatCSSValueBuilder(builder, "font-weight:", CssEnumConverter.FontWeightToCss(Weight), ";")
            StylesUtils.ConcatCSSValueBuilder(builder, "font-size:", Size.ToCss(), ";")
            StylesUtils.ConcatCSSValueBuilder(builder, "font-family:", Family, ";")
        End Sub

        ''' <summary>
        ''' Wraps ToCssBuilder in a fresh builder so callers get the longhand declarations as one
        ''' string.
        ''' </summary>
        Public Overrides Function ToCss() As String
            Dim builder As New Text.StringBuilder
            ToCssBuilder(builder)
            Return builder.ToString
        End Function

        ''' <summary>
        ''' Builds the shorthand in style, variant, weight, size, family order, skipping enums left
        ''' at novalue and an empty size or family. Each part that is emitted carries a trailing
        ''' space. With only weight and family set, the result is the weight text, a space, the
        ''' family and a final space.
        ''' </summary>
        Public Function ToShortCss() As String
            Dim builder As New Text.StringBuilder
            If Style <> CssEnum.FontStyle.novalue Then
                builder.Append(CssEnumConverter.FontStyleToCss(Style))
                builder.Append(" ")
            End If
            If Variante <> CssEnum.FontVariant.novalue Then
                builder.Append(CssEnumConverter.FontVariantToCss(Variante))
                builder.Append(" ")
            End If
            If Weight <> CssEnum.FontWeight.novalue Then
                builder.Append(CssEnumConverter.FontWeightToCss(Weight))
                builder.Append(" ")
            End If
            ' Size is rendered once, so the same string is both tested for emptiness and appended.
            Dim s = Size.ToCss
            If Not String.IsNullOrEmpty(s) Then
                builder.Append(s)
                builder.Append(" ")
            End If
            If Not String.IsNullOrEmpty(Family) Then
                builder.Append(Family)
                builder.Append(" ")
            End If
            Return builder.ToString
        End Function

        Public Overrides Sub SetCss(value As String)
        End Sub


    End Class

End Namespace
