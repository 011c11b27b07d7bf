' Manages the editing lifecycle of site pages and templates that are open as MDI child FrmPageEdit
' forms. It creates, opens, saves and closes them, and turns a page into a template. Long
' operations go through Frm.Wait.RunAction or RunFunction, which get a packed Wait.ActionArg and
' call back the private overload of the same name that does the work. Saving orders templates so
' parents come before children and pages come after all templates. It then regenerates the HTML of
' every page that uses a saved template, recursing through nested templates, and runs the
' collected LinkActions in one batch. Closing asks about unsaved changes and remembers a "for all"
' answer in the shared SaveAllPage state. It then saves where needed, releases locks and refreshes
' the site map.
Imports System.Windows.Forms
Imports zenleTro.WebElement
Imports zenleTro.Tools
Imports zenleTro.Tools.Common
Imports zenleTro.Tools.Enu
Imports zenleTro.Forms
Imports zenleTro.PririRio
Imports zenleTro.WebElement.LinksManager
Imports System.Threading
Imports zenleTro.Modules
Imports zenleTro.WebSite.Users
Imports zenleTro.WebSite.Connection


Namespace WebSite.UIAction
    ''' <summary>
    ''' Holds only Shared members. It reads the active editor and main window through the shared
    ''' CurrentFrmPageEdit and CurrentFrmMain rather than taking them as parameters.
    ''' </summary>
    Friend NotInheritable Class PageEdit

#Region "Save pages and templates before upload"
        ''' <summary>
        ''' Collects every open editor whose PageUpdated flag is set, whatever is being uploaded.
        ''' When nothing is pending it returns Yes at once, so the caller goes on without a prompt.
        ''' </summary>
        Friend Shared Function SaveBeforeUpload() As FunctionReturn
            'Search for Pages (and only Page) open in memory and with "do not save" page updated
            Dim updatedPageList As New List(Of FrmPageEdit)
            For Each PageFrm As Form In CurrentFrmMain.MdiChildren
                ' The exact type comparison matches only forms whose runtime type is FrmPageEdit
                ' itself; derived form types among the MDI children are not collected.
                If PageFrm.GetType() Is GetType(FrmPageEdit) Then
                    Dim PageEditFrm As FrmPageEdit = DirectCast(PageFrm, FrmPageEdit)
                    If PageEditFrm.PageUpdated Then
                        updatedPageList.Add(PageEditFrm)
                    End If
                End If
            Next

            If updatedPageList.Count = 0 Then Return FunctionReturn.Yes
            Return SaveBeforeUpload(updatedPageList)
        End Function

        ''' <summary>
        ''' Narrower variant for a given upload list. A modified template is collected whether or
        ''' not it is listed. A modified ordinary page is collected only when its DataPagePath is in
        ''' listToUpload.
        ''' </summary>
        Friend Shared Function SaveBeforeUpload(listToUpload As List(Of String)) As FunctionReturn
            Dim UpdatedPageList As New List(Of FrmPageEdit)

            For Each PageFrm As Form In CurrentFrmMain.MdiChildren
                If PageFrm.GetType() Is GetType(FrmPageEdit) Then
                    Dim PageEdit As FrmPageEdit = DirectCast(PageFrm, FrmPageEdit)
                    If PageEdit.PageUpdated Then
                        If PageEdit.PageConnection.Page.IsTemplate Then
                            UpdatedPageList.Add(PageEdit)
                        Else
                            ' Matching is exact string equality on DataPagePath, so listToUpload
                            ' must use the same path form the editors hold.
                            If listToUpload.Contains(PageEdit.DataPagePath) Then
                                UpdatedPageList.Add(PageEdit)
                            End If
                        End If
                    End If
                End If
            Next

            If UpdatedPageList.Count = 0 Then Return FunctionReturn.Yes

            Return SaveBeforeUpload(UpdatedPageList)
        End Function

        ''' <summary>
        ''' Asks one question for the whole batch. Yes or Ok saves every listed form through Save
        ''' and returns Yes. No returns No without saving, so the caller may upload what is on disk.
        ''' Cancel returns Cancel.
        ''' </summary>
        Friend Shared Function SaveBeforeUpload(listFrmBrilavikWebEdit As List(Of FrmPageEdit)) As FunctionReturn
            Select Case OEMsgBox(My.Resources.Text.MsgBox._0137, MsgBoxType.Question_YesNoCancel, "")
                Case ModMsgBox.MsgBoxReturn.Cancel
                    Return FunctionReturn.Cancel
                Case ModMsgBox.MsgBoxReturn.No
                    Return FunctionReturn.No
                Case ModMsgBox.MsgBoxReturn.Yes, ModMsgBox.MsgBoxReturn.Ok
                    PageEdit.Save(listFrmBrilavikWebEdit)
                    Return FunctionReturn.Yes
            End Select
            ' Reached only when the message box returns a value that none of the cases handle;
            ' this is treated like Cancel.
            Return FunctionReturn.Cancel
        End Function

#End Region

