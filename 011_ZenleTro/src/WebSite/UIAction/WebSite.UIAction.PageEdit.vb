' Drives the page-editor windows of the main form: creating, opening, saving, turning a page into
' a template and closing FrmPageEdit MDI children. Saving goes through Save, which puts templates
' first with parents ahead of children, then ordinary pages. It saves them through the working
' system and then regenerates every page that uses a saved template, directly or through nested
' templates, queuing link-map actions for them. Closing asks about each page and remembers "for
' all" answers in Tools.Common.SaveAllPage. SaveCloseList then saves, removes local files of pages
' that no longer exist, closes the forms and ends the lock block on their paths.
Imports ZenleTro.Forms
Imports ZenleTro.Tools.Enu
Imports ZenleTro.Tools.Frm
Imports ZenleTro.Tools.Common
Imports ZenleTro.Tools.Path
Imports ZenleTro.WebSite.Manager
Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.LinksManager
Imports ZenleTro.Modules.ModMsgBox
Imports ZenleTro.Modules.ModMsgBoxRich
Imports ZenleTro.WebElement.Elements
Imports ZenleTro.WebSite.Users
Imports ZenleTro.WebSite.Config.Lock

Namespace WebSite.UIAction

    ''' <summary>
    ''' All members are shared and the class keeps no state of its own; it works on the open editor
    ''' forms, FrmMain and GlobalConfiguration.
    ''' </summary>
    Friend NotInheritable Class PageEdit

