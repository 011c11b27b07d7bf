' Keeps a local copy of a website, held by a LocalConnection, in step with a shared work
' connection that several users edit. Every change to a shared page, folder or resource runs a
' lock cycle. BeginBlock checks the elements, takes the ConfigLock file through
' BeginBlockFileConfig, records the locks and saves them. The operation then runs against the
' local and work connections, and EndBlock releases the locks and returns the paths it could not
' release. The upload listing methods walk folder trees and link maps to fill shared lists of
' update markers, data files, resources, folders and imports. SynchroFileMustBeImport decides by
' size and date whether a work-connection file must be pulled into the local copy.
Imports System.Threading
Imports zenleTro.WebSite.Config
Imports zenleTro.WebSite.Config.Lock
Imports zenleTro.WebSite.Connection
Imports zenleTro.WebSite.Ftp
Imports HtmlAgilityPack
Imports zenleTro.WebElement
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebSite.SiteMap
Imports zenleTro.Tools
Imports zenleTro.WebSite.ConfigSite
Imports zenleTro.WebSite.Users
Imports zenleTro.Modules

Namespace WebSite.WorkingSystem
    ''' <summary>
    ''' Team-work variant of Working_System. Every shared change is wrapped in a BeginBlock/EndBlock
    ''' pair. Config files such as ConfigLock and ConfigGarbage are held through a
    ''' BeginBlockFileConfig/EndBlockFileConfig pair, which imports the file into
    ''' LocalConnection.ConnectionPath and exports it back afterwards.
    ''' </summary>
    Friend NotInheritable Class TeamWork
        Inherits Working_System
        ''' <summary>
        ''' Local copy of the site. It is set once by the constructor, disposed in Dispose and read
        ''' everywhere through the LocalConnection property. Lock configs, imports and exports are
        ''' all resolved against its ConnectionPath.
        ''' </summary>
        Private _LocalConnection As LocalConnection

#Region "UploadPage"
        Private Function Upload_and_Clean_TW(updateList As List(Of String), datList As List(Of InfoFile), ressourceList As List(Of InfoFile), folderList As List(Of InfoFile), ByRef newUploadAllFileList As UploadAllFileList) As Boolean

        End Function

#Region "Unblock"

        ''' <summary>
        ''' Releases the locks on the given paths, except those still open in a page editor; those
        ''' keep their lock. The result is True only when EndBlock reports no path it failed to
        ''' release.
        ''' </summary>
        Private Function UploadUnBlock(listPath As List(Of String)) As Boolean
            Dim dicoTemp As New List(Of String)
            Dim newList As New List(Of String)
            For Each pagePath As String In listPath
                ' FindFrmPageEdit returning Nothing means no editor window holds this path, so it
                ' is safe to hand to EndBlock.
                If Frm.FindFrmPageEdit(pagePath) Is Nothing Then
                    newList.Add(pagePath)
                End If
            Next
            ' EndBlock is called with no export and no verification, but with errors shown. Its
            ' returned list holds the paths still locked, so any entry means failure.
            If Me.EndBlock(newList, False, False, True).Count > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

#End Region

