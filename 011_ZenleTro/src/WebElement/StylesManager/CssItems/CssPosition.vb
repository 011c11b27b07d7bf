' Holds a CSS position either as a predefined enum value or as explicit X and Y units, and keeps
' the two forms consistent. Choosing a predefined position zeroes both offsets, and assigning an
' offset that rounds above zero clears the predefined value. Equality is defined by comparing the
' CSS text produced by the shared TConvCssPosition converter. SetCss uses the same converter to
' parse text into a temporary instance and then copies its parts in.
Imports System.ComponentModel
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.StylesManager.CssItems.Converter

Namespace WebElement.StylesManager.CssItems

    <Serializable()>
    <TypeConverterAttribute(GetType(TConvCssPosition))>
    Public Class CssPosition
        Inherits CssBaseChildren
        Implements IDisposable, IComparable

        Private _Predefined As CssEnum.Position
        Private _X As CssUnit
        Private _Y As CssUnit

        Sub New()

        End Sub

        Sub New(styleName As CssBase.EnuStyleName, ByRef cssBase As CssBase)
            AttachUpdate(styleName, cssBase)
        End Sub

        ''' <summary>
        ''' Two positions are equal when their rendered CSS strings match, whatever objects they
        ''' hold internally.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            Return (CompareTo(obj) = 0)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If _X IsNot Nothing Then _X.Dispose()
            If _Y IsNot Nothing Then _Y.Dispose()
            _Predefined = CssEnum.Position.novalue
            _X = Nothing
            _Y = Nothing
        End Sub

        ''' <summary>
        ''' Returns 0 only for another CssPosition with identical CSS text. Anything else, including
        ''' Nothing, gives -1.
        ''' </summary>
        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            If Not TypeOf (obj) Is CssPosition Then Return -1
            If Not ToCss.Equals(CType(obj, CssPosition).ToCss) Then Return -1
            Return 0
        End Function

        <LocalizableNameAtt("_0069_N")>
        <LocalizableDescrAtt("_0069_D")>
        Public Property Predefined As CssEnum.Position
            Get
                Return _Predefined
            End Get
            Set(value As CssEnum.Position)
                If Not Equals(_Predefined, value) Then
                    OnBeforeUpdate()
                    _Predefined = value
                    ' The X and Y getters create the units if they are missing, so this zeroing
                    ' also creates them. The offsets are written through Value, which stores the
                    ' number 0 as the text "0".
                    If value <> CssEnum.Position.novalue Then
                        X.Value = 0
                        Y.Value = 0
                    End If
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0070_N")>
        <LocalizableDescrAtt("_0070_D")>
        Public Property X As CssUnit
            Get
                If _X Is Nothing Then _X = New CssUnit(StyleName, CssBase)
                Return _X
            End Get
            Set(value As CssUnit)
                If Not Equals(_X, value) Then
                    OnBeforeUpdate()
                    ' The stored unit is whatever OnIniUpdate returns for the incoming one, which
                    ' need not be the same object.
                    _X = OnIniUpdate(value)
                    ' GetNumberInt rounds to the nearest integer with midpoints going to even.
                    ' Offsets such as "0.5" or "-5" keep the predefined value, while "0.6" or "12"
                    ' clear it. The value must not be Nothing, because its number is read here.
                    If value.GetNumberInt > 0 Then
                        _Predefined = CssEnum.Position.novalue
                    End If
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0071_N")>
        <LocalizableDescrAtt("_0071_D")>
        Public Property Y As CssUnit
            Get
                If _Y Is Nothing Then _Y = New CssUnit(StyleName, CssBase)
                Return _Y
            End Get
            Set(value As CssUnit)
                If Not Equals(_Y, value) Then
                    OnBeforeUpdate()
                    _Y = OnIniUpdate(value)
                    If value.GetNumberInt > 0 Then
                        _Predefined = CssEnum.Position.novalue
                    End If
                    OnAfterUpdate()
                End If
            End Set
        End Property

        Public Overrides Function ToCss() As String
            Return CStr(SharedConverter.TConvCssPosition.ConvertTo(Me, GetType(String)))
        End Function

        ''' <summary>
        ''' Predefined is copied before X and Y so that the zeroing it triggers is overwritten by
        ''' the parsed offsets, not the reverse. The outer OnBeforeUpdate and OnAfterUpdate wrap the
        ''' notifications raised by each property setter.
        ''' </summary>
        Public Overrides Sub SetCss(value As String)
            If Not Equals(ToCss(), value) Then
                Dim objParsed As CssPosition = DirectCast(SharedConverter.TConvCssPosition.ConvertFrom(value), CssPosition)
                OnBeforeUpdate()
                Me.Predefined = objParsed.Predefined
                Me.X = objParsed.X
                Me.Y = objParsed.Y
                OnAfterUpdate()
            End If
        End Sub

    End Class

End Namespace
