' Holds a list of element IDs and treats its first entry as the element's unique ID, which is also
' what ToString returns.
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.WebSite.Config

Namespace WebElement.DataType

    <Serializable()> Public Class SelectIDElement

        Dim _List As List(Of String)

        ''' <summary>
        ''' Returns an empty string when the list was set to Nothing or holds no entries, otherwise
        ''' the entry at index 0.
        ''' </summary>
        Public Overloads Function getUniqueID() As String
            If _List Is Nothing OrElse _List.Count <= 0 Then
                Return String.Empty
            Else
                Return _List(0)
            End If
        End Function

        Sub New()
            _List = New List(Of String)
        End Sub

        Public Property List As List(Of String)
            Get
                Return _List
            End Get
            Set(value As List(Of String))
                _List = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return getUniqueID()
        End Function
    End Class

End Namespace