#Region "Complete Upload"

        Friend Overrides Function CompleteUpload() As Boolean
            Return MyBase.CompleteUpload()
        End Function

        Friend Overrides Function CompleteUpload(listPath As List(Of String)) As Boolean

        End Function

        ''' <summary>
        ''' Recursively lists everything under folderPath on the work connection for a full upload,
        ''' whether or not it carries an update marker. It returns True when this folder or any
        ''' subfolder contributed something. Each contributing folder is inserted at index 0 after
        ''' its children, so parents end up ahead of children. For example, "a" containing "a/b"
        ''' with one image gives folderList ["a", "a/b"].
        ''' </summary>
        Private Function CreateListingCompleteUploadFolder(folderPath As String, updateList As List(Of String), datList As List(Of InfoFile), ressourceList As List(Of InfoFile), folderList As List(Of InfoFile),
                                                           ByVal linksMap As LinksMap, ByRef templateList As List(Of String)) As Boolean
            Dim uploadFileInFolder As Boolean = False
            ' The Templates folder is never walked here. It returns True, so a parent containing
            ' only Templates is still counted as having content and enters folderList.
            If String.Equals(folderPath, "Templates") Then
                Return True
            Else
                Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0118, folderPath), True)
                ' A failed listing is captured as a bug and returns False. The recursive caller
                ' cannot tell this apart from an empty folder and simply does not set its flag.
                Dim folder As FilesMap = Me.WorkConnection.GetListElement(folderPath, "", False, False)
                If folder Is Nothing Then
                    Call OEBug.Capture(OException.NewEx("99 0 0 02", "", "", ""), True, True, "")
                    Return False
                End If
                For Each fold As FilesMap In folder.CollFolder
                    If CreateListingCompleteUploadFolder(fold.filePath, updateList, datList, ressourceList, folderList, linksMap, templateList) Then uploadFileInFolder = True
                Next
                For Each fich As FilesMap In folder.CollFile
                    ' Every file that reaches the end of this Select sets uploadFileInFolder,
                    ' including .tmp files, which are themselves not listed.
                    Select Case fich.Extension
                        Case ".tmp"
                        Case ".upd"
                            updateList.Add(fich.filePath)
                        Case ".dat"
                            ' Data files are listed with their size and full local path.
                            ' UploadCompleteListRessource then adds the resources they link to,
                            ' and templateList stops a template from being scanned twice.
                            datList.Add(New InfoFile(fich.filePath, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, fich.FullFilePath, "/"), fich.Size))
                            UploadCompleteListRessource(ressourceList, folderList, updateList, linksMap, fich.FilePath, templateList)
                        Case ".htm"
                            ' An excluded .htm file leaves through Continue For, so it neither
                            ' enters ressourceList nor marks the folder as having content.
                            If ExcludeFileToUpload(fich.filePath) Then Continue For
                            ressourceList.Add(New InfoFile(fich.filePath, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, fich.FullFilePath, "/"), fich.Size))
                        Case Else
                            ressourceList.Add(New InfoFile(fich.filePath, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, fich.FullFilePath, "/"), fich.Size))
                    End Select
                    uploadFileInFolder = True
                Next
                If uploadFileInFolder Then
                    ' The root folder has an empty path and is never added to folderList, though
                    ' it still returns True.
                    If Not String.IsNullOrEmpty(folder.filePath) Then
                        folderList.Insert(0, New InfoFile(folder.FilePath, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, folder.filePath, "/"), 0, True))
                    End If
                    Return True
                Else
                    Return False
                End If
            End If
        End Function

        ''' <summary>
        ''' Full-upload listing for a single path. A non-.dat path goes straight to ressourceList
        ''' without a size. A .dat path goes to datList, has its links scanned, and has its update
        ''' marker queued when the work connection holds one. Returns False only when the marker
        ''' check itself errors.
        ''' </summary>
        Private Function CreateListingCompleteUploadFile(filePath As String,
                                                          updateList As List(Of String), datList As List(Of InfoFile), ressourceList As List(Of InfoFile), folderList As List(Of InfoFile),
                                                          ByVal linksMap As LinksMap, ByRef templateList As List(Of String)) As Boolean
            Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0118, filePath), True)
            If Not Path.GetFileExtention(filePath) = ".dat" Then
                ressourceList.Add(New InfoFile(filePath, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, filePath, "/")))
            Else
                datList.Add(New InfoFile(filePath, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, filePath, "/")))
                UploadCompleteListRessource(ressourceList, folderList, updateList, linksMap, filePath, templateList)
                ' Yes queues the marker, Err aborts with a user error, and No leaves updateList
                ' unchanged.
                Select Case WorkConnection.Exist(File.UpdateFilePath(filePath))
                    Case OESuccess.Yes
                        updateList.Add(File.UpdateFilePath(filePath))
                    Case OESuccess.Err
                        OError.ShowUserError("01 3 0 27", filePath, "", "")
                        Return False
                End Select
            End If
            Return True
        End Function

#End Region

#End Region

#Region "LightUpload"


        Friend Overrides Function LightUpload() As Boolean
            Return MyBase.LightUpload()
        End Function

        Friend Overrides Function LightUpload(listPath As List(Of String)) As Boolean
        End Function

        ''' <summary>
        ''' Light-upload listing: only changed content is listed. If the folder has its own update
        ''' marker on the work connection, CreateListingLightUploadFolderWithUpd lists the whole
        ''' subtree. Otherwise the walk goes down and picks only marker files, and data or other
        ''' files for which folder.CollFileContains reports a marker. File entries use
        ''' LocalConnection.ConnectionPath as their local root, while folder entries use
        ''' GlobalConfiguration.LocalRootPath.
        ''' </summary>
        Private Function CreateListingLightUploadFolder(ByRef folderPath As String, ByRef updateList As List(Of String), ByRef datList As List(Of InfoFile), ByRef ressourceList As List(Of InfoFile), ByRef folderList As List(Of InfoFile), ByRef importList As List(Of InfoFile),
                                                           ByVal linksMap As LinksMap, ByRef templateList As List(Of String)) As Boolean
            Dim UploadFileInFolder As Boolean = False
            If String.Equals(folderPath, "Templates") Then
                Return True
            Else
                Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0118, folderPath), True)
                ' Only Yes takes the whole-folder path. Both No and Err fall through to the
                ' selective walk.
                Select Case WorkConnection.Exist(File.UpdateFilePath(folderPath))
                    Case OESuccess.Yes
                        Return CreateListingLightUploadFolderWithUpd(folderPath, updateList, datList, ressourceList, folderList, importList,
                                                                     linksMap, templateList)
                    Case Else
                        Dim folder As FilesMap = Me.WorkConnection.GetListElement(folderPath, "", False, False)
                        If folder Is Nothing Then
                            Call OEBug.Capture(OException.NewEx("99 0 0 02", "", "", ""), True, True, "")
                            Return False
                        End If
                        ' Only a subfolder returning True sets UploadFileInFolder. Files found
                        ' directly in this folder do not set it, so they alone do not put this
                        ' folder into folderList.
                        For Each fold As FilesMap In folder.CollFolder
                            If CreateListingLightUploadFolder(fold.filePath, updateList, datList, ressourceList, folderList, importList, linksMap, templateList) Then
                                UploadFileInFolder = True
                            End If
                        Next
                        For Each fich As FilesMap In folder.CollFile
                            Select Case fich.Extension
                                Case ".upd"
                                    updateList.Add(fich.filePath)
                                Case ".dat"
                                    ' A data file without a matching marker in the same folder is
                                    ' skipped entirely. Its links are then not scanned either.
                                    If Not folder.CollFileContains(fich.FileName & ".dat", ".upd") Then Continue For
                                    Dim infoDatFile As New InfoFile(fich.FilePath, Path.CombinePath(LocalConnection.ConnectionPath, fich.filePath, "/"), fich.size, False, fich.CreateDate, fich.UpdateDate)
                                    datList.Add(infoDatFile)
                                    ' SynchroFileMustBeImport takes the InfoFile ByRef and may
                                    ' fill in its Size and UpdateDate from the work connection
                                    ' before the object is stored in both lists.
                                    If SynchroFileMustBeImport(infoDatFile) Then importList.Add(infoDatFile)
                                    UploadLightListRessource(ressourceList, folderList, updateList, importList, linksMap, fich.filePath, templateList)
                                Case Else
                                    If folder.CollFileContains(fich.FileName, ".upd") Then
                                        Dim infoFile As New InfoFile(fich.filePath, Path.CombinePath(LocalConnection.ConnectionPath, fich.filePath, "/"), fich.size, False, fich.CreateDate, fich.UpdateDate)
                                        ressourceList.Add(infoFile)
                                        If SynchroFileMustBeImport(infoFile) Then importList.Add(infoFile)
                                    End If
                            End Select
                        Next
                        If UploadFileInFolder Then
                            If Not String.IsNullOrEmpty(folder.filePath) Then
                                ' Inserting at index 0 after the children have been processed
                                ' keeps each parent ahead of its subfolders in folderList.
                                folderList.Insert(0, New InfoFile(folder.FilePath, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, folder.filePath, "/"), 0, True))
                            End If
                            Return True
                        Else
                            Return False
                        End If
                End Select
            End If
        End Function

        ''' <summary>
        ''' Lists every file under a folder that carries an update marker. The folder is appended
        ''' before recursing, so parents again precede children. Excluded files are skipped. The
        ''' return value reflects only files directly in this folder, because the recursive results
        ''' are discarded.
        ''' </summary>
        Private Function CreateListingLightUploadFolderWithUpd(ByRef folderPath As String, ByRef updateList As List(Of String), ByRef datList As List(Of InfoFile), ByRef ressourceList As List(Of InfoFile), ByRef folderList As List(Of InfoFile), ByRef importList As List(Of InfoFile),
                                                           ByVal linksMap As LinksMap, ByRef templateList As List(Of String)) As Boolean
            Dim UploadFileInFolder As Boolean = False
            ' The folder is added unconditionally, even when its listing then fails and the method
            ' returns False.
            folderList.Add(New InfoFile(folderPath, Path.CombinePath(LocalConnection.ConnectionPath, folderPath, "/"), 0, True))
            Dim folder As FilesMap = Me.WorkConnection.GetListElement(folderPath, "", False, False)
            If folder Is Nothing Then
                Call OEBug.Capture(OException.NewEx("99 0 0 02", "", "", ""), True, True, "")
                Return False
            End If
            For Each fold As FilesMap In folder.CollFolder
                Call CreateListingLightUploadFolderWithUpd(fold.filePath, updateList, datList, ressourceList, folderList, importList, linksMap, templateList)
            Next
            For Each fich As FilesMap In folder.CollFile
                Select Case fich.Extension
                    Case ".upd"
                        updateList.Add(fich.filePath)
                    Case ".dat"
                        Dim infoDatFile As New InfoFile(fich.FilePath, Path.CombinePath(LocalConnection.ConnectionPath, fich.filePath, "/"), fich.size, False, fich.CreateDate, fich.UpdateDate)
                        datList.Add(infoDatFile)
                        If SynchroFileMustBeImport(infoDatFile) Then importList.Add(infoDatFile)
                        UploadLightListRessource(ressourceList, folderList, updateList, importList, linksMap, fich.filePath, templateList)
                    Case Else
                        If ExcludeFileToUpload(fich.filePath) Then Continue For
                        Dim infoFile As New InfoFile(fich.filePath, Path.CombinePath(LocalConnection.ConnectionPath, fich.filePath, "/"), fich.size, False, fich.CreateDate, fich.UpdateDate)
                        ressourceList.Add(infoFile)
                        If SynchroFileMustBeImport(infoFile) Then importList.Add(infoFile)
                End Select
                ' Reached for every listed file, including marker and data files. Only a Continue
                ' For on an excluded file skips it.
                UploadFileInFolder = True
            Next
            Return UploadFileInFolder
        End Function

        ''' <summary>
        ''' Light-upload listing for one path. A data file is listed, and possibly queued for
        ''' import, only when its update marker exists. Without a marker, its links are still
        ''' scanned so that changed resources it references are found. A non-data file is always
        ''' listed as a resource.
        ''' </summary>
        Private Function CreateListingLightUploadFile(ByRef filePath As String,
                                                          ByRef updateList As List(Of String), ByRef datList As List(Of InfoFile), ByRef ressourceList As List(Of InfoFile), ByRef folderList As List(Of InfoFile), ByRef importList As List(Of InfoFile),
                                                          ByVal linksMap As LinksMap, ByRef templateList As List(Of String)) As Boolean
            Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0118, filePath), True)
            If Path.GetFileExtention(filePath) = ".dat" Then
                Dim fileInfo As InfoFile
                Select Case WorkConnection.Exist(File.UpdateFilePath(filePath))
                    Case OESuccess.Yes
                        updateList.Add(File.UpdateFilePath(filePath))
                        ' The InfoFile is built without a size, so SynchroFileMustBeImport fetches
                        ' the size from the work connection before comparing.
                        fileInfo = New InfoFile(filePath, Path.CombinePath(LocalConnection.ConnectionPath, filePath, "/"))
                        If SynchroFileMustBeImport(fileInfo) Then importList.Add(fileInfo)
                        datList.Add(fileInfo)
                        UploadLightListRessource(ressourceList, folderList, updateList, importList, linksMap, filePath, templateList)
                    Case OESuccess.Err
                        OError.ShowUserError("01 3 0 27", filePath, "", "")
                        Return False
                    ' An unchanged page can still point to resources that changed or are missing
                    ' online, so its links are scanned anyway.
                    Case OESuccess.No
                        UploadLightListRessource(ressourceList, folderList, updateList, importList, linksMap, filePath, templateList)
                End Select
            Else
                Dim fileInfo As New InfoFile(filePath, Path.CombinePath(LocalConnection.ConnectionPath, filePath, "/"))
                If SynchroFileMustBeImport(fileInfo) Then importList.Add(fileInfo)
                ressourceList.Add(fileInfo)
            End If
            Return True
        End Function


#End Region

#Region "Lecture du Code"

        ''' <summary>
        ''' Walks the outgoing links of pathPage in the link map and adds the resources a light
        ''' upload must send. Template links are followed recursively once each. templateList is
        ''' shared across the recursion, so when page A and template T both reach T, the second
        ''' visit finds T in the list and stops; this also ends cycles. Links flagged
        ''' BannedFromUpload are skipped. Auto pages, free URLs, custom pages and preformatted
        ''' JavaScript links add nothing.
        ''' </summary>
        Friend Sub UploadLightListRessource(ByRef ressourceList As List(Of InfoFile), ByRef folderList As List(Of InfoFile), ByRef updateList As List(Of String), importList As List(Of InfoFile),
                                             linkMap As LinksMap, pathPage As String, ByRef templateList As List(Of String))
            Dim linkPage As LinksPage = linkMap.FindLinksPage(pathPage)
            If linkPage IsNot Nothing Then
                Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0117, pathPage), True)
                For Each Link As LinksManager.Link In linkPage.Links
                    If Not Link.BannedFromUpload Then
                        For Each sitePath As KeyValuePair(Of String, String) In Link.GetListSitePath
                            Select Case Link.GetLinkType(sitePath.Key)
                                Case LinksManager.Link.EnuLinkType.PageTemplate
                                    ' The template is recorded before recursing. A template that
                                    ' links back to itself therefore finds its own path in
                                    ' templateList and does not loop.
                                    If Not templateList.Contains(sitePath.Value) Then
                                        templateList.Add(sitePath.Value)
                                        UploadLightListRessource(ressourceList, folderList, updateList, importList, linkMap, sitePath.Value, templateList)
                                    End If
                                Case LinksManager.Link.EnuLinkType.AutoPage

                                Case LinksManager.Link.EnuLinkType.FreeUrl

                                Case LinksManager.Link.EnuLinkType.CustomPage

                                Case LinksManager.Link.EnuLinkType.JavascriptPreformat

                                Case Else
                                    ' An auto link is skipped as soon as the online connection
                                    ' already has the target. Otherwise its marker path and
                                    ' folders are queued before the duplicate check on
                                    ' ressourceList.
                                    If Link.IsAuto(sitePath.Key) Then
                                        If OnlineConnection.Exist(sitePath.Value) = OESuccess.Yes Then Continue For
                                        updateList.Add(File.UpdateFilePath(sitePath.Value))
                                        CreateListingFolder(folderList, sitePath.Value)
                                        Dim infoFile As New InfoFile(sitePath.Value, Path.CombinePath(LocalConnection.ConnectionPath, sitePath.Value, "/"))
                                        If infoFile.ContainInList(ressourceList) Then Continue For
                                        ' If the local copy exists it is uploaded from there. If
                                        ' not, the work connection length decides: a size of 0,
                                        ' meaning missing or empty, lists nothing. A positive size
                                        ' lists the file both as a resource and as an import, so
                                        ' it is fetched before upload.
                                        If LocalConnection.Exist(sitePath.Value) = OESuccess.Yes Then
                                            ressourceList.Add(infoFile)
                                        Else
                                            Dim size As Long = WorkConnection.GetFileLenght(sitePath.Value)
                                            If size > 0 Then
                                                infoFile.Size = size
                                                ressourceList.Add(infoFile)
                                                importList.Add(infoFile)
                                            End If
                                        End If
                                    Else
                                        ' A non-auto link is considered only when the work
                                        ' connection holds an update marker for its target.
                                        If WorkConnection.Exist(File.UpdateFilePath(sitePath.Value)) = OESuccess.Yes Then
                                            Dim infoFile As New InfoFile(sitePath.Value, Path.CombinePath(LocalConnection.ConnectionPath, sitePath.Value, "/"))
                                            If infoFile.ContainInList(ressourceList) Then Continue For
                                            ' SynchroFileMustBeImport fills infoFile.Size from the
                                            ' work connection when it is 0. The size checks that
                                            ' follow therefore see the remote length, and a remote
                                            ' length of 0 keeps the file out of both lists.
                                            If SynchroFileMustBeImport(infoFile) Then
                                                If infoFile.Size > 0 Then importList.Add(infoFile)
                                            End If
                                            If infoFile.Size > 0 Then
                                                ressourceList.Add(infoFile)
                                                updateList.Add(File.UpdateFilePath(sitePath.Value))
                                            End If
                                            ' Folders are queued even when the size check rejected
                                            ' the file itself.
                                            CreateListingFolder(folderList, sitePath.Value)
                                        End If
                                    End If
                            End Select
                        Next
                    End If
                Next
            End If
        End Sub

#End Region


        Friend ReadOnly Property LocalConnection As LocalConnection
            Get
                Return _LocalConnection
            End Get
        End Property

        ''' <summary>
        ''' Three-valued outcome for lock attempts: failed, succeeded, or worth retrying.
        ''' </summary>
        Private Enum LockResult
            Failed
            Success
            Retry
        End Enum

        ''' <summary>
        ''' Role of a path passed to BeginBlock. An ExistElement must already exist on the work
        ''' connection and may be imported after locking. A NewElement is a path about to be
        ''' created: its stale local copy is deleted first, and it is never imported.
        ''' </summary>
        Private Enum TypeBlock As Short
            NewElement
            ExistElement
        End Enum

#Region "New - dispose"

        ''' <summary>
        ''' The connection must be a LocalConnection; any other BrilavikConnection type makes the cast
        ''' throw InvalidCastException.
        ''' </summary>
        Public Sub New(localConnection As BrilavikConnection)
            Me._LocalConnection = CType(localConnection, LocalConnection)
        End Sub

        ''' <summary>
        ''' The base class is disposed first, then the local connection is disposed and cleared, so
        ''' later access through LocalConnection sees Nothing.
        ''' </summary>
        Friend Overrides Sub Dispose()
            MyBase.Dispose()
            If _LocalConnection IsNot Nothing Then _LocalConnection.Dispose()
            _LocalConnection = Nothing
        End Sub

#End Region

#Region "SiteMapTree"

        ''' <summary>
        ''' The site map is read from the shared work connection, not from the local copy.
        ''' </summary>
        Friend Overrides Function GetSiteMaps() As FilesMap
            Call Frm.Wait.SetText2(My.Resources.Text.Wait._0023, True)
            Return Me.WorkConnection.GetSiteMap()
        End Function

