' Keeps a login and password pair, set once in the constructor and read-only afterwards, in
' serializable form.
Namespace AppConfig
<System.Serializable()>
Friend NotInheritable Class UserData
    Friend ReadOnly Property Login As String
    Friend ReadOnly Property PassWord As String

    Public Sub New(login As String, passWord As String)
        Me.Login = login
        Me.PassWord = passWord
    End Sub
End Class
End Namespace
