' Keeps a local working copy of a site in step with a shared work connection, so that several
' users can edit the same project. Every structural change to pages, folders and resources follows
' one order: BeginBlock records the elements in the shared lock configuration, the local copy and
' the distant copy are then changed, and EndBlock removes the entries again. The configuration
' files themselves are guarded the same way: BeginBlockFileConfig waits while another login holds
' them, then locks and downloads them, and EndBlockFileConfig uploads them and releases the lock.
' The upload-listing methods walk server folders and page links and sort what they find by
' extension into update markers, data files, resources and folders. SynchroFileMustBeImport
' decides by size and date whether a file must be pulled down again.
Imports ZenleTro.Forms
Imports ZenleTro.Tools
Imports ZenleTro.Modules
Imports ZenleTro.WebElement

Namespace WebSite.WorkingSystem
''' <summary>
''' Works with two connections: the inherited WorkConnection, which is the shared copy that the
''' locks protect, and the LocalConnection held here. Most operations read or change both of them.
''' </summary>
Friend NotInheritable Class TeamWork
    Inherits Working_System

    ''' <summary>
    ''' Owned by this instance from construction on. Dispose disposes it and clears the field, so it
    ''' must not be used after Dispose.
    ''' </summary>
    Private _LocalConnection As Connection.LocalConnection

#Region "Upload"

    Private Overloads Function Upload_and_Clean_TW(ByVal UpdateList As List(Of String), ByVal DatList As List(Of SiteMap.InfoFile), ByVal RessourceList As List(Of SiteMap.InfoFile), ByVal FolderList As List(Of SiteMap.InfoFile), ByRef NewUploadAllFileList As ConfigSite.UploadAllFileList) As Boolean

        Return False
    End Function

    ''' <summary>
    ''' Vérifie que les fichiers présents dans la liste donées en paramétres, ne sont pas en cours d'édition sur le poste actuel.
    ''' </summary>
    Private Function UploadUnBlock(ListPath As List(Of String)) As Boolean


        ' Gets replaced by whatever EndBlock returns, so the list created here is only a
        ' placeholder.
        Dim ListeError As New List(Of String)
        ' Gets only the paths that have no open edit form on this machine. A page still being
        ' edited keeps its lock.
        Dim ListFileToLock As New List(Of String)
        Dim FrmEdit As Forms.Base.BaseFrm
        For Each FilePath As String In ListPath
            ' A null result means no edit form is showing this path, so the lock can be released.
            FrmEdit = Tools.Frm.FindFrmPageEdit(FilePath)
            If FrmEdit Is Nothing Then
                ListFileToLock.Add(FilePath)
                Continue For
            End If
        Next
        'Verif si les fichiers ne sont pas bloqués par un autre poste.
        ListeError = EndBlock(ListFileToLock, False, False, True)
        ' EndBlock runs without export or verification but does show errors. Any path that it
        ' reports back makes the whole call fail, even if the other paths were released.
        If ListeError.Count > 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Hands the full upload to the base working system unchanged.
    ''' </summary>
    Friend Overrides Function CompleteUpload() As Boolean

        Return MyBase.CompleteUpload

    End Function

    Friend Overloads Overrides Function CompleteUpload(ByVal ListPath As List(Of String)) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Builds the complete upload listing for a server folder by recursing into every subfolder and
    ''' filling the caller's lists in place. The result is True when this folder or any folder below
    ''' it has contributed at least one entry. A True result means the folder's own path gets
    ''' recorded in FolderList.
    ''' </summary>
    Private Overloads Function CreateListingCompleteUploadFolder(ByVal FolderPath As String, ByVal UpdateList As List(Of String), ByVal DatList As List(Of SiteMap.InfoFile), ByVal RessourceList As List(Of SiteMap.InfoFile), ByVal FolderList As List(Of SiteMap.InfoFile), ByVal LinksMap As LinksManager.LinksMap, ByRef templateList As List(Of String)) As Boolean
        Dim resultBool As Boolean = False
        ' The comparison is exact and case-sensitive, so only a folder named exactly "Templates"
        ' is skipped. It still counts as a success for its parent.
        If String.Equals(FolderPath, "Templates") Then Return True
        Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0118, FolderPath))
        ' The listing is read from the work connection, not from the local disk, so the upload
        ' covers what the server holds.
        Dim FilesListResult As SiteMap.FilesMap = WorkConnection.GetListElement(FolderPath, "", False, False)
        ' A failed listing aborts this branch only. The parent keeps the results it already
        ' gathered from sibling folders.
        If FilesListResult Is Nothing Then
            OEBug.Capture(OException.NewEx("99 0 0 02", "", "", ""), True, True, "")
            Return False
        End If
        ' Subfolders are handled before this folder's files. A single successful child is enough
        ' to mark this folder as a success.
        For Each FilePath As SiteMap.FilesMap In FilesListResult.CollFolder
            Dim Result As Boolean
            Result = CreateListingCompleteUploadFolder(FilePath.FilePath, UpdateList, DatList, RessourceList, FolderList, LinksMap, templateList)
            If Result = True Then resultBool = True
        Next
        ' Once the Select has run, resultBool is set for every file, including ignored .tmp files.
        ' Only files skipped with Continue For leave it unchanged.
        For Each File As SiteMap.FilesMap In FilesListResult.CollFile
            Select Case File.Extension
                ' Temporary files are not listed, but they still mark the folder as holding
                ' content.
                Case ".tmp"

                Case ".upd"
                    UpdateList.Add(File.FilePath)
                Case ".dat"
                    ' A data file gets its full local path from LocalRootPath plus the
                    ' server-relative FullFilePath. Its resources are then collected through
                    ' UploadCompleteListRessource, which shares the same lists and templateList.
                    DatList.Add(New SiteMap.InfoFile(File.FilePath, Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, File.FullFilePath, "/"), File.Size))
                    UploadCompleteListRessource(RessourceList, FolderList, UpdateList, LinksMap, File.FilePath, templateList)
                Case ".htm"
                    ' An excluded .htm page is dropped before the resultBool assignment, so on its
                    ' own it does not make the folder count.
                    If ExcludeFileToUpload(File.FilePath) Then Continue For
                    RessourceList.Add(New SiteMap.InfoFile(File.FilePath, Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, File.FullFilePath, "/"), File.Size))
                Case Else
                    RessourceList.Add(New SiteMap.InfoFile(File.FilePath, Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, File.FullFilePath, "/"), File.Size))
            End Select
            resultBool = True
        Next

        ' Folders are inserted at index 0 after their children are handled, so a parent ends up
        ' ahead of its subfolders. For example, root "a" holding "a/b": recursing into "a/b" gives
        ' [a/b], and then "a" is inserted in front, giving [a, a/b]. The root itself has an empty
        ' FilePath and is never added.
        If resultBool = True Then
            If String.IsNullOrEmpty(FilesListResult.FilePath) = False Then
                FolderList.Insert(0, New SiteMap.InfoFile(FilesListResult.FilePath, Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, FilesListResult.FilePath, "/"), 0, True))
            End If
        End If
        Return resultBool
    End Function

    ''' <summary>
    ''' Adds a single file to the complete upload listing. A data file brings in its linked
    ''' resources and its server-side .upd marker; any other file goes into RessourceList.
    ''' </summary>
    Private Overloads Function CreateListingCompleteUploadFile(ByVal FilePath As String, ByVal UpdateList As List(Of String), ByVal DatList As List(Of SiteMap.InfoFile), ByVal RessourceList As List(Of SiteMap.InfoFile), ByVal FolderList As List(Of SiteMap.InfoFile), ByVal LinksMap As LinksManager.LinksMap, ByRef templateList As List(Of String)) As Boolean
        Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0118, FilePath))
        ' The extension is tested against ".dat" exactly as GetFileExtention returns it, dot
        ' included.
        If Tools.Path.GetFileExtention(FilePath) = ".dat" Then
            DatList.Add(New SiteMap.InfoFile(FilePath, Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, FilePath, "/")))
            UploadCompleteListRessource(RessourceList, FolderList, UpdateList, LinksMap, FilePath, templateList)
            ' The marker's existence is checked only after the .dat entry and its resources were
            ' added. An Err result therefore returns False while leaving those entries in the
            ' caller's lists.
            Dim Exist_WorkConnection As OESuccess = WorkConnection.Exist(Tools.File.UpdateFilePath(FilePath))
            Select Case Exist_WorkConnection
                Case OESuccess.Yes
                    UpdateList.Add(Tools.File.UpdateFilePath(FilePath))
                ' When existence cannot be determined, the user sees the error and the listing
                ' stops with False.
                Case OESuccess.Err
                    OError.ShowUserError("01 3 0 27", FilePath, "", "")
                    Return False
                Case OESuccess.No
                    'Le fichier .upd n'existe pas sur le serveur : pas de creation d'un fichier à la volé.
            End Select
        Else
            RessourceList.Add(New SiteMap.InfoFile(FilePath, Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, FilePath, "/")))
        End If

        Return True
    End Function

#End Region

