' Serializable pair of localizable strings, one for markup and one for CSS. Both getters create an
' empty LocalizableString on first read. Dispose clears and drops both, so later reads start from
' empty values.
Namespace WebElement.DataType

    <Serializable()>
    Public Class HtmlBlock
        Implements IDisposable

        Private _Html As LocalizableString
        Private _CSS As LocalizableString

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Each field is checked separately because either one may never have been read, or may
            ' have been set to Nothing.
            If _Html IsNot Nothing Then
                _Html.Dispose()
            End If

            If _CSS IsNot Nothing Then
                _CSS.Dispose()
            End If

            _Html = Nothing
            _CSS = Nothing

        End Sub

        Public Property CSS As LocalizableString
            Get
                If (_CSS Is Nothing) Then
                    _CSS = New LocalizableString
                End If

                Return _CSS
            End Get
            Set(value As LocalizableString)
                _CSS = value
            End Set
        End Property

        Public Property Html As LocalizableString
            Get
                If (_Html Is Nothing) Then
                    _Html = New LocalizableString
                End If

                Return _Html
            End Get
            Set(value As LocalizableString)
                _Html = value
            End Set
        End Property

    End Class

End Namespace
