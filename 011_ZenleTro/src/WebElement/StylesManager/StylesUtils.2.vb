' Two classes live here: a small holder of three selector and CSS strings, and StylesLinks, which
' keeps the style of a link in four states (Normal, Over, Active, Visited). Each state has a
' color, a font and a text decoration. CSS text passed to the constructor is parsed into these
' properties. Every property setter raises the _IsUpdated flag. ToCss uses that flag to rebuild
' all four CSS strings at once, caches them in non-serialized fields, and returns the one asked
' for.
Imports System.Text
Imports ZenleTro.WebElement.StylesManager.CssItems

Namespace WebElement.StylesManager

    ''' <summary>
    ''' Holds three strings fixed by the constructor. The properties are Friend, so only code in the
    ''' same assembly can read or replace them.
    ''' </summary>
    Public Class StylesJsCssBlock

        ''' <summary>
        ''' The constructor writes the auto-property backing fields directly; no parsing or checking
        ''' is done on the three strings.
        ''' </summary>
        Sub New(ByVal SelectorAdd As String, ByVal SelectorTest As String, ByVal CssValue As String)
            _SelectorAdd = SelectorAdd
            _SelectorTest = SelectorTest
            _CssValue = CssValue
        End Sub

        Friend Property SelectorAdd As String
        Friend Property SelectorTest As String
        Friend Property CssValue As String

    End Class

    ''' <summary>
    ''' Link styling for four states, each built from the same trio of color, font and text
    ''' decoration. Properties carry localized category, name and description attributes so the four
    ''' states group separately in a property grid.
    ''' </summary>
    <Serializable()> Public Class StylesLinks
        Implements Common.IUpdated

#Region " Fields "
        ''' <summary>
        ''' The last generated CSS per state, filled only by ToCss. NonSerialized keeps generated
        ''' text out of the serialized form; only the style fields below are stored.
        ''' </summary>
        <NonSerialized()> Private _NormalToCssCache As String
        <NonSerialized()> Private _OverToCssCache As String
        <NonSerialized()> Private _ActiveToCssCache As String
        <NonSerialized()> Private _VisitedToCssCache As String
        ''' <summary>
        ''' Dirty flag. It starts True so the first ToCss call builds the caches, and every property
        ''' setter sets it True again.
        ''' </summary>
        <NonSerialized()> Private _IsUpdated As Boolean = True

        'Normal
        Private _NormalColor As Color
        ''' <summary>
        ''' Each font field stays Nothing until its property getter creates one, so code inside the
        ''' class should read fonts through the properties, not the fields.
        ''' </summary>
        Private _NormalFont As CssFont
        Private _NormalTextDecoration As CssEnum.TextDecoration
        'Over
        Private _OverColor As Color
        Private _OverFont As CssFont
        Private _OverTextDecoration As CssEnum.TextDecoration
        'Active
        Private _ActiveColor As Color
        Private _ActiveFont As CssFont
        Private _ActiveTextDecoration As CssEnum.TextDecoration
        'Visted
        Private _VisitedColor As Color
        Private _VisitedFont As CssFont
        Private _VisitedTextDecoration As CssEnum.TextDecoration
#End Region

#Region " Constructors "
        ''' <summary>
        ''' Leaves every color as Color.Empty, every font Nothing and every decoration at the enum's
        ''' zero value until properties are set.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Each string is parsed only into its own state's properties, so the call order does not
        ''' change the result. A Nothing or empty argument leaves that state at its defaults.
        ''' </summary>
        Public Sub New(ByVal NormalCss As String, ByVal OverCss As String, ByVal ActiveCss As String, ByVal VisitedCss As String)
            NormalFromCss(NormalCss)
            OverFromCss(OverCss)
            ActiveFromCss(ActiveCss)
            VisitedFromCss(VisitedCss)
        End Sub

#End Region

