' Holds a CSS font-size as a keyword from CssEnum.FontSize plus an explicit Size length, created
' lazily with this item's style name and CssBase. Setting one part does not reset the other, so
' both can be set at once and the shared TConvCssFontSize decides the text. The setters skip equal
' values and bracket changes with OnBeforeUpdate and OnAfterUpdate. Equality compares the produced
' CSS text.
Imports System.ComponentModel
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.StylesManager.CssItems.Converter

Namespace WebElement.StylesManager.CssItems

    <Serializable>
    <TypeConverter(GetType(Converter.TConvCssFontSize))>
    Public Class CssFontSize
        Inherits Common.CssBaseChildren
        Implements IDisposable
        Implements IComparable

        Private _FontSize As CssEnum.FontSize
        Private _Size As CssUnit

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
        ''' Disposes the length if one was created, resets the keyword to novalue and drops the
        ''' length so it is recreated on the next read.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _Size IsNot Nothing Then _Size.Dispose()

            _FontSize = CssEnum.FontSize.novalue
            _Size = Nothing
        End Sub

        ''' <summary>
        ''' Only for equality. Another CssFontSize with the same CSS text gives 0; everything else,
        ''' Nothing included, gives -1.
        ''' </summary>
        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo

            If Not TypeOf obj Is CssFontSize Then
                Return -1
            ElseIf Not ToCss.Equals(CType(obj, CssFontSize).ToCss) Then
                Return -1
            Else
                Return 0
            End If

        End Function

        <System.ComponentModel.Category("_Att04")>
        <LocalizableNameAtt("_0060_N")>
        <LocalizableDescrAtt("_0060_D")>
        Public Property FontSize As CssEnum.FontSize
            Get
                Return _FontSize
            End Get
            Set(value As CssEnum.FontSize)
                If Not Object.Equals(_FontSize, value) Then
                    OnBeforeUpdate()
                    _FontSize = value
                    OnAfterUpdate()
                End If
            End Set
        End Property

        <System.ComponentModel.Category("_Att04")>
        <LocalizableNameAtt("_0051_N")>
        <LocalizableDescrAtt("_0051_D")>
        Public Property Size As CssUnit
            Get
                If _Size Is Nothing Then
                    _Size = New CssUnit(StyleName, CssBase)
                End If
                Return _Size
            End Get
            Set(value As CssUnit)
                If Not Object.Equals(_Size, value) Then
                    OnBeforeUpdate()
                    ' The stored length is OnIniUpdate's result for value, not necessarily the
                    ' passed object.
                    _Size = OnIniUpdate(value)
                    OnAfterUpdate()
                End If
            End Set
        End Property

        Public Overrides Function ToCss() As String
            Return SharedConverter.TConvCssFontSize.ConvertTo(Me, GetType(String))
        End Function

        Public Overrides Sub SetCss(ByVal value As String)
            ' Returns early when the text is unchanged, so no update pair is raised.
            If Object.Equals(ToCss, value) Then Exit Sub

            Dim con As CssFontSize = SharedConverter.TConvCssFontSize.ConvertFrom(value)

            OnBeforeUpdate()
            ' The keyword and the length are copied from the parsed temporary, each setter raising
            ' its own update pair inside the outer one. An unchanged part raises nothing.
            FontSize = con.FontSize
            Me.Size = con.Size
            OnAfterUpdate()
        End Sub

    End Class

End Namespace
