' Builds the upload listings for a site that lives on a single connection (the inherited
' WorkConnection) and carries out folder, page, resource, favicon and lock operations on that same
' connection. Both upload entry points hand their worker to the Wait form, which runs it and
' returns its Boolean result. Each worker first gathers install files and .htaccess entries, then
' either uploads them at once (sync mode) or walks the selected paths. During that walk it
' rewrites page files from .dat pages and fills four shared lists: files to upload, folders to
' create, update markers and templates. Those lists go to UploadAndClean. A companion marker at
' File.UpdateFilePath(path), which rename, move, duplicate and resource operations write with the
' current date, decides what the light upload treats as changed.
Imports zenleTro.Modules
Imports zenleTro.Tools
Imports zenleTro.WebElement
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebSite.Connection
Imports zenleTro.WebSite.SiteMap
Namespace WebSite.WorkingSystem
''' <summary>
''' Sealed working system whose overrides all act through WorkConnection. HtmClean, Duplicate,
''' AddFavicon and RemoveFavicon cast that connection with DirectCast to LocalConnection, so they
''' throw InvalidCastException if the connection is of any other type.
''' </summary>
Friend NotInheritable Class SoloWork
    Inherits WorkingSystem.Working_System

#Region "Directory Reloading Before Upload (Rechargement de répertoires avant transfert)"

    ''' <summary>
    ''' Walks a FilesMap tree depth first, handling subfolders before the files at each level, and
    ''' calls WritePageFiles for every .dat page. In light mode a page is rewritten only when its
    ''' update marker exists. For example, with light=True, a page a.dat that has no a.dat marker is
    ''' skipped, while with light=False every .dat page is rewritten.
    ''' </summary>
    Private Sub DirectoryPageReloading(ByVal listDatFile As FilesMap _
                                       , ByVal light As Boolean _
                                       , ByVal linksMap As WebElement.LinksManager.LinksMap)
        For Each folder As FilesMap In listDatFile.CollFolder
            ' The recursion reuses the same linksMap, so every page in the tree is resolved
            ' against one link map built by the caller.
            DirectoryPageReloading(folder, light, linksMap)
        Next folder

        For Each pageFile As FilesMap In listDatFile.CollFile
            ' String.Equals is an ordinal, case-sensitive comparison, so a file whose extension is
            ' ".DAT" is not treated as a page here.
            If String.Equals(pageFile.Extension, ".dat")
                ' OrElse short-circuits, so in full mode (light=False) the connection is never
                ' asked whether the marker exists.
                If Not light OrElse WorkConnection.Exist(File.UpdateFilePath(pageFile.FilePath)) = OESuccess.Yes
                    WritePageFiles(linksMap, pageFile.FilePath)
                End If
            End If
        Next pageFile
    End Sub

#End Region

#Region "Complete Upload (Upload Complet)"

    Friend Overrides Function CompleteUpload() As Boolean
        Return MyBase.CompleteUpload()
    End Function

    Friend Overrides Function CompleteUpload(ByVal listPath As List(Of String)) As Boolean
        ' Wraps the path list in an ActionArg and runs _CompleteUpload under the Wait form with a
        ' loading icon. The Boolean that comes back is the worker's result.
        Return Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf _CompleteUpload _
                                               , New Wait.ActionArg(Of List(Of String))(listPath) _
                                               , My.Resources.Text.Wait._0040 _
                                               , My.Resources.Text.Wait._0039 _
                                               , Wait.WaitIconType.Loading)
    End Function

    ''' <summary>
    ''' Complete Upload : run a complete Upload of the site, if closeSiteMade equal System.Windows.Forms.DialogResult.Cancel or no value is set
    ''' , close the site. Else, set the flag active = no
    ''' </summary>
    Private Function _CompleteUpload(ByVal actionArg As Wait.ActionArg(Of List(Of String))) As Boolean
        ' listPath is read from the ActionArg's first argument, which is the list the public
        ' overload wrapped.
        Dim listPath As List(Of String) = actionArg.Argument1
        ' An empty path list returns False before any listing, upload or tracking event takes
        ' place.
        If listPath.Count = 0 Then
            Return False
        Else
            Dim uploadFileList As New List(Of InfoFile) ' List of files to upload
            Dim folderList As New List(Of InfoFile) ' List of folder to upload 
            Dim updateList As New List(Of String) ' List of file what have been updated
            Dim templateList As New List(Of String) ' Template used to make this upload
            Dim uploadAllFileList As New ConfigSite.UploadAllFileList
            Dim htAccessList As New List(Of String)
            ' Creation of the upload_file_list.xml list
            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0088, True)
            ' Only the first entry is examined. When it is exactly String.Empty, the support-file
            ' upgrade flag passed to UploadInstallFile is False; any other value makes it True.
            Dim upgradeSupportFile As Boolean = Not listPath(0).Equals(String.Empty)
            ' Install files and .htaccess entries are gathered before anything else. A failure in
            ' either step ends the complete upload with False before a link map is built.
            If Not UploadInstallFile(uploadFileList, folderList, upgradeSupportFile) Then Return False
            If Not HtAccesUpload(uploadFileList, htAccessList, True) Then Return False
            ' In complete-sync mode the per-path walk, the page rewrite and the sitemap generation
            ' are all skipped. Only the install and .htaccess entries gathered above are uploaded,
            ' and updateList is still empty at that point.
            If Tools.Common.Upload_CurrentType = Enu.TypeUpload.CompleteSiteSync
                Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0150, True)
                Return UploadAndClean(uploadFileList, folderList, updateList, uploadAllFileList, htAccessList)
            End If

            ' Create link map for the page
            Dim lmConnexion As New LinksMapConnection(False)
            ' Without a link map, page files and resources cannot be resolved, so the upload stops
            ' with False. No user error is shown here.
            If lmConnexion.LinksMap Is Nothing Then Return False
            Dim linkMap As LinksMap = lmConnexion.LinksMap
            ' Create sitemap.xml
            SitemapXML.GenerateSiteMap(linkMap)

            ' Every selected path first registers its folder through CreateListingFolder. After
            ' that, directories and single files take different routes.
            For Each path As String In listPath
                ' Creation of folder listing
                CreateListingFolder(folderList, path)
                ' If it's a directory, call recursively the function
                If Tools.Path.IsDirectory(path)
                    ' Create Uplolad folder list
                    If Not String.IsNullOrEmpty(path) Then
                        ' A non-empty directory path adds its own folder marker to updateList, so
                        ' it is handled by UploadAndClean together with the file markers gathered
                        ' below.
                        updateList.Add(File.UpdateFilePath(path))
                    End If
                    Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0149, True)
                    ' A recursive *.dat listing followed by a full page reload (light=False)
                    ' rewrites the files of every page under the directory, whatever its marker
                    ' says.
                    Dim filesList As FilesMap = WorkConnection.GetListElement(path, "*.dat", True, False)
                    DirectoryPageReloading(filesList, False, linkMap)
                    ' The result of the folder listing is not checked here. A failing folder
                    ' therefore does not stop the complete upload, whereas a failing single file
                    ' (below) returns False.
                    CreateListingCompleteUploadFolder(path, updateList, uploadFileList, folderList, linkMap, templateList)
                Else
                    ' Write css and js files and add path to update list
                    If Tools.Path.GetFileExtention(path) = ".dat"
                        ' A single .dat page has its files rewritten before it is listed, so the
                        ' associated files gathered next are the freshly written ones.
                        WritePageFiles(linkMap, path)
                    End If
                    ' Creation of file listing
                    If Not CreateListingCompleteUploadFile(path, updateList, uploadFileList, folderList, linkMap, templateList) Then Return False
                End If
            Next

            ' Creating template listing
            UploadListingTemplate(uploadFileList, templateList, False, updateList)

            ' Run the analysis in two time : put the slave page in first and upload element
            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0150, True)

            ' Send Event
            Tools.Various.GanalyticsTracking(Tools.Various.EnuGTrackMode.Action, "Complète Upload")

            ' Upload file and clean
            Return UploadAndClean(uploadFileList, folderList, updateList, uploadAllFileList, htAccessList)
            End If
    End Function

    ''' <summary>
    ''' Create a listing of folder to upload and level files
    ''' </summary>
    ''' <param name="folderPath">Relative path of the folder</param>
    ''' <param name="updateList">List of element updated</param>
    ''' <param name="uploadList">List of file to upload</param>
    ''' <param name="folderList">List of folder needed to upload</param>
    ''' <param name="templateList">List of template needed for the upload</param>
    Private Function CreateListingCompleteUploadFolder(ByVal folderPath As String _
                                                       , ByVal updateList As List(Of String) _
                                                       , ByVal uploadList As List(Of InfoFile) _
                                                       , ByVal folderList As List(Of InfoFile) _
                                                       , ByVal linksMap As WebElement.LinksManager.LinksMap _
                                                       , ByRef templateList As List(Of String)) As Boolean
        ' Protection for template folder
        Dim isValide As Boolean = False

        ' The exact name "Templates" (case-sensitive) is returned as True without being listed.
        ' Template pages reach the upload only through templateList and UploadListingTemplate.
        If folderPath = "Templates"
            Return True
        End If

        ' Progression message
        Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0118, folderPath), True)

        Dim collectionFound As FilesMap
        ' This listing is not recursive (the third argument is False). The method descends by
        ' calling itself on each subfolder.
        collectionFound = WorkConnection.GetListElement(folderPath, "", False, False)

        ' A folder that cannot be listed is captured as a bug and reported to the user, then
        ' returns False. A parent caller only treats that as an empty branch and carries on.
        If collectionFound Is Nothing
            OEBug.Capture(OException.NewEx("99 0 0 02", "", "", ""), True, True, "")
            OError.ShowUserError("01 2 4 02", folderPath, "", "")
            Return False
        End If
        ' Process all folders
        For Each folder As FilesMap In collectionFound.CollFolder
            ' Process the branch of the folder found
            If CreateListingCompleteUploadFolder(folder.FilePath _
                                                 , updateList _
                                                 , uploadList _
                                                 , folderList _
                                                 , linksMap _
                                                 , templateList)
                ' If branch create something add the folder to the listing
                isValide = True
            End If
        Next
        ' Process all files
        For Each file As FilesMap In collectionFound.CollFile
            ' Extension dispatch for each file at this level. Every branch that does not end with
            ' Continue For, including .tmp, sets isValide below.
            Select Case file.Extension
                Case ".tmp"
                    ' These file will not be uploaded
                Case ".upd"
                    ' Update markers found in the tree are kept by their relative path so that
                    ' they can be processed after the upload.
                    updateList.Add(file.FilePath)
                Case ".dat"
                    ' For a page, the resources its links point to are gathered by the inherited
                    ' complete-upload resource lister, which uses the same four lists.
                    UploadCompleteListRessource(uploadList _
                                                , folderList _
                                                , updateList _
                                                , linksMap _
                                                , file.FilePath _
                                                , templateList)
                    ' Add dat file in the localSite
                    If Common.ApplicationConfig.AppSaveOnline
                        ' When online saving is enabled, the raw .dat file is also uploaded under
                        ' a "Backup" prefix joined with "/". For example, blog/post.dat is
                        ' uploaded as Backup/blog/post.dat.
                        uploadList.Add(New InfoFile(Path.CombinePath("Backup", file.FilePath, "/") _
                                                    , file.FullFilePath _
                                                    , file.Size))
                    End If
                Case ".htm"
                    ' Add button code
                    If ExcludeFileToUpload(file.FilePath) Then Continue For
                    ' A .htm file is uploaded unless ExcludeFileToUpload rejects it. A rejected
                    ' file does not count toward isValide.
                    uploadList.Add(New InfoFile(file.FilePath _
                                                , file.FullFilePath _
                                                , file.Size))
                Case Else
                    ' Verify if this is not an undesired file
                    If String.IsNullOrEmpty(file.FileName) Then Continue For
                    ' Any other file that has a non-empty name is uploaded with the size reported
                    ' by the listing.
                    uploadList.Add(New InfoFile(file.FilePath, file.FullFilePath, file.Size))
            End Select
            ' Even a .tmp file reaches this line, so a folder that holds only temporary files is
            ' still marked valid and added to folderList.
            isValide = True
        Next
        ' Add folder to folder list
        If isValide AndAlso Not String.IsNullOrEmpty(collectionFound.FilePath)
            ' Children run before their parent is inserted, and each insert goes to index 0, so
            ' parents end up ahead of their subfolders. For example, a/b is inserted first, then
            ' a, giving [a, a/b]. A root listing with an empty FilePath is never inserted.
            folderList.Insert(0, New InfoFile(collectionFound.FilePath _
                                              , collectionFound.FullFilePath _
                                              , 0 _
                                              , True))
        End If
        ' True means this folder or one of its subfolders contributed an entry. For "Templates"
        ' the method returns True without adding anything.
        Return isValide
    End Function

    ''' <summary>
    ''' Create a listing of folder to upload and level files
    ''' </summary>
    ''' <returns>success, if return true they have one page valid for a reloading, 
    ''' if return false the page already published</returns>
    Private Function CreateListingCompleteUploadFile(ByVal filePath As String _
                                                    , ByRef updateList As List(Of String) _
                                                    , ByRef uploadList As List(Of InfoFile) _
                                                    , ByRef folderList As List(Of InfoFile) _
                                                    , ByVal linksMap As WebElement.LinksManager.LinksMap _
                                                    , ByRef templateList As List(Of String)) As Boolean
        ' Progression message
        Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0118, filePath), True)

        ' Only .dat pages are expanded into backup, resources and associated files. Any other path
        ' is uploaded as is from the local root, with no size given.
        If Path.GetFileExtention(filePath) = ".dat"

            ' Create file Info Ressource
            Dim directoryPath As String = Path.GetParentDirectory(filePath)
            Dim listFileInDirectory() As String
            Dim dataFileInfo As OEIO.FileInfo
            Dim backupDataFileInfo As OEIO.FileInfo

            ' Add dat file in the local site
            If Common.ApplicationConfig.AppSaveOnline
                ' The backup entry is built from the local root copy of the page. It is added only
                ' if OEIO reports the file as valid, and otherwise skipped silently.
                backupDataFileInfo = New OEIO.FileInfo(Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, filePath, "/"), True, True)
                If backupDataFileInfo.IsValide = OESuccess.Yes
                    uploadList.Add(New InfoFile(Path.CombinePath("Backup", filePath, "/") _
                                                    , backupDataFileInfo.FullName(True, True) _
                                                    , backupDataFileInfo.Length(True, True)))
                End If
            End If

            ' Resources are gathered before the associated files, so both lists hold the page's
            ' links even if the associated-file step below fails.
            UploadCompleteListRessource(uploadList _
                                        , folderList _
                                        , updateList _
                                        , linksMap _
                                        , filePath _
                                        , templateList)

            ' Create file listing for data files
            listFileInDirectory = WorkConnection.GetListAssociateFile(filePath, "")
            ' A page with no associated files at all is reported as an error. The False returned
            ' here aborts the whole complete upload.
            If listFileInDirectory.Length = 0
                OError.ShowUserError("01 2 4 01", filePath, "", "")
                Return False
            End If
            For Each file As String In listFileInDirectory
                Dim fileExtension As String = Path.GetFileExtention(file)
                ' The .tmp and .dat entries are skipped; the page itself was already handled
                ' above.
                Select Case fileExtension
                    Case ".tmp"
                        ' We ignore temporary file
                        Continue For
                    Case ".dat"
                        ' Must not exist
                        Continue For
                    Case ".upd"
                        ' For a .upd entry, the page's own marker path is recorded rather than the
                        ' name that was found, and the file is not uploaded.
                        updateList.Add(Tools.File.UpdateFilePath(filePath))
                        Continue For
                    Case ".htm"
                        ' Only .htm files go through ExcludeFileToUpload. Every other remaining
                        ' extension falls through to the upload below.
                        If ExcludeFileToUpload(file) Then Continue For
                End Select
                ' Upload icon and associate file
                Dim relativePathToFind As String = Path.CombinePath(directoryPath, file, "/")
                dataFileInfo = New OEIO.FileInfo(Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, relativePathToFind, "/"), True, True)
                ' Each associated file must exist locally. One missing file reports the page and
                ' returns False, which discards the whole listing.
                If dataFileInfo.IsValide = OESuccess.Yes
                    uploadList.Add(New InfoFile(relativePathToFind, dataFileInfo.FullName(True, True), dataFileInfo.Length(True, True)))
                Else
                    OError.ShowUserError("01 2 4 01", filePath, "", "")
                    Return False
                End If
            Next
        Else
            ' The file directly in the local directory to be uploaded
            uploadList.Add(New InfoFile(filePath, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, filePath, "/")))
        End If
        ' True is reached for non-page files and for pages whose associated files all exist
        ' locally.
        Return True
    End Function