#Region " Property "
        'IsUpdated
        Friend Property IsUpdated() As Boolean Implements Common.IUpdated.IsUpdated
            Get
                ' Friend access lets ToCss clear the flag after rebuilding the caches; callers
                ' outside the assembly cannot reset it.
                Return _IsUpdated
            End Get
            Set(ByVal value As Boolean)
                _IsUpdated = value
            End Set
        End Property
#End Region

#Region " Normal "
        ''' <summary>
        ''' TConvCssColor handles conversion of this color for editing. The setter marks the caches
        ''' stale, so the next ToCss regenerates every state.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att08")> _
        <Common.LocalizableNameAtt("_0007_N")> _
        <Common.LocalizableDescrAtt("_0007_D")> _
        <ComponentModel.TypeConverter(GetType(Converter.TConvCssColor))> _
        Public Property NormalColor() As System.Drawing.Color
            Get
                Return _NormalColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                _NormalColor = value
                _IsUpdated = True
            End Set
        End Property

        ''' <summary>
        ''' The getter never returns Nothing: it creates a CssFont bound to this instance on first
        ''' read. Setting members of the returned font, as the CSS parsers do, does not pass through
        ''' this setter.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att08")> _
        <Common.LocalizableNameAtt("_0009_N")> _
        <Common.LocalizableDescrAtt("_0009_D")> _
        <System.ComponentModel.ReadOnly(True)> _
        Public Property NormalFont() As CssFont
            Get
                If (_NormalFont Is Nothing) Then _NormalFont = New CssFont(Me)
                Return (_NormalFont)
            End Get
            Set(ByVal value As CssFont)
                _NormalFont = value
                _IsUpdated = True
            End Set
        End Property

        ''' <summary>
        ''' The setter marks the caches stale. The value is turned into CSS text by
        ''' CssEnumConverter.TextDecorationToCss when ToCss rebuilds.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att08")> _
        <Common.LocalizableNameAtt("_0014_N")> _
        <Common.LocalizableDescrAtt("_0014_D")> _
        Public Property NormalTextDecoration() As CssEnum.TextDecoration
            Get
                Return _NormalTextDecoration
            End Get
            Set(ByVal value As CssEnum.TextDecoration)
                _NormalTextDecoration = value
                _IsUpdated = True
            End Set
        End Property
#End Region

