' Holds the project identifier, its admin user and its user list in a serializable UserConfig.
' UserConfigConn reads and writes that object at the local ConfigUser structure path. The
' AdminUser and IDProjet getters treat a missing value as fatal: they report it and throw
' FatalProject.
Namespace WebSite.Config
    <Serializable()>
    Friend NotInheritable Class UserConfig

        Friend Property AdminUser() As Users.User
            Set(ByVal value As Users.User)
                Me._AdminUser = value
            End Set
            Get
                ' A missing admin is reported to the user and FatalProject is thrown, so read it
                ' only after a value has been set or loaded.
                If Me._AdminUser Is Nothing Then
                    OError.ShowUserError("01 5 0 10", "", "", "")
                    Throw New OException.FatalProject
                End If
                Return Me._AdminUser
            End Get
        End Property
        Private _AdminUser As Users.User

        Friend Property ListUser() As List(Of Users.User)
            Set(ByVal value As List(Of Users.User))
                Me._ListUser = value

            End Set
            Get
                ' Returns a new empty list when unset without storing it, so items added to that
                ' returned list are lost.
                If Me._ListUser Is Nothing Then
                    Return New List(Of Users.User)
                End If
                Return Me._ListUser
            End Get
        End Property
        Private _ListUser As List(Of Users.User)

        ''' <summary>
        ''' Identifiant du projet
        ''' </summary>
        Friend Property IDProjet() As String
            Set(ByVal value As String)
                Me._IDProject = value
            End Set
            Get
                ' A missing identifier is captured as a bug, then FatalProject is thrown.
                If Me._IDProject Is Nothing Then
                    OEBug.Capture(New Exception(My.Resources.Text.BrilavikExeption._0002), True, True, "")
                    Throw New OException.FatalProject
                End If
                Return Me._IDProject
            End Get
        End Property
        Private _IDProject As String

        Public Sub New()
        End Sub

        Public Sub New(admin As Users.User, ID_Project As String)
            AdminUser = admin
            IDProjet = ID_Project
        End Sub

    End Class

    Friend NotInheritable Class UserConfigConn
        ''' <summary>
        ''' Starts with an empty UserConfig, so Save can run before Open or assignment.
        ''' </summary>
        Private _User_Config As New UserConfig

        Private _LocalPathFileConfig As String

        Friend WriteOnly Property User_Config() As UserConfig
            Set(ByVal value As UserConfig)
                Me._User_Config = value
            End Set
        End Property

        Public Sub New(localRootPath As String)
            Me._LocalPathFileConfig = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigUser, localRootPath, "")
        End Sub

        ''' <summary>
        ''' permet l'initialisation via user config
        ''' </summary>
        Public Sub New(localRootPath As String, User_Config As UserConfig)
            Me._LocalPathFileConfig = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigUser, localRootPath, "")
            Me._User_Config = User_Config
        End Sub

#Region "Open"
        Friend Function Open() As UserConfig
            ' Replaces the held config with the deserialized one, which may be Nothing; unlike
            ' LockConfigConn.Open, no error is shown here.
            Me._User_Config = DirectCast(Serialization _
                                         .DeserializeFile(Me._LocalPathFileConfig, _
                                                          Serialization.EnuFileType.UserConfig, _
                                                          Nothing), UserConfig)

            Return Me._User_Config
        End Function

#End Region

#Region "Save"

        Friend Function Save() As Boolean
            'serialisation 
            Return Serialization.SerializeFile(Me._User_Config, Me._LocalPathFileConfig)
        End Function

#End Region

    End Class
End Namespace
