' Opens, closes and creates the web site project whose state lives in Common.GlobalConfiguration,
' and copies the application's SiteSync reference files into the site folder. Open builds a
' GlobalConfig from the system config file, initializes it, loads skins, runs the version upgrade,
' installs SiteSync files, builds the site map tree and then reopens the pages saved by the
' previous Close. Every failure after the GlobalConfig is assigned disposes it and resets it to
' Nothing, so other code never sees a half-loaded site. Close saves the expanded nodes, open pages
' and library folders into the application config before it tears the site down. InstallSiteSync
' relies on InstallSiteSyncList to walk the reference tree and collect the paths to create or
' copy.
Imports ZenleTro.Forms
Imports ZenleTro.Modules
Imports ZenleTro.Tools
Imports ZenleTro.Structure
Imports ZenleTro.WebSite.Connection
Imports ZenleTro.WebSite
Imports ZenleTro.WebSite.WorkingSystem
Imports ZenleTro.WebSite.Config
Imports ZenleTro.WebSite.UIAction
Imports ZenleTro.WebSite.SiteMap
Imports ZenleTro.WebSite.Users
Imports ZenleTro.WebElement.StylesManager
Imports ZenleTro.Controls
Imports ZenleTro.WebElement.LinksManager

Namespace WebSite

    ''' <summary>
    ''' Every member is Shared; the open site is tracked only through Common.GlobalConfiguration, so
    ''' only one site can be open at a time.
    ''' </summary>
    Friend NotInheritable Class WebSite

        Friend Shared Sub Create()
            Dim FrmNewProject As New FrmNewProject
            FrmNewProject.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' explicitly.
            FrmNewProject.Dispose()
        End Sub

        ''' <summary>
        ''' Returns True only when the site is fully loaded. It returns False for an empty path, a
        ''' parent folder without write rights, a refusal to close the current site, an unreadable
        ''' config, a failed initialization, a failed upgrade or a missing site map. CreateProject
        ''' is also passed to InstallSiteSync as ForceUpdate.
        ''' </summary>
        Friend Shared Function Open(ByVal path As String, Optional ByVal CreateProject As Boolean = False) As Boolean
            '#### VERIFICATION
            If path Is Nothing OrElse String.IsNullOrEmpty(path) = True Then Return False
            ' The rights are tested on the folder that contains the config file, because that
            ' folder becomes the root passed to GlobalConfig below.
            If File.TestDirectoryRight(Tools.Path.GetParentDirectory(path)) = False Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0142, ModMsgBox.MsgBoxType.Critique, "")
                Return False
            End If

            '-- Fermeture du site existant
            If Common.GlobalConfiguration IsNot Nothing Then
                ' Answering No keeps the current site open and aborts the opening; otherwise the
                ' current site is closed first.
                If ModMsgBox.OEMsgBox(My.Resources.Text.Question._0001, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then Return False
                Close()
            End If

            Dim SiteConfigConn As New Config.SystemConfigConn(path)
            ' Nothing here means the system config file could not be read, and no
            ' GlobalConfiguration has been created yet, so there is nothing to dispose.
            Dim SystemConfig As Config.SystemConfig = SiteConfigConn.Open()
            '#### VERIFICATION
            If SystemConfig Is Nothing Then
                oError.ShowUserError("01 5 4 06", "", "", "")
                Return False
            End If
            '-- On crée la globalConfiguration temporaire qui permetdra d'accéder au fichier de site
            Common.GlobalConfiguration = New Config.GlobalConfig(False, SystemConfig.WorkType, Tools.Path.GetParentDirectory(path))

            ' On failure the config is disposed and cleared, so that a Nothing check elsewhere
            ' still reports that no site is open.
            If Common.GlobalConfiguration.Initialize(path, SystemConfig, False) = False Then
                Common.GlobalConfiguration.Dispose()
                Common.GlobalConfiguration = Nothing
                Return False
            End If
            '-- Synchro du site
            Frm.WaitSetText2(My.Resources.Text.Wait._0192)

            '-- Chargement des skins
            Common.MemoryElements.StylesModels.Models.Clear()
            ' Models was just cleared, so skins from a previously opened site do not remain; site
            ' skins come first in the list.
            Dim SiteSkin As List(Of StylesSkinModel) = LoaderElementsLibrary.LoadSkin(StylesSkinModel.MType.Site)
            Common.MemoryElements.StylesModels.Models.AddRange(SiteSkin)

            '-- Chargement des skins d'application
            If IsNothing(Common.ApplicationSkins) = True Then Common.ApplicationSkins = LoaderElementsLibrary.LoadSkin(StylesSkinModel.MType.Application)
            ' Application skins are loaded only the first time and cached in
            ' Common.ApplicationSkins; the cached list is appended on every open.
            Common.MemoryElements.StylesModels.Models.AddRange(Common.ApplicationSkins)

            '-- Verification version
            If WebSiteUpgrade.VersionUpgrade(CreateProject) = False Then
                Common.GlobalConfiguration.Dispose()
                Common.GlobalConfiguration = Nothing
                Return False
            End If

            Frm.WaitSetText1(My.Resources.Text.Wait._0156 & " " & Common.GlobalConfiguration.SiteName)
            Frm.WaitSetText2(My.Resources.Text.Wait._0157)
            ' With CreateProject True, every SiteSync file is replaced whatever its date;
            ' otherwise only missing or older files are replaced.
            WebSite.InstallSiteSync(Common.GlobalConfiguration, CreateProject)
            Dim SynchroSiteMap As SiteMap.FilesMap = Common.GlobalConfiguration.WorkingSystem.GetSiteMaps

            If SynchroSiteMap Is Nothing Then
                oError.ShowUserError("00 0 0 02", "", "", "")
                Common.GlobalConfiguration.Dispose()
                Common.GlobalConfiguration = Nothing
                Return False
            End If

            '-- Ouverture des pages de lecture
            Dim ListOpenPageEdit As New List(Of String)
            '-- Cas particulier du de travail collaboratif : on supprimer les fichiers non serveur pour synchroniser avec le TeamWork
            Frm.WaitSetText2(My.Resources.Text.Wait._0193)
            ' In TeamWork, local folders and files not in the server site map are removed and
            ' templates are synced. The saved list of open pages is not read, so ListOpenPageEdit
            ' stays empty.
            If Common.GlobalConfiguration.WorkType = Config.WorkType.TeamWork Then
                Frm.WaitSetText2(My.Resources.Text.Wait._0158)
                '-- Récupération des dossiers et fichier local
                Dim TeamConnect As TeamWork = DirectCast(Common.GlobalConfiguration.WorkingSystem, TeamWork)
                Dim LocalMap As FilesMap = TeamConnect.LocalConnection.GetListElement("", "", True, False)
                SiteCleaning.CleanFolderByReference(LocalMap, SynchroSiteMap, TeamConnect.LocalConnection)
                Common.GlobalConfiguration.WorkingSystem.SyncroTemplate(Nothing)
            Else
                ListOpenPageEdit = Common.ApplicationConfig.ListPageEditOpen(Common.GlobalConfiguration.LocalRootPath)
            End If

            '-- Ajout dans le sitemap 
            FrmMain.CtldXSiteMap.CreateTreeView(SynchroSiteMap)
            '-- Lancer le projet
            Frm.WaitSetText2(My.Resources.Text.Wait._0194)
            FrmMain.StartProject()

            '-- init d'une page par defaut
            Frm.WaitSetText2(My.Resources.Text.Wait._0159)
            ' When the default file is missing, a page with that name is created, so the default
            ' page opened later in SoloWork has a file.
            If Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(Common.GlobalConfiguration.DefaultFileName) = OESuccess.No Then
                UIAction.PageEdit.CreateNew("", Common.GlobalConfiguration.DefaultFileName, "", "")
            End If

            ' The path is stored with backslashes in the recent project entry.
            path = Tools.Path.SlashConverter(path, "\"c)
            '-- AddRecentProject
            Dim TmpProject As New AppConfig.RecentProject(Common.GlobalConfiguration.SiteName, path, _
                                        Now.ToShortDateString, "", Common.GlobalConfiguration.WorkType)
            TmpProject.VignettePath = Common.GlobalConfiguration.WorkingSystem.GetProjectThumbnail
            ' The entry is inserted at index 0, so the newest project comes first, and the list is
            ' saved at once.
            Common.OpenRecentProjet.Add(TmpProject, 0)
            Common.OpenRecentProjet.Save()

            Dim i As Integer = 0
            If Common.GlobalConfiguration.WorkType = Config.WorkType.SoloWork Then
                '-- Ouverture des pages de lecture
                If ListOpenPageEdit.Count <> 0 Then
                    '-- Réaffichage des pagesEdit
                    For Each item As String In ListOpenPageEdit
                        ' Saved pages that are reported as missing are skipped, for example pages
                        ' deleted outside the application since the last session.
                        If Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(item) <> OESuccess.No Then
                            Dim Rights As Rights
                            ' The default file gets Rights with the second and fourth flags False,
                            ' while every other page gets all flags True.
                            If String.Equals(item, Common.GlobalConfiguration.DefaultFileName) = True Then
                                Rights = New Rights(item, True, False, True, False, True)
                            Else
                                Rights = New Rights(item, True, True, True, True, True)
                            End If

                            ' i counts only the pages actually opened. For the list [A, B, C] with
                            ' A missing, B is opened with False and C with True.
                            If i = 0 Then
                                UIAction.PageEdit.Open(item, Rights, False)
                            Else
                                UIAction.PageEdit.Open(item, Rights, True)
                            End If
                            i += 1
                        End If
                    Next
                    ' Close put the last active page first in the list, so it gets focus back; if
                    ' it was not reopened and no form is found, nothing is focused.
                    Dim TmpPageEdit As FrmPageEdit = Tools.Frm.FindFrmPageEdit(ListOpenPageEdit(0))
                    If TmpPageEdit IsNot Nothing Then TmpPageEdit.Focus()

                Else
                    '-- Création d'une page par défaut
                    Dim FrmPageEdit As FrmPageEdit = UIAction.PageEdit.Open(Common.GlobalConfiguration.DefaultFileName, New Rights(Common.GlobalConfiguration.DefaultFileName, True, False, True, False, True), False)
                    FrmPageEdit.Focus()
                End If
            Else
                Frm.WaitClose()
            End If

            Return True
        End Function

        Friend Shared Sub Open()
            ' The dialog opens on the recent projects tab, and ActifPath is read before the form
            ' is disposed.
            Dim FrmOpenProject As New FrmOpenProject(FrmOpenProject.SelectedTab.OpenRecent)
            FrmOpenProject.ShowDialog()
            Dim Path As String = FrmOpenProject.ActifPath
            FrmOpenProject.Dispose()

            ' A path of Nothing or an empty path means no project was chosen, so nothing is
            ' opened.
            If Path IsNot Nothing Then
                If String.IsNullOrEmpty(Path) = True Then Exit Sub
                Open(Path)
            End If
        End Sub

        ''' <summary>
        ''' Returns True when no site is open or when closing completes. Returns False only when a
        ''' page refuses to close; the application config has already been saved at that point. With
        ''' AppClose True, no welcome page is kept or shown.
        ''' </summary>
        Friend Shared Function Close(Optional ByVal AppClose As Boolean = False) As Boolean

            If Common.GlobalConfiguration Is Nothing Then Return True
            Frm.WaitOpen(My.Resources.Text.Wait._0161, Frm.WaitIconType.Loading, True)

            '-- Ajout des pages en cours d'edition
            Dim ListOpenPageEdit As New List(Of String)
            ' Sauvegarde de l'explorer du sitemap
            Common.ApplicationConfig.AddExpandNodeList(Common.GlobalConfiguration.LocalRootPath, FrmMain.CtldXSiteMap.listOfExpandNode)
            ' Mémorisation de la page active
            Dim ActivePage As String
            ' When no page is active, ActivePage stays Nothing, the comparison below never matches
            ' a page path, and the pages keep their enumeration order.
            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then ActivePage = BaseForm.CurrentFrmPageEdit.DataPagePath

            '-- Memorisation des pages ouvertes
            For Each OpenPageEdit As FrmPageEdit In Frm.GetAllOpenPageEdit
                ' Example: with open pages A, B and C and B active, the saved list is [B, A, C],
                ' which Open reads back to focus B.
                If String.Equals(ActivePage, OpenPageEdit.DataPagePath) = True Then
                    ' en premier dans la liste la page qui sera active au prochain démarrage 
                    ListOpenPageEdit.Insert(0, OpenPageEdit.DataPagePath)
                Else
                    ListOpenPageEdit.Add(OpenPageEdit.DataPagePath)
                End If
            Next

            Common.ApplicationConfig.AddOpenEditList(Common.GlobalConfiguration.LocalRootPath, ListOpenPageEdit)

            If FrmLibrary.IsOpen = True Then
                ' The saved folders for this site are read first, and only the libraries open now
                ' overwrite their entries, so closed libraries keep their previous value.
                Dim ListFolderPath As Dictionary(Of Controls.CtlListLibrary.EnuFolderName, String) = Common.ApplicationConfig.ResumedlibraryFolder(Common.GlobalConfiguration.LocalRootPath)
                ' recuperation dynamique des bibliotheque ouvertes
                If FrmLibrary.CtlDXListFilesImage.IsOpen Then ListFolderPath(Controls.CtlListLibrary.EnuFolderName.Image) = FrmLibrary.CtlDXListFilesImage.SubFolders
                If FrmLibrary.CtlDXListFilesAudio.IsOpen Then ListFolderPath(Controls.CtlListLibrary.EnuFolderName.Audio) = FrmLibrary.CtlDXListFilesAudio.SubFolders
                If FrmLibrary.CtlDXListFilesFlash.IsOpen Then ListFolderPath(Controls.CtlListLibrary.EnuFolderName.Flash) = FrmLibrary.CtlDXListFilesFlash.SubFolders
                If FrmLibrary.CtlDXListFilesOther.IsOpen Then ListFolderPath(Controls.CtlListLibrary.EnuFolderName.Other) = FrmLibrary.CtlDXListFilesOther.SubFolders
                If FrmLibrary.CtlDXListFilesVideo.IsOpen Then ListFolderPath(Controls.CtlListLibrary.EnuFolderName.Video) = FrmLibrary.CtlDXListFilesVideo.SubFolders

                Common.ApplicationConfig.AddResumedLibraryFolder(Common.GlobalConfiguration.LocalRootPath, ListFolderPath)
            End If

            '-- Sauvegarde de la configuration (parametre) d'application
            '-- /!\ ne pas effectuer avant de refermé l'ensemble des pages de lecture
            Dim ApplicationConf As New AppConfig.ApplicationConfigConn(Path.GetStructurePath(Enu.StructureType.ApplicationConfigFile, "", ""), Common.ApplicationConfig)
            ApplicationConf.Save()

            '-- Fermer toutes les PageEdit ouvertes
            If UIAction.PageEdit.CloseAll = False Then
                Frm.WaitClose()
                Return False
            End If
            FrmMain.CloseProject()

            '-- Suppresion dossier de la PaleteColor
            SiteCleaning.CleanRessources(Tools.Path.GetStructurePath(Enu.StructureType.WEFiles_Image_Skin, "", ""), Tools.Common.GlobalConfiguration.WorkingSystem.GetLocalConnection, True)

            FrmLibrary.Close()

            '-- Suppresion des ressources
            Dim LibraryAction As New UIAction.Library

            '-- Suppresion des ressources qui ne sont plus relié
            For Each ListRef As String In Common.AsyncDeleteRessourceAuto
                LibraryAction.Delete(ListRef)
            Next

            '-- Suppresion des dossier de ressources qui ne sont plus relié (success de manière récursive)
            For Each ListRef As String In Common.AsyncDeleteREssourceFolderAuto
                LibraryAction.Delete(ListRef)
            Next

            Common.GlobalConfiguration.WorkingSystem.ExecuteListAction(LibraryAction.ListAction)
            Common.AsyncDeleteRessourceAuto.Clear()

            FrmMain.CtldXSiteMap.Clear()
            OELog.Close()

            FrmAdmin.Dispose()

            '-- Regarde si il y a une FrmPageView de Welcome
            Dim FrmPageViewFind As Boolean = False
            ' MdiChildren returns an array, so disposing page views inside the loop does not
            ' disturb the enumeration.
            For Each child As Form In FrmMain.MdiChildren
                If child.GetType IsNot GetType(FrmPageView) Then Continue For
                Dim PageView As FrmPageView = CType(child, FrmPageView)
                ' A welcome page view is kept only when the application is not closing; every
                ' other page view, and all of them on application close, is disposed.
                If AppClose = False AndAlso PageView.Url = ExternalUrl.OELibraryWelcomePage Then
                    FrmPageViewFind = True
                Else
                    PageView.Dispose()
                End If
            Next

            '-- Si la pageWelcome n'est pas active la poser dans la mdi
            If FrmPageViewFind = False AndAlso AppClose = False Then
                Dim FrmPageView As New FrmPageView(ExternalUrl.OELibraryWelcomePage, False)
                FrmPageView.MdiParent = FrmMain
                FrmPageView.Show()
            End If

            ' The config is disposed last because the steps above still read LocalRootPath and
            ' WorkingSystem from it.
            Common.GlobalConfiguration.Dispose()
            Common.GlobalConfiguration = Nothing
            Picture.CloseAllBitmap()
            Frm.WaitClose()
            Return True
        End Function

        Friend Shared Sub Delete()

        End Sub

        Friend Shared Sub Duplicate()

        End Sub


        ''' <summary>
        ''' Copies the application's SiteSync folder tree into the site's local folder. A SoloWork
        ''' site uses its work connection, and a TeamWork site uses the local connection of its
        ''' TeamWork system.
        ''' </summary>
        Friend Shared Sub InstallSiteSync(ByVal TempGlobalConfig As Config.GlobalConfig, ByVal ForceUpdate As Boolean)
            Dim AppSiteSyncPath As String = Path.CombinePath(Path.GetStructurePath(Enu.StructureType.Application, "", ""), _
                                                                "SiteSync", "\"c)
            Dim AppSiteSyncConn As New LocalConnection(ConnectionUsage.Work, AppSiteSyncPath)

            Dim ListSynchroFile As New List(Of String)

            '-- Dossier de en cours d'utilisation
            Dim SiteConn As LocalConnection
            If TempGlobalConfig.WorkType = Config.WorkType.SoloWork Then
                SiteConn = DirectCast(TempGlobalConfig.WorkingSystem.WorkConnection, LocalConnection)
            Else
                SiteConn = DirectCast(TempGlobalConfig.WorkingSystem, WorkingSystem.TeamWork).LocalConnection
            End If

            '-- Recuperation du SiteSync (dossier système de l'appli)
            Dim ReferenceSiteMap As FilesMap = AppSiteSyncConn.GetListElement("", "", True, True)
            ' If the SiteSync folder cannot be listed, an error is shown and nothing in the site
            ' is changed.
            If ReferenceSiteMap Is Nothing Then
                oError.ShowUserError("00 0 1 00", "", "", "")
                Exit Sub
            End If

            '-- Suppression de la paletteColor (= fichier seulement)
            Dim StyleFile As String = Tools.Path.GetStructurePath(Enu.StructureType.PaletteFile, TempGlobalConfig.LocalRootPath, "")
            Dim StyleFileExist As OESuccess = OEIO.File.Exists(StyleFile, True, True)
            ' On a forced update with an existing palette file, the palette entry is removed from
            ' the reference map, so the site keeps its own palette instead of having it
            ' overwritten.
            If ForceUpdate = True AndAlso StyleFileExist = OESuccess.Yes Then
                Dim StyleRef As SiteMap.FilesMap = ReferenceSiteMap.ElementAt(Tools.Path.GetStructurePath(Enu.StructureType.PaletteFile, "", ""))
                If StyleRef IsNot Nothing Then ReferenceSiteMap.DelElementInList(StyleRef, False)
            End If

            '-- Récupération de la liste des Synchros
            WebSite.InstallSiteSyncList(SiteConn, ReferenceSiteMap, ListSynchroFile, ForceUpdate)

            '-- Création de la nouvelle liste
            For Each item As String In ListSynchroFile
                ' Folder paths are added to the list before their contents, so each folder is
                ' created before any file inside it is transferred.
                If Path.IsDirectory(item) = True Then
                    SiteConn.Create(item)
                Else
                    ' Each file is transferred from the SiteSync folder under the same relative
                    ' path into the site connection.
                    SiteConn.MoveElement(item, Path.CombinePath(AppSiteSyncPath, item, "\"c), BrilavikConnection.ActionDirection.ToDistantConnection, False, False, False, False)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Walks the reference map depth-first: each subfolder path is added and recursed into,
        ''' then the files of the current folder are checked. A file is added when it is missing in
        ''' the site, when ForceUpdate is True, or when the reference copy is newer; an existing
        ''' site copy is deleted first.
        ''' </summary>
        Private Shared Sub InstallSiteSyncList(ByVal SiteConn As LocalConnection, _
                                               ByVal FileMap As FilesMap, _
                                               ByVal ListSynchroFile As List(Of String), _
                                               ByVal ForceUpdate As Boolean)
            For Each infoMap As FilesMap In FileMap.CollFolder
                ListSynchroFile.Add(infoMap.FilePath)
                InstallSiteSyncList(SiteConn, infoMap, ListSynchroFile, ForceUpdate)
            Next

            For Each infoMap As FilesMap In FileMap.CollFile
                ' Le fichier temporaire (NullFile) ne sera pas copié 
                If String.Equals(infoMap.FileName, "0") = True AndAlso String.Equals(infoMap.Extension, ".null") = True Then
                    Continue For
                End If

                Dim TmpFile As New OEIO.FileInfo(Path.CombinePath(SiteConn.ConnectionPath, infoMap.FilePath, "\"c), True, True)
                ' A file that is not valid at the site path counts as missing and is always added.
                If TmpFile.IsValide <> OESuccess.Yes Then
                    ListSynchroFile.Add(infoMap.FilePath)
                Else
                    Dim SiteTmpFile As New OEIO.FileInfo(infoMap.FullFilePath, True, True)
                    ' La date du fichier ne correspond pas on supprime le fichier
                    If ForceUpdate = False AndAlso SiteTmpFile.LastWriteTime(True, True) <= TmpFile.LastWriteTime(True, True) Then
                        Continue For
                    End If

                    Dim TmpDistantClientPath As String = Path.CombinePath(SiteConn.ConnectionPath, infoMap.FilePath, "\"c)
                    If OEIO.File.Exists(TmpDistantClientPath, True, True) = OESuccess.Yes Then
                        ' If the deletion fails, an error is shown but the path is still added to
                        ' the list.
                        If OEIO.File.Delete(TmpDistantClientPath, False, True) <> OESuccess.Yes Then
                            oError.ShowUserError("01 2 0 34", infoMap.FilePath, "", "")
                        End If
                    End If

                    ListSynchroFile.Add(infoMap.FilePath)

                End If

            Next
        End Sub

    End Class

End Namespace
