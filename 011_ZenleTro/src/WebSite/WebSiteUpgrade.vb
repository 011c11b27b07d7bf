' Migrates an existing website project, and separately the application's own per-user data, when
' the running program version differs from the one recorded. VersionUpgrade is the project entry
' point. It pulls the site config from the work connection and compares versions. When the program
' is newer, it asks an ADMIN user to confirm, may back up the project and empty its garbage, and
' then calls Start. Start runs the version-gated file fixes in Upgrade, regenerates pages and the
' links map through UpdateAllPage, and stamps the new version into the saved site config.
' UpgradeApplication handles the application data folder on its own, and BackupProject zips the
' project folder, with BackupCopyCurrentProject as its public wrapper.
Imports zenleTro.WebSite.Config
Imports zenleTro.WebElement
Imports zenleTro.WebSite.Connection
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.Tools
Imports zenleTro.Tools.Enu
Imports zenleTro.Modules.ModMsgBox
Imports ZenleTro.My.Resources

Namespace WebSite
    ''' <summary>
    ''' Holds only shared members and no state of its own; every step reads and writes
    ''' Common.GlobalConfiguration, Common.ApplicationConfig and the Frm.Wait progress window.
    ''' </summary>
    Friend NotInheritable Class Upgrade

        ''' <summary>
        ''' Applies each migration whose threshold is above the project's recorded version, oldest
        ''' first. A project at 1.30.0 runs Upgrade_1_35_5, Upgrade_1_46_3 and Upgrade_1_49_4 in
        ''' that order, while one at 1.47.0 runs only Upgrade_1_49_4. The tests are independent, not
        ''' an else chain, so steps accumulate. The function always returns True, though Start still
        ''' checks the result.
        ''' </summary>
        Private Shared Function Upgrade(ByVal projectConfig As SiteConfig) As Boolean

            ' Start overwrites VersionApplication only after this function returns, so every
            ' threshold test sees the pre-upgrade version.
            Dim projectVersion As Version = projectConfig.VersionApplication

            ' Minor < 11
            If projectVersion.CompareTo(New Version(1, 11, 0)) < 0 Then
                ' OldUpgrade makes its own finer decisions from Major and Minor.
                OldUpgrade(projectVersion)
            End If

            If projectVersion.CompareTo(New Version(1, 35, 5)) < 0 Then
                Upgrade_1_35_5()
            End If

            If projectVersion.CompareTo(New Version(1, 46, 3)) < 0 Then
                Upgrade_1_46_3()
            End If

            'Travail de compatibilité lié à la renomenclature du type de structure 'ttf' -> 'fonts'
            If projectVersion.CompareTo(New Version(1, 49, 4)) < 0 Then
                Upgrade_1_49_4()
            End If

            Return True

        End Function

        ''' <summary>
        ''' Every .ttf file in the fonts structure folder gets Normal attributes. Every ._ttf file
        ''' gets Normal attributes and is renamed back to .ttf. The site font list and its CSS file
        ''' are then rebuilt from the folder, so the rebuild must follow the renames. Only the top
        ''' level of the folder is scanned.
        ''' </summary>
        Private Shared Sub Upgrade_1_49_4()
            'Suprression des extensions ._ttf et reconstruction de la hierarchy
            Dim strDirSource As String = Path.GetStructurePath(enu.StructureType.Files_Fonts, Common.GlobalConfiguration.LocalRootPath, "").Replace("/", "\")
            Dim dirSource As New OEIO.DirectoryInfo(strDirSource)
            ' Without a fonts folder the method stops here, and neither the font list nor the CSS
            ' file is rebuilt.
            If Not dirSource.Exists Then Exit Sub

            Dim arrFilesTtfs As OEIO.FileInfo() = dirSource.GetFiles("*.ttf")
            For Each fontFile As OEIO.FileInfo In arrFilesTtfs
                OEIO.File.SetAttributes(fontFile.FullName, System.IO.FileAttributes.Normal, False, True, True)
            Next

            Dim arrFilesBlockedTtfs As OEIO.FileInfo() = dirSource.GetFiles("*._ttf")
            For Each fontFile As OEIO.FileInfo In arrFilesBlockedTtfs
                OEIO.File.SetAttributes(fontFile.FullName, System.IO.FileAttributes.Normal, False, True, True)
                ' ChangeExtension replaces only the last extension, so "Arial._ttf" becomes
                ' "Arial.ttf" in the same folder.
                fontFile.MoveTo(System.IO.Path.ChangeExtension(fontFile.FullName, "ttf"))
            Next


            Common.GlobalConfiguration.UpdateSiteFonts()
            Common.GlobalConfiguration.CreateSiteFontsCssFile()
        End Sub

        '.htaccess
        Private Shared Sub Upgrade_1_46_3()
            ' Applies to projects older than 1.46.3; default .htaccess commands are created again
            ' through the global configuration.
            Common.GlobalConfiguration.HtAccess.CreateDefaultCde()
        End Sub

        'Suppression des fichiers de mise a jours *.upd pour forcer la réécriture des fichiers statiques 
        Private Shared Sub Upgrade_1_35_5()
            ' Scans the project root and all of its subfolders for .upd files.
            Dim sourceInfo As New OEIO.DirectoryInfo(Common.GlobalConfiguration.LocalRootPath)
            ' A project root that does not exist leaves nothing to scan.
            If Not sourceInfo.Exists Then Exit Sub
            For Each updFile As OEIO.FileInfo In sourceInfo.GetFiles("*.upd", System.IO.SearchOption.AllDirectories)
                ' Strips the four characters of ".upd" to get the companion name, so
                ' "Common/site.css.upd" maps to "Common/site.css". The .upd file is deleted only
                ' when no such companion file exists; otherwise it is kept.
                If Not OEIO.File.Exists(updFile.FullName.Substring(0, Len(updFile.FullName) - 4)) Then
                    OEIO.File.Delete(updFile.FullName)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Called only for projects older than 1.11. It holds four independent cuts: Associate
        ''' files when Major &lt; 1 or Minor &lt; 10, thumbnails for 1.x up to 1.10, the application
        ''' config up to 1.8, and the upload-all list for exactly 1.8. A 1.8 project therefore goes
        ''' through all four.
        ''' </summary>
        Private Shared Sub OldUpgrade(ByVal projectVersion As Version)
            'Suppression des fichiers Associate car pas de compatibilité possible a priori
            If projectVersion.Major < 1 OrElse projectVersion.Minor < 10 Then
                ' Removes the three Associate_index files at the project root; paths are joined
                ' with '/'.
                OEIO.File.Delete(Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, "Associate_index.php", "/"c), False, False)
                OEIO.File.Delete(Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, "Associate_index.css", "/"c), False, False)
                OEIO.File.Delete(Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, "Associate_index.js", "/"c), False, False)
            End If

            'Suppression de toutes les vignettes afin de forcer leur mises a jour
            If projectVersion.Major = 1 AndAlso projectVersion.Minor <= 10 Then
                ' Only *.png files at the top level of the thumbnail folder are removed, and only
                ' when IsValide reports Yes for the folder.
                Dim dirSource As New OEIO.DirectoryInfo(Path.GetStructurePath(enu.StructureType.Thumbnail, Common.GlobalConfiguration.LocalRootPath, ""))

                If dirSource.IsValide = OESuccess.Yes Then

                    For Each thumbFile As OEIO.FileInfo In dirSource.GetFiles("*.png")
                        thumbFile.Delete()
                    Next

                End If
            End If

            'Correction bug ClientData dans ApplicationConfig
            If projectVersion.Major = 1 AndAlso projectVersion.Minor <= 8 Then
                ' Sends the application config file through Open and then Save, so it is written
                ' back by the current ApplicationConfigConn code. This file belongs to the
                ' application, not to the project.
                Dim applicationConfigFileConn As New AppConfig.ApplicationConfigConn(Path.GetStructurePath(enu.StructureType.ApplicationConfigFile))
                applicationConfigFileConn.Open()
                applicationConfigFileConn.Save()
            End If

            ' For exactly 1.8, the stored upload-all file list in the project is deleted.
            If projectVersion.Major = 1 AndAlso projectVersion.Minor = 8 Then OEIO.File.Delete(Path.GetStructurePath(enu.StructureType.ConfigSiteUploadAllFileList, Common.GlobalConfiguration.LocalRootPath, ""), False, False)

        End Sub

        ''' <summary>
        ''' Migrates per-user application data when the running version differs from the one in
        ''' Common.ApplicationConfig. Only a running 1.20 does any work. It returns True when the
        ''' versions match or the old data folder is missing. Every other path returns False,
        ''' including a completed 1.20 migration and any version other than 1.20.
        ''' </summary>
        Friend Shared Function UpgradeApplication() As Boolean

            Dim currentAppConfig As AppConfig.ApplicationConfig = Common.ApplicationConfig
            Dim appVersion As Version = Various.GetOEVersion

            'Rien a faire
            If appVersion.Equals(currentAppConfig.AppVersion) Then Return True

            'Mise a jour version 1_20
            If appVersion.Major = 1 AndAlso appVersion.Minor = 20 Then
                ' The old and new locations both sit under the user's local application data and
                ' differ only in their parent folder name.
                Dim appFilesPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\ixviNix\zenleTro"
                Dim newAppFilesPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\ValdaNix\zenleTro"

                Dim appDirInfo As New System.IO.DirectoryInfo(appFilesPath)
                ' With no old folder there is nothing to move, and AppVersion is left unchanged.
                If appDirInfo.Exists = False Then Return True

                Dim newAppDirInfo As New System.IO.DirectoryInfo(newAppFilesPath)

                If newAppDirInfo.Exists = False Then newAppDirInfo.Create()

                'Copy all
                For Each subDirectory As System.IO.DirectoryInfo In appDirInfo.GetDirectories
                    ' Copies one level: each direct subfolder is recreated under the new path and
                    ' its direct files are copied over existing ones. Files nested deeper than
                    ' that are not copied.
                    Dim newDirectoryPath As String = newAppFilesPath & "\" & subDirectory.Name

                    System.IO.Directory.CreateDirectory(newDirectoryPath)

                    For Each appFile As System.IO.FileInfo In subDirectory.GetFiles
                        appFile.CopyTo(newDirectoryPath & "\" & appFile.Name, True)
                    Next
                Next

                ' Files sitting directly in the old root are copied last, again overwriting.
                For Each appFile As System.IO.FileInfo In appDirInfo.GetFiles
                    appFile.CopyTo(newAppFilesPath & "\" & appFile.Name, True)
                Next

                'reset UserDockManager.xml
                Dim userDockManagerXmlFilePath As String = Path.GetStructurePath(StructureType.XmlUserDockManager)
                ' The user dock layout file is deleted and replaced by the default layout when
                ' that default exists. File.Delete does not throw for a missing file as long as
                ' its folder exists.
                Dim userDockManagerDefaultXmlFilePath As String = Path.GetStructurePath(StructureType.XmlDefaultUserDockManager)
                System.IO.File.Delete(userDockManagerXmlFilePath)
                If OEIO.File.Exists(userDockManagerDefaultXmlFilePath) = OESuccess.Yes Then System.IO.File.Copy(userDockManagerDefaultXmlFilePath, userDockManagerXmlFilePath, True)

                'Delete old directory
                System.IO.Directory.Delete(appFilesPath, True)

                ' The config is rewritten only if its file exists; its path is resolved after the
                ' old folder has been deleted.
                If System.IO.File.Exists(Path.GetStructurePath(StructureType.ApplicationConfigFile)) Then
                    Dim applicationConfigFileConn As New AppConfig.ApplicationConfigConn(Path.GetStructurePath(StructureType.ApplicationConfigFile))
                    Dim applicationConfigFile As AppConfig.ApplicationConfig = applicationConfigFileConn.Open
                    ' When the file cannot be read, a fresh default ApplicationConfig is saved
                    ' first and then used as the config to stamp.
                    If applicationConfigFile Is Nothing Then
                        Dim newApplicationConfig As New AppConfig.ApplicationConfig
                        Dim newApplicationConfigFileConn As New AppConfig.ApplicationConfigConn(Path.GetStructurePath(StructureType.ApplicationConfigFile), newApplicationConfig)
                        newApplicationConfigFileConn.Save()
                        applicationConfigFile = newApplicationConfig
                    End If
                    ' Recording the running version makes the next call see equal versions and
                    ' return True straight away.
                    applicationConfigFile.AppVersion = appVersion
                    applicationConfigFileConn.ApplicationConfig = applicationConfigFile
                    applicationConfigFileConn.Save()
                    ' The in-memory shared config is replaced too, so later code sees the stamped
                    ' version without reloading.
                    Common.ApplicationConfig = applicationConfigFile
                End If
            End If

            Return False
        End Function

        ''' <summary>
        ''' Runs the project migration once VersionUpgrade has approved it. A failed UpdateAllPage
        ''' only shows a message and the upgrade goes on. Only Upgrade or the final site config save
        ''' can make this return False.
        ''' </summary>
        Private Shared Function Start(ByVal projectConfig As SiteConfig, Optional ByVal createProject As Boolean = False) As Boolean

            'Effectuer les installations nécessaires (truc à sign) 
            WebSite.InstallSiteSync(Common.GlobalConfiguration, True, True)

            ' The Nothing test comes first, so Activated is read only on an existing online
            ' connection. The notice is skipped when a project is being created.
            If Not createProject AndAlso Common.GlobalConfiguration.WorkingSystem.OnlineConnection IsNot Nothing AndAlso Common.GlobalConfiguration.WorkingSystem.OnlineConnection.Activated = True Then
                OEMsgBox(Text.MsgBox._0122, MsgBoxType.Info)
                Frm.Wait.SetText1(Text.Wait._0134, Wait.WaitIconType.Loading)
            End If

            If Not Upgrade(projectConfig) Then Return False
            ' WriteAllPage is passed as True, so the HTML of every page whose data file exists is
            ' rewritten.
            If UpdateAllPage(createProject, True) = False Then OEMsgBox(Text.MsgBox._0264, MsgBoxType.Info)

            projectConfig.VersionApplication = Various.GetOEVersion
            ' Both the project config and the global configuration are set to upload the complete
            ' site without resources next time.
            projectConfig.CurrentUploadType = enu.TypeUpload.CompleteSiteWithoutRessource

            Common.GlobalConfiguration.AutoUploadType = enu.TypeUpload.CompleteSiteWithoutRessource

            ' The new version is persisted only here. If saving fails, the project keeps its old
            ' version and the version-gated steps run again next time.
            Dim siteConfigCon As New SiteConfigConn(Common.GlobalConfiguration.LocalRootPath, projectConfig)
            If siteConfigCon.Save() = False Then Return False

            ' These two calls are made only for their effect; their return values are discarded.
            Path.GetUserAppDataDirectory("")
            Path.GetSharedUserAppDataDirectory("")

            Return True
        End Function


        ' Travail apres upgrade 
        Friend Shared Function UpdateAllPage(ByVal createProject As Boolean, WriteAllPage As Boolean) As Boolean

            ' Rebuilds pages and the links map from disk in these steps: snapshot the old map's
            ' folders and pages, collect template and page data files, and pass them to
            ' WorkingSystem.PageUpdate. It then rebuilds the folder list from the directory tree,
            ' reloads the map, fixes AutoPage links and restores localized page names. Finally it
            ' optionally writes HTML and saves. Any exception is logged through OEBug and returns
            ' False.
            Try
                Frm.Wait.SetText2(Text.Wait._0197)
                ' The root length turns absolute paths into project-relative ones. For a root of
                ' "C:\Site" (7 chars), "C:\Site\Templates\a.tdat" becomes "\Templates\a.tdat"
                ' before FormatPath.
                Dim rootDirectoryLength As Integer = Common.GlobalConfiguration.LocalRootPath.Length

                Dim pathFolder As New Dictionary(Of String, Folder)
                Dim pageData As New Dictionary(Of String, LinksPage)

                ' This first load keeps the pre-update folder serials and localized names for
                ' reuse below.
                Dim LinksMapCon As New LinksMapConnection(True)

                If LinksMapCon.LinksMap IsNot Nothing Then
                    pathFolder = LinksMapCon.LinksMap.Folders
                    pageData = LinksMapCon.LinksMap.LinksPages
                Else
                    ' If the map cannot be loaded, its file is removed. Both dictionaries then
                    ' stay empty, so no old serial or name is reused.
                    OEIO.File.Delete(Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, "Common/Linkmap.cfg", "/"c))
                End If

                Dim projectDir As New OEIO.DirectoryInfo(Common.GlobalConfiguration.LocalRootPath)

                If Not projectDir.Exists Then Return False

                ' Recuperer depuis les fichiers 
                Dim nPath As String

                Dim pageFinalArray As New List(Of String)

                ' Template 
                Dim templateDir As OEIO.DirectoryInfo = projectDir.GetDirectories("Templates", System.IO.SearchOption.TopDirectoryOnly)(0)  ' le "Templates" de la request n'a qu'un seul resultat
                ' The Templates lookup just above must find a folder: with none, indexing (0)
                ' throws and the outer Catch returns False. Only top-level *.tdat templates are
                ' collected.
                For Each templateFile As OEIO.FileInfo In templateDir.GetFiles("*.tdat", System.IO.SearchOption.TopDirectoryOnly)
                    nPath = Path.FormatPath(templateFile.FullName.Remove(0, rootDirectoryLength))
                    pageFinalArray.Add(nPath)
                Next

                ' Page
                Dim pPath As String
                ' Collects *.dat files at any depth; the tests below drop those under reserved
                ' top-level folders. They are case-sensitive prefix tests, so a relative path such
                ' as "Datasheet/p.dat" also matches "Data" and is skipped.
                For Each pageFile As OEIO.FileInfo In projectDir.GetFiles("*.dat", System.IO.SearchOption.AllDirectories)
                    pPath = Path.FormatPath(pageFile.FullName.Remove(0, rootDirectoryLength))

                    If pPath.StartsWith("Templates") Then
                        Continue For
                    End If

                    If pPath.StartsWith("Backup") Then 'Bug Backup 
                        Continue For
                    End If

                    If pPath.StartsWith("Common") Then
                        Continue For
                    End If

                    If pPath.StartsWith("Data") Then
                        Continue For
                    End If

                    If pPath.StartsWith("Files") Then
                        Continue For
                    End If

                    If pPath.StartsWith("WEFiles") Then
                        Continue For
                    End If

                    pageFinalArray.Add(pPath)
                Next

                ' Templates come first in the list, then pages, and createProject is forwarded.
                ' The returned list holds the paths PageUpdate reports as failed.
                Dim pageErrorsArray As List(Of String) = Common.GlobalConfiguration.WorkingSystem.PageUpdate(pageFinalArray, False, True, True, createProject)


                ' Failed paths are shown one per line as "- path" in a single error box, and
                ' processing continues.
                If pageErrorsArray.Count <> 0 Then
                    Dim stringError As String = ""
                    For Each errorPath As String In pageErrorsArray
                        stringError += "- " & errorPath & vbNewLine
                    Next
                    OEMsgBox(String.Format(Text.MsgBox._0218, stringError), MsgBoxType.Err)
                End If

                Frm.Wait.SetText1(Text.Wait._0202, Wait.WaitIconType.Loading)

                ' Creates folders 
                Dim folders As New Dictionary(Of String, Folder)
                ' Every directory under the root, at any depth, becomes a candidate folder entry
                ' keyed by its lowercased relative path.
                For Each subDirectory As OEIO.DirectoryInfo In projectDir.GetDirectories("*", System.IO.SearchOption.AllDirectories)

                    Try


                        Dim folderPath As String = Path.FormatPath(subDirectory.FullName.Remove(0, rootDirectoryLength))
                        Dim serial As String = Nothing
                        Dim lnames As LocalizableString = Nothing

                        ' The old map's keys are compared by exact string equality with the
                        ' lowercased path, so an old key is found only if it is stored in
                        ' lowercase.
                        For Each kvp As KeyValuePair(Of String, Folder) In pathFolder
                            If kvp.Key.Equals(folderPath.ToLower) Then
                                serial = kvp.Value.Serial
                                lnames = kvp.Value.LocalizableNames
                                Exit For
                            End If
                        Next

                        ' A matched serial is kept together with the names. A match with names but
                        ' no serial keeps the names under a new Folder. An unmatched folder is
                        ' added fresh unless Path.IsOEFolder reports it, in which case it is left
                        ' out.
                        If serial IsNot Nothing Then
                            Dim newprojFold As New Folder(folderPath, serial)
                            newprojFold.LocalizableNames = lnames
                            folders.Add(folderPath.ToLower, newprojFold)
                        Else
                            If lnames IsNot Nothing Then
                                Dim newprojFold As New Folder(folderPath)
                                newprojFold.LocalizableNames = lnames
                                folders.Add(folderPath.ToLower, newprojFold)
                            ElseIf Not Path.IsOEFolder(folderPath) Then
                                folders.Add(folderPath.ToLower, New Folder(folderPath))
                            End If
                        End If

                    Catch ex As Exception

                    End Try
                Next


                Frm.Wait.SetText1(Text.Wait._0198, Wait.WaitIconType.Loading)

                ' Reloaded after PageUpdate, so the edits below apply to the map as stored at this
                ' point. The rebuilt folder dictionary replaces the stored one.
                LinksMapCon = New LinksMapConnection(True)
                If LinksMapCon.LinksMap IsNot Nothing Then
                    Frm.Wait.SetProgessBarFileValue(50)

                    LinksMapCon.LinksMap.Folders = folders

                    '  Creer ajouter les pages 
                    For Each currentPage As LinksPage In LinksMapCon.LinksMap.LinksPagesValues

                        ' Check link content AutoPage et path
                        For Each pageLink As Link In currentPage.Links
                            ' AutoPage links must target .dat data files, so "News/item.htm"
                            ' becomes "News/item.dat". When LastIndexOf returns -1 or 0, the link
                            ' target is cleared instead.
                            If pageLink.GetLinkType = Link.EnuLinkType.AutoPage AndAlso Not pageLink.GetSitePath.EndsWith(".dat") Then

                                Dim lPoint As Integer = pageLink.GetSitePath.LastIndexOf(".")
                                If lPoint > 0 Then
                                    Dim newPath As String = pageLink.GetSitePath().Remove(lPoint) & ".dat"
                                    pageLink.UpdateLink(Link.EnuLinkType.AutoPage, newPath)
                                Else
                                    pageLink.UpdateLink(Link.EnuLinkType.AutoPage, String.Empty)
                                End If

                            End If
                        Next

                        ' The lowercased DataPagePath is the key form used by the pages dictionary
                        ' captured before PageUpdate.
                        Dim pagePath As String = currentPage.DataPagePath.ToLower

                        If pageData.ContainsKey(pagePath) Then
                            Dim oldPage As LinksPage = pageData(pagePath)

                            If oldPage IsNot Nothing Then
                                Dim localizable As LocalizableString = oldPage.LocalizableNames
                                ' An old name is copied only when it exists and is not empty, so
                                ' the reloaded page's name is never replaced with an empty one.
                                If localizable IsNot Nothing AndAlso Not localizable.IsEmpty = True Then currentPage.LocalizableNames = localizable
                            End If
                        End If

                    Next


                    Frm.Wait.SetText1(Text.Wait._0203, Wait.WaitIconType.Loading)
                    'write all pages
                    If WriteAllPage = True Then
                        Dim local As New LocalConnection(ConnectionUsage.Work, Common.GlobalConfiguration.LocalRootPath)
                        ' Progress runs from 50 to 100 as 50 + nbDone*50/nbTotal, with nbDone
                        ' starting at 1, so 4 pages give 62.5, 75, 87.5 and 100. With no pages the
                        ' loop body never runs, so there is no division by zero.
                        Dim nbTotal As Integer = LinksMapCon.LinksMap.LinksPages.Count
                        Dim nbDone As Integer = 1
                        For Each currentPage As LinksPage In LinksMapCon.LinksMap.LinksPagesValues
                            Frm.Wait.SetText2(Text.Wait._0199 & currentPage.DataPagePath & "  (" & nbDone & "/" & nbTotal & ")")
                            Dim dataPath As String = currentPage.DataPagePath
                            ' HTML is written only for pages whose data file exists on the local
                            ' work connection.
                            If local.Exist(dataPath) Then Page.WriteHtmlFiles(dataPath, currentPage, Common.GlobalConfiguration.LocalRootPath)
                            Frm.Wait.SetProgessBarFileValue(50 + ((nbDone * 100 / 2) / nbTotal), True)
                            nbDone += 1
                        Next
                    Else
                        Frm.Wait.SetProgessBarFileValue(100)
                    End If

                    ' The map is saved whether or not pages were written; a failed save shows an
                    ' error and returns False.
                    If LinksMapCon.SaveLinksMap() = False Then
                        OEMsgBox(Text.MsgBox._0211, MsgBoxType.Err, Text.MsgBox._0212)
                        Return False
                    End If

                End If

                Frm.Wait.SetProgessBarFileValue(100)
            Catch ex As Exception
                Call OEBug.Capture(ex, True, True, "Version upgrade")
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Compares the project's recorded version with the running program. Equal versions return
        ''' True at once. A project newer than the program shows an error, then returns False
        ''' outside production mode. In production mode it falls through to True without upgrading.
        ''' An older project is upgraded only for the ADMIN login, and createProject skips the
        ''' confirmation, backup and garbage prompts.
        ''' </summary>
        Friend Shared Function VersionUpgrade(ByVal createProject As Boolean) As Boolean

            'Rapatriement du fichier Config 
            If Common.GlobalConfiguration.WorkingSystem.WorkConnection.MoveConfigFile(enu.StructureType.ConfigSite, Common.GlobalConfiguration.LocalRootPath, Connection.BrilavikConnection.ActionDirection.FromWorkConnection) = False Then
                OError.ShowUserError("01 5 0 32", Common.GlobalConfiguration.LocalRootPath)
                Return False
            End If

            'Récuper la version du site a traiter 
            Dim siteConfigCon As New SiteConfigConn(Common.GlobalConfiguration.LocalRootPath)
            Dim projectConfig As SiteConfig = siteConfigCon.Open

            If projectConfig Is Nothing Then
                OError.ShowUserError("01 5 4 04")
                Return False
            End If

            ' Negative when the program is older than the project, positive when newer; program
            ' 1.49.4 against project 1.46.0 gives a positive result.
            Dim compareVersion As Integer = Various.GetOEVersion.CompareTo(projectConfig.VersionApplication)

            'Version du projet supérieur a la version zenleTro
            If compareVersion < 0 Then
                OEMsgBox(String.Format(Text.MsgBox._0118, projectConfig.VersionApplication.ToString, Various.GetOEVersion.ToString), MsgBoxType.Err)

                If Not Common.ModeProd Then Return False
            End If

            ' Version superieur
            If compareVersion > 0 Then
                ' Exact, case-sensitive comparison with "ADMIN"; any other login gets an error and
                ' False.
                If Common.GlobalConfiguration.CurrentUser.Login = "ADMIN" Then

                    'Sauvegarde 
                    If createProject = False Then
                        If OEMsgBox(String.Format(Text.MsgBox._0119, projectConfig.VersionApplication.ToString, Various.GetOEVersion.ToString), MsgBoxType.Question_YesNo) = MsgBoxReturn.No Then
                            Return False
                        Else
                            If OEMsgBox(Text.MsgBox._0121, MsgBoxType.Question_YesNo) = MsgBoxReturn.Yes Then
                                ' A backup that returns no path aborts the upgrade; declining the
                                ' backup lets it continue.
                                If String.IsNullOrEmpty(BackupProject(projectConfig)) Then Return False
                            End If

                            'CLEAR GARBAGE
                            Dim garbageDir As New OEIO.DirectoryInfo(Path.GetStructurePath(enu.StructureType.Garbage, Common.GlobalConfiguration.LocalRootPath, ""))

                            ' The user is asked about emptying the garbage only if the folder has
                            ' at least one top-level file or subfolder.
                            If garbageDir.GetDirectories("*", System.IO.SearchOption.TopDirectoryOnly).Length <> 0 OrElse garbageDir.GetFiles("*", System.IO.SearchOption.TopDirectoryOnly).Length <> 0 Then
                                If OEMsgBox(Text.MsgBox._0216, MsgBoxType.Question_YesNo) = MsgBoxReturn.Yes Then
                                    'Vider les options de configuration
                                    Dim fdelet As String = Path.GetStructurePath(enu.StructureType.Garbage)
                                    Dim strFileName As String = Path.GetStructurePath(enu.StructureType.ConfigGarbage)

                                    ' Errors while deleting or recreating the garbage folder are
                                    ' only reported. The garbage config is still reset to an empty
                                    ' Garbage and the upgrade continues.
                                    If Common.GlobalConfiguration.WorkingSystem.WorkConnection.Delete(fdelet) <> OESuccess.Yes Then
                                        OError.ShowUserError("01 4 0 13")
                                    End If

                                    Dim dirFile As SiteMap.InfoFile = Common.GlobalConfiguration.WorkingSystem.WorkConnection.Create(fdelet)
                                    If dirFile Is Nothing Then
                                        OError.ShowUserError("01 5 2 01")
                                    End If

                                    Dim GarbageConfConn As New Garbage.GarbageConfigConn(Common.GlobalConfiguration.LocalRootPath, New Garbage.Garbage)
                                    GarbageConfConn.Save()

                                End If
                            End If
                        End If
                    End If

                    'Upgrade du projet
                    If createProject = False Then Frm.Wait.SetText1(Text.Wait._0134, Wait.WaitIconType.Loading)
                    ' Start saves the new version as its last step, so a failure here leaves the
                    ' old version recorded.
                    If Not Start(projectConfig, createProject) Then
                        OEMsgBox(Text.MsgBox._0123, MsgBoxType.Err)
                        Return False
                    End If
                Else
                    OEMsgBox(String.Format(Text.MsgBox._0120, projectConfig.VersionApplication.ToString, Various.GetOEVersion.ToString), MsgBoxType.Err)
                    Return False
                End If
            End If

            Frm.Wait.SetText1(Text.Wait._0156 & " " & Common.GlobalConfiguration.SiteName, Wait.WaitIconType.Loading)

            Return True
        End Function

        ''' <summary>
        ''' Zips the project root into a file in its parent folder and returns the zip path, or
        ''' Nothing when ZipFolder reports failure. projectConfig is read only when specifiedVersion
        ''' is Nothing, which lets BackupCopyCurrentProject pass Nothing.
        ''' </summary>
        Private Shared Function BackupProject(ByVal projectConfig As SiteConfig, Optional ByVal specifiedVersion As String = Nothing, Optional ByVal dontShortenName As Boolean = False) As String

            Frm.Wait.SetText1(Text.Wait._0135, Wait.WaitIconType.Loading)

            'sauvagarde du projet 
            Dim siteVersion As String = ""
            If specifiedVersion IsNot Nothing Then
                siteVersion = specifiedVersion
            Else
                siteVersion = projectConfig.VersionApplication.ToString
            End If

            Dim siteName As String = Common.GlobalConfiguration.SiteName

            If dontShortenName = True Then
                ' The site name is capped at 160 characters with dontShortenName, otherwise at 20.
                ' Left returns the whole string when it is shorter.
                If siteName.Length > 160 Then
                    siteName = Left(siteName, 160)
                End If
            Else
                siteName = Left(siteName, 20)
            End If

            ' Version "1.35.5" gives the resource prefix, then "_1_35_5_", then the formatted site
            ' name.
            Dim baseName As String = Text.Other._0018 & "_" & siteVersion.Replace(".", "_") & "_" & Path.FormatElementName(siteName)
            Dim backupparentDirPath As String = Path.GetParentDirectory(Common.GlobalConfiguration.LocalRootPath)

            Dim zipFilePath As String = Path.CombinePath(backupparentDirPath, baseName & ".zip", "/"c)
            Dim loop1 As Integer = 1
            ' On a name clash the path becomes "base (2).zip", then "base (3).zip", until a free
            ' name is found; loop1 starts at 1, so the first suffix is 2.
            Do While OEIO.File.Exists(zipFilePath) = OESuccess.Yes

                loop1 += 1
                zipFilePath = Path.CombinePath(backupparentDirPath, baseName & " (" & loop1 & ")" & ".zip", "/"c)
            Loop

            ' The system config file is unlocked for zipping; Finally relocks it on every exit,
            ' including the early Return Nothing.
            Common.SystemConfigConn.UnLockFile()

            Try
                If Not File.ZipFolder(zipFilePath, Common.GlobalConfiguration.LocalRootPath, 0) Then
                    OEMsgBox(Text.MsgBox._0124, MsgBoxType.Err)
                    Return Nothing
                End If
            Catch
            Finally
                Common.SystemConfigConn.LockFile()
            End Try

            Return zipFilePath
        End Function

        Public Shared Function BackupCopyCurrentProject() As String
            ' Backs up the current project tagged with the running version and the 160-character
            ' name limit, without needing a SiteConfig.
            Return BackupProject(Nothing, Various.GetOEVersion.ToString, True)
        End Function

    End Class
End Namespace
