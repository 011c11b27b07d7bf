' Keeps a site's page link records and folder records in two lowercase-keyed dictionaries and
' answers lookups, renames, deletions and serial queries over them. Page keys come from
' FormatKeyPage and folder keys from FormatKeyFolder, so "Blog\Post.dat" and "blog/post.dat" reach
' the same entry. Both dictionaries are created on first access through GetLinksPages and
' GetFolders, which every other member goes through. Upgrade moves the legacy list fields into the
' dictionaries once, and Rebuild drops entries whose file or directory no longer exists under the
' site root and adds directories found on disk. Template inheritance is followed through
' PageTemplate links from one page record to another.
Namespace WebElement.LinksManager
    <Serializable()> Public NotInheritable Class LinksMap
        Implements IDisposable

#Region " INIT "


        '###########################################################################################################################################
        '##########################                        Ajout pour conversion en dictionary                                ######################
        '###########################################################################################################################################
        Private _LinksPages As List(Of LinksPage)
        ''' <summary>
        ''' Legacy storage that only Upgrade reads; it is set to Nothing once its contents are
        ''' copied into the dictionaries.
        ''' </summary>
        Private _Folders As List(Of Folder)

        ''' <summary>
        ''' Page records keyed by FormatKeyPage of their DataPagePath. It stays Nothing until
        ''' GetLinksPages or an assignment creates it.
        ''' </summary>
        Private _LinksPagesList As Dictionary(Of String, LinksPage) = Nothing
        ''' <summary>
        ''' Folder records keyed by FormatKeyFolder, so every key ends with "/".
        ''' </summary>
        Private _FoldersList As Dictionary(Of String, Folder) = Nothing

        ''' <summary>
        ''' Set to 1 at the end of Upgrade, so any later call to Upgrade returns at once.
        ''' </summary>
        Private _NumUpdate As Integer

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Each page is disposed before the dictionary is cleared. Folders are only cleared. A
            ' later access through GetLinksPages or GetFolders creates new empty dictionaries.
            If _LinksPagesList IsNot Nothing Then
                For Each link In _LinksPagesList.Values
                    link.Dispose()
                Next
                _LinksPagesList.Clear()

            End If
            If _FoldersList IsNot Nothing Then
                _FoldersList.Clear()
            End If
            _LinksPagesList = Nothing
            _FoldersList = Nothing
        End Sub

        Public ReadOnly Property PagesPaths() As List(Of String)
            Get
                ' A new list is built on every call, in dictionary enumeration order, so changing
                ' it does not touch the map.
                Dim paths As List(Of String) = New List(Of String)
                For Each links As LinksPage In LinksPagesValues
                    paths.Add(links.DataPagePath)
                Next
                Return paths
            End Get
        End Property

        Public ReadOnly Property LinksPagesValues() As Dictionary(Of String, LinksPage).ValueCollection
            Get
                ' The returned collection is a live view, so adding or removing a page while it is
                ' being enumerated throws InvalidOperationException.
                Return GetLinksPages.Values
            End Get
        End Property

        Public ReadOnly Property LinksPagesKeys() As Dictionary(Of String, LinksPage).KeyCollection
            Get
                Return GetLinksPages.Keys
            End Get
        End Property

        Public ReadOnly Property LinksPages() As IEnumerable(Of KeyValuePair(Of String, LinksPage))
            Get
                Return GetLinksPages
            End Get
        End Property

        Private ReadOnly Property GetLinksPages() As Dictionary(Of String, LinksPage)
            Get
                If _LinksPagesList Is Nothing Then
                    _LinksPagesList = New Dictionary(Of String, LinksPage)
                End If
                Return _LinksPagesList
            End Get
        End Property

        Friend ReadOnly Property FoldersPaths() As List(Of String)
            Get
                Dim paths As List(Of String) = New List(Of String)
                For Each fld As Folder In FoldersValues
                    paths.Add(fld.FolderPath)
                Next
                Return paths
            End Get
        End Property

        Friend ReadOnly Property FoldersValues() As Dictionary(Of String, Folder).ValueCollection
            Get
                Return GetFolders.Values
            End Get
        End Property

        Friend ReadOnly Property FoldersKeys() As Dictionary(Of String, Folder).KeyCollection
            Get
                Return GetFolders.Keys
            End Get
        End Property

        ''' <summary>
        ''' Setting replaces all folders; each is keyed again with FormatKeyFolder, whatever key it
        ''' came with.
        ''' </summary>
        Friend Property Folders() As IEnumerable(Of KeyValuePair(Of String, Folder))
            Get
                Return GetFolders
            End Get
            Set(ByVal value As IEnumerable(Of KeyValuePair(Of String, Folder)))
                ' Later entries whose paths format to the same key overwrite earlier ones through
                ' the indexer, so duplicates do not throw.
                _FoldersList = New Dictionary(Of String, Folder)
                For Each kvp As KeyValuePair(Of String, Folder) In value
                    _FoldersList(FormatKeyFolder(kvp.Value.FolderPath)) = kvp.Value
                Next
            End Set
        End Property

        Private ReadOnly Property GetFolders() As Dictionary(Of String, Folder)
            Get
                If _FoldersList Is Nothing Then
                    _FoldersList = New Dictionary(Of String, Folder)
                End If
                Return _FoldersList
            End Get
        End Property


        '###########################################################################################################################################