#End Region

#Region "Light Upload (Upload Léger)"

    ''' <summary>
    ''' Upload the site and run some CheckUp procedure
    ''' </summary>
    ''' <returns>success</returns>
    Friend Overrides Function LightUpload() As Boolean
        Return MyBase.LightUpload()
    End Function

    Friend Overrides Function LightUpload(ByVal listPath As List(Of String)) As Boolean
        ' Runs LightUploadWait under the Wait form, mirroring the complete-upload wrapper but with
        ' the light-upload texts.
        Return Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf LightUploadWait _
                                               , New Wait.ActionArg(Of List(Of String))(listPath) _
                                               , My.Resources.Text.Wait._0196 _
                                               , My.Resources.Text.Wait._0145 _
                                               , Wait.WaitIconType.Loading)
    End Function

    ''' <summary>
    ''' Unlike the complete upload, this worker does not reject an empty path list. It still gathers
    ''' install and .htaccess files and may upload them.
    ''' </summary>
    Private Function LightUploadWait(ByVal actionArg As Wait.ActionArg(Of List(Of String))) As Boolean
        Dim listPath As List(Of String) = actionArg.Argument1
        Dim uploadFileList As New List(Of InfoFile) ' List of files to upload
        Dim folderList As New List(Of InfoFile) ' List of folder to upload 
        Dim updateList As New List(Of String) ' List of file what have been updated
        Dim templateList As New List(Of String)
        Dim uploadAllFileList As New ConfigSite.UploadAllFileList
        Dim htAccessList As New List(Of String)
        ' Creation of the upload_file_list.xml list
        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0145, True)
        ' Install files are always requested with the support-file upgrade flag set. The .htaccess
        ' call passes False where the complete upload passes True.
        If Not UploadInstallFile(uploadFileList, folderList, True) Then Return False

        If Not HtAccesUpload(uploadFileList, htAccessList, False) Then Return False

        ' Light-sync mode uploads only the install and .htaccess entries, with no link map and no
        ' per-path listing.
        If Tools.Common.Upload_CurrentType = Enu.TypeUpload.LightsiteSync
            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0150, True)
            Return UploadAndClean(uploadFileList, folderList, updateList, uploadAllFileList, htAccessList)
        End If

        ' Create link map for the page
        Dim lmConnexion As New LinksMapConnection(False)
        ' A missing link map aborts with False and no user message, the same as in the complete
        ' upload.
        If lmConnexion.LinksMap Is Nothing Then Return False
        Dim linkMap As LinksMap = lmConnexion.LinksMap

        ' Each path registers its folder first. Directories are then listed and skipped to the
        ' next path, while files fall through to the file listing.
        For Each path As String In listPath
            ' Add the folder
            CreateListingFolder(folderList, path)
            ' If it's a directory, call recursively the function
            If Tools.Path.IsDirectory(path)
                Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0149, True)
                Dim filesList As FilesMap = WorkConnection.GetListElement(path, "*.dat", True, False)
                ' With light=True, only pages whose update marker exists get their files
                ' rewritten.
                DirectoryPageReloading(filesList, True, linkMap)
                ' Unlike the complete upload, a folder listing failure here is reported as "01 2 4
                ' 03" and stops the light upload.
                If Not CreateListingLightUploadFolder(path, updateList, uploadFileList, folderList, linkMap, templateList)
                    OError.ShowUserError("01 2 4 03", path, "", "")
                    Return False
                End If
                Continue For
            End If

            ' Write css and js files
            If Tools.Path.GetFileExtention(path) = ".dat" AndAlso WorkConnection.Exist(File.UpdateFilePath(path)) = OESuccess.Yes
                ' A single page is rewritten only when its marker exists, which is the same rule
                ' DirectoryPageReloading applies in light mode.
                WritePageFiles(linkMap, path)
            End If

            ' Any file-listing failure returns False immediately, and lists built so far are
            ' dropped without being uploaded.
            If Not CreateListingLightUploadFile(path, updateList, uploadFileList, folderList, linkMap, templateList) Then
                Return False
            End If
        Next
        ' Creating template listing
        UploadListingTemplate(uploadFileList, templateList, True, updateList)
        ' Add Sitemap 
        If (uploadFileList.Count <> 0)
            ' Create sitemap.xml
            SitemapXML.GenerateSiteMap(linkMap)
            ' Search the Sitemap.dat exist
            Dim sitemapInfoFile As OEIO.FileInfo = New OEIO.FileInfo(Tools.Path.GetStructurePath(Enu.StructureType.SiteMap, Common.GlobalConfiguration.LocalRootPath, ""), True, True)
            ' The sitemap is regenerated only when something is queued for upload. Its file is
            ' added under its site-relative structure path, with the local full name, length and
            ' creation and last-write times, subject to the connection check on its marker.
            If sitemapInfoFile.Exists(True, True) = OESuccess.Yes AndAlso CBool(Not WorkConnection.Exist(File.UpdateFilePath(Tools.Path.GetStructurePath(Enu.StructureType.SiteMap, "", ""))))
                uploadFileList.Add(New InfoFile(Tools.Path.GetStructurePath(Enu.StructureType.SiteMap, "", ""), sitemapInfoFile.FullName(True, True), sitemapInfoFile.Length(True, True), False, sitemapInfoFile.CreationTime(True, True), sitemapInfoFile.LastWriteTime(True, True)))
            End If
            ' Search the RobotSitemap.dat exist
            sitemapInfoFile = New OEIO.FileInfo(Tools.Path.GetStructurePath(Enu.StructureType.RobotSiteMap, Common.GlobalConfiguration.LocalRootPath, ""), True, True)
            If sitemapInfoFile.Exists(True, True) = OESuccess.Yes AndAlso CBool(Not WorkConnection.Exist(File.UpdateFilePath(Tools.Path.GetStructurePath(Enu.StructureType.RobotSiteMap, "", ""))))
                ' The robot sitemap follows the same rule as the sitemap, read from its own
                ' structure path.
                uploadFileList.Add(New InfoFile(Tools.Path.GetStructurePath(Enu.StructureType.RobotSiteMap, "", ""), sitemapInfoFile.FullName(True, True), sitemapInfoFile.Length(True, True), False, sitemapInfoFile.CreationTime(True, True), sitemapInfoFile.LastWriteTime(True, True)))
            End If
        End If

        ' Run the analysis in two time : put the slave page in first and upload element
        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0150, True)

        ' Send Event
        Tools.Various.GanalyticsTracking(Tools.Various.EnuGTrackMode.Action, "Light Upload")

        ' Both listing branches end here. UploadAndClean receives the same lists in both upload
        ' modes.
        Return UploadAndClean(uploadFileList, folderList, updateList, uploadAllFileList, htAccessList)
    End Function

