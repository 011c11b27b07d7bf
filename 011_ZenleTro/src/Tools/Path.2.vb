' Builds and checks the paths, file names and URLs used by a site-editing application. It locates
' application and project folders, per-version settings folders and temporary folders, and names
' each page's output file per language. Most helpers are stateless shared functions. The only
' shared state is four compiled regular expressions plus the global configuration and link-map
' objects they read. Paths are mostly normalised by FormatPath and joined by CombinePath, which
' GetStructurePath, the temp helpers and CombineURL all build on. GetTempFile and
' GetProjectTempPath only compute paths; those folders exist on disk only after
' CreateProjectTempFolders has run for that project id.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.LinksManager
Imports OEIO = zenleTro.Ext.IO
Imports HtmlAgilityPack

Namespace Tools
    ''' <summary>
    ''' Holds only shared members, so callers use it as Path.X without creating an instance.
    ''' </summary>
    Public NotInheritable Class Path

        ''' <summary>
        ''' Each pattern below is a negated character class, so a match means "a character outside
        ''' the set". Inside [^...] the '(', ')' and '|' are literal members, so those characters
        ''' also count as allowed.
        ''' </summary>
        Private Shared _InvalidCharRegexp = New System.Text.RegularExpressions.Regex("[^(a-z|A-Z|0-9|_|%|+|\-|\(|\)|\s)]")
        Private Shared _InvalidURLCharRegexp = New System.Text.RegularExpressions.Regex("[^(A-Z|a-z|0-9|\-|\.|_|~|:|%|/|\?|#|\[|\]|@|!|\$|&|'|\(|\)|*|+|,|;|=|""|\s|\\)]")
        ''' <summary>
        ''' Used by ValidateAltName to replace every character outside letters, digits, '-', '_',
        ''' '!', '$' and '+'. Dots and spaces are therefore replaced too.
        ''' </summary>
        Private Shared _InvalidAltNameCharRegexp As New System.Text.RegularExpressions.Regex("[^(A-Z|a-z|0-9|\-|_|!|\$|+)]")
        ''' <summary>
        ''' Same set as _InvalidAltNameCharRegexp plus '\' and '/', so folder separators survive
        ''' when slashOk is set.
        ''' </summary>
        Private Shared _InvalidAltNameChRSlashOk As New System.Text.RegularExpressions.Regex("[^(A-Z|a-z|0-9|\-|_|!|\$|\\|\/|+)]")

