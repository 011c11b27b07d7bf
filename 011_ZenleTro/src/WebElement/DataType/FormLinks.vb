' Serializable record of the element IDs a form uses: a string-to-string map of element IDs plus
' the IDs of its submit and cancel buttons. Only the map is created lazily; the two button IDs
' stay Nothing until they are assigned.
Namespace WebElement.DataType

    <Serializable()>
    Public Class FormLinks

        Private _ElementsID As Dictionary(Of String, String)
        Public Property ElementsID As Dictionary(Of String, String)
            Get
                ' The setter may assign Nothing, and the next read replaces it with a new empty
                ' dictionary, so readers never get Nothing.
                If _ElementsID Is Nothing Then
                    _ElementsID = New Dictionary(Of String, String)
                End If
                Return _ElementsID
            End Get
            Set(value As Dictionary(Of String, String))
                _ElementsID = value
            End Set
        End Property

        Private _ButtonSubmitID As String
        Public Property ButtonSubmitID As String
            Get
                Return _ButtonSubmitID
            End Get
            Set(value As String)
                _ButtonSubmitID = value
            End Set
        End Property

        Private _ButtonCancelID As String
        Public Property ButtonCancelID As String
            Get
                Return _ButtonCancelID
            End Get
            Set(value As String)
                _ButtonCancelID = value
            End Set
        End Property


    End Class

End Namespace
