Imports System.ComponentModel
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.StylesManager.CssItems.Converter

Namespace WebElement.StylesManager.CssItems

    ''' <summary>
    ''' text-shadow value: horizontal and vertical offsets, blur and color. CssBoxShadow adds spread
    ''' and inset to it.
    ''' </summary>
    <Serializable>
    <TypeConverter(GetType(Converter.TConvCssTextShadow))>
    Public Class CssTextShadow
        Inherits Common.CssBaseChildren
        Implements IDisposable
        Implements IComparable

        Private _HShadow As CssUnit
        Private _VShadow As CssUnit
        Private _Blur As CssUnit
        Private _Color As Color

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal styleName As Common.CssBase.EnuStyleName, ByRef cssBase As Common.CssBase)
            MyBase.New()
            AttachUpdate(styleName, cssBase)
        End Sub

        Public Overrides Function Equals(obj As Object) As Boolean
            Return Me.CompareTo(obj) = 0
        End Function

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            If _HShadow IsNot Nothing Then _HShadow.Dispose()
            If _VShadow IsNot Nothing Then _VShadow.Dispose()
            If _Blur IsNot Nothing Then _Blur.Dispose()
            _HShadow = Nothing
            _VShadow = Nothing
            _Blur = Nothing
            _Color = Color.Empty
        End Sub

        ''' <summary>
        ''' 0 when obj is a text shadow (not a box shadow) with the same CSS text, -1 otherwise.
        ''' </summary>
        Public Overridable Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            If Not TypeOf obj Is CssTextShadow OrElse TypeOf obj Is CssBoxShadow Then Return -1
            If Not ToCss.Equals(CType(obj, CssTextShadow).ToCss) Then Return -1
            Return 0
        End Function

        <LocalizableNameAtt("_0106_N")>
        <LocalizableDescrAtt("_0106_D")>
        Public Property HShadow As CssUnit
            Get
                If _HShadow Is Nothing Then _HShadow = New CssUnit(StyleName, CssBase)
                Return _HShadow
            End Get
            Set(value As CssUnit)
                If Not Object.Equals(_HShadow, value) Then
                    OnBeforeUpdate()
                    _HShadow = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0107_N")>
        <LocalizableDescrAtt("_0107_D")>
        Public Property VShadow As CssUnit
            Get
                If _VShadow Is Nothing Then _VShadow = New CssUnit(StyleName, CssBase)
                Return _VShadow
            End Get
            Set(value As CssUnit)
                If Not Object.Equals(_VShadow, value) Then
                    OnBeforeUpdate()
                    _VShadow = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0108_N")>
        <LocalizableDescrAtt("_0108_D")>
        Public Property Blur As CssUnit
            Get
                If _Blur Is Nothing Then _Blur = New CssUnit(StyleName, CssBase)
                Return _Blur
            End Get
            Set(value As CssUnit)
                If Not Object.Equals(_Blur, value) Then
                    OnBeforeUpdate()
                    _Blur = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0110_N")>
        <LocalizableDescrAtt("_0110_D")>
        Public Property Color As Color
            Get
                Return _Color
            End Get
            Set(value As Color)
                If Not Object.Equals(_Color, value) Then
                    OnBeforeUpdate()
                    _Color = value
                    OnAfterUpdate()
                End If
            End Set
        End Property

        Public Overrides Function ToCss() As String
            Return CStr(SharedConverter.TConvCssTextShadow.ConvertTo(Me, GetType(String)))
        End Function

        Public Overrides Sub SetCss(ByVal value As String)
            If Object.Equals(ToCss, value) Then Exit Sub
            Dim con As CssTextShadow = CType(SharedConverter.TConvCssTextShadow.ConvertFrom(value), CssTextShadow)
            OnBeforeUpdate()
            HShadow = con.HShadow
            VShadow = con.VShadow
            Blur = con.Blur
            Color = con.Color
            OnAfterUpdate()
        End Sub

    End Class

End Namespace