#End Region

#Region " Connection Manager "

        ''' <summary>
        ''' Change de connexion et/ou Terminer le travail sur cette connection
        ''' </summary>
        ''' <param name="newWorkConnection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Overrides Function SetWorkConnection(ByVal newWorkConnection As BrilavikConnection) As Boolean
            ' With no current work connection, the new one is simply adopted. Otherwise switching
            ' is refused while any element is locked or when the project lock cannot be taken.
            If Me.WorkConnection Is Nothing Then
                MyBase.SetWorkConnection(newWorkConnection)
                Return True
            ElseIf Me.SomethingIsLock Then
                Call ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0001, ModMsgBox.MsgBoxType.Info, "")
                Return False
            ElseIf Me.WorkConnection.LockConfig(Enu.StructureType.ProjectLock) <> OESuccess.Yes Then
                Call OError.ShowUserError("01 3 3 13", "", "", "")
                Return False
            End If
            ' When the new connection differs from the current one, the site content is copied
            ' through a fresh temporary folder: first out of the current work connection, then
            ' back with ToDistantConnection. A failure in either step aborts with its own error
            ' code.
            If Not BrilavikConnectionCompare(newWorkConnection, Me.WorkConnection) Then
                ' Any answer other than No continues the switch. Only an explicit No cancels it.
                If Not ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0004, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then

                    Dim tempPath As String = Path.CreateTempFolder("none")
                    If Me.WorkConnection.MoveElement("", tempPath, BrilavikConnection.ActionDirection.FromWorkConnection, True, False, False, True).Count > 0 Then
                        OError.ShowUserError("01 3 1 21", "", "", "")
                        Return False
                    End If
                    If Me.WorkConnection.MoveElement("", tempPath, BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, True).Count > 0 Then
                        OError.ShowUserError("01 3 1 22", "", "", "")
                        Return False
                    End If
                    ' The temporary folder is removed only after both copies report no failures.
                    OEIO.Directory.Delete(tempPath, False, True, True)

                    ' The user chooses whether to delete the whole content of the old work
                    ' connection or only its ConfigUser file. A failed delete shows an error but
                    ' does not stop the switch.
                    Dim delChoice As ModMsgBox.MsgBoxReturn = ModMsgBox.OEMsgBox(My.Resources.Text.Question._0008, ModMsgBox.MsgBoxType.Question_YesNo, "")
                    If delChoice = ModMsgBox.MsgBoxReturn.Yes Then
                        If Not Me.WorkConnection.Delete("") = OESuccess.Yes Then
                            Dim delChoiceFolder As ModMsgBox.MsgBoxReturn = ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0006, ModMsgBox.MsgBoxType.Err, "")
                        End If
                    Else
                        If Me.WorkConnection.Delete(Path.GetStructurePath(Enu.StructureType.ConfigUser, "", "")) <> OESuccess.Yes Then
                            Dim delChoiceFolder As ModMsgBox.MsgBoxReturn = ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0005, vbNewLine), ModMsgBox.MsgBoxType.Err, "")
                        End If
                    End If
                Else
                    Return False
                End If
            End If
            MyBase.SetWorkConnection(Me.WorkConnection)
            ' A failure to release the project lock is reported but does not change the True
            ' result.
            If Me.WorkConnection.UnLockConfig(Enu.StructureType.ProjectLock) <> OESuccess.Yes Then
                Call ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0007, vbNewLine), ModMsgBox.MsgBoxType.Err, "")
            End If
            Return True
        End Function

        ''' <summary>
        ''' The thumbnail is read from the local copy, not from the work connection.
        ''' </summary>
        Friend Overrides Function GetProjectThumbnail() As String
            Return BaseGetProjectThumbnail(Me.LocalConnection)
        End Function
#End Region

#Region "HTM - JS ..."

        Friend Overrides Sub HtmClean(codesLanguage As List(Of String))
            LocalConnection.HtmClean(codesLanguage, "")
        End Sub

        Friend Overrides Function GetLocalConnection() As BrilavikConnection
            Return Me.LocalConnection
        End Function


#End Region

#Region "Template"

        Friend Overrides Function GetTemplatesList() As String()
            ' Templates are the *.tdat files in the local Templates folder.
            Dim ListFiles As String() = Me.LocalConnection.GetListFile(Path.GetStructurePath(Enu.StructureType.Templates, "", ""), "*.tdat")
            Dim EmptyString As String() = {}
            ' A Nothing listing is turned into an empty array, so callers can always iterate the
            ' result.
            If ListFiles Is Nothing Then Return EmptyString
            Return ListFiles
        End Function

        ''' <summary>
        ''' Pulls the Templates folder from the work connection into the local copy. It then imports
        ''' the resources of every newly pulled template. The result is False when the
        ''' synchronisation returns Nothing or reports failed elements, but imports still run in
        ''' that case. The link map is built lazily on the first template and handed back through
        ''' the ByRef parameter.
        ''' </summary>
        Friend Overrides Function SyncroTemplate(Optional ByRef linksMap As LinksMap = Nothing) As Boolean
            Dim returnValue As Boolean = True
            Call Frm.Wait.SetText2(My.Resources.Text.Wait._0051, True)
            Dim localTemplateFolder As String = Path.GetStructurePath(Enu.StructureType.Templates, "", "")
            Dim importList As New List(Of InfoFile)
            Dim errorDelete As List(Of String) = Me.WorkConnection.SynchroServerToLocal(importList, Path.GetStructurePath(Enu.StructureType.Templates, "", ""), Me.LocalConnection, True)
            If errorDelete Is Nothing Then
                returnValue = False
            ElseIf errorDelete.Count > 0 Then
                returnValue = False
            End If

            ' importList is filled by SynchroServerToLocal with the files it actually copied. Only
            ' those files whose path File.IsTemplate accepts are scanned for resources.
            If Not importList.Count = 0 Then
                For Each templateImport As InfoFile In importList
                    If File.IsTemplate(templateImport.RelativePath) Then
                        If linksMap Is Nothing Then
                            Dim linkMapConn As New LinksMapConnection(False)
                            linksMap = linkMapConn.LinksMap
                            ' If no link map can be loaded, the method stops with False, leaving
                            ' any remaining templates without their resources.
                            If linksMap Is Nothing Then Return False
                        End If
                        RessourceImport(templateImport.RelativePath, linksMap)
                    End If
                Next
            End If

            Return returnValue
        End Function

#End Region