#End Region

#Region " FOLDER "

        Friend Function AddFolder(ByVal folderPath As String) As Folder
            ' The lookup goes through the lowercase key, so "Docs" returns an existing "docs"
            ' record instead of adding a second one.
            Dim f As Folder = FindFolder(folderPath)
            If f Is Nothing Then
                f = New Folder(folderPath)
                GetFolders.Add(FormatKeyFolder(folderPath), f)
            End If
            Return f
        End Function

        Friend Function FindFolder(ByVal folderPath As String) As Folder

            Dim f As Folder = Nothing
            GetFolders.TryGetValue(FormatKeyFolder(folderPath), f)
            Return f
        End Function


        ''' <summary>
        ''' The new key is added before the old one is removed, so newFolderPath must not already be
        ''' a key, or Add throws ArgumentException after FolderPath has already been changed. Only
        ''' the folder record is renamed; pages and subfolders under it keep their keys.
        ''' </summary>
        Friend Sub ReplaceFolderPath(ByVal oldFolderPath As String, ByVal newFolderPath As String)

            oldFolderPath = FormatPath(oldFolderPath)
            newFolderPath = FormatPath(newFolderPath)

            ' This comparison is ordinal and case-sensitive, while the keys are lowercase.
            If oldFolderPath.Equals(newFolderPath) Then Return
            Dim f As Folder = Nothing

            If Not GetFolders.TryGetValue(FormatKeyFolder(oldFolderPath), f) Then Return
            f.FolderPath = newFolderPath
            GetFolders.Add(FormatKeyFolder(newFolderPath), f)
            GetFolders.Remove(FormatKeyFolder(oldFolderPath))
        End Sub


        ''' <summary>
        ''' Removes the folder, every subfolder and every page under it by key prefix, and returns
        ''' the file delete actions for the removed pages. For "\Docs\" the prefix is "docs/", which
        ''' matches "docs/sub/" and "docs/index.dat" but not "docsextra/", because the prefix ends
        ''' in a slash. An empty folderPath gives an empty prefix, which matches every key.
        ''' </summary>
        Friend Function DeleteFolder(ByVal folderPath As String) As List(Of LinkAction)

            folderPath = FormatPath(folderPath)

            Dim LinkActions As List(Of LinkAction) = New List(Of LinkAction)
            Dim listLinksPages As List(Of LinksPage) = New List(Of LinksPage)
            Dim listFolders As List(Of String) = New List(Of String)
            ' Keys are gathered first and removed in a second loop, because removing from a
            ' Dictionary while enumerating it throws InvalidOperationException.
            For Each folderItem As KeyValuePair(Of String, Folder) In Folders

                If folderItem.Key.StartsWith(FormatKeyFolder(folderPath)) Then
                    listFolders.Add(folderItem.Value.FolderPath)
                End If
            Next

            For Each folderName As String In listFolders
                GetFolders.Remove(FormatKeyFolder(folderName))
            Next

            For Each pageItem As KeyValuePair(Of String, LinksPage) In LinksPages

                If pageItem.Key.StartsWith(FormatKeyFolder(folderPath)) Then
                    listLinksPages.Add(pageItem.Value)
                End If
            Next
            For Each lp As LinksPage In listLinksPages
                ' The actions are gathered before DeleteLinksPage removes the record, because they
                ' are built from that record.
                LinkActions.AddRange(ModLinksTools.GetLinksPageFilesDelete(lp))
                DeleteLinksPage(lp.DataPagePath)
            Next
            Return LinkActions
        End Function

        Friend Function FindPagesByLink(ByVal linkPath As String, Optional ByVal culture As String = Nothing, Optional ByVal withGarbage As Boolean = True) As List(Of String)
            Dim result As New List(Of String)
            For Each pageItem As KeyValuePair(Of String, LinksPage) In LinksPages
                ' Or does not short-circuit and AndAlso binds tighter, so a page is skipped when
                ' it lacks the link, or when withGarbage is False and the page is garbage.
                If pageItem.Value.FindLink(linkPath, culture) Is Nothing Or
                    Not withGarbage AndAlso pageItem.Value.IsGarbage Then Continue For
                result.Add(pageItem.Value.DataPagePath)
            Next
            Return result
        End Function

        Friend Function FindLinksPageByLink(ByVal linkPath As String, Optional ByVal withGarbage As Boolean = True) As List(Of LinksPage)
            Dim result As List(Of LinksPage) = New List(Of LinksPage)
            For Each pageItem As KeyValuePair(Of String, LinksPage) In LinksPages
                ' The culture is Nothing here, and the result holds the page objects rather than
                ' their paths.
                If pageItem.Value.FindLink(linkPath, Nothing) Is Nothing Or
                    Not withGarbage AndAlso pageItem.Value.IsGarbage Then Continue For
                result.Add(pageItem.Value)
            Next
            Return result
        End Function
#End Region

#Region " PAGE "

        Public Function FindLinksPage(ByVal dataPagePath As String) As LinksPage
            Dim lp As LinksPage = Nothing
            ' A null or empty dataPagePath formats to an empty key, which finds nothing unless a
            ' record was stored under that key.
            GetLinksPages.TryGetValue(FormatKeyPage(dataPagePath), lp)
            Return lp
        End Function


        Friend Function ReplaceLinksPage(ByVal oldLinksPage As LinksPage, ByVal newLinksPage As LinksPage) As Boolean
            ' The new page is stored under the old page's key even if its own DataPagePath
            ' differs.
            If GetLinksPages.ContainsKey(FormatKeyPage(oldLinksPage.DataPagePath)) Then
                GetLinksPages.Item(FormatKeyPage(oldLinksPage.DataPagePath)) = newLinksPage
                Return True
            Else
                Return False
            End If
        End Function

        Friend Sub AddOrReplaceLinksPage(ByVal linkPath As String, ByVal newLinksPage As LinksPage)

            ' This has the same effect as assigning through the indexer: it adds when the key is
            ' missing and overwrites when it exists.
            Dim oldLinksPage = FindLinksPage(linkPath)
            If oldLinksPage Is Nothing Then
                GetLinksPages.Add((FormatKeyPage(linkPath)), newLinksPage)
                Return
            End If
            GetLinksPages.Item(FormatKeyPage(linkPath)) = newLinksPage
        End Sub


        Friend Function DeleteLinksPage(ByVal dataPagePath As String) As List(Of LinkAction)

            Dim LinkActions As List(Of LinkAction) = New List(Of LinkAction)
            Dim lp As LinksPage = FindLinksPage(dataPagePath)
            If lp IsNot Nothing Then
                ' Returns an empty list when no record exists. Otherwise the delete actions are
                ' built while the record is still in the map, and then the record is removed.
                LinkActions = ModLinksTools.GetLinksPageFilesDelete(lp)
                GetLinksPages.Remove(FormatKeyPage(dataPagePath))
            End If
            Return LinkActions
        End Function


        ''' <summary>
        ''' Returns the first link found in dictionary enumeration order. Any page whose
        ''' DataPagePath equals the formatted excludeDataPagePath, ignoring case, is skipped, so a
        ''' caller can look for a link used by other pages.
        ''' </summary>
        Friend Function FindLink(ByVal linkPath As String, Optional ByVal culture As String = Nothing, Optional ByVal excludeDataPagePath As String = "") As Link
            For Each pageItem As KeyValuePair(Of String, LinksPage) In LinksPages

                If pageItem.Value.DataPagePath.Equals(FormatPath(excludeDataPagePath), StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim lnk As Link = pageItem.Value.FindLink(linkPath, culture)
                If lnk Is Nothing Then Continue For
                Return lnk
            Next
            Return Nothing
        End Function

        Friend Function FolderExistInLink(ByVal folderPath As String) As Boolean
            ' The path is normalized once here, so each page compares the same slash-trimmed form.
            folderPath = FormatPath(folderPath)
            For Each pageItem As KeyValuePair(Of String, LinksPage) In LinksPages
                If pageItem.Value.FolderExistInLink(folderPath) Then
                    Return True
                End If
            Next
            Return False
        End Function

        'Use by Upgrade
#Region " d.a.t modif "
        Friend Sub ReplaceDataPagePath(ByVal oldDataPagePath As String, ByVal newDataPagePath As String)
            oldDataPagePath = FormatPath(oldDataPagePath)
            newDataPagePath = FormatPath(newDataPagePath)
            ' Unlike ReplaceFolderPath, the old key is removed before the new one is added. A
            ' rename that only changes case, with the same key, therefore succeeds.
            If oldDataPagePath.Equals(newDataPagePath) Then Return
            Dim lp As LinksPage = Nothing

            If Not GetLinksPages.TryGetValue(FormatKeyPage(oldDataPagePath), lp) Then Return

            lp.DataPagePath = newDataPagePath
            GetLinksPages.Remove(FormatKeyPage(oldDataPagePath))
            GetLinksPages.Add(FormatKeyPage(newDataPagePath), lp)
        End Sub
#End Region

        Friend Sub ReplaceAllLinksPath(ByVal oldPath As String, ByVal newPath As String)
            ' Updates the wait form's text before the loop over every page, which may take a while
            ' on large sites.
            Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0122, True)
            For Each pageItem As KeyValuePair(Of String, LinksPage) In LinksPages
                pageItem.Value.ReplaceAllLinksPath(oldPath, newPath)
            Next
        End Sub

        Friend Sub ReplaceAllAnchor(ByVal dataPagePath As String, ByVal oldAnchor As String, ByVal newAnchor As String)
            ' A .tdat path is a template. It is expanded into the pages that use it directly or
            ' through a chain of templates, and every record replaces anchors for each of those
            ' pages. The template path itself is not in that list, so it is not passed on in this
            ' branch.
            If dataPagePath.EndsWith(".tdat", StringComparison.OrdinalIgnoreCase) Then
                For Each s As String In FindAllDataPagePathUsedByTemplate(dataPagePath)
                    For Each pageItem As KeyValuePair(Of String, LinksPage) In LinksPages
                        pageItem.Value.ReplaceAllAnchor(s, oldAnchor, newAnchor)
                    Next
                Next
            Else
                For Each pageItem As KeyValuePair(Of String, LinksPage) In LinksPages
                    pageItem.Value.ReplaceAllAnchor(dataPagePath, oldAnchor, newAnchor)
                Next
            End If
        End Sub

        Friend Sub ReplaceAllAnchor(ByVal dataPagePathList As List(Of String), ByVal oldAnchor As String, ByVal newAnchor As String)
            For Each s As String In dataPagePathList
                ReplaceAllAnchor(s, oldAnchor, newAnchor)
            Next
        End Sub

        Friend Function FindAllDataPagePathUsedByTemplate(ByVal templatePath As String) As List(Of String)
            Dim listDataPagePath As List(Of String) = New List(Of String)
            For Each dataPage As LinksPage In LinksPagesValues
                ' Templates, garbage and empty pages are left out, so only ordinary pages are
                ' returned.
                If dataPage.IsTemplateOrGarbageOrEmpty() Then Continue For
                If Not LinksPageUseThisTemplate(dataPage, templatePath) Then Continue For
                listDataPagePath.Add(dataPage.DataPagePath)
            Next
            Return listDataPagePath
        End Function

        ''' <summary>
        ''' Follows PageTemplate links recursively. A page on "Templates/Sub.tdat", whose own record
        ''' has a PageTemplate link to "Templates/Base.tdat", returns True when asked about
        ''' "Templates/Base.tdat". A template with no record in the map ends that branch.
        ''' </summary>
        Friend Function LinksPageUseThisTemplate(ByVal linksPage As LinksPage, ByVal templatePath As String) As Boolean
            templatePath = FormatPath(templatePath)
            For Each lnk As Link In linksPage.Links
                ' Only template links count; other link types are skipped.
                If lnk.GetLinkType(Nothing) <> Link.EnuLinkType.PageTemplate Then Continue For
                Dim lPath As String = FormatPath(lnk.GetLink())
                If String.Equals(lPath, templatePath, StringComparison.OrdinalIgnoreCase) Then Return True
                Dim parentLP As LinksPage = FindLinksPage(lPath)
                If parentLP Is Nothing OrElse Not LinksPageUseThisTemplate(parentLP, templatePath) Then Continue For
                Return True
            Next
            Return False
        End Function

#End Region

#Region " SERIAL "

        Friend Function GetSerialFromFolder(ByVal folderPath As String) As String
            Dim fld As Folder = FindFolder(folderPath)
            If fld IsNot Nothing Then Return fld.Serial
            Return Nothing
        End Function

        ''' <summary>
        ''' A linear scan that returns the path of the first folder whose serial matches, or
        ''' Nothing.
        ''' </summary>
        Friend Function GetFolderFromSerial(ByVal serial As String) As String
            For Each folderItem As KeyValuePair(Of String, Folder) In Folders

                If folderItem.Value.Serial = serial Then
                    Return folderItem.Value.FolderPath
                End If
            Next
            Return Nothing
        End Function

        Friend Function GetAllSerialFromFolder(ByVal folderPath As String) As List(Of String)
            ' The prefix is FormatPath of the argument, with no lowercasing and no trailing slash
            ' added. For "blog" it matches the keys "blog/", "blog/old/" and "blog/post.dat", and
            ' also "blogroll/". Folder serials come first in the result, then page serials.
            folderPath = FormatPath(folderPath)
            Dim listSerial As List(Of String) = New List(Of String)
            For Each folderItem As KeyValuePair(Of String, Folder) In Folders

                If folderItem.Key.StartsWith(folderPath) Then
                    listSerial.Add(folderItem.Value.Serial)
                End If
            Next
            For Each pageItem As KeyValuePair(Of String, LinksPage) In LinksPages

                If pageItem.Key.StartsWith(folderPath) Then
                    listSerial.Add(pageItem.Value.Serial)
                End If
            Next
            Return listSerial
        End Function

        Friend Function GetSerialFromDataPagePath(ByVal dataPagePath As String) As String
            Dim lp As LinksPage = FindLinksPage(dataPagePath)
            If lp IsNot Nothing Then Return lp.Serial
            Return Nothing
        End Function

        Friend Function GetDataPagePathFromSerial(ByVal serial As String) As String
            ' A linear scan that returns the DataPagePath of the first page whose serial matches,
            ' or Nothing.
            For Each dataPagePath As KeyValuePair(Of String, LinksPage) In LinksPages

                If dataPagePath.Value.Serial.Equals(serial) Then
                    Return dataPagePath.Value.DataPagePath
                End If
            Next
            Return Nothing
        End Function
#End Region

#Region " PROPERTY "

        'Group Linkspages by hierarchies:
        'level 0 -> linkspages which do not use other linkspages
        'level 1 -> linkspages which use at least on link which belongs to level 0 
        'level 2 -> linkspages which use at least on link which belongs to level 1 
        'etc...
        'result is ordered by level; when the same level occurs more than once, results are ordered alphabetically
        Friend Function GroupAllPagesByHierarchyLevel() As Dictionary(Of Integer, List(Of String))
            ' Runs over the live page dictionary, whose keys are already lowercase.
            Return GroupPagesByHierarchyLevel(GetLinksPages)
        End Function

        'Group Linkspages by hierarchies:
        'level 0 -> linkspages which do not use other linkspages
        'level 1 -> linkspages which use at least on link which belongs to level 0 
        'level 2 -> linkspages which use at least on link which belongs to level 1 
        'etc...
        'result is ordered by level; when the same level occurs more than once, results are ordered alphabetically
        Friend Shared Function GroupPagesByHierarchyLevel(ByVal linksPages As Dictionary(Of String, LinksPage)) As Dictionary(Of Integer, List(Of String))
            ' Returns an empty dictionary for Nothing or an empty map, so no level-0 entry exists
            ' in that case.
            Dim result As Dictionary(Of Integer, List(Of String)) = New Dictionary(Of Integer, List(Of String))
            If linksPages Is Nothing OrElse linksPages.Count < 1 Then Return result

            'first create list of couples key-parent
            Dim parentToDescendantMappings As Dictionary(Of String, String) = New Dictionary(Of String, String)
            Dim pagePathWithNoParent As List(Of String) = New List(Of String)
            ' Each page gets at most one parent: the first PageTemplate link whose site path,
            ' lowercased, is a key in the map. Pages with no such link go to level 0.
            For Each keyvalue As KeyValuePair(Of String, LinksPage) In linksPages
                Dim pagePath As String = keyvalue.Key
                Dim lp As LinksPage = keyvalue.Value
                Dim parentPath As String = Nothing
                Dim hasParent As Boolean = False
                For Each l As Link In lp.Links
                    If l.GetLinkType(Nothing) <> Link.EnuLinkType.PageTemplate Then Continue For
                    parentPath = l.GetSitePath(Nothing)
                    If parentPath Is Nothing OrElse Not linksPages.ContainsKey(parentPath.ToLower) Then Continue For
                    parentToDescendantMappings.Add(pagePath, parentPath.ToLower)
                    hasParent = True
                    Exit For
                Next
                If Not hasParent Then pagePathWithNoParent.Add(pagePath)
            Next
            result.Add(0, pagePathWithNoParent)
            'then calculate all parents recursively and group by nb parent
            For Each keyvalue As KeyValuePair(Of String, String) In parentToDescendantMappings
                ' The level is the length of the template chain. If A has no parent, B uses A and
                ' C uses B, then a is at 0, B at 1 and C at 2. Lists keep dictionary enumeration
                ' order.
                Dim nbParents As Integer = _CalculateNumParentsRecursive(keyvalue.Key, parentToDescendantMappings)
                Dim lst As List(Of String) = Nothing
                If result.TryGetValue(nbParents, lst) = False Then
                    lst = New List(Of String)
                    result.Add(nbParents, lst)
                End If
                lst.Add(keyvalue.Key)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Each call climbs one step through the page-to-parent map, and the count ends at the
        ''' first path that has no mapping.
        ''' </summary>
        Private Shared Function _CalculateNumParentsRecursive(ByVal lPath As String, ByVal descendants As Dictionary(Of String, String))
            Dim parent As String = Nothing
            If Not descendants.TryGetValue(lPath, parent) Then Return 0
            Return 1 + _CalculateNumParentsRecursive(parent, descendants)
        End Function

        Friend Sub AddDescendantsRecursive(ByVal parentPath As String, ByVal accumResult As Dictionary(Of String, LinksPage))
            ' accumResult is both the output and the visited set. A page already in it is skipped,
            ' so a page is never added twice.
            If accumResult Is Nothing Then Exit Sub
            For Each keyvalue As KeyValuePair(Of String, LinksPage) In LinksPages
                ' A page is a descendant if any of its links, of any type, points at parentPath.
                ' The search then continues from that page's key.
                If accumResult.ContainsKey(keyvalue.Key) OrElse keyvalue.Value.FindLink(parentPath, Nothing) Is Nothing Then Continue For
                accumResult.Add(keyvalue.Key, keyvalue.Value)
                AddDescendantsRecursive(keyvalue.Key, accumResult)
            Next

        End Sub

#End Region

#Region " OTHER "

        Friend Function FindLinksPageMatchingIntegratedPage(ByVal iPage As zenleTro.Integration.IntegratedPage) As LinksPage
            For Each keyvalue As KeyValuePair(Of String, LinksPage) In LinksPages
                ' Returns the first page in enumeration order whose integration matches iPage, or
                ' Nothing.
                If Not keyvalue.Value.IntegratedPage_IsMatch(iPage) Then Continue For
                Return keyvalue.Value
            Next
            Return Nothing
        End Function

        Friend Function FindAllLinksPagesWithIntegration() As Dictionary(Of String, LinksPage)
            Dim result As New Dictionary(Of String, LinksPage)
            For Each keyvalue As KeyValuePair(Of String, LinksPage) In LinksPages
                ' Null entries, templates, garbage, empty pages and pages that are not integrated
                ' are left out.
                If keyvalue.Value Is Nothing OrElse keyvalue.Value.IsTemplateOrGarbageOrEmpty OrElse Not keyvalue.Value.IsIntegrate Then Continue For
                result(keyvalue.Key) = keyvalue.Value
            Next
            Return result
        End Function

        ''' <summary>
        ''' Copies the page's integration into its record and returns True only if the record
        ''' changed. An old set {a:1} and a new set {a:2} gives True, because a value differs. Two
        ''' Nothing sets give False.
        ''' </summary>
        Friend Function SyncIntegrationForPage(ByVal page As Page) As Boolean
            If page Is Nothing Then Return False
            Dim lp As LinksPage = FindLinksPage(page.DataPagePath)
            If lp Is Nothing Then Return False

            Dim oldIntegration = lp.IntegratedPages
            ' A page with no integrations clears the record's set to Nothing rather than leaving
            ' an empty collection.
            If page.IntegratedPages Is Nothing OrElse page.IntegratedPages.Count < 1 Then
                lp.IntegratedPages = Nothing
            Else
                lp.Integration_SyncFromPage(page)
            End If

            'returns TRUE if there are significant changes

            If CBool(oldIntegration Is Nothing) <> CBool(lp.IntegratedPages Is Nothing) Then Return True
            If oldIntegration Is Nothing Then Return False

            If oldIntegration.Count <> lp.IntegratedPages.Count Then Return True

            For Each keyvalue As KeyValuePair(Of String, String) In lp.IntegratedPages
                Dim oldValue As Object = Nothing
                If Not oldIntegration.TryGetValue(keyvalue.Key, oldValue) OrElse Not Object.Equals(keyvalue.Value, oldValue) Then Return True
            Next
            Return False
        End Function