#Region "Templates"
        ''' <summary>
        ''' Makes each open editor recompute its forbidden template path list. Called after a
        ''' template is created and at the end of a save that included templates, since template
        ''' links may have changed.
        ''' </summary>
        Friend Shared Sub UpdateForbiddenTemplateList()
            For Each frmPageEdit As FrmPageEdit In Frm.GetAllOpenPageEdit()
                frmPageEdit.UpdateForbiddenTemplatePathList()
            Next
        End Sub

        '============================================================================ 
        ' DUPLICATE THE CURRENT PAGE TO A NEW TEMPLATE 
        '============================================================================ 
        Friend Shared Sub DuplicateCurrentPageToTemplate()
            ' Turns the active page into a new template. It copies the page file into the
            ' templates folder under a name prefixed with a resource string, closes the page
            ' editor, adds and focuses a site map node and opens the copy. It then deletes the
            ' original page and its node.
            Dim oldPagePath As String
            Dim oldPageName As String
            Dim newFileName As String
            Dim newTemplatePath As String
            Dim pageSerial As String
            ' When the active page has unsaved changes the user is asked first; depending on the
            ' answer the method either stops or saves the page so the copy contains the editor
            ' content.
            If CurrentFrmPageEdit.PageUpdated Then
                Dim result As MsgBoxRichReturn = CType(OEMsgBox(String.Format(My.Resources.Text.Control._0101, Path.GetFileOrFolderName(CurrentFrmPageEdit.DataPagePath, False)), MsgBoxType.Question_YesNoCancel, My.Resources.Text.Control._0100), MsgBoxRichReturn)
                Select Case result
                    Case MsgBoxRichReturn.Yes
                        Exit Sub
                    Case MsgBoxRichReturn.Cancel, CType(6, MsgBoxRichReturn)
                        GlobalConfiguration.WorkingSystem.PageSave(CurrentFrmPageEdit.PageConnection, False, False, False)
                End Select
            End If

            oldPagePath = CurrentFrmPageEdit.DataPagePath
            oldPageName = Path.GetFileOrFolderName(oldPagePath, False)
            Dim templatesFolder As String = Path.GetStructurePath(StructureType.Templates, "", "")
            ' The new name is built from the prefixed old page name with the .tdat extension,
            ' which Save elsewhere in this class uses to tell templates from pages.
            newFileName = File.SearchFileName(templatesFolder, GlobalConfiguration.WorkingSystem.WorkConnection, My.Resources.Text.Control._0012 & oldPageName, ".tdat")
            newTemplatePath = Path.CombinePath(templatesFolder, newFileName, "/"c)
            ' Everything below runs only when the copy succeeds; otherwise the original page stays
            ' open and nothing is deleted.
            If Various.Duplicate(oldPagePath, newTemplatePath) Then
                ' The serial is read before the form is closed and is given to the new site map
                ' node, so the template node carries the page's serial.
                pageSerial = CurrentFrmPageEdit.PageConnection.Page.Serial
                ' Clearing PageUpdated before Close marks the editor as having nothing left to
                ' save when it closes.
                CurrentFrmPageEdit.PageUpdated = False
                CurrentFrmPageEdit.Close()
                CurrentFrmMain.CtldXSiteMap.AddNode(Path.GetFileOrFolderName(newFileName, False), newTemplatePath, CurrentFrmMain.CtldXSiteMap.TemplateNode, pageSerial)
                CurrentFrmMain.CtldXSiteMap.AssignmentFocusNode(newTemplatePath)
                ' Opens the template synchronously with all five rights flags set to True and no
                ' elements to select.
                Open(newTemplatePath, New Rights(newTemplatePath, True, True, True, True, True), False, Nothing)
                ' String.Equals here is a case-sensitive ordinal comparison of the whole path.
                If String.Equals(oldPagePath, GlobalConfiguration.DefaultFileName) Then
                    'The default page must always exist: recreate an empty one
                    DuplicateDeleteOldPage(GlobalConfiguration.DefaultFileName)
                    CurrentFrmMain.CtldXSiteMap.DeleteNodeByPath(GlobalConfiguration.DefaultFileName)
                    ' A fresh default page is created at the root with no template and saved at
                    ' once. The method then exits so the generic delete below does not remove it
                    ' again.
                    Dim defaultPageConn As PageConn = GlobalConfiguration.WorkingSystem.PageNew("", GlobalConfiguration.DefaultFileName, Nothing)
                    GlobalConfiguration.WorkingSystem.PageSave(defaultPageConn, True, True, False)
                    Exit Sub
                End If
                DuplicateDeleteOldPage(oldPagePath)
                CurrentFrmMain.CtldXSiteMap.DeleteNodeByPath(oldPagePath)
            End If
        End Sub

        ''' <summary>
        ''' Runs the deletion under the wait dialog, which calls the overload below with the path
        ''' wrapped in a one-argument ActionArg.
        ''' </summary>
        Private Shared Sub DuplicateDeleteOldPage(oldFrmPagePath As String)
            Frm.Wait.RunAction(CType(AddressOf DuplicateDeleteOldPage, ActionWait), New Wait.ActionArg(Of String)(oldFrmPagePath),
                               String.Format(My.Resources.Text.Wait._0026, Path.GetFileOrFolderName(oldFrmPagePath, False)), "", Wait.WaitIconType.Loading)
        End Sub

        ''' <summary>
        ''' Worker run by the wait dialog: unpacks the path and deletes the page through the working
        ''' system.
        ''' </summary>
        Private Shared Sub DuplicateDeleteOldPage(actionArg As Wait.ActionArg(Of String))
            Dim oldFrmPagePath As String = actionArg.Argument1
            GlobalConfiguration.WorkingSystem.PageDelete(oldFrmPagePath, "")
        End Sub

#End Region


#Region "CREATE PAGE - COPY PAGE"
        '============================================================================ 
        ' CREATE NEW PAGE OR TEMPLATE (CREATE and OPEN a PAGE OR TEMPLATE) 
        '============================================================================ 
        Friend Shared Function CreateNew(folderPath As String, isTemplate As Boolean) As String
            ' Shows the template or page creation dialog. Any result other than OK returns Nothing
            ' and creates nothing. Otherwise the dialog values go to the overload below, and the
            ' new page's DataPagePath is returned.
            Dim pageName As String = Nothing
            Dim pageTitle As String = String.Empty
            Dim templatePath As String = String.Empty
            Dim sectionsMedia As WebElement.Common.SectionsMedia
            Dim xbodySize As StylesManager.CssItems.CssUnit
            ' For a template the title stays empty and templatePath is the parent template picked
            ' in the dialog. The open editors' forbidden template lists are refreshed before the
            ' template is created.
            If isTemplate = True Then
                Dim templateFrm As New FrmCreateTemplatePage(folderPath)
                If templateFrm.ShowDialog(CurrentFrmMain) <> DialogResult.OK Then Return Nothing
                pageName = templateFrm.Get_TemplatePageName(".tdat")
                templatePath = templateFrm.GetTemplateParentPath()
                sectionsMedia = templateFrm.GetSectionsMedia()
                xbodySize = templateFrm.GetXbodySize()
                ' All values are read from the dialog before it is disposed.
                templateFrm.Dispose()
                UpdateForbiddenTemplateList()
                zenleTro.Tools.Various.GanalyticsTracking(zenleTro.Tools.Various.EnuGTrackMode.Action, "New Template")
            Else
                Dim nfrm As New FrmCreatePage(folderPath)
                ' For a page the dialog supplies the title and the template to base the page on,
                ' and the file gets the .dat extension.
                If nfrm.ShowDialog(CurrentFrmMain) <> DialogResult.OK Then Return Nothing
                pageName = nfrm.GetWebPageName(".dat")
                pageTitle = nfrm.GetTitlePage()
                templatePath = nfrm.GetTemplate()
                sectionsMedia = nfrm.GetSectionsMedia()
                xbodySize = nfrm.GetXbodySize()
                nfrm.Dispose()
                zenleTro.Tools.Various.GanalyticsTracking(zenleTro.Tools.Various.EnuGTrackMode.Action, "New Page")
            End If
            ' A Nothing name from the dialog stops creation just like a cancel.
            If pageName Is Nothing Then Return Nothing
            Return CreateNew(folderPath, pageName, pageTitle, templatePath, sectionsMedia, xbodySize)
        End Function

        ''' <summary>
        ''' Creates the page through WorkingSystem.PageNew, optionally replaces its media sections
        ''' and the width of the "DEFAULT" BaseDiv skin, then shows it in a new MDI child editor.
        ''' Passing Nothing for either optional value keeps what PageNew produced.
        ''' </summary>
        Friend Shared Function CreateNew(folderPath As String, pageName As String, pageTitle As String, templatePath As String,
                              Optional sectionsMedia As WebElement.Common.SectionsMedia = Nothing,
                              Optional xbodySize As StylesManager.CssItems.CssUnit = Nothing) As String

            Dim PageConn As PageConn = GlobalConfiguration.WorkingSystem.PageNew(folderPath, pageName, templatePath)
            If sectionsMedia IsNot Nothing Then
                PageConn.Page.XBody.SectionsMedia = sectionsMedia
            End If

            If xbodySize IsNot Nothing Then
                PageConn.Page.XBody.StylesSkin.BaseDiv("DEFAULT").Width = xbodySize
            End If
            ' The second constructor argument is the flag Open passes as openAsync; a new page
            ' always gets False.
            Dim frmPageEdit As New FrmPageEdit(PageConn, False)
            frmPageEdit.SetTitlePage(pageTitle)
            frmPageEdit.MdiParent = CurrentFrmMain
            frmPageEdit.Show()
            Return PageConn.DataPagePath
        End Function

