' Supplies component-model type converters that turn CSS style values into display or CSS text
' and, for several composite types, parse such text back. Each enum converter passes its enum type
' to EnumConverter and overrides ConvertTo to return one resource string per member, with an empty
' string for anything unmatched. The composite converters get background and font text from the
' object's own ToShortCss. They build border and position text from their parts, and parse strings
' by trimming, lowercasing and splitting on spaces. Spacing's two shared helpers hold the
' four-side shorthand logic: one fills existing CssUnit objects through SetCss, the other rebuilds
' the shortest text from them.
Imports System.ComponentModel

#Region "Enums"

Namespace WebElement.StylesManager.CssItems.Converter

    ''' <summary>
    ''' Giving the base EnumConverter the Float type lets it supply the enum's standard values and
    ''' name parsing, while the ConvertTo override below replaces only the outgoing text.
    ''' </summary>
    Public Class TConvCssEnumFloat
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(CssEnum.Float))
        End Sub

        ''' <summary>
        ''' destinationType and culture are ignored, so every request, not only one for String, gets
        ''' a resource string. A value of another type, Nothing included, or a member without a case
        ''' yields "". Example: Float.right returns the text stored under resource entry _0044.
        ''' </summary>
        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If Not TypeOf value Is CssEnum.Float Then Return ""
            Select Case CType(value, CssEnum.Float)
                Case CssEnum.Float.left : Return My.Resources.Text.Style._0042
                Case CssEnum.Float.none : Return My.Resources.Text.Style._0043
                Case CssEnum.Float.right : Return My.Resources.Text.Style._0044
            End Select
            Return ""
        End Function
    End Class
    ''' <summary>
    ''' Same pattern as the Float converter for the three font styles; any member outside the listed
    ''' cases falls through to the empty string.
    ''' </summary>
    Public Class TConvCssEnumFontStyle
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(CssEnum.FontStyle))
        End Sub

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If Not TypeOf value Is CssEnum.FontStyle Then Return ""
            Select Case CType(value, CssEnum.FontStyle)
                Case CssEnum.FontStyle.italic : Return My.Resources.Text.Style._0051
                Case CssEnum.FontStyle.normal : Return My.Resources.Text.Style._0052
                Case CssEnum.FontStyle.oblique : Return My.Resources.Text.Style._0053
            End Select

            Return ""
        End Function
    End Class
    ''' <summary>
    ''' Only normal and smallcaps have text here; any other FontVariant member converts to "".
    ''' </summary>
    Public Class TConvCssEnumFontVariant
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(CssEnum.FontVariant))
        End Sub

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If Not TypeOf value Is CssEnum.FontVariant Then Return ""
            Select Case CType(value, CssEnum.FontVariant)
                Case CssEnum.FontVariant.normal : Return My.Resources.Text.Style._0054
                Case CssEnum.FontVariant.smallcaps : Return My.Resources.Text.Style._0055
            End Select
            Return ""
        End Function
    End Class
    ''' <summary>
    ''' Covers the four keyword weights bold, bolder, lighter and normal; members without a case
    ''' return "".
    ''' </summary>
    Public Class TConvCssEnumFontWeight
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(CssEnum.FontWeight))
        End Sub

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If Not TypeOf value Is CssEnum.FontWeight Then Return ""
            Select Case CType(value, CssEnum.FontWeight)
                Case CssEnum.FontWeight.bold : Return My.Resources.Text.Style._0056
                Case CssEnum.FontWeight.bolder : Return My.Resources.Text.Style._0057
                Case CssEnum.FontWeight.lighter : Return My.Resources.Text.Style._0058
                Case CssEnum.FontWeight.normal : Return My.Resources.Text.Style._0059
            End Select
            Return ""
        End Function
    End Class
    ''' <summary>
    ''' Four overflow members, each mapped to its own resource entry; the fallback for anything else
    ''' is "".
    ''' </summary>
    Public Class TConvCssEnumOverflow
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(CssEnum.Overflow))
        End Sub

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If Not TypeOf value Is CssEnum.Overflow Then Return ""
            Select Case CType(value, CssEnum.Overflow)
                Case CssEnum.Overflow.auto : Return My.Resources.Text.Style._0060
                Case CssEnum.Overflow.hidden : Return My.Resources.Text.Style._0061
                Case CssEnum.Overflow.scroll : Return My.Resources.Text.Style._0062
                Case CssEnum.Overflow.visible : Return My.Resources.Text.Style._0063
            End Select
            Return ""
        End Function
    End Class
    ''' <summary>
    ''' Maps the nine grid positions, from top-left to bottom-right, to resource text.
    ''' </summary>
    Public Class TConvCssEnumPosition
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(CssEnum.Position))
        End Sub

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If Not TypeOf value Is CssEnum.Position Then Return ""
            ' Position.novalue, which the position converter below treats as "no keyword", has no
            ' case here and so converts to "".
            Select Case CType(value, CssEnum.Position)
                Case CssEnum.Position.top_left : Return My.Resources.Text.Style._0064
                Case CssEnum.Position.top_center : Return My.Resources.Text.Style._0065
                Case CssEnum.Position.top_right : Return My.Resources.Text.Style._0066
                Case CssEnum.Position.center_left : Return My.Resources.Text.Style._0067
                Case CssEnum.Position.center_center : Return My.Resources.Text.Style._0068
                Case CssEnum.Position.center_right : Return My.Resources.Text.Style._0069
                Case CssEnum.Position.bottom_left : Return My.Resources.Text.Style._0070
                Case CssEnum.Position.bottom_center : Return My.Resources.Text.Style._0071
                Case CssEnum.Position.bottom_right : Return My.Resources.Text.Style._0072

            End Select
            Return ""
        End Function
    End Class
    ''' <summary>
    ''' Four background repeat modes map to four resource entries; unlisted members give "".
    ''' </summary>
    Public Class TConvCssEnumRepeat
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(CssEnum.Repeat))
        End Sub

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If Not TypeOf value Is CssEnum.Repeat Then Return ""
            Select Case CType(value, CssEnum.Repeat)
                Case CssEnum.Repeat.repeat : Return My.Resources.Text.Style._0073
                Case CssEnum.Repeat.repeat_x : Return My.Resources.Text.Style._0074
                Case CssEnum.Repeat.repeat_y : Return My.Resources.Text.Style._0075
                Case CssEnum.Repeat.no_repeat : Return My.Resources.Text.Style._0076
            End Select
            Return ""
        End Function
    End Class
    ''' <summary>
    ''' Four alignment members with their own entries; other values give "".
    ''' </summary>
    Public Class TConvCssEnumTextAlign
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(CssEnum.TextAlign))
        End Sub

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If Not TypeOf value Is CssEnum.TextAlign Then Return ""
            Select Case CType(value, CssEnum.TextAlign)
                Case CssEnum.TextAlign.center : Return My.Resources.Text.Style._0077
                Case CssEnum.TextAlign.justify : Return My.Resources.Text.Style._0078
                Case CssEnum.TextAlign.left : Return My.Resources.Text.Style._0079
                Case CssEnum.TextAlign.right : Return My.Resources.Text.Style._0080
            End Select
            Return ""
        End Function
    End Class
    Public Class TConvCssEnumTextDecoration
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(CssEnum.TextDecoration))
        End Sub

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If Not TypeOf value Is CssEnum.TextDecoration Then Return ""
            Select Case CType(value, CssEnum.TextDecoration)
                Case CssEnum.TextDecoration.linethrough : Return My.Resources.Text.Style._0081
                ' TextDecoration.none reads the same _0041 entry that TextTransform.none uses, so
                ' both display identical text.
                Case CssEnum.TextDecoration.none : Return My.Resources.Text.Style._0041
                Case CssEnum.TextDecoration.overline : Return My.Resources.Text.Style._0083
                Case CssEnum.TextDecoration.underline : Return My.Resources.Text.Style._0084
            End Select
            Return ""
        End Function
    End Class
    Public Class TConvCssEnumTextTransform
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(CssEnum.TextTransform))
        End Sub

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If Not TypeOf value Is CssEnum.TextTransform Then Return ""
            Select Case CType(value, CssEnum.TextTransform)
                Case CssEnum.TextTransform.capitalize : Return My.Resources.Text.Style._0085
                Case CssEnum.TextTransform.lowercase : Return My.Resources.Text.Style._0086
                Case CssEnum.TextTransform.none : Return My.Resources.Text.Style._0041
                Case CssEnum.TextTransform.uppercase : Return My.Resources.Text.Style._0087
            End Select
            Return ""
        End Function
    End Class
    ''' <summary>
    ''' Maps each length unit to display text; a member with no case, and any non-Unit value, gives
    ''' "".
    ''' </summary>
    Public Class TConvCssEnumUnit
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(CssEnum.Unit))
        End Sub

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If Not TypeOf value Is CssEnum.Unit Then Return ""
            Select Case CType(value, CssEnum.Unit)
                Case CssEnum.Unit.percentage : Return My.Resources.Text.Style._0088
                Case CssEnum.Unit.pixel : Return My.Resources.Text.Style._0089

                Case CssEnum.Unit.centimeter : Return My.Resources.Text.Style._0090
                Case CssEnum.Unit.inch : Return My.Resources.Text.Style._0091
                Case CssEnum.Unit.millimeter : Return My.Resources.Text.Style._0092
                Case CssEnum.Unit.pica : Return My.Resources.Text.Style._0093
                Case CssEnum.Unit.point : Return My.Resources.Text.Style._0094
                Case CssEnum.Unit.typography : Return My.Resources.Text.Style._0095
                Case CssEnum.Unit.root_typo : Return My.Resources.Text.Style._0119

                Case CssEnum.Unit.xheight : Return My.Resources.Text.Style._0096

                ' The two viewport units return literal text written here, so editing the
                ' resources does not change how they display.
                Case CssEnum.Unit.viewport_width : Return "Viewport Width"
                Case CssEnum.Unit.viewport_height : Return "Viewport Height"

            End Select
            Return ""
        End Function
    End Class
    ''' <summary>
    ''' Eight vertical-alignment members each have their own resource entry; any other member gives
    ''' "".
    ''' </summary>
    Public Class TConvCssEnumVerticalAlign
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(CssEnum.VerticalAlign))
        End Sub

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If Not TypeOf value Is CssEnum.VerticalAlign Then Return ""
            Select Case CType(value, CssEnum.VerticalAlign)
                Case CssEnum.VerticalAlign.baseline : Return My.Resources.Text.Style._0097
                Case CssEnum.VerticalAlign.bottom : Return My.Resources.Text.Style._0098
                Case CssEnum.VerticalAlign.middle : Return My.Resources.Text.Style._0099
                Case CssEnum.VerticalAlign.super : Return My.Resources.Text.Style._0100
                Case CssEnum.VerticalAlign.vsub : Return My.Resources.Text.Style._0101
                Case CssEnum.VerticalAlign.top : Return My.Resources.Text.Style._0102
                Case CssEnum.VerticalAlign.textbottom : Return My.Resources.Text.Style._0103
                Case CssEnum.VerticalAlign.texttop : Return My.Resources.Text.Style._0104
            End Select
            Return ""
        End Function
    End Class
    ''' <summary>
    ''' Only visible and hidden have text; other members give "".
    ''' </summary>
    Public Class TConvCssEnumVisibility
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(CssEnum.Visibility))
        End Sub

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If Not TypeOf value Is CssEnum.Visibility Then Return ""
            Select Case CType(value, CssEnum.Visibility)
                Case CssEnum.Visibility.visible : Return My.Resources.Text.Style._0106
                Case CssEnum.Visibility.hidden : Return My.Resources.Text.Style._0105
            End Select
            Return ""
        End Function
    End Class
    ''' <summary>
    ''' Three white-space modes are mapped; other members give "".
    ''' </summary>
    Public Class TConvCssEnumWhiteSpace
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(CssEnum.WhiteSpace))
        End Sub

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
            If Not TypeOf value Is CssEnum.WhiteSpace Then Return ""
            Select Case CType(value, CssEnum.WhiteSpace)
                Case CssEnum.WhiteSpace.normal : Return My.Resources.Text.Style._0107
                Case CssEnum.WhiteSpace.nowrap : Return My.Resources.Text.Style._0108
                Case CssEnum.WhiteSpace.pre : Return My.Resources.Text.Style._0109
            End Select
            Return ""
        End Function
    End Class

#End Region

#Region "Class"

    ''' <summary>
    ''' Only conversion to String is overridden. Nothing gives "", and any other value is cast with
    ''' DirectCast, which throws InvalidCastException if it is not a CssBackground; its ToShortCss
    ''' text is returned. Other destination types go to the expandable base.
    ''' </summary>
    Public Class TConvCssBackground
        Inherits ExpandableObjectConverter

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext,
                                            culture As Globalization.CultureInfo,
                                            value As Object,
                                            destinationType As Type) As Object

            If destinationType Is GetType(String) Then
                If value Is Nothing Then Return ""
                Return DirectCast(value, CssBackground).ToShortCss
            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function

    End Class

    Public Class TConvCssBorder
        Inherits ExpandableObjectConverter

        Public Overrides Function CanConvertTo(context As ITypeDescriptorContext, destinationType As Type) As Boolean
            If destinationType Is GetType(String) Then Return True
            Return MyBase.CanConvertFrom(context, destinationType)
        End Function

        ''' <summary>
        ''' Accepting String here is what lets text typed for the property reach ConvertFrom below.
        ''' </summary>
        Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
            If sourceType Is GetType(String) Then Return True
            Return MyBase.CanConvertFrom(context, sourceType)
        End Function

        ''' <summary>
        ''' Nothing produces a default CssBorder. A string is trimmed, lowercased and split on
        ''' single spaces, and the token count picks the layout: one token is the style, two are
        ''' width then style, and three are width, style and colour, the colour parsed through
        ''' SharedConverter.TConvCssColor2. Example: " 2px Solid RED" becomes "2px solid red", so
        ''' Width gets "2px" and Style and Color come from "solid" and "red". Any other count
        ''' returns the default border untouched. Split keeps empty tokens, so repeated spaces raise
        ''' the count.
        ''' </summary>
        Public Overrides Function ConvertFrom(context As ITypeDescriptorContext,
                                               culture As Globalization.CultureInfo,
                                               value As Object) As Object
            If value Is Nothing Then
                Return New CssBorder
            ElseIf TypeOf value Is String Then
                Dim NCB As New CssBorder

                Dim VD As String = CStr(value).Trim.ToLower
                Dim VDP As String() = VD.Split(" "c)
                Select Case VDP.Length
                    Case 1
                        NCB.Style = CssEnumConverter.BorderStyleFromCss(VDP(0))
                    Case 2
                        NCB.Width.SetCss(VDP(0))
                        NCB.Style = CssEnumConverter.BorderStyleFromCss(VDP(1))
                    Case 3
                        NCB.Width.SetCss(VDP(0))
                        NCB.Style = CssEnumConverter.BorderStyleFromCss(VDP(1))
                        NCB.Color = DirectCast(SharedConverter.TConvCssColor2.ConvertFrom(VDP(2)), CssColor)
                End Select
                Return NCB

            End If
            ' Sources other than Nothing and String are handed to the base converter.
            Return MyBase.ConvertFrom(context, culture, value)
        End Function

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext,
                                             culture As Globalization.CultureInfo,
                                             value As Object,
                                             destinationType As Type) As Object
            ' Nothing gives String.Empty before destinationType is checked, so a null border
            ' yields an empty string whatever type was asked for.
            If value Is Nothing Then
                Return String.Empty
            End If

            If destinationType Is GetType(String) Then

                Dim V As CssBorder = DirectCast(value, CssBorder)
                ' novalue means no border style was set, so nothing is written, not even the
                ' width.
                If V.Style = CssEnum.BorderStyle.novalue Then Return String.Empty

                Dim SF As String
                ' Style none forces the width to "0px". Otherwise the width text comes from the
                ' shared unit converter and falls back to "1px" when that is empty. Example: width
                ' unset, style dashed, no colour gives "1px" followed by the CSS text for dashed.
                If V.Style = CssEnum.BorderStyle.none Then
                    SF = "0px"
                Else
                    Dim BW As String = CStr(SharedConverter.TConvCssUnit.ConvertTo(V.Width, GetType(String)))
                    If Not String.IsNullOrEmpty(BW) Then
                        SF = BW
                    Else
                        SF = "1px"
                    End If
                End If
                SF += " " & CssEnumConverter.BorderStyleToCss(V.Style)
                ' The colour is appended only when its text is non-empty; Trim then removes any
                ' edge spaces.
                Dim CB As String = CStr(SharedConverter.TConvCssColor2.ConvertTo(V.Color, GetType(String)))
                If Not String.IsNullOrEmpty(CB) Then SF += " " & CB
                Return SF.Trim
            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function
    End Class

    ''' <summary>
    ''' Adds nothing to WebColorConverter, so colours use its HTML colour name and #RRGGBB text
    ''' handling.
    ''' </summary>
    Public Class TConvCssColor
        Inherits System.Web.UI.WebControls.WebColorConverter

    End Class

    ''' <summary>
    ''' Same pattern as background: string output comes from CssFont.ToShortCss, Nothing gives "",
    ''' and other targets go to the base.
    ''' </summary>
    Public Class TConvCssFont
        Inherits ExpandableObjectConverter

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext,
                                              culture As Globalization.CultureInfo,
                                              value As Object,
                                              destinationType As Type) As Object

            If destinationType Is GetType(String) Then
                If value Is Nothing Then Return ""
                Return DirectCast(value, CssFont).ToShortCss
            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function

    End Class

    ''' <summary>
    ''' Offers suggested font-family stacks as a list while still allowing free text, because the
    ''' standard values are supported but not exclusive.
    ''' </summary>
    Public Class TConvCssFontFamily
        Inherits StringConverter

        ''' <summary>
        ''' Filled once per converter instance in the constructor with six stacks, each a complete
        ''' CSS font-family value with multi-word names quoted.
        ''' </summary>
        Private _FontFamily As List(Of String)

        Public Sub New()
            MyBase.New()
            _FontFamily = New List(Of String)
            _FontFamily.Add("Arial, Helvetica, sans-serif")
            _FontFamily.Add("'Times New Roman', Times, serif")
            _FontFamily.Add("'Courier New', Courier, monospace")
            _FontFamily.Add("Georgia, 'Times New Roman', Times, serif")
            _FontFamily.Add("Verdana, Arial, Helvetica, sans-serif")
            _FontFamily.Add("Geneva, Arial, Helvetica, sans-serif")
        End Sub

        Public Overrides Function GetStandardValues(context As ITypeDescriptorContext) As StandardValuesCollection

            ' Each call builds a new collection from the field's list as it stands at that moment.
            Dim AFF As List(Of String) = _FontFamily

            Return New TypeConverter.StandardValuesCollection(AFF)

        End Function

        ''' <summary>
        ''' False lets a family outside the suggested list be typed; True below makes the list
        ''' available at all.
        ''' </summary>
        Public Overrides Function GetStandardValuesExclusive(context As ITypeDescriptorContext) As Boolean
            Return False
        End Function

        Public Overrides Function GetStandardValuesSupported(context As ITypeDescriptorContext) As Boolean
            Return True
        End Function
    End Class

    Public Class TConvCssPosition
        Inherits ExpandableObjectConverter

        Public Overrides Function CanConvertTo(context As ITypeDescriptorContext, destinationType As Type) As Boolean
            If destinationType Is GetType(String) Then Return True
            Return MyBase.CanConvertFrom(context, destinationType)
        End Function

        Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
            If sourceType Is GetType(String) Then Return True
            Return MyBase.CanConvertFrom(context, sourceType)
        End Function

        ''' <summary>
        ''' Nothing gives a default CssPosition. A string is trimmed and lowercased, then tried
        ''' whole as a predefined keyword via PositionFromCss; a match sets Predefined and clears X
        ''' and Y, so the keyword alone describes the position. Otherwise the text is split on
        ''' spaces: one token sets X and clears Y, two set X then Y, and more tokens leave the new
        ''' position at its defaults. Example: "10px 20px" gives X "10px" and Y "20px", with
        ''' Predefined as constructed.
        ''' </summary>
        Public Overrides Function ConvertFrom(context As ITypeDescriptorContext,
                                               culture As Globalization.CultureInfo,
                                               value As Object) As Object
            If value Is Nothing Then
                Return New CssPosition
            ElseIf TypeOf value Is String Then
                Dim NCP As New CssPosition
                Dim VD As String = CStr(value)
                VD = VD.Trim
                VD = VD.ToLower

                Dim VPR As CssEnum.Position = CssEnumConverter.PositionFromCss(VD)
                ' novalue is treated as "not a keyword", which sends parsing to the coordinate
                ' branch.
                If Not VPR.Equals(CssEnum.Position.novalue) Then

                    NCP.Predefined = VPR
                    NCP.X.SetCss(String.Empty)
                    NCP.Y.SetCss(String.Empty)

                Else

                    Dim VDP As String() = VD.Split(" "c)
                    Select Case VDP.Length
                        Case 1
                            NCP.X.SetCss(VDP(0))
                            NCP.Y.SetCss(String.Empty)
                        Case 2
                            NCP.X.SetCss(VDP(0))
                            NCP.Y.SetCss(VDP(1))
                    End Select

                End If

                Return NCP
            End If
            Return MyBase.ConvertFrom(context, culture, value)
        End Function

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext,
                                             culture As Globalization.CultureInfo,
                                             value As Object,
                                             destinationType As Type) As Object
            ' As in the border converter, Nothing returns String.Empty for any destination type.
            If value Is Nothing Then Return String.Empty

            If destinationType Is GetType(String) Then
                Dim CP As CssPosition = DirectCast(value, CssPosition)

                ' With no keyword, X must be set for any output: both set gives "X Y", X alone
                ' gives X, and an empty X returns "" even when Y has a value. A keyword ignores X
                ' and Y and uses PositionToCss. Example: X "10px" with Y empty outputs X.ToCss
                ' only.
                If CP.Predefined = CssEnum.Position.novalue Then
                    If Not String.IsNullOrEmpty(CP.X.Value) Then
                        If Not String.IsNullOrEmpty(CP.Y.Value) Then
                            Return CP.X.ToCss & " " & CP.Y.ToCss
                        Else
                            Return CP.X.ToCss
                        End If
                    Else
                        Return String.Empty
                    End If

                Else
                    Return CssEnumConverter.PositionToCss(CP.Predefined)
                End If
            End If

            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function

    End Class

    ''' <summary>
    ''' Converts four-side spacing objects to and from CSS shorthand, delegating both directions to
    ''' the shared helpers below, which take the four CssUnit objects directly.
    ''' </summary>
    Public Class TConvCssSpacing
        Inherits ExpandableObjectConverter

        Public Overrides Function CanConvertTo(context As ITypeDescriptorContext, destinationType As Type) As Boolean
            If destinationType Is GetType(String) Then Return True
            Return MyBase.CanConvertFrom(context, destinationType)
        End Function

        Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
            If sourceType Is GetType(String) Then Return True
            Return MyBase.CanConvertFrom(context, sourceType)
        End Function

        Public Overrides Function ConvertFrom(context As ITypeDescriptorContext,
                                               culture As Globalization.CultureInfo,
                                               value As Object) As Object

            If value Is Nothing Then
                Return New CssSpacing
            ElseIf TypeOf value Is String Then

                Dim Spacing As New CssSpacing

                ' Arguments go in top, bottom, left, right order to match the helper's parameters;
                ' the helper applies CSS's top-right-bottom-left token order itself. The new
                ' Spacing's units are filled through their SetCss calls, and that same object is
                ' returned.
                TopBottomLeftRight_ConvertFrom(CStr(value),
                                                    Spacing.Top,
                                                    Spacing.Bottom,
                                                    Spacing.Left,
                                                    Spacing.Right)

                Return Spacing

            End If

            Return MyBase.ConvertFrom(context, culture, value)

        End Function

        Public Overrides Function ConvertTo(context As ITypeDescriptorContext,
                                             culture As Globalization.CultureInfo,
                                             value As Object,
                                             destinationType As Type) As Object

            If value Is Nothing Then
                Return String.Empty
            End If

            If destinationType Is GetType(String) Then
                Dim CP As CssSpacing = DirectCast(value, CssSpacing)
                ' Same top, bottom, left, right argument order as the helper declares, not CSS
                ' order.
                Return TopBottomLeftRight_ConvertTo(CP.Top, CP.Bottom, CP.Left, CP.Right)

            End If
            Return MyBase.ConvertTo(context, culture, value, destinationType)
        End Function

        ''' <summary>
        ''' Nothing leaves all four units untouched. The value is trimmed and lowercased, and
        ''' "!important" is removed, first with its leading space and then any bare remainder. Its
        ''' presence is remembered, and the suffix is later given to left only. Example: "10px 20px
        ''' !important" becomes "10px 20px" with the flag set.
        ''' </summary>
        Shared Sub TopBottomLeftRight_ConvertFrom(cssValue As String, top As CssUnit, bottom As CssUnit, left As CssUnit, right As CssUnit)
            If cssValue Is Nothing Then Return

            Dim VD As String = cssValue.Trim.ToLower
            Dim VD_Impo As String = ""
            If VD.Contains("!important") Then
                VD = VD.Replace(" !important", "")
                If VD.Contains("!important") Then VD = VD.Replace("!important", "")
                VD_Impo = " !important"
            End If

            Dim VDP As String() = VD.Split(" "c)
            ' Split always returns at least one element, so this is the single-token case. Blank
            ' input lands here too and sets all four sides to the same text, possibly "".
            If VDP.Length <= 1 Then
                '' même valeur pour tous les cote
                top.SetCss(VD)
                right.SetCss(VD)
                bottom.SetCss(VD)
                left.SetCss(VD & VD_Impo)
                Return
            End If

            '' valeurs à chaque cote
            If VDP.Length > 0 Then top.SetCss(VDP(0))
            ' Tokens fill top, right, bottom and left in that order; a missing right, bottom or
            ' left falls back to the first token. Example: "10px 20px" gives top 10px, right 20px,
            ' bottom 10px and left 10px plus any remembered suffix.
            If VDP.Length > 1 Then right.SetCss(VDP(1)) Else right.SetCss(VDP(0))
            If VDP.Length > 2 Then bottom.SetCss(VDP(2)) Else bottom.SetCss(VDP(0))
            ' Only left receives the remembered " !important", so it alone passes that marker into
            ' SetCss.
            If VDP.Length > 3 Then left.SetCss(VDP(3) & VD_Impo) Else left.SetCss(VDP(0) & VD_Impo)

        End Sub

        ''' <summary>
        ''' Rebuilds the shortest text from four units. If top has no value and no side is Auto,
        ''' all-empty sides give "" and anything else goes to the four-value form. When top has a
        ''' value or some side is Auto, a single value is written if all four are Auto or if none is
        ''' Auto and all share the same Value and Unit.
        ''' </summary>
        Shared Function TopBottomLeftRight_ConvertTo(top As CssUnit, bottom As CssUnit, left As CssUnit, right As CssUnit) As String
            Dim RR As String = ""
            ' Impo is True only when none of the four units is Auto.
            Dim Impo As Boolean = Not (top.Auto Or right.Auto Or bottom.Auto Or left.Auto)

            '' toutes les marges sont identiques = top
            If String.IsNullOrEmpty(top.Value) And Impo Then
                ' Reached only when top is empty and no side is Auto; any non-empty other side
                ' skips this return and reaches the four-value form.
                If String.IsNullOrEmpty(right.Value) AndAlso String.IsNullOrEmpty(bottom.Value) AndAlso String.IsNullOrEmpty(left.Value) Then
                    Return String.Empty
                End If
            Else
                Dim TT As String = Nothing

                ' All four Auto gives top's text alone; a mix of Auto and non-Auto sides leaves TT
                ' as Nothing and falls through to the four-value form.
                If (top.Auto And right.Auto And bottom.Auto And left.Auto) Then
                    TT = top.ToCss

                ElseIf Impo AndAlso
                        String.Equals(top.Value, right.Value) AndAlso String.Equals(top.Value, bottom.Value) AndAlso String.Equals(top.Value, left.Value) AndAlso
                        top.Unit = right.Unit AndAlso top.Unit = bottom.Unit AndAlso top.Unit = left.Unit Then

                    TT = top.ToCss
                End If

                If TT IsNot Nothing Then
                    ' The single value gets " !important" when top lacks Important but another
                    ' side has it, so the marker is not lost when the four sides collapse into
                    ' one.
                    If top.Important = False AndAlso (right.Important Or left.Important Or bottom.Important) Then TT += " !important"
                    Return TT
                End If

            End If

            ''  chacune des marges est différente. On l'ecrit en forme courte du css. exemple : 10px 10px 10px 10px
            Dim RT As String = top.ToCss
            ' Each side's ToCss is taken in CSS order: top, right, bottom, left. An empty side is
            ' written as "0", and RIsUsed records whether any side had text. Example: top "10px",
            ' right empty, bottom "5px" and left empty give "10px 0 5px 0".
            Dim RR2 As String = right.ToCss
            Dim RB As String = bottom.ToCss
            Dim RL As String = left.ToCss
            Dim RIsUsed As Boolean = False

            If Not String.IsNullOrEmpty(RT) Then
                RR += " " & RT
                RIsUsed = True
            Else
                RR += " 0"
            End If

            If Not String.IsNullOrEmpty(RR2) Then
                RR += " " & RR2
                RIsUsed = True
            Else
                RR += " 0"
            End If

            If Not String.IsNullOrEmpty(RB) Then
                RR += " " & RB
                RIsUsed = True
            Else
                RR += " 0"
            End If

            If Not String.IsNullOrEmpty(RL) Then
                RR += " " & RL
                RIsUsed = True
            Else
                RR += " 0"
            End If

            ' If every side was empty, the "0"s are dropped and "" is returned.
            If Not RIsUsed Then
                Return String.Empty
            Else
                ' "!important" is ten characters, so an index before Length - 10 means it is not
                ' at the end; every " !important" is then removed and a single one is appended.
                ' Example: " 1px !important 2px 3px 4px" becomes "1px 2px 3px 4px !important"
                ' after Trim.
                Dim TP_Index As Integer = RR.IndexOf("!important")

                '' Negative test : si le " !important" est affiché plus tot que sa place normal, alors il est affiché à la fin
                If TP_Index >= 0 AndAlso TP_Index < RR.Length - 10 Then
                    RR = RR.Replace(" !important", "") & " !important"
                End If

                ' Trim removes the leading space that each part was prefixed with.
                Return RR.Trim
            End If
        End Function

    End Class


#End Region

End Namespace
