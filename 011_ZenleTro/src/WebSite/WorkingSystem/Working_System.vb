' Manages a site project through a work connection and an online connection. It opens, creates,
' saves, moves and bins pages and folders, and it prepares uploads. Derived classes supply the
' connection-specific operations through MustOverride members, while the shared code here does
' file work through WorkConnection and link bookkeeping through the links map. Upload runs as a
' chain: listing methods fill InfoFile lists of files and folders plus a list of update-marker
' paths, then UploadAndClean copies them to a temporary directory, compares them with the stored
' upload record to find server deletions, and passes an action table to the FTP online connection.
' SetWorkConnection and SetOnlineConnection must run before any member that dereferences those
' connections.
#Region "Imports"

Imports System.IO
Imports zenleTro.WebSite.Connection
Imports zenleTro.WebSite.Config
Imports zenleTro.WebSite.SiteMap
Imports zenleTro.WebSite.Users
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.Forms
Imports zenleTro.WebElement.DataType
Imports zenleTro.Tools.Enu
Imports zenleTro.Tools.Common
Imports zenleTro.Tools.Path
Imports zenleTro.Tools.File
Imports zenleTro.WebElement.LinksManager.ModLinksTools
Imports zenleTro.WebElement.LinksManager.LinkAction
Imports zenleTro.WebSite.ConfigSite
Imports zenleTro.Tools.Frm
Imports zenleTro.PririRio
Imports zenleTro.Modules

#End Region

Namespace WebSite.WorkingSystem
''' <summary>
''' Abstract base for a working system. It holds the two connections and implements the operations
''' that can be written once on top of them. Members marked Overridable and returning True or an
''' empty result act as no-op defaults for derived classes to replace.
''' </summary>
Friend MustInherit Class Working_System
    Implements IDisposable


#Region "Register"

    ''' <summary>
    ''' Connection used for publishing. SetOnlineConnection sets it, and the upload path later casts
    ''' it to FTPConnection.
    ''' </summary>
    Private _OnlineConnection As BrilavikConnection
    ''' <summary>
    ''' Connection to the project's working files. Nearly every page, folder and upload method here
    ''' reads, moves or deletes through it.
    ''' </summary>
    Private _WorkConnection As BrilavikConnection
    ''' <summary>
    ''' Backing field of NbTry. It starts at 5 and Dispose resets it to 0.
    ''' </summary>
    Private _NbTry2 As Integer = 5
#End Region

#Region "Properties"

#Region "ReadOnly"

    ''' <summary>
    ''' Exposes the field without a null check. It stays Nothing until SetOnlineConnection has run.
    ''' </summary>
    Friend ReadOnly Property OnlineConnection() As BrilavikConnection
        <DebuggerStepThrough()> Get
            Return _OnlineConnection
        End Get
    End Property
    ''' <summary>
    ''' Exposes the field without a null check. It stays Nothing until SetWorkConnection has run.
    ''' </summary>
    Friend ReadOnly Property WorkConnection() As BrilavikConnection
        <DebuggerStepThrough()> Get
            Return _WorkConnection
        End Get
    End Property
#End Region
#Region "Read/Write"

    ''' <summary>
    ''' Retry count readable and writable by callers. The base class never reads it itself.
    ''' </summary>
    Friend Property NbTry() As Integer
        <DebuggerStepThrough()> Get
            Return _NbTry2
        End Get
        <DebuggerStepThrough()> Set(ByVal value As Integer)
            _NbTry2 = value
        End Set
    End Property

#End Region

#End Region

#Region "Sub New, Dispose"

    ''' <summary>
    ''' Disposes whichever connections were set, then drops both references. Assigning Nothing to
    ''' the Integer field sets it to 0, so a reused instance no longer has the default of 5.
    ''' </summary>
    Friend Overridable Sub Dispose() Implements IDisposable.Dispose
        If _OnlineConnection IsNot Nothing Then
            _OnlineConnection.Dispose()
        End If

        If _WorkConnection IsNot Nothing Then
            _WorkConnection.Dispose()
        End If

        _OnlineConnection = Nothing
        _WorkConnection = Nothing

        _NbTry2 = Nothing
    End Sub

#End Region

#Region "Page"

#Region "Page Base"

    Friend MustOverride Function PageRename(ByVal filePath As String, ByVal newFileName As String, ByVal newFilePath As String) As Boolean

    Friend MustOverride Function PageDelete(ByVal oldFilePath As String, ByVal size As String) As Boolean

    Friend MustOverride Function PageLocalDelete(ByVal dataPagePath As String) As OESuccess

    ''' <summary>
    ''' Builds the page path from folder and name with a forward slash, then opens it through a
    ''' fresh PageConn with full rights. OpenDataPage receives the optional template path, which is
    ''' Nothing unless the caller passes one.
    ''' </summary>
    Friend Overridable Function PageNew(ByVal folderPath As String, ByVal pageName As String, Optional ByVal templatePath As String = Nothing) As PageConn

        ' For example, folder "Site/Folder" and name "page.dat" combine to "Site/Folder/page.dat"
        ' with "/" as the separator.
        Dim path As String = CombinePath(folderPath, pageName, "/"c)

        Dim rights As Rights
        ' Grants the four rights flags as True. The last flag follows whether an online connection
        ' is configured.
        rights = New Rights(path, True, True, True, True, GlobalConfiguration.ExistOnlineConnection)
        Dim pageConn As New PageConn
        ' A failed open yields Nothing instead of a half-initialised PageConn, so callers must
        ' test the result.
        If Not pageConn.OpenDataPage(path, rights, False, templatePath) Then Return Nothing

        Return pageConn

    End Function

    Friend MustOverride Function PageMove(ByVal originPath As String, ByVal destinationPath As String, Optional ByVal canReplace As Boolean = True) As Boolean

    Friend MustOverride Function PageExist(ByVal dataPagePath As String) As Boolean

    ''' <summary>
    ''' Moves a page into the project garbage folder instead of deleting it, and records it in the
    ''' garbage configuration so that only one binned copy per original path exists. It returns
    ''' False only when removing a previous binned copy or the move itself fails.
    ''' </summary>
    Friend Function BaseDeletePage(ByVal oldFilePath As String, ByVal size As String) As Boolean

        Wait.SetText2(My.Resources.Text.Wait._0031, True)

        '----------------------------------------------------------------------------------------------
        'Controle si la page est toujours existante
        '----------------------------------------------------------------------------------------------

        If WorkConnection.Exist(oldFilePath) <> OESuccess.Yes Then
            ' The page is already gone, so the user is told and True is returned: the caller
            ' treats the deletion as done rather than failed.
            ModMsgBox.OEMsgBox("La page que vous voulez supprimer d'existe plus dans le projet. Actualisez votre explorateur de projet", ModMsgBox.MsgBoxType.Info, "Suppression impossible")
            Return True
        End If
        Dim oldPath As String = String.Empty

        ' The garbage configuration is opened from the local root. A missing or unreadable file
        ' gives Nothing, and the next step replaces it with an empty Garbage so that deletion
        ' still proceeds.
        Dim garbageConfigConnection As New Config.Garbage.GarbageConfigConn(GlobalConfiguration.LocalRootPath)

        Dim garbage As Config.Garbage.Garbage = garbageConfigConnection.Open

        If garbage Is Nothing Then
            garbage = New Config.Garbage.Garbage()
        End If

        ' Looks up an earlier binned copy of the same original path.
        Dim garbageElement As Config.Garbage.GarbageElement = garbage.GetElementByOldPath(oldFilePath)

        ' An earlier binned copy is dropped from the record and physically deleted first, so only
        ' the newest copy of this path stays in the bin. oldPath then names that removed copy for
        ' the link update below, and stays empty when there was none.
        If garbageElement IsNot Nothing Then
            garbage.Remove(garbageElement.IdentifiantName)
            oldPath = CombinePath(GetStructurePath(StructureType.Garbage, "", ""), garbageElement.FullName, "/"c)

            If WorkConnection.Delete(oldPath) <> OESuccess.Yes Then
                OError.ShowUserError("01 3 0 22", oldFilePath, "", "")
                Return False
            End If
        End If

        ' Add returns the physical name under which the page is stored in the bin.
        Dim garbagePhysicalFilename As String = garbage.Add(oldFilePath, size)
        ' The garbage path carries no extension from Add, so the original page's extension is
        ' appended.
        Dim garbageRelativeFilePath As String = CombinePath(GetStructurePath(StructureType.Garbage, "", ""), garbagePhysicalFilename, "/"c) & GetFileExtention(oldFilePath)

        '-------------------------------------------------------------------------------------------------------------------------------
        ' Déplacement de la page vers la corbeille
        '-------------------------------------------------------------------------------------------------------------------------------

        Wait.SetText2(My.Resources.Text.Wait._0032, True)

        ' MoveElement returns the elements that failed to move. Any entry means the page was not
        ' binned, and the configuration is left unsaved so it does not list a missing file.
        If WorkConnection.MoveElement(oldFilePath, garbageRelativeFilePath, BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, False).Count <> 0 Then
            OError.ShowUserError("01 3 0 12", "", "", "")
            Return False
        End If

        ' The updated garbage record is persisted only after the move has succeeded.
        garbageConfigConnection.GarbageConfig = garbage
        garbageConfigConnection.Save()

        ' Asks the links map which links must change now that the page lives at its garbage path.
        ' A previously removed copy is passed as oldPath. Any resulting actions go through
        ' ExecuteListAction, which is a no-op in this base class.
        Dim listAction As List(Of LinkAction) = UIAction.LinksMap.DeletePage_and_RenamePage(oldPath, oldFilePath, garbageRelativeFilePath)

        If listAction IsNot Nothing Then
            ExecuteListAction(listAction)
        End If

        ' The update marker of the deleted page is removed last. Its result is not checked,
        ' because the page is already binned.
        Dim updatePath As String = UpdateFilePath(oldFilePath)
        WorkConnection.Delete(updatePath)

        Return True
    End Function

#End Region

#Region "Page Open"

    ''' <summary>
    ''' Opens every path with full rights and an empty rights path.
    ''' </summary>
    Friend Overridable Function PagesOpen(ByVal listDataPagePath As List(Of String)) As List(Of PageConn)

        Dim rights As New Rights("", True, True, True, True, True)
        Return PagesOpen(listDataPagePath, rights)

    End Function

    ''' <summary>
    ''' The result has one entry per input path in the same order. A page that fails to open is
    ''' stored as Nothing rather than skipped, so positions line up with the input list.
    ''' </summary>
    Friend Overridable Function PagesOpen(ByVal listDataPagePath As List(Of String), ByVal rights As Rights) As List(Of PageConn)

        Dim listPageConn As New List(Of PageConn)

        For Each dataPagePath As String In listDataPagePath
            listPageConn.Add(PageOpen(dataPagePath, rights))
        Next
        Return listPageConn

    End Function

    ''' <summary>
    ''' Opens one page with the given rights and no template. It returns Nothing when OpenDataPage
    ''' reports failure.
    ''' </summary>
    Friend Overridable Function PageOpen(ByVal dataPagePath As String, ByVal rights As Rights) As PageConn

        Dim pageConn As New PageConn
        If Not pageConn.OpenDataPage(dataPagePath, rights, False, Nothing) Then Return Nothing

        Return pageConn

    End Function

    ''' <summary>
    ''' Convenience overload that opens with all rights granted.
    ''' </summary>
    Friend Overridable Function PageOpen(ByVal dataPagePath As String) As PageConn

        Dim rights As New Rights("", True, True, True, True, True)
        Return PageOpen(dataPagePath, rights)

    End Function
#End Region

#Region "Page Save"

    ''' <summary>
    ''' Wraps one path in a list and delegates. True means the list overload reported no errors;
    ''' otherwise the function ends without a Return statement, which in Visual Basic yields False.
    ''' </summary>
    Friend Overridable Function PageUpdate(ByVal dataPagePath As String, ByVal writeHtml As Boolean, ByVal withLinkMap As Boolean, ByVal withListAction As Boolean, ByVal createProject As Boolean) As Boolean

        Dim listPagePath As New List(Of String)
        listPagePath.Add(dataPagePath)

        If PageUpdate(listPagePath, writeHtml, withLinkMap, withListAction, createProject).Count = 0 Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Opens, saves and re-links each page. It returns the paths that failed, each path at most
    ''' once for open and exception failures. Links pages of the saved pages are collected and sent
    ''' to the links map in one batch at the end when withLinkMap is set, instead of once per page.
    ''' </summary>
    Friend Overridable Function PageUpdate(ByVal listDataPagePath As ICollection(Of String), ByVal writeHtml As Boolean, ByVal withLinkMap As Boolean, ByVal withListAction As Boolean, ByVal createProject As Boolean) As List(Of String)

        Dim listError As New List(Of String)
        Dim linksPageList As New List(Of LinksPage)
        Dim step1 As Integer = 1
        ' Progress uses twice the page count as its denominator. With 4 pages, the first pass
        ' shows CInt(100/8), which is 12 after banker's rounding. step1 advances only on
        ' iterations that reach the save, so skipped or failed pages hold the bar back.
        Dim step2 As Integer = listDataPagePath.Count * 2

        For Each dataPage As String In listDataPagePath
            Try
                Wait.SetProgessBarFileValue(CInt(step1 * 100 / step2), True)

                Dim pageConn As PageConn = PageOpen(dataPage)
                ' An unopenable page is recorded once and the loop moves on without saving.
                If pageConn Is Nothing Then
                    If Not listError.Contains(dataPage) Then listError.Add(dataPage)
                    Continue For
                End If
                ' When the pages belong to a project being created, title, description and
                ' keywords are reset to empty localizable strings and the grid is switched on
                ' before saving.
                If createProject Then
                    pageConn.Page.Title = New LocalizableString
                    pageConn.Page.Description = New LocalizableString
                    pageConn.Page.Keywords = New LocalizableString
                    pageConn.Page.GridActivate = True
                End If

                ' Saves without updating the links map per page, because the batch update below
                ' covers all saved pages at once.
                If Not PageSave(pageConn, writeHtml, False, withListAction) Then
                    listError.Add(dataPage)
                Else
                    linksPageList.Add(pageConn.Page.LinksPage)
                End If

                step1 += 1

            Catch ex As Exception
                OEBug.Capture(ex, True, True, dataPage)
                If Not listError.Contains(dataPage) Then listError.Add(dataPage)
            End Try
        Next

        If withLinkMap Then
            UIAction.LinksMap.UpdateLinksPages(linksPageList)
        End If

        Return listError
    End Function

    ''' <summary>
    ''' Delegates to the list overload with a throwaway error list. Exactly one saved page means
    ''' success. Otherwise the function falls through and returns False.
    ''' </summary>
    Friend Overridable Function PageSave(ByVal pageConn As PageConn, ByVal writeHtml As Boolean, ByVal withLinkMap As Boolean, ByVal withListAction As Boolean) As Boolean

        Dim listPageConn As New List(Of PageConn)
        listPageConn.Add(pageConn)

        If PageSave(listPageConn, writeHtml, withLinkMap, withListAction, New List(Of String)).Count = 1 Then
            Return True
        End If

    End Function

    ''' <summary>
    ''' Saves each PageConn that has update rights. The returned list holds only pages that saved
    ''' successfully. Failed paths are appended to the caller's listError. Link actions from all
    ''' saves are gathered and run once after the loop, so actions that depend on several pages see
    ''' all of them saved.
    ''' </summary>
    Friend Overridable Function PageSave(ByVal listPageConn As List(Of PageConn), ByVal writeHtml As Boolean, ByVal withLinkMap As Boolean, ByVal withListAction As Boolean, ByRef listError As List(Of String)) As List(Of PageConn)

        Dim listPageSaved As New List(Of PageConn)
        Dim listLinkActionTotal As New List(Of LinkAction)
        Dim listPageLink As New List(Of LinksPage)
        Dim listAction As List(Of LinkAction)

        For Each pageConn As PageConn In listPageConn

            ' A page opened without the Update right is reported as an error without any write
            ' attempt.
            If Not pageConn.Rights.Update Then
                listError.Add(pageConn.DataPagePath)
                Continue For
            End If
            Wait.SetText1(String.Format(My.Resources.Text.Wait._0020, pageConn.DataPagePath), Wait.WaitIconType.Loading, True)

            ' SaveDataPage returns the link actions the save produced. Nothing signals a failed
            ' save.
            listAction = pageConn.SaveDataPage(writeHtml)

            If listAction Is Nothing Then
                listError.Add(pageConn.DataPagePath)
            Else
                ' A save that returned actions but left no Page object is also counted as failed,
                ' since its links page cannot be collected.
                If pageConn.Page Is Nothing Then
                    listError.Add(pageConn.DataPagePath)
                Else
                    listPageSaved.Add(pageConn)
                    listLinkActionTotal.AddRange(listAction)
                    listPageLink.Add(pageConn.Page.LinksPage)
                End If
            End If
        Next

        ' The links map is updated only from successfully saved pages.
        If withLinkMap Then UIAction.LinksMap.UpdateLinksPages(listPageLink)

        ' Every connection in the input list is reinitialised after saving, not only the ones that
        ' saved.
        For Each pageConn As PageConn In listPageConn
            pageConn.Page.ReInitialize()
        Next

        ' Runs the combined link actions of all saved pages in one call.
        ExecuteListAction(listLinkActionTotal)

        '--------------------------------------------------
        'Mise à jour du sender (Effet "Page OEModifié")
        ProcessTools.SendQueuedPageChanged()
        '---------------------------------------------

        Return listPageSaved
    End Function


