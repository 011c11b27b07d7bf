' Shows a page's element hierarchy as a DevExpress TreeList bound to a flat DataTable of
' ID/ParentID rows. The table is built recursively from the page's XBody element: each element
' gets a row, then a style-zone parent row with its zones and state rows, then one row per
' template zone holding that zone's child elements. After binding, a dictionary maps element IDs
' to tree nodes, and most later operations find nodes through it. User actions in the tree
' (selection, rename, drag-drop, delete, up/down) go to the page editor through RunEditor.
' Editor-side changes come back through the RunElementMap overloads, and the _RunUpdate and
' _SelectionUpdate flags keep the two directions from re-triggering each other.
Imports DevExpress.XtraBars
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports zenleTro.Modules
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebSite.SiteMap

Namespace Controls
    ''' <summary>
    ''' Owns one page editor's tree. Refresh rebuilds the row table, the node cache and the two
    ''' root-node fields together, so node lookups are only meaningful after a Refresh has run with
    ''' an editor attached.
    ''' </summary>
    Friend NotInheritable Class CtlElementMap
#Region "Declaration"
        ''' <summary>
        ''' Node kinds stored as Int32 in the TLCol_NodesType column and cast back by Get_NodeType.
        ''' None (-1) marks the deleted-nodes row and any node whose type cell cannot be read.
        ''' Hidden (10) marks a template zone keyed "hidden", whose elements cannot be dragged or
        ''' dropped onto.
        ''' </summary>
        Private Enum EnuNodesType
            ElementXbody = 0
            TemplateZone = 1
            ElementTemplate = 2
            Element = 3
            ParentStyleZone = 4
            StyleZoneNormal = 5
            StyleZoneAdvanced = 6
            StateZone = 7
            Hidden = 10
            None = -1
        End Enum

        ''' <summary>
        ''' Actions shared by both directions, but each dispatcher handles only some of them:
        ''' RunEditor acts on UpdateTemplate, Delete and Selection, and the RunElementMap overloads
        ''' on UpdateZindex, UpdateTemplate, Add, Delete, Rename and Selection.
        ''' </summary>
        Friend Enum EnuElementMapAction As Short
            Add
            Delete
            Rename
            UpdateZindex
            UpdateTemplate
            Selection
            MoveUp
            MoveDown
        End Enum

        ''' <summary>
        ''' Row key and parent-key columns. They hold row numbers generated while the table is
        ''' filled, not element IDs; element IDs, zone keys and state numbers go in TLCol_ID
        ''' instead.
        ''' </summary>
        Private Const STR_ID As String = "ID"
        Private Const STR_ParentID As String = "ParentID"

        ''' <summary>
        ''' TLCol_ID means different things per row type: an element's ID, a template zone key, a
        ''' style zone name, or a state number "0" to "3". Recursiv_GetNodeBy_uniqueID and
        ''' UpdateElementData search this one column for all of them.
        ''' </summary>
        Private Const STR_TLCol_Name As String = "TLCol_Name"
        Private Const STR_TLCol_ID As String = "TLCol_ID"
        Private Const STR_TLCol_Type As String = "TLCol_Type"
        Private Const STR_TLCol_NodeType As String = "TLCol_NodesType"
        ''' <summary>
        ''' Sort key used when the table is rebound, so sibling elements appear in z-index order.
        ''' Non-absolute elements and all structural rows carry 0.
        ''' </summary>
        Private Const STR_TLCol_Zindex As String = "TLCol_Zindex"
        Private Const STR_TLCol_Element As String = "TLCol_Element"
        Private Const STR_IsVisible As String = "Visibility"
        Private Const STR_IsDisplay As String = "Display"
        Private Const STR_TLCol_Icone As String = "TLCol_Icone"

        ''' <summary>
        ''' Cache key for the XBody node. It is also stripped from template zone IDs before they are
        ''' sent to the page on a drag-drop move.
        ''' </summary>
        Private Const Const_XBody As String = "XBody"
        ''' <summary>
        ''' When the editor selects XBody, these two template zones are the only ones the tree
        ''' narrows the selection to.
        ''' </summary>
        Private Const Const_XBodyContent As String = "XBodyContent"
        Private Const Const_XBodyFooter As String = "XBodyFooter"

        Private _FrmPageEdit As Forms.FrmPageEdit
        Private _selectedNode As TreeListNode
        ''' <summary>
        ''' ID of the element last sent to the editor, or set by the editor. Select_a_NodeToEditor
        ''' compares against it so that clicking a template zone or style-zone parent of the same
        ''' element does not resend the selection.
        ''' </summary>
        Private _selectedElementID As String
        Private _selectedTypeNode As EnuNodesType
        Private _selectedPagex As WebElement.Page

        ''' <summary>
        ''' Highest row number used so far. RunElementMap_Add continues numbering from it so that
        ''' rows added later never collide with existing keys.
        ''' </summary>
        Private _lastID As Integer
        Private _DisplayExpertZone As Boolean 'Indique si l'on affiche ou pas les infos pour expert
        ''' <summary>
        ''' True while RunEditor is pushing a change to the page editor. The ElementMap overload of
        ''' RunElementMap ignores calls during that time, so the editor's echo of the same change
        ''' does not alter the tree twice.
        ''' </summary>
        Private _RunUpdate As Boolean
        ''' <summary>
        ''' True while the selection or focus is being changed by code. The FocusedNodeChanged and
        ''' SelectionChanged handlers then do nothing, which avoids loops between the tree and the
        ''' editor.
        ''' </summary>
        Private _SelectionUpdate As Boolean
        Private _CacheNodeElementID As Dictionary(Of String, TreeListNode)
        Private _ElementTable As DataTable
        Private _IconContener As Integer
        Private _IconElem As Integer
        Private _IconEvent As Integer
        Private _IconStylesZone As Integer
        Private _IconStylesZones As Integer

        ''' <summary>
        ''' Name captured when the in-place editor opens.
        ''' </summary>
        Private _oldName As String
        Private _Editing As Boolean
        ''' <summary>
        ''' Time of the last click-like event on an element node. ShowingEditor uses it to tell a
        ''' slow second click (rename) from a double click.
        ''' </summary>
        Private _EditorTime As Date = Now

        ''' <summary>
        ''' Set by the rename button so the next ShowingEditor opens the editor without the
        ''' click-timing check; cleared once the editor opens or when several nodes are selected.
        ''' </summary>
        Private _ForceEditor As Object

        ''' <summary>
        ''' Second root of the tree; every page element sits below it.
        ''' </summary>
        Private _Node_Xbody As TreeListNode
        ''' <summary>
        ''' First root of the tree, kept hidden. Deleted element nodes are moved under it instead of
        ''' being removed from the table.
        ''' </summary>
        Private _DeleteNode As TreeListNode

        ''' <summary>
        ''' Empties and disposes the bound table before the tree is disposed, then drops every
        ''' reference the control holds to the page editor, nodes and table.
        ''' </summary>
        Private Sub CtlElementMap_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
            If TL_ElementMap IsNot Nothing Then
                If TL_ElementMap.DataSource IsNot Nothing Then
                    CType(TL_ElementMap.DataSource, DataTable).Clear()
                    CType(TL_ElementMap.DataSource, DataTable).Dispose()
                End If
                TL_ElementMap.ClearNodes()
                TL_ElementMap.Dispose()
            End If
            If _CacheNodeElementID IsNot Nothing Then _CacheNodeElementID.Clear()
            If _ElementTable IsNot Nothing Then _ElementTable.Dispose()

            _FrmPageEdit = Nothing
            _selectedNode = Nothing
            _selectedElementID = Nothing
            _selectedTypeNode = EnuNodesType.ElementXbody
            _selectedPagex = Nothing
            _lastID = Nothing
            _DisplayExpertZone = Nothing
            _RunUpdate = Nothing
            _SelectionUpdate = Nothing
            _CacheNodeElementID = Nothing
            _ElementTable = Nothing
        End Sub

        ''' <summary>
        ''' True only from the moment ShowingEditor lets the in-place editor open until the next
        ''' CellValueChanged, SelectionChanged or rename callback clears it. DeleteElement refuses
        ''' to run while it is set.
        ''' </summary>
        Private Property Editing() As Boolean
            Get
                Return _Editing
            End Get
            Set(ByVal value As Boolean)
                _Editing = value
            End Set
        End Property

        ''' <summary>
        ''' Created on first use, so GetNodeElementByID simply returns Nothing before the first fill
        ''' instead of failing on a missing dictionary.
        ''' </summary>
        Private ReadOnly Property CacheNodeElementID() As Dictionary(Of String, TreeListNode)
            Get
                If _CacheNodeElementID Is Nothing Then _CacheNodeElementID = New Dictionary(Of String, TreeListNode)
                Return _CacheNodeElementID
            End Get
        End Property

        ''' <summary>
        ''' Besides storing the node, the setter recomputes the node type and the toolbar state.
        ''' Delete and Rename are enabled only for element and element-template nodes. Up and Down
        ''' are enabled together only when CanBeMovedUpDown accepts the node, meaning it is
        ''' relative-positioned and no more than one node is selected. They stay visible for any
        ''' node and are hidden only when the selection is Nothing.
        ''' </summary>
        Public Property SelectedNode() As TreeListNode
            Get
                Return _selectedNode
            End Get
            Set(ByVal value As TreeListNode)
                _selectedNode = value
                If value Is Nothing Then
                    _selectedTypeNode = EnuNodesType.None
                    _selectedElementID = String.Empty
                    BBI_delete.Enabled = False
                    BBI_Rename.Enabled = False

                    BBI_Up.Enabled = False
                    BBI_Up.Visibility = BarItemVisibility.Never
                    BBI_Down.Enabled = False
                    BBI_Down.Visibility = BarItemVisibility.Never
                Else
                    Dim stateUpDown As Boolean = False
                    _selectedTypeNode = Get_NodeType(value)
                    If _selectedTypeNode = EnuNodesType.Element OrElse _selectedTypeNode = EnuNodesType.ElementTemplate Then
                        BBI_delete.Enabled = True
                        BBI_Rename.Enabled = True
                        ' Both directions share one flag; an element already at the first or last
                        ' line is stopped later, in BBI_UpDown_ItemClick.
                        stateUpDown = CanBeMovedUpDown(value) IsNot Nothing
                    Else
                        stateUpDown = False
                        BBI_delete.Enabled = False
                        BBI_Rename.Enabled = False
                    End If
                    BBI_Up.Enabled = stateUpDown
                    BBI_Up.Visibility = BarItemVisibility.Always
                    BBI_Down.Enabled = stateUpDown
                    BBI_Down.Visibility = BarItemVisibility.Always
                End If
            End Set
        End Property

        Private ReadOnly Property SelectedTypeNode() As EnuNodesType
            Get
                Return _selectedTypeNode
            End Get
        End Property

        ''' <summary>
        ''' Binds the control to the given editor and sets up column visibility and the fixed icon
        ''' indices. No tree is built until Refresh is called.
        ''' </summary>
        Public Sub New(ByVal frmPageEdit As Forms.FrmPageEdit)
            InitializeComponent()
            Me.Dock = DockStyle.Fill

            _FrmPageEdit = frmPageEdit
            _DisplayExpertZone = False

            _Node_Xbody = Nothing
            _DeleteNode = Nothing

            ' The z-index column is shown only when Tools.Common.ModeProd is true.
            TLCol_Zindex.Visible = Tools.Common.ModeProd
            IniBaseIcon()
        End Sub

        ''' <summary>
        ''' Parameterless constructor: takes the current page editor from BaseForm when one exists.
        ''' Only when none exists are the z-index column visibility and icon indices set here.
        ''' </summary>
        Public Sub New()
            InitializeComponent()
            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                _FrmPageEdit = BaseForm.CurrentFrmPageEdit
            Else
                TLCol_Zindex.Visible = Tools.Common.ModeProd
                IniBaseIcon()
            End If
        End Sub

        ''' <summary>
        ''' Looks up the fixed icons by file name in SkinsImages16 once, so rows can store plain
        ''' image indices in the TLCol_Icone column.
        ''' </summary>
        Private Sub IniBaseIcon()
            _IconContener = SkinsImages16.IndexByName("box_open.png")
            _IconElem = SkinsImages16.IndexByName("piece.png")
            _IconEvent = SkinsImages16.IndexByName("flash.png")
            _IconStylesZone = SkinsImages16.IndexByName("document_selection.png")
            _IconStylesZones = SkinsImages16.IndexByName("pens.png")
        End Sub

        Private Function GetElemIconIndex(ByVal name As String, ByVal icon As Bitmap) As Integer
            ' An element type's toolbox icon is added once under its unique name and reused after
            ' that. The map keeps a copy: the element disposes its own icon with itself.
            Dim index As Integer = SkinsImages16.IndexByName(name)
            ' A negative index means no image is registered under that name yet. The lookup is
            ' repeated after AddImage so the returned index is whatever the collection assigned.
            If index < 0 Then
                SkinsImages16.AddImage(If(icon Is Nothing, Nothing, icon.Clone()), name)
                Return SkinsImages16.IndexByName(name)
            Else
                Return index
            End If
        End Function
#End Region

        ''' <summary>
        ''' Rebuilds everything from the current page: the table first, then the binding and node
        ''' cache, then the expert-zone visibility. Freshly bound nodes are all visible, so advanced
        ''' style zones would show without that last step. Exits quietly when no editor is attached.
        ''' </summary>
        Public Sub Refresh()
            If _FrmPageEdit Is Nothing Then Exit Sub
            CreateElementDataTable()

            FillTreeViewElement()

            TL_ElementMap.BeginUpdate()
            DisplayExpertNode(_DisplayExpertZone, _Node_Xbody)
            TL_ElementMap.EndUpdate()
            TLCol_Zindex.Visible = Tools.Common.ModeProd
        End Sub

        ''' <summary>
        ''' Remplis le Treeview avec la structure du HTML
        ''' </summary>
        ''' <remarks></remarks>
        Public Function FillTreeViewElement() As Boolean
            ' Old nodes are cleared before rebinding so that the node cache, rebuilt below, never
            ' points at nodes from the previous table.
            If TL_ElementMap.Nodes.Count <> 0 Then
                TL_ElementMap.ClearNodes()
            End If

            'DataView 
            Dim dataView As DataView = _ElementTable.DefaultView

            TL_ElementMap.BeginUnboundLoad()
            ' The icon column is named as the image-index source so each row shows the icon index
            ' stored by the fill methods.
            TL_ElementMap.ImageIndexFieldName = STR_TLCol_Icone
            'Tri l'état des index
            dataView.Sort = STR_TLCol_Zindex
            ' ToTable copies the sorted view into a new table, which replaces _ElementTable. From
            ' here on, UpdateElementData and RunElementMap_Add write to the table the tree is
            ' actually bound to. For example, three absolute siblings with z-index 3, 1 and 2 are
            ' listed as 1, 2, 3.
            _ElementTable = dataView.ToTable
            TL_ElementMap.DataSource = _ElementTable
            TL_ElementMap.EndUnboundLoad()

            ' Must follow EndUnboundLoad: only then do the nodes exist. The cache reads the first
            ' root as the delete node and the second as XBody.
            FillCacheNodeElement() 'Ne doit pas être lancé en début/milieu de fonction

            ' Hiding the delete node makes nodes moved there by RunElementMap_Delete disappear
            ' from view while their rows stay in the table.
            _DeleteNode.Visible = False
            _Node_Xbody.Expanded = True

            ' Every rebuild leaves XBody as the selected node, which resets the toolbar buttons
            ' accordingly.
            SelectedNode = _Node_Xbody
        End Function

        ''' <summary>
        ''' Replaces the whole dictionary. Nodes that RunElementMap_Delete moved under the delete
        ''' node are therefore no longer found once the cache is rebuilt.
        ''' </summary>
        Private Sub FillCacheNodeElement()
            _CacheNodeElementID = New Dictionary(Of String, TreeListNode)
            _DeleteNode = TL_ElementMap.Nodes(0)
            _Node_Xbody = TL_ElementMap.Nodes(1)
            CacheNodeElementID.Add(Const_XBody, _Node_Xbody)

            RecursivFillElementCache(CacheNodeElementID, _Node_Xbody)
        End Sub

        ''' <summary>
        ''' Walks only through XBody, template-zone, hidden and element-template nodes. Style-zone
        ''' parents are skipped because no elements sit under them. A duplicate element ID makes Add
        ''' throw; the error is logged and the first node found keeps the key.
        ''' </summary>
        Private Sub RecursivFillElementCache(ByRef cache As Dictionary(Of String, TreeListNode), ByRef parentNode As TreeListNode)

            For Each node As TreeListNode In parentNode.Nodes
                Dim enuNodeType As EnuNodesType = Get_NodeType(node)
                Select Case enuNodeType
                    Case EnuNodesType.Element
                        Dim id As String = Get_ElementID(node)
                        Try
                            cache.Add(id, node)
                        Catch ex As Exception
                            OEBug.Capture(ex, True, True, "")
                        End Try

                    Case EnuNodesType.ElementTemplate
                        Dim id As String = Get_ElementID(node)
                        Try
                            cache.Add(id, node)
                        Catch ex As Exception
                            OEBug.Capture(ex, True, True, "")
                        End Try
                        RecursivFillElementCache(cache, node)
                    Case EnuNodesType.ElementXbody
                        RecursivFillElementCache(cache, node)
                    Case EnuNodesType.TemplateZone, EnuNodesType.Hidden : RecursivFillElementCache(cache, node)
                End Select
            Next

        End Sub

        Private Sub TL_ElementMap_NodeCellStyle(sender As Object, e As GetCustomNodeCellStyleEventArgs) Handles TL_ElementMap.NodeCellStyle
            ' A node whose Visibility is No is drawn italic. A node with DisplayNone set to Yes is
            ' drawn struck out, using a font created from the current appearance font.
            If Not Get_ElementVisibility(e.Node) Then e.Appearance.Font = New Font(e.Appearance.Font, FontStyle.Italic)
            If Not Get_ElementDisplay(e.Node) Then e.Appearance.Font = New Font(e.Appearance.Font, FontStyle.Strikeout)
        End Sub

        ''' <summary>
        ''' Columns without a type are strings. The element column stores the live ElementBase
        ''' reference, so each row carries the element it was built from.
        ''' </summary>
        Private Sub CreateStruture_ElementDataTable()
            If _ElementTable IsNot Nothing Then _ElementTable.Dispose()

            _ElementTable = New DataTable("ElementMap")
            _ElementTable.Columns.Add(STR_ID)
            _ElementTable.Columns.Add(STR_ParentID)
            _ElementTable.Columns.Add(STR_TLCol_Name)
            _ElementTable.Columns.Add(STR_TLCol_ID)
            _ElementTable.Columns.Add(STR_TLCol_Type)
            _ElementTable.Columns.Add(STR_TLCol_NodeType, Type.GetType("System.Int32"))
            _ElementTable.Columns.Add(STR_TLCol_Zindex, Type.GetType("System.Int32"))
            _ElementTable.Columns.Add(STR_TLCol_Element, GetType(WebElement.Elements.ElementBase))
            _ElementTable.Columns.Add(STR_IsVisible, Type.GetType("System.Boolean"))
            _ElementTable.Columns.Add(STR_IsDisplay, Type.GetType("System.Boolean"))
            _ElementTable.Columns.Add(STR_TLCol_Icone, Type.GetType("System.Int32"))
        End Sub

        ''' <summary>
        ''' Fills a fresh table in two steps. First comes the deleted-nodes row with row key 1 and
        ''' parent 0. Then the XBody element is added with row key 2 and parent 0, and everything
        ''' below it follows recursively. _lastID receives the highest row key used. For example,
        ''' XBody gets row 2 and its style-zone parent row 3.
        ''' </summary>
        Private Sub CreateElementDataTable()
            Dim myPage As WebElement.Page = _FrmPageEdit.PageConnection.Page

            CreateStruture_ElementDataTable()

            'Noeud de suppression
            Dim NewrowDelete As DataRow = _ElementTable.NewRow()

            NewrowDelete(STR_ID) = "1"
            NewrowDelete(STR_ParentID) = "0"
            NewrowDelete(STR_TLCol_Name) = "Noeud supprimé"
            NewrowDelete(STR_TLCol_ID) = "Noeud supprimé"
            NewrowDelete(STR_TLCol_Type) = "Noeud supprimé"
            ' Stored as None, so every type-based branch ignores this row; its element cell is
            ' empty and its visibility and display are both False.
            NewrowDelete(STR_TLCol_NodeType) = EnuNodesType.None
            NewrowDelete(STR_TLCol_Element) = Nothing
            NewrowDelete(STR_IsVisible) = False
            NewrowDelete(STR_IsDisplay) = False
            _ElementTable.Rows.Add(NewrowDelete)


            _lastID = FillElementDataTable_AddAnElement(myPage.XBody, 1, 0)
        End Sub

        ''' <summary>
        ''' Adds one row per template zone of an element and, after each zone row, that zone's child
        ''' elements. currentID is the last row key already used; the highest key used is returned.
        ''' For example, for an element at row 5 whose style rows end at 14, zone "content" gets row
        ''' 15 with parent 5, and its first child starts at 16.
        ''' </summary>
        Private Function FillElementDataTable(ByVal startTemplates As Templates, ByVal parentID As Integer, ByVal currentID As Integer) As Integer
            Dim newrow As DataRow
            Dim newId As Integer = currentID
            Dim currentParentID As Integer = parentID
            For Each tItem In startTemplates.Templates
                newId += 1
                newrow = _ElementTable.NewRow()
                newrow(STR_ID) = newId.ToString
                newrow(STR_ParentID) = parentID.ToString
                newrow(STR_TLCol_ID) = tItem.Key
                newrow(STR_TLCol_Type) = ""
                newrow(STR_TLCol_Zindex) = "0"
                ' A key equal to "hidden" in any letter case becomes a Hidden node with a
                ' localized caption; every other key is shown under its own name as a
                ' TemplateZone.
                Select Case tItem.Key.ToLower
                    Case "hidden"
                        newrow(STR_TLCol_Name) = My.Resources.Text.Control._0267
                        newrow(STR_TLCol_NodeType) = EnuNodesType.Hidden
                    Case Else
                        newrow(STR_TLCol_Name) = tItem.Key
                        newrow(STR_TLCol_NodeType) = EnuNodesType.TemplateZone
                End Select

                newrow(STR_TLCol_Element) = Nothing
                newrow(STR_IsVisible) = True
                newrow(STR_IsDisplay) = True
                newrow(STR_TLCol_Icone) = _IconContener

                _ElementTable.Rows.Add(newrow)

                ' Child elements are parented to this zone's row, while numbering continues from
                ' newId so keys stay unique across the whole table.
                currentParentID = newId

                For Each element As ElementBase In tItem.Value.Elements
                    newId = FillElementDataTable_AddAnElement(element, newId, currentParentID)
                Next
            Next
            Return newId
        End Function

        ''' <summary>
        ''' Adds an element's row, its style-zone block and then its template zones.
        ''' elementCurrentID is the last row key used, and the function returns the highest key the
        ''' whole subtree used. Example: the element takes row 5, the style parent row 6, zone A
        ''' rows 7 to 10 (the zone row plus three states), and the templates start after 10 with
        ''' parent 5.
        ''' </summary>
        Private Function FillElementDataTable_AddAnElement(ByVal element As ElementBase, ByVal elementCurrentID As Integer, ByVal parentCurrentID As Integer) As Integer
            elementCurrentID += 1

            Dim newrow As DataRow = _ElementTable.NewRow()
            newrow(STR_ID) = elementCurrentID.ToString
            newrow(STR_ParentID) = parentCurrentID
            newrow(STR_TLCol_Name) = element.Name
            newrow(STR_TLCol_ID) = element.ID
            newrow(STR_TLCol_Type) = element.UniqueName
            ' Only absolutely positioned elements sort by their real z-index; the others get 0.
            If element.PositionType = CssItems.CssEnum.PositionMode.absolute Then
                newrow(STR_TLCol_Zindex) = element.Zindex
            Else
                newrow(STR_TLCol_Zindex) = 0
            End If
            If element.ElementInfo.ToolBoxIco IsNot Nothing Then
                newrow(STR_TLCol_Icone) = GetElemIconIndex(element.ElementInfo.UniqueName, element.ElementInfo.ToolBoxIco)
            Else
                newrow(STR_TLCol_Icone) = _IconElem
            End If
            ' Node type comes from the template count. An element with no templates is a plain
            ' Element, even when it is XBody. With templates it is ElementXbody when IsXBody is
            ' true, and ElementTemplate otherwise.
            If element.Templates.Templates.Keys.Count = 0 Then
                newrow(STR_TLCol_NodeType) = EnuNodesType.Element
            Else
                If element.IsXBody Then
                    newrow(STR_TLCol_NodeType) = EnuNodesType.ElementXbody
                Else
                    newrow(STR_TLCol_NodeType) = EnuNodesType.ElementTemplate
                End If
            End If
            newrow(STR_TLCol_Element) = element
            ' Visible is False only for Visibility = No, and displayed is False only for
            ' DisplayNone = Yes. The Ignore values count as visible and displayed.
            newrow(STR_IsVisible) = Not element.Visibility = Styles.EnuIgnoreYesNo.No
            newrow(STR_IsDisplay) = IIf(element.DisplayNone = Styles.EnuIgnoreYesNo.Yes, False, True)

            _ElementTable.Rows.Add(newrow)

            ' The return value is the last row key used by the style rows, not a parent ID.
            ' Templates are still parented to the element's own row.
            Dim parentID_styleZone As Integer = FillElementDataTable_StyleZone(elementCurrentID, element)

            Return FillElementDataTable(element.Templates, elementCurrentID, parentID_styleZone)
        End Function

        ''' <summary>
        ''' Adds the style-zone parent row right after the element, then one row per non-hidden zone
        ''' in ZonesSorted order, each followed by its state rows. Returns the last row key used, or
        ''' just the parent row's key when every zone is hidden.
        ''' </summary>
        Private Function FillElementDataTable_StyleZone(ByVal elementCurrentID As Integer, ByVal element As ElementBase) As Integer
            Dim newrow As DataRow
            Dim parentID_styleZone As Integer = elementCurrentID + 1
            newrow = _ElementTable.NewRow()
            newrow(STR_ID) = parentID_styleZone.ToString
            newrow(STR_ParentID) = elementCurrentID
            newrow(STR_TLCol_Name) = My.Resources.Text.Control._0268
            newrow(STR_TLCol_ID) = "Parent zone de style"
            newrow(STR_TLCol_Type) = ""
            newrow(STR_TLCol_Zindex) = "0"
            newrow(STR_TLCol_NodeType) = EnuNodesType.ParentStyleZone
            newrow(STR_TLCol_Element) = Nothing
            newrow(STR_IsVisible) = True
            newrow(STR_IsDisplay) = True
            newrow(STR_TLCol_Icone) = _IconStylesZones
            _ElementTable.Rows.Add(newrow)

            Dim lastID As Integer = parentID_styleZone

            For Each zone As KeyValuePair(Of Integer, StylesZone) In element.StylesSkin.ZonesSorted
                If zone.Value.Config.Level = StylesZone.EnuLevel.Hidden Then Continue For
                lastID += 1
                newrow = _ElementTable.NewRow()
                newrow(STR_ID) = lastID.ToString
                newrow(STR_ParentID) = parentID_styleZone.ToString
                newrow(STR_TLCol_Name) = zone.Value.Config.FullName
                newrow(STR_TLCol_ID) = zone.Value.Config.Name
                ' The zone level goes in the type column. Advanced zones get their own node type
                ' so DisplayExpertNode can hide them when expert mode is off.
                newrow(STR_TLCol_Type) = zone.Value.Config.Level
                newrow(STR_TLCol_Zindex) = "0"
                If zone.Value.Config.Level = StylesZone.EnuLevel.Advanced Then
                    newrow(STR_TLCol_NodeType) = EnuNodesType.StyleZoneAdvanced
                Else
                    newrow(STR_TLCol_NodeType) = EnuNodesType.StyleZoneNormal
                End If
                newrow(STR_TLCol_Element) = Nothing
                newrow(STR_IsVisible) = True
                newrow(STR_IsDisplay) = True
                newrow(STR_TLCol_Icone) = _IconStylesZone
                _ElementTable.Rows.Add(newrow)

                lastID = FillElementDataTable_State(lastID)
            Next
            Return lastID
        End Function

        ''' <summary>
        ''' Adds the state rows under one style zone. The states with IDs "0", "1" and "2" are
        ''' always added, and "3" only when the page is a template. Select_a_NodeToEditor parses
        ''' these IDs back into integers. Returns the last row key, for example 10 for zone row 7 on
        ''' a non-template page.
        ''' </summary>
        Private Function FillElementDataTable_State(ByVal styleZoneID As Integer) As Integer
            Dim newrow As DataRow
            Dim lastID As Integer = styleZoneID + 1
            newrow = _ElementTable.NewRow()
            newrow(STR_ID) = lastID
            newrow(STR_ParentID) = styleZoneID
            newrow(STR_TLCol_Name) = My.Resources.Text.Control._0269
            newrow(STR_TLCol_ID) = "0"
            newrow(STR_TLCol_Type) = ""
            newrow(STR_TLCol_Zindex) = "0"
            newrow(STR_TLCol_NodeType) = EnuNodesType.StateZone
            newrow(STR_TLCol_Element) = Nothing
            newrow(STR_IsVisible) = True
            newrow(STR_IsDisplay) = True
            newrow(STR_TLCol_Icone) = _IconEvent
            _ElementTable.Rows.Add(newrow)

            lastID += 1
            newrow = _ElementTable.NewRow()
            newrow(STR_ID) = lastID
            newrow(STR_ParentID) = styleZoneID
            newrow(STR_TLCol_Name) = My.Resources.Text.Control._0270
            newrow(STR_TLCol_ID) = "1"
            newrow(STR_TLCol_Type) = ""
            newrow(STR_TLCol_Zindex) = "0"
            newrow(STR_TLCol_NodeType) = EnuNodesType.StateZone
            newrow(STR_TLCol_Element) = Nothing
            newrow(STR_IsVisible) = True
            newrow(STR_IsDisplay) = True
            newrow(STR_TLCol_Icone) = _IconEvent
            _ElementTable.Rows.Add(newrow)

            lastID += 1
            newrow = _ElementTable.NewRow()
            newrow(STR_ID) = lastID
            newrow(STR_ParentID) = styleZoneID
            newrow(STR_TLCol_Name) = My.Resources.Text.Control._0271
            newrow(STR_TLCol_ID) = "2"
            newrow(STR_TLCol_Type) = ""
            newrow(STR_TLCol_Zindex) = "0"
            newrow(STR_TLCol_NodeType) = EnuNodesType.StateZone
            newrow(STR_TLCol_Element) = Nothing
            newrow(STR_IsVisible) = True
            newrow(STR_IsDisplay) = True
            newrow(STR_TLCol_Icone) = _IconEvent
            _ElementTable.Rows.Add(newrow)

            If _FrmPageEdit.PageConnection.Page.IsTemplate Then
                lastID += 1
                newrow = _ElementTable.NewRow()
                newrow(STR_ID) = lastID
                newrow(STR_ParentID) = styleZoneID
                newrow(STR_TLCol_Name) = My.Resources.Text.Control._0272
                newrow(STR_TLCol_ID) = "3"
                newrow(STR_TLCol_Type) = ""
                newrow(STR_TLCol_Zindex) = "0"
                newrow(STR_TLCol_NodeType) = EnuNodesType.StateZone
                newrow(STR_TLCol_Element) = Nothing
                newrow(STR_IsVisible) = True
                newrow(STR_IsDisplay) = True
                newrow(STR_TLCol_Icone) = _IconEvent
                _ElementTable.Rows.Add(newrow)
            End If

            Return lastID
        End Function

        ''' <summary>
        ''' Acts only on an edit that ShowingEditor started. Editing is cleared first, so cell
        ''' changes caused below by CancelCurrentEdit or SetValue do not re-enter this logic.
        ''' </summary>
        Private Sub TL_ElementMap_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles TL_ElementMap.CellValueChanged
            If Editing = False Then Exit Sub
            Editing = False

            Dim newName As String = Get_ElementName(e.Node)

            ' An empty name is rejected by cancelling the edit, which restores the previous text.
            If String.IsNullOrEmpty(newName) Then
                TL_ElementMap.CancelCurrentEdit()
                TL_ElementMap.EndCurrentEdit()
                Exit Sub
            End If

            Dim element As ElementBase = Get_Element(e.Node)

            If element Is Nothing Then Exit Sub

            ' The element's setter may refuse or alter the name. If the stored name differs from
            ' the typed one afterwards, the cell edit is cancelled so the tree keeps showing the
            ' element's real name.
            element.Name = newName
            BaseForm.CurrentFrmMain.CtlProperty.UpdatePropertyGrid()

            If Not String.Equals(element.Name, newName) Then
                TL_ElementMap.CancelCurrentEdit()
                TL_ElementMap.EndCurrentEdit()
                Exit Sub
            End If

            e.Node.SetValue(STR_TLCol_Element, element)
        End Sub

        ''' <summary>
        ''' The editor is refused by default. It opens only for a single selected Element or
        ''' ElementTemplate node, and only when forced by the rename button or on a second click
        ''' that falls in a time window.
        ''' </summary>
        Private Sub TL_ElementMap_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TL_ElementMap.ShowingEditor
            e.Cancel = True
            If TL_ElementMap.Selection.Count > 1 Then
                _ForceEditor = False
                Exit Sub
            End If
            If SelectedTypeNode = EnuNodesType.Element OrElse SelectedTypeNode = EnuNodesType.ElementTemplate Then
                ' Ticks are 100 ns, so dividing by 10000 gives milliseconds. With a 500 ms
                ' double-click time, the window runs from 600 to 1600 ms after the previous click.
                ' Faster clicks count as a double click, and slower ones as a fresh first click.
                Dim interval As Double = (Now.Ticks - _EditorTime.Ticks) / 10000
                Dim max As Double = SystemInformation.DoubleClickTime + 100
                If _ForceEditor OrElse (interval > (max) And interval < (max + 1000)) Then
                    e.Cancel = False
                    Editing = True
                    _oldName = Get_ElementName(SelectedNode)
                    _ForceEditor = False
                End If
                ' Every attempt restarts the timer, so the second click is always measured from
                ' the one just before it.
                _EditorTime = Now
            End If
        End Sub

        ''' <summary>
        ''' User focus changes update SelectedNode and the toolbar, while programmatic ones are
        ''' skipped. Restarting the editor timer makes the click that changed focus count as the
        ''' first of a rename pair.
        ''' </summary>
        Private Sub TL_ElementMap_FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs) Handles TL_ElementMap.FocusedNodeChanged
            If _SelectionUpdate = False Then
                SelectedNode = e.Node
            End If
            _EditorTime = Now
        End Sub

        ''' <summary>
        ''' Any selection change ends editing. Several nodes may be selected only if they are
        ''' elements. If none of them is an element, only the focused node is kept; otherwise the
        ''' non-element nodes are dropped, the last remaining node is focused, and all elements go
        ''' to the editor as one selection. The _SelectionUpdate flag keeps the Selection.Remove
        ''' calls from re-entering here.
        ''' </summary>
        Private Sub TL_ElementMap_SelectionChanged(sender As Object, e As EventArgs) Handles TL_ElementMap.SelectionChanged
            Me.Editing = False

            If TL_ElementMap.Selection.Count = 0 OrElse _SelectionUpdate Then Exit Sub
            _SelectionUpdate = True
            If TL_ElementMap.Selection.Count > 1 Then
                Dim ElementNodesList As New List(Of zenleTro.WebSite.SiteMap.ElementMap)
                Dim OtherNodesList As New List(Of TreeListNode)
                For Each noseNode As TreeListNode In TL_ElementMap.Selection
                    Select Case Get_NodeType(noseNode)
                        Case EnuNodesType.Element, EnuNodesType.ElementTemplate
                            ElementNodesList.Add(New zenleTro.WebSite.SiteMap.ElementMap(Get_Element(noseNode), Nothing, Nothing, Nothing))
                        Case Else
                            OtherNodesList.Add(noseNode)

                    End Select
                Next
                If ElementNodesList.Count = 0 Then
                    SelectedNode = TL_ElementMap.FocusedNode
                    For Each noseNode As TreeListNode In OtherNodesList
                        If noseNode.Id <> SelectedNode.Id Then
                            TL_ElementMap.Selection.Remove(noseNode)
                        End If
                    Next

                    Select_a_NodeToEditor()
                    _SelectionUpdate = False
                Else
                    For Each noseNode As TreeListNode In OtherNodesList
                        TL_ElementMap.Selection.Remove(noseNode)
                    Next
                    TL_ElementMap.FocusedNode = TL_ElementMap.Selection(TL_ElementMap.Selection.Count - 1)
                    SelectedNode = TL_ElementMap.FocusedNode
                    ' Cleared before RunEditor so that the editor's selection echo is handled
                    ' normally once RunEditor's own guard is released.
                    _SelectionUpdate = False
                    RunEditor(EnuElementMapAction.Selection, ElementNodesList)
                End If
            Else
                Select_a_NodeToEditor()
                _SelectionUpdate = False
            End If
        End Sub

        ''' <summary>
        ''' Turns the selected node into what the editor needs: the owning element, and optionally a
        ''' style zone name and a state number. Structural nodes point to their element by walking
        ''' up: one level for template zones, hidden zones and style-zone parents, two levels for
        ''' style zones, and three for states. Example: state row "1" under zone "X" sends
        ''' SelectElements([element], "X", 1).
        ''' </summary>
        Private Sub Select_a_NodeToEditor()
            If SelectedNode Is Nothing Then Exit Sub
            Dim parentNode As TreeListNode = SelectedNode

            Dim SelectionID_TemplateZone As String = Nothing
            Dim selectionID_state As Integer = -1
            Select Case SelectedTypeNode
                Case EnuNodesType.TemplateZone
                    parentNode = SelectedNode.ParentNode
                    Dim parentID As String = Get_ElementID(parentNode)
                    ' A template zone selects its element with "BaseDiv" as the zone. Nothing is
                    ' sent when that element is already the selected one.
                    SelectionID_TemplateZone = "BaseDiv"
                    If parentID.Equals(_selectedElementID) Then
                        Exit Sub
                    End If
                Case EnuNodesType.Hidden
                    parentNode = SelectedNode.ParentNode
                    Dim parentID As String = Get_ElementID(parentNode)
                    SelectionID_TemplateZone = "BaseDiv"
                Case EnuNodesType.ParentStyleZone
                    parentNode = SelectedNode.ParentNode
                    If Get_ElementID(parentNode).Equals(_selectedElementID) Then
                        Exit Sub
                    End If
                Case EnuNodesType.StyleZoneNormal, _
                    EnuNodesType.StyleZoneAdvanced
                    SelectionID_TemplateZone = Get_ElementID(SelectedNode)
                    parentNode = SelectedNode.ParentNode.ParentNode
                Case EnuNodesType.StateZone
                    SelectionID_TemplateZone = Get_ElementID(SelectedNode.ParentNode)
                    ' Safe to parse, because state rows store only the digits "0" to "3" in their
                    ' ID column.
                    selectionID_state = Integer.Parse(Get_ElementID(SelectedNode))
                    parentNode = SelectedNode.ParentNode.ParentNode.ParentNode
                Case EnuNodesType.ElementXbody, EnuNodesType.ElementTemplate, EnuNodesType.Element
                ' Any other type, such as the deleted-nodes row (None), sends nothing.
                Case Else
                    Exit Sub
            End Select
            _selectedElementID = Get_ElementID(parentNode)

            Dim nodes As New List(Of zenleTro.WebSite.SiteMap.ElementMap)
            nodes.Add(New zenleTro.WebSite.SiteMap.ElementMap(Get_Element(parentNode), Nothing, Nothing, Nothing))
            RunEditor(EnuElementMapAction.Selection, nodes, SelectionID_TemplateZone, selectionID_state)
            _SelectionUpdate = False
        End Sub

        ''' <summary>
        ''' Only one node can be dragged, and it must be an element or element template that is not
        ''' inside a hidden zone. Drops onto XBody and onto anything other than element, zone, style
        ''' or state nodes are refused. Style and state rows stand for their owning element, found
        ''' one, two or three levels up. Hidden-zone contents are refused as targets, as is the zone
        ''' the source already sits in.
        ''' </summary>
        Private Sub TL_ElementMap_DragOver(sender As Object, e As DragEventArgs) Handles TL_ElementMap.DragOver
            Dim data As DXDragEventArgs = TL_ElementMap.GetDXDragEventArgs(e)
            If TL_ElementMap.Selection.Count > 1 Then
                e.Effect = DragDropEffects.None
                Exit Sub
            End If
            Dim targetNode As TreeListNode = data.TargetNode
            Dim sourceNode As TreeListNode = data.Node
            Select Case Get_NodeType(sourceNode) : Case EnuNodesType.Element, EnuNodesType.ElementTemplate
                Case Else : e.Effect = DragDropEffects.None : Exit Sub
            End Select
            If Get_NodeType(sourceNode.ParentNode) = EnuNodesType.Hidden Then
                e.Effect = DragDropEffects.None : Exit Sub
            End If

            Select Case Get_NodeType(targetNode)
                Case EnuNodesType.ElementXbody
                    e.Effect = DragDropEffects.None
                    Exit Sub
                Case EnuNodesType.ParentStyleZone
                    targetNode = targetNode.ParentNode
                    If Get_NodeType(targetNode.ParentNode) = EnuNodesType.Hidden Then
                        e.Effect = DragDropEffects.None : Exit Sub
                    End If
                Case EnuNodesType.StyleZoneNormal, EnuNodesType.StyleZoneAdvanced
                    targetNode = targetNode.ParentNode.ParentNode
                    If Get_NodeType(targetNode.ParentNode) = EnuNodesType.Hidden Then
                        e.Effect = DragDropEffects.None : Exit Sub
                    End If
                Case EnuNodesType.StateZone
                    targetNode = targetNode.ParentNode.ParentNode.ParentNode
                    If Get_NodeType(targetNode.ParentNode) = EnuNodesType.Hidden Then
                        e.Effect = DragDropEffects.None : Exit Sub
                    End If

                Case EnuNodesType.ElementTemplate, EnuNodesType.Element
                    If Get_NodeType(targetNode.ParentNode) = EnuNodesType.Hidden Then
                        e.Effect = DragDropEffects.None : Exit Sub
                    End If
                Case EnuNodesType.TemplateZone
                    If sourceNode.ParentNode.Id = targetNode.Id Then
                        e.Effect = DragDropEffects.None
                        Exit Sub
                    End If
                    ' Inserting before a template zone would place the node outside the zone, so
                    ' only drops onto or after it are accepted.
                    If data.DragInsertPosition = DragInsertPosition.Before Then
                        e.Effect = DragDropEffects.None
                        Exit Sub
                    End If
                Case Else : e.Effect = DragDropEffects.None : Exit Sub
            End Select

            If targetNode.Id = sourceNode.Id Then
                e.Effect = DragDropEffects.None
                Exit Sub
            End If

            e.Effect = DragDropEffects.Move
        End Sub

        ''' <summary>
        ''' Move appends the node into a template zone. setIndex reorders it among its current
        ''' siblings. all moves it into another zone and then places it at an index.
        ''' </summary>
        Private Enum TypeDragDrop As Short
            Move
            setIndex
            all
        End Enum

        ''' <summary>
        ''' Repeats DragOver's target mapping, then refuses a drop into the dragged node's own
        ''' subtree. The position and z-index are derived from the target node. Example: with the
        ''' target at sibling index 3, After or None gives index 3 and z-index 4, while Before gives
        ''' index 2 and z-index 3. The index is clamped to at least 0 and the z-index to at least 1.
        ''' </summary>
        Private Sub TL_ElementMap_DragDrop(sender As Object, e As DragEventArgs) Handles TL_ElementMap.DragDrop
            Dim data As DXDragEventArgs = TL_ElementMap.GetDXDragEventArgs(e)
            Dim newZindex As Integer = 0
            Dim dragDropType As TypeDragDrop
            Dim index As Integer = 0

            Dim sourceNode As TreeListNode = e.Data.GetData(GetType(TreeListNode))
            Dim point As Point = TL_ElementMap.PointToClient(New Point(e.X, e.Y))
            Dim targetNode As TreeListNode = TL_ElementMap.CalcHitInfo(point).Node
            Select Case Get_NodeType(targetNode)
                Case EnuNodesType.ParentStyleZone
                    targetNode = targetNode.ParentNode
                Case EnuNodesType.StyleZoneNormal, EnuNodesType.StyleZoneAdvanced
                    targetNode = targetNode.ParentNode.ParentNode
                Case EnuNodesType.StateZone
                    targetNode = targetNode.ParentNode.ParentNode.ParentNode
            End Select
            If targetNode.HasAsParent(sourceNode) Then
                e.Effect = DragDropEffects.None
                Exit Sub
            End If
            Dim sidename As Page.EnuSideName
            Dim targetNodeIn As TreeListNode = targetNode
            Select Case Get_NodeType(targetNode)
                Case EnuNodesType.ElementTemplate, EnuNodesType.Element
                    If data.DragInsertPosition = DragInsertPosition.After _
                     OrElse data.DragInsertPosition = DragInsertPosition.None Then
                        sidename = Page.EnuSideName.Bottom
                        index = TL_ElementMap.GetNodeIndex(targetNode)
                        newZindex = Get_ElementZindex(targetNode)
                    Else
                        sidename = Page.EnuSideName.Top
                        index = TL_ElementMap.GetNodeIndex(targetNode) - 1
                        newZindex = Get_ElementZindex(targetNode) - 1
                    End If
                    If index < 0 Then
                        index = 0
                    End If
                    If newZindex <= 0 Then newZindex = 1
                    ' A target under a different parent means a zone change. The target then
                    ' becomes its zone node, while targetNodeIn keeps the sibling used for
                    ' relative placement.
                    If sourceNode.ParentNode.Id <> targetNode.ParentNode.Id Then
                        dragDropType = TypeDragDrop.all
                        targetNode = targetNode.ParentNode
                    Else
                        dragDropType = TypeDragDrop.setIndex
                    End If
                Case EnuNodesType.TemplateZone
                    dragDropType = TypeDragDrop.Move
                    ' Dropping onto a zone appends the node, so its z-index is one past the zone's
                    ' current child count.
                    newZindex = targetNode.Nodes.Count + 1
                Case Else
                    e.Effect = DragDropEffects.None
                    Exit Sub
            End Select
            ' The tree is reordered by hand between BeginSort and EndSort, and the page is updated
            ' only after the tree has its final order.
            TL_ElementMap.BeginSort()
            e.Effect = DragDropEffects.None
            Select Case dragDropType
                Case TypeDragDrop.setIndex
                    TL_ElementMap.SetNodeIndex(sourceNode, index)
                    TL_ElementMap.EndSort()
                    MoveInRelativPanel(targetNodeIn, sourceNode, newZindex, sidename)
                    ' The page is given the new z-index by element ID and the live view refreshes
                    ' every z-index, so the tree, the page model and the preview agree.
                    _FrmPageEdit.PageConnection.Page.ZindexGo(Get_ElementID(sourceNode), newZindex.ToString)
                    _FrmPageEdit.ToJS.UpdateAllZIndex()
                Case TypeDragDrop.all
                    TL_ElementMap.MoveNode(sourceNode, targetNode, True)
                    TL_ElementMap.SetNodeIndex(sourceNode, index)
                    TL_ElementMap.EndSort()
                    ' The page move goes through RunEditor, naming the new parent element (the
                    ' zone node's parent) and the zone key with "XBody" removed.
                    RunEditor(EnuElementMapAction.UpdateTemplate, New ElementMap(Get_Element(sourceNode), Get_Element(targetNode.ParentNode), CType(Get_ElementID(targetNode).Replace(Const_XBody, ""), String), Nothing))
                    MoveInRelativPanel(targetNodeIn, sourceNode, newZindex, sidename)
                    _FrmPageEdit.PageConnection.Page.ZindexGo(Get_ElementID(sourceNode), newZindex.ToString)
                    _FrmPageEdit.ToJS.UpdateAllZIndex()
                Case TypeDragDrop.Move
                    TL_ElementMap.MoveNode(sourceNode, targetNode, True)
                    TL_ElementMap.EndSort()
                    ' A plain zone move changes only the template, not the z-index.
                    RunEditor(EnuElementMapAction.UpdateTemplate, New ElementMap(Get_Element(sourceNode), Get_Element(targetNode.ParentNode), Get_ElementID(targetNode).Replace(Const_XBody, ""), Nothing))
            End Select
        End Sub

        ''' <summary>
        ''' Runs only when the sibling next to the drop point is relative-positioned. The page then
        ''' moves the source beside that sibling, on the side chosen by the drop. Snapshots are
        ''' taken before and after the move so it can be undone. The element owning the sibling's
        ''' zone, two levels up, is then redrawn live.
        ''' </summary>
        Private Sub MoveInRelativPanel(ByVal relatifDestinationNode As TreeListNode, ByVal sourceNode As TreeListNode, ByVal destinationIndex As Integer, ByVal sidename As Page.EnuSideName)

            Dim relatifDestinationElement As ElementBase = Get_Element(relatifDestinationNode)
            If relatifDestinationElement IsNot Nothing AndAlso relatifDestinationElement.PositionType = CssItems.CssEnum.PositionMode.relative Then
                Dim sourceID As String = Get_ElementID(sourceNode)
                Dim newRelElemId As String = Get_ElementID(relatifDestinationNode)

                Dim listIDs = {sourceID}

                _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
                Dim movedElements As New List(Of zenleTro.WebSite.SiteMap.ElementMap)
                _FrmPageEdit.PageConnection.Page.MoveElementRelToSide(listIDs, newRelElemId, sidename, movedElements)
                _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)


                Dim movedParentElement As ElementBase = Get_Element(relatifDestinationNode.ParentNode.ParentNode)
                If movedParentElement IsNot Nothing Then
                    _FrmPageEdit.ToJS.LiveUpdateHtmlElement(movedParentElement)
                End If
            End If
        End Sub

        Private Sub BLBtn_ActivateExpertZone_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BLBtn_ActivateExpertZone.ItemClick
            ' The toggle runs under the wait dialog, because walking the whole tree can take time
            ' on large pages.
            Tools.Frm.Wait.RunAction(AddressOf ActivateExpertZone, My.Resources.Text.Wait._0206, "", Wait.WaitIconType.Loading)
        End Sub

        ''' <summary>
        ''' Flips the expert flag, swaps the button image between indices 4 and 5, and reapplies the
        ''' visibility of advanced style zones.
        ''' </summary>
        Private Sub ActivateExpertZone()
            If _DisplayExpertZone Then
                _DisplayExpertZone = False
                BLBtn_ActivateExpertZone.ImageIndex = 4
            Else
                _DisplayExpertZone = True
                BLBtn_ActivateExpertZone.ImageIndex = 5
            End If
            DisplayExpertNode(_DisplayExpertZone, _Node_Xbody)
        End Sub

        Private Sub BBIRefresh_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBIRefresh.ItemClick
            Refresh()
        End Sub

        Private Sub BBI_delete_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_delete.ItemClick
            DeleteElement()
        End Sub

        Private Sub BBI_Rename_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_Rename.ItemClick
            ' Forcing the editor skips the slow-second-click timing in ShowingEditor.
            _ForceEditor = True
            TL_ElementMap.ShowEditor()
        End Sub

        ''' <summary>
        ''' Ignored while a name is being edited, so pressing Delete inside the editor does not
        ''' delete elements. Element and element-template nodes that carry an element are sent to
        ''' the editor as one Delete action; other selected nodes are left out.
        ''' </summary>
        Private Sub DeleteElement()
            If Editing Then
                Exit Sub
            End If
            Dim nodesList As New List(Of TreeListNode)
            Dim onlySubElementList As New List(Of zenleTro.WebSite.SiteMap.ElementMap)

            For Each noseNode As TreeListNode In TL_ElementMap.Selection
                Select Case Get_NodeType(noseNode)
                    Case EnuNodesType.Element, EnuNodesType.ElementTemplate
                        Dim element As ElementBase = Get_Element(noseNode)
                        If element Is Nothing Then
                            nodesList.Add(noseNode)
                        Else
                            onlySubElementList.Add(New zenleTro.WebSite.SiteMap.ElementMap(element, Nothing, Nothing, Nothing))
                        End If
                End Select
            Next

            RunEditor(EnuElementMapAction.Delete, onlySubElementList)
        End Sub

        ''' <summary>
        ''' Stores the element reference together with the new caption so the row stays linked to
        ''' the renamed element.
        ''' </summary>
        Private Sub Set_ElementName(ByVal node As TreeListNode, ByVal value As String, ByVal newElement As ElementBase)
            node.SetValue(STR_TLCol_Element, newElement)
            node.SetValue(STR_TLCol_Name, value)
        End Sub

        ''' <summary>
        ''' Only advanced style zones change visibility. Recursion covers every other node type,
        ''' including elements and style-zone parents, but stops at normal zones and state rows
        ''' because nothing below them can be an advanced zone.
        ''' </summary>
        Private Sub DisplayExpertNode(ByVal display As Boolean, ByVal parentNode As TreeListNode)
            If parentNode Is Nothing Then Exit Sub
            For Each node As TreeListNode In parentNode.Nodes 'Pour Xbody
                Select Case Get_NodeType(node)
                    Case EnuNodesType.StyleZoneAdvanced
                        node.Visible = display
                    Case EnuNodesType.StyleZoneNormal
                    Case EnuNodesType.StateZone
                    Case Else
                        DisplayExpertNode(display, node)
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Returns "XBody" for the XBody node, the element's type name for element nodes, and an
        ''' empty string for anything else.
        ''' </summary>
        Private Function Get_ElementType(ByVal node As TreeListNode) As String
            Select Case Get_NodeType(node)
                Case EnuNodesType.ElementXbody : Return Const_XBody
                Case EnuNodesType.Element, EnuNodesType.ElementTemplate : Return node.GetDisplayText(STR_TLCol_Type)
                Case EnuNodesType.TemplateZone : Return String.Empty
            End Select
            Return String.Empty
        End Function

        Private Function Get_Element(ByVal node As TreeListNode) As ElementBase
            ' Rows built with no element hold DBNull in this cell; they are reported as Nothing
            ' rather than failing the cast.
            If IsDBNull(node.GetValue(STR_TLCol_Element)) Then
                Return Nothing
            Else
                Return CType(node.GetValue(STR_TLCol_Element), ElementBase)
            End If
        End Function

        Private Function Get_ElementName(ByVal node As TreeListNode) As String
            Return node.GetDisplayText(STR_TLCol_Name)
        End Function

        Private Function Get_ElementID(ByVal node As TreeListNode) As String
            Return node.GetDisplayText(STR_TLCol_ID)
        End Function

        ''' <summary>
        ''' Sibling position plus one, returned as a String that callers convert back to Integer.
        ''' For example, the first child gives "1".
        ''' </summary>
        Private Function Get_ElementZindex(ByVal node As TreeListNode) As String
            Return CInt(TL_ElementMap.GetNodeIndex(node)) + 1
        End Function

        Private Function Get_NodeType(ByVal node As TreeListNode) As EnuNodesType
            Dim nodeTypeInt As Integer

            ' A Nothing node or an unreadable cell throws here and is reported as None. This is
            ' why callers can pass a missing parent node without checking it first.
            Try
                nodeTypeInt = CInt(node.GetValue(STR_TLCol_NodeType))
            Catch ex As Exception
                Return EnuNodesType.None
            End Try

            Return CType(nodeTypeInt, EnuNodesType)
        End Function

        ''' <summary>
        ''' Row keys are numeric strings; RunElementMap_Add parses them to parent new rows.
        ''' </summary>
        Private Function Get_LineID(ByVal node As TreeListNode) As String
            Return node.GetDisplayText(STR_ID)
        End Function

        Private Function Get_LineParentID(ByVal node As TreeListNode) As String
            Return node.GetDisplayText(STR_ParentID)
        End Function

        Private Function Get_ElementVisibility(ByVal node As TreeListNode) As Boolean
            Return CBool(node.GetValue(STR_IsVisible))
        End Function

        Private Function Get_ElementDisplay(ByVal node As TreeListNode) As Boolean
            Return CBool(node.GetValue(STR_IsDisplay))
        End Function

#Region "Public Function"
        ''' <summary>
        ''' Lookup goes through the cache only. An empty ID, a tree not yet filled, or an element
        ''' whose node is no longer in the cache gives Nothing.
        ''' </summary>
        Public Function GetNodeElementByID(ByVal uniqueID As String) As TreeListNode
            If String.IsNullOrEmpty(uniqueID) Then
                Return Nothing
            End If
            Dim nodeElem As TreeListNode = Nothing

            If Not (CacheNodeElementID.TryGetValue(uniqueID, nodeElem)) Then
                Return Nothing
            Else
                Return nodeElem
            End If
        End Function

        ''' <summary>
        ''' Depth-first search by the TLCol_ID column: the node itself is checked, then each child
        ''' subtree in turn, and the first match is returned. The default ElementXbody acts as "any
        ''' type". Because zone keys and state IDs repeat under every element, callers start from a
        ''' specific element node to limit the search.
        ''' </summary>
        Private Function Recursiv_GetNodeBy_uniqueID(ByVal id As String, _
                                                     ByVal recursivNode As TreeListNode, _
                                                     Optional ByVal nodeType As EnuNodesType = EnuNodesType.ElementXbody) _
                                                            As TreeListNode
            If recursivNode Is Nothing Then Return Nothing

            Dim returnNode As TreeListNode = Nothing

            If String.Equals(Get_ElementID(recursivNode), id) Then
                If nodeType = EnuNodesType.ElementXbody OrElse nodeType = Get_NodeType(recursivNode) Then
                    Return recursivNode
                End If
            End If

            For Each node As TreeListNode In recursivNode.Nodes
                returnNode = Recursiv_GetNodeBy_uniqueID(id, node, nodeType)
                If returnNode IsNot Nothing Then
                    Return returnNode
                End If
            Next
            Return returnNode
        End Function
#End Region

#Region "Run Element"

        ''' <summary>
        ''' Rewrites name, display and visibility on the bound row, so the tree redraws without a
        ''' rebuild. Nothing changes unless exactly one row has this value in TLCol_ID; zone rows
        ''' share that column, so a zone key equal to the ID also blocks the update.
        ''' </summary>
        Public Sub UpdateElementData(ByVal element As ElementBase)
            Dim rowT As DataRow()
            rowT = _ElementTable.Select(STR_TLCol_ID & " = '" & element.ID & "'")
            If rowT.Length = 1 Then
                rowT(0)(STR_TLCol_Name) = element.Name
                rowT(0)(STR_IsDisplay) = IIf(element.DisplayNone = Styles.EnuIgnoreYesNo.Yes, False, True)
                rowT(0)(STR_IsVisible) = Not element.Visibility = Styles.EnuIgnoreYesNo.No
            End If
        End Sub

        ''' <summary>
        ''' The ElementBase overloads handle only UpdateZindex and Selection, and unlike the
        ''' ElementMap overload they do not check _RunUpdate.
        ''' </summary>
        Public Sub RunElementMap(ByVal typeAction As EnuElementMapAction, ByVal elements As List(Of ElementBase))
            Select Case typeAction
                Case EnuElementMapAction.UpdateZindex : RunElementMap_updateZindex(elements)
                Case EnuElementMapAction.Selection : RunElementMap_Selection(elements)
            End Select
        End Sub

        Public Sub RunElementMap(ByVal typeAction As EnuElementMapAction, ByVal element As ElementBase)
            Dim list As New List(Of ElementBase)
            list.Add(element)
            RunElementMap(typeAction, list)
        End Sub

        ''' <summary>
        ''' Ignored before the first fill and while RunEditor is running. Any failure is logged and
        ''' followed by a full Refresh, so the tree is rebuilt from the page instead of staying half
        ''' updated.
        ''' </summary>
        Public Sub RunElementMap(ByVal typeAction As EnuElementMapAction, ByVal updateElement As List(Of zenleTro.WebSite.SiteMap.ElementMap))
            Try
                If TL_ElementMap.Nodes.Count = 0 OrElse _RunUpdate Then
                    Exit Sub
                End If

                Select Case typeAction
                    ' UpdateZindex is handled only by the ElementBase overload; here it only shows
                    ' an error box.
                    Case EnuElementMapAction.UpdateZindex : ModMsgBox.OEMsgBox("UpdateZindex dans mauvaise fonction (RunElementMap dans CtlElementMap)", ModMsgBox.MsgBoxType.Err, "")
                    Case EnuElementMapAction.UpdateTemplate : RunElementMap_UpdateTemplate(updateElement)
                    Case EnuElementMapAction.Add : RunElementMap_Add(updateElement)
                    Case EnuElementMapAction.Delete : RunElementMap_Delete(updateElement)
                    Case EnuElementMapAction.Rename : RunElementMap_Rename(updateElement)
                    Case EnuElementMapAction.Selection : RunElementMap_Selection(updateElement)
                End Select
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "ElementMap - typeAction:" & typeAction.ToString)
                Refresh()
            End Try


        End Sub

        ''' <summary>
        ''' Element z-indices are 1-based and node indices 0-based, so z-index 3 places the node
        ''' third among its siblings.
        ''' </summary>
        Private Sub RunElementMap_updateZindex(ByVal elements As List(Of ElementBase))
            For Each element As ElementBase In elements
                Dim nodeElem As TreeListNode = GetNodeElementByID(element.ID)
                If nodeElem IsNot Nothing Then
                    TL_ElementMap.SetNodeIndex(nodeElem, element.Zindex - 1)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Nodes are moved under the hidden delete node rather than removed, so the table keeps its
        ''' rows. The selection is cleared under the _SelectionUpdate guard so the handlers do not
        ''' send an empty selection to the editor. An element not found in the cache only triggers
        ''' an information message.
        ''' </summary>
        Private Sub RunElementMap_Delete(ByVal updateElement As List(Of zenleTro.WebSite.SiteMap.ElementMap))
            _SelectionUpdate = True
            TL_ElementMap.Selection.Clear()
            TL_ElementMap.FocusedNode = Nothing
            _selectedNode = Nothing
            TL_ElementMap.BeginUpdate()
            For Each element As zenleTro.WebSite.SiteMap.ElementMap In updateElement
                Dim nodeElem As TreeListNode = GetNodeElementByID(element.UpdateElementBase.ID)
                If nodeElem Is Nothing Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.Control._0284, ModMsgBox.MsgBoxType.Info, "")
                Else
                    TL_ElementMap.MoveNode(nodeElem, _DeleteNode, True)
                End If
            Next

            TL_ElementMap.EndUpdate()
            _SelectionUpdate = False
        End Sub

        ''' <summary>
        ''' Adds rows only for elements not yet in the tree. Each one is placed under the template
        ''' zone named by TemplateZoneID inside its parent element's node. Numbering continues from
        ''' _lastID and the new rows go into the bound table, so the tree shows them. The cache and
        ''' expert visibility are then rebuilt, because the new style rows start out visible.
        ''' </summary>
        Private Sub RunElementMap_Add(ByVal updateElement As List(Of zenleTro.WebSite.SiteMap.ElementMap))
            TL_ElementMap.BeginUnboundLoad()
            TL_ElementMap.BeginUpdate()
            For Each element As zenleTro.WebSite.SiteMap.ElementMap In updateElement
                Dim idTemplateZone As String = element.TemplateZoneID
                Dim elem As ElementBase = element.UpdateElementBase
                Dim nodeElem As TreeListNode = GetNodeElementByID(elem.ID)
                If nodeElem Is Nothing Then
                    Dim parentElement As ElementBase = element.UpdateElementBasePere
                    Dim nodeParentElem As TreeListNode = GetNodeElementByID(parentElement.ID)
                    Dim parentNodeElem As TreeListNode = Recursiv_GetNodeBy_uniqueID(idTemplateZone, nodeParentElem, EnuNodesType.TemplateZone)
                    ' When the parent's zone node cannot be found, that element is skipped without
                    ' a message.
                    If parentNodeElem IsNot Nothing Then

                        ' Marks the zone as having children so it can expand to show the rows
                        ' added below.
                        parentNodeElem.HasChildren = True
                        Dim nodeParent_ID As Integer = Integer.Parse(Get_LineID(parentNodeElem))
                        _lastID = FillElementDataTable_AddAnElement(elem, _lastID, nodeParent_ID)
                    End If
                End If
            Next
            TL_ElementMap.EndUpdate()
            TL_ElementMap.EndUnboundLoad()

            FillCacheNodeElement() 'Ne doit pas être lancé en début/milieu de fonction
            DisplayExpertNode(_DisplayExpertZone, _Node_Xbody)
        End Sub

        ''' <summary>
        ''' Closes any editing state first, then updates the caption and element reference of each
        ''' node found in the cache; elements not found are skipped.
        ''' </summary>
        Private Sub RunElementMap_Rename(ByVal updateElement As List(Of zenleTro.WebSite.SiteMap.ElementMap))
            Editing = False
            For Each element As zenleTro.WebSite.SiteMap.ElementMap In updateElement
                Dim nodeElem As TreeListNode = GetNodeElementByID(element.UpdateElementBase.ID)

                If nodeElem IsNot Nothing Then
                    Set_ElementName(nodeElem, element.UpdateElementBase.Name, element.UpdateElementBase)
                End If
            Next
        End Sub

        ''' <summary>
        ''' The destination zone is resolved once, from the first entry's parent element and zone
        ''' key, and every listed node is then moved into it. Nodes or zones that cannot be found
        ''' are not moved.
        ''' </summary>
        Private Sub RunElementMap_UpdateTemplate(ByVal updateElement As List(Of zenleTro.WebSite.SiteMap.ElementMap))
            Dim listNeedRefresh As New List(Of TreeListNode)
            Dim srcParentNode As TreeListNode = Nothing
            Dim dstParentNode As TreeListNode = Nothing
            Dim nodeElem As TreeListNode
            Dim idTemplateZone As String
            For Each element As zenleTro.WebSite.SiteMap.ElementMap In updateElement
                nodeElem = GetNodeElementByID(element.UpdateElementBase.ID)
                Dim parentToRefresh As TreeListNode = nodeElem.ParentNode
                If listNeedRefresh.IndexOf(parentToRefresh) < 0 Then
                    listNeedRefresh.Add(parentToRefresh)
                End If
                If srcParentNode Is Nothing Then
                    srcParentNode = GetNodeElementByID(element.UpdateElementBasePere.ID)
                    idTemplateZone = element.TemplateZoneID
                    dstParentNode = Recursiv_GetNodeBy_uniqueID(idTemplateZone, srcParentNode, EnuNodesType.TemplateZone)
                End If
                If nodeElem IsNot Nothing AndAlso dstParentNode IsNot Nothing Then
                    TL_ElementMap.MoveNode(nodeElem, dstParentNode, True)

                End If
            Next
            listNeedRefresh.Add(dstParentNode)
        End Sub

        ''' <summary>
        ''' Applies a selection made in the page editor. Every element found is added to the tree
        ''' selection, so SelectedNode ends on the last one found. Only a single element can narrow
        ''' the selection further: first to its template zone, then to a state row inside that zone.
        ''' Example: element E, zone "X", state "2" goes from E's node to the node with ID "X", then
        ''' to the state row "2" beneath it.
        ''' </summary>
        Private Sub RunElementMap_Selection(ByVal updateElement As List(Of zenleTro.WebSite.SiteMap.ElementMap))
            Try
                TL_ElementMap.BeginUpdate()
                _SelectionUpdate = True
                TL_ElementMap.Selection.Clear()
                TL_ElementMap.FocusedNode = Nothing
                Dim idTemplateZone As String = ""
                Dim idStateZone As String = ""
                For Each element As zenleTro.WebSite.SiteMap.ElementMap In updateElement
                    SelectedNode = GetNodeElementByID(element.UpdateElementBase.ID)
                    If SelectedNode IsNot Nothing Then
                        _selectedElementID = element.UpdateElementBase.ID
                        idTemplateZone = element.TemplateZoneID
                        idStateZone = element.StateZoneID
                        TL_ElementMap.Selection.Add(SelectedNode)
                    End If
                Next

                ' With zero or several elements the selection stays on element nodes only; Finally
                ' still ends the update.
                If Not updateElement.Count = 1 Then
                    _SelectionUpdate = False
                    Exit Sub
                End If

                ' For XBody, the state is ignored and only the content and footer zones are
                ' followed.
                If SelectedNode Is _Node_Xbody Then
                    idStateZone = String.Empty
                    If Not (idTemplateZone.Equals(Const_XBodyContent) Or idTemplateZone.Equals(Const_XBodyFooter)) Then
                        idTemplateZone = String.Empty
                    End If
                End If

                If Not String.IsNullOrEmpty(idTemplateZone) Then
                    SelectedNode = Recursiv_GetNodeBy_uniqueID(idTemplateZone, SelectedNode, EnuNodesType.ElementXbody)
                End If
                If Not String.IsNullOrEmpty(idStateZone) Then
                    SelectedNode = Recursiv_GetNodeBy_uniqueID(idStateZone, SelectedNode, EnuNodesType.StateZone)
                End If
                TL_ElementMap.FocusedNode = SelectedNode
                _SelectionUpdate = False
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            Finally
                TL_ElementMap.EndUpdate()
            End Try
        End Sub


        ''' <summary>
        ''' Same as the ElementMap version, but without zone or state narrowing; the last element
        ''' found becomes the focused node.
        ''' </summary>
        Private Sub RunElementMap_Selection(ByVal elements As List(Of ElementBase))
            Try
                TL_ElementMap.BeginUpdate()
                _SelectionUpdate = True
                TL_ElementMap.Selection.Clear()
                TL_ElementMap.FocusedNode = Nothing
                For Each element As ElementBase In elements
                    SelectedNode = GetNodeElementByID(element.ID)
                    If SelectedNode IsNot Nothing Then
                        _selectedElementID = element.ID
                        TL_ElementMap.Selection.Add(SelectedNode)
                    End If
                Next
                TL_ElementMap.FocusedNode = SelectedNode
                _SelectionUpdate = False
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            Finally
                TL_ElementMap.EndUpdate()
            End Try
        End Sub


#End Region

#Region "Run Editor"

        ''' <summary>
        ''' Wraps a single ElementMap in a list for the main overload.
        ''' </summary>
        Friend Sub RunEditor(ByVal typeAction As EnuElementMapAction, ByVal updateElements As zenleTro.WebSite.SiteMap.ElementMap)
            Dim list As New List(Of zenleTro.WebSite.SiteMap.ElementMap)
            list.Add(updateElements)
            RunEditor(typeAction, list)
        End Sub
        ''' <summary>
        ''' Pushes a tree action to the page editor. Nothing is sent before the editor's window
        ''' handle exists. _RunUpdate is held for the duration so echoes coming back through
        ''' RunElementMap are ignored, and Finally releases it on every path, including early exits.
        ''' </summary>
        Friend Sub RunEditor(ByVal typeAction As EnuElementMapAction, ByVal updateElements As List(Of zenleTro.WebSite.SiteMap.ElementMap), Optional ByVal selectZoneStyleID As String = "", Optional ByVal selectStateZoneID As Integer = -1)
            If Not _FrmPageEdit.IsHandleCreated Then Exit Sub
            _RunUpdate = True
            Try
                Select Case typeAction
                    Case EnuElementMapAction.UpdateTemplate
                        ' A template move is sent only for exactly one element.
                        If Not updateElements.Count = 1 Then
                            Exit Sub
                        End If
                        Dim idTemplateZone As String = updateElements(0).TemplateZoneID
                        Dim idPere As String = updateElements(0).UpdateElementBasePere.ID
                        Dim idFils As String = updateElements(0).UpdateElementBase.ID

                        ' The snapshots around the move let the editor undo it. The live view then
                        ' receives the moved element's ID as a one-item JSON array.
                        _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
                        _FrmPageEdit.PageConnection.Page.MoveElementToTemplate(idFils, idPere, idTemplateZone)
                        _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
                        _FrmPageEdit.ToJS.LiveUpdateMoveElement("[""" & idFils & """]", idPere, idTemplateZone)
                    Case EnuElementMapAction.Delete
                        ' Released early so that the editor's deletion can call back into
                        ' RunElementMap_Delete and move the nodes. When DeleteSelectedElement
                        ' returns False, the listed nodes are selected again.
                        _RunUpdate = False
                        If _FrmPageEdit.DeleteSelectedElement(True) Then
                            Exit Sub
                        End If
                        TL_ElementMap.Selection.Clear()
                        TL_ElementMap.FocusedNode = Nothing
                        For Each element As zenleTro.WebSite.SiteMap.ElementMap In updateElements
                            SelectedNode = GetNodeElementByID(element.UpdateElementBase.ID)
                            If SelectedNode IsNot Nothing Then
                                _selectedElementID = element.UpdateElementBase.ID
                                TL_ElementMap.Selection.Add(SelectedNode)
                            End If
                        Next
                        If updateElements.Count = 1 Then
                            TL_ElementMap.FocusedNode = SelectedNode
                        End If
                    Case EnuElementMapAction.Selection
                        ' The array bound is count - 1, so an empty list gives a zero-length ID
                        ' array rather than an error.
                        Dim count As Integer = updateElements.Count - 1
                        Dim elementIDs(count) As String
                        For i As Integer = 0 To count
                            elementIDs(i) = updateElements(i).UpdateElementBase.ID
                        Next
                        _FrmPageEdit.SelectElements(elementIDs, selectZoneStyleID, selectStateZoneID, True)

                    ' Add needs no editor call from the tree.
                    Case EnuElementMapAction.Add
                End Select

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "ElementMap - typeAction:" & typeAction.ToString)
            Finally
                _RunUpdate = False
            End Try
        End Sub

#End Region

        ''' <summary>
        ''' Builds a tooltip for the node under the mouse on cells, column headers or the preview
        ''' area. Element nodes show their type caption and toolbox icon. XBody shows the page's
        ''' data path. The other structural node types show fixed resource texts, and the
        ''' deleted-nodes row gets empty text.
        ''' </summary>
        Private Sub ToolTipController1_GetActiveObjectInfo(ByVal sender As Object, _
                                                           ByVal e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) _
                                                        Handles ToolTipController.GetActiveObjectInfo
            If TypeOf e.SelectedControl Is TreeList Then
                Dim treelist As TreeList = CType(e.SelectedControl, TreeList)

                Dim hi As TreeListHitInfo = treelist.CalcHitInfo(e.ControlMousePosition)
                If hi.HitInfoType = HitInfoType.Cell Or _
                   hi.HitInfoType = HitInfoType.[Column] Or _
                   hi.HitInfoType = HitInfoType.PreviewArea Then
                    Dim tooltip_info As Object = New ViewInfo.TreeListCellToolTipInfo(hi.Node, hi.Column, Nothing)
                    Dim node As TreeListNode = hi.Node
                    Dim tooltip_text As String = ""
                    Select Case Get_NodeType(node)
                        Case EnuNodesType.Element
                            Dim element As ElementBase = Get_Element(node)
                            tooltip_text = String.Format("  " & My.Resources.Text.Control._0275, element.ElementInfo.UserInfos.CurrentCaption)
                            e.Info = New DevExpress.Utils.ToolTipControlInfo( _
                                    tooltip_info, tooltip_text)
                            e.Info.ToolTipImage = element.ElementInfo.ToolBoxIco
                            Exit Sub
                        Case EnuNodesType.ElementTemplate
                            Dim element As ElementBase = Get_Element(node)
                            tooltip_text = String.Format("  " & My.Resources.Text.Control._0276, element.ElementInfo.UserInfos.CurrentCaption)
                            e.Info = New DevExpress.Utils.ToolTipControlInfo( _
                                    tooltip_info, tooltip_text)
                            e.Info.ToolTipImage = element.ElementInfo.ToolBoxIco
                            Exit Sub
                        Case EnuNodesType.ElementXbody
                            tooltip_text = _FrmPageEdit.PageConnection.DataPagePath

                        Case EnuNodesType.Hidden
                            tooltip_text = My.Resources.Text.Control._0279

                        Case EnuNodesType.ParentStyleZone
                            tooltip_text = My.Resources.Text.Control._0280

                        Case EnuNodesType.StyleZoneNormal
                            tooltip_text = My.Resources.Text.Control._0281

                        Case EnuNodesType.StyleZoneAdvanced
                            tooltip_text = My.Resources.Text.Control._0282

                        Case EnuNodesType.StateZone
                            tooltip_text = My.Resources.Text.Control._0283

                    End Select

                    e.Info = New DevExpress.Utils.ToolTipControlInfo(tooltip_info, tooltip_text)
                End If

            End If


        End Sub

        Private Sub TL_ElementMap_KeyDown(sender As Object, e As KeyEventArgs) Handles TL_ElementMap.KeyDown
            ' With Ctrl held, C, V and X go to the current page editor's clipboard commands. Paste
            ' passes -1, -1 as its two arguments. Delete without Ctrl deletes the selected
            ' elements.
            If e.Control And BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                Select Case e.KeyCode
                    Case Keys.C : BaseForm.CurrentFrmPageEdit.ClipboardCopy()
                    Case Keys.V : BaseForm.CurrentFrmPageEdit.ClipboardPaste(-1, -1)
                    Case Keys.X : BaseForm.CurrentFrmPageEdit.ClipboardCut()
                End Select
            Else
                If e.KeyCode = Keys.Delete Then
                    DeleteElement()
                End If
            End If

        End Sub

        ''' <summary>
        ''' Returns the element that Up/Down would move, or Nothing. With a node given, the node
        ''' must be an element whose position is relative, and at most one node of any kind may be
        ''' selected. Without a node, the selection must contain exactly one element node, and that
        ''' element must have a parent ID and be relative-positioned.
        ''' </summary>
        Private Function CanBeMovedUpDown(Optional ByVal node As TreeListNode = Nothing) As ElementBase
            Dim element As ElementBase = Nothing
            Dim count As Integer = 0
            If node IsNot Nothing Then
                Dim enNodeType As EnuNodesType = Get_NodeType(node)
                Select Case enNodeType
                    Case EnuNodesType.Element, _
                        EnuNodesType.ElementTemplate
                        element = Get_Element(node)
                        If element Is Nothing Then Return Nothing
                        If element.PositionType <> CssItems.CssEnum.PositionMode.relative Then Return Nothing
                        For Each noseNode As TreeListNode In TL_ElementMap.Selection
                            count += 1
                            If count > 1 Then
                                Return Nothing
                            End If
                        Next

                        Return element
                End Select
            Else
                For Each noseNode As TreeListNode In TL_ElementMap.Selection
                    Select Case Get_NodeType(noseNode) : Case EnuNodesType.Element, EnuNodesType.ElementTemplate
                            count += 1
                            If (count > 1) Then Exit For
                            element = Get_Element(noseNode)
                    End Select
                Next
                If element Is Nothing OrElse Not count = 1 Then
                    Return Nothing
                End If
                If String.IsNullOrEmpty(element.ParentID) Then Return Nothing
                If element.PositionType <> CssItems.CssEnum.PositionMode.relative Then Return Nothing
                Return element
            End If
        End Function

        ''' <summary>
        ''' Moves the single eligible element one line up or down inside its parent's template. It
        ''' is removed and re-inserted at index minus or plus one; for example, index 2 of 5 moving
        ''' up is re-inserted at 1. The first line cannot move up and the last cannot move down.
        ''' Snapshots, a live redraw of the parent, a z-index refresh and a full Refresh follow,
        ''' because the tree order is not adjusted in place.
        ''' </summary>
        Private Sub BBI_UpDown_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBI_Up.ItemClick, BBI_Down.ItemClick
            Dim isDirectionUp As Boolean = CType(e.Item Is BBI_Up, Boolean)

            Dim element As ElementBase = CanBeMovedUpDown()
            If element Is Nothing Then Exit Sub
            Dim parentelementId As String = element.ParentID
            If String.IsNullOrEmpty(parentelementId) Then Exit Sub
            Dim parentElement As ElementBase = element.Page.FindElementByID(parentelementId)
            If parentElement Is Nothing Then Exit Sub

            _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)

            Dim parentTemplate As Template = parentElement.Templates.Templates(element.TemplateName)
            Dim elementIndex As Integer = parentTemplate.FindElementLineIndex(element.ID)
            Dim elementCount As Integer = parentTemplate.TemplateLines.Count

            If elementIndex < 0 Then Exit Sub
            If elementIndex = 0 AndAlso isDirectionUp Then Exit Sub
            If elementIndex = elementCount - 1 AndAlso Not isDirectionUp Then Exit Sub

            parentTemplate.DeleteElementByID(element.ID)
            If isDirectionUp Then
                elementIndex -= 1
            Else
                elementIndex += 1
            End If

            parentTemplate.AddElement(element, -1, -1, elementIndex, Nothing)

            _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)

            If parentElement IsNot Nothing Then
                _FrmPageEdit.ToJS.LiveUpdateHtmlElement(parentElement)
            End If
            BaseForm.CurrentFrmPageEdit.ToJS.UpdateAllZIndex()

            Refresh()
        End Sub

        ''' <summary>
        ''' Writes each row's cells to the console separated by " :: ", one row per line; it does
        ''' nothing when no table exists.
        ''' </summary>
        Private Sub __DebugPrintList()
            If _ElementTable Is Nothing OrElse _ElementTable.Rows Is Nothing Then
                Exit Sub
            End If
            For Each item As DataRow In _ElementTable.Rows
                For Each itemElem In item.ItemArray
                    Console.Write(itemElem.ToString & " :: ")
                Next
                Console.WriteLine()
            Next
        End Sub
    End Class
End Namespace
