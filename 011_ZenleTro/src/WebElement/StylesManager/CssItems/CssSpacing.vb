' Represents a four-sided CSS spacing value with independent left, right, top and bottom units.
' Each side is created lazily and bound to the same style name and CssBase as the spacing itself.
' A setter acts only when the new unit differs by its CSS text, and it stores the result of
' OnIniUpdate between the inherited before/after update calls. Text conversion in both directions
' goes through the shared TConvCssSpacing converter, and equality is defined on that text, so two
' spacings that render the same compare equal.
Imports System.ComponentModel
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.StylesManager.CssItems.Converter

Namespace WebElement.StylesManager.CssItems

    <Serializable()>
    <TypeConverterAttribute(GetType(TConvCssSpacing))>
    Public Class CssSpacing
        Inherits CssBaseChildren
        Implements IDisposable, IComparable

        Private _Left As CssUnit
        Private _Right As CssUnit
        Private _Top As CssUnit
        Private _Bottom As CssUnit

        Sub New()

        End Sub

        ''' <summary>
        ''' AttachUpdate links the spacing to its style and owner. The sides created later by the
        ''' getters reuse the StyleName and CssBase from that link.
        ''' </summary>
        Sub New(styleName As CssBase.EnuStyleName, ByRef cssBase As CssBase)
            AttachUpdate(styleName, cssBase)
        End Sub

        ''' <summary>
        ''' Equality is delegated to CompareTo, so it means identical rendered CSS rather than
        ''' identical side objects.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            Return (CompareTo(obj) = 0)
        End Function

        ''' <summary>
        ''' Each side that exists is disposed before all four references are cleared. Reading a side
        ''' afterwards creates a new empty unit.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _Left IsNot Nothing Then _Left.Dispose()
            If _Right IsNot Nothing Then _Right.Dispose()
            If _Top IsNot Nothing Then _Top.Dispose()
            If _Bottom IsNot Nothing Then _Bottom.Dispose()
            _Left = Nothing
            _Right = Nothing
            _Top = Nothing
            _Bottom = Nothing
        End Sub

        ''' <summary>
        ''' Returns 0 only when obj is a CssSpacing whose CSS text matches. A different type or
        ''' differing text returns -1, and no path returns a positive value.
        ''' </summary>
        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            If Not TypeOf (obj) Is CssSpacing Then Return -1
            If Not ToCss.Equals(CType(obj, CssSpacing).ToCss) Then Return -1
            Return 0
        End Function

        <LocalizableNameAtt("_0053_N")>
        <LocalizableDescrAtt("_0053_D")>
        Public Property Left As CssUnit
            Get
                ' The getter never returns Nothing, so callers can set Left.Value directly without
                ' checking.
                If _Left Is Nothing Then _Left = New CssUnit(StyleName, CssBase)
                Return _Left
            End Get
            Set(value As CssUnit)
                ' The shared Equals calls the current unit's Equals, which compares CSS text.
                ' Assigning a unit that renders the same leaves the stored object in place.
                If Not Equals(_Left, value) Then
                    OnBeforeUpdate()
                    _Left = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0054_N")>
        <LocalizableDescrAtt("_0054_D")>
        Public Property Right As CssUnit
            Get
                If _Right Is Nothing Then _Right = New CssUnit(StyleName, CssBase)
                Return _Right
            End Get
            Set(value As CssUnit)
                If Not Equals(_Right, value) Then
                    OnBeforeUpdate()
                    _Right = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0055_N")>
        <LocalizableDescrAtt("_0055_D")>
        Public Property Top As CssUnit
            Get
                If _Top Is Nothing Then _Top = New CssUnit(StyleName, CssBase)
                Return _Top
            End Get
            Set(value As CssUnit)
                If Not Equals(_Top, value) Then
                    OnBeforeUpdate()
                    _Top = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0056_N")>
        <LocalizableDescrAtt("_0056_D")>
        Public Property Bottom As CssUnit
            Get
                If _Bottom Is Nothing Then _Bottom = New CssUnit(StyleName, CssBase)
                Return _Bottom
            End Get
            Set(value As CssUnit)
                If Not Equals(_Bottom, value) Then
                    OnBeforeUpdate()
                    _Bottom = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        Public Overrides Function ToCss() As String
            Return CStr(SharedConverter.TConvCssSpacing.ConvertTo(Me, GetType(String)))
        End Function

        ''' <summary>
        ''' A string equal to the current CSS is ignored. Otherwise the converter parses it into a
        ''' detached CssSpacing whose four sides are copied in, each assignment running its own
        ''' change check inside the outer update bracket.
        ''' </summary>
        Public Overrides Sub SetCss(value As String)
            If Not Equals(ToCss(), value) Then
                Dim objParsed As CssSpacing = DirectCast(SharedConverter.TConvCssSpacing.ConvertFrom(value), CssSpacing)
                OnBeforeUpdate()
                Me.Bottom = objParsed.Bottom
                Me.Left = objParsed.Left
                Me.Right = objParsed.Right
                Me.Top = objParsed.Top
                OnAfterUpdate()
            End If
        End Sub

    End Class

End Namespace
