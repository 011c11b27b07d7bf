' Keeps a named list of users for one password file and writes it locally under LocalRootPath as
' .htpasswd_<Id>, one "login:{SHA}hash" line per user. The Id is a full GUID fixed at
' construction. HtCdePwdProtect refers to the same file through its IdHtpasswd when it renders
' AuthUserFile.
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.Tools

Namespace WebElement.HtAccess

    ''' <summary>
    ''' A .htpasswd file. Only one instance can be opended at a same time.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable>
    Friend NotInheritable Class HtPasswd

        Private _ListUser As List(Of HtUser)
        ''' <summary>
        ''' Never returns Nothing. Replacing the list flags the file as changed, but adding or
        ''' removing users through the returned list does not.
        ''' </summary>
        Friend Property ListUser() As List(Of HtUser)
            Get
                If _ListUser Is Nothing Then
                    _ListUser = New List(Of HtUser)
                End If
                Return _ListUser
            End Get
            Set(ByVal value As List(Of HtUser))
                _ListUser = value
                _IsUpdate = True
            End Set
        End Property

        Private _Id As String
        ''' <summary>
        ''' Has no setter, so the file name stays stable for the object's lifetime.
        ''' </summary>
        Friend ReadOnly Property Id() As String
            Get
                Return _Id
            End Get
        End Property

        Private _Name As String
        Friend Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property


        Public Sub New(pName As String)
            Name = pName
            _Id = Various.CreateGUID
        End Sub


        Private _IsUpdate As Boolean
        Friend Property IsUpdate() As Boolean
            Get
                Return _IsUpdate
            End Get
            Set(ByVal value As Boolean)
                _IsUpdate = value
            End Set
        End Property


        ''' <summary>
        ''' Writer .htpasswd file local
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function SaveRender() As Boolean
            ' The path is joined with "/" as the separator, matching the file name that
            ' HtCdePwdProtect renders.
            Dim _Path As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, ".htpasswd" & "_" & Id, "/"c)
            Using sw As New IO.StringWriter()
                For Each _User As HtUser In ListUser
                    sw.WriteLine(_User.Login & ":" & HashPwd(_User.Pwd))
                Next
                ' Returns False when the write does not report OESuccess.Yes; an empty user list
                ' still goes to WriteText as empty text.
                If OEIO.StreamWriter.WriteText(_Path, sw.ToString, False, True, True) <> OESuccess.Yes Then
                    Return False
                End If
            End Using
            Return True
        End Function


        ''' <summary>
        ''' Takes the SHA-1 of the UTF-8 bytes, Base64-encodes it and prefixes "{SHA}", the form
        ''' Apache accepts for SHA passwords. A Nothing password is hashed as an empty one.
        ''' </summary>
        Private Shared Function HashPwd(pwd As String) As String
            Using sha As Security.Cryptography.SHA1 = Security.Cryptography.SHA1.Create()
                Dim hash As Byte() = sha.ComputeHash(Text.Encoding.UTF8.GetBytes(If(pwd, String.Empty)))
                Return "{SHA}" & Convert.ToBase64String(hash)
            End Using
        End Function


    End Class

End Namespace
