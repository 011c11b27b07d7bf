' Serializable holder for localized HTML and CSS text. Both values are created empty on first
' read. Dispose releases both and clears the fields, so reading a property afterwards returns a
' new, empty LocalizableString rather than the disposed one.
Namespace WebElement.DataType

    <Serializable()> _
    Public Class HtmlBlock
        Implements IDisposable

        Private _Html As LocalizableString
        Private _CSS As LocalizableString

        ''' <summary>
        ''' Each value is disposed only if it was ever created. Clearing the fields lets the lazy
        ''' getters start fresh.
        ''' </summary>
        Public Sub Dispose() Implements System.IDisposable.Dispose
            If _Html IsNot Nothing Then _Html.Dispose()
            If _CSS IsNot Nothing Then _CSS.Dispose()
            _Html = Nothing
            _CSS = Nothing
        End Sub

        Public Property CSS() As LocalizableString
            Get
                If _CSS Is Nothing Then _CSS = New LocalizableString
                Return _CSS
            End Get
            Set(ByVal value As LocalizableString)
                _CSS = value
            End Set
        End Property

        Public Property Html() As LocalizableString
            Get
                If _Html Is Nothing Then _Html = New LocalizableString
                Return _Html
            End Get
            Set(ByVal value As LocalizableString)
                _Html = value
            End Set
        End Property

    End Class

End Namespace