#Region "Ligt Upload Listing"

    ''' <summary>
    ''' Create a listing of folder to upload
    ''' </summary>
    ''' <param name="folderPath">Relative path of the folder</param>
    ''' <param name="updateList">List of element updated</param>
    ''' <param name="uploadList">List of file to upload</param>
    ''' <param name="folderList">List of folder needed to upload</param>
    ''' <param name="templateList">List of template needed for the upload</param>
    ''' <returns>Success, if true, they have on page in the folder</returns>
    Private Function CreateListingLightUploadFolder(ByRef folderPath As String _
                                                    , ByRef updateList As List(Of String) _
                                                    , ByRef uploadList As List(Of InfoFile) _
                                                    , ByRef folderList As List(Of InfoFile) _
                                                    , ByVal linksMap As WebElement.LinksManager.LinksMap _
                                                    , ByRef templateList As List(Of String)) As Boolean
        ' Protection for template folder
        Dim isValide As Boolean = False

        ' The template folder is left out of the walk and counted as valid, as in the complete
        ' listing.
        If String.Equals(folderPath, "Templates")
            Return True
        End If

        ' Progression message
        Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0118, folderPath), True)

        ' Create a dat file for all the folder
        Select Case WorkConnection.Exist(File.UpdateFilePath(folderPath))
            ' A folder with its own marker is treated as wholly changed. Everything under it is
            ' listed by the WithUpd variant, with no per-file marker checks.
            Case OESuccess.Yes
                Return CreateListingLightUploadFolderWithUpd(folderPath _
                                                   , updateList _
                                                   , uploadList _
                                                   , folderList _
                                                   , linksMap _
                                                   , templateList)
            ' An error while checking the folder marker returns False. The caller turns that into
            ' user error "01 2 4 03" and stops the upload.
            Case OESuccess.Err
                Return False
        End Select

        Dim collectionFound As FilesMap
        collectionFound = WorkConnection.GetListElement(folderPath, "", False, False)
        ' A listing failure is captured as a bug but, unlike the complete listing, shows no user
        ' error here. The caller shows one.
        If collectionFound Is Nothing
            OEBug.Capture(OException.NewEx("99 0 0 02", "", "", ""), True, True, "")
            Return False

            ' Return true and dot'n put the folder in the folder list
        ElseIf collectionFound.CollFile.Count = 0 AndAlso collectionFound.CollFolder.Count = 0
            ' An empty folder returns True but is not inserted into folderList. Its parent still
            ' counts the branch as valid.
            Return True
        End If
        ' Process all folders
        For Each folder As FilesMap In collectionFound.CollFolder
            ' Process the branch of the folder found
            If CreateListingLightUploadFolder(folder.FilePath _
                                               , updateList _
                                               , uploadList _
                                               , folderList _
                                               , linksMap _
                                               , templateList)
                ' If branch create something add the folder to the listing
                isValide = True
            End If
        Next
        ' Process all files
        For Each file As FilesMap In collectionFound.CollFile
            ' In this loop only the Case Else branch sets isValide. A folder holding only .tmp,
            ' .upd or .dat files is listed only if a subfolder is valid.
            Select Case file.Extension
                Case ".tmp"
                    ' These file will not be uploaded
                Case ".upd"
                    updateList.Add(file.FilePath)
                Case ".dat"
                    ' A changed-or-not page still goes through the light resource lister, which
                    ' itself includes only resources whose marker exists.
                    UploadLightListRessource(uploadList _
                                                   , folderList _
                                                   , updateList _
                                                   , linksMap _
                                                   , file.FilePath _
                                                   , templateList)
                    ' Add dat file in the localSite
                    If Common.ApplicationConfig.AppSaveOnline AndAlso CBool(WorkConnection.Exist(Tools.File.UpdateFilePath(file.FilePath)))
                        ' The backup copy keeps the listing's full path and size under the Backup
                        ' prefix, the same naming the complete upload uses.
                        uploadList.Add(New InfoFile(Path.CombinePath("Backup", file.FilePath, "/") _
                                                    , file.FullFilePath _
                                                    , file.Size))
                    End If
                Case Else
                    ' Verify if this is not an undesired file
                    If String.IsNullOrEmpty(file.FileName) OrElse ExcludeFileToUpload(file.FilePath) Then Continue For
                    ' Derives the page marker a generated file depends on. The file is uploaded
                    ' when that page marker sits next to it.
                    Dim obsoleteFileName As String = ""
                    ' The "(var)" suffix is five characters long. For example, index(var) becomes
                    ' index plus .dat.upd, which is index.dat.upd.
                    If file.FileName.EndsWith("(var)")
                        obsoleteFileName = Tools.File.UpdateFilePath(Common.GlobalConfiguration.DefaultFileName)
                        obsoleteFileName = file.FileName.Substring(0, file.FileName.Length - 5) & ".dat.upd"

                    ElseIf file.FileName.IndexOf(".") > 0
                        ' The name is cut at the first dot. For example, post.en.html becomes
                        ' post.dat.upd. A name that starts with a dot, such as .htaccess, has
                        ' IndexOf equal to 0, so it takes the next branch and becomes
                        ' .htaccess.dat.upd.
                        obsoleteFileName = file.FileName.Remove(file.FileName.IndexOf(".")) & ".dat.upd"
                    Else
                        ' A name without a dot keeps its whole name. For example, README becomes
                        ' README.dat.upd.
                        obsoleteFileName = file.FileName & ".dat.upd"
                    End If
                    ' The marker is looked for in the parent directory of the file's full path, so
                    ' it must sit beside the generated file.
                    Select Case WorkConnection.Exist(Path.CombinePath(Path.GetParentDirectory(file.FullFilePath), obsoleteFileName, "/"))
                        Case OESuccess.Yes
                            ' The local path is rebuilt from LocalRootPath and the relative path,
                            ' not taken from the listing's FullFilePath. The listing's size and
                            ' dates are kept.
                            uploadList.Add(New InfoFile(file.FilePath _
                                                        , Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, file.FilePath, "/") _
                                                        , file.Size _
                                                        , False _
                                                        , file.CreateDate _
                                                        , file.UpdateDate))
                            ' When the page marker exists, the file is uploaded and the folder
                            ' counts as valid.
                            isValide = True
                        Case OESuccess.No
                            ' When there is no page marker, the file's own marker decides whether
                            ' it is uploaded.
                            If CBool(WorkConnection.Exist(Tools.File.UpdateFilePath(file.FilePath)))
                                uploadList.Add(New InfoFile(file.FilePath _
                                                      , Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, file.FilePath, "/") _
                                                      , file.Size _
                                                      , False _
                                                      , file.CreateDate _
                                                      , file.UpdateDate))
                            End If
                            ' The folder is marked valid even when the file itself was not queued,
                            ' so the folder can appear in folderList with no file from this level.
                            isValide = True
                        Case OESuccess.Err 'Should never happend
                            ' A marker lookup error ends this folder's listing with False, and
                            ' entries already added to the shared lists stay in place.
                            Return False
                    End Select
            End Select
        Next
        ' Add folder to folder list
        If isValide AndAlso Not String.IsNullOrEmpty(collectionFound.FilePath)
            ' Index 0 insertion again puts a parent ahead of its subfolders. The folder's full
            ' path is rebuilt from the local root.
            folderList.Insert(0, New InfoFile(collectionFound.FilePath _
                                      , Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, collectionFound.FilePath, "/") _
                                      , 0 _
                                      , True))
        End If
        Return isValide
    End Function

    ''' <summary>
    ''' Lists everything under a folder that carries its own marker. The folder is appended before
    ''' its children are visited, so parents still precede their subfolders. This variant does not
    ''' check for the Templates folder.
    ''' </summary>
    Private Function CreateListingLightUploadFolderWithUpd(ByVal folderPath As String _
                                                     , ByVal updateList As List(Of String) _
                                                     , ByRef uploadList As List(Of InfoFile) _
                                                     , ByVal folderList As List(Of InfoFile) _
                                                     , ByVal linksMap As WebElement.LinksManager.LinksMap _
                                                     , ByRef templateList As List(Of String)) As Boolean
        ' Threate the folder like a classic in the folder list
        folderList.Add(New InfoFile(folderPath _
                                  , Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, folderPath, "/") _
                                  , 0 _
                                  , True))

        ' A non-recursive listing, with recursion below. A null result is captured as a bug and
        ' returns False.
        Dim collectionFound As FilesMap = WorkConnection.GetListElement(folderPath, "", False, False)
        If collectionFound Is Nothing
            OEBug.Capture(OException.NewEx("99 0 0 02", "", "", ""), True, True, "")
            Return False

        Else
            ' Process all folders
            For Each folder As FilesMap In collectionFound.CollFolder
                ' Process the branch of the folder found
                If Not CreateListingLightUploadFolderWithUpd(folder.FilePath _
                                                             , updateList _
                                                             , uploadList _
                                                             , folderList _
                                                             , linksMap _
                                                             , templateList)
                    ' Any failing subfolder stops the walk at once. Entries already added remain
                    ' in the shared lists.
                    Return False
                End If
            Next
            ' Process all files
            For Each file As FilesMap In collectionFound.CollFile
                Select Case file.Extension
                    Case ".tmp"
                        ' These file will not be uploaded
                    Case ".upd"
                        ' Markers inside a marked folder are also collected for UploadAndClean.
                        updateList.Add(file.FilePath)
                    Case ".dat"
                        ' Add dat file in the localSite
                        If Common.ApplicationConfig.AppSaveOnline
                            ' In this variant the page backup is added before its resources and
                            ' carries the listing's creation and update dates.
                            uploadList.Add(New InfoFile(Path.CombinePath("Backup", file.FilePath, "/") _
                                                        , file.FullFilePath _
                                                        , file.Size _
                                                        , False _
                                                        , file.CreateDate _
                                                        , file.UpdateDate))
                        End If
                        ' Resources are still filtered by their own markers inside
                        ' UploadLightListRessource, even though the folder is marked.
                        UploadLightListRessource(uploadList _
                                                       , folderList _
                                                       , updateList _
                                                       , linksMap _
                                                       , file.FilePath _
                                                       , templateList)
                    Case Else
                        ' Verify if this is not an undesired file
                        If String.IsNullOrEmpty(file.FileName) OrElse ExcludeFileToUpload(file.FilePath) Then Continue For
                        Dim fileInfo As InfoFile
                        fileInfo = New InfoFile(file.FilePath _
                                               , Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, file.FilePath, "/") _
                                               , file.Size _
                                               , False _
                                               , file.CreateDate _
                                               , file.UpdateDate)
                        ' Every remaining file that has a non-empty name and is not excluded is
                        ' uploaded without a marker check, because the whole folder counts as
                        ' changed.
                        uploadList.Add(fileInfo)
                End Select
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Create a listing of folder to upload and level files
    ''' </summary>
    ''' <returns>success, if return true the page could be displayed, if return false it has
    ''' already a <UrlPage value="" /> balise</returns>
    Private Function CreateListingLightUploadFile(ByRef filePath As String _
                                                        , ByRef updateList As List(Of String) _
                                                        , ByRef uploadList As List(Of InfoFile) _
                                                        , ByRef folderList As List(Of InfoFile) _
                                                        , ByVal linksMap As WebElement.LinksManager.LinksMap _
                                                        , ByRef templateList As List(Of String)) As Boolean
        ' Progression message
        Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0118, filePath), True)

        ' Only pages are checked against their marker. Non-page files are uploaded unconditionally
        ' through the Else branch.
        If String.Equals(Path.GetFileExtention(filePath), ".dat")
            ' Create file Info Ressource
            Select Case WorkConnection.Exist(File.UpdateFilePath(filePath))
                Case OESuccess.No
                    ' An unchanged page is not uploaded itself, but its resources are still
                    ' scanned, because a resource may have changed on its own.
                    UploadLightListRessource(uploadList _
                                            , folderList _
                                            , updateList _
                                            , linksMap _
                                            , filePath _
                                            , templateList)
                    Return True
                Case OESuccess.Err
                    ' An error while checking the marker is reported as "01 3 0 27" and stops the
                    ' light upload.
                    OError.ShowUserError("01 3 0 27", filePath, "", "")
                    Return False
                Case Else
                    ' Add dat file in the localSite
                    Dim dataFileInfo As OEIO.FileInfo
                    ' Case Else covers a marker that exists. The page is then handled as changed:
                    ' backup copy, marker, resources and associated files.
                    If Common.ApplicationConfig.AppSaveOnline
                        dataFileInfo = New OEIO.FileInfo(Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, filePath, "/"), True, True)
                        If dataFileInfo.IsValide = OESuccess.Yes
                            uploadList.Add(New InfoFile(Path.CombinePath("Backup", filePath, "/") _
                                                        , dataFileInfo.FullName(True, True) _
                                                        , dataFileInfo.Length(True, True)))
                        End If
                    End If

                    ' The page's marker is queued so that UploadAndClean can handle it together
                    ' with the uploaded files.
                    updateList.Add(File.UpdateFilePath(filePath))

                    Dim directoryPath As String = Path.GetParentDirectory(filePath)

                    UploadLightListRessource(uploadList _
                                            , folderList _
                                            , updateList _
                                            , linksMap _
                                            , filePath _
                                            , templateList)

                    ' Create file listing for data files
                    Dim listFileInDirectory() As String = WorkConnection.GetListAssociateFile(filePath, "")
                    ' A changed page with no associated files is treated as an error, as in the
                    ' complete upload.
                    If listFileInDirectory.Length = 0
                        OError.ShowUserError("01 2 4 01", filePath, "", "")
                        Return False
                    End If
                    For Each fileExt As String In listFileInDirectory
                        ' We ignore temporary file
                        Select Case Path.GetFileExtention(fileExt)
                            ' The page, its marker and temporary files are skipped. Only generated
                            ' or associated files are uploaded.
                            Case ".tmp", ".dat", ".upd"
                                ' We ignore temporary file
                                Continue For
                            Case ".htm"
                                If ExcludeFileToUpload(fileExt) Then Continue For
                        End Select
                        ' The path is joined to the page's folder. For example, page blog/post.dat
                        ' with post.js gives blog/post.js. No existence or size check is made,
                        ' unlike the complete upload.
                        Dim relativePathToFind As String = Path.CombinePath(directoryPath, fileExt, "/")
                        uploadList.Add(New InfoFile(relativePathToFind, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, relativePathToFind, "/")))
                    Next
            End Select
        Else
            ' The file directly in the local directory to be uploaded
            uploadList.Add(New InfoFile(filePath, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, filePath, "/")))
        End If
        ' True means the page was either listed or found unchanged.
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Gathers the changed resources a page links to, and follows template links recursively. A
    ''' page that is missing from the link map contributes nothing.
    ''' </summary>
    Private Sub UploadLightListRessource(ByRef uploadList As List(Of InfoFile) _
                                                         , ByRef folderList As List(Of InfoFile) _
                                                         , ByRef updateList As List(Of String) _
                                                         , ByVal linkMap As LinksMap _
                                                         , ByVal pathPage As String _
                                                         , ByRef templateList As List(Of String))
        ' Get the link page corresponding to the current application page
        Dim linkPage As LinksPage = linkMap.FindLinksPage(pathPage)
        ' Pages not in the link map are skipped silently. This also ends the recursion for a
        ' template path the map does not know.
        If linkPage Is Nothing Then Exit Sub
        ' Send the event
        Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0117, pathPage), True)
        ' Process each link to get all the picture balise to store in the list to upload
        For Each link As Link In linkPage.Links
            ' Links flagged BannedFromUpload add nothing, including no templates.
            If Not link.BannedFromUpload
                For Each linkPath As KeyValuePair(Of String, String) In link.GetListSitePath
                    ' The link type is looked up by the key of each site-path pair. The value is
                    ' the path that is listed.
                    Select Case link.GetLinkType(linkPath.Key)
                        Case Link.EnuLinkType.PageTemplate
                            ' The template is added before the recursion, so a cycle stops. For
                            ' example, if template A links B and B links A, then when B is scanned
                            ' A is already in the list and is not entered again.
                            If Not templateList.Contains(linkPath.Value)
                                templateList.Add(linkPath.Value)
                                'Conditional template link in template must be get too (cyclick function risk exist)
                                UploadLightListRessource(uploadList _
                                                         , folderList _
                                                         , updateList _
                                                         , linkMap _
                                                         , linkPath.Value _
                                                         , templateList)
                                CreateListingFolder(folderList, linkPath.Value)
                            End If
                        ' These link types add nothing to the upload.
                        Case Link.EnuLinkType.AutoPage
                        Case Link.EnuLinkType.FreeUrl
                        Case Link.EnuLinkType.CustomPage
                        Case Link.EnuLinkType.JavascriptPreformat
                        Case Else
                            ' Other resources are included only when their marker exists.
                            ' Unchanged resources are never re-sent by the light upload.
                            If WorkConnection.Exist(File.UpdateFilePath(linkPath.Value)) = OESuccess.Yes
                                Dim exportInfoRessource As New InfoFile(linkPath.Value _
                                                                        , Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, linkPath.Value, "/"))
                                ' ContainInList keeps a resource shared by several pages from
                                ' being queued twice.
                                If Not exportInfoRessource.ContainInList(uploadList)
                                    exportInfoRessource.Size = WorkConnection.GetFileLenght(linkPath.Value)
                                    ' A zero-length resource is neither uploaded nor marked, but
                                    ' its folder is still registered below.
                                    If exportInfoRessource.Size > 0
                                        uploadList.Add(exportInfoRessource)
                                        updateList.Add(File.UpdateFilePath(linkPath.Value))
                                    End If
                                    CreateListingFolder(folderList, linkPath.Value)
                                End If
                            End If
                    End Select
                Next
            End If
        Next
    End Sub

#End Region

#Region "Folder Management"

    ''' <summary>
    ''' Cleaning and disposing all ressource
    ''' </summary>
    Friend Overrides Sub Dispose()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Function to get the sitemap of the working connection
    ''' </summary>
    Friend Overrides Function GetSiteMaps() As FilesMap
        ' Sets the progress text and clears the site map tree's image list before returning the
        ' connection's site map.
        Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0023, True)
        CurrentFrmMain.CtldXSiteMap.TreeListSiteMap.SelectImageList = Nothing
        Return WorkConnection.GetSiteMap
    End Function

    ''' <summary>
    ''' Set the work connection
    ''' </summary>
    Friend Overrides Function SetWorkConnection(work_Connection As BrilavikConnection) As Boolean
        Return MyBase.SetWorkConnection(work_Connection)
    End Function

    ''' <summary>
    ''' Get the thumnail of the current project
    ''' </summary>
    Friend Overrides Function GetProjectThumbnail() As String
        ' The thumbnail is resolved by the base helper against this instance's connection.
        Return MyBase.BaseGetProjectThumbnail(WorkConnection)
    End Function

    ''' <summary>
    ''' Folder management
    ''' </summary>
    Friend Overrides Sub HtmClean(ByVal codesLanguage As List(Of String))
        ' DirectCast requires the connection to be a LocalConnection; any other type throws
        ' InvalidCastException.
        DirectCast(WorkConnection, LocalConnection).HtmClean(codesLanguage, "")
    End Sub

    Friend Overrides Function GetLocalConnection() As BrilavikConnection
        Return WorkConnection
    End Function

    ''' <summary>
    ''' Return list of template project available
    ''' </summary>
    Friend Overrides Function GetTemplatesList() As String()
        ' Only *.tdat files in the template structure folder are listed.
        Dim listDirectory As String() = WorkConnection.GetListFile(Tools.Path.GetStructurePath(Enu.StructureType.Templates, "", ""), "*.tdat")
        Dim listreturn As String()
        ' A Nothing result from the connection is turned into an empty array, so callers can
        ' iterate without a null check.
        If listDirectory Is Nothing
            listreturn = New String() {}
        Else
            listreturn = listDirectory
        End If
        Return listreturn
    End Function

    Friend Overrides Function SyncroTemplate(Optional ByRef linksMap As LinksMap = Nothing) As Boolean
        ' There is nothing to synchronise here. The method reports success and leaves linksMap
        ' unchanged.
        Return True
    End Function

    Friend Overrides Function FolderRename(ByVal folderPath As String, ByVal newFolderPath As String) As Boolean
        ' Rename returns Nothing on failure, which is reported as "01 3 0 21". Otherwise the base
        ' UpdateFolder refreshes the references that point to the old path.
        If WorkConnection.Rename(folderPath, newFolderPath) Is Nothing
            OError.ShowUserError("01 3 0 21", folderPath, "", "")
            Return False
        Else
            UpdateFolder(folderPath, newFolderPath)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Creating a folder
    ''' </summary>
    ''' <param name="folderName">Name of the directory to create</param>
    ''' <param name="sourceFolder">Source directery</param>
    ''' <returns>Success</returns>
    Friend Overrides Function FolderCreate(ByVal folderName As String, sourceFolder As String) As Boolean
        ' The name is appended to the source folder with "/". For example, sourceFolder blog and
        ' folderName images give blog/images.
        Dim localFolderPath As String = Tools.Path.CombinePath(sourceFolder, folderName, "/")
        ' Create the new path
        If WorkConnection.Create(localFolderPath) Is Nothing
            OError.ShowUserError("01 0 0 50", folderName, "", "")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Creating a folder
    ''' </summary>
    ''' <param name="folderPath">Name of the directory to create</param>
    ''' <returns>Success</returns>
    Friend Overrides Function FolderCreateLocal(ByVal folderPath As String) As Boolean
        ' Unlike FolderCreate, the path is used as given, with no combining.
        If WorkConnection.Create(folderPath) Is Nothing
            OError.ShowUserError("01 0 0 50", folderPath, "", "")
            Return False
        Else
            Return True
        End If
    End Function

    Friend Overrides Function FolderDelete(ByVal folderPath As String _
                                          , ByVal size As String) As Boolean
        ' The folder's marker is deleted first and the result is ignored. The base helper then
        ' deletes the folder itself.
        WorkConnection.Delete(Tools.File.UpdateFilePath(folderPath))
        Return MyBase.BaseDeleteFolder(folderPath, size)
    End Function

    ''' <summary>
    ''' Move a folder
    ''' </summary>
    ''' <param name="originPath">Origin path of the folder to move</param>
    ''' <param name="destinationPath">Destination path of the folder to move</param>
    ''' <returns>Sucess</returns>
    Friend Overrides Function FolderMove(originPath As String, destinationPath As String) As Boolean
        ' MoveElement returns the entries it could not move. Any failure returns False and skips
        ' UpdateFolder.
        If WorkConnection.MoveElement(originPath, destinationPath, BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, True).Count <> 0 Then
            Return False
        Else
            UpdateFolder(originPath, destinationPath)
            Return True
        End If
    End Function

