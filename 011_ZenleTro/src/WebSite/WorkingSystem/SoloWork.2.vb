' Publishes and edits a site whose working copy is reached through one connection, held in
' WorkConnection. Publishing comes in two modes. The complete mode regenerates page HTML and
' queues every file. The light mode queues only pages, resources and files whose update marker
' (the path built by File.UpdateFilePath) exists. Both modes fill the same lists: files to upload,
' folders to create, marker paths and visited templates. Recursive listing helpers build these
' lists, and UploadAndClean receives them at the end. The editing operations write a marker dated
' with today's short date after a change, so the next light publish picks that element up.
Imports ZenleTro.Tools
Imports ZenleTro.WebSite.Build

Namespace WebSite.WorkingSystem
    ''' <summary>
    ''' Overrides of Working_System that act directly on WorkConnection. Several members cast it to
    ''' Connection.LocalConnection, so those members throw InvalidCastException if another
    ''' connection type is set.
    ''' </summary>
    Friend NotInheritable Class SoloWork
        Inherits Working_System


#Region "Mise à jour"

        ''' <summary>
        ''' Walks the tree depth first, handling subfolders before the files of the current level.
        ''' It regenerates HTML only for ".dat" entries. With Light set, a page is skipped unless
        ''' its marker check returns exactly OESuccess.Yes, so both No and Err skip it.
        ''' </summary>
        Private Sub DirectoryPageReloading(ByVal ListDatFile As SiteMap.FilesMap, ByVal Light As Boolean, ByVal linksMap As WebElement.LinksManager.LinksMap)
            'Parcourir tout les dossier
            For Each Fold As SiteMap.FilesMap In ListDatFile.CollFolder
                DirectoryPageReloading(Fold, Light, linksMap)
            Next

            ' The extension test is an exact, case-sensitive String.Equals, so ".DAT" is not
            ' regenerated.
            For Each fil As SiteMap.FilesMap In ListDatFile.CollFile
                If Not String.Equals(fil.Extension, ".dat") Then Continue For
                If Light AndAlso WorkConnection.Exist(File.UpdateFilePath(fil.FilePath)) <> OESuccess.Yes Then Continue For
                Pages_HTML_OE_Generate(linksMap, fil.FilePath)
            Next
        End Sub

        ''' <summary>
        ''' Genere les fichier html de travail
        ''' </summary>
        Friend Sub Pages_HTML_OE_Generate(ByVal LinksMap As WebElement.LinksManager.LinksMap, ByVal PagePath As String)
            ' Builds the link set of one page from the shared map, then writes its HTML files
            ' under the local root path. The map is passed in rather than reloaded, so one
            ' LinksMap serves every page of a publish run.
            Dim objPage As WebElement.LinksManager.LinksPage = WebElement.LinksManager.ModLinksTools.ExtractLinksPage(LinksMap, PagePath, False)
            WebElement.Page.WriteHtmlFiles(PagePath, objPage, Tools.Common.GlobalConfiguration.LocalRootPath, True)
        End Sub

#End Region

#Region "Publication"
        ''' <summary>
        ''' Envoie de tout les fichier sur le serveur
        ''' </summary>
        Friend Overrides Function CompleteUpload() As Boolean
            ' Delegates to the base implementation. Only the overload that takes a path list is
            ' specialised here.
            Return MyBase.CompleteUpload()
        End Function


        ''' <summary>
        ''' Complete publish: every page under each path in ListPath is regenerated, and everything
        ''' is queued. It fails early on an empty list, and that guard is also what makes
        ''' ListPath(0) safe to read below.
        ''' </summary>
        Friend Overrides Function CompleteUpload(ListPath As List(Of String)) As Boolean
            If ListPath.Count = 0 Then Return False

            Dim UploadList As New List(Of SiteMap.InfoFile)
            Dim FolderList As New List(Of SiteMap.InfoFile)

            Dim LinkMap As WebElement.LinksManager.LinksMap
            Dim CompleteLinkConnection As WebElement.LinksManager.LinksMapConnection


            Dim UpdateList As New List(Of String)
            Dim templateList As New List(Of String)

            Dim ExtraFileList As New ConfigSite.UploadAllFileList

            Dim htaccessFileList As New List(Of String)

            ' From here on, progress text is pushed to the wait form before each stage.
            Frm.WaitSetText2(My.Resources.Text.Wait._0088)

            Dim book As Boolean = True
            ' An empty first entry clears the flag passed to UploadInstallFile. For example,
            ' ListPath = {""} gives book = False, while {"blog"} keeps it True.
            If ListPath(0).Equals(String.Empty) Then book = False

            If Not UploadInstallFile(UploadList, FolderList, book) Then Return False
            ' The htaccess step gets True here, whereas the light publish passes False.
            If Not HtAccesUpload(UploadList, htaccessFileList, True) Then Return False

            ' In a full-site sync, only the install and htaccess entries gathered so far are sent.
            ' The link map is never loaded and ListPath is not walked.
            If Common.Upload_CurrentType = Enu.TypeUpload.CompleteSiteSync Then
                Frm.WaitSetText2(My.Resources.Text.Wait._0150)
                Return UploadAndClean(UploadList, FolderList, UpdateList, ExtraFileList, htaccessFileList)
            End If

            ' The map is loaded once and shared by page regeneration, resource listing and sitemap
            ' generation. If it fails to load, the whole publish aborts before anything is queued.
            CompleteLinkConnection = New WebElement.LinksManager.LinksMapConnection(False)

            If CompleteLinkConnection.LinksMap Is Nothing Then Return False
            LinkMap = CompleteLinkConnection.LinksMap

            ' The XML sitemap is regenerated for every complete upload type except a local folder
            ' copy.
            If Common.Upload_CurrentType <> Enu.TypeUpload.LocalfolderCopy Then SitemapXML.GenerateSiteMap(LinkMap)

            For Each FilePath As String In ListPath
                ' The folder chain of each requested path is registered first, whether the path is
                ' a folder or a file.
                CreateListingFolder(FolderList, FilePath)

                If Path.IsDirectory(FilePath) Then
                    ' A folder's own marker is queued alongside the markers found inside it.
                    If Not String.IsNullOrEmpty(FilePath) Then UpdateList.Add(File.UpdateFilePath(FilePath))
                    Frm.WaitSetText2(My.Resources.Text.Wait._0149)
                    Dim AllOdnerDataList As SiteMap.FilesMap = WorkConnection.GetListElement(FilePath, "*.dat", True, False)
                    ' Light is False, so every ".dat" page under the folder is rebuilt before
                    ' listing, and the listing then sees fresh HTML.
                    DirectoryPageReloading(AllOdnerDataList, False, LinkMap)
                    ' A folder that yields nothing also returns False and aborts the publish with
                    ' the user error shown below. Only "Templates" returns True without listing.
                    If CreateListingCompleteUploadFolder(FilePath, UpdateList, UploadList, FolderList, LinkMap, templateList) Then
                        Continue For
                    Else
                        OError.ShowUserError("01 2 4 02", FilePath, "", "")
                        Return False
                    End If
                End If

                ' A single page is regenerated before it is listed, so its associated HTML files
                ' exist when CreateListingCompleteUploadFile checks them.
                If Path.GetFileExtention(FilePath) = ".dat" Then Pages_HTML_OE_Generate(LinkMap, FilePath)
                If Not CreateListingCompleteUploadFile(FilePath, UpdateList, UploadList, FolderList, LinkMap, templateList) Then Return False
            Next

            ' Templates collected while listing resources are queued once, after all paths, so a
            ' template shared by several pages is sent a single time.
            UploadListingTemplate(UploadList, templateList, False, UpdateList)

            Frm.WaitSetText2(My.Resources.Text.Wait._0150)
            Return UploadAndClean(UploadList, FolderList, UpdateList, ExtraFileList, htaccessFileList)
        End Function


        ''' <summary>
        ''' Crée une liste de dossier à télécharger
        ''' </summary>
        Private Function CreateListingCompleteUploadFolder(ByVal FolderPath As String, ByVal UpdateList As List(Of String), ByVal UploadList As List(Of SiteMap.InfoFile), ByVal FolderList As List(Of SiteMap.InfoFile), ByVal LinksMap As WebElement.LinksManager.LinksMap, ByRef TemplateList As List(Of String)) As Boolean
            ' Becomes True when a subfolder reports content or when the file loop reaches its end
            ' for any entry. A folder holding only a ".tmp" or ".upd" file therefore still counts
            ' as having content.
            Dim HaveSomethingToUpload As Boolean = False
            ' The templates folder is not listed here. Templates go out through the template list
            ' instead.
            If FolderPath = "Templates" Then Return True

            Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0118, FolderPath))

            ' Lists the direct children of this folder only. Subfolders are handled by the
            ' recursive call below.
            Dim DataOrderFolder As SiteMap.FilesMap = WorkConnection.GetListElement(FolderPath, "", False, False)
            If DataOrderFolder Is Nothing Then
                OEBug.Capture(OException.NewEx("99 0 0 02", "", "", ""), True, True, "")
                Return False
            End If

            For Each DataFolder As SiteMap.FilesMap In DataOrderFolder.CollFolder
                ' Recursion runs before this folder's files. Each subfolder inserts itself at
                ' index 0 of FolderList before its parent does.
                Dim StateDataFolder As Boolean = CreateListingCompleteUploadFolder(DataFolder.FilePath, UpdateList, UploadList, FolderList, LinksMap, TemplateList)
                If StateDataFolder Then HaveSomethingToUpload = True
            Next

            For Each DataFile As SiteMap.FilesMap In DataOrderFolder.CollFile
                ' Each case decides what enters UploadList. Markers go to UpdateList instead, and
                ' ".tmp" entries are dropped.
                Select Case DataFile.Extension
                    Case ".tmp"
                        ' Entree ignoré(.tmp)

                    Case ".upd"
                        UpdateList.Add(DataFile.FilePath)


                    Case ".dat"
                        ' A page contributes the resources its links point to, not its ".dat"
                        ' file. The data file is sent only as a copy under "Backup" when
                        ' Upload_Save is set.
                        UploadCompleteListRessource(UploadList, FolderList, UpdateList, LinksMap, DataFile.FilePath, TemplateList)
                        If Common.Upload_Save Then UploadList.Add(New SiteMap.InfoFile(Path.CombinePath("Backup", DataFile.FilePath, "/"), DataFile.FullFilePath, DataFile.Size))

                    Case ".htm"
                        ' An excluded ".htm" skips the flag update below through Continue For.
                        If ExcludeFileToUpload(DataFile.FilePath) Then Continue For

                        UploadList.Add(New SiteMap.InfoFile(DataFile.FilePath, DataFile.FullFilePath, DataFile.Size))

                    Case Else
                        'On ajoute juste si c'est un nom suivis d'une extension. (les fichier pour suppresion sont donc ignorés)
                        If String.IsNullOrEmpty(DataFile.FileName) Then Continue For
                        UploadList.Add(New SiteMap.InfoFile(DataFile.FilePath, DataFile.FullFilePath, DataFile.Size))
                End Select

                HaveSomethingToUpload = True
            Next

            ' Inserting at index 0 after the children puts this folder ahead of its subfolders.
            ' For a/b, b is inserted first, then a goes in front, giving {a, a/b}. The root, whose
            ' path is empty, is never added.
            If HaveSomethingToUpload AndAlso Not String.IsNullOrEmpty(DataOrderFolder.FilePath) Then FolderList.Insert(0, New SiteMap.InfoFile(DataOrderFolder.FilePath, DataOrderFolder.FullFilePath, 0, True))

            Return HaveSomethingToUpload
        End Function


        ''' <summary>
        ''' Création de la liste d'exportation en complete
        ''' </summary>
        Private Function CreateListingCompleteUploadFile(ByVal FilePath As String, ByRef UpdateList As List(Of String), ByRef UploadList As List(Of SiteMap.InfoFile), ByRef FolderList As List(Of SiteMap.InfoFile), ByVal LinksMap As WebElement.LinksManager.LinksMap, ByRef TemplateList As List(Of String)) As Boolean

            ' For a page, this queues its backup, its linked resources and each associated file
            ' found next to it. Any other path is queued as a plain file.
            Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0118, FilePath))

            If Path.GetFileExtention(FilePath) = ".dat" Then
                Dim FileSource As OEIO.FileInfo
                Dim AllFiles As String()
                Dim Element As String
                Dim parentFolder As String = Path.GetParentDirectory(FilePath)

                If Common.Upload_Save Then
                    ' The backup copy is sized from the local file, and it is added only when the
                    ' file info reports valid.
                    Dim backupInfo As New OEIO.FileInfo(Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, FilePath, "/"), True, True)
                    If backupInfo.IsValide = OESuccess.Yes Then UploadList.Add(New SiteMap.InfoFile(Path.CombinePath("Backup", FilePath, "/"), backupInfo.FullName, backupInfo.Length))
                End If

                UploadCompleteListRessource(UploadList, FolderList, UpdateList, LinksMap, FilePath, TemplateList)

                ' Associated file names come back relative to the page's folder, so each one is
                ' combined with parentFolder below. An empty result is treated as an error for the
                ' page.
                AllFiles = WorkConnection.GetListAssociateFile(FilePath, "")
                If AllFiles.Length = 0 Then
                    OError.ShowUserError("01 2 4 01", FilePath, "", "")
                    Return False
                End If

                Dim s As String
                Dim cheminCourant As String

                For Each Element In AllFiles
                    ' The page's own ".dat" is not uploaded again here. Each ".htm" and any other
                    ' file must exist locally, or the whole listing fails.
                    Select Case Path.GetFileExtention(Element)
                        Case ".tmp"
                            ' Entree ignoré(.tmp)

                        Case ".dat"

                        Case ".upd"
                            ' Queues the page's own marker, built from FilePath rather than from
                            ' Element.
                            UpdateList.Add(File.UpdateFilePath(FilePath))

                        Case ".htm"
                            If ExcludeFileToUpload(Element) Then Continue For
                            s = Path.CombinePath(parentFolder, Element, "/")

                            FileSource = New OEIO.FileInfo(Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, s, "/"), True, True)
                            If FileSource.IsValide <> OESuccess.Yes Then
                                OError.ShowUserError("01 2 4 01", FilePath, "", "")
                                Return False
                            End If

                            UploadList.Add(New SiteMap.InfoFile(s, FileSource.FullName, FileSource.Length))

                        Case Else
                            cheminCourant = Path.CombinePath(parentFolder, Element, "/")
                            FileSource = New OEIO.FileInfo(Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, cheminCourant, "/"), True, True)

                            If FileSource.IsValide <> OESuccess.Yes Then
                                OError.ShowUserError("01 2 4 01", FilePath, "", "")
                                Return False
                            End If

                            UploadList.Add(New SiteMap.InfoFile(cheminCourant, FileSource.FullName, FileSource.Length))
                    End Select
                Next
            Else
                ' Non-page paths are queued without a size and without any existence check.
                UploadList.Add(New SiteMap.InfoFile(FilePath, Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, FilePath, "/")))
            End If
            Return True
        End Function

        ''' <summary>
        ''' Met à jour un compte hébérgé
        ''' </summary>
        ''' <remarks>Par copie des fichiers</remarks>
        Friend Overrides Function LightUpload() As Boolean
            ' Delegates to the base implementation. Only the overload that takes a path list is
            ' specialised here.
            Return MyBase.LightUpload()
        End Function

        ''' <summary>
        ''' Light publish: only pages with a marker are regenerated, and only resources and files
        ''' whose markers exist are queued. Unlike the complete mode, an empty ListPath is not
        ''' rejected; it simply queues nothing beyond the install files, htaccess and templates.
        ''' </summary>
        Friend Overrides Function LightUpload(ListPath As List(Of String)) As Boolean
            Dim UploadList As New List(Of SiteMap.InfoFile)
            Dim FolderList As New List(Of SiteMap.InfoFile)
            Dim LinkMap As WebElement.LinksManager.LinksMap
            Dim linkConnection As WebElement.LinksManager.LinksMapConnection

            Dim UpdateList As New List(Of String)
            Dim templateList As New List(Of String)
            Dim extraFileList As New ConfigSite.UploadAllFileList
            Dim htaccessFileList As New List(Of String)

            Frm.WaitSetText2(My.Resources.Text.Wait._0145)

            ' The install-file flag is always True in this mode.
            If Not UploadInstallFile(UploadList, FolderList, True) Then Return False
            If Not HtAccesUpload(UploadList, htaccessFileList, False) Then Return False

            ' A light sync sends only the install and htaccess entries, without loading the link
            ' map.
            If Common.Upload_CurrentType = Enu.TypeUpload.LightsiteSync Then
                Frm.WaitSetText2(My.Resources.Text.Wait._0150)
                Return UploadAndClean(UploadList, FolderList, UpdateList, extraFileList, htaccessFileList)
            End If

            linkConnection = New WebElement.LinksManager.LinksMapConnection(False)

            If linkConnection.LinksMap Is Nothing Then Return False
            LinkMap = linkConnection.LinksMap

            For Each FilePath As String In ListPath
                CreateListingFolder(FolderList, FilePath)
                If Path.IsDirectory(FilePath) Then
                    Frm.WaitSetText2(My.Resources.Text.Wait._0149)
                    Dim dataFolder As SiteMap.FilesMap = WorkConnection.GetListElement(FilePath, "*.dat", True, False)
                    ' Light is True, so only pages under the folder that carry a marker are
                    ' rebuilt.
                    DirectoryPageReloading(dataFolder, True, LinkMap)
                    If CreateListingLightUploadFolder(FilePath, UpdateList, UploadList, FolderList, LinkMap, templateList) Then
                        Continue For
                    Else
                        OError.ShowUserError("01 2 4 03", FilePath, "", "")
                        Return False
                    End If
                End If
                If Path.GetFileExtention(FilePath) = ".dat" Then
                    ' A single page is rebuilt only when its marker exists. An Err result is
                    ' treated like No.
                    If WorkConnection.Exist(File.UpdateFilePath(FilePath)) = OESuccess.Yes Then Pages_HTML_OE_Generate(LinkMap, FilePath)
                End If
                If Not CreateListingLightUploadFile(FilePath, UpdateList, UploadList, FolderList, LinkMap, templateList) Then Return False
            Next

            ' The True argument marks this as a light template pass. The shared UpdateList is
            ' handed along with it.
            UploadListingTemplate(UploadList, templateList, True, UpdateList)

            ' The sitemap is regenerated only when something is already queued, so a publish with
            ' no changes leaves it untouched.
            If UploadList.Count <> 0 Then
                SitemapXML.GenerateSiteMap(LinkMap)

                Dim FileSite As New OEIO.FileInfo(Path.GetStructurePath(Enu.StructureType.SiteMap, Common.GlobalConfiguration.LocalRootPath, ""), True, True)
                ' The sitemap file is queued from its local copy with its times, provided it
                ' exists locally and the test on its marker succeeds.
                If FileSite.Exists = OESuccess.Yes AndAlso CBool(Not WorkConnection.Exist(File.UpdateFilePath(Path.GetStructurePath(Enu.StructureType.SiteMap, "", "")))) Then UploadList.Add(New SiteMap.InfoFile(Path.GetStructurePath(Enu.StructureType.SiteMap, "", ""), FileSite.FullName, FileSite.Length, False, FileSite.CreationTime, FileSite.LastWriteTime))

                FileSite = New OEIO.FileInfo(Path.GetStructurePath(Enu.StructureType.RobotSiteMap, Common.GlobalConfiguration.LocalRootPath, ""), True, True)
                ' The robots sitemap follows the same rule, using its own marker.
                If FileSite.Exists = OESuccess.Yes AndAlso CBool(Not WorkConnection.Exist(File.UpdateFilePath(Path.GetStructurePath(Enu.StructureType.RobotSiteMap, "", "")))) Then UploadList.Add(New SiteMap.InfoFile(Path.GetStructurePath(Enu.StructureType.RobotSiteMap, "", ""), FileSite.FullName, FileSite.Length, False, FileSite.CreationTime, FileSite.LastWriteTime))
            End If

            Frm.WaitSetText2(My.Resources.Text.Wait._0150)
            Return UploadAndClean(UploadList, FolderList, UpdateList, extraFileList, htaccessFileList)
        End Function


        ''' <summary>
        ''' Light listing of one folder. A folder with a marker is sent in full. Otherwise each file
        ''' is queued according to the marker of the page it belongs to. Returns False on an Err
        ''' result from the marker check or from a failed listing.
        ''' </summary>
        Private Function CreateListingLightUploadFolder(ByRef FolderPath As String, ByRef UpdateList As List(Of String), ByRef UploadList As List(Of SiteMap.InfoFile), ByRef FolderList As List(Of SiteMap.InfoFile), ByVal LinksMap As WebElement.LinksManager.LinksMap, ByRef TemplateList As List(Of String)) As Boolean
            Dim StateCreateUpload As Boolean
            Dim HaveSomethingToUpload As Boolean = False

            ' Templates are skipped, as in the complete listing.
            If String.Equals(FolderPath, "Templates") Then Return True

            Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0118, FolderPath))


            ' The folder's own marker decides the strategy. Yes sends everything below it, Err
            ' aborts, and No falls through to the selective listing.
            Select Case WorkConnection.Exist(File.UpdateFilePath(FolderPath))
                'Si le dossier doit etre renvoyé intégralement vers le serveur
                Case OESuccess.Yes
                    Return CreateListingLightUploadFolderWithUpd(FolderPath, UpdateList, UploadList, FolderList, LinksMap, TemplateList)

                Case OESuccess.Err
                    Return False
            End Select

            Dim DataFolder As SiteMap.FilesMap = WorkConnection.GetListElement(FolderPath, "", False, False)
            If DataFolder Is Nothing Then
                OEBug.Capture(OException.NewEx("99 0 0 02", "", "", ""), True, True, "")
                Return False
            End If

            For Each DataSubFolder As SiteMap.FilesMap In DataFolder.CollFolder
                StateCreateUpload = CreateListingLightUploadFolder(DataSubFolder.FilePath, UpdateList, UploadList, FolderList, LinksMap, TemplateList)
                If StateCreateUpload Then HaveSomethingToUpload = True
            Next

            Dim updateBook As OESuccess

            ' Unlike the complete listing, ".tmp", ".upd" and ".dat" entries never set
            ' HaveSomethingToUpload. Only subfolders and the Case Else branch do.
            For Each DataFile As SiteMap.FilesMap In DataFolder.CollFile
                Select Case DataFile.Extension
                    Case ".tmp"
                        ' Entree ignoré(.tmp)

                    Case ".upd"
                        UpdateList.Add(DataFile.FilePath)

                    Case ".dat"
                        ' Pages queue their marked resources in every case. The backup copy
                        ' depends on Upload_Save and on the marker check for the page.
                        UploadLightListRessource(UploadList, FolderList, UpdateList, LinksMap, DataFile.FilePath, TemplateList)
                        If Common.Upload_Save AndAlso CBool(WorkConnection.Exist(File.UpdateFilePath(DataFile.FilePath))) Then
                            UploadList.Add(New SiteMap.InfoFile(Path.CombinePath("Backup", DataFile.FilePath, "/"), DataFile.FullFilePath, DataFile.Size))
                        End If

                    Case Else
                        'On ajoute juste si c'est un nom suivis d'une extension. (les fichier pour suppresion sont donc ignorés)
                        If String.IsNullOrEmpty(DataFile.FileName) Then Continue For

                        'On ignoré les fichiers html
                        If ExcludeFileToUpload(DataFile.FilePath) Then Continue For
                        Dim updateFileName As String = ""
                        ' Maps a resource file to the marker of the page it belongs to.
                        ' "menu(var)" loses its last five characters and becomes "menu.dat.upd".
                        ' "photo.jpg" is cut at the first dot, giving "photo.dat.upd". "a.b.png"
                        ' becomes "a.dat.upd".
                        If DataFile.FileName.EndsWith("(var)") Then
                            updateFileName = File.UpdateFilePath(Common.GlobalConfiguration.DefaultFileName)
                            updateFileName = DataFile.FileName.Substring(0, DataFile.FileName.Length - 5) & ".dat.upd"
                        ElseIf DataFile.FileName.IndexOf(".") > 0 Then
                            updateFileName = DataFile.FileName.Remove(DataFile.FileName.IndexOf(".")) & ".dat.upd"
                        Else
                            ' Names without a dot, or starting with one (IndexOf = 0), keep their
                            ' whole name, so ".htaccess" becomes ".htaccess.dat.upd".
                            updateFileName = DataFile.FileName & ".dat.upd"
                        End If

                        ' The marker is looked up in the same folder as the file, using its full
                        ' path.
                        updateBook = WorkConnection.Exist(Path.CombinePath(Path.GetParentDirectory(DataFile.FullFilePath), updateFileName, "/"))

                        Select Case updateBook
                            ' When the owning page is marked, the file is queued with its size and
                            ' its creation and update dates.
                            Case OESuccess.Yes
                                UploadList.Add(New SiteMap.InfoFile(DataFile.FilePath, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, DataFile.FilePath, "/"), DataFile.Size, False, DataFile.CreateDate, DataFile.UpdateDate))
                                HaveSomethingToUpload = True
                            Case OESuccess.No
                                ' Without a page marker, the file's own marker decides. Either way
                                ' the folder counts as having content.
                                If CBool(WorkConnection.Exist(File.UpdateFilePath(DataFile.FilePath))) Then UploadList.Add(New SiteMap.InfoFile(DataFile.FilePath, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, DataFile.FilePath, "/"), DataFile.Size, False, DataFile.CreateDate, DataFile.UpdateDate))
                                HaveSomethingToUpload = True
                            Case OESuccess.Err
                                Return False
                        End Select
                End Select
            Next
            ' The folder goes in at index 0 after its subfolders, so parents precede children. The
            ' root is excluded.
            If HaveSomethingToUpload AndAlso Not String.IsNullOrEmpty(DataFolder.FilePath) Then FolderList.Insert(0, New SiteMap.InfoFile(DataFolder.FilePath, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, DataFolder.FilePath, "/"), 0, True))
            Return HaveSomethingToUpload
        End Function


        ''' <summary>
        ''' Envoie toutes les ressource avec un .dat.upd
        ''' </summary>
        Private Function CreateListingLightUploadFolderWithUpd(ByVal folderPath As String, ByVal updateList As List(Of String), ByRef UploadList As List(Of SiteMap.InfoFile), ByVal folderList As List(Of SiteMap.InfoFile), ByVal linksMap As WebElement.LinksManager.LinksMap, ByRef TemplateList As List(Of String)) As Boolean
            ' Used once a folder marker is found. The folder is appended before its subfolders
            ' recurse, so it is listed ahead of them. A failure in any subfolder aborts the whole
            ' branch.
            folderList.Add(New SiteMap.InfoFile(folderPath, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, folderPath, "/"), 0, True))

            Dim dataFolder As SiteMap.FilesMap = WorkConnection.GetListElement(folderPath, "", False, False)
            If dataFolder Is Nothing Then
                OEBug.Capture(OException.NewEx("99 0 0 02", "", "", ""), True, True, "")
                Return False
            End If

            For Each dataSubFolder As SiteMap.FilesMap In dataFolder.CollFolder
                If Not CreateListingLightUploadFolderWithUpd(dataSubFolder.FilePath, updateList, UploadList, folderList, linksMap, TemplateList) Then Return False
            Next

            For Each dataFile As SiteMap.FilesMap In dataFolder.CollFile
                Dim info As SiteMap.InfoFile
                ' No marker checks apply here. Every named, non-excluded file is queued, and pages
                ' add their backup (when Upload_Save is set) and their marked resources.
                Select Case dataFile.Extension
                    Case ".tmp"
                        ' Entree ignoré(.tmp)

                    Case ".upd"
                        updateList.Add(dataFile.FilePath)
                    Case ".dat"
                        If Common.Upload_Save Then
                            UploadList.Add(New SiteMap.InfoFile(Path.CombinePath("Backup", dataFile.FilePath, "/"), dataFile.FullFilePath, dataFile.Size, False, dataFile.CreateDate, dataFile.UpdateDate))
                        End If
                        UploadLightListRessource(UploadList, folderList, updateList, linksMap, dataFile.FilePath, TemplateList)
                    Case Else
                        'On ajoute juste si c'est un nom suivis d'une extension. (Les fichiers pour suppression sont donc ignorés)
                        If String.IsNullOrEmpty(dataFile.FileName) Then Continue For
                        'On ignore les fichiers html
                        If ExcludeFileToUpload(dataFile.FilePath) Then Continue For
                        info = New SiteMap.InfoFile(dataFile.FilePath, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, dataFile.FilePath, "/"), dataFile.Size, False, dataFile.CreateDate, dataFile.UpdateDate)
                        UploadList.Add(info)
                End Select
            Next
            Return True
        End Function

        ''' <summary>
        ''' Light listing of one path. A page without a marker contributes only its marked
        ''' resources. A marked page adds its backup, its marker and every associated file. Other
        ''' paths are queued as they are.
        ''' </summary>
        Private Function CreateListingLightUploadFile(ByRef FilePath As String, ByRef UpdateList As List(Of String), ByRef UploadList As List(Of SiteMap.InfoFile), ByRef FolderList As List(Of SiteMap.InfoFile), ByVal LinksMap As WebElement.LinksManager.LinksMap, ByRef TemplateList As List(Of String)) As Boolean

            Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0118, FilePath))


            If String.Equals(Path.GetFileExtention(FilePath), ".dat") Then
                Select Case WorkConnection.Exist(File.UpdateFilePath(FilePath))
                    Case OESuccess.No
                        UploadLightListRessource(UploadList, FolderList, UpdateList, LinksMap, FilePath, TemplateList)
                        Return True
                    ' An empty Yes case lets the flow continue to the full page listing below.
                    Case OESuccess.Yes

                    Case OESuccess.Err
                        OError.ShowUserError("01 3 0 27", FilePath, "", "")
                        Return False
                End Select

                If Common.Upload_Save Then
                    Dim FilInfo As New OEIO.FileInfo(Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, FilePath, "/"), True, True)
                    If FilInfo.IsValide = OESuccess.Yes Then UploadList.Add(New SiteMap.InfoFile(Path.CombinePath("Backup", FilePath, "/"), FilInfo.FullName, FilInfo.Length))
                End If

                ' The page's marker is queued here, which is why the ".upd" case in the loop below
                ' does nothing.
                UpdateList.Add(File.UpdateFilePath(FilePath))
                Dim ParentFolder As String = Path.GetParentDirectory(FilePath)
                UploadLightListRessource(UploadList, FolderList, UpdateList, LinksMap, FilePath, TemplateList)
                Dim allFiles As String() = WorkConnection.GetListAssociateFile(FilePath, "")

                ' As in the complete mode, a marked page with no associated files is an error.
                If allFiles.Length = 0 Then
                    OError.ShowUserError("01 2 4 01", FilePath, "", "")
                    Return False
                End If


                Dim s As String
                Dim Element As String
                For Each Element In allFiles
                    Select Case Path.GetFileExtention(Element)
                        Case ".tmp"
                            ' Entree ignoré(.tmp)

                        Case ".dat"

                        Case ".upd"

                        Case ".htm"
                            If ExcludeFileToUpload(Element) Then Continue For
                            s = Path.CombinePath(ParentFolder, Element, "/")
                            ' Unlike the complete mode, associated files are queued without a size
                            ' and without checking that they exist locally.
                            UploadList.Add(New SiteMap.InfoFile(s, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, s, "/")))

                        Case Else
                            s = Path.CombinePath(ParentFolder, Element, "/")
                            UploadList.Add(New SiteMap.InfoFile(s, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, s, "/")))
                    End Select
                Next
            Else
                ' Non-page paths are queued with no marker check.
                UploadList.Add(New SiteMap.InfoFile(FilePath, Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, FilePath, "/")))

            End If

            Return True
        End Function


        ''' <summary>
        ''' Chargement des ressource dites "light" pour le mode light upload
        ''' </summary>
        Friend Sub UploadLightListRessource(ByRef UploadList As List(Of SiteMap.InfoFile), ByRef FolderList As List(Of SiteMap.InfoFile), ByRef UpdateList As List(Of String), ByVal LinkMap As WebElement.LinksManager.LinksMap, ByVal PathPage As String, ByRef templateList As List(Of String))
            ' Collects the resources linked from one page, recursing through the template pages it
            ' uses. A page that is not in the map contributes nothing.
            Dim pageLinks As WebElement.LinksManager.LinksPage = LinkMap.FindLinksPage(PathPage)
            If pageLinks Is Nothing Then Exit Sub
            Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0117, PathPage))

            For Each currentLink As WebElement.LinksManager.Link In pageLinks.Links
                ' Links flagged as banned are never queued, whatever their marker says.
                If currentLink.BannedFromUpload Then Continue For
                For Each sitePath As KeyValuePair(Of String, String) In currentLink.GetListSitePath()
                    Select Case currentLink.GetLinkType(sitePath.Key)
                        ' Links to other pages, free URLs and preformatted scripts refer to
                        ' nothing that has to be uploaded.
                        Case WebElement.LinksManager.Link.EnuLinkType.AutoPage, WebElement.LinksManager.Link.EnuLinkType.FreeUrl, WebElement.LinksManager.Link.EnuLinkType.CustomPage, WebElement.LinksManager.Link.EnuLinkType.JavascriptPreformat
                        Case WebElement.LinksManager.Link.EnuLinkType.PageTemplate
                            ' templateList records the templates already visited. Each template is
                            ' walked only once per publish, which also stops two templates that
                            ' reference each other from recursing forever.
                            If templateList.Contains(sitePath.Value) Then Continue For
                            templateList.Add(sitePath.Value)

                            UploadLightListRessource(UploadList, FolderList, UpdateList, LinkMap, sitePath.Value, templateList)
                        ' Every remaining link type is treated as a resource file. It is queued
                        ' only when its marker exists.
                        Case Else
                            'Continue pour eviter les erreurs
                            If WorkConnection.Exist(File.UpdateFilePath(sitePath.Value)) <> OESuccess.Yes Then Continue For

                            Dim information As New SiteMap.InfoFile(sitePath.Value, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, sitePath.Value, "/"))
                            ' A resource linked from several pages is queued once. Its size is
                            ' read only when it is new to the list.
                            If information.ContainInList(UploadList) Then Continue For
                            information.Size = WorkConnection.GetFileLenght(sitePath.Value)

                            'on elimine les fichiers de taille 0
                            If information.Size > 0 Then
                                UploadList.Add(information)
                                UpdateList.Add(File.UpdateFilePath(sitePath.Value))
                            End If

                            CreateListingFolder(FolderList, sitePath.Value)
                    End Select
                Next
            Next
        End Sub
