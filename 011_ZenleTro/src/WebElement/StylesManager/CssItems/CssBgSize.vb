' Holds a CSS background-size either as a predefined keyword or as explicit X and Y lengths, each
' a child CssUnit created lazily against this item's style name and CssBase. The setters stop the
' two forms from coexisting: a non-zero keyword blanks both lengths, and a length with a positive
' integer number resets the keyword. Changes are bracketed by OnBeforeUpdate and OnAfterUpdate.
' The shared TConvCssBackgroundSize produces and parses the text, and equality compares that text.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.ComponentModel.TypeConverterAttribute
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.StylesManager.CssItems.Converter

Namespace WebElement.StylesManager.CssItems

    <Serializable>
    <TypeConverter(GetType(Converter.TConvCssBackgroundSize))>
    Public Class CssBGSize
        Inherits Common.CssBaseChildren
        Implements IDisposable
        Implements IComparable

        Private _Predefined As CssEnum.BGSize
        Private _X As CssUnit
        Private _Y As CssUnit

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Hands styleName and cssBase to AttachUpdate; the parameterless constructor skips that
        ''' step.
        ''' </summary>
        Public Sub New(ByVal styleName As Common.CssBase.EnuStyleName, ByRef cssBase As Common.CssBase)
            MyBase.New()
            AttachUpdate(styleName, cssBase)
        End Sub

        Public Overrides Function Equals(obj As Object) As Boolean
            Return Me.CompareTo(obj) = 0
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose

            If _X IsNot Nothing Then _X.Dispose()
            If _Y IsNot Nothing Then _Y.Dispose()

            _Predefined = CssEnum.BGSize.novalue
            _X = Nothing
            _Y = Nothing
        End Sub

        ''' <summary>
        ''' Only for equality. Another type, Nothing or different CSS text gives -1, and identical
        ''' text gives 0. It never returns 1, so it defines no sort order.
        ''' </summary>
        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo

            If Not TypeOf obj Is CssBGSize Then
                Return -1
            ElseIf Not ToCss.Equals(CType(obj, CssBGSize).ToCss) Then
                Return -1
            Else
                Return 0
            End If

        End Function

        <LocalizableNameAtt("_0069_N")>
        <LocalizableDescrAtt("_0069_D")>
        Public Property Predefined As CssEnum.BGSize
            Get
                Return _Predefined
            End Get
            Set(value As CssEnum.BGSize)
                If Not Object.Equals(_Predefined, value) Then
                    OnBeforeUpdate()
                    _Predefined = value
                    'analogo a Overflow, in quanto una decorazione annulla l'altra
                    If value <> Nothing Then
                        X.Value = ""
                        Y.Value = ""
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
                If _X.Unit <> Nothing Or Not _X.Unit = CssEnum.Unit.percentage Then
                    _X.Unit_NoValConversion = CssEnum.Unit.pixel
                End If
                Return _X
            End Get
            Set(value As CssUnit)
                If Not Object.Equals(_X, value) Then
                    OnBeforeUpdate()
                    _X = OnIniUpdate(value)
                    ' The field is set directly, so no second update pair is raised. A
                    ' GetNumberInt of zero or less leaves the keyword in place.
                    If value.GetNumberInt > 0 Then _Predefined = CssEnum.BGSize.novalue
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0071_N")>
        <LocalizableDescrAtt("_0071_D")>
        Public Property Y As CssUnit
            Get
                If _Y Is Nothing Then _Y = New CssUnit(StyleName, CssBase)
                If _Y.Unit <> Nothing Or Not _Y.Unit = CssEnum.Unit.percentage Then
                    _Y.Unit_NoValConversion = CssEnum.Unit.pixel
                End If
                Return _Y
            End Get
            Set(value As CssUnit)
                If Not Object.Equals(_Y, value) Then
                    OnBeforeUpdate()
                    _Y = OnIniUpdate(value)
                    If value.GetNumberInt > 0 Then _Predefined = CssEnum.BGSize.novalue
                    OnAfterUpdate()
                End If
            End Set
        End Property

        Public Overrides Function ToCss() As String
            ' CompareTo and the early exit in SetCss both rely on this converter output.
            Return SharedConverter.TConvCssBackgroundSize.ConvertTo(Me, GetType(String))
        End Function

        Public Overrides Sub SetCss(ByVal value As String)
            If Object.Equals(ToCss, value) Then Exit Sub

            ' Parses into a throwaway instance and copies its parts, so this object keeps its own
            ' identity and attachment.
            Dim con As CssBGSize = SharedConverter.TConvCssBackgroundSize.ConvertFrom(value)

            OnBeforeUpdate()
            ' Predefined is copied first because its setter may blank the lengths. The X and Y
            ' assignments then install the parsed lengths and, when positive, reset the keyword
            ' again; each setter's update pair nests inside the outer one.
            Predefined = con.Predefined
            X = con.X
            Y = con.Y
            OnAfterUpdate()
        End Sub

    End Class

End Namespace