#Region "Upload"

    Friend Overrides Function LightUpload() As Boolean
        Return MyBase.LightUpload
    End Function

    Friend Overloads Overrides Function LightUpload(ByVal ListPath As List(Of String)) As Boolean

        Return Nothing

    End Function


    ''' <summary>
    ''' Permet de créer la liste des elements à envoyer vers le serveur en mode Team Web.
    ''' </summary>
    Private Overloads Function CreateListingLightUploadFolder(ByRef FolderPath As String, ByRef UpdateList As List(Of String), ByRef DatList As List(Of SiteMap.InfoFile), ByRef RessourceList As List(Of SiteMap.InfoFile), ByRef FolderList As List(Of SiteMap.InfoFile), ByRef importList As List(Of SiteMap.InfoFile), ByVal LinksMap As LinksManager.LinksMap, ByRef templateList As List(Of String)) As Boolean
        ' Stays False unless a subfolder reports success. The folder's own files do not change it.
        Dim resultBool As Boolean = False
        ' Template folders are never walked here. Their content reaches the upload through the
        ' PageTemplate links in UploadLightListRessource.
        If String.Equals(FolderPath, "Templates") Then Return True

        Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0118, FolderPath))
        ' A folder that has its own .upd marker on the server is taken as a whole by
        ' CreateListingLightUploadFolderWithUpd. In that case the per-file marker checks below are
        ' skipped.
        If WorkConnection.Exist(Tools.File.UpdateFilePath(FolderPath)) = OESuccess.Yes Then
            Return CreateListingLightUploadFolderWithUpd(FolderPath, UpdateList, DatList, RessourceList, FolderList, importList, LinksMap, templateList)
        End If

        ' Without a folder marker, each file has to be picked out individually from the server
        ' listing.
        Dim FilesListResult As SiteMap.FilesMap = WorkConnection.GetListElement(FolderPath, "", False, False)
        If FilesListResult Is Nothing Then
            OEBug.Capture(OException.NewEx("99 0 0 02", "", "", ""), True, True, "")
            Return False
        End If

        ' Recursion passes the same lists and the same templateList, so a template visited under
        ' one folder is not visited again under another.
        For Each FolderX As SiteMap.FilesMap In FilesListResult.CollFolder
            Dim Result As Boolean
            Result = CreateListingLightUploadFolder(FolderX.FilePath, UpdateList, DatList, RessourceList, FolderList, importList, LinksMap, templateList)
            If Result = True Then resultBool = True
        Next
        For Each File As SiteMap.FilesMap In FilesListResult.CollFile
            Select Case File.Extension
                ' Every marker found is queued, whether or not its data file is kept.
                Case ".upd"
                    UpdateList.Add(File.FilePath)
                Case ".dat"
                    ' A data file is only taken when the listing also holds a .upd entry that
                    ' CollFileContains matches to it. Without one, the file is skipped entirely
                    ' and neither its resources nor an import are scheduled.
                    If FilesListResult.CollFileContains(File.FileName & ".dat", ".upd") = False Then Continue For
                    ' The local path here is built from LocalConnection.ConnectionPath, while the
                    ' complete listing uses LocalRootPath. Size and dates come from the server
                    ' listing, so SynchroFileMustBeImport does not have to query them again.
                    Dim InfoFileTemp As New SiteMap.InfoFile(File.FilePath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, File.FilePath, "/"), File.Size, False, File.CreateDate, File.UpdateDate)
                    DatList.Add(InfoFileTemp)
                    ' Files that differ from the local copy are also queued in importList, so they
                    ' can be downloaded before the upload.
                    If SynchroFileMustBeImport(InfoFileTemp) Then
                        importList.Add(InfoFileTemp)
                    End If
                    UploadLightListRessource(RessourceList, FolderList, UpdateList, importList, LinksMap, File.FilePath, templateList)
                Case Else
                    ' Any other file type needs a matching .upd entry in the same listing to be
                    ' taken.
                    If FilesListResult.CollFileContains(File.FileName, ".upd") = False Then Continue For
                    Dim infoFileTemp As New SiteMap.InfoFile(File.FilePath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, File.FilePath, "/"), File.Size, False, File.CreateDate, File.UpdateDate)
                    RessourceList.Add(infoFileTemp)
                    If SynchroFileMustBeImport(infoFileTemp) Then
                        importList.Add(infoFileTemp)
                    End If
            End Select
        Next

        ' The folder entry is inserted at the front after the recursion, the same way as in the
        ' complete listing, so parents come before children.
        If resultBool = True Then
            If String.IsNullOrEmpty(FilesListResult.FilePath) = False Then
                FolderList.Insert(0, New SiteMap.InfoFile(FilesListResult.FilePath, Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, FilesListResult.FilePath, "/"), 0, True))
            End If
        End If
        Return resultBool
    End Function

    ''' <summary>
    ''' Takes every file below a folder that has a .upd marker. Each subfolder is walked the same
    ''' way, whether or not it has its own marker.
    ''' </summary>
    Private Function CreateListingLightUploadFolderWithUpd(ByRef FolderPath As String, ByRef UpdateList As List(Of String), ByRef DatList As List(Of SiteMap.InfoFile), ByRef RessourceList As List(Of SiteMap.InfoFile), ByRef FolderList As List(Of SiteMap.InfoFile), ByRef importList As List(Of SiteMap.InfoFile), ByVal LinksMap As LinksManager.LinksMap, ByRef templateList As List(Of String)) As Boolean
        Dim resultBool As Boolean

        ' The folder is appended before its contents are listed, so parents precede children in
        ' FolderList. The entry stays there even when the listing below fails.
        FolderList.Add(New SiteMap.InfoFile(FolderPath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, FolderPath, "/"), 0, True))
        Dim FilesListResult As SiteMap.FilesMap = WorkConnection.GetListElement(FolderPath, "", False, False)
        If FilesListResult Is Nothing Then
            OEBug.Capture(OException.NewEx("99 0 0 02", "", "", ""), True, True, "")
            Return False
        End If

        ' The subfolder result is not used. Only files directly in this folder decide the return
        ' value.
        For Each FolderX As SiteMap.FilesMap In FilesListResult.CollFolder
            Dim Result As Boolean = CreateListingLightUploadFolderWithUpd(FolderX.FilePath, UpdateList, DatList, RessourceList, FolderList, importList, LinksMap, templateList)
        Next
        ' Unlike CreateListingLightUploadFolder, no file needs its own .upd here; the folder
        ' marker covers all of them.
        For Each File As SiteMap.FilesMap In FilesListResult.CollFile
            Select Case File.Extension
                Case ".upd"
                    UpdateList.Add(File.FilePath)
                Case ".dat"
                    Dim InfoFileTemp As New SiteMap.InfoFile(File.FilePath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, File.FilePath, "/"), File.Size, False, File.CreateDate, File.UpdateDate)
                    DatList.Add(InfoFileTemp)
                    If SynchroFileMustBeImport(InfoFileTemp) Then
                        importList.Add(InfoFileTemp)
                    End If
                    UploadLightListRessource(RessourceList, FolderList, UpdateList, importList, LinksMap, File.FilePath, templateList)
                Case Else
                    ' Excluded files are skipped before resultBool is set, so a folder holding
                    ' only excluded files returns False.
                    If ExcludeFileToUpload(File.FilePath) Then Continue For
                    Dim TempInfoFile As New SiteMap.InfoFile(File.FilePath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, File.FilePath, "/"), File.Size, False, File.CreateDate, File.UpdateDate)
                    RessourceList.Add(TempInfoFile)
                    If SynchroFileMustBeImport(TempInfoFile) Then
                        importList.Add(TempInfoFile)
                    End If
            End Select
            ' Set for each processed file, so an empty folder, or one holding only excluded files,
            ' returns False.
            resultBool = True
        Next
        Return resultBool
    End Function

    ''' <summary>
    ''' Adds a single file to the light upload listing, checking the server for a .dat file's marker
    ''' first.
    ''' </summary>
    Private Overloads Function CreateListingLightUploadFile(ByRef FilePath As String, ByRef UpdateList As List(Of String), ByRef DatList As List(Of SiteMap.InfoFile), ByRef RessourceList As List(Of SiteMap.InfoFile), ByRef FolderList As List(Of SiteMap.InfoFile), ByRef importList As List(Of SiteMap.InfoFile), ByVal LinksMap As LinksManager.LinksMap, ByRef templateList As List(Of String)) As Boolean
        Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0118, FilePath))
        Dim TempInfoFile As SiteMap.InfoFile
        ' For a data file, the server-side .upd marker decides what is queued. Any other file is
        ' queued directly.
        If Tools.Path.GetFileExtention(FilePath) = ".dat" Then
            Dim Exist_WorkConnection As OESuccess = WorkConnection.Exist(Tools.File.UpdateFilePath(FilePath))
            Select Case Exist_WorkConnection
                Case OESuccess.Err
                    OError.ShowUserError("01 3 0 27", FilePath, "", "")
                    Return False
                ' With no marker, the data file itself is not queued, but the resources it links
                ' to are still walked.
                Case OESuccess.No
                    'Le fichier .upd n'existe pas sur le serveur : pas de creation d'un fichier à la volé.
                    UploadLightListRessource(RessourceList, FolderList, UpdateList, importList, LinksMap, FilePath, templateList)
                ' Yes, and any other OESuccess value besides Err and No, queues the marker, the
                ' data file and its resources. The import check also fills in the entry's Size and
                ' UpdateDate from the server.
                Case Else
                    UpdateList.Add(Tools.File.UpdateFilePath(FilePath))
                    TempInfoFile = New SiteMap.InfoFile(FilePath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, FilePath, "/"))
                    If SynchroFileMustBeImport(TempInfoFile) Then
                        importList.Add(TempInfoFile)
                    End If
                    DatList.Add(TempInfoFile)

                    UploadLightListRessource(RessourceList, FolderList, UpdateList, importList, LinksMap, FilePath, templateList)
            End Select
        Else
            ' A non-data file is always queued for upload, and it is also queued for import when
            ' it differs from the local copy.
            TempInfoFile = New SiteMap.InfoFile(FilePath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, FilePath, "/"))
            If SynchroFileMustBeImport(TempInfoFile) Then
                importList.Add(TempInfoFile)
            End If
            RessourceList.Add(TempInfoFile)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Permet de créer la liste des ressources afin de mettre en place le BigUpload
    ''' </summary>
    Friend Sub UploadLightListRessource(ByRef RessourceList As List(Of SiteMap.InfoFile), ByRef FolderList As List(Of SiteMap.InfoFile), ByRef UpdateList As List(Of String), ByVal ImportList As List(Of SiteMap.InfoFile), ByVal LinkMap As LinksManager.LinksMap, ByVal PathPage As String, ByRef templateList As List(Of String))

        '---------ENFANT--------
        Dim LinkPage As LinksManager.LinksPage = LinkMap.FindLinksPage(PathPage)
        ' SizeTemp holds the server file length for auto resources that exist on neither the
        ' online site nor the local disk.
        Dim TempInfoFile As SiteMap.InfoFile, SizeTemp As Long
        ' A page missing from the LinksMap has no links, so nothing is added for it.
        If LinkPage IsNot Nothing Then
            Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0117, PathPage))
            For Each LinkTemp As LinksManager.Link In LinkPage.Links
                ' Links flagged BannedFromUpload are skipped, with all their site paths.
                If LinkTemp.BannedFromUpload = True Then Continue For
                For Each ParentPage As KeyValuePair(Of String, String) In LinkTemp.GetListSitePath
                    'Determination du type de l'attrribut
                    Select Case LinkTemp.GetLinkType(ParentPage.Key)
                        ' These link types point at pages or free URLs rather than files, so they
                        ' add no resource.
                        Case LinksManager.Link.EnuLinkType.AutoPage, LinksManager.Link.EnuLinkType.FreeUrl, LinksManager.Link.EnuLinkType.CustomPage, LinksManager.Link.EnuLinkType.JavascriptPreformat
                            'Pas de ressources
                        Case LinksManager.Link.EnuLinkType.PageTemplate
                            ' templateList is shared by the whole walk and is passed ByRef. A
                            ' template reached through several pages, or through a loop of
                            ' templates, is walked only once. Continue For inside the Select moves
                            ' on to the next site path of the same link.
                            If templateList.Contains(ParentPage.Value) Then Continue For
                            templateList.Add(ParentPage.Value)
                            UploadLightListRessource(RessourceList, FolderList, UpdateList, ImportList, LinkMap, ParentPage.Value, templateList)
                        Case Else
                            ' Auto resources are judged against the online connection. Any result
                            ' other than Yes, including an error, means the resource has to be
                            ' uploaded.
                            If LinkTemp.IsAuto(ParentPage.Key) Then
                                ' Only auto resources absent online are queued. Those already
                                ' online add nothing, not even a folder entry.
                                If OnlineConnection.Exist(ParentPage.Value) <> OESuccess.Yes Then
                                    UpdateList.Add(Tools.File.UpdateFilePath(ParentPage.Value))

                                    'This folder is a ressource so we need to create all sub-folder associated to the page/folder ( call at the end of the list)
                                    CreateListingFolder(FolderList, ParentPage.Value)

                                    ' The upload entry points at the local working copy under
                                    ' ConnectionPath.
                                    TempInfoFile = New SiteMap.InfoFile(ParentPage.Value, Tools.Path.CombinePath(LocalConnection.ConnectionPath, ParentPage.Value, "/"))
                                    'BLOCAGE DES RESSOURCES
                                    If TempInfoFile.ContainInList(RessourceList) Then Continue For

                                    ' A resource already on disk locally is uploaded from there.
                                    ' Otherwise it first has to be imported from the work
                                    ' connection.
                                    If LocalConnection.Exist(ParentPage.Value) = OESuccess.Yes Then
                                        RessourceList.Add(TempInfoFile)
                                    Else
                                        ' A zero or negative length means the server copy is
                                        ' missing or empty, so the resource is left out of both
                                        ' lists.
                                        SizeTemp = WorkConnection.GetFileLenght(ParentPage.Value)
                                        If SizeTemp > 0 Then
                                            TempInfoFile.Size = SizeTemp
                                            RessourceList.Add(TempInfoFile)
                                            ImportList.Add(TempInfoFile)
                                        End If
                                    End If
                                End If
                            ElseIf WorkConnection.Exist(Tools.File.UpdateFilePath(ParentPage.Value)) = OESuccess.Yes Then
                                ' Non-auto resources are only taken when the work connection holds
                                ' their .upd marker.
                                TempInfoFile = New SiteMap.InfoFile(ParentPage.Value, Tools.Path.CombinePath(LocalConnection.ConnectionPath, ParentPage.Value, "/"))
                                If TempInfoFile.ContainInList(RessourceList) Then Continue For
                                ' SynchroFileMustBeImport fills in Size from the server through
                                ' its ByRef parameter. That is why the size tests here can see a
                                ' real length.
                                If SynchroFileMustBeImport(TempInfoFile) AndAlso TempInfoFile.Size > 0 Then ImportList.Add(TempInfoFile)

                                ' A zero size leaves the resource and its marker out, but its
                                ' folders are still listed on the next line.
                                If TempInfoFile.Size > 0 Then
                                    RessourceList.Add(TempInfoFile)
                                    UpdateList.Add(Tools.File.UpdateFilePath(ParentPage.Value))
                                End If
                                ' CreateListingFolder runs for every marked resource, including
                                ' those skipped for zero size.
                                CreateListingFolder(FolderList, ParentPage.Value)
                            End If
                    End Select
                Next

            Next

        End If

    End Sub

#End Region


    ''' <summary>
    ''' Exposes the owned local connection. GetLocalConnection returns the same object typed as the
    ''' base connection.
    ''' </summary>
    Friend ReadOnly Property LocalConnection() As Connection.LocalConnection
        Get
            Return _LocalConnection
        End Get
    End Property

#Region "New"

    ''' <summary>
    ''' Initialise le system de travail.
    ''' </summary>
    ''' <param name="newLocalConnection">Encapsule la connexion de travail du system</param>
    Public Sub New(ByVal newLocalConnection As Connection.BrilavikConnection)
        ' CType on a reference type throws InvalidCastException when the argument is not a
        ' LocalConnection, so only a local connection can start this system.
        _LocalConnection = CType(newLocalConnection, Connection.LocalConnection)

    End Sub

#End Region