#End Region

#Region "Page Update/Rename"

    ''' <summary>
    ''' Moves a folder's update marker from its origin to its destination. The old marker is
    ''' deleted, and the new one is written with the current short date as its content.
    ''' </summary>
    Friend Sub UpdateFolder(originPath As String, destinationPath As String)
        Dim originDat As String = UpdateFilePath(originPath)
        Dim destinationDat As String = UpdateFilePath(destinationPath)

        WorkConnection.Delete(originDat)

        WorkConnection.WriteFile(destinationDat, DateAndTime.Now.ToShortDateString)

    End Sub

    ''' <summary>
    ''' Moves a page within the work connection and carries its update marker along. It returns
    ''' False only when the page move reports failed elements. The two parent paths are not used by
    ''' this code.
    ''' </summary>
    Friend Function MovePage(ByVal originPath As String, ByVal destinationPath As String, ByVal parentOriginPath As String, ByVal parentDestinationPath As String) As Boolean

        If WorkConnection.MoveElement(originPath, destinationPath, BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, False).Count <> 0 Then Return False

        Dim destinationDat As String
        Dim originDat As String
        originDat = UpdateFilePath(originPath)
        destinationDat = UpdateFilePath(destinationPath)

        ' The marker is moved whenever its existence is not a definite No. Any other result of
        ' Exist also triggers the move, and the marker move's own result is ignored.
        If WorkConnection.Exist(originDat) <> OESuccess.No Then
            WorkConnection.MoveElement(originDat, destinationDat, BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, False)
        End If
        Return True
    End Function

#End Region

#Region "Page Duplicate"

    ''' <summary>
    ''' When page is duplicated, this function update Serial, ID, LinkPage of page duplicated 
    ''' </summary>
    ''' <param name="blockLinksMap"></param>
    ''' <param name="localConnection"></param>
    ''' <param name="destinationPath"></param>
    Friend Sub UpdatePageAfterDuplicate(blockLinksMap As Boolean, localConnection As LocalConnection, destinationPath As String)
        ' After a duplication, gives the copied page a new serial and new element IDs so that it
        ' does not clash with its source, then registers its links page and saves the links map.
        ' It leaves early when the links map cannot be loaded.
        Dim pageMap As FilesMap
        Dim pageConn As PageConn
        Dim oldId As String

        Dim linkConnection As New LinksMapConnection(blockLinksMap)

        If linkConnection.LinksMap Is Nothing Then Exit Sub

        ' A folder copy is listed recursively from the local connection and its path is added to
        ' the links map as a folder.
        If IsDirectory(destinationPath) Then
            'Directory
            pageMap = localConnection.GetListElement(destinationPath, "", True, False)
            Wait.SetText2(String.Format(My.Resources.Text.Wait._0010, pageMap.FilePath), True)
            linkConnection.LinksMap.AddFolder(pageMap.FilePath)
            UpdatePageAfterDuplicate(pageMap, linkConnection.LinksMap)
        Else
            Wait.SetText2(String.Format(My.Resources.Text.Wait._0011, destinationPath), True)
            ' Only main files, judged by extension, are reopened and re-serialised. Other files
            ' only get the final links-map save.
            If IsMainfile(GetFileExtention(destinationPath)) Then
                'Is page
                pageConn = PageOpen(destinationPath)
                ' The page's links page must carry the same new serial as the page.
                pageConn.Page.NewSerial()
                pageConn.Page.LinksPage.SetNewSerial(pageConn.Page.Serial)

                ' Each cached element gets a new ID through UpdatePage. Every old-to-new pair is
                ' recorded, and the pairs are applied to the page in one pass afterwards.
                For Each el As ElementBase In pageConn.Page.GetElementsCache(False)
                    oldId = el.ID
                    el.UpdatePage(pageConn.Page, True)
                    DB.Exchange.DBSerialization.IDChangesAdd(oldId, el.ID)
                Next

                DB.Exchange.DBSerialization.IDChangesApply(pageConn.Page)

                ' Adds the duplicate's links page, or replaces an existing entry with the same
                ' data path.
                linkConnection.LinksMap.AddOrReplaceLinksPage(pageConn.DataPagePath, pageConn.Page.LinksPage)

                ' Saves with HTML output but without link-map or link-action processing, because
                ' the links map is saved just below.
                PageSave(pageConn, True, False, False)
            End If
        End If
        '---------------------------------------------------
        ' Metre à jour le LinksPage
        '---------------------------------------------------
        Wait.SetText2(My.Resources.Text.Wait._0115, True)

        ' Saving the links map runs in both branches, so folder and page duplicates are both
        ' recorded.
        linkConnection.SaveLinksMap()
    End Sub

    Private Sub UpdatePageAfterDuplicate(ByRef folder As FilesMap, ByRef linksMap As LinksMap)

    End Sub

#End Region

#End Region

#Region "Element Delete"

    ''' <summary>
    ''' Deletes a resource and its update marker through the given connection. The marker is deleted
    ''' first and its result is ignored. The return value reflects only whether the resource itself
    ''' was deleted.
    ''' </summary>
    Friend Function DeleteElementRessource(ByVal elementPath As String, ByVal connection As BrilavikConnection) As Boolean
        connection.Delete(UpdateFilePath(elementPath))

        If connection.Delete(elementPath) = OESuccess.Yes Then Return True

        Return False

    End Function

