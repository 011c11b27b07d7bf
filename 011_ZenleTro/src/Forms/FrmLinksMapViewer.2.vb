' Shows a links map as a read-only tree. It loads a fresh LinksMapConnection, rebuilds the columns
' and three top-level groups (pages, templates, folders), and lists each page's links by site
' path, with an icon for link type or whether the target exists. UpdateTreeList is the one rebuild
' path, reached from CreateUpdateTreeList, the reload button and the duplicate-ID toggle.
' _ShowDoubleID links the toggle to the NodeCellStyle handler, which shades ID cells whose value
' occurs more than once among one page's links.
Namespace Forms
Friend NotInheritable Class FrmLinksMapViewer

    ''' <summary>
    ''' Replaced on every rebuild, and read both while filling the tree and by the cell-style
    ''' handler when it checks for duplicates.
    ''' </summary>
    Private _LinksMapConn As WebElement.LinksManager.LinksMapConnection
    ''' <summary>
    ''' Flipped by the BBIDoubleID button; while False the cell-style handler returns at once and no
    ''' cell is shaded.
    ''' </summary>
    Private _ShowDoubleID As Boolean

#Region "New"

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Entry point for code outside the form; it does the same full rebuild as the reload button.
    ''' </summary>
    Friend Sub CreateUpdateTreeList()
        UpdateTreeList()
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' A new connection is made on each call, so a reload shows current data. Nodes and columns are
    ''' cleared inside BeginUnboundLoad/EndUnboundLoad, and columns are made before nodes because
    ''' the value arrays given to AppendNode fill columns by position.
    ''' </summary>
    Private Sub UpdateTreeList()
        Me._LinksMapConn = New WebElement.LinksManager.LinksMapConnection(False)
        Me.TreeList.BeginUnboundLoad()
        Me.TreeList.Nodes.Clear()
        Me.TreeList.Columns.Clear()
        CreateColumn()
        CreateRootNode()
        Me.TreeList.EndUnboundLoad()
    End Sub

    Private Sub CreateColumn()
        ' The order of the Add calls fixes each column's index: 0 path, 1 site key, 2 link type, 3
        ' auto flag, 4 element id, 5 ID or serial. CreateRootNode's arrays and the style handler's
        ' index 5 depend on this order.
        Dim ColTypeName As DevExpress.XtraTreeList.Columns.TreeListColumn = Me.TreeList.Columns.Add
        Dim ColTypeEnu As DevExpress.XtraTreeList.Columns.TreeListColumn = Me.TreeList.Columns.Add
        Dim ColDescription As DevExpress.XtraTreeList.Columns.TreeListColumn = Me.TreeList.Columns.Add
        Dim ColIsAuto As DevExpress.XtraTreeList.Columns.TreeListColumn = Me.TreeList.Columns.Add
        Dim ColIDElement As DevExpress.XtraTreeList.Columns.TreeListColumn = Me.TreeList.Columns.Add
        Dim ColID As DevExpress.XtraTreeList.Columns.TreeListColumn = Me.TreeList.Columns.Add
        ColTypeName.Caption = My.Resources.Text.Control._0220 'data page
        ColTypeEnu.Caption = My.Resources.Text.Control._0221 'link type
        ColDescription.Caption = My.Resources.Text.Control._0222 'link nom
        ColIsAuto.Caption = My.Resources.Text.Control._0223 'is auto
        ColIDElement.Caption = My.Resources.Text.Control._0224 'element id
        ColID.Caption = "Identifiant"
        ColTypeName.VisibleIndex = 0
        ColTypeEnu.VisibleIndex = 1
        ColDescription.VisibleIndex = 2
        ColIsAuto.VisibleIndex = 3
        ColIDElement.VisibleIndex = 4
        ColID.VisibleIndex = 5
        ' Only the first column is left without a fixed width, so it is the one that takes up the
        ' rest of the tree's width.
        ColTypeName.OptionsColumn.FixedWidth = False
        ColTypeEnu.OptionsColumn.FixedWidth = True
        ColDescription.OptionsColumn.FixedWidth = True
        ColIsAuto.OptionsColumn.FixedWidth = True
        ColIDElement.OptionsColumn.FixedWidth = True
        ColID.OptionsColumn.FixedWidth = True
        ColTypeEnu.Width = 60
        ColDescription.Width = 100
        ColIsAuto.Width = 40
        ColIDElement.Width = 100
        ColID.Width = 150
    End Sub

    Private Sub CreateRootNode()
        Dim RootNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing

        ' A Nothing parent makes these three nodes top level. They are added even when there is no
        ' map, so the tree then shows only the empty groups.
        Dim PageNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Me.TreeList.AppendNode(New String() {"Pages"}, RootNode)
        Dim TemplateNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Me.TreeList.AppendNode(New String() {"Templates"}, RootNode)
        Dim FolderNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Me.TreeList.AppendNode(New String() {"Dossiers"}, RootNode)

        PageNode.StateImageIndex = 6
        TemplateNode.StateImageIndex = 5
        FolderNode.StateImageIndex = 4

        If Me._LinksMapConn.LinksMap Is Nothing = True Then Exit Sub

        For Each DicoItem As KeyValuePair(Of String, WebElement.LinksManager.LinksPage) In Me._LinksMapConn.LinksMap.LinksPages
            Dim PageNodeSub As DevExpress.XtraTreeList.Nodes.TreeListNode
            ' A data page path ending in ".tdat" goes under Templates with the text cut at the
            ' first ".tdat", so "home.tdat" is shown as "home". Other paths go under Pages
            ' unchanged.
            If DicoItem.Value.DataPagePath.EndsWith(".tdat") = True Then
                PageNodeSub = Me.TreeList.AppendNode(New String() {DicoItem.Value.DataPagePath.Substring(0, DicoItem.Value.DataPagePath.IndexOf(".tdat")), "", "", "", "", DicoItem.Value.Serial}, TemplateNode)
                PageNodeSub.Expanded = False
                PageNodeSub.StateImageIndex = 7
            Else
                PageNodeSub = Me.TreeList.AppendNode(New String() {DicoItem.Value.DataPagePath, "", "", "", "", DicoItem.Value.Serial}, PageNode)
                PageNodeSub.Expanded = False
                PageNodeSub.StateImageIndex = 1
            End If
            ' The Tag text is what the status item shows when this node gets focus.
            PageNodeSub.Tag = "Serial : " & DicoItem.Value.Serial
            For Each Link As WebElement.LinksManager.Link In DicoItem.Value.Links
                Dim LinkNodeSub As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
                ' For each link, the first site path entry becomes the link node under the page,
                ' and later entries become its children. A link with three site paths therefore
                ' shows one node with two child nodes.
                For Each ListSite As KeyValuePair(Of String, String) In Link.GetListSitePath
                    Dim Path As String = ListSite.Value
                    Dim ListSiteNodeSub As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
                    If LinkNodeSub Is Nothing = True Then
                        LinkNodeSub = Me.TreeList.AppendNode(New String() {Path, ListSite.Key, Link.GetLinkType(ListSite.Key).ToString, Link.IsAuto(ListSite.Key), Link.IDElement, Link.ID}, PageNodeSub)
                        ListSiteNodeSub = LinkNodeSub
                    Else
                        ListSiteNodeSub = Me.TreeList.AppendNode(New String() {Path, ListSite.Key, Link.GetLinkType(ListSite.Key).ToString, Link.IsAuto(ListSite.Key), Link.IDElement, Link.ID}, LinkNodeSub)
                    End If
                    ListSiteNodeSub.Tag = "ID : " & Link.ID

                    'icon ListSiteNodeSub
                    If Link.GetLinkType(ListSite.Key) = WebElement.LinksManager.Link.EnuLinkType.FreeUrl Then
                        ListSiteNodeSub.StateImageIndex = 8
                    ElseIf Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(ListSite.Value) <> OESuccess.Yes Then
                        ListSiteNodeSub.StateImageIndex = 0
                    Else
                        ' Reached only when the target exists. The listed link types get icon 2
                        ' and every other type gets icon 3.
                        Select Case Link.GetLinkType(ListSite.Key)
                            Case WebElement.LinksManager.Link.EnuLinkType.AutoPage, _
                                WebElement.LinksManager.Link.EnuLinkType.FreeUrl, _
                                WebElement.LinksManager.Link.EnuLinkType.CustomPage
                                ListSiteNodeSub.StateImageIndex = 2
                            Case Else
                                ListSiteNodeSub.StateImageIndex = 3
                        End Select
                    End If
                Next
            Next
        Next

        ' Folders are listed flat under the folder group, with no child nodes.
        For Each DictItem As KeyValuePair(Of String, WebElement.LinksManager.Folder) In Me._LinksMapConn.LinksMap.Folders
            Dim FolderNodeSub As DevExpress.XtraTreeList.Nodes.TreeListNode = Me.TreeList.AppendNode(New String() {DictItem.Value.FolderPath, "", "", "", "", DictItem.Value.Serial}, FolderNode)
            FolderNodeSub.Tag = "Serial : " & DictItem.Value.Serial
            FolderNodeSub.StateImageIndex = 4
        Next

        ' The groups are expanded after all their children are added, while each page and template
        ' node stays collapsed.
        PageNode.Expanded = True
        TemplateNode.Expanded = True
        FolderNode.Expanded = True
    End Sub

    Private Sub TreeList_FocusedNodeChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TreeList.FocusedNodeChanged
        ' e.Node is Nothing when no node has focus; the caption then keeps its previous text.
        If e.Node Is Nothing = True Then Exit Sub
        If e.Node.Tag Is Nothing = False Then
            Me.BSIInfos.Caption = e.Node.Tag.ToString
        Else
            Me.BSIInfos.Caption = ""
        End If
    End Sub

    Private Sub BBIReload_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIReload.ItemClick
        UpdateTreeList()
    End Sub

    Private Sub TreeList_NodeCellStyle(ByVal sender As System.Object, ByVal e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles TreeList.NodeCellStyle
        If Me._ShowDoubleID = False Then Exit Sub
        ' Index 5 matches the VisibleIndex given to the ID column in CreateColumn.
        Dim ColVwIdx As Integer = 5
        Dim ID As String = e.Node.GetDisplayText(ColVwIdx)
        ' Every non-empty cell in that column is checked. On page and template rows that cell
        ' holds the serial, which is compared against link IDs in the same way.
        If e.Column.VisibleIndex <> ColVwIdx Or String.IsNullOrEmpty(ID) = True Then Exit Sub
        ' Counting restarts for each page, and the inner loop stops at the second match. An ID
        ' found once in each of two pages is not shaded, while one found twice in a single page
        ' is.
        For Each DicoItem As KeyValuePair(Of String, WebElement.LinksManager.LinksPage) In Me._LinksMapConn.LinksMap.LinksPages
            Dim num As Integer = 0
            For Each Link As WebElement.LinksManager.Link In DicoItem.Value.Links
                If ID = Link.ID Then
                    num += 1
                    If num > 1 Then
                        Exit For
                    End If
                End If
            Next
            If num > 1 Then
                e.Appearance.BackColor = Drawing.Color.PowderBlue
            End If
        Next
    End Sub

    ''' <summary>
    ''' Flips the flag, then rebuilds the tree so that every cell is styled again with or without
    ''' shading.
    ''' </summary>
    Private Sub BBIDoubleID_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDoubleID.ItemClick
        If Me._ShowDoubleID = True Then
            Me._ShowDoubleID = False
        Else
            Me._ShowDoubleID = True
        End If
        UpdateTreeList()
    End Sub

#End Region


End Class
End Namespace
