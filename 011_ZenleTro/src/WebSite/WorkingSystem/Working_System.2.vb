Imports ZenleTro.Modules
Imports ZenleTro.Tools
Imports ZenleTro.WebElement

Namespace WebSite.WorkingSystem


#Region " Classe Working_System "

    ''' <summary>
    ''' Class decrivant le système de travail d'un projet
    ''' </summary>
    ''' <remarks></remarks>
    Friend MustInherit Class Working_System
        Implements IDisposable

#Region " PARTIE PRIVEE "

#Region " Declaration des variables "

        ''' <summary>Connexion au site en ligne</summary>
        Private _OnlineConnection As Connection.BrilavikConnection

        ''' <summary>Connexion au site en travail </summary>
        Private _WorkConnection As Connection.BrilavikConnection

        ''' <summary>
        ''' Read and written through NbTry. Dispose resets it to 0.
        ''' </summary>
        Private _NbTry2 As Integer = 5

#End Region

#End Region

#Region " PARTIE GLOBALE "

#Region " DECLARATION DES FONCTIONS "

        ''' <summary>
        ''' Renomme une page
        ''' </summary>
        ''' <param name="FilePath">Repectif au dossier de travail (migNotation)</param>
        ''' <param name="NewFileName">Nouveau nom de la page => Account</param>
        ''' <param name="NewFilePath">Nouveau chemin de la page => pages/account</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <exemple> Utilisation ==> PageRename("pages/account","account","pages/account")</exemple>
        Friend MustOverride Function PageRename(ByVal FilePath As String, ByVal NewFileName As String, ByVal NewFilePath As String) As Boolean

        ''' <summary>
        ''' Supprime une page de travail
        ''' </summary>
        ''' <param name="OldFilePath">Repertoire respectif au dossier de travail</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend MustOverride Function PageDelete(ByVal OldFilePath As String, ByVal Size As String) As Boolean

        ''' <summary>
        ''' Supprime une page de la connexion locale.
        ''' </summary>
        ''' <param name="DataPagePath">Repertoire respectif au dossier de travail</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend MustOverride Function PageLocalDelete(ByVal DataPagePath As String) As OESuccess

        ''' <summary>
        ''' deplace une page
        ''' </summary>
        ''' <returns>False=operation impossible</returns>
        ''' <remarks></remarks>
        Friend MustOverride Function PageMove(ByVal OriginPath As String, ByVal DestinationPath As String, Optional ByVal CanReplace As Boolean = True) As Boolean

        ''' <summary>
        ''' test si une page existe
        ''' </summary>
        ''' <returns>False=operation impossible </returns>
        ''' <remarks></remarks>
        Friend MustOverride Function PageExist(ByVal DataPagePath As String) As Boolean

        ''' <summary>
        ''' renomme un dossier
        ''' </summary>
        ''' <param name="FolderPath">chemin du dossier</param>
        ''' <param name="NewFolderPath">nouveau nom du dossier</param>
        ''' <remarks></remarks>
        Friend MustOverride Function FolderRename(ByVal FolderPath As String, ByVal NewFolderPath As String) As Boolean

        ''' <summary>
        ''' crée un dossier
        ''' </summary>
        ''' <param name="FolderName"></param>
        ''' <param name="SourceFolder"></param>
        ''' <remarks></remarks>
        Friend MustOverride Function FolderCreate(ByVal FolderName As String, ByVal SourceFolder As String) As Boolean

        ''' <summary></summary>
        ''' <remarks></remarks>
        Friend MustOverride Function FolderCreateLocal(ByVal FolderPath As String) As Boolean

        ''' <summary>
        ''' supprime un dossier
        ''' </summary>
        ''' <param name="FolderPath">chemin du dossier à supprimer</param>
        ''' <remarks></remarks>
        Friend MustOverride Function FolderDelete(ByVal FolderPath As String, ByVal Size As String) As Boolean

        ''' <summary>
        ''' deplace le dossier
        ''' </summary>
        ''' <param name="OriginPath">chemin du dossier de depart</param>
        ''' <param name="DestinationPath">nouveaau chemin pour le dossier</param>
        ''' <remarks></remarks>
        Friend MustOverride Function FolderMove(ByVal OriginPath As String, ByVal DestinationPath As String) As Boolean

        ''' <summary>
        ''' Renvoie la carte du site
        ''' </summary>
        ''' <returns>Arbre de la totalité des dossiers/fichiers</returns>
        ''' <remarks></remarks>
        Friend MustOverride Function GetSiteMaps() As SiteMap.FilesMap

#Region "Favicon"

        Friend MustOverride Sub AddFavicon(ByVal OriginPath As String, ByVal destinationName As String)

        Friend MustOverride Sub RemoveFavicon(ByVal Path As String)

#End Region

        Friend MustOverride Function GetProjectThumbnail() As String

        ''' <summary>
        ''' Synocronise le dossier templates
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend MustOverride Function SyncroTemplate(Optional ByRef LinksMap As LinksManager.LinksMap = Nothing) As Boolean


#Region " Lock "

        ''' <summary>Vérronu</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend MustOverride Function LockProject() As Boolean

#End Region

#Region "Sauvegarde"

        Friend MustOverride Sub HtmClean(ByVal CodesLanguage As List(Of String))

        ''' <summary>
        ''' Duplique un dossier ou une page
        ''' </summary>
        ''' <param name="sourcePath">Path du dossier ou de la page à dupliquer</param>
        ''' <param name="DestinationPath">destination</param>
        ''' <remarks>Voir fonction éponyme vitrtuelle</remarks>
        Friend MustOverride Function Duplicate(ByVal sourcePath As String, ByVal DestinationPath As String) As Boolean

#End Region

#Region " Ressource / GetListElement "

        ''' <summary>
        ''' Retourne la liste des ressources d'un dossier
        ''' </summary>
        ''' <param name="FolderParentPath">Dossier où lister les ressources</param>
        ''' <returns>SiteMap.FilesMap</returns>
        ''' <remarks></remarks>
        Friend MustOverride Function RessourceListAndSynchro(ByVal FolderParentPath As String, Optional ByVal SearchPattern As String = "") As SiteMap.FilesMap

        ''' <summary>
        ''' Retourne la liste des ressources d'un dossier
        ''' </summary>
        ''' <param name="FolderParentPath">Dossier où lister les ressources</param>
        ''' <returns>SiteMap.FilesMap</returns>
        ''' <remarks></remarks>
        Friend MustOverride Function RessourceListing(ByVal FolderParentPath As String, Optional ByVal SearchPattern As String = "") As SiteMap.FilesMap

        ''' <summary>
        ''' Supprime une ressource du projet, de la map ressource 
        ''' </summary>
        ''' <param name="ElementPath">Chemin de l'element a supprimer</param>
        ''' <returns>True en cas de succes</returns>
        ''' <remarks></remarks>
        Friend MustOverride Function RessourceDelete(ByVal ElementPath As String) As Boolean


        ''' <summary>
        ''' Ajoute une fichier ressource sans resize a la map et le copie dans le dossier de la 
        ''' page correspondant
        ''' </summary>
        ''' <param name="SourcePath">Chemin du dossier source</param>
        ''' <param name="DestinationPath">Chemin source du fichier a ajouter</param>
        ''' <returns>True en cas de succes</returns>
        ''' <remarks>Ajoute un Lien dans la linkMap de la page source s'il ne l'a contient pas deja</remarks>
        Friend MustOverride Function RessourceAdd(ByVal SourcePath As String, ByVal DestinationPath As String, Optional ByVal Auto As Boolean = False) As LinksManager.LinkAction.EnuTypeAction

        Friend MustOverride Function RessourceRename(ByVal OldPath As String, ByVal newPath As String, ByVal Asynchrone As Boolean) As Boolean

        Friend MustOverride Sub RessourceImport(ByVal WebPagePath As String, ByRef LinkMap As LinksManager.LinksMap)

#End Region

#Region " Connection "

        Friend MustOverride Function GetLocalConnection() As Connection.BrilavikConnection

#End Region

#Region "Template"

        Friend MustOverride Function GetTemplatesList() As String()

#End Region

#Region " Mise en ligne "

        Friend MustOverride Function CompleteUpload(ByVal ListPath As List(Of String)) As Boolean

        Friend MustOverride Function LightUpload(ByVal ListPath As List(Of String)) As Boolean

#End Region

#End Region

#End Region

#Region " PARTIE PUBLIC "

