' Keeps a project's connection settings and the TripleDES instance that protects FTP credentials,
' and SystemConfigConn moves them between memory and a file. Each FTPConnection holds credentials
' twice: Serial and Password in clear, and EncryptSerial and EncryptPassword. Save encrypts the
' clear values into the encrypted fields before serializing, and Open deserializes and then
' decrypts them back. Because TripleDES is NonSerialized, it is never written out and must be
' rebuilt after each load before decrypting.
Namespace WebSite.Config

<Serializable()> Friend NotInheritable Class SystemConfig

    Private _IDProject As String
    Friend Property IDProject() As String
        Get
            Return _IDProject
        End Get
        Set(ByVal Value As String)
            _IDProject = Value
        End Set
    End Property

    ''' <summary>
    ''' NonSerialized, so it is Nothing right after deserialization until Open or Save sets it.
    ''' </summary>
    <NonSerialized()> Private _TripleDES As TripleDES
    Friend Property TripleDES() As TripleDES
        Get
            Return _TripleDES
        End Get
        Set(ByVal Value As TripleDES)
            _TripleDES = Value
        End Set
    End Property

    Private _VersionProject As Date
    Friend Property VersionProject() As Date
        Get
            Return _VersionProject
        End Get
        Set(ByVal Value As Date)
            _VersionProject = Value
        End Set
    End Property

    Private _WorkType As WorkType
    Friend Property WorkType() As WorkType
        Get
            Return _WorkType
        End Get
        Set(ByVal Value As WorkType)
            _WorkType = Value
        End Set
    End Property

    Private _WorkConn As Connection.BrilavikConnection
    Friend Property WorkConn() As Connection.BrilavikConnection
        Get
            If _WorkConn Is Nothing Then
                ' The type of connection built depends on _Work_BrilavikConnectionType. Any value other
                ' than Local or Ftp leaves WorkConn as Nothing.
                Select Case _Work_BrilavikConnectionType
                    Case BrilavikConnectionType.Local
                        _WorkConn = New Connection.LocalConnection(ConnectionUsage.Work, "")
                    Case BrilavikConnectionType.Ftp
                        _WorkConn = New Connection.FTPConnection(ConnectionUsage.Work)
                End Select
            End If
            Return _WorkConn
        End Get
        Set(ByVal Value As Connection.BrilavikConnection)
            _WorkConn = Value
        End Set
    End Property

    Private _OnlineConn As Connection.BrilavikConnection
    Friend Property OnlineConn() As Connection.BrilavikConnection
        Get
            If _OnlineConn Is Nothing Then
                ' Builds an FTP online connection on first read; so after the getter runs,
                ' _OnlineConn is no longer Nothing.
                OnlineConn = New Connection.FTPConnection(ConnectionUsage.Online)
            End If
            Return _OnlineConn
        End Get
        Set(ByVal Value As Connection.BrilavikConnection)
            _OnlineConn = Value
        End Set
    End Property

    Private _Online_BrilavikConnectionType As BrilavikConnectionType
    Private _Work_BrilavikConnectionType As BrilavikConnectionType

    Friend Function WorkConnIsNothing() As Boolean

        ' Returns True only when the field is unset; otherwise the function falls through and
        ' returns the Boolean default, False.
        If _WorkConn Is Nothing Then Return True

    End Function

End Class

Friend NotInheritable Class SystemConfigConn

    Private _LocalPath As String

    Private _SystemConfig As SystemConfig

    Sub New(ByVal LocalPath As String)
        ' The path is used exactly as given, unlike the other Conn classes, which resolve a
        ' structure path.
        _LocalPath = LocalPath
    End Sub

    Sub New(ByVal LocalPath As String, ByVal SystemConfig As SystemConfig)
        _LocalPath = LocalPath
        _SystemConfig = SystemConfig
    End Sub

    Friend Function Open() As SystemConfig

        _SystemConfig = Serialization.DeserializeFile(_LocalPath, Serialization.EnuFileType.SystemConfig)
        ' Reads the field, not the lazy getter. Without a work connection, the config is returned
        ' with TripleDES still Nothing and nothing decrypted.
        If _SystemConfig.WorkConnIsNothing Then
            Return _SystemConfig
        End If

        'recup de l'instance
        _SystemConfig.TripleDES = Tools.Various.GetTripleDES(_SystemConfig.IDProject)
        ' If no key can be recovered for IDProject, a critical message is shown and Open returns
        ' Nothing instead of a config with unreadable credentials.
        If (_SystemConfig.TripleDES Is Nothing) Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0136, Modules.ModMsgBox.MsgBoxType.Critique, "")
            Return Nothing
        End If

        ' The type check comes before the DirectCast, so only FTP connections are cast and
        ' decrypted.
        If _SystemConfig.OnlineConn.TypeConnection = BrilavikConnectionType.Ftp Then
            With DirectCast(_SystemConfig.OnlineConn, Connection.FTPConnection)
                .Serial = _SystemConfig.TripleDES.Decrypt(.EncryptSerial)
                .Password = _SystemConfig.TripleDES.Decrypt(.EncryptPassword)
            End With
        End If
        If _SystemConfig.WorkConn.TypeConnection = BrilavikConnectionType.Ftp Then
            With DirectCast(_SystemConfig.WorkConn, Connection.FTPConnection)
                .Serial = _SystemConfig.TripleDES.Decrypt(.EncryptSerial)
                .Password = _SystemConfig.TripleDES.Decrypt(.EncryptPassword)
            End With
        End If
        Return _SystemConfig

    End Function

    Friend Function Save() As Boolean

        'recup de l'instance
        If (_SystemConfig.TripleDES Is Nothing) Then
            ' A new key is created only when none is held, as for a config that was never loaded
            ' through Open.
            _SystemConfig.TripleDES = Tools.Various.CreateTripleDES(_SystemConfig.IDProject)
        End If

        ' Encryption must happen before SerializeFile, so that the freshly encrypted fields are
        ' what gets written.
        If _SystemConfig.OnlineConn.TypeConnection = BrilavikConnectionType.Ftp Then
            With DirectCast(_SystemConfig.OnlineConn, Connection.FTPConnection)
                .EncryptSerial = _SystemConfig.TripleDES.Encrypt(.Serial)
                .EncryptPassword = _SystemConfig.TripleDES.Encrypt(.Password)
            End With
        End If

        If _SystemConfig.WorkConn.TypeConnection = BrilavikConnectionType.Ftp Then
            With DirectCast(_SystemConfig.WorkConn, Connection.FTPConnection)
                .EncryptSerial = _SystemConfig.TripleDES.Encrypt(.Serial)
                .EncryptPassword = _SystemConfig.TripleDES.Encrypt(.Password)
            End With
        End If
        Return Serialization.SerializeFile(_SystemConfig, _LocalPath)


    End Function

End Class

End Namespace