#Region "Modif Bloc"

        ''' <summary>
        ''' Takes the project-wide lock. This is refused while any element is locked, so a user
        ''' cannot lock the project over someone else's page locks.
        ''' </summary>
        Friend Overrides Function LockProject() As Boolean
            If Me.SomethingIsLock Then
                OError.ShowUserError("01 3 3 04", "", "", "")
                Return False
            End If
            If Me.WorkConnection.LockConfig(Enu.StructureType.ProjectLock) <> OESuccess.Yes Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Imports the lock config from the work connection, trying NbTry times, then opens the
        ''' local copy and asks it. Any failure to import or open counts as locked, so the callers
        ''' refuse rather than proceed blind.
        ''' </summary>
        Private Function SomethingIsLock() As Boolean
            Dim isLock As New LockConfig
            If Not isLock.Import(NbTry, Me.WorkConnection, Me.LocalConnection.ConnectionPath) Then Return True
            Dim websiteLockConfigConn As New LockConfigConn(Common.GlobalConfiguration.LocalRootPath)
            isLock = websiteLockConfigConn.Open
            If isLock Is Nothing Then Return True
            Return isLock.SomethingIsLock()
        End Function

        ''' <summary>
        ''' Locks a set of paths for the current user. First each ExistElement is checked on the
        ''' work connection and each NewElement's local copy is removed. Next ConfigLock is taken
        ''' and imported, and the paths are checked against it and marked locked. Then ConfigLock is
        ''' saved and exported. Last, when withImport is set, the locked existing elements are
        ''' pulled into the local copy. Returns True only if every step succeeded.
        ''' </summary>
        Private Function BeginBlock(elementToLockList As Dictionary(Of String, TypeBlock), withImport As Boolean, Optional showError As Boolean = True) As Boolean
            Dim errorLock As Boolean = False
            Dim errorMessage As String = String.Empty
            For Each element As KeyValuePair(Of String, TypeBlock) In elementToLockList
                Call Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0105, Path.GetFileOrFolderName(element.Key, False)), True)
                If element.Value = TypeBlock.ExistElement Then
                    If WorkConnection.Exist(element.Key) <> OESuccess.Yes Then
                        errorLock = True
                        errorMessage &= "- " & element.Key & vbNewLine
                    End If
                Else
                    ' A NewElement's local leftover is deleted so that a later create, rename or
                    ' copy does not collide with it.
                    If (Me.LocalConnection.Exist(element.Key)) = OESuccess.Yes Then Me.LocalConnection.Delete(element.Key)
                End If
            Next
            ' With showError False, a missing element does not stop the method here. errorLock
            ' stays set and is only checked again under showError.
            If showError AndAlso errorLock Then
                Call OError.ShowUserError("01 2 0 22", errorMessage, "", "")
                Return False
            End If

            If Not Me.BeginBlockFileConfig(Enu.StructureType.ConfigLock, True, showError) Then Return False
            Dim websiteLockConfigConn As New LockConfigConn(Common.GlobalConfiguration.LocalRootPath)
            Dim configLock As LockConfig = websiteLockConfigConn.Open
            If configLock Is Nothing Then Return False

            errorMessage = ""
            Dim importList As New List(Of InfoFile)
            Dim lockerList As New List(Of LockContent)
            For Each element As KeyValuePair(Of String, TypeBlock) In elementToLockList
                Dim showInfo As LockContent = configLock.IsLock(element.Key, False)
                ' A path locked under another login is a conflict and is collected for the error
                ' message and the lock display. A path whose locker is the current user and which
                ' already exists locally is left as it is.
                If showInfo.IsLock AndAlso Not showInfo.LockerLogin = Common.GlobalConfiguration.CurrentUser.Login Then
                    errorLock = True
                    errorMessage &= "- " & element.Key & vbNewLine
                    lockerList.Add(showInfo)
                ElseIf showInfo.LockerLogin = Common.GlobalConfiguration.CurrentUser.Login And LocalConnection.Exist(element.Key) = OESuccess.Yes Then
                    Continue For 'Cet élement est déjà bloqué par l'user
                Else
                    ' Only paths not yet locked are marked, so locks the current user already
                    ' holds are not added twice.
                    If Not showInfo.IsLock Then configLock.Lock(element.Key)
                    If withImport AndAlso Not element.Value = TypeBlock.NewElement Then
                        importList.Add(New InfoFile(element.Key, Path.CombinePath(Me.LocalConnection.ConnectionPath, element.Key, "/")))
                        Dim fileParentPath As String = Path.GetParentDirectory(element.Key)
                        ' The local parent folder is created ahead of the import so the pulled
                        ' file has somewhere to land.
                        If Not Me.LocalConnection.Exist(fileParentPath) = OESuccess.Yes Then
                            Me.LocalConnection.Create(fileParentPath)
                        End If
                    End If
                End If
            Next
            If showError AndAlso errorLock Then
                Call OError.ShowUserError("01 3 3 03", errorMessage, "", "")
                ' On a conflict, ConfigLock is released without exporting, so none of the marks
                ' made in this call reach the shared copy. The site map then shows who holds the
                ' conflicting paths.
                Dim returnValue As Boolean = Me.EndBlockFileConfig(Enu.StructureType.ConfigLock, False, False)
                Call BaseForm.CurrentFrmMain.CtldXSiteMap.UpdateLockInfo(lockerList)
                Return False
            End If
            websiteLockConfigConn.LockConfig = configLock
            Dim saveSuccess As Boolean = websiteLockConfigConn.Save
            ' The local lock file is exported only when Save succeeded. The config lock is
            ' released in either case.
            Call Me.EndBlockFileConfig(Enu.StructureType.ConfigLock, saveSuccess, True)
            If showError AndAlso Not saveSuccess Then
                Call OError.ShowUserError("01 5 4 13", "", "", "")
                Return False
            End If
            ' MoveElement returns the paths it failed to move. Any failure releases all the new
            ' locks, and each path EndBlock could not release is also deleted from the local copy.
            If withImport AndAlso Not Me.WorkConnection.MoveElement(importList, BrilavikConnection.ActionDirection.FromWorkConnection, True, True, False, False).Count = 0 Then
                Dim elementErreur As List(Of String) = Me.EndBlock(elementToLockList.KeysToList, False, False, False)
                Dim elements As String = String.Empty
                For Each errorElement As String In elementErreur
                    elements &= vbNewLine & "- " & errorElement
                    If Path.IsDirectory(errorElement) Then
                        Me.LocalConnection.Delete(errorElement)
                    Else
                        Me.LocalConnection.Delete(errorElement)
                    End If
                Next
                If showError AndAlso Not elementErreur.Count = 0 Then OError.ShowUserError("01 3 3 15", elements, "", "")
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Releases locks and returns the paths that are still locked or failed. With withVerif,
        ''' paths not locked by the current user are dropped and reported first. With withExport,
        ''' the local copies are pushed to the work connection, and paths that fail to upload stay
        ''' locked. The remaining paths are then unlocked in ConfigLock and saved.
        ''' elementToUnlockList is modified in place, so the caller's list shrinks.
        ''' </summary>
        Friend Overrides Function EndBlock(elementToUnlockList As List(Of String), withExport As Boolean, withVerif As Boolean, showError As Boolean) As List(Of String)
            Call Frm.Wait.SetText2(My.Resources.Text.Wait._0106, True)
            If withVerif Then
                Dim isLock As New LockConfig
                If Not isLock.Import(NbTry, Me.WorkConnection, Me.LocalConnection.ConnectionPath) Then
                    EndBlockErrorMessage(elementToUnlockList, showError)
                    Return elementToUnlockList
                End If
                Dim verifLockConfigConn As New LockConfigConn(Common.GlobalConfiguration.LocalRootPath)
                isLock = verifLockConfigConn.Open
                If isLock Is Nothing Then
                    EndBlockErrorMessage(elementToUnlockList, showError)
                    Return elementToUnlockList
                End If
                Dim deletedList As New List(Of String)
                For Each unlockedPath As String In elementToUnlockList
                    Dim lockContent As LockContent = isLock.IsLock(unlockedPath, True)
                    ' VerifUnLockageError returns True when the current user holds the lock, which
                    ' is the normal case. For example, with [p1, p2] where p2 is locked by another
                    ' login or by nobody, p2 is removed and reported, and only p1 continues.
                    If VerifUnLockageError(lockContent) Then Continue For
                    deletedList.Add(unlockedPath)
                Next
                If Not deletedList.Count = 0 Then
                    Dim elements As String = String.Empty
                    For Each deleted As String In deletedList
                        elementToUnlockList.Remove(deleted)
                        elements &= vbNewLine & "- " & deleted
                    Next
                    OError.ShowUserError("01 3 3 50", elements, "", "")
                End If
            End If
            Dim errorElement As New List(Of String)
            If withExport Then
                Dim exportList As New List(Of InfoFile)
                For Each labelExport As String In elementToUnlockList
                    exportList.Add(New InfoFile(labelExport, Path.CombinePath(Me.LocalConnection.ConnectionPath, labelExport, "/")))
                Next
                errorElement = Me.WorkConnection.MoveElement(exportList, BrilavikConnection.ActionDirection.ToDistantConnection, True, True, False, False)
                If Not errorElement.Count = 0 Then
                    Dim elements As String = String.Empty
                    For Each element As String In errorElement
                        elements &= vbNewLine & "- " & element
                    Next
                    OError.ShowUserError("01 3 1 10", elements, "", "")
                    ' If the first failure equals the MsgBox._0008 text, the whole list is
                    ' returned untouched and nothing is unlocked.
                    If errorElement(0) = My.Resources.Text.MsgBox._0008 Then Return elementToUnlockList
                    ' Paths that failed to upload are removed so they keep their lock. They are
                    ' still returned through errorElement.
                    For Each element As String In errorElement
                        elementToUnlockList.Remove(element)
                    Next
                End If
            End If
            If Not BeginBlockFileConfig(Enu.StructureType.ConfigLock, True, False) Then
                EndBlockErrorMessage(elementToUnlockList, showError)
                Return elementToUnlockList
            End If
            Dim configLock As New LockConfig
            Dim websiteLockConfigConn As New LockConfigConn(Common.GlobalConfiguration.LocalRootPath)
            ' The freshly created LockConfig is replaced by the opened one. Nothing means the
            ' local lock file could not be read, and every path is returned as failed.
            configLock = websiteLockConfigConn.Open
            If configLock Is Nothing Then
                EndBlockErrorMessage(elementToUnlockList, showError)
                Return elementToUnlockList
            End If
            For Each unlockedPath As String In elementToUnlockList
                configLock.Unlock(unlockedPath)
            Next
            websiteLockConfigConn.LockConfig = configLock
            ' saveCanceled holds the result of Save, so True means the save succeeded. That same
            ' value decides below whether the lock file is exported.
            Dim saveCanceled As Boolean = websiteLockConfigConn.Save
            If Not saveCanceled Then
                errorElement = elementToUnlockList
                ' When saving fails, every path that was to be unlocked becomes the result,
                ' replacing any upload failures collected earlier.
                EndBlockErrorMessage(errorElement, showError)
            End If

            Call Me.EndBlockFileConfig(Enu.StructureType.ConfigLock, saveCanceled, True)
            Return errorElement
        End Function

        Private Sub EndBlockErrorMessage(elementErreur As List(Of String), showError As Boolean)
            If showError Then
                Dim sErreur As String = String.Empty
                For Each errPath As String In elementErreur
                    sErreur &= "- " & errPath & vbNewLine
                Next
                OError.ShowUserError("01 3 3 11", sErreur, "", "")
            End If
        End Sub

        ''' <summary>
        ''' True only when the lock has a non-empty locker login equal to the current user's login.
        ''' </summary>
        Private Function VerifUnLockageError(locker As LockContent) As Boolean
            If String.IsNullOrEmpty(locker.LockerLogin) = True Or Not locker.LockerLogin = Common.GlobalConfiguration.CurrentUser.Login Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Acquires a config file lock on the work connection, retrying while another user holds
        ''' it. The loop tries FileAccesNbTry times and sleeps FileAccesWaitingTime between tries.
        ''' For example, with 3 tries and another login holding the lock throughout, it checks three
        ''' times, sleeps three times, and fails with counter equal to 3. If FileAccesNbTry is 0,
        ''' the loop never runs and the method fails at once.
        ''' </summary>
        Friend Overrides Function BeginBlockFileConfig(configType As Enu.StructureType, withImport As Boolean, Optional showError As Boolean = True) As Boolean
            Dim counter As Integer = 0
            While counter < Common.GlobalConfiguration.FileAccesNbTry
                Call Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0107, counter + 1), True)
                Dim lockConfigInfo As LockContent = WorkConnection.IsLockConfig(configType)
                ' If the current user already holds the lock and the local file exists, there is
                ' nothing to do. A missing local file or an Err leaves the loop so the lock is
                ' taken again and the file re-imported.
                If lockConfigInfo.LockerLogin = Common.GlobalConfiguration.CurrentUser.Login Then
                    Dim existLocalConfigFile As OESuccess = LocalConnection.Exist(Path.GetStructurePath(configType, "", ""))
                    Select Case existLocalConfigFile
                        Case OESuccess.Err
                            Exit While
                        Case OESuccess.No
                            Exit While
                        Case OESuccess.Yes

                            Return True
                    End Select
                End If
                ' An empty locker login means the file is free, so the loop ends and the lock is
                ' taken below.
                If String.IsNullOrEmpty(lockConfigInfo.LockerLogin) Then
                    Exit While
                Else
                    counter += 1
                    Thread.Sleep(Common.GlobalConfiguration.FileAccesWaitingTime)
                End If
            End While
            If counter = Common.GlobalConfiguration.FileAccesNbTry Then
                Call OEBug.Capture(OException.NewEx("99 0 0 03", "", "", ""), True, False, "")
                Call ShowBeginBlockFileConfigMsg(configType, showError)
                Return False
            End If
            If WorkConnection.LockConfig(configType) <> OESuccess.Yes Then
                Call ShowBeginBlockFileConfigMsg(configType, showError)
                Return False
            End If
            If Not withImport Then Return True

            ' MoveConfigFile returns a count of failures. If the copy fails and releasing the lock
            ' also fails, the local config copy is deleted and False is returned, so a stale file
            ' is not used.
            If CInt(WorkConnection.MoveConfigFile(configType, LocalConnection.ConnectionPath, BrilavikConnection.ActionDirection.FromWorkConnection)) > 0 Then
                If WorkConnection.UnLockConfig(configType) = OESuccess.Yes Then
                    Call ShowBeginBlockFileConfigMsg(configType, showError)
                Else
                    OError.ShowUserError("01 5 0 22", Path.GetFileOrFolderName(Path.GetStructurePath(configType, "", ""), True), "", "")
                    LocalConnection.Delete(Path.GetStructurePath(configType, "", ""))
                    Return False
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Shows the error for the given config type only when showMsg is set. Other config types,
        ''' such as ProjectLock, show nothing.
        ''' </summary>
        Private Sub ShowBeginBlockFileConfigMsg(configType As Enu.StructureType, showMsg As Boolean)
            If showMsg Then
                Select Case configType
                    Case Enu.StructureType.ConfigLock
                        Call OError.ShowUserError("01 5 0 21", "", "", "")
                    Case Enu.StructureType.ConfigGarbage
                        Call OError.ShowUserError("01 5 0 23", "", "", "")
                    Case Enu.StructureType.ConfigLinkMap
                        Call OError.ShowUserError("01 5 0 24", "", "", "")
                    Case Enu.StructureType.ConfigSite
                        Call OError.ShowUserError("01 5 0 25", "", "", "")
                    Case Enu.StructureType.ConfigUser
                        Call OError.ShowUserError("01 5 0 26", "", "", "")
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Exports the local config file if asked and then releases its lock. If the export fails
        ''' the lock is kept and the result is False. CBool(CInt(...)) maps any non-zero OESuccess
        ''' value from UnLockConfig to True.
        ''' </summary>
        Friend Overrides Function EndBlockFileConfig(configType As Enu.StructureType, withExport As Boolean, showError As Boolean) As Boolean
            Dim success As Boolean = True
            If withExport Then
                Dim configLocalPath As String = Path.GetStructurePath(configType, "", "")

                If CInt(WorkConnection.MoveConfigFile(configType, LocalConnection.ConnectionPath, BrilavikConnection.ActionDirection.ToDistantConnection)) > 0 Then success = False
            End If
            If success Then success = CBool(CInt(WorkConnection.UnLockConfig(configType)))
            If showError AndAlso Not success Then
                Select Case configType
                    ' A ConfigLinkMap failure shows no message.
                    Case Enu.StructureType.ConfigLinkMap
                    Case Enu.StructureType.ConfigGarbage
                        Call OError.ShowUserError("01 5 2 04", "", "", "")
                    Case Enu.StructureType.ConfigLock
                        Call OError.ShowUserError("01 5 2 05", "", "", "")
                    Case Enu.StructureType.ConfigSite
                        Call OError.ShowUserError("01 5 2 06", "", "", "")
                    Case Enu.StructureType.ConfigUser
                        Call OError.ShowUserError("01 5 2 07", "", "", "")
                End Select
            End If
            Return success
        End Function

        ''' <summary>
        ''' Connections of different types are never equal. For the Lan type the ConnectionPath
        ''' values are compared. Any other type is cast to FTPConnection and compared by default
        ''' folder and host name, and CType throws InvalidCastException for a connection of another
        ''' class.
        ''' </summary>
        Private Function BrilavikConnectionCompare(firstWorkConnection As BrilavikConnection, secondWorkConnection As BrilavikConnection) As Boolean
            If Not firstWorkConnection.TypeConnection = secondWorkConnection.TypeConnection Then Return False
            If firstWorkConnection.TypeConnection = Config.BrilavikConnectionType.Lan Then
                Dim LanConnCompare As LANConnection = CType(firstWorkConnection, LANConnection)
                If Not LanConnCompare.ConnectionPath = CType(WorkConnection, LANConnection).ConnectionPath Then Return False
            Else
                Dim FtpConnActual As FTPConnection = CType(WorkConnection, FTPConnection)
                Dim FTPConnCompare As FTPConnection = CType(firstWorkConnection, FTPConnection)
                If Not FtpConnActual.DefaultFolder = FTPConnCompare.DefaultFolder Or
                   Not FtpConnActual.HostName = FTPConnCompare.HostName Then Return False
            End If
            Return True
        End Function

