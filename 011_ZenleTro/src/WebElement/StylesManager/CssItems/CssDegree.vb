' Stores an angle's number as text, with the "deg" suffix kept in the Degree constant, and
' converts it to and from CSS through the shared TConvCssDegree. Value is the only state; equality
' compares the CSS text, and GetNumber gives an integer view of it.
Imports System.ComponentModel
Imports zenleTro.WebElement.StylesManager.CssItems.Converter

Namespace WebElement.StylesManager.CssItems

    <Serializable>
    <TypeConverter(GetType(Converter.TConvCssDegree))>
    Public Class CssDegree
        Inherits Common.CssBaseChildren
        Implements IDisposable
        Implements IComparable

        Public Const Degree As String = "deg"

        Private _Number As String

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

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Clears the stored text only, without raising any update calls.
            _Number = Nothing
        End Sub

        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo

            If Not TypeOf obj Is CssDegree Then
                Return -1
            ElseIf Not ToCss.Equals(CType(obj, CssDegree).ToCss) Then
                Return -1
            Else
                Return 0
            End If

        End Function

        <Browsable(False)>
        Public Property Value As String
            Get
                ' A Nothing field is normalised to "" on read, so Value never returns Nothing.
                If _Number Is Nothing Then _Number = String.Empty
                Return _Number
            End Get
            Set(value As String)
                If Not Object.Equals(_Number, value) Then
                    OnBeforeUpdate()
                    _Number = value
                    OnAfterUpdate()
                End If
            End Set
        End Property

        Public Function GetNumber() As Integer
            ' Non-numeric text, "" included, gives 0. Numeric text goes through VB's implicit
            ' String-to-Integer conversion, so "12.5" gives 12, "13.5" gives 14, and values
            ' outside the Integer range throw OverflowException.
            If IsNumeric(Value) Then
                Return Value
            Else
                Return 0
            End If
        End Function

        Public Overrides Function ToCss() As String
            Return SharedConverter.TConvCssDegree.ConvertTo(Me, GetType(String))
        End Function

        Public Overrides Sub SetCss(ByVal value As String)
            If Object.Equals(ToCss, value) Then Exit Sub

            ' Only the parsed temporary's Value is copied; the Value setter's update pair nests
            ' inside this one.
            Dim con As CssDegree = SharedConverter.TConvCssDegree.ConvertFrom(value)

            OnBeforeUpdate()
            Me.Value = con.Value
            OnAfterUpdate()
        End Sub

    End Class

End Namespace
