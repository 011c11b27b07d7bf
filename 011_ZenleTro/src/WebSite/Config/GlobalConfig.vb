' Holds the configuration of the opened web-site project and moves it between the system config
' file, the site config file and the user config file through the working system's connections.
' The constructor picks a solo or team working system. Initialize then fills the fields from a
' SystemConfig and from the site config fetched over the work connection, identifies the user and
' loads their rights, while SaveSystemConfig, SaveSiteConfig1 and CreateKeyUser write the same
' fields back. Fonts are kept in two lists, local .ttf files scanned from the fonts folder and
' online embed codes read from a text file, and a CSS file is generated from the local ones. A
' registry of font names already loaded into memory is shared by all instances and steers font
' name extraction across calls. Site sync paths get a version folder and an optional CSS suffix,
' both taken from the expert config.
Option Explicit On
Option Infer On

Imports zenleTro.Tools
Imports zenleTro.Tools.Various
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.DataType
Imports zenleTro.Integration
Imports zenleTro.DB
Imports zenleTro.WebSite.Connection.BrilavikConnection
Imports zenleTro.WebSite.WorkingSystem
Imports zenleTro.WebSite.Config.Lock
Imports zenleTro.WebSite.Users
Imports zenleTro.Forms
Imports zenleTro.AppConfig
Imports zenleTro.Modules
Imports OEIO

Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Text


Namespace WebSite.Config
    ''' <summary>
    ''' Global config of currently opened project
    ''' </summary>
    Friend NotInheritable Class GlobalConfig
        Implements IDisposable

        '------------------------------------------------------------------------------------------------------------------------
        '------------------------------------------ SYSTEM CONFIG DATA ----------------------------------------------------------
        '------------------------------------------------------------------------------------------------------------------------

        ''' <summary> Project ID</summary>
        Private _IDProject As String
        ''' <summary> Modification project date/time</summary>
        Private _VersionProject As Date
        ''' <summary> Project work type</summary>
        Private _WorkType As WorkType
        ''' <summary>
        ''' Modification project date/time
        ''' </summary>
        <LocalizableCatAtt("_Att21"), LocalizableNameAtt("_0099_N"), LocalizableDescrAtt("_0099_D")> Public ReadOnly Property VersionProject() As String
            Get
                ' The Date field is turned into a String on return by the language's implicit
                ' conversion, so the text follows the current culture's date format.
                Return _VersionProject
            End Get
        End Property
#Region "GENERALS DATA"
        ''' <summary>List of language of the project: defaut language is the first item in the list</summary>
        Private _ListLanguage As ListOfLanguage
        ''' <summary> Project name </summary>
        Private _SiteName As String
        ''' <summary> Site default page's name (displaied when a site address is entered) </summary>
        Private _DefaultFileName As String
        ''' <summary>
        ''' Max NB Tries to Access a File (other frontal blocks the file)
        ''' </summary>
        Private _FileAccesNbTry As Integer
        ''' <summary>
        ''' Waiting Time before each write-read file retry
        ''' </summary>
        Private _FileAccesWaitingTime As Integer
        ''' <summary>
        ''' Refresh time of project configuration
        ''' </summary>
        Private _ConfigRefreshTime As Integer
        ''' <summary> Upload type of the project</summary>
        Private _CurrentUploadType As Enu.TypeUpload
        ''' <summary> Database connections of the project</summary>
        Private _DBConnProject As Dictionary(Of String, DBSrc.DBConn)
        ''' <summary>
        ''' Copied from the loaded site config in Initialize and written by the setter below.
        ''' </summary>
        Private _WriteMobileAppCode As Boolean
        ''' <summary>
        ''' Created lazily by IntegratedSystems. Initialize replaces it with the loaded config's
        ''' value, and SaveSiteConfig1 replaces it with a template's instance when a new site config
        ''' is created.
        ''' </summary>
        Private _IntegratedSystems As InstalledIntegratedSystems
        ''' <summary>
        ''' Free-form settings keyed by EnuVariousParams and saved whole in the site config. Values
        ''' are boxed as Object, so each reader must know the type stored under its key: Boolean for
        ''' PageScoreInSiteExplorer, LocalizableString for HomePageKeywords.
        ''' </summary>
        Private _VariousParams As Dictionary(Of EnuVariousParams, Object)
        ''' <summary>
        ''' OrderedDictionary keeps its entries in insertion order and also lets them be found by
        ''' key.
        ''' </summary>
        Private _MediaQueries As OrderedDictionary
        ''' <summary>
        ''' Local fonts, rebuilt by UpdateSiteFonts from the .ttf files in the fonts folder.
        ''' </summary>
        Private _SiteFonts As List(Of SiteFont)
        ''' <summary>
        ''' Online fonts, rebuilt by UpdateOnlineSiteFonts with one entry for each family named on
        ''' each line of the online-fonts file.
        ''' </summary>
        Private _SiteFontsOnline As List(Of SiteFont)

        ''' <summary> Project name </summary>
        <LocalizableCatAtt("_Att21"), LocalizableNameAtt("_0100_N"), LocalizableDescrAtt("_0100_D"), [ReadOnly](True)> Public Property SiteName() As String
            Get
                Return _SiteName
            End Get
            Set(ByVal value As String)
                _SiteName = value
            End Set
        End Property
        ''' <summary>
        ''' Max NB Tries to Access a File (other frontal blocks the file)
        ''' </summary>
        <LocalizableCatAtt("_Att22"), LocalizableNameAtt("_0101_N"), LocalizableDescrAtt("_0101_D"), [ReadOnly](True)> Public Property FileAccesNbTry() As Integer
            Get
                Return _FileAccesNbTry
            End Get
            Set(ByVal value As Integer)
                _FileAccesNbTry = value
            End Set
        End Property
        ''' <summary>
        ''' Waiting Time before each write-read file retry
        ''' </summary>
        <LocalizableCatAtt("_Att22"), LocalizableNameAtt("_0102_N"), LocalizableDescrAtt("_0102_D"), [ReadOnly](True)> Public Property FileAccesWaitingTime() As Integer
            Get
                Return _FileAccesWaitingTime
            End Get
            Set(ByVal value As Integer)
                _FileAccesWaitingTime = value
            End Set
        End Property
        ''' <summary>
        ''' Refresh time of project configuration
        ''' </summary>
        <LocalizableCatAtt("_Att22"), LocalizableNameAtt("_0103_N"), LocalizableDescrAtt("_0103_D"), [ReadOnly](True)> Public Property ConfigRefreshTime() As Integer
            Get
                Return _ConfigRefreshTime
            End Get
            Set(ByVal value As Integer)
                _ConfigRefreshTime = value
            End Set
        End Property

        ''' <summary> Project work type</summary>
        <LocalizableCatAtt("_Att21"), LocalizableNameAtt("_0104_N"), LocalizableDescrAtt("_0104_D")> ReadOnly Property WorkType() As WorkType
            Get
                WorkType = _WorkType
            End Get
        End Property


        ''' <summary>
        ''' Set from the loaded site config in Initialize and written back only by the
        ''' SaveSiteConfig1 overload that takes a create flag.
        ''' </summary>
        Friend Property FavIcon() As LinksManager.Link

        ''' <summary>
        ''' Created on first read with a single entry under the key "Default" holding a new DBConn,
        ''' so the getter never returns Nothing. Initialize replaces the whole dictionary with the
        ''' loaded one.
        ''' </summary>
        Friend ReadOnly Property DBConnProject() As Dictionary(Of String, DBSrc.DBConn)
            Get
                If _DBConnProject Is Nothing Then
                    _DBConnProject = New Dictionary(Of String, DBSrc.DBConn)()
                    _DBConnProject.Add("Default", New DBSrc.DBConn())
                End If
                Return _DBConnProject
            End Get
        End Property

        ''' <summary> Project ID</summary>
        Friend ReadOnly Property IDProject() As String
            Get
                IDProject = _IDProject
            End Get
        End Property

        ''' <summary>
        ''' List of language of the project: defaut language is the first item in the list
        ''' </summary>
        Friend Property ListLanguage() As ListOfLanguage
            Get
                ' Lazy creation keeps the getter from returning Nothing. Dispose clears the field,
                ' so the next read after it creates an empty list.
                If _ListLanguage Is Nothing Then
                    _ListLanguage = New ListOfLanguage()
                End If
                Return _ListLanguage
            End Get
            Set(ByVal value As ListOfLanguage)
                _ListLanguage = value
            End Set
        End Property
        ''' <summary>
        ''' Site default page's name (displaied when a site address is entered)
        ''' </summary>
        Friend Property DefaultFileName() As String
            Get
                Return _DefaultFileName
            End Get
            Set(ByVal value As String)
                _DefaultFileName = value
            End Set
        End Property

        ''' <summary> HtAccess settings of the project</summary>
        Friend Property HtAccess() As HtAccess.HtAccess

        ''' <summary> Upload type of the project</summary>
        Friend Property AutoUploadType() As Enu.TypeUpload
            Get
                AutoUploadType = _CurrentUploadType
            End Get
            Set(ByVal value As Enu.TypeUpload)
                _CurrentUploadType = value
            End Set
        End Property