#End Region

#Region "Link Map"

        ''' <summary>
        ''' Applies link-map actions to the work connection and returns the paths whose action
        ''' failed, each with an action type. An empty dictionary means every action succeeded.
        ''' Resource deletes are done immediately. Resource and data adds or updates are batched and
        ''' pushed at the end. For example, a resource Add for "a.png" and a data Update for "p.dat"
        ''' with a local marker give one upload batch of ["a.png"] and one data batch of ["p.dat",
        ''' its marker].
        ''' </summary>
        Friend Overrides Function ExecuteListAction(listAction As List(Of LinkAction)) As Dictionary(Of String, LinkAction.EnuTypeAction)
            Dim newUploadList As New List(Of InfoFile)
            Dim newDataList As New List(Of InfoFile)
            Dim imageLinkActionSuccess As New Dictionary(Of String, LinkAction.EnuTypeAction)
            If listAction.Count = 0 Then Return imageLinkActionSuccess
            Call Frm.Wait.SetText2(My.Resources.Text.Wait._0052, True)
            Dim webLocalRessourceFolder As String = Path.GetStructurePath(Enu.StructureType.Files, "", "")
            For Each LinkAction As LinkAction In listAction
                Select Case LinkAction.TypeFile
                    Case LinkAction.EnuTypeLink.FileRessource
                        Select Case LinkAction.TypeAction
                            Case LinkAction.EnuTypeAction.Add, LinkAction.EnuTypeAction.Update
                                newUploadList.Add(New InfoFile(LinkAction.FilePath, Path.CombinePath(LocalConnection.ConnectionPath, LinkAction.FilePath, "/")))
                            Case LinkAction.EnuTypeAction.Delete
                                Frm.Wait.SetText2(My.Resources.Text.Wait._0053 & LinkAction.FilePath, True)
                                If Not WorkConnection.Delete(LinkAction.FilePath) = OESuccess.Yes Then
                                    imageLinkActionSuccess.Add(LinkAction.FilePath, LinkAction.EnuTypeAction.Delete)
                                Else
                                    ' After a successful delete, the update marker is also removed
                                    ' on the work connection for resources under the Files
                                    ' structure folder.
                                    If LinkAction.FilePath.StartsWith(webLocalRessourceFolder) Then
                                        Dim upd As String = File.UpdateFilePath(LinkAction.FilePath)
                                        WorkConnection.Delete(upd)
                                    End If
                                End If
                        End Select
                    Case LinkAction.EnuTypeLink.FileData
                        Frm.Wait.SetText2(My.Resources.Text.Wait._0054, True)
                        Select Case LinkAction.TypeAction
                            Case LinkAction.EnuTypeAction.Add, LinkAction.EnuTypeAction.Update
                                newDataList.Add(New InfoFile(LinkAction.FilePath, Path.CombinePath(LocalConnection.ConnectionPath, LinkAction.FilePath, "/")))
                                Dim filePathUpd As String = File.UpdateFilePath(LinkAction.FilePath)
                                ' The data file's marker is pushed only when it exists locally.
                                If Not LocalConnection.Exist(filePathUpd) = OESuccess.Yes Then Continue For
                                newDataList.Add(New InfoFile(filePathUpd, Path.CombinePath(LocalConnection.ConnectionPath, filePathUpd, "/")))
                            Case LinkAction.EnuTypeAction.Delete
                                ' Deleting a data file through a link action is not performed. The
                                ' user only sees an error message.
                                Call ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0141, ModMsgBox.MsgBoxType.Err, "")
                        End Select
                End Select
            Next
            'Mise à jour des ressources image et du fichier dat sur la connection de travail
            Dim errorListAddFile As New List(Of String)
            Dim errorListUpdateFile As New List(Of String)
            If newDataList.Count > 0 Then
                Call Frm.Wait.SetText2(My.Resources.Text.Wait._0055, True)
                ' Data files are pushed before resources. Every failure is recorded as Add, even
                ' when the original action was an Update.
                errorListAddFile = WorkConnection.MoveElement(newDataList, BrilavikConnection.ActionDirection.ToDistantConnection, True, True, True, False)
                For Each errorFile As String In errorListAddFile
                    imageLinkActionSuccess.Add(errorFile, LinkAction.EnuTypeAction.Add)
                Next
            End If
            If Not newUploadList.Count = 0 Then
                Call Frm.Wait.SetText2(My.Resources.Text.Wait._0056, True)
                errorListUpdateFile = WorkConnection.MoveElement(newUploadList, BrilavikConnection.ActionDirection.ToDistantConnection, True, True, False, False)
                For Each errorFile As String In errorListUpdateFile
                    ' A path already recorded from the data batch is skipped, so the dictionary
                    ' holds each path only once.
                    If imageLinkActionSuccess.ContainsKey(errorFile) Then Continue For
                    imageLinkActionSuccess.Add(errorFile, LinkAction.EnuTypeAction.Add)
                Next
            End If

            Return imageLinkActionSuccess
        End Function