#End Region


#Region "Open page in design mode"
        ''' <summary>
        ''' If the page is already open, the existing editor is focused and its title bar opened.
        ''' Any requested element IDs are selected in the "BaseDiv" zone, and nothing is reloaded.
        ''' Otherwise the page is loaded under the wait dialog. Returns Nothing when the page cannot
        ''' be opened.
        ''' </summary>
        Friend Shared Function Open(dataPagePath As String, rights As Rights, openAsync As Boolean, Optional selectElemID() As String = Nothing) As FrmPageEdit
            ' Verifying of the page is already open
            If Various.WebPageIsOpen(dataPagePath) = True Then
                Dim frmPageEdit As FrmPageEdit = Frm.FindFrmPageEdit(dataPagePath)
                If selectElemID IsNot Nothing Then
                    frmPageEdit.SelectElements(selectElemID, "BaseDiv", -1, True)
                End If
                frmPageEdit.Focus()
                frmPageEdit.OpenBarTitle()
                Return frmPageEdit
            End If
            ' Packs the four arguments into one ActionArg for the worker overload; the wait text
            ' names the page file.
            Return Frm.Wait.RunFunction(CType(AddressOf Open, FuncWait(Of FrmPageEdit)), New Wait.ActionArg(Of String, Rights, Boolean, String())(dataPagePath, rights, openAsync, selectElemID),
                                    String.Format(My.Resources.Text.Wait._0015, Path.GetFileOrFolderName(dataPagePath, False)), "", Wait.WaitIconType.Loading)
        End Function

        ''' <summary>
        ''' Worker: opens a PageConn with the given rights. A Nothing connection shows a user error
        ''' with the path and returns Nothing. Otherwise it builds and shows the editor form,
        ''' applies the requested selection and reports the opened path through
        ''' ProcessTools.SendPageOpened.
        ''' </summary>
        Private Shared Function Open(actionArg As Wait.ActionArg(Of String, Rights, Boolean, String())) As FrmPageEdit
            Dim dataPagePath As String = actionArg.Argument1
            Dim rights As Rights = actionArg.Argument2
            Dim openAsync As Boolean = actionArg.Argument3
            Dim selectElemID() As String = actionArg.Argument4
            Dim pageconn As PageConn = GlobalConfiguration.WorkingSystem.PageOpen(dataPagePath, rights)
            If pageconn Is Nothing Then
                OError.ShowUserError("01 2 0 31", dataPagePath, "", "")
                Return Nothing
            Else
                Dim frmPageEdit As New FrmPageEdit(pageconn, openAsync)
                frmPageEdit.MdiParent = CurrentFrmMain
                frmPageEdit.Show()
                If selectElemID IsNot Nothing Then
                    ' The selection is cleared whenever an array is passed, even an empty one. For
                    ' example, an empty array, or IDs of which none exist, leaves nothing
                    ' selected. IDs that are not found are skipped silently.
                    frmPageEdit.Selected.Elements.Clear()
                    For Each SelElemID As String In selectElemID
                        Dim FindElem As WebElement.Elements.ElementBase = frmPageEdit.PageConnection.Page.FindElementByID(SelElemID)
                        If FindElem IsNot Nothing Then
                            frmPageEdit.Selected.Elements.Add(FindElem)
                            ' The zone is set on every match; it is always "BaseDiv", the same
                            ' zone the already-open path uses.
                            frmPageEdit.Selected.ZoneName = "BaseDiv"
                        End If
                    Next
                End If
                ProcessTools.SendPageOpened(pageconn.DataPagePath)
                Return frmPageEdit
            End If
        End Function

