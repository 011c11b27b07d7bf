' Shows a links map as a DevExpress tree list with three top-level groups for pages, page
' templates and folders, where each page lists its links as child rows. A rebuild runs from
' CreateUpdateTreeList, from the reload button or from the duplicate-ID toggle. Each rebuild
' creates a new LinksMapConnection in _LinksMapConn, clears the nodes and columns, recreates six
' columns and refills the nodes. Focusing a row shows its Tag in the status bar item. When
' _ShowDoubleID is set, the cell style handler reads the same connection to tint link IDs that
' repeat within a page.
Imports zenleTro.WebElement.LinksManager

Namespace Forms
Friend NotInheritable Class FrmLinksMapViewer
#Region "Properties"
    ''' <summary>
    ''' Replaced on every rebuild, and also read by the NodeCellStyle handler while the duplicate-ID
    ''' highlight is on.
    ''' </summary>
    Private _LinksMapConn As LinksMapConnection
    ''' <summary>
    ''' Flipped by the BBIDoubleID button; while True, repeated link IDs get a PowderBlue back
    ''' colour.
    ''' </summary>
    Private _ShowDoubleID As Boolean
#End Region
#Region "Methods"
    Friend Sub CreateUpdateTreeList()
        UpdateTreeList()
    End Sub
#End Region
#Region "Controls Methods"
    Private Sub UpdateTreeList()
        ' Columns are cleared along with the nodes so that repeated rebuilds do not keep adding
        ' six more columns.
        _LinksMapConn = New LinksMapConnection(False)
        ' Begin/EndUnboundLoad bracket the bulk appends so the tree refreshes once, after all
        ' nodes exist.
        Me.TreeList.BeginUnboundLoad()
        Me.TreeList.Nodes.Clear()
        Me.TreeList.Columns.Clear()
        CreateColumn()
        CreateRootNode()
        Me.TreeList.EndUnboundLoad()
    End Sub
    Private Sub CreateColumn()
        ' The columns are added in the same order as the cell arrays passed to AppendNode, so
        ' position 5 holds a link ID for link rows and a serial for page and folder rows.
        Dim ColPagePath = Me.TreeList.Columns.Add
        Dim ColType = Me.TreeList.Columns.Add
        Dim ColOrder = Me.TreeList.Columns.Add
        Dim ColDisplay = Me.TreeList.Columns.Add
        Dim ColIDElement = Me.TreeList.Columns.Add
        Dim ColIDLink = Me.TreeList.Columns.Add
        ColPagePath.Caption = My.Resources.Text.Control._0220
        ColType.Caption = My.Resources.Text.Control._0221
        ColOrder.Caption = My.Resources.Text.Control._0222
        ColDisplay.Caption = My.Resources.Text.Control._0223
        ColIDElement.Caption = My.Resources.Text.Control._0224
        ColIDLink.Caption = "ID"
        ColPagePath.VisibleIndex = 0
        ColType.VisibleIndex = 1
        ColOrder.VisibleIndex = 2
        ColDisplay.VisibleIndex = 3
        ColIDElement.VisibleIndex = 4
        ColIDLink.VisibleIndex = 5
        ' Only the first column stretches with the control; the other five keep the widths set
        ' below.
        ColPagePath.OptionsColumn.FixedWidth = False
        ColType.OptionsColumn.FixedWidth = True
        ColOrder.OptionsColumn.FixedWidth = True
        ColDisplay.OptionsColumn.FixedWidth = True
        ColIDElement.OptionsColumn.FixedWidth = True
        ColIDLink.OptionsColumn.FixedWidth = True
        ColType.Width = 60
        ColOrder.Width = 100
        ColDisplay.Width = 40
        ColIDElement.Width = 100
        ColIDLink.Width = 150
    End Sub
    Private Sub CreateRootNode()
        ' A Nothing parent makes the three group nodes top-level.
        Dim RootNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim PageNode = Me.TreeList.AppendNode(New String() {My.Resources.Text.Control._0332}, RootNode)
        Dim PageTemplateNode = Me.TreeList.AppendNode(New String() {My.Resources.Text.Control._0334}, RootNode)
        Dim FolderNode = Me.TreeList.AppendNode(New String() {My.Resources.Text.Control._0333}, RootNode)
        PageNode.StateImageIndex = 6
        PageTemplateNode.StateImageIndex = 5
        FolderNode.StateImageIndex = 4
        ' With no map, only the three empty groups are shown, and the expand steps at the end are
        ' skipped.
        If _LinksMapConn.LinksMap Is Nothing Then Exit Sub
        For Each LPage As KeyValuePair(Of String, LinksPage) In _LinksMapConn.LinksMap.LinksPages
            Dim LPageNode As DevExpress.XtraTreeList.Nodes.TreeListNode
            ' A path ending in ".tdat" goes under the template group with text cut at the first
            ' ".tdat", so "home.tdat" shows as "home". Any other path goes under the page group
            ' unchanged.
            If LPage.Value.DataPagePath.EndsWith(".tdat") Then
                LPageNode = Me.TreeList.AppendNode(New String() {LPage.Value.DataPagePath.Substring(0, LPage.Value.DataPagePath.IndexOf(".tdat")), "", "", "", "", LPage.Value.Serial}, PageTemplateNode)
                LPageNode.Expanded = False
                LPageNode.StateImageIndex = 7
            Else
                LPageNode = Me.TreeList.AppendNode(New String() {LPage.Value.DataPagePath, "", "", "", "", LPage.Value.Serial}, PageNode)
                LPageNode.Expanded = False
                LPageNode.StateImageIndex = 1
            End If
            LPageNode.Tag = "Serial : " & LPage.Value.Serial
            For Each CLink As Link In LPage.Value.Links
                Dim ParentLinkNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
                ' The first site path of a link becomes a child row of the page, and later paths
                ' nest under that first row. A link with three paths therefore shows one row with
                ' two children.
                For Each ListSitePath In CLink.GetListSitePath
                    Dim LinkPath As String = ListSitePath.Value
                    Dim LinkNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
                    If ParentLinkNode Is Nothing Then
                        ParentLinkNode = Me.TreeList.AppendNode(New String() {LinkPath, ListSitePath.Key, CLink.GetLinkType(ListSitePath.Key).ToString, CStr(CLink.IsAuto(ListSitePath.Key)), CLink.IDElement, CLink.ID}, LPageNode)
                        LinkNode = ParentLinkNode
                    Else
                        LinkNode = Me.TreeList.AppendNode(New String() {LinkPath, ListSitePath.Key, CLink.GetLinkType(ListSitePath.Key).ToString, CStr(CLink.IsAuto(ListSitePath.Key)), CLink.IDElement, CLink.ID}, ParentLinkNode)
                    End If
                    LinkNode.Tag = "ID : " & CLink.ID
                    ' Icon 8 marks FreeUrl links and is set without checking existence. Otherwise
                    ' icon 0 marks a path that WorkConnection.Exist does not report as existing,
                    ' icon 2 marks an existing AutoPage or CustomPage link, and icon 3 marks any
                    ' other existing link.
                    If CLink.GetLinkType(ListSitePath.Key) = Link.EnuLinkType.FreeUrl Then
                        LinkNode.StateImageIndex = 8
                    ElseIf Tools.Common.GlobalConfiguration.WorkingSystem.WorkConnection.Exist(ListSitePath.Value) <> OESuccess.Yes Then
                        LinkNode.StateImageIndex = 0
                    Else
                        Select Case CLink.GetLinkType(ListSitePath.Key)
                            Case Link.EnuLinkType.AutoPage, Link.EnuLinkType.FreeUrl, Link.EnuLinkType.CustomPage
                                LinkNode.StateImageIndex = 2
                            Case Else
                                LinkNode.StateImageIndex = 3
                        End Select
                    End If
                Next
            Next
        Next
        For Each CFolder As KeyValuePair(Of String, Folder) In _LinksMapConn.LinksMap.Folders
            Dim FolderLink = Me.TreeList.AppendNode(New String() {CFolder.Value.FolderPath, "", "", "", "", CFolder.Value.Serial}, FolderNode)
            FolderLink.Tag = "Serial : " & CFolder.Value.Serial
            FolderLink.StateImageIndex = 4
        Next
        PageNode.Expanded = True
        PageTemplateNode.Expanded = True
        FolderNode.Expanded = True
    End Sub
