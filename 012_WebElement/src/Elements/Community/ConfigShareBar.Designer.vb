Namespace Elements.Community

    <Serializable()>
    Public Class ConfigShareBar

        Public Enum buttonsState
            none = 0
            tweet = 1
            follow = 2
            plus = 4
            likeButton = 8
            subscribe = 16
        End Enum

        Public Enum mode
            normal = 0
            big = 1
        End Enum

        Public Enum Size
            small = 1
            normal = 2
            large = 3
        End Enum

        Public Enum Format
            normal = 1
            bubble = 2
        End Enum

        Private _Url As String
        Private _Size As mode
        Private _TwitterAccount As String
        Private _FacebookPage As String
        Private _ButtonSize As Size
        Private _ButtonFormat As Format

        Public Property TwitterAccount As String
            Get
                If _TwitterAccount Is Nothing Then
                    _TwitterAccount = New String("")
                End If
                Return _TwitterAccount
            End Get
            Set(value As String)
                _TwitterAccount = value
            End Set
        End Property

        Public Property FacebookPage As String
            Get
                If _FacebookPage Is Nothing Then
                    _FacebookPage = New String("")
                End If
                Return _FacebookPage
            End Get
            Set(value As String)
                _FacebookPage = value
            End Set
        End Property

        Public Property Url As String
            Get
                If _Url Is Nothing Then
                    _Url = New String("")
                End If
                Return _Url
            End Get
            Set(value As String)
                _Url = value
            End Set
        End Property

        Public Property ButtonsSize As mode
            Get
                Return _Size
            End Get
            Set(value As mode)
                _Size = value
            End Set
        End Property

        Public Property ButtonsEnabled As Integer
    End Class
End Namespace
