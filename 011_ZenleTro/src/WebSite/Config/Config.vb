Namespace WebSite.Config
    ''' <summary>
    ''' Class appelé par la class Config de l'exe. 
    ''' Cela permet de serializer ces entites class. 
    ''' Le choix de serialisation séparé .exe et site web est choisie afin de performer certains 
    ''' action de synchro .exe -> Site sans lock des utilisateur. 
    ''' </summary>
    ''' <remarks>A NE PAS UTILISER HORS PROJET</remarks>
    <Serializable()> _
    Friend NotInheritable Class UserConfig
        ''' <summary>
        ''' Administrateur du site
        ''' </summary>
        Friend Property AdminUser() As WebSite.Users.User
            Get
                ' A config deserialized without an administrator, or built with the empty
                ' constructor, fails on the first read of this property: the user error is shown
                ' and FatalProject is thrown. The setter accepts Nothing, which only moves the
                ' failure to the next read.
                If _AdminUser Is Nothing Then
                    OError.ShowUserError("01 5 0 10")
                    Throw New OException.FatalProject
                End If
                Return _AdminUser
            End Get
            Set(ByVal value As WebSite.Users.User)
                _AdminUser = value
            End Set
        End Property
        Dim _AdminUser As WebSite.Users.User

        ''' <summary>
        ''' Liste de tous les utilisateurs du site! 
        ''' </summary>
        Friend Property ListUser() As Generic.List(Of WebSite.Users.User)
            Get
                ' The empty list returned here is not stored in the field, so items added to it
                ' are lost until a list is assigned through the setter.
                If _ListUser Is Nothing Then
                    Return New Generic.List(Of WebSite.Users.User)
                End If
                Return _ListUser
            End Get
            Set(ByVal value As Generic.List(Of WebSite.Users.User))
                _ListUser = value
            End Set
        End Property
        Dim _ListUser As List(Of WebSite.Users.User)

        ''' <summary>
        ''' Attention !!!! C'est l'ID numérique du projet, il doit être unique. 
        ''' Si le nom du projet est changer, ce nom change et de nouveau dossier et tous les fichier avec 
        ''' l'ancien nom sont supprimés. L'ID est et reste a tout jamais le meme
        ''' </summary>
        Friend Property IDProjet() As String
            Get
                ' A missing ID is reported through OEBug.Capture rather than OError.ShowUserError,
                ' then FatalProject is thrown as for AdminUser.
                If _IDProject Is Nothing Then
                    OEBug.Capture(New Exception(My.Resources.Text.BrilavikExeption._0002))
                    Throw New OException.FatalProject
                End If
                Return _IDProject
            End Get
            Set(ByVal value As String)
                _IDProject = value
            End Set
        End Property
        Dim _IDProject As String
        ''' <summary>
        ''' Utilisé pour le Serializer 
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Config a la création du projet. 
        ''' </summary>
        Public Sub New(ByVal Admin As WebSite.Users.User, ByVal ID_Project As String)
            ' Neither argument is checked; Nothing is accepted here and only fails when the
            ' property is read.
            _AdminUser = Admin
            _IDProject = ID_Project
        End Sub

    End Class

    ''' <summary>
    ''' Class qui s'occupe de la serialization et chargement de la config
    ''' </summary>
    ''' <remarks>A NE PAS UTILISER HORS PROJET</remarks>
    Friend NotInheritable Class UserConfigConn
        ''' <summary>
        ''' Entitées a transcrire en XML. 
        ''' </summary>
        Friend WriteOnly Property User_Config() As UserConfig
            Set(ByVal value As UserConfig)
                _User_Config = value
            End Set
        End Property

        ''' <summary>
        ''' Until Open runs or a config is assigned, this is an empty UserConfig, so Save writes a
        ''' config with no administrator and no ID.
        ''' </summary>
        Dim _User_Config As New UserConfig

        ''' <summary>
        ''' Chemin (full path) jusqu'au fichier de config
        ''' </summary>
        ''' <remarks>C'est un chemin LOCAL, donc sur le server pour un projet Server, sur le client pour un projet Client
        ''' </remarks>
        Dim _LocalPathFileConfig As String
        ''' <summary>
        ''' Utiliser pour ouvrir, pour sauvegarder ou finaliser le projet local lors de sa création. 
        ''' </summary>
        ''' <param name="LocalRootPath">Chemin ROOT local</param>
        Public Sub New(ByVal LocalRootPath As String)
            _LocalPathFileConfig = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigUser, LocalRootPath)
        End Sub

        ''' <summary>
        ''' Utiliser lors de la création locale d'un projet
        ''' </summary>
        ''' <param name="LocalRootPath">Chemin ROOT local</param>
        ''' <param name="User_Config">Config actuelle</param>
        Public Sub New(ByVal LocalRootPath As String, ByVal User_Config As UserConfig)
            _LocalPathFileConfig = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigUser, LocalRootPath)
            _User_Config = User_Config
        End Sub
        ''' <summary>
        ''' Ouvrir le fichier, et renvoie la class Config en cours. 
        ''' </summary>
        Friend Function Open() As UserConfig
            ' The loaded config replaces the one held here and is the same object returned, so
            ' changes made to it are written by a later Save.
            _User_Config = Serialization.DeserializeFile(_LocalPathFileConfig, Serialization.EnuFileType.UserConfig)
            Return _User_Config
        End Function

        ''' <summary>
        ''' Sauvegarder
        ''' </summary>
        Friend Function Save() As Boolean
            Return Serialization.SerializeFile(_User_Config, _LocalPathFileConfig)
        End Function
    End Class

End Namespace