#End Region
    ''' <summary>
    ''' Page and folder rows carry "Serial : …" and link rows carry "ID : …". The group nodes have
    ''' no Tag, so focusing one clears the caption.
    ''' </summary>
    Private Sub TreeList_FocusedNodeChanged(sender As Object, e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TreeList.FocusedNodeChanged
        If e.Node Is Nothing Then Exit Sub
        If e.Node.Tag Is Nothing Then
            BSIInfos.Caption = ""
        Else
            BSIInfos.Caption = e.Node.Tag.ToString
        End If
    End Sub

    Private Sub BBIReload_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIReload.ItemClick
        UpdateTreeList()
    End Sub

    Private Sub TreeList_NodeCellStyle(sender As Object, e As DevExpress.XtraTreeList.GetCustomNodeCellStyleEventArgs) Handles TreeList.NodeCellStyle
        ' Position 5 holds the link ID, or the serial on page and folder rows.
        If _ShowDoubleID Then
            Dim OrderIndex As Integer = 5
            Dim Val As String = e.Node.GetDisplayText(OrderIndex)
            Dim ColIndex = e.Column.VisibleIndex
            ' Only the cell at visible index 5 with non-empty text is checked.
            If Not (ColIndex <> OrderIndex Or String.IsNullOrEmpty(Val)) Then
                ' Each page is counted on its own, and the count stops at the second match. The
                ' cell is tinted if any single page has two or more links with this ID, so the
                ' same ID on two different pages is not tinted.
                For Each LinkPage As KeyValuePair(Of String, LinksPage) In _LinksMapConn.LinksMap.LinksPages
                    Dim cpt As Integer = 0
                    For Each ClLink As Link In LinkPage.Value.Links
                        If Val = ClLink.ID Then
                            cpt += 1
                            If cpt > 1 Then Exit For
                        End If
                    Next
                    If cpt > 1 Then e.Appearance.BackColor = Color.PowderBlue
                Next

            End If
        End If

    End Sub

    Private Sub BBIDoubleID_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDoubleID.ItemClick
        If _ShowDoubleID Then
            _ShowDoubleID = False
        Else
            _ShowDoubleID = True
        End If
        ' The tree is rebuilt so every cell is repainted under the new highlight setting.
        UpdateTreeList()
    End Sub


End Class
End Namespace
