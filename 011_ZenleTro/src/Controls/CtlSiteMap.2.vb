' Builds the site-structure tree from the working system's file map and rebuilds it on demand.
' Refresh checks the configuration, syncs templates, fetches the map and saves which nodes were
' expanded. It then clears the tree and hands the map to CreateTreeView. CreateTreeView adds the
' root, fixed service nodes, folders, files and an optional virtual sitemap node inside one
' unbound-load batch. It also resets the error, invalid-name and page-score state that other
' members read afterwards.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraLayout
Imports zenleTro.Dialogs
Imports zenleTro.Modules
Imports zenleTro.Tools
Imports zenleTro.WebSite

Namespace Controls
Partial Friend NotInheritable Class CtlSiteMap
    Inherits OEXtraUserControl

    ''' <summary>
    ''' Gives other code access to the designer's component container.
    ''' </summary>
    Friend Function CtlComponents() As System.ComponentModel.IContainer
        Return components
    End Function


    Public Property SelectedNode() As DevExpress.XtraTreeList.Nodes.TreeListNode
        Get
            Return _selectedNode
        End Get
        Set(value As DevExpress.XtraTreeList.Nodes.TreeListNode)
            ' The type node is computed from the incoming node before the node is stored, so the
            ' two fields always change together.
            _selectedTypeNode = GetTypeNode(value)
            _selectedNode = value
        End Set
    End Property

#Region "Properties"
    Friend ReadOnly Property TemplateNode() As DevExpress.XtraTreeList.Nodes.TreeListNode
        Get
            Return _TemplateNode
        End Get
    End Property

    ''' <summary>
    ''' The getter creates the dictionary lazily. Callers never receive Nothing, even after the
    ''' property is set to Nothing; the next read makes a new empty dictionary.
    ''' </summary>
    Private Property PageScores As Dictionary(Of String, Integer)
        Get
            If _PageScores Is Nothing Then
                _PageScores = New Dictionary(Of String, Integer)
            End If
            Return _PageScores
        End Get
        Set(value As Dictionary(Of String, Integer))
            _PageScores = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as True, but CreateTreeView overwrites it from configuration before each build.
    ''' </summary>
    Friend Property PageScoresVisible As Boolean = True

