' Describes one installed CMS integration rooted at Path. It is read from
' oe/to-oe/cms_common_params.xml into page groups and per-route page parameters. The constructor
' reads that XML and marks the system Activated only when a non-empty cmsName is found. The other
' "oe" locations under Path derive from the same root: the to-oe import folders, the from-oe PHP
' exchange file and the cache folder. UpdateExchangeFile_CommonParams writes the route-to-page map
' that the CMS side reads. ConstructTree_Pages groups the pages for display. IntegratedPageGroup
' and IntegratedPageParams hold the XML entries, and IntegratedPageParams also derives each
' route's import file names per variant.
Namespace Integration
<Serializable>
Public Class IntegratedSystem

#Region "Properties"

    ''' <summary>
    ''' Set True by the constructor only when ReadFromXML succeeds. IntegratedPage.Activated depends
    ''' on it.
    ''' </summary>
    Public Property Activated As Boolean
    Public Property Name As String
    Public Property FullName As WebElement.DataType.LocalizableString
    Public Property Description As WebElement.DataType.LocalizableString
    ''' <summary>
    ''' Root folder of the CMS. Every derived path returns Nothing while it is empty, and
    ''' UpdateExchangeFile_CommonParams writes it verbatim as cmsRootFolder.
    ''' </summary>
    Public Property Path As String

    ''' <summary>
    ''' Filled from the config node's cmsIntegrationPrefix.
    ''' </summary>
    Private _Prefix As String

    Private _PageGroups As Dictionary(Of String, IntegratedPageGroup)
    ''' <summary>
    ''' Keyed by each group's "name" attribute and created empty on first read, so callers never see
    ''' Nothing.
    ''' </summary>
    Public Property PageGroups As Dictionary(Of String, IntegratedPageGroup)
        Get
            If (_PageGroups Is Nothing) Then _PageGroups = New Dictionary(Of String, IntegratedPageGroup)
            Return _PageGroups
        End Get
        Set(ByVal value As Dictionary(Of String, IntegratedPageGroup))
            _PageGroups = value
        End Set
    End Property

    Private _Pages As Dictionary(Of String, IntegratedPageParams)
    ''' <summary>
    ''' Keyed by each page's "route" attribute and created empty on first read.
    ''' </summary>
    Public Property Pages As Dictionary(Of String, IntegratedPageParams)
        Get
            If (_Pages Is Nothing) Then _Pages = New Dictionary(Of String, IntegratedPageParams)
            Return _Pages
        End Get
        Set(ByVal value As Dictionary(Of String, IntegratedPageParams))
            _Pages = value
        End Set
    End Property
    ''' <summary>
    ''' Returns Nothing for an unknown route.
    ''' </summary>
    Public ReadOnly Property Page(ByVal route As String) As IntegratedPageParams
        Get
            Dim pg As IntegratedPageParams = Nothing
            Me.Pages.TryGetValue(route, pg)

            Return pg
        End Get
    End Property

    Public ReadOnly Property Path_Folder_ToOE As String
        Get
            If (String.IsNullOrEmpty(_Path)) Then Return Nothing

            ' For example Path "cms" is resolved through ItgTools.AbsPath("cms/oe/to-oe/").
            Return ItgTools.AbsPath(Tools.Path.CombinePath(_Path, "oe/to-oe/", "/"c))
        End Get
    End Property

    Public ReadOnly Property PathCommonParamsXML As String
        Get
            If (String.IsNullOrEmpty(_Path)) Then Return Nothing

            Return ItgTools.AbsPath(Tools.Path.CombinePath(_Path, "oe/to-oe/cms_common_params.xml", "/"c))
        End Get
    End Property
    ''' <summary>
    ''' Target file of UpdateExchangeFile_CommonParams.
    ''' </summary>
    Private ReadOnly Property PathCommonParamsToPHP As String
        Get
            If (String.IsNullOrEmpty(_Path)) Then Return Nothing

            Return ItgTools.AbsPath(Tools.Path.CombinePath(_Path, "oe/from-oe/common_params.php", "/"c))
        End Get
    End Property

    Public ReadOnly Property PathCacheFolder As String
        Get
            If (String.IsNullOrEmpty(_Path)) Then Return Nothing

            Return ItgTools.AbsPath(Tools.Path.CombinePath(_Path, "oe/cache", "/"c))
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Groups and pages read from the XML stay in the dictionaries even when the read fails the
    ''' FullName check and Activated stays False.
    ''' </summary>
    Public Sub New(Optional ByVal pName As String = Nothing, Optional ByVal pPath As String = Nothing)
        _Name = pName
        _Path = pPath

        If (ReadFromXML(Me.PathCommonParamsXML)) Then Activated = True
    End Sub