#Region " Over "
        ''' <summary>
        ''' Same pattern as NormalColor, but grouped under the Over category.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att11")> _
        <Common.LocalizableNameAtt("_0007_N")> _
        <Common.LocalizableDescrAtt("_0007_D")> _
        <ComponentModel.TypeConverter(GetType(Converter.TConvCssColor))> _
        Public Property OverColor() As System.Drawing.Color
            Get
                Return _OverColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                _OverColor = value
                _IsUpdated = True
            End Set
        End Property

        ''' <summary>
        ''' Created on first read, like NormalFont, so OverFromCss can write Style or Size without a
        ''' null check.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att11")> _
        <Common.LocalizableNameAtt("_0009_N")> _
        <Common.LocalizableDescrAtt("_0009_D")> _
        <System.ComponentModel.ReadOnly(True)> _
        Public Property OverFont() As CssFont
            Get
                If (_OverFont Is Nothing) Then _OverFont = New CssFont(Me)
                Return (_OverFont)
            End Get
            Set(ByVal value As CssFont)
                _OverFont = value
                _IsUpdated = True
            End Set
        End Property

        ''' <summary>
        ''' Changing it invalidates all four cached strings, not just the Over one.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att11")> _
        <Common.LocalizableNameAtt("_0014_N")> _
        <Common.LocalizableDescrAtt("_0014_D")> _
        Public Property OverTextDecoration() As CssEnum.TextDecoration
            Get
                Return _OverTextDecoration
            End Get
            Set(ByVal value As CssEnum.TextDecoration)
                _OverTextDecoration = value
                _IsUpdated = True
            End Set
        End Property
#End Region

#Region " Active "
        ''' <summary>
        ''' Same pattern as NormalColor, but for the Active state.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att09")> _
        <Common.LocalizableNameAtt("_0007_N")> _
        <Common.LocalizableDescrAtt("_0007_D")> _
        <ComponentModel.TypeConverter(GetType(Converter.TConvCssColor))> _
        Public Property ActiveColor() As System.Drawing.Color
            Get
                Return _ActiveColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                _ActiveColor = value
                _IsUpdated = True
            End Set
        End Property

        ''' <summary>
        ''' Created on first read and bound to this instance, like the other state fonts.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att09")> _
        <Common.LocalizableNameAtt("_0009_N")> _
        <Common.LocalizableDescrAtt("_0009_D")> _
        <System.ComponentModel.ReadOnly(True)> _
        Public Property ActiveFont() As CssFont
            Get
                If (_ActiveFont Is Nothing) Then _ActiveFont = New CssFont(Me)
                Return (_ActiveFont)
            End Get
            Set(ByVal value As CssFont)
                _ActiveFont = value
                _IsUpdated = True
            End Set
        End Property

        ''' <summary>
        ''' The setter marks the caches stale so the next ToCss rebuilds every state.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att09")> _
        <Common.LocalizableNameAtt("_0014_N")> _
        <Common.LocalizableDescrAtt("_0014_D")> _
        Public Property ActiveTextDecoration() As CssEnum.TextDecoration
            Get
                Return _ActiveTextDecoration
            End Get
            Set(ByVal value As CssEnum.TextDecoration)
                _ActiveTextDecoration = value
                _IsUpdated = True
            End Set
        End Property
#End Region

#Region " Visited "
        ''' <summary>
        ''' Left as Color.Empty, this color is replaced by NormalColor when VisitedToCss writes the
        ''' CSS.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att10")> _
        <Common.LocalizableNameAtt("_0007_N")> _
        <Common.LocalizableDescrAtt("_0007_D")> _
        <ComponentModel.TypeConverter(GetType(Converter.TConvCssColor))> _
        Public Property VisitedColor() As System.Drawing.Color
            Get
                Return _VisitedColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                _VisitedColor = value
                _IsUpdated = True
            End Set
        End Property

        ''' <summary>
        ''' Created on first read, like the other state fonts; there is no fallback to the Normal
        ''' font.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att10")> _
        <Common.LocalizableNameAtt("_0009_N")> _
        <Common.LocalizableDescrAtt("_0009_D")> _
        <System.ComponentModel.ReadOnly(True)> _
        Public Property VisitedFont() As CssFont
            Get
                If (_VisitedFont Is Nothing) Then _VisitedFont = New CssFont(Me)
                Return (_VisitedFont)
            End Get
            Set(ByVal value As CssFont)
                _VisitedFont = value
                _IsUpdated = True
            End Set
        End Property

        ''' <summary>
        ''' The setter marks the caches stale so the next ToCss rebuilds every state.
        ''' </summary>
        <Common.LocalizableCatAtt("_Att10")> _
        <Common.LocalizableNameAtt("_0014_N")> _
        <Common.LocalizableDescrAtt("_0014_D")> _
        Public Property VisitedTextDecoration() As CssEnum.TextDecoration
            Get
                Return _VisitedTextDecoration
            End Get
            Set(ByVal value As CssEnum.TextDecoration)
                _VisitedTextDecoration = value
                _IsUpdated = True
            End Set
        End Property
#End Region