#End Region

#Region "Synchro Ressource"

        ''' <summary>
        ''' Copies a page or folder to a new path on the work connection. The source and destination
        ''' are locked, and the source is pulled fresh into the local copy. The copy is made
        ''' locally, stamped with an update marker holding today's short date, adjusted by
        ''' UpdatePageAfterDuplicate, and pushed back. Then both locks are released. Returns False
        ''' when the source is missing on the work connection or any step fails.
        ''' </summary>
        Friend Overrides Function Duplicate(ByVal sourcePath As String, ByVal destinationPath As String) As Boolean
            If Not WorkConnection.Exist(sourcePath) = OESuccess.Yes Then
                OError.ShowUserError("01 2 0 21", "", "", "")
                Return False
            End If
            Dim elementToLockList As New Dictionary(Of String, TypeBlock)
            elementToLockList.Add(sourcePath, TypeBlock.ExistElement)
            elementToLockList.Add(destinationPath, TypeBlock.NewElement)
            If Not BeginBlock(elementToLockList, False, True) Then Return False
            Call Frm.Wait.SetText2(My.Resources.Text.Wait._0108, True)
            Dim sourceList As New List(Of InfoFile)
            sourceList.Add(New InfoFile(sourcePath, Path.CombinePath(LocalConnection.ConnectionPath, sourcePath, "/")))
            Dim error1 As List(Of String) = Me.WorkConnection.MoveElement(sourceList, BrilavikConnection.ActionDirection.FromWorkConnection, True, True, False, True)

            If error1 Is Nothing OrElse error1.Count > 0 Then
                EndBlock(elementToLockList.KeysToList, False, False, False)
                OError.ShowUserError("01 3 0 13", "", "", "")
                Return False
            End If
            ' The local destination is cleared first so LocalConnection.Duplicate does not meet an
            ' existing element.
            If Not LocalConnection.Delete(destinationPath) = OESuccess.Yes Then
                OError.ShowUserError("01 3 0 25", "", "", "")
                Return False
            End If
            If Not LocalConnection.Duplicate(sourcePath, destinationPath) = OESuccess.Yes Then
                EndBlock(elementToLockList.KeysToList, False, False, True)
                Return False
            End If
            Dim filePathDup As String = File.UpdateFilePath(destinationPath)
            Me.LocalConnection.WriteFile(filePathDup, Now.ToShortDateString)
            Call Frm.Wait.SetText2(My.Resources.Text.Wait._0109, True)
            Dim exportList As New List(Of InfoFile)
            If Path.IsDirectory(destinationPath) Then
                exportList.Add(New InfoFile(destinationPath, Path.CombinePath(LocalConnection.ConnectionPath, destinationPath, "/")))
                exportList.Add(New InfoFile(filePathDup, Path.CombinePath(LocalConnection.ConnectionPath, filePathDup, "/")))
            Else
                exportList.Add(New InfoFile(destinationPath, Path.CombinePath(LocalConnection.ConnectionPath, destinationPath, "/")))
                exportList.Add(New InfoFile(filePathDup, Path.CombinePath(LocalConnection.ConnectionPath, filePathDup, "/")))
            End If
            ' The duplicate is adjusted locally before the export, so the pushed copy already
            ' carries the changes.
            UpdatePageAfterDuplicate(True, Me.LocalConnection, destinationPath)
            Dim error2 As List(Of String) = Me.WorkConnection.MoveElement(exportList, BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, True)
            If error2 Is Nothing OrElse error2.Count > 0 Then
                EndBlock(elementToLockList.KeysToList, False, False, True)
                OError.ShowUserError("01 3 0 14", "", "", "")
                Return False
            Else
                EndBlock(elementToLockList.KeysToList, False, False, True)
                Return True
            End If
        End Function

        ''' <summary>
        ''' Renames a folder locally, updates the links that point into it, then renames it on the
        ''' work connection. Both paths are locked for the duration. The result reflects only the
        ''' work-connection rename, and the locks are released either way.
        ''' </summary>
        Friend Overrides Function FolderRename(folderPath As String, newFolderPath As String) As Boolean
            Dim elementToLockList As New Dictionary(Of String, TypeBlock)
            elementToLockList.Add(folderPath, TypeBlock.ExistElement)
            elementToLockList.Add(newFolderPath, TypeBlock.NewElement)
            If Not BeginBlock(elementToLockList, False, True) Then Return False
            'Renommage du dossier
            LocalConnection.Rename(folderPath, newFolderPath)
            'Mise à jour des liens de l'arborescence
            UpdateFolder(folderPath, newFolderPath)

            Dim success As Boolean
            Dim locPath As InfoFile = WorkConnection.Rename(folderPath, newFolderPath)
            If locPath Is Nothing Then
                OError.ShowUserError("01 3 0 21", folderPath, "", "")
                success = False
            Else
                success = True
            End If

            EndBlock(elementToLockList.KeysToList, False, False, True)
            Return success
        End Function
        ''' <summary>
        ''' Créer un dossier.
        ''' </summary>
        ''' <param name="folderName">Le chemin virtuel du dossier</param>
        ''' <returns>Return True si l'opération à réussie</returns>
        ''' <remarks></remarks>
        Friend Overrides Function FolderCreate(folderName As String, sourceFolder As String) As Boolean
            Dim pathfolder As String = Path.CombinePath(sourceFolder, folderName, CChar("/"))
            Frm.Wait.SetText2(My.Resources.Text.Wait._0110, True)
            If Me.LocalConnection.Create(pathfolder) Is Nothing Then
                OError.ShowUserError("01 0 0 50", folderName, "", "")
                Return False
            End If
            If Me.WorkConnection.Create(pathfolder) Is Nothing Then
                OError.ShowUserError("01 0 0 50", folderName, "", "")
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Creates the folder in the local copy only. A Nothing result from Create means failure
        ''' and is reported to the user.
        ''' </summary>
        Friend Overrides Function FolderCreateLocal(folderPath As String) As Boolean
            If Not LocalConnection.Create(folderPath) Is Nothing Then
                Return True
            Else
                OError.ShowUserError("01 0 0 50", folderPath, "", "")
                Return False
            End If

        End Function

        ''' <summary>
        ''' Deletes a folder while holding both its lock and the ConfigGarbage lock.
        ''' BaseDeleteFolder does the shared deletion. The local copy is removed only on success,
        ''' and the garbage config is exported only on success. Both locks are released in either
        ''' case.
        ''' </summary>
        Friend Overrides Function FolderDelete(ByVal folderPath As String, size As String) As Boolean
            Dim elementToLockList As New Dictionary(Of String, TypeBlock)
            elementToLockList.Add(folderPath, TypeBlock.ExistElement)
            If Not BeginBlock(elementToLockList, False, True) Then Return False
            If Not BeginBlockFileConfig(Enu.StructureType.ConfigGarbage, True, True) Then Return False
            Dim success As Boolean = False
            If BaseDeleteFolder(folderPath, size) Then
                Call Frm.Wait.SetText2(My.Resources.Text.Wait._0033, True)
                LocalConnection.Delete(folderPath)
                success = True
            End If
            EndBlockFileConfig(Enu.StructureType.ConfigGarbage, success, True)
            EndBlock(elementToLockList.KeysToList, False, False, True)
            Return success
        End Function
        ''' <summary>
        ''' Moves a folder within the work connection and updates the links that point into it. The
        ''' old local copy is then deleted; the new location is not pulled locally here. On a move
        ''' failure the locks are released quietly and False is returned.
        ''' </summary>
        Friend Overrides Function FolderMove(originPath As String, destinationPath As String) As Boolean
            Dim elementToLockList As New Dictionary(Of String, TypeBlock)
            elementToLockList.Add(originPath, TypeBlock.ExistElement)
            elementToLockList.Add(destinationPath, TypeBlock.NewElement)
            If Not BeginBlock(elementToLockList, False, True) Then Return False
            If Not WorkConnection.MoveElement(originPath, destinationPath, BrilavikConnection.ActionDirection.IntoDistantConnection, True, False, False, True).Count = 0 Then
                EndBlock(elementToLockList.KeysToList, False, False, False)
                Return False
            End If
            UpdateFolder(originPath, destinationPath)
            LocalConnection.Delete(originPath)
            EndBlock(elementToLockList.KeysToList, False, False, True)
            Return True
        End Function

#Region "File"

        ''' <summary>
        ''' Renames a page while holding the old and new paths. An update marker is written for the
        ''' old path and pushed to the work connection. The page and its associated files are
        ''' renamed locally, and then RenamePage renames it on the work connection.
        ''' </summary>
        Friend Overrides Function PageRename(oldFilePath As String, newFileName As String, newFilePath As String) As Boolean
            Dim parentDirectoryPath As String = Path.GetParentDirectory(oldFilePath)
            Dim elementToLockList As New Dictionary(Of String, TypeBlock)
            elementToLockList.Add(oldFilePath, TypeBlock.ExistElement)
            elementToLockList.Add(newFilePath, TypeBlock.NewElement)
            If Not BeginBlock(elementToLockList, False, True) Then Return False
            Dim oldName As String = Path.GetFileOrFolderName(oldFilePath, False)
            Dim filePathUpd As String = File.UpdateFilePath(oldFilePath)
            Me.LocalConnection.WriteFile(filePathUpd, Now.ToShortDateString)
            Me.WorkConnection.MoveElement(filePathUpd, Path.CombinePath(Me.LocalConnection.ConnectionPath, filePathUpd, "/"), BrilavikConnection.ActionDirection.ToDistantConnection, False, False, False, False)
            ' Associated files are listed before the rename, since afterwards they could no longer
            ' be found from the old path.
            Dim listAssociatePath As String() = Me.LocalConnection.GetListAssociateFile(oldFilePath, "")
            _LocalConnection.Rename(oldFilePath, newFilePath)
            If Not listAssociatePath Is Nothing Then
                For Each associatePath As String In listAssociatePath
                    ' Every occurrence of the old name inside an associated file name is replaced.
                    ' For example, if oldName is "index" and newFileName is "home", "index.bak"
                    ' becomes "home.bak".
                    Dim newAssociatePath As String = associatePath.Replace(oldName, newFileName)
                    Dim oldPathSave As String = Path.CombinePath(parentDirectoryPath, associatePath, CChar("/"))
                    Dim newPathSave As String = Path.CombinePath(parentDirectoryPath, newAssociatePath, CChar("/"))
                    Me.LocalConnection.Rename(oldPathSave, newPathSave)
                Next
            End If
            Dim returnValue As Boolean = RenamePage(oldFilePath, newFileName, parentDirectoryPath, oldName, newFilePath)
            EndBlock(elementToLockList.KeysToList, False, False, True)
            Return returnValue
        End Function

        ''' <summary>
        ''' Renames the page on the work connection and copies the returned update date onto the
        ''' local file. The marker is then renamed too, and the result of that marker rename does
        ''' not affect the return value.
        ''' </summary>
        Private Function RenamePage(filePath As String, newFileName As String, parentDirectoryPath As String, oldName As String, newFilePath As String) As Boolean
            Dim renamedFile As InfoFile = Me.WorkConnection.Rename(filePath, newFilePath)
            If renamedFile Is Nothing Then
                OError.ShowUserError("01 3 0 21", filePath, "", "")
                Return False
            End If
            File.UpdateDate(newFilePath, Me.LocalConnection.ConnectionPath, renamedFile.UpdateDate)

            Dim filePathUpd As String = File.UpdateFilePath(filePath)
            Dim newFilePathUpd As String = File.UpdateFilePath(newFilePath)
            Me.WorkConnection.Rename(filePathUpd, newFilePathUpd)
            Return True
        End Function

        ''' <summary>
        ''' Deletes a page while holding its lock and the ConfigGarbage lock. The Garbage folder is
        ''' created on the work connection beforehand if missing. On failure the garbage config is
        ''' released without export and the page is unlocked quietly. On success the garbage config
        ''' is exported, the page is unlocked, and then the local page and its associated files are
        ''' deleted.
        ''' </summary>
        Friend Overrides Function PageDelete(filePath As String, ByVal size As String) As Boolean
            If Not WorkConnection.Exist(Path.GetStructurePath(Enu.StructureType.Garbage, "", "")) = OESuccess.Yes Then WorkConnection.Create(Path.GetStructurePath(Enu.StructureType.Garbage, "", ""))
            Dim elementToLockList As New Dictionary(Of String, TypeBlock)
            elementToLockList.Add(filePath, TypeBlock.ExistElement)
            If Not BeginBlock(elementToLockList, False, True) Then Return False
            If Not BeginBlockFileConfig(Enu.StructureType.ConfigGarbage, True, True) Then Return False
            If Not BaseDeletePage(filePath, size) Then
                EndBlockFileConfig(Enu.StructureType.ConfigGarbage, False, True)
                EndBlock(elementToLockList.KeysToList, False, False, False)
                Return False
            Else
                EndBlockFileConfig(Enu.StructureType.ConfigGarbage, True, True)
                EndBlock(elementToLockList.KeysToList, False, False, True)
                Call Frm.Wait.SetText2(My.Resources.Text.Wait._0033, True)
                Dim listAssociatePath As String() = LocalConnection.GetListAssociateFile(filePath, "")
                Dim parentDirectoryPath As String = Path.GetParentDirectory(filePath)
                LocalConnection.Delete(filePath)
                For Each associatePath As String In listAssociatePath
                    LocalConnection.Delete(Path.CombinePath(parentDirectoryPath, associatePath, CChar("/")))
                Next
                Return True
            End If
        End Function

        Friend Overrides Function PageExist(ByVal dataPagePath As String) As Boolean
            ' CBool turns the OESuccess result into a Boolean, so any non-zero enum value reads as
            ' True.
            Return CBool(Me.LocalConnection.Exist(dataPagePath))
        End Function

        Friend Overrides Function PageLocalDelete(dataPagePath As String) As OESuccess
            Return Me.LocalConnection.Delete(dataPagePath)
        End Function

        ''' <summary>
        ''' Moves a page on the work connection through MovePage while holding both paths, after
        ''' writing and pushing an update marker for the origin. For data pages, the associated
        ''' files and the page itself are then moved inside the local copy, and any existing copy at
        ''' the destination is deleted first.
        ''' </summary>
        Friend Overrides Function PageMove(originPath As String, destinationPath As String, Optional canReplace As Boolean = True) As Boolean
            Dim elementToLockList As New Dictionary(Of String, TypeBlock)
            elementToLockList.Add(originPath, TypeBlock.ExistElement)
            elementToLockList.Add(destinationPath, TypeBlock.NewElement)
            If Not BeginBlock(elementToLockList, False, True) Then Return False

            Dim filePathUpd As String = File.UpdateFilePath(originPath)
            Me.LocalConnection.WriteFile(filePathUpd, Now.ToShortDateString)
            Me.WorkConnection.MoveElement(filePathUpd, Path.CombinePath(Me.LocalConnection.ConnectionPath, filePathUpd, "/"), BrilavikConnection.ActionDirection.ToDistantConnection, False, False, False, False)

            Dim parentDirectoryPath As String = Path.GetParentDirectory(destinationPath)
            Dim oldParentPath As String = Path.GetParentDirectory(originPath)
            If Not MovePage(originPath, destinationPath, oldParentPath, parentDirectoryPath) Then
                EndBlock(elementToLockList.KeysToList, False, False, False)
                Return False
            Else
                If Path.GetFileExtention(originPath) = ".dat" Then
                    Dim listAssociatePath As String() = LocalConnection.GetListAssociateFile(originPath, "")
                    For Each associatePath As String In listAssociatePath
                        LocalConnection.Delete(Path.CombinePath(parentDirectoryPath, associatePath, "/"))
                        LocalConnection.MoveElement(Path.CombinePath(oldParentPath, associatePath, "/"), Path.CombinePath(parentDirectoryPath, associatePath, "/"), BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, False)
                    Next
                    LocalConnection.Delete(destinationPath)
                    LocalConnection.MoveElement(originPath, destinationPath, BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, False)
                End If
                EndBlock(elementToLockList.KeysToList, False, False, True)
                Return True
            End If
        End Function
