' Extends the text-shadow item with the two parts only box-shadow has, a spread length and an
' inset flag, on top of the inherited offsets, blur and color. Spread is created lazily like the
' other lengths. Both new setters skip equal values and bracket changes with OnBeforeUpdate and
' OnAfterUpdate. The shared TConvCssBoxShadow handles the text, and equality compares that text.
Imports System.ComponentModel
Imports System.ComponentModel.TypeConverterAttribute
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.StylesManager.CssItems.Converter

Namespace WebElement.StylesManager.CssItems

    <Serializable>
    <TypeConverter(GetType(Converter.TConvCssBoxShadow))>
    Public Class CssBoxShadow
        Inherits CssTextShadow

        Private _Spread As CssUnit
        Private _Inset As CssEnum.Inset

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

        ''' <summary>
        ''' Base cleanup runs first; then Spread is disposed and dropped, and Inset is reset to
        ''' novalue.
        ''' </summary>
        Public Overrides Sub Dispose()

            MyBase.Dispose()

            If _Spread IsNot Nothing Then _Spread.Dispose()

            _Spread = Nothing
            _Inset = CssEnum.Inset.novalue
        End Sub

        Public Overrides Function CompareTo(obj As Object) As Integer

            ' The type check is against CssBoxShadow, so a plain CssTextShadow never compares
            ' equal here. Only 0 or -1 is returned.
            If Not TypeOf obj Is CssBoxShadow Then
                Return -1
            ElseIf Not ToCss.Equals(CType(obj, CssBoxShadow).ToCss) Then
                Return -1
            Else
                Return 0
            End If

        End Function

        <LocalizableNameAtt("_0109_N")>
        <LocalizableDescrAtt("_0109_D")>
        Public Property Spread As CssUnit
            Get
                If _Spread Is Nothing Then
                    _Spread = New CssUnit(StyleName, CssBase)
                End If
                Return _Spread
            End Get
            Set(value As CssUnit)
                If Not Object.Equals(_Spread, value) Then
                    OnBeforeUpdate()
                    ' As with the inherited lengths, the stored object is OnIniUpdate's result for
                    ' value.
                    _Spread = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0111_N")>
        <LocalizableDescrAtt("_0111_D")>
        <TypeConverter(GetType(Converter.TConvCssEnumInset))>
        Public Property Inset As CssEnum.Inset
            Get
                Return _Inset
            End Get
            Set(value As CssEnum.Inset)
                If Not Object.Equals(_Inset, value) Then
                    OnBeforeUpdate()
                    _Inset = value
                    OnAfterUpdate()
                End If
            End Set
        End Property

        Public Overrides Function ToCss() As String
            Return SharedConverter.TConvCssBoxShadow.ConvertTo(Me, GetType(String))
        End Function

        Public Overrides Sub SetCss(ByVal value As String)
            If Object.Equals(ToCss, value) Then Exit Sub

            Dim con As CssBoxShadow = SharedConverter.TConvCssBoxShadow.ConvertFrom(value)

            OnBeforeUpdate()
            ' All six parts, the inherited ones included, are copied from the parsed temporary.
            ' Each setter raises its own update pair inside the outer one.
            HShadow = con.HShadow
            VShadow = con.VShadow
            Blur = con.Blur
            Spread = con.Spread
            Color = con.Color
            Inset = con.Inset
            OnAfterUpdate()
        End Sub

    End Class

End Namespace
