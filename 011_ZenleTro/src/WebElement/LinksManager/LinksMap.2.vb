' Loads, saves and queries the site's links map, and works out the file actions a page change
' needs. LinksMapConnection resolves the links-map file path once, then opens it lazily on first
' access, either under a config-file block or after pulling the latest copy from the work
' connection. LinksPage holds one page's links, generic-element snapshots and integration routes.
' ModLinksTools uses a connection to find a page, and compares an old and a new LinksPage to queue
' resource imports and deferred deletions.
Imports System.Reflection
Imports zenleTro.Tools.Path
Imports zenleTro.WebElement.DataType

Namespace WebElement.LinksManager

    ''' <summary>
    ''' Wraps one links-map file: the path is fixed by the constructor, the map is read on first
    ''' access of LinksMap, and SaveLinksMap writes it back and calls EndBlockFileConfig, which
    ''' matches the BeginBlockFileConfig call that OpenLinksMap makes when withLock is set.
    ''' </summary>
    <Serializable>
    Friend NotInheritable Class LinksMapConnection
        Private _FullLinksMapPath As String
        Private _LinksMap As LinksMap
        Private _WithLock As Boolean

        ''' <summary>
        ''' Resolves the ConfigLinkMap path under the global LocalRootPath; nothing is read from
        ''' disk until LinksMap is first read.
        ''' </summary>
        Public Sub New(withLock As Boolean)
            _WithLock = withLock
            _FullLinksMapPath = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigLinkMap, Tools.Common.GlobalConfiguration.LocalRootPath, "")
        End Sub

        ''' <summary>
        ''' Same as the other constructor, but the path is built under the given root instead of the
        ''' global one.
        ''' </summary>
        Public Sub New(withLock As Boolean, localRootPath As String)
            _WithLock = withLock
            _FullLinksMapPath = Tools.Path.GetStructurePath(Tools.Enu.StructureType.ConfigLinkMap, localRootPath, "")
        End Sub

        Friend ReadOnly Property FullLinksMapPath As String
            Get
                Return _FullLinksMapPath
            End Get
        End Property

        ''' <summary>
        ''' Lazy accessor: the first read triggers OpenLinksMap, and a failed open yields Nothing on
        ''' this and every later read until a map is loaded or assigned.
        ''' </summary>
        Friend Property LinksMap() As LinksMap
            Get
                If _LinksMap Is Nothing Then
                    If Not OpenLinksMap() Then Return Nothing
                End If
                Return _LinksMap
            End Get
            Set(ByVal Value As LinksMap)
                _LinksMap = Value
            End Set
        End Property

        ''' <summary>
        ''' Replaces the in-memory map with an empty one, writes it to disk, then reopens it so the
        ''' file just written is read back. Returns False when the save fails, because the function
        ''' then ends without a return value.
        ''' </summary>
        Friend Function CreateNewLinksMap() As Boolean
            LinksMap = New LinksMap
            If SaveLinksMap() Then
                Return OpenLinksMap()
            End If
        End Function

        ''' <summary>
        ''' Writes an empty map straight to fullPath without touching any connection state or lock;
        ''' used when only a blank file is needed.
        ''' </summary>
        Friend Shared Function CreateEmptyLinkMap(fullPath As String) As Boolean
            If Not Serialization.SerializeFile(New LinksMap, fullPath) Then
                OError.ShowUserError("01 7 0 03", "", "", "")
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Returns False, as Return Nothing does in a Boolean function, when the block or the file
        ''' move fails, or when deserialization gives no map. A missing file is created through
        ''' CreateNewLinksMap, which saves and then calls back into this method, so the second pass
        ''' finds the file.
        ''' </summary>
        Private Function OpenLinksMap() As Boolean

            ' With a lock, the config file is blocked before reading; without one, the latest
            ' links map is first moved in from the work connection instead.
            If _WithLock Then
                Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0123, True)
                If Not Tools.Common.GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(Tools.Enu.StructureType.ConfigLinkMap, True, False) Then
                    OError.ShowUserError("01 7 0 00", "", "", "")
                    Return Nothing
                End If
            Else
                'Ici, pour l'import des ressources, il est essentiel de ramene la dernier version du linksmap
                If Not Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.MoveConfigFile(Tools.Enu.StructureType.ConfigLinkMap, Tools.Common.GlobalConfiguration.LocalRootPath, WebSite.Connection.BrilavikConnection.ActionDirection.FromWorkConnection) Then
                    OError.ShowUserError("01 7 0 00", "", "", "")
                    Return Nothing
                End If
            End If

            ' On success the loaded map is also published to Tools.Common.LastLinksMap, so other
            ' code sees the most recently opened map.
            If System.IO.File.Exists(_FullLinksMapPath) Then
                LinksMap = Serialization.DeserializeFile(_FullLinksMapPath, Serialization.EnuFileType.LinksMap, Nothing)
                If _LinksMap Is Nothing Then Return Nothing
            Else
                Return CreateNewLinksMap()
            End If
            Tools.Common.LastLinksMap = LinksMap

            Return True
        End Function

        ''' <summary>
        ''' Does nothing and returns False when no map was ever loaded or assigned, because the
        ''' check reads the field rather than the lazy property. Otherwise it publishes the map to
        ''' LastLinksMap, serializes it, ends the config-file block, and only then sends queued
        ''' page-changed notifications. Failure at either of the first two steps shows an error and
        ''' returns False.
        ''' </summary>
        Friend Function SaveLinksMap() As Boolean

            If _LinksMap IsNot Nothing Then
                Tools.Common.LastLinksMap = LinksMap

                If Not Serialization.SerializeFile(LinksMap, _FullLinksMapPath) Then OError.ShowUserError("01 7 0 03", "", "", "") : Return Nothing

                If Not Tools.Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Tools.Enu.StructureType.ConfigLinkMap, True, False) Then OError.ShowUserError("01 7 0 03", "", "", "") : Return Nothing

                PririRio.ProcessTools.SendQueuedPageChanged()

                Return True
            End If

        End Function

    End Class

    ''' <summary>
    ''' One page's entry in the links map: its data path, serial, links, titles, per-language
    ''' visibility, a cache of style names, snapshots of the generic elements it uses, and routes
    ''' from integrated systems.
    ''' </summary>
    <Serializable>
    Public Class LinksPage
        Implements IComparable, IDisposable

        ''' <summary>
        ''' Snapshot of a generic element taken when a page is synced. Any early exit in the
        ''' constructor leaves the remaining fields Nothing, so a record with no UniqueName means
        ''' the element or its ElementInfo was missing.
        ''' </summary>
        <Serializable>
        Friend Class GERecord
            Friend UniqueName As String
            Friend DLLName As String
            Friend Title As String
            Friend Version As Version

            ''' <summary>
            ''' Version and UniqueName are copied first; the title is taken only when user infos
            ''' exist. DLLName is filled only when the element is found in MemoryElements with a
            ''' non-empty DLLFile, and keeps just the file name from that path.
            ''' </summary>
            Friend Sub New(ge As WebElement.Elements.ElementBase)
                If ge Is Nothing OrElse ge.ElementInfo Is Nothing Then Exit Sub
                Dim eltInfo As WebElement.Elements.ElementInfo = ge.ElementInfo
                Version = eltInfo.Version
                UniqueName = ge.UniqueName
                'If eltinfo.userinfo is nothing, so info will be recreate in "elementbase sub new"
                If eltInfo.UserInfos IsNot Nothing Then
                    Title = eltInfo.UserInfos.Caption.GetValue(Nothing)
                End If
                'Allow to have the internal DLL name, to avoid relativation. but we don't want to relativate GE, beacuse that arear localy
                'Save the DLLName
                DLLName = Nothing
                If Tools.Common.MemoryElements Is Nothing Then Exit Sub
                Dim itemGE As WebElement.Common.ElementItem = Tools.Common.MemoryElements.FindControlByUniqueName(UniqueName)
                If itemGE Is Nothing OrElse String.IsNullOrEmpty(itemGE.DLLFile) Then Exit Sub
                DLLName = Tools.Path.GetFileOrFolderName(itemGE.DLLFile, True)
            End Sub
        End Class

        Private _DataPagePath As String
        Private _PageTitle As LocalizableString
        Private _Links As List(Of Link)
        Private _Serial As String
        Private _ServerSiteScripting As Page.EnuServerSiteScripting
        Private _LastUpdate As DateTime
        '#0003678
        Private _LocalizableNames As LocalizableString
        Private _VisiblePerLanguage As Dictionary(Of String, Boolean)
        Private _StylesSkinModelsCache As List(Of String)

        ''' <summary>
        ''' Generic-element snapshots keyed by UniqueName; rebuilt by SyncGE and read by IsGEPresent
        ''' and getMemorizedGEInfo.
        ''' </summary>
        Private _EGs As Dictionary(Of String, GERecord)
        ''' <summary>
        ''' Keyed by integrated system name; each value is either the page route alone or
        ''' "route;assignedRoutes", depending on which Integrate path wrote it last.
        ''' </summary>
        Private _Integrated_SystemName_PageRoute As Dictionary(Of String, String)

        ''' <summary>
        ''' Clears the link list and resets path, serial and scripting mode; titles, integration
        ''' routes and element snapshots are left as they are.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _Links IsNot Nothing Then _Links.Clear()
            _DataPagePath = Nothing
            _Links = Nothing
            _Serial = Nothing
            _ServerSiteScripting = Page.EnuServerSiteScripting.None
        End Sub

        ''' <summary>
        ''' Works as an equality test, not an ordering: it returns 0 only when the link count, each
        ''' link in list order, DataPagePath and Serial all match, and -1 for every other case,
        ''' including a non-LinksPage argument.
        ''' </summary>
        Friend Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            If Not TypeOf obj Is LinksPage Then Return -1

            Dim linksPageObj As LinksPage = CType(obj, LinksPage)

            If Not Links.Count = linksPageObj.Links.Count Then Return -1

            Dim i As Integer
            For i = 0 To Links.Count - 1
                If Links(i).CompareTo(linksPageObj.Links(i)) <> 0 Then Return -1
            Next

            If Not DataPagePath.CompareTo(linksPageObj.DataPagePath) = 0 Then Return -1

            If Not Serial.CompareTo(linksPageObj.Serial) = 0 Then Return -1

            Return 0
        End Function

        Public Sub New(dataPagePath As String, serial As String)
            _DataPagePath = dataPagePath
            _Serial = serial
        End Sub

        ''' <summary>
        ''' Created empty on first read, so callers can iterate Links without a null check; the
        ''' setter can still store Nothing, and the next read then replaces it.
        ''' </summary>
        Public Property Links() As List(Of Link)
            Get
                If _Links Is Nothing Then _Links = New List(Of Link)
                Return _Links
            End Get
            Set(value As List(Of Link))
                _Links = value
            End Set
        End Property

        Friend Property LastUpdate() As DateTime
            Get
                Return _LastUpdate
            End Get
            Set(value As DateTime)
                _LastUpdate = value
            End Set
        End Property

        Public Property DataPagePath() As String
            Get
                Return _DataPagePath
            End Get
            Set(value As String)
                _DataPagePath = value
            End Set
        End Property

        Public Property PageTitle As LocalizableString
            Get
                Return _PageTitle
            End Get
            Set(ByVal Value As LocalizableString)
                _PageTitle = Value
            End Set
        End Property

        Public ReadOnly Property Serial As String
            Get
                Return _Serial
            End Get
        End Property

        Friend Property ServerSiteScripting As Page.EnuServerSiteScripting
            Get
                Return _ServerSiteScripting
            End Get
            Set(value As Page.EnuServerSiteScripting)
                _ServerSiteScripting = value
            End Set
        End Property

        Friend Property LocalizableNames() As LocalizableString
            Get
                Return _LocalizableNames
            End Get
            Set(ByVal Value As LocalizableString)
                _LocalizableNames = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns Nothing when no names are set or the set is empty; otherwise the translation for
        ''' the given culture comes from LocalizableString.
        ''' </summary>
        Friend ReadOnly Property LocalizableName(ByVal culture As String) As String
            Get
                If _LocalizableNames Is Nothing OrElse _LocalizableNames.IsEmpty() Then Return Nothing
                Return _LocalizableNames.GetTranslation(culture)
            End Get
        End Property

        Friend Property VisiblePerLanguage() As Dictionary(Of String, Boolean)
            Get
                If _VisiblePerLanguage Is Nothing Then _VisiblePerLanguage = New Dictionary(Of String, Boolean)
                Return _VisiblePerLanguage
            End Get
            Set(ByVal Value As Dictionary(Of String, Boolean))
                _VisiblePerLanguage = Value
            End Set
        End Property

        ''' <summary>
        ''' Read-only reference, so callers fill and clear the cache through the returned list
        ''' itself.
        ''' </summary>
        Public ReadOnly Property StylesSkinModelsCache() As List(Of String)
            Get
                If _StylesSkinModelsCache Is Nothing Then _StylesSkinModelsCache = New List(Of String)
                Return _StylesSkinModelsCache
            End Get
        End Property

        Public Property IntegratedPages As Dictionary(Of String, String)
            Get
                Return _Integrated_SystemName_PageRoute
            End Get
            Set(value As Dictionary(Of String, String))
                _Integrated_SystemName_PageRoute = value
            End Set
        End Property

        ''' <summary>
        ''' Serial has no setter, so this is the only way to change it after construction.
        ''' </summary>
        Friend Sub SetNewSerial(newSerial As String)
            _Serial = newSerial
        End Sub

        ''' <summary>
        ''' Returns the first matching link. Without a culture, each link decides through LinkExist;
        ''' with one, only that culture's site path is compared, ignoring case.
        ''' </summary>
        Friend Function FindLink(linkPath As String, Optional culture As String = Nothing) As Link
            For Each link As Link In Links
                If culture Is Nothing Then
                    If Not link.LinkExist(linkPath) Then Continue For
                    Return link
                End If
                If String.Equals(link.GetSitePath(culture), linkPath, StringComparison.OrdinalIgnoreCase) Then Return link
            Next
            Return Nothing
        End Function

        Friend Function FolderExistInLink(folderPath As String) As Boolean
            For Each link As WebElement.LinksManager.Link In Links
                If link.FolderExistInLink(folderPath) Then Return True
            Next
            Return False
        End Function

        Friend Sub ReplaceAllLinksPath(oldPath As String, newPath As String)
            For Each link As WebElement.LinksManager.Link In Links
                link.ReplaceAllLinksPath(oldPath, newPath)
            Next
        End Sub

        Friend Sub ReplaceAllAnchor(dataPagePath As String, oldAnchor As String, newAnchor As String)
            For Each link As WebElement.LinksManager.Link In Links
                link.ReplaceAllAnchor(dataPagePath, oldAnchor, newAnchor)
            Next
        End Sub

        ''' <summary>
        ''' Every entry with the given ID is replaced, so duplicate IDs all end up pointing at the
        ''' same newLink instance.
        ''' </summary>
        Friend Sub ReplaceLinkByID(linkID As String, newLink As LinksManager.Link)
            Dim i As LinksManager.Link = FindLinkByID(linkID)
            For index As Integer = 0 To Links.Count - 1
                If String.Equals(Links(index).ID, linkID) Then Links(index) = newLink
            Next
        End Sub

        ''' <summary>
        ''' With one matching ID, that link is returned as is. At the second match the method stops
        ''' and returns a clone of that second link with a fresh ID. For IDs [A, B, A], searching A
        ''' gives a copy of the third entry with a new ID. No match returns Nothing.
        ''' </summary>
        Friend Function FindLinkByID(ByVal linkID As String) As Link
            Dim result As Link = Nothing
            Dim nbFound As Integer = 0
            For Each itemLink As Link In Links
                If String.Equals(itemLink.ID, linkID) Then
                    result = itemLink
                    nbFound += 1
                    If nbFound > 1 Then
                        result = Serialization.Clone(Of Link)(result)
                        result.NewID()
                        Return result
                    End If
                End If
            Next
            Return result
        End Function

        Friend Function IsTemplatePage()
            ' Template pages are recognised only by a ".tdat" suffix, compared without case.
            If DataPagePath.EndsWith(".tdat", StringComparison.OrdinalIgnoreCase) Then Return True
            Return False
        End Function

        Friend Function IsGarbage()
            If DataPagePath.StartsWith("garbage/", StringComparison.OrdinalIgnoreCase) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' The empty check comes first, so the suffix and prefix tests that follow never run on a
        ''' Nothing or empty path.
        ''' </summary>
        Friend Function IsTemplateOrGarbageOrEmpty() As Boolean
            If String.IsNullOrEmpty(DataPagePath) Then Return True
            If IsTemplatePage() Then Return True
            If IsGarbage() Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Rebuilds the snapshot table from scratch on each call. Only generic elements are kept,
        ''' and for a repeated UniqueName only the first occurrence is recorded.
        ''' </summary>
        Friend Sub SyncGE(elementsNoTemplate As List(Of WebElement.Elements.ElementBase))
            If _EGs Is Nothing Then
                _EGs = New Dictionary(Of String, LinksPage.GERecord)
            ElseIf _EGs.Count > 0 Then
                _EGs.Clear()
            End If

            For Each item As WebElement.Elements.ElementBase In elementsNoTemplate
                If Not item.IsGeneric() OrElse _EGs.ContainsKey(item.UniqueName) Then Continue For
                _EGs.Add(item.UniqueName, New GERecord(item))
            Next
        End Sub

        ''' <summary>
        ''' Three modes. With a uniqueName, it only checks that a snapshot exists. Without one, and
        ''' with testVersion False, any snapshot makes it True. With testVersion True, it is True
        ''' only when an element loaded in MemoryElements has a version different from the recorded
        ''' one. Elements not found in memory are skipped.
        ''' </summary>
        Friend Function IsGEPresent(Optional uniqueName As String = Nothing, Optional testVersion As Boolean = False) As Boolean
            If _EGs Is Nothing OrElse _EGs.Count < 1 Then Return False
            If Not String.IsNullOrEmpty(uniqueName) Then Return _EGs.ContainsKey(uniqueName)
            'Check info version GE base
            If Not testVersion Then Return True
            If Tools.Common.MemoryElements IsNot Nothing Then
                For Each item As KeyValuePair(Of String, GERecord) In _EGs
                    Dim itemGE As WebElement.Common.ElementItem = Tools.Common.MemoryElements.FindControlByUniqueName(item.Key)
                    If itemGE Is Nothing OrElse itemGE.ElementInfo Is Nothing OrElse Equals(itemGE.ElementInfo.Version, item.Value.Version) Then Continue For
                    Return True
                Next
            End If
            Return False
        End Function

        ''' <summary>
        ''' Returns Nothing both when no snapshots were ever synced and when the name is unknown.
        ''' </summary>
        Friend Function getMemorizedGEInfo(uniqueName As String) As GERecord
            Dim result As GERecord = Nothing
            If _EGs Is Nothing Then Return Nothing
            _EGs.TryGetValue(uniqueName, result)
            Return result
        End Function

        ''' <summary>
        ''' True as soon as any link has an automatic culture entry whose source path is still set.
        ''' SyncroLinksPageFiles clears those paths once it has handled them.
        ''' </summary>
        Friend Function testTempLinks()
            For Each link As Link In Links
                For Each item As KeyValuePair(Of String, String) In link.GetListSourcesPath
                    If Not link.IsAuto(item.Key) OrElse String.IsNullOrEmpty(item.Value) Then Continue For
                    Return True
                Next
            Next
            Return False
        End Function

        ''' <summary>
        ''' True only when at least one integrated system has a route recorded.
        ''' </summary>
        Friend Function IsIntegrate() As Boolean
            Return IntegratedPages IsNot Nothing AndAlso IntegratedPages.Count > 0
        End Function

        ''' <summary>
        ''' Records the plain route for the params' parent system, creating the dictionary on first
        ''' use; an existing entry for that system is overwritten.
        ''' </summary>
        Private Sub Integrate(iPageParams As Integration.IntegratedPageParams)
            If iPageParams Is Nothing Then Exit Sub
            Dim systemName As String = iPageParams.ParentSystem.Name
            Dim pageRoute As String = iPageParams.Route
            If IntegratedPages Is Nothing Then IntegratedPages = New Dictionary(Of String, String)
            IntegratedPages.Item(systemName) = pageRoute
        End Sub

        ''' <summary>
        ''' First records the plain route. When assigned routes exist, it overwrites that entry with
        ''' "PageRoute;AssignedRoutes". For example, route "home" with assigned "a;b" is stored as
        ''' "home;a;b".
        ''' </summary>
        Friend Sub Integrate(ByVal iPage As Integration.IntegratedPage)
            If iPage Is Nothing OrElse iPage.ParentSystem Is Nothing Then Exit Sub
            Integrate(iPage.PageParams)
            If String.IsNullOrEmpty(iPage.AssignedRoutes) Then Exit Sub
            'SysetmItem IS NORMAL : NO ENTITY OF KIND "#"
            IntegratedPages.Item(iPage.ParentSystem.Name) = iPage.PageRoute & ";" & iPage.AssignedRoutes
        End Sub

        ''' <summary>
        ''' Resets the table and rebuilds it from the page. A page with no integrated pages leaves
        ''' it Nothing, so IsIntegrate then returns False.
        ''' </summary>
        Friend Sub Integration_SyncFromPage(ByVal page As Page)
            IntegratedPages = Nothing
            For Each iPage As Integration.IntegratedPage In page.IntegratedPages
                Integrate(iPage)
            Next
        End Sub

        ''' <summary>
        ''' Returns the stored value unchanged, so it may hold the plain route or "route;assigned"
        ''' text; it returns Nothing for an empty name or an unknown system.
        ''' </summary>
        Friend Function GetIntegratedPageAssignedRoutes(ByVal systemName As String) As String
            Dim result As String = Nothing
            If String.IsNullOrEmpty(systemName) OrElse IntegratedPages Is Nothing OrElse Not IntegratedPages.TryGetValue(systemName, result) Then Return Nothing
            Return result
        End Function

        ''' <summary>
        ''' Compares the page route, case-sensitively, with the first ";"-separated part of the
        ''' stored value that FirstInSplit returns. With "home;a;b" stored, a page whose route is
        ''' "home" matches. Invalid input yields False through Return Nothing.
        ''' </summary>
        Friend Function IntegratedPage_IsMatch(ByVal iPage As Integration.IntegratedPage) As Boolean
            If iPage Is Nothing OrElse iPage.ParentSystem Is Nothing OrElse String.IsNullOrEmpty(iPage.PageRoute) Then Return Nothing
            Dim prRoute As String = DB.DBTools.FirstInSplit(GetIntegratedPageAssignedRoutes(iPage.ParentSystem.Name), ";")
            Return String.Equals(iPage.PageRoute, prRoute)
        End Function

    End Class

