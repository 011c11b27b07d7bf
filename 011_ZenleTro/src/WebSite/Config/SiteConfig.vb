' Holds the per-site settings stored in the ConfigSite structure file, and SiteConfigConn loads
' and saves them. Most object-valued properties build an empty instance on first read. Numeric
' settings fall back to fixed values when zero or negative. This lets a deserialized SiteConfig
' that lacks those values still read usable defaults.
Namespace WebSite.Config

<Serializable()> Friend NotInheritable Class SiteConfig

    Private _HtAccess As WebElement.HtAccess.HtAccess
    Friend Property HtAccess() As WebElement.HtAccess.HtAccess
        Get
            If _HtAccess Is Nothing Then
                _HtAccess = New WebElement.HtAccess.HtAccess()
            End If
            Return _HtAccess
        End Get
        Set(ByVal Value As WebElement.HtAccess.HtAccess)
            _HtAccess = Value
        End Set
    End Property

    Private _IDProject As String
    Friend Property IDProject() As String
        Get
            Return _IDProject
        End Get
        Set(ByVal Value As String)
            _IDProject = Value
        End Set
    End Property

    Private _VersionProject As DateTime
    Friend Property VersionProject() As Date
        Get
            Return _VersionProject
        End Get
        Set(ByVal Value As DateTime)
            _VersionProject = Value
        End Set
    End Property

    Private _VersionApplication As Version

    Friend Property VersionApplication() As Version
        Get
            If _VersionApplication Is Nothing Then
                _VersionApplication = New Version()
            End If
            Return _VersionApplication
        End Get
        Set(ByVal value As Version)
            _VersionApplication = value
        End Set
    End Property

    Private _SiteName As String
    Friend Property SiteName() As String
        Get
            Return _SiteName
        End Get
        Set(ByVal Value As String)
            _SiteName = Value
        End Set
    End Property

    Private _DefaultFileName As String
    Friend Property DefaultFileName() As String
        Get
            Return _DefaultFileName
        End Get
        Set(ByVal value As String)
            _DefaultFileName = value
        End Set
    End Property

    Private _ListLanguage As ListOfLanguage
    Friend Property ListLanguage() As ListOfLanguage
        Get
            ' Creates an empty ListOfLanguage; that object fills in its six default languages only
            ' when its own ListLanguage is first read.
            If _ListLanguage Is Nothing Then
                _ListLanguage = New ListOfLanguage()
            End If
            Return _ListLanguage
        End Get
        Set(ByVal Value As ListOfLanguage)
            _ListLanguage = Value
        End Set
    End Property

    Private _ListUsersRights As Dictionary(Of String, Users.UserRights)
    Friend Property ListUsersRights() As Dictionary(Of String, Users.UserRights)
        Get
            If _ListUsersRights Is Nothing Then
                _ListUsersRights = New Dictionary(Of String, Users.UserRights)
            End If
            Return _ListUsersRights
        End Get
        Set(ByVal value As Dictionary(Of String, Users.UserRights))
            _ListUsersRights = value
        End Set
    End Property

    Private _FileAccesNbTry As Integer
    Friend Property FileAccesNbTry() As Integer
        Get
            ' Any value of zero or less, including an unset 0, reads as 5 and is written back.
            ' Setting -1, for example, gives 5 on the next read, so a non-positive value cannot
            ' switch retries off.
            If _FileAccesNbTry <= 0 Then
                _FileAccesNbTry = 5
            End If
            Return _FileAccesNbTry
        End Get
        Set(ByVal value As Integer)
            _FileAccesNbTry = value
        End Set
    End Property

    Private _FileAccesWaitingTime As Integer
    Friend Property FileAccesWaitingTime() As Integer
        Get
            ' Same fallback as FileAccesNbTry: zero or less reads as 3000.
            If _FileAccesWaitingTime <= 0 Then
                _FileAccesWaitingTime = 3000
            End If
            Return _FileAccesWaitingTime
        End Get
        Set(ByVal value As Integer)
            _FileAccesWaitingTime = value
        End Set
    End Property

    Private _ConfigRefreshTime As Integer
    Friend Property ConfigRefreshTime() As Integer
        Get
            ' Same fallback: zero or less reads as 90.
            If _ConfigRefreshTime <= 0 Then
                _ConfigRefreshTime = 90
            End If
            Return _ConfigRefreshTime
        End Get
        Set(ByVal value As Integer)
            _ConfigRefreshTime = value
        End Set
    End Property

    Private _FirstUpload As Boolean
    Friend Property FirstUpload() As Boolean
        Get
            Return _FirstUpload
        End Get
        Set(ByVal value As Boolean)
            _FirstUpload = value
        End Set
    End Property

    Private _FavIcon As WebElement.LinksManager.Link
    Public Property FavIcon() As WebElement.LinksManager.Link
        Get
            If _FavIcon Is Nothing Then
                _FavIcon = New WebElement.LinksManager.Link()
            End If
            Return _FavIcon
        End Get
        Set(value As WebElement.LinksManager.Link)
            _FavIcon = value
        End Set
    End Property

End Class

Friend NotInheritable Class SiteConfigConn

    Private _LocalPath As String

    Private _SiteConfig As SiteConfig
    Friend WriteOnly Property SiteConfig() As SiteConfig
        Set(ByVal Value As SiteConfig)
            _SiteConfig = Value
        End Set
    End Property

    Sub New(ByVal LocalPath As String)
        ' Both constructors resolve the ConfigSite structure path under the given root, so callers
        ' pass the root, not the file path.
        _LocalPath = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigSite, LocalPath, "")
    End Sub

    Sub New(ByVal LocalPath As String, ByVal SiteConfig As SiteConfig)
        _LocalPath = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigSite, LocalPath, "")
        _SiteConfig = SiteConfig
    End Sub

    Friend Function Open() As SiteConfig

        ' Unlike LockConfigConn.Open, no error is shown here; the caller gets Nothing if
        ' DeserializeFile returns it.
        _SiteConfig = Serialization.DeserializeFile(_LocalPath, Serialization.EnuFileType.SiteConfig)
        Return _SiteConfig

    End Function

    Friend Function Save() As Boolean

        ' Writes the SiteConfig given by the constructor, the property or the last Open.
        Return Serialization.SerializeFile(_SiteConfig, _LocalPath)

    End Function

End Class

End Namespace