#Region "dispose"

    ''' <summary>
    ''' Libére la mémoyre associé à ce system
    ''' </summary>
    Friend Overrides Sub Dispose()
        ' The base class is released first, then the owned local connection. A second call finds
        ' the field Nothing and skips the inner Dispose.
        MyBase.Dispose()
        If _LocalConnection IsNot Nothing Then
            _LocalConnection.Dispose()
        End If
        _LocalConnection = Nothing
    End Sub

#End Region

#Region "Init"

    ''' <summary>
    ''' Switches the site tree to the locked image set before the map is loaded. The map comes from
    ''' the work connection, not from the local copy.
    ''' </summary>
    Friend Overrides Function GetSiteMaps() As SiteMap.FilesMap
        Frm.WaitSetText2(My.Resources.Text.Wait._0023)
        My.Forms.FrmMain.CtldXSiteMap.TreeListSiteMap.SelectImageList = My.Forms.FrmMain.CtldXSiteMap.ImColl_locked
        Return WorkConnection.GetSiteMap
    End Function

#End Region

#Region "Begin and End Block"

#Region "SetWorkeconnection"

    ''' <summary>
    ''' Sets the first work connection, or switches a running project to another connection after
    ''' checking locks and asking the user. It returns False whenever the user declines or a step
    ''' fails.
    ''' </summary>
    Friend Overrides Function SetWorkConnection(ByVal NewWorkConnection As Connection.BrilavikConnection) As Boolean

        ' With no current connection there is nothing to check or migrate, so the base class takes
        ' the new one directly.
        If WorkConnection Is Nothing Then
            'Case ou le system vas s'initialiser
            MyBase.SetWorkConnection(NewWorkConnection)
            Return True
        Else
            'Case ou l'utilisateur change de type de connexion
            If SomethingIsLock() Then
                ' A switch is refused while anything is locked locally or the lock state cannot be
                ' read, because SomethingIsLock reports True in both cases.
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0001, ModMsgBox.MsgBoxType.Info, "")
                Return False
            End If
            ' The project lock is taken before connections are compared or any data is moved. It
            ' is released again only on the path that reaches the end of the method.
            If WorkConnection.LockConfig(Enu.StructureType.ProjectLock) <> OESuccess.Yes Then
                OError.ShowUserError("01 3 3 13", "", "", "")
                Return False
            End If
            ' BrilavikConnectionCompare decides whether a migration is needed. When the
            ' connections match, no data is moved.
            If BrilavikConnectionCompare(NewWorkConnection, WorkConnection) = False Then
                'Different :  on demande de basculer l'elements courant vers le nouvelle workConnection
                If ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0004, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then Return False
                ' The copy goes through a temporary local folder: first from the work connection
                ' into the folder, then from the folder out to the distant side. Each leg aborts
                ' on the first non-empty error list.
                Frm.WaitOpen(My.Resources.Text.Wait._0050, Frm.WaitIconType.Loading, False)
                'On doit rappatrier le projet de la WorkConnection courante vers le dossier temporaire
                Dim TemporyFolderPath As String = Tools.Path.CreateTemporyFolder()
                'Copy du projet de WorkConnection --> dossier temporaire
                Dim MoveErr As List(Of String) = WorkConnection.MoveElement("", TemporyFolderPath, Connection.BrilavikConnection.ActionDirection.FromWorkConnection, True, False, False, True)
                ' Any path in MoveErr means the download was incomplete, so nothing is sent
                ' onward.
                If MoveErr.Count > 0 Then
                    OError.ShowUserError("01 3 1 21", "", "", "")
                    Return False
                End If
                'Copy du projet de dossier temporaire vers la nouvelle WorkConnection
                MoveErr = WorkConnection.MoveElement("", TemporyFolderPath, Connection.BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, True)
                ' A failed second leg leaves the temporary folder on disk, because its deletion
                ' comes after this check.
                If MoveErr.Count > 0 Then
                    OError.ShowUserError("01 3 1 22", "", "", "")
                    Return False
                End If
                'Delete du dossier temporaire
                OEIO.Directory.Delete(TemporyFolderPath, False, True, True)
                'Le systeme vas detruire le projet courant sur la WorkConnect
                If ModMsgBox.OEMsgBox(My.Resources.Text.Question._0008, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
                    ' Answering Yes deletes the whole project root ("") on the work connection.
                    ' Answering No deletes only the ConfigUser structure.
                    If WorkConnection.Delete("") <> OESuccess.Yes Then
                        ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0006, ModMsgBox.MsgBoxType.Err, "")
                    End If
                Else
                    'L'utilisateur à choisie qu'un nouveau projet vas naitre :  on doit detruire les fichiers de config User
                    If WorkConnection.Delete(Tools.Path.GetStructurePath(Enu.StructureType.ConfigUser, "", "")) <> OESuccess.Yes Then
                        ' The delete failure is reported but does not stop the switch.
                        ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0005, vbCrLf), ModMsgBox.MsgBoxType.Err, "")
                    End If
                End If

            End If
        End If

        ' Reached both by the first-time path and by a switch. For the first-time path this is a
        ' second call to the base setter.
        MyBase.SetWorkConnection(WorkConnection)

        ' A failed unlock only produces a message. The method still returns True.
        If WorkConnection.UnLockConfig(Enu.StructureType.ProjectLock) <> OESuccess.Yes Then
            ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0007, vbCrLf), ModMsgBox.MsgBoxType.Err, "")
        End If

        Return True

    End Function