#Region " Function defini dans classe de base "

        ''' <summary>
        ''' Trouve l'eventuelle miniature du projet
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function BaseGetProjectThumbnail(ByVal Local_Connection As Connection.BrilavikConnection) As String

            'Fait un content pour éviter les erreur a travers tout le code
            Dim LinksMapConn As New LinksManager.LinksMapConnection(False)
            ' If the links map cannot be loaded, there is no thumbnail.
            If LinksMapConn.LinksMap Is Nothing Then Return Nothing

            ' The project thumbnail file is named after the serial of the default page, followed
            ' by ".jpg".
            Dim ThumbnailName_Default As String = LinksMapConn.LinksMap.GetSerialFromDataPagePath(Tools.Common.GlobalConfiguration.DefaultFileName) & ".jpg"
            If ThumbnailName_Default Is Nothing Then Return Nothing

            Dim ThumbnailPath_Default As String = ZenleTro.Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.Thumbnail, "", ThumbnailName_Default)

            ' The default page's thumbnail is preferred. The path returned is absolute, under the
            ' local root, joined with "/".
            If Local_Connection.Exist(ThumbnailPath_Default) = OESuccess.Yes Then
                Return Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, ThumbnailPath_Default, "/"c)
            End If

            'Si le thumb de la page par default n'existait pas on en trouve un autre

            For Each LinksPage As LinksManager.LinksPage In LinksMapConn.LinksMap.LinksPages.Values

                ' Otherwise the first page whose thumbnail exists is used, in the order the links
                ' map enumerates its pages.
                Dim ThumbnailPath As String = ZenleTro.Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.Thumbnail, "", LinksPage.Serial & ".jpg")

                If Local_Connection.Exist(ThumbnailPath) = OESuccess.Yes Then
                    Return Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, ThumbnailPath, "/"c)
                End If
            Next


            ' Nothing when no page has a thumbnail.
            Return Nothing

        End Function


        ''' <summary>
        ''' The update marker moves by deleting the old one and writing a new one that holds the
        ''' current short date.
        ''' </summary>
        Friend Sub UpdateFolder(ByVal OriginPath As String, ByVal DestinationPath As String)
            Dim OldFilePath As String = ZenleTro.Tools.File.UpdateFilePath(OriginPath)
            Dim NewFilePath As String = ZenleTro.Tools.File.UpdateFilePath(DestinationPath)

            WorkConnection.Delete(OldFilePath)
            WorkConnection.WriteFile(NewFilePath, Now.ToShortDateString)
        End Sub


        Friend Function MovePage(ByVal OriginPath As String, ByVal DestinationPath As String, ByVal ParentOriginPath As String, ByVal ParentDestinationPath As String) As Boolean

            ' MoveElement returns the paths that failed. Any failure returns False before the
            ' update marker is touched.
            If WorkConnection.MoveElement(OriginPath, DestinationPath, Connection.BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, False).Count <> 0 Then
                Return False
            End If

            'deplace le fichier update
            Dim OldFilePath As String = ZenleTro.Tools.File.UpdateFilePath(OriginPath)
            Dim NewFilePath As String = ZenleTro.Tools.File.UpdateFilePath(DestinationPath)

            ' The update marker moves only if one exists. Its result is not checked, so the page
            ' move alone decides the return value.
            If WorkConnection.Exist(OldFilePath) Then
                WorkConnection.MoveElement(OldFilePath, NewFilePath, Connection.BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, False)
            End If

            Return True

        End Function

        ''' <summary>
        ''' Supprime un dossier de travail
        ''' </summary>
        ''' <param name="FolderPath">Repectif au dossier de travail</param>
        ''' <returns></returns>
        ''' <remarks>Gere ses pages filles, la mise à jour du linkmap</remarks>
        Friend Function BaseDeleteFolder(ByVal FolderPath As String, ByVal Size As String) As Boolean

            ' An empty path is refused without showing anything to the user.
            If String.IsNullOrEmpty(FolderPath) Then Return False

            Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0031)

            ' A folder that is already gone counts as deleted, so True lets the caller carry on.
            If Not WorkConnection.Exist(FolderPath) Then
                ModMsgBox.OEMsgBox("Le dossier que vous voulez supprimer d'existe plus dans le projet. Actualisez votre explorateur de projet", Modules.ModMsgBox.MsgBoxType.Info, "Suppression impossible")
                Return True
            End If

            ' DeletedFolderPath stays empty unless an older bin copy of this folder was deleted
            ' above. It is passed on so the links map can drop that copy.
            Dim DeletedFolderPath As String = String.Empty

            'les deux variables ci dessous sont utilisé comme reference et ecrite par ses fonction
            Dim newLinkMap As New Dictionary(Of String, String)
            Dim NewDatapagePathDico As New Dictionary(Of String, String)


            'creation/maj de la corbeille
            Dim GarbageConfig As Config.Garbage.Garbage = Nothing
            Dim GarbageConn As New Config.Garbage.GarbageConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
            GarbageConfig = GarbageConn.Open
            If GarbageConfig Is Nothing Then GarbageConfig = New Config.Garbage.Garbage

            'Supprime un fichier dans la corbeille s"il existait deja dedans
            Dim GarbageElement As Config.Garbage.GarbageElement = GarbageConfig.GetElementByOldPath(FolderPath)
            ' Only one recycle bin entry is kept per original path. An earlier entry for the same
            ' folder is removed, and its stored content deleted, before the new one is added.
            If GarbageElement IsNot Nothing Then

                GarbageConfig.Remove(GarbageElement.IdentifiantName)

                DeletedFolderPath = Tools.Path.CombinePath(Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.Garbage, "", ""), GarbageElement.FullName, "/")

                ' This aborts before anything moves. The bin config has been changed only in
                ' memory and is never saved, so the file on disk keeps the old entry.
                If WorkConnection.Delete(DeletedFolderPath) <> OESuccess.Yes Then
                    OError.ShowUserError("01 3 0 22", FolderPath, "", "")
                    Return False
                End If

            End If

            ' Garbage.Add returns the name the folder takes inside the bin. The folder's new path
            ' is the bin path joined with that name by "/".
            Dim NewName As String = GarbageConfig.Add(FolderPath, Size)
            Dim NewupdatePath As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.Garbage, "", ""), NewName, "/")

            ''creation du filesmap
            Dim FolderMap As SiteMap.FilesMap = WorkConnection.GetListElement(FolderPath, "", True, False)


            'deplace le dossier dans la corbeille
            Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0032)
            ' If the move fails the bin config is not saved, so no entry points to content that
            ' never reached the bin.
            If WorkConnection.MoveElement(FolderPath, NewupdatePath, Connection.BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, True).Count <> 0 Then
                OError.ShowUserError("01 3 0 12", "", "", "")
                Return False
            End If

            'Sauvegarde le fichier de la corbeille modifié
            GarbageConn.GarbageConfig = GarbageConfig
            ' The bin config is saved only once the folder is really in the bin.
            GarbageConn.Save()

            ' Maps the original folder path to its place in the bin for the links map update.
            NewDatapagePathDico.Add(FolderPath, NewupdatePath)

            'fais la map et supprime le link map du dossier
            WebSite.UIAction.LinksMap.Add_MAJLinkMapAction(newLinkMap, NewDatapagePathDico, FolderMap, FolderPath, NewupdatePath)
            Dim listAction As List(Of LinksManager.LinkAction) = WebSite.UIAction.LinksMap.DeleteFolder_and_RenameFolder(DeletedFolderPath, newLinkMap, NewDatapagePathDico)
            If listAction IsNot Nothing Then ExecuteListAction(listAction)

            Return True

        End Function

        ''' <summary>
        ''' Supprime une page de travail
        ''' </summary>
        ''' <param name="OldFilePath">Repectif au dossier de travail</param>
        ''' <returns></returns>
        ''' <remarks>Gere la corbeille et supprime les dependance de la page.</remarks>
        Friend Function BaseDeletePage(ByVal OldFilePath As String, ByVal Size As String) As Boolean

            Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0031)

            ' A page that is already gone counts as deleted, and True is returned.
            If Not WorkConnection.Exist(OldFilePath) Then
                ModMsgBox.OEMsgBox("La page que vous voulez supprimer d'existe plus dans le projet. Actualisez votre explorateur de projet", Modules.ModMsgBox.MsgBoxType.Info, "Suppression impossible")
                Return True
            End If

            Dim DeletedFolderPath As String = String.Empty

            'creation/maj de la corbeille
            Dim Garbage As Config.Garbage.Garbage = Nothing
            Dim GarbageConn As New Config.Garbage.GarbageConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
            Garbage = GarbageConn.Open()

            If Garbage Is Nothing Then Garbage = New Config.Garbage.Garbage

            'Supprime un fichier dans la corbeille s"il existait deja dedans
            'Attention c'est ici qu'on prend le risque qu'un dossier soit ecraser par un autre du même nom
            Dim GarbageElement As Config.Garbage.GarbageElement = Garbage.GetElementByOldPath(OldFilePath)
            Dim DeletedFilePath As String = String.Empty

            If GarbageElement IsNot Nothing Then

                Garbage.Remove(GarbageElement.IdentifiantName)
                DeletedFilePath = Tools.Path.CombinePath(Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.Garbage, "", ""), GarbageElement.FullName, "/")

                If WorkConnection.Delete(DeletedFilePath) <> OESuccess.Yes Then
                    OError.ShowUserError("01 3 0 22", OldFilePath, "", "")
                    Return False
                End If

            End If

            Dim NewName As String = Garbage.Add(OldFilePath, Size)
            ' Unlike a folder, a page in the bin keeps the file extension of its original path
            ' after the generated name.
            Dim NewupdatePath As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.Garbage, "", ""), NewName, "/") & Tools.Path.GetFileExtention(OldFilePath)

            'deplace le fichier dans la corbeille
            Call Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0032)
            ' If the move fails, the bin config is not saved and the page stays where it was.
            If WorkConnection.MoveElement(OldFilePath, NewupdatePath, Connection.BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, False).Count <> 0 Then
                OError.ShowUserError("01 3 0 12", "", "", "")
                Return False
            End If

            GarbageConn.GarbageConfig = Garbage
            GarbageConn.Save()


            'fais la map et supprime le link map du dossier
            Dim ListAction As List(Of LinksManager.LinkAction) = WebSite.UIAction.LinksMap.DeletePage_and_RenamePage(DeletedFilePath, OldFilePath, NewupdatePath)
            If ListAction IsNot Nothing Then ExecuteListAction(ListAction)

            ' The page's update marker is not taken into the bin. It is deleted at the old
            ' location, and the result is not checked.
            Dim OldFileUpdatePath As String = ZenleTro.Tools.File.UpdateFilePath(OldFilePath)
            WorkConnection.Delete(OldFileUpdatePath)

            Return True

        End Function

        ''' <summary>
        ''' Mais à jour les pages après dupliquation
        ''' </summary>
        ''' <param name="LocalConnection">Connexion au dossier tempon</param>
        ''' <param name="DestinationPath">Destination des nouveaux fichiers</param>
        ''' <remarks>Dans UpdatePageAfterDuplicate(MapLocale, DestinationPath)</remarks>
        Friend Sub UpdatePageAfterDuplicate(ByVal BlockLinksMap As Boolean, ByVal LocalConnection As Connection.LocalConnection, ByVal DestinationPath As String)

            'Met a jour les pages
            Dim LinkMapConn As New LinksManager.LinksMapConnection(BlockLinksMap)
            ' BlockLinksMap is passed through to the connection. If the map cannot be opened,
            ' nothing is updated.
            If LinkMapConn.LinksMap Is Nothing Then Exit Sub

            If ZenleTro.Tools.Path.IsDirectory(DestinationPath) Then 'Dossier

                'Met à jour les serieal 
                Dim FolderMap As SiteMap.FilesMap = LocalConnection.GetListElement(DestinationPath, "", True, False)
                Tools.Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0010, FolderMap.FilePath))

                LinkMapConn.LinksMap.AddFolder(FolderMap.FilePath)

                UpdatePageAfterDuplicate(FolderMap, LinkMapConn.LinksMap)

            Else  'fichier simple

                Tools.Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0011, DestinationPath))

                ' Only main files (pages) get a new serial. Other files go straight to the links
                ' map save.
                If ZenleTro.Tools.File.IsMainfile(ZenleTro.Tools.Path.GetFileExtention(DestinationPath)) Then 'Pages

                    Dim PageConn As WebElement.PageConn = PageOpen(DestinationPath)
                    ' A duplicate gets a new serial, and its LinksPage is given the same one, so
                    ' the copy does not share the source's identity.
                    PageConn.Page.NewSerial()
                    PageConn.Page.LinksPage.SetNewSerial(PageConn.Page.Serial)


                    ' Every element of the page is re-bound to the page carrying the new serial.
                    For Each element As WebElement.Elements.ElementBase In PageConn.Page.AllElementsCache(False)
                        element.UpdatePage(PageConn.Page, True)
                    Next

                    'Met à jour le LinksMap
                    Dim LinksPage_OldSerial As LinksManager.LinksPage = LinkMapConn.LinksMap.FindLinksPage(PageConn.Page.DataPagePath)
                    If LinksPage_OldSerial IsNot Nothing Then
                        LinkMapConn.LinksMap.ReplaceLinksPage(LinksPage_OldSerial, PageConn.Page.LinksPage)
                    Else
                        LinkMapConn.LinksMap.LinksPages.Add(PageConn.DataPagePath.ToLower, PageConn.Page.LinksPage)
                    End If

                    ' The page is saved without a links map update. The map is saved once for both
                    ' branches at the end.
                    PageSave(PageConn, True, False, False)

                End If

            End If

            Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0115)
            LinkMapConn.SaveLinksMap()

        End Sub

        Private Sub UpdatePageAfterDuplicate(ByRef Folder As SiteMap.FilesMap, ByRef linksMap As LinksManager.LinksMap)

        End Sub

        ''' <summary>
        ''' The update marker is deleted first, whether or not it exists. The return value reflects
        ''' only the element itself.
        ''' </summary>
        Friend Function DeleteElementRessource(ByVal elementPath As String, ByVal Connection As Connection.BrilavikConnection) As Boolean

            'si il existe supprime le fichier update
            Connection.Delete(Tools.File.UpdateFilePath(elementPath))

            If Connection.Delete(elementPath) = OESuccess.Yes Then Return True

            Return False

        End Function