#End Region

#End Region

#Region "Synchro Page"


        Friend Overrides Function PageOpen(webPagePath As String, rights As Rights) As PageConn
            Return Nothing
        End Function

#End Region

#Region "Ressources"

        Friend Overrides Function GetPageDat(pageList As List(Of String), localRootPath As String) As Boolean
            Frm.Wait.SetText2(My.Resources.Text.Wait._0130, True)
            Dim ListImport As New List(Of InfoFile)
            For Each page As String In pageList
                Dim localPageDatPath As String = Path.CombinePath(localRootPath, page, "/")
                ListImport.Add(New InfoFile(page, localPageDatPath))
                Dim fileInfo As New OEIO.FileInfo(localPageDatPath, True, True)
                If Not fileInfo.IsValide() = OESuccess.Yes Then Return False
                If fileInfo.Directory(True, True).Exists(True, True) = OESuccess.Yes Then
                    Return True
                Else
                    ' A path that fails validation, or whose parent folder cannot be created,
                    ' stops the method with False.
                    If Not fileInfo.Directory(True, True).Create(True, True) = OESuccess.Yes Then Return False
                End If
            Next
            ' Batch import from the work connection. An empty error list means every queued page
            ' arrived.
            Dim listError As List(Of String) = Me.WorkConnection.MoveElement(ListImport, BrilavikConnection.ActionDirection.FromWorkConnection, True, True, True, False)
            If listError.Count = 0 Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Pulls a folder from the work connection into the local copy, then lists the local
        ''' result. Nothing is returned only when the synchronisation itself returns Nothing. Failed
        ''' folders are reported, but the listing is still returned.
        ''' </summary>
        Friend Overrides Function RessourceListAndSynchro(folderParentPath As String, Optional searchPattern As String = "") As FilesMap
            Call Frm.Wait.SetText2(My.Resources.Text.Wait._0024, True)
            Dim returnListElement As FilesMap
            Dim listToImport As New List(Of InfoFile)
            Dim folderList As List(Of String) = Me.WorkConnection.SynchroServerToLocal(listToImport, folderParentPath, Me.LocalConnection, False)
            If folderList Is Nothing Then
                Return Nothing
            End If
            If folderList.Count > 0 Then
                Dim errorMsg As String = My.Resources.Text.MsgBox._0084
                For Each folder As String In folderList
                    errorMsg &= vbNewLine & "- " & folder
                Next
                Call OError.ShowUserError("01 3 1 24", errorMsg, folderParentPath, "")
            End If

            returnListElement = Me.LocalConnection.GetListElement(folderParentPath, searchPattern, False, False)
            Return returnListElement
        End Function

        ''' <summary>
        ''' Lists the local copy only, without synchronising first.
        ''' </summary>
        Friend Overrides Function RessourceListing(folderParentPath As String, Optional searchPattern As String = "") As FilesMap
            Dim returnListElement As FilesMap
            returnListElement = Me.LocalConnection.GetListElement(folderParentPath, searchPattern, False, False)
            Return returnListElement
        End Function

        Friend Overrides Function RessourceDelete(elementPath As String) As Boolean
            Return Me.DeleteElementRessource(elementPath, LocalConnection)
        End Function

        ''' <summary>
        ''' Places a resource into the local copy and reports what happened. Update is returned when
        ''' the destination already exists on the work connection, Add when it does not, Canceled
        ''' when the user declines to overwrite, and none on any failure. Only the local connection
        ''' is changed here. An update marker is written unless auto is set.
        ''' </summary>
        Friend Overrides Function RessourceAdd(sourcePath As String, destinationPath As String, Optional auto As Boolean = False) As LinksManager.LinkAction.EnuTypeAction
            Dim typeActionFlag As LinksManager.LinkAction.EnuTypeAction
            Select Case WorkConnection.Exist(destinationPath)
                Case OESuccess.Yes
                    If Not auto Then
                        ' Without auto, overwriting an existing resource needs the user's
                        ' confirmation. A No returns Canceled before anything is touched.
                        If ModMsgBox.OEMsgBox(My.Resources.Text.Question._0004, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.No Then Return LinksManager.LinkAction.EnuTypeAction.Canceled
                    End If
                    If Not LocalConnection.Delete(destinationPath) = OESuccess.Yes Then Return LinksManager.LinkAction.EnuTypeAction.none
                    typeActionFlag = LinksManager.LinkAction.EnuTypeAction.Update
                Case OESuccess.No
                    typeActionFlag = LinksManager.LinkAction.EnuTypeAction.Add
                Case OESuccess.Err
                    Return LinksManager.LinkAction.EnuTypeAction.none
            End Select
            If Me.LocalConnection.MoveElement(destinationPath, sourcePath, BrilavikConnection.ActionDirection.ToDistantConnection, False, False, False, False).Count > 0 Then Return LinksManager.LinkAction.EnuTypeAction.none
            If Not auto Then
                Dim filePathUpd As String = File.UpdateFilePath(destinationPath)
                Me.LocalConnection.WriteFile(filePathUpd, Now.ToShortDateString)
            End If
            Return typeActionFlag
        End Function

        ''' <summary>
        ''' Renames a resource locally and, unless asynchrone is set, on the work connection as
        ''' well. The work-connection marker is renamed when it exists. When the work rename
        ''' succeeded, its creation date is copied onto the renamed local file.
        ''' </summary>
        Friend Overrides Function RessourceRename(oldPath As String, newPath As String, asynchrone As Boolean) As Boolean
            Me.LocalConnection.Rename(oldPath, newPath)
            If asynchrone Then
                Return True
            End If
            Dim success As Boolean = True
            Dim locPath As InfoFile = WorkConnection.Rename(oldPath, newPath)
            If locPath Is Nothing Then
                OError.ShowUserError("01 3 0 21", String.Format(My.Resources.Text.MsgBox._0085, Path.GetFileOrFolderName(oldPath, True)), "", "")
                success = False
            End If
            ' The marker rename is attempted even when the resource rename failed.
            Dim filePathUpd As String = File.UpdateFilePath(oldPath)
            If WorkConnection.Exist(filePathUpd) = OESuccess.Yes Then
                Dim newFilePathUpd As String = File.UpdateFilePath(newPath)
                WorkConnection.Rename(filePathUpd, newFilePathUpd)
            End If
            If locPath IsNot Nothing Then File.UpdateDate(newPath, Me.LocalConnection.ConnectionPath, locPath.CreateDate)

            Return success
        End Function

        ''' <summary>
        ''' Lance une extraction d'une page et de ses ressources associées
        ''' </summary>
        ''' <param name="webPagePath">chemin de la page</param>
        ''' <param name="linkMap">Retourne les liens de sortie de la page</param>
        ''' <remarks></remarks>
        Friend Overrides Sub RessourceImport(webPagePath As String, ByRef linkMap As LinksMap)
            Frm.Wait.SetText1(String.Format(My.Resources.Text.Wait._0025, webPagePath), Wait.WaitIconType.Loading, True)
            Dim listElement As New List(Of InfoFile)
            Dim listDirectory As New List(Of InfoFile)
            ' ListImportRessource fills the file and folder lists from the link map. The batch is
            ' sent only when at least one file was found.
            Me.ListImportRessource(webPagePath, listElement, listDirectory, linkMap)
            If Not listElement.Count = 0 Then
                Dim listTOImport As New List(Of InfoFile)
                ' Directories are placed before files in the import batch.
                listTOImport.AddRange(listDirectory)
                listTOImport.AddRange(listElement)

                Dim elementInError As List(Of String) = Me.WorkConnection.MoveElement(listTOImport, BrilavikConnection.ActionDirection.FromWorkConnection, True, False, False, False)
                If elementInError.Count > 0 Then
                    Dim errMsg As String = ""
                    For Each Err As String In elementInError
                        errMsg &= vbNewLine & " - " & Err
                    Next
                    OError.ShowUserError("01 3 1 23", errMsg, "", "")
                End If
            End If


        End Sub

        ''' <summary>
        ''' Collects the linked resources of a page that the local copy lacks or holds out of date.
        ''' Auto links are taken only when they are absent locally. Other links are taken when
        ''' SynchroFileMustBeImport asks for them and their remote size is positive. Template,
        ''' auto-page, free-URL and custom-page links are ignored, and template links are not
        ''' followed here.
        ''' </summary>
        Private Sub ListImportRessource(ByVal webPagePath As String, ByRef listRessource As List(Of InfoFile), ByRef listFolder As List(Of InfoFile), ByRef linkMap As LinksMap)

            Dim linkPage As LinksPage = linkMap.FindLinksPage(webPagePath)
            If linkPage IsNot Nothing Then
                For Each Link As LinksManager.Link In linkPage.Links
                    For Each sitePath As KeyValuePair(Of String, String) In Link.GetListSitePath
                        Select Case Link.GetLinkType(sitePath.Key)
                            Case LinksManager.Link.EnuLinkType.AutoPage

                            Case LinksManager.Link.EnuLinkType.FreeUrl

                            Case LinksManager.Link.EnuLinkType.PageTemplate

                            Case LinksManager.Link.EnuLinkType.CustomPage

                            Case Else
                                If Link.IsAuto(sitePath.Key) Then
                                    Dim infoFile As New InfoFile(sitePath.Value, Path.CombinePath(Me.LocalConnection.ConnectionPath, sitePath.Value, "/"))
                                    If infoFile.ContainInList(listRessource) Then Continue For
                                    If Me.LocalConnection.Exist(sitePath.Value) = OESuccess.Yes Then Continue For
                                    listRessource.Add(infoFile)
                                    Me.CreateListingFolder(listFolder, sitePath.Value)
                                Else
                                    ' Non-auto targets are resolved against
                                    ' GlobalConfiguration.LocalRootPath, while auto targets use
                                    ' LocalConnection.ConnectionPath.
                                    Dim infoFile As New InfoFile(sitePath.Value, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, sitePath.Value, "/"))

                                    If infoFile.ContainInList(listRessource) Then Continue For
                                    If Me.SynchroFileMustBeImport(infoFile) AndAlso infoFile.Size > 0 Then
                                        listRessource.Add(infoFile)
                                        Me.CreateListingFolder(listFolder, sitePath.Value)
                                    End If
                                End If
                        End Select
                    Next
                Next
            End If
        End Sub

