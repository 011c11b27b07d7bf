' Holds the serializable configuration objects of a site project and the classes that load and
' save them from disk. KeyUser pairs a SystemConfig with a TripleDES key. SiteConfig carries
' per-site settings whose collections are created on first read, plus a nested SiteConfigExpert
' whose setters raise a shared update flag. SystemConfig holds the project ID, project version and
' the work and online connections. Each *Conn class keeps a path and the last object it read or
' was given, and hands reading and writing to Serialization. SystemConfigConn also decrypts FTP
' credentials after opening, encrypts them before saving, and keeps the file locked between Open
' and Close.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Common
Imports zenleTro.WebSite
Imports zenleTro.WebSite.DB
Imports zenleTro.WebSite.Integration
Imports zenleTro.Integration
Imports zenleTro.WebSite.Users
Imports zenleTro.WebSite.ViewModel
Imports zenleTro.WebSite.Connection
Imports zenleTro.WebSite.Config.Type
Imports zenleTro.WebSite.Config.Editor
Imports zenleTro.WebElement.HtAccess
Imports zenleTro.Tools

Imports System.ComponentModel
Imports System.Collections.Specialized

Imports System.Drawing.Design

Namespace WebSite.Config

    #Region "KeyUser"

    'keyuser contient les informations statics propre a l'application, visible dans le dossier "system" de l'utilisateur
    'ou tous lui qui ne bougi pas (exemple nom projet, ou edge du projet) , car l'export (non formater) de cette fichier pourra servir a importer d'autre user
    'c'est la qu'on stock la clef de compilation
    <Serializable()> _
    Friend NotInheritable Class KeyUser

#Region "Declaration"
        Private _systemConfig As SystemConfig
        ''' <summary>
        ''' KeyUser is Serializable and, unlike SystemConfig, does not mark this field
        ''' NonSerialized, so the key object is part of what KeyUserConn writes.
        ''' </summary>
        Private _TripleDES As TripleDES

#End Region

#Region "Propertys"


        Friend Property SystemConfig() As config.SystemConfig
            Get
                Return _systemConfig
            End Get
            Set(value As config.SystemConfig)
                _systemConfig = value
            End Set
        End Property

        Friend Property TripleDES() As TripleDES
            Get
                Return _TripleDES
            End Get
            Set(value As TripleDES)
                _TripleDES = value
            End Set
        End Property
#End Region

#Region "Constructor"


#End Region

    End Class

    'connection
    'gère la connection depuis keyUser (dans le dossier "system") depuis user pour la sauvegarder/exporter/importer sur différent user
    Friend NotInheritable Class KeyUserConn
#Region "Declaration"
        Private _localPath As String
        Private _keyUser As KeyUser
#End Region

#Region "Constructor"
        ''' <summary>
        ''' With this constructor _keyUser stays Nothing until Open runs, so calling Save first
        ''' passes Nothing to the serializer.
        ''' </summary>
        Public Sub New(localPath As String)

            _localPath = localPath

        End Sub
        Public Sub New(localPath As String, keyUser As KeyUser)

            _localPath = localPath
            _keyUser = keyUser

        End Sub
#End Region

#Region "Serialization"
        'Ouvre le projet
        Friend Function Open() As KeyUser

            ' The path is used as given. The held KeyUser is replaced by whatever is read,
            ' including Nothing, and a later Save writes back that same object with any edits made
            ' through the returned reference.
            _keyUser = Serialization.DeserializeFile(_localPath, Serialization.EnuFileType.KeyUserLicence, Nothing)

            Return _keyUser

        End Function

        'Enregistre la connection
        Friend Function Save() As Boolean

            ' Returns the serializer's success flag. Nothing here checks whether a KeyUser is
            ' held.
            Return Serialization.SerializeFile(_keyUser, _localPath)

        End Function


#End Region

    End Class

#End Region

#Region "SiteConfig"

    'SiteConfig gère la configuration particuliere a un site (exemple: titre, langues, model, ect..)
    <Serializable()> _
    Friend NotInheritable Class SiteConfig

#Region "Declaration"

        Private _IDProject As String
        Private _VersionProject As DateTime
        Private _VersionApplication As Version
        Private _SiteName As String
        Private _DefaultFileName As String
        Private _ListLanguage As ListOfLanguage
        Private _ListUsersRights As Dictionary(Of String, UserRights)
        Private _HtAccess As HtAccess
        Private _FileAccesNbTry As Integer
        Private _FileAccesWaitingTime As Integer
        Private _ConfigRefreshTime As Integer
        Private _FirstUpload As Boolean
        Private _CurrentUploadType As Tools.Enu.TypeUpload
        Private _FavIcon As zenleTro.WebElement.LinksManager.Link
        Private _Expert As SiteConfigExpert
        Private _VariousParams As Dictionary(Of GlobalConfig.EnuVariousParams, Object)