#End Region

    ''' <summary>
    ''' The thumbnail is read from the local copy, not from the work connection.
    ''' </summary>
    Friend Overrides Function GetProjectThumbnail() As String
        Return BaseGetProjectThumbnail(LocalConnection)
    End Function

    ''' <summary>
    ''' Cleaning runs on the local copy with an empty second argument, and nothing is sent to the
    ''' work connection.
    ''' </summary>
    Friend Overrides Sub HtmClean(CodesLanguage As List(Of String))

        LocalConnection.HtmClean(CodesLanguage, "")

    End Sub


    ''' <summary>
    ''' Returns the same object as LocalConnection, typed as the base connection class.
    ''' </summary>
    Friend Overrides Function GetLocalConnection() As Connection.BrilavikConnection
        Return LocalConnection
    End Function

    ''' <summary>
    ''' Template names come from *.tdat files in the local Templates structure folder.
    ''' </summary>
    Friend Overrides Function GetTemplatesList() As String()
        Dim ListTemplate As String() = LocalConnection.GetListFile(Tools.Path.GetStructurePath(Enu.StructureType.Templates, "", ""), "*.tdat")
        ' A bound of -1 gives a zero-length array, so callers get an empty array rather than
        ' Nothing.
        Dim templateEmpty(-1) As String
        If ListTemplate Is Nothing Then Return templateEmpty
        Return ListTemplate
    End Function

    ''' <summary>
    ''' Pulls the Templates folder from the server and imports the resources of every template file
    ''' that was transferred. LinksMap is ByRef: if the caller passes Nothing, a map is created once
    ''' and handed back for reuse.
    ''' </summary>
    Friend Overrides Function SyncroTemplate(Optional ByRef LinksMap As LinksManager.LinksMap = Nothing) As Boolean
        Dim ListError As List(Of String)

        Dim SynchroResult As Boolean = True

        Frm.WaitSetText2(My.Resources.Text.Wait._0051)

        '-Séléctionner tous les  fichiers de Template recursiv (si doit supprimer, si doit importer ) depuis le serveur sur le systeme local
        Dim TemplateFolderPath As String = Tools.Path.GetStructurePath(Enu.StructureType.Templates, "", "")
        Dim ListInfoFile As New List(Of SiteMap.InfoFile)
        ListError = WorkConnection.SynchroServerToLocal(ListInfoFile, Tools.Path.GetStructurePath(Enu.StructureType.Templates, "", ""), LocalConnection, True)
        ' A failed or partial synchronisation makes the result False, but the resource import
        ' still runs for the files that did arrive.
        If ListError Is Nothing OrElse ListError.Count > 0 Then SynchroResult = False

        'if listinfofile>0 verif si la ressource est un template--> import ressource pour image etc... 
        If ListInfoFile.Count <> 0 Then
            ' ListInfoFile is filled by SynchroServerToLocal with the files it handled, so only
            ' those are considered.
            For Each TemplateFile As SiteMap.InfoFile In ListInfoFile
                ' Files that are not templates are not imported, even when they were synchronised.
                If Tools.File.IsTemplate(TemplateFile.RelativePath) Then

                    'Create the linksMap if not exist
                    If LinksMap Is Nothing Then
                        ' The map is built only when the first template is met. If building it
                        ' fails, the method returns False at once and the remaining templates are
                        ' not imported.
                        Dim LinksMapConn As New LinksManager.LinksMapConnection(False)
                        LinksMap = LinksMapConn.LinksMap
                        If LinksMap Is Nothing Then Return False
                    End If

                    ' Runs once for each template file found. Import errors are shown by
                    ' RessourceImport and do not change the result.
                    RessourceImport(TemplateFile.RelativePath, LinksMap)
                End If
            Next
        End If
        Return SynchroResult

    End Function

    ''' <summary>
    ''' Refuses to lock the project while SomethingIsLock reports True. Otherwise it takes the
    ''' project lock on the work connection.
    ''' </summary>
    Friend Overrides Function LockProject() As Boolean

        'Verif si rien lock
        If SomethingIsLock() Then
            OError.ShowUserError("01 3 3 04", "", "", "")
            Return False
        End If
        'Lock DistantConfiguration only if Distant have nothing lock

        If WorkConnection.LockConfig(Enu.StructureType.ProjectLock) <> OESuccess.Yes Then
            ' Unlike the SomethingIsLock failure, a failed project lock returns False without a
            ' message.
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Verifie si quelquechose est lock en locale.
    ''' </summary>
    ''' <returns>True s'il y à qlq chose de lock.</returns>
    ''' <remarks>Ne falsifie pas les infos de lock.</remarks>
    Private Function SomethingIsLock() As Boolean

        '------------------Verif si le locker local est coherent avec la working.

        Dim WorkingLock As New Config.Lock.LockConfig
        ' The work connection's lock configuration is imported into the local folder, with up to
        ' NbTry attempts. If it cannot be imported, the method reports something as locked, so
        ' callers refuse to continue.
        If WorkingLock.Import(NbTry, WorkConnection, LocalConnection.ConnectionPath) = False Then
            'Le lock de la working n'a pas ete importé : TimeOut ou lock non coherent.
            Return True
        End If

        'Si vrai, la config de la connection locale vas etre détruite puis creée et lock à jour semblable à celle de la working.
        Dim ConfigLockConn As New Config.Lock.LockConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
        ' The lock configuration is reopened from the local root, after the import replaced it,
        ' and that fresh copy decides the answer.
        WorkingLock = ConfigLockConn.Open
        ' An unreadable local copy also counts as locked.
        If WorkingLock Is Nothing Then Return True

        'Verif si qlq chose est lock
        Return WorkingLock.SomethingIsLock

    End Function

    ''' <summary>
    ''' Permet de vérouiller un ensemble d'elements
    ''' </summary>
    ''' <param name="ElementToLockList">Liste des elements à vérouiller</param>
    ''' <param name="WithImport">Permet de demander ou ne pas de demander la synchronisation du fichier , avant le vérouillage</param>
    Private Function BeginBlock(ByVal ElementToLockList As Dictionary(Of String, TypeBlock), ByVal WithImport As Boolean, Optional ByVal ShowError As Boolean = True) As Boolean

        'Verification de l'existence des fichiers\Dossiers dans LaConnection de travail
        Dim ElementLock As String
        ' Gets replaced by EndBlock's result on the import-failure path, so the list created here
        ' is a placeholder.
        Dim ListError As New List(Of String)
        Dim ReturnUnLock As Boolean
        Dim ListLocalImportError As List(Of SiteMap.InfoFile)
        'Verification de la possibilite de lock

        Dim lockConfig As Config.Lock.LockConfig
        Dim configLockConn As Config.Lock.LockConfigConn

        Dim MsgError As String = String.Empty
        Dim LockError As Boolean = False
        Dim ListeLockError As New List(Of Config.Lock.LockContent)
        ' First pass: ExistElement entries must still exist on the work connection. NewElement
        ' entries have their local copy deleted, so stale local files cannot stand in for the
        ' element being created.
        For Each ElementToLock As KeyValuePair(Of String, TypeBlock) In ElementToLockList
            Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0105, Tools.Path.GetFileOrFolderName(ElementToLock.Key, False)))
            ' Only ExistElement entries are checked against the work connection. Everything else
            ' is handled as a new element.
            If ElementToLock.Value = TypeBlock.ExistElement Then
                'Type de block: on verifie qu'il n'elements ne sont pas total supprimer.
                If WorkConnection.Exist(ElementToLock.Key) <> OESuccess.Yes Then
                    ' All missing paths are gathered into one message instead of stopping at the
                    ' first one.
                    LockError = True
                    MsgError &= "- " & ElementToLock.Key & vbCrLf
                End If
            Else
                'Type de block New Elements : on supprime les elements en local
                If LocalConnection.Exist(ElementToLock.Key) = OESuccess.Yes Then LocalConnection.Delete(ElementToLock.Key)
            End If
            ElementLock = ElementToLock.Key.ToString
        Next

        ' Missing elements stop the call here only when ShowError is True.
        If ShowError Then
            If LockError Then
                OError.ShowUserError("01 2 0 22", MsgError, "", "")
                Return False
            End If
        End If

        'Vérif de l'etat de la config
        If BeginBlockFileConfig(Enu.StructureType.ConfigLock, True, ShowError) = False Then Return False
        ' The lock configuration is read from the local root only after BeginBlockFileConfig has
        ' locked it on the work connection and downloaded it. The changes below are therefore made
        ' on the current shared state.
        configLockConn = New Config.Lock.LockConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
        'Vérif de la possibilité de lecture
        lockConfig = configLockConn.Open

        ' Nothing is written when the file cannot be read. The config lock taken above stays in
        ' place.
        If lockConfig Is Nothing Then Return False

        'Vérif de la possibilité de vérouillé
        MsgError = ""
        ListLocalImportError = New List(Of SiteMap.InfoFile)
        ListeLockError = New List(Of Config.Lock.LockContent)
        Dim ElementToLockInConfig As Config.Lock.LockContent
        ' Second pass over the same dictionary: each element is checked against the lock entries
        ' and locked when it is free.
        For Each ElementToLock As KeyValuePair(Of String, TypeBlock) In ElementToLockList
            ElementToLockInConfig = lockConfig.IsLock(ElementToLock.Key, False)
            ' An element locked under a different login cannot be taken. It is reported, and its
            ' lock entry is kept so the site tree can show who holds it.
            If ElementToLockInConfig.IsLock = True AndAlso ElementToLockInConfig.LockerLogin <> Tools.Common.GlobalConfiguration.CurrentUser.Login Then
                LockError = True
                MsgError &= "- " & ElementToLock.Key & vbCrLf
                ListeLockError.Add(ElementToLockInConfig)
            Else
                ' An element already locked by the current user and present locally needs neither
                ' a new lock nor an import, so it is skipped.
                If ElementToLockInConfig.LockerLogin = Tools.Common.GlobalConfiguration.CurrentUser.Login And LocalConnection.Exist(ElementToLock.Key) = OESuccess.Yes Then
                    Continue For
                End If
                ' An element already locked by the current user but missing locally is not locked
                ' again, but it is still imported below.
                If ElementToLockInConfig.IsLock = False Then
                    'Blocage de l'elements
                    lockConfig.Lock(ElementToLock.Key)
                End If

                ' New elements are never imported, since there is nothing on the server to fetch
                ' yet. For existing ones, the parent folder is created locally first so the
                ' download has somewhere to go.
                If WithImport Then
                    'Synchro des elements
                    If ElementToLock.Value = TypeBlock.NewElement Then Continue For
                    'si withImport que cela ne concerne pas un nouvelle elements
                    ListLocalImportError.Add(New SiteMap.InfoFile(ElementToLock.Key, Tools.Path.CombinePath(LocalConnection.ConnectionPath, ElementToLock.Key, "/")))
                    ' For example, for "pages/news.dat", the parent directory that
                    ' GetParentDirectory returns is created if it is not on disk yet.
                    Dim ParentDirPath As String = Tools.Path.GetParentDirectory(ElementToLock.Key)
                    If LocalConnection.Exist(ParentDirPath) <> OESuccess.Yes Then
                        'Creation du dossier
                        LocalConnection.Create(ParentDirPath)
                    End If
                End If
            End If

        Next


        ' Lock conflicts release the configuration without exporting it, so the shared file is
        ' left as it was. This happens only when ShowError is True.
        If ShowError Then
            If LockError Then
                OError.ShowUserError("01 3 3 03", MsgError, "", "")
                EndBlockFileConfig(Enu.StructureType.ConfigLock, False, False)
                My.Forms.FrmMain.CtldXSiteMap.UpdateLockInfo(ListeLockError)
                Return False
            End If
        End If


        ' The updated lock entries are saved to the local copy first. EndBlockFileConfig then
        ' uploads that copy, but only when the save succeeded.
        configLockConn.LockConfig = lockConfig
        ReturnUnLock = configLockConn.Save

        ' The config lock is released here whatever the result of the save. A failed save passes
        ' WithExport False, so no upload is attempted.
        EndBlockFileConfig(Enu.StructureType.ConfigLock, ReturnUnLock, True)

        ' A failed save counts as a failure only when errors are shown.
        If ShowError Then
            If ReturnUnLock = False Then
                OError.ShowUserError("01 5 4 13", "", "", "")
                Return False
            End If
        End If

        ' Without an import, locking is complete once the configuration is saved.
        If WithImport = False Then Return True

        'Synchro des elements
        ListError = WorkConnection.MoveElement(ListLocalImportError, Connection.BrilavikConnection.ActionDirection.FromWorkConnection, True, True, False, False)

        ' When the download fails, all elements are released again through EndBlock, and the paths
        ' it reports back are deleted from the local copy.
        If ListError.Count = 0 Then Return True
        'On verifie quels sont les elements cause de l'erreur
        Dim ListErrorX As List(Of String) = EndBlock(ElementToLockList.KeysToList, False, False, False)
        'Pour tous les Elements en erreur

        MsgError = String.Empty
        ' The paths reported by EndBlock are collected for the message, and each one is deleted
        ' from the local copy.
        For Each PathBug As String In ListErrorX
            MsgError &= vbCrLf & "- " & PathBug
            'DIR DELETE LOCAL
            If Tools.Path.IsDirectory(PathBug) Then
                LocalConnection.Delete(PathBug)
            Else
                LocalConnection.Delete(PathBug)
            End If
        Next
        ' A non-zero Count is read as True, so the message appears only when EndBlock reported at
        ' least one path.
        If ShowError Then
            If ListErrorX.Count Then
                OError.ShowUserError("01 3 3 15", MsgError, "", "")
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Permet de débloquer un ensemble de ressources
    ''' </summary>
    ''' <param name="ElementToUnlockList">Liste des elements à débloquer</param>
    ''' <param name="WithExport"> Permet de demander la synchronisation des elements débloquer avant le débloquage</param>
    ''' <returns>Retourne la liste des elements en erreur d'export</returns>
    Friend Overrides Function EndBlock(ByVal ElementToUnlockList As List(Of String), ByVal WithExport As Boolean, ByVal WithVerif As Boolean, ByVal ShowError As Boolean) As List(Of String)
        ' Returns the paths that could not be released. An empty list means every element was
        ' unlocked. ElementToUnlockList is changed in place when entries are dropped.
        Frm.WaitSetText2(My.Resources.Text.Wait._0106)

        Dim ListError As List(Of SiteMap.InfoFile), ReturnMoveOriginDestinationFile As List(Of String), ReturnUnLock As Boolean
        Dim lockConfig As Config.Lock.LockConfig
        Dim configLockConn As Config.Lock.LockConfigConn
        Dim configLockConnTemp As Config.Lock.LockConfig
        Dim configLockConnConn As Config.Lock.LockConfigConn

        '--------------------Verif qu'il n'y à pas d'autre case locké qu'elle meme.
        If WithVerif Then
            ' Verification refreshes the local lock configuration from the work connection, with
            ' up to NbTry attempts, before checking ownership.
            lockConfig = New Config.Lock.LockConfig()
            ' If the shared configuration cannot be imported, every element is reported as failed
            ' and nothing is unlocked.
            If lockConfig.Import(NbTry, WorkConnection, LocalConnection.ConnectionPath) = False Then
                EndBlockErrorMessage(ElementToUnlockList, ShowError)
                Return ElementToUnlockList
            End If

            ' The refreshed local copy is reopened so that locks added since the import are seen
            ' too.
            configLockConnConn = New Config.Lock.LockConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
            configLockConnTemp = configLockConnConn.Open
            If configLockConnTemp Is Nothing Then
                EndBlockErrorMessage(ElementToUnlockList, ShowError)
                Return ElementToUnlockList
            End If

            'Rebuildcase that we do (case that we add between import and open)
            Dim ListToRemove As New List(Of String)
            Dim TempValue As Config.Lock.LockContent
            ' Only paths that VerifUnLockageError confirms are locked by the current login stay in
            ' the list. All others are removed and reported, so the user never releases someone
            ' else's lock.
            For Each PathElement As String In ElementToUnlockList
                TempValue = configLockConnTemp.IsLock(PathElement, True)
                ' VerifUnLockageError returns True for a lock held by the current user, which
                ' means the path is kept.
                If VerifUnLockageError(TempValue) Then Continue For

                ListToRemove.Add(PathElement)
            Next

            ' The removed paths are shown in one message, whatever the value of ShowError.
            If ListToRemove.Count Then
                Dim MsgError As String = String.Empty
                For Each PathlementToRemove In ListToRemove
                    ElementToUnlockList.Remove(PathlementToRemove)
                    MsgError &= vbCrLf & "- " & PathlementToRemove
                Next
                ' The removed paths are not returned as failures. They simply drop out of the list
                ' that is unlocked below.
                OError.ShowUserError("01 3 3 50", MsgError, "", "")

            End If
        End If

        '-------------------Export des elements sur le server
        ReturnMoveOriginDestinationFile = New List(Of String)
        ' Exporting uploads each element's local working copy before its lock is released, so
        ' others see the latest version once the lock is released.
        If WithExport Then

            ListError = New List(Of SiteMap.InfoFile)
            For Each ElementPath As String In ElementToUnlockList
                ListError.Add(New SiteMap.InfoFile(ElementPath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, ElementPath, "/")))
            Next
            ' Each element's local source path is built from ConnectionPath plus its relative
            ' path.
            ReturnMoveOriginDestinationFile = WorkConnection.MoveElement(ListError, Connection.BrilavikConnection.ActionDirection.ToDistantConnection, True, True, False, False)

            ' A non-zero Count counts as failure. The error list is shown before deciding how to
            ' continue.
            If ReturnMoveOriginDestinationFile.Count Then

                Dim MsgError As String = String.Empty
                For Each PathError As String In ReturnMoveOriginDestinationFile
                    MsgError &= vbCrLf & "- " & PathError
                Next
                OError.ShowUserError("01 3 1 10", MsgError, "", "")

                'Si la reponse de l'utilisateur est No
                If ReturnMoveOriginDestinationFile(0) = My.Resources.Text.MsgBox._0008 Then Return ElementToUnlockList

                'si la reponse du messageBox est yes : le user veux continuer le upload: on supprime les erreurs de la liste.
                For Each ElementInError In ReturnMoveOriginDestinationFile
                    ' When the user chooses to continue, the failed paths stay locked and the
                    ' remaining ones are released.
                    ElementToUnlockList.Remove(ElementInError)
                Next

            End If

        End If

        '--------------Locking du sitemap et Modification du  Lock content local
        If BeginBlockFileConfig(Enu.StructureType.ConfigLock, True, False) = False Then
            ' If the lock configuration cannot be locked and downloaded, the whole list is
            ' returned as failed.
            EndBlockErrorMessage(ElementToUnlockList, ShowError)
            Return ElementToUnlockList
        End If
        ' The new instance is replaced by the result of Open on the next lines, so only the opened
        ' file counts.
        lockConfig = New Config.Lock.LockConfig
        configLockConn = New Config.Lock.LockConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
        lockConfig = configLockConn.Open
        If lockConfig Is Nothing Then
            EndBlockErrorMessage(ElementToUnlockList, ShowError)
            Return ElementToUnlockList
        End If

        ' Each remaining path is unlocked in the local copy. Nothing reaches the work connection
        ' until EndBlockFileConfig exports it.
        For Each PathElementToUnlock As String In ElementToUnlockList
            lockConfig.Unlock(PathElementToUnlock)
        Next

        ' The updated entries are saved locally. Save returns False when they cannot be written.
        configLockConn.LockConfig = lockConfig
        ReturnUnLock = configLockConn.Save

        ' When saving fails, every remaining element counts as still locked and is returned.
        If ReturnUnLock = False Then
            ReturnMoveOriginDestinationFile = ElementToUnlockList
            EndBlockErrorMessage(ReturnMoveOriginDestinationFile, ShowError)
        End If

        ' The configuration is uploaded only after a successful save. Either way, its shared lock
        ' is released.
        EndBlockFileConfig(Enu.StructureType.ConfigLock, ReturnUnLock, True)

        ' On success this holds only the export failures, or an empty list when WithExport was
        ' False.
        Return ReturnMoveOriginDestinationFile

    End Function

    ''' <summary>
    ''' Shows a single error listing every given path, one per line. With showError False it does
    ''' nothing.
    ''' </summary>
    Private Sub EndBlockErrorMessage(ByVal ElementErreur As List(Of String), showError As Boolean)

        If showError Then

            Dim MsgError As String = String.Empty
            For Each PathElement As String In ElementErreur
                MsgError &= "- " & PathElement & vbCrLf
            Next
            OError.ShowUserError("01 3 3 11", MsgError, "", "")
        End If

    End Sub

    ''' <summary>
    ''' True only when the lock has a non-empty locker login equal to the current user's login. A
    ''' free lock, with an empty login, gives False.
    ''' </summary>
    Private Function VerifUnLockageError(Locker As Config.Lock.LockContent) As Boolean
        If String.IsNullOrEmpty(Locker.LockerLogin) = False AndAlso Locker.LockerLogin = Tools.Common.GlobalConfiguration.CurrentUser.Login Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Permet de vérouiller un fichier de configuration et peux le resynchroniser si besoin
    ''' </summary>
    ''' <param name="ConfigType">Type de config a vérouiller</param>
    ''' <param name="WithImport">Permet de demander la synchronisation de la config avant le verouillage</param>
    ''' <returns>true si l'opération réussie</returns>
    Friend Overrides Function BeginBlockFileConfig(ByVal ConfigType As Enu.StructureType, ByVal WithImport As Boolean, Optional ByVal ShowError As Boolean = True) As Boolean
        ' Attempt counter. Only the wait on another user's lock advances it.
        Dim NbTryVar As Integer = 0
        ' Bounded by FileAccesNbTry. The loop also ends early when the lock is free, or when it is
        ' already held by the current user.
        While NbTryVar < Tools.Common.GlobalConfiguration.FileAccesNbTry
            Frm.WaitSetText2(String.Format(My.Resources.Text.Wait._0107, NbTryVar + 1))
            ' The lock holder is read from the work connection on every attempt, so a lock
            ' released between attempts is seen.
            Dim UserLock As Config.Lock.LockContent = WorkConnection.IsLockConfig(ConfigType)
            ' A lock the current user already holds needs no new lock. It is enough when the local
            ' config copy exists. If the copy is missing, or its state is unknown, the method
            ' locks and downloads again.
            If UserLock.LockerLogin = Tools.Common.GlobalConfiguration.CurrentUser.Login Then
                'Si c'est toi qui lock on return true sauf si tu n'a pas la config en local
                Select Case LocalConnection.Exist(Tools.Path.GetStructurePath(ConfigType, "", ""))
                    Case OESuccess.Yes
                        Return True
                    ' Err is handled like No, so an unreadable local copy is fetched again.
                    Case OESuccess.No, OESuccess.Err
                        Exit While
                End Select
            End If

            ' While another login holds the lock, each attempt waits FileAccesWaitingTime before
            ' asking again. For example, with FileAccesNbTry 3, a lock held throughout means three
            ' waits, after which the counter reaches 3 and the method fails.
            If String.IsNullOrEmpty(UserLock.LockerLogin) = False Then
                NbTryVar += 1
                System.Threading.Thread.Sleep(Tools.Common.GlobalConfiguration.FileAccesWaitingTime)
            Else
                'Si c'est pas toi qui lock on le Lock
                Exit While
            End If
        End While

        ' The counter equals the limit only when every attempt found another user's lock.
        If NbTryVar = Tools.Common.GlobalConfiguration.FileAccesNbTry Then
            OEBug.Capture(OException.NewEx("99 0 0 03", "", "", ""), True, False, "")
            ShowBeginBlockFileConfigMsg(ConfigType, ShowError)
            Return False
        End If

        'Lock WorkConnection
        If WorkConnection.LockConfig(ConfigType) <> OESuccess.Yes Then
            ' The type-specific message is shown only when ShowMsg, taken from ShowError, is True.
            ShowBeginBlockFileConfigMsg(ConfigType, ShowError)
            Return False
        End If

        ' Locking without import leaves the local config copy as it is.
        If WithImport = False Then Return True

        'Download config
        Dim ReturnMoveConfigFile As Integer
        ' Returns a count. Any value above zero means the download failed.
        ReturnMoveConfigFile = WorkConnection.MoveConfigFile(ConfigType, LocalConnection.ConnectionPath, Connection.BrilavikConnection.ActionDirection.FromWorkConnection)
        ' After a failed download the distant lock is released again. If releasing also fails, the
        ' local config copy is deleted and False is returned.
        If ReturnMoveConfigFile > 0 Then
            'DIR DELETE LOCAL
            If WorkConnection.UnLockConfig(ConfigType) = OESuccess.Yes Then
                ShowBeginBlockFileConfigMsg(ConfigType, ShowError)
            Else
                ' The user is told which config file is affected, by its file name with extension.
                OError.ShowUserError("01 5 0 22", Tools.Path.GetFileOrFolderName(Tools.Path.GetStructurePath(ConfigType, "", ""), True), "", "")
                LocalConnection.Delete(Tools.Path.GetStructurePath(ConfigType, "", ""))
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Maps each config type to its own user error. Types not listed here show nothing.
    ''' </summary>
    Private Sub ShowBeginBlockFileConfigMsg(ByVal ConfigType As Enu.StructureType, ByVal ShowMsg As Boolean)
        If ShowMsg = False Then Exit Sub
        Select Case ConfigType
            Case Enu.StructureType.ConfigLock
                OError.ShowUserError("01 5 0 21", "", "", "")
            Case Enu.StructureType.ConfigGarbage
                OError.ShowUserError("01 5 0 23", "", "", "")

            Case Enu.StructureType.ConfigLinkMap
                OError.ShowUserError("01 5 0 24", "", "", "")

            Case Enu.StructureType.ConfigSite
                OError.ShowUserError("01 5 0 25", "", "", "")

            Case Enu.StructureType.ConfigUser
                OError.ShowUserError("01 5 0 26", "", "", "")

        End Select
    End Sub

    ''' <summary>
    ''' Deverouille une config
    ''' </summary>
    ''' <param name="ConfigType">Type de Config à dévérouiller</param>
    ''' <param name="WithExport">Flag qui permet de demandé l'export du fichier output de WorkingConfiguration vers WorkConnection</param>
    ''' <returns>true si success</returns>
    Friend Overrides Function EndBlockFileConfig(ByVal ConfigType As Enu.StructureType, ByVal WithExport As Boolean, ByVal ShowError As Boolean) As Boolean
        ' Holds the number of failures reported by MoveConfigFile. Zero means the upload went
        ' through.
        Dim returnMove As Integer
        Dim ReturnUnLock As OESuccess
        Dim ReturnBool As Boolean = True
        ' The local copy is uploaded before the lock is released, so others who lock next download
        ' the new content.
        If WithExport Then
            Dim configPath As String = Tools.Path.GetStructurePath(ConfigType, "", "")
            ' MoveConfigFile's count works here as in BeginBlockFileConfig. Any value above zero
            ' fails the call.
            returnMove = WorkConnection.MoveConfigFile(ConfigType, LocalConnection.ConnectionPath, Connection.BrilavikConnection.ActionDirection.ToDistantConnection)
            If returnMove > 0 Then
                ReturnBool = False
            End If
        End If

        'Message d'erreur si erreur d'export
        If ReturnBool = True Then
            ' The lock is released only when there was no export or it succeeded. A failed upload
            ' leaves the config locked. CBool turns any non-zero OESuccess value into True.
            ReturnUnLock = WorkConnection.UnLockConfig(ConfigType)
            ReturnBool = CBool(ReturnUnLock)
        End If

        ' ConfigLinkMap failures show no message.
        If ShowError AndAlso ReturnBool = False Then
            Select Case ConfigType
                Case Enu.StructureType.ConfigGarbage
                    OError.ShowUserError("01 5 2 04", "", "", "")

                Case Enu.StructureType.ConfigLinkMap
                    'Ne doit pas rentrer ici car linkMapConfiguration.unlock pas encore implemanté

                Case Enu.StructureType.ConfigLock
                    OError.ShowUserError("01 5 2 05", "", "", "")

                Case Enu.StructureType.ConfigSite
                    OError.ShowUserError("01 5 2 06", "", "", "")

                Case Enu.StructureType.ConfigUser
                    OError.ShowUserError("01 5 2 07", "", "", "")

            End Select
        End If
        Return ReturnBool
    End Function

    ''' <summary>
    ''' Permet de déterminer si 2 connection sont egales
    ''' </summary>
    ''' <param name="FirstWorkConnection">Première connection</param>
    ''' <param name="SecondWorkConnection">Deuxieme connection</param>
    ''' <returns>True si les deux connections sont egales False sinon</returns>
    Private Function BrilavikConnectionCompare(ByVal FirstWorkConnection As Connection.BrilavikConnection, ByVal SecondWorkConnection As Connection.BrilavikConnection) As Boolean

        ' Connections of different types never match, so switching between types always counts as
        ' a change.
        If FirstWorkConnection.TypeConnection <> SecondWorkConnection.TypeConnection Then Return False


        ' Lan connections are compared by ConnectionPath. Any other type is cast to FTPConnection,
        ' and InvalidCastException is thrown if it is not one.
        If FirstWorkConnection.TypeConnection = Config.BrilavikConnectionType.Lan Then
            'Dans le cas du LAN, on verifie si le root path est le meme sinon la function retournera faux
            If CType(FirstWorkConnection, Connection.LANConnection).ConnectionPath <> CType(WorkConnection, Connection.LANConnection).ConnectionPath Then Return False
        Else
            'Dans le cas du FTP, on verifie si l'host et le defaultfolder sont identique
            Dim WorkFTP As Connection.FTPConnection = CType(WorkConnection, Connection.FTPConnection)
            ' Two FTP connections match only when both HostName and DefaultFolder are equal.
            Dim FTPConnectionTemp As Connection.FTPConnection = CType(FirstWorkConnection, Connection.FTPConnection)
            ' Or evaluates both comparisons, but either difference is enough to report a change.
            If WorkFTP.DefaultFolder <> FTPConnectionTemp.DefaultFolder Or WorkFTP.HostName <> FTPConnectionTemp.HostName Then Return False
        End If
        Return True
    End Function

#End Region

#Region "ExecuteActionFromComponents"

    ''' <summary>
    ''' Applies the actions of a page to the work connection: deletions at once, additions and
    ''' updates in two batched transfers. The returned dictionary maps every failed path to the
    ''' action that failed. An empty dictionary means everything succeeded.
    ''' </summary>
    Friend Overrides Function ExecuteListAction(ByVal ListAction As List(Of LinksManager.LinkAction)) As Dictionary(Of String, LinksManager.LinkAction.EnuTypeAction)

        Dim ListActionFile As New List(Of SiteMap.InfoFile), ListActionDat As New List(Of SiteMap.InfoFile)
        Dim ReturnListAction As New Dictionary(Of String, LinksManager.LinkAction.EnuTypeAction)

        ' With no actions there is no transfer and the wait text stays as it is.
        If ListAction.Count = 0 Then
            Return ReturnListAction
        End If

        Frm.WaitSetText2(My.Resources.Text.Wait._0052)

        ' Resources under the Files structure path also have a .upd marker that must be deleted
        ' along with them.
        Dim BaseFolderRessource As String = Tools.Path.GetStructurePath(Enu.StructureType.Files, "", "")


        'Boucler sur les differentes Actions
        For Each ActionX As LinksManager.LinkAction In ListAction
            ' File resources and data files are handled separately. Other link kinds are ignored.
            Select Case ActionX.TypeFile
                Case LinksManager.LinkAction.EnuTypeLink.FileRessource
                    Select Case ActionX.TypeAction
                        ' Add and Update are only collected here. They are uploaded together after
                        ' the loop.
                        Case LinksManager.LinkAction.EnuTypeAction.Add, LinksManager.LinkAction.EnuTypeAction.Update
                            ListActionFile.Add(New SiteMap.InfoFile(ActionX.FilePath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, ActionX.FilePath, "/")))
                        Case LinksManager.LinkAction.EnuTypeAction.Delete
                            Frm.WaitSetText2(My.Resources.Text.Wait._0053 & ActionX.FilePath)
                            ' A failed delete is recorded under its path. On success, a resource
                            ' under the Files path also loses its .upd marker on the server.
                            If WorkConnection.Delete(ActionX.FilePath) <> OESuccess.Yes Then
                                ReturnListAction.Add(ActionX.FilePath, LinksManager.LinkAction.EnuTypeAction.Delete)
                            Else

                                ' The prefix test is exact and case-sensitive. Resources outside
                                ' the Files folder keep any marker they may have.
                                If ActionX.FilePath.StartsWith(BaseFolderRessource) Then
                                    'Dans le repertoire Files
                                    Dim FileRelative As String

                                    ' The result of deleting the marker is not checked.
                                    FileRelative = Tools.File.UpdateFilePath(ActionX.FilePath)

                                    WorkConnection.Delete(FileRelative)


                                End If

                            End If
                    End Select
                ' A data file brings its local .upd marker into the same upload, so the marker's
                ' date reaches the server with the data.
                Case LinksManager.LinkAction.EnuTypeLink.FileData
                    Frm.WaitSetText2(My.Resources.Text.Wait._0054)
                    Select Case ActionX.TypeAction
                        Case LinksManager.LinkAction.EnuTypeAction.Add, LinksManager.LinkAction.EnuTypeAction.Update
                            ListActionDat.Add(New SiteMap.InfoFile(ActionX.FilePath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, ActionX.FilePath, "/")))

                            ' When there is no local marker, only the data file itself is sent.
                            Dim AssociateFile As String = Tools.File.UpdateFilePath(ActionX.FilePath)
                            If LocalConnection.Exist(AssociateFile) <> OESuccess.Yes Then Continue For
                            ListActionDat.Add(New SiteMap.InfoFile(AssociateFile, Tools.Path.CombinePath(LocalConnection.ConnectionPath, AssociateFile, "/")))
                        Case LinksManager.LinkAction.EnuTypeAction.Delete
                            ' Deleting a data page through this path only shows an error. Nothing
                            ' is deleted.
                            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0141, Modules.ModMsgBox.MsgBoxType.Err, "")
                    End Select
            End Select
        Next

        ' Paths that failed in the data-file upload. The resource upload uses a separate list.
        Dim ListWorkdat As New List(Of String)
        Dim ListWorkFile As New List(Of String)

        'MOVE DES DATS
        If ListActionDat.Count > 0 Then
            Frm.WaitSetText2(My.Resources.Text.Wait._0055)
            'Move Fichiers Working
            ListWorkdat = WorkConnection.MoveElement(ListActionDat, Connection.BrilavikConnection.ActionDirection.ToDistantConnection, True, True, True, False)
            ' Every data-file failure is recorded as an Add, which covers update actions too.
            For Each PathError As String In ListWorkdat
                ReturnListAction.Add(PathError, LinksManager.LinkAction.EnuTypeAction.Add)
            Next
        End If

        'MOVE DES FICHIERS
        If ListActionFile.Count > 0 Then
            Frm.WaitSetText2(My.Resources.Text.Wait._0056)
            ' Resources go after the data files, in their own batch.
            ListWorkFile = WorkConnection.MoveElement(ListActionFile, Connection.BrilavikConnection.ActionDirection.ToDistantConnection, True, True, False, False)
            For Each PathError As String In ListWorkFile
                ' A path already recorded is skipped, because Dictionary.Add throws on a duplicate
                ' key.
                If ReturnListAction.ContainsKey(PathError) Then Continue For
                ReturnListAction.Add(PathError, LinksManager.LinkAction.EnuTypeAction.Add)

            Next
        End If

        Return ReturnListAction

    End Function

