' Holds the application's saved settings and the per-project state it restores between sessions,
' and reads and writes them as one serialized file. ApplicationConfig keeps user preferences shown
' in a property grid. It also keeps four dictionaries keyed by a project or file path normalized
' with Path.SlashConverter: expanded nodes, open pages, stored logins and the last library folder
' per resource kind. Each dictionary is reached through a lazy getter, so a new instance never
' returns Nothing for one. ApplicationConfigConn pairs one instance with a file path: Open
' deserializes it and then loads the FTP settings, and Save writes it back after creating the
' settings directory if needed.
Imports System.Globalization
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports ZenleTro.Tools
Imports ZenleTro.WebElement.Common

Namespace AppConfig
    ''' <summary>
    ''' Class de login save
    ''' </summary>
    <Serializable()> _
    Friend NotInheritable Class UserData
        ''' <summary>
        ''' Login and password are set only by the constructor and exposed read-only, so a UserData
        ''' never changes after it is put in the login dictionary.
        ''' </summary>
        Private _Login As String
        Private _PassWord As String
        Friend ReadOnly Property Login() As String
            Get
                Return _Login
            End Get
        End Property
        Friend ReadOnly Property PassWord() As String
            Get
                Return _PassWord
            End Get
        End Property

        Public Sub New(ByVal Login As String, ByVal PassWord As String)
            _Login = Login
            _PassWord = PassWord
        End Sub
    End Class

    ''' <summary>
    ''' Class de configuration de l'application
    ''' </summary>
    <Serializable()> _
    Friend NotInheritable Class ApplicationConfig

#Region "Struture"
        ''' <summary>
        ''' Stored in a Short field, so a new config that never had the upload type set reads as
        ''' Site, the zero value.
        ''' </summary>
        Public Enum EnuTypeUpload As Short
            Site
            AllOpenPage
            ActivPage
            SiteSync
        End Enum
        ''' <summary>
        ''' The zero value is Light, so this is the mode a new config reports until AppUploadMode is
        ''' set.
        ''' </summary>
        Enum EnuModeUpload As Short
            Light
            Complete
        End Enum
#End Region

#Region "Variable Declaration"
        ''' <summary>
        ''' Every field here that is not marked NonSerialized is part of the saved file; the two log
        ''' paths are left out of it.
        ''' </summary>
        Private _Culture As String
        Private _AppSkinName As String
        Private _AppCustomMeta As List(Of String)
        ''' <summary>
        ''' Keyed by the normalized project root path; each value is the list object last handed to
        ''' AddExpandNodeList.
        ''' </summary>
        Private _AppExpantNode As Dictionary(Of String, List(Of String))
        Private _AppOpenPage As Dictionary(Of String, List(Of String))
        ''' <summary>
        ''' Keyed by the normalized file path, with one UserData per file.
        ''' </summary>
        Private _AppUserLogin As Dictionary(Of String, UserData)
        Private _DefaultEmail As String
        Private _SMTPEmailAdress As String
        Private _AppSerial As String
        Private _AdvencedFTPConfig As AdvencedFTPConfig
        ''' <summary>
        ''' Upload mode and type are kept as Short, and the enum-typed properties convert to and
        ''' from them.
        ''' </summary>
        Private _AppUploadMode As Short
        Private _AppUploadType As Short
        Private _AppPrevisuAfterUpload As Boolean
        Private _AppSaveOnline As Boolean
        ''' <summary>
        ''' Keyed by the project root path; each inner dictionary maps a library folder kind to the
        ''' folder last used for it.
        ''' </summary>
        Private _AppResumedLibraryFolder As Dictionary(Of String, Dictionary(Of Controls.CtlListLibrary.EnuFolderName, String))

        Private _CodeEditThemeName As String
        <NonSerialized()> Private _LogPath As String
        <NonSerialized()> Private _LogFTPPath As String
#End Region

#Region "Collection adress définit pas l'utilisateur"
        ''' <summary>
        ''' Lazy creation lets the ContainsKey, Add and Item calls below work on a new instance
        ''' whose field is still Nothing.
        ''' </summary>
        Private ReadOnly Property AppUserLogin() As Dictionary(Of String, UserData)
            Get
                If _AppUserLogin Is Nothing Then
                    _AppUserLogin = New Dictionary(Of String, UserData)
                End If
                Return _AppUserLogin
            End Get
        End Property

        Private ReadOnly Property AppExpantNode() As Dictionary(Of String, List(Of String))
            Get
                If _AppExpantNode Is Nothing Then
                    _AppExpantNode = New Dictionary(Of String, List(Of String))
                End If
                Return _AppExpantNode
            End Get
        End Property

        Private ReadOnly Property AppOpenPage() As Dictionary(Of String, List(Of String))
            Get
                If _AppOpenPage Is Nothing Then
                    _AppOpenPage = New Dictionary(Of String, List(Of String))
                End If
                Return _AppOpenPage
            End Get
        End Property

        ''' <summary>
        ''' Hidden from the property grid; its entries are read through ResumedlibraryFolder and
        ''' written through AddResumedLibraryFolder.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property AppResumedLibraryFolder() As Dictionary(Of String, Dictionary(Of Controls.CtlListLibrary.EnuFolderName, String))
            Get
                If _AppResumedLibraryFolder Is Nothing Then
                    _AppResumedLibraryFolder = New Dictionary(Of String, Dictionary(Of Controls.CtlListLibrary.EnuFolderName, String))
                End If
                Return _AppResumedLibraryFolder
            End Get
        End Property

        ''' <summary>
        ''' The getter creates default FTP settings on first use. The setter replaces them and at
        ''' once calls Save on the new object, which is separate from saving this config.
        ''' </summary>
        Friend Property AdvencedFTPConfig() As AdvencedFTPConfig
            Get
                If _AdvencedFTPConfig Is Nothing Then
                    _AdvencedFTPConfig = New AdvencedFTPConfig
                End If
                Return _AdvencedFTPConfig
            End Get
            Set(ByVal value As AdvencedFTPConfig)
                _AdvencedFTPConfig = value
                _AdvencedFTPConfig.Save()
            End Set
        End Property