#End Region

#Region "Propertys"

        ''' <summary>
        ''' This is an auto-property with no creation on read, unlike the collections below, so it
        ''' is Nothing until assigned.
        ''' </summary>
        Friend Property DBConnProject As Dictionary(Of String, zenleTro.DB.DBSrc.DBConn)
        Friend Property HtAccess As HtAccess
            Get
                ' Like the other object getters in this class, a missing value is created on first
                ' read and stored. Callers therefore never get Nothing here, even after a setter
                ' assigned Nothing.
                If _HtAccess Is Nothing Then _HtAccess = New HtAccess

                Return _HtAccess
            End Get
            Set(value As HtAccess)
                _HtAccess = value
            End Set
        End Property
        Friend Property IDProject() As String
            Get
                Return _IDProject
            End Get

            Set(value As String)
                _IDProject = value
            End Set
        End Property

        Friend Property VersionProject() As DateTime
            Get
                Return _VersionProject
            End Get
            Set(value As DateTime)
                _VersionProject = value
            End Set
        End Property

        Friend Property VersionApplication() As Version
            Get

                If _VersionApplication Is Nothing Then _VersionApplication = New Version

                Return _VersionApplication
            End Get
            Set(value As Version)
                _VersionApplication = value
            End Set
        End Property

        Friend Property SiteName() As String
            Get
                Return _SiteName
            End Get
            Set(value As String)
                _SiteName = value
            End Set
        End Property

        Friend Property DefaultFileName() As String
            Get
                Return _DefaultFileName
            End Get
            Set(value As String)
                _DefaultFileName = value
            End Set
        End Property

        Friend Property ListLanguage() As ListOfLanguage
            Get

                If _ListLanguage Is Nothing Then _ListLanguage = New ListOfLanguage

                Return _ListLanguage
            End Get
            Set(value As ListOfLanguage)
                _ListLanguage = value
            End Set
        End Property

        Friend Property ListUsersRights() As Dictionary(Of String, UserRights)
            Get
                ' No comparer is supplied, so keys are matched with the default case-sensitive
                ' ordinal string equality.
                If _ListUsersRights Is Nothing Then _ListUsersRights = New Dictionary(Of String, UserRights)

                Return _ListUsersRights
            End Get
            Set(value As Dictionary(Of String, UserRights))
                _ListUsersRights = value
            End Set
        End Property


        'Property permettant de gerer le temps entre deux ecriture/suppréssion/renomage de fichier
        Friend Property FileAccesNbTry() As Integer
            Get
                ' A zero or negative value, including the 0 of an unset field, is replaced by 5
                ' and stored. For example, a value set to -1 reads back as 5.
                If _FileAccesNbTry <= 0 Then _FileAccesNbTry = 5
                Return _FileAccesNbTry
            End Get
            Set(value As Integer)
                _FileAccesNbTry = value
            End Set
        End Property

        'Property permettant de gerer le temps entre deux ecriture/suppréssion/renomage de fichier
        Friend Property FileAccesWaitingTime() As Integer
            Get
                ' The same rule applies with a default of 3000: setting 0 and then reading gives
                ' 3000, and the field now holds 3000.
                If _FileAccesWaitingTime <= 0 Then _FileAccesWaitingTime = 3000
                Return _FileAccesWaitingTime
            End Get
            Set(value As Integer)
                _FileAccesWaitingTime = value
            End Set
        End Property

        'Property permettant de gerer le temps entre deux refresh de config
        Friend Property ConfigRefreshTime() As Integer
            Get
                ' The same rule applies with a default of 90.
                If _ConfigRefreshTime <= 0 Then _ConfigRefreshTime = 90
                Return _ConfigRefreshTime
            End Get
            Set(value As Integer)
                _ConfigRefreshTime = value
            End Set
        End Property

        'UPLOAD GERER PAR LE SITE
        'SAUVEGARDE DU SITE COMPLET POUR COMPARAISON INCREMENTEL
        Friend Property CurrentUploadType() As Tools.Enu.TypeUpload
            Get
                Return _CurrentUploadType
            End Get
            Set(value As Tools.Enu.TypeUpload)
                _CurrentUploadType = value
            End Set
        End Property

        Public Property FavIcon() As LinksManager.Link
            Get
                If _FavIcon Is Nothing Then _FavIcon = New LinksManager.Link

                Return _FavIcon
            End Get
            Set(value As LinksManager.Link)
                _FavIcon = value
            End Set
        End Property

        Friend Property Expert() As SiteConfigExpert
            Get
                ' The default expert settings are: empty custom robots text, robots and sitemap
                ' generation on, and a fresh mail configuration. Through its constructor, the sync
                ' version is also set to CCurrentLastVersion_SiteSyncFiles.
                If _Expert Is Nothing Then _Expert = New SiteConfigExpert(String.Empty, True, New ConfigSendMail, True)

                Return _Expert
            End Get
            Set(value As SiteConfigExpert)
                _Expert = value
            End Set
        End Property

        Friend Property VariousParams() As Dictionary(Of GlobalConfig.EnuVariousParams, Object)
            Get
                ' Values are typed as Object, so readers must cast each entry to the type stored
                ' under its enum key.
                If _VariousParams Is Nothing Then _VariousParams = New Dictionary(Of GlobalConfig.EnuVariousParams, Object)

                Return _VariousParams
            End Get
            Set(value As Dictionary(Of GlobalConfig.EnuVariousParams, Object))
                _VariousParams = value
            End Set
        End Property

        Friend Property WriteMobileAppCode() As Boolean

            Get
                Return _WriteMobileAppCode
            End Get
            Set(value As Boolean)
                _WriteMobileAppCode = value
            End Set

        End Property
        Private _WriteMobileAppCode As Boolean

        Friend Property IntegratedSystems As InstalledIntegratedSystems
            Get
                If _IntegratedSystems Is Nothing Then _IntegratedSystems = New InstalledIntegratedSystems
                Return _IntegratedSystems
            End Get
            Set(value As InstalledIntegratedSystems)
                _IntegratedSystems = value
            End Set
        End Property
        Private _IntegratedSystems As InstalledIntegratedSystems

        ''' <summary>
        ''' OrderedDictionary keeps entries in insertion order and allows lookup by key or by index.
        ''' </summary>
        Private _MediaQueries As OrderedDictionary
        Friend Property MediaQueries As OrderedDictionary
            Get
                If _MediaQueries Is Nothing Then _MediaQueries = New OrderedDictionary

                Return _MediaQueries
            End Get
            Set(value As OrderedDictionary)
                _MediaQueries = value
            End Set
        End Property

#End Region

#Region "Methode"

        ''' <summary>
        ''' Builds a fresh SiteConfig that takes over this instance's media queries and integrated
        ''' systems by swapping backing fields. All other settings of the new object stay at their
        ''' defaults.
        ''' </summary>
        Friend Function CreateInstanceWithInfosToKeepFromTemplate() As SiteConfig
            Dim SiteConfig As New SiteConfig
            'media queries

            Dim MediaQueries As OrderedDictionary = SiteConfig._MediaQueries
            ' The new object's field is still Nothing, so after the swap this instance holds
            ' Nothing and gets an empty collection from its getter on the next read. The two
            ' instances never end up sharing one collection.
            SiteConfig._MediaQueries = Me._MediaQueries
            Me._MediaQueries = MediaQueries

            'integrated systems

            Dim integratedSystems As InstalledIntegratedSystems = SiteConfig._IntegratedSystems
            ' This is the same swap for integrated systems. This instance is left with Nothing,
            ' which its getter replaces with a new InstalledIntegratedSystems.
            SiteConfig._IntegratedSystems = Me._IntegratedSystems
            Me._IntegratedSystems = integratedSystems

            Return SiteConfig
        End Function

