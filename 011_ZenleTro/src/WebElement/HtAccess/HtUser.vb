' Holds one login and its password as plain text; HtPasswd.SaveRender hashes the password only
' when it writes the file.
Namespace WebElement.HtAccess

    ''' <summary>
    ''' A user inside a .htpasswd file for password protection
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable>
    Friend NotInheritable Class HtUser

        Private _Login As String
        Friend Property Login() As String
            Get
                Return _Login
            End Get
            Set(ByVal value As String)
                _Login = value
            End Set
        End Property

        Private _Pwd As String
        Friend Property Pwd() As String
            Get
                Return _Pwd
            End Get
            Set(ByVal value As String)
                _Pwd = value
            End Set
        End Property


        ''' <summary>
        ''' Leaves both values Nothing; a Nothing password is hashed as empty when saved.
        ''' </summary>
        Public Sub New()
            ' Empty
        End Sub


        ''' <summary>
        ''' Stores both values as given, with no trimming or validation.
        ''' </summary>
        Public Sub New(pLogin As String, pPwd As String)
            _Login = pLogin
            _Pwd = pPwd
        End Sub


        Private Function CryptPwd(pwd As String) As String
            Return String.Empty
        End Function

    End Class

End Namespace