#End Region

#Region "ListRessource"


        Friend Overrides Sub Dispose()
            ' Only the base cleanup runs. This class adds no resources of its own to release.
            MyBase.Dispose()
        End Sub

        ''' <summary>
        ''' Retourne la liste complete des fichier et dossier du site
        ''' </summary>
        Friend Overrides Function GetSiteMaps() As SiteMap.FilesMap
            Frm.WaitSetText2(My.Resources.Text.Wait._0023)
            ' Clears the tree's image list before the site map is fetched from the connection.
            My.Forms.FrmMain.CtldXSiteMap.TreeListSiteMap.SelectImageList = Nothing
            Return WorkConnection.GetSiteMap()
        End Function


        ''' <summary>
        ''' Lance la connexion avec le serveur de travail
        ''' </summary>
        Friend Overrides Function SetWorkConnection(work_Connection As WebSite.Connection.BrilavikConnection) As Boolean
            ' No extra setup is done here; the base class stores the connection.
            Return MyBase.SetWorkConnection(work_Connection)
        End Function
#End Region

#Region "Parametrage"


        Friend Overrides Function GetProjectThumbnail() As String
            ' The thumbnail is looked up through the current working connection.
            Return BaseGetProjectThumbnail(WorkConnection)
        End Function

#End Region

