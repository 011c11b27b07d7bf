' Serializable holder for a string-to-string map and two strings used as submit and cancel button
' IDs. ElementsID is created empty on first read, so callers can add entries without a null check.
' The two button IDs stay Nothing until they are set.
Namespace WebElement.DataType

    <Serializable()> _
    Public Class FormLinks
        Private _ElementsID As Dictionary(Of String, String)
        Private _ButtonSubmitID As String
        Private _ButtonCancelID As String

        Public Property ElementsID() As Dictionary(Of String, String)
            Get
                If _ElementsID Is Nothing Then _ElementsID = New Dictionary(Of String, String)
                Return _ElementsID
            End Get
            Set(ByVal value As Dictionary(Of String, String))
                _ElementsID = value
            End Set
        End Property

        Public Property ButtonSubmitID() As String
            Get
                Return _ButtonSubmitID
            End Get
            Set(ByVal value As String)
                _ButtonSubmitID = value
            End Set
        End Property

        Public Property ButtonCancelID() As String
            Get
                Return _ButtonCancelID
            End Get
            Set(ByVal value As String)
                _ButtonCancelID = value
            End Set
        End Property

    End Class

End Namespace
