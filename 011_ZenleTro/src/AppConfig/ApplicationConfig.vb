' Holds the program's persisted per-user settings and reads them from and writes them to a file.
' ApplicationConfig keeps two kinds of state. Its public properties are decorated for a property
' grid through localizable attributes and enum type converters. Its private dictionaries are keyed
' by project root or file paths, whose slashes are converted to backslashes before lookup.
' ApplicationConfigConn owns one ApplicationConfig: Open deserializes it and loads its FTP
' settings, and Save ensures the configuration folder exists before serializing it back. The file
' also holds the upload-mode display converter, a mail-sending setup record and a cloneable
' recent-project entry.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports zenleTro.Modules.ModMsgBoxRich
Imports zenleTro.AppConfig.Converter
Imports zenleTro.WebElement.Common
Imports zenleTro.Tools.Path
Imports System.IO

Namespace AppConfig

    ''' <summary>
    ''' Serialized as a whole by ApplicationConfigConn, so every field not marked NonSerialized is
    ''' written to the settings file and read back on Open. Fields have no initializers, so the lazy
    ''' getters below create collections on first use.
    ''' </summary>
    <Serializable()> _
    Friend NotInheritable Class ApplicationConfig
#Region "Application"
#Region "Privé"
        Private _Culture As String
        ''' <summary>
        ''' Runtime only: after deserialization this is Nothing until something assigns SysCulture
        ''' again.
        ''' </summary>
        <NonSerialized()> _
        Private _SysCulture As Globalization.CultureInfo
        Private _AppSkinName As String
        Private _AppCustomMeta As List(Of String)
        ''' <summary>
        ''' Per-project lists of expanded tree nodes, keyed by the project root path with
        ''' backslashes; AppOpenPage below uses the same keying for open pages.
        ''' </summary>
        Private _AppExpantNode As Dictionary(Of String, List(Of String))
        Private _AppOpenPage As Dictionary(Of String, List(Of String))
        ''' <summary>
        ''' Stored login data keyed by a file path, not a folder; CleanStoredLogin checks the key
        ''' with FileInfo for that reason.
        ''' </summary>
        Private _AppUserLogin As Dictionary(Of String, UserData)
        Private _DefaultEmail As String
        Private _SMTPEmailAdress As String
        Private _AppSerial As String


        Private _AdvencedFTPConfig As AdvencedFTPConfig
        Private _AppUploadMode As Int16
        Private _AppUploadType As Int16
        Private _AppPrevisuAfterUpload As Boolean
        Private _AppSaveOnline As Boolean

        ''' <summary>
        ''' Two-level map: project root path, then library folder kind, to the last folder used for
        ''' that kind.
        ''' </summary>
        Private _AppResumedLibraryFolder As Dictionary(Of String, Dictionary(Of zenleTro.Controls.CtlListLibrary.EnuFolderName, String))
        Private _CodeEditThemeName As String

        Private _AppVersion As Version

        Private _LibrarySizeIcon As Integer
        Private _AppDisplayUploadList As Boolean

        ''' <summary>
        ''' Saved form display information keyed by form name; created by GetDisplayInfos or
        ''' CleanDisplayInfos, not by a lazy property.
        ''' </summary>
        Private _AppRecordFormsSize As Dictionary(Of String, FormsDisplayInfos)

        Private _DBEngine As Boolean

        Private _AutoMsgboxFormatHtml As EnuAutoMsgBoxYesNo

        ''' <summary>
        ''' Neither log path is persisted; both start as Nothing in every loaded instance.
        ''' </summary>
        <NonSerialized()> _
        Private _LogPath As String
        <NonSerialized()> _
        Private _LogFTPPath As String