#End Region

#Region "Close Page"

        '============================================================================ 
        ' CLOSE WEB PAGE (CLOSE EDIT) 
        '============================================================================ 


        Friend Shared Function SaveCloseList(pagesClosing As Dictionary(Of FrmPageEdit, Boolean)) As Boolean
            ' An empty dictionary returns True without showing the wait dialog. Each dictionary
            ' value says whether that form is saved before it is closed.
            If pagesClosing.Count = 0 Then Return True
            Return Frm.Wait.RunFunction(CType(AddressOf SaveCloseList, FuncWait(Of Boolean)), New Wait.ActionArg(Of Dictionary(Of FrmPageEdit, Boolean))(pagesClosing),
                                    My.Resources.Text.Wait._0043, My.Resources.Text.Wait._0044, Wait.WaitIconType.Loading)
        End Function
        ''' <summary>
        ''' Worker. Order matters: mark forms as closing, save the flagged ones, and delete local
        ''' associated files of pages that no longer exist. Then close each form not listed as
        ''' failed, release the locks in one EndBlock call and update the site map lock display.
        ''' Returns False when the failure list has any entry.
        ''' </summary>
        Private Shared Function SaveCloseList(actionArg As Wait.ActionArg(Of Dictionary(Of FrmPageEdit, Boolean))) As Boolean
            Dim pagesClosing As Dictionary(Of FrmPageEdit, Boolean) = actionArg.Argument1
            Dim pagesUnlocking As New List(Of String)
            Dim pagesSaving As New List(Of FrmPageEdit)
            For Each pofcSave As KeyValuePair(Of FrmPageEdit, Boolean) In pagesClosing
                If pofcSave.Value = True Then
                    pagesSaving.Add(pofcSave.Key)
                End If
                pagesUnlocking.Add(pofcSave.Key.PageConnection.DataPagePath)
                ' Every form is queued for unlocking and marked IsClosing, whether or not it is
                ' saved.
                pofcSave.Key.IsClosing = True
            Next

            Dim listPageNotUnlocked As New List(Of String)
            ' listPageNotUnlocked is filled as the error list of this save.
            Save(pagesSaving, listPageNotUnlocked)
            For Each UnlockingPagePath In pagesUnlocking
                ' When a closing page does not exist in the working system, the local files
                ' associated with its path are deleted.
                If Not GlobalConfiguration.WorkingSystem.PageExist(UnlockingPagePath) Then
                    Dim listAssociateFiles As String() = GlobalConfiguration.WorkingSystem.WorkConnection.GetListAssociateFile(UnlockingPagePath, "")
                    For Each AssociateFile As String In listAssociateFiles
                        GlobalConfiguration.WorkingSystem.PageLocalDelete(AssociateFile)
                    Next
                End If
            Next
            Frm.Wait.SetText2(My.Resources.Text.Wait._0045, True)
            Dim listLockContent As New List(Of zenleTro.WebSite.Config.Lock.LockContent)
            For Each pofcSave As KeyValuePair(Of FrmPageEdit, Boolean) In pagesClosing
                ' A form whose path is in the failure list stays open and is removed from the
                ' unlock list. Every other form gets a LockContent entry marked NoBody, is
                ' reported as closed, has its browser controls stopped and is closed.
                If listPageNotUnlocked.Contains(pofcSave.Key.PageConnection.DataPagePath) Then
                    pagesUnlocking.Remove(pofcSave.Key.DataPagePath)
                Else
                    listLockContent.Add(New Config.Lock.LockContent(pofcSave.Key.DataPagePath, False, Config.Lock.LockContent.WhoLock.NoBody))
                    ProcessTools.SendPageClosed(pofcSave.Key.DataPagePath)
                    ' The shared active-editor reference is cleared before Close, so later code
                    ' does not act on a closed form.
                    If ReferenceEquals(CurrentFrmPageEdit, pofcSave.Key) Then CurrentFrmPageEdit = Nothing
                    pofcSave.Key.StopBrowserControls()
                    pofcSave.Key.Close()
                End If
            Next

            ' Releases the locks of all remaining paths in one call, after the forms have closed.
            GlobalConfiguration.WorkingSystem.EndBlock(pagesUnlocking, False, False, True)
            Frm.Wait.SetText2(My.Resources.Text.Wait._0046, True)
            CurrentFrmMain.CtldXSiteMap.UpdateLockInfo(listLockContent)
            ' The Count is used as a Boolean: any nonzero count returns False.
            If listPageNotUnlocked.Count Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Saves only the active editor; does nothing when no editor is active.
        ''' </summary>
        Friend Shared Sub SaveActive()
            If Not CurrentFrmPageEdit Is Nothing Then
                Save(New List(Of FrmPageEdit) From {CurrentFrmPageEdit})
            End If
        End Sub

        ''' <summary>
        ''' Collects every open editor. Templates are inserted at the front and pages added at the
        ''' end, so templates come first; the worker later reorders templates by parentage.
        ''' </summary>
        Friend Shared Sub SaveAll()
            Dim listFrmPageEdit As New List(Of FrmPageEdit)
            For Each PageFrm As Form In CurrentFrmMain.MdiChildren
                If PageFrm.GetType Is GetType(FrmPageEdit) Then
                    Dim PageEdit As FrmPageEdit = DirectCast(PageFrm, FrmPageEdit)
                    If PageEdit.PageConnection.Page.IsTemplate = True Then
                        listFrmPageEdit.Insert(0, PageEdit)
                    Else
                        listFrmPageEdit.Add(PageEdit)
                    End If
                End If
            Next
            Save(listFrmPageEdit)
        End Sub

        ''' <summary>
        ''' For callers that do not need the errors: the error list is created here and then
        ''' discarded.
        ''' </summary>
        Friend Shared Sub Save(listFrmPageEdit As List(Of FrmPageEdit))
            Dim listError As New List(Of String)
            Save(listFrmPageEdit, listError)
        End Sub

        ''' <summary>
        ''' Saves one form and returns False when the save reported any error.
        ''' </summary>
        Friend Shared Function Save(frmPageEdit As FrmPageEdit) As Boolean
            Dim listFrmPageEdit As New List(Of FrmPageEdit)
            listFrmPageEdit.Add(frmPageEdit)
            Dim listError As New List(Of String)
            Save(listFrmPageEdit, listError)
            If listError.Count > 0 Then Return False
            Return True
        End Function

        ''' <summary>
        ''' An empty list returns before the wait dialog appears. The worker appends errors to the
        ''' list it reads from actionArgs.Argument2.
        ''' </summary>
        Friend Shared Sub Save(listFrmPageEdit As List(Of FrmPageEdit), ByRef listError As List(Of String))
            Dim actionArgs As New Wait.ActionArg(Of List(Of FrmPageEdit), List(Of String))(listFrmPageEdit, listError)
            If listFrmPageEdit.Count = 0 Then Exit Sub
            Frm.Wait.RunAction(CType(AddressOf Save, ActionWait), actionArgs, My.Resources.Text.Wait._0019, "", Wait.WaitIconType.Loading)
        End Sub

        ''' <summary>
        ''' Worker. It validates the focused field, calls BeforeSave, drops forms without update
        ''' rights and puts templates in parent-first order ahead of the pages. It saves everything
        ''' in one call and runs AfterSave for the saved forms, then reports errors. If any template
        ''' was saved, it regenerates the HTML of the pages that use it and runs the queued link
        ''' actions.
        ''' </summary>
        Private Shared Sub Save(actionArgs As Wait.ActionArg(Of List(Of FrmPageEdit), List(Of String)))
            Try
                ' The Finally block re-enables sending, so it happens even when an exception is
                ' caught below.
                ProcessTools.DisableSendQueuedPageChanged() 'Will reactivated in Save

                'Save Pages Update List
                Dim listFrmPageEdit As List(Of FrmPageEdit) = actionArgs.Argument1
                Dim listError As List(Of String) = actionArgs.Argument2

                ' listPageTemplate holds the saved template pages for propagation;
                ' listFrmTemplateLink and listFrmPage split the forms into templates and ordinary
                ' pages.
                Dim listPageTemplate As New List(Of WebElement.Page)
                Dim listFrmTemplateLink As New List(Of FrmPageEdit)
                Dim listFrmPage As New List(Of FrmPageEdit)

                Frm.Wait.SetText1(My.Resources.Text.Wait._0186, Wait.WaitIconType.Loading, True)
                'Validate the current control (obviously the current FrmPageEdit)
                CurrentFrmMain.Validate()

                'I do it to be sure that the cursor leave the actual editor field (focus lost)
                'Like that the field is validate and attach to the editor. 
                CurrentFrmMain.ValidateChildren()

                For Each frmPageEdit As FrmPageEdit In listFrmPageEdit

                    ' BeforeSave runs on every form, including ones skipped next for missing
                    ' update rights.
                    frmPageEdit.BeforeSave()

                    ' A form without update rights gets a critical message with its path and is
                    ' left out of this save; the wait text is restored after the message.
                    If frmPageEdit.Rights.Update = False Then
                        OEMsgBox(String.Format(My.Resources.Text.MsgBox._0064, frmPageEdit.DataPagePath), MsgBoxType.Critique, "")
                        Frm.Wait.SetText1(My.Resources.Text.Wait._0186, Wait.WaitIconType.Loading, True)
                        Continue For
                    End If

                    If frmPageEdit.PageConnection.Page.IsTemplate Then
                        listPageTemplate.Add(frmPageEdit.PageConnection.Page)
                        ' Templates without a parent template go to the front of the list and
                        ' those with a parent to the end, as the input to SortTemplateList.
                        If String.IsNullOrEmpty(frmPageEdit.PageConnection.Page.PageTemplateLink.GetLink()) Then
                            listFrmTemplateLink.Insert(0, frmPageEdit)
                        Else
                            listFrmTemplateLink.Add(frmPageEdit) 'Les autres a la suite
                        End If
                    Else
                        listFrmPage.Add(frmPageEdit)
                    End If
                Next

                'Sort the Template List, we cannnot make before save (save change the HTML of the template, information used for the sort).
                Dim listFrmTemplateSort As List(Of FrmPageEdit) = SortTemplateList(listFrmTemplateLink)

                ' Ordinary pages are appended after every template, so all templates are saved
                ' before any page.
                listFrmTemplateSort.AddRange(listFrmPage)

                ' This empties the list object the caller passed in; the local variable then
                ' points to the sorted list.
                listFrmPageEdit.Clear()
                listFrmPageEdit = listFrmTemplateSort

                Dim listPageConnToSave As New List(Of PageConn)
                For Each frmPageEdit As FrmPageEdit In listFrmPageEdit
                    listPageConnToSave.Add(frmPageEdit.PageConnection)
                Next

                ' PageSave gets the connections in the sorted order and returns the ones actually
                ' saved; failures are added to listError.
                listPageConnToSave = GlobalConfiguration.WorkingSystem.PageSave(listPageConnToSave, True, True, True, listError)
                For Each frmPageEdit As FrmPageEdit In listFrmPageEdit
                    If listPageConnToSave.Contains(frmPageEdit.PageConnection) Then
                        'If the save don't append, this after function are not call
                        frmPageEdit.AfterSave()
                    End If
                Next

                Dim sError As String = String.Empty
                ' The Count is used as a Boolean. Each error becomes a line "- error". For
                ' example, 3 forms with 1 error show that line, while 3 forms with 3 errors show
                ' the single "all failed" message instead.
                If listError.Count Then
                    For Each error1 As String In listError
                        sError += vbCrLf & "- " & error1
                    Next
                    If listFrmPageEdit.Count = listError.Count Then
                        sError = My.Resources.Text.MsgBox._0083 'Save failed for all pages
                    End If
                    OError.ShowUserError("01 2 0 50", sError, "", "")
                End If

                ' Propagation runs only when at least one template with update rights was in this
                ' save.
                If listPageTemplate.Count = 0 Then Exit Sub
                Dim localConnection As New LocalConnection(Config.ConnectionUsage.Work, GlobalConfiguration.LocalRootPath)
                Dim listActions As New List(Of LinkAction)
                Dim listExcludePage As New List(Of String)

                Frm.Wait.SetText1(My.Resources.Text.Wait._0187, Wait.WaitIconType.Loading, True)
                Frm.Wait.SetText2(My.Resources.Text.Wait._0188, True)

                ' Goes through open editors whose page contains any saved template. A saved
                ' template is put in the exclude list and skipped. Any other page is also
                ' excluded, while an open template that was not saved stays eligible for
                ' AfterSaveTemplate. Every editor not in the save list gets its template
                ' reinitialized, its anchors updated, its HTML written, a link action queued and
                ' its editor reloaded.
                For Each frmPageEdit As FrmPageEdit In Frm.GetAllOpenPageEdit()
                    If frmPageEdit.PageConnection.Page.ContainTemplates(listPageTemplate) = True Then
                        If frmPageEdit.DataPagePath.EndsWith(".tdat") Then
                            If listFrmPageEdit.Contains(frmPageEdit) Then
                                listExcludePage.Add(frmPageEdit.DataPagePath)
                                Continue For
                            End If
                        Else
                            listExcludePage.Add(frmPageEdit.DataPagePath)
                        End If
                        If Not listFrmPageEdit.Contains(frmPageEdit) Then
                            Dim remoteHtmlLink As String = File.UpdateFilePath(frmPageEdit.DataPagePath)
                            If localConnection.Exist(remoteHtmlLink) <> OESuccess.Yes Then
                                ' When the HTML target does not exist locally, a file with the
                                ' current short date is written first.
                                localConnection.WriteFile(remoteHtmlLink, Now.ToShortDateString)
                            End If

                            'Write Page 
                            frmPageEdit.PageConnection.Page.InitializePageTemplate(Nothing)

                            frmPageEdit.PageConnection.Page.AnchorsUpdateList()
                            frmPageEdit.PageConnection.Page.WriteHtmlFiles(Nothing, True)

                            listActions.Add(New LinkAction(remoteHtmlLink, LinkAction.EnuTypeAction.Add, LinkAction.EnuTypeLink.FileRessource))
                            frmPageEdit.ReloadCurrentEditor()
                        End If
                    End If
                Next

                ' One links map is shared by every AfterSaveTemplate call and its recursion.
                Dim linksMapConnection As New LinksMapConnection(False)
                For Each pageTemplate As WebElement.Page In listPageTemplate
                    Frm.Wait.SetText2(My.Resources.Text.Wait._0190 & pageTemplate.DataPagePath, True)
                    AfterSaveTemplate(pageTemplate.DataPagePath, linksMapConnection.LinksMap, listPageTemplate, listActions, listExcludePage, pageTemplate.UpdateScriptServer)
                    ' UpdateScriptServer decides whether dependent pages are fully saved. It is
                    ' reset after use, so the next save does not repeat that work.
                    pageTemplate.UpdateScriptServer = False
                Next
                ' All link actions queued by the loop above and by AfterSaveTemplate run together
                ' at the end.
                GlobalConfiguration.WorkingSystem.ExecuteListAction(listActions)
                UpdateForbiddenTemplateList()
            Catch ex As Exception
                ' Exceptions are reported through OEBug and not rethrown, so the caller sees a
                ' normal return.
                OEBug.Capture(ex, True, True, "")
            Finally
                ProcessTools.EnableSendQueuedPageChanged(True) 'Disabled in Save
            End Try
        End Sub

        ''' <summary>
        ''' Finds, through the links map, the pages that link to templatePath and updates each one
        ''' not in listExcludePage. If recordPage is False, an ordinary page only has its HTML
        ''' rewritten. If True, it is saved through PageSave and its HTML is then written again
        ''' below. A template that was saved in this batch is skipped. Any other template has its
        ''' HTML written and is then processed recursively for its own dependants.
        ''' </summary>
        Private Shared Sub AfterSaveTemplate(templatePath As String, linksMap As WebElement.LinksManager.LinksMap, listPageOfTemplate As List(Of WebElement.Page), ByRef updateListAction As List(Of LinkAction), listExcludePage As List(Of String), recordPage As Boolean)
            Dim listPagePath As List(Of String) = linksMap.FindPagesByLink(templatePath, Nothing, False)
            'Only update the page use this template 
            'do not update this template, he must be update before

            'Data template page has been updated in the memory PageList and get by FindPagesByTemplate
            Dim localConnection As New LocalConnection(Config.ConnectionUsage.Work, GlobalConfiguration.LocalRootPath)

            Frm.Wait.SetText1(My.Resources.Text.Wait._0204, Wait.WaitIconType.Loading, True)
            Dim index As Integer = 1
            Dim nbPage As Integer = listPagePath.Count

            For Each pagePath As String In listPagePath

                ' Progress is computed before the exclusion check, so skipped pages still move the
                ' bar. For example, the third of 4 pages gives CInt(300 / 4) = 75.
                Frm.Wait.SetProgessBarFileValue(CInt((index * 100) / nbPage), True)
                index += 1

                ' These pages were already refreshed by the open-editor loop in Save or are
                ' templates saved there.
                If listExcludePage.Contains(pagePath) Then Continue For 'Page already update

                Dim remoteHtmlLink As String = File.UpdateFilePath(pagePath)
                ' Opened without rights, only to rewrite or resave it.
                Dim pageConn As PageConn = GlobalConfiguration.WorkingSystem.PageOpen(pagePath)
                Dim isTemplate As Boolean = zenleTro.Tools.File.IsTemplate(pagePath)

                If Not isTemplate Then 'if the file is a template, the page was just updating the recording is done 
                    ' Without recordPage the page is not saved: only its HTML is rewritten and a
                    ' link action is queued.
                    If recordPage = False Then
                        localConnection.WriteFile(remoteHtmlLink, Now.ToShortDateString)
                        pageConn.Page.WriteHtmlFiles(Nothing, True)
                        pageConn.Dispose()
                        updateListAction.Add(New LinkAction(remoteHtmlLink, LinkAction.EnuTypeAction.Add, LinkAction.EnuTypeLink.FileRessource))
                        Continue For
                    Else
                        ' With recordPage the page is fully saved. Execution then falls through to
                        ' the shared HTML write below.
                        GlobalConfiguration.WorkingSystem.PageSave(pageConn, True, True, True)
                        updateListAction.Add(New LinkAction(remoteHtmlLink, LinkAction.EnuTypeAction.Add, LinkAction.EnuTypeLink.FileRessource))
                    End If
                End If

                ' A template that was in the save batch gets its own AfterSaveTemplate call from
                ' Save, so it is not handled here.
                If TemplateInSaveList(listPageOfTemplate, pagePath) = True Then
                    Continue For
                End If

                localConnection.WriteFile(remoteHtmlLink, Now.ToShortDateString)
                pageConn.Page.WriteHtmlFiles(Nothing, True)
                pageConn.Dispose()
                updateListAction.Add(New LinkAction(remoteHtmlLink, LinkAction.EnuTypeAction.Add, LinkAction.EnuTypeLink.FileRessource))
                If isTemplate = True Then
                    ' Recursion uses the same links map, exclude list and action list, so the
                    ' dependants of nested templates are updated in the same pass.
                    AfterSaveTemplate(pagePath, linksMap, listPageOfTemplate, updateListAction, listExcludePage, recordPage)
                End If
            Next
        End Sub


        ''' <summary>
        ''' Linear search with an exact, case-sensitive comparison of DataPagePath.
        ''' </summary>
        Private Shared Function TemplateInSaveList(savePageList As List(Of WebElement.Page), templatePath As String) As Boolean
            For Each p As WebElement.Page In savePageList
                If String.Equals(p.DataPagePath, templatePath) Then Return True
            Next
            Return False
        End Function


        ''' <summary>
        ''' An empty path means the active editor. When no matching editor exists, the method
        ''' returns True because there is nothing to close.
        ''' </summary>
        Friend Shared Function Close(Optional dataPagePath As String = "") As Boolean
            Dim pageEdit As FrmPageEdit
            If String.IsNullOrEmpty(dataPagePath) Then
                pageEdit = CurrentFrmPageEdit
            Else
                pageEdit = Frm.FindFrmPageEdit(dataPagePath)
            End If
            If pageEdit Is Nothing Then Return True
            Return Close(pageEdit)
        End Function

        ''' <summary>Manage with SaveAllPage user choice</summary>
        Private Shared Function UserCloseSaveQuestion(pageEdit As FrmPageEdit, msgBoxRichType As MsgBoxRichType) As EnuCloseState
            ' A page with no changes, or without update rights, needs no question and closes
            ' without saving. Or evaluates both operands.
            If pageEdit.PageUpdated = False Or pageEdit.Rights.Update = False Then 'The page must be declared as updated for save
                Return EnuCloseState.Ignore
            End If
            ' SaveAllPage keeps an earlier "for all" answer between calls. Yes saves, No restores
            ' the old HTML and ignores the changes, and None asks the user.
            Select Case SaveAllPage
                Case MsgBoxRichCheckResult.Yes
                    Return EnuCloseState.Save
                Case MsgBoxRichCheckResult.No
                    pageEdit.RestaureOldHTLM()
                    Return EnuCloseState.Ignore
                Case MsgBoxRichCheckResult.None
                    Dim result As MsgBoxRichReturn = OEMsgBoxRich(msgBoxRichType, My.Resources.Text.Control._0100, String.Format(My.Resources.Text.Control._0101, Path.GetFileOrFolderName(pageEdit.PageConnection.DataPagePath, False)), My.Resources.Text.Control._0102, FrmRichMsgBox.EnuRichMsgBoxImageType.Question, "", "", "")
                    Select Case result
                        Case MsgBoxRichReturn.Cancel
                            ' Cancel clears the remembered answer, so the next close asks again.
                            SaveAllPage = MsgBoxRichCheckResult.None
                            Return EnuCloseState.Abord
                        Case MsgBoxRichReturn.Ok, MsgBoxRichReturn.Yes
                            Return EnuCloseState.Save
                        ' YesForAll and NoForAll store the answer, so later pages in the same
                        ' CloseAll are not asked.
                        Case MsgBoxRichReturn.YesForAll
                            SaveAllPage = MsgBoxRichCheckResult.Yes
                            Return EnuCloseState.Save
                        Case MsgBoxRichReturn.No
                            pageEdit.RestaureOldHTLM()
                            Return EnuCloseState.Ignore
                        Case MsgBoxRichReturn.NoForAll
                            SaveAllPage = MsgBoxRichCheckResult.No
                            pageEdit.RestaureOldHTLM()
                            Return EnuCloseState.Ignore
                    End Select
                ' Any other stored value is reset to None and the close is aborted.
                Case Else
                    SaveAllPage = MsgBoxRichCheckResult.None
                    Return EnuCloseState.Abord
            End Select
            Return CType(-1, EnuCloseState)
        End Function

        ''' <summary>Close this Page, after user choice.</summary>
        Friend Shared Function Close(frmPageEdit As FrmPageEdit) As Boolean
            ' CBool(closeState) makes the save flag: any nonzero EnuCloseState value becomes True,
            ' so the choice depends on the enum's numeric values.
            Dim closeState As EnuCloseState = UserCloseSaveQuestion(frmPageEdit, MsgBoxRichType.ConfirmYesNoCancel)
            If closeState = EnuCloseState.Abord Then Return False
            ' Returns False when SaveCloseList reports the page could not be unlocked, in which
            ' case the form stays open.
            If Not SaveCloseList(New Dictionary(Of FrmPageEdit, Boolean) From {{frmPageEdit, CBool(closeState)}}) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Every editor is asked before anything is saved or closed, so an abort on any page
        ''' returns False with all pages still open.
        ''' </summary>
        Friend Shared Function CloseAll() As Boolean
            Dim pagesClosing As New Dictionary(Of FrmPageEdit, Boolean) 'Bool = save before close or does not have change
            Dim msgboxrichtype As MsgBoxRichType = MsgBoxRichType.ConfirmYesNoCancel
            Dim allFrmPageEdit As List(Of FrmPageEdit) = Frm.GetAllOpenPageEdit()
            ' One editor gets the plain Yes/No/Cancel box; two or more get the variant with "for
            ' all" choices.
            If allFrmPageEdit.Count > 1 Then msgboxrichtype = MsgBoxRichType.AllConfirmYesNoCancel
            For Each frmPageEdit As FrmPageEdit In allFrmPageEdit
                Dim closeState As EnuCloseState = UserCloseSaveQuestion(frmPageEdit, msgboxrichtype)
                If closeState = EnuCloseState.Abord Then Return False
                pagesClosing.Add(frmPageEdit, CBool(closeState))
            Next
            If Not SaveCloseList(pagesClosing) Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Builds an order in which each template comes after its parent templates. It uses a links
        ''' map read fresh here to look up the parents of templates that are not open.
        ''' </summary>
        Private Shared Function SortTemplateList(templateList As List(Of FrmPageEdit)) As List(Of FrmPageEdit)
            Dim returnValue As New List(Of FrmPageEdit)
            Dim linkMap As WebElement.LinksManager.LinksMap = (New LinksMapConnection(False)).LinksMap

            For Each frmPageEdit As FrmPageEdit In templateList
                ' A form already added as an earlier form's parent is skipped, so each form
                ' appears once.
                If returnValue.Contains(frmPageEdit) Then Continue For
                Dim parentTemplatePath As String = frmPageEdit.PageConnection.Page.PageTemplateLink.GetLink()
                If String.IsNullOrEmpty(parentTemplatePath) Then
                    returnValue.Add(frmPageEdit)
                Else
                    ' The parent chain is placed first, then the form itself.
                    SortParentTemplateList(returnValue, parentTemplatePath, templateList, linkMap)
                    returnValue.Add(frmPageEdit)
                End If
            Next

            Return returnValue
        End Function

        ''' <summary>
        ''' Stops when the parent is already in the final list. For an open parent it places that
        ''' parent's own parent chain first and then adds the parent. For a parent that is not open
        ''' it follows the parent's PageTemplate link in the links map, so open ancestors further up
        ''' are still placed first. The closed parent itself is never added.
        ''' </summary>
        Private Shared Sub SortParentTemplateList(ByRef finalTemplateList As List(Of FrmPageEdit), parentTemplatePath As String, tempOpenTemplateList As List(Of FrmPageEdit), linkMap As WebElement.LinksManager.LinksMap)
            'Recursive function
            Dim frmPageEdit As FrmPageEdit = Nothing
            'Test if the parent templates are already in the finalTemplateList
            For Each frmPageEditInFinal As FrmPageEdit In finalTemplateList
                'Test if the current parent template have already been put in the finalTemplateList
                If String.Equals(parentTemplatePath, frmPageEditInFinal.DataPagePath) Then
                    frmPageEdit = frmPageEditInFinal
                    Exit For
                End If
            Next
            If frmPageEdit Is Nothing Then
                'If no, test if the parents templates are open
                Dim parentFrmPageEditOpen As FrmPageEdit = Nothing
                For Each frmPageEditOpen As FrmPageEdit In tempOpenTemplateList
                    If String.Equals(frmPageEditOpen.DataPagePath, parentTemplatePath) Then
                        parentFrmPageEditOpen = frmPageEditOpen
                        Exit For
                    End If
                Next
                If parentFrmPageEditOpen Is Nothing Then
                    'If No: Get the link to the parent template in the link map (if exist)
                    Dim grandParentTemplatePath As String = ""
                    Dim linksPage As LinksPage = linkMap.FindLinksPage(parentTemplatePath)
                    If Not linksPage Is Nothing Then
                        For Each link As Link In linksPage.Links
                            If link.GetLinkType(Nothing) = Link.EnuLinkType.PageTemplate Then
                                ' If the links entry holds several PageTemplate links, the last
                                ' one wins.
                                grandParentTemplatePath = link.GetLink()
                            End If
                        Next
                    End If
                    'Then, call recursively if parentTemplateLink is not empty
                    If Not String.IsNullOrEmpty(grandParentTemplatePath) Then
                        SortParentTemplateList(finalTemplateList, grandParentTemplatePath, tempOpenTemplateList, linkMap)
                    End If
                Else
                    'If Yes: Get the link to the parent template in the PageTemplateLink of the page
                    Dim grandParentTemplatePath As String = parentFrmPageEditOpen.PageConnection.Page.PageTemplateLink.GetLink()
                    If String.IsNullOrEmpty(parentTemplatePath) Then
                        'If this templateFrm don't have parent, add it to the final list
                        finalTemplateList.Add(parentFrmPageEditOpen)
                    Else
                        'Then, call recursively because the parent templateFrm have parent(at least one)
                        SortParentTemplateList(finalTemplateList, grandParentTemplatePath, tempOpenTemplateList, linkMap)
                        'Add it
                        finalTemplateList.Add(parentFrmPageEditOpen)
                    End If
                End If
            End If
        End Sub

#End Region


    End Class

End Namespace
