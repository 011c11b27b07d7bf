' Design-time type converters that turn style items such as borders, units, spacing, positions and
' font sizes into CSS text and back, plus a shared accessor that hands them out. The composite
' converters split text on spaces and pass each piece to a smaller converter or to
' CssEnumConverter. Border and font size parsing both end in TConvCssUnit or TConvCssColor. The
' string parsers lowercase their input, return a fresh empty item for Nothing, and write an empty
' string when an item has nothing to output, so callers can drop empty parts. The converters keep
' no state between calls.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Text

Namespace WebElement.StylesManager.CssItems.Converter
''' <summary>
''' Each property builds a new converter on every read, so callers never share an instance. Callers
''' use the TypeConverter overloads that take no context; the string paths here only pass the
''' context on to the base class.
''' </summary>
Public Class SharedConverter
    Public Shared ReadOnly Property TConvCssBackground As TConvCssBackground
        Get
            Return New TConvCssBackground
        End Get
    End Property
    Public Shared ReadOnly Property TConvCssBorder As TConvCssBorder
        Get
            Return New TConvCssBorder
        End Get
    End Property
    Public Shared ReadOnly Property TConvCssColor As TConvCssColor
        Get
            Return New TConvCssColor
        End Get
    End Property
    Public Shared ReadOnly Property TConvCssFont As TConvCssFont
        Get
            Return New TConvCssFont
        End Get
    End Property
    Public Shared ReadOnly Property TConvCssFontFamily As TConvCssFontFamily
        Get
            Return New TConvCssFontFamily
        End Get
    End Property
    Public Shared ReadOnly Property TConvCssPosition As TConvCssPosition
        Get
            Return New TConvCssPosition
        End Get
    End Property
    Public Shared ReadOnly Property TConvCssSpacing As TConvCssSpacing
        Get
            Return New TConvCssSpacing
        End Get
    End Property
    Public Shared ReadOnly Property TConvCssUnit As TConvCssUnit
        Get
            Return New TConvCssUnit
        End Get
    End Property
    Public Shared ReadOnly Property TConvCssFontSize As TConvCssFontSize
        Get
            Return New TConvCssFontSize
        End Get
    End Property
End Class
''' <summary>
''' A background shows as an expandable node with no summary text. Nothing, or any request for a
''' string, gives an empty string; other destination types go to ExpandableObjectConverter.
''' </summary>
Public Class TConvCssBackground
    Inherits ExpandableObjectConverter
    Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object
        If value Is Nothing Then Return ""
        If destinationType Is GetType(String) Then Return String.Empty
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function
End Class
Public Class TConvCssBorder
    Inherits ExpandableObjectConverter
    Public Overrides Function CanConvertTo(context As ITypeDescriptorContext, destinationType As System.Type) As Boolean
        If destinationType Is GetType(String) Then Return True
        Return MyBase.CanConvertFrom(context, destinationType)
    End Function
    Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As System.Type) As Boolean
        If sourceType Is GetType(String) Then Return True
        Return MyBase.CanConvertFrom(context, sourceType)
    End Function
    Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object) As Object
        If value Is Nothing Then Return New CssBorder
        If TypeOf value Is String Then
            Dim Border As New CssBorder
            Dim Css As String = value
            Css = Css.Trim
            Css = Css.ToLower
            ' Parts are counted after splitting on single spaces, so a double space adds an empty
            ' part. One part is the style, two are width and style, and three add the colour; four
            ' or more match no case and leave the new border at its defaults. Example: "1px Solid
            ' Red" becomes "1px solid red", giving width 1px, the style BorderStyleFromCss maps
            ' from "solid", and the colour WebColorConverter reads from "red".
            Dim Values() As String = Css.Split(" ")
            Select Case Values.Length
                Case 1 'style
                    Border.Style = CssEnumConverter.BorderStyleFromCss(Values(0))
                Case 2 'width style
                    Border.Width.SetCss(Values(0))
                    Border.Style = CssEnumConverter.BorderStyleFromCss(Values(1))
                Case 3 'width style  color
                    Border.Width.SetCss(Values(0))
                    Border.Style = CssEnumConverter.BorderStyleFromCss(Values(1))
                    Border.Color = SharedConverter.TConvCssColor.ConvertFrom(Values(2))
            End Select
            Return Border
        Else : Return MyBase.ConvertFrom(context, culture, value)
        End If
    End Function
    Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object
        If value Is Nothing Then Return String.Empty
        If destinationType Is GetType(String) Then
            Dim Border As CssBorder = value
            ' An unset style makes the whole border empty, so a width or colour on its own is
            ' never written.
            If Border.Style = CssEnum.BorderStyle.novalue Then Return String.Empty
            Dim Sb As New StringBuilder
            Dim Width As String = SharedConverter.TConvCssUnit.ConvertTo(Border.Width, GetType(String))
            ' The none style always writes 0px in place of the width. Otherwise the width is
            ' written only when present, and the final Trim removes the leading space left when it
            ' is missing.
            If Border.Style = CssEnum.BorderStyle.none Then
                Sb.Append("0px")
            ElseIf Not String.IsNullOrEmpty(Width) Then
                Sb.Append(Width)
            End If
            Sb.Append(" " & CssEnumConverter.BorderStyleToCss(Border.Style))
            Dim Color As String = SharedConverter.TConvCssColor.ConvertTo(Border.Color, GetType(String))
            If Not String.IsNullOrEmpty(Color) Then Sb.Append(" " & Color)
            Return Sb.ToString.Trim
        Else : Return MyBase.ConvertTo(context, culture, value, destinationType)
        End If
    End Function
End Class
''' <summary>
''' Colour parsing and formatting come entirely from WebColorConverter, which reads HTML colour
''' names and # hex values as System.Drawing.Color.
''' </summary>
Public Class TConvCssColor
    Inherits WebColorConverter
End Class
''' <summary>
''' Like the background converter, it gives an expandable node whose string form is always empty.
''' </summary>
Public Class TConvCssFont
    Inherits ExpandableObjectConverter
    Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object
        If value Is Nothing Then Return ""
        If destinationType Is GetType(String) Then Return ""
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function
End Class
''' <summary>
''' Offers the listed font stacks as drop-down choices in a property grid. The list is rebuilt for
''' each converter instance.
''' </summary>
Public Class TConvCssFontFamily
    Inherits StringConverter
    Private _FontFamily As Collections.Generic.List(Of String)
    Public Sub New()
        _FontFamily = New Collections.Generic.List(Of String)
        _FontFamily.Add("Arial, Helvetica, sans-serif")
        _FontFamily.Add("""Times New Roman"", Times, serif")
        _FontFamily.Add("""Courier New"", Courier, monospace")
        _FontFamily.Add("Georgia, ""Times New Roman"", Times, serif")
        _FontFamily.Add("Verdana, Arial, Helvetica, sans-serif")
        _FontFamily.Add("Geneva, Arial, Helvetica, sans-serif")
    End Sub
    Public Overrides Function GetStandardValues(context As ITypeDescriptorContext) As TypeConverter.StandardValuesCollection
        Return New StandardValuesCollection(_FontFamily)
    End Function
    ''' <summary>
    ''' Not exclusive, so a family text outside the list can still be typed in.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(context As ITypeDescriptorContext) As Boolean
        Return False
    End Function
    Public Overrides Function GetStandardValuesSupported(context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
End Class
Public Class TConvCssFontSize
    Inherits ExpandableObjectConverter
    Public Overrides Function CanConvertTo(context As ITypeDescriptorContext, destinationType As System.Type) As Boolean
        If destinationType Is GetType(String) Then Return True
        Return MyBase.CanConvertFrom(context, destinationType)
    End Function
    Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As System.Type) As Boolean
        If sourceType Is GetType(String) Then Return True
        Return MyBase.CanConvertFrom(context, sourceType)
    End Function
    Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object) As Object
        If value Is Nothing Then Return New CssUnit
        If TypeOf value Is String Then
            Dim FontSize As New CssFontSize
            Dim Css As String = value
            Css = Css.Trim
            Css = Css.ToLower
            ' A keyword that FontSizeFromCss recognises wins. Only when the result is novalue is
            ' the text read as a length; for example, "12PX" matches no keyword and TConvCssUnit
            ' stores 12 in px.
            Dim Size As CssEnum.FontSize = CssEnumConverter.FontSizeFromCss(Css)
            FontSize.FontSize = Size
            If Size = CssEnum.FontSize.novalue Then
                Dim mSize As CssUnit = SharedConverter.TConvCssUnit.ConvertFrom(Css)
                FontSize.Size = mSize
            End If
            Return FontSize
        Else : Return MyBase.ConvertFrom(context, culture, value)
        End If
    End Function
    Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object
        If value Is Nothing Then Return String.Empty
        If destinationType Is GetType(String) Then
            Dim FontSize As CssFontSize = value
            ' Mirrors ConvertFrom: a keyword is written as its CSS name, otherwise the stored
            ' length goes through TConvCssUnit. A font size with neither a keyword nor a length
            ' therefore yields an empty string.
            If FontSize.FontSize = CssEnum.FontSize.novalue Then
                Return SharedConverter.TConvCssUnit.ConvertTo(FontSize.Size, GetType(String))
            Else
                Return CssEnumConverter.FontSizeToCss(FontSize.FontSize)
            End If
        Else : Return MyBase.ConvertTo(context, culture, value, destinationType)
        End If
    End Function
