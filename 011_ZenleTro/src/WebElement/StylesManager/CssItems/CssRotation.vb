' Wraps a single CssDegree angle as a rotation item, creating the angle lazily against this item's
' style name and CssBase. The shared TConvCssRotation produces and parses the CSS text, and
' equality compares that text. GetNumber reads the angle's text as an integer with the same rules
' as CssDegree.GetNumber.
Imports System.ComponentModel
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.StylesManager.CssItems.Converter

Namespace WebElement.StylesManager.CssItems

    <Serializable>
    <TypeConverter(GetType(Converter.TConvCssRotation))>
    Public Class CssRotation
        Inherits Common.CssBaseChildren
        Implements IDisposable
        Implements IComparable

        Private _Angle As CssDegree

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
        ''' Only the reference is dropped; the next read of Angle creates a new CssDegree.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            _Angle = Nothing
        End Sub

        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo

            If Not TypeOf obj Is CssRotation Then
                Return -1
            ElseIf Not ToCss.Equals(CType(obj, CssRotation).ToCss) Then
                Return -1
            Else
                Return 0
            End If

        End Function

        <LocalizableNameAtt("_0119_N")>
        <LocalizableDescrAtt("_0119_D")>
        Public Property Angle As CssDegree
            Get
                If _Angle Is Nothing Then _Angle = New CssDegree(StyleName, CssBase)
                Return _Angle
            End Get
            Set(value As CssDegree)
                If Not Object.Equals(_Angle, value) Then
                    OnBeforeUpdate()
                    ' The angle object itself is replaced by OnIniUpdate's result; no Value is
                    ' copied into the existing one.
                    _Angle = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        Public Function GetNumber() As Integer
            ' Reading Angle creates it if missing. An empty or non-numeric angle gives 0, and a
            ' fraction is rounded by VB's String-to-Integer conversion.
            If IsNumeric(Angle.Value) Then
                Return Angle.Value
            Else
                Return 0
            End If
        End Function

        Public Overrides Function ToCss() As String
            Return SharedConverter.TConvCssRotation.ConvertTo(Me, GetType(String))
        End Function

        Public Overrides Sub SetCss(ByVal value As String)
            ' Returns early when the CSS text is unchanged. Otherwise the parsed temporary's angle
            ' replaces this one inside an update pair.
            If Object.Equals(ToCss, value) Then Exit Sub

            Dim con As CssRotation = SharedConverter.TConvCssRotation.ConvertFrom(value)

            OnBeforeUpdate()
            Me.Angle = con.Angle
            OnAfterUpdate()
        End Sub

    End Class

End Namespace