#End Region
#Region "various"

        ''' <summary>
        ''' Various Parameters to use in the project (gui, settings and other)
        ''' </summary>
        Friend Property VariousParams() As Dictionary(Of EnuVariousParams, Object)
            Get
                'Load
                If _VariousParams Is Nothing Then
                    ' Created empty on first read, so PageScoresInSiteExplorer and
                    ' GetHomePageKeywords can read and write keys before Initialize has loaded the
                    ' saved dictionary.
                    _VariousParams = New Dictionary(Of EnuVariousParams, Object)
                End If
                Return _VariousParams
            End Get
            Set(ByVal value As Dictionary(Of EnuVariousParams, Object))
                _VariousParams = value
            End Set
        End Property


        Friend Property WriteMobileAppCode() As Boolean
            Get
                Return False
            End Get
            Set(ByVal value As Boolean)
                _WriteMobileAppCode = value
            End Set
        End Property

        ''' <summary> Integrated systems installed in the project</summary>
        Friend Property IntegratedSystems() As InstalledIntegratedSystems
            Get
                ' Never returns Nothing, because an empty InstalledIntegratedSystems is made on
                ' first read.
                If _IntegratedSystems Is Nothing Then _IntegratedSystems = New InstalledIntegratedSystems()
                Return _IntegratedSystems
            End Get
            Set(ByVal value As InstalledIntegratedSystems)
                _IntegratedSystems = value
            End Set
        End Property
        Friend Property MediaQueries() As OrderedDictionary
            Get
                ' Never returns Nothing. Initialize later replaces it with the loaded queries and
                ' only then calls SyncBaseMediaQueries.
                If _MediaQueries Is Nothing Then _MediaQueries = New OrderedDictionary
                Return _MediaQueries
            End Get
            Set(ByVal value As OrderedDictionary)
                _MediaQueries = value
            End Set
        End Property