End Class
 Public Class TConvCssPosition
    Inherits ExpandableObjectConverter
    Public Overrides Function CanConvertTo(context As ITypeDescriptorContext, destinationType As System.Type) As Boolean
        If destinationType Is GetType(String) Then Return True
        Return MyBase.CanConvertFrom(context, destinationType)
    End Function
    Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As System.Type) As Boolean
        If sourceType Is GetType(String) Then Return True
        Return MyBase.CanConvertFrom(context, sourceType)
    End Function
    Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object) As Object
        If value Is Nothing Then Return New CssPosition
        If TypeOf value Is String Then
            Dim Position As New CssPosition
            Dim Css As String = value
            Css = Css.Trim
            Css = Css.ToLower
            Dim Predefined As CssEnum.Position = CssEnumConverter.PositionFromCss(Css)
            ' A predefined keyword takes precedence and clears X and Y, so no coordinates remain
            ' beside it.
            If Not Predefined.Equals(CssEnum.Position.novalue) Then
                Position.Predefined = Predefined
                Position.X.SetCss(String.Empty)
                Position.Y.SetCss(String.Empty)
                Return Position
            End If
            ' One part sets X and clears Y; two parts set X then Y, so "10px 20px" gives X 10px
            ' and Y 20px. Three or more parts match no case and leave both coordinates as the new
            ' position made them.
            Dim Values() As String = Css.Split(" ")
            Select Case Values.Length
                Case 1 'x
                    Position.X.SetCss(Values(0))
                    Position.Y.SetCss(String.Empty)
                Case 2 'x y
                    Position.X.SetCss(Values(0))
                    Position.Y.SetCss(Values(1))
            End Select
            Return Position
        Else : Return MyBase.ConvertFrom(context, culture, value)
        End If
    End Function
    Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object
        If value Is Nothing Then Return String.Empty
        If destinationType Is GetType(String) Then
            Dim Position As CssPosition = value
            ' Coordinates are written only when X has a value. Y alone is dropped, so a position
            ' with only Y set gives an empty string.
            If Position.Predefined = CssEnum.Position.novalue Then
                If Not String.IsNullOrEmpty(Position.X.Value) Then
                    If Not String.IsNullOrEmpty(Position.Y.Value) Then
                        Return Position.X.ToCss & " " & Position.Y.ToCss
                    Else : Return Position.X.ToCss
                    End If
                Else : Return String.Empty
                End If
            Else : Return CssEnumConverter.PositionToCss(Position.Predefined)
            End If
        Else : Return MyBase.ConvertTo(context, culture, value, destinationType)
        End If
    End Function