#End Region

    Public Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
    End Sub

    Friend Sub Clear()
        TreeListSiteMap.ClearNodes()
    End Sub

    ''' <summary>
    ''' Returns False and leaves the tree untouched when the configuration or working system is
    ''' missing. It also returns False, after showing a user error, when template sync fails or no
    ''' site map is returned.
    ''' </summary>
    Public Function Refresh() As Boolean
        If Tools.Common.GlobalConfiguration Is Nothing OrElse Tools.Common.GlobalConfiguration.WorkingSystem Is Nothing Then Return False
        Dim w = Tools.Common.GlobalConfiguration.WorkingSystem
        'Charge template
        Dim sMap As SiteMap.FilesMap
        Dim LinkMap As WebElement.LinksManager.LinksMap = Nothing

        If Not w.SyncroTemplate(LinkMap) Then
            OError.ShowUserError("01 2 0 30", "", "", "")
            Return False
        End If
        sMap = Tools.Common.GlobalConfiguration.WorkingSystem.GetSiteMaps()

        If sMap Is Nothing Then
            OError.ShowUserError("00 0 0 02", "", "", "")
            Return False
        End If
        'search last expanded nodes ;
        Dim scoreVisibility = PageScoresVisible

        TreeListSiteMap.Columns.ColumnByName("Score").Visible = scoreVisibility

        ' The expanded-node list is saved under the local root path before ClearNodes discards it.
        ' CreateTreeView reads it back with ListExpandNode to restore expansion. The list comes
        ' from the main form's site-map control.
        Tools.Common.ApplicationConfig.AddExpandNodeList(Tools.Common.GlobalConfiguration.LocalRootPath, BaseForm.CurrentFrmMain.CtldXSiteMap.listOfExpandNode())

        TreeListSiteMap.ClearNodes()
        Dim result As Boolean = CreateTreeView(sMap)
        ' Runs after the rebuild because CreateTreeView resets the invalid-character flag and the
        ' names list it reports from.
        NotifyAboutInvalidChars()
        Return result
    End Function

    Private Sub TreeViewEmpty()
    End Sub

    ''' <summary>
    ''' Returns False only when the map is Nothing. Otherwise it returns True, even when serial
    ''' errors are reported. It throws FatalProject when the current user lacks view rights on the
    ''' root.
    ''' </summary>
    Friend Function CreateTreeView(rootMap As SiteMap.FilesMap) As Boolean
        Frm.Wait.SetText2(My.Resources.Text.Wait._0169, True)
        ' The page count is reset here, before any nodes are added.
        Tools.Common.GlobalConfiguration.PageCount = 0
        '-------------------------
        'Importe le schéma chargé
        '-------------------------
        _InvalidCharsInStructure = False
        _InvalidNamesList.Clear()

        If rootMap Is Nothing Then
            OError.ShowUserError("01 2 0 00", "", "", "")
            TreeViewEmpty()
            Return False
        End If

        'search last expanded nodes ;
        Dim sList As List(Of String) = Tools.Common.ApplicationConfig.ListExpandNode(Tools.Common.GlobalConfiguration.LocalRootPath)

        '----------------------------
        'Initialisation de l'arboresence
        '----------------------------


        _ErreurSerial.Clear()
        ' Configuration must be read before the Score column's visibility is set from it on the
        ' next line.
        PageScoresVisible_TakeFromConfig()

        TreeListSiteMap.Columns.ColumnByName("Score").Visible = PageScoresVisible
        PageScores.Clear()
        ' Node additions are batched until the EndUnboundLoad call at the end of this method.
        TreeListSiteMap.BeginUnboundLoad()

        'Ajout des balises
        Dim Rootnode As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' FillNode supplies the column values. A Nothing parent makes this the top-level node,
        ' which later becomes Nodes(0).
        Rootnode = TreeListSiteMap.AppendNode(FillNode(rootMap), CType(Nothing, DevExpress.XtraTreeList.Nodes.TreeListNode))

        If rootMap.LockInfo.IsLock Then
            Rootnode.ImageIndex = -1
            Rootnode.SelectImageIndex = -1

        Else
            Rootnode.ImageIndex = -1
            Rootnode.SelectImageIndex = -1

        End If

        GetStateImageIndex(rootMap.FileType, rootMap.Serial, Rootnode)

        If Not Tools.Common.GlobalConfiguration.CurrentUser.GetRight(Rootnode, Users.Right.SiteMap_View) Then
            OEMsgBox(My.Resources.Text.MsgBox._0147, MsgBoxType.Critique, "")
            Throw New OException.FatalProject
        End If

        ' Every node row holds 11 values. Index 9 carries the node-type tag, such as _TN_garbage,
        ' and index 10 an extra key. ImageIndex -1 hides the main image, so the icon comes from
        ' the state image named in SkinsImages16.
        Dim FNode As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeListSiteMap.AppendNode(New String() {My.Resources.Text.Control._0016, "", "", "", "", "", "", "", "", _TN_garbage, ""}, Rootnode)
        FNode.ImageIndex = -1
        FNode.SelectImageIndex = -1
        FNode.StateImageIndex = SkinsImages16.IndexByName("garbage.png")
        Dim Mnode As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeListSiteMap.AppendNode(New String() {My.Resources.Text.Control._0015, "", "", "", "", "", "", "", "", _TN_MediaLibrary, ""}, Rootnode)
        Mnode.ImageIndex = -1
        Mnode.SelectImageIndex = -1
        Mnode.StateImageIndex = SkinsImages16.IndexByName("chest.png")
        ' The database node and its connection child are added only when DBEngine is enabled.
        If ApplicationConfig.DBEngine Then
            Dim DBNode As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeListSiteMap.AppendNode(New String() {My.Resources.Text.Control._0368, "", "", "", "", "", "", "", "", _TN_DB, ""}, Rootnode)
            DBNode.ImageIndex = -1
            DBNode.SelectImageIndex = -1
            DBNode.StateImageIndex = SkinsImages16.IndexByName("data_shared.png")
            Dim Dbconnnode As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeListSiteMap.AppendNode(New String() {My.Resources.Text.Control._0369, "", "", "", "", "", "", "", "", _TN_DB_Conn, ""}, DBNode)
            Dbconnnode.ImageIndex = -1
            Dbconnnode.SelectImageIndex = -1
            Dbconnnode.StateImageIndex = SkinsImages16.IndexByName("data_network.png")
        End If
        Dim node = TreeListSiteMap.AppendNode(New String() {My.Resources.Text.Control._0041, "", "", "", "", "", "", "", "", _TN_TemplateFolder, "TEMPLATES"}, Rootnode)
        node.ImageIndex = -1
        node.SelectImageIndex = -1
        node.StateImageIndex = SkinsImages16.IndexByName("elements_hierarchy.png")
        ' The templates node's Id is kept so the variables node can be moved to that index after
        ' loading.
        Dim nodeId As Integer = node.Id
        _TemplateNode = node

        ' A folder named exactly "Templates" is filled under the templates node. Every other
        ' folder becomes a child of the root. When the user lacks view rights on such a folder, it
        ' is hidden and its children are never added.
        For ii As Integer = 0 To rootMap.CollFolder.Count - 1

            'tri selon template ou autre
            If rootMap.CollFolder(ii).FileName = "Templates" Then
                AddChildrenTemplateSiteMap(node, rootMap.CollFolder(ii), TreeListSiteMap)
                ' Template expansion is keyed by the resource text; other folders are keyed by
                ' FilePath.
                node.Expanded = sList.Contains(My.Resources.Text.Control._0041)
            Else
                Dim oNode As DevExpress.XtraTreeList.Nodes.TreeListNode
                oNode = TreeListSiteMap.AppendNode(FillNode(rootMap.CollFolder(ii)), Rootnode)
                'define lock state ;
                GetLockedImageIndex(rootMap.CollFolder(ii).LockInfo.IsLock, rootMap.CollFolder(ii).LockInfo.LockerLogin, oNode)
                GetStateImageIndex(rootMap.CollFolder(ii).FileType, rootMap.CollFolder(ii).Serial, oNode)

                If Not Tools.Common.GlobalConfiguration.CurrentUser.GetRight(oNode, Users.Right.SiteMap_View) Then
                    oNode.Visible = False
                Else
                    AddChildrenSiteMap(oNode, rootMap.CollFolder(ii), TreeListSiteMap, sList)
                    oNode.Expanded = sList.Contains(rootMap.CollFolder(ii).FilePath)
                End If
            End If
        Next

        'construction du noeud SiteMap
        Dim sitemappath As String = Path.GetStructurePath(Enu.StructureType.SiteMap, "", "")

        For ii As Integer = 0 To rootMap.CollFile.Count - 1
            Dim SubNode As DevExpress.XtraTreeList.Nodes.TreeListNode
            Dim subNodeInfo As String()
            ' The site-map file keeps its FillNode values except index 9, which is forced to
            ' _TN_sitemap.
            If rootMap.CollFile(ii).FilePath.Equals(sitemappath) Then
                subNodeInfo = FillNode(rootMap.CollFile(ii))
                subNodeInfo(9) = _TN_sitemap
                SubNode = TreeListSiteMap.AppendNode(subNodeInfo, Rootnode)
            Else
                ' Skips .tdat files and .ico files already linked as the favicon. For example, an
                ' .ico file with no favicon link still gets a node. The extension comparison is
                ' exact, so ".ICO" does not match.
                If ((rootMap.CollFile(ii).Extension.Equals(".ico")) AndAlso (Tools.Common.GlobalConfiguration.FavIcon.LinkExist(rootMap.CollFile(ii).FilePath))) OrElse rootMap.CollFile(ii).Extension = ".tdat" Then Continue For
                SubNode = TreeListSiteMap.AppendNode(FillNode(rootMap.CollFile(ii)), Rootnode)
            End If
            GetLockedImageIndex(rootMap.CollFile(ii).LockInfo.IsLock, rootMap.CollFile(ii).LockInfo.LockerLogin, SubNode)
            GetStateImageIndex(rootMap.CollFile(ii).FileType, rootMap.CollFile(ii).Serial, SubNode)

            ' Files are always appended and then hidden when the user lacks view rights, unlike
            ' folders, whose children are skipped.
            SubNode.Visible = Tools.Common.GlobalConfiguration.CurrentUser.GetRight(SubNode, Users.Right.SiteMap_View)
        Next

        'noeud sitemap "virtuel"
        If ExpertSiteConfig.SiteMapGenerateAuto Then
            Dim sitemapNode As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeListSiteMap.AppendNode(New String() {"Sitemap", ".xml", "", "", "", "", "", "", "Xml", _TN_sitemap, ""}, Rootnode)
            sitemapNode.ImageIndex = -1
            sitemapNode.SelectImageIndex = -1
            sitemapNode.StateImageIndex = SkinsImages16.IndexByName("document_tag.png")
        End If

        Frm.Wait.SetText2(My.Resources.Text.Wait._0169, True)
        'gestion des variables de templations
        Dim varNode As DevExpress.XtraTreeList.Nodes.TreeListNode = GetNodeByPath(My.Resources.Text.Control._0087 & ".dat")
        If varNode IsNot Nothing Then
            TreeListSiteMap.SetNodeIndex(varNode, nodeId)
        End If

        ' Nodes(0) is the root appended at the start of the build.
        TreeListSiteMap.Nodes(0).Expanded = True
        TreeListSiteMap.EndUnboundLoad()
        ' The upload right is evaluated once on the root node and cached on the current user.
        Tools.Common.GlobalConfiguration.CurrentUser.SiteUploadRight = Tools.Common.GlobalConfiguration.CurrentUser.GetRight(Rootnode, Users.Right.UploadFile)

        _FirstLoad = False

        ' Serial errors collected during the build are shown only when there are any and the work
        ' type is not solo; the method returns True in both cases.
        If _ErreurSerial.Count = 0 OrElse GlobalConfiguration.WorkType = WebSite.Config.WorkType.SoloWork Then Return True
        OError.ShowUserError("01 5 4 01", "", "", "")

        Return True
    End Function

#Region "NewDef"

#End Region

End Class
End Namespace