#End Region

#Region "SiteConfigExpert"
        ''' <summary>
        ''' The type converter here and the Localizable* attributes on the properties control how
        ''' this object is shown in a property grid. IsUpdated is hidden there by Browsable(False).
        ''' </summary>
        <Serializable(), TypeConverterAttribute(GetType(zenleTro.WebSite.Config.Converter.TConvSiteConfigExpert))> _
        Friend NotInheritable Class SiteConfigExpert
            Implements IDisposable

#Region "Declaration"

            Private _IsUpdated As Boolean
            Private _RobotCustomTxt As String
            Private _RobotGenerateAuto As Boolean
            Private _MailConfig As ConfigSendMail
            Private _SiteMapGenerateAuto As Boolean
            Private _JqueryVersion As String
            Private _JqueryNotMigratePlugin As Boolean
            Private _AutoMinifie As MinifieType
            Private _DisableGeneratorMeta As Boolean
            Private _DisablePririRio As Boolean
            Private _EnableExtraDiv As Boolean

#End Region

#Region "Propertys"
            <Browsable(False)> _
            Public Property IsUpdated As Boolean
                Get
                    ' The getter folds in the mail configuration's flag and latches it: once
                    ' MailConfig reports a change, _IsUpdated stays True even if MailConfig's flag
                    ' is cleared later, until this setter runs. Reading this property also creates
                    ' a MailConfig if none exists.
                    If MailConfig.IsUpdated Then _IsUpdated = True

                    Return _IsUpdated
                End Get
                Set(value As Boolean)
                    ' The same value is pushed down to MailConfig, so assigning False clears both
                    ' levels at once.
                    _IsUpdated = value
                    Me.MailConfig.IsUpdated = value
                End Set
            End Property

            <System.ComponentModel.Browsable(True)> _
            <LocalizableCatAtt("_Att18"), _
            LocalizableNameAtt("_0168_N"), _
            LocalizableDescrAtt("_0168_D")> _
            Public Property EnableExtraDiv() As Boolean
                Get
                    Return _EnableExtraDiv
                End Get
                Set(ByVal value As Boolean)
                    _EnableExtraDiv = value
                    ' Each browsable setter marks the object as updated. Through the IsUpdated
                    ' setter this also flags MailConfig.
                    Me.IsUpdated = True
                End Set
            End Property

            <System.ComponentModel.Browsable(True)> _
            <LocalizableCatAtt("_Att18"), _
            LocalizableNameAtt("_0160_N"), _
            LocalizableDescrAtt("_0160_D")> _
            Public Property DisablePririRio() As Boolean
                Get
                    Return _DisablePririRio
                End Get
                Set(ByVal value As Boolean)
                    _DisablePririRio = value
                    Me.IsUpdated = True
                End Set
            End Property

            <System.ComponentModel.Browsable(True)> _
            <LocalizableCatAtt("_Att18"), _
            LocalizableNameAtt("_0125_N"), _
            LocalizableDescrAtt("_0125_D")> _
            Public Property JqueryVersion() As String
                Get
                    ' Nothing or an empty string yields "1.10.2" without storing it, so the field
                    ' stays empty and the default is applied on every read.
                    If String.IsNullOrEmpty(Me._JqueryVersion) Then Return "1.10.2"

                    Return Me._JqueryVersion
                End Get
                Set(ByVal value As String)
                    Me._JqueryVersion = value
                    Me.IsUpdated = True
                End Set
            End Property

            <System.ComponentModel.Browsable(True)> _
            <LocalizableCatAtt("_Att18"), _
            LocalizableNameAtt("_0150_N"), _
            LocalizableDescrAtt("_0150_D")> _
            Public Property JqueryNotMigratePlugin() As Boolean
                Get
                    Return Me._JqueryNotMigratePlugin
                End Get
                Set(ByVal value As Boolean)
                    Me._JqueryNotMigratePlugin = value
                    Me.IsUpdated = True
                End Set
            End Property

            <LocalizableCatAtt("_Att28"), _
            LocalizableNameAtt("_0165_N"), _
            LocalizableDescrAtt("_0165_D")> _
            Public Property AutoMinifie() As MinifieType
                Get
                    Return Me._AutoMinifie
                End Get
                Set(value As MinifieType)
                    Me._AutoMinifie = value
                End Set
            End Property


            <System.ComponentModel.Browsable(True)> _
            <LocalizableCatAtt("_Att18"), _
            LocalizableNameAtt("_0137_N"), _
            LocalizableDescrAtt("_0137_D")> _
            Public Property EnableGeneratorMeta() As Boolean
                Get
                    ' The state is stored inverted: the field holds the disabled state, so its
                    ' default False means the generator meta is enabled on a new object.
                    Return Not Me._DisableGeneratorMeta
                End Get

                Set(value As Boolean)
                    _DisableGeneratorMeta = Not value
                    Me.IsUpdated = True
                End Set
            End Property

            <System.ComponentModel.Browsable(True)> _
            <LocalizableCatAtt("_Att20"), _
            LocalizableNameAtt("_0089_N"), _
            LocalizableDescrAtt("_0089_D"), _
            Editor(GetType(UITypeConfigSendMail), GetType(Drawing.Design.UITypeEditor))> _
            Public Property MailConfig() As ConfigSendMail
                Get
                    ' A ConfigSendMail is created on first read when none exists.
                    If _MailConfig Is Nothing Then _MailConfig = New ConfigSendMail

                    Return _MailConfig
                End Get
                Set(value As ConfigSendMail)
                    ' Assigning Nothing does not leave the field empty: the IsUpdated setter then
                    ' reads MailConfig to set its flag, which creates a new ConfigSendMail marked
                    ' as updated.
                    _MailConfig = value
                    Me.IsUpdated = True
                End Set
            End Property

            <System.ComponentModel.Browsable(True)> _
            <LocalizableCatAtt("_Att19"), _
            LocalizableNameAtt("_0088_N"), _
            LocalizableDescrAtt("_0088_D")> _
            Public Property RobotCustomTxt() As String
                Get
                    Return _RobotCustomTxt
                End Get
                Set(value As String)
                    _RobotCustomTxt = value
                    IsUpdated = True
                End Set
            End Property

            <System.ComponentModel.Browsable(True)> _
            <LocalizableCatAtt("_Att19"), _
            LocalizableNameAtt("_0087_N"), _
            LocalizableDescrAtt("_0087_D")> _
            Public Property RobotGenerateAuto() As Boolean
                Get
                    Return _RobotGenerateAuto
                End Get
                Set(value As Boolean)
                    _RobotGenerateAuto = value
                    IsUpdated = True
                End Set

            End Property

            <System.ComponentModel.Browsable(True)> _
            <LocalizableCatAtt("_Att19"), _
            LocalizableNameAtt("_0095_N"), _
            LocalizableDescrAtt("_0095_D")> _
            Public Property SiteMapGenerateAuto() As Boolean
                Get
                    Return _SiteMapGenerateAuto
                End Get
                Set(value As Boolean)
                    _SiteMapGenerateAuto = value
                    IsUpdated = True
                End Set

            End Property


            <System.ComponentModel.Browsable(True)> _
            <LocalizableCatAtt("_Att18"), _
            LocalizableNameAtt("_0163_N"), _
            LocalizableDescrAtt("_0163_D"), _
            TypeConverterAttribute(GetType(zenleTro.WebSite.Config.Converter.TConvSiteConfig_SiteSyncVersion))> _
            Public Property VersionSiteSyncFiles_Displayed() As EnuVersionSiteSync
                Get
                    ' This is the grid-facing view of VersionSiteSyncFiles. A value set here goes
                    ' through the clamping setter below, so it ends up between 1 and the latest
                    ' version.
                    Return CType(VersionSiteSyncFiles, EnuVersionSiteSync)
                End Get
                Set(value As EnuVersionSiteSync)
                    VersionSiteSyncFiles = CInt(value)
                End Set
            End Property

            Friend Property VersionSiteSyncFiles() As Integer
                Get
                    ' A stored value below 1, such as an unset 0, is raised to 1 and written back.
                    If Me._VersionSiteSyncFiles < 1 Then Me._VersionSiteSyncFiles = 1
                    Return Me._VersionSiteSyncFiles
                End Get
                Set(value As Integer)
                    ' Values are clamped to 1..CCurrentLastVersion_SiteSyncFiles: 0 becomes 1, and
                    ' 5 becomes 2.
                    If value < 1 Then value = 1
                    If value > CCurrentLastVersion_SiteSyncFiles Then value = CCurrentLastVersion_SiteSyncFiles
                    Me._VersionSiteSyncFiles = value
                End Set
            End Property
            Private _VersionSiteSyncFiles As Integer
            ''' <summary>
            ''' EnuVersionSiteSync.V2 is defined from this constant, so changing it moves V2's value
            ''' and the upper clamp together.
            ''' </summary>
            Friend Const CCurrentLastVersion_SiteSyncFiles As Integer = 2