#Region "Read from XML"

    ''' <summary>
    ''' Returns False for an empty path, a missing file or XML that fails to load. Top-level nodes
    ''' other than config, pagegroups and pages are ignored. Reading again merges into the existing
    ''' dictionaries, replacing entries whose keys repeat.
    ''' </summary>
    Public Function ReadFromXML(ByVal xmlPath As String) As Boolean
        If (String.IsNullOrEmpty(xmlPath) OrElse OEIO.File.Exists(xmlPath, True, True) <> OESuccess.Yes) Then Return False
        Dim doc As New Xml.XmlDocument()
        Try
            doc.Load(xmlPath)
        Catch ex As Exception
            Return False
        End Try

        Dim nodeRoot As Xml.XmlNode = doc.DocumentElement
        If (nodeRoot Is Nothing) Then Return False

        For Each nodeLevel1 As Xml.XmlNode In nodeRoot.ChildNodes
            If (nodeLevel1.Name = "config") Then
                Me.FullName = ItgTools.LocStrFromXmlNode(nodeLevel1, "cmsName")
                Me.Description = ItgTools.LocStrFromXmlNode(nodeLevel1, "cmsDescription")

                _Prefix = ItgTools.StrFromXmlNode(nodeLevel1, "cmsIntegrationPrefix")
            ElseIf (nodeLevel1.Name = "pagegroups") Then
                For Each nodePageGroup As Xml.XmlNode In nodeLevel1.ChildNodes
                    AddPageGroupFromXML(nodePageGroup)
                Next
            ElseIf (nodeLevel1.Name = "pages") Then
                For Each nodePage As Xml.XmlNode In nodeLevel1.ChildNodes
                    AddPageFromXML(nodePage)
                Next
            End If
        Next

        ' Success rests only on a non-empty FullName, not on any page or group having been found.
        Return (Not Me.FullName Is Nothing AndAlso Not Me.FullName.IsEmpty)
    End Function

    Private Sub AddPageGroupFromXML(ByVal nodeGroup As Xml.XmlNode)
        ' Nodes without a name are skipped, and a repeated name replaces the earlier group.
        Dim route As String = ItgTools.AttrVal(nodeGroup, "name")
        If (Not String.IsNullOrEmpty(route)) Then
            Me.PageGroups(route) = New IntegratedPageGroup(route, nodeGroup)
        End If
    End Sub
    Private Sub AddPageFromXML(ByVal nodePage As Xml.XmlNode)
        ' Nodes without a route are skipped, and a repeated route replaces the earlier page.
        Dim route As String = ItgTools.AttrVal(nodePage, "route")
        If (Not String.IsNullOrEmpty(route)) Then
            Me.Pages(route) = New IntegratedPageParams(Me, route, nodePage)
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the page names no group or names one this system does not define.
    ''' </summary>
    Public Function GetPageGroup(ByVal pageParams As IntegratedPageParams) As IntegratedPageGroup
        Dim pg As IntegratedPageGroup = Nothing
        Dim strPG As String = pageParams.Group
        If (String.IsNullOrEmpty(strPG) OrElse Not Me.PageGroups.TryGetValue(strPG, pg)) Then Return Nothing

        Return pg
    End Function

    ''' <summary>
    ''' Builds a two-level dictionary of localized group title to entries of "route: title" mapped
    ''' to the page parameters, and optionally loads it into a tree list. For example route "news"
    ''' titled "News" in a group titled "Blog" lands at result("Blog")("news: News").
    ''' </summary>
    Public Function ConstructTree_Pages(Optional ByVal ctlTreeList As DevExpress.XtraTreeList.TreeList = Nothing) As Dictionary(Of String, Object)
        Dim lstPageGroupKeys As New List(Of String)(Me.PageGroups.Keys)
        lstPageGroupKeys.Sort(Function(a As String, b As String) As Integer
                                  Return Me.PageGroups(a).Title.CompareTo(Me.PageGroups(b).Title)
                              End Function)

        Dim result As New Dictionary(Of String, Object)

        For Each pgKey As String In lstPageGroupKeys
            Dim pg As IntegratedPageGroup = Me.PageGroups(pgKey)

            ' Every group gets an entry, even an empty one. Two groups with the same localized
            ' title end up sharing one entry.
            result(pg.TitleLoc) = New Dictionary(Of String, Object)
        Next

        Dim dicOtherCategory = New Dictionary(Of String, Object)

        For Each kvp As KeyValuePair(Of String, IntegratedPageParams) In Me.Pages
            Dim pParams As IntegratedPageParams = kvp.Value
            If (String.IsNullOrEmpty(pParams.Route)) Then Continue For

            Dim dicPageLoc = dicOtherCategory
            Dim pGroup As IntegratedPageGroup = Me.GetPageGroup(pParams)
            ' The entry exists because every group's TitleLoc was added in the loop above.
            If (Not pGroup Is Nothing) Then dicPageLoc = DirectCast(result(pGroup.TitleLoc), Dictionary(Of String, Object))
            dicPageLoc(pParams.Route + ": " + pParams.TitleLoc) = pParams
        Next

        ' "(Non-grouped)" appears only when at least one page has no known group.
        If (dicOtherCategory.Count > 0) Then result("(Non-grouped)") = dicOtherCategory

        'fill to treelist:
        If (Not ctlTreeList Is Nothing) Then DB.DBForm.DBFillLists.FillTreeFromDictionary(ctlTreeList, result)

        Return result
    End Function

#End Region

    ''' <summary>
    ''' Writes a PHP file defining $GLOBALS['oeocParams'] with the CMS root folder and a map from
    ''' each assigned route to the integrated page's .php path.
    ''' </summary>
    Public Function UpdateExchangeFile_CommonParams() As Boolean
        Dim sb As New System.Text.StringBuilder()

        sb.AppendLine("<?php // generated by zenleTro - path structure etc.")
        sb.AppendLine("")
        sb.AppendLine("$GLOBALS['oeocParams'] = array(")

        sb.Append(vbTab).AppendLine(String.Format("'cmsRootFolder' => '{0}',", Me.Path))

        sb.Append(vbTab).AppendLine("'pathCorrespondence' => array(")
        Dim mapGetter = ItgTools.GetLinksMap()
        Dim dicPagesIntegrated As Dictionary(Of String, WebElement.LinksManager.LinksPage) = mapGetter.FindAllLinksPagesWithIntegration()
        Dim dicRoutesToPathsCMS As New Dictionary(Of String, String)
        If (Not dicPagesIntegrated Is Nothing) Then
            For Each kvp As KeyValuePair(Of String, WebElement.LinksManager.LinksPage) In dicPagesIntegrated
                Dim pg As WebElement.LinksManager.LinksPage = kvp.Value
                Dim pathCMS As String = pg.DataPagePath
                ' Only pages whose data path ends in ".dat" are mapped, with the extension
                ' swapped: "de/news.dat" becomes "de/news.php".
                If (pathCMS.EndsWith(".dat")) Then
                    pathCMS = pathCMS.Substring(0, pathCMS.Length - 4) + ".php"
                    Dim strRoutes As String = pg.GetIntegratedPageAssignedRoutes(Me.Name)
                    If (Not String.IsNullOrEmpty(strRoutes)) Then
                        If (strRoutes.Contains(";")) Then
                            ' With a ";" only the part after the last ";" holds routes. For
                            ' example "x;a,b" maps both "a" and "b" to the page. Without one, the
                            ' whole string is a single route.
                            Dim lstRoutes As String() = DB.DBTools.LastInSplit(strRoutes, ";").Split(","c)
                            For Each route2 As String In lstRoutes
                                ' A route claimed by several pages keeps the page seen last.
                                dicRoutesToPathsCMS(route2) = pathCMS
                            Next
                        Else
                            dicRoutesToPathsCMS(strRoutes) = pathCMS
                        End If
                    End If
                End If
            Next
        End If

        For Each kvp As KeyValuePair(Of String, String) In dicRoutesToPathsCMS
            sb.Append(vbTab).Append(vbTab).AppendLine(String.Format("'{0}' => '{1}',", kvp.Key, kvp.Value))
        Next
        sb.Append(vbTab).AppendLine("),")

        sb.AppendLine(");")


        Dim content As String = sb.ToString()
        Dim pathToPHP As String = Me.PathCommonParamsToPHP()

        Dim folder As String = IO.Path.GetDirectoryName(pathToPHP)
        ' The from-oe folder is created on demand before writing.
        If (OEIO.Directory.Exists(folder, True, True) <> OESuccess.Yes) Then OEIO.Directory.CreateDirectory(folder, True, True)

        OEIO.File.WriteAllText(pathToPHP, content, True, True)

        ' Returns True once the write call returns. This method never returns False.
        Return True
    End Function

    ''' <summary>
    ''' Lists every file under the includes folder, recursively, mapping its slash-normalized full
    ''' path to its path relative to that folder. Returns Nothing when there are none.
    ''' </summary>
    Public Function GetAllIncludeScripts() As Dictionary(Of String, String)
        Dim pathIncludes As String = Tools.Path.CombinePath(Me.Path_Folder_ToOE(), "includes/", "/"c)
        Dim di As New OEIO.DirectoryInfo(pathIncludes, True, True)
        Dim pathStrL As Integer = pathIncludes.Length

        Dim fiArr As OEIO.FileInfo() = di.GetFiles("*", IO.SearchOption.AllDirectories, True, True)
        If (fiArr Is Nothing OrElse fiArr.Length < 1) Then Return Nothing

        Dim result As New Dictionary(Of String, String)
        For Each fi As OEIO.FileInfo In fiArr
            Dim fullName As String = fi.FullName(True, True).Replace("\", "/")
            ' For example ".../oe/to-oe/includes/js/a.js" becomes "js/a.js". The leading-slash
            ' check covers a full name whose prefix length lands just before a slash.
            Dim baseName As String = fullName.Substring(pathStrL)
            If (baseName.StartsWith("/")) Then baseName = baseName.Substring(1)

            result(fullName) = baseName
        Next

        Return result
    End Function

End Class

<Serializable>
Public Class IntegratedPageGroup

    Public Property Name As String
    Private _Title As WebElement.DataType.LocalizableString
    ''' <summary>
    ''' Created empty on first read, so TitleLoc always has a string to localize.
    ''' </summary>
    Public Property Title As WebElement.DataType.LocalizableString
        Get
            If (_Title Is Nothing) Then _Title = New WebElement.DataType.LocalizableString
            Return _Title
        End Get
        Set(ByVal value As WebElement.DataType.LocalizableString)
            _Title = value
        End Set
    End Property
    ''' <summary>
    ''' Localized for the interface language and used by ConstructTree_Pages as the group's key.
    ''' </summary>
    Public ReadOnly Property TitleLoc As String
        Get
            Return ItgTools.GetStrForInterfaceLang(Me.Title)
        End Get
    End Property

    Public Sub New(ByVal pName As String, Optional ByVal node As Xml.XmlNode = Nothing)
        Me.Name = pName
        If (Not node Is Nothing) Then Title = ItgTools.LocStrFromXmlNode(node, "title")
    End Sub

End Class

''' <summary>
''' The parent system is held by reference but not serialized. Its name is kept so ParentSystem can
''' look it up again after deserialization.
''' </summary>
<Serializable>
Public Class IntegratedPageParams

    <NonSerialized>
    Private _ParentSystem As IntegratedSystem
    Public ReadOnly Property ParentSystem() As IntegratedSystem
        Get
            If (_ParentSystem Is Nothing) Then
                ' Relies on the project's installed systems being available when the reference has
                ' to be rebuilt.
                Dim iis As InstalledIntegratedSystems = ItgTools.GetProjIntegratedSystems()
                _ParentSystem = iis.GetSystem(_ParentSystemName)
            End If
            Return _ParentSystem
        End Get
    End Property
    Private _ParentSystemName As String
    Public Property Route As String
    Public Property Title As WebElement.DataType.LocalizableString
    Public Property Description As WebElement.DataType.LocalizableString
    Public ReadOnly Property TitleLoc As String
        Get
            Return ItgTools.GetStrForInterfaceLang(Me.Title)
        End Get
    End Property
    Public ReadOnly Property DescriptionLoc As String
        Get
            Return ItgTools.GetStrForInterfaceLang(Me.Description)
        End Get
    End Property
    Public Property Group As String
    ''' <summary>
    ''' For route "news" this gives the absolute "oe/to-oe/" folder followed by "pages/news/". The
    ''' result is Nothing when the parent or its Path is missing. IntegratedPage.Load scans this
    ''' folder.
    ''' </summary>
    Public ReadOnly Property PathImportFolder As String
        Get
            If (ParentSystem Is Nothing) Then Return Nothing
            Dim pathFolderSys As String = ParentSystem.Path
            If (String.IsNullOrEmpty(pathFolderSys)) Then Return Nothing

            Dim pathFolderToOE As String = ItgTools.AbsPath(Tools.Path.CombinePath(pathFolderSys, "oe/to-oe/", "/"c))
            Dim lclPath As String = Tools.Path.CombinePath("pages/", Me.Route + "/", "/"c)

            Return Tools.Path.CombinePath(pathFolderToOE, lclPath, "/"c)
        End Get
    End Property
    Public ReadOnly Property PathImportFile(Optional ByVal variantID As String = "default") As String
        Get
            Dim pathFolder As String = Me.PathImportFolder()
            If (String.IsNullOrEmpty(pathFolder)) Then Return Nothing

            ' "default" maps to "for-oe.php", and any other ID such as "mobile" to
            ' "for-oe.mobile.php".
            If (variantID = "default") Then
                variantID = ""
            Else
                variantID += "."
            End If

            Return Tools.Path.CombinePath(pathFolder, String.Format("for-oe.{0}php", variantID), "/"c)
        End Get
    End Property
    Public ReadOnly Property PathImportFile_Output(Optional ByVal variantID As String = "default") As String
        Get
            Dim pathOrig = Me.PathImportFile(variantID)
            If (String.IsNullOrEmpty(pathOrig)) Then Return Nothing
            ' For example "for-oe.mobile.php" becomes "for-oe.mobile.php.out".
            pathOrig += ".out"

            Return pathOrig
        End Get
    End Property

    Public Sub SetFields(ByVal _group As String, ByVal _title As WebElement.DataType.LocalizableString, ByVal _description As WebElement.DataType.LocalizableString)
        Me.Group = _group
        Me.Title = _title
        Me.Description = _description
    End Sub

    ''' <summary>
    ''' parent must not be Nothing, since its Name is read. Without a node, Group, Title and
    ''' Description stay Nothing.
    ''' </summary>
    Public Sub New(ByVal parent As IntegratedSystem, ByVal pRoute As String, Optional ByVal node As Xml.XmlNode = Nothing)
        Me._ParentSystem = parent
        Me._ParentSystemName = parent.Name
        Me.Route = pRoute

        If (Not node Is Nothing) Then
            SetFields(ItgTools.AttrVal(node, "group"), ItgTools.LocStrFromXmlNode(node, "title"), ItgTools.LocStrFromXmlNode(node, "description"))
        End If
    End Sub

End Class
End Namespace