#Region "Utility"
        Friend Overrides Sub HtmClean(ByVal CodesLanguage As List(Of String))
            ' Cleans HTML through the local connection directly, passing an empty second argument.
            Dim conn As Connection.LocalConnection = DirectCast(WorkConnection, Connection.LocalConnection)
            conn.HtmClean(CodesLanguage, "")
        End Sub


        ''' <summary>
        ''' Retourne un objet de connexion
        ''' </summary>
        Friend Overrides Function GetLocalConnection() As Connection.BrilavikConnection
            ' Returns the working connection itself, not a new instance.
            Return WorkConnection
        End Function

#End Region


#Region "Template"


        Friend Overrides Function GetTemplatesList() As String()
            ' Template data files are matched by "*.tdat" in the templates structure folder.
            Dim allElements As String() = WorkConnection.GetListFile(Path.GetStructurePath(Enu.StructureType.Templates, "", ""), "*.tdat")
            ' Declaring a size of -1 gives a zero-length array, so callers receive an empty array
            ' instead of Nothing.
            Dim EmptyString(-1) As String
            If allElements Is Nothing Then Return EmptyString
            Return allElements
        End Function

        Friend Overrides Function SyncroTemplate(Optional ByRef LinksMap As WebElement.LinksManager.LinksMap = Nothing) As Boolean
            ' Templates already live in the working copy, so this returns True without reading or
            ' changing LinksMap.
            Return True
        End Function

#End Region


#Region "Folder"


        ''' <summary>
        ''' Renomage d'un dossier
        ''' </summary>
        Friend Overrides Function FolderRename(FolderPath As String, NewFolderPath As String) As Boolean
            ' Rename returns Nothing on failure. The folder references are updated only after a
            ' successful rename.
            Dim ObjRetour As SiteMap.InfoFile = WorkConnection.Rename(FolderPath, NewFolderPath)
            If ObjRetour Is Nothing Then
                OError.ShowUserError("01 3 0 21", FolderPath, "", "")
                Return False
            End If

            Me.UpdateFolder(FolderPath, NewFolderPath)
            Return True
        End Function

        ''' <summary>
        ''' Création en ligne de dossier
        ''' </summary>
        Friend Overrides Function FolderCreate(FolderName As String, SourceFolder As String) As Boolean
            ' The new folder is created under SourceFolder, joined with "/".
            Dim NewFolderPath As String = Path.CombinePath(SourceFolder, FolderName, "/")
            If WorkConnection.Create(NewFolderPath) Is Nothing Then
                OError.ShowUserError("01 0 0 50", FolderName, "", "")
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Creation d'un dossier en local
        ''' </summary>
        Friend Overrides Function FolderCreateLocal(FolderPath As String) As Boolean
            If WorkConnection.Create(FolderPath) Is Nothing Then
                OError.ShowUserError("01 0 0 50", FolderPath, "", "")
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Supprime un dossier
        ''' </summary>
        ''' <param name="FolderPath">Chemin du dossier à supprimer</param>
        ''' <param name="Size">Poids du dossier à supprimer</param>
        Friend Overrides Function FolderDelete(FolderPath As String, Size As String) As Boolean
            ' The folder's marker is removed first and its result is ignored. The base method then
            ' deletes the folder itself.
            WorkConnection.Delete(File.UpdateFilePath(FolderPath))
            'Pour le moment nous supprimons en direct et non dans la corbeille
            Return BaseDeleteFolder(FolderPath, Size)
        End Function

        Friend Overrides Function FolderMove(OriginPath As String, DestinationPath As String) As Boolean
            ' MoveElement returns the paths it failed to move. Any failure returns False before
            ' the folder references are updated.
            Dim Resultat As List(Of String) = WorkConnection.MoveElement(OriginPath, DestinationPath, WebSite.Connection.BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, True)
            If Resultat.Count <> 0 Then Return False
            Me.UpdateFolder(OriginPath, DestinationPath)
            Return True
        End Function
#End Region

#Region "Pages"
        ''' <summary>
        ''' Renomme une page
        ''' </summary>
        Friend Overrides Function PageRename(FilePath As String, NewFileName As String, NewFilePath As String) As Boolean
            ' The main file is renamed to NewFilePath. Each associated file is then renamed in
            ' place, with SourceName replaced by NewFileName in its name.
            Dim SourceFolder As String = Path.GetParentDirectory(FilePath)
            Dim SourceName As String = Path.GetFileOrFolderName(FilePath, False)
            Dim UpdateFile As String = File.UpdateFilePath(FilePath)

            'Maj du fichier
            WorkConnection.WriteFile(UpdateFile, Now.ToShortDateString)

            Dim allFiles As String() = WorkConnection.GetListAssociateFile(FilePath, "")

            'Renommage du fichier principal
            Dim ObjectInformation As SiteMap.InfoFile = WorkConnection.Rename(FilePath, NewFilePath)
            If ObjectInformation Is Nothing Then
                OError.ShowUserError("01 3 0 21", FilePath, "", "")
                Return False
            End If

            Dim FullSourceName As String
            Dim OriginPath As String
            Dim DestinationPath As String
            Dim Element As String
            For Each Element In allFiles
                ' Replace changes every occurrence. With SourceName "news" and NewFileName "blog",
                ' "news_news.png" becomes "blog_blog.png".
                FullSourceName = Element.Replace(SourceName, NewFileName)
                OriginPath = Path.CombinePath(SourceFolder, Element, "/")
                DestinationPath = Path.CombinePath(SourceFolder, FullSourceName, "/")
                ObjectInformation = WorkConnection.Rename(OriginPath, DestinationPath)
                ' An associated file that cannot be renamed is deleted instead, so nothing is left
                ' under the old name.
                If ObjectInformation Is Nothing Then
                    'On supprime l'element qui a créé un conflit 
                    WorkConnection.Delete(OriginPath)
                End If
            Next
            Return True
        End Function

        Friend Overrides Function PageDelete(FilePath As String, Size As String) As Boolean
            ' Makes sure the garbage structure folder exists, creating it when the check returns
            ' anything but Yes.
            If WorkConnection.Exist(Path.GetStructurePath(Enu.StructureType.Garbage, "", "")) <> OESuccess.Yes Then WorkConnection.Create(Path.GetStructurePath(Enu.StructureType.Garbage, "", ""))
            Dim allFiles As String() = WorkConnection.GetListAssociateFile(FilePath, "")
            Dim ParentPath As String = Path.GetParentDirectory(FilePath)

            ' Associated files are deleted one by one before the base method removes the page.
            For Each Element As String In allFiles
                WorkConnection.Delete(Path.CombinePath(ParentPath, Element, "/"))
            Next
            Return BaseDeletePage(FilePath, Size)
        End Function


        ''' <summary>
        ''' Deplacement de page
        ''' </summary>
        Friend Overrides Function PageMove(OriginPath As String, DestinationPath As String, Optional CanReplace As Boolean = True) As Boolean
            Dim UpdateFile As String = File.UpdateFilePath(OriginPath)
            ' The page is marked first, so the move is picked up by the next light publish.
            WorkConnection.WriteFile(UpdateFile, Now.ToShortDateString)

            Dim NewFolder As String = Path.GetParentDirectory(DestinationPath)
            Dim SourceFolder As String = Path.GetParentDirectory(OriginPath)
            Dim allFiles As String() = WorkConnection.GetListAssociateFile(OriginPath, "")
            Dim ListUpload As New List(Of SiteMap.InfoFile)

            Dim OrgPath As String
            Dim DesPath As String

            For Each Element As String In allFiles
                ' Each associated file keeps its name and moves from the source folder to the
                ' destination folder.
                DesPath = Path.CombinePath(NewFolder, Element, "/")
                OrgPath = Path.CombinePath(SourceFolder, Element, "/")
                ListUpload.Add(New SiteMap.InfoFile(OrgPath, DesPath))
            Next

            Dim ListMoveErr As List(Of String) = WorkConnection.MoveElement(ListUpload, WebSite.Connection.BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, False)
            ' Failed moves are collected into one CR/LF-separated message. If the marker is among
            ' them, it is deleted. MovePage still runs after the message.
            If ListMoveErr.Count > 0 Then
                Dim ListErr As String = String.Empty
                For Each Element As String In ListMoveErr
                    If String.Equals(Element, UpdateFile) Then WorkConnection.Delete(Element)
                    ListErr &= Element & vbCrLf
                Next
                OError.ShowUserError("01 3 0 15", ListErr, "", "")
            End If
            Return MovePage(OriginPath, DestinationPath, SourceFolder, NewFolder)

        End Function

        ''' <summary>
        ''' supprime une page du serveur
        ''' </summary>
        ''' <param name="DataPagePath">Chemin de la page</param>
        Friend Overrides Function PageLocalDelete(DataPagePath As String) As OESuccess
            Return WorkConnection.Delete(DataPagePath)
        End Function

        ''' <summary>
        ''' Vérifie si une page existe
        ''' </summary>
        ''' <param name="DataPagePath">Chemin de la page</param>
        Friend Overrides Function PageExist(DataPagePath As String) As Boolean
            Return CBool(WorkConnection.Exist(DataPagePath))
        End Function

        Friend Sub BuiltExportList(FolderPath As String, ByRef exportList As List(Of SiteMap.InfoFile))
        End Sub


        ''' <summary>
        ''' Duplique un element
        ''' </summary>
        ''' <param name="sourcePath">Chemin d'accès de l'originel</param>
        ''' <param name="DestinationPath">Chemin d'accès du duplicata</param>
        Friend Overrides Function Duplicate(sourcePath As String, DestinationPath As String) As Boolean

            ' Stops if the copy does not report Yes. Only then is the duplicate marked and its
            ' page updated.
            If WorkConnection.Duplicate(sourcePath, DestinationPath) <> OESuccess.Yes Then Return False

            Dim UpdatePath As String = File.UpdateFilePath(DestinationPath)
            WorkConnection.WriteFile(UpdatePath, Now.ToShortDateString)


            ' The False flag and the cast local connection are handed to the shared post-duplicate
            ' update.
            UpdatePageAfterDuplicate(False, DirectCast(WorkConnection, Connection.LocalConnection), DestinationPath)

            Return True
        End Function