End Class
Public Class TConvCssSpacing
    Inherits ExpandableObjectConverter
    Public Overrides Function CanConvertTo(context As ITypeDescriptorContext, destinationType As System.Type) As Boolean
        If destinationType Is GetType(String) Then Return True
        Return MyBase.CanConvertFrom(context, destinationType)
    End Function
    Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As System.Type) As Boolean
        If sourceType Is GetType(String) Then Return True
        Return MyBase.CanConvertFrom(context, sourceType)
    End Function
    Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object) As Object
        If value Is Nothing Then Return New CssSpacing
        If TypeOf value Is String Then
            Dim Spacing As New CssSpacing
            Dim Css As String = value
            Css = Css.Trim
            Css = Css.ToLower
            ' Sides follow CSS shorthand order: top, right, bottom, left. Sides missing from the
            ' text are not mirrored and stay as the new CssSpacing made them, so "5px 10px" sets
            ' only Top to 5px and Right to 10px.
            Dim Values() As String = Css.Split(" ")
            If Values.Length = 0 Then
                Spacing.Top.SetCss(Css)
                Spacing.Right.SetCss(Css)
                Spacing.Bottom.SetCss(Css)
                Spacing.Left.SetCss(Css)
            ElseIf Values.Length > 0 Then
                Spacing.Top.SetCss(Values(0))
                If Values.Length > 1 Then Spacing.Right.SetCss(Values(1))
                If Values.Length > 2 Then Spacing.Bottom.SetCss(Values(2))
                If Values.Length > 3 Then Spacing.Left.SetCss(Values(3))
            End If
            Return Spacing
        Else : Return MyBase.ConvertFrom(context, culture, value)
        End If
    End Function
    Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object
        If value Is Nothing Then Return String.Empty
        If destinationType Is GetType(String) Then
            Dim Spacing As CssSpacing = value
            Dim Sb As New StringBuilder
            Dim T, R, B, L As String
            T = Spacing.Top.ToCss
            R = Spacing.Right.ToCss
            B = Spacing.Bottom.ToCss
            L = Spacing.Left.ToCss
            ' An all-empty spacing writes nothing. Otherwise each empty side becomes 0px, so the
            ' output always has four parts; for example, Top "5px" alone gives "5px 0px 0px 0px".
            If String.IsNullOrEmpty(T) And String.IsNullOrEmpty(R) And String.IsNullOrEmpty(B) And String.IsNullOrEmpty(L) Then Return String.Empty
            If Not String.IsNullOrEmpty(T) Then Sb.Append(" " & T) Else Sb.Append(" 0px")
            If Not String.IsNullOrEmpty(R) Then Sb.Append(" " & R) Else Sb.Append(" 0px")
            If Not String.IsNullOrEmpty(B) Then Sb.Append(" " & B) Else Sb.Append(" 0px")
            If Not String.IsNullOrEmpty(L) Then Sb.Append(" " & L) Else Sb.Append(" 0px")
            Return Sb.ToString.Trim
        Else : Return MyBase.ConvertTo(context, culture, value, destinationType)
        End If
    End Function
