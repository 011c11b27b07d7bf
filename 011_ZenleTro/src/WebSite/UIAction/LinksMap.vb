' Keeps the site's links map in step with folder and page moves, renames and deletions, and
' rewrites the HTML of pages whose links change. Every entry point opens its own
' LinksMapConnection, gives up when its LinksMap is Nothing, edits the map in memory and persists
' it with SaveLinksMap. Page renames also patch page editors that are open as MDI children, then
' regenerate the renamed pages and every page or template that links to them, walking template
' chains recursively. Add_MAJLinkMapAction builds the old-to-new path dictionaries that the rename
' methods consume.
Imports System.Collections.Generic
Imports zenleTro.WebElement.LinksManager

Namespace WebSite.UIAction
Friend NotInheritable Class LinksMap

    ''' <summary>
    ''' Renames run before deletions, so the delete lists must use the new names. Returns the
    ''' LinkAction entries reported by the deletions, or an empty list when the map is unavailable
    ''' or cannot be saved, so callers cannot tell failure from "nothing deleted".
    ''' </summary>
    Friend Shared Function UpdateAllLinksMap(folderOldPathNewPath As Dictionary(Of String, String), pageOldPathNewPath As Dictionary(Of String, String), folderDeletePathList As List(Of String), pageDeletePathList As List(Of String)) As List(Of LinkAction)
        Dim result As New List(Of LinkAction)
        Dim linksMapConnection As New WebElement.LinksManager.LinksMapConnection(True)
        If linksMapConnection.LinksMap Is Nothing Then Return New List(Of LinkAction)

        For Each kvp As KeyValuePair(Of String, String) In folderOldPathNewPath
            Dim oldPath = kvp.Key
            Dim newPath = kvp.Value
            linksMapConnection.LinksMap.ReplaceFolderPath(oldPath, newPath)
        Next

        For Each kvp As KeyValuePair(Of String, String) In pageOldPathNewPath
            Dim oldPath = kvp.Key
            Dim newPath = kvp.Value
            linksMapConnection.LinksMap.ReplaceDataPagePath(oldPath, newPath)
        Next

        For Each deletePath In folderDeletePathList
            Dim deletedLink = linksMapConnection.LinksMap.DeleteFolder(deletePath)
            result.AddRange(deletedLink)
        Next

        For Each deletePath In pageDeletePathList
            Dim deletedLink = linksMapConnection.LinksMap.DeleteLinksPage(deletePath)
            result.AddRange(deletedLink)
        Next

        ' Returning an empty list here discards the deletions collected above even though they
        ' were applied to the in-memory map.
        If linksMapConnection.SaveLinksMap = False Then Return New List(Of LinkAction)

        Return result
    End Function


    ''' <summary>
    ''' Reuses an existing folder entry, so calling it twice for the same path adds nothing. Returns
    ''' the folder's Serial, or "" when the map is missing or the save fails.
    ''' </summary>
    Friend Shared Function CreateFolder(folderPath As String) As String
        Dim linksMapConnection As New WebElement.LinksManager.LinksMapConnection(True)
        If linksMapConnection.LinksMap Is Nothing Then Return ""

        Dim newFolder = linksMapConnection.LinksMap.FindFolder(folderPath)
        If newFolder Is Nothing Then
            newFolder = linksMapConnection.LinksMap.AddFolder(folderPath)
        End If

        If linksMapConnection.SaveLinksMap = False Then Return ""

        Return newFolder.Serial
    End Function

    ''' <summary>
    ''' Collects the open page editors first, so that renamed page paths can be rewritten inside
    ''' pages already loaded in memory as well as in the stored map.
    ''' </summary>
    Friend Shared Sub RenameFolderAndPagePath(folderListOfOldPathNewPath As Dictionary(Of String, String), pageListOfOldPathNewPath As Dictionary(Of String, String))
        Dim listFrmBrilavikWebEdit As New List(Of Forms.FrmPageEdit)
        ' The GetType Is check matches FrmPageEdit exactly, so forms of a derived type are not
        ' collected.
        For Each frmPageEdit As Form In CType(BaseForm.CurrentFrmMain, Form).MdiChildren
            If frmPageEdit.GetType Is GetType(Forms.FrmPageEdit) Then
                Dim frmBrilavikWebEdit As Forms.FrmPageEdit = CType(frmPageEdit, Forms.FrmPageEdit)
                listFrmBrilavikWebEdit.Add(frmBrilavikWebEdit)
            End If
        Next

        Dim linksMapConnection As New WebElement.LinksManager.LinksMapConnection(True)

        ' With no map, nothing is renamed and no editor is touched.
        If linksMapConnection.LinksMap IsNot Nothing Then
            For Each kvp As KeyValuePair(Of String, String) In folderListOfOldPathNewPath
                Dim oldPath = kvp.Key
                Dim newPath = kvp.Value

                linksMapConnection.LinksMap.ReplaceFolderPath(oldPath, newPath)
            Next

            ' Folder renames are applied to the same connection before this call, so the save
            ' inside the private overload already includes them.
            RenameDataPagesPath(pageListOfOldPathNewPath, linksMapConnection, listFrmBrilavikWebEdit)
            linksMapConnection.SaveLinksMap()
        End If
    End Sub

    ''' <summary>
    ''' Adds or replaces each page's entry, keyed by its DataPagePath, and returns the save result.
    ''' With an empty list nothing is checked and the map is saved unchanged.
    ''' </summary>
    Friend Shared Function UpdateLinksPages(list As List(Of LinksPage)) As Boolean
        Dim linksMapConnection As New WebElement.LinksManager.LinksMapConnection(True)

        For Each linksPage In list

            ' Checked inside the loop, so an unavailable map returns False only when the list has
            ' at least one page.
            If linksMapConnection.LinksMap Is Nothing Then Return False
            linksMapConnection.LinksMap.AddOrReplaceLinksPage(linksPage.DataPagePath, Serialization.Clone(Of LinksPage)(linksPage))

        Next


        Return linksMapConnection.SaveLinksMap()
    End Function

    ''' <summary>
    ''' Wraps a single rename in a one-entry dictionary so it follows the batch path.
    ''' </summary>
    Friend Shared Function RenameDataPagesPath(oldDataPagePath As String, newDataPagePath As String) As Boolean
        Return RenameDataPagesPath(New Dictionary(Of String, String) From {{oldDataPagePath, newDataPagePath}})
    End Function
    Friend Shared Function RenameDataPagesPath(list As Dictionary(Of String, String)) As Boolean
        Dim listFrmBrilavikWebEdit As New List(Of Forms.FrmPageEdit)
        For Each frmPageEdit As Form In CType(BaseForm.CurrentFrmMain, Form).MdiChildren
            If frmPageEdit.GetType Is GetType(Forms.FrmPageEdit) Then
                Dim frmBrilavikWebEdit As Forms.FrmPageEdit = CType(frmPageEdit, Forms.FrmPageEdit)
                listFrmBrilavikWebEdit.Add(frmBrilavikWebEdit)
            End If
        Next

        Dim linksMapConnection As New WebElement.LinksManager.LinksMapConnection(True)

        If linksMapConnection.LinksMap Is Nothing Then Return False
        RenameDataPagesPath(list, linksMapConnection, listFrmBrilavikWebEdit)

    End Function
    ''' <summary>
    ''' Runs in three phases: rewrite the map and open editors for each rename, save, then
    ''' regenerate the HTML of every page that links to a renamed page. ListPageDejaModif holds the
    ''' new paths already written in the first phase, so later phases do not write them twice.
    ''' </summary>
    Private Shared Function RenameDataPagesPath(list As Dictionary(Of String, String), ByRef linksMapConnection As WebElement.LinksManager.LinksMapConnection, ByRef listFrmBrilavikWebEdit As List(Of Forms.FrmPageEdit)) As Boolean
        Dim ListPageDejaModif As New List(Of String)

        For Each kvp In list
            Dim oldPath = kvp.Key
            Dim newPath = kvp.Value

            ' For a non-main file only the links pointing to it change. A main file also has its
            ' own data page entry renamed, its HTML written under its new path and an update file
            ' created for it.
            If Not Tools.File.IsMainfile(Tools.Path.GetFileExtention(oldPath)) Then
                linksMapConnection.LinksMap.ReplaceAllLinksPath(oldPath, newPath)
                RenameDataPagesPathInOpenPage(oldPath, newPath, listFrmBrilavikWebEdit)
            Else
                linksMapConnection.LinksMap.ReplaceDataPagePath(oldPath, newPath)
                linksMapConnection.LinksMap.ReplaceAllLinksPath(oldPath, newPath)
                RenameDataPagesPathInOpenPage(oldPath, newPath, listFrmBrilavikWebEdit)
                ListPageDejaModif.Add(newPath)
                Dim linksPage = ModLinksTools.ExtractLinksPage(linksMapConnection.LinksMap, newPath, False)
                WebElement.Page.WriteHtmlFiles(newPath, linksPage, Tools.Common.GlobalConfiguration.LocalRootPath)
                Tools.File.CreateUpdateFile(newPath)
            End If
        Next

        ' On a failed save no dependent page is regenerated and False is returned.
        If linksMapConnection.SaveLinksMap = False Then Return False


        Dim ListPageToModif As New Dictionary(Of String, WebElement.LinksManager.LinksPage)
        Dim ListTemplateToModif As New Dictionary(Of String, WebElement.LinksManager.LinksPage)

        For Each path In ListPageDejaModif
            ' Parents found through the new path are split into templates (".tdat") and ordinary
            ' pages. Each is kept once per path because ContainsKey guards the adds.
            For Each parentPage In linksMapConnection.LinksMap.FindLinksPageByLink(path)
                Dim parentpath = parentPage.DataPagePath
                If parentpath.EndsWith(".tdat") Then
                    If ListTemplateToModif.ContainsKey(parentpath) = False Then
                        ListTemplateToModif.Add(parentpath, parentPage)
                    End If
                Else
                    If ListPageToModif.ContainsKey(parentpath) = False Then
                        ' Pages renamed in this batch are skipped because their HTML was already
                        ' written in the first loop.
                        If ListPageDejaModif.Contains(parentpath) = False Then ListPageToModif.Add(parentpath, parentPage)
                    End If
                End If
            Next
        Next

        ' Seeding the "already processed" set with every top-level template stops the recursion
        ' from reprocessing a template the outer loop will visit anyway. Using a separate
        ' dictionary avoids adding to ListTemplateToModif while it is being enumerated, which
        ' would throw.
        Dim ListTemplateDejaTraite As Dictionary(Of String, WebElement.LinksManager.LinksPage) = Serialization.Clone(ListTemplateToModif)

        For Each kvp As KeyValuePair(Of String, WebElement.LinksManager.LinksPage) In ListTemplateToModif
            Dim TemplateEnCourPath As String = kvp.Key
            Dim TemplateEnCourLinksPage As WebElement.LinksManager.LinksPage = kvp.Value
            RecursivWriteHtmlFileAfterRenamePage(TemplateEnCourPath, TemplateEnCourLinksPage, ListPageToModif, ListTemplateDejaTraite, ListPageDejaModif, linksMapConnection)
        Next

        Tools.Frm.Wait.SetProgessBarGlobalValue(100)
        ' Each page advances the file bar by an equal share. With 4 pages pas is 25, so the bar is
        ' set to 24, 49, 74 and 99 in turn, then to 100 after the loop.
        Dim pas As Double = 100 / (ListPageToModif.Count)
        Dim num As Integer = 0

        For Each kvp As KeyValuePair(Of String, WebElement.LinksManager.LinksPage) In ListPageToModif
            WebElement.Page.WriteHtmlFiles(kvp.Key, kvp.Value, Tools.Common.GlobalConfiguration.LocalRootPath)
            Tools.File.CreateUpdateFile(kvp.Key)

            num += 1
            Tools.Frm.Wait.SetProgessBarFileValue(num * pas - 1)
        Next
        Tools.Frm.Wait.SetProgessBarFileValue(100)

        ListPageToModif = Nothing
        ListTemplateToModif = Nothing

    End Function



    ''' <summary>
    ''' Writes one template, then follows every page linking to it. Linking templates are recursed
    ''' into at most once each, guarded by ListTemplateDejaTraite, which also keeps a cycle of
    ''' templates from recursing forever. Ordinary pages are only added to listPage, and the caller
    ''' writes them afterwards.
    ''' </summary>
    Private Shared Sub RecursivWriteHtmlFileAfterRenamePage(ByRef TemplateEnCourPath As String, ByRef TemplateEnCourLinksPage As WebElement.LinksManager.LinksPage, ByRef listPage As Dictionary(Of String, WebElement.LinksManager.LinksPage), ByRef ListTemplateDejaTraite As Dictionary(Of String, WebElement.LinksManager.LinksPage), ByRef ListPageDejaTraite As List(Of String), ByRef linksMapConnection As WebElement.LinksManager.LinksMapConnection)

        WebElement.Page.WriteHtmlFiles(TemplateEnCourPath, TemplateEnCourLinksPage, Tools.Common.GlobalConfiguration.LocalRootPath)
        Tools.File.CreateUpdateFile(TemplateEnCourPath)

        For Each templateLinksPage2 In linksMapConnection.LinksMap.FindLinksPageByLink(TemplateEnCourPath)
            Dim parentpath = templateLinksPage2.DataPagePath

            If parentpath.EndsWith(".tdat") Then
                If ListTemplateDejaTraite.ContainsKey(parentpath) = False Then
                    ListTemplateDejaTraite.Add(parentpath, templateLinksPage2)
                    RecursivWriteHtmlFileAfterRenamePage(parentpath, templateLinksPage2, listPage, ListTemplateDejaTraite, ListPageDejaTraite, linksMapConnection)
                End If
            Else
                If listPage.ContainsKey(parentpath) = False Then
                    ' A page reached through several templates is queued once, and pages already
                    ' written as renamed pages are left out.
                    If ListPageDejaTraite.Contains(parentpath) = False Then listPage.Add(parentpath, templateLinksPage2)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rewrites the links held by each open editor's page and refreshes its elements from them. If
    ''' the editor's template is the renamed page, the editor is repointed to the new template path.
    ''' </summary>
    Private Shared Sub RenameDataPagesPathInOpenPage(oldDataPagePath As String, newDataPagePath As String, listFrmBrilavikWebEdit As List(Of Forms.FrmPageEdit))
        For Each frmBrilavikWebEdit In listFrmBrilavikWebEdit
            frmBrilavikWebEdit.PageConnection.Page.LinksPage.ReplaceAllLinksPath(oldDataPagePath, newDataPagePath)
            frmBrilavikWebEdit.PageConnection.Page.UpdateElementsLinksFromLinksPage()
            ' String.Equals here is an ordinal, case-sensitive comparison of the template path.
            If frmBrilavikWebEdit.PageConnection.Page.PageTemplate IsNot Nothing AndAlso String.Equals(frmBrilavikWebEdit.PageConnection.Page.PageTemplate.DataPagePath, oldDataPagePath) Then
                frmBrilavikWebEdit.SetTemplatePath(newDataPagePath)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Unlike the other batch methods, returns Nothing rather than an empty list when the map is
    ''' unavailable or the save fails, so callers must test for Nothing.
    ''' </summary>
    Friend Shared Function DeleteFolder_and_RenameFolder(deleteFolderPath As String, listRenameLinkPage As Dictionary(Of String, String), listRenameLinkFolder As Dictionary(Of String, String)) As List(Of LinkAction)
        Dim linksMapConnection As New WebElement.LinksManager.LinksMapConnection(True)
        If linksMapConnection.LinksMap Is Nothing Then Return Nothing
        ' Unlike UpdateAllLinksMap, the delete runs before the renames, so deleteFolderPath must
        ' use the old naming.
        ' An empty path (no earlier copy in the trash) deletes nothing, as in DeletePage_and_RenamePage.
        Dim result = If(String.IsNullOrEmpty(deleteFolderPath), New List(Of LinkAction), linksMapConnection.LinksMap.DeleteFolder(deleteFolderPath))

        ' Folder renames are applied before page renames, as in UpdateAllLinksMap.
        For Each kvp As KeyValuePair(Of String, String) In listRenameLinkFolder
            Dim oldPath = kvp.Key
            Dim newPath = kvp.Value
            linksMapConnection.LinksMap.ReplaceFolderPath(oldPath, newPath)
        Next

        For Each kvp As KeyValuePair(Of String, String) In listRenameLinkPage
            Dim oldPath = kvp.Key
            Dim newPath = kvp.Value
            linksMapConnection.LinksMap.ReplaceDataPagePath(oldPath, newPath)
        Next

        If linksMapConnection.SaveLinksMap = False Then Return Nothing

        Return result
    End Function

    ''' <summary>
    ''' Deletes one page entry (if a path is given) before renaming another. Returns the LinkAction
    ''' list from the deletion, an empty list when nothing was deleted, or Nothing on a missing map
    ''' or failed save.
    ''' </summary>
    Friend Shared Function DeletePage_and_RenamePage(deletepagePath As String, oldPagePath As String, newPagePath As String) As List(Of LinkAction)

        Dim result As New List(Of LinkAction)
        Dim linksMapConnection As New WebElement.LinksManager.LinksMapConnection(True)
        If linksMapConnection.LinksMap Is Nothing Then Return Nothing
        If String.IsNullOrEmpty(deletepagePath) = False Then result = linksMapConnection.LinksMap.DeleteLinksPage(deletepagePath)
        linksMapConnection.LinksMap.ReplaceDataPagePath(oldPagePath, newPagePath)

        If linksMapConnection.SaveLinksMap = False Then Return Nothing

        Return result
    End Function



    ''' <summary>
    ''' Recurses depth-first through folderMaps and records an old-to-new path pair for every
    ''' subfolder and every main file beneath it. Dictionary.Add throws on a duplicate key, so the
    ''' same tree must not be added twice to the same dictionaries.
    ''' </summary>
    Friend Shared Sub Add_MAJLinkMapAction(ByRef linksPageList As Dictionary(Of String, String), ByRef folderList As Dictionary(Of String, String), ByRef folderMaps As SiteMap.FilesMap, oldParentPath As String, newParentPath As String)
        For Each fileMapBrotherFolder In folderMaps.CollFolder
            Dim oldPath = fileMapBrotherFolder.FilePath
            Dim newPath = fileMapBrotherFolder.FilePath
            ' Replace with start 1, count 1 and CompareMethod.Text swaps only the first
            ' case-insensitive match. For example, with old parent "Site/A" and new parent
            ' "site/b", "site/a/img" becomes "site/b/img".
            newPath = Replace(newPath, oldParentPath, newParentPath, 1, 1, CompareMethod.Text)
            folderList.Add(oldPath, newPath)
            Add_MAJLinkMapAction(linksPageList, folderList, fileMapBrotherFolder, oldParentPath, newParentPath)
        Next

        For Each fileMapBrotherPage In folderMaps.CollFile

            ' Only main files are recorded. Other files keep their map entries and are handled
            ' through their links elsewhere.
            If Tools.File.IsMainfile(fileMapBrotherPage.Extension) Then
                Dim oldpath = fileMapBrotherPage.FilePath
                Dim newpath = fileMapBrotherPage.FilePath
                newpath = Replace(newpath, oldParentPath, newParentPath, 1, 1, CompareMethod.Text)
                linksPageList.Add(oldpath, newpath)
            End If
        Next
    End Sub
End Class
End Namespace