#End Region

#Region "Constructor"
            ''' <summary>
            ''' Fields are assigned directly rather than through the properties, so construction
            ''' does not set IsUpdated. The sync version starts at the latest value.
            ''' </summary>
            Public Sub New(robotCustomText As String, robotAuto As Boolean, mailConf As ConfigSendMail, _sitemapGenerate As Boolean)
                Me._RobotCustomTxt = robotCustomText
                Me._RobotGenerateAuto = robotAuto
                Me._MailConfig = mailConf
                Me._SiteMapGenerateAuto = _sitemapGenerate
                Me._VersionSiteSyncFiles = CCurrentLastVersion_SiteSyncFiles
            End Sub
#End Region

#Region " IDisposable Support "

            ''' <summary>
            ''' Setting MailConfig to Nothing goes through the property setter, so IsUpdated becomes
            ''' True. That setter reads MailConfig to flag it, which leaves a new ConfigSendMail in
            ''' place rather than Nothing.
            ''' </summary>
            Public Sub Dispose() Implements IDisposable.Dispose
                _RobotCustomTxt = String.Empty
                Me.MailConfig = Nothing
            End Sub

#End Region


            Friend Enum MinifieType
                None = 0
                JavaScript = 1
                CSS = 2
                ''' <summary>
                ''' All is numerically JavaScript (1) plus CSS (2).
                ''' </summary>
                All = 3
            End Enum

            Public Enum EnuVersionSiteSync
                V1 = 1
                V2 = CCurrentLastVersion_SiteSyncFiles
            End Enum


        End Class


