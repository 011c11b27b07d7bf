Namespace WebElement.HtAccess

    <Serializable()> Friend NotInheritable Class HtUser

        Private _Login As String

        Private _Pwd As String

        Friend Property Login() As String
            Get
                Return _Login
            End Get
            Set(ByVal value As String)
                _Login = value
            End Set
        End Property

        Friend Property Pwd() As String
            Get
                Return _Pwd
            End Get
            Set(ByVal value As String)
                _Pwd = value
            End Set
        End Property

        ''' <summary>
        ''' Leaves both login and password as Nothing. A Nothing password is later hashed as an
        ''' empty string when saved.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Sub New(ByVal PLogin As String, ByVal PPwd As String)
            _Login = PLogin
            _Pwd = PPwd
        End Sub

        Private Function CryptPwd(ByVal Pwd As String) As String
            Return String.Empty
        End Function

    End Class

End Namespace