#Region " Css Convert "
        ''' <summary>
        ''' Parses declarations of the form key:value;key:value. Example: "color: #FF0000;
        ''' font-weight: bold;" splits into "color: #FF0000", " font-weight: bold" and "". The last
        ''' item has no colon and is skipped; the others give keys "color" and "font-weight" after
        ''' Trim. Only the text between the first and second colon is kept, so a value containing a
        ''' colon is cut there. Keys are matched without regard to case, values are passed on as
        ''' written, and unknown keys are ignored.
        ''' </summary>
        Private Sub NormalFromCss(ByVal Css As String)
            If String.IsNullOrEmpty(Css) Then Return
            Dim BlockElements() As String = Css.Split(";")
            For Each MyElement As String In BlockElements
                Dim KeyValue() As String = MyElement.Split(":")
                If KeyValue.Length >= 2 Then
                    ' This check runs before Trim, so a key of only spaces passes it but then
                    ' matches no case. Or evaluates both sides, which is harmless because the
                    ' array has at least two items here.
                    If String.IsNullOrEmpty(KeyValue(0)) Or String.IsNullOrEmpty(KeyValue(1)) Then Continue For
                    Dim MyKey As String = KeyValue(0).Trim
                    Dim MyValue As String = KeyValue(1).Trim

                    Select Case MyKey.ToLower()
                        ' ColorTranslator.FromHtml accepts names and #RRGGBB text. Text it cannot
                        ' read raises an exception, which leaves the constructor.
                        Case "color" : NormalColor = System.Drawing.ColorTranslator.FromHtml(MyValue)
                        Case "font-style" : NormalFont.Style = CssEnumConverter.FontStyleFromCss(MyValue)
                        Case "font-variant" : NormalFont.Variante = CssEnumConverter.FontVariantFromCss(MyValue)
                        Case "font-weight" : NormalFont.Weight = CssEnumConverter.FontWeightFromCss(MyValue)
                        ' Size is changed in place through SetCss rather than replaced. Reading
                        ' NormalFont creates the font first if it is still Nothing.
                        Case "font-size" : NormalFont.Size.SetCss(MyValue)
                        Case "font-family" : NormalFont.Family = MyValue
                        Case "text-decoration" : NormalTextDecoration = CssEnumConverter.TextDecorationFromCss(MyValue)
                    End Select
                End If
            Next
        End Sub

        ''' <summary>
        ''' Same parsing as NormalFromCss, writing only the Over properties.
        ''' </summary>
        Private Sub OverFromCss(ByVal Css As String)
            If String.IsNullOrEmpty(Css) Then Return
            Dim BlockElements() As String = Css.Split(";")
            For Each MyElement As String In BlockElements
                Dim KeyValue() As String = MyElement.Split(":")
                If KeyValue.Length >= 2 Then
                    If String.IsNullOrEmpty(KeyValue(0)) Or String.IsNullOrEmpty(KeyValue(1)) Then Continue For
                    Dim MyKey As String = KeyValue(0).Trim
                    Dim MyValue As String = KeyValue(1).Trim

                    Select Case MyKey.ToLower()
                        Case "color" : OverColor = System.Drawing.ColorTranslator.FromHtml(MyValue)
                        Case "font-style" : OverFont.Style = CssEnumConverter.FontStyleFromCss(MyValue)
                        Case "font-variant" : OverFont.Variante = CssEnumConverter.FontVariantFromCss(MyValue)
                        Case "font-weight" : OverFont.Weight = CssEnumConverter.FontWeightFromCss(MyValue)
                        Case "font-size" : OverFont.Size.SetCss(MyValue)
                        Case "font-family" : OverFont.Family = MyValue
                        Case "text-decoration" : OverTextDecoration = CssEnumConverter.TextDecorationFromCss(MyValue)
                    End Select
                End If
            Next
        End Sub

        ''' <summary>
        ''' Same parsing as NormalFromCss, writing only the Active properties.
        ''' </summary>
        Private Sub ActiveFromCss(ByVal Css As String)
            If String.IsNullOrEmpty(Css) Then Return
            Dim BlockElements() As String = Css.Split(";")
            For Each MyElement As String In BlockElements
                Dim KeyValue() As String = MyElement.Split(":")
                If KeyValue.Length >= 2 Then
                    If String.IsNullOrEmpty(KeyValue(0)) Or String.IsNullOrEmpty(KeyValue(1)) Then Continue For
                    Dim MyKey As String = KeyValue(0).Trim
                    Dim MyValue As String = KeyValue(1).Trim

                    Select Case MyKey.ToLower()
                        Case "color" : ActiveColor = System.Drawing.ColorTranslator.FromHtml(MyValue)
                        Case "font-style" : ActiveFont.Style = CssEnumConverter.FontStyleFromCss(MyValue)
                        Case "font-variant" : ActiveFont.Variante = CssEnumConverter.FontVariantFromCss(MyValue)
                        Case "font-weight" : ActiveFont.Weight = CssEnumConverter.FontWeightFromCss(MyValue)
                        Case "font-size" : ActiveFont.Size.SetCss(MyValue)
                        Case "font-family" : ActiveFont.Family = MyValue
                        Case "text-decoration" : ActiveTextDecoration = CssEnumConverter.TextDecorationFromCss(MyValue)
                    End Select
                End If
            Next
        End Sub

        ''' <summary>
        ''' Same parsing as NormalFromCss, writing only the Visited properties. A missing color key
        ''' leaves VisitedColor empty so the Normal color is used on output.
        ''' </summary>
        Private Sub VisitedFromCss(ByVal Css As String)
            If String.IsNullOrEmpty(Css) Then Return
            Dim BlockElements() As String = Css.Split(";")
            For Each MyElement As String In BlockElements
                Dim KeyValue() As String = MyElement.Split(":")
                If KeyValue.Length >= 2 Then
                    If String.IsNullOrEmpty(KeyValue(0)) Or String.IsNullOrEmpty(KeyValue(1)) Then Continue For
                    Dim MyKey As String = KeyValue(0).Trim
                    Dim MyValue As String = KeyValue(1).Trim

                    Select Case MyKey.ToLower()
                        Case "color" : VisitedColor = System.Drawing.ColorTranslator.FromHtml(MyValue)
                        Case "font-style" : VisitedFont.Style = CssEnumConverter.FontStyleFromCss(MyValue)
                        Case "font-variant" : VisitedFont.Variante = CssEnumConverter.FontVariantFromCss(MyValue)
                        Case "font-weight" : VisitedFont.Weight = CssEnumConverter.FontWeightFromCss(MyValue)
                        Case "font-size" : VisitedFont.Size.SetCss(MyValue)
                        Case "font-family" : VisitedFont.Family = MyValue
                        Case "text-decoration" : VisitedTextDecoration = CssEnumConverter.TextDecorationFromCss(MyValue)
                    End Select
                End If
            Next
        End Sub

        ''' <summary>
        ''' Selects which cached string ToCss returns. Values run from 0 (Normal) to 3 (Visited) in
        ''' a Short.
        ''' </summary>
        Public Enum EnuLinksType As Short
            Normal
            Over
            Active
            Visited
        End Enum

        ''' <summary>
        ''' A stale flag makes ToCss rebuild all four caches, whichever state was requested, then
        ''' clear the flag. Later calls return the stored strings until any setter sets the flag
        ''' again. Rebuild order does not matter because each builder reads properties, not other
        ''' caches.
        ''' </summary>
        Friend Function ToCss(ByVal LinksType As EnuLinksType) As String
            If IsUpdated Then
                _NormalToCssCache = NormalToCss()
                _ActiveToCssCache = ActiveToCss()
                _OverToCssCache = OverToCss()
                _VisitedToCssCache = VisitedToCss()
                IsUpdated = False
            End If
            Select Case LinksType
                Case EnuLinksType.Active : Return (_ActiveToCssCache)
                Case EnuLinksType.Normal : Return (_NormalToCssCache)
                Case EnuLinksType.Over : Return (_OverToCssCache)
                Case EnuLinksType.Visited : Return (_VisitedToCssCache)
                ' A Short cast to the enum outside 0 to 3 lands here and produces no CSS.
                Case Else : Return (String.Empty)
            End Select
        End Function

        ''' <summary>
        ''' Writes a fixed sequence of seven declarations: color, font-style, font-variant,
        ''' font-weight, font-size, font-family and text-decoration. Each is formed by
        ''' StylesUtils.ConcatCSSValue from a property name, a value and ";". Fonts are read through
        ''' the properties, so a missing font is created with its defaults before being written.
        ''' </summary>
        Private Function NormalToCss() As String
            Dim MyStringBuilder As New StringBuilder()
            ' ColorTranslator.ToHtml gives a known-color name or #RRGGBB text, and an empty string
            ' for Color.Empty, so an unset color still reaches ConcatCSSValue as empty text.
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("color:", System.Drawing.ColorTranslator.ToHtml(NormalColor), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-style:", CssEnumConverter.FontStyleToCss(NormalFont.Style), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-variant:", CssEnumConverter.FontVariantToCss(NormalFont.Variante), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-weight:", CssEnumConverter.FontWeightToCss(NormalFont.Weight), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-size:", NormalFont.Size.ToCss(), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-family:", NormalFont.Family, ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("text-decoration:", CssEnumConverter.TextDecorationToCss(NormalTextDecoration), ";"))
            Return (MyStringBuilder.ToString())
        End Function

        ''' <summary>
        ''' Same sequence as NormalToCss, built from the Over properties.
        ''' </summary>
        Private Function OverToCss() As String
            Dim MyStringBuilder As New StringBuilder()
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("color:", System.Drawing.ColorTranslator.ToHtml(OverColor), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-style:", CssEnumConverter.FontStyleToCss(OverFont.Style), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-variant:", CssEnumConverter.FontVariantToCss(OverFont.Variante), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-weight:", CssEnumConverter.FontWeightToCss(OverFont.Weight), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-size:", OverFont.Size.ToCss(), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-family:", OverFont.Family, ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("text-decoration:", CssEnumConverter.TextDecorationToCss(OverTextDecoration), ";"))
            Return (MyStringBuilder.ToString())
        End Function

        ''' <summary>
        ''' Same sequence as NormalToCss, built from the Active properties.
        ''' </summary>
        Private Function ActiveToCss() As String
            Dim MyStringBuilder As New StringBuilder()
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("color:", System.Drawing.ColorTranslator.ToHtml(ActiveColor), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-style:", CssEnumConverter.FontStyleToCss(ActiveFont.Style), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-variant:", CssEnumConverter.FontVariantToCss(ActiveFont.Variante), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-weight:", CssEnumConverter.FontWeightToCss(ActiveFont.Weight), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-size:", ActiveFont.Size.ToCss(), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-family:", ActiveFont.Family, ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("text-decoration:", CssEnumConverter.TextDecorationToCss(ActiveTextDecoration), ";"))
            Return (MyStringBuilder.ToString())
        End Function

        ''' <summary>
        ''' Same sequence as NormalToCss, except that the color declaration can borrow the Normal
        ''' color.
        ''' </summary>
        Private Function VisitedToCss() As String
            Dim MyStringBuilder As New StringBuilder()

            Dim MyColor As String = System.Drawing.ColorTranslator.ToHtml(VisitedColor)
            ' An empty result means VisitedColor is Color.Empty. Example: Visited never set and
            ' NormalColor at #0000FF writes the color as #0000FF. Only the color has this
            ' fallback.
            If String.IsNullOrEmpty(MyColor) Then
                MyStringBuilder.Append(StylesUtils.ConcatCSSValue("color:", System.Drawing.ColorTranslator.ToHtml(NormalColor), ";"))
            Else
                MyStringBuilder.Append(StylesUtils.ConcatCSSValue("color:", MyColor, ";"))
            End If
            ' Font and decoration come only from the Visited values, even when they are still at
            ' their defaults.
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-style:", CssEnumConverter.FontStyleToCss(VisitedFont.Style), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-variant:", CssEnumConverter.FontVariantToCss(VisitedFont.Variante), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-weight:", CssEnumConverter.FontWeightToCss(VisitedFont.Weight), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-size:", VisitedFont.Size.ToCss(), ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("font-family:", VisitedFont.Family, ";"))
            MyStringBuilder.Append(StylesUtils.ConcatCSSValue("text-decoration:", CssEnumConverter.TextDecorationToCss(VisitedTextDecoration), ";"))
            Return (MyStringBuilder.ToString())
        End Function

#End Region

    End Class

End Namespace
