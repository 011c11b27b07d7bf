' Builds and saves a password file for server authentication, with one "login:hash" line per user.
' Each instance takes a CreateGUID value at construction, and that value names its file
' ".htpasswd_" plus the value under the local root path. SaveRender writes every user in ListUser
' through HashPwd.
Imports ZenleTro.Tools
Imports ZenleTro.Tools.Common

Namespace WebElement.HtAccess

    <Serializable()> Friend NotInheritable Class HtPasswd

        Private _ListUser As List(Of HtUser)

        Private _Id As String

        Private _Name As String

        Private _IsUpdate As Boolean

        Friend Property ListUser() As List(Of HtUser)
            Get
                ' The list is created empty on first read. Adding or removing users through the
                ' returned list does not set IsUpdate; only assigning a new list does.
                If _ListUser Is Nothing Then _ListUser = New List(Of HtUser)
                Return _ListUser
            End Get
            Set(ByVal value As List(Of HtUser))
                _ListUser = value
                _IsUpdate = True
            End Set
        End Property

        Friend ReadOnly Property Id() As String
            Get
                Return _Id
            End Get
        End Property

        ''' <summary>
        ''' Nom du groupe
        ''' </summary>  
        ''' <remarks></remarks>
        Friend Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property

        Public Sub New(ByVal PName As String)
            Name = PName
            ' The identifier is fixed for the instance's lifetime, so repeated saves target the
            ' same file.
            _Id = Various.CreateGUID
        End Sub

        ''' <summary>
        ''' IsUpdate
        ''' </summary>  
        ''' <remarks></remarks>
        Friend Property IsUpdate() As Boolean
            Get
                Return _IsUpdate
            End Get
            Set(ByVal value As Boolean)
                _IsUpdate = value
            End Set
        End Property

        ''' <summary>
        ''' Enregistre le fichier pour le serveur
        ''' </summary> 
        ''' <remarks></remarks>
        Friend Function SaveRender() As Boolean

            ' Extrait le chemin
            Dim Path As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, ".htpasswd" & "_" & Id, "/"c)

            ' Enregistre le fichier
            Dim Content As New IO.StringWriter
            ' An empty user list still writes the file, with empty content.
            For Each User As HtUser In ListUser
                Content.WriteLine(User.Login & ":" & HashPwd(User.Pwd))
            Next

            ' Sauvegarde
            If OEIO.StreamWriter.WriteText(Path, Content.ToString, False, True, True) <> OESuccess.Yes Then Return False

            Content.Dispose()

            Return True

        End Function

        ''' <summary>
        ''' Empreinte du mot de passe au format {SHA} du serveur
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared Function HashPwd(ByVal Pwd As String) As String
            Using Sha As New System.Security.Cryptography.SHA1Managed
                ' Produces the {SHA} form: the "{SHA}" prefix followed by the Base64 SHA-1 digest
                ' of the password's UTF-8 bytes. A Nothing password is hashed as an empty string.
                ' The 20-byte digest always encodes to 28 Base64 characters.
                Return "{SHA}" & System.Convert.ToBase64String(Sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(If(Pwd, String.Empty))))
            End Using
        End Function

    End Class

End Namespace
