' Fills a TranslationConfig's ListPages and ListFolder from the site's link map before an export.
' listPages selects the pages of the whole project, of every open editor, or of the active editor
' only. For each page it collects the localized names of the enclosing folders through
' createListFolder and, when templates are included, the template pages the page links to through
' createListTemplate. Page keys are paths relative to the site root and the values are their
' LinksPage entries; ContainsKey checks keep each path once and stop recursion on cycles.
Imports zenleTro.WebElement
Imports zenleTro.WebSite.SiteMap


Namespace WebSite.Translation
Class ListFileSystem
    ''' <summary>
    ''' The config passed to the constructor; every selection is written into its ListPages,
    ''' ListFolder and Project.
    ''' </summary>
    Private _TranslationConfig As zenleTro.WebSite.Config.TranslationConfig
    ''' <summary>
    ''' When False, pages reached only as templates are left out.
    ''' </summary>
    Private _WithTemplate As Boolean

    Sub New(ByRef PTranslationConfig As Config.TranslationConfig, WithTemplate As Boolean)
        _TranslationConfig = PTranslationConfig
        _WithTemplate = WithTemplate
    End Sub

    ''' <summary>
    ''' Returns False when nothing can be selected or when the project walk fails. An unrecognized
    ''' TypePages selects nothing and still returns True. Project is set to True only for the
    ''' whole-site walk.
    ''' </summary>
    Friend Function listPages(ByVal TypePages As String, ByRef linkMap As WebElement.LinksManager.LinksMap) As Boolean
        Select Case TypePages
            Case "project"
                If Not CreateProjectListPage("", _TranslationConfig.ListPages, _TranslationConfig.ListFolder, linkMap) Then
                    Return False
                Else
                    _TranslationConfig.Project = True
                End If
            Case "openPages"
                ' If no editor is open, an info box is shown and the export is cancelled.
                If Tools.Frm.GetAllOpenPageEdit.Count = 0 Then
                    Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0296, Modules.ModMsgBox.MsgBoxType.Info, "")
                    Return False
                End If
                For Each FrmPageEdit In Tools.Frm.GetAllOpenPageEdit
                    If Not _TranslationConfig.ListPages.ContainsKey(FrmPageEdit.DataPagePath) Then
                        _TranslationConfig.ListPages.Add(FrmPageEdit.DataPagePath, linkMap.FindLinksPage(FrmPageEdit.DataPagePath))
                    End If

                    createListFolder(FrmPageEdit.DataPagePath, _TranslationConfig.ListFolder, linkMap)
                    createListTemplate(FrmPageEdit.DataPagePath, _TranslationConfig.ListPages, linkMap)
                Next
                _TranslationConfig.Project = False

            Case "activePage"
                If BaseForm.CurrentFrmPageEdit Is Nothing Then
                    Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0296, Modules.ModMsgBox.MsgBoxType.Info, "")
                    Return False
                End If
                If Not _TranslationConfig.ListPages.ContainsKey(BaseForm.CurrentFrmPageEdit.DataPagePath) Then
                    _TranslationConfig.ListPages.Add(BaseForm.CurrentFrmPageEdit.DataPagePath, linkMap.FindLinksPage(BaseForm.CurrentFrmPageEdit.DataPagePath))
                End If

                createListFolder(BaseForm.CurrentFrmPageEdit.DataPagePath, _TranslationConfig.ListFolder, linkMap)
                createListTemplate(BaseForm.CurrentFrmPageEdit.DataPagePath, _TranslationConfig.ListPages, linkMap)
                _TranslationConfig.Project = False
        End Select
        Return True
    End Function


    ''' <summary>
    ''' Climbs from a page toward the site root, adding each ancestor folder that has non-empty
    ''' localized names. Example: "blog/2020/post.dat" adds "blog/2020", then "blog", and stops when
    ''' the parent is the root itself and the path becomes empty. Folders without names are not
    ''' added, but the climb continues past them.
    ''' </summary>
    Private Sub createListFolder(PagePath As String, ByRef listFolder As Generic.Dictionary(Of String, WebElement.DataType.LocalizableString), linkMap As LinksManager.LinksMap)
        Dim ParentDirectoryPath As String = Tools.Path.GetParentDirectory(Tools.Path.CombinePath(zenleTro.Tools.Common.GlobalConfiguration.LocalRootPath, PagePath, "/"c))
        ParentDirectoryPath = ParentDirectoryPath.Replace(zenleTro.Tools.Common.GlobalConfiguration.LocalRootPath, "")
        If Not String.IsNullOrEmpty(ParentDirectoryPath) Then
            ' Removing the root path leaves a leading slash, which is stripped so that folder keys
            ' have none.
            If ParentDirectoryPath.StartsWith("/") Then ParentDirectoryPath = ParentDirectoryPath.Substring(1, Len(ParentDirectoryPath) - 1)
            If Not listFolder.ContainsKey(ParentDirectoryPath) Then
                Dim Folder As WebElement.LinksManager.Folder = linkMap.FindFolder(ParentDirectoryPath)
                If Folder IsNot Nothing AndAlso Folder.LocalizableNames IsNot Nothing AndAlso Not Folder.LocalizableNames.IsEmpty Then
                    listFolder.Add(ParentDirectoryPath, Folder.LocalizableNames)
                End If
                createListFolder(ParentDirectoryPath, listFolder, linkMap)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recursively walks the working folder tree from folderPath, which is the root when empty. It
    ''' records the folder's localized names, descends into the subfolders first, and then adds each
    ''' .dat file as a page together with its templates. A folder with neither files nor subfolders
    ''' returns True without recording its name. A failed listing is reported and aborts the whole
    ''' walk.
    ''' </summary>
    Private Function CreateProjectListPage(ByRef folderPath As String, ByRef listPage As Generic.Dictionary(Of String, WebElement.LinksManager.LinksPage), ByRef ListFolder As Generic.Dictionary(Of String, WebElement.DataType.LocalizableString), linkMap As LinksManager.LinksMap) As Boolean
        Dim FilesMap As FilesMap = Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.GetListElement(folderPath, "", False, False)

        If FilesMap Is Nothing Then
            OEBug.Capture(OException.NewEx("99 0 0 02", "", "", ""), True, True, "")
            Return False
        ElseIf FilesMap.CollFile.Count = 0 AndAlso FilesMap.CollFolder.Count = 0 Then
            Return True
        Else
            If Not ListFolder.ContainsKey(folderPath) Then
                Dim Folder As WebElement.LinksManager.Folder = linkMap.FindFolder(folderPath)
                If Folder IsNot Nothing AndAlso Folder.LocalizableNames IsNot Nothing AndAlso Not Folder.LocalizableNames.IsEmpty Then
                    ListFolder.Add(folderPath, Folder.LocalizableNames)
                End If
            End If
            For Each FilesMapMap In FilesMap.CollFolder
                If Not CreateProjectListPage(FilesMapMap.FilePath, listPage, ListFolder, linkMap) Then Return False
            Next
            For Each FilesMapMap In FilesMap.CollFile
                If FilesMapMap.Extension = ".dat" Then
                    If Not listPage.ContainsKey(FilesMapMap.FilePath) Then
                        listPage.Add(FilesMapMap.FilePath, linkMap.FindLinksPage(FilesMapMap.FilePath))
                    End If
                    createListTemplate(FilesMapMap.FilePath, listPage, linkMap)
                End If
            Next
            Return True
        End If
    End Function

    ''' <summary>
    ''' Works only when _WithTemplate is set. For each link of the page whose site path has the
    ''' PageTemplate type, it adds the target page and recurses into it, so templates of templates
    ''' are included. An already listed path is not visited again, which ends any cycle.
    ''' </summary>
    Private Sub createListTemplate(pathPage As String, ByRef listPage As Generic.Dictionary(Of String, WebElement.LinksManager.LinksPage), ByRef linkMap As WebElement.LinksManager.LinksMap)
        Dim LinksPage As WebElement.LinksManager.LinksPage = linkMap.FindLinksPage(pathPage)

        If _WithTemplate AndAlso LinksPage IsNot Nothing Then
            For Each Link In LinksPage.Links
                For Each dico In Link.GetListSitePath
                    If Link.GetLinkType(dico.Key) = WebElement.LinksManager.Link.EnuLinkType.PageTemplate Then
                        If Not listPage.ContainsKey(dico.Value) Then
                            Dim LinkPage As WebElement.LinksManager.LinksPage = linkMap.FindLinksPage(dico.Value)
                            listPage.Add(dico.Value, LinkPage)
                            createListTemplate(dico.Value, listPage, linkMap)
                        End If
                    End If
                Next
            Next
        End If
    End Sub

End Class
End Namespace