#End Region

#Region "Upload"

        ''' <summary>
        ''' Template outputs include no ".htm", unlike UploadFileExtension.
        ''' </summary>
        Friend Function UploadTemplateExtension() As List(Of String)

            Dim extentionList As New List(Of String)

            extentionList.Add(".css")
            extentionList.Add(".js")
            extentionList.Add(".php")

            Return extentionList

        End Function

        ''' <summary>
        ''' With WithLanguage, each active non-default language adds ".&lt;code&gt;.htm", so code
        ''' "EN" gives ".en.htm". The default language uses plain ".htm".
        ''' </summary>
        Friend Function UploadFileExtension(ByVal WithLanguage As Boolean) As List(Of String)

            Dim extentionList As New List(Of String)

            extentionList.Add(".css")
            extentionList.Add(".htm")
            extentionList.Add(".js")
            extentionList.Add(".php")

            If WithLanguage Then
                For Each language As Config.Language In Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage
                    If language.DefaultLanguage Then Continue For
                    extentionList.Add("." & language.Code.ToLower & ".htm")
                Next
            End If

            Return extentionList

        End Function

        ''' <summary>
        ''' Indique si le path respecte le format d'une extern link
        ''' </summary>
        ''' <param name="LinkPath"></param>
        ''' <param name="linkType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function IsExternLink(ByVal LinkPath As String, ByVal linkType As LinksManager.Link.EnuLinkType) As Boolean

            ' Only FreeUrl links count as external. LinkPath is not examined.
            If linkType = LinksManager.Link.EnuLinkType.FreeUrl Then Return True

            Return False

        End Function

        ''' <summary>
        ''' Each folder and file is mirrored under "Backup/": "templates/a.css" becomes
        ''' "Backup/templates/a.css". Without withRecursiv, subfolders are listed but not entered.
        ''' </summary>
        Private Sub UploadSaveFolder(ByRef FileUploadList As List(Of SiteMap.InfoFile), ByRef FolderUploadList As List(Of SiteMap.InfoFile), ByVal FolderMap As SiteMap.FilesMap, ByVal withRecursiv As Boolean)

            If FolderMap Is Nothing Then Exit Sub

            For Each Folder As SiteMap.FilesMap In FolderMap.CollFolder
                FolderUploadList.Add(New SiteMap.InfoFile(Tools.Path.CombinePath("Backup", Folder.FilePath, "/"), Folder.FullFilePath, Folder.Size))

                If withRecursiv Then UploadSaveFolder(FileUploadList, FolderUploadList, Folder, True)
            Next

            For Each File As SiteMap.FilesMap In FolderMap.CollFile
                FileUploadList.Add(New SiteMap.InfoFile(Tools.Path.CombinePath("Backup", File.FilePath, "/"), File.FullFilePath, File.Size, False))
            Next

        End Sub

        ''' <summary>
        ''' Met en ligne les elements que l'ont vas mettre en ligne avant nettoyage. 
        ''' les elements sont deposé en local dans un repertoir distinct du projet. 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function UploadAndClean(ByRef FileUploadList As List(Of SiteMap.InfoFile), ByRef FolderUploadList As List(Of SiteMap.InfoFile), ByRef UpdateList As List(Of String), ByRef NewUploadAllFileList As ConfigSite.UploadAllFileList, ByRef ElementDeleteList As List(Of String)) As Boolean

            ' The backup entries are listed only when Upload_Save is set.
            If Tools.Common.Upload_Save Then

                Tools.Frm.WaitSetText2("Préparation de la mise en ligne - traitement de la sauvegarde")

                ' Common and templatesControls are backed up only on complete uploads. Common is
                ' taken one level deep, and the templates folder recursively.
                Select Case Tools.Common.Upload_CurrentType

                    Case Tools.Enu.TypeUpload.CompleteSite, Tools.Enu.TypeUpload.CompleteSiteWithoutRessource

                        Dim CommonMap As SiteMap.FilesMap = WorkConnection.GetListElement(Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.Common, "", ""), "", True, True)
                        Dim TemplateMap As SiteMap.FilesMap = WorkConnection.GetListElement(Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.templatesControls, "", ""), "", True, True)

                        UploadSaveFolder(FileUploadList, FolderUploadList, CommonMap, False)
                        UploadSaveFolder(FileUploadList, FolderUploadList, TemplateMap, True)

                End Select

                'ajoute les fichier ope
                Dim DirInfo_Local As New OEIO.DirectoryInfo(Tools.Common.GlobalConfiguration.LocalRootPath, True, True)

                ' If the project root cannot be read, the ".ope" access files are left out of the
                ' backup and the upload continues.
                If DirInfo_Local.IsValide <> OESuccess.Yes Then
                    Modules.ModMsgBox.OEMsgBox("hum... on a un petit souci, le fichier d'accès du projet (d'extention .ope) n'est pas accessible et ne pourra donc pas être sauvegardé en ligne.", Modules.ModMsgBox.MsgBoxType.Err, "")
                Else
                    For Each fileInfo As OEIO.FileInfo In DirInfo_Local.GetFiles("*.ope", System.IO.SearchOption.TopDirectoryOnly, True, True, False)
                        FileUploadList.Add(New SiteMap.InfoFile(Tools.Path.CombinePath("Backup", fileInfo.Name(True, True), "/"), fileInfo.FullName(True, True), fileInfo.Length(True, True)))
                    Next
                End If

            End If

            'met a jour la nouvelle liste qui sera sauvegardé dans le fichier UAFL( contient la liste de tous les fichier du projet qui sont en ligne ainsi que leur caracteristique (taille fichier pour l'instant)) fait a cause du lock client.
            NewUploadAllFileListAddRange(NewUploadAllFileList, FileUploadList)

            'ajout de la liste des dossiers
            NewUploadAllFolderListAddRange(NewUploadAllFileList, FolderUploadList)

            OELog.Write("Listing terminé :" & vbNewLine, OELog.EnuLogType.Upload)

            Dim tempDirConn As New Connection.LocalConnection(Config.ConnectionUsage.Work, Tools.Common.Upload_TempDirectoryPath)

            Dim failFileList As New List(Of String)

            For Each folderInfo As SiteMap.InfoFile In FolderUploadList

                ' Folders are created in the temporary directory before any file is moved in, so
                ' every destination folder already exists.
                tempDirConn.Create(folderInfo.RelativePath)
                OELog.Write("* " & folderInfo.RelativePath & "-- -- --" & ("Folder create"), OELog.EnuLogType.Upload)
            Next

            'ecriture dans le log des différents fichier a mettre en ligne
            For Each FileInfo As SiteMap.InfoFile In FileUploadList
                OELog.Write("* " & FileInfo.RelativePath & "-- -- --" & FileInfo.Size, OELog.EnuLogType.Upload)
            Next

            'deplace la liste failFileList = uploadList-OpeFile
            Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0116)
            ' The returned list holds the paths that could not be moved. An empty list means every
            ' file was staged.
            failFileList = tempDirConn.MoveElement(FileUploadList, Connection.BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, False)

            ' A non-zero Count converts to True.
            If failFileList.Count Then

                Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0152)

                For Each fileinfo As String In failFileList
                    ' A file that failed to transfer keeps its update marker: removing it from
                    ' UpdateList keeps it out of CleanFileUpdate, so the file still counts as
                    ' changed at the next upload.
                    UpdateList.Remove(Tools.File.UpdateFilePath(fileinfo))

                    Dim oldExtention As String = Tools.Path.GetFileExtention(fileinfo)
                    ' The ".dat.upd" form of the marker is removed from UpdateList too. If
                    ' GetFileExtention returns ".htm", then "pages/a.htm" becomes
                    ' "pages/a.dat.upd".
                    fileinfo = fileinfo.Replace(oldExtention, ".dat.upd")
                    UpdateList.Remove(fileinfo)

                    ' Dropping the failed path from the new upload list keeps it from being
                    ' recorded as online when the list file is saved.
                    NewUploadAllFileList.Remove(fileinfo)

                Next

                ' Only the markers of files that transferred are still in UpdateList at this
                ' point, so only those are cleaned.
                SiteCleaning.CleanFileUpdate(UpdateList)

                'renvoie une erreur
                Dim message As String = String.Empty
                Dim counterFile As Integer = 1

                For Each file As String In failFileList

                    ' The message lists at most 10 files. With 12 failures it shows 10 names and
                    ' then "...". With exactly 10 there is no "...".
                    If counterFile > 10 Then
                        message &= vbNewLine & "..."
                        Exit For
                    End If

                    message &= vbNewLine & file
                    counterFile += 1

                Next


                OELog.Write("******* Erreur! fichier non transféré :", OELog.EnuLogType.Upload)

                For Each element As String In failFileList
                    OELog.Write("  -> " & element & vbNewLine, OELog.EnuLogType.Upload)
                Next
                OELog.Write(vbNewLine & "--------------------------------Phase 1 Terminé--------------------------------" & vbNewLine, OELog.EnuLogType.Upload)

                ' After reporting the failures, the server phase still runs for the files that did
                ' go through, but the method returns False.
                OError.ShowUserError("01 2 4 05", message, "", "")

                'On continue quand meme j'imagine
                UploadAndClean(FileUploadList, NewUploadAllFileList, ElementDeleteList)

                Return False

            End If

            Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0153)
            SiteCleaning.CleanFileUpdate(UpdateList)

            UploadAndClean(FileUploadList, NewUploadAllFileList, ElementDeleteList)

            OELog.Write(vbNewLine & "--------------------------------Phase 1 Terminé--------------------------------" & vbNewLine, OELog.EnuLogType.Upload)

            ' The wait window is closed only on the success path.
            Tools.Frm.WaitClose()
            Return True

        End Function

        Private Sub UploadAndClean(ByRef uploadFile As List(Of SiteMap.InfoFile), ByRef NewUploadAllFileList As ConfigSite.UploadAllFileList, ByRef ElementDeleteList As List(Of String))

            ' Local folder copy mode opens the temporary folder in the shell and stops. Nothing is
            ' sent, and CleanServerFolder is not run, so the upload list file is not saved.
            If Tools.Common.Upload_CurrentType = ZenleTro.Tools.Enu.TypeUpload.LocalfolderCopy Then
                System.Diagnostics.Process.Start(Tools.Common.Upload_TempDirectoryPath)
                Exit Sub
            End If

            ' CleanServerFolder also saves the upload list file on every path it takes. The record
            ' of what is online is therefore written before the FTP transfer below runs.
            Dim CleanList As List(Of SiteMap.InfoFile) = CleanServerFolder(NewUploadAllFileList)
            If CleanList Is Nothing Then CleanList = New List(Of SiteMap.InfoFile)

            'debug 15/02/2012

            If uploadFile.Count = 0 AndAlso CleanList.Count Then

                'crée sitemap
                Dim linkMapConn As New LinksManager.LinksMapConnection(False)
                ' With no links map, an empty one is used so a sitemap file is still generated.
                If linkMapConn.LinksMap Is Nothing Then linkMapConn.LinksMap = New LinksManager.LinksMap
                SitemapXML.GenerateSiteMap(linkMapConn.LinksMap)

                'parce que je dois envoyer des fichiers...
                Dim tmpLocalConn As New Connection.LocalConnection(Config.ConnectionUsage.Work, Tools.Common.Upload_TempDirectoryPath)

                ' The sitemap and robots sitemap are added only if they exist under the local
                ' root. Their relative path is the structure path without the root.
                Dim fileI As OEIO.FileInfo = New OEIO.FileInfo(Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.SiteMap, Tools.Common.GlobalConfiguration.LocalRootPath, ""), True, True)

                If fileI.Exists(True, True) Then
                    uploadFile.Add(New SiteMap.InfoFile(Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.SiteMap, "", ""), fileI.FullName(True, True), fileI.Length(True, True), False, fileI.CreationTime(True, True), fileI.LastWriteTime(True, True)))
                End If

                fileI = New OEIO.FileInfo(Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.RobotSiteMap, Tools.Common.GlobalConfiguration.LocalRootPath, ""), True, True)

                If fileI.Exists(True, True) Then
                    uploadFile.Add(New SiteMap.InfoFile(Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.RobotSiteMap, "", ""), fileI.FullName(True, True), fileI.Length(True, True), False, fileI.CreationTime(True, True), fileI.LastWriteTime(True, True)))
                End If

                tmpLocalConn.MoveElement(uploadFile, Connection.BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, False)
            End If

            ' With nothing to add and nothing to delete, the user is told so and no FTP session is
            ' opened.
            If uploadFile.Count = 0 AndAlso CleanList.Count = 0 AndAlso ElementDeleteList.Count = 0 Then
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0207, ModMsgBox.MsgBoxType.Info, "")
                Exit Sub
            End If


            ' The online connection must be an FTPConnection here. Any other type fails the
            ' implicit conversion.
            Dim online As Connection.FTPConnection = Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection

            Dim ToManageDataTable As DataTable = online.CreateFtpDataTable

            For Each elementInfo As SiteMap.InfoFile In uploadFile

                ' An "Add" row takes its local source from the temporary directory, joined with
                ' "\", and its remote path from the relative path.
                online.AddFtpDataTableRow(ToManageDataTable, Tools.Path.CombinePath(Tools.Common.Upload_TempDirectoryPath, elementInfo.RelativePath, "\"), elementInfo.RelativePath, "Add", elementInfo.Size)

            Next

            For Each elementInfo As SiteMap.InfoFile In CleanList

                Dim operation As String = "DeleteFile"
                If elementInfo.IsDirectory Then operation = "DeleteFolder"

                ' Delete rows have no local source and a size of 0. IsDirectory chooses between a
                ' folder delete and a file delete.
                online.AddFtpDataTableRow(ToManageDataTable, "", elementInfo.RelativePath, operation, 0)
            Next

            For Each item As String In ElementDeleteList

                Dim operation As String = "DeleteFile"

                ' For explicit deletions, the folder or file kind is read from the shape of the
                ' path.
                If Tools.Path.IsDirectory(item) Then operation = "DeleteFolder"

                online.AddFtpDataTableRow(ToManageDataTable, "", item, operation, 0)

            Next

            ' The table is saved before SyncFiles, which processes it along with the temporary
            ' directory.
            online.SaveFtpDataTable(ToManageDataTable)

            online.SyncFiles(Tools.Common.Upload_TempDirectoryPath, "*.*", True)

        End Sub

        ''' <summary>
        ''' Lists what cleaning would remove, starting from an empty new upload list.
        ''' CleanServerFolder also rewrites the saved upload list from that empty list, in whichever
        ''' way its branch does.
        ''' </summary>
        Friend Function CleanServerListing() As List(Of SiteMap.InfoFile)
            Dim c As New ConfigSite.UploadAllFileList
            Dim CleanList As List(Of SiteMap.InfoFile) = CleanServerFolder(c)
            If CleanList Is Nothing Then CleanList = New List(Of SiteMap.InfoFile)
            Return CleanList
        End Function

        ''' <summary>
        ''' Folder paths are deduplicated. Each is inserted at the front, so the order is reversed:
        ''' [a, a/b] becomes [a/b, a]. The file dictionary passed on is empty.
        ''' </summary>
        Private Sub NewUploadAllFolderListAddRange(ByRef NewUploadAllFileList As ConfigSite.UploadAllFileList, ByRef ListToUpload As List(Of SiteMap.InfoFile))
            'met a jour la nouvelle liste qui sera sauvegardé dans le fichier UAFL( contient la liste de tous les fichier du projet qui sont en ligne ainsi que leur caracteristique (taille fichier pour l'instant)) fait a cause du lock client.
            'Debug 03/03/2011
            Dim folderList As New Dictionary(Of String, ConfigSite.UploadAllFileList.SynchroInfo)
            Dim fileList As New List(Of String)

            For Each Info As SiteMap.InfoFile In ListToUpload
                If fileList.Contains(Info.RelativePath) Then Continue For
                fileList.Insert(0, Info.RelativePath)
            Next

            NewUploadAllFileList.AddRange(folderList, fileList)
        End Sub

        ''' <summary>
        ''' The first entry for a relative path wins, and later duplicates are skipped. Each entry
        ''' records the update date and size used by the next light upload's comparison.
        ''' </summary>
        Private Sub NewUploadAllFileListAddRange(ByRef NewUploadAllFileList As ConfigSite.UploadAllFileList, ByRef ListToUpload As List(Of SiteMap.InfoFile))

            'met a jour la nouvelle liste qui sera sauvegardé dans le fichier UAFL( contient la liste de tous les fichier du projet qui sont en ligne ainsi que leur caracteristique (taille fichier pour l'instant)) fait a cause du lock client.
            'Debug 03/03/2011
            Dim Filelist As New Dictionary(Of String, ConfigSite.UploadAllFileList.SynchroInfo)
            Dim folderlist As New List(Of String)

            For Each Info As SiteMap.InfoFile In ListToUpload
                If Filelist.ContainsKey(Info.RelativePath) Then Continue For
                Filelist.Add(Info.RelativePath, New ConfigSite.UploadAllFileList.SynchroInfo(Info.UpdateDate, Info.Size))
            Next

            NewUploadAllFileList.AddRange(Filelist, folderlist)

        End Sub

        ''' <summary>
        ''' Prend la liste de tous les fichier et dossier du serveur et enleve ceux qui sont pas dans la liste passé en parametre.
        ''' </summary>
        ''' <param name="NewUploadAllFileList">Liste des fichier present en local a ne pas effacer en ligne</param>
        ''' <returns></returns>
        ''' <remarks>La map renvoyé ne contiendra que les element de type fichier</remarks>
        Private Function CleanServerFolder(ByRef NewUploadAllFileList As ConfigSite.UploadAllFileList) As List(Of SiteMap.InfoFile)

            ' With server cleaning off, nothing is deleted. The new entries are merged into the
            ' previous list, which keeps the record of files uploaded earlier.
            If Not Tools.Common.Upload_CleanDistantFolder Then

                'Sauvegarde la liste complete
                Dim lastupload As ConfigSite.UploadAllFileList = ConfigSite.UploadAllFileList.Open(Tools.Common.GlobalConfiguration.LocalRootPath)

                ' On the first upload, or when the saved list is empty, the new list is saved as
                ' it is and nothing is removed.
                If lastupload Is Nothing OrElse lastupload.UploadListFile.Count = 0 Then 'cas ou le fichier n'existerait pas ou serait vide for the first time
                    'crée un fichier vide qui n'aura contiendra que la liste des dossier
                    ConfigSite.UploadAllFileList.Save(NewUploadAllFileList, Tools.Common.GlobalConfiguration.LocalRootPath)
                    Return New List(Of SiteMap.InfoFile)
                End If

                For Each pair As KeyValuePair(Of String, ConfigSite.UploadAllFileList.SynchroInfo) In NewUploadAllFileList.UploadListFile
                    lastupload.AddFile(pair.Key, pair.Value)
                Next

                For Each folder As String In NewUploadAllFileList.UploadListFolder
                    lastupload.AddFolder(folder)
                Next

                ConfigSite.UploadAllFileList.Save(lastupload, Tools.Common.GlobalConfiguration.LocalRootPath)


                Return New List(Of SiteMap.InfoFile)

            End If

            'cas ou l'on nettoie l'option cleanfolder
            Dim CleanMap As New List(Of SiteMap.InfoFile)
            Tools.Frm.WaitSetText1("Mise en ligne >> Listing du nettoyage du dossier distant")

            Tools.Frm.WaitSetText2("Recherche des éléments à supprimer")
            Dim lastUploadAllFileList As ConfigSite.UploadAllFileList = ConfigSite.UploadAllFileList.Open(Tools.Common.GlobalConfiguration.LocalRootPath)
            ' With cleaning on but no previous list, there is no way to know what is online. The
            ' new list is saved and the user is told to clean the server by hand.
            If lastUploadAllFileList Is Nothing Then

                ConfigSite.UploadAllFileList.Save(NewUploadAllFileList, Tools.Common.GlobalConfiguration.LocalRootPath)

                ModMsgBox.OEMsgBox("Impossible de générer la liste des éléments à nettoyer sur le dossier distant. Vous devez nettoyer manuellement votre dossier distant.", Modules.ModMsgBox.MsgBoxType.Info, "Action impossible")
                Return New List(Of SiteMap.InfoFile)

            End If


            'cas ou l'ont met en ligne tout le site
            Dim BackupLenght As Integer = "Backup".Length


            ' On a complete upload, every file and folder recorded by the previous upload but
            ' absent from this one is queued for deletion on the server. The only exceptions are
            ' the backup entries handled below.
            If Tools.Common.Upload_CurrentType = ZenleTro.Tools.Enu.TypeUpload.CompleteSite Then
                'verifie l'existance de la backup
                ''Verifie l'existance de chaque fichier

                For Each pair As KeyValuePair(Of String, ConfigSite.UploadAllFileList.SynchroInfo) In lastUploadAllFileList.UploadListFile
                    If NewUploadAllFileList.UploadListFile.ContainsKey(pair.Key) Then Continue For

                    'commence par Backup/ que l'ont garde dans la clean sauf si backup par défautl.
                    If pair.Key.StartsWith("Backup") AndAlso Not Tools.Common.Upload_Save Then
                        'ignore le htaccess du backup
                        If pair.Key.Equals("Backup/.htaccess") Then Continue For

                        ' Substring(BackupLenght + 1) strips "Backup/": "Backup" is 6 characters,
                        ' so 7 are removed, and "Backup/pages/a.htm" becomes "pages/a.htm". When
                        ' this upload makes no backup, a backup entry is kept on the server while
                        ' its source still exists locally. "Backup/.htaccess" is always kept.
                        If WorkConnection.FileNameExist(pair.Key.Substring(BackupLenght + 1), False) = OESuccess.Yes Then Continue For
                    End If

                    CleanMap.Add(New SiteMap.InfoFile(pair.Key, "", 0, False))
                Next

                For Each FolderPath As String In lastUploadAllFileList.UploadListFolder

                    If NewUploadAllFileList.UploadListFolder.Contains(FolderPath) Then Continue For

                    'commence par Backup que l'ont garde dans la clean, sauf si la premiere lettre est un "/" (Ptetre skip console ou le dvp)
                    If FolderPath.StartsWith("Backup") AndAlso Not Tools.Common.Upload_Save Then
                        ' The bare "Backup" folder is skipped before the Substring. Substring(7)
                        ' on a 6-character string would be out of range.
                        If FolderPath.Equals("Backup") Then Continue For
                        If WorkConnection.Exist(FolderPath.Substring(BackupLenght + 1)) = OESuccess.Yes Then Continue For
                    End If

                    CleanMap.Add(New SiteMap.InfoFile(FolderPath, "", 0, True))
                Next

                ' On a complete upload the new list replaces the saved one outright, because it
                ' describes the whole site.
                ConfigSite.UploadAllFileList.Save(NewUploadAllFileList, Tools.Common.GlobalConfiguration.LocalRootPath)
                Return CleanMap
            End If

            ' Light upload: a previous entry is kept if it is uploaded again, or if its local
            ' source (with any "Backup/" prefix removed) still exists. Only entries whose source
            ' is gone are deleted on the server.
            Dim CleanFilesList As New Dictionary(Of String, ConfigSite.UploadAllFileList.SynchroInfo)

            For Each pair As KeyValuePair(Of String, ConfigSite.UploadAllFileList.SynchroInfo) In lastUploadAllFileList.UploadListFile
                If NewUploadAllFileList.UploadListFile.ContainsKey(pair.Key) Then
                    CleanFilesList.Add(pair.Key, pair.Value)
                    Continue For
                End If

                'invalide si la backup est actif donc commence par la ou tu ta backup avec juste 1 "/"

                Dim temp As String = pair.Key
                'enleve la backup le cas ou il y en a une 
                If temp.StartsWith("Backup") AndAlso Not temp.Equals("Backup/.htaccess") Then temp = temp.Substring(BackupLenght + 1)

                'ignore si le probleme vien du fait qu'on leur ai dit de faire une backup
                If WorkConnection.FileNameExist(temp, False) = OESuccess.Yes Then
                    CleanFilesList.Add(pair.Key, pair.Value)
                    Continue For
                End If

                CleanMap.Add(New SiteMap.InfoFile(pair.Key, "", 0, False))
            Next

            Dim CleanFolderList As New List(Of String)

            For Each FolderPath As String In lastUploadAllFileList.UploadListFolder

                If NewUploadAllFileList.UploadListFolder.Contains(FolderPath) Then
                    CleanFolderList.Add(FolderPath)
                    Continue For
                End If

                Dim temp As String = FolderPath
                'enleve la backup le cas ou il y en a une 
                If temp.StartsWith("Backup") AndAlso Not temp.Equals("Backup") Then temp = temp.Substring(BackupLenght + 1)

                'ignore si le probleme vien du fait qu'on leur ai dit de faire une backup
                If WorkConnection.Exist(temp) = OESuccess.Yes Then
                    CleanFolderList.Add(FolderPath)
                    Continue For
                End If

                CleanMap.Add(New SiteMap.InfoFile(FolderPath, "", 0, True))

            Next

            'met à jour le fichier de onfiguration pour les prochaine mise à jour rapide
            lastUploadAllFileList = New ConfigSite.UploadAllFileList(CleanFilesList, CleanFolderList)

            ' New entries are added on top of the kept ones, so the saved list covers both earlier
            ' and current uploads.
            For Each keyPair As KeyValuePair(Of String, ConfigSite.UploadAllFileList.SynchroInfo) In NewUploadAllFileList.UploadListFile
                lastUploadAllFileList.AddFile(keyPair.Key, keyPair.Value)
            Next

            For Each folderPath As String In NewUploadAllFileList.UploadListFolder
                lastUploadAllFileList.AddFolder(folderPath)
            Next

            ConfigSite.UploadAllFileList.Save(lastUploadAllFileList, Tools.Common.GlobalConfiguration.LocalRootPath)

            Return CleanMap

        End Function

        ''' <summary>
        ''' Adds every ancestor folder of Path that is not already in FolderList. A file path starts
        ''' from its parent folder.
        ''' </summary>
        Friend Sub CreateListingFolder(ByRef FolderList As List(Of SiteMap.InfoFile), ByVal Path As String)

            Dim CurrentDirectoryPath As String = Path

            If Not Tools.Path.IsDirectory(Path) Then

                'on est dans le cas d'une page
                CurrentDirectoryPath = Tools.Path.GetParentDirectory(Path)

            End If

            Dim ParentUnion As New List(Of SiteMap.InfoFile)

            ' The walk ends when GetParentDirectory returns an empty string, which happens at the
            ' top level.
            While Not String.IsNullOrEmpty(CurrentDirectoryPath)

                Dim folderInfo As New SiteMap.InfoFile(CurrentDirectoryPath, Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, CurrentDirectoryPath, "/"), 0, True)

                ' Insert(0) while walking upward puts shallower folders first: "a/b/c.jpg" yields
                ' [a, a/b]. Parents therefore come before children in the list.
                If Not folderInfo.ContainInList(FolderList) Then ParentUnion.Insert(0, folderInfo)

                CurrentDirectoryPath = Tools.Path.GetParentDirectory(CurrentDirectoryPath)

            End While

            'Replace l'union
            SiteMap.InfoFile.Union(FolderList, ParentUnion)

        End Sub

        ''' <summary>
        ''' Crée la liste des fichier templats à mettre en ligne (.tdat)
        ''' </summary>
        ''' <remarks></remarks>
        Friend Sub UploadListingTemplate(ByRef uploadList As List(Of SiteMap.InfoFile), ByVal TemplateList As List(Of String), ByVal lightUpload As Boolean, ByRef updateList As List(Of String))

            Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0154)
            '2) Gestion des fichiers templates
            Dim TemplateFileExtention As List(Of String) = UploadTemplateExtension()

            If TemplateList.Count = 0 Then Exit Sub

            ' With one template, its output files are derived directly from its path. Scanning the
            ' template folder is only needed when there are several templates.
            If TemplateList.Count = 1 Then 'Genere directement le listing 

                For Each Template As String In TemplateList
                    ' A light upload skips a template that has no update marker, meaning it has
                    ' not changed since the last upload.
                    If lightUpload AndAlso WorkConnection.Exist(Tools.File.UpdateFilePath(Template)) <> OESuccess.Yes Then
                        Continue For
                    End If

                    For Each extention As String In TemplateFileExtention

                        If ExcludeFileToUpload(extention) Then Continue For

                        ' For example, "templates/main.tdat" maps to "templates/main.css", ".js"
                        ' and ".php". Only the files that exist are listed.
                        Dim templatePath As String = Template.Replace(".tdat", extention)
                        If WorkConnection.Exist(templatePath) = OESuccess.Yes Then
                            uploadList.Add(New SiteMap.InfoFile(templatePath, Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, templatePath, "/"), WorkConnection.GetFileLenght(templatePath), False))
                        End If

                    Next

                    'debug
                    updateList.Add(Tools.File.UpdateFilePath(Template))

                Next

            Else 'Genere le listing complet
                ' With several templates, the template folder is listed once and matched against
                ' TemplateList.
                Dim templateMap As SiteMap.FilesMap = WorkConnection.GetListElement(Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.Templates, "", ""), "", False, False)

                If lightUpload Then

                    'enleve de la templatelist les templates qui n'ont pas de fichier update = qui n'etait pas dans la precedente mise en ligne
                    Dim UpdatedTemplateList As New List(Of String)

                    For Each File As SiteMap.FilesMap In templateMap.CollFile

                        If Not File.Extension = ".upd" Then Continue For

                        ' A marker "templates/main.tdat.upd" names the template
                        ' "templates/main.tdat". The marker is queued so it is removed after the
                        ' upload.
                        Dim path As String = File.FilePath.Replace(".upd", "")
                        If TemplateList.Contains(path) Then
                            UpdatedTemplateList.Add(path)
                            updateList.Add(File.FilePath)
                        End If

                    Next

                    ' TemplateList is passed ByVal, so this narrowing affects only this call and
                    ' not the caller's list.
                    TemplateList = UpdatedTemplateList

                End If


                For Each file As SiteMap.FilesMap In templateMap.CollFile

                    'ajoute le tmp si il existe et sauvegarde
                    If Tools.Common.Upload_Save AndAlso TemplateList.Contains(file.FilePath) Then
                        ' With backup on, the ".tdat" source of each listed template is also sent
                        ' under "Backup/".
                        uploadList.Add(New SiteMap.InfoFile(Tools.Path.CombinePath("Backup", file.FilePath, "/"), file.FullFilePath, file.Size, False))
                    End If

                    If Not TemplateFileExtention.Contains(file.Extension) Then Continue For

                    If ExcludeFileToUpload(file.FilePath) Then Continue For

                    ' An output file maps back to its template, so "main.css" gives "main.tdat".
                    ' The file is sent only when that template is in the list.
                    Dim datPath As String = file.FilePath.Replace(file.Extension, ".tdat")

                    If TemplateList.Contains(datPath) Then
                        uploadList.Add(New SiteMap.InfoFile(file.FilePath, file.FullFilePath, file.Size, False))
                    End If

                Next

            End If

        End Sub

        Friend Function ExcludeFileToUpload(ByVal filePath As String) As Boolean

            Dim extention As String = Tools.Path.GetAssociatFileExtention(filePath)
            ' Temporary page renders, such as ".tmp.htm" files and names ending in
            ' ".tmpcapture.htm", are never uploaded.
            If String.Equals(extention, ".tmp.htm") OrElse filePath.EndsWith(".tmpcapture.htm") Then
                Return True
            End If

            Return False
        End Function


        ''' <summary>crée les listing des ressources du site, ainsi que la liste des dossiers correspondant.</summary>
        ''' <param name="updateList">Liste des fichiers updates qui QUI NECECITENT un nettoyage après envois</param>
        ''' <param name="LinkMap"></param>
        ''' <param name="RessourceList">Retour: Liste des Ressource a envoyer (fichier non modifiable par l'utilisateur. ex: Backoffice Style/jquery.js a envoyer alors que celles propre au datapage le seront par un listing page)</param>
        ''' <param name="FolderList">Liste des dossiers a envoyés</param>
        ''' <remarks>Partie 3 Listing des dossiers sources</remarks>
        Friend Sub UploadCompleteListRessource(ByRef RessourceList As List(Of SiteMap.InfoFile), ByRef FolderList As List(Of SiteMap.InfoFile), ByRef UpdateList As List(Of String), ByVal LinkMap As LinksManager.LinksMap, ByVal PathPage As String, ByRef TemplateList As List(Of String))
            'alors que le fichier update possède une extention des plus standard, les DatFile on pourlors une extention spécific afin de
            '                                                                       ______________________
            'P3 et 4 (Templates, Listing Ressource, Arborescences) 
            '                                                                       |                    |
            'Si la page possede des ressource, celle-ci sont donc identitfié       V
            'Dans le cas d'une page contenant un ElementJavascritp,               '********************'
            'Un fichier jQrery.js est donc aussi ajouter au JavascriptFile      \\|     Etendue      |//   
            'pour l'envoi en ligne, puisque le Javascript gere la taille =:|======|Page Concernées '******* 
            'des fenetres.                                                     //|                  |\\
            'De plus, la connection à un site distant ce font jusqu'a N fois   //'******************'\\
            'jusqu'a succes


            If Tools.Common.Upload_CurrentType = Tools.Enu.TypeUpload.CompleteSiteWithoutRessource Then Exit Sub


            'Met la page dans la liste seulement
            Dim linksPage As LinksManager.LinksPage = LinkMap.FindLinksPage(PathPage)
            ' A page with no entry in the links map adds nothing to the lists.
            If linksPage IsNot Nothing Then

                Tools.Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0117, PathPage))

                For Each link As LinksManager.Link In linksPage.Links

                    If link.BannedFromUpload Then Continue For

                    For Each item As KeyValuePair(Of String, String) In link.GetListSitePath

                        ' The link type is read per site path, so a single link can mix resource
                        ' and non-resource targets.
                        Select Case link.GetLinkType(item.Key)

                            'Link qui ne sont pas des ressources
                            Case LinksManager.Link.EnuLinkType.AutoPage, _
                                    LinksManager.Link.EnuLinkType.FreeUrl, _
                                    LinksManager.Link.EnuLinkType.CustomPage, _
                                    LinksManager.Link.EnuLinkType.JavascriptPreformat


                                'Page Template, on désactive le listing actuel et on relance une lecture pour chaque 
                            Case LinksManager.Link.EnuLinkType.PageTemplate

                                ' TemplateList records each template the first time it is seen, so
                                ' a template is scanned once. Templates that point at each other
                                ' cannot recurse without end.
                                If Not TemplateList.Contains(item.Value) Then

                                    TemplateList.Add(item.Value)
                                    UploadCompleteListRessource(RessourceList, FolderList, UpdateList, LinkMap, item.Value, TemplateList)

                                End If


                            Case Else
                                'Toutes les autres pages

                                Dim RessourceInfo As New SiteMap.InfoFile(item.Value)

                                ' A resource linked from several pages is listed only once.
                                If RessourceInfo.ContainInList(RessourceList) Then Continue For 'Elle existe deja

                                Dim FileLength As Long = WorkConnection.GetFileLenght(item.Value)

                                ' Only files with a length above zero are listed and get their
                                ' update marker queued for cleanup. The folder chain below is
                                ' listed in every case.
                                If FileLength > 0 Then
                                    RessourceList.Add(New SiteMap.InfoFile(item.Value, Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, item.Value, "/"), FileLength))
                                    UpdateList.Add(ZenleTro.Tools.File.UpdateFilePath(item.Value))
                                End If

                                CreateListingFolder(FolderList, item.Value)

                        End Select

                    Next

                Next

            End If

        End Sub

        ''' <summary>
        ''' Prépare l'envoi de fichier
        ''' </summary>
        ''' <param name="FileUploadList"></param>
        ''' <param name="FolderUploadList"></param>
        ''' <param name="WithSynchro"></param>
        ''' <returns>True si l'opération reussit</returns>
        ''' <remarks>
        ''' 
        ''' KELSKIMAP + tagMap --> SiteMap.xml --> GenerateListElement --> Create Listing de toutes les page installer --> point de vue en mode scan
        ''' de chaque fichier de cette list -- > creer des info file !!!! + le contenu par page puis vas dans le dossier concerner via arbre 
        ''' generer des info_map de chaque element de la filemap (meme points de vu. genere les datap file = fichier correspondant a chaque info file
        ''' rentre dasn l'application avec chaque element info file
        ''' 
        ''' ==> a partir de tags map, genere une map des folder ET des fichier avec leur taille
        ''' 
        ''' 
        ''' </remarks>
        Friend Function UploadInstallFile(ByRef FileUploadList As List(Of SiteMap.InfoFile), ByRef FolderUploadList As List(Of SiteMap.InfoFile), ByVal WithSynchro As Boolean) As Boolean

            ' The current caption is saved so it can be put back once the listing is done.
            Dim currentText As String = Tools.Frm.WaitGetText1

            Tools.Frm.WaitSetText1(currentText & " - " & My.Resources.Text.Wait._0155)
            'Debug 05/03/2011  
            'Modification obligatoire 
            Dim SiteSyncConnection As New Connection.LocalConnection(Config.ConnectionUsage.Work, ZenleTro.Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.SiteSync, "", ""))
            Dim map As SiteMap.FilesMap = SiteSyncConnection.GetListElement("", "", True, True)

            ' When SiteSync cannot be listed, "No" aborts and returns False. "Yes" returns True
            ' with nothing listed.
            If map Is Nothing Then
                OError.ShowUserError("00 0 1 00", "", "", "")
                If ModMsgBox.OEMsgBox(My.Resources.Text.Question._0043, ModMsgBox.MsgBoxType.Question_YesNo, My.Resources.Text.Question._0044) = ModMsgBox.MsgBoxReturn.No Then Return False
                Return True
            End If


            ' This may be Nothing. InstallSiteSyncList then lists everything.
            Dim lastUploadAllFileList As ConfigSite.UploadAllFileList = ConfigSite.UploadAllFileList.Open(Tools.Common.GlobalConfiguration.LocalRootPath)
            InstallSiteSyncList(map, lastUploadAllFileList, FileUploadList, FolderUploadList, SiteSyncConnection, WithSynchro)

            Tools.Frm.WaitSetText1(currentText)

            Return True


        End Function

        Private Sub InstallSiteSyncList(ByRef FileMap As SiteMap.FilesMap, ByVal UploadAllFileList As ConfigSite.UploadAllFileList, ByRef FileUploadList As List(Of SiteMap.InfoFile), ByRef FolderUploadList As List(Of SiteMap.InfoFile), ByRef ApplicationConn As Connection.LocalConnection, ByVal WithSynchro As Boolean)

            ' Everything in the SiteSync folder is listed when there is no previous upload list,
            ' when that list is empty, or when synchro is off.
            If UploadAllFileList Is Nothing OrElse UploadAllFileList.UploadListFile.Count = 0 OrElse Not WithSynchro Then

                'creation sans condition à partir de la map
                For Each File As SiteMap.FilesMap In FileMap.CollFolder
                    ' The skin folder is matched on its exact backslash path. Garbage is matched
                    ' by folder name at any depth.
                    If String.Equals(File.FilePath, "WEFiles\Image\Skin") Then
                        Continue For
                    ElseIf String.Equals(File.FileName, "Garbage") Then
                        Continue For
                    ElseIf String.Equals(File.FileName, "Common") Then
                        ' Common is appended without recursing into it, so its contents are never
                        ' listed file by file.
                        FolderUploadList.Add(New SiteMap.InfoFile(File.FilePath, Tools.Path.CombinePath(ApplicationConn.ConnectionPath, File.FilePath, "/"), 0, True))
                    Else
                        InstallSiteSyncList(File, UploadAllFileList, FileUploadList, FolderUploadList, ApplicationConn, WithSynchro)
                        ' Insert(0) runs after the recursion, so a parent lands in front of its
                        ' children. For folder "a" containing "b", recursing into "a" gives [b],
                        ' then "a" is inserted to give [a, b].
                        FolderUploadList.Insert(0, New SiteMap.InfoFile(File.FilePath, Tools.Path.CombinePath(ApplicationConn.ConnectionPath, File.FilePath, "/"), 0, True))
                    End If
                Next

                For Each File As SiteMap.FilesMap In FileMap.CollFile
                    ' Files with the ".null" and ".tmp" extensions are never uploaded.
                    If String.Equals(File.Extension, ".null") Then
                        Continue For
                    ElseIf String.Equals(File.Extension, ".tmp") Then
                        Continue For
                    Else
                        'Debug 09/02/2010
                        FileUploadList.Add(New SiteMap.InfoFile(File.FilePath, Tools.Path.CombinePath(ApplicationConn.ConnectionPath, File.FilePath, "/"), File.Size, False, File.CreateDate, File.UpdateDate))
                    End If

                Next

            Else

                For Each File As SiteMap.FilesMap In FileMap.CollFolder
                    If String.Equals(File.FilePath, "WEFiles\Image\Skin") Then
                        Continue For
                    ElseIf String.Equals(File.FileName, "Garbage") Then
                        Continue For
                    ElseIf String.Equals(File.FileName, "Common") Then
                        ' Common is skipped when the previous upload recorded a folder keyed
                        ' exactly "Common".
                        If UploadAllFileList.UploadListFolder.Contains("Common") Then
                            Continue For
                        Else
                            FolderUploadList.Add(New SiteMap.InfoFile(File.FilePath, Tools.Path.CombinePath(ApplicationConn.ConnectionPath, File.FilePath, "/"), 0, True))
                        End If
                    Else
                        ' The recursion happens even for folders already online, so changed files
                        ' inside them are still found. Only the folder entry itself is skipped.
                        InstallSiteSyncList(File, UploadAllFileList, FileUploadList, FolderUploadList, ApplicationConn, WithSynchro)

                        If UploadAllFileList.UploadListFolder.Contains(File.FilePath) Then
                            Continue For
                        Else
                            FolderUploadList.Insert(0, New SiteMap.InfoFile(File.FilePath, Tools.Path.CombinePath(ApplicationConn.ConnectionPath, File.FilePath, "/"), 0, True))
                        End If
                    End If
                Next

                For Each File As SiteMap.FilesMap In FileMap.CollFile
                    If String.Equals(File.Extension, ".null") Then
                        Continue For
                    ElseIf String.Equals(File.Extension, ".tmp") Then
                        Continue For
                    Else
                        Dim newInfo As New SiteMap.InfoFile(File.FilePath, Tools.Path.CombinePath(ApplicationConn.ConnectionPath, File.FilePath, "/"), File.Size, False, File.CreateDate, File.UpdateDate)

                        ' A file is sent when the previous upload never recorded it, when its size
                        ' differs, or when its update date differs.
                        If UploadAllFileList.UploadListFile.ContainsKey(File.FilePath) Then
                            Dim SynchroInfo As ConfigSite.UploadAllFileList.SynchroInfo = UploadAllFileList.UploadListFile.Item(File.FilePath)

                            If Not Object.Equals(File.Size, SynchroInfo.UploadSize) Then
                                FileUploadList.Add(newInfo)
                            Else
                                If Not Date.Equals(File.UpdateDate, SynchroInfo.UpdateDate) Then FileUploadList.Add(newInfo)
                            End If
                        Else
                            FileUploadList.Add(newInfo)
                        End If

                    End If

                Next

            End If

        End Sub

        ''' <summary>
        ''' met en place le fichier .htaccess
        ''' </summary>
        ''' <returns>Faux en cas de d'erreur de mise en ligne</returns>
        ''' <remarks></remarks>
        Friend Function HtAccesUpload(ByRef FileUploadList As List(Of SiteMap.InfoFile), ByRef ElementDeleteList As List(Of String), ByVal CompleteUpload As Boolean) As Boolean

            'Si ce n'est pas un ADMIN on sort de la fonction
            If Not Tools.Common.GlobalConfiguration.IamADMIN Then Return True

            ' SaveRender adds to both lists passed in: files to send and elements to delete.
            Tools.Common.GlobalConfiguration.HtAccess.SaveRender(FileUploadList, ElementDeleteList, CompleteUpload)

            'prepare la mise en ligne du fichier htaccess
            Dim linuxError As List(Of String)
            Dim LocalConnection As New Connection.LocalConnection(Config.ConnectionUsage.Work, Tools.Common.Upload_TempDirectoryPath)

            ' The files are staged through the temporary directory, as the main listing is.
            linuxError = LocalConnection.MoveElement(FileUploadList, Connection.BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, False)

            If linuxError.Count > 0 Then
                OError.ShowUserError("01 3 1 25", "", "", "")
                ' "No" aborts the upload. "Yes" goes on but returns before the htaccess error list
                ' is cleared and before the deletions below are made.
                If ModMsgBox.OEMsgBox(My.Resources.Text.Question._0043, ModMsgBox.MsgBoxType.Question_YesNo, My.Resources.Text.Question._0044) = ModMsgBox.MsgBoxReturn.No Then
                    Return False
                Else
                    'continu dans la mise a jour rapide où complete
                    Return True
                End If
            End If

            'Supression de la liste des erreurs 
            Tools.Common.GlobalConfiguration.HtAccess.CleanHtAccess()
            UIAction.Various.SaveHtAccess()

            ' Each path is deleted from the working copy together with its update marker. The
            ' results are not checked.
            For Each item As String In ElementDeleteList

                Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Delete(item)
                Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Delete(Tools.File.UpdateFilePath(item))

            Next

            Return True

        End Function

#End Region

#Region " PROPRIETES "

        ''' <summary>
        ''' Connexion au site en ligne
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend ReadOnly Property OnlineConnection() As ZenleTro.WebSite.Connection.BrilavikConnection
            Get
                Return _OnlineConnection
            End Get
        End Property

        ''' <summary>
        ''' Connexion au site en travail 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend ReadOnly Property WorkConnection() As ZenleTro.WebSite.Connection.BrilavikConnection
            Get
                Return _WorkConnection
            End Get
        End Property

        Friend Property NbTry() As Integer
            Get
                Return _NbTry2
            End Get
            Set(ByVal value As Integer)
                _NbTry2 = value
            End Set
        End Property


#End Region

#Region " METHODES "

        ''' <summary>
        ''' The fields are set to Nothing after disposal, so a second call finds nothing to dispose
        ''' and only resets NbTry to 0.
        ''' </summary>
        Friend Overridable Sub Dispose() Implements System.IDisposable.Dispose

            If _OnlineConnection IsNot Nothing Then
                _OnlineConnection.Dispose()
            End If

            If _WorkConnection IsNot Nothing Then
                _WorkConnection.Dispose()
            End If

            _OnlineConnection = Nothing
            _WorkConnection = Nothing
            _NbTry2 = 0

        End Sub

        ''' <summary>
        ''' The path is FolderPath and PageName joined by "/". Every right is granted except the
        ''' last one, which follows ExistOnlineConnection.
        ''' </summary>
        Friend Overridable Function PageNew(ByVal FolderPath As String, ByVal PageName As String) As WebElement.PageConn

            Dim Path As String = ZenleTro.Tools.Path.CombinePath(FolderPath, PageName, "/"c)

            Dim rights As New Users.Rights(Path, True, True, True, True, Tools.Common.GlobalConfiguration.ExistOnlineConnection)

            Dim PageConn As New WebElement.PageConn
            If Not PageConn.OpenDataPage(Path, rights, False) Then Return Nothing 'Cas ou la page est survegarder dans une base sql

            Return PageConn

        End Function

        Friend Overridable Function PagesOpen(ByVal ListDataPagePath As List(Of String)) As List(Of WebElement.PageConn)
            ' Opens with every right granted and no path scope.
            Dim rights As New Users.Rights("", True, True, True, True, True)
            Return Me.PagesOpen(ListDataPagePath, rights)
        End Function

        Friend Overridable Function PagesOpen(ByVal ListDataPagePath As List(Of String), ByVal Rights As Users.Rights) As List(Of WebElement.PageConn)

            Dim ListPageConn As New List(Of WebElement.PageConn)

            For Each DataPagePath As String In ListDataPagePath
                ' A page that fails to open is added as Nothing, so the results stay aligned with
                ' the input paths.
                ListPageConn.Add(Me.PageOpen(DataPagePath, Rights))
            Next

            Return ListPageConn

        End Function

        Friend Overridable Function PageOpen(ByVal DataPagePath As String, ByVal Rights As Users.Rights) As WebElement.PageConn
            Dim PageConn As New WebElement.PageConn
            If Not PageConn.OpenDataPage(DataPagePath, Rights, False) Then Return Nothing 'Cas ou la page est survegarder dans une base sql

            Return PageConn
        End Function

        Friend Overridable Function PageOpen(ByVal DataPagePath As String) As WebElement.PageConn
            Dim rights As New Users.Rights("", True, True, True, True, True)
            Return PageOpen(DataPagePath, rights)
        End Function



        Friend Overridable Function PageUpdate(ByVal DataPagePath As String, ByVal WriteHTML As Boolean, ByVal WithLinkMap As Boolean, ByVal WithListAction As Boolean) As Boolean

            Dim Result As Boolean
            Dim ListDataPagePath As New List(Of String)
            ListDataPagePath.Add(DataPagePath)

            ' True only when the page saved with no error.
            If Me.PageUpdate(ListDataPagePath, WriteHTML, WithLinkMap, WithListAction).Count = 0 Then Result = True

            Return Result

        End Function

        ''' <summary>
        ''' Met à jour un certain nombre de page (sans aucune modif) datpage & html
        ''' </summary>
        ''' <param name="ListDataPagePath">liste des pages a update</param>
        ''' <returns>Liste des pages qui n'ont pas pu etre upload</returns>
        ''' <remarks></remarks>
        Friend Overridable Function PageUpdate(ByVal ListDataPagePath As List(Of String), ByVal WriteHTML As Boolean, ByVal WithLinkMap As Boolean, ByVal WithListAction As Boolean) As List(Of String)

            Dim listError As New List(Of String)
            Dim i As Integer
            Dim ListLinksPage As New List(Of LinksManager.LinksPage)

            i = 1

            ' Steps are counted as twice the page count, so this loop only takes the bar to 50%.
            ' With 4 pages the values are 12, 25, 38 and 50 (CInt rounds halves to even).
            Dim NumberOfStep As Integer = ListDataPagePath.Count * 2

            For Each DataPagePath As String In ListDataPagePath
                'Met à jour le pourcentage de la frm en cours
                Try
                    Tools.Frm.WaitSetProgessBarFileValue(CInt((i * 100) / NumberOfStep))

                    ' PageOpen returns Nothing when the page cannot be opened. The exception this
                    ' raises in PageSave is caught below, and the page is counted as failed.
                    Dim PageConn As WebElement.PageConn = Me.PageOpen(DataPagePath)

                    ' Saving runs without the links map update. The LinksPages are collected and
                    ' updated once at the end, only when WithLinkMap is set.
                    If Not PageSave(PageConn, WriteHTML, False, WithListAction) Then
                        listError.Add(DataPagePath)
                    Else
                        ListLinksPage.Add(PageConn.Page.LinksPage)
                    End If

                    i += 1

                Catch ex As Exception
                    OEBug.Capture(ex, True, True, DataPagePath)
                    If Not listError.Contains(DataPagePath) Then listError.Add(DataPagePath)
                End Try

            Next

            If WithLinkMap Then
                UIAction.LinksMap.UpdateLinksPages(ListLinksPage)
            End If

            Return listError

        End Function

        Friend Overridable Function PageSave(ByVal PageConn As WebElement.PageConn, ByVal WriteHTML As Boolean, ByVal WithLinkMap As Boolean, ByVal WithListAction As Boolean) As Boolean

            Dim Result As Boolean
            Dim ListPageConn As New List(Of WebElement.PageConn)

            ListPageConn.Add(PageConn)

            ' True only when exactly one page was saved. The error list is created here and then
            ' discarded.
            If Me.PageSave(ListPageConn, WriteHTML, WithLinkMap, WithListAction, New List(Of String)).Count = 1 Then Result = True

            Return Result

        End Function

        ''' <summary>
        ''' Met à jour et sauvegarde les pages
        ''' </summary>
        ''' <param name="ListPageConn">Liste des page a modifier</param>
        ''' <param name="ListError">Liste des page a ne pas modifier, ⚠ ne pas vider la liste</param>
        ''' <returns>Liste des pages sauvegarder</returns>
        ''' <remarks>"SaveDatapage"</remarks>
        Friend Overridable Function PageSave(ByVal ListPageConn As List(Of WebElement.PageConn), ByVal WriteHTML As Boolean, ByVal WithLinkMap As Boolean, ByVal WithListAction As Boolean, ByRef ListError As List(Of String)) As List(Of WebElement.PageConn)

            Dim ListPageSaved As New List(Of WebElement.PageConn)
            Dim ListActionTotal As New List(Of LinksManager.LinkAction)
            Dim ListLinksPage As New List(Of LinksManager.LinksPage)

            For Each PageConn As WebElement.PageConn In ListPageConn

                ' Pages without the Update right are not saved and are added to ListError.
                ' ListError is only ever added to here, never cleared.
                If Not PageConn.Rights.Update Then
                    ListError.Add(PageConn.DataPagePath)
                    Continue For
                End If

                Tools.Frm.WaitSetText1(String.Format(My.Resources.Text.Wait._0020, PageConn.DataPagePath))
                ' SaveDataPage returns Nothing when the save failed.
                Dim ListAction As List(Of LinksManager.LinkAction) = PageConn.SaveDataPage(WriteHTML)

                If ListAction Is Nothing Then
                    ListError.Add(PageConn.DataPagePath)
                Else
                    ListPageSaved.Add(PageConn)
                    ListActionTotal.AddRange(ListAction)
                    ListLinksPage.Add(PageConn.Page.LinksPage)
                End If
            Next

            'met a jour le linkmap
            If WithLinkMap Then UIAction.LinksMap.UpdateLinksPages(ListLinksPage)

            'Renitialise la brilavikCollection pour eviter les doublons
            For Each PageConn As WebElement.PageConn In ListPageConn
                ' This runs for every page passed in, including those refused or failed above.
                PageConn.Page.ReInitialize()
            Next

            'Verification si il y a une modif des templates
            ExecuteListAction(ListActionTotal)

            Return ListPageSaved

        End Function

        ''' <summary>
        ''' Actualise les fichiers partagé par toutes les pages de la liste
        ''' </summary>
        ''' <param name="ListAction">Liste des liens modifiés</param>
        ''' <remarks>LinkMap, ensemble des fichiers en. ⚠ Attention, il faut mettre à jour le linkmap a part (prend l'action passé en parametre)</remarks>
        Friend Overridable Function ExecuteListAction(ByVal ListAction As List(Of LinksManager.LinkAction)) As Dictionary(Of String, LinksManager.LinkAction.EnuTypeAction)
            'Retourne une liste d'erreur en cas d'echec
            Return New Dictionary(Of String, LinksManager.LinkAction.EnuTypeAction)
        End Function

        ''' <summary>
        ''' Set la connexion pour l'utilisation info de la working system.
        ''' </summary>
        ''' <remarks></remarks>
        Friend Overridable Function SetWorkConnection(ByVal WorkConnection As WebSite.Connection.BrilavikConnection) As Boolean

            ' WorkConnection must not be Nothing, because its usage is set on the next line.
            _WorkConnection = WorkConnection
            _WorkConnection.ConnectionUsage = Config.ConnectionUsage.Work

            Return True

        End Function

        ''' <summary>
        ''' Set la connexion pour l'utilisation info de la working system.
        ''' </summary>
        ''' <remarks></remarks>
        Friend Sub SetOnlineConnection(ByVal OnlineConnection As WebSite.Connection.BrilavikConnection)

            'par defaut ne fais pas la synchro locale des elements distant
            If OnlineConnection.TypeConnection = ZenleTro.WebSite.Config.BrilavikConnectionType.Ftp Then
                ' Only FTP connections are changed here. Other types keep their own settings.
                CType(OnlineConnection, ZenleTro.WebSite.Connection.FTPConnection).WithSynchroLocal = False
            End If

            _OnlineConnection = OnlineConnection

            _OnlineConnection.ConnectionUsage = Config.ConnectionUsage.Online

        End Sub

        ''' <summary>
        ''' Calcule le poid du dossier sitesync en linux qui doit s'uploader
        ''' </summary>
        ''' <returns>Retourne le site sync</returns>
        ''' <remarks></remarks>
        Friend Overridable Function GetSiteInstallFileSize() As Long

            Return WebSite.Connection.LocalConnection.GetFolderLength(Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.SiteSync, "", ""))

        End Function

        ''' <summary>
        ''' Calcule le poid des element qui doivent s'uploader en plus (templates, common, ressources)
        ''' </summary>
        ''' <param name="LightLenght">Taille de la mise a jour rapide</param>
        ''' <param name="PageList">liste des pages à uploader</param>
        ''' <returns>taille </returns>
        ''' <remarks>Modif de PrepareUpload</remarks>
        Friend Overridable Function GetPropertiesUploadSize(ByVal LightLenght As Long, ByVal PageList As List(Of String)) As Long

            Try

                'prépare le sauvegarde
                Dim totalLenght As Long = LightLenght

                'Prepare la liste des ressources ("ressource page" mais pas templates)
                Dim ressourceList As New List(Of SiteMap.InfoFile)
                Dim folderList As New List(Of SiteMap.InfoFile)
                Dim updatelist As New List(Of String)
                Dim templateList As New List(Of String)

                Dim linkMapConn As New LinksManager.LinksMapConnection(False)
                Dim linkMap As LinksManager.LinksMap = linkMapConn.LinksMap

                ' -1 means the size could not be computed: the links map is missing, or an
                ' exception occurred.
                If linkMap Is Nothing Then Return -1

                For Each pageName As String In PageList
                    ' Adds the resources of every page to LightLenght. The template list built
                    ' along the way feeds the template sizes below.
                    UploadCompleteListRessource(ressourceList, folderList, updatelist, linkMap, pageName, templateList)
                Next

                For Each fileInfo As SiteMap.InfoFile In ressourceList
                    totalLenght += fileInfo.Size
                Next

                'prepare la liste des templates
                Dim templateFile As New List(Of SiteMap.InfoFile)
                ' Templates are listed as for a complete upload (lightUpload False), whether or
                ' not they have update markers.
                UploadListingTemplate(templateFile, templateList, False, updatelist)

                For Each fileInfo As SiteMap.InfoFile In templateFile
                    totalLenght += fileInfo.Size
                Next

                Return totalLenght

            Catch ex As Exception

                Return -1

            End Try

        End Function

        ''' <summary>
        ''' Début d'une plage d'écriture du lockConfig.xml
        ''' </summary>
        ''' <param name="ConfigType">Configuration à vérouiller</param>
        ''' <param name="WithImport">En cas de fichier indépendant utiliser pour redistrbuer les variables (struture File indep)</param>
        ''' <param name="ShowError">Affiche un message d'erreur en cas de verrouillage impossible</param>
        ''' <returns></returns>
        ''' <remarks>Renvoie un dossier le tmpActivedirectory. IMPORTANT: le dossier renvoyé est en read only, utiliser tmpActiveDirectory pour écrire</remarks>
        Friend Overridable Function BeginBlockFileConfig(ByVal ConfigType As ZenleTro.Tools.Enu.StructureType, ByVal WithImport As Boolean, Optional ByVal ShowError As Boolean = True) As Boolean
            ' The base version locks nothing and always reports success.
            Return True
        End Function

        Friend Overridable Function EndBlockFileConfig(ByVal ConfigType As Tools.Enu.StructureType, ByVal WithExport As Boolean, ByVal ShowError As Boolean) As Boolean
            Return True
        End Function

        Friend Overridable Function EndBlock(ByVal ElementToUnlockList As List(Of String), ByVal WithExport As Boolean, ByVal WithVerif As Boolean, ByVal ShowError As Boolean) As List(Of String)
            Return New List(Of String)
        End Function


        Friend Overridable Function UnLockProject() As Boolean
            If WorkConnection.UnLockConfig(Tools.Enu.StructureType.ProjectLock) = OESuccess.Yes Then Return True
            Return False
        End Function

        Friend Overridable Function GetPageDat(ByVal PageList As List(Of String), ByVal localRootPath As String) As Boolean
            Return True
        End Function

        Friend Overridable Function ImportIndependantFile(ByVal Path As String) As Boolean
            Return True
        End Function

        Friend Overridable Function ExportIndependantFile(ByVal Path As String) As Boolean
            Return True
        End Function

        Friend Overridable Function CompleteUpload() As Boolean

            Dim blankList As New List(Of String)
            ' The overload receives a list holding one empty string, not an empty list.
            blankList.Add("")

            Return CompleteUpload(blankList)

        End Function

        Friend Overridable Function LightUpload() As Boolean

            Dim blankList As New List(Of String)
            blankList.Add("")

            Return LightUpload(blankList)

        End Function

#End Region

#End Region

    End Class

#End Region

End Namespace