#End Region

    End Class

    ''' <summary>
    ''' Reads and writes a SiteConfig at the ConfigSite location derived from a project path,
    ''' keeping the last object read, created or assigned.
    ''' </summary>
    Friend NotInheritable Class SiteConfigConn

#Region "Declaration"

        Private _LocalPath As String
        Private _SiteConfig As SiteConfig

#End Region

#Region "Propertys"

        ''' <summary>
        ''' This is write-only. Together with the constructor, Open and Create, it sets the object
        ''' that Save writes.
        ''' </summary>
        Friend WriteOnly Property SiteConfig As SiteConfig
            Set(value As SiteConfig)
                _SiteConfig = value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New(ByVal localPath As String)

            ' The caller's path is not used directly. It is mapped to the ConfigSite structure
            ' path, which Open, Save and Create all use.
            _LocalPath = Path.GetStructurePath(Tools.Enu.StructureType.ConfigSite, localPath, "")

        End Sub
        Public Sub New(localPath As String, siteConfig As SiteConfig)

            _LocalPath = Path.GetStructurePath(Tools.Enu.StructureType.ConfigSite, localPath, "")
            _SiteConfig = siteConfig

        End Sub

#End Region

#Region "Methode"

        ''' <summary>
        ''' testFileExists is an Object converted with CBool. When it is true and the file is
        ''' missing, Nothing is returned and the held config is untouched. Otherwise the
        ''' deserializer's result, possibly Nothing, replaces the held config.
        ''' </summary>
        Friend Function Open(Optional testFileExists As Object = False) As SiteConfig

            'existe ?

            If CBool(testFileExists) AndAlso Not OEIO.File.Exists(_LocalPath, True, True) Then Return Nothing

            ''open

            _SiteConfig = Serialization.DeserializeFile(_LocalPath, Serialization.EnuFileType.SiteConfig, Nothing)

            Return _SiteConfig

        End Function

        Friend Function Save() As Boolean

            ' Writes whatever object is held. With the path-only constructor and no Open, Create
            ' or assignment, that object is Nothing.
            Return Serialization.SerializeFile(_SiteConfig, _LocalPath)

        End Function

        ''' <summary>
        ''' Builds a minimal config and copies IDProject and VersionProject from systemConfig so
        ''' both files refer to the same project. It holds the new config, saves it at once, and
        ''' returns it whether or not Save succeeded.
        ''' </summary>
        Friend Function Create(systemConfig As SystemConfig) As SiteConfig

            Dim SiteConfig As New SiteConfig

            'création de la config du site avec info minimum

            SiteConfig.VersionApplication = Tools.Various.GetOEVersion
            SiteConfig.VersionProject = systemConfig.VersionProject
            SiteConfig.IDProject = systemConfig.IDProject
            SiteConfig.CurrentUploadType = Tools.Enu.TypeUpload.CompleteSite
            Dim Listlanguage As New ListOfLanguage(True)

            SiteConfig.ListLanguage = Listlanguage
            SiteConfig.DefaultFileName = "index.dat"
            SiteConfig.SiteName = "Project"

            _SiteConfig = SiteConfig
            Save()

            Return SiteConfig
        End Function