#End Region

#Region "TriState"

#Region "BrilavikFile"

        ''' <summary>
        ''' Decides whether a work-connection file must be pulled into the local copy, checking the
        ''' cheapest differences first. The file is pulled when it is missing locally, when the
        ''' sizes differ, or when the dates differ. Missing Size and UpdateDate values are fetched
        ''' from the work connection and written back through the ByRef parameter. For example, a
        ''' remote size of 2048 against a local 1024 returns True without looking at dates.
        ''' </summary>
        Friend Function SynchroFileMustBeImport(ByRef fileElement As InfoFile) As Boolean
            If fileElement.Size = 0 Then fileElement.Size = Me.WorkConnection.GetFileLenght(fileElement.RelativePath)

            If Not Me.LocalConnection.Exist(fileElement.RelativePath) = OESuccess.Yes Then Return True
            Dim localSize As Long = Me.LocalConnection.GetFileLenght(fileElement.RelativePath)
            ' Object.Equals compares the boxed values, so the sizes must be both of the same type
            ' and numerically equal to count as matching.
            If Not Object.Equals(fileElement.Size, localSize) Then Return True
            Dim localDateTime As Date = Me.LocalConnection.GetFileDateTime(fileElement.RelativePath)
            If fileElement.UpdateDate = Nothing Then fileElement.UpdateDate = Me.WorkConnection.GetFileDateTime(fileElement.RelativePath)
            ' Various.CompareTwoDates returning 0 means the dates match. Any other value triggers
            ' an import.
            If Not Various.CompareTwoDates(localDateTime, fileElement.UpdateDate) = 0 Then Return True
            Return False
        End Function

#End Region

#Region "BrilavikFolder"


#End Region

#End Region

        Friend Overrides Function ImportIndependantFile(path As String) As Boolean
            ' Pulls a single path into the local copy. MoveElement returns the failed paths, so
            ' any entry means failure.
            If Me.WorkConnection.MoveElement(path, Tools.Path.CombinePath(Me.LocalConnection.ConnectionPath, path, "/"), BrilavikConnection.ActionDirection.FromWorkConnection, True, False, False, False).Count > 0 Then
                Return False
            End If
            Return True
        End Function

        Friend Overrides Function ExportIndependantFile(path As String) As Boolean
            ' Pushes a single local path to the work connection, with the same failure rule as the
            ' import.
            If Me.WorkConnection.MoveElement(path, Tools.Path.CombinePath(Me.LocalConnection.ConnectionPath, path, "/"), BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, False).Count > 0 Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Replaces the favicon in the local copy with a copy of originPath, then sends it to the
        ''' work connection. A copy failure shows a message, but the push still runs.
        ''' </summary>
        Friend Overrides Sub AddFavicon(originPath As String, destinationName As String)
            LocalConnection.Delete(destinationName)
            Dim destinationFavPath As String = Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, destinationName, "/")
            If LocalConnection.CopyFile(New OEIO.FileInfo(Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, originPath, "/"), False, True), destinationFavPath, False, False) <> OESuccess.Yes Then _
                ModMsgBox.OEMsgBox("Une erreur s'est produite lors de l'ajout de la favicon à votre site. Recommencer l'opération", ModMsgBox.MsgBoxType.Err, "Ajout de favicon avorté")
            WorkConnection.MoveElement(destinationName, Path.CombinePath(Common.GlobalConfiguration.LocalRootPath, originPath, "/"), BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, False)
        End Sub

        ''' <summary>
        ''' Removes the favicon at the given path from the work connection, first through its
        ''' LocalConnection form and then directly.
        ''' </summary>
        Friend Overrides Sub RemoveFavicon(path As String)
            CType(WorkConnection, LocalConnection).Delete(path)
            WorkConnection.Delete(path)
        End Sub
    End Class
End Namespace