End Namespace

Namespace WebElement.LinksManager

    ''' <summary>
    ''' Helpers that read page entries from the links map and turn the difference between two
    ''' versions of a page into resource imports and queued deletions.
    ''' </summary>
    Module ModLinksTools
        ''' <summary>
        ''' The page is looked up before template sync and resource import run, and that same
        ''' reference is returned. A failed template sync shows an error but does not stop the
        ''' method.
        ''' </summary>
        Friend Function ExtractLinksPage(linksMap As LinksMap, dataPagePath As String, withRessourceImport As Boolean) As LinksPage
            Dim linksPage As LinksPage = linksMap.FindLinksPage(dataPagePath)

            If Not Tools.Common.GlobalConfiguration.WorkingSystem.SyncroTemplate(linksMap) Then OError.ShowUserError("01 2 0 30", "", "", "")

            If withRessourceImport Then Tools.Common.GlobalConfiguration.WorkingSystem.RessourceImport(dataPagePath, linksMap)

            Return linksPage
        End Function

        ''' <summary>
        ''' Opens the map without a lock, which first moves the latest links-map file in from the
        ''' work connection; returns Nothing when the map cannot be loaded.
        ''' </summary>
        Friend Function ExtractLinksPage(ByVal dataPagePath As String, ByVal withRessourceImport As Boolean) As LinksPage
            Dim linksMapConnection As New LinksMapConnection(False)
            If linksMapConnection.LinksMap Is Nothing Then Return Nothing
            Return ExtractLinksPage(linksMapConnection.LinksMap, dataPagePath, withRessourceImport)
        End Function

        ''' <summary>
        ''' Diffs the page against an empty page with the same path and an empty serial. The new
        ''' side then has no links, so no imports are queued, and each automatic site path that no
        ''' other page in the map references is put in a deletion queue.
        ''' </summary>
        Friend Function GetLinksPageFilesDelete(ByVal linksPage As LinksPage) As List(Of LinkAction)
            Return SyncroLinksPageFiles(linksPage, New LinksPage(linksPage.DataPagePath, ""))
        End Function

        ''' <summary>
        ''' Phase one queues imports for the new page's automatic sources; phase two compares the
        ''' old page's automatic site paths against the new page and the whole map to add entries to
        ''' or remove them from the shared async deletion sets. Any exception in either phase is
        ''' captured and an empty action list is returned.
        ''' </summary>
        Friend Function SyncroLinksPageFiles(ByVal oldLinksPage As LinksPage, ByVal newLinksPage As LinksPage) As List(Of LinkAction)
            Try

                'with equals LinksMap check file problematic
                Dim uiLibrary As New WebSite.UIAction.Library
                ' A source is imported only when both the source and the target paths are valid
                ' and either the target is missing or its last write time differs from the
                ' source's. Equal timestamps skip the copy.
                For Each link As WebElement.LinksManager.Link In newLinksPage.Links
                    For Each item As KeyValuePair(Of String, String) In link.GetListSourcesPath
                        If link.IsAuto(item.Key) AndAlso Not String.IsNullOrEmpty(item.Value) Then
                            ' The Finally block also runs on each Continue For, so every automatic
                            ' source path is cleared whether it was imported, skipped or failed.
                            Try
                                Dim ofiDate As New OEIO.FileInfo(item.Value, True, True)
                                If ofiDate.IsValide() <> OESuccess.Yes Then Continue For
                                If ofiDate.Exists(True, True) <> OESuccess.Yes Then Continue For
                                ' The target is the link's site path for that culture, joined to
                                ' the local root with "/" as separator.
                                Dim ofi As New OEIO.FileInfo(Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, link.GetSitePath(item.Key), "/"c), True, True)
                                If ofi.IsValide() <> OESuccess.Yes Then Continue For
                                If ofi.Exists(True, True) = OESuccess.Yes AndAlso ofi.LastWriteTime(True, True) = ofiDate.LastWriteTime(True, True) Then Continue For
                                uiLibrary.AutoAdd(item.Value, link.GetSitePath(item.Key))
                            Catch ex As Exception
                                OEBug.Capture(ex, True, True, "")
                            Finally
                                link.ClearSourcePath(item.Key)
                            End Try
                        End If
                    Next
                Next

                ' Opened without a lock, so the whole map is fresh from the work connection and
                ' paths still used by other pages can be kept.
                If oldLinksPage IsNot Nothing Then
                    'With DIff and Links Map Check file to delete
                    Dim linksMapConnection As New LinksMapConnection(False)

                    'Sync link problematic
                    'newLinks map to detect folder delete
                    For Each link As WebElement.LinksManager.Link In oldLinksPage.Links
                        ' Page-type links (AutoPage, PageTemplate, CustomPage) are never queued
                        ' for deletion. Folders go to the folder set and every other type to the
                        ' resource set.
                        For Each item As KeyValuePair(Of String, String) In link.GetListSitePath
                            Dim linkContent As Link.EnuLinkType = link.GetLinkType(item.Key)
                            If link.IsAuto(item.Key) AndAlso Not String.IsNullOrEmpty(item.Value) Then
                                ' A path gone from the new page is queued only if the map search,
                                ' given the new page's data path, finds no link for it. Checking
                                ' Contains first keeps each path in a set only once.
                                If newLinksPage.FindLink(item.Value) Is Nothing Then
                                    If linksMapConnection.LinksMap.FindLink(item.Value, Nothing, newLinksPage.DataPagePath) IsNot Nothing Then Continue For
                                    Select Case linkContent
                                        Case Link.EnuLinkType.AutoPage, Link.EnuLinkType.PageTemplate, Link.EnuLinkType.CustomPage
                                        Case Link.EnuLinkType.Folder
                                            If Tools.Common.AsyncDeleteRessourceFolderAuto.Contains(item.Value) Then Continue For
                                            Tools.Common.AsyncDeleteRessourceFolderAuto.Add(item.Value)
                                        Case Else
                                            If Tools.Common.AsyncDeleteRessourceAuto.Contains(item.Value) Then Continue For
                                            Tools.Common.AsyncDeleteRessourceAuto.Add(item.Value)
                                    End Select
                                Else
                                    ' A path still present in the new page is taken back out of
                                    ' the deletion set, so a deletion queued by an earlier sync is
                                    ' cancelled.
                                    Select Case linkContent
                                        Case Link.EnuLinkType.AutoPage, Link.EnuLinkType.PageTemplate, Link.EnuLinkType.CustomPage
                                        Case Link.EnuLinkType.Folder
                                            If Not Tools.Common.AsyncDeleteRessourceFolderAuto.Contains(item.Value) Then Continue For
                                            Tools.Common.AsyncDeleteRessourceFolderAuto.Remove(item.Value)
                                        Case Else
                                            If Tools.Common.AsyncDeleteRessourceAuto.Contains(item.Value) Then Tools.Common.AsyncDeleteRessourceAuto.Remove(item.Value)
                                    End Select
                                End If
                            End If
                        Next
                    Next
                End If
                ' Only the import actions gathered in phase one are returned; deletions are
                ' recorded in the shared sets instead.
                Return uiLibrary.ListAction
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Return New List(Of LinkAction)
            End Try

        End Function

    End Module

End Namespace