#End Region

#Region "Page Management"

    Friend Overrides Function PageRename(ByVal filePath As String _
                                         , ByVal newFileName As String _
                                         , ByVal newFilePath As String) As Boolean
        Dim directoryPath As String = Tools.Path.GetParentDirectory(filePath)
        ' The old page name is compared with the new one and used as the text to replace in the
        ' names of associated files.
        Dim oldPageName As String = Tools.Path.GetFileOrFolderName(filePath, False)
        Dim listFile As String() = WorkConnection.GetListAssociateFile(filePath, "")
        Dim publicDirectory As String = ""
        ' The public directory is set only for a LocalConnection. For any other connection it
        ' stays empty when passed to CheckListFilesExist.
        If TypeOf WorkConnection Is LocalConnection Then ' Not Work on Distant Connection
            publicDirectory = Tools.Path.CombinePath(DirectCast(WorkConnection, LocalConnection).ConnectionPath, directoryPath, "/")
        End If
        'Check if there are alrealdy a file with the same name
        Dim listReturn As New List(Of String)
        ' The comparison ignores case, so renaming Post to post skips the conflict prompt and goes
        ' straight to the replacing call below.
        If Not String.Equals(oldPageName, newFileName, StringComparison.OrdinalIgnoreCase)
            ' This first call, with False, only collects conflicting names into listReturn. Its
            ' non-zero result triggers the prompt.
            If Tools.File.CheckListFilesExist(publicDirectory, listFile, oldPageName, newFileName, False, listReturn) <> 0
                Dim listFilesName As String = ""
                For Each file As String In listReturn
                    listFilesName &= file & "; "
                Next
                ' The last "; " is trimmed. For example, "a.css; b.js; " becomes "a.css; b.js".
                listFilesName = listFilesName.Remove(listFilesName.Length - 2, 2)
                CurrentFrmMain.Activate()
                If ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0242 & Environment.NewLine _
                                   & "  " & listFilesName & Environment.NewLine _
                                   & My.Resources.Text.MsgBox._0243 _
                                   , ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No
                    ' Declining keeps every file as it is and reports the rename as not done.
                    Return False
                Else
                    ' After the user confirms, the same check runs with True and no return list.
                    Tools.File.CheckListFilesExist(publicDirectory, listFile, oldPageName, newFileName, True, Nothing)
                End If
            End If
        Else
            ' If the names are the same or we replace whatever the file
            Tools.File.CheckListFilesExist(publicDirectory, listFile, oldPageName, newFileName, True, Nothing)
        End If
        ' Change the modification date
        ' Change the modification date of the file
        Dim fileToUpdate As String = File.UpdateFilePath(filePath)
        ' The page's marker is stamped with the current date before the rename, so it remains even
        ' if the rename then fails.
        WorkConnection.WriteFile(fileToUpdate, Now.ToShortDateString)
        If WorkConnection.Rename(filePath, newFilePath) Is Nothing
            OError.ShowUserError("01 3 0 21", filePath, "", "")
            Return False
        Else
            ' Associated files are listed again from the old path after the page itself was
            ' renamed.
            listFile = WorkConnection.GetListAssociateFile(filePath, "")
            For Each file As String In listFile
                ' Replace changes every occurrence of the old name. For example, old post and new
                ' article turn post.css into article.css.
                Dim newFile As String = file.Replace(oldPageName, newFileName)
                Dim oldTotalPath As String = Tools.Path.CombinePath(directoryPath, file, "/")
                Dim newTotalPath As String = Tools.Path.CombinePath(directoryPath, newFile, "/")
                If WorkConnection.Rename(oldTotalPath, newTotalPath) Is Nothing
                    ' If an associated file cannot be renamed, it is deleted rather than left
                    ' under the old page name.
                    WorkConnection.Delete(oldTotalPath)
                End If
            Next
            Return True
        End If
    End Function

    Friend Overrides Function PageDelete(ByVal filePath As String _
                                         , ByVal size As String) As Boolean
        ' Delete the file in background
        If WorkConnection.Exist(Tools.Path.GetStructurePath(Enu.StructureType.Garbage, "", "")) <> OESuccess.Yes
            ' The garbage structure folder is created on demand when it is reported as anything
            ' other than existing.
            WorkConnection.Create(Tools.Path.GetStructurePath(Enu.StructureType.Garbage, "", ""))
        End If
        ' Delete the datFile first
        Dim listFile As String() = WorkConnection.GetListAssociateFile(filePath, "")
        Dim directory As String = Tools.Path.GetParentDirectory(filePath)
        For Each file As String In listFile
            ' Associated files are deleted before the base helper removes the page, and individual
            ' delete results are not checked.
            WorkConnection.Delete(Tools.Path.CombinePath(directory, file, "/"))
        Next
        Return MyBase.BaseDeletePage(filePath, size)
    End Function

    Friend Overrides Function PageMove(ByVal originPath As String _
                                       , ByVal destinationPath As String _
                                       , Optional canReplace As Boolean = True) As Boolean

        ' Change the modification date of the file
        Dim fileToUpdate As String = File.UpdateFilePath(originPath)
        ' The origin marker is stamped first. It is among the files moved, because associated
        ' files are listed from the origin afterwards.
        WorkConnection.WriteFile(fileToUpdate, Now.ToShortDateString)

        Dim destinationDirectory As String = Tools.Path.GetParentDirectory(destinationPath)
        Dim originDirectory As String = Tools.Path.GetParentDirectory(originPath)
        Dim listFile As String() = WorkConnection.GetListAssociateFile(originPath, "")
        Dim listInfoFileToMove As New List(Of InfoFile)
        Dim listReturn As List(Of String)
        For Each file As String In listFile
            Dim destinationFilePath As String = Tools.Path.CombinePath(destinationDirectory, file, "/")
            Dim originFilePath As String = Tools.Path.CombinePath(originDirectory, file, "/")
            ' Each associated file keeps its name and moves from the origin folder to the
            ' destination folder.
            listInfoFileToMove.Add(New InfoFile(originFilePath, destinationFilePath))
        Next
        listReturn = WorkConnection.MoveElement(listInfoFileToMove, BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, False)
        ' Failed moves are listed for the user. If the stamped marker is among them, it is deleted
        ' at its origin path.
        If listReturn.Count > 0
            Dim listInString As String = String.Empty
            For Each file As String In listReturn
                If String.Equals(file, fileToUpdate)
                    WorkConnection.Delete(file)
                End If
                listInString &= file & vbNewLine
            Next
            OError.ShowUserError("01 3 0 15", listInString, "", "")
        End If
        ' MovePage runs even after partial failures and provides the final result.
        Return MovePage(originPath, destinationPath, originDirectory, destinationDirectory)
    End Function

    Friend Overrides Function PageLocalDelete(dataPagePath As String) As OESuccess
        Return WorkConnection.Delete(dataPagePath)
    End Function
    ''' <summary>
    ''' Check if the page exist
    ''' </summary>
    ''' <returns>exist</returns>
    Friend Overrides Function PageExist(dataPagePath As String) As Boolean
        Return CBool(WorkConnection.Exist(dataPagePath))
    End Function

    Friend Sub BuiltExportList(ByVal folderPath As String, ByRef exportList As List(Of InfoFile))

    End Sub

    ''' <summary>
    ''' Duplicate a page and return success
    ''' </summary>
    Friend Overrides Function Duplicate(sourcePath As String, destinationPath As String) As Boolean
        ' Only a Yes from Duplicate counts as success. No and Err both return False before any
        ' marker is written.
        If WorkConnection.Duplicate(sourcePath, destinationPath) <> OESuccess.Yes
            Return False
        Else
            ' Change the modification date
            Dim fileToUpdate As String = File.UpdateFilePath(destinationPath)
            ' The copy's marker is stamped, and the page data is then updated through the local
            ' connection cast.
            WorkConnection.WriteFile(fileToUpdate, Now.ToShortDateString)
            ' Update all needed info about the data page
            UpdatePageAfterDuplicate(False, DirectCast(WorkConnection, LocalConnection), destinationPath)
            Return True
        End If
    End Function

#End Region

#Region "Image Management"

    Friend Overrides Function RessourceListAndSynchro(ByVal folderParentPath As String _
                                                      , Optional ByVal searchPattern As String = "") As FilesMap
        ' Both listing methods make the same non-recursive call with no synchronisation step.
        Return WorkConnection.GetListElement(folderParentPath, searchPattern, False, False)
    End Function

    Friend Overrides Function RessourceListing(ByVal folderParentPath As String _
                                               , Optional ByVal searchPattern As String = "") As FilesMap
        Return WorkConnection.GetListElement(folderParentPath, searchPattern, False, False)
    End Function

    Friend Overrides Function RessourceDelete(ByVal elementPath As String) As Boolean
        ' Deletion goes through the inherited helper, with this connection passed in.
        Return DeleteElementRessource(elementPath, WorkConnection)
    End Function

    Friend Overrides Function RessourceAdd(ByVal sourcePath As String, ByVal destinationPath As String, Optional ByVal auto As Boolean = False) As WebElement.LinksManager.LinkAction.EnuTypeAction
        Dim actionId As WebElement.LinksManager.LinkAction.EnuTypeAction
        ' The existing destination decides the action: Update after a confirmed delete, Add for a
        ' new file, and none on any error.
        Select Case WorkConnection.Exist(destinationPath)
            Case OESuccess.Yes
                If Not auto
                    If ModMsgBox.OEMsgBox(My.Resources.Text.Question._0004, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No
                        ' With auto=False the user may refuse to overwrite, which returns Canceled
                        ' rather than an error.
                        Return LinksManager.LinkAction.EnuTypeAction.Canceled ' Action canceled by the user
                    End If
                End If
                ' Delete file
                If Not RessourceDelete(destinationPath)
                    Return LinksManager.LinkAction.EnuTypeAction.none ' Error
                End If
                ' The old file was deleted, so the later copy counts as a replacement.
                actionId = LinkAction.EnuTypeAction.Update ' Replace file
            Case OESuccess.No
                actionId = LinkAction.EnuTypeAction.Add
            Case OESuccess.Err
                Return LinksManager.LinkAction.EnuTypeAction.none ' Error
        End Select
        ' Picture reseize if necessary
        If Tools.Picture.IsImage(sourcePath)
            ' The image is opened only to check its size. It is closed on every path below.
            Dim bm As OBitmap = Picture.OpenBitmap2(sourcePath, "DEFAULT")
            If bm IsNot Nothing
                ' Both dimensions must exceed 1280, because And compares both sides. A 2000×1500
                ' image is saved from the opened bitmap straight to the site path, while a
                ' 2000×900 one falls through to the plain copy.
                If bm.Width > 1280 And bm.Height > 1280
                    bm.SaveToFile(Path.IOSitePath(destinationPath))
                    Tools.Picture.CloseBitmap(bm)
                    ' The saved image gets its marker at once and returns, skipping the copy
                    ' below.
                    WorkConnection.WriteFile(Tools.File.UpdateFilePath(destinationPath), Now.ToShortDateString)
                    Return actionId
                Else
                    Tools.Picture.CloseBitmap(bm)
                End If
            Else
                ' An image that cannot be opened is reported as an error (none), and nothing is
                ' written.
                Tools.Picture.CloseBitmap(bm)
                Return LinksManager.LinkAction.EnuTypeAction.none ' Error
            End If
        End If
        ' Copy file if modification has not alreqdy been made
        If WorkConnection.MoveElement(destinationPath, sourcePath, BrilavikConnection.ActionDirection.ToDistantConnection, False, False, False, False).Count <> 0
            Return LinksManager.LinkAction.EnuTypeAction.none  ' Error
        End If
        ' A marker is written only after a successful copy, so the light upload sends the new
        ' resource.
        WorkConnection.WriteFile(Tools.File.UpdateFilePath(destinationPath), Now.ToShortDateString)
        Return actionId
    End Function

    Friend Overrides Function RessourceRename(ByVal oldPath As String _
                                              , ByVal newPath As String _
                                              , asynchrone As Boolean) As Boolean
        ' A failed rename is reported with the old file's name inside the formatted message.
        If WorkConnection.Rename(oldPath, newPath) Is Nothing
            OError.ShowUserError("01 3 0 21", String.Format(My.Resources.Text.MsgBox._0085, Tools.Path.GetFileOrFolderName(oldPath, True)), "", "")
            Return False
        Else
            ' The marker moves with the file: the old one is deleted and the new one is written
            ' with the current date.
            WorkConnection.Delete(File.UpdateFilePath(oldPath))
            WorkConnection.WriteFile(File.UpdateFilePath(newPath), Now.ToShortDateString) ' Update the file
            Return True
        End If
    End Function

    Friend Overrides Sub RessourceImport(webPagePath As String, ByRef linkMap As WebElement.LinksManager.LinksMap)
    End Sub

    Friend Overrides Sub AddFavicon(originPath As String, destinationName As String)
        ' The existing destination is deleted first, so the copy below does not have to overwrite
        ' it.
        DirectCast(WorkConnection, LocalConnection).Delete(destinationName)
        ' Both paths are resolved under the local root. Any result other than Yes shows an error
        ' box and leaves the favicon missing.
        Dim result As OESuccess = LocalConnection.CopyFile(New OEIO.FileInfo(Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, originPath, "/"), False, True) _
                                                        , Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, destinationName, "/") _
                                                        , False _
                                                        , False)
        If result <> OESuccess.Yes Then _
            ModMsgBox.OEMsgBox("Une erreur s'est produite lors de l'ajout de la favicon à votre site. Recommencer l'opération", ModMsgBox.MsgBoxType.Err, "Ajout de favicon avorté")
    End Sub
    Friend Overrides Sub RemoveFavicon(path As String)
        ' Removal deletes the favicon file on the local connection, with no check of the result.
        DirectCast(WorkConnection, LocalConnection).Delete(path)
    End Sub
#End Region

#Region "Site Lock"

    ''' <summary>
    ''' Lock the current opened project in the computer entry to prevent that the project was used elsewhere
    ''' and gives directely useful information about user system
    ''' </summary>
    Friend Overrides Function LockProject() As Boolean
        ' Only a Yes from LockConfig counts as locked. No and Err both return False.
        If WorkConnection.LockConfig(Enu.StructureType.ProjectLock) = OESuccess.Yes
            Return True
        Else
            Return False
        End If
    End Function

#End Region
End Class
End Namespace