#End Region


#Region " FUNCTION "

        ''' <summary>
        ''' Converts backslashes to slashes and trims slashes at both ends, keeping case:
        ''' "\Blog\Post.dat\" becomes "Blog/Post.dat". Null or empty input gives an empty string.
        ''' </summary>
        Friend Shared Function FormatPath(ByVal path As String) As String
            If String.IsNullOrEmpty(path) Then Return String.Empty
            Return path.Replace("\", "/").Trim("/"c)
        End Function

        ''' <summary>
        ''' Lowercases and appends "/": "\Blog\Old\" becomes "blog/old/". The trailing slash keeps
        ''' prefix searches from matching sibling folders with longer names.
        ''' </summary>
        Friend Shared Function FormatKeyFolder(ByVal path As String) As String
            If String.IsNullOrEmpty(path) Then Return String.Empty
            Return FormatPath(path).ToLower & "/"
        End Function

        ''' <summary>
        ''' Lowercases without a trailing slash: "Blog\Post.dat" becomes "blog/post.dat".
        ''' </summary>
        Friend Shared Function FormatKeyPage(ByVal path As String) As String
            If String.IsNullOrEmpty(path) Then Return String.Empty
            Return FormatPath(path).ToLower
        End Function

        Friend Shared Function GetIoPages(ByVal root As OEIO.DirectoryInfo) As List(Of String)
            ' The root's full-name length is cut from each file name to give a path relative to
            ' the root.
            Dim ParentFullNameLength As Integer = root.FullName(True, True).Length
            Dim ioPages As List(Of String) = New List(Of String)
            ' A .dat file is excluded when the first segment of its relative path is one of these
            ' names. "Common/x.dat" is skipped and "Blog/post.dat" is kept.
            Dim listDirectoryException As IList = New String() {"common", "templates", "data", "files", "wefiles", "backup"}
            'For tdat file, search only on Templates directory
            Dim ioFiles() As OEIO.FileInfo = root.GetDirectories("Templates", IO.SearchOption.TopDirectoryOnly, True, True)(0).GetFiles("*.tdat", IO.SearchOption.TopDirectoryOnly, True, True)
            For Each ioFile As OEIO.FileInfo In ioFiles
                ioPages.Add(FormatPath(ioFile.FullName(True, True).Remove(0, ParentFullNameLength)))
            Next
            ioFiles = root.GetFiles("*.dat", IO.SearchOption.AllDirectories, True, True)
            For Each ioFile As OEIO.FileInfo In ioFiles
                Dim pagePath As String = FormatPath(ioFile.FullName(True, True).Remove(0, ParentFullNameLength))
                If listDirectoryException.Contains(pagePath.Split("/"c)(0).ToLower) Then Continue For
                ioPages.Add(pagePath)
            Next
            Return ioPages
        End Function

        Friend Shared Function GetIoFolders(ByVal root As OEIO.DirectoryInfo) As List(Of String)
            Dim ParentFullNameLength As Integer = root.FullName(True, True).Length
            Dim listFolders As List(Of String) = New List(Of String)
            Dim oeDirs() As OEIO.DirectoryInfo = root.GetDirectories("*", IO.SearchOption.AllDirectories, True, True)
            For Each oeDir As OEIO.DirectoryInfo In oeDirs
                Dim folderPath As String = FormatPath(oeDir.FullName(True, True).Remove(0, ParentFullNameLength))
                ' Directories for which Tools.Path.IsOEFolder returns True are not listed.
                If Tools.Path.IsOEFolder(folderPath) Then Continue For
                listFolders.Add(folderPath)
            Next
            Return listFolders
        End Function

        ''' <summary>
        ''' Builds a new dictionary holding only pages whose file reports OESuccess.Yes, and
        ''' rewrites each DataPagePath to the form FullName reports. Every other page is dropped
        ''' when the new dictionary replaces the old one.
        ''' </summary>
        Private Sub CleaningOrphansPages(root As OEIO.DirectoryInfo)
            Dim listLinksPage As Dictionary(Of String, LinksPage) = New Dictionary(Of String, LinksPage)
            Dim ParentFullNameLength As Integer = root.FullName(True, True).Length
            For Each lp As LinksPage In LinksPagesValues
                Dim pageFile As OEIO.FileInfo = New OEIO.FileInfo(OEIO.Path.Combine(root.FullName(True, True), lp.DataPagePath, True, True), True, True)
                If pageFile.Exists(True, True) <> OESuccess.Yes Then Continue For
                Dim relPath As String = pageFile.FullName(True, True).Remove(0, ParentFullNameLength)
                lp.DataPagePath = FormatPath(relPath)
                listLinksPage.Add(FormatKeyPage(relPath), lp)
            Next
            _LinksPagesList = listLinksPage
        End Sub

        ''' <summary>
        ''' Does the same for folders: only directories that report OESuccess.Yes are kept, and each
        ''' is rekeyed with FormatKeyFolder.
        ''' </summary>
        Private Sub CleaningOrphansFolders(root As OEIO.DirectoryInfo)
            Dim listFolder As Dictionary(Of String, Folder) = New Dictionary(Of String, Folder)
            Dim ParentFullNameLength As Integer = root.FullName(True, True).Length
            For Each fld As Folder In FoldersValues
                Dim dir As OEIO.DirectoryInfo = New OEIO.DirectoryInfo(OEIO.Path.Combine(root.FullName(True, True), fld.FolderPath, True, True), True, True)
                If dir.Exists(True, True) <> OESuccess.Yes Then Continue For
                Dim relPath As String = dir.FullName(True, True).Remove(0, ParentFullNameLength)
                fld.FolderPath = FormatPath(relPath)
                listFolder.Add(FormatKeyFolder(relPath), fld)
            Next
            _FoldersList = listFolder
        End Sub

        ''' <summary>
        ''' Brings the map in line with the disk. It scans page files and directories first, drops
        ''' orphan page records, and passes the scanned pages to PageUpdate. It then drops orphan
        ''' folders and adds folders on disk that have no record. Any exception is captured and
        ''' returns False.
        ''' </summary>
        Friend Function Rebuild(ByVal gc As WebSite.Config.GlobalConfig, ByVal createProject As Boolean) As Boolean
            Try
                'Cleaning DataPagePath
                Dim root As OEIO.DirectoryInfo = New OEIO.DirectoryInfo((gc.LocalRootPath), True, True)

                Dim ParentFullNameLength As Integer = root.FullName(True, True).Length
                Dim ioPages As List(Of String) = GetIoPages(root)
                Dim ioFolders As List(Of String) = GetIoFolders(root)

                CleaningOrphansPages(root)
                Dim errorsPage As List(Of String) = gc.WorkingSystem.PageUpdate(ioPages, True, True, True, createProject)
                ' The names of pages that failed to update are listed one per line in an error
                ' message box. Rebuild still goes on to the folders.
                If errorsPage.Count <> 0 Then
                    Dim txt As String = ""
                    For Each pageName As String In errorsPage
                        txt &= "- " & pageName & vbNewLine
                    Next
                    Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0218, txt), Modules.ModMsgBox.MsgBoxType.Err, "")
                End If

                'Cleaning DataFolder
                CleaningOrphansFolders(root)
                For Each folderPath As String In ioFolders
                    ' This skips directories that already have a record, so AddFolder only runs
                    ' for new ones.
                    If Not FindFolder(folderPath) Is Nothing Then Continue For
                    AddFolder(folderPath)
                Next
                Return True
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Runs once per instance, because of _NumUpdate. It moves the legacy lists into
        ''' dictionaries, converts PageEquivalent links that do not point to a .dat file into
        ''' AutoPage links, rekeys folders, and renames the old base templates when the project is
        ''' being created.
        ''' </summary>
        Friend Function Upgrade(ByVal gc As WebSite.Config.GlobalConfig, ByVal createProject As Boolean) As Boolean

            If _NumUpdate <> 0 Then Return Nothing

            If _LinksPages IsNot Nothing Then
                _LinksPagesList = New Dictionary(Of String, LinksPage)

                For Each p As LinksPage In _LinksPages
                    ' Legacy pages are keyed by FormatPath of their DataPagePath, which keeps
                    ' case.
                    _LinksPagesList.Add(FormatPath(p.DataPagePath), p)
                Next

                _LinksPages = Nothing
            End If

            If _Folders IsNot Nothing Then
                _FoldersList = New Dictionary(Of String, Folder)

                For Each f As Folder In _Folders
                    _FoldersList.Add(f.FolderPath, f)
                Next

                _Folders = Nothing
            End If


            'Manage DataFile (.dat) by default
            For Each lp As LinksPage In LinksPagesValues
                For Each lnk As Link In lp.Links
                    ' Only PageEquivalent links whose site path does not end in ".dat" are
                    ' converted. "blog/post.html" becomes "blog/post.dat", while a path whose last
                    ' dot is at index 0 or is missing becomes empty.
                    If lnk.GetLinkType(Nothing) <> Link.EnuLinkType.PageEquivalent OrElse lnk.GetSitePath(Nothing).EndsWith(".dat") Then Continue For
                    Dim index As Integer = lnk.GetSitePath(Nothing).LastIndexOf(".")
                    If index > 0 Then
                        Dim spath As String = lnk.GetSitePath(Nothing).Remove(index) & ".dat"
                        lnk.UpdateLink(Link.EnuLinkType.AutoPage, spath, Nothing)
                    Else
                        lnk.UpdateLink(Link.EnuLinkType.AutoPage, String.Empty, Nothing)
                    End If
                Next
            Next

            'Manage Folders
            Dim renames As New Dictionary(Of String, Folder)
            ' Each folder is rekeyed from its old key with FormatKeyFolder, and its stored path is
            ' trimmed with FormatPath, so legacy keys gain the lowercase form and the trailing
            ' slash.
            For Each folderItem As KeyValuePair(Of String, Folder) In Folders
                folderItem.Value.FolderPath = FormatPath(folderItem.Value.FolderPath)
                renames.Add(FormatKeyFolder(folderItem.Key), folderItem.Value)
            Next
            _FoldersList = renames

            ' Any existence result other than OESuccess.No lets the rename run. Each old template
            ' record is renamed to Base.tdat, and then every link that pointed to it is
            ' redirected.
            If createProject AndAlso OEIO.File.Exists(OEIO.Path.Combine(gc.LocalRootPath, "Templates/Base.tdat", True, True), True, True) <> OESuccess.No Then

                ReplaceDataPagePath("Templates/BaseCalque.tdat", "Templates/Base.tdat")
                ReplaceAllLinksPath("Templates/BaseCalque.tdat", "Templates/Base.tdat")

                ReplaceDataPagePath("Templates/BaseLayer.tdat", "Templates/Base.tdat")
                ReplaceAllLinksPath("Templates/BaseLayer.tdat", "Templates/Base.tdat")
            End If

            _NumUpdate = 1
        End Function

#End Region

    End Class

End Namespace