#End Region

    End Class

#End Region

#Region "SystemConfig"

    'gère la config pour le cpu
    <Serializable()> _
    Friend NotInheritable Class SystemConfig

#Region "Declaration"

        Private _IDProject As String 'id du projet rattacher a la configuration d'un projet
        Private _VersionProject As Date

        Private _WorkType As WorkType

        ''' <summary>
        ''' When absent, the work connection is rebuilt on read from _Work_BrilavikConnectionType.
        ''' </summary>
        Private _WorkConn As BrilavikConnection

        Private _OnlineConn As BrilavikConnection

        '    'ces deux properties sont uniquement ici pour la sérialisation
        Private _Online_BrilavikConnectionType As BrilavikConnectionType
        Private _Work_BrilavikConnectionType As BrilavikConnectionType

        ''' <summary>
        ''' NonSerialized keeps the key out of the written file. SystemConfigConn.Open rebuilds it
        ''' with Various.GetTripleDES, and SystemConfigConn.Save creates one with CreateTripleDES
        ''' when it is missing.
        ''' </summary>
        <NonSerialized()>
        Private _TripleDES As TripleDES

#End Region

#Region "Propertys"

        Friend Property IDProject() As String

            Get
                Return _IDProject
            End Get
            Set(value As String)
                _IDProject = value
            End Set

        End Property

        'Clef de compilation
        'ne sera jamais sauvegarder, est lié a idproject
        Friend Property TripleDES() As TripleDES
            Get
                Return _TripleDES
            End Get
            Set(value As TripleDES)
                _TripleDES = value
            End Set
        End Property

        Friend Property VersionProject As Date
            Get
                Return _VersionProject
            End Get
            Set(value As Date)
                _VersionProject = value
            End Set
        End Property

        Friend Property WorkType() As WorkType
            Get
                Return Me._WorkType
            End Get
            Set(value As WorkType)
                Me._WorkType = value
            End Set
        End Property

        Friend Property WorkConn() As BrilavikConnection
            Get

                If _WorkConn Is Nothing Then

                    ' The connection is rebuilt from the stored type tag. Any tag other than Ftp
                    ' or Local leaves the result Nothing.
                    Select Case _Work_BrilavikConnectionType

                        Case BrilavikConnectionType.Ftp

                            _WorkConn = New FTPConnection(ConnectionUsage.Work)

                        Case BrilavikConnectionType.Local

                            _WorkConn = New LocalConnection(ConnectionUsage.Work, "")

                    End Select

                End If


                Return _WorkConn
            End Get
            Set(value As BrilavikConnection)
                _WorkConn = value
            End Set
        End Property

        Friend Property OnlineConn() As BrilavikConnection
            Get
                ' With no online connection set, an FTP one is created, so
                ' OnlineConn.TypeConnection can always be read.
                If _OnlineConn Is Nothing Then _OnlineConn = New FTPConnection(ConnectionUsage.Online)
                Return Me._OnlineConn
            End Get
            Set(value As BrilavikConnection)
                Me._OnlineConn = value
            End Set
        End Property

