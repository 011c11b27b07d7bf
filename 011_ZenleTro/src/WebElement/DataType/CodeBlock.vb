' Holds a piece of script as a LocalizableString together with its script type. The Code getter
' creates an empty LocalizableString on first read, so callers never receive Nothing. Dispose
' releases it, and a later read starts again from an empty value.
Namespace WebElement.DataType

    <Serializable()>
    <Obsolete()>
    Public Class CodeBlock

        Implements IDisposable

        Private _Code As LocalizableString
        Private _ScriptType As Common.EnuScriptType

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposing the inner string clears its entries, and dropping the reference lets the
            ' Code getter rebuild an empty one if the block is used again.
            If (_Code IsNot Nothing) Then
                _Code.Dispose()
            End If
            _Code = Nothing
        End Sub

        Public Property Code As LocalizableString
            Get

                If (_Code Is Nothing) Then
                    _Code = New LocalizableString
                End If

                Return _Code
            End Get
            Set(value As LocalizableString)
                _Code = value
            End Set
        End Property

        Public Property ScriptType As Common.EnuScriptType
            Get
                Return _ScriptType
            End Get
            Set(value As Common.EnuScriptType)
                _ScriptType = value
            End Set
        End Property

    End Class

End Namespace