#Region "Structire"

        ''' <summary>
        ''' Returns a non-empty value only under a debugger: the folder two levels above the startup
        ''' folder. For example, D:\Proj\bin\Debug gives D:\Proj. Without a debugger, or when either
        ''' parent is missing, it returns an empty string.
        ''' </summary>
        Friend Shared Function GetVSSProjectPath() As String
            If Diagnostics.Debugger.IsAttached Then
                Dim dirApp As OEIO.DirectoryInfo = OEIO.Directory.GetParent(Application.StartupPath)
                If dirApp IsNot Nothing Then
                    Dim dirDev As OEIO.DirectoryInfo = dirApp.Parent
                    If dirDev IsNot Nothing Then
                        Return dirDev.FullName
                    End If
                End If
            End If
            Return String.Empty
        End Function

#End Region

        ''' <summary>
        ''' Maps each active language code to its page file name, but only for languages the page is
        ''' visible in. A code listed twice keeps the name computed last. Hidden languages have no
        ''' entry, so callers must not assume every active language is a key.
        ''' </summary>
        Friend Shared Function GetListHtmlPagesName(linksPage As LinksPage, Optional translateLink As Boolean = False, Optional translateFolders As Boolean = False) As Dictionary(Of String, String)
            Dim liste = New Dictionary(Of String, String)
            Dim listeLanguage As List(Of WebSite.Config.Language) = GlobalConfiguration.ListLanguage.ListOfActiveLanguage
            For Each Language As WebSite.Config.Language In listeLanguage
                If WebElem.IsVisiblePerLanguage(linksPage.VisiblePerLanguage, Language.Code) Then
                    If Not liste.ContainsKey(Language.Code) Then
                        liste.Add(Language.Code, GetHtmlFileName(linksPage, Language.Code, translateLink, translateFolders))
                    Else
                        liste(Language.Code) = GetHtmlFileName(linksPage, Language.Code, translateLink, translateFolders)
                    End If
                End If
            Next
            Return liste
        End Function

        ''' <summary>
        ''' Expects DataPagePath to contain a dot, because the base name is everything before the
        ''' last one. Example: DataPagePath "Pages/Sub/home.xml", culture "FR", translateLink with
        ''' LocalizableName "accueil" gives "Pages/Sub/accueil.fr.htm". The literal culture
        ''' "DEFAULT" adds no culture suffix.
        ''' </summary>
        Friend Shared Function GetHtmlFileName(linksPage As LinksPage, culture As String, Optional translateLink As Boolean = False, Optional translateFolders As Boolean = False) As String
            If String.IsNullOrEmpty(linksPage.DataPagePath) Then Return String.Empty
            Dim extension As String = ".htm"
            Select Case linksPage.ServerSiteScripting
                Case Page.EnuServerSiteScripting.Php : extension = ".php"
                Case Page.EnuServerSiteScripting.Asp : extension = ".asp"
                Case Page.EnuServerSiteScripting.Aspx : extension = ".aspx"
            End Select

            Dim basePageName As String = linksPage.DataPagePath.Substring(0, linksPage.DataPagePath.LastIndexOf("."))

            ' Only the last path segment is swapped for the translated name; the folders before it
            ' are kept unless translateFolders is also set. Folder localisation is skipped
            ' entirely when translateLink is False.
            If translateLink Then
                Dim translatedPageName As String = linksPage.LocalizableName(culture)
                If Not String.IsNullOrEmpty(translatedPageName) Then
                    Dim lastIndex = basePageName.LastIndexOf("/")
                    If lastIndex < 0 Then lastIndex = basePageName.LastIndexOf("\")
                    ' A '/' is looked for first and '\' only when there is none. A name with no
                    ' separator loses its whole base and becomes just the translated name.
                    If lastIndex >= 0 Then basePageName = basePageName.Substring(0, lastIndex + 1) Else basePageName = ""
                    basePageName &= translatedPageName
                End If
                If translateFolders Then
                    Dim res As String = LocalizeFoldersName(basePageName, culture:=culture)
                    If Not String.IsNullOrEmpty(res) Then basePageName = res
                End If
            End If

            If culture.Equals("DEFAULT") Then
                Return basePageName & extension
            Else
                Return basePageName & "." & culture.ToLower & extension
            End If
        End Function

        ''' <summary>
        ''' Walks both links backwards from the segment before the file name. Each relative segment
        ''' that equals the matching full-path segment is replaced by the localised name of the
        ''' folder at that full-path prefix. Example: full "a/b/c/page", relative "../c/page": "c"
        ''' matches, so folder "a/b/c" is looked up, then ".." stops the walk. The relative link is
        ''' returned rejoined only when at least one name changed.
        ''' </summary>
        Friend Shared Function LocalizeFoldersName(fullLink As String, Optional relativeLink As String = Nothing, Optional culture As String = Nothing) As String
            If String.IsNullOrEmpty(relativeLink) Then relativeLink = fullLink
            If String.IsNullOrEmpty(fullLink) Then Return fullLink
            Dim listParts = fullLink.Split("/")
            Dim listRelParts = relativeLink.Split("/")

            Dim isChanged As Boolean = False
            ' maxI indexes the full link's segment that pairs with listRelParts(i). It moves back
            ' in step with i, so the two arrays stay aligned from their ends.
            Dim maxI As Integer = listParts.Length - 2
            'Reverse loop
            For i As Integer = listRelParts.Length - 2 To 0 Step -1
                ' The walk ends at the first ".." or mismatch, because earlier relative segments
                ' no longer name folders on the full path.
                If listRelParts(i).Equals("..") OrElse listRelParts(i) <> listParts(maxI) Then Exit For
                Dim currPart As String = String.Empty
                ' Rebuilds the full-path prefix up to and including segment maxI, for example
                ' "a/b/c", as the key for the link-map folder lookup.
                For j As Integer = 0 To maxI
                    If j = 0 Then
                        currPart = listParts(j)
                    Else
                        currPart &= "/" & listParts(j)
                    End If
                Next
                Dim fm As Folder = LastLinksMap.FindFolder(currPart)
                If fm IsNot Nothing Then
                    ' A folder with no name for this culture leaves the segment unchanged. An
                    ' empty culture is passed through to the indexer as it is.
                    Dim localizedName As String = fm(culture)
                    If Not String.IsNullOrEmpty(localizedName) Then
                        listRelParts(i) = localizedName
                        isChanged = True
                    End If
                End If
                maxI -= 1
                ' Stops once the full link has no segments left, even if the relative link has
                ' more.
                If maxI < 0 Then Exit For
            Next
            If isChanged Then relativeLink = String.Join("/", listRelParts)

            Return relativeLink
        End Function

        ''' <summary>
        ''' Absolute locations (system folders, application folder, per-version user folders) come
        ''' from the environment, while project items are relative names such as "Files\Image".
        ''' rootPath, when given, is prefixed and secondaryPath appended, both through CombinePath
        ''' with '/'. Example: Files_Image with rootPath "D:\Site" gives "D:/Site/Files/Image". An
        ''' unlisted type returns "" before any combining.
        ''' </summary>
        Public Shared Function GetStructurePath(ByVal type As Enu.StructureType, Optional rootPath As String = "", Optional secondaryPath As String = "") As String
            Dim str As String = ""
            Select Case type
                Case Enu.StructureType.Ordinateur
                    str = "C:\"
                Case Enu.StructureType.Bureau
                    str = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                Case Enu.StructureType.Personnel
                    Dim personalPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                    If String.IsNullOrEmpty(personalPath) Then Return ""
                    ' Personnel is the parent of the Documents folder, returned only when that
                    ' parent exists. Otherwise the result is an empty string.
                    Dim dirInfo As OEIO.DirectoryInfo = OEIO.Directory.GetParent(personalPath, True, True)
                    If dirInfo Is Nothing OrElse dirInfo.Exists(False, False) <> OESuccess.Yes Then Return ""
                    str = dirInfo.FullName(True)
                Case Enu.StructureType.MyDocument
                    str = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                Case Enu.StructureType.Temp
                    ' Read from the TEMP environment variable, not from the system temp path API
                    ' used by _GetTempPath.
                    str = Environment.GetEnvironmentVariable("TEMP")
                Case Enu.StructureType.MyPictures
                    str = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
                Case Enu.StructureType.Application
                    str = AppDomain.CurrentDomain.BaseDirectory
                Case Enu.StructureType.ApplicationLocalConfig
                    str = CombinePath(AppDomain.CurrentDomain.BaseDirectory, "Config", "/")
                Case Enu.StructureType.ApplicationConfig
                    str = GetUserAppDataDirectory("Config")
                Case Enu.StructureType.ApplicationConfigFile
                    str = CombinePath(GetUserAppDataDirectory("Config"), "Config.cfg", "/")
                Case Enu.StructureType.ApplicationOpenRecentProject
                    str = CombinePath(GetUserAppDataDirectory("Config"), "OpenRecentProject.cfg", "/")
                Case Enu.StructureType.SiteSync
                    str = CombinePath(AppDomain.CurrentDomain.BaseDirectory, "SiteSync", "\")
                Case Enu.StructureType.XmlUserDockManager
                    str = CombinePath(GetUserAppDataDirectory(), "UserDockManager4.xml", "/")
                Case Enu.StructureType.XmlDefaultUserDockManager
                    str = CombinePath(AppDomain.CurrentDomain.BaseDirectory, "Config\DefaultUserDockManager.xml", "\")
                Case Enu.StructureType.XmlUserToolsBox
                    str = CombinePath(GetUserAppDataDirectory(""), "UserToolsBox3.xml", "/")
                Case Enu.StructureType.CustomDictionary
                    str = CombinePath(GetUserAppDataDirectory(""), "CustomDictionary.txt", "/")
                Case Enu.StructureType.AdvFTPConfigFile
                    str = CombinePath(GetSharedUserAppDataDirectory(""), "AdvFTPConfig.xml", "/")
                Case Enu.StructureType.Chromium
                    str = CombinePath(AppDomain.CurrentDomain.BaseDirectory, "Chromium", "\")
                Case Enu.StructureType.ChromiumCache
                    str = CombinePath(GetUserAppDataDirectory(""), "Chromium\Cache", "/")
                Case Enu.StructureType.ChromiumLogFile
                    str = CombinePath(GetUserAppDataDirectory(""), "Chromium\Log.txt", "/")
                Case Enu.StructureType.WebSiteModel
                    str = CombinePath(AppDomain.CurrentDomain.BaseDirectory, "Models", "\")
                Case Enu.StructureType.WebSiteModelDefault
                    str = CombinePath(AppDomain.CurrentDomain.BaseDirectory, "Models\Default", "\")
                Case Enu.StructureType.LogAppData
                    str = GetUserAppDataDirectory("LOG")
                Case Enu.StructureType.LogProject
                    str = "Common\LOG"
                Case Enu.StructureType.DefaultWebSiteFolder
                    str = CombinePath(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "zenleTro", "/")
                Case Enu.StructureType.Common
                    str = "Common"
                Case Enu.StructureType.Translation
                    str = "Common\Translation"

                Case Enu.StructureType.Files
                    str = "Files"
                Case Enu.StructureType.Files_Audio
                    str = "Files\Audio"
                Case Enu.StructureType.Files_Flash
                    str = "Files\Flash"
                Case Enu.StructureType.Files_Image
                    str = "Files\Image"
                Case Enu.StructureType.Files_Media
                    str = "Files\Media"
                Case Enu.StructureType.Files_Other
                    str = "Files\Other"
                Case Enu.StructureType.Files_Video
                    str = "Files\Video"
                Case Enu.StructureType.Files_Fonts
                    str = "Files\Fonts"

                Case Enu.StructureType.Upload
                    str = "Upload"
                Case Enu.StructureType.Data
                    str = "Data"
                Case Enu.StructureType.Garbage
                    str = "Garbage"

                Case Enu.StructureType.WEFiles
                    str = "WEFiles"
                Case Enu.StructureType.WEFiles_Client
                    str = "WEFiles\Client"
                Case Enu.StructureType.WEFiles_Css
                    str = "WEFiles\Css"
                Case Enu.StructureType.WEFiles_Image
                    str = "WEFiles\Image"
                Case Enu.StructureType.WEFiles_Image_Skin
                    str = "WEFiles\Image\Skin"
                Case Enu.StructureType.WEFiles_Server
                    str = "WEFiles\Server"
                Case Enu.StructureType.WEFiles_Font
                    str = "WEFiles\Font"

                Case Enu.StructureType.Templates
                    str = "Templates"
                Case Enu.StructureType.templatesControls
                    str = "Templates" & "\Controls"

                Case Enu.StructureType.SiteMap
                    str = "sitemap.xml"
                Case Enu.StructureType.RobotSiteMap
                    str = "robots.txt"

                Case Enu.StructureType.TranslationConfig
                    str = "Common\Translation\Translation.config"
                Case Enu.StructureType.TranslationSaveConfig
                    str = "Common\Translation\TranslationSave.config"

                Case Enu.StructureType.Config
                    str = CombinePath(rootPath, "#.ope", "/")
                Case Enu.StructureType.ConfigLinkMap
                    str = "Common\Linkmap.cfg"
                Case Enu.StructureType.ConfigUser
                    str = "Common\User.cfg"
                Case Enu.StructureType.ConfigGarbage
                    str = "Common\Garbage.cfg"
                Case Enu.StructureType.ConfigLock
                    str = "Common\Lock.cfg"
                Case Enu.StructureType.ConfigSite
                    str = "Common\SiteConfig.cfg"
                Case Enu.StructureType.ConfigSiteUploadAllFileList
                    str = "Common\UploadAllFileList.cfg"
                Case Enu.StructureType.XmlUpload
                    str = "Common\DataFileSyncFtp.xml"
                Case Enu.StructureType.BrilavikTmp
                    str = "Common\TmpFTP"
                Case Enu.StructureType.Thumbnail
                    str = "Common\Thumbnail"
                Case Enu.StructureType.ProjectLock
                    str = "Common\project.lock"
                Case Enu.StructureType.PaletteFile
                    str = "Common\Palette.xml"
                Case Enu.StructureType.ElemFrame
                    str = "Common\ElemFrame"
                Case Enu.StructureType.DBStructure
                    str = "Common\DB\DBStructure.dbt"
                ' Returns before the rootPath and secondaryPath handling, so unknown types never
                ' pick up a prefix.
                Case Else : Return ""
            End Select
            If Not String.IsNullOrEmpty(rootPath) Then
                str = CombinePath(rootPath, str, "/")
            End If
            If Not String.IsNullOrEmpty(secondaryPath) Then
                str = CombinePath(str, secondaryPath, "/")
            End If
            Return str
        End Function

        ''' <summary>
        ''' Returns a per-version folder, &lt;special
        ''' folder&gt;\zenleTro\&lt;version&gt;[\subFolder], creating it when needed. When the
        ''' version folder is new or empty, the newest earlier version folder is copied into it
        ''' first, so settings carry over between versions. Returns Nothing when a folder cannot be
        ''' created.
        ''' </summary>
        Private Shared Function GetVersionDirectory(specialFolder As Environment.SpecialFolder, Optional subFolder As String = "", Optional copyByReadWriteContent As Boolean = False) As String
            ' Set when the version folder was just created or holds no files and no subfolders.
            ' Only then are earlier settings copied in, so a folder that already has content is
            ' never overwritten.
            Dim fisrtUser As Boolean
            ' The trailing backslash lets versPath be built by plain concatenation.
            Dim _SpathDir As String = OEIO.Path.Combine(Environment.GetFolderPath(specialFolder), "zenleTro\", True)
            Dim vers As String = Various.FormatedOEVersion()
            If Not OEIO.Directory.Exists(_SpathDir) Then OEIO.Directory.CreateDirectory(_SpathDir)
            Dim versPath As String = _SpathDir & vers
            Dim versDir As OEIO.DirectoryInfo = New OEIO.DirectoryInfo(versPath)
            If versDir.Exists <> OESuccess.Yes Then
                If versDir.Create <> OESuccess.Yes Then Return Nothing
                fisrtUser = True
            ElseIf versDir.GetFiles("*", IO.SearchOption.TopDirectoryOnly).Length = 0 And versDir.GetDirectories("*", IO.SearchOption.TopDirectoryOnly).Length = 0 Then
                fisrtUser = True
            End If

            Dim resultPath As String = versPath
            If Not String.IsNullOrEmpty(subFolder) Then
                resultPath &= "\" & subFolder
            End If

            ' The subfolder is created before any copying. The copy still runs when it has just
            ' been made, since fisrtUser was decided earlier from the version folder itself.
            If OEIO.Directory.Exists(resultPath) = OESuccess.Yes OrElse OEIO.Directory.CreateDirectory(resultPath) IsNot Nothing Then
                'Copy version directory when you are the first user in this version
                Try
                    If fisrtUser Then
                        'Copy the last version directory
                        Dim lastConfig As OEIO.DirectoryInfo = Nothing
                        Dim dir As OEIO.DirectoryInfo = New OEIO.DirectoryInfo(_SpathDir)
                        ' Scans sibling folders for the newest earlier version. Names that do not
                        ' parse as a Version are skipped by the catch below, and the current
                        ' version's own folder is excluded by name.
                        For Each subDir As OEIO.DirectoryInfo In dir.GetDirectories("*", IO.SearchOption.TopDirectoryOnly)

                            If Not subDir.Name.Equals(vers) Then
                                Dim subVersion As Version
                                Try
                                    subVersion = New Version(subDir.Name)
                                Catch ex As Exception
                                    Continue For
                                End Try

                                If lastConfig IsNot Nothing Then
                                    Dim lastVersion As New Version(lastConfig.Name)
                                    ' A later candidate replaces the current pick only when it is
                                    ' newer than the pick and older than the running version.
                                    If subVersion > lastVersion And subVersion < Various.GetOEVersion() Then
                                        lastConfig = subDir
                                    End If
                                Else
                                    lastConfig = subDir
                                End If
                            End If
                        Next

                        If lastConfig IsNot Nothing Then

                            ' Copies the whole chosen version folder into the new version folder,
                            ' not into the requested subfolder.
                            File.DirectoryCopy(lastConfig.FullName, versPath, True, Not copyByReadWriteContent, copyByReadWriteContent)

                        Else
                            'Copy config directory before last version (all zenleTro previous products are prior to V 1.49.0)
                            Dim oldProductDir As String = OEIO.Path.Combine(Environment.GetFolderPath(specialFolder), "ValdaNix\zenleTro", True)
                            ' When no earlier version folder exists, the legacy ValdaNix\zenleTro
                            ' folder is copied instead.
                            If OEIO.Directory.Exists(oldProductDir) Then
                                File.DirectoryCopy(oldProductDir, versPath, True, Not copyByReadWriteContent, copyByReadWriteContent)
                                Try
                                    'if no zenleTro installed then delete old folder
                                    If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\zenleTro", "ProductCode", Nothing) Is Nothing AndAlso
                                        My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\zenleTro", "ProductCode", Nothing) Is Nothing Then

                                        ' The legacy ValdaNix folder is deleted only when neither
                                        ' registry view has an zenleTro ProductCode. Any error
                                        ' here is ignored, so the copy still stands.
                                        OEIO.Directory.Delete(OEIO.Path.Combine(Environment.GetFolderPath(specialFolder), "ValdaNix", True), True, False)
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' Any copy error is only logged, and resultPath is still returned, so callers
                    ' get a usable folder even when settings did not carry over.
                    OEBug.Capture(ex)
                End Try

                Return resultPath
            End If
            ' Reached when the requested subfolder neither exists nor could be created.
            Return Nothing
        End Function

        ''' <summary>
        ''' Per-user settings root under the local application data folder.
        ''' </summary>
        Friend Shared Function GetUserAppDataDirectory(Optional subFolder As String = "", Optional copyByReadWriteContent As Boolean = False) As String
            Return GetVersionDirectory(Environment.SpecialFolder.LocalApplicationData, subFolder)
        End Function

        ''' <summary>
        ''' Machine-wide counterpart under the common application data folder. It passes True for
        ''' the copy flag, so the other copy mode is used when earlier settings are copied.
        ''' </summary>
        Friend Shared Function GetSharedUserAppDataDirectory(Optional subFolder As String = "") As String
            Return GetVersionDirectory(Environment.SpecialFolder.CommonApplicationData, subFolder, True)
        End Function

        ''' <summary>
        ''' Member names double as folder names in _GetProjectTempPath, and CreateProjectTempFolders
        ''' creates the same names by hand. Root maps to the project folder itself.
        ''' </summary>
        Public Enum EnuTempFolder
            Root
            SnapShoot
            Image
            Page
            LinkFile
            Misc
        End Enum

        ''' <summary>
        ''' Returns a fresh random name plus the given extension inside the current project's temp
        ''' subfolder, for example "&lt;temp&gt;/&lt;app&gt;/&lt;id&gt;/Image/xxxxxxxx.yyy.png".
        ''' Nothing is created on disk. The return type is not declared, so callers receive an
        ''' Object.
        ''' </summary>
        Friend Shared Function GetTempFile(extension$, folder As EnuTempFolder)
            Return Path.CombinePath(GetProjectTempFolder(folder), Global.ZenleTro.OEIO.Path.GetRandomFileName() & extension)
        End Function

        Friend Shared Function GetProjectTempPath(fileName$, folder As EnuTempFolder) As String
            ' Uses the current project's id. The public overload below takes an explicit id and
            ' returns an empty string when it is missing.
            Return _GetProjectTempPath(GlobalConfiguration.IDProject, folder, fileName)
        End Function
        Public Shared Function GetProjectTempPath(idProject$, fileName$, folder As EnuTempFolder) As String
            If Not String.IsNullOrEmpty(idProject) Then
                Return _GetProjectTempPath(idProject, folder, fileName)
            End If
            Return String.Empty
        End Function
        Friend Shared Function GetProjectTempFolder(folder As EnuTempFolder) As String
            ' An empty file name makes the result end with a backslash.
            Return _GetProjectTempPath(GlobalConfiguration.IDProject, folder, String.Empty)
        End Function
        ''' <summary>
        ''' Layout is &lt;system temp&gt;\zenleTro\&lt;idProject&gt;\&lt;folder
        ''' name&gt;\&lt;fileName&gt;, and Root has no folder segment. The folder segment is the
        ''' enum member's name, so renaming a member moves its folder and must be matched in
        ''' CreateProjectTempFolders. An empty fileName leaves a trailing backslash.
        ''' </summary>
        Private Shared Function _GetProjectTempPath(ByVal idProject$, folder As EnuTempFolder, fileName$) As String
            Select Case folder
                Case EnuTempFolder.Root : Return _GetTempPath() & "\" & idProject & "\" & fileName
                Case Else : Return _GetTempPath() & "\" & idProject & "\" & folder.ToString & "\" & fileName
            End Select
        End Function
        Private Shared Function _GetTempPath() As String
            ' GetTempPath normally ends with a separator, so the product folder name is appended
            ' directly.
            Return Global.ZenleTro.OEIO.Path.GetTempPath() & "zenleTro"
        End Function

        ''' <summary>
        ''' Deletes the project's temp tree first, so every session starts with empty subfolders.
        ''' The subfolder names must match the EnuTempFolder member names for the path helpers to
        ''' find them.
        ''' </summary>
        Friend Shared Sub CreateProjectTempFolders(idProject As String)
            DeleteProjectTempFolders(idProject)
            Dim info As OEIO.DirectoryInfo = OEIO.Directory.CreateDirectory(_GetProjectTempPath(idProject, EnuTempFolder.Root, String.Empty))
            info.CreateSubdirectory("SnapShoot")
            info.CreateSubdirectory("Image")
            info.CreateSubdirectory("Page")
            info.CreateSubdirectory("Misc")
            info.CreateSubdirectory("LinkFile")
        End Sub

        Friend Shared Function CreateTempFolder(Optional idProject As String = "none") As String
            Try
                ' Each call gets a new GUID-named folder under the project's temp folder. FullName
                ' of the created directory is returned.
                Return OEIO.Directory.CreateDirectory(_GetTempPath() & "\" & idProject & "\" & Various.CreateGUID().ToString()).FullName()
            Catch ex As Exception
                ' With the default id "none", a failure is retried once under a new 8-character
                ' id. The retry's id is no longer "none", so a second failure is logged and yields
                ' Nothing instead of recursing again.
                If idProject = "none" Then
                    Return CreateTempFolder(Various.CreateGUID.ToString.Substring(0, 8))
                End If
                OEBug.Capture(ex)
            End Try
            Return Nothing
        End Function
        ''' <summary>
        ''' Deletion errors, for example a file still held open, are logged and swallowed, so
        ''' callers continue without the cleanup.
        ''' </summary>
        Friend Shared Sub DeleteProjectTempFolders(ByVal idProject As String)
            Try
                Dim dir As String = _GetProjectTempPath(idProject, EnuTempFolder.Root, String.Empty)
                If OEIO.Directory.Exists(dir) = OESuccess.Yes Then
                    OEIO.Directory.Delete(dir, True, True)
                End If
            Catch ex As Exception
                OEBug.Capture(ex)
            End Try
        End Sub

        Friend Shared Function IsOEFixeFolder(folderPath As String) As Boolean
            ' Compares with backslashes and lower case, so "Files/Image" and "files\image" match
            ' alike. The site name is compared exactly as configured against the lower-cased path.
            folderPath = SlashConverter(folderPath, "\"c)
            Select Case folderPath.ToLower
                Case "Templates" : Return False

                Case "wefiles", "common", "garbage", "files", GlobalConfiguration.SiteName,
                    "~editormodjs", "iwcfiles", "backup"

                    Return True

                Case "files\flash", "files\audio", "files\image", "files\media",
                    "files\other", "files\video", "templates\controls"

                    Return True

                Case "wefiles\client", "wefiles\css", "wefiles\image",
                    "wefiles\server", "data"

                    Return True

                Case Else : Return False
            End Select
        End Function
        ''' <summary>
        ''' Only exact top-level names are classified; a nested path such as "files\image" falls to
        ''' Folder.
        ''' </summary>
        Friend Shared Function GetTypeOEFolder(folderPath As String) As Enu.FilesMapType
            folderPath = SlashConverter(folderPath, "\"c)
            Select Case folderPath.ToLower
                Case "wefiles", "common", "garbage", "~editormodjs", "iwcfiles", "data", "files"
                    Return Enu.FilesMapType.DefaultDataFile

                Case "backup"
                    Return Enu.FilesMapType.BackupFolder

                Case Else : Return Enu.FilesMapType.Folder
            End Select
        End Function
        Friend Shared Function IsOEFolder(relativePath As String) As Boolean
            ' Compares with forward slashes and lower case after dropping one trailing slash. For
            ' example "Common/Translation/" becomes "common/translation".
            relativePath = SlashConverter(relativePath, "/").ToLower
            If relativePath.EndsWith("/") Then relativePath = relativePath.Substring(0, relativePath.Length - 1)
            Dim foldersList As String() = {"Templates", "wefiles/*", "common/*", "garbage", "files", "backup",
                                           "files/flash", "files/audio", "files/image",
                                           "files/media", "files/other", "files/video",
                                           "templates/*", "data/*"}
            For Each currFolder As String In foldersList
                If currFolder.EndsWith("/*") Then
                    If relativePath.StartsWith(currFolder.Substring(0, currFolder.Length - 2)) Then
                        Return True
                    End If
                ElseIf relativePath.Equals(currFolder) Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' Appends "{0}" when the format has no placeholder. It first tries the bare name and then
        ''' "(1)", "(2)" and so on until the connection does not report the path as existing.
        ''' Example: "New folder " becomes "New folder {0}"; if "New folder" exists, the result is
        ''' "New folder (1)". Any result other than Yes from Exist, failures included, counts as
        ''' free.
        ''' </summary>
        Friend Shared Function SearchFolderName(parentRoot As String, connection As WebSite.Connection.BrilavikConnection, formatName As String) As String
            If Not formatName.Contains("{0}") Then
                formatName &= "{0}"
            End If
            Dim newFolderName As String = String.Format(formatName, "").Trim
            Dim newFolderPath As String = CombinePath(parentRoot, newFolderName)
            If connection.Exist(newFolderPath) <> OESuccess.Yes Then
                Return newFolderName
            End If

            Dim flagWhileSearch As Boolean = True
            Dim num As Integer = 1
            While flagWhileSearch
                newFolderName = String.Format(formatName, "(" & num.ToString & ")")
                newFolderPath = CombinePath(parentRoot, newFolderName)
                If connection.Exist(newFolderPath) <> OESuccess.Yes Then
                    Exit While
                End If
                num += 1
            End While
            newFolderName = newFolderName.Trim
            Return newFolderName
        End Function

        Friend Shared Function CreateTemporyFolder() As String
            Dim CanCreateTemporyFolder As Boolean = True
            While CanCreateTemporyFolder
                ' The first 8 characters of a new GUID name the folder. A name that already exists
                ' just triggers another attempt.
                Dim t As String = Various.CreateGUID.Substring(0, 8)
                Dim tmpDirectory As New OEIO.DirectoryInfo(CombinePath(GetStructurePath(Enu.StructureType.Temp), t, "/"), True, True)
                If tmpDirectory.Exists(True, True) Then
                Else
                    tmpDirectory.Create(True, True)
                    CanCreateTemporyFolder = False
                    Return tmpDirectory.FullName(True, True)
                End If
            End While
            Return Nothing
        End Function

#Region "Name"
        ''' <summary>
        ''' Decides by the text alone, without touching the disk. Null or empty, no dot, or a dot
        ''' before the last slash ("v1.2/docs") mean a folder. A dot with no slash ("a.txt") or a
        ''' dot after the last slash ("docs/a.txt") means a file.
        ''' </summary>
        Friend Shared Function IsDirectory(ByVal path As String) As Boolean
            If String.IsNullOrEmpty(path) Then
                Return True
            End If
            ' If it's URL
            If path.Contains("\") Then
                path = path.Replace("\", "/")
            End If
            If Not path.Contains(".") Then
                Return True
            End If
            If Not path.Contains("/") Then
                Return False
            End If
            If path.LastIndexOf("/") > path.LastIndexOf(".") Then
                Return True
            End If
            Return False
        End Function

        Public Shared Function GetFileOrFolderName(path As String, Optional withExtenction As Boolean = True) As String
            Dim name As String
            ' Folder-like paths are split manually on '/', after backslashes are converted. A
            ' trailing slash leaves an empty last segment, and then the original path is returned
            ' unchanged, for example "a/b/" gives "a/b/".
            If IsDirectory(path) Then
                name = path.Replace("\", "/")
                If Not name.Contains("/") Then Return name
                ' If it's Folder path
                name = name.Substring(name.LastIndexOf("/") + 1)
                If name = String.Empty Then
                    Return path
                End If

                Return name.Substring(name.LastIndexOf("/") + 1)
            Else
                If withExtenction Then
                    Return OEIO.Path.GetFileName(path)
                End If
                Return OEIO.Path.GetFileNameWithoutExtension(path)
            End If

        End Function

        Public Shared Function GetFileExtention(path As String) As String
            Return OEIO.Path.GetExtension(path)
        End Function

        ''' <summary>
        ''' Takes everything from the first dot, unlike GetFileExtention, which takes it from the
        ''' last. "archive.tar.gz" gives ".tar.gz" here and ".gz" there.
        ''' </summary>
        Friend Shared Function GetAssociatFileExtention(path As String) As String
            If Not path.Contains(".") Then
                Return String.Empty
            End If
            Return path.Substring(path.IndexOf("."))
        End Function

        ''' <summary>
        ''' Example: "/home/u/f.txt" gives "home/u" after FormatPath, and the leading '/' is
        ''' restored only when a "/home" directory exists.
        ''' </summary>
        Friend Shared Function GetParentDirectory(path As String) As String
            Dim parent As String = FormatPath(OEIO.Path.GetDirectoryName(path))
            ' FormatPath drops a leading "/": a rooted path of a system rooted at "/" (its top folder is there) keeps it.
            If Not String.IsNullOrEmpty(parent) AndAlso (path.StartsWith("/") OrElse path.StartsWith("\")) AndAlso IO.Directory.Exists("/" & parent.Split("/"c)(0)) Then Return "/" & parent
            Return parent
        End Function

        ''' <summary>
        ''' Returns -1 for an empty path or name. It returns 0, leaving path unchanged, when the
        ''' file exists. Otherwise it rewrites path with the first counter from 1 whose file is
        ''' absent and returns that counter. The counter goes before the first dot of the name:
        ''' "C:/d/report.v2.txt" becomes "C:/d/report1.v2.txt".
        ''' </summary>
        Friend Shared Function FindFirstAvailablePath(ByRef path As String) As Integer
            If String.IsNullOrEmpty(path) Then
                Return -1
            End If
            Dim fileName As String = GetFileOrFolderName(path)
            If String.IsNullOrEmpty(fileName) Then
                Return -1 ' To prevent : C:/
            End If
            If OEIO.File.Exists(path) = OESuccess.Yes Then
                Return 0
            End If

            Dim origin As String = path
            Dim ext As String = GetAssociatFileExtention(fileName)
            If String.IsNullOrEmpty(ext) Then
                ext = ""
            Else
                ' origin keeps the directory and the name up to its first dot, so ext is restored
                ' intact after the counter.
                origin = path.Substring(0, path.Length - ext.Length)
            End If
            Dim num As Integer = 0
            Dim tempPath As String = ""
            Do
                num += 1
                tempPath = origin & num.ToString & ext
            Loop While OEIO.File.Exists(tempPath)

            path = tempPath
            Return num
        End Function

        ''' <summary>
        ''' Converts to forward slashes, collapses repeated slashes and trims leading and trailing
        ''' ones. For example "\\srv\share\" becomes "srv/share". A drive root such as "C:\" keeps
        ''' its slash as "C:/", because trimming would turn it into a drive-relative "C:".
        ''' </summary>
        Friend Shared Function FormatPath(ByVal path As String) As String
            If String.IsNullOrEmpty(path) Then Return path
            path = path.Replace("\", "/")
            ' The loop repeats because one pass turns "///" into "//".
            While path.Contains("//")
                path = path.Replace("//", "/")
            End While
            If path.EndsWith(":/") Then Return path
            Return path.Trim("/")
        End Function

        ''' <summary>
        ''' Any separator other than '\' is treated as '/'.
        ''' </summary>
        Friend Shared Function SlashConverter(str As String, Optional typeSlash As Char = "/") As String
            Select Case typeSlash
                Case "\"
                    Return str.Replace("/", "\")
                Case Else
                    Return str.Replace("\", "/")
            End Select
        End Function

        ''' <summary>
        ''' Removes invalid file-name characters and every dot, then trims, so "my.file?.txt"
        ''' becomes "myfiletxt".
        ''' </summary>
        Public Shared Function FormatElementName(ByVal tempFileName As String) As String
            For Each ch As Char In OEIO.Path.GetInvalidFileNameChars()
                If tempFileName.Contains(ch) Then
                    tempFileName = tempFileName.Replace(ch, "")
                End If
            Next
            tempFileName = tempFileName.Replace(".", "")
            Return tempFileName.Trim
        End Function

        ''' <summary>
        ''' Splits off the extension so its dot is not flagged as invalid. Only the base name is
        ''' checked and repaired, then the extension is re-attached. elementName is updated in place
        ''' and the invalid characters are returned, or Nothing.
        ''' </summary>
        Friend Shared Function InvalideCharWithExt(ByRef elementName As String, ByVal isPath As Boolean) As String()
            Dim ext As String = GetFileExtention(elementName)
            elementName = GetFileOrFolderName(elementName, False)
            Dim res() As String = InvalideChar(elementName, isPath)
            elementName = elementName & ext
            Return res
        End Function

        Public Shared Function ReplaceAccentedChars(name As String) As String
            ' Encodes with code page 1251 and decodes the bytes as ASCII. Any byte above 127
            ' decodes as '?', which InvalideChar then reports as invalid.
            Dim bytes() As Byte = System.Text.Encoding.GetEncoding(1251).GetBytes(name)
            Return System.Text.Encoding.ASCII.GetString(bytes)
        End Function

        ''' <summary>
        ''' Replaces every offending character in elementName with '-' and returns the characters
        ''' found, or Nothing when none were found. With isPath, system invalid path characters plus
        ''' ?, /, \, :, *, &lt;, &gt;, |, '.' and extraChars are replaced; each distinct character
        ''' is reported once and no accent conversion is done. Otherwise only letters, digits, '_',
        ''' '(', ')', '-' and whitespace are kept.
        ''' </summary>
        Friend Shared Function InvalideChar(ByRef elementName As String, ByVal isPath As Boolean, Optional ByVal extraChars As String = "") As String()
            Dim listInvalidChars As String() = {}
            elementName = elementName.Trim()

            If isPath Then
                For Each ch As Char In OEIO.Path.GetInvalidPathChars()
                    If elementName.Contains(ch) Then
                        ReDim Preserve listInvalidChars(listInvalidChars.Length)
                        listInvalidChars(listInvalidChars.Length - 1) = ch.ToString
                        elementName = elementName.Replace(ch, "-")
                    End If
                Next
                Dim listExtraChars As Char()
                Dim base As Char() = {"?", "/", "\", ":", "*", "<", ">", "|", "."}
                If String.IsNullOrEmpty(extraChars) Then
                    listExtraChars = base
                Else
                    Dim baseLen As Integer = base.Length
                    Dim len As Integer = extraChars.Length
                    ReDim listExtraChars(baseLen + len - 1)
                    For i As Integer = 0 To baseLen - 1
                        listExtraChars(i) = base(i)
                    Next
                    For i As Integer = 0 To len - 1
                        listExtraChars(baseLen + i) = extraChars(i)
                    Next
                End If
                For Each ch As Char In listExtraChars
                    If elementName.Contains(ch) Then
                        ' The Contains check reports each character once, because Replace has
                        ' already removed all of its occurrences by the time the same character
                        ' could come up again.
                        ReDim Preserve listInvalidChars(listInvalidChars.Length)
                        listInvalidChars(listInvalidChars.Length - 1) = ch.ToString
                        elementName = elementName.Replace(ch, "-")
                    End If
                Next

                If listInvalidChars.Length = 0 Then
                    Return Nothing
                Else
                    Return listInvalidChars
                End If

            End If

            ' If Unique element name

            elementName = ReplaceAccentedChars(elementName)

            ' The loop runs over the original characters, so a character that occurs twice is
            ' reported twice even though the first Replace removed both. Example: "a?b?" gives
            ' "a-b-" and {"?", "?"}.
            For Each ch As Char In elementName.ToCharArray()
                If Not (System.Text.RegularExpressions.Regex.Match(ch, "[a-z|A-Z|0-9|_|\(|\)|\-]", System.Text.RegularExpressions.RegexOptions.IgnorePatternWhitespace).Success) Then
                    If Not System.Text.RegularExpressions.Regex.Match(ch, "\s").Success Then ' Blank character allowed
                        ReDim Preserve listInvalidChars(listInvalidChars.Length)
                        listInvalidChars(listInvalidChars.Length - 1) = ch.ToString
                        elementName = elementName.Replace(ch, "-")
                    End If
                End If
            Next
            If listInvalidChars.Length = 0 Then
                Return Nothing
            Else
                Return listInvalidChars
            End If
        End Function

        ''' <summary>
        ''' True when the name holds any character outside the _InvalidCharRegexp set; null or empty
        ''' gives False. Nothing is replaced here, unlike InvalideChar.
        ''' </summary>
        Public Shared Function InvalidCharFastCheck(name As String) As Boolean
            If String.IsNullOrEmpty(name) Then
                Return False
            End If
            Dim match = _InvalidCharRegexp.Match(name)
            If match.Success Then
                Return True
            End If
            Return False
        End Function

        Public Shared Function InvalidLinkCharCheck(name As String) As Boolean
            If String.IsNullOrEmpty(name) Then
                Return False
            End If
            ' Anything starting with "http", in any case, is treated as an absolute URL and never
            ' flagged.
            If name.ToLower.IndexOf("http") = 0 Then
                Return False
            End If
            Dim match = _InvalidURLCharRegexp.Match(name)
            If match.Success Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' Replaces, rather than reports, each disallowed character with '-'. For example "my
        ''' photo.jpg" becomes "my-photo-jpg", since spaces and dots are outside the set.
        ''' </summary>
        Public Shared Function ValidateAltName(name As String, Optional slashOk As Boolean = False) As String
            If String.IsNullOrEmpty(name) Then Return name
            If Not slashOk Then
                name = _InvalidAltNameCharRegexp.Replace(name, "-")
            Else
                name = _InvalidAltNameChRSlashOk.Replace(name, "-")
            End If
            Return name
        End Function

        ''' <summary>
        ''' The byte conversion runs first, so non-ASCII characters become '?' and are then replaced
        ''' by '-' like any other disallowed character.
        ''' </summary>
        Public Shared Function ValidateSafeFileName(name As String, Optional slashOk As Boolean = False) As String
            If String.IsNullOrEmpty(name) Then Return name
            name = ReplaceAccentedChars(name)
            name = ValidateAltName(name, slashOk)
            Return name
        End Function

#End Region

        Public Shared Function CombinePath(leftPath As String, rightPath As String, Optional slashConverter As Char = "/") As String
            ' A left path rooted at "/" or "\" (an absolute path off Windows, whatever slashConverter wrote it) keeps its root.
            Dim isRooted As Boolean = leftPath IsNot Nothing AndAlso (leftPath.StartsWith("/") OrElse leftPath.StartsWith("\"))
            ' A rooted right path already under the rooted left one (a full path, which IO.Path.Combine keeps as it
            ' is on Windows) is not joined again; any other leading slash on the right is trimmed, as before.
            If isRooted AndAlso rightPath IsNot Nothing AndAlso (rightPath.StartsWith("/") OrElse rightPath.StartsWith("\")) AndAlso
                (FormatPath(rightPath) & "/").StartsWith(FormatPath(leftPath) & "/") Then leftPath = "/"
            ' Both sides go through FormatPath, so duplicate, trailing and mixed slashes never
            ' reach the combine call. The final SlashConverter makes every separator the one
            ' requested. For example "C:\Site\" and "\Files\Image" with '/' give
            ' "C:/Site/Files/Image".
            leftPath = FormatPath(leftPath)
            If isRooted Then leftPath = "/" & leftPath
            rightPath = FormatPath(rightPath)
            Dim combinedPath As String = OEIO.Path.Combine(leftPath, rightPath, True)
            ' A Nothing result from the combine call is passed back to the caller as Nothing.
            If combinedPath Is Nothing Then
                Return Nothing
            End If
            Return Path.SlashConverter(combinedPath, slashConverter)
        End Function

        Public Shared Function CombineURL(leftPath As String, rightPath As String) As String
            If String.IsNullOrEmpty(leftPath) Then Return rightPath
            Dim index As Integer = leftPath.IndexOf("://")
            If index < 0 Then Return CombinePath(leftPath, rightPath)
            Return leftPath.Substring(0, index + 3) & CombinePath(leftPath.Substring(index + 3), rightPath)
        End Function

        Public Shared Function IOSitePath(siteRootPath As String) As String
            ' Returns Nothing when no configuration is loaded. Otherwise it resolves a
            ' site-relative path against the site's local root.
            If GlobalConfiguration Is Nothing Then Return Nothing
            Return CombinePath(GlobalConfiguration.LocalRootPath, siteRootPath)
        End Function

        ''' <summary>
        ''' Only Param is URL-encoded. pageName and the other values are inserted as they are, so
        ''' pageName must not contain '&amp;', '?' or '#'. Serial is empty when no application
        ''' configuration is loaded.
        ''' </summary>
        Public Shared Function GetExternalUrl(ByVal pageName As String, ByVal param As String) As String
            Dim serial As String = ""
            If ApplicationConfig IsNot Nothing Then
                serial = ApplicationConfig.AppSerial
            End If
            Return WebAppDomain.OriginalString & "/Redirect.aspx" &
                "?Culture=" & System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName &
                "&Serial=" & serial &
                "&OEVersion=" & Tools.Various.FormatedOEVersion() &
                "&PageName=" & pageName &
                "&Param=" & System.Web.HttpUtility.UrlEncode(param)
        End Function
        ''' <summary>
        ''' Same URL as the overload above, without the Param query value.
        ''' </summary>
        Public Shared Function GetExternalUrl(ByVal pageName As String) As String
            Dim serial As String = ""
            If ApplicationConfig IsNot Nothing Then
                serial = ApplicationConfig.AppSerial
            End If
            Return WebAppDomain.OriginalString & "/Redirect.aspx" &
                "?Culture=" & System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName &
                "&Serial=" & serial &
                "&OEVersion=" & Tools.Various.FormatedOEVersion() &
                "&PageName=" & pageName
        End Function

        ''' <summary>
        ''' Percent-encodes only characters with code 128 or higher, one character at a time. ASCII,
        ''' including spaces and reserved characters, is left as it is, so an already valid URL
        ''' keeps its structure.
        ''' </summary>
        Public Shared Function URLEncode_OnlySpecialChars(url As String) As String
            If String.IsNullOrEmpty(url) Then
                Return url
            End If
            Dim resStr As String = ""
            For index As Integer = 0 To url.Length - 1
                Dim [char] As Char
                [char] = url(index)
                If (AscW([char]) >= 128) Then
                    resStr &= System.Web.HttpUtility.UrlEncode([char])
                Else
                    resStr &= [char]
                End If
            Next
            Return resStr
        End Function

        Public Shared Function URLDecode(ByVal url As String) As String
            If String.IsNullOrEmpty(url) Then
                Return url
            End If
            Return System.Web.HttpUtility.UrlDecode(url)
        End Function

        Public Shared Function URLEncode(ByVal url As String, Optional forcePlusForSpaces As Boolean = False) As String
            If String.IsNullOrEmpty(url) Then
                Return url
            End If
            Dim res As String = System.Web.HttpUtility.UrlEncode(url)
            If forcePlusForSpaces Then res = res.Replace("%20", "+")
            Return res
        End Function

        ''' <summary>
        ''' Decodes only when exactly one of the two URLs contains '%', so that an encoded and a
        ''' plain form can match; two encoded URLs are compared as they are. With removeURLParams,
        ''' everything from the first '?' is dropped. The final comparison is ordinal and
        ''' case-sensitive. Example: "a/b%20c?x=1" and "a/b c" are equal.
        ''' </summary>
        Public Shared Function URLsEqual(ByVal url1 As String, ByVal url2 As String, Optional ByVal removeURLParams As Boolean = True) As Boolean
            If String.IsNullOrEmpty(url1) OrElse String.IsNullOrEmpty(url2) Then
                Return False
            End If
            Dim hasEncoded1 As Boolean = url1.Contains("%")
            Dim hasEncoded2 As Boolean = url2.Contains("%")
            If hasEncoded1 <> hasEncoded2 Then
                If hasEncoded1 Then url1 = System.Web.HttpUtility.UrlDecode(url1)
                If hasEncoded2 Then url2 = System.Web.HttpUtility.UrlDecode(url2)
            End If
            If removeURLParams Then
                Dim idx As Integer = -1
                idx = url1.IndexOf("?")
                If idx >= 0 Then url1 = url1.Substring(0, idx)
                idx = url2.IndexOf("?")
                If idx >= 0 Then url2 = url2.Substring(0, idx)
            End If
            Return String.Equals(url1, url2)
        End Function

        ''' <summary>
        ''' Only works for full url with prefix (http)
        ''' </summary>
        ''' <param name="url">URL string</param>
        ''' <param name="clearProtocol">Remove protocol</param>
        ''' <param name="clearParams">Remove params (?query)</param>
        ''' <param name="clearAnchor">Remove anchor (#id) if not already removed by removeParams</param>
        Public Shared Function URL_RemoveParts(url As String, Optional clearProtocol As Boolean = False, Optional clearParams As Boolean = True, Optional clearAnchor As Boolean = True) As String
            If String.IsNullOrEmpty(url) Then
                Return url
            End If
            If clearProtocol Then
                Dim idx As Integer = url.IndexOf("://")
                If idx >= 0 Then url = url.Substring(idx + 3)
            End If
            ' Both positions are taken after the protocol is removed and before any removal, so
            ' idxQ stays valid when the anchor is cut after it.
            Dim idxQ As Integer = url.IndexOf("?")
            Dim idxA As Integer = url.IndexOf("#")
            If clearAnchor AndAlso idxA > 0 Then
                url = url.Remove(idxA)
                idxA = -1
            End If
            If clearParams AndAlso idxQ >= 0 Then url = url.Remove(idxQ, IIf(idxA >= 0, idxA, url.Length) - idxQ)
            Return url
        End Function

    End Class
End Namespace