#End Region

#Region "Ressource"

        Friend Overrides Function RessourceListAndSynchro(FolderParentPath As String, Optional SearchPattern As String = "") As SiteMap.FilesMap
            ' Same listing as RessourceListing, using the same arguments.
            Return WorkConnection.GetListElement(FolderParentPath, SearchPattern, False, False)
        End Function


        ''' <summary>
        ''' Liste les ressource en fonction d'un pattern de recherche
        ''' </summary>
        Friend Overrides Function RessourceListing(FolderParentPath As String, Optional SearchPattern As String = "") As SiteMap.FilesMap
            Return WorkConnection.GetListElement(FolderParentPath, SearchPattern, False, False)
        End Function


        Friend Overrides Function RessourceDelete(ElementPath As String) As Boolean
            Return DeleteElementRessource(ElementPath, WorkConnection)
        End Function

        Friend Overrides Function RessourceAdd(SourcePath As String, DestinationPath As String, Optional ByVal Auto As Boolean = False) As WebElement.LinksManager.LinkAction.EnuTypeAction
            Dim TypeUserAction As WebElement.LinksManager.LinkAction.EnuTypeAction

            ' An existing destination is replaced after confirmation, unless Auto skips the
            ' question. A refusal returns Canceled, and a failed delete returns None.
            Select Case WorkConnection.Exist(DestinationPath)
                Case OESuccess.Yes
                    If Not Auto AndAlso Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Question._0004, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.No Then Return WebElement.LinksManager.LinkAction.EnuTypeAction.Canceled
                    If Not RessourceDelete(DestinationPath) Then Return WebElement.LinksManager.LinkAction.EnuTypeAction.None

                    TypeUserAction = WebElement.LinksManager.LinkAction.EnuTypeAction.Update
                Case OESuccess.No
                    TypeUserAction = WebElement.LinksManager.LinkAction.EnuTypeAction.Add
                Case OESuccess.Err
                    Return WebElement.LinksManager.LinkAction.EnuTypeAction.None
            End Select

            ' Images are reopened and saved to the destination's site path. Other files are
            ' transferred by MoveElement, where any failed path means None.
            If Picture.IsImage(SourcePath) Then
                Dim rBitmap As OBitmap
                rBitmap = Picture.OpenBitmap2(SourcePath, "DEFAULT")
                If rBitmap IsNot Nothing Then
                    rBitmap.SaveToFile(Path.IOSitePath(DestinationPath))
                    Picture.CloseBitmap(rBitmap)
                Else
                    Picture.CloseBitmap(rBitmap)
                    Return WebElement.LinksManager.LinkAction.EnuTypeAction.None

                End If

            Else
                If WorkConnection.MoveElement(DestinationPath, SourcePath, WebSite.Connection.BrilavikConnection.ActionDirection.ToDistantConnection, False, False, False, False).Count <> 0 Then Return WebElement.LinksManager.LinkAction.EnuTypeAction.None
            End If

            ' The marker is written only after the content is in place, so a failed add leaves no
            ' marker.
            WorkConnection.WriteFile(File.UpdateFilePath(DestinationPath), Now.ToShortDateString)

            Return TypeUserAction
        End Function

        ''' <summary>
        ''' Renomer une ressource
        ''' </summary>
        Friend Overrides Function RessourceRename(OldPath As String, newPath As String, Asynchrone As Boolean) As Boolean
            ' On a failed rename, the user message names the old file.
            Dim NewNameFile As SiteMap.InfoFile = WorkConnection.Rename(OldPath, newPath)
            If NewNameFile Is Nothing Then
                OError.ShowUserError("01 3 0 21", String.Format(My.Resources.Text.MsgBox._0085, Path.GetFileOrFolderName(OldPath, True)), "", "")
                Return False
            End If

            ' The marker moves with the resource: the old one is deleted and a new one is dated
            ' today.
            WorkConnection.Delete(File.UpdateFilePath(OldPath))
            WorkConnection.WriteFile(File.UpdateFilePath(newPath), Now.ToShortDateString)
            Return True
        End Function

        Friend Overrides Sub RessourceImport(WebPagePath As String, ByRef LinkMap As WebElement.LinksManager.LinksMap)

        End Sub

        Friend Overrides Sub AddFavicon(OriginPath As String, destinationName As String)
            Dim conn As Connection.LocalConnection = DirectCast(WorkConnection, Connection.LocalConnection)
            ' Any existing favicon at the destination is removed before the copy, which is made
            ' with the overwrite flag off.
            conn.Delete(destinationName)

            Dim destination As String = Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, destinationName, "/")
            Dim sourceInfo As New OEIO.FileInfo(Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, OriginPath, "/"), False, True)
            ' A failed copy is only reported to the user. The method itself returns nothing.
            If Connection.LocalConnection.CopyFile(sourceInfo, destination, False) <> OESuccess.Yes Then Modules.ModMsgBox.OEMsgBox("Une erreur s'est produite lors de l'ajout de la favicon à votre site. Recommencer l'opération", Modules.ModMsgBox.MsgBoxType.Err, "Ajout de favicon avorté")
        End Sub

        Friend Overrides Sub RemoveFavicon(Path As String)
            Dim conn As Connection.LocalConnection = DirectCast(WorkConnection, Connection.LocalConnection)
            conn.Delete(Path)
        End Sub

        Friend Overrides Function LockProject() As Boolean
            ' Only a Yes from the lock call counts as locked. Both No and Err return False.
            If WorkConnection.LockConfig(Enu.StructureType.ProjectLock) <> OESuccess.Yes Then Return False
            Return True

        End Function
#End Region

    End Class
End Namespace