#End Region

#Region "Accés au variable"
        ''' <summary>
        ''' Generated as a new GUID string only while the field is empty, then kept, so every later
        ''' read of this instance returns the same value.
        ''' </summary>
        Friend ReadOnly Property AppSerial() As String
            Get
                If String.IsNullOrEmpty(_AppSerial) Then
                    _AppSerial = Guid.NewGuid.ToString
                End If

                Return _AppSerial
            End Get
        End Property

        Friend Property AppSkinName() As String
            Get
                Return _AppSkinName
            End Get
            Set(ByVal value As String)
                _AppSkinName = value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)> _
        Public Property Culture() As String
            Get
                If String.IsNullOrEmpty(_Culture) Then

                    ' Runs only when no culture is stored. Registry.GetValue returns the supplied
                    ' default 1033 when the value name is missing and Nothing when the key is
                    ' missing. IsNumeric(Nothing) is False, which sends the lookup to the
                    ' Wow6432Node key.
                    Dim mstr As Object = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ixviNix\ZenleTro", "Culture", 1033)

                    If IsNumeric(mstr) = False Then
                        mstr = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\ixviNix\ZenleTro", "Culture", 1033)
                    End If

                    ' Neither key gave a number, so 1033 is used.
                    If IsNumeric(mstr) = False Then
                        mstr = 1033
                    End If

                    ' The number is used as a culture identifier and reduced to its two-letter ISO
                    ' language name. The result is cached in _Culture, so the registry is read
                    ' only while the field is empty.
                    _Culture = New CultureInfo(CType(mstr, Integer)).TwoLetterISOLanguageName
                End If
                Return _Culture
            End Get
            Set(ByVal value As String)
                _Culture = value
            End Set
        End Property
        Friend Property DefaultEmail() As String
            Get
                Return _DefaultEmail
            End Get
            Set(ByVal value As String)
                _DefaultEmail = value
            End Set
        End Property

        Friend Property SMTPEmailAdress() As String
            Get
                Return _SMTPEmailAdress
            End Get
            Set(ByVal value As String)
                _SMTPEmailAdress = value
            End Set
        End Property

        ''' <summary>
        ''' Shown read-only in the property grid but still settable from code; an empty or Nothing
        ''' value reads back as "default".
        ''' </summary>
        <LocalizableNameAtt("_0086_N"), LocalizableCatAtt("_Att18"), LocalizableDescrAtt("_0086_D")> _
        <[ReadOnly](True)> _
        Public Property CodeEditThemeName() As String
            Get
                If String.IsNullOrEmpty(_CodeEditThemeName) Then
                    _CodeEditThemeName = "default"
                End If
                Return _CodeEditThemeName
            End Get
            Set(ByVal value As String)
                _CodeEditThemeName = value
            End Set
        End Property

        <LocalizableNameAtt("_0081_N"), LocalizableCatAtt("_Att16"), LocalizableDescrAtt("_0081_D")> _
        Public Property AppSaveOnline() As Boolean
            Get
                Return _AppSaveOnline
            End Get
            Set(ByVal value As Boolean)
                _AppSaveOnline = value
            End Set
        End Property


        ''' <summary>
        ''' The TypeConverter shows the mode as localized text in the property grid, while the value
        ''' itself stays in the Short field.
        ''' </summary>
        <LocalizableNameAtt("_0082_N"), LocalizableCatAtt("_Att16"), LocalizableDescrAtt("_0082_D")> _
        <TypeConverter(GetType(Converter.TConvConfigUpload_Mode))> _
        Public Property AppUploadMode() As EnuModeUpload
            Get
                Return _AppUploadMode
            End Get
            Set(ByVal value As EnuModeUpload)
                _AppUploadMode = value
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as AppUploadMode: localized display through the converter, with storage as
        ''' Short in _AppUploadType.
        ''' </summary>
        <LocalizableNameAtt("_0083_N"), LocalizableCatAtt("_Att16"), LocalizableDescrAtt("_0083_D")> _
        <TypeConverter(GetType(Converter.TConvConfigUpload_Type))> _
        Public Property AppUploadType() As EnuTypeUpload
            Get
                Return _AppUploadType
            End Get
            Set(ByVal value As EnuTypeUpload)
                _AppUploadType = value
            End Set
        End Property

        <LocalizableNameAtt("_0084_N"), LocalizableCatAtt("_Att16"), LocalizableDescrAtt("_0084_D")> _
        Public Property AppPrevisuAfterUpload() As Boolean
            Get
                Return _AppPrevisuAfterUpload
            End Get
            Set(ByVal value As Boolean)
                _AppPrevisuAfterUpload = value
            End Set
        End Property

        ''' <summary>
        ''' Edited in the property grid with the standard string collection editor. The getter
        ''' creates an empty list on first read, so assigning Nothing is undone on the next read.
        ''' </summary>
        <LocalizableNameAtt("_0085_N"), LocalizableCatAtt("_Att17"), LocalizableDescrAtt("_0085_D"), Browsable(True)> _
        <Editor("System.Windows.Forms.Design.StringCollectionEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(UITypeEditor))> _
        Public Property AppCustomMeta() As List(Of String)
            Get
                If _AppCustomMeta Is Nothing Then
                    _AppCustomMeta = New List(Of String)
                End If
                Return _AppCustomMeta
            End Get
            Set(ByVal value As List(Of String))
                _AppCustomMeta = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Drops entries from all four per-path collections whose directory or file no longer
        ''' exists; each Clean method handles its own collection and its own errors.
        ''' </summary>
        Friend Sub CleanAppConfig()
            CleanExpandNodeList()
            CleanOpenEditList()
            CleanStoredLogin()
            CleanResumedLibraryFolder()
        End Sub


#Region "Sauvegarde/Ressource des dernieres noeud expand"
        ''' <summary>
        ''' The key is passed through Path.SlashConverter with a backslash, the same way
        ''' AddExpandNodeList does it, so a lookup matches what was stored. A known key returns the
        ''' stored list itself, and any change the caller makes to it alters the config. An unknown
        ''' key returns a new empty list that is not stored.
        ''' </summary>
        Friend Function ListExpandNode(ByVal ProjectLocalRootPath As String) As List(Of String)
            ProjectLocalRootPath = Path.SlashConverter(ProjectLocalRootPath, "\"c)
            Dim list As New List(Of String)
            If AppExpantNode.Count = 0 Then
                Return list
            Else
                If AppExpantNode.ContainsKey(ProjectLocalRootPath) = False Then
                    Return list
                Else
                    Return AppExpantNode.Item(ProjectLocalRootPath)
                End If
            End If
        End Function
        ''' <summary>
        ''' Adds the entry or replaces it. The caller's list object is stored as is, so later edits
        ''' to that list appear in the config.
        ''' </summary>
        Friend Sub AddExpandNodeList(ByVal ProjectLocalRootPath As String, ByVal ExpandNodelist As List(Of String))
            ProjectLocalRootPath = Path.SlashConverter(ProjectLocalRootPath, "\"c)

            If AppExpantNode.ContainsKey(ProjectLocalRootPath) = False Then
                AppExpantNode.Add(ProjectLocalRootPath, ExpandNodelist)
            Else
                AppExpantNode.Item(ProjectLocalRootPath) = ExpandNodelist
            End If

        End Sub
        ''' <summary>
        ''' Keys of missing directories are gathered first and removed after the loop, because
        ''' removing from a Dictionary while enumerating it throws. An IOException is swallowed; if
        ''' it is thrown during the scan, no entries are removed.
        ''' </summary>
        Private Sub CleanExpandNodeList()
            Dim PathAvalaible As New List(Of String)
            Try
                For Each keyvars As KeyValuePair(Of String, List(Of String)) In AppExpantNode


                    Dim pathBrilavik As New IO.DirectoryInfo(keyvars.Key)
                    If pathBrilavik.Exists = False Then
                        PathAvalaible.Add(keyvars.Key)
                    End If

                Next
                For Each spath As String In PathAvalaible
                    AppExpantNode.Remove(spath)
                Next
            Catch iox As IO.IOException

            End Try
        End Sub

#End Region

#Region "Sauvegarde/Ressource des dernieres page ouverte"
        ''' <summary>
        ''' Same lookup rules as ListExpandNode, applied to the pages left open: either the stored
        ''' list itself or a new empty list that is not stored.
        ''' </summary>
        Friend Function ListPageEditOpen(ByVal ProjectLocalRootPath As String) As List(Of String)
            ProjectLocalRootPath = Path.SlashConverter(ProjectLocalRootPath, "\"c)
            Dim list As New List(Of String)
            If AppOpenPage.Count = 0 Then
                Return list
            Else
                If AppOpenPage.ContainsKey(ProjectLocalRootPath) = False Then
                    Return list
                Else
                    Return AppOpenPage.Item(ProjectLocalRootPath)
                End If
            End If
        End Function
        ''' <summary>
        ''' Adds or replaces the open-page list under the normalized project path, storing the
        ''' caller's list object.
        ''' </summary>
        Friend Sub AddOpenEditList(ByVal ProjectLocalRootPath As String, ByVal OpenEditPageList As List(Of String))
            ProjectLocalRootPath = Path.SlashConverter(ProjectLocalRootPath, "\"c)
            If AppOpenPage.ContainsKey(ProjectLocalRootPath) = False Then
                AppOpenPage.Add(ProjectLocalRootPath, OpenEditPageList)
            Else
                AppOpenPage.Item(ProjectLocalRootPath) = OpenEditPageList
            End If

        End Sub
        ''' <summary>
        ''' Same two-pass pruning as CleanExpandNodeList, applied to the open-page dictionary, with
        ''' project roots checked as directories.
        ''' </summary>
        Private Sub CleanOpenEditList()
            Dim PathAvalaible As New List(Of String)
            Try
                For Each keyvars As KeyValuePair(Of String, List(Of String)) In AppOpenPage


                    Dim pathBrilavik As New IO.DirectoryInfo(keyvars.Key)
                    If pathBrilavik.Exists = False Then
                        PathAvalaible.Add(keyvars.Key)
                    End If

                Next
                For Each spath As String In PathAvalaible
                    AppOpenPage.Remove(spath)
                Next
            Catch iox As IO.IOException

            End Try
        End Sub
#End Region

#Region "Sauvegarde/Ressource du dernier login"
        ''' <summary>
        ''' Donne un login pour un site donné
        ''' </summary>
        ''' <param name="opeFilePath">ope file pour lequel d'appliquer le login</param>
        Friend Function GetstoredLogin(ByVal opeFilePath As String) As UserData
            ' Returns Nothing when no login is stored under the normalized path, so callers must
            ' check the result before reading Login or PassWord.
            opeFilePath = Path.SlashConverter(opeFilePath, "\"c)

            If AppUserLogin.Count = 0 Then
                Return Nothing
            Else
                If AppUserLogin.ContainsKey(opeFilePath) = False Then
                    Return Nothing
                Else
                    Return AppUserLogin.Item(opeFilePath)
                End If
            End If
        End Function
        ''' <summary>
        ''' Sauvegarde un login pour un type site donné
        ''' </summary>
        ''' <param name="IzixFilePath">izix file pour less le login est applicable</param>
        ''' <param name="UserData">login a sauvegarder</param>
        Friend Sub AddStoredLogin(ByVal IzixFilePath As String, ByVal UserData As UserData)
            ' Uses the same Path.SlashConverter normalization as GetstoredLogin, so a login saved
            ' here is found there for the same input path.
            IzixFilePath = Path.SlashConverter(IzixFilePath, "\"c)
            If AppUserLogin.ContainsKey(IzixFilePath) = False Then
                AppUserLogin.Add(IzixFilePath, UserData)
            Else
                AppUserLogin.Item(IzixFilePath) = UserData
            End If
        End Sub

        ''' <summary>
        ''' Supprime d'un site donné , si elle existe, le login
        ''' </summary>
        ''' <param name="IzixFilePath">izix file pour less le login est applicable</param>
        Friend Sub DeleteStoredLogin(ByVal IzixFilePath As String)
            ' Does nothing when the key is absent.
            If AppUserLogin.ContainsKey(IzixFilePath) Then
                AppUserLogin.Remove(IzixFilePath)
            End If
        End Sub

        ''' <summary>
        ''' Login keys are files, so existence is checked with FileInfo rather than DirectoryInfo;
        ''' otherwise this is the same collect-then-remove pass as the other Clean methods.
        ''' </summary>
        Private Sub CleanStoredLogin()
            Dim PathAvalaible As New List(Of String)
            Try
                For Each keyvars As KeyValuePair(Of String, UserData) In AppUserLogin

                    Dim pathBrilavik As New IO.FileInfo(keyvars.Key)
                    If pathBrilavik.Exists = False Then
                        PathAvalaible.Add(keyvars.Key)
                    End If

                Next
                For Each spath As String In PathAvalaible
                    AppUserLogin.Remove(spath)
                Next
            Catch iox As IO.IOException
            End Try
        End Sub
#End Region

#Region "Sauvegarde/Ressource des derniers dossier dans la ressource library"
        ''' <summary>
        ''' Looks up the project path first, then the folder kind; a miss at either level returns an
        ''' empty string rather than Nothing. For example, a project with only Image saved returns
        ''' "" for Audio.
        ''' </summary>
        Friend Function ResumedlibraryFolder(ByVal ProjectLocalRootPath As String, ByVal RessourceType As Controls.CtlListLibrary.EnuFolderName) As String
            ProjectLocalRootPath = Path.SlashConverter(ProjectLocalRootPath, "\"c)
            If AppResumedLibraryFolder.Count = 0 Then
                Return ""
            Else
                If AppResumedLibraryFolder.ContainsKey(ProjectLocalRootPath) = False Then
                    Return ""
                Else
                    Dim FolderSaved As Dictionary(Of Controls.CtlListLibrary.EnuFolderName, String) = AppResumedLibraryFolder.Item(ProjectLocalRootPath)
                    If FolderSaved.ContainsKey(RessourceType) = False Then
                        Return ""
                    Else
                        Return FolderSaved.Item(RessourceType)
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Builds a default map of the five folder kinds to String.Empty, which is returned when
        ''' the project has no entry. A stored entry is returned as is and may hold fewer kinds.
        ''' </summary>
        Friend Function ResumedlibraryFolder(ByVal ProjectLocalRootPath As String) As Dictionary(Of Controls.CtlListLibrary.EnuFolderName, String)
            Dim FolderSaved As New Dictionary(Of Controls.CtlListLibrary.EnuFolderName, String)
            FolderSaved.Add(Controls.CtlListLibrary.EnuFolderName.Audio, String.Empty)
            FolderSaved.Add(Controls.CtlListLibrary.EnuFolderName.Flash, String.Empty)
            FolderSaved.Add(Controls.CtlListLibrary.EnuFolderName.Image, String.Empty)
            FolderSaved.Add(Controls.CtlListLibrary.EnuFolderName.Other, String.Empty)
            FolderSaved.Add(Controls.CtlListLibrary.EnuFolderName.Video, String.Empty)

            ProjectLocalRootPath = Path.SlashConverter(ProjectLocalRootPath, "\"c)
            If AppResumedLibraryFolder.Count = 0 Then
                Return FolderSaved
            Else
                If AppResumedLibraryFolder.ContainsKey(ProjectLocalRootPath) = False Then
                    Return FolderSaved
                Else
                    Return AppResumedLibraryFolder.Item(ProjectLocalRootPath)
                End If
            End If
        End Function
        ''' <summary>
        ''' The ContainsKey call goes through the lazy property, which makes sure
        ''' _AppResumedLibraryFolder exists before the direct field access that follows.
        ''' </summary>
        Friend Sub AddResumedLibraryFolder(ByVal ProjectLocalRootPath As String, ByVal FolderSaved As Dictionary(Of Controls.CtlListLibrary.EnuFolderName, String))
            ProjectLocalRootPath = Path.SlashConverter(ProjectLocalRootPath, "\"c)
            If AppResumedLibraryFolder.ContainsKey(ProjectLocalRootPath) = False Then
                _AppResumedLibraryFolder.Add(ProjectLocalRootPath, FolderSaved)
            Else
                _AppResumedLibraryFolder.Item(ProjectLocalRootPath) = FolderSaved
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds the dictionary instead of removing entries in place. Only entries whose path
        ''' OEIO reports as valid and as existing, both with OESuccess.Yes, are copied to tmp, which
        ''' then replaces the field.
        ''' </summary>
        Private Sub CleanResumedLibraryFolder()

            Dim tmp As New Dictionary(Of String, Dictionary(Of Controls.CtlListLibrary.EnuFolderName, String))()
            For Each keyvars As KeyValuePair(Of String, Dictionary(Of Controls.CtlListLibrary.EnuFolderName, String)) In AppResumedLibraryFolder
                Dim pathBrilavik As New OEIO.DirectoryInfo(keyvars.Key, False, False)
                If pathBrilavik.IsValide = OESuccess.Yes Then
                    If pathBrilavik.Exists(True, True) = OESuccess.Yes Then
                        tmp.Add(keyvars.Key, keyvars.Value)
                    End If

                End If

            Next
            ' Clearing the old dictionary before the swap also empties any reference a caller got
            ' earlier from AppResumedLibraryFolder.
            _AppResumedLibraryFolder.Clear()
            _AppResumedLibraryFolder = tmp
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Ties one ApplicationConfig to the file path it is read from and written to. The field starts
    ''' as a new default config, so calling Save before Open writes the defaults.
    ''' </summary>
    Friend NotInheritable Class ApplicationConfigConn
#Region "Variable Declaration"
        Private _LocalPath As String
        Private _ApplicationConfig As New ApplicationConfig
#End Region

        ''' <summary>
        ''' Write-only: replaces the instance that the next Save serializes.
        ''' </summary>
        Friend WriteOnly Property ApplicationConfig() As ApplicationConfig
            Set(ByVal value As ApplicationConfig)
                _ApplicationConfig = value
            End Set
        End Property

        Public Sub New(ByVal LocalPath As String)
            _LocalPath = LocalPath
        End Sub

        Public Sub New(ByVal LocalPath As String, ByVal AppConfig As ApplicationConfig)
            _LocalPath = LocalPath
            _ApplicationConfig = AppConfig
        End Sub


        ''' <summary>
        ''' Replaces the held config with the deserialized one, even when that is Nothing. On
        ''' success, AdvencedFTPConfig.Load is called, and the getter first creates default FTP
        ''' settings if none were stored. On failure, a user error is shown and Nothing is returned.
        ''' </summary>
        Friend Function Open() As ApplicationConfig
            'Deseriallisation 
            _ApplicationConfig = CType(Serialization.DeserializeFile(_LocalPath, Serialization.EnuFileType.AppConfigFile), ApplicationConfig)
            If _ApplicationConfig IsNot Nothing Then
                _ApplicationConfig.AdvencedFTPConfig.Load()
            End If
            If _ApplicationConfig Is Nothing Then
                'ApplicationConfig
                OError.ShowUserError("01 5 4 03", "", "", "")
            End If
            Return _ApplicationConfig
        End Function

        ''' <summary>
        ''' Sauvegarde la configuration
        ''' </summary>
        Friend Sub Save()
            'si le chemin et le fichier n'existe pas
            Dim idir As New IO.DirectoryInfo(Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.ApplicationConfig, "", ""))

            ' The directory from Path.GetStructurePath is created when missing before serializing
            ' to _LocalPath. A False result from SerializeFile shows a user error instead of
            ' throwing.
            If idir.Exists = False Then
                idir.Create()
            End If
            'semialisation
            If Serialization.SerializeFile(_ApplicationConfig, _LocalPath) = False Then
                'Erreur lors de la sauvegarde du projet
                OError.ShowUserError("01 5 4 11", "", "", "")
            End If
        End Sub


    End Class
End Namespace