#End Region
        ''' <summary>
        ''' Lazy getter so callers never see Nothing, whether the object was just constructed or
        ''' deserialized without this field set. The next two private properties follow the same
        ''' pattern.
        ''' </summary>
        Private ReadOnly Property AppUserLogin As Dictionary(Of String, UserData)
            Get
                If _AppUserLogin Is Nothing Then _AppUserLogin = New Dictionary(Of String, UserData)
                Return _AppUserLogin
            End Get
        End Property

        Private ReadOnly Property AppExpantNode As Dictionary(Of String, List(Of String))
            Get
                If _AppExpantNode Is Nothing Then _AppExpantNode = New Dictionary(Of String, List(Of String))
                Return _AppExpantNode
            End Get
        End Property

        Private ReadOnly Property AppOpenPage As Dictionary(Of String, List(Of String))
            Get
                If _AppOpenPage Is Nothing Then _AppOpenPage = New Dictionary(Of String, List(Of String))
                Return _AppOpenPage
            End Get
        End Property

        ''' <summary>
        ''' Hidden from the property grid but public; the getter creates the outer dictionary on
        ''' demand, like the private ones.
        ''' </summary>
        <Browsable(False)>
        Public ReadOnly Property AppResumedLibraryFolder As Dictionary(Of String, Dictionary(Of zenleTro.Controls.CtlListLibrary.EnuFolderName, String))
            Get
                If _AppResumedLibraryFolder Is Nothing Then _AppResumedLibraryFolder = New Dictionary(Of String, Dictionary(Of zenleTro.Controls.CtlListLibrary.EnuFolderName, String))
                Return _AppResumedLibraryFolder
            End Get
        End Property

        Friend Property LibrarySizeIcon As Integer
            Get
                Return _LibrarySizeIcon
            End Get
            Set(ByVal value As Integer)
                _LibrarySizeIcon = value
            End Set
        End Property

        ''' <summary>
        ''' The getter guarantees a non-null FTP config, which lets Open call Load on it without a
        ''' check.
        ''' </summary>
        Friend Property AdvencedFTPConfig As AdvencedFTPConfig
            Get
                If _AdvencedFTPConfig Is Nothing Then _AdvencedFTPConfig = New AdvencedFTPConfig
                Return _AdvencedFTPConfig
            End Get
            Set(ByVal value As AdvencedFTPConfig)
                ' The new value is saved immediately, so assigning Nothing would fail on the Save
                ' call that follows.
                _AdvencedFTPConfig = value
                _AdvencedFTPConfig.Save()
            End Set
        End Property


        ''' <summary>
        ''' The first read on an instance with no serial generates a GUID string; it stays fixed
        ''' from then on and persists once the config is saved.
        ''' </summary>
        Friend ReadOnly Property AppSerial As String
            Get
                If String.IsNullOrEmpty(_AppSerial) Then
                    _AppSerial = System.Guid.NewGuid.ToString
                End If
                Return _AppSerial
            End Get
        End Property


        Friend Property AppSkinName As String
            Get
                Return _AppSkinName
            End Get
            Set(ByVal value As String)
                _AppSkinName = value
            End Set
        End Property


        ''' <summary>
        ''' Lazily resolves a two-letter language code when none has been set or loaded.
        ''' </summary>
        <Browsable(False)>
        Public Property Culture As String
            Get
                If String.IsNullOrEmpty(_Culture) Then
                    ' Reads a numeric culture id from the machine registry key for the current
                    ' formatted version, with 1033 as the default if the value is absent.
                    Dim regCulture As Object = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\zenleTro\" & Tools.Various.FormatedOEVersion("."), "Culture", 1033)
                    ' A non-numeric result, such as Nothing when the key itself is missing,
                    ' triggers a second lookup under the 32-bit registry view, then the hard
                    ' default.
                    If Not IsNumeric(regCulture) Then
                        regCulture = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\zenleTro\" & Tools.Various.FormatedOEVersion("."), "Culture", 1033)
                        If Not IsNumeric(regCulture) Then regCulture = 1033
                    End If
                    ' The number is used as a culture identifier, and only its
                    ' TwoLetterISOLanguageName is kept, so the registry is consulted again only if
                    ' the field is emptied.
                    _Culture = New Globalization.CultureInfo(CInt(regCulture)).TwoLetterISOLanguageName
                End If
                Return _Culture
            End Get
            Set(ByVal value As String)
                _Culture = value
            End Set
        End Property

        ''' <summary>
        ''' Not serialized, so this must be reassigned after each Open.
        ''' </summary>
        <Browsable(False)>
        Public Property SysCulture As Globalization.CultureInfo
            Get
                Return _SysCulture
            End Get
            Set(ByVal value As Globalization.CultureInfo)
                _SysCulture = value
            End Set
        End Property


        Friend Property DefaultEmail As String
            Get
                Return _DefaultEmail
            End Get
            Set(ByVal value As String)
                _DefaultEmail = value
            End Set
        End Property

        Friend Property SMTPEmailAdress As String
            Get
                Return _SMTPEmailAdress
            End Get
            Set(ByVal value As String)
                _SMTPEmailAdress = value
            End Set
        End Property


        ''' <summary>
        ''' Files saved before this field existed load with Nothing here; returning Version 0.0 lets
        ''' callers compare versions without a null check.
        ''' </summary>
        Friend Property AppVersion As Version
            Set(ByVal value As Version)
                _AppVersion = value
            End Set
            Get
                If _AppVersion Is Nothing = True Then
                    Return New Version(0, 0)   'Ancienne appconfig
                End If
                Return _AppVersion
            End Get
        End Property

        Friend Property DBEngine As Boolean
            Set(ByVal value As Boolean)
                _DBEngine = value
            End Set
            Get
                Return True
            End Get
        End Property

#End Region

#Region "Publique"
        ''' <summary>
        ''' The three Localizable attributes carry resource keys for the grid category, display name
        ''' and description of each public setting below.
        ''' </summary>
        <LocalizableCatAtt("_Att32")>
        <LocalizableNameAtt("_0161_N")>
        <LocalizableDescrAtt("_0161_D")>
        Public Property AutoMsgboxFormatHtml As EnuAutoMsgBoxYesNo
            Get
                Return _AutoMsgboxFormatHtml
            End Get
            Set(ByVal value As EnuAutoMsgBoxYesNo)
                _AutoMsgboxFormatHtml = value
            End Set
        End Property

        <LocalizableCatAtt("_Att16")>
        <LocalizableNameAtt("_0121_N")>
        <LocalizableDescrAtt("_0121_D")>
        Public Property AppDisplayUploadList As Boolean
            Get
                Return _AppDisplayUploadList
            End Get
            Set(ByVal value As Boolean)
                _AppDisplayUploadList = value
            End Set
        End Property


        ''' <summary>
        ''' Shown read-only in the grid; an empty or missing value reads as "default" and is written
        ''' back to the field on first read.
        ''' </summary>
        <LocalizableCatAtt("_Att18")>
        <LocalizableNameAtt("_0086_N")>
        <LocalizableDescrAtt("_0086_D")>
        <[ReadOnly](True)>
        Public Property CodeEditThemeName As String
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


        <LocalizableCatAtt("_Att16")>
        <LocalizableNameAtt("_0081_N")>
        <LocalizableDescrAtt("_0081_D")>
        Public Property AppSaveOnline As Boolean
            Get
                Return _AppSaveOnline
            End Get
            Set(ByVal value As Boolean)
                _AppSaveOnline = value
            End Set
        End Property


        ''' <summary>
        ''' Backed by an Int16 field so the serialized form stays a plain number, for example
        ''' Complete is stored as 1.
        ''' </summary>
        Public Enum EnuModeUpload As Int16
            Light = 0
            Complete = 1
        End Enum

        <LocalizableCatAtt("_Att16")>
        <LocalizableNameAtt("_0082_N")>
        <LocalizableDescrAtt("_0082_D")>
        <TypeConverter(GetType(TConvConfigUpload_Mode))>
        Public Property AppUploadMode As EnuModeUpload
            Get
                ' Casts the stored Int16 back, so an out-of-range stored number comes back as an
                ' unnamed enum value rather than failing.
                Return CType(_AppUploadMode, EnuModeUpload)
            End Get
            Set(ByVal value As EnuModeUpload)
                _AppUploadMode = CShort(value)
            End Set
        End Property

        ''' <summary>
        ''' Stored as Int16 the same way; setting ActivPage stores 2 in _AppUploadType.
        ''' </summary>
        Public Enum EnuTypeUpload As Int16
            Site = 0
            AllOpenPage = 1
            ActivPage = 2
            SiteSync = 3
        End Enum

        ' Working_System tests AppUploadType against Back for a complete upload; no upload type of this version is Back.
        Public Enum EnuModeUploadType As Int16
            Back = 4
        End Enum

        <LocalizableCatAtt("_Att16")>
        <LocalizableNameAtt("_0083_N")>
        <LocalizableDescrAtt("_0083_D")>
        <TypeConverter(GetType(TConvConfigUpload_Type))>
        Public Property AppUploadType As EnuTypeUpload
            Get
                Return CType(_AppUploadType, EnuTypeUpload)
            End Get
            Set(ByVal value As EnuTypeUpload)
                _AppUploadType = CShort(value)
            End Set
        End Property

        <LocalizableCatAtt("_Att16")>
        <LocalizableNameAtt("_0084_N")>
        <LocalizableDescrAtt("_0084_D")>
        Public Property AppPrevisuAfterUpload As Boolean
            Get
                Return _AppPrevisuAfterUpload
            End Get
            Set(ByVal value As Boolean)
                _AppPrevisuAfterUpload = value
            End Set
        End Property

        ''' <summary>
        ''' Uses the standard string collection editor so the grid can edit the list; the getter
        ''' never returns Nothing.
        ''' </summary>
        <Browsable(True)>
        <LocalizableCatAtt("_Att17")>
        <LocalizableNameAtt("_0085_N")>
        <Editor("System.Windows.Forms.Design.StringCollectionEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(System.Drawing.Design.UITypeEditor))>
        <LocalizableDescrAtt("_0085_D")>
        Public Property AppCustomMeta As List(Of String)
            Get
                If _AppCustomMeta Is Nothing Then _AppCustomMeta = New List(Of String)
                Return _AppCustomMeta
            End Get
            Set(ByVal value As List(Of String))
                _AppCustomMeta = value
            End Set
        End Property


        ''' <summary>
        ''' Prunes every per-path store of entries whose folder or file no longer exists; display
        ''' info is left untouched.
        ''' </summary>
        Friend Sub CleanAppConfig()
            CleanExpandNodeList()
            CleanOpenEditList()
            CleanStoredLogin()
            CleanResumedLibraryFolder()
        End Sub

        ''' <summary>
        ''' Drops all state for one project root. The key is used as given, so it must already be in
        ''' the backslash form used when adding.
        ''' </summary>
        Friend Sub CleanRootAppConfig(localRootPath As String)
            AppExpantNode.Remove(localRootPath)
            AppOpenPage.Remove(localRootPath)
            AppUserLogin.Remove(localRootPath)
            If AppResumedLibraryFolder.ContainsKey(localRootPath) Then AppResumedLibraryFolder.Remove(localRootPath)
        End Sub
        ''' <summary>
        ''' Returns Nothing both when nothing has been recorded yet and when formName has no entry,
        ''' since the indexer throws KeyNotFoundException and the catch turns it into Nothing.
        ''' </summary>
        Friend Function GetDisplayInfos(formName As String) As FormsDisplayInfos
            Try
                ' The first call creates the dictionary, which SaveDisplayInfos relies on before
                ' it can add anything.
                If _AppRecordFormsSize Is Nothing Then
                    _AppRecordFormsSize = New Dictionary(Of String, FormsDisplayInfos)
                    Return Nothing
                Else
                    Return _AppRecordFormsSize(formName)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Requires _AppRecordFormsSize to exist, which a prior GetDisplayInfos or
        ''' CleanDisplayInfos call ensures; replaces any previous entry for the same form.
        ''' </summary>
        Friend Sub SaveDisplayInfos(formName As String, infos As FormsDisplayInfos)
            If _AppRecordFormsSize.ContainsKey(formName) Then _AppRecordFormsSize.Remove(formName)
            _AppRecordFormsSize.Add(formName, infos)
        End Sub

        Friend Sub CleanDisplayInfos()
            _AppRecordFormsSize = New Dictionary(Of String, FormsDisplayInfos)
        End Sub
#End Region



        ''' <summary>
        ''' Normalizes the key to backslashes so lookups match keys stored by AddExpandNodeList. A
        ''' hit returns the stored list itself, so changes a caller makes to it change the config.
        ''' </summary>
        Friend Function ListExpandNode(projectLocalRootPath As String) As List(Of String)
            projectLocalRootPath = SlashConverter(projectLocalRootPath, "\"c)
            Dim NewList As New List(Of String)
            If AppExpantNode.Count = 0 Then
                Return NewList
            ElseIf AppExpantNode.ContainsKey(projectLocalRootPath) = False Then
                Return NewList
            Else
                Return AppExpantNode(projectLocalRootPath)
            End If
        End Function

        ''' <summary>
        ''' Adds or overwrites the list for the normalized root path; the list instance is stored,
        ''' not copied.
        ''' </summary>
        Friend Sub AddExpandNodeList(projectLocalRootPath As String, expandNodelist As Collections.Generic.List(Of String))
            projectLocalRootPath = SlashConverter(projectLocalRootPath, "\"c)
            If AppExpantNode.ContainsKey(projectLocalRootPath) = False Then
                AppExpantNode.Add(projectLocalRootPath, expandNodelist)
            Else
                AppExpantNode(projectLocalRootPath) = expandNodelist
            End If
        End Sub

        ''' <summary>
        ''' Removals are collected first because removing from a dictionary while enumerating it
        ''' throws. An IOException stops the pass silently, leaving any remaining entries in place.
        ''' </summary>
        Private Sub CleanExpandNodeList()
            Dim ToRemove As New List(Of String)
            Try
                For Each kvp In AppExpantNode
                    Dim folder As New System.IO.DirectoryInfo(kvp.Key)
                    If folder.Exists = False Then ToRemove.Add(kvp.Key)
                Next
                For Each itm In ToRemove
                    AppExpantNode.Remove(itm)
                Next
            Catch ioe As IOException

            End Try
        End Sub


        ''' <summary>
        ''' Same lookup rules as ListExpandNode: an empty new list on a miss, the stored list itself
        ''' on a hit.
        ''' </summary>
        Friend Function ListPageEditOpen(projectLocalRootPath As String) As List(Of String)
            projectLocalRootPath = SlashConverter(projectLocalRootPath, "\"c)
            Dim NewList As New List(Of String)
            If AppOpenPage.Count = 0 Then
                Return NewList
            ElseIf AppOpenPage.ContainsKey(projectLocalRootPath) = False Then
                Return NewList
            Else
                Return AppOpenPage(projectLocalRootPath)
            End If
        End Function

        ''' <summary>
        ''' Add-or-replace keyed by the normalized root path, mirroring AddExpandNodeList.
        ''' </summary>
        Friend Sub AddOpenEditList(projectLocalRootPath As String, openEditPageList As Collections.Generic.List(Of String))
            projectLocalRootPath = SlashConverter(projectLocalRootPath, "\"c)
            If AppOpenPage.ContainsKey(projectLocalRootPath) = False Then
                AppOpenPage.Add(projectLocalRootPath, openEditPageList)
            Else
                AppOpenPage(projectLocalRootPath) = openEditPageList
            End If
        End Sub

        ''' <summary>
        ''' Same two-pass pruning as CleanExpandNodeList, keyed on folder existence.
        ''' </summary>
        Private Sub CleanOpenEditList()
            Dim ToRemove As New List(Of String)
            Try
                For Each kvp In AppOpenPage
                    Dim folder As New System.IO.DirectoryInfo(kvp.Key)
                    If folder.Exists = False Then ToRemove.Add(kvp.Key)
                Next
                For Each itm In ToRemove
                    AppOpenPage.Remove(itm)
                Next
            Catch ioe As IOException

            End Try

        End Sub


        ''' <summary>
        ''' Returns Nothing when no login is stored for the normalized path, so callers must handle
        ''' a null UserData.
        ''' </summary>
        Friend Function GetstoredLogin(opeFilePath As String) As UserData
            opeFilePath = SlashConverter(opeFilePath, "\"c)
            If AppUserLogin.Count = 0 Then
                Return Nothing
            ElseIf AppUserLogin.ContainsKey(opeFilePath) = False Then
                Return Nothing
            Else
                Return AppUserLogin(opeFilePath)
            End If
        End Function
        ''' <summary>
        ''' Add-or-replace after slash normalization; a later call for the same path overwrites the
        ''' earlier login.
        ''' </summary>
        Friend Sub AddStoredLogin(izixFilePath As String, userData As UserData)
            izixFilePath = SlashConverter(izixFilePath, "\"c)
            If AppUserLogin.ContainsKey(izixFilePath) = False Then
                AppUserLogin.Add(izixFilePath, userData)
            Else
                AppUserLogin(izixFilePath) = userData
            End If

        End Sub
        ''' <summary>
        ''' Does not normalize slashes, so a path written with forward slashes will not match the
        ''' stored backslash key.
        ''' </summary>
        Friend Sub DeleteStoredLogin(izixFilePath As String)
            If AppUserLogin.ContainsKey(izixFilePath) = True Then
                AppUserLogin.Remove(izixFilePath)
            End If
        End Sub

        ''' <summary>
        ''' Checks each key as a file, not a folder; entries for missing files are dropped in a
        ''' second pass.
        ''' </summary>
        Private Sub CleanStoredLogin()
            Dim ToRemove As New List(Of String)
            Try
                For Each kvp In AppUserLogin
                    Dim infos As New System.IO.FileInfo(kvp.Key)
                    If infos.Exists = False Then ToRemove.Add(kvp.Key)
                Next
                For Each itm In ToRemove
                    AppUserLogin.Remove(itm)
                Next
            Catch ioe As IOException

            End Try
        End Sub

        ''' <summary>
        ''' Returns an empty string when the project or the folder kind has no saved entry, never
        ''' Nothing.
        ''' </summary>
        Friend Function ResumedlibraryFolder(projectLocalRootPath As String, ressourceType As zenleTro.Controls.CtlListLibrary.EnuFolderName) As String
            projectLocalRootPath = SlashConverter(projectLocalRootPath, "\"c)
            If AppResumedLibraryFolder.Count = 0 Then
                Return ""
            ElseIf AppResumedLibraryFolder.ContainsKey(projectLocalRootPath) = False Then
                Return ""
            Else
                Dim subDic As Dictionary(Of zenleTro.Controls.CtlListLibrary.EnuFolderName, String) = AppResumedLibraryFolder(projectLocalRootPath)
                If subDic.ContainsKey(ressourceType) = False Then
                    Return ""
                Else
                    Return subDic(ressourceType)

                End If
            End If
        End Function

        ''' <summary>
        ''' Builds a default map with empty strings for all five folder kinds, but returns it only
        ''' on a miss; a hit returns the stored dictionary, which may hold fewer kinds.
        ''' </summary>
        Friend Function ResumedlibraryFolder(projectLocalRootPath As String) As Dictionary(Of zenleTro.Controls.CtlListLibrary.EnuFolderName, String)
            Dim NewList As New Dictionary(Of zenleTro.Controls.CtlListLibrary.EnuFolderName, String)
            NewList.Add(zenleTro.Controls.CtlListLibrary.EnuFolderName.Audio, String.Empty)
            NewList.Add(zenleTro.Controls.CtlListLibrary.EnuFolderName.Flash, String.Empty)
            NewList.Add(zenleTro.Controls.CtlListLibrary.EnuFolderName.Image, String.Empty)
            NewList.Add(zenleTro.Controls.CtlListLibrary.EnuFolderName.Other, String.Empty)
            NewList.Add(zenleTro.Controls.CtlListLibrary.EnuFolderName.Video, String.Empty)
            projectLocalRootPath = SlashConverter(projectLocalRootPath, "\"c)
            If AppResumedLibraryFolder.Count = 0 Then
                Return NewList
            ElseIf AppResumedLibraryFolder.ContainsKey(projectLocalRootPath) = False Then
                Return NewList
            Else
                Return AppResumedLibraryFolder(projectLocalRootPath)
            End If
        End Function

        ''' <summary>
        ''' Reading AppResumedLibraryFolder in the test creates the dictionary if needed, which is
        ''' why the lines below can use the field directly.
        ''' </summary>
        Friend Sub AddResumedLibraryFolder(projectLocalRootPath As String, folderSaved As Dictionary(Of zenleTro.Controls.CtlListLibrary.EnuFolderName, String))
            projectLocalRootPath = SlashConverter(projectLocalRootPath, "\"c)
            If AppResumedLibraryFolder.ContainsKey(projectLocalRootPath) = False Then
                _AppResumedLibraryFolder.Add(projectLocalRootPath, folderSaved)
            Else
                _AppResumedLibraryFolder(projectLocalRootPath) = folderSaved
            End If

        End Sub

        ''' <summary>
        ''' Rebuilds the map with only the entries whose path is valid and exists, as reported by
        ''' the library's own DirectoryInfo, then swaps the new map in.
        ''' </summary>
        Private Sub CleanResumedLibraryFolder()
            Dim NewDico As New Dictionary(Of String, Dictionary(Of zenleTro.Controls.CtlListLibrary.EnuFolderName, String))
            For Each kvp In AppResumedLibraryFolder
                ' The two False arguments and the True arguments to Exists are passed as the
                ' library expects; both checks must report OESuccess.Yes to keep an entry.
                Dim Folder As New OEIO.DirectoryInfo(kvp.Key, False, False)
                If Folder.IsValide() = OESuccess.Yes Then
                    If Folder.Exists(True, True) = OESuccess.Yes Then
                        NewDico.Add(kvp.Key, kvp.Value)
                    End If
                End If

            Next
            ' Clears the old map before replacing it, so any caller still holding the old instance
            ' sees it empty.
            _AppResumedLibraryFolder.Clear()
            _AppResumedLibraryFolder = NewDico
        End Sub

    End Class

    ''' <summary>
    ''' Binds one settings file path to one ApplicationConfig instance for loading and saving.
    ''' </summary>
    Friend NotInheritable Class ApplicationConfigConn
        Private _LocalPath As String
        ''' <summary>
        ''' Starts with a default instance so Save works even when Open was never called.
        ''' </summary>
        Private _ApplicationConfig As New ApplicationConfig

        Friend WriteOnly Property ApplicationConfig As ApplicationConfig
            Set(ByVal value As ApplicationConfig)
                _ApplicationConfig = value
            End Set
        End Property

        ''' <summary>
        ''' Keeps the default empty config until Open or the ApplicationConfig property replaces it.
        ''' </summary>
        Public Sub New(localPath As String)
            _LocalPath = localPath
        End Sub

        Public Sub New(localPath As String, appConfig As ApplicationConfig)
            _LocalPath = localPath
            _ApplicationConfig = appConfig
        End Sub

        ''' <summary>
        ''' Replaces the held instance with the file's contents; on failure it becomes Nothing, an
        ''' error is shown to the user, and Nothing is returned.
        ''' </summary>
        Friend Function Open() As ApplicationConfig

            _ApplicationConfig = Serialization.DeserializeFile(_LocalPath, Serialization.EnuFileType.AppConfigFile, Nothing)
            ' Loads the FTP sub-settings only after a successful read; the lazy getter ensures
            ' there is an object to load into.
            If _ApplicationConfig IsNot Nothing Then _ApplicationConfig.AdvencedFTPConfig.Load()
            If _ApplicationConfig Is Nothing Then OError.ShowUserError("01 5 4 03", "", "", "")
            Return _ApplicationConfig
        End Function

        ''' <summary>
        ''' Creates the configuration structure folder if it is missing, then serializes the held
        ''' instance to the bound path, showing an error if serialization reports failure.
        ''' </summary>
        Friend Sub Save()
            Dim inf As New IO.DirectoryInfo(GetStructurePath(Tools.Enu.StructureType.ApplicationConfig, "", ""))
            If inf.Exists = False Then inf.Create()
            If Not Serialization.SerializeFile(_ApplicationConfig, _LocalPath) Then OError.ShowUserError("01 5 4 11", "", "", "")
        End Sub
    End Class


End Namespace

Namespace AppConfig.Converter
    ''' <summary>
    ''' Lets the property grid show AppUploadMode with localized text instead of enum names.
    ''' </summary>
    Public Class TConvConfigUpload_Mode
        Inherits EnumConverter
        Public Sub New()
            MyBase.New(GetType(ApplicationConfig.EnuModeUpload))
        End Sub
        ''' <summary>
        ''' Ignores destinationType and culture and always returns a resource string. The value is
        ''' passed through CShort first, so it must be convertible to a short.
        ''' </summary>
        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
            Dim tmpType As ApplicationConfig.EnuModeUpload
            tmpType = CType(CShort(value), ApplicationConfig.EnuModeUpload)
            Select Case tmpType
                Case ApplicationConfig.EnuModeUpload.Light
                    Return My.Resources.Text.Other._0073
                Case ApplicationConfig.EnuModeUpload.Complete
                    Return My.Resources.Text.Other._0072
                ' Any value other than Light gets the same text as Complete.
                Case Else
                    Return My.Resources.Text.Other._0072
            End Select
        End Function 'Convert enum to string
    End Class
End Namespace

Namespace AppConfig.Type

    ''' <summary>
    ''' Serializable holder for how mail is sent; the SMTP fields matter only when Type is SMTP.
    ''' </summary>
    <Serializable()>
    Public Class ConfigSendMail
        Public Enum TypeSendMail As Int16
            Mail = 0
            SendMail = 1
            Qmail = 2
            SMTP = 3
        End Enum

        Public Property Type As TypeSendMail
        Public Property SMTPHost As String
        ''' <summary>
        ''' Defaults to 25 for a newly created instance.
        ''' </summary>
        Public Property SMTPPort As Integer = 25
        Public Property SMTPUser As String
        Public Property SMTPPassWrd As String

        ''' <summary>
        ''' Shows the sending method's enum name, for example "SMTP", in lists or grids.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.Type.ToString
        End Function
    End Class

End Namespace

Namespace AppConfig

    ''' <summary>
    ''' One entry of the recent-projects list; everything except VignettePath is fixed at
    ''' construction.
    ''' </summary>
    <Serializable()>
    Friend NotInheritable Class RecentProject
        Implements ICloneable

        Friend ReadOnly Property Name As String
        Friend ReadOnly Property AbsoluteFullPath As String
        Friend ReadOnly Property LastAccessDate As String
        Friend ReadOnly Property LastUploadDate As String
        Friend ReadOnly Property Type As zenleTro.WebSite.Config.WorkType
        Friend Property VignettePath As String

        ''' <summary>
        ''' Assigns the backing fields of the read-only auto-properties directly, the only place
        ''' they can be set.
        ''' </summary>
        Public Sub New(name As String, absoluteFullPath As String, lastAccessDate As String, lastUploadDate As String, type As zenleTro.WebSite.Config.WorkType)
            _Name = name
            _AbsoluteFullPath = absoluteFullPath
            _LastAccessDate = lastAccessDate
            _LastUploadDate = lastUploadDate
            _Type = type
        End Sub

        ''' <summary>
        ''' The copy gets the same five constructor values but VignettePath is not passed, so it
        ''' starts as Nothing.
        ''' </summary>
        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Return New RecentProject(_Name, _AbsoluteFullPath, _LastAccessDate, _LastUploadDate, _Type)
        End Function

    End Class
End Namespace
