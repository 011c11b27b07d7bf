' Applies folder and page path changes and deletions to the site's links map, and also updates
' open page editors where pages link to or use a renamed page. Each public method opens a
' LinksMapConnection, checks that LinksMap loaded, changes the map, then calls SaveLinksMap. A
' failed load or save is reported by a sentinel value that differs per method.
' Add_MAJLinkMapAction walks a FilesMap tree to build the old→new folder and page dictionaries
' that the rename methods take.
Imports ZenleTro.WebElement.LinksManager.LinkAction
Imports ZenleTro.WebSite.SiteMap
Imports ZenleTro.WebElement.LinksManager
Imports ZenleTro.Tools.Common

Namespace WebSite.UIAction

    Friend NotInheritable Class LinksMap

        ''' <summary>
        ''' Changes run in a fixed order: folder renames, page renames, folder deletes, page
        ''' deletes. The LinkActions returned by the deletes are gathered and returned.
        ''' </summary>
        Friend Shared Function UpdateAllLinksMap(ByVal FolderOldPathNewPath As Generic.Dictionary(Of String, String), ByVal PageOldPathNewPath As Generic.Dictionary(Of String, String), ByVal FolderDeletePathList As List(Of String), ByVal PageDeletePathList As List(Of String)) As List(Of LinkAction)

            Dim error_List As New List(Of LinkAction)

            Dim mapConn As New LinksMapConnection(True) 'lecture

            ' A missing map and a failed save both return an empty list, the same result as having
            ' nothing to delete.
            If mapConn.LinksMap Is Nothing Then Return New List(Of LinkAction)

            For Each folder As KeyValuePair(Of String, String) In FolderOldPathNewPath
                Dim oldPath As String = folder.Key
                Dim newPath As String = folder.Value

                mapConn.LinksMap.ReplaceFolderPath(oldPath, newPath)

            Next

            For Each page As KeyValuePair(Of String, String) In PageOldPathNewPath
                Dim oldPath As String = page.Key
                Dim newPath As String = page.Value

                mapConn.LinksMap.ReplaceDataPagePath(oldPath, newPath)

            Next

            For Each FolderDelete As String In FolderDeletePathList
                Dim linklinkaction As List(Of LinkAction) = mapConn.LinksMap.DeleteFolder(FolderDelete)
                error_List.AddRange(linklinkaction)
            Next

            For Each folderDelete As String In PageDeletePathList
                Dim linklinkaction As List(Of LinkAction) = mapConn.LinksMap.DeleteLinksPage(folderDelete)

                error_List.AddRange(linklinkaction)
            Next

            If Not mapConn.SaveLinksMap() Then Return New List(Of LinkAction) 'err

            Return error_List

        End Function

        ''' <summary>
        ''' Reuses an existing folder entry or adds one. Returns its Serial, or "" if the map did
        ''' not load or the save failed.
        ''' </summary>
        Friend Shared Function CreateFolder(ByVal FolderPath As String) As String
            Dim mapConn As New LinksMapConnection(True)
            Dim f As Folder

            If mapConn.LinksMap Is Nothing Then Return ""

            f = mapConn.LinksMap.FindFolder(FolderPath)
            If f Is Nothing Then
                f = mapConn.LinksMap.AddFolder(FolderPath)
            End If

            If Not mapConn.SaveLinksMap() Then Return ""

            Return f.Serial
        End Function

        ''' <summary>
        ''' Collects open editors whose exact type is FrmPageEdit; derived types fail the GetType
        ''' test.
        ''' </summary>
        Friend Shared Sub RenameFolderAndPagePath(ByVal FolderListOfOldPathNewPath As Generic.Dictionary(Of String, String), ByVal PageListOfOldPathNewPath As Generic.Dictionary(Of String, String))

            Dim PageRenameList As New List(Of Forms.FrmPageEdit)

            For Each mdichild As Form In DirectCast(My.Forms.FrmMain, Form).MdiChildren
                If mdichild.GetType IsNot GetType(Forms.FrmPageEdit) Then Continue For

                Dim FrmIziwebEdit As Forms.FrmPageEdit = mdichild

                PageRenameList.Add(FrmIziwebEdit)
            Next

            Dim mapConn As New LinksMapConnection(True)

            For Each folder As KeyValuePair(Of String, String) In FolderListOfOldPathNewPath
                Dim oldPath As String = folder.Key
                Dim newPath As String = folder.Value

                mapConn.LinksMap.ReplaceFolderPath(oldPath, newPath)

            Next

            ' Folders change only their own path, while each renamed page also has every link to
            ' it rewritten, in the map and in the open editors.
            For Each page As KeyValuePair(Of String, String) In PageListOfOldPathNewPath
                Dim oldPath As String = page.Key
                Dim newPath As String = page.Value

                mapConn.LinksMap.ReplaceDataPagePath(oldPath, newPath)
                mapConn.LinksMap.ReplaceAllLinksPath(oldPath, newPath)

                RenameDataPagesPathInOpenPage(oldPath, newPath, PageRenameList)
            Next

            mapConn.SaveLinksMap()

        End Sub

        ''' <summary>
        ''' A page not in the map is added under its lowercased DataPagePath; an existing one is
        ''' replaced. Returns the save result.
        ''' </summary>
        Friend Shared Function UpdateLinksPages(ByVal List As List(Of WebElement.LinksManager.LinksPage)) As Boolean

            Dim mapConn As New LinksMapConnection(True)
            For Each LinkPage As WebElement.LinksManager.LinksPage In List
                Dim webElemLinkPage As LinksPage

                If mapConn.LinksMap Is Nothing Then Return False

                webElemLinkPage = mapConn.LinksMap.FindLinksPage(LinkPage.DataPagePath)
                If webElemLinkPage Is Nothing Then
                    mapConn.LinksMap.LinksPages.Add(LinkPage.DataPagePath.ToLower, LinkPage)
                Else
                    mapConn.LinksMap.ReplaceLinksPage(webElemLinkPage, LinkPage)
                End If
            Next

            Return mapConn.SaveLinksMap()

        End Function

        Friend Shared Function RenameDataPagesPath(ByVal OldDataPagePath As String, ByVal NewDataPagePath As String) As Boolean
            Dim dic As New Dictionary(Of String, String)
            dic.Add(OldDataPagePath, NewDataPagePath)
            Return RenameDataPagesPath(dic)
        End Function

        ''' <summary>
        ''' The file extension decides the work: other files only have links to them rewritten,
        ''' while main files also change their data page path and get their HTML files rewritten
        ''' under the new path.
        ''' </summary>
        Friend Shared Function RenameDataPagesPath(ByVal List As Generic.Dictionary(Of String, String)) As Boolean
            Dim PageRenameList As New List(Of Forms.FrmPageEdit)

            For Each mdichild As Form In DirectCast(My.Forms.FrmMain, Form).MdiChildren
                If mdichild.GetType IsNot GetType(Forms.FrmPageEdit) Then Continue For

                Dim FrmIziwebEdit As Forms.FrmPageEdit = mdichild

                PageRenameList.Add(FrmIziwebEdit)
            Next

            Dim mapConn As New LinksMapConnection(True)
            If mapConn.LinksMap Is Nothing Then Return False
            For Each page As KeyValuePair(Of String, String) In List
                Dim oldPath As String = page.Key
                Dim newPath As String = page.Value

                If Not ZenleTro.Tools.File.IsMainfile(ZenleTro.Tools.Path.GetFileExtention(oldPath)) Then

                    mapConn.LinksMap.ReplaceAllLinksPath(oldPath, newPath)

                    RenameDataPagesPathInOpenPage(oldPath, newPath, PageRenameList)

                Else
                    mapConn.LinksMap.ReplaceDataPagePath(oldPath, newPath)
                    mapConn.LinksMap.ReplaceAllLinksPath(oldPath, newPath)
                    RenameDataPagesPathInOpenPage(oldPath, newPath, PageRenameList)
                    ' The links page is pulled from the updated map so the written HTML uses the
                    ' new paths.
                    Dim LinkPage As LinksPage = ModLinksTools.ExtractLinksPage(mapConn.LinksMap, newPath, False)
                    WebElement.Page.WriteHtmlFiles(newPath, LinkPage, GlobalConfiguration.LocalRootPath, False)

                End If

            Next

            Return mapConn.SaveLinksMap()

        End Function

        ''' <summary>
        ''' An editor whose template's DataPagePath exactly equals the old path (case-sensitive) is
        ''' switched to the new template path.
        ''' </summary>
        Private Shared Sub RenameDataPagesPathInOpenPage(ByVal OldDataPagePath As String, ByVal NewDataPagePath As String, ByVal ListFrmBrilavikWebEdit As List(Of Forms.FrmPageEdit))

            For Each FrmPage As Forms.FrmPageEdit In ListFrmBrilavikWebEdit
                FrmPage.PageConnection.Page.LinksPage.ReplaceAllLinksPath(OldDataPagePath, NewDataPagePath)

                If FrmPage.PageConnection.Page.PageTemplate IsNot Nothing Then
                    If String.Equals(FrmPage.PageConnection.Page.PageTemplate.DataPagePath, OldDataPagePath) Then
                        FrmPage.SetTemplatePath(NewDataPagePath)
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Deletes the folder before applying renames and returns the LinkActions of that delete.
        ''' Nothing, not an empty list, means the map did not load or the save failed.
        ''' </summary>
        Friend Shared Function DeleteFolder_and_RenameFolder(ByVal DeleteFolderPath As String, ByVal ListRenameLinkPage As Generic.Dictionary(Of String, String), ByVal listRenameLinkFolder As Generic.Dictionary(Of String, String)) As List(Of LinkAction)

            Dim mapConn As New LinksMapConnection(True) 'lecture
            If mapConn.LinksMap Is Nothing Then Return Nothing

            'supprimer le  dossier 
            Dim ListRemoveLinkAction As List(Of LinkAction) = mapConn.LinksMap.DeleteFolder(DeleteFolderPath)

            For Each folder As KeyValuePair(Of String, String) In listRenameLinkFolder
                Dim oldPath As String = folder.Key
                Dim newPath As String = folder.Value

                mapConn.LinksMap.ReplaceFolderPath(oldPath, newPath)

            Next

            For Each page As KeyValuePair(Of String, String) In ListRenameLinkPage
                Dim oldPath As String = page.Key
                Dim newPath As String = page.Value

                mapConn.LinksMap.ReplaceDataPagePath(oldPath, newPath)

            Next

            If Not mapConn.SaveLinksMap() Then Return Nothing
            Return ListRemoveLinkAction
        End Function

        Friend Shared Function DeletePage_and_RenamePage(ByVal DeletepagePath As String, ByVal OldPagePath As String, ByVal newPagePath As String) As List(Of LinkAction)
            Dim DeletePageLinkAction As New List(Of LinkAction)

            Dim mapConn As New LinksMapConnection(True)
            If mapConn.LinksMap Is Nothing Then Return Nothing

            ' A null or empty delete path skips the delete, so the result is then an empty list.
            ' Nothing still marks a load or save failure.
            If Not String.IsNullOrEmpty(DeletepagePath) Then
                DeletePageLinkAction = mapConn.LinksMap.DeleteLinksPage(DeletepagePath)
            End If

            mapConn.LinksMap.ReplaceDataPagePath(OldPagePath, newPagePath)
            If Not mapConn.SaveLinksMap() Then Return Nothing
            Return DeletePageLinkAction
        End Function

        ''' <summary>
        ''' Recurses through every subfolder below FolderMaps but not FolderMaps itself, adding each
        ''' folder and each main file (by extension) to the dictionaries. Dictionary.Add throws on a
        ''' duplicate old path.
        ''' </summary>
        Friend Shared Sub Add_MAJLinkMapAction(ByRef LinksPageList As Generic.Dictionary(Of String, String), ByRef FolderList As Generic.Dictionary(Of String, String), ByRef FolderMaps As FilesMap, ByVal OldParentPath As String, ByVal NewParentPath As String)

            For Each LocalMap As FilesMap In FolderMaps.CollFolder
                Dim OldPath As String = LocalMap.FilePath
                Dim NewPath As String = LocalMap.FilePath

                ' Only the first match is replaced, ignoring case. For example, with old parent
                ' "site/a" and new parent "site/b", "site/a/img" becomes "site/b/img".
                NewPath = Replace(NewPath, OldParentPath, NewParentPath, 1, 1, CompareMethod.Text)

                FolderList.Add(OldPath, NewPath)

                Add_MAJLinkMapAction(LinksPageList, FolderList, LocalMap, OldParentPath, NewParentPath)

            Next
            ' Files that are not main files are skipped because only main files hold links pages.
            For Each LocalMap As FilesMap In FolderMaps.CollFile
                If Not ZenleTro.Tools.File.IsMainfile(LocalMap.Extension) Then
                Else
                    Dim oldPath As String = LocalMap.FilePath
                    Dim newPath As String = LocalMap.FilePath

                    newPath = Replace(newPath, OldParentPath, NewParentPath, 1, 1, CompareMethod.Text)

                    LinksPageList.Add(oldPath, newPath)
                End If
            Next

        End Sub

    End Class

End Namespace
