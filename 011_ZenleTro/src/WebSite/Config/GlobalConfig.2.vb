' Holds the state of one open project: its identity and version, its work and online connections,
' the current user and the site settings. The constructor picks a solo or team working system.
' Initialize must then set the connections, pull the site and user configuration files to the
' local root, check that both belong to this project, identify the user and copy the settings into
' fields. The Save methods write these fields back, CreateKeyUser packages the connections into a
' KeyUser file, and UnLockAll releases the configuration locks.
Imports ZenleTro.Tools
Imports ZenleTro.Tools.Enu
Imports ZenleTro.WebElement.LinksManager
Imports System.ComponentModel
Imports ZenleTro.WebSite.Connection
Imports ZenleTro.WebElement.HtAccess
Imports ZenleTro.WebSite.Users
Imports ZenleTro.WebSite.WorkingSystem
Imports ZenleTro.AppConfig
Imports ZenleTro.Forms
Imports ZenleTro.WebSite.Config.Lock
Imports ZenleTro.OError
Imports OEIO

Namespace WebSite.Config

#Region "GLOBAL CONFIGURATION"
Friend NotInheritable Class GlobalConfig
    Implements IDisposable

#Region "CHAMPS"

    Private _IDProject As String
    Private _VersionProject As DateTime
    Private _WorkType As WorkType
    Private _ListLanguage As ListOfLanguage

    Private _SiteName As String
    Private _DefaultFileName As String
    Private _FileAccesNbTry As Integer
    Private _FileAccesWaitingTime As Integer
    Private _ConfigRefreshTime As Integer
    Private _HtAccess As HtAccess
    Private _FirstUpload As Boolean
    Private _FavIcon As Link
    Private _CurrentUser As User
    Private _LocalRootPath As String
    Private _LocalSystemConfigPath As String 'EX "C:\MySite\SITE.ope"
    Private _WorkingSystem As Working_System
    Private _TripleDES As TripleDES

#End Region

