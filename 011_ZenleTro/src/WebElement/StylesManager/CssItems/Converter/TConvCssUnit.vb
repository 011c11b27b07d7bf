' Converts between CSS length text such as "300px", "auto" or "10px !important" and CssUnit
' objects. ConvertFrom lowercases the text, moves an !important suffix into the Important flag and
' recognises the auto and initial keywords. For any other text it splits the number from the unit
' with ExtractNumber and ExtractUnit. ConvertTo rebuilds the text from the flags, Value and unit.
' The RegExp helper variants work from the two cached patterns instead of walking the unit enum.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace WebElement.StylesManager.CssItems.Converter

    Public Class TConvCssUnit
        Inherits System.ComponentModel.ExpandableObjectConverter

        ''' <summary>
        ''' Unit text used when a length has no unit and no current property value supplies one. It
        ''' is also the default for ExtractUnit and the fallback of ExtractUnitRegExp2.
        ''' </summary>
        Private Const DefUnit As String = "px"

        Private Shared _getTypeString As Type = GetType(String)

        Private Shared _RegExpNonNums As New Regex("[^\d-\.\,]+")
        ''' <summary>
        ''' The \!important alternative lets the unit extractors delete an "!important" marker as
        ''' well as the characters of the first alternative.
        ''' </summary>
        Private Shared _RegExpNonUnit As New Regex("[ \t\d-\.\,]+|\!important")

        Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
            If destinationType Is GetType(System.String) Then
                Return True
            End If

            Return MyBase.CanConvertFrom(context, destinationType)
        End Function

        ''' <summary>
        ''' Accepting String routes text input to ConvertFrom's string branch; other source types
        ''' fall back to ExpandableObjectConverter.
        ''' </summary>
        Public Overloads Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean
            If sourceType Is GetType(System.String) Then
                Return True
            End If

            Return MyBase.CanConvertFrom(context, sourceType)
        End Function

        Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
            ' Nothing yields a fresh default CssUnit, so this path never returns Nothing.
            If value Is Nothing Then Return New CssUnit

            If TypeOf value Is String Then

                Dim con As New CssUnit
                Dim input As String = CStr(value)

                If String.IsNullOrEmpty(input) Then
                    Return con
                Else
                    input = input.ToLower

                    ' Only the first "!" is looked at and everything from it on is cut off.
                    ' Important is set only when the rest trims to exactly "important", so "10px
                    ' !foo" parses as "10px" without the flag.
                    Dim importantIndex = input.IndexOf("!")
                    If importantIndex >= 0 Then
                        If importantIndex < (input.Length - 1) And input.Substring(importantIndex + 1).Trim.Equals("important") Then
                            con.Important = True
                        End If
                        input = input.Substring(0, importantIndex)
                    End If

                    input = input.Trim
                    Dim valNum As String = ExtractNumber(input)

                    If String.Equals(input, "auto") Then
                        con.Value = 0
                        con.Auto = True
                    ElseIf String.Equals(input, "initial") Then
                        con.Value = 0
                        con.Initial = True
                    Else

                        ' The other separator is rewritten to the program's decimal separator
                        ' before the Double.TryParse check. For example, with "," as the
                        ' separator, "12.5" is checked as "12,5".
                        Dim sep As String = zenleTro.Tools.Common.DecimalSeparator
                        Dim notsep As String = "."
                        If sep = "." Then notsep = ","

                        If valNum.Contains(notsep) Then valNum = valNum.Replace(notsep, sep)
                        ' Only text that parses as a number sets Value and unit. Anything else,
                        ' such as "abc", leaves the CssUnit at its defaults apart from Important.
                        If Double.TryParse(valNum, 0) Then

                            ' Value is stored with "." as the decimal point whatever the
                            ' separator, so "12,5" is saved as "12.5". That is the form ConvertTo
                            ' writes back out.
                            If sep <> "." AndAlso valNum.Contains(sep) Then
                                con.Value = valNum.Replace(sep, ".")
                            Else
                                con.Value = valNum
                            End If

                            Dim unit As String = ExtractUnit(input, "")
                            Dim isOverriden = False

                            If unit = "" Then
                                unit = DefUnit
                                ' With no unit typed, the unit of the property's current value is
                                ' reused when the context exposes it, so typing "20" over a
                                ' percentage value keeps percentage. Otherwise DefUnit applies.
                                If context IsNot Nothing AndAlso context.Instance IsNot Nothing AndAlso context.PropertyDescriptor IsNot Nothing Then
                                    Dim val As Object = context.PropertyDescriptor.GetValue(context.Instance)
                                    If val IsNot Nothing AndAlso TypeOf val Is CssUnit Then
                                        con.Unit_NoValConversion = CType(val, CssUnit).Unit
                                        isOverriden = True
                                    End If
                                End If
                            End If

                            If Not isOverriden Then con.Unit_NoValConversion = CssEnumConverter.UnitFromCss(unit)

                        End If

                    End If

                    Return con

                End If

            Else
                Return MyBase.ConvertFrom(context, culture, value)
            End If
        End Function

        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            ' Nothing becomes "" and a String is returned unchanged. Any other value is cast to
            ' CssUnit, which throws InvalidCastException if it is not one.
            If value Is Nothing Then
                Return String.Empty
            ElseIf destinationType Is _getTypeString Then
                If value.GetType Is _getTypeString Then
                    Return value
                End If

                Dim con As CssUnit = CType(value, CssUnit)

                ' The keywords take precedence over the number, with Auto checked before Initial;
                ' both ignore Value and unit.
                If con.Auto Then
                    If con.Important Then
                        Return "auto !important"
                    Else
                        Return "auto"
                    End If
                ElseIf con.Initial Then
                    If con.Important Then
                        Return "initial !important"
                    Else
                        Return "initial"
                    End If
                Else
                    Dim v As String = con.Value
                    ' An empty Value gives "" even when Important is set, so no lone "!important"
                    ' is emitted.
                    If String.IsNullOrEmpty(v) Then
                        Return String.Empty
                    Else
                        ' Exactly "0" is written without a unit, while "0.0" or "300" get the unit
                        ' text appended; "300" with a px unit gives "300px".
                        If Not String.Equals(v, "0") Then v = v & CssEnumConverter.UnitToCss(con._Unit)

                        If con.Important Then
                            Return v & " !important"
                        Else
                            Return v
                        End If
                    End If
                End If

            Else
                Return MyBase.ConvertTo(context, culture, value, destinationType)
            End If
        End Function

        'deve cercare quando viene compilata una grandezza (es. 300px) quella parte che specifica l'unit dimensione
        Friend Shared Function ExtractUnit(ByVal value As String, Optional ByVal defaultUnit As String = DefUnit) As String
            ' Returns the first unit, in enum order, whose CSS text ends the value. If one unit's
            ' text is a suffix of another's, enum order decides which one is reported; no match
            ' returns defaultUnit.
            For Each unit In [Enum].GetValues(GetType(CssEnum.Unit))
                Dim unitToCss As String = CssEnumConverter.UnitToCss(unit)
                If value.EndsWith(unitToCss) Then
                    Return unitToCss
                End If
            Next
            Return defaultUnit
        End Function

        Friend Shared Function ExtractNumber(ByVal value As String) As String
            ' Deletes every occurrence of each unit's CSS text anywhere in the string, not only at
            ' the end, and does no validation. ConvertFrom checks the result with Double.TryParse
            ' afterwards.
            For Each unit In [Enum].GetValues(GetType(CssEnum.Unit))
                value = value.Replace(CssEnumConverter.UnitToCss(unit), String.Empty)
            Next
            Return value
        End Function

        Friend Shared Function ExtractNumberRegExp(ByVal value As String) As String
            If String.IsNullOrEmpty(value) Then Return value
            Return _RegExpNonNums.Replace(value, "")
        End Function

        ''' <summary>
        ''' ATTENZIONE il NumberParam non controlla per niente ne value e nemmeno lo trimma per renderlo più performante
        ''' </summary>
        Friend Shared Function ExtractNumberRegExp_ValueNeverNothing(ByVal value As String) As String
            Return _RegExpNonNums.Replace(value, "")
        End Function

        Friend Shared Function ExtractUnitRegExp(ByVal value As String) As String
            ' Unlike ExtractUnitRegExp2, this returns null or empty input unchanged and can return
            ' "" when nothing is left.
            If String.IsNullOrEmpty(value) Then
                Return value
            Else
                Return _RegExpNonUnit.Replace(value, "")
            End If
        End Function

        Friend Shared Function ExtractUnitRegExp2(ByVal value As String) As String
            ' Falls back to DefUnit both for empty input and when deleting the matches leaves
            ' nothing, such as for a bare number.
            If String.IsNullOrEmpty(value) Then Return DefUnit
            value = _RegExpNonUnit.Replace(value, "")
            If String.IsNullOrEmpty(value) Then Return DefUnit
            Return value
        End Function

    End Class

End Namespace
