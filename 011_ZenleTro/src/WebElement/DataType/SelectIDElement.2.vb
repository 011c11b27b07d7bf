' Wraps a list of element IDs and treats its first entry as the selected ID, which ToString also
' returns.
Imports ZenleTro.WebElement.Elements

Namespace WebElement.DataType
    <Serializable()> Public Class SelectIDElement
        Private _List As List(Of String)

        Public Property List() As List(Of String)
            Get
                Return _List
            End Get
            Set(ByVal value As List(Of String))
                _List = value
            End Set
        End Property

        Public Function getUniqueID() As String
            ' A Nothing list, which the setter allows, or an empty list yields an empty string
            ' instead of an error.
            If (_List Is Nothing) OrElse (_List.Count <= 0) Then Return String.Empty
            Return _List(0)
        End Function

        Public Sub New()
            _List = New List(Of String)
        End Sub

        Public Overrides Function ToString() As String
            Return getUniqueID()
        End Function
    End Class
End Namespace