#End Region

#Region "Upload"

    ''' <summary>
    ''' Extensions of the companion files generated beside a .tdat template: .css, .js and .php.
    ''' UploadListingTemplate uses them to find what to upload for a template.
    ''' </summary>
    Friend Function UploadTemplateExtension() As List(Of String)

        Dim listExtention As New List(Of String)
        listExtention.Add(".css")
        listExtention.Add(".js")
        listExtention.Add(".php")

        Return listExtention

    End Function
    ''' <summary>
    ''' Base list of uploadable web extensions. With withLanguage set, it also includes one
    ''' ".&lt;code&gt;.htm" entry per active non-default language. For example, an active
    ''' non-default language with code "FR" adds ".fr.htm", and the default language adds nothing.
    ''' </summary>
    Friend Function UploadFileExtension(ByVal withLanguage As Boolean) As List(Of String)

        Dim listExtention As New List(Of String)
        listExtention.Add(".css")
        listExtention.Add(".htm")
        listExtention.Add(".js")
        listExtention.Add(".php")


        If withLanguage Then
            For Each info As Config.Language In GlobalConfiguration.ListLanguage.ListOfActiveLanguage
                If Not info.DefaultLanguage Then
                    listExtention.Add("." & info.Code.ToLower & ".htm")
                End If
            Next
        End If

        Return listExtention
    End Function

    ''' <summary>
    ''' The result depends only on the link type: only FreeUrl links count as external. linkPath
    ''' does not affect it.
    ''' </summary>
    Friend Function IsExternLink(ByVal linkPath As String, ByVal linkType As Link.EnuLinkType) As Boolean

        If linkType = Link.EnuLinkType.FreeUrl Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Copies a FilesMap listing into the backup upload lists. Every relative path gets the
    ''' "Backup/" prefix, so "Common/x.cfg" becomes "Backup/Common/x.cfg", while the full local path
    ''' stays unchanged. Subfolders are descended into only when withRecursiv is set, but they are
    ''' listed as folders either way.
    ''' </summary>
    Private Sub UploadSaveFolder(ByRef fileUploadList As List(Of InfoFile), ByRef folderUploadList As List(Of InfoFile), ByVal folderMap As FilesMap, ByVal withRecursiv As Boolean)

        ' A listing that could not be produced is treated as empty.
        If folderMap Is Nothing Then Exit Sub

        For Each folder As FilesMap In folderMap.CollFolder
            folderUploadList.Add(New InfoFile(CombinePath("Backup", folder.FilePath, "/"c), folder.FullFilePath, folder.Size))
            If withRecursiv Then
                UploadSaveFolder(fileUploadList, folderUploadList, folder, True)
            End If
        Next

        For Each elementFile As FilesMap In folderMap.CollFile
            fileUploadList.Add(New InfoFile(CombinePath("Backup", elementFile.FilePath, "/"c), elementFile.FullFilePath, elementFile.Size, False))
        Next
    End Sub

    ''' <summary>
    ''' True when the entry is a web page (.htm, .php, .asp or .aspx) that has a matching .dat data
    ''' file in the local root. Such pages are kept out of the normal copy list.
    ''' </summary>
    Private Function IsDatWebFile(ByVal element As InfoFile) As Boolean

        ' The suffix to replace starts at the first dot of the whole relative path. For example,
        ' "Folder/page.htm" gives ".htm" and maps to "Folder/page.dat", while "page.fr.htm" gives
        ' ".fr.htm" and maps to "page.dat".
        Dim extPosition As Integer = element.RelativePath.IndexOf(".")

        If extPosition < 0 Then Return False

        Dim extention As String = element.RelativePath.Substring(extPosition)

        Dim datTestExtentions As String = GetFileExtention(element.RelativePath)
        If datTestExtentions.Equals(".htm") OrElse
            datTestExtentions.Equals(".php") OrElse
            datTestExtentions.Equals(".asp") OrElse
            datTestExtentions.Equals(".aspx") Then

            Dim JsonDataFile As New OEIO.FileInfo(OEIO.Path.Combine(GlobalConfiguration.LocalRootPath, element.RelativePath.Replace(extention, ".dat"), True, True), True, True)
            ' Any existence result other than a definite No counts as having a data file.
            If JsonDataFile.Exists(True, True) <> OESuccess.No Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' First upload phase. It adds backup files when online backup is enabled, records every listed
    ''' file and folder in newUploadAllFileList, and copies the files to the temporary upload
    ''' directories. After that it either reports the copy errors or shows the optional review
    ''' dialog, then clears update markers and runs the server-side phase. It returns False on copy
    ''' errors or when the user cancels, and True otherwise.
    ''' </summary>
    Friend Function UploadAndClean(ByRef fileUploadList As List(Of InfoFile), ByRef folderUploadList As List(Of InfoFile), ByRef updateList As List(Of String), ByRef newUploadAllFileList As UploadAllFileList, ByRef elementDeleteList As List(Of String)) As Boolean
        Dim localConnection As LocalConnection
        Dim fileList As List(Of InfoFile)
        Dim localBackupConn As LocalConnection
        Dim elementErrorList As List(Of String)
        Dim elementError As String
        Dim backupDirList As New List(Of InfoFile)

        '-------------------------------------------------------------------------------------------
        ' Upload backup Files
        '-------------------------------------------------------------------------------------------
        If ApplicationConfig.AppSaveOnline Then
            Wait.SetText2(My.Resources.Text.Wait._0205, True)
            ' Full uploads and the local folder copy back up the common, DB, elements and
            ' translation folders without recursion, and the controls folder with recursion.
            If Upload_CurrentType = TypeUpload.CompleteSiteSync OrElse
                Upload_CurrentType = TypeUpload.CompleteSiteWithoutRessource OrElse
                Upload_CurrentType = TypeUpload.LocalfolderCopy Then
                Dim date1_commonMap As FilesMap = WorkConnection.GetListElement(GetStructurePath(StructureType.Common, "", ""), "", True, True)
                Dim date2_dbMap As FilesMap = WorkConnection.GetListElement(GetStructurePath(StructureType.Common, "", "") & "\DB", "", True, True)
                Dim date3_elementMap As FilesMap = WorkConnection.GetListElement(GetStructurePath(StructureType.Common, "", "") & "\Elements", "", True, True)
                Dim date4_controlMap As FilesMap = WorkConnection.GetListElement(GetStructurePath(StructureType.templatesControls, "", ""), "", True, True)
                Dim date5_translation As FilesMap = WorkConnection.GetListElement(GetStructurePath(StructureType.Translation, "", ""), "", True, True)

                UploadSaveFolder(fileUploadList, backupDirList, date1_commonMap, False)
                UploadSaveFolder(fileUploadList, backupDirList, date2_dbMap, False)
                UploadSaveFolder(fileUploadList, backupDirList, date3_elementMap, False)
                UploadSaveFolder(fileUploadList, backupDirList, date5_translation, False)
                UploadSaveFolder(fileUploadList, backupDirList, date4_controlMap, True)

            Else
                ' Other upload types back up the common and controls folders only while the upload
                ' record lacks their sentinel entries. Those folders are normally sent once, not
                ' on every upload.
                Dim uploadInfo As UploadAllFileList = UploadAllFileList.Open(GlobalConfiguration.LocalRootPath)

                If uploadInfo Is Nothing Then uploadInfo = New UploadAllFileList

                If Not uploadInfo.UploadListFile.ContainsKey("Backup/Common/SiteConfig.cfg") Then
                    Dim date1_commonMap As FilesMap = WorkConnection.GetListElement(GetStructurePath(StructureType.Common, "", ""), "", True, True)
                    UploadSaveFolder(fileUploadList, backupDirList, date1_commonMap, False)
                End If

                If Not uploadInfo.UploadListFile.ContainsKey("Backup/Templates/Controls/0.null") Then
                    Dim date4_controlMap As FilesMap = WorkConnection.GetListElement(GetStructurePath(StructureType.templatesControls, "", ""), "", True, True)
                    UploadSaveFolder(fileUploadList, backupDirList, date4_controlMap, True)
                End If
            End If

            '-----------------------------------------------------------------------
            ' Ajout du fichier *.ope spécifique au projet si il existe
            '-----------------------------------------------------------------------

            Dim directoryInfo As New OEIO.DirectoryInfo(GlobalConfiguration.LocalRootPath, True, True)

            ' An invalid local root is reported, and the upload continues without the .ope files.
            If directoryInfo.IsValide <> OESuccess.Yes Then
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0231, ModMsgBox.MsgBoxType.Err, "")
            Else
                ' Project .ope files in the top level of the local root are added under the Backup
                ' prefix.
                For Each FichierFile As OEIO.FileInfo In directoryInfo.GetFiles("*.ope", SearchOption.TopDirectoryOnly, True, True)
                    fileUploadList.Add(New InfoFile(CombinePath("Backup", FichierFile.Name(True, True), "/"c), FichierFile.FullName(True, True), FichierFile.Length(True, True)))
                Next
            End If
            '------------------------------------------------------------------------

        End If

        ' Everything listed so far, including backup entries, is registered in the new upload
        ' record before copying. Copy failures are later taken back out of it.
        NewUploadAllFileListAddRange(newUploadAllFileList, fileUploadList)
        NewUploadAllFolderListAddRange(newUploadAllFileList, folderUploadList)

        OELog.Write("Listing terminé :" & vbNewLine, OELog.EnuLogType.Export)

        '-------------------------------------------------------------------------------------------
        ' Début de la copie local (Upload vers le dossier temporaire hors du serveur FTP) 
        '-------------------------------------------------------------------------------------------
        localConnection = New LocalConnection(Config.ConnectionUsage.Work, Upload_TempDirectoryPath)
        localBackupConn = New LocalConnection(Config.ConnectionUsage.Work, Upload_TempDirectoryBackupPath)
        elementErrorList = New List(Of String)
        fileList = New List(Of InfoFile)
        '---------------------------------------------------------------------------------------
        ' Ajout des Dossier au ficher .OE et dans la connexion locale de Upload
        '---------------------------------------------------------------------------------------
        If ApplicationConfig.AppSaveOnline Then
            Dim backupFileList1 As New List(Of InfoFile)
            Dim backupFileList2 As New List(Of InfoFile)

            ' All folders are created in the temporary directory before any file is copied into
            ' them.
            For Each Info As InfoFile In folderUploadList
                localConnection.Create(Info.RelativePath)
                OELog.Write("* " & Info.RelativePath & "-- -- --" & "Folder create", OELog.EnuLogType.Export)
            Next

            For Each element As InfoFile In backupDirList
                localBackupConn.Create(element.RelativePath)
            Next

            For Each Info As InfoFile In fileUploadList

                ' Entries under "Backup" go to the backup temporary directory. Other files are
                ' copied to the site temporary directory unless they are data-backed web pages.
                If Info.RelativePath.StartsWith("Backup") Then
                    backupFileList1.Add(Info)
                Else
                    backupFileList2.Add(Info)
                    If Not IsDatWebFile(Info) Then
                        fileList.Add(Info)
                    End If
                End If

                OELog.Write("* " & Info.RelativePath & "-- -- --" & Info.Size, OELog.EnuLogType.Export)
            Next

            '---------------------------------------------------------------------------------------
            ' Copiage vers le dossier temporaire
            '---------------------------------------------------------------------------------------

            Wait.SetText2(My.Resources.Text.Wait._0116, True)

            ' Each MoveElement call returns the paths that failed. The backup failures are
            ' appended to the same list.
            elementErrorList = localConnection.MoveElement(fileList, BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, False)

            elementErrorList.AddRange(localBackupConn.MoveElement(backupFileList1, BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, False))

        Else
            ' Without online backup, the backup directory is not used, and only non-data web files
            ' are copied.
            For Each Info As InfoFile In folderUploadList
                localConnection.Create(Info.RelativePath)
                OELog.Write("* " & Info.RelativePath & "-- -- --" & "Folder create", OELog.EnuLogType.Export)
            Next

            For Each Info As InfoFile In fileUploadList
                OELog.Write("* " & Info.RelativePath & "-- -- --" & Info.Size, OELog.EnuLogType.Export)
                If Not IsDatWebFile(Info) Then
                    fileList.Add(Info)
                End If
            Next

            '---------------------------------------------------------------------------------------
            ' Copiage vers le dossier temporaire
            '---------------------------------------------------------------------------------------
            Wait.SetText2(My.Resources.Text.Wait._0116, True)
            elementErrorList = localConnection.MoveElement(fileList, BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, False)
        End If
        '-------------------------------------------------------------------------------------------
        ' Affichage des erreurs 
        '-------------------------------------------------------------------------------------------
        If elementErrorList.Count <> 0 Then
            Wait.SetText2(My.Resources.Text.Wait._0152, True)

            For Each elementError In elementErrorList
                updateList.Remove(UpdateFilePath(elementError))
                Dim extention As String = GetFileExtention(elementError)
                If Not String.IsNullOrEmpty(extention) Then elementError = elementError.Replace(extention, ".dat.upd")
                updateList.Remove(elementError)
                newUploadAllFileList.Remove(elementError)
            Next

            Cleaning.CleanFileUpdate(updateList)

            Dim errorConcatenation As String = String.Empty
            Dim i As Integer = 1

            ' The error message shows at most ten paths, followed by "..." when there are more.
            ' The log lists every path.
            For Each element As String In elementErrorList
                If i > 10 Then
                    errorConcatenation &= vbNewLine & "..."
                    Exit For
                Else
                    errorConcatenation &= vbNewLine & element
                    i += 1
                End If
            Next


            OELog.Write("******* Erreur! fichier non transféré :", OELog.EnuLogType.Export)
            For Each element As String In elementErrorList
                OELog.Write("  -> " & element & vbNewLine, OELog.EnuLogType.Export)
            Next
            OELog.Write(vbNewLine & "--------------------------------Phase 1 Terminé--------------------------------" & vbNewLine, OELog.EnuLogType.Export)

            OError.ShowUserError("01 2 4 05", errorConcatenation, "", "")
            ' The server phase still runs for the files that did copy, but the method reports
            ' failure.
            UploadAndClean(fileUploadList, newUploadAllFileList, elementDeleteList)
            Return False
        End If

        '-------------------------------------------------------------------------------------------
        'Pop Up Upload
        '-------------------------------------------------------------------------------------------
        DB.DBTools.OnEndUpload("")

        ' The review dialog appears when the user asked to see the upload list, or for a complete
        ' upload of type Back.
        If ApplicationConfig.AppDisplayUploadList OrElse (ApplicationConfig.AppUploadMode = AppConfig.ApplicationConfig.EnuModeUpload.Complete AndAlso ApplicationConfig.AppUploadType = AppConfig.ApplicationConfig.EnuModeUploadType.Back) Then
            Dim UploadFileManager As New FrmUploadFileManager
            If UploadFileManager.ShowDialog(BaseForm.CurrentFrmMain) = DialogResult.Cancel Then
                UploadFileManager.Dispose()

                ' Cancelling a local folder copy removes the temporary directory. Any exception
                ' from that removal is swallowed so the cancel still returns False.
                If Upload_CurrentType = TypeUpload.LocalfolderCopy Then
                    Try
                        OEIO.Directory.Delete(Upload_TempDirectoryPath, True, False, True)
                    Catch ex As Exception

                    End Try
                End If


                Return False
            End If
            UploadFileManager.Dispose()

            Wait.SetText1(Wait.GetText1, Wait.WaitIconType.Loading, True)
        End If
        '-----------------------------------------------------------------------------------------------
        Wait.SetText2(My.Resources.Text.Wait._0153, True)

        ' Only non-backup entries have update markers, so backup paths, compared with slashes
        ' normalised, are skipped when collecting markers to clean.
        Dim prefix As String = "Backup/"

        Dim newList As New List(Of String)
        For Each element As InfoFile In fileUploadList
            If Not element.RelativePath.Replace("\", "/").StartsWith(prefix) Then newList.Add(UpdateFilePath(element.RelativePath))
        Next
        For Each element As InfoFile In folderUploadList
            If Not element.RelativePath.Replace("\", "/").StartsWith(prefix) Then newList.Add(UpdateFilePath(element.RelativePath))
        Next

        Cleaning.CleanFileUpdate(newList)
        Cleaning.CleanFileUpdate(updateList)

        ' Runs the server-side phase with the copied files and the new upload record.
        UploadAndClean(fileUploadList, newUploadAllFileList, elementDeleteList)

        OELog.Write(vbNewLine & "--------------------------------Phase 1 Terminé--------------------------------" & vbNewLine, OELog.EnuLogType.Export)

        Return True
    End Function

    ''' <summary>
    ''' Server-side phase. A local folder copy only opens the temporary directory in Explorer and
    ''' signals the export. Otherwise it computes the files to delete on the server, builds an FTP
    ''' action table of additions and deletions, saves it, and synchronises the temporary directory.
    ''' </summary>
    Private Sub UploadAndClean(ByRef uploadFile As List(Of InfoFile), ByRef newUploadAllFileList As UploadAllFileList, ByRef elementDeleteList As List(Of String))

        If Upload_CurrentType = TypeUpload.LocalfolderCopy Then
            Process.Start("explorer.exe", String.Format("/n,""{0}""", Upload_TempDirectoryPath.Replace("/", "\") & ""))
            OnExport()
            Exit Sub
        End If

        '-----------------------------------------------------------------------
        ' Netoyage du serveur FTP
        '-----------------------------------------------------------------------
        Dim folderDeleteList As List(Of InfoFile)

        ' CleanServerFolder also saves the upload record, so it must run after
        ' newUploadAllFileList is complete.
        folderDeleteList = CleanServerFolder(newUploadAllFileList)
        If folderDeleteList Is Nothing Then folderDeleteList = New List(Of InfoFile)

        '--------------------------------------
        ' Dans le cas ou l'syncronisation only do not CleanFiles un seule dossier et que il doit avoir aucun fichiers à Uploader et aucun fichiers à Delete
        '---------------------------------------------------------
        If uploadFile.Count = 0 Then

            If folderDeleteList.Count <> 0 Then
                '-----------------------------------------------------------------------------------------------
                ' When file is deleted  in application server ressource upload 
                Dim pageLinksConnection As New LinksMapConnection(False)
                ' A missing links map is replaced by an empty one so that a sitemap can still be
                ' generated.
                If pageLinksConnection.LinksMap Is Nothing Then
                    pageLinksConnection.LinksMap = New LinksMap
                End If
                SitemapXML.GenerateSiteMap(pageLinksConnection.LinksMap)

                Dim sitemapFile As OEIO.FileInfo

                Dim locCon As New Connection.LocalConnection(Config.ConnectionUsage.Work, Upload_TempDirectoryPath)

                sitemapFile = New OEIO.FileInfo(GetStructurePath(StructureType.SiteMap, GlobalConfiguration.LocalRootPath, ""), True, True)
                If sitemapFile.Exists(True, True) <> OESuccess.No Then
                    uploadFile.Add(New InfoFile(GetStructurePath(StructureType.SiteMap, "", ""), sitemapFile.FullName(True, True), sitemapFile.Length(True, True), False, sitemapFile.CreationTime(True, True), sitemapFile.LastWriteTime(True, True)))
                End If
                sitemapFile = New OEIO.FileInfo(GetStructurePath(StructureType.RobotSiteMap, GlobalConfiguration.LocalRootPath, ""), True, True)
                If sitemapFile.Exists(True, True) <> OESuccess.No Then
                    uploadFile.Add(New InfoFile(GetStructurePath(StructureType.RobotSiteMap, "", ""), sitemapFile.FullName(True, True), sitemapFile.Length(True, True), False, sitemapFile.CreationTime(True, True), sitemapFile.LastWriteTime(True, True)))
                End If

                locCon.MoveElement(uploadFile, BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, False)


                '--------------------------------------------------------------

            End If
        End If

        ' With nothing to upload and nothing to delete, the user is informed and no FTP work
        ' starts.
        If uploadFile.Count = 0 AndAlso folderDeleteList.Count = 0 AndAlso elementDeleteList.Count = 0 Then
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0207, ModMsgBox.MsgBoxType.Info, "")
            Exit Sub
        End If

        ' The online connection is assumed to be FTP here. The direct cast fails for any other
        ' connection type.
        Dim ftp As FTPConnection = CType(GlobalConfiguration.WorkingSystem.OnlineConnection, FTPConnection)
        Dim dtTable As DataTable = ftp.CreateFtpDataTable
        Dim fileUploadList As List(Of String) = New List(Of String)

        ' Each relative path is added once. The local source is looked up in the backup or the
        ' site temporary directory, matching where the first phase copied it.
        For Each Info As InfoFile In uploadFile
            If fileUploadList.Contains(Info.RelativePath) Then Continue For

            fileUploadList.Add(Info.RelativePath)

            If Info.RelativePath.StartsWith("Backup") Then
                ftp.AddFtpDataTableRow(dtTable, CombinePath(Upload_TempDirectoryBackupPath, Info.RelativePath, "\"c), Info.RelativePath, "Add", CInt(Info.Size))
            Else
                ftp.AddFtpDataTableRow(dtTable, CombinePath(Upload_TempDirectoryPath, Info.RelativePath, "\"c), Info.RelativePath, "Add", CInt(Info.Size))
            End If

        Next

        ' Deletions found by comparing upload records carry their own directory flag.
        For Each element As InfoFile In folderDeleteList
            Dim action As String = "DeleteFile"
            If element.IsDirectory Then action = "DeleteFolder"
            ftp.AddFtpDataTableRow(dtTable, "", element.RelativePath, action, 0)
        Next

        ' Explicit deletions decide between file and folder from the path shape with IsDirectory.
        For Each element As String In elementDeleteList
            Dim action As String = "DeleteFile"
            If IsDirectory(element) Then action = "DeleteFolder"
            ftp.AddFtpDataTableRow(dtTable, "", element, action, 0)
        Next

        ' The table is saved before the sync, so that SyncFiles reads the actions just built.
        ftp.SaveFtpDataTable(dtTable, String.Empty)
        ftp.SyncFiles(Upload_TempDirectoryPath, "*.*", True, String.Empty)

        OnExport()
    End Sub

    ''' <summary>
    ''' Computes server deletions against an empty new upload record. In synchronising mode this
    ''' reports every recorded entry that no longer exists in the project. The comparison also saves
    ''' the record, as in CleanServerFolder.
    ''' </summary>
    Friend Function CleanServerListing() As List(Of InfoFile)

        Dim newUploadAllFileList As New UploadAllFileList
        Dim fileDeleteList As List(Of InfoFile)

        fileDeleteList = CleanServerFolder(newUploadAllFileList)
        If fileDeleteList Is Nothing Then Return New List(Of InfoFile)

        Return fileDeleteList
    End Function

    ''' <summary>
    ''' Adds folder paths to the record without duplicates. Each new path is inserted at the front,
    ''' so the order is reversed: input "a", "a/b" is stored as "a/b", "a". The file dictionary
    ''' passed along is empty.
    ''' </summary>
    Private Sub NewUploadAllFolderListAddRange(ByRef newUploadAllFileList As UploadAllFileList, ByRef listToUpload As List(Of InfoFile))

        Dim uploadAllFileListInMemory As New Dictionary(Of String, UploadAllFileList.SynchroInfo)
        Dim uploadAllFolderListInMemory As New List(Of String)

        For Each element As InfoFile In listToUpload
            If uploadAllFolderListInMemory.Contains(element.RelativePath) Then
                Continue For
            End If
            uploadAllFolderListInMemory.Insert(0, element.RelativePath)
        Next
        newUploadAllFileList.AddRange(uploadAllFileListInMemory, uploadAllFolderListInMemory)
    End Sub

    ''' <summary>
    ''' Adds file paths with their update date and size to the record. The first entry of a
    ''' duplicate path wins. The folder list passed along is empty.
    ''' </summary>
    Private Sub NewUploadAllFileListAddRange(ByRef newUploadAllFileList As UploadAllFileList, ByRef listToUpload As List(Of InfoFile))

        Dim uploadAllFileListInMemory As New Dictionary(Of String, UploadAllFileList.SynchroInfo)
        Dim uploadAllFolderListInMemory As New List(Of String)

        For Each element As InfoFile In listToUpload
            If uploadAllFileListInMemory.ContainsKey(element.RelativePath) Then
                Continue For
            End If
            uploadAllFileListInMemory.Add(element.RelativePath, New ConfigSite.UploadAllFileList.SynchroInfo(element.UpdateDate, element.Size))
        Next
        newUploadAllFileList.AddRange(uploadAllFileListInMemory, uploadAllFolderListInMemory)
    End Sub

    ''' <summary>
    ''' Compares the stored upload record with this upload and returns what must be deleted on the
    ''' server. It always saves a new record. Without distant-folder cleaning it merges this upload
    ''' into the stored record and deletes nothing. With cleaning, a complete synchronising upload
    ''' replaces the record and deletes everything not uploaded now. Other types keep entries that
    ''' still exist in the project, delete the rest, and add this upload's entries.
    ''' </summary>
    Private Function CleanServerFolder(ByRef newUploadAllFileList As UploadAllFileList) As List(Of InfoFile)
        Dim uploadFileUploaded As UploadAllFileList
        Dim prefixLenght As Integer

        If Not Upload_CleanDistantFolder Then
            Dim currentUploadAllFileList As UploadAllFileList = ConfigSite.UploadAllFileList.Open(GlobalConfiguration.LocalRootPath)
            ' With no stored record, or an empty one, this upload becomes the record.
            If currentUploadAllFileList Is Nothing OrElse currentUploadAllFileList.UploadListFile.Count = 0 Then
                ConfigSite.UploadAllFileList.Save(newUploadAllFileList, GlobalConfiguration.LocalRootPath)
                Return New List(Of InfoFile)
            End If

            For Each element As KeyValuePair(Of String, UploadAllFileList.SynchroInfo) In newUploadAllFileList.UploadListFile
                currentUploadAllFileList.AddFile(element.Key, element.Value)
            Next

            For Each element As String In newUploadAllFileList.UploadListFolder
                currentUploadAllFileList.AddFolder(element)
            Next

            ConfigSite.UploadAllFileList.Save(currentUploadAllFileList, GlobalConfiguration.LocalRootPath)

            Return New List(Of InfoFile)
        End If

        Dim fileDeleteList1 As New List(Of InfoFile)


        Wait.SetText1(My.Resources.Text.Wait._0210, Wait.WaitIconType.Loading, True)
        '-----------------------------------------------------------------------
        'Récupération de toutes le listes
        'Vérification de la liste de Locale
        'Comparation des deux liste
        '-----------------------------------------------------------------------

        Wait.SetText2(My.Resources.Text.Wait._0211, True)

        uploadFileUploaded = ConfigSite.UploadAllFileList.Open(GlobalConfiguration.LocalRootPath)
        ' With cleaning enabled but no stored record, nothing is known about the server. The new
        ' record is saved, the user is informed, and nothing is deleted.
        If uploadFileUploaded Is Nothing Then
            ConfigSite.UploadAllFileList.Save(newUploadAllFileList, GlobalConfiguration.LocalRootPath)
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0294, ModMsgBox.MsgBoxType.Info, My.Resources.Text.MsgBox._0295)
            Return New List(Of InfoFile)
        End If


        ' "Backup" is 6 characters, and the extra 1 in the substrings below also drops the slash.
        ' For example, "Backup/Common/x.cfg" becomes "Common/x.cfg".
        prefixLenght = "Backup".Length

        If Upload_CurrentType = TypeUpload.CompleteSiteSync Then

            For Each elem As KeyValuePair(Of String, UploadAllFileList.SynchroInfo) In uploadFileUploaded.UploadListFile
                If newUploadAllFileList.UploadListFile.ContainsKey(elem.Key) Then
                    Continue For
                End If


                ' In a complete synchronisation, a backup entry is kept when online backup is off
                ' and it is either the .htaccess backup or a file that still exists in the
                ' project. Every other recorded file that was not uploaded this time is scheduled
                ' for deletion.
                If elem.Key.StartsWith("Backup") AndAlso Not ApplicationConfig.AppSaveOnline AndAlso (elem.Key.Equals("Backup/.htaccess") OrElse elem.Key.StartsWith("Data/") OrElse WorkConnection.FileNameExist(elem.Key.Substring(prefixLenght + 1), False) = OESuccess.Yes) Then
                    Continue For
                End If

                fileDeleteList1.Add(New InfoFile(elem.Key, "", 0, False))
            Next

            For Each folderElement As String In uploadFileUploaded.UploadListFolder
                If newUploadAllFileList.UploadListFolder.Contains(folderElement) Then Continue For
                ' Folders follow the same rule, with the "Backup" root itself kept in that case.
                If folderElement.StartsWith("Backup") AndAlso Not ApplicationConfig.AppSaveOnline AndAlso (folderElement.Equals("Backup") OrElse folderElement.Equals("Data") OrElse WorkConnection.Exist(folderElement.Substring(prefixLenght + 1)) = OESuccess.Yes) Then
                    Continue For
                End If

                fileDeleteList1.Add(New InfoFile(folderElement, "", 0, True))
            Next

            ' A complete synchronisation replaces the record with exactly this upload's entries.
            ConfigSite.UploadAllFileList.Save(newUploadAllFileList, GlobalConfiguration.LocalRootPath)
            Return fileDeleteList1
        End If

        Dim uploadList As New Dictionary(Of String, UploadAllFileList.SynchroInfo)
        ' Entries uploaded now are kept. Others are kept only while their project file still
        ' exists; otherwise they are deleted from the server and dropped from the record.
        For Each elem As KeyValuePair(Of String, UploadAllFileList.SynchroInfo) In uploadFileUploaded.UploadListFile
            If newUploadAllFileList.UploadListFile.ContainsKey(elem.Key) Then
                uploadList.Add(elem.Key, elem.Value)
                Continue For
            End If

            Dim fileName As String = elem.Key
            'attention le fichier .dat est considéré comme exclu de la vérification
            If fileName.StartsWith("Backup") AndAlso Not fileName.Equals("Backup/.htaccess") Then fileName = fileName.Substring(prefixLenght + 1)

            If WorkConnection.FileNameExist(fileName, False) = OESuccess.Yes Then
                uploadList.Add(elem.Key, elem.Value)
            Else
                fileDeleteList1.Add(New InfoFile(elem.Key, "", 0, False))
            End If
        Next

        Dim folderList As New List(Of String)
        For Each folderElement As String In uploadFileUploaded.UploadListFolder
            If newUploadAllFileList.UploadListFolder.Contains(folderElement) Then
                folderList.Add(folderElement)
                Continue For
            End If

            Dim folderName As String = folderElement
            ' The "Backup" root folder is checked under its own name, and other backup folders
            ' lose the prefix before the check.
            If folderName.StartsWith("Backup") AndAlso Not folderName.Equals("Backup") Then folderName = folderName.Substring(prefixLenght + 1)

            If WorkConnection.Exist(folderName) = OESuccess.Yes Then
                folderList.Add(folderElement)
            Else
                fileDeleteList1.Add(New InfoFile(folderElement, "", 0, True))
            End If
        Next

        ' The kept entries form the new record, and this upload's entries are then added on top
        ' before it is saved.
        uploadFileUploaded = New ConfigSite.UploadAllFileList(uploadList, folderList)

        For Each elem As KeyValuePair(Of String, UploadAllFileList.SynchroInfo) In newUploadAllFileList.UploadListFile
            uploadFileUploaded.AddFile(elem.Key, elem.Value)
        Next

        For Each elem As String In newUploadAllFileList.UploadListFolder
            uploadFileUploaded.AddFolder(elem)
        Next

        ConfigSite.UploadAllFileList.Save(uploadFileUploaded, GlobalConfiguration.LocalRootPath)
        Return fileDeleteList1
    End Function

    ''' <summary>
    ''' Adds the folder of a path and all its ancestors to folderList, ordered from the root down,
    ''' skipping folders already in the list. For example, "a/b/c.css" buffers "a" and then "a/b".
    ''' The walk stops when GetParentDirectory returns an empty or null string.
    ''' </summary>
    Friend Sub CreateListingFolder(ByRef folderList As List(Of InfoFile), ByVal path As String)
        Dim parentPath As String

        parentPath = path
        ' A file path starts from its parent folder, while a folder path includes itself.
        If Not IsDirectory(path) Then parentPath = GetParentDirectory(path)

        Dim folderBufferList As New List(Of InfoFile)

        While Not String.IsNullOrEmpty(parentPath)
            Dim folderInfo As New InfoFile(parentPath, CombinePath(GlobalConfiguration.LocalRootPath, parentPath, "/"c), 0, True)
            If Not folderInfo.ContainInList(folderList) Then
                ' Inserting at the front while walking upwards leaves the buffer ordered from the
                ' root to the deepest folder, so parents are created before children.
                folderBufferList.Insert(0, folderInfo)
            End If
            parentPath = GetParentDirectory(parentPath)
        End While

        InfoFile.Union(folderList, folderBufferList)

    End Sub

    ''' <summary>
    ''' Adds the generated companion files of the given .tdat templates to uploadList and their
    ''' update markers to updateList, plus the .tdat files themselves as backups when online backup
    ''' is on. With lightUpload set, only templates carrying an update marker are taken.
    ''' </summary>
    Friend Sub UploadListingTemplate(ByRef uploadList As List(Of InfoFile), ByVal templateList As List(Of String), ByVal lightUpload As Boolean, ByRef updateList As List(Of String))

        Wait.SetText2(My.Resources.Text.Wait._0154, True)

        Dim listExtention As List(Of String) = UploadTemplateExtension()

        ' An empty template list adds nothing.
        If templateList.Count = 0 Then Exit Sub

        ' A single template is handled by deriving its companion names directly instead of listing
        ' the whole templates folder.
        If templateList.Count = 1 Then
            For Each page As String In templateList

                '----------------------------------------------------------------------------------------------
                ' Veritication que le template existe dans le dossier Templates avant de l'Uploader
                '----------------------------------------------------------------------------------------------

                If lightUpload Then
                    ' In a light upload, a template without an update marker is unchanged and is
                    ' skipped.
                    If WorkConnection.Exist(UpdateFilePath(page)) <> OESuccess.Yes Then
                        Continue For
                    End If
                End If

                For Each extention As String In listExtention
                    If Not ExcludeFileToUpload(extention) Then
                        Dim fileName As String

                        ' The companion name swaps ".tdat" for each extension, so
                        ' "Templates/t1.tdat" yields "Templates/t1.css", "Templates/t1.js" and
                        ' "Templates/t1.php". Only the ones that exist are uploaded.
                        fileName = page.Replace(".tdat", extention)

                        If WorkConnection.Exist(fileName) = OESuccess.Yes Then
                            uploadList.Add(New InfoFile(fileName, CombinePath(GlobalConfiguration.LocalRootPath, fileName, "/"c), WorkConnection.GetFileLenght(fileName), False))
                        End If
                    End If
                Next
                ' The template's marker is queued for cleaning after the upload.
                updateList.Add(UpdateFilePath(page))
                If ApplicationConfig.AppSaveOnline Then
                    Dim HtmlFile As New OEIO.FileInfo(CombinePath(GlobalConfiguration.LocalRootPath, page, "/"c), True, True)
                    If HtmlFile.IsValide = OESuccess.Yes Then uploadList.Add(New InfoFile(CombinePath("Backup", page, "/"c), HtmlFile.FullName(True, True), HtmlFile.Length(True, True), False))
                End If
            Next
        Else
            ' Several templates are handled by listing the top level of the templates folder once
            ' and matching files against templateList.
            Dim fileMapGroup As FilesMap = WorkConnection.GetListElement(GetStructurePath(StructureType.Templates, "", ""), "", False, False)

            If lightUpload Then


                'if lightUpload = True so  update all changed
                Dim listTemplate As New List(Of String)
                ' Markers end in ".upd". For example, "Templates/t1.tdat.upd" stands for
                ' "Templates/t1.tdat", and that template is kept only if it was requested. The
                ' marker itself is queued for cleaning.
                For Each element As FilesMap In fileMapGroup.CollFile
                    If element.Extension = ".upd" Then
                        Dim templatePath As String = element.FilePath.Replace(".upd", "")

                        If templateList.Contains(templatePath) Then
                            listTemplate.Add(templatePath)
                            updateList.Add(element.FilePath)
                        End If
                    End If
                Next

                ' From here on, the list holds only changed templates. The caller's list stays
                ' unchanged because the parameter is ByVal.
                templateList = listTemplate
            End If

            For Each element As FilesMap In fileMapGroup.CollFile
                If ApplicationConfig.AppSaveOnline Then
                    If templateList.Contains(element.FilePath) Then uploadList.Add(New InfoFile(CombinePath("Backup", element.FilePath, "/"c), element.FullFilePath, element.Size, False))
                End If


                ' A companion file is uploaded when its extension is one of the template
                ' extensions and its .tdat counterpart is selected. For example, "Templates/t1.js"
                ' matches "Templates/t1.tdat".
                If listExtention.Contains(element.Extension) AndAlso Not ExcludeFileToUpload(element.FilePath) Then
                    Dim path As String = element.FilePath.Replace(element.Extension, ".tdat")
                    If templateList.Contains(path) Then
                        uploadList.Add(New InfoFile(element.FilePath, element.FullFilePath, element.Size, False))
                    End If

                End If


            Next
        End If

    End Sub

    ''' <summary>
    ''' True for temporary HTML outputs, judged by the associated ".tmp.htm" extension or a name
    ''' ending in ".tmpcapture.htm". Such files are never uploaded.
    ''' </summary>
    Friend Function ExcludeFileToUpload(ByVal filePath As String) As Boolean

        If String.Equals(GetAssociatFileExtention(filePath), ".tmp.htm") OrElse
                                        filePath.EndsWith(".tmpcapture.htm") Then
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Collects the resources a page links to, following template links recursively. templateList
    ''' records visited templates so that each is walked once and cyclic template links cannot
    ''' recurse forever. The method does nothing for uploads without resources or for pages unknown
    ''' to the links map.
    ''' </summary>
    Friend Sub UploadCompleteListRessource(ByRef ressourceList As List(Of InfoFile), ByRef folderList As List(Of InfoFile), ByRef updateList As List(Of String), ByVal linkMap As LinksMap, ByVal pathPage As String, ByRef templateList As List(Of String))
        Dim lp As LinksPage

        '------------------------------------------------
        ' Invalidation du lister ressource si Upload_CompleteSiteWithoutRessource = Vrai
        '-----------------------------------------------

        If Upload_CurrentType = TypeUpload.CompleteSiteWithoutRessource Then Exit Sub

        lp = linkMap.FindLinksPage(pathPage)

        If lp Is Nothing Then
            Exit Sub
        End If

        Wait.SetText2(String.Format(My.Resources.Text.Wait._0117, pathPage), True)

        For Each link As Link In lp.Links
            ' Links flagged as banned from upload are never listed.
            If link.BannedFromUpload Then Continue For
            '--------------------------------------------------------------------------------
            ' Information complementaire pour la lecture des lind de page
            'Link.GetListSitePath retourn les link du LinksPage(page) associe d'un LinksMap
            '-------------------------------------------------------------------------------
            For Each sitePath As KeyValuePair(Of String, String) In link.GetListSitePath
                Select Case link.GetLinkType(sitePath.Key)
                    Case Link.EnuLinkType.PageTemplate
                        ' A template already in the list has been walked, so it is skipped.
                        ' Otherwise it is recorded before recursing.
                        If templateList.Contains(sitePath.Value) Then
                            Continue For
                        End If
                        templateList.Add(sitePath.Value)
                        UploadCompleteListRessource(ressourceList, folderList, updateList, linkMap, sitePath.Value, templateList)

                    ' Automatic pages, free URLs, custom pages, preformatted JavaScript and
                    ' anchors are not files to upload and add nothing.
                    Case Link.EnuLinkType.AutoPage

                    Case Link.EnuLinkType.FreeUrl

                    Case Link.EnuLinkType.CustomPage
                    Case Link.EnuLinkType.JavascriptPreformat
                    Case Link.EnuLinkType.Anchor
                    Case Else
                        Dim testResultNew As New InfoFile(sitePath.Value)
                        ' Resources already in the list are skipped, so a resource shared by
                        ' several pages is uploaded once.
                        If testResultNew.ContainInList(ressourceList) Then Continue For
                        Dim lenght As Long = WorkConnection.GetFileLenght(sitePath.Value)

                        ' Only resources with a positive length in the work connection are
                        ' uploaded and get their marker queued. Their folders are listed even when
                        ' the file itself is not found.
                        If lenght > 0 Then
                            ressourceList.Add(New InfoFile(sitePath.Value, CombinePath(GlobalConfiguration.LocalRootPath, sitePath.Value, "/"c), lenght))
                            updateList.Add(UpdateFilePath(sitePath.Value))
                        End If
                        CreateListingFolder(folderList, sitePath.Value)
                End Select
            Next
        Next
    End Sub

    ''' <summary>
    ''' Lists the site installation files, and for upload types other than complete and light also
    ''' the changed "other" and font resources. It fires the upload-start event first. It returns
    ''' False only when the installation folder cannot be listed and the user chooses not to
    ''' continue.
    ''' </summary>
    Friend Function UploadInstallFile(ByRef fileUploadList As List(Of InfoFile), ByRef folderUploadList As List(Of InfoFile), ByVal withSynchro As Boolean) As Boolean
        Dim localConnection As LocalConnection
        Dim fileMap As FilesMap

        Dim waitText1 As String = Wait.GetText1()
        Wait.SetText1(waitText1 & " - " & My.Resources.Text.Wait._0155, Wait.WaitIconType.Loading, True)
        '-------------------------------------------------------------------------------------------
        ' Evenement Popup html Begin Upload
        '-------------------------------------------------------------------------------------------
        DB.DBTools.OnStartUpload()

        '------------------------------------------------------------------------------------------
        ' Test la Connexion
        '------------------------------------------------------------------------------------------
        localConnection = New LocalConnection(Config.ConnectionUsage.Work, GetStructurePath(StructureType.SiteSync, "", ""))
        fileMap = localConnection.GetListElement("", "", True, True)

        ' An unreadable installation folder is reported. If the user answers Yes, True is returned
        ' so the upload goes on without these files.
        If fileMap Is Nothing Then
            OError.ShowUserError("00 0 1 00", "", "", "")
            If ModMsgBox.OEMsgBox(My.Resources.Text.Question._0043, ModMsgBox.MsgBoxType.Question_YesNo, My.Resources.Text.Question._0044) = ModMsgBox.MsgBoxReturn.No Then Return False

            Return True
        End If

        ' The stored upload record lets InstallSiteSyncList skip unchanged installation files. It
        ' may be Nothing.
        Dim uploadSynchroLoc As UploadAllFileList = UploadAllFileList.Open(GlobalConfiguration.LocalRootPath)

        InstallSiteSyncList(fileMap, uploadSynchroLoc, fileUploadList, folderUploadList, localConnection, withSynchro)

        If Upload_CurrentType = TypeUpload.CompleteSiteSync OrElse Upload_CurrentType = TypeUpload.CompleteSiteWithoutRessource OrElse Upload_CurrentType = TypeUpload.LightsiteSync Then
            Return True
        End If

        Dim folderSyncro As String

        '--------------------------------------------------
        ' Ajout de la ressource Normal et Font Sauf les Images favicon et Skin
        '--------------------------------------------------
        folderSyncro = GetStructurePath(StructureType.Files_Other, "", "")
        Wait.SetText1(My.Resources.Text.Wait._0202 & folderSyncro, Wait.WaitIconType.Loading, True)
        ' The resource folders are listed with withSynchro set, so only files with an update
        ' marker are added.
        UploadRessourceFolder(GlobalConfiguration.WorkingSystem.WorkConnection.GetListElement(folderSyncro, "", True, True), fileUploadList, folderUploadList, True)

        folderSyncro = GetStructurePath(StructureType.Files_Fonts, "", "")
        Wait.SetText1(My.Resources.Text.Wait._0202 & folderSyncro, Wait.WaitIconType.Loading, True)
        UploadRessourceFolder(GlobalConfiguration.WorkingSystem.WorkConnection.GetListElement(folderSyncro, "", True, True), fileUploadList, folderUploadList, True)

        ' Restores the wait text captured at the start.
        Wait.SetText1(waitText1, Wait.WaitIconType.Loading, True)
        Return True

    End Function

    ''' <summary>
    ''' Walks the installation folder tree into the upload lists. The skin image folder, the garbage
    ''' folder and the dbadmin folder are always skipped, and the "Common" folder is listed without
    ''' its content. Without a usable upload record or synchronisation, every file except .null and
    ''' .tmp is taken. Otherwise a recorded file is taken only if it changed.
    ''' </summary>
    Private Sub InstallSiteSyncList(ByRef fileMap As FilesMap, ByVal uploadAllFileList As UploadAllFileList, ByRef fileUploadList As List(Of InfoFile), ByRef folderUploadList As List(Of InfoFile), ByRef applicationConn As LocalConnection, ByVal withSynchro As Boolean)

        If uploadAllFileList Is Nothing OrElse uploadAllFileList.UploadListFile.Count = 0 OrElse Not withSynchro Then

            For Each element As FilesMap In fileMap.CollFolder
                Dim path As String = element.FilePath.Replace("\", "/")

                If String.Equals(path, "WEFiles/Image/Skin") OrElse String.Equals(path, "Garbage") Then
                    Continue For
                End If

                If String.Equals(path, "Common") Then
                    folderUploadList.Add(New InfoFile(element.FilePath, CombinePath(applicationConn.ConnectionPath, element.FilePath, "/"c), 0, True))
                    Continue For
                End If


                If String.Equals(path, "WEFiles/Server/DB/dbadmin") Then
                    Continue For
                End If

                ' Children are listed before the parent is inserted at the front, which leaves
                ' each parent ahead of its subfolders in folderUploadList.
                InstallSiteSyncList(element, uploadAllFileList, fileUploadList, folderUploadList, applicationConn, withSynchro)
                folderUploadList.Insert(0, New InfoFile(element.FilePath, CombinePath(applicationConn.ConnectionPath, element.FilePath, "/"c), 0, True))
            Next

            For Each element As FilesMap In fileMap.CollFile
                If String.Equals(element.Extension, ".null") Then Continue For
                If String.Equals(element.Extension, ".tmp") Then Continue For

                fileUploadList.Add(New InfoFile(element.FilePath, CombinePath(applicationConn.ConnectionPath, element.FilePath, "/"c), element.Size, False, element.CreateDate, element.UpdateDate))
            Next
            Exit Sub
        End If

        For Each element As FilesMap In fileMap.CollFolder
            Dim path As String = element.FilePath.Replace("\", "/")
            If String.Equals(path, "WEFiles/Image/Skin") OrElse String.Equals(path, "Garbage") Then
                Continue For
            End If

            ' "Common" is added only while the record lacks it, and its content is never listed
            ' here.
            If String.Equals(path, "Common") Then
                If uploadAllFileList.UploadListFolder.Contains("Common") Then
                    Continue For
                End If

                folderUploadList.Add(New InfoFile(element.FilePath, CombinePath(applicationConn.ConnectionPath, element.FilePath, "/"c), 0, True))
                Continue For
            End If

            If String.Equals(path, "WEFiles/Server/DB/dbadmin") Then
                Continue For
            End If

            InstallSiteSyncList(element, uploadAllFileList, fileUploadList, folderUploadList, applicationConn, withSynchro)

            ' Recorded folders are not listed again, but their content is still walked.
            If uploadAllFileList.UploadListFolder.Contains(element.FilePath) Then Continue For
            folderUploadList.Insert(0, New InfoFile(element.FilePath, CombinePath(applicationConn.ConnectionPath, element.FilePath, "/"c), 0, True))
        Next

        For Each element As FilesMap In fileMap.CollFile
            If String.Equals(element.Extension, ".null") Then Continue For
            If String.Equals(element.Extension, ".tmp") Then Continue For

            Dim testElement As New InfoFile(element.FilePath, CombinePath(applicationConn.ConnectionPath, element.FilePath, "/"c), element.Size, False, element.CreateDate, element.UpdateDate)

            ' A recorded file is uploaded when it has an update marker, or when its size or last
            ' update date differs from the record. For example, an unchanged size with a newer
            ' date uploads it. Its folders are listed in every case.
            If uploadAllFileList.UploadListFile.ContainsKey(element.FilePath) Then
                If WorkConnection.Exist(UpdateFilePath(element.FilePath)) = OESuccess.Yes Then
                    fileUploadList.Add(testElement)
                Else
                    Dim synchro As UploadAllFileList.SynchroInfo = uploadAllFileList.UploadListFile(element.FilePath)

                    If Equals(element.Size, synchro.UploadSize) AndAlso DateTime.Equals(element.UpdateDate, synchro.UpdateDate) Then
                        Continue For
                    End If

                    fileUploadList.Add(testElement)
                End If
                CreateListingFolder(folderUploadList, element.FilePath)
            Else
                ' A file that is not in the record is new and is always uploaded together with its
                ' folders.
                fileUploadList.Add(testElement)
                CreateListingFolder(folderUploadList, element.FilePath)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only an administrator renders and uploads the .htaccess file. Other users get True with
    ''' nothing done. The rendered files are copied to the temporary directory. On success, the
    ''' rendered state is cleaned and saved, and each path in elementDeleteList is removed from the
    ''' work connection with its update marker.
    ''' </summary>
    Friend Function HtAccesUpload(ByRef fileUploadList As List(Of InfoFile), ByRef elementDeleteList As List(Of String), ByVal completeUpload As Boolean) As Boolean

        If Not GlobalConfiguration.IamADMIN Then Return True


        GlobalConfiguration.HtAccess.SaveRender(fileUploadList, elementDeleteList, completeUpload)

        Dim conn As New LocalConnection(Config.ConnectionUsage.Work, Upload_TempDirectoryPath)

        ' A failed copy is reported, and the user decides whether to continue. Yes returns True
        ' but skips the cleanup and deletions below.
        If conn.MoveElement(fileUploadList, BrilavikConnection.ActionDirection.ToDistantConnection, True, False, False, False).Count > 0 Then
            OError.ShowUserError("01 3 1 25", "", "", "")
            If ModMsgBox.OEMsgBox(My.Resources.Text.Question._0043, ModMsgBox.MsgBoxType.Question_YesNo, My.Resources.Text.Question._0044) = ModMsgBox.MsgBoxReturn.No Then
                Return False
            End If
            Return True
        End If

        '------------------------------------------------------------------------------
        'Success Generation of HtAccess
        '------------------------------------------------------------------------------
        GlobalConfiguration.HtAccess.CleanHtAccess()
        UIAction.Various.SaveHtAccess()

        For Each element As String In elementDeleteList
            GlobalConfiguration.WorkingSystem.WorkConnection.Delete(element)
            GlobalConfiguration.WorkingSystem.WorkConnection.Delete(UpdateFilePath(element))
        Next

        Return True
    End Function

    ''' <summary>
    ''' Lists a resource folder tree into the upload lists, with parents ahead of their subfolders.
    ''' It skips .null, .tmp and .upd files. With withSynchro set, only files that have an update
    ''' marker are added. A Nothing listing adds nothing.
    ''' </summary>
    Private Sub UploadRessourceFolder(ByVal fileMap As FilesMap, ByRef fileUploadList As List(Of InfoFile), ByRef folderUploadList As List(Of InfoFile), ByVal withSynchro As Boolean)

        If fileMap Is Nothing Then Exit Sub

        For Each element As FilesMap In fileMap.CollFolder
            UploadRessourceFolder(element, fileUploadList, folderUploadList, withSynchro)
            folderUploadList.Insert(0, New InfoFile(element.FilePath, element.FullFilePath, 0, True))
        Next

        For Each element As FilesMap In fileMap.CollFile
            If String.Equals(element.Extension, ".null") OrElse String.Equals(element.Extension, ".tmp") OrElse String.Equals(element.Extension, ".upd") Then Continue For

            If withSynchro Then
                If GlobalConfiguration.WorkingSystem.WorkConnection.Exist(UpdateFilePath(element.FilePath)) = OESuccess.Yes Then

                    fileUploadList.Add(New InfoFile(element.FilePath, element.FullFilePath, element.Size, False, element.CreateDate, element.UpdateDate))

                End If
            Else
                fileUploadList.Add(New InfoFile(element.FilePath, element.FullFilePath, element.Size, False, element.CreateDate, element.UpdateDate))

            End If
        Next
    End Sub

#End Region

#Region "Favicone"

    Friend MustOverride Sub AddFavicon(ByVal originPath As String, ByVal destinationName As String)
    Friend MustOverride Sub RemoveFavicon(ByVal path As String)

#End Region

#Region "SiteMap"
    ''' <summary>
    ''' Default that reports success. Derived systems override it when page data must be fetched.
    ''' </summary>
    Friend Overridable Function GetPageDat(ByVal pageList As List(Of String), ByVal localRootPath As String) As Boolean
        Return True
    End Function

    Friend MustOverride Function GetSiteMaps() As FilesMap

    Friend MustOverride Sub HtmClean(ByVal codesLanguage As List(Of String))

#End Region

#Region "Export/Import File Independent"

    Friend Overridable Function ImportIndependantFile(ByVal path As String) As Boolean
        Return True
    End Function

    Friend Overridable Function ExportIndependantFile(ByVal path As String) As Boolean
        Return True
    End Function
#End Region

#Region "Lock/UnLock"

    Friend MustOverride Function LockProject() As Boolean

    ''' <summary>
    ''' Releases the project lock through the work connection. Only a definite Yes counts as
    ''' success.
    ''' </summary>
    Friend Overridable Function UnLockProject() As Boolean

        If WorkConnection.UnLockConfig(StructureType.ProjectLock) <> OESuccess.Yes Then Return False

        Return True
    End Function

#End Region

#Region "Search And Replace Function"

    Friend MustOverride Function GetProjectThumbnail() As String
    ''' <summary>
    ''' Finds a project thumbnail as a full local path. The home page's thumbnail, named after its
    ''' serial plus ".jpg", is preferred; otherwise the first page in the links map that has one is
    ''' used. It returns Nothing when no links map or no thumbnail exists.
    ''' </summary>
    Friend Function BaseGetProjectThumbnail(Local_Connection As BrilavikConnection) As String

        Dim LinkConn As New LinksMapConnection(False)
        If LinkConn.LinksMap Is Nothing Then Return Nothing

        'Check if Home page have a thumbnail
        Dim physicalThumbName As String = LinkConn.LinksMap.GetSerialFromDataPagePath(GlobalConfiguration.DefaultFileName) & ".jpg"
        If physicalThumbName Is Nothing Then Return Nothing

        ' Thumbnail paths are relative to the thumbnail structure folder and are checked through
        ' the given connection before being made absolute with the local root.
        Dim physicalThumbPath As String = GetStructurePath(StructureType.Thumbnail, "", physicalThumbName)
        If Local_Connection.Exist(physicalThumbPath) = OESuccess.Yes Then
            'We kept the thumbail
            physicalThumbPath = CombinePath(GlobalConfiguration.LocalRootPath, physicalThumbPath, "/"c)
            Return physicalThumbPath
        End If

        'Search an other thumbail if Home page not have a thumbnail
        For Each Elem As LinksPage In LinkConn.LinksMap.LinksPagesValues

            Dim PathThumbnail As String = GetStructurePath(StructureType.Thumbnail, "", Elem.Serial & ".jpg")

            If Local_Connection.Exist(PathThumbnail) = OESuccess.Yes Then
                'We kept the thumbail
                PathThumbnail = CombinePath(GlobalConfiguration.LocalRootPath, PathThumbnail, "/"c)
                Return PathThumbnail
            End If
        Next

        Return Nothing
    End Function

#End Region

#Region "Complete"

    ''' <summary>
    ''' A complete upload always covers the site root ("") and, unless resources are excluded, the
    ''' "other" files and fonts folders.
    ''' </summary>
    Friend Overridable Function CompleteUpload() As Boolean
        Dim listPath As New List(Of String)

        listPath.Add("")
        If Upload_CurrentType <> TypeUpload.CompleteSiteWithoutRessource Then
            listPath.Add(GetStructurePath(StructureType.Files_Other, "", ""))
            listPath.Add(GetStructurePath(StructureType.Files_Fonts, "", ""))
        End If
        Return CompleteUpload(listPath)
    End Function

    Friend MustOverride Function CompleteUpload(ByVal listPath As List(Of String)) As Boolean

    ''' <summary>
    ''' A light upload covers only the site root.
    ''' </summary>
    Friend Overridable Function LightUpload() As Boolean
        Dim listPath As New List(Of String)

        listPath.Add("")
        Return LightUpload(listPath)
    End Function
    Friend MustOverride Function LightUpload(ByVal listPath As List(Of String)) As Boolean
#End Region

#Region "Template"

    Friend MustOverride Function GetTemplatesList() As String()

    Friend MustOverride Function SyncroTemplate(Optional ByRef linksMap As LinksMap = Nothing) As Boolean

#End Region

#Region "Duplicate"

    Friend MustOverride Function Duplicate(ByVal sourcePath As String, ByVal destinationPath As String) As Boolean

#End Region

#Region "Folder"

    Friend MustOverride Function FolderRename(ByVal folderPath As String, ByVal newFolderPath As String) As Boolean

    Friend MustOverride Function FolderCreate(ByVal folderName As String, ByVal sourceFolder As String) As Boolean

    Friend MustOverride Function FolderCreateLocal(ByVal folderPath As String) As Boolean

    Friend MustOverride Function FolderDelete(ByVal folderPath As String, ByVal size As String) As Boolean

    Friend MustOverride Function FolderMove(ByVal originPath As String, ByVal destinationPath As String) As Boolean

    ''' <summary>
    ''' Bins a folder the same way BaseDeletePage bins a page: it keeps one binned copy per original
    ''' path, saves the garbage record only after a successful move, and updates the links map for
    ''' everything inside the folder. An empty path returns False, and a folder that is already gone
    ''' returns True after informing the user.
    ''' </summary>
    Friend Function BaseDeleteFolder(ByVal folderPath As String, ByVal size As String) As Boolean

        If String.IsNullOrEmpty(folderPath) Then Return False

        Wait.SetText2(My.Resources.Text.Wait._0031, True)

        '----------------------------------------------------------------------------------------------
        'Controle si le dossier et toujour existant pour éviter les mauvaise manoeuvre de projExplorer dans le cas de supression
        '----------------------------------------------------------------------------------------------

        If WorkConnection.Exist(folderPath) <> OESuccess.Yes Then
            ModMsgBox.OEMsgBox("Le dossier que vous voulez supprimer d'existe plus dans le projet. Actualisez votre explorateur de projet", ModMsgBox.MsgBoxType.Info, "Suppression impossible")
            Return True
        End If
        Dim oldPath As String = String.Empty

        Dim linksChangedList As New Dictionary(Of String, String)
        Dim folderChangedList As New Dictionary(Of String, String)


        Dim garbageConfigConnection As New Config.Garbage.GarbageConfigConn(GlobalConfiguration.LocalRootPath)

        Dim garbage As Config.Garbage.Garbage = garbageConfigConnection.Open

        If garbage Is Nothing Then
            garbage = New Config.Garbage.Garbage()
        End If

        Dim garbageElement As Config.Garbage.GarbageElement = garbage.GetElementByOldPath(folderPath)

        ' An earlier binned copy of the same folder is removed from the record and deleted first.
        ' Failing that deletion aborts with False.
        If garbageElement IsNot Nothing Then
            garbage.Remove(garbageElement.IdentifiantName)
            oldPath = CombinePath(GetStructurePath(StructureType.Garbage, "", ""), garbageElement.FullName, "/"c)

            If WorkConnection.Delete(oldPath) <> OESuccess.Yes Then
                OError.ShowUserError("01 3 0 22", folderPath, "", "")
                Return False
            End If
        End If

        '------------------------------------------------------------------------------------------------
        'Ajoute l'Image dans la configuration de la corbeille (garbageConfig) et récupère le nom physique dans la corbeille
        'Un fichier peut être remplacé par un autre de même non Se Conserver seulement la derniere Version en date 
        'Les fichiers de même non peuvent être placés en plusieur endroit dans le projet ce qui Oblige la corbeille à renommer
        'Les fichiers de même non avant le deplacement dans la corbeille pour etre unique   
        '-----------------------------------------------------------------------------------------------
        Dim garbagePhysicalFilename As String = garbage.Add(folderPath, size)
        ' Unlike pages, folders keep the physical name from Add with no extension appended.
        Dim garbageRelativeFilePath As String = CombinePath(GetStructurePath(StructureType.Garbage, "", ""), garbagePhysicalFilename, "/"c)

        '-------------------------------------------------------------------------------------------------------------------------------
        ' Déplacement du fichier vers la corbeille à défaut le Delete
        '-------------------------------------------------------------------------------------------------------------------------------

        Dim elementMap As FilesMap = WorkConnection.GetListElement(folderPath, "", True, False)

        Wait.SetText2(My.Resources.Text.Wait._0032, True)

        ' Any element that failed to move aborts the deletion, and the garbage record is left
        ' unsaved.
        If WorkConnection.MoveElement(folderPath, garbageRelativeFilePath, BrilavikConnection.ActionDirection.IntoDistantConnection, False, False, False, True).Count <> 0 Then
            OError.ShowUserError("01 3 0 12", "", "", "")
            Return False
        End If

        garbageConfigConnection.GarbageConfig = garbage
        garbageConfigConnection.Save()

        ' Maps the folder to its garbage location so that links under it can be rewritten to the
        ' new place.
        folderChangedList.Add(folderPath, garbageRelativeFilePath)

        ' Fills linksChangedList from the listed content, then asks the links map for the
        ' resulting actions.
        UIAction.LinksMap.Add_MAJLinkMapAction(linksChangedList, folderChangedList, elementMap, folderPath, garbageRelativeFilePath)

        Dim listAction As List(Of LinkAction) = UIAction.LinksMap.DeleteFolder_and_RenameFolder(oldPath, linksChangedList, folderChangedList)

        If listAction IsNot Nothing Then
            ExecuteListAction(listAction)
        End If

        Return True
    End Function

#End Region

#Region "Ressource"

    Friend MustOverride Function GetLocalConnection() As BrilavikConnection

    Friend MustOverride Function RessourceDelete(ByVal elementPath As String) As Boolean

    Friend MustOverride Function RessourceAdd(ByVal sourcePath As String, ByVal destinationPath As String, Optional ByVal auto As Boolean = False) As EnuTypeAction

    Friend MustOverride Function RessourceRename(ByVal oldPath As String, ByVal newPath As String, ByVal asynchrone As Boolean) As Boolean

    Friend MustOverride Sub RessourceImport(ByVal webPagePath As String, ByRef linkMap As LinksMap)

    Friend MustOverride Function RessourceListAndSynchro(ByVal folderParentPath As String, Optional ByVal searchPattern As String = "") As FilesMap

    Friend MustOverride Function RessourceListing(ByVal folderParentPath As String, Optional ByVal searchPattern As String = "") As FilesMap
#End Region

#Region "Tools"

    ''' <summary>
    ''' Base implementation runs nothing and returns an empty result, so link actions take effect
    ''' only in derived systems that override it.
    ''' </summary>
    Friend Overridable Function ExecuteListAction(ByVal listAction As List(Of LinkAction)) As Dictionary(Of String, LinkAction.EnuTypeAction)
        Return New Dictionary(Of String, LinkAction.EnuTypeAction)
    End Function

    ''' <summary>
    ''' Stores the connection and marks it as the work connection.
    ''' </summary>
    Friend Overridable Function SetWorkConnection(ByVal workConnection As BrilavikConnection) As Boolean

        _WorkConnection = workConnection
        _WorkConnection.ConnectionUsage = Config.ConnectionUsage.Work
        Return True
    End Function

    ''' <summary>
    ''' For FTP, local synchronisation is switched off on the connection before it is stored and
    ''' marked as the online connection.
    ''' </summary>
    Friend Sub SetOnlineConnection(ByVal onlineConnection As BrilavikConnection)
        If onlineConnection.TypeConnection = BrilavikConnectionType.Ftp Then
            DirectCast(onlineConnection, FTPConnection).WithSynchroLocal = False
        End If



        _OnlineConnection = onlineConnection
        _OnlineConnection.ConnectionUsage = Config.ConnectionUsage.Online
    End Sub

    ''' <summary>
    ''' Size of the installation folder, as measured through LocalConnection.
    ''' </summary>
    Friend Overridable Function GetSiteInstallFileSize() As Long
        Return LocalConnection.GetFolderLength(GetStructurePath(StructureType.SiteSync, "", ""))
    End Function

    ''' <summary>
    ''' Estimates an upload size by adding, to lightLenght, the resources and template companion
    ''' files of the given pages. It returns -1 when the links map cannot be loaded or when any step
    ''' throws.
    ''' </summary>
    Friend Overridable Function GetPropertiesUploadSize(ByVal lightLenght As Long, ByVal pageList As List(Of String)) As Long

        Try
            Dim Lenght As Long = lightLenght
            Dim folderCompleteRessourceList As New List(Of InfoFile)
            Dim fileCompleteRessourceList As New List(Of InfoFile)
            Dim updateListTemp As New List(Of String)
            Dim templateList As New List(Of String)
            Dim linksMapConn As New LinksMapConnection(False)
            Dim linksMap As LinksMap = linksMapConn.LinksMap


            If linksMap Is Nothing Then Return -1

            ' The first list argument receives the linked resources whose sizes are summed below.
            For Each page As String In pageList
                UploadCompleteListRessource(folderCompleteRessourceList, fileCompleteRessourceList, updateListTemp, linksMap, page, templateList)
            Next

            For Each Elem As InfoFile In folderCompleteRessourceList
                Lenght += Elem.Size
            Next

            Dim listing As New List(Of InfoFile)
            ' Templates found while walking the pages are listed in full, with lightUpload off, so
            ' their companion files count in the size.
            UploadListingTemplate(listing, templateList, False, updateListTemp)
            For Each Elem As InfoFile In listing
                Lenght += Elem.Size
            Next

            Return Lenght
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Default that reports success. Derived systems that need to lock and import configuration
    ''' files override it.
    ''' </summary>
    Friend Overridable Function BeginBlockFileConfig(ByVal configType As StructureType, ByVal withImport As Boolean, Optional ByVal showError As Boolean = True) As Boolean

        Return True
    End Function

    Friend Overridable Function EndBlockFileConfig(ByVal configType As StructureType, ByVal withExport As Boolean, ByVal showError As Boolean) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' Default that unlocks nothing and reports no failures.
    ''' </summary>
    Friend Overridable Function EndBlock(ByVal elementToUnlockList As List(Of String), ByVal withExport As Boolean, ByVal withVerif As Boolean, ByVal showError As Boolean) As List(Of String)
        Return New List(Of String)
    End Function

    ''' <summary>
    ''' Writes a page's HTML files from its links page, using the local root as source and the
    ''' temporary upload directory as output.
    ''' </summary>
    Friend Overridable Sub WritePageFiles(ByVal linksMap As LinksMap, ByVal pagePath As String)

        Dim linksPage As LinksPage = ExtractLinksPage(linksMap, pagePath, False)
        Page.WriteHtmlFiles(pagePath, linksPage, GlobalConfiguration.LocalRootPath, True, Upload_TempDirectoryPath)

    End Sub

#End Region

    ''' <summary>
    ''' Signals that the project was uploaded by requesting the "ProjIsUploaded" update.
    ''' </summary>
    Public Sub OnExport()
        RunTools.RequestUpdate("ProjIsUploaded", True)
    End Sub
End Class
End Namespace
