' Models CSS border-radius as four independent corner lengths, each a CssUnit child created on
' first read with this item's style name and CssBase. Each corner setter skips equal values,
' stores what OnIniUpdate returns and brackets the change with OnBeforeUpdate and OnAfterUpdate.
' ToCss and SetCss go through the shared TConvCssBorderRadius. Equals and CompareTo compare the
' produced text rather than the corner objects.
Imports System.ComponentModel
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.StylesManager.CssItems.Converter

Namespace WebElement.StylesManager.CssItems

    <Serializable>
    <TypeConverter(GetType(Converter.TConvCssBorderRadius))>
    Public Class CssBorderRadius
        Inherits Common.CssBaseChildren
        Implements IDisposable
        Implements IComparable

        Private _TopLeft As CssUnit
        Private _TopRight As CssUnit
        Private _BottomRight As CssUnit
        Private _BottomLeft As CssUnit

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Passes styleName and cssBase to AttachUpdate; instances from the parameterless
        ''' constructor are not attached this way.
        ''' </summary>
        Public Sub New(ByVal styleName As Common.CssBase.EnuStyleName, ByRef cssBase As Common.CssBase)
            MyBase.New()
            AttachUpdate(styleName, cssBase)
        End Sub

        Public Overrides Function Equals(obj As Object) As Boolean
            Return Me.CompareTo(obj) = 0
        End Function

        ''' <summary>
        ''' Disposes each corner that exists, then drops the references so the next read of a corner
        ''' creates a fresh CssUnit.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _TopLeft IsNot Nothing Then _TopLeft.Dispose()
            If _TopRight IsNot Nothing Then _TopRight.Dispose()
            If _BottomRight IsNot Nothing Then _BottomRight.Dispose()
            If _BottomLeft IsNot Nothing Then _BottomLeft.Dispose()

            _TopLeft = Nothing
            _TopRight = Nothing
            _BottomRight = Nothing
            _BottomLeft = Nothing
        End Sub

        ''' <summary>
        ''' Returns 0 only for another CssBorderRadius with identical CSS text, and -1 otherwise,
        ''' Nothing included. It never returns 1, so it serves equality, not sorting.
        ''' </summary>
        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo

            If Not TypeOf obj Is CssBorderRadius Then
                Return -1
            ElseIf Not ToCss.Equals(CType(obj, CssBorderRadius).ToCss) Then
                Return -1
            Else
                Return 0
            End If

        End Function

        <LocalizableNameAtt("_0114_N")>
        <LocalizableDescrAtt("_0114_D")>
        Public Property TopLeft As CssUnit
            Get
                ' Lazy creation means a corner read never returns Nothing, and the new child is
                ' tied to the current StyleName and CssBase. The other three corners follow the
                ' same pattern.
                If _TopLeft Is Nothing Then
                    _TopLeft = New CssUnit(StyleName, CssBase)
                End If
                Return _TopLeft
            End Get
            Set(value As CssUnit)
                ' An equal value raises no update pair. The stored object is whatever OnIniUpdate
                ' returns for value.
                If Not Object.Equals(_TopLeft, value) Then
                    OnBeforeUpdate()
                    _TopLeft = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0115_N")>
        <LocalizableDescrAtt("_0115_D")>
        Public Property TopRight As CssUnit
            Get
                If _TopRight Is Nothing Then
                    _TopRight = New CssUnit(StyleName, CssBase)
                End If
                Return _TopRight
            End Get
            Set(value As CssUnit)
                If Not Object.Equals(_TopRight, value) Then
                    OnBeforeUpdate()
                    _TopRight = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0116_N")>
        <LocalizableDescrAtt("_0116_D")>
        Public Property BottomRight As CssUnit
            Get
                If _BottomRight Is Nothing Then
                    _BottomRight = New CssUnit(StyleName, CssBase)
                End If
                Return _BottomRight
            End Get
            Set(value As CssUnit)
                If Not Object.Equals(_BottomRight, value) Then
                    OnBeforeUpdate()
                    _BottomRight = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <LocalizableNameAtt("_0117_N")>
        <LocalizableDescrAtt("_0117_D")>
        Public Property BottomLeft As CssUnit
            Get
                If _BottomLeft Is Nothing Then
                    _BottomLeft = New CssUnit(StyleName, CssBase)
                End If
                Return _BottomLeft
            End Get
            Set(value As CssUnit)
                If Not Object.Equals(_BottomLeft, value) Then
                    OnBeforeUpdate()
                    _BottomLeft = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        Public Overrides Function ToCss() As String
            ' The text output comes entirely from the converter; two radii with the same output
            ' count as equal.
            Return SharedConverter.TConvCssBorderRadius.ConvertTo(Me, GetType(String))
        End Function

        Public Overrides Sub SetCss(ByVal value As String)
            ' Returns early when the text already matches the current output, so a no-op raises no
            ' update pair.
            If Object.Equals(ToCss, value) Then Exit Sub

            Dim con As CssBorderRadius = SharedConverter.TConvCssBorderRadius.ConvertFrom(value)

            OnBeforeUpdate()
            ' Corners are copied from the parsed temporary in the shorthand order top-left,
            ' top-right, bottom-right, bottom-left. Each setter's own update pair nests inside the
            ' outer one, and unchanged corners raise nothing.
            TopLeft = con.TopLeft
            TopRight = con.TopRight
            BottomRight = con.BottomRight
            BottomLeft = con.BottomLeft
            OnAfterUpdate()
        End Sub

    End Class

End Namespace