#End Region

#Region "Constructor"

#End Region

#Region "Methode"

        ''' <summary>
        ''' This checks the backing field rather than the property, so it does not trigger the
        ''' rebuild in WorkConn. When the field is set, control falls through and returns Boolean's
        ''' default, False.
        ''' </summary>
        Friend Function WorkConnIsNothing() As Boolean

            If _WorkConn Is Nothing Then Return True

        End Function


#End Region

    End Class

    'systemconfigconn gère l’deserialisation de systemConfig
    'systemConfig doit se trouver dans le dossier 'system'
    Friend NotInheritable Class SystemConfigConn

#Region "Declaration"
        Private _LocalPath As String
        Private _SystemConfig As SystemConfig

        ''' <summary>
        ''' Stays open between a successful Open and the next Close, or around Save, to hold the
        ''' lock on the file.
        ''' </summary>
        Private _LockStream As System.IO.FileStream
#End Region

        Public Sub New()

        End Sub

#Region "Methode"


        ''' <summary>
        ''' Probes the file by opening it for write and closing it at once. Only an IOException,
        ''' such as a sharing violation caused by another holder's lock, returns True; a missing
        ''' file or any other exception returns False.
        ''' </summary>
        Private Function IsFileLocked(ByVal localPath As String) As Boolean

            'vérification si le file est verrouillé

            Try

                If OEIO.File.Exists(localPath, True, True) = OESuccess.Yes Then

                    Using FileStream = New System.IO.FileStream(localPath, System.IO.FileMode.Open, System.IO.FileAccess.Write)

                    End Using


                End If
            Catch e As System.IO.IOException

                Return True

            Catch e As Exception

            Finally

            End Try

        End Function

        ''' <summary>
        ''' Opening with ReadWrite and FileShare.Read lets other handles read the file but makes any
        ''' open for writing fail with an IOException, which is exactly what IsFileLocked detects.
        ''' FileMode.Open throws if the file no longer exists.
        ''' </summary>
        Friend Sub LockFile()

            If String.IsNullOrEmpty(_LocalPath) Then Exit Sub

            'verrouille le fichier

            _LockStream = New System.IO.FileStream(_LocalPath, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite, System.IO.FileShare.Read)

        End Sub


        ''' <summary>
        ''' Does nothing when no lock is held, so Close can call it unconditionally.
        ''' </summary>
        Friend Sub UnLockFile()

            'deverrouille le fichier

            If _LockStream IsNot Nothing Then

                _LockStream.Close()
                _LockStream = Nothing

            End If

        End Sub


        Friend Function Open(ByVal localPath As String) As SystemConfig

            'test si systemconfigconn existe

            Close()

            ' The path is set after Close has released any earlier lock and state, so one instance
            ' tracks one file at a time. It stays set even when the checks below return Nothing,
            ' so a later Save to the same path takes the lock.
            _LocalPath = localPath

            'test si le fichier est verrouillé

            If IsFileLocked(localPath) Then

                ' Another holder has the file locked, so nothing is read and the file is not
                ' locked here.
                OError.ShowUserError("01 5 4 21", "", "", "")
                Return Nothing

            End If

            'open

            _SystemConfig = Serialization.DeserializeFile(_LocalPath, Serialization.EnuFileType.SystemConfig, Nothing)

            'test

            If _SystemConfig Is Nothing Then

                ' The deserializer returned nothing, so Nothing is returned and no lock is taken.
                OError.ShowUserError("01 5 4 06", "", "", "")
                Return Nothing

            End If

            ' Without a work connection, the config is returned here: no key is derived,
            ' credentials stay in their encrypted form, and the file is not locked.
            If _SystemConfig.WorkConnIsNothing Then Return _SystemConfig

            'decryptage

            _SystemConfig.TripleDES = Various.GetTripleDES(_SystemConfig.IDProject)

            'test

            If _SystemConfig.TripleDES Is Nothing Then

                ' No key could be derived from IDProject, so a critical message is shown and
                ' Nothing is returned, with the file left unlocked.
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0136, Modules.ModMsgBox.MsgBoxType.Critique, "")
                Return Nothing

            End If

            ' The cast relies on an Ftp type tag meaning the object is an FTPConnection. The
            ' decrypted values go into Serial and Password, which Save encrypts again.
            If _SystemConfig.OnlineConn.TypeConnection = BrilavikConnectionType.Ftp Then

                With DirectCast(_SystemConfig.OnlineConn, FTPConnection)

                    .Serial = _SystemConfig.TripleDES.Decrypt(.EncryptSerial)
                    .Password = _SystemConfig.TripleDES.Decrypt(.EncryptPassword)

                End With

            End If

            ' The work connection's FTP credentials are decrypted the same way with the same key.
            If _SystemConfig.WorkConn.TypeConnection = BrilavikConnectionType.Ftp Then

                With DirectCast(_SystemConfig.WorkConn, FTPConnection)

                    .Serial = _SystemConfig.TripleDES.Decrypt(.EncryptSerial)
                    .Password = _SystemConfig.TripleDES.Decrypt(.EncryptPassword)

                End With

            End If

            'verrouille le fichier

            LockFile()

            ' The file lock is taken only on this fully successful path.
            Return _SystemConfig

        End Function

        ''' <summary>
        ''' Releases the lock and forgets the path and config. The SystemConfig already returned by
        ''' Open stays usable by the caller.
        ''' </summary>
        Friend Sub Close()

            'test preparation

            UnLockFile()

            _LocalPath = Nothing
            _SystemConfig = Nothing

        End Sub

        ''' <summary>
        ''' Encrypts FTP credentials into the Encrypt* properties before writing. The plain Serial
        ''' and Password stay on the object in memory.
        ''' </summary>
        Friend Function Save(systemConfig As SystemConfig, localPath As String) As Boolean

            ''test if save

            If systemConfig Is Nothing OrElse String.IsNullOrEmpty(localPath) Then Return False

            ''prepare

            ''cryptage

            If systemConfig.TripleDES Is Nothing Then

                ' A key is created from IDProject when none is attached, as for a new config or
                ' one that Open returned before deriving its key.
                systemConfig.TripleDES = Tools.Various.CreateTripleDES(systemConfig.IDProject)

            End If

            If systemConfig.OnlineConn.TypeConnection = BrilavikConnectionType.Ftp Then

                With DirectCast(systemConfig.OnlineConn, FTPConnection)
                    .EncryptSerial = systemConfig.TripleDES.Encrypt(.Serial)
                    .EncryptPassword = systemConfig.TripleDES.Encrypt(.Password)
                End With

            End If

            ' The work connection's credentials are encrypted the same way with the same key.
            If systemConfig.WorkConn.TypeConnection = BrilavikConnectionType.Ftp Then
                With DirectCast(systemConfig.WorkConn, FTPConnection)
                    .EncryptSerial = systemConfig.TripleDES.Encrypt(.Serial)
                    .EncryptPassword = systemConfig.TripleDES.Encrypt(.Password)
                End With
            End If

            ''deverrouille le fichier

            If localPath = _LocalPath Then UnLockFile()

            ''save

            Dim Result As Boolean = Serialization.SerializeFile(systemConfig, localPath)

            ''verrouille le fichier

            If localPath = _LocalPath Then LockFile()

            ' Before writing, this instance's own lock on the same path is released, because its
            ' FileShare.Read handle would make the serializer's write fail. The lock is taken
            ' again afterwards whether or not the write succeeded. Saving to a different path
            ' leaves the lock untouched.
            Return Result

        End Function

#End Region

    End Class

#End Region

End Namespace