#Region "Save"

        ''' <summary>
        ''' Collects every open editor with unsaved changes and passes them to the prompting
        ''' overload. Yes means "go on with the upload", No means "upload without saving", Cancel
        ''' means stop. With nothing modified it returns Yes without asking.
        ''' </summary>
        Friend Shared Function SaveBeforeUpload() As ZenleTro.Tools.Enu.FunctionReturn
            Dim ListFrmPageEdit As New List(Of FrmPageEdit)
            Dim FrmPageEdit As FrmPageEdit
            For Each frm As System.Windows.Forms.Form In FrmMain.MdiChildren
                ' The exact type is compared rather than using TypeOf, so a subclass of
                ' FrmPageEdit would not be picked up.
                If frm.GetType IsNot GetType(FrmPageEdit) Then Continue For
                FrmPageEdit = DirectCast(frm, FrmPageEdit)
                If Not FrmPageEdit.PageUpdated Then Continue For
                ListFrmPageEdit.Add(FrmPageEdit)
            Next frm
            If ListFrmPageEdit.Count = 0 Then Return FunctionReturn.Yes
            Return SaveBeforeUpload(ListFrmPageEdit)
        End Function

        ''' <summary>
        ''' Like the parameterless overload, but ordinary pages count only if their data path is in
        ''' ListToUpload. Modified templates are always included, because they feed the pages that
        ''' use them.
        ''' </summary>
        Friend Shared Function SaveBeforeUpload(ListToUpload As List(Of String)) As ZenleTro.Tools.Enu.FunctionReturn
            Dim ListFrmPageEdit As New List(Of FrmPageEdit)
            Dim FrmPageEdit As FrmPageEdit
            For Each frm As System.Windows.Forms.Form In FrmMain.MdiChildren
                If frm.GetType IsNot GetType(FrmPageEdit) Then Continue For
                FrmPageEdit = DirectCast(frm, FrmPageEdit)
                If Not FrmPageEdit.PageUpdated Then Continue For
                If FrmPageEdit.PageConnection.Page.IsTemplate Then
                    ListFrmPageEdit.Add(FrmPageEdit)
                Else
                    ' Contains uses the list's default string equality, so the paths must match
                    ' exactly, including case.
                    If Not ListToUpload.Contains(FrmPageEdit.DataPagePath) Then Continue For
                    ListFrmPageEdit.Add(FrmPageEdit)
                End If
            Next frm
            If ListFrmPageEdit.Count = 0 Then Return FunctionReturn.Yes
            Return SaveBeforeUpload(ListFrmPageEdit)
        End Function

        ''' <summary>
        ''' Asks one Yes/No/Cancel question for the whole list. Yes or Ok saves the list and returns
        ''' Yes. No returns No without saving. Any other answer is treated as Cancel.
        ''' </summary>
        Friend Shared Function SaveBeforeUpload(listFrmBrilavikWebEdit As List(Of FrmPageEdit)) As ZenleTro.Tools.Enu.FunctionReturn
            Select Case ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0137, MsgBoxType.Question_YesNoCancel, "")
                Case MsgBoxReturn.Cancel
                    Return FunctionReturn.Cancel
                Case MsgBoxReturn.No
                    Return FunctionReturn.No
                Case MsgBoxReturn.Ok, MsgBoxReturn.Yes
                Case Else
                    Return FunctionReturn.Cancel
            End Select
            Save(listFrmBrilavikWebEdit)
            Return FunctionReturn.Yes
        End Function

        ''' <summary>
        ''' Each open editor rebuilds its own list of forbidden template paths. This is called after
        ''' a template is created or saved, so that template choices stay current.
        ''' </summary>
        Friend Shared Sub UpdateForbiddenTemplateList()
            For Each pageEditFrm As FrmPageEdit In ZenleTro.Tools.Frm.GetAllOpenPageEdit
                pageEditFrm.UpdateForbiddenTemplatePathList()
            Next
        End Sub

        ''' <summary>
        ''' Turns the active page into a template in place. The same editor is re-initialised on a
        ''' new .tdat path in the templates folder and given a new serial. It is then saved, and the
        ''' old page is deleted, except that for the default page the user is asked first.
        ''' </summary>
        Friend Shared Sub DuplicateCurrentPageToTemplate()
            Dim FrmPageEdit As FrmPageEdit = BaseForm.CurrentFrmPageEdit
            ' Kept before the page is re-initialised, because DataPagePath changes and the old
            ' path is needed to delete the old page and its site-map node.
            Dim oldPageDataPagePath As String = FrmPageEdit.DataPagePath
            'Getting template folder path
            Dim Path_TemplatesFolder As String = ZenleTro.Tools.Path.GetStructurePath(ZenleTro.Tools.Enu.StructureType.Templates, "", "")
            'Getting the next tmeplate Id
            Dim templateFileName As String = ZenleTro.Tools.File.SearchFileName(Path_TemplatesFolder, GlobalConfiguration.WorkingSystem.WorkConnection, My.Resources.Text.Control._0028 & GetFileOrFolderName(FrmPageEdit.DataPagePath, False), ".tdat")
            'update datapagepath
            Dim newPagePath As String = CombinePath(Path_TemplatesFolder, templateFileName, "/"c)
            ' Initialize keeps the existing LinksPage, so the links the page already had move over
            ' to the template path.
            FrmPageEdit.PageConnection.Page.Initialize(newPagePath, FrmPageEdit.PageConnection.Page.LinksPage, Nothing)
            ' The connection path is set as well as the page path, so that Save writes to the new
            ' file and not back to the old page.
            FrmPageEdit.PageConnection.DataPagePath = newPagePath
            'update serial
            FrmPageEdit.PageConnection.Page.NewSerial()
            ' The links page takes the same new serial, so the copy does not share identity with
            ' the page it came from.
            FrmPageEdit.PageConnection.Page.LinksPage.SetNewSerial(FrmPageEdit.PageConnection.Page.Serial)
            ' Every element is re-bound to the re-initialised page; the True argument is passed on
            ' to UpdatePage.
            For Each element As WebElement.Elements.ElementBase In FrmPageEdit.PageConnection.Page.AllElementsCache(False)
                element.UpdatePage(FrmPageEdit.PageConnection.Page, True)
            Next
            'Saving the new template
            Dim listPage As New List(Of FrmPageEdit)
            listPage.Add(FrmPageEdit)
            ' Saved before the old page is deleted, so the content exists under the template path
            ' first.
            Save(listPage)
            'updating Xsitemap
            FrmMain.CtldXSiteMap.AssignmentFocusNode(newPagePath)

            ' Deleting the default page would leave the site without one, so the user is asked
            ' first. Any answer other than No deletes it and creates a new, empty default page in
            ' its place.
            If String.Equals(oldPageDataPagePath, GlobalConfiguration.DefaultFileName) Then
                Dim Msgboxrep As MsgBoxReturn = ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0192, MsgBoxType.Question_YesNo, "")
                If Msgboxrep <> MsgBoxReturn.No Then
                    DuplicateDeleteOldPage(oldPageDataPagePath)
                    FrmMain.CtldXSiteMap.DeleteNodeByPath(oldPageDataPagePath)
                    CreateNew("", GlobalConfiguration.DefaultFileName, "", "")
                End If
            Else
                ' Any other page is deleted without asking, because its content now lives in the
                ' template.
                DuplicateDeleteOldPage(oldPageDataPagePath)
                FrmMain.CtldXSiteMap.DeleteNodeByPath(oldPageDataPagePath)
            End If
            ' Redrawn last, once the editor is bound to the template and the site map has been
            ' updated.
            FrmPageEdit.RefreshPage()
        End Sub

        ''' <summary>
        ''' Deletes the old page through the working system behind a wait box that shows its file
        ''' name.
        ''' </summary>
        Private Shared Sub DuplicateDeleteOldPage(OldFrmPagePath As String)
            ZenleTro.Tools.Frm.WaitOpen(String.Format(My.Resources.Text.Wait._0026, ZenleTro.Tools.Path.GetFileOrFolderName(OldFrmPagePath, False)), ZenleTro.Tools.Frm.WaitIconType.Loading, False)
            Dim Deleted As Boolean = GlobalConfiguration.WorkingSystem.PageDelete(OldFrmPagePath, "")
            ZenleTro.Tools.Frm.WaitClose()
        End Sub

        ''' <summary>
        ''' Shows the page or template creation dialog and then creates the file through the
        ''' four-argument overload. It returns the new data path, or Nothing if the dialog is not
        ''' confirmed or gives no name.
        ''' </summary>
        Friend Shared Function CreateNew(FolderPath As String, IsTemplate As Boolean) As String
            Dim NewPageName As String = Nothing
            Dim PageTitle, TemplateName As String
            PageTitle = String.Empty
            TemplateName = String.Empty

            If IsTemplate Then
                ' The wait box covers only the dialog's construction, which can take time, and is
                ' closed before the dialog is shown.
                ZenleTro.Tools.Frm.WaitOpen(My.Resources.Text.Wait._0060, ZenleTro.Tools.Frm.WaitIconType.Loading, True)
                Dim FrmCreateTemplatePage As New FrmCreateTemplatePage(FolderPath)
                ZenleTro.Tools.Frm.WaitClose()
                If FrmCreateTemplatePage.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Return Nothing
                ' A template gets the .tdat extension and has no title. Its TemplateName is the
                ' parent template it derives from.
                NewPageName = FrmCreateTemplatePage.Get_TemplatePageName(".tdat")
                TemplateName = FrmCreateTemplatePage.GetTemplateParentPath
                FrmCreateTemplatePage.Dispose()
                'Updating Forbiadden Template List
                UpdateForbiddenTemplateList()
            Else
                ZenleTro.Tools.Frm.WaitOpen(My.Resources.Text.Wait._0059, ZenleTro.Tools.Frm.WaitIconType.Loading, True)
                Dim FrmCreatePage As New FrmCreatePage(FolderPath)
                ZenleTro.Tools.Frm.WaitClose()
                If FrmCreatePage.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Return Nothing
                ' A normal page gets the .dat extension, a title and the template it is based on.
                NewPageName = FrmCreatePage.GetWebPageName(".dat")
                PageTitle = FrmCreatePage.GetTitlePage
                TemplateName = FrmCreatePage.GetTemplate
                FrmCreatePage.Dispose()
            End If
            If NewPageName Is Nothing Then Return Nothing
            Return CreateNew(FolderPath, NewPageName, PageTitle, TemplateName)
        End Function

        ''' <summary>
        ''' Creates the page file through the working system and opens it in a new editor, which is
        ''' attached to FrmMain before it is shown. Rendering starts only after Show, and the path
        ''' is read back from the connection because PageNew may choose it.
        ''' </summary>
        Friend Shared Function CreateNew(FolderPath As String, PageName As String, PageTitle As String, TemplatePath As String) As String
            Dim pageConnection As ZenleTro.WebElement.PageConn = GlobalConfiguration.WorkingSystem.PageNew(FolderPath, PageName)
            Dim newFrmPageEdit As New FrmPageEdit(pageConnection, False)    'Initialize and add to mdichild
            newFrmPageEdit.SetTitlePage(PageTitle)    'Setting Title
            newFrmPageEdit.SetTemplatePath(TemplatePath)
            newFrmPageEdit.MdiParent = FrmMain    'Attach to main form
            newFrmPageEdit.Show()
            newFrmPageEdit.StartPageRender()
            Return pageConnection.DataPagePath
        End Function

        ''' <summary>
        ''' Returns the editor for the page. If it is already open, that editor gets focus and no
        ''' second copy is opened. Otherwise the page is opened with the given rights and a new
        ''' editor is created. When OpenAsync is True, rendering is not started here.
        ''' </summary>
        Friend Shared Function Open(DataPagePath As String, Rights As Rights, OpenAsync As Boolean) As FrmPageEdit
            If Various.WebPageIsOpen(DataPagePath) Then
                Dim FrmPageEdit As FrmPageEdit = FindFrmPageEdit(DataPagePath)
                FrmPageEdit.Focus()
                Return FrmPageEdit
            End If
            ZenleTro.Tools.Frm.WaitOpen(String.Format(My.Resources.Text.Wait._0015, GetFileOrFolderName(DataPagePath, False)), ZenleTro.Tools.Frm.WaitIconType.Download, False)
            Dim pageConnection As ZenleTro.WebElement.PageConn
            pageConnection = GlobalConfiguration.WorkingSystem.PageOpen(DataPagePath, Rights)
            ' A failed open shows the user error with the requested path and returns Nothing, so
            ' callers must check the result.
            If pageConnection Is Nothing Then
                OError.ShowUserError("01 2 0 31", DataPagePath, "", "")
                Return Nothing
            End If
            Dim newFrmPageEdit As New FrmPageEdit(pageConnection, OpenAsync)
            newFrmPageEdit.MdiParent = FrmMain   'Attach to main form
            newFrmPageEdit.Show()
            If Not OpenAsync Then newFrmPageEdit.StartPageRender()
            Return newFrmPageEdit
        End Function

        ''' <summary>
        ''' Each key is an editor to close and each value says whether to save it first. It returns
        ''' False if any save failed. Editors whose save failed stay open and keep their lock; the
        ''' rest are closed.
        ''' </summary>
        Friend Shared Function SaveCloseList(PagesClosing As Dictionary(Of FrmPageEdit, Boolean)) As Boolean
            If PagesClosing.Count = 0 Then Return True
            'Getting FrmPageEdit to save and datapagepath list to unlock
            Dim lockList As New List(Of String)
            Dim savedList As New List(Of FrmPageEdit)
            ZenleTro.Tools.Frm.WaitOpen(My.Resources.Text.Wait._0043, ZenleTro.Tools.Frm.WaitIconType.Loading, False)
            ZenleTro.Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0044)
            For Each frm As KeyValuePair(Of FrmPageEdit, Boolean) In PagesClosing
                If frm.Value Then savedList.Add(frm.Key)
                ' Every closing page, saved or not, starts in lockList; failed saves are taken out
                ' later.
                lockList.Add(frm.Key.PageConnection.DataPagePath)
                ' The form is marked as closing before the save starts.
                frm.Key.IsClosing = True
            Next
            'Saving frm list
            Dim ListError As New List(Of String)
            ' ListError is filled by Save with the data paths that could not be saved.
            Save(savedList, ListError)
            'Deleting the associate files WorkConnection
            For Each path As String In lockList
                ' Pages that still exist keep their files. Only for a page the working system no
                ' longer has, for example a new page closed without saving, are its associated
                ' local files deleted.
                If GlobalConfiguration.WorkingSystem.PageExist(path) Then Continue For
                Dim ListAssociatedFile() As String = GlobalConfiguration.WorkingSystem.WorkConnection.GetListAssociateFile(path, "")
                For Each AssociateFile As String In ListAssociatedFile
                    GlobalConfiguration.WorkingSystem.PageLocalDelete(AssociateFile)
                Next
            Next
            'close all frm edit

            ZenleTro.Tools.Frm.WaitOpen(My.Resources.Text.Wait._0043, ZenleTro.Tools.Frm.WaitIconType.Loading, False)
            ZenleTro.Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0045)
            Dim UnlockList As New List(Of LockContent)
            For Each frm As KeyValuePair(Of FrmPageEdit, Boolean) In PagesClosing
                ' A page whose save failed is left open, and its path is removed from lockList so
                ' its lock is not released.
                If ListError.Contains(frm.Key.PageConnection.DataPagePath) Then
                    lockList.Remove(frm.Key.DataPagePath)
                Else
                    UnlockList.Add(New LockContent(frm.Key.DataPagePath, False, LockContent.WhoLock.NoBody))
                    frm.Key.InternalDispose()
                    ' The current-editor reference is cleared before Close, so that it does not
                    ' keep pointing at a disposed form.
                    If ReferenceEquals(BaseForm.CurrentFrmPageEdit, frm.Key) Then BaseForm.CurrentFrmPageEdit = Nothing
                    frm.Key.Close()
                    ' Lets the close messages be processed before the next form is handled.
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next
            ' Ends the block only on the paths still in lockList, that is, the pages that actually
            ' closed.
            GlobalConfiguration.WorkingSystem.EndBlock(lockList, False, False, True)
            ZenleTro.Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0046)
            ' The site map marks the closed pages as locked by nobody.
            FrmMain.CtldXSiteMap.UpdateLockInfo(UnlockList)
            ZenleTro.Tools.Frm.WaitClose()
            If ListError.Count <> 0 Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Saves only the active editor, if there is one. SaveTextEdit is called through the page's
        ''' script bridge before Save collects the page.
        ''' </summary>
        Friend Shared Sub SaveActive()
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
            BaseForm.CurrentFrmPageEdit.ToJS.SaveTextEdit()
            Dim ListFrmPageEdit As New List(Of FrmPageEdit)
            ListFrmPageEdit.Add(BaseForm.CurrentFrmPageEdit)
            Save(ListFrmPageEdit)
        End Sub

        ''' <summary>
        ''' Saves every open editor, modified or not, with templates put first. Save re-orders the
        ''' list itself anyway.
        ''' </summary>
        Friend Shared Sub SaveAll()
            Dim ListFrmPageEdit As New List(Of FrmPageEdit)
            Dim FrmPageEdit As FrmPageEdit
            For Each frm As System.Windows.Forms.Form In FrmMain.MdiChildren
                If frm.GetType IsNot GetType(FrmPageEdit) Then Continue For
                FrmPageEdit = DirectCast(frm, FrmPageEdit)
                If FrmPageEdit.PageConnection.Page.IsTemplate Then
                    ListFrmPageEdit.Insert(0, FrmPageEdit)
                Else
                    ListFrmPageEdit.Add(FrmPageEdit)
                End If
            Next frm
            Save(ListFrmPageEdit)
        End Sub

        ''' <summary>
        ''' Same as the two-argument overload, for callers that ignore which pages failed.
        ''' </summary>
        Friend Shared Sub Save(ListFrmPageEdit As List(Of FrmPageEdit))
            Dim ListError As New List(Of String)
            Save(ListFrmPageEdit, ListError)
        End Sub

        ''' <summary>
        ''' Saves the editors and then updates the pages that depend on any saved template.
        ''' ListError receives the data path of each page that failed. Editors without update rights
        ''' are skipped with a message and do not appear in ListError.
        ''' </summary>
        Friend Shared Sub Save(ListFrmPageEdit As List(Of FrmPageEdit), ByRef ListError As List(Of String))
            If ListFrmPageEdit.Count = 0 Then Exit Sub
            'Initialise variables
            ZenleTro.Tools.Frm.WaitOpen(My.Resources.Text.Wait._0019, ZenleTro.Tools.Frm.WaitIconType.Loading, True)
            Dim listPageOfTemplate As New List(Of WebElement.Page) 'Liste des pages templates qui ont été modifiées
            Dim listPageTemplateFrmEdit As New List(Of FrmPageEdit)
            Dim listPageFrmEdit As New List(Of FrmPageEdit)
            Dim conn As WebSite.Connection.LocalConnection
            'Separating template and page list      ***Poperty Page overwrite***
            ZenleTro.Tools.Frm.WaitSetText1(My.Resources.Text.Wait._0186)
            For Each FrmPageEdit As FrmPageEdit In ListFrmPageEdit
                ' BeforeSave runs for every editor, including those then rejected for lacking
                ' rights.
                FrmPageEdit.BeforeSave()
                If Not FrmPageEdit.Rights.Update Then
                    ' The message box replaces the wait box, so the wait box and its first line
                    ' are reopened before the loop continues.
                    ZenleTro.Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0064, FrmPageEdit.DataPagePath), MsgBoxType.Critique, "")
                    ZenleTro.Tools.Frm.WaitOpen(My.Resources.Text.Wait._0019, ZenleTro.Tools.Frm.WaitIconType.Loading, True)
                    ZenleTro.Tools.Frm.WaitSetText1(My.Resources.Text.Wait._0186)
                    Continue For
                End If
                If FrmPageEdit.PageConnection.Page.IsTemplate Then
                    ' Recorded as a changed template whatever the outcome of the save. This list
                    ' drives the later update of pages that use these templates.
                    listPageOfTemplate.Add(FrmPageEdit.PageConnection.Page)
                    ' Templates with no parent template go to the front, so that SortTemplateList
                    ' meets root templates before their children.
                    If String.IsNullOrEmpty(FrmPageEdit.PageConnection.Page.PageTemplateLink.GetLink(Nothing)) Then
                        listPageTemplateFrmEdit.Insert(0, FrmPageEdit)
                    Else
                        listPageTemplateFrmEdit.Add(FrmPageEdit)
                    End If
                Else
                    listPageFrmEdit.Add(FrmPageEdit)
                End If
            Next
            ' Example: list [A, B] where B's parent link is A. A has no parent and is added. B's
            ' parent A is already placed, so B follows, giving [A, B], and then all ordinary pages
            ' after them.
            Dim listPageTemplateFrmEditSorted As List(Of FrmPageEdit) = SortTemplateList(listPageTemplateFrmEdit)
            listPageTemplateFrmEditSorted.AddRange(listPageFrmEdit)
            ' Clear empties the list object the caller passed in. The parameter then points at the
            ' ordered list, which the caller does not see.
            ListFrmPageEdit.Clear()
            ListFrmPageEdit = listPageTemplateFrmEditSorted

            Dim listPageConnectionToSave As New List(Of PageConn)
            For Each PageToSave As FrmPageEdit In ListFrmPageEdit
                listPageConnectionToSave.Add(PageToSave.PageConnection)
            Next
            ' PageSave returns the connections that were saved, and AfterSave runs only for those
            ' editors.
            listPageConnectionToSave = GlobalConfiguration.WorkingSystem.PageSave(listPageConnectionToSave, True, True, True, ListError)

            'Updating linkinfo of plugins
            For Each frm As FrmPageEdit In ListFrmPageEdit
                If Not listPageConnectionToSave.Contains(frm.PageConnection) Then Continue For
                frm.AfterSave()
            Next
            'Showing error if there is
            Dim ErrorString As String = String.Empty
            If ListError.Count <> 0 Then
                For Each Path As String In ListError
                    ErrorString &= vbNewLine & "- " & Path
                Next
                ' When every page failed, the path-by-path list is replaced by a single message.
                If ListFrmPageEdit.Count = ListError.Count Then ErrorString = My.Resources.Text.MsgBox._0083
                OError.ShowUserError("01 2 0 50", ErrorString, "", "")
                ZenleTro.Tools.Frm.WaitOpen(My.Resources.Text.Wait._0019, ZenleTro.Tools.Frm.WaitIconType.Loading, False)
            End If
            ' With no template among the pages, no other page needs regenerating.
            If listPageOfTemplate.Count = 0 Then
                ZenleTro.Tools.Frm.WaitClose()
                Exit Sub
            End If

            'Building list of unregister file in link map
            conn = New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, GlobalConfiguration.LocalRootPath)
            Dim updateListAction As New List(Of LinkAction)
            Dim listPageOfTemplateJustAdded As New List(Of String)
            ZenleTro.Tools.Frm.WaitSetText1(My.Resources.Text.Wait._0187)
            ZenleTro.Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0188)
            Dim listPageChecked As New List(Of WebElement.Page)
            ' Those editors are recorded in listPageOfTemplateJustAdded so AfterSaveTemplate skips
            ' them. Editors not in this save also get a work file holding the current date, if
            ' none exists yet, new HTML files and a queued Add link action.
            For Each frm As FrmPageEdit In ZenleTro.Tools.Frm.GetAllOpenPageEdit
                If frm.PageConnection.Page.ContainTemplates(listPageOfTemplate) Then
                    frm.PageConnection.Page.InitializePageTemplate(Nothing)
                    frm.RefreshPage()
                    listPageOfTemplateJustAdded.Add(frm.DataPagePath)
                    ' Editors in this save were handled by their own save, so after the refresh
                    ' only the others are marked.
                    If ListFrmPageEdit.Contains(frm) Then Continue For
                    Dim WorkPath As String = ZenleTro.Tools.File.UpdateFilePath(frm.DataPagePath)
                    If conn.Exist(WorkPath) <> OESuccess.Yes Then conn.WriteFile(WorkPath, Now.ToShortDateString)
                    'Write File for Plugin
                    frm.PageConnection.Page.WriteHtmlFiles(True)
                    updateListAction.Add(New LinkAction(WorkPath, LinkAction.EnuTypeAction.Add, LinkAction.EnuTypeLink.FileRessource))
                End If
            Next frm
            'Getting All link of the new pagetemplate
            Dim linksMapConn As New LinksMapConnection(False)
            For Each templatePage As WebElement.Page In listPageOfTemplate
                ZenleTro.Tools.Frm.WaitSetText2(My.Resources.Text.Wait._0190 & templatePage.DataPagePath)
                ' Walks the link map from each saved template to the pages that use it, adding
                ' link actions to updateListAction.
                AfterSaveTemplate(templatePage.DataPagePath, linksMapConn.LinksMap, listPageOfTemplate, updateListAction, listPageOfTemplateJustAdded)
            Next
            ' All queued link actions are applied together once the walk is complete.
            GlobalConfiguration.WorkingSystem.ExecuteListAction(updateListAction)
            'Updating Forbiadden Template List
            UpdateForbiddenTemplateList()
            ZenleTro.Tools.Frm.WaitClose()
        End Sub

        ''' <summary>
        ''' Regenerates every page that links to templatePath, skipping pages in ListExcludePage. A
        ''' page gets a work file with the current date, new HTML files and an Add action. A
        ''' template that is not part of this save is handled the same way, and the walk then
        ''' recurses into the pages that use it, so nested templates spread the change.
        ''' </summary>
        Private Shared Sub AfterSaveTemplate(templatePath As String,
                                             pagesLinksMap As LinksMap,
                                             listPageOfTemplate As List(Of WebElement.Page),
                                             ByRef updateListAction As List(Of LinkAction),
                                             ListExcludePage As List(Of String))
            Dim listPage As List(Of String) = pagesLinksMap.FindPagesByLink(templatePath, Nothing, False)
            Dim conn As New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, GlobalConfiguration.LocalRootPath)
            ZenleTro.Tools.Frm.WaitSetText1("Mise à jour des pages contenant le calque")
            Dim lCount As Integer = 1
            Dim lBound As Integer = listPage.Count
            ZenleTro.Tools.Frm.WaitSetProgressBarsVisibility(True)
            For Each path As String In listPage
                ' The progress value is the share of pages reached so far. With 4 pages it shows
                ' 25, 50, 75 and then 100. With no pages the loop does not run, so there is no
                ' division by zero.
                ZenleTro.Tools.Frm.WaitSetProgessBarFileValue(CInt(lCount * 100 / lBound))
                lCount += 1
                If ListExcludePage.Contains(path) Then Continue For
                Dim WorkPath As String = ZenleTro.Tools.File.UpdateFilePath(path)
                Dim pageConnection As WebElement.PageConn = GlobalConfiguration.WorkingSystem.PageOpen(path)
                ' The template check is made on the path, not on the opened page.
                If Not ZenleTro.Tools.File.IsTemplate(path) Then
                    conn.WriteFile(WorkPath, Now.ToShortDateString)
                    'Write File for Plugin
                    pageConnection.Page.WriteHtmlFiles(True)
                    updateListAction.Add(New LinkAction(WorkPath, LinkAction.EnuTypeAction.Add, LinkAction.EnuTypeLink.FileRessource))
                Else
                    ' A template that is itself in this save is skipped here. Its own
                    ' AfterSaveTemplate call from Save handles its pages, so they are not
                    ' processed twice.
                    If TemplateInSaveList(listPageOfTemplate, path) Then Continue For
                    conn.WriteFile(WorkPath, Now.ToShortDateString)
                    'Write File for Plugin
                    pageConnection.Page.WriteHtmlFiles(True)
                    updateListAction.Add(New LinkAction(WorkPath, LinkAction.EnuTypeAction.Add, LinkAction.EnuTypeLink.FileRessource))
                    ' The recursion shares updateListAction and the exclude list, so all levels
                    ' add to one set of actions. Each level resets the progress bar for its own
                    ' page count.
                    AfterSaveTemplate(path, pagesLinksMap, listPageOfTemplate, updateListAction, ListExcludePage)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Linear search comparing data paths with String.Equals, which is ordinal and
        ''' case-sensitive.
        ''' </summary>
        Private Shared Function TemplateInSaveList(SavePageList As List(Of WebElement.Page), templatePath As String) As Boolean
            For Each page As WebElement.Page In SavePageList
                If String.Equals(page.DataPagePath, templatePath) Then Return True
            Next
            Return False
        End Function

#End Region

#Region "Close"

        '----------Close----------'
        Friend Shared Function Close(Optional DataPagePath As String = "") As Boolean
            ' With no path given, the active editor is closed. When no editor is found, True is
            ' returned, because there is nothing to close.
            Dim FrmPageEdit As FrmPageEdit
            If String.IsNullOrEmpty(DataPagePath) Then
                FrmPageEdit = BaseForm.CurrentFrmPageEdit
            Else
                FrmPageEdit = FindFrmPageEdit(DataPagePath)
            End If
            If FrmPageEdit Is Nothing Then Return True
            Return Close(FrmPageEdit)
        End Function

        ''' <summary>
        ''' Decides for one page whether to Save, Ignore (discard) or Abord. Pages without changes,
        ''' or without update rights, are ignored without asking. A remembered "for all" answer in
        ''' SaveAllPage is used without showing a prompt. Otherwise the user is asked, and "for all"
        ''' answers are stored for the following pages.
        ''' </summary>
        Private Shared Function UserCloseSaveQuestion(PageEdit As FrmPageEdit, MsgBoxRichType As ZenleTro.Modules.ModMsgBoxRich.MsgBoxRichType) As EnuCloseState
            'Asking save for this FrmPageEdit
            If Not PageEdit.PageUpdated Or Not PageEdit.Rights.Update _
                Then Return EnuCloseState.Ignore
            Select Case ZenleTro.Tools.Common.SaveAllPage 'Display MsgBox only if the global param tool.common.SaveAllWebPage is none
                Case MsgBoxRichCheckResult.Yes
                    Return EnuCloseState.Save
                Case MsgBoxRichCheckResult.No
                    ' Discarding restores the page's previous HTML before the form is closed.
                    PageEdit.RestaureOldHTLM()
                    Return EnuCloseState.Ignore
                Case MsgBoxRichCheckResult.none
                    Select Case ZenleTro.Modules.ModMsgBoxRich.OEMsgBoxRich(MsgBoxRichType,
                               My.Resources.Text.Control._0100, String.Format(My.Resources.Text.Control._0101, GetFileOrFolderName(PageEdit.PageConnection.DataPagePath, False)), My.Resources.Text.Control._0102,
                               ZenleTro.Forms.FrmRichMsgBox.EnuRichMsgBoxImageType.Question, "", "", "")
                        Case ZenleTro.Modules.ModMsgBoxRich.MsgBoxRichReturn.Cancel
                            ' Cancel clears any remembered answer, so the next close asks again.
                            SaveAllPage = MsgBoxRichCheckResult.none
                            Return EnuCloseState.Abord
                        Case ZenleTro.Modules.ModMsgBoxRich.MsgBoxRichReturn.Ok, ZenleTro.Modules.ModMsgBoxRich.MsgBoxRichReturn.Yes
                            Return EnuCloseState.Save
                        Case ZenleTro.Modules.ModMsgBoxRich.MsgBoxRichReturn.YesForAll
                            ' Remembered, so the other pages in a CloseAll are saved without
                            ' asking.
                            SaveAllPage = MsgBoxRichCheckResult.Yes
                            Return EnuCloseState.Save
                        Case ZenleTro.Modules.ModMsgBoxRich.MsgBoxRichReturn.No
                            PageEdit.RestaureOldHTLM()
                            Return EnuCloseState.Ignore
                        Case ZenleTro.Modules.ModMsgBoxRich.MsgBoxRichReturn.NoForAll
                            ' Remembered, so the other pages in a CloseAll are discarded without
                            ' asking.
                            SaveAllPage = MsgBoxRichCheckResult.No
                            PageEdit.RestaureOldHTLM()
                            Return EnuCloseState.Ignore
                    End Select
                Case Else
                    ' Any other stored value is reset and treated as an abort.
                    SaveAllPage = MsgBoxRichCheckResult.none
                    Return EnuCloseState.Abord
            End Select
            Return -1
        End Function

        ''' <summary>
        ''' Asks about this one page and then closes it through SaveCloseList. It returns False if
        ''' the user aborts or the save fails; in both cases the form stays open.
        ''' </summary>
        Friend Shared Function Close(FrmPageEdit As FrmPageEdit) As Boolean
            'Asking save for this FrmPageEdit
            Dim IsSaved As EnuCloseState = UserCloseSaveQuestion(FrmPageEdit, ZenleTro.Modules.ModMsgBoxRich.MsgBoxRichType.Confirm_YesNoCancel)
            If IsSaved = EnuCloseState.Abord Then Return False
            'Closing this FrmPageEdit
            Dim FrmClose As New Dictionary(Of FrmPageEdit, Boolean)
            ' CBool turns the close state into SaveCloseList's save flag: True when the state's
            ' underlying value is non-zero.
            FrmClose.Add(FrmPageEdit, CBool(IsSaved))
            If Not SaveCloseList(FrmClose) Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Asks about every open editor first and only then saves and closes them together. An
        ''' abort on any page returns False before anything has been saved or closed.
        ''' </summary>
        Friend Shared Function CloseAll() As Boolean
            'Asking save for all opened FrmPageEdit
            Dim FrmClose As New Dictionary(Of FrmPageEdit, Boolean)
            Dim MsgboxRType As ZenleTro.Modules.ModMsgBoxRich.MsgBoxRichType = ZenleTro.Modules.ModMsgBoxRich.MsgBoxRichType.Confirm_YesNoCancel
            Dim listOpenFrmPageEdit As List(Of FrmPageEdit) = ZenleTro.Tools.Frm.GetAllOpenPageEdit
            ' With more than one page open, the prompt type is switched to the AllConfirm variant.
            If listOpenFrmPageEdit.Count > 1 Then MsgboxRType = ZenleTro.Modules.ModMsgBoxRich.MsgBoxRichType.AllConfirm_YesNoCancel
            For Each FrmPageEdit As FrmPageEdit In listOpenFrmPageEdit
                Dim IsSaved As EnuCloseState = UserCloseSaveQuestion(FrmPageEdit, MsgboxRType)
                If IsSaved = EnuCloseState.Abord Then Return False
                FrmClose.Add(FrmPageEdit, CBool(IsSaved))
            Next
            If Not SaveCloseList(FrmClose) Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Orders templates so that a parent template being saved comes before its children. Each
        ''' template is added once; one already placed as some other template's parent is skipped.
        ''' </summary>
        Private Shared Function SortTemplateList(TemplateList As List(Of FrmPageEdit)) As List(Of FrmPageEdit)
            Dim FinalTemplateList As New List(Of FrmPageEdit)
            'LinkMap connection
            Dim conn As New WebElement.LinksManager.LinksMapConnection(False)
            Dim linkMap As LinksMap = conn.LinksMap
            For Each frmPageEditTemplate As FrmPageEdit In TemplateList
                If FinalTemplateList.Contains(frmPageEditTemplate) Then Continue For
                Dim ParentTemplatePath As String = frmPageEditTemplate.PageConnection.Page.PageTemplateLink.GetLink(Nothing)
                If String.IsNullOrEmpty(ParentTemplatePath) Then
                    FinalTemplateList.Add(frmPageEditTemplate)
                    Continue For
                End If
                SortParentTemplateList(FinalTemplateList, ParentTemplatePath, TemplateList, linkMap)
                FinalTemplateList.Add(frmPageEditTemplate)
            Next
            Return FinalTemplateList
        End Function

        ''' <summary>
        ''' Makes sure the ancestors of ParentTemplatePath that are being saved are already in
        ''' FinalTemplateList. It stops once the parent is already placed. A parent that is not
        ''' being saved is not added, but the walk goes on to its own parent through the link map.
        ''' </summary>
        Private Shared Sub SortParentTemplateList(ByRef FinalTemplateList As List(Of FrmPageEdit),
                                                  ParentTemplatePath As String, tempOpenTemplateList As List(Of FrmPageEdit), linkMap As WebElement.LinksManager.LinksMap)
            'Check is the parent is already in the finallist
            Dim ParentTemplate As FrmPageEdit = Nothing
            For Each frm As FrmPageEdit In FinalTemplateList
                If Not String.Equals(ParentTemplatePath, frm.DataPagePath) Then Continue For
                ParentTemplate = frm
                Exit For
            Next
            If ParentTemplate IsNot Nothing Then Exit Sub
            'Getting the parent template page (already open or open it in temporary mode)
            Dim frmParentTemplate As FrmPageEdit = Nothing
            For Each frm As FrmPageEdit In tempOpenTemplateList
                If Not String.Equals(frm.DataPagePath, ParentTemplatePath) Then Continue For
                frmParentTemplate = frm
                Exit For
            Next
            If frmParentTemplate Is Nothing Then
                Dim superTempPath As String = ""
                ' A parent that is not being saved is looked up in the link map. If it has no
                ' entry or no template link, the walk stops there.
                Dim linkpage As LinksPage = linkMap.FindLinksPage(ParentTemplatePath)
                If linkpage Is Nothing Then Exit Sub
                For Each pageLink As WebElement.LinksManager.Link In linkpage.Links
                    ' If the links page has more than one PageTemplate link, the last one found is
                    ' used.
                    If pageLink.GetLinkType(Nothing) = WebElement.LinksManager.Link.EnuLinkType.PageTemplate Then superTempPath = pageLink.GetLink(Nothing)
                Next
                If String.IsNullOrEmpty(superTempPath) Then Exit Sub
                SortParentTemplateList(FinalTemplateList, superTempPath, tempOpenTemplateList, linkMap)
            Else
                Dim superTempPath As String = frmParentTemplate.PageConnection.Page.PageTemplateLink.GetLink(Nothing)
                If String.IsNullOrEmpty(ParentTemplatePath) Then
                    FinalTemplateList.Add(frmParentTemplate)
                Else
                    ' The parent's own ancestors are placed first, then the parent, so the whole
                    ' chain stays in order from root to leaf.
                    SortParentTemplateList(FinalTemplateList, superTempPath, tempOpenTemplateList, linkMap)
                    FinalTemplateList.Add(frmParentTemplate)
                End If
            End If
        End Sub

#End Region

    End Class

End Namespace
