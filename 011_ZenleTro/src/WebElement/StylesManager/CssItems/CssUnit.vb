' Represents one CSS length: a numeric string plus a unit enum, with auto, initial and important
' flags. The numeric text is normalised on input and parsed back with a strict decimal pattern,
' which gives float, rounded-integer or pixel readings. Pixel readings for units other than pixels
' need a JsValsAndUnits converter that holds real values. Changing the unit through Unit records
' the old unit so that a later ConvertUnit call rescales the number, while Unit_NoValConversion
' and SetCss change the unit without scheduling that. CSS text in both directions, and therefore
' equality, comes from the shared TConvCssUnit converter.
Imports System.ComponentModel
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.StylesManager.CssItems.Converter
Imports System.Text.RegularExpressions

Namespace WebElement.StylesManager.CssItems

    <Serializable()>
    <TypeConverterAttribute(GetType(TConvCssUnit))>
    Public Class CssUnit
        Inherits CssBaseChildren
        Implements IDisposable, IComparable

        Private _Number As String
        Friend _Unit As CssEnum.Unit
        Private _Auto As Boolean
        Private _Important As Boolean
        Private _Initial As Boolean
        ''' <summary>
        ''' Marks a pending conversion: SetUnit sets it and ConvertUnit clears it. It is not
        ''' serialized, so a deserialized unit never has a conversion pending.
        ''' </summary>
        <NonSerialized()>
        Private _OldUnit As Nullable(Of CssEnum.Unit)

        Private Shared Function StoN(s As String) As Double
            Return JsValsAndUnits.StoN(s)
        End Function

        ''' <summary>
        ''' Maps the six style names that have a matching CSS property name, and is built on first
        ''' use. Other style names find no entry, which leaves the property name empty in
        ''' TryGetNumberPx and skips the lookup in ConvertUnit.
        ''' </summary>
        Private Shared _StyleNameToText As Dictionary(Of CssBase.EnuStyleName, String)
        Private Shared Sub InitStyleNameToText()
            _StyleNameToText = New Dictionary(Of CssBase.EnuStyleName, String)

            _StyleNameToText(CssBase.EnuStyleName.Width) = "width"
            _StyleNameToText(CssBase.EnuStyleName.Height) = "height"

            _StyleNameToText(CssBase.EnuStyleName.Position_Top) = "top"
            _StyleNameToText(CssBase.EnuStyleName.Position_Left) = "left"
            _StyleNameToText(CssBase.EnuStyleName.Position_Right) = "right"
            _StyleNameToText(CssBase.EnuStyleName.Position_Bottom) = "bottom"
        End Sub

        ''' <summary>
        ''' Accepts an optional minus, digits, and an optional dot followed by digits. "-3.75" and
        ''' "12" match, while ".5", "+2", "1e3" and "1,5" do not.
        ''' </summary>
        Private Shared _rxFloatNumber As New Regex("^-?[\d]+(\.[\d]+)?$")
        ''' <summary>
        ''' Matches a decimal written with a comma, such as "1,5", so the Value setter can rewrite
        ''' it with a dot.
        ''' </summary>
        Private Shared _rxFloatNumberWithComa As New Regex("^-?[\d]+,[\d]+$")

        Sub New()

        End Sub

        Sub New(styleName As CssBase.EnuStyleName, ByRef cssBase As CssBase)
            AttachUpdate(styleName, cssBase)
        End Sub

        Public Overrides Function Equals(obj As Object) As Boolean
            Return (CompareTo(obj) = 0)
        End Function

        ''' <summary>
        ''' Clears the number and the auto and initial flags and sets the unit back to pixel. The
        ''' Value getter then yields an empty string.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            _Number = Nothing
            _Unit = CssEnum.Unit.pixel
            _Auto = False
            _Initial = False
        End Sub

        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            If Not TypeOf (obj) Is CssUnit Then Return -1
            If Not ToCss.Equals(CType(obj, CssUnit).ToCss) Then Return -1
            Return 0
        End Function

        <LocalizableNameAtt("_0057_N")>
        <LocalizableDescrAtt("_0057_D")>
        Public Property Auto As Boolean
            Get
                Return _Auto
            End Get
            Set(value As Boolean)
                ' Auto and Initial exclude each other: turning either one on clears the number and
                ' the other flag. The fields are written directly, so only this property's update
                ' pair is raised.
                If Not Equals(_Auto, value) Then
                    OnBeforeUpdate()
                    _Auto = value
                    If value Then
                        _Number = String.Empty
                        _Initial = False
                    End If
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <Browsable(False)>
        Public Property Initial As Boolean
            Get
                Return _Initial
            End Get
            Set(value As Boolean)
                If Not Equals(_Initial, value) Then
                    OnBeforeUpdate()
                    _Initial = value
                    If value Then
                        _Number = String.Empty
                        _Auto = False
                    End If
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0059_N")>
        <LocalizableDescrAtt("_0059_D")>
        Public Property Value As String
            Get
                If _Number Is Nothing Then _Number = String.Empty
                Return _Number
            End Get
            Set(value As String)
                ' For example, " 1 ,5" loses its spaces to become "1,5", matches the comma pattern
                ' and becomes "1.5". Text that IsNumeric rejects, such as "12px", is stored as an
                ' empty string.
                If value Is Nothing Then value = String.Empty
                If value.Contains(" ") Then value = value.Replace(" ", "")
                If _rxFloatNumberWithComa.IsMatch(value) Then value = value.Replace(",", ".")
                If Not IsNumeric(value) Then value = ""
                If Not Equals(_Number, value) Then
                    OnBeforeUpdate()
                    _Number = value
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0058_N")>
        <LocalizableDescrAtt("_0058_D")>
        <TypeConverterAttribute(GetType(TConvCssEnumUnit))>
        Public Property Unit As CssEnum.Unit
            Get
                Return _Unit
            End Get
            Set(value As CssEnum.Unit)
                SetUnit(value, True)
            End Set
        End Property

        <Browsable(False)>
        Public WriteOnly Property Unit_NoValConversion As CssEnum.Unit
            Set(value As CssEnum.Unit)
                SetUnit(value, False)
            End Set
        End Property

        <LocalizableNameAtt("_0076_N")>
        <LocalizableDescrAtt("_0076_D")>
        Public Property Important As Boolean
            Get
                Return _Important
            End Get
            Set(value As Boolean)
                If Not Equals(_Important, value) Then
                    OnBeforeUpdate()
                    _Important = value
                    OnAfterUpdate()
                End If
            End Set
        End Property

        ''' <summary>
        ''' When conversion is requested, the previous unit is remembered so that ConvertUnit sees a
        ''' mismatch. Without it, the new unit is recorded, so ConvertUnit finds the two equal and
        ''' leaves the number alone. The marker is written even when the unit does not change, and a
        ''' real change also clears Auto.
        ''' </summary>
        Protected Sub SetUnit(value As CssEnum.Unit, convertValueAutomatically As Boolean)
            If convertValueAutomatically Then
                _OldUnit = _Unit
            Else
                _OldUnit = value
            End If
            If Not Equals(_Unit, value) Then
                OnBeforeUpdate()
                _Unit = value
                _Auto = False
                OnAfterUpdate()
            End If
        End Sub

        ''' <summary>
        ''' Any value the strict pattern rejects, including an empty one, reads as 0.
        ''' </summary>
        Public Function GetNumberFloat() As Double
            If _rxFloatNumber.IsMatch(Value) Then
                Return StoN(Value)
            End If
            Return 0
        End Function

        Public Function GetNumberInt() As Integer
            ' Math.Round rounds midpoints to even by default, so "2.5" gives 2 and "3.5" gives 4.
            Return CInt(Math.Round(GetNumberFloat(), 0))
        End Function

        ''' <summary>
        ''' Returns 0 whenever TryGetNumberPx fails, because its failing paths leave the initial 0
        ''' untouched.
        ''' </summary>
        Public Function GetNumberPx(Optional element As Elements.ElementBase = Nothing, Optional jsConv As JsValsAndUnits = Nothing) As Integer
            Dim value As Integer = 0
            TryGetNumberPx(value, element, jsConv)
            Return value
        End Function

        ''' <summary>
        ''' Pixel values and zero need no converter: "12.6" in px gives 13. For other units the
        ''' converter comes from the argument or else from the element, and it must hold at least
        ''' one real value. It converts from this unit to px using the CSS property name mapped from
        ''' StyleName. Auto, a missing converter or a zero result make this return False.
        ''' </summary>
        Public Function TryGetNumberPx(ByRef value As Integer, Optional element As Elements.ElementBase = Nothing, Optional jsConv As JsValsAndUnits = Nothing) As Boolean
            If _Auto Then Return False
            Dim d = GetNumberFloat()
            If _Unit = CssEnum.Unit.pixel OrElse d = 0 Then
                value = CInt(Math.Round(d))
                Return True
            End If
            If jsConv Is Nothing AndAlso element IsNot Nothing Then
                jsConv = element.JSValsAndUnits
            End If
            If jsConv Is Nothing OrElse jsConv.EdRealJSValues.Count < 1 Then
                Return False
            End If
            Dim sName As String = ""
            If _StyleNameToText Is Nothing Then InitStyleNameToText()
            _StyleNameToText.TryGetValue(CType(StyleName, CssBase.EnuStyleName), sName)
            Dim sUnitFrom = CssEnumConverter.UnitToCss(_Unit)
            d = jsConv.ConvertBetweenUnits(sName, d, sUnitFrom, "px", 0)
            If d = 0 Then Return False
            value = CInt(Math.Round(d))
            Return True
        End Function

        Public Overrides Function ToCss() As String
            Return CStr(SharedConverter.TConvCssUnit.ConvertTo(Me, GetType(String)))
        End Function

        ''' <summary>
        ''' The parsed unit goes through Unit_NoValConversion, so the parsed number is kept as
        ''' written and no ConvertUnit rescaling is scheduled. Initial is applied last, so when it
        ''' changes to true it clears the number and the auto flag copied just before.
        ''' </summary>
        Public Overrides Sub SetCss(value As String)
            If Not Equals(ToCss(), value) Then
                Dim objParsed As CssUnit = DirectCast(SharedConverter.TConvCssUnit.ConvertFrom(value), CssUnit)
                OnBeforeUpdate()
                Auto = objParsed.Auto
                Me.Value = objParsed.Value
                Unit_NoValConversion = objParsed.Unit
                Important = objParsed.Important
                Initial = objParsed.Initial
                OnAfterUpdate()
            End If
        End Sub

        ''' <summary>
        ''' Runs only while a unit change made through Unit is still pending. Width and height
        ''' switched to percentage start from 50. For mapped style names, the current value is read
        ''' from jsConv and converted to the new unit, with newVal passed as the last argument. The
        ''' result is rounded to three decimals (12.34567 becomes 12.346) and written to the number
        ''' directly, without update notifications. A failure is reported through OEBug and sets the
        ''' number to "0". In both cases the pending marker is cleared, so the conversion runs once.
        ''' </summary>
        Public Sub ConvertUnit(jsConv As JsValsAndUnits)
            If _OldUnit IsNot Nothing Then
                If CShort(_OldUnit) <> CShort(_Unit) Then
                    Try
                        Dim newVal As Double = 0
                        If _Unit = CssEnum.Unit.percentage AndAlso (StyleName = CssBase.EnuStyleName.Height Or StyleName = CssBase.EnuStyleName.Width) Then
                            newVal = 50
                        End If
                        If _StyleNameToText Is Nothing Then InitStyleNameToText()
                        Dim sName As String = ""
                        If _StyleNameToText.TryGetValue(CType(StyleName, CssBase.EnuStyleName), sName) Then
                            Dim t As Double = jsConv(sName, 0)
                            Dim sUnitTo = CssEnumConverter.UnitToCss(_Unit)
                            newVal = jsConv.ConvertCSSPropertyToUnit(sName, t, sUnitTo, newVal)
                        End If
                        _Number = JsValsAndUnits.NtoS(Math.Round(newVal * 1000) * 0.001, ".")
                    Catch ex As Exception
                        OEBug.Capture(ex, True, True, "")
                        _Number = "0"
                    End Try
                    _OldUnit = Nothing
                End If
            End If
        End Sub

    End Class

End Namespace