#End Region
#Region "LOADED CONF"
        ''' <summary>
        ''' Its backing field is disposed and cleared by Dispose.
        ''' </summary>
        Friend Property PririRioDB() As PririRio.DBResults

        Friend Property PririRioConfig() As PririRio.Config

        ''' <summary> Last User identified in the software </summary>
        Friend Property CurrentUser() As User = New User()

        ''' <summary> Root path for local structure </summary>
        Friend ReadOnly Property LocalRootPath() As String
            Get
                LocalRootPath = _LocalRootPath
            End Get
        End Property
        Friend ReadOnly Property WorkingSystem() As Working_System
            Get
                WorkingSystem = _WorkingSystem
            End Get
        End Property
        ''' <summary> if OnlineConnection </summary>
        Friend ReadOnly Property ExistOnlineConnection() As Boolean
            Get
                ' Reads through WorkingSystem, so it needs the working system made by the
                ' constructor and an online connection set by Initialize. If either is Nothing,
                ' the member access throws.
                ExistOnlineConnection = WorkingSystem.OnlineConnection.Activated
            End Get
        End Property
        ''' <summary> if FTP error </summary>
        Friend ReadOnly Property ErrorOnlineConnection() As Boolean
            Get
                ' Only an FTP connection can report an error. TryCast gives Nothing for any other
                ' connection type, and the property then answers False.
                Dim conConn As Connection.FTPConnection = TryCast(WorkingSystem.OnlineConnection, Connection.FTPConnection)
                If conConn Is Nothing Then Return False
                Return conConn.FTPError
            End Get
        End Property

        ''' <summary>
        ''' Path of project system config file
        ''' </summary>
        Friend ReadOnly Property LocalSystemConfigPath() As String
            Get
                ' Built once and then cached. For root C:/Sites and site name Shop, the two parts
                ' are joined by CombinePath with '/' and ".ope" is appended, giving
                ' C:/Sites/Shop.ope. A later change of SiteName does not alter the cached value,
                ' and Initialize sets the field directly from its argument.
                If String.IsNullOrEmpty(_LocalSystemConfigPath) Then
                    _LocalSystemConfigPath = Tools.Path.CombinePath(LocalRootPath, SiteName, "/"c) & ".ope"
                End If
                Return _LocalSystemConfigPath
            End Get
        End Property

        ''' <summary>
        ''' Set from the system config in Initialize.
        ''' </summary>
        Friend Property TripleDES() As TripleDES
#End Region

        '------------------------------------------------------------------------------------------------------------------------
        '------------------------------------------ PROJECT PATHES --------------------------------------------------------------
        '------------------------------------------------------------------------------------------------------------------------

        ''' <summary> Root path for local structure </summary>
        Private _LocalRootPath As String

        ''' <summary>
        ''' Filled by Initialize, or lazily by LocalSystemConfigPath. UserIdentification also uses
        ''' it as the key for looking up the stored login.
        ''' </summary>
        Private _LocalSystemConfigPath As String


        '------------------------------------------------------------------------------------------------------------------------
        '------------------------------------------ BACK OFFICE WORKING SYSTEM --------------------------------------------------
        '------------------------------------------------------------------------------------------------------------------------

        Private _WorkingSystem As Working_System

        Public Property PageCount() As Integer

        Friend Property PageScoresInSiteExplorer() As Boolean
            Get
                ' The dictionary holds Object values, and TryGetValue fills the Boolean variable
                ' through the ByRef conversion. An absent key yields True, so page scores in the
                ' site explorer are on by default.
                Dim storedValue As Boolean = True
                If VariousParams.TryGetValue(EnuVariousParams.PageScoreInSiteExplorer, storedValue) Then Return storedValue
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' Writes into VariousParams, so the choice is saved with the next site config
                ' save.
                VariousParams(EnuVariousParams.PageScoreInSiteExplorer) = value
            End Set
        End Property

        ''' <summary>
        ''' Disposes the objects this configuration owns (the PririRio results, the language list,
        ''' the user and the working system) before clearing the fields. WorkType falls back to
        ''' SoloWork and the numbers to zero.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _PririRioDB IsNot Nothing Then _PririRioDB.Dispose()
            If _ListLanguage IsNot Nothing Then _ListLanguage.Dispose()
            If _CurrentUser IsNot Nothing Then _CurrentUser.Dispose()
            If _WorkingSystem IsNot Nothing Then _WorkingSystem.Dispose()
            _IDProject = Nothing
            _VersionProject = Date.MinValue
            _WorkType = WorkType.SoloWork
            _ListLanguage = Nothing
            _SiteName = Nothing
            _DefaultFileName = Nothing
            _FileAccesNbTry = 0
            _FileAccesWaitingTime = 0
            _ConfigRefreshTime = 0
            _CurrentUser = Nothing
            _LocalRootPath = Nothing
            _LocalSystemConfigPath = Nothing
            _WorkingSystem = Nothing
            _PririRioDB = Nothing
        End Sub

        '------------------------------------------------------------------------------------------------------------------------
        '------------------------------------------ SPECIFIC ACTIONS ------------------------------------------------------------
        '------------------------------------------------------------------------------------------------------------------------

        Sub New(ByVal createProject As Boolean, projectWorkType As WorkType, rootPath As String)
            ' Only a new project gets a fresh GUID and a version stamp. When an existing project
            ' is opened, both stay empty until Initialize copies them from the system config.
            If createProject Then
                _IDProject = Various.CreateGUID
                _VersionProject = Now
            End If
            _LocalRootPath = rootPath
            _WorkType = projectWorkType

            Dim localWorkConnection As Connection.LocalConnection

            ' A solo project gets a SoloWork with no connection yet, which Initialize then sets. A
            ' team project gets a TeamWork bound at once to a local work connection on the root
            ' path. The choice made here is fixed, while Initialize picks the work connection from
            ' the system config's own work type.
            If projectWorkType = WorkType.SoloWork Then
                _WorkingSystem = New SoloWork()
            Else
                localWorkConnection = New Connection.LocalConnection(ConnectionUsage.Work, rootPath)
                _WorkingSystem = New TeamWork(localWorkConnection)
            End If

        End Sub

        ''' <summary>
        ''' Update Project's differents serial numbers
        ''' </summary>
        ''' <remarks>In corresonding Case:
        ''' -A page is deleted
        ''' -New page
        ''' -New News
        ''' -...</remarks>
        Friend Function UpdateSerial() As String
            ' Replacing the ID changes nothing on disk. Initialize rejects a project whose system
            ' config ID differs from its site config ID, so both configs have to be saved after
            ' this call; SaveSystemConfig with updateVersion True writes both.
            _IDProject = Various.CreateGUID

            Return _IDProject
        End Function

        ''' <summary>
        ''' project confige initialization
        ''' </summary>
        Friend Function Initialize(ByVal systemConfigPath As String, ByVal sysConfig As SystemConfig, Optional ByVal isProjectImport As Boolean = False) As Boolean

            ' Set first because UserIdentification, called further down, looks up the stored login
            ' by this path.
            _LocalSystemConfigPath = systemConfigPath

            _IDProject = sysConfig.IDProject
            _VersionProject = sysConfig.VersionProject
            _TripleDES = sysConfig.TripleDES

            ' A solo project works on a local connection rooted at LocalRootPath, and any other
            ' work type uses the work connection saved in the system config. The online connection
            ' is always taken from the system config.
            If sysConfig.WorkType = WorkType.SoloWork Then
                Me.WorkingSystem.SetWorkConnection(New Connection.LocalConnection(ConnectionUsage.Work, LocalRootPath))
            Else
                Me.WorkingSystem.SetWorkConnection(sysConfig.WorkConn)
            End If

            Me.WorkingSystem.SetOnlineConnection(sysConfig.OnlineConn)


            ' The site config is brought from the work connection into the local root before it is
            ' opened, so the local file matches the work copy. If this fails, initialization
            ' stops.
            If Not (_WorkingSystem.WorkConnection.MoveConfigFile(Enu.StructureType.ConfigSite, _LocalRootPath, Connection.BrilavikConnection.ActionDirection.FromWorkConnection)) Then
                OError.ShowUserError("01 5 0 32", _LocalRootPath, "", "")
                Return False
            End If


            ' Open(False) reads the local site config. Nothing is treated as a missing config, and
            ' the user is then asked either to create one from the system config or to give up.
            Dim siteConn As New SiteConfigConn(_LocalRootPath)
            Dim loadedConfig As SiteConfig = siteConn.Open(False)

            If loadedConfig Is Nothing Then
                If ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0255, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0256, ModMsgBox.MsgBoxType.Info, "")
                    Return False
                Else
                    ' Create builds a new site config from the system config and returns it. Its
                    ' ID is then checked below exactly like that of a loaded config.
                    loadedConfig = siteConn.Create(sysConfig)


                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0257, ModMsgBox.MsgBoxType.Info, "")
                End If

            End If

            ' The project ID from the system config must equal the one in the site config. A
            ' mismatch stops loading before any user or site field is touched.
            If Not String.Equals(IDProject, loadedConfig.IDProject) Then
                OError.ShowUserError("01 0 0 03", "", "", "")
                Return False
            End If

            ' Identification runs before the rights are read, because LoadRights works on the user
            ' it selects. It also runs before the site fields are copied, so a refused login
            ' leaves those fields unassigned.
            If Not UserIdentification() Then Return False

            ' Rights come from the list stored in the site config. A failure here stops
            ' initialization with CurrentUser already set.
            If Not CurrentUser.LoadRights(loadedConfig.ListUsersRights) Then
                OError.ShowUserError("01 5 1 01", "", "", "")
                Return False
            End If

            ' Every field that SaveSiteConfig1 writes is copied back here from the loaded config,
            ' so a new field needs a line in both places.
            _SiteName = loadedConfig.SiteName
            _DefaultFileName = loadedConfig.DefaultFileName

            _FileAccesNbTry = loadedConfig.FileAccesNbTry
            _FileAccesWaitingTime = loadedConfig.FileAccesWaitingTime
            _ConfigRefreshTime = loadedConfig.ConfigRefreshTime

            _ListLanguage = loadedConfig.ListLanguage

            _HtAccess = loadedConfig.HtAccess

            _CurrentUploadType = loadedConfig.CurrentUploadType

            _FavIcon = loadedConfig.FavIcon

            _DBConnProject = loadedConfig.DBConnProject

            _WriteMobileAppCode = loadedConfig.WriteMobileAppCode

            _VariousParams = loadedConfig.VariousParams

            _IntegratedSystems = loadedConfig.IntegratedSystems

            _MediaQueries = loadedConfig.MediaQueries

            ' Called only after _MediaQueries holds the loaded queries.
            WebElement.Common.MediaQueryTools.SyncBaseMediaQueries()

            ' The expert settings go to a shared slot in Tools.Common instead of to this object.
            ' The save methods read them back from there when no expert config is passed.
            Tools.Common.ExpertSiteConfig = loadedConfig.Expert

            Return True
        End Function

#Region "User Identification"
        ''' <summary>
        ''' Identification d'un utilisateur de la BO
        ''' </summary>
        Private Function UserIdentification() As Boolean
            Dim storedUser As UserData = Nothing
            Dim bIsAdmin As Boolean = True

            ' The stored login is looked up by the system config path. In solo work a missing
            ' login defaults to ADMIN. bIsAdmin becomes False for solo work and stays True
            ' otherwise, and the value is handed to the identification form.
            storedUser = Tools.Common.ApplicationConfig.GetstoredLogin(_LocalSystemConfigPath)
            If WorkType = WorkType.SoloWork Then
                If storedUser Is Nothing Then
                    storedUser = New UserData("ADMIN", "")
                End If
                bIsAdmin = False
            End If

            Dim usersConfig As UserConfig = New UserConfig
            ' The user config is brought from the work connection into the local root before it is
            ' read. If it cannot be fetched, identification fails.
            If Not _WorkingSystem.WorkConnection.MoveConfigFile(Enu.StructureType.ConfigUser, _LocalRootPath, Connection.BrilavikConnection.ActionDirection.FromWorkConnection) Then
                OError.ShowUserError("01 5 0 34", _LocalRootPath, "", "")
                Return False
            End If


            Dim userConn As New UserConfigConn(LocalRootPath)
            usersConfig = userConn.Open()

            ' Without a readable user config, a default one is built around an ADMIN user with
            ' empty fields and the current project ID.
            If usersConfig Is Nothing Then
                usersConfig = New UserConfig(New User("ADMIN", "", "", "", "", Nothing), IDProject)
            End If

            ' In team work the local copy of the user config is deleted right after it has been
            ' read.
            If Me.WorkType = WorkType.TeamWork Then OEIO.File.Delete(Tools.Path.GetStructurePath(Enu.StructureType.ConfigUser, _LocalRootPath, ""), True, True)

            ' An admin whose password is empty is accepted without showing the form.
            If String.IsNullOrEmpty(usersConfig.AdminUser.Password) Then
                CurrentUser = usersConfig.AdminUser
                Return True
            End If

            ' The form receives the users, the stored login, the admin flag and the config path.
            ' Any dialog result other than OK fails identification, and so does a form that
            ' returns no user.
            Dim frm As New FrmUserIdentification(usersConfig, storedUser, bIsAdmin, _LocalSystemConfigPath)
            If Not frm.ShowDialog() = DialogResult.OK Then Return False

            CurrentUser = frm.CurrentUser

            frm.Dispose()

            If CurrentUser Is Nothing Then Return False

            Return True
        End Function

#End Region


        ''' <summary>
        ''' Compare l'heure de création du site, et si elle ne correspond pas, alors remet en lecture seul pour l'utilisateur
        ''' </summary>
        Private Function CompareVersionProject(ByVal compareVersion As Date) As Boolean
            ' Answers True only when CompareTwoDates reports the two dates as the same.
            If Various.CompareTwoDates(_VersionProject, compareVersion) <> Enu.DateCompare.Idem Then Return False

            Return True
        End Function

        Friend Function IamADMIN() As Boolean
            ' An exact, case-sensitive comparison with the login ADMIN, which is also the name the
            ' default users above are given.
            If Me.CurrentUser.Login = "ADMIN" Then Return True
            Return False
        End Function

        Friend Function SaveSiteConfig1(ByVal create As Boolean, Optional ByVal expertConfig As SiteConfig.SiteConfigExpert = Nothing) As Boolean

            ' Without an explicit expert config, the one stored globally by Initialize is saved.
            If expertConfig Is Nothing Then
                expertConfig = Tools.Common.ExpertSiteConfig
            End If

            'MAIN GENERAL DATAS
            Dim siteConn As New SiteConfigConn(LocalRootPath)
            Dim newSiteConfig As New SiteConfig()
            Dim isNew As Boolean = False
            'GET LAST CONFIG
            If Not create Then
                ' When updating, the saved site config is reopened so that values this class does
                ' not hold, such as the users' rights, are kept. If it cannot be opened, nothing
                ' is saved.
                newSiteConfig = siteConn.Open(False)
                If newSiteConfig Is Nothing Then Return False
            Else
                ' When creating, Open(True) is tried; if it returns a config, a new instance
                ' keeping the template's information is built from it and isNew is set. Otherwise
                ' the blank SiteConfig above is saved.
                Dim testSiteConfig = siteConn.Open(True)
                If Not testSiteConfig Is Nothing Then
                    newSiteConfig = testSiteConfig.CreateInstanceWithInfosToKeepFromTemplate
                    isNew = True
                End If

            End If

            ' The fields below mirror the copy made in Initialize.
            newSiteConfig.IDProject = _IDProject
            newSiteConfig.VersionProject = _VersionProject

            newSiteConfig.SiteName = _SiteName
            newSiteConfig.DefaultFileName = _DefaultFileName

            newSiteConfig.ListLanguage = _ListLanguage

            newSiteConfig.FileAccesNbTry = _FileAccesNbTry
            newSiteConfig.FileAccesWaitingTime = _FileAccesWaitingTime
            newSiteConfig.ConfigRefreshTime = _ConfigRefreshTime

            newSiteConfig.HtAccess = Me.HtAccess

            newSiteConfig.CurrentUploadType = _CurrentUploadType

            newSiteConfig.FavIcon = _FavIcon

            newSiteConfig.Expert = expertConfig

            newSiteConfig.DBConnProject = Me.DBConnProject

            newSiteConfig.WriteMobileAppCode = Me.WriteMobileAppCode
            newSiteConfig.VariousParams = Me.VariousParams
            ' For an existing config, the integrated systems and media queries flow from this
            ' object into the file. For a config built from a template they flow the other way, so
            ' this object takes on the template's values.
            If Not isNew Then
                newSiteConfig.IntegratedSystems = Me.IntegratedSystems
                newSiteConfig.MediaQueries = Me.MediaQueries
            Else
                'ici on utilise les instances definies par defaut dans la classe
                Me.IntegratedSystems = newSiteConfig.IntegratedSystems
                Me.MediaQueries = newSiteConfig.MediaQueries
            End If

            siteConn.SiteConfig = newSiteConfig

            Return siteConn.Save()

        End Function

        ''' <summary>
        ''' Builds the site config from scratch with the given user rights instead of reopening the
        ''' file, so those rights replace whatever was saved. FavIcon is not assigned here and keeps
        ''' the value a new SiteConfig holds.
        ''' </summary>
        Friend Function SaveSiteConfig1(ByVal newListUsersRights As Dictionary(Of String, UserRights), Optional ByVal expertConfig As SiteConfig.SiteConfigExpert = Nothing) As Boolean

            If expertConfig Is Nothing Then
                expertConfig = Tools.Common.ExpertSiteConfig
            End If

            'MAIN GENERAL DATAS
            Dim newSiteConfig As New SiteConfig()

            newSiteConfig.IDProject = _IDProject
            newSiteConfig.VersionProject = _VersionProject

            newSiteConfig.SiteName = _SiteName
            newSiteConfig.DefaultFileName = _DefaultFileName
            newSiteConfig.ListUsersRights = newListUsersRights

            newSiteConfig.ListLanguage = _ListLanguage

            newSiteConfig.FileAccesNbTry = _FileAccesNbTry
            newSiteConfig.FileAccesWaitingTime = _FileAccesWaitingTime
            newSiteConfig.ConfigRefreshTime = _ConfigRefreshTime

            newSiteConfig.HtAccess = Me.HtAccess

            newSiteConfig.CurrentUploadType = _CurrentUploadType

            newSiteConfig.Expert = expertConfig

            newSiteConfig.DBConnProject = Me.DBConnProject

            newSiteConfig.WriteMobileAppCode = Me.WriteMobileAppCode
            newSiteConfig.VariousParams = Me.VariousParams
            newSiteConfig.IntegratedSystems = Me.IntegratedSystems
            newSiteConfig.MediaQueries = Me.MediaQueries

            ' The connection is built with the config already attached, whereas the other overload
            ' assigns it afterwards.
            Dim siteConn As New SiteConfigConn(LocalRootPath, newSiteConfig)
            Return siteConn.Save()

        End Function

        Friend Function CreateKeyUser(ByVal absolutePath As String) As Boolean

            ' Only the version, the work type and both connections go into the key user's system
            ' config. Its TripleDES is derived from the project ID by Various.GetTripleDES.
            Dim newKeyUser As New KeyUser()
            Dim newSystemConfig As New SystemConfig()

            newSystemConfig.VersionProject = _VersionProject

            newSystemConfig.WorkType = _WorkType

            newSystemConfig.OnlineConn = WorkingSystem.OnlineConnection

            newSystemConfig.WorkConn = WorkingSystem.WorkConnection

            newKeyUser.TripleDES = Various.GetTripleDES(IDProject)
            newKeyUser.SystemConfig = newSystemConfig

            ' Written to the absolute path that is passed in, not under the project root.
            Dim keyUserConfigConn As New KeyUserConn(absolutePath, newKeyUser)

            Return keyUserConfigConn.Save()

        End Function

        Friend Function SaveSystemConfig(ByVal updateVersion As Boolean, Optional ByVal siteConfigExpert As SiteConfig.SiteConfigExpert = Nothing) As Boolean
            If siteConfigExpert Is Nothing Then
                siteConfigExpert = Tools.Common.ExpertSiteConfig
            End If

            ' The new SystemConfig takes the working system's current online and work connections
            ' together with this object's ID and work type.
            Dim newSystemConfig As New SystemConfig
            newSystemConfig.IDProject = _IDProject

            '************ SI LE SYSTEM CONFIG CHANGE, ON MET A JOUR SA VERSION ET CELLE DUSITE
            If updateVersion Then _VersionProject = Now

            newSystemConfig.VersionProject = _VersionProject

            newSystemConfig.WorkType = _WorkType
            newSystemConfig.OnlineConn = WorkingSystem.OnlineConnection
            newSystemConfig.WorkConn = WorkingSystem.WorkConnection

            ' The system config is saved to LocalSystemConfigPath, which is built from the root
            ' and the site name if Initialize has not set it.
            If Not Tools.Common.SystemConfigConn.Save(newSystemConfig, Me.LocalSystemConfigPath) Then Return False

            ' With a new version, the site config is saved too, carrying the same ID and version
            ' stamp. Without one, only the system config is written.
            If updateVersion Then
                Return SaveSiteConfig1(False, siteConfigExpert)
            End If

            Return True
        End Function

        ''' <summary>
        ''' UnLocking Lock file (for project configs Data)
        ''' </summary>
        Friend Function UnLockAll() As Boolean
            ' Returns False when no working system exists, for example after Dispose.
            If _WorkingSystem Is Nothing Then Return False

            ' The five unlocks run in this order, and the first one that fails stops the rest. The
            ' later configs then stay locked and no lock file is written.
            If _WorkingSystem.WorkConnection.UnLockConfig(Enu.StructureType.ConfigLock) <> OESuccess.Yes Then
                Return False
            End If
            If _WorkingSystem.WorkConnection.UnLockConfig(Enu.StructureType.ConfigLinkMap) <> OESuccess.Yes Then
                Return False
            End If
            If _WorkingSystem.WorkConnection.UnLockConfig(Enu.StructureType.ConfigUser) <> OESuccess.Yes Then
                Return False
            End If
            If _WorkingSystem.WorkConnection.UnLockConfig(Enu.StructureType.ConfigSite) <> OESuccess.Yes Then
                Return False
            End If
            If _WorkingSystem.WorkConnection.UnLockConfig(Enu.StructureType.ProjectLock) <> OESuccess.Yes Then
                Return False
            End If

            ' A fresh LockConfig is saved locally and then moved to the distant connection. The
            ' result of that move is the result of the whole call.
            Dim newLockConfig As New LockConfig
            Dim lockConn As New LockConfigConn(_LocalRootPath, newLockConfig)
            If Not lockConn.Save() Then Return False

            Return _WorkingSystem.WorkConnection.MoveConfigFile(Enu.StructureType.ConfigLock, _LocalRootPath, Connection.BrilavikConnection.ActionDirection.ToDistantConnection)
        End Function
#Region "Various params"

        ''' <summary>
        ''' Each member names one entry of VariousParams and decides the type of its value.
        ''' </summary>
        Friend Enum EnuVariousParams
            HomePageKeywords = 0
            PageScoreInSiteExplorer = 1
        End Enum
        Friend Function GetHomePageKeywords() As LocalizableString
            Dim result As LocalizableString = Nothing
            ' A cached value is returned at once, even when it is Nothing.
            If VariousParams.TryGetValue(EnuVariousParams.HomePageKeywords, result) Then Return result
            'Permet de charger sans ouvrir... attention un peu long
            Dim filePath = Tools.Path.CombinePath(LocalRootPath, "index.dat", "/"c)
            If OEIO.File.Exists(filePath, True, True) = OESuccess.Yes Then
                Dim basePage As Page = Nothing
                Try
                    basePage = CType(Serialization.DeserializeFile(filePath, Serialization.EnuFileType.Page, Nothing), Page)
                Catch ex As Exception

                End Try
                If Not basePage Is Nothing Then
                    result = basePage.Keywords
                    ' Keywords saved under another default culture are converted to the project's
                    ' current default language before caching. The cached value is whatever
                    ' Keywords held, Nothing or empty included.
                    If result IsNot Nothing AndAlso Not result.IsEmpty AndAlso
                                            basePage.LastDefaultCulture IsNot Nothing AndAlso
                                            Not String.Equals(basePage.LastDefaultCulture, Me.ListLanguage.GetDefaultLanguage.TrueCode) Then
                        Page.UpdateLanguage.LSChangeDefLang(result, basePage.LastDefaultCulture, Me.ListLanguage.GetDefaultLanguage.TrueCode)
                    End If
                    VariousParams.Item(EnuVariousParams.HomePageKeywords) = result
                End If
            End If
            Return result
        End Function

#End Region

#Region "Fonts"

        ''' <summary>
        ''' One font of the site. A local font fills the Full and Site paths and FileSize, while an
        ''' online font fills only Name and OnlineEmbedCode. Full paths point into the fonts folder,
        ''' and Site paths are bare file names used by the CSS generated in that same folder.
        ''' </summary>
        Friend Class SiteFont
            Public Name As String
            Public FullFilePathTtf As String = Nothing
            Public FullFilePathEot As String = Nothing
            Public FullFilePathWoff As String = Nothing
            Public SiteFilePathTtf As String = Nothing
            Public SiteFilePathEot As String = Nothing
            Public SiteFilePathWoff As String = Nothing
            Public FileSize As Long
            Public OnlineEmbedCode As String = Nothing

            ''' <summary>
            ''' Takes the text after "family=" up to a closing quote, as found by
            ''' StrSubstringBetween, URL-decodes it and splits it on '|'. Each part loses everything
            ''' from its first ':' onward, so family=Lato:400|Roboto gives Lato and Roboto. Nothing
            ''' is returned for an empty link or when no family list is found, and a part starting
            ''' with ':' is kept whole.
            ''' </summary>
            Public Shared Function FontNamesFromEmbedCode(link As String) As List(Of String)
                If String.IsNullOrEmpty(link) Then Return Nothing
                Dim matchedKeys As String = StrSubstringBetween(link, "family=", """", "'", Nothing, Nothing)
                If String.IsNullOrEmpty(matchedKeys) Then Return Nothing
                matchedKeys = Tools.Path.URLDecode(matchedKeys)
                Dim fontList As String() = matchedKeys.Split("|"c)
                Dim fontNames As New List(Of String)
                For Each font In fontList
                    If Not String.IsNullOrEmpty(font) Then
                        Dim ix As Integer = font.IndexOf(":")
                        If ix > 0 Then font = font.Substring(0, ix)
                        fontNames.Add(font)
                    End If
                Next
                Return fontNames
            End Function

            ''' <summary>
            ''' The name is URL-encoded first because the family list inside the embed code is still
            ''' encoded. A bare entry is found by appending '|' to the list, so the last entry
            ''' matches too. An entry with a style part is removed together with its text from ':'
            ''' to the next '|'. With the list Lato|Roboto:400, removing Lato leaves |Roboto:400,
            ''' which is trimmed to Roboto:400. Removing Roboto instead finds no "Roboto|", so
            ''' Roboto:400 is removed and Lato remains.
            ''' </summary>
            Public Shared Function RemoveFontNameFromEmbedCode(link As String, fontName As String) As String
                fontName = Tools.Path.URLEncode(fontName, True)
                Dim matchedKeys As String = StrSubstringBetween(link, "family=", """", "'", Nothing, Nothing)
                If String.IsNullOrEmpty(matchedKeys) OrElse Not matchedKeys.Contains(fontName) Then Return link
                Dim fontList As String = matchedKeys
                Dim ixName As Integer = (matchedKeys & "|").IndexOf(fontName & "|")
                If ixName >= 0 Then
                    fontList = StrReplacePart(matchedKeys, ixName, fontName.Length, "")
                Else
                    ixName = matchedKeys.IndexOf(fontName & ":")
                    If ixName >= 0 Then
                        Dim embedValue As String = StrSubstringBetween(matchedKeys & "|", fontName & ":", "|", Nothing, Nothing, Nothing)
                        If Not String.IsNullOrEmpty(embedValue) Then
                            fontList = matchedKeys.Replace(fontName & ":" & embedValue, "")
                        End If
                    End If
                End If
                ' Removing an entry leaves an extra '|' in the middle or at one end, which is
                ' collapsed and trimmed before the list is put back into the link.
                If Not fontList = matchedKeys Then
                    fontList = fontList.Replace("||", "|").Trim("|"c)
                    link = link.Replace(matchedKeys, fontList)
                End If
                Return link
            End Function
        End Class

        ''' <summary>
        ''' A registry shared by all instances, keyed by family name, of fonts already loaded into
        ''' memory, with their path and byte size. ExtractFontNameFromTtf reads it to tell whether a
        ''' name it got back was already seen with another size.
        ''' </summary>
        Private Class OELoadedFontRecord

            Public Name As String
            Public Path As String
            Public Size As Integer
            Private Shared _OELoadedFontRecords As Dictionary(Of String, List(Of OELoadedFontRecord)) = New Dictionary(Of String, List(Of OELoadedFontRecord))

            Public Sub New(ByVal fontName As String, ByVal fontPath As String, ByVal fontSize As String)
                Me.Name = fontName
                Me.Path = fontPath
                Me.Size = CInt(fontSize)
            End Sub

            Public Shared Function nameAddedBefore(ByVal fontName As String)
                Return _OELoadedFontRecords.ContainsKey(fontName)
            End Function

            ''' <summary>
            ''' With fontPath Nothing only the size is compared, which is how ExtractFontNameFromTtf
            ''' asks whether a font of this name and size was seen before.
            ''' </summary>
            Public Shared Function recordAddedBefore(ByVal fontName As String, ByVal fontPath As String, ByVal fontSize As String) As Boolean
                Dim recordList As List(Of OELoadedFontRecord) = Nothing
                If Not _OELoadedFontRecords.TryGetValue(fontName, recordList) Then Return False
                For Each ol In recordList
                    If ((fontPath Is Nothing OrElse ol.Path = fontPath) And (ol.Size = fontSize)) Then Return True
                Next
                Return False
            End Function

            ''' <summary>
            ''' Adds nothing when an identical name, path and size is already recorded. The first
            ''' record of a name creates its list.
            ''' </summary>
            Public Shared Sub AddFontRecord(ByVal fontName As String, ByVal fontPath As String, ByVal fontSize As Integer)
                If recordAddedBefore(fontName, fontPath, fontSize) Then Return
                If Not _OELoadedFontRecords.ContainsKey(fontName) Then _OELoadedFontRecords(fontName) = New List(Of OELoadedFontRecord)
                _OELoadedFontRecords(fontName).Add(New OELoadedFontRecord(fontName, fontPath, fontSize))
            End Sub

        End Class

        Public ReadOnly Property SiteFonts() As List(Of SiteFont)
            Get
                If _SiteFonts Is Nothing Then _SiteFonts = New List(Of SiteFont)
                Return _SiteFonts
            End Get
        End Property

        Public ReadOnly Property SiteFontsOnline() As List(Of SiteFont)
            Get
                If _SiteFontsOnline Is Nothing Then _SiteFontsOnline = New List(Of SiteFont)
                Return _SiteFontsOnline
            End Get
        End Property

        ''' <summary>
        ''' When one list is empty, the other list itself is returned, not a copy, so changes to the
        ''' result change that list. Otherwise a new list holds the local fonts first, then the
        ''' online ones.
        ''' </summary>
        Public ReadOnly Property SiteFontsAll() As List(Of SiteFont)
            Get
                If SiteFontsOnline.Count < 1 Then Return SiteFonts
                If SiteFonts.Count < 1 Then Return SiteFontsOnline
                Dim res As New List(Of SiteFont)
                res.AddRange(SiteFonts)
                res.AddRange(SiteFontsOnline)
                Return res
            End Get
        End Property

        ''' <summary>
        ''' An exact, case-sensitive match. Local fonts are searched before online ones, so a local
        ''' font wins over an online one with the same name.
        ''' </summary>
        Friend Function FindSiteFontByName(name As String) As SiteFont
            If String.IsNullOrEmpty(name) Then Return Nothing
            For Each sitef In SiteFontsAll
                If name.Equals(sitef.Name) Then Return sitef
            Next
            Return Nothing
        End Function

        Friend Sub CreateSiteFontsCssFile()
            If Tools.Common.GlobalConfiguration Is Nothing OrElse Tools.Common.GlobalConfiguration.SiteFonts.Count = 0 Then Return
            Dim cssPath = Tools.Path.GetStructurePath(Enu.StructureType.Files_Fonts, LocalRootPath, "Fonts.css").Replace("/", "\")
            If OEIO.File.Exists(cssPath, True, True) Then OEIO.File.Delete(cssPath, True, True)
            Dim seCss As New StringBuilder
            For Each sf In Tools.Common.GlobalConfiguration.SiteFonts
                If String.IsNullOrEmpty(sf.OnlineEmbedCode) Then
                    seCss.AppendLine("@font-face {")
                    seCss.AppendLine("font-family: """ & sf.Name & """;")
                    seCss.AppendLine("src: url(""" & sf.SiteFilePathEot & """) format(""eot""); /* IE9 Compat Modes */")
                    seCss.AppendLine("src: url(""" & sf.SiteFilePathEot & "?#iefix"") format(""embedded-opentype""), /* IE6-IE8 */")
                    seCss.AppendLine("     url(""" & sf.SiteFilePathWoff & """) format(""woff""), /* Modern Browsers */")
                    seCss.AppendLine("     url(""" & sf.SiteFilePathTtf & """) format(""truetype""); /* Safari, Android, iOS */")
                    seCss.AppendLine("font-weight: normal;")
                    seCss.AppendLine("font-style: normal;")
                    seCss.AppendLine("}")
                End If
            Next
            OEIO.StreamWriter.WriteText(cssPath, seCss.ToString, False, True, True)
            Tools.File.CreateUpdateFile(cssPath)
        End Sub

        Private _LastOnlineFontsFileTime As DateTime
        ''' <summary>
        ''' Gives one entry per distinct embed code, so a line naming several families is listed
        ''' once. The result is what SaveOnlineFonts writes.
        ''' </summary>
        Friend Function GetSiteFontsOnlineLinks() As List(Of String)
            Dim res As New List(Of String)
            For Each sf In SiteFontsOnline
                Dim content = sf.OnlineEmbedCode
                If Not String.IsNullOrEmpty(content) AndAlso Not res.Contains(content) Then res.Add(content.Trim)
            Next
            Return res
        End Function

        ''' <summary>
        ''' The online fonts file holds one embed code per line, and the list is emptied when the
        ''' file is missing. With onlyIfNumFilesChanged, the reload is skipped while the file's UTC
        ''' write time equals the one seen at the last reload. The first call always loads, because
        ''' the stored time starts at its default value.
        ''' </summary>
        Private Sub UpdateOnlineSiteFonts(Optional ByVal onlyIfNumFilesChanged As Boolean = False)
            Dim storagePath = GetSiteFontsOnlineStoragePath()
            If OEIO.File.Exists(storagePath, True, True) <> OESuccess.Yes Then
                SiteFontsOnline.Clear()
                Return
            End If
            If onlyIfNumFilesChanged And _LastOnlineFontsFileTime = System.IO.File.GetLastWriteTimeUtc(storagePath) Then Return

            _LastOnlineFontsFileTime = System.IO.File.GetLastWriteTimeUtc(storagePath)
            SiteFontsOnline.Clear()
            Dim lines = OEIO.File.ReadAllLines(storagePath, Nothing)
            If lines Is Nothing Then Return
            ' Each line yields one SiteFont per family it names, all sharing that line as
            ' OnlineEmbedCode. Lines without a family list are skipped.
            For Each line In lines
                Dim fontNames = SiteFont.FontNamesFromEmbedCode(line)
                If fontNames Is Nothing Then Continue For
                For Each fn In fontNames
                    Dim newFont As New SiteFont
                    newFont.Name = fn
                    newFont.OnlineEmbedCode = line
                    SiteFontsOnline.Add(newFont)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Fait un scan du répertoire des fonts, et supprime les info de siteFnts pour les entrées non trouvée, tout en ajoutant les entrées nouvellement trouvées.
        ''' Pour un fichier de font trouvé, on tente d'extrait le nom de la font, et d'une manière robuste en cas d'échec
        ''' </summary>
        Friend Sub UpdateSiteFonts(Optional ByVal onlyIfNumFilesChanged = False)
            ' Online fonts are refreshed first, with the same flag. A missing fonts folder then
            ' empties the local list.
            UpdateOnlineSiteFonts(onlyIfNumFilesChanged)
            Dim fontsPath = Tools.Path.GetStructurePath(Enu.StructureType.Files_Fonts, LocalRootPath, "").Replace("/", "\")
            Dim fDir As New OEIO.DirectoryInfo(fontsPath, True, True)

            If Not fDir.Exists(True, True) Then
                SiteFonts.Clear()
                Return
            End If

            Dim ttfFiles = fDir.GetFiles("*.ttf", System.IO.SearchOption.TopDirectoryOnly, True, True)
            ' With the flag set, only the number of .ttf files is compared with the list, and
            ' equal counts keep the list as it is. Files skipped below make the counts differ, so
            ' a folder holding such files is rescanned on every flagged call.
            If onlyIfNumFilesChanged And (ttfFiles.Length = SiteFonts.Count) Then
                Exit Sub
            End If

            SiteFonts.Clear()
            For Each ttf In ttfFiles
                ' The extracted name only decides whether the file is kept. The stored Name is the
                ' file name without its extension, so Lato-Bold.ttf gives Lato-Bold.
                Dim fontName = ExtractFontNameFromTtf(ttf.FullName(True, True), 6)
                If String.IsNullOrEmpty(fontName) Then Continue For
                fontName = ttf.Name(True, True).Replace(ttf.Extension(True, True), "")
                Dim newFont As New SiteFont
                newFont.Name = fontName
                newFont.FileSize = ttf.Length(True, True)
                newFont.FullFilePathTtf = ttf.FullName(True, True)
                newFont.SiteFilePathTtf = ttf.Name(True, True)

                ' .eot and .woff files with the same base name are attached when present.
                ' Otherwise their paths stay Nothing.
                Dim eotFile = System.IO.Path.ChangeExtension(ttf.Name(True, True), "eot")
                Dim eotPath = Tools.Path.GetStructurePath(Enu.StructureType.Files_Fonts, LocalRootPath, eotFile).Replace("/", "\")
                If OEIO.File.Exists(eotPath, True, True) Then
                    newFont.FullFilePathEot = eotPath
                    newFont.SiteFilePathEot = eotFile
                End If
                Dim woffFile = System.IO.Path.ChangeExtension(ttf.Name(True, True), "woff")
                Dim woffPath = Tools.Path.GetStructurePath(Enu.StructureType.Files_Fonts, LocalRootPath, woffFile).Replace("/", "\")
                If OEIO.File.Exists(woffPath, True, True) Then
                    newFont.FullFilePathWoff = woffPath
                    newFont.SiteFilePathWoff = woffFile
                End If
                SiteFonts.Add(newFont)
            Next
        End Sub

        ''' <summary>
        ''' Removes the entry with this name, the last one if several match. If that entry's embed
        ''' code lists several families, the name is stripped from every online font's embed code,
        ''' so the families sharing that line keep a code without it. The file is then rewritten
        ''' through the shared GlobalConfiguration.
        ''' </summary>
        Friend Sub DeleteSiteFontOnline(ByVal name As String)
            Dim lst = SiteFontsOnline
            Dim toDel As SiteFont = Nothing
            For Each sf In lst
                If sf.Name = name Then
                    toDel = sf
                    If sf.OnlineEmbedCode.Contains("|") Then
                        For Each sfn In lst
                            sfn.OnlineEmbedCode = SiteFont.RemoveFontNameFromEmbedCode(sfn.OnlineEmbedCode, name)
                        Next
                    End If
                End If
            Next
            If Not toDel Is Nothing Then
                lst.Remove(toDel)
                Tools.Common.GlobalConfiguration.SaveOnlineFonts()
            End If
        End Sub

        ''' <summary>
        ''' The file online-fonts.htm sits in the Common structure folder of the project root.
        ''' </summary>
        Friend Function GetSiteFontsOnlineStoragePath() As String
            Return Tools.Path.CombinePath(Tools.Path.GetStructurePath(Enu.StructureType.Common, LocalRootPath, "").Replace("/", "\"), "online-fonts.htm", "/"c)
        End Function

        ''' <summary>
        ''' Writes each distinct embed code followed by CRLF, so UpdateOnlineSiteFonts reads back
        ''' one code per line. An empty list writes an empty file, which then loads no online fonts.
        ''' </summary>
        Friend Sub SaveOnlineFonts()
            Dim storagePath = GetSiteFontsOnlineStoragePath()
            Dim text As String = ""
            Dim lines = GetSiteFontsOnlineLinks()
            If Not lines Is Nothing Then
                For Each line In lines
                    text &= line & vbCrLf
                Next
            End If
            OEIO.File.WriteAllText(storagePath, text, True, True)
        End Sub

        ''' <summary>
        ''' Keeps only characters in the class A-z, digits, '-', '_' and whitespace. Empty input or
        ''' Nothing gives an empty string.
        ''' </summary>
        Private Function SafeFontName(ByVal fontFullName As String) As String
            If String.IsNullOrEmpty(fontFullName) Then Return ""
            Dim reg As New Regex("[^A-z0-9-_\s]") 'Remove slash \ forbidden in css (infinite loading!!), and other
            Return reg.Replace(fontFullName, "")
        End Function

        ''' <param name="sourceTtf">Font To Analyze</param>
        ''' <param name="remainingNumAttempts">Si la font a déjà été chargé par le PrivateFontCollection, on recharge pour obtenir un nom correct. Cependant pour éviter une boucle infinie, après chaque échec on décrémente ce compteur qui a une valeur de 6par défaut</param>
        Friend Function ExtractFontNameFromTtf(ByVal sourceTtf As String, Optional ByVal remainingNumAttempts As Integer = 6) As String
            ' Tries up to three sources in turn: the name from TTFParser, the family name reported
            ' by a PrivateFontCollection, and, on the last attempt, a match of the file name
            ' against the file's bytes. A failure to read the file returns Nothing, which
            ' UpdateSiteFonts treats as a file to skip. An error inside the font collection step
            ' is logged, and the name found so far, "unknown" at first, is used.
            Try
                Dim fontName As String = "unknown"
                Dim sTtfLoc As String = sourceTtf
                Dim iLength As Integer = 0
                Dim bytes As Byte() = System.IO.File.ReadAllBytes(sTtfLoc)
                iLength = bytes.Length

                Dim parser = New Tools.Various.TTFParser(bytes)
                ' A name from the parser is returned at once, and no record is added to the
                ' registry.
                If Not String.IsNullOrEmpty(parser.FontName) Then Return SafeFontName(parser.FontName)

                ' The bytes are copied to unmanaged memory because AddMemoryFont takes a pointer.
                ' The Finally frees that memory on every path, including the recursive return.
                Dim ptrSingleBuff As IntPtr = Runtime.InteropServices.Marshal.AllocHGlobal(iLength)
                Dim newRec As Boolean = True
                Try
                    Runtime.InteropServices.Marshal.Copy(bytes, 0, ptrSingleBuff, iLength)
                    Using PFC As New Drawing.Text.PrivateFontCollection
                        PFC.AddMemoryFont(ptrSingleBuff, iLength)  'add each font to the private font collection
                        fontName = PFC.Families(0).Name()
                        'https://msdn.microsoft.com/en-us/library/system.drawing.text.privatefontcollection(v=vs.110).aspx
                        '' We have a problem passing an existing font from one font collection to another.
                        '    Even if a font is disposed in the source font collection 
                        '    and disappears, it piggies back as a hidden font in the new font collection 
                        '    and can't be erased. So we ran out of memory.

                        '    Edit: It's only when you use a font that was loaded in memory multiple times of the same font file. When loading the same font file from disk multipletimes it doesn't cause memory problems.
                        If remainingNumAttempts > 0 AndAlso OELoadedFontRecord.nameAddedBefore(fontName) AndAlso Not OELoadedFontRecord.recordAddedBefore(fontName, Nothing, iLength) Then
                            ' Reached when the name the collection gave is already in the registry
                            ' but never with this byte size. The file's bytes are read as ASCII
                            ' text for the checks below.
                            Dim strBytes = System.Text.Encoding.ASCII.GetString(bytes)
                            Dim fntNameFoundInBytes As Boolean = Not String.IsNullOrEmpty(strBytes) AndAlso strBytes.Contains(fontName)
                            newRec = False

                            ' - Contains instead regional cultural given by windows instead of the "Name" of the font
                            If remainingNumAttempts = 1 Then
                                ' On the last attempt, the file name without its extension is cut
                                ' one character at a time from the end, as long as at least 3
                                ' characters and more than a third of its length remain, until its
                                ' letters and digits appear in the lowercased alphanumeric bytes.
                                ' For MyFont-Bold (11 characters) the tries run from MyFont-Bold
                                ' down to MyFo. A hit keeps that prefix, hyphen included, as the
                                ' name.
                                Dim reg1 = New Regex("[^A-z0-9]")
                                Dim strBtsSafeLower = reg1.Replace(strBytes, "").ToLower
                                Dim fileContained = Tools.Path.GetFileOrFolderName(sTtfLoc, True)
                                Dim assExt = Tools.Path.GetAssociatFileExtention(fileContained)
                                If Not String.IsNullOrEmpty(assExt) Then fileContained = fileContained.Substring(0, fileContained.Length - assExt.Length)
                                Dim fileSafe = fileContained
                                Do While fileSafe.Length >= 3 AndAlso fileSafe.Length > fileContained.Length / 3
                                    Dim fileSafeSmall = reg1.Replace(fileSafe, "")
                                    If strBtsSafeLower.Contains(fileSafeSmall.ToLower) Then
                                        fontName = fileSafe
                                        newRec = True
                                        Exit Do
                                    End If
                                    fileSafe = fileSafe.Substring(0, fileSafe.Length - 1)
                                Loop
                            End If
                            ' Otherwise the name is still uncertain, and the whole extraction runs
                            ' again with one attempt fewer. At zero the condition above fails and
                            ' the current name is accepted. Starting from the default of 6, that
                            ' is at most six reloads, with the file-name match tried when the
                            ' count is 1.
                            If Not newRec Then
                                'C'est donc une font existante par ailleurs, on la recharge et ça marche... A moins que la recharge bug (ext) et fuite
                                System.Threading.Thread.Sleep(100) 'Attendre que la call back retourne? Et la PrivateFontCollection se dispose?
                                Return ExtractFontNameFromTtf(sourceTtf, remainingNumAttempts - 1)
                            End If
                        End If
                    End Using
                Catch ex As Exception
                    OEBug.Capture(ex, True, True, "")
                Finally
                    If Not (ptrSingleBuff = IntPtr.Zero) Then
                        Runtime.InteropServices.Marshal.FreeHGlobal(ptrSingleBuff)
                    End If
                End Try

                ' The accepted name is recorded with its path and size, so later files that come
                ' back with the same name can be checked against it.
                OELoadedFontRecord.AddFontRecord(fontName, sTtfLoc, iLength)
                Return SafeFontName(fontName)
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "ExtractFontNameFromTtf:" & sourceTtf)
                Return Nothing
            End Try
        End Function
#End Region
#Region "SiteSync"          ' <-- Au moment du diffservervices le fichier des styles peut changer de version créant un problème de cache de style
        ' ' On change donc son nom coté public si il a changé depuis
        Public Function VersionSiteSyncFiles() As Integer
            ' Zero when no expert config has been loaded.
            If Tools.Common.ExpertSiteConfig Is Nothing Then Return 0
            Return Tools.Common.ExpertSiteConfig.VersionSiteSyncFiles
        End Function
        ''' <summary>
        ''' Adds a version folder: version 5 gives v05 and version 12 gives v12, so styles becomes
        ''' styles/v05 and a trailing '/' is kept (styles/ gives styles/v05/). Backslashes are
        ''' turned into '/' first. An empty path, or a missing expert config, returns the path
        ''' unchanged.
        ''' </summary>
        Private Function GetSiteSyncFolderForCurrentVersion(folderPath As String) As String
            If String.IsNullOrEmpty(folderPath) Then Return folderPath
            If Tools.Common.ExpertSiteConfig Is Nothing Then Return folderPath
            If folderPath.Contains("\") Then folderPath = folderPath.Replace("\", "/")
            Dim sep As Boolean = folderPath.EndsWith("/")
            Dim vnumTxt = VersionSiteSyncFiles().ToString
            If vnumTxt.Length < 2 Then vnumTxt = "v0" & vnumTxt Else vnumTxt = "v" & vnumTxt
            folderPath = Tools.Path.CombinePath(folderPath, vnumTxt, "/"c)
            If sep Then folderPath &= "/"
            Return folderPath
        End Function
        ''' <summary>
        ''' Toute les ressources qui sont envoyées par SiteSync se retrouvent toujours x fois dans le même dossier virtuel cache. Cependant pour éviter de surcharger le cache serveur et le navigateur lorsque l'on change un fichier (notamment CSS), ces ressources s'accompagne d'un suffixe dans la racine du dossier du cache
        ''' </summary>
        ''' <param name="filePath"></param>
        Friend Function GetSiteSyncFileForCurrentVersion(ByVal filePath As String, ByVal suffix As String, Optional ByVal suffixAppliedForVersions As Integer() = Nothing) As String
            ' Splits the path into folder and file name, passes the folder through
            ' GetSiteSyncFolderForCurrentVersion and joins the two again. For example,
            ' styles/main.css with suffix _m at version 3 gives styles/v03/main_m.css. A path with
            ' no parent folder is returned unchanged.
            If String.IsNullOrEmpty(filePath) Then Return filePath
            If filePath.Contains("\") Then filePath = filePath.Replace("\", "/")
            Dim folder = Tools.Path.GetParentDirectory(filePath)
            If String.IsNullOrEmpty(folder) Then Return filePath
            Dim fileName As String = filePath.Substring(folder.Length)
            If fileName(0) = "/" Then fileName = fileName.Substring(1)
            ' Not binds after the comparison, so the test reads IndexOf >= 0. The suffix applies
            ' when no version list is given or when the current version is in it. File names
            ' without .css are left as they are.
            If Not String.IsNullOrEmpty(suffix) AndAlso (suffixAppliedForVersions Is Nothing OrElse Not Array.IndexOf(suffixAppliedForVersions, VersionSiteSyncFiles) < 0) Then
                fileName = fileName.Replace(".css", suffix & ".css")
            End If
            filePath = Tools.Path.CombinePath(GetSiteSyncFolderForCurrentVersion(folder), fileName, "/"c)
            Return filePath
        End Function

#End Region
    End Class

End Namespace