End Class
Public Class TConvCssUnit
    Inherits ExpandableObjectConverter
    Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
        If destinationType Is GetType(String) Then Return True
        Return MyBase.CanConvertFrom(context, destinationType)
    End Function
    Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As System.Type) As Boolean
        If sourceType Is GetType(String) Then Return True
        Return MyBase.CanConvertFrom(context, sourceType)
    End Function
    Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object) As Object
        If value Is Nothing Then Return New CssUnit
        If TypeOf value Is String Then
            Dim Unit As New CssUnit
            Dim Css As String = value
            If String.IsNullOrEmpty(Css) Then Return Unit
            Css = Css.ToLower
            ' The !important mark is split off before trimming. "10PX !Important" lowercases to
            ' "10px !important", sets Important from the part after the mark, and trims the rest
            ' to "10px".
            Dim Importan() As String = Split(Css, "!")
            If Importan.Length > 1 Then
                Css = Importan(0)
                If Importan(1).Trim.Equals("important") Then Unit.Important = True
            End If
            Css = Css.Trim
            Dim ValueNumber As String = ExtractNumber(Css)
            ' auto is checked before any number. Otherwise only whole numbers are kept: "12px"
            ' gives value 12 with the unit read from its suffix. "1.5em" fails Integer.TryParse
            ' and leaves Value and Unit as the new unit made them.
            If String.Equals(Css, "auto") Then
                Unit.Value = 0 : Unit.Auto = True
            ElseIf Integer.TryParse(ValueNumber, Nothing) Then
                Unit.Value = ValueNumber : Unit.Unit = CssEnumConverter.UnitFromCss(ExtractUnit(Css))
            End If
            Return Unit
        Else : Return MyBase.ConvertFrom(context, culture, value)
        End If
    End Function
    Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object
        If value Is Nothing Then Return String.Empty
        If destinationType Is GetType(String) Then
            Dim Unit As CssUnit = value
            ' auto wins over any value. An empty value writes nothing, even when Important is set.
            If Unit.Auto Then Return "auto"
            If Not String.IsNullOrEmpty(Unit.Value) Then
                If Unit.Important Then
                    Return Unit.Value & CssEnumConverter.UnitToCss(Unit.Unit) & " !important"
                Else : Return Unit.Value & CssEnumConverter.UnitToCss(Unit.Unit)
                End If
            Else : Return String.Empty
            End If
        Else : Return MyBase.ConvertTo(context, culture, value, destinationType)
        End If
    End Function
    ''' <summary>
    ''' Units are tested in the enum's declaration order, and the CSS text of the first one the
    ''' value ends with is returned. px is the fallback when none matches.
    ''' </summary>
    Friend Shared Function ExtractUnit(ByVal Value As String) As String
        Dim _Enum As Object
        For Each _Enum In System.Enum.GetValues(GetType(CssEnum.Unit))
            Dim Unit As String = CssEnumConverter.UnitToCss(_Enum)
            If Value.EndsWith(Unit) Then Return Unit
        Next
        Return "px"
    End Function
    ''' <summary>
    ''' Removes each unit's CSS text wherever it appears, not only at the end. What remains is the
    ''' number text that ConvertFrom checks with Integer.TryParse.
    ''' </summary>
    Friend Shared Function ExtractNumber(ByVal Value As String) As String
        Dim _Enum As Object
        For Each _Enum In System.Enum.GetValues(GetType(CssEnum.Unit))
            Value = Value.Replace(CssEnumConverter.UnitToCss(_Enum), String.Empty)
        Next
        Return Value
    End Function
End Class
End Namespace