#End Region

#Region "Duplicate"

    ''' <summary>
    ''' Copies an element through the local copy. The source is downloaded, duplicated locally under
    ''' the destination name, stamped with a fresh .upd marker and uploaded. Both paths stay locked
    ''' for the whole sequence.
    ''' </summary>
    Friend Overrides Function Duplicate(ByVal sourcePath As String, ByVal DestinationPath As String) As Boolean

        'Verification de l'existance de la source
        If WorkConnection.Exist(sourcePath) <> OESuccess.Yes Then
            OError.ShowUserError("01 2 0 21", "", "", "")
            Return False
        End If

        Dim ListError As List(Of String)
        Dim ListElementAImporter As List(Of SiteMap.InfoFile), ListElementAExporter As List(Of SiteMap.InfoFile)
        Dim ListElementToLock As New Dictionary(Of String, TypeBlock)

        ' The source must exist on the server. The destination is new, so BeginBlock deletes any
        ' stale local copy of it.
        ListElementToLock.Add(sourcePath, TypeBlock.ExistElement)
        ListElementToLock.Add(DestinationPath, TypeBlock.NewElement)

        ' BeginBlock runs without import, so the download below is done explicitly.
        If BeginBlock(ListElementToLock, False) = False Then
            'Message d'erreur dans Beginblock
            Return False
        End If


        'Importer la source depuis la WorkConnection.

        'SetText2
        Frm.WaitSetText2(My.Resources.Text.Wait._0108)

        ' Only the source is fetched; its local copy is the one duplicated below.
        ListElementAImporter = New List(Of SiteMap.InfoFile)
        ListElementAImporter.Add(New SiteMap.InfoFile(sourcePath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, sourcePath, "/")))
        ' A Nothing result and a non-empty list are both treated as failure.
        ListError = WorkConnection.MoveElement(ListElementAImporter, Connection.BrilavikConnection.ActionDirection.FromWorkConnection, True, True, False, True)
        ' On failure both locks are released without export, so nothing reaches the server.
        If ListError Is Nothing OrElse ListError.Count > 0 Then
            EndBlock(ListElementToLock.KeysToList, False, False, False)
            OError.ShowUserError("01 3 0 13", "", "", "")
            Return False
        End If

        'Supprimer le dossier distination en local
        If LocalConnection.Delete(DestinationPath) <> OESuccess.Yes Then
            ' The destination has to be gone locally before LocalConnection.Duplicate can create
            ' it.
            OError.ShowUserError("01 3 0 25", "", "", "")
            Return False
        End If

        'Copy Local
        If LocalConnection.Duplicate(sourcePath, DestinationPath) <> OESuccess.Yes Then
            'Si il y eu une erreur
            'Message d'erreur dans CopyElementTo

            EndBlock(ListElementToLock.KeysToList, False, False, True)
            Return False
        End If

        'Ajout du .upd
        Dim DestinationUpdatePath As String = Tools.File.UpdateFilePath(DestinationPath)
        ' The marker holds today's short date in the current culture. It travels with the
        ' duplicate.
        LocalConnection.WriteFile(DestinationUpdatePath, Now.ToShortDateString)

        'Move Distant

        Frm.WaitSetText2(My.Resources.Text.Wait._0109)

        ' The upload holds the duplicated element and its marker.
        ListElementAExporter = New List(Of SiteMap.InfoFile)

        ' A folder and a file are exported the same way, as the element plus its marker.
        If Tools.Path.IsDirectory(DestinationPath) = True Then
            'exporter le dossier
            ListElementAExporter.Add(New SiteMap.InfoFile(DestinationPath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, DestinationPath, "/")))
            'exporter le marqueur de date
            ListElementAExporter.Add(New SiteMap.InfoFile(DestinationUpdatePath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, DestinationUpdatePath, "/")))
        Else
            'exporter le fichier
            ListElementAExporter.Add(New SiteMap.InfoFile(DestinationPath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, DestinationPath, "/")))
            'exporter le marqueur de date (on l'export à chaque fois car updatedate est stocké dans destinationUpdatePath
            ListElementAExporter.Add(New SiteMap.InfoFile(DestinationUpdatePath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, DestinationUpdatePath, "/")))
        End If

        ' Pages inside the copy are adjusted on the local copy before upload, so the server
        ' receives the updated content.
        UpdatePageAfterDuplicate(True, LocalConnection, DestinationPath)

        'Envoyer la destination Vers la Workconnection.
        ListError = WorkConnection.MoveElement(ListElementAExporter, Connection.BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, True)
        ' A failed upload releases the locks with error display but leaves the local copy in
        ' place.
        If ListError Is Nothing OrElse ListError.Count > 0 Then
            EndBlock(ListElementToLock.KeysToList, False, False, True)
            OError.ShowUserError("01 3 0 14", "", "", "")
            Return False
        End If

        'Delock La source & la Destination
        EndBlock(ListElementToLock.KeysToList, False, False, True)

        Return True

    End Function

#End Region

#Region "Folder"


    ''' <summary>
    ''' Rename A FolderInHierachy (Move FolderInHiérarchy)
    ''' </summary>
    ''' <param name="FolderPath">path du dossier parent</param>
    ''' <param name="NewFolderPath">Path du dossier à rennomé</param>
    Friend Overrides Function FolderRename(ByVal FolderPath As String, ByVal NewFolderPath As String) As Boolean

        ' The old path must exist on the server. The new path is treated as new, so any local copy
        ' of it is deleted first.
        Dim ListElementToLock As New Dictionary(Of String, TypeBlock)

        ListElementToLock.Add(FolderPath, TypeBlock.ExistElement)
        ListElementToLock.Add(NewFolderPath, TypeBlock.NewElement)

        If BeginBlock(ListElementToLock, False) = False Then
            Return False
        End If

        ' The local rename happens first and its result is not checked. The distant rename decides
        ' the outcome.
        LocalConnection.Rename(FolderPath, NewFolderPath)

        'Met à jour l'arbo chez les Components (fini)
        UpdateFolder(FolderPath, NewFolderPath)

        ' A Nothing result means the server rename failed. By then the local copy and the
        ' components' tree already use the new name.
        Dim NewInfoFile As SiteMap.InfoFile = WorkConnection.Rename(FolderPath, NewFolderPath)

        ' The failure is shown with the old folder name, and both locks are released before
        ' returning.
        If NewInfoFile Is Nothing Then
            OError.ShowUserError("01 3 0 21", Tools.Path.GetFileOrFolderName(FolderPath, True), "", "")
            EndBlock(ListElementToLock.KeysToList, False, False, True)
            Return False
        End If

        ' Locks are released without export, since the server already holds the renamed folder.
        EndBlock(ListElementToLock.KeysToList, False, False, True)
        Return True
    End Function

    ''' <summary>
    ''' Créer un dossier Physiquement en mode équipe
    ''' </summary>
    ''' <param name="FolderName">Nom du dossier à créer</param>
    ''' <param name="SourceFolder">Path du dossier source (file menu manager)</param>
    Friend Overrides Function FolderCreate(ByVal FolderName As String, ByVal SourceFolder As String) As Boolean
        'Créer le dossier en locale

        Dim FolderPath As String = Tools.Path.CombinePath(SourceFolder, FolderName, "/")
        'SetText2
        Frm.WaitSetText2(My.Resources.Text.Wait._0110)
        ' Creation happens locally first and then on the server, with no locking. A distant
        ' failure leaves the local folder in place.
        If LocalConnection.Create(FolderPath) Is Nothing Then
            OError.ShowUserError("01 0 0 50", FolderName, "", "")
            Return False
        End If

        'Créer le dossier Distant
        If WorkConnection.Create(FolderPath) Is Nothing Then
            OError.ShowUserError("01 0 0 50", FolderName, "", "")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Create a folder - used for PicturesBiblio drag and drop
    ''' </summary>
    Friend Overrides Function FolderCreateLocal(ByVal FolderPath As String) As Boolean

        'Créer le dossier en locale
        If LocalConnection.Create(FolderPath) Is Nothing Then
            ' Only the local copy gets the folder. Nothing is created on the work connection.
            OError.ShowUserError("01 0 0 50", FolderPath, "", "")
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Supprime un dossier Physiquement en mode équipe
    ''' </summary>
    ''' <param name="FolderPath">Path du Dossier à supprimer</param>
    Friend Overrides Function FolderDelete(ByVal FolderPath As String, ByVal Size As String) As Boolean

        ' Only the folder itself is locked. The garbage configuration is locked separately below.
        Dim ElementsToLockList As New Dictionary(Of String, TypeBlock)

        ElementsToLockList.Add(FolderPath, TypeBlock.ExistElement)

        ' A failure to lock the garbage configuration returns at once, and the folder lock is not
        ' released.
        If BeginBlock(ElementsToLockList, False) = False Then Return False

        'Lock de la table de garbage
        If BeginBlockFileConfig(Enu.StructureType.ConfigGarbage, True) = False Then Return False


        'Suppression
        Dim ReturnDeleteFolder As Boolean = False

        ' BaseDeleteFolder performs the delete and the garbage bookkeeping. The local folder is
        ' removed only after it succeeds.
        If BaseDeleteFolder(FolderPath, Size) Then

            Frm.WaitSetText2(My.Resources.Text.Wait._0033)

            LocalConnection.Delete(FolderPath)

            ReturnDeleteFolder = True

        End If

        ' The garbage configuration is uploaded only when the delete succeeded. Otherwise the lock
        ' is released without export.
        EndBlockFileConfig(Enu.StructureType.ConfigGarbage, ReturnDeleteFolder, True)

        EndBlock(ElementsToLockList.KeysToList, False, False, True)
        Return ReturnDeleteFolder
    End Function

    ''' <summary>
    ''' Move folder (du mode equipe)
    ''' </summary>
    Friend Overrides Function FolderMove(ByVal OriginPath As String, ByVal DestinationPath As String) As Boolean

        ' The origin must exist on the server. The destination is new, so BeginBlock deletes any
        ' local copy of it.
        Dim ListElementToLock As New Dictionary(Of String, TypeBlock)

        ListElementToLock.Add(OriginPath, TypeBlock.ExistElement)
        ListElementToLock.Add(DestinationPath, TypeBlock.NewElement)

        If BeginBlock(ListElementToLock, False) = False Then
            Return False
        End If

        ' The folder is moved within the work connection, so nothing passes through the local
        ' copy. Any reported path aborts the move.
        Dim ListError As List(Of String) = WorkConnection.MoveElement(OriginPath, DestinationPath, Connection.BrilavikConnection.ActionDirection.IntoDistantConnection, True, False, False, True)
        If ListError.Count Then
            EndBlock(ListElementToLock.KeysToList, False, False, False)
            Return False
        End If

        ' The components' tree is updated only after the server move succeeded.
        UpdateFolder(OriginPath, DestinationPath)

        ' The old local folder is deleted rather than moved, so the new location has no local copy
        ' until it is imported again.
        LocalConnection.Delete(OriginPath)

        EndBlock(ListElementToLock.KeysToList, False, False, True)
        Return True

    End Function

#End Region

#Region "Page"

    ''' <summary>
    ''' Page rename 
    ''' </summary>
    ''' <param name="OldFilePath">path de la page à rennomer</param>
    ''' <param name="NewFileName">Nouveau nom de la page</param>
    ''' <param name="NewFilePath">nouveau path de la page</param>
    Friend Overrides Function PageRename(ByVal OldFilePath As String, ByVal NewFileName As String, ByVal NewFilePath As String) As Boolean

        ' AssociateFiles holds names relative to ParentDirectoryPath, which is used for both the
        ' old and the new associate paths.
        Dim AssociateFiles(), ParentDirectoryPath As String
        Dim ListElementToLock As Dictionary(Of String, TypeBlock)
        ' The page is renamed within its own folder, so one parent directory is used for both
        ' names.
        ParentDirectoryPath = Tools.Path.GetParentDirectory(OldFilePath)

        ListElementToLock = New Dictionary(Of String, TypeBlock)

        ListElementToLock.Add(OldFilePath, TypeBlock.ExistElement)
        ListElementToLock.Add(NewFilePath, TypeBlock.NewElement)

        ' BeginBlock runs without import. The rename works on whatever local copy is already
        ' there.
        If BeginBlock(ListElementToLock, False) = False Then
            Return False
        End If

        Dim ReturnBool As Boolean

        ' The old name without extension is the text replaced in each associate file name.
        Dim OldName As String = Tools.Path.GetFileOrFolderName(OldFilePath, False)

        'Met à jour la date du dat (le update)
        Dim UpdatePath As String = Tools.File.UpdateFilePath(OldFilePath)
        ' The .upd marker gets today's short date before the rename and is pushed to the server
        ' under the old name. RenamePage then renames it on the server with the page.
        LocalConnection.WriteFile(UpdatePath, Now.ToShortDateString)

        ' As in ExportIndependantFile, the first argument is the relative path on the server and
        ' the second is the local source file. The result is not checked.
        WorkConnection.MoveElement(UpdatePath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, UpdatePath, "/"), Connection.BrilavikConnection.ActionDirection.ToDistantConnection, False, False, False, False)

        '.associate
        AssociateFiles = LocalConnection.GetListAssociateFile(OldFilePath, "")

        'Rename Local
        _LocalConnection.Rename(OldFilePath, NewFilePath)

        'Move Local
        If AssociateFiles IsNot Nothing Then

            Dim AssociateNewName, OriginAssociate, DestinationAssociate As String
            For Each AsociateFile As String In AssociateFiles
                ' String.Replace changes every occurrence. For example, renaming "news" to "press"
                ' turns "news.css" into "press.css" and "news_news.js" into "press_press.js".
                AssociateNewName = AsociateFile.Replace(OldName, NewFileName)

                ' Associate files are renamed only locally. The server rename in RenamePage covers
                ' the page and its .upd marker.
                OriginAssociate = Tools.Path.CombinePath(ParentDirectoryPath, AsociateFile, "/")
                DestinationAssociate = Tools.Path.CombinePath(ParentDirectoryPath, AssociateNewName, "/")

                'Rename Local
                LocalConnection.Rename(OriginAssociate, DestinationAssociate)

            Next
        End If

        'Rename Distant
        ReturnBool = RenamePage(OldFilePath, NewFileName, ParentDirectoryPath, OldName, NewFilePath)

        EndBlock(ListElementToLock.KeysToList, False, False, True)

        Return ReturnBool


    End Function

    ''' <summary>
    ''' Rename Physiquement (et en local) un fichier
    ''' </summary>
    ''' <param name="FilePath">Path du fichier à rennomer</param>
    ''' <param name="NewFileName">Nouveau nom de fichier (sans extension)</param>
    ''' <param name="ParentDirectoryPath">Path du dossier parent </param>
    ''' <param name="OldName">Ancien nom du fichier</param>
    ''' <param name="NewFilePath">nouveau path du fichier </param>
    Private Function RenamePage(ByVal FilePath As String, ByVal NewFileName As String, ByVal ParentDirectoryPath As String, ByVal OldName As String, ByVal NewFilePath As String) As Boolean

        ' Renames the page on the server, copies the returned update date onto the local file,
        ' then renames the .upd marker.
        Dim returnMove As SiteMap.InfoFile
        returnMove = WorkConnection.Rename(FilePath, NewFilePath)

        If returnMove Is Nothing Then
            OError.ShowUserError("01 3 0 21", Tools.Path.GetFileOrFolderName(FilePath, True), "", "")
            Return False
        End If

        ' The local file takes the server's UpdateDate, so size and date checks in
        ' SynchroFileMustBeImport do not flag it for import.
        Tools.File.UpdateDate(NewFilePath, LocalConnection.ConnectionPath, returnMove.UpdateDate)


        'Move upd
        'mise à jour du up
        Dim ref As String = Tools.File.UpdateFilePath(FilePath), ref2 As String = Tools.File.UpdateFilePath(NewFilePath)
        ' The marker rename result is not checked, and a missing marker does not fail the rename.
        WorkConnection.Rename(ref, ref2)

        Return True

    End Function

    ''' <summary>
    ''' Delete a Page Physically (team work)
    ''' </summary>
    Friend Overrides Function PageDelete(ByVal FilePath As String, ByVal Size As String) As Boolean
        'Créer Les dossiers si ils n'existe pas
        If WorkConnection.Exist(Tools.Path.GetStructurePath(Enu.StructureType.Garbage, "", "")) <> OESuccess.Yes Then WorkConnection.Create(Tools.Path.GetStructurePath(Enu.StructureType.Garbage, "", ""))

        ' The page is locked first, then the garbage configuration. They are released in the
        ' reverse order.
        Dim AssociateFiles(), PageParentDirectory As String

        ' Only the page needs locking. Nothing new is created.
        Dim ListElementToUnLock As New Dictionary(Of String, TypeBlock)
        ListElementToUnLock.Add(FilePath, TypeBlock.ExistElement)
        If BeginBlock(ListElementToUnLock, False) = False Then

            Return False
        End If


        ' A failed garbage lock returns without releasing the page lock.
        If BeginBlockFileConfig(Enu.StructureType.ConfigGarbage, True) = False Then
            Return False
        End If

        ' On failure the garbage configuration is released without upload, and the page lock is
        ' released without messages.
        If BaseDeletePage(FilePath, Size) = False Then
            EndBlockFileConfig(Enu.StructureType.ConfigGarbage, False, True)
            EndBlock(ListElementToUnLock.KeysToList, False, False, False)
            Return False
        End If

        ' The garbage configuration is uploaded and released before the page lock, so the deletion
        ' is recorded before others can take the page.
        EndBlockFileConfig(Enu.StructureType.ConfigGarbage, True, True)

        EndBlock(ListElementToUnLock.KeysToList, False, False, True)

        Frm.WaitSetText2(My.Resources.Text.Wait._0033)

        'Get Associate file
        AssociateFiles = LocalConnection.GetListAssociateFile(FilePath, "")
        ' The associate files are listed before the page is deleted locally, and their names are
        ' resolved against its folder.
        PageParentDirectory = Tools.Path.GetParentDirectory(FilePath)
        ' The local delete happens only after the server-side work and unlocking are done.
        LocalConnection.Delete(FilePath)

        'Supprimer les .associate
        For Each SimpleAssociateFile As String In AssociateFiles
            LocalConnection.Delete(Tools.Path.CombinePath(PageParentDirectory, SimpleAssociateFile, "/"))
        Next

        Return True

    End Function

    ''' <summary>
    ''' The existence result comes from the local copy only.
    ''' </summary>
    Friend Overrides Function PageExist(ByVal DataPagePath As String) As Boolean
        Return LocalConnection.Exist(DataPagePath)
    End Function

    ''' <summary>
    ''' Deletes only the local copy and returns the connection's result unchanged.
    ''' </summary>
    Friend Overrides Function PageLocalDelete(ByVal DataPagePath As String) As OESuccess
        Return LocalConnection.Delete(DataPagePath)
    End Function
    ''' <summary>
    ''' Page Move (du mode equipe)
    ''' </summary>
    ''' <param name="OriginPath">path d'origine</param>
    ''' <param name="DestinationPath">Path de destination</param>
    Friend Overrides Function PageMove(ByVal OriginPath As String, ByVal DestinationPath As String, Optional ByVal CanReplace As Boolean = True) As Boolean

        ' The origin must exist on the server. The destination is new and any local copy of it is
        ' removed.
        Dim ListElementToLock As New Dictionary(Of String, TypeBlock)

        ListElementToLock.Add(OriginPath, TypeBlock.ExistElement)
        ListElementToLock.Add(DestinationPath, TypeBlock.NewElement)

        If BeginBlock(ListElementToLock, False) = False Then
            Return False
        End If

        'Met à jour la date du dat (le update)
        Dim UpdatePath As String = Tools.File.UpdateFilePath(OriginPath)
        ' The .upd marker is dated today and uploaded under the origin path before the move, so
        ' MovePage can carry a current marker.
        LocalConnection.WriteFile(UpdatePath, Now.ToShortDateString)

        ' The upload result is not checked. MovePage below decides whether the move succeeded.
        WorkConnection.MoveElement(UpdatePath, Tools.Path.CombinePath(LocalConnection.ConnectionPath, UpdatePath, "/"), Connection.BrilavikConnection.ActionDirection.ToDistantConnection, False, False, False, False)

        ' The parent folders locate the associate files on both sides of the move.
        Dim OldParentDirectoryPath As String, NewParentDirectoryPath As String
        NewParentDirectoryPath = Tools.Path.GetParentDirectory(DestinationPath)
        OldParentDirectoryPath = Tools.Path.GetParentDirectory(OriginPath)

        ' A failed server move releases the locks without messages.
        If MovePage(OriginPath, DestinationPath, OldParentDirectoryPath, NewParentDirectoryPath) = False Then
            EndBlock(ListElementToLock.KeysToList, False, False, False)
            Return False
        End If

        '------Assochiate file

        If Tools.Path.GetFileExtention(OriginPath) = ".dat" Then

            ' Only data pages have associate files and a local copy that is moved here. Other
            ' elements are moved only on the server.
            Dim AssociateFileArray(), simpleAssociateFile As String
            'récupérer les associateFiles de Origin
            AssociateFileArray = LocalConnection.GetListAssociateFile(OriginPath, "")

            'Déplacer les .associate
            For Each simpleAssociateFile In AssociateFileArray

                'Delete destination local
                LocalConnection.Delete(Tools.Path.CombinePath(NewParentDirectoryPath, simpleAssociateFile, "/"))

                'move origin destination local
                LocalConnection.MoveElement(Tools.Path.CombinePath(OldParentDirectoryPath, simpleAssociateFile, "/"), Tools.Path.CombinePath(NewParentDirectoryPath, simpleAssociateFile, "/"), Connection.BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, False)

            Next

            'Delete destination local
            LocalConnection.Delete(DestinationPath)

            'move origin destination local
            LocalConnection.MoveElement(OriginPath, DestinationPath, Connection.BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, False)
        End If


        EndBlock(ListElementToLock.KeysToList, False, False, True)
        Return True

    End Function

    Friend Overrides Function PageOpen(ByVal WebPagePath As String, ByVal Rights As Users.Rights) As WebElement.PageConn

        Return Nothing

    End Function

    ''' <summary>
    ''' Downloads the data files of the given pages into localRootPath after making sure their local
    ''' folders exist.
    ''' </summary>
    Friend Overrides Function GetPageDat(ByVal PageList As List(Of String), ByVal localRootPath As String) As Boolean

        'Si les pages existe, alors les dossier du dat doivent etre cree;

        Frm.WaitSetText2(My.Resources.Text.Wait._0130)

        ' Entries are collected for a single download at the end.
        Dim ListDatFile As New List(Of SiteMap.InfoFile)

        For Each PagePath As String In PageList

            ' Each page's full local path is built from the given root, not from the connection
            ' path.
            Dim FullDataPagePath As String = Tools.Path.CombinePath(localRootPath, PagePath, "/")
            ListDatFile.Add(New SiteMap.InfoFile(PagePath, FullDataPagePath))


            ' The file info is used to validate the local path and to reach its parent directory.
            Dim FullDataFileInfo As New OEIO.FileInfo(FullDataPagePath, True, True)

            'Si le nom du dossier n'est pas valide
            If FullDataFileInfo.IsValide() <> OESuccess.Yes Then Return False

            'S'il existe : True
            If FullDataFileInfo.Directory(True, True).Exists(True, True) = OESuccess.Yes Then
                Return True
                'Si il n'exist pas : on le cree
            ElseIf FullDataFileInfo.Directory(True, True).Create(True, True) <> OESuccess.Yes Then
                Return False
            End If

        Next

        ' The data files are downloaded only after every folder was checked or created. The result
        ' is True only when the transfer reported no errors.
        If WorkConnection.MoveElement(ListDatFile, Connection.BrilavikConnection.ActionDirection.FromWorkConnection, True, True, True, False).Count = 0 Then Return True

        Return False

    End Function

    ''' <summary>
    ''' Import la sitemap en local et retourne la sitemap du dossier en paramètre depuis la connexion locale
    ''' </summary>
    ''' <param name="FolderParentPath">Contient le path du dossier du quel la SiteMap va etre retournée</param>
    ''' <param name="SearchPattern">Pattern de recherche (optionnel).</param>
    ''' <returns>Retourne La SiteMap de FolderParent &amp;/ou nothing si erreur</returns>
    Friend Overrides Function RessourceListAndSynchro(ByVal FolderParentPath As String, Optional ByVal SearchPattern As String = "") As SiteMap.FilesMap
        ' Synchronises a folder from the server into the local copy, then returns the local
        ' listing of that folder.
        Dim ListError As List(Of String), temp As SiteMap.FilesMap
        'fait la maj de config local par rapport a config serveur
        Frm.WaitSetText2(My.Resources.Text.Wait._0024)

        Dim ListInfoFile As New List(Of SiteMap.InfoFile)

        ' False limits SynchroServerToLocal to the given folder, whereas SyncroTemplate passes
        ' True for the Templates folder.
        ListError = WorkConnection.SynchroServerToLocal(ListInfoFile, FolderParentPath, LocalConnection, False)

        ' A Nothing error list means the synchronisation could not run, and no listing is
        ' returned.
        If ListError Is Nothing Then
            Return Nothing
        End If

        ' Partial failures are shown with their paths, but the local listing is still returned.
        If ListError.Count > 0 Then
            Dim MsgError As String = My.Resources.Text.MsgBox._0084
            For Each PathError As String In ListError
                MsgError &= vbCrLf & "- " & PathError
            Next
            OError.ShowUserError("01 3 1 24", MsgError, FolderParentPath, "")
            ' The wait dialog is opened again after the error, so the caller's progress display
            ' continues.
            Frm.WaitOpen(My.Resources.Text.Wait._0151, Frm.WaitIconType.Loading, False)
        End If

        'Renvoi la série de page ressources
        temp = LocalConnection.GetListElement(FolderParentPath, SearchPattern, False, False)
        Return temp


    End Function


    ''' <summary>
    ''' Reads only the local copy, with no synchronisation.
    ''' </summary>
    Friend Overrides Function RessourceListing(ByVal FolderParentPath As String, Optional ByVal SearchPattern As String = "") As SiteMap.FilesMap

        Return LocalConnection.GetListElement(FolderParentPath, SearchPattern, False, False)

    End Function

    ''' <summary>
    ''' Dans le mode équipe : supprime une ressource local &amp; distante (marche aussi pour les dossier)
    ''' </summary>
    Friend Overrides Function RessourceDelete(ByVal ElementPath As String) As Boolean
        'Supprime aussi le .upd
        Return DeleteElementRessource(ElementPath, LocalConnection)

    End Function

    ''' <summary>
    ''' Places a source file at DestinationPath in the local copy. The returned action tells Update
    ''' from Add; none means failure and Canceled means the user declined. Nothing is sent to the
    ''' work connection here.
    ''' </summary>
    Friend Overrides Function RessourceAdd(ByVal SourcePath As String, ByVal DestinationPath As String, Optional ByVal Auto As Boolean = False) As LinksManager.LinkAction.EnuTypeAction
        Dim ReturnAction As LinksManager.LinkAction.EnuTypeAction
        ' Whether the destination exists on the work connection decides between Update and Add.
        Select Case WorkConnection.Exist(DestinationPath)
            Case OESuccess.Yes
                ' Auto additions replace an existing file without asking.
                If Auto = False AndAlso ModMsgBox.OEMsgBox(My.Resources.Text.Question._0004, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then
                    Return LinksManager.LinkAction.EnuTypeAction.Canceled
                End If
                ' The local copy is deleted first, so the new file can take its place.
                If LocalConnection.Delete(DestinationPath) <> OESuccess.Yes Then
                    Return LinksManager.LinkAction.EnuTypeAction.none
                End If
                ReturnAction = LinksManager.LinkAction.EnuTypeAction.Update
            ' A file that is new on the server counts as an Add, and nothing is deleted locally.
            Case OESuccess.No
                ReturnAction = LinksManager.LinkAction.EnuTypeAction.Add
            Case OESuccess.Err
                Return LinksManager.LinkAction.EnuTypeAction.none
        End Select

        ' The local connection copies SourcePath to DestinationPath, with the same argument order
        ' used for the work connection. Any reported error returns none.
        If LocalConnection.MoveElement(DestinationPath, SourcePath, Connection.BrilavikConnection.ActionDirection.ToDistantConnection, False, False, False, False).Count > 0 Then
            Return LinksManager.LinkAction.EnuTypeAction.none
        End If

        ' Auto additions get no .upd marker; the others are dated today.
        If Auto = False Then
            LocalConnection.WriteFile(Tools.File.UpdateFilePath(DestinationPath), Now.ToShortDateString)
        End If

        Return ReturnAction
    End Function

    ''' <summary>
    ''' Renames locally and, unless Asynchrone is set, on the server, along with the server-side
    ''' .upd marker.
    ''' </summary>
    Friend Overrides Function RessourceRename(ByVal OldPath As String, newPath As String, Asynchrone As Boolean) As Boolean
        LocalConnection.Rename(OldPath, newPath)

        ' In asynchronous mode only the local copy is renamed, and the caller gets True.
        If Asynchrone Then
            Return True
        End If

        ' ReturnBool starts True and becomes False only when the server rename fails. The marker
        ' rename below runs either way.
        Dim ReturnBool As Boolean = True, returnMove As SiteMap.InfoFile
        'Rename Distant
        returnMove = WorkConnection.Rename(OldPath, newPath)
        If returnMove Is Nothing Then
            OError.ShowUserError("01 3 0 21", String.Format(My.Resources.Text.MsgBox._0085, Tools.Path.GetFileOrFolderName(OldPath, True)), "", "")
            ReturnBool = False
        End If

        'Move upd + dat
        'mise à jour du up
        Dim oldRef As String = Tools.File.UpdateFilePath(OldPath)
        ' The marker is renamed only when it exists on the server. Its result is not checked.
        If WorkConnection.Exist(oldRef) = OESuccess.Yes Then WorkConnection.Rename(oldRef, Tools.File.UpdateFilePath(newPath))

        If returnMove IsNot Nothing Then
            ' The local file takes the server's CreateDate. RenamePage uses UpdateDate instead.
            Tools.File.UpdateDate(newPath, LocalConnection.ConnectionPath, returnMove.CreateDate)
        End If


        Return ReturnBool

    End Function

    ''' <summary>
    ''' Import et Ajoute dans la liste des ressources les ressources contenues dans les fichier rand.
    ''' </summary>
    Friend Overrides Sub RessourceImport(ByVal WebPagePath As String, ByRef LinkMap As LinksManager.LinksMap)

        ' Downloads the resources linked from a page that the local copy lacks or has in a
        ' different version. Folders are listed so they can be created before their files.
        Frm.WaitSetText1(String.Format(My.Resources.Text.Wait._0025, WebPagePath))

        '---------ENFANT--------
        Dim FilesRessourcesList As New List(Of SiteMap.InfoFile)
        Dim ListFolder As New List(Of SiteMap.InfoFile)
        Dim ListeError As List(Of String)

        ' Both lists are filled by walking the page's links in the given LinksMap.
        ListImportRessource(WebPagePath, FilesRessourcesList, ListFolder, LinkMap)

        ' When no file is needed, the folder list is ignored too.
        If FilesRessourcesList.Count = 0 Then Exit Sub

        'Move Workconnection

        Dim res As New List(Of SiteMap.InfoFile)
        ' Folders go ahead of files in one transfer, so every target folder exists before its
        ' files arrive.
        res.AddRange(ListFolder)
        res.AddRange(FilesRessourcesList)

        'Lorsque l'import d'un objet (ressource)  en locale à echoué, move workconnection avorté.
        ListeError = WorkConnection.MoveElement(res, Connection.BrilavikConnection.ActionDirection.FromWorkConnection, True, False, False, False)

        ' The errors are shown only, since this is a Sub with no result.
        If ListeError.Count > 0 Then
            Dim MsgError As String = String.Empty
            For Each PathError In ListeError
                MsgError &= vbCrLf & " - " & PathError
            Next

            OError.ShowUserError("01 3 1 23", MsgError, "", "")

        End If

    End Sub


    ''' <summary>
    ''' Visite les ressource et les ajoutes le cas echeant dans  la liste ressource ou la liste de folder
    ''' </summary>
    Private Sub ListImportRessource(ByVal WebPagePath As String, ByRef ListRessource As List(Of SiteMap.InfoFile), ByRef ListFolder As List(Of SiteMap.InfoFile), ByRef LinkMap As LinksManager.LinksMap)


        '---------ENFANT--------
        Dim LinkPage As LinksManager.LinksPage = LinkMap.FindLinksPage(WebPagePath), TempInfoFile As SiteMap.InfoFile
        ' A page missing from the map adds nothing.
        If LinkPage IsNot Nothing Then
            For Each LinkTemp As LinksManager.Link In LinkPage.Links
                For Each ParentPage As KeyValuePair(Of String, String) In LinkTemp.GetListSitePath
                    'Determination du type de l'attrribut
                    Select Case LinkTemp.GetLinkType(ParentPage.Key)
                        ' Unlike UploadLightListRessource, template links are not followed here,
                        ' so resources reached only through a template are not imported.
                        Case LinksManager.Link.EnuLinkType.AutoPage, LinksManager.Link.EnuLinkType.FreeUrl, LinksManager.Link.EnuLinkType.PageTemplate, LinksManager.Link.EnuLinkType.CustomPage
                            'Pas de ressources
                        Case Else
                            ' Auto resources are imported only when missing locally. An existing
                            ' local copy is never compared with the server.
                            If LinkTemp.IsAuto(ParentPage.Key) Then
                                TempInfoFile = New SiteMap.InfoFile(ParentPage.Value, Tools.Path.CombinePath(LocalConnection.ConnectionPath, ParentPage.Value, "/"))

                                'BLOCAGE DES RESSOURCES
                                If TempInfoFile.ContainInList(ListRessource) Then
                                    Continue For
                                End If
                                ' Any result other than Yes, including an error, counts as
                                ' missing.
                                If LocalConnection.Exist(ParentPage.Value) <> OESuccess.Yes Then
                                    ListRessource.Add(TempInfoFile)

                                    'This folder is a ressource so we need to create all sub-folder associated to the page/folder ( call at the end of the list)

                                    CreateListingFolder(ListFolder, ParentPage.Value)

                                End If
                            Else
                                ' For linked resources this path is built from LocalRootPath,
                                ' while auto resources use ConnectionPath.
                                TempInfoFile = New SiteMap.InfoFile(ParentPage.Value, Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, ParentPage.Value, "/"))

                                If TempInfoFile.ContainInList(ListRessource) Then
                                    Continue For
                                End If

                                ' SynchroFileMustBeImport fills in Size through its ByRef
                                ' parameter, so a zero size here means the server copy is empty or
                                ' missing. Such files are skipped.
                                If SynchroFileMustBeImport(TempInfoFile) AndAlso TempInfoFile.Size > 0 Then
                                    ListRessource.Add(TempInfoFile)
                                    CreateListingFolder(ListFolder, ParentPage.Value)
                                End If
                            End If
                    End Select
                Next
            Next

        End If
    End Sub

    ''' <summary>
    ''' Test si un il fichier doit etre importer
    ''' </summary>
    Friend Function SynchroFileMustBeImport(ByRef FileElement As SiteMap.InfoFile) As Boolean
        ' Only a zero size is looked up on the server, so a size taken from a listing is trusted.
        ' The parameter is ByRef, so the caller's InfoFile keeps the filled Size, and later the
        ' UpdateDate, whether InfoFile is a class or a structure.
        If FileElement.Size = 0 Then FileElement.Size = WorkConnection.GetFileLenght(FileElement.RelativePath)

        'S'il n'exist pas sur le locale il doit etre importer
        If LocalConnection.Exist(FileElement.RelativePath) <> OESuccess.Yes Then
            Return True
        End If

        ' Size is compared before dates, since it is cheaper. For example, server 2048 bytes
        ' against local 2000 bytes returns True without reading any date.
        Dim FileLenghtTemp As Long = LocalConnection.GetFileLenght(FileElement.RelativePath)
        'Si leur taille est differentes il doivent etre synchro
        If FileElement.Size <> FileLenghtTemp Then
            Return True
        End If


        'Si la date de la file originer est differente de celle du fichier distant (sans utilisé les .upd)
        Dim localUpdate As Date
        ' The local date is read from the file itself, not from its .upd marker.
        localUpdate = LocalConnection.GetFileDateTime(FileElement.RelativePath)

        ' Nothing in a Date comparison means the default date, so only entries without a known
        ' update date query the server.
        If FileElement.UpdateDate = Nothing Then
            FileElement.UpdateDate = WorkConnection.GetFileDateTime(FileElement.RelativePath)
        End If
        ' Any outcome other than Idem, earlier or later, requires an import.
        If Tools.Various.CompareTwoDates(localUpdate, FileElement.UpdateDate) <> Tools.Enu.DateCompare.Idem Then
            'si la date en local est différente
            Return True
        End If
        ' Same size and same date: the local copy is kept.
        Return False

    End Function

    ''' <summary>
    ''' Downloads one path from the work connection into the same relative place in the local copy,
    ''' with no locking. True means no errors were reported.
    ''' </summary>
    Friend Overrides Function ImportIndependantFile(ByVal Path As String) As Boolean
        'Move Distant Vers Local

        Dim ReturnList As List(Of String)
        ReturnList = WorkConnection.MoveElement(Path, Tools.Path.CombinePath(LocalConnection.ConnectionPath, Path, "/"), Connection.BrilavikConnection.ActionDirection.FromWorkConnection, True, False, False, False)
        If ReturnList.Count > 0 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Uploads one path from the local copy to the same relative place on the work connection, with
    ''' no locking. True means no errors were reported.
    ''' </summary>
    Friend Overrides Function ExportIndependantFile(ByVal Path As String) As Boolean
        'Move Local Vers Distant
        Dim ReturnList As List(Of String)
        ReturnList = WorkConnection.MoveElement(Path, Tools.Path.CombinePath(LocalConnection.ConnectionPath, Path, "/"), Connection.BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, False)
        If ReturnList.Count > 0 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Ajoute un fichier Favicon à la racine
    ''' </summary>
    Friend Overrides Sub AddFavicon(ByVal OriginPath As String, ByVal destinationName As String)
        'Delete Destination
        LocalConnection.Delete(destinationName)
        ' The favicon is copied inside LocalRootPath, from the origin path to destinationName at
        ' the root.
        Dim pathDesti As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, destinationName, "/")


        ' The origin is resolved against LocalRootPath, and the same path is the upload source
        ' below.
        Dim fInfo As New OEIO.FileInfo((Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, OriginPath, "/")), False, True)


        ' A failed copy is reported, but the upload below still runs.
        If Connection.LocalConnection.CopyFile(fInfo, pathDesti, False) <> OESuccess.Yes Then
            ModMsgBox.OEMsgBox("Une erreur s'est produite lors de l'ajout de la favicon à votre site. Recommencer l'opération", Modules.ModMsgBox.MsgBoxType.Err, "Ajout de favicon avorté")
        End If
        ' The server file at destinationName is filled from the local origin file rather than the
        ' copy, and the result is not checked.
        WorkConnection.MoveElement(destinationName, Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, OriginPath, "/"), Connection.BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, False)
    End Sub

    ''' <summary>
    ''' Supprime un fichier favicon à la racine
    ''' </summary>
    Friend Overrides Sub RemoveFavicon(ByVal Path As String)
        'Delete local
        Dim localConn As Connection.LocalConnection
        ' The file is deleted locally and then on the work connection. Neither result is checked.
        localConn = CType(LocalConnection, Connection.LocalConnection)
        localConn.Delete(Path)

        'Delete Remote
        WorkConnection.Delete(Path)


    End Sub

#End Region

    ''' <summary>
    ''' Three outcomes of a lock attempt: failure, success, or a case to try again.
    ''' </summary>
    Private Enum LockResult As Integer
        Failed
        Success
        Retry
    End Enum

    ''' <summary>
    ''' Tells BeginBlock how to treat each path it is asked to lock.
    ''' </summary>
    Private Enum TypeBlock As Short
        'Type de block pour signalé au system de lock que les elements à lock n'existe pas encore.
        NewElement = 0
        ''' <summary>
        ''' Marks a path that must already exist on the work connection. It is checked there and,
        ''' with import, downloaded.
        ''' </summary>
        ExistElement = 1
    End Enum

End Class

End Namespace