#Region "PROPRIETES"

    ''' <summary>
    ''' The ID comes from the constructor when a project is created, and otherwise from Initialize.
    ''' </summary>
    Friend ReadOnly Property IDProject() As String
        Get
            Return _IDProject
        End Get
    End Property

    ''' <summary>
    ''' The stored DateTime is returned through VB's implicit conversion to String.
    ''' </summary>
    Friend ReadOnly Property VersionProject() As String
        Get
            Return _VersionProject
        End Get
    End Property

    Friend Property ListLanguage() As ListOfLanguage
        Get
            If _ListLanguage Is Nothing Then _ListLanguage = New ListOfLanguage
            Return _ListLanguage
        End Get
        Set(ByVal value As ListOfLanguage)
            _ListLanguage = value
        End Set

    End Property

    Friend Property SiteName() As String
        Get
            Return _SiteName
        End Get
        Set(ByVal value As String)
            _SiteName = value
        End Set
    End Property

    Friend Property DefaultFileName() As String
        Get
            Return _DefaultFileName
        End Get
        Set(ByVal value As String)
            _DefaultFileName = value
        End Set
    End Property

    Friend Property HtAccess() As HtAccess
        Get
            Return _HtAccess
        End Get
        Set(ByVal value As HtAccess)
            _HtAccess = value
        End Set
    End Property

    Friend Property FileAccesNbTry() As Integer
        Get
            Return _FileAccesNbTry
        End Get
        Set(ByVal value As Integer)
            _FileAccesNbTry = value
        End Set
    End Property

    Friend Property FileAccesWaitingTime() As Integer
        Get
            Return _FileAccesWaitingTime
        End Get
        Set(ByVal value As Integer)
            _FileAccesWaitingTime = value
        End Set
    End Property

    Friend Property ConfigRefreshTime() As Integer
        Get
            Return _ConfigRefreshTime
        End Get
        Set(ByVal value As Integer)
            _ConfigRefreshTime = value
        End Set
    End Property

    Friend ReadOnly Property WorkType() As WorkType
        Get
            Return _WorkType
        End Get
    End Property

    Friend Property FirstUpload() As Boolean
        Get
            Return _FirstUpload
        End Get
        Set(ByVal value As Boolean)
            _FirstUpload = value
        End Set
    End Property

    Public Property FavIcon() As Link
        Get
            Return _FavIcon
        End Get
        Set(ByVal value As Link)
            _FavIcon = value
        End Set
    End Property

    Friend Property CurrentUser() As User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As User)
            _CurrentUser = value
        End Set
    End Property

    Friend ReadOnly Property LocalRootPath() As String
        Get
            Return _LocalRootPath
        End Get
    End Property

    Friend ReadOnly Property WorkingSystem() As Working_System
        Get
            Return _WorkingSystem
        End Get
    End Property

    ''' <summary>
    ''' Requires WorkingSystem and its online connection to be set, which Initialize does.
    ''' </summary>
    Friend ReadOnly Property ExistOnlineConnection() As Boolean
        Get
            Return WorkingSystem.OnlineConnection.Activated
        End Get
    End Property

    Friend ReadOnly Property LocalSystemConfigPath() As String
        Get
            ' Built once from LocalRootPath and whatever SiteName holds at the first read, then
            ' cached; Initialize overwrites it with the path it is given.
            If String.IsNullOrEmpty(_LocalSystemConfigPath) Then _LocalSystemConfigPath = Path.CombinePath(LocalRootPath, SiteName, "/"c) & ".ope"
            Return _LocalSystemConfigPath
        End Get
    End Property

    Friend Property TripleDES() As TripleDES
        Get
            Return _TripleDES
        End Get
        Set(ByVal value As TripleDES)
            _TripleDES = value
        End Set
    End Property

#End Region

#Region "CONSTRUCTEUR"

    ''' <summary>
    ''' With createProject a new GUID and version stamp are made; otherwise both stay empty until
    ''' Initialize. Team work starts with a local connection on the root, and Initialize replaces it
    ''' with the stored work connection.
    ''' </summary>
    Public Sub New(ByVal createProject As Boolean, ByVal WorkType As WorkType, ByVal localRootPath As String)
        _CurrentUser = New User
        If createProject Then _IDProject = Various.CreateGUID : _VersionProject = Now
        _LocalRootPath = localRootPath
        _WorkType = WorkType
        If WorkType = WorkType.SoloWork Then
            _WorkingSystem = New SoloWork

        Else '_worktype= WorkType.TeamWork
            _WorkingSystem = New TeamWork(New LocalConnection(ConnectionUsage.Work, localRootPath))

        End If
    End Sub

#End Region

#Region "INITIALISATION DE CONNEXION - CONFIG PROJET-CONFIG SITE-CONFIG USER"

    Friend Function Initialize(ByVal SystemConfigPath As String, ByVal systemConfig As SystemConfig, _
                               Optional ByVal IsProjectImport As Boolean = False) As Boolean
        Frm.WaitOpen(My.Resources.Text.Wait._0035, Frm.WaitIconType.Loading, True)
        _LocalSystemConfigPath = SystemConfigPath

        _IDProject = systemConfig.IDProject
        _VersionProject = systemConfig.VersionProject
        _TripleDES = systemConfig.TripleDES

        If systemConfig.WorkType = WorkType.SoloWork Then
            ' In solo work the work connection is always the local root, whatever the system
            ' configuration stores; team work uses the stored connection.
            WorkingSystem.SetWorkConnection(New LocalConnection(ConnectionUsage.Work, LocalRootPath))
        Else
            WorkingSystem.SetWorkConnection(systemConfig.WorkConn)
        End If
        WorkingSystem.SetOnlineConnection(systemConfig.OnlineConn)

        ' The site config is copied from the work connection into the local root before
        ' SiteConfigConn reads it there, so the local copy is the current one.
        If Not _WorkingSystem.WorkConnection.MoveConfigFile(Enu.StructureType.ConfigSite, _LocalRootPath, BrilavikConnection.ActionDirection.FromWorkConnection) Then ShowUserError("01 5 0 32", _LocalRootPath, "", "") : Return False
        Dim sc As SiteConfig
        Dim _ConfigSiteConn As New SiteConfigConn(_LocalRootPath)
        sc = _ConfigSiteConn.Open()
        If sc Is Nothing Then ShowUserError("01 5 4 04", "", "", "") : Return False
        ' A site configuration from another project stops the load before any user is asked to log
        ' in.
        If Not String.Equals(IDProject, sc.IDProject) Then ShowUserError("01 0 0 03", "", "", "") : Return False
        ' Identification must come first because LoadRights is then applied to the user it
        ' selects.
        If Not UserIdentification() Then Return False
        If Not CurrentUser.LoadRights(sc.ListUsersRights) Then ShowUserError("01 5 1 01", "", "", "") : Return False

        ' Settings are copied only after every check has passed, so a failed Initialize leaves the
        ' previous values in place.
        _SiteName = sc.SiteName
        _DefaultFileName = sc.DefaultFileName
        _FileAccesNbTry = sc.FileAccesNbTry
        _FileAccesWaitingTime = sc.FileAccesWaitingTime
        _ConfigRefreshTime = sc.ConfigRefreshTime
        _ListLanguage = sc.ListLanguage
        _HtAccess = sc.HtAccess
        _FirstUpload = sc.FirstUpload
        _FavIcon = sc.FavIcon
        Return True
    End Function

#Region "FONCTIONS PRIVATE"

    Private Function UserIdentification() As Boolean
        Dim ConfigMustverifyIdentity As Boolean = True
        Dim User As UserData = Nothing
        ' Any login remembered for this system configuration path is passed on to the
        ' identification dialog.
        User = Common.ApplicationConfig.GetstoredLogin(_LocalSystemConfigPath)
        ' Solo work needs no identity check, and without a stored login it falls back to ADMIN.
        If WorkType = WorkType.SoloWork Then
            If User Is Nothing Then User = New UserData("ADMIN", "")
            ConfigMustverifyIdentity = False
        End If

        'Move the UserConfiguration from the Work connection
        Dim ConfigUser As New UserConfig
        If Not _WorkingSystem.WorkConnection.MoveConfigFile(Enu.StructureType.ConfigUser, _LocalRootPath, BrilavikConnection.ActionDirection.FromWorkConnection) Then ShowUserError("01 5 0 34", _LocalRootPath, "", "") : Return False
        Dim UserConfigConn As New UserConfigConn(LocalRootPath)
        ConfigUser = UserConfigConn.Open
        If ConfigUser Is Nothing Then ShowUserError("01 5 4 09", "", "", "") : Return False

        'If The other user's session is running just delete the config file
        If WorkType = WorkType.TeamWork Then OEIO.File.Delete(Path.GetStructurePath(Enu.StructureType.ConfigUser, _LocalRootPath, ""), True, True)

        If Not String.Equals(IDProject, ConfigUser.IDProjet) Then ShowUserError("01 0 0 03", "", "", "") : Return False

        ' An admin account with an empty password becomes the current user directly, with no
        ' dialog.
        If String.IsNullOrEmpty(ConfigUser.AdminUser.Password) Then CurrentUser = ConfigUser.AdminUser : Return True
        ' The wait window is closed while the modal dialog is shown and reopened only after OK.
        Frm.WaitClose()
        Dim FrmUserInd As New FrmUserIdentification(ConfigUser, User, ConfigMustverifyIdentity, _LocalSystemConfigPath)
        If FrmUserInd.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Return False
        Frm.WaitOpen(My.Resources.Text.Wait._0035, Frm.WaitIconType.Loading, True)
        CurrentUser = FrmUserInd.CurrentUser
        FrmUserInd.Dispose()
        ' Even an OK result fails if the dialog did not produce a user.
        If CurrentUser Is Nothing Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Returns True only when CompareTwoDates reports the two dates as Idem.
    ''' </summary>
    Private Function CompareVersionProject(ByVal CompareVersion As DateTime) As Boolean
        If ZenleTro.Tools.Various.CompareTwoDates(_VersionProject, CompareVersion) <> Enu.DateCompare.Idem Then Return False
        Return True
    End Function

#End Region

#End Region

#Region "METHODES PUBLIC"

    Friend Function IamADMIN() As Boolean
        ' Administrator status is decided by the login string alone, not by rights.
        If CurrentUser.Login = "ADMIN" Then Return True
        Return False
    End Function

    ''' <summary>
    ''' When Create is False the stored site config is reopened first, so fields not assigned here,
    ''' such as the user rights, keep their saved values. When True, it starts from a new
    ''' SiteConfig.
    ''' </summary>
    Friend Function SaveSiteConfig(ByVal Create As Boolean) As Boolean

        Dim ConfigSiteConn As New SiteConfigConn(LocalRootPath)
        Dim ConfigSite As New SiteConfig
        If Not Create Then
            ConfigSite = ConfigSiteConn.Open()
            If ConfigSite Is Nothing Then Return False
        End If

        ConfigSite.IDProject = _IDProject
        ConfigSite.VersionProject = _VersionProject

        ConfigSite.SiteName = _SiteName
        ConfigSite.DefaultFileName = _DefaultFileName
        ConfigSite.ListLanguage = _ListLanguage
        ConfigSite.FileAccesNbTry = _FileAccesNbTry
        ConfigSite.FileAccesWaitingTime = _FileAccesWaitingTime
        ConfigSite.ConfigRefreshTime = _ConfigRefreshTime
        ConfigSite.HtAccess = HtAccess
        ConfigSite.FirstUpload = _FirstUpload
        ConfigSite.FavIcon = _FavIcon
        ConfigSiteConn.SiteConfig = ConfigSite
        Return ConfigSiteConn.Save
    End Function

    ''' <summary>
    ''' Builds a fresh SiteConfig instead of reopening the stored one, so the given rights replace
    ''' the saved ones and only the fields set here are written.
    ''' </summary>
    Friend Function SaveSiteConfig(ByVal NewListUsersRights As Dictionary(Of String, UserRights)) As Boolean

        Dim ConfigSite As New SiteConfig
        ConfigSite.IDProject = _IDProject
        ConfigSite.VersionProject = _VersionProject

        ConfigSite.SiteName = _SiteName
        ConfigSite.DefaultFileName = _DefaultFileName
        ConfigSite.ListUsersRights = NewListUsersRights
        ConfigSite.ListLanguage = _ListLanguage
        ConfigSite.FileAccesNbTry = _FileAccesNbTry
        ConfigSite.FileAccesWaitingTime = _FileAccesWaitingTime
        ConfigSite.ConfigRefreshTime = _ConfigRefreshTime
        ConfigSite.HtAccess = HtAccess
        ConfigSite.FirstUpload = _FirstUpload

        Dim ConfigSiteConn As New SiteConfigConn(LocalRootPath, ConfigSite)
        Return ConfigSiteConn.Save
    End Function

    ''' <summary>
    ''' The TripleDES is derived from IDProject and saved at AbsolutePath together with the version,
    ''' the work type and both connections.
    ''' </summary>
    Friend Function CreateKeyUser(ByVal AbsolutePath As String) As Boolean
        Dim KeyUser As New KeyUser
        Dim SystemConfig As New SystemConfig
        SystemConfig.VersionProject = _VersionProject
        SystemConfig.WorkType = _WorkType
        SystemConfig.OnlineConn = WorkingSystem.OnlineConnection
        SystemConfig.WorkConn = WorkingSystem.WorkConnection
        KeyUser.TripleDES = ZenleTro.Tools.Various.GetTripleDES(IDProject)

        KeyUser.SystemConfig = SystemConfig
        Dim ConfigKey As New KeyUserConn(AbsolutePath, KeyUser)
        Return ConfigKey.Save
    End Function

    Friend Function SaveSystemConfig(ByVal UpdateVersion As Boolean) As Boolean

        Dim SystemConfig As New SystemConfig
        SystemConfig.IDProject = _IDProject
        ' A new version stamp must reach the site config as well, which the SaveSiteConfig(False)
        ' call below handles.
        If UpdateVersion Then _VersionProject = Now
        SystemConfig.VersionProject = _VersionProject
        SystemConfig.WorkType = _WorkType
        SystemConfig.OnlineConn = WorkingSystem.OnlineConnection
        SystemConfig.WorkConn = WorkingSystem.WorkConnection

        Dim SystemconfigConn As New SystemConfigConn(LocalSystemConfigPath, SystemConfig)

        ' If the save fails, execution reaches End Function and the default False is returned.
        If SystemconfigConn.Save Then
            If Not UpdateVersion Then Return True
            Return SaveSiteConfig(False)
        End If
    End Function

    Friend Function UnLockAll() As Boolean

        If _WorkingSystem Is Nothing Then Return False

        ' Locks are released in a fixed order, and the first failure stops the rest, leaving the
        ' later ones locked.
        If _WorkingSystem.WorkConnection.UnLockConfig(Enu.StructureType.ConfigLock) <> OESuccess.Yes Then Return False

        If _WorkingSystem.WorkConnection.UnLockConfig(Enu.StructureType.ConfigLinkMap) <> OESuccess.Yes Then Return False

        If _WorkingSystem.WorkConnection.UnLockConfig(Enu.StructureType.ConfigUser) <> OESuccess.Yes Then Return False

        If _WorkingSystem.WorkConnection.UnLockConfig(Enu.StructureType.ConfigSite) <> OESuccess.Yes Then Return False

        If _WorkingSystem.WorkConnection.UnLockConfig(Enu.StructureType.ProjectLock) <> OESuccess.Yes Then Return False

        ' Once every unlock has succeeded, a newly constructed LockConfig is saved locally and
        ' then pushed to the distant connection.
        Dim lockconf As New LockConfig
        Dim lockconfconn As New LockConfigConn(_LocalRootPath, lockconf)
        If Not lockconfconn.Save() Then Return False

        Dim success As Boolean = _WorkingSystem.WorkConnection.MoveConfigFile(Enu.StructureType.ConfigLock, _LocalRootPath, BrilavikConnection.ActionDirection.ToDistantConnection)

        Return success
    End Function

#End Region

#Region "DISPOSE"
    Public Sub Dispose() Implements System.IDisposable.Dispose

        ' Owned objects are disposed before their fields are cleared; assigning Nothing to
        ' _WorkType resets the enum to its zero value.
        If _ListLanguage IsNot Nothing Then _ListLanguage.Dispose()
        If _CurrentUser IsNot Nothing Then _CurrentUser.Dispose()
        If _WorkingSystem IsNot Nothing Then _WorkingSystem.Dispose()

        _IDProject = Nothing
        _VersionProject = Nothing
        _WorkType = Nothing
        _ListLanguage = Nothing

        _SiteName = Nothing
        _DefaultFileName = Nothing
        _FileAccesNbTry = Nothing
        _FileAccesWaitingTime = Nothing
        _ConfigRefreshTime = Nothing

        _CurrentUser = Nothing
        _LocalRootPath = Nothing
        _LocalSystemConfigPath = Nothing
        _WorkingSystem = Nothing

    End Sub
#End Region

End Class
#End Region

#Region "KEY USER"
''' <summary>
''' Serializable pair of system configuration and TripleDES that CreateKeyUser writes through
''' KeyUserConn.
''' </summary>
<Serializable()> _
Friend NotInheritable Class KeyUser

    Private _systemConfig As SystemConfig
    Private _TripleDES As TripleDES

    Friend Property SystemConfig() As SystemConfig
        Get
            Return _systemConfig
        End Get
        Set(ByVal value As SystemConfig)
            _systemConfig = value
        End Set
    End Property

    Friend Property TripleDES() As TripleDES
        Get
            Return _TripleDES
        End Get
        Set(ByVal value As TripleDES)
            _TripleDES = value
        End Set
    End Property

End Class

#End Region

End Namespace
