' The user control fills a DevExpress tree list with the pack hierarchy and classifies each node
' by its Tag. That classification drives the node icons, the tooltips, the drag payload handed to
' the page editor, the context menu and the double-click actions. NodeData turns a Tag into a node
' kind, and most handlers decide what to do through it. Mouse moves keep _NodeUnderCursor current
' for the menu and double click, while a tooltip appears only when the hovered node is also the
' focused node. RefreshPackTree and AutoInstallCategory are shared entry points that reach the
' instance hosted by the current main form.
Option Strict On
Option Explicit On
Option Infer Off

Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars.Alerter
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraTreeList
Imports zenleTro.DB
Imports zenleTro.DB.Packs
Imports zenleTro.DB.DBForm
Imports system.Drawing
Imports DevExpress.Utils.Drawing
Imports DevExpress.Data
Imports zenleTro.Tools
Imports zenleTro.DB.DBWebControls

Namespace Controls
Partial Public Class CtlElementPack
    ''' <summary>
    ''' Node kinds used to choose icons and actions; NodeData's node constructor yields Root,
    ''' Folder, SubFolder, WikiCategory, AutoInstall or Pack.
    ''' </summary>
    Private Enum EnuNodeType As Integer
        Root = 0
        Folder = 1
        Pack = 2
        Local = 3
        Cloud = 4
        SubFolder = 5
        WikiCategory = 101
        AutoInstall = 111
    End Enum

    ''' <summary>
    ''' Classification of one tree node built from its Tag; for a stored pack it also keeps the
    ''' localized link and description and the pack's source file.
    ''' </summary>
    Private Class NodeData
        Private _Description As String
        Private _NodeType As CtlElementPack.EnuNodeType
        Private _CloudUrl As String
        Private _LocalPath As String
        '"wiki-* key" if wiki category
        'if auto instaler, it is the DBPackAutoInstaller
        Private _Value As Object
        ''' <summary>
        ''' Reuses a NodeData already stored as the node's Tag; any other Tag is classified by
        ''' building a new instance.
        ''' </summary>
        Public Shared Function Create(node As TreeListNode) As CtlElementPack.NodeData
            If node.Tag IsNot Nothing AndAlso TypeOf node.Tag Is CtlElementPack.NodeData Then
                Return CType(node.Tag, CtlElementPack.NodeData)
            End If
            Return New CtlElementPack.NodeData(node)
        End Function
        ''' <summary>
        ''' remove {!} markers from pack description string
        ''' </summary>
        ''' <param name="desc"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function RemoveMarkersFromDesc(desc As String) As String
            ' Example: "New{!} pack" becomes "New pack"; a description that fails the DBTools.S1
            ' check is returned unchanged.
            If DBTools.S1(desc) Then
                Return desc.Replace("{!}", "")
            End If
            Return desc
        End Function
        ''' <summary>
        ''' Only the kind is set; description, paths and Value stay Nothing.
        ''' </summary>
        Public Sub New(nodeType As CtlElementPack.EnuNodeType)
            _NodeType = nodeType
        End Sub
        ''' <summary>
        ''' The checks run in order on the Tag's runtime type, so each node gets exactly one kind.
        ''' </summary>
        Public Sub New(node As TreeListNode)
            If node.Tag Is Nothing Then
                _NodeType = CtlElementPack.EnuNodeType.Root
            ElseIf TypeOf node.Tag Is Dictionary(Of String, Object) Then
                _Description = ""
                _NodeType = CtlElementPack.EnuNodeType.Folder
                ' A folder whose first-column text starts with "[" (for example "[Extra]") is
                ' treated as a sub folder, which gets its own icon.
                If node.GetDisplayText(CType(0, System.Object)).StartsWith("[") Then
                    _NodeType = CtlElementPack.EnuNodeType.SubFolder

                End If
            ElseIf TypeOf node.Tag Is String Then
                _NodeType = CtlElementPack.EnuNodeType.WikiCategory
                _Value = node.Tag.ToString
            ElseIf TypeOf node.Tag Is zenleTro.DB.Packs.DBPackAutoInstaller Then
                _NodeType = CtlElementPack.EnuNodeType.AutoInstall
                _Value = node.Tag
            ElseIf TypeOf node.Tag Is DB.Packs.DBPackStored Then
                Dim p As DBPackStored = CType(node.Tag, DBPackStored)
                _NodeType = CtlElementPack.EnuNodeType.Pack

                ' Link, description and path are read for the application culture at construction
                ' time, so a later culture change is not reflected in an existing instance.
                _CloudUrl = p.Info.Link.GetValue(DBTools.AppCulture(Nothing))
                Dim name As String = p.Info.Name.GetValue(DBTools.AppCulture(Nothing))
                Dim descr As String = RemoveMarkersFromDesc(p.Info.Description.GetValue(DBTools.AppCulture(Nothing)))
                _Description = descr
                _LocalPath = p.Info.SourceFile
            Else
                ' Unrecognised Tag types fall back to Root so callers always get a valid NodeType.
                _NodeType = CtlElementPack.EnuNodeType.Root
            End If
        End Sub
        Public ReadOnly Property NodeType() As CtlElementPack.EnuNodeType
            Get
                Return _NodeType
            End Get
        End Property
        Public ReadOnly Property LocalPath() As String
            Get
                ' Nothing is replaced by "" on first read, so non-pack nodes return "" and the
                ' drag handler can concatenate it directly.
                If _LocalPath Is Nothing Then _LocalPath = ""
                Return _LocalPath
            End Get
        End Property

        ''' <summary>
        ''' if aut-installer : it is the auto installer
        ''' if wiki category : it is the "wiki-CATEGORY" key
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Value() As Object
            Get
                Return _Value
            End Get
            Set(ByVal value As Object)
                _Value = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Rebuilds the tree of the control hosted by the current main form, and does nothing when
    ''' there is no main form or no control.
    ''' </summary>
    Friend Shared Sub RefreshPackTree()
        If BaseForm.CurrentFrmMain Is Nothing Then Return
        If BaseForm.CurrentFrmMain.CtlElementPack Is Nothing Then Return
        BaseForm.CurrentFrmMain.CtlElementPack.ConstructPackTree()
    End Sub

    ''' <summary>
    ''' The single SuperToolTip created here is reused by all three tooltip builders, each of which
    ''' reruns Setup on it.
    ''' </summary>
    Private Sub CtlElementPack_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ConstructPackTree()
        _SuperToolTip = New DevExpress.Utils.SuperToolTip
        _SuperToolTip.MaxWidth = 320
        _SuperToolTip.Padding = New Padding(5)
        _SuperToolTip.AllowHtmlText = DevExpress.Utils.DefaultBoolean.False
    End Sub
    Private Sub BBIRefresh_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBIRefresh.ItemClick
        ConstructPackTree()
    End Sub

    ''' <summary>
    ''' Hit-tests in control coordinates and returns Nothing when the point is not over a node.
    ''' </summary>
    Private Function GetNodeUnderCursor(xx As Integer, yy As Integer) As TreeListNode
        Dim hi As TreeListHitInfo
        hi = TreeList.CalcHitInfo(New Point(xx, yy))
        If hi Is Nothing Then Return Nothing
        If hi.Node Is Nothing Then Return Nothing
        Return hi.Node
    End Function

    ''' <summary>
    ''' Reads the last hovered node, not the focused one, so menu actions apply to the node under
    ''' the mouse; non-pack nodes give Nothing.
    ''' </summary>
    Private Function GetPackUnderCursor() As zenleTro.DB.Packs.DBPackStored
        Dim node As TreeListNode = _NodeUnderCursor
        If node Is Nothing Then Return Nothing
        If node Is Nothing OrElse node.Tag Is Nothing OrElse Not TypeOf node.Tag Is zenleTro.DB.Packs.DBPackStored Then Return Nothing
        Return CType(node.Tag, zenleTro.DB.Packs.DBPackStored)
    End Function

    Private Sub InitNodeTags()
        TreeList.BeginUpdate()

        TreeList.EndUpdate()
    End Sub

    ''' <summary>
    ''' Tags are cleared recursively before the nodes are removed; the tree is refilled only when
    ''' dynamic DB functionality is activated, and otherwise stays empty.
    ''' </summary>
    Private Sub ConstructPackTree()
        TreeList.BeginUpdate()
        ClearTreeList(TreeList.Nodes)
        TreeList.ClearNodes()
        TreeList.EndUpdate()

        If DBElem.WEDynamic.DBFunctionalityActivated Then
            Dim packHierarchy As Dictionary(Of String, Object) = zenleTro.DB.Packs.DBPackManager.GetAllPacksHierarchyWithSpecialNodes()
            ' Sub categories are applied to the hierarchy dictionary before it is handed to
            ' FillTreeFromDictionary.
            zenleTro.DB.Packs.DBPackManager.PackTree_ApplySubCategories(packHierarchy, Nothing)
            ' When the fill reports failure, the tree is cleared again so it ends up empty rather
            ' than partly filled.
            If Not zenleTro.DB.DBForm.DBFillLists.FillTreeFromDictionary(TreeList, packHierarchy) Then
                TreeList.BeginUpdate()
                ClearTreeList(TreeList.Nodes)
                TreeList.ClearNodes()
                TreeList.EndUpdate()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Depth-first walk that drops every Tag below the given collection.
    ''' </summary>
    Private Sub ClearTreeList(startNode As TreeListNodes)
        For Each n As TreeListNode In startNode
            n.Tag = Nothing
            ClearTreeList(n.Nodes)
        Next
    End Sub

    ''' <summary>
    ''' Maps a node kind to an index in the tree's image list; only folders depend on expansion
    ''' (expanded gives 2, collapsed gives 1), and kinds not listed, such as Cloud, give 0.
    ''' </summary>
    Private Function GetImageIndex(nodeType As EnuNodeType, expanded As Boolean) As Integer
        Select Case nodeType
            Case EnuNodeType.Root : Return 9
            Case EnuNodeType.Folder : If expanded Then Return 2 Else Return 1
            Case EnuNodeType.SubFolder : Return 7
            Case EnuNodeType.Pack : Return 8
            Case EnuNodeType.Local : Return 4
            Case EnuNodeType.WikiCategory : Return 5
            Case EnuNodeType.AutoInstall : Return 6
            Case Else : Return 0
        End Select
    End Function
    Private Sub TreeList_CalcNodeDragImageIndex(sender As Object, e As CalcNodeDragImageIndexEventArgs) Handles TreeList.CalcNodeDragImageIndex
        ' -1 suppresses the drag image for every dragged node.
        e.ImageIndex = -1
    End Sub

    ''' <summary>
    ''' Prepares the shared toolbox drag data for the page editor; a pack becomes
    ''' "WebElement.Elements.Dynamic.WEPack:" plus its LocalPath, an installer the WEPackAutoInstall
    ''' prefix plus its Category. Nothing happens when no page editor is open or the node has no
    ''' Tag.
    ''' </summary>
    Private Sub TreeList_DragEnter(sender As Object, e As DragEventArgs) Handles TreeList.DragEnter
        Dim sourceNode As TreeListNode = CType(e.Data.GetData(GetType(TreeListNode)), TreeListNode)
        If sourceNode IsNot Nothing AndAlso sourceNode.Tag IsNot Nothing Then
            Dim nd As NodeData = CtlElementPack.NodeData.Create(sourceNode)
            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                If nd.NodeType = EnuNodeType.Pack Then
                    BaseForm.CurrentFrmPageEdit.DragToolsBoxIsActivated = True
                    zenleTro.Tools.Common.ToolsBoxDragData = "WebElement.Elements.Dynamic.WEPack:" & nd.LocalPath
                ElseIf nd.NodeType = EnuNodeType.AutoInstall Then
                    BaseForm.CurrentFrmPageEdit.DragToolsBoxIsActivated = True
                    zenleTro.Tools.Common.ToolsBoxDragData = "WebElement.Elements.Dynamic.WEPackAutoInstall:" & CType(nd.Value, zenleTro.DB.Packs.DBPackAutoInstaller).Category
                Else

                    ' Other node kinds deactivate dragging and empty the payload so data from an
                    ' earlier pack drag is not reused.
                    BaseForm.CurrentFrmPageEdit.DragToolsBoxIsActivated = False
                    zenleTro.Tools.Common.ToolsBoxDragData = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The activation flag is not cleared here; a drop starts TimerCancelDrag, and its tick clears
    ''' the flag later.
    ''' </summary>
    Private Sub NavBarControl_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs) Handles TreeList.QueryContinueDrag
        Select Case e.Action
            Case DragAction.Drop
                TimerCancelDrag.Start()
        End Select
    End Sub

    Private Sub TimerCancelDrag_Tick(sender As Object, e As EventArgs) Handles TimerCancelDrag.Tick
        ' Stopping first makes the timer fire once per drop.
        TimerCancelDrag.Stop()
        If BaseForm.CurrentFrmPageEdit IsNot Nothing Then BaseForm.CurrentFrmPageEdit.DragToolsBoxIsActivated = False
    End Sub
    Private Sub TreeList_DragOver(sender As Object, e As DragEventArgs) Handles TreeList.DragOver
        ' The tree itself never accepts drops; dragging only serves to hand data to the page
        ' editor.
        e.Effect = DragDropEffects.None
    End Sub

    Private Sub TreeList_DragDrop(sender As Object, e As DragEventArgs) Handles TreeList.DragDrop

    End Sub


    Private Sub TreeList_GetSelectImage(sender As Object, e As GetSelectImageEventArgs) Handles TreeList.GetSelectImage
        ' Nodes without a Tag keep their default image.
        If e.Node.Tag Is Nothing Then Return
        Dim nd As NodeData = CtlElementPack.NodeData.Create(e.Node)
        e.NodeImageIndex = GetImageIndex(nd.NodeType, e.Node.Expanded)
    End Sub

    Private Sub BBIUserFolder_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BBIUserFolder.ItemClick
        Try
            ' Opens the default pack folder through the shell; failures go to OEBug.Capture
            ' instead of propagating.
            Process.Start(DBPackManager.DefaultPackFolder())
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the culture key for a localizable string: an application culture sharing its
    ''' two-letter prefix with DefCulture maps to "DEFAULT" (case-sensitive comparison). Otherwise,
    ''' if the exact key is missing, the first item whose prefix matches ignoring case is used.
    ''' Example: app culture "fr-CA" with items "en-US" and "fr-FR" resolves to "fr-FR". A Nothing
    ''' result becomes "".
    ''' </summary>
    Private Function _DescrLS(ls As WebElement.DataType.LocalizableString) As String
        Dim culture As String = DBTools.AppCulture(Nothing)
        If DBTools.S1(ls.DefCulture) AndAlso culture.Substring(0, 2) = ls.DefCulture.Substring(0, 2) Then culture = "DEFAULT"

        If culture.Length >= 2 AndAlso culture <> "DEFAULT" Then
            If Not ls.Items.ContainsKey(culture) Then
                For Each kvp As KeyValuePair(Of String, String) In ls.Items
                    If kvp.Key.Substring(0, 2).ToUpper = culture.Substring(0, 2).ToUpper Then
                        culture = kvp.Key
                        Exit For
                    End If
                Next
            End If
        End If
        Dim s As String = ls.GetValue(culture)
        If s Is Nothing Then s = ""
        Return s
    End Function

    ''' <summary>
    ''' One tooltip instance shared by the wiki, auto-installer and pack tooltips; each call
    ''' reconfigures and returns the same object.
    ''' </summary>
    Private _SuperToolTip As DevExpress.Utils.SuperToolTip

    ''' <summary>
    ''' Wiki tooltip with a fixed title, the first image of ImageCollection2 and resource text in
    ''' the footer.
    ''' </summary>
    Private Function CreateToolTipWiki(wikiNode As TreeListNode) As DevExpress.Utils.SuperToolTip

        Dim tos As New DevExpress.Utils.SuperToolTipSetupArgs
        tos.Title.Text = "Wiki"
        tos.Contents.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
        Dim bmp As Bitmap = CType(ImageCollection2.Images(0), Bitmap)
        tos.Contents.Image = bmp

        Dim desc As String = My.Resources.Text.Other._0236
        ' Texts shorter than 64 characters get a StrRepeat filler and a line break appended,
        ' together with the fixed tooltip width set below.
        If desc.Length < 64 Then desc = desc & DBTools.StrRepeat("          ", 10) & vbCrLf

        ' When creating the first font throws, a second font of the same size is used.
        Try
            tos.Footer.Font = New Font("Arial", 9, FontStyle.Regular)
        Catch
            tos.Footer.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
        End Try
        tos.Footer.Text = desc

        ' HTML is turned off for the tooltip object around Setup, while the contents allow HTML
        ' text.
        _SuperToolTip.AllowHtmlText = DevExpress.Utils.DefaultBoolean.False
        _SuperToolTip.Setup(tos)
        _SuperToolTip.MaxWidth = 320
        _SuperToolTip.FixedTooltipWidth = True
        _SuperToolTip.AllowHtmlText = DevExpress.Utils.DefaultBoolean.False
        Return _SuperToolTip
    End Function

    ''' <summary>
    ''' Same layout as the wiki tooltip, with a resource title, the second image of ImageCollection2
    ''' and a different resource footer.
    ''' </summary>
    Private Function CreateToolTipAutoInstaller(wikiNode As TreeListNode) As DevExpress.Utils.SuperToolTip

        Dim tos As New DevExpress.Utils.SuperToolTipSetupArgs
        tos.Title.Text = My.Resources.Text.Other._0257
        tos.Contents.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
        Dim bmp As Bitmap = CType(ImageCollection2.Images(1), Bitmap)
        tos.Contents.Image = bmp

        Dim desc As String = My.Resources.Text.Other._0258
        If desc.Length < 64 Then desc = desc & DBTools.StrRepeat("          ", 10) & vbCrLf

        Try
            tos.Footer.Font = New Font("Arial", 9, FontStyle.Regular)
        Catch
            tos.Footer.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
        End Try
        tos.Footer.Text = desc

        _SuperToolTip.AllowHtmlText = DevExpress.Utils.DefaultBoolean.False
        _SuperToolTip.Setup(tos)
        _SuperToolTip.MaxWidth = 320
        _SuperToolTip.FixedTooltipWidth = True
        _SuperToolTip.AllowHtmlText = DevExpress.Utils.DefaultBoolean.False
        Return _SuperToolTip
    End Function


    ''' <summary>
    ''' Pack tooltip: the localized name as title, the pack icon when present, and the description
    ''' without {!} markers in the footer. An author line is appended only when the localized author
    ''' is non-empty. A Nothing pack gives Nothing.
    ''' </summary>
    Private Function CreateToolTip(packStored As DB.Packs.DBPackStored) As DevExpress.Utils.SuperToolTip
        If packStored Is Nothing Then Return Nothing
        Dim tos As New DevExpress.Utils.SuperToolTipSetupArgs
        tos.Title.Text = _DescrLS(packStored.Info.Name)
        If packStored.Info.Icon IsNot Nothing Then tos.Contents.Image = CType(packStored.Info.Icon, Image)
        tos.Contents.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True

        Dim desc As String = NodeData.RemoveMarkersFromDesc(_DescrLS(packStored.Info.Description))
        If desc.Length < 64 Then desc = desc & DBTools.StrRepeat("          ", 10) & vbCrLf
        ' The footer is wrapped in <size=-1> tags, and the author line uses <u>, so the footer
        ' text carries markup.
        desc = "<size=-1>" & desc & "</size>"
        If Not String.IsNullOrEmpty(_DescrLS(packStored.Info.Author)) Then
            desc = desc & "<size=-1>" & vbCrLf & vbCrLf & _
            "<u>" & My.Resources.Text.Control._0285 & "</u> : " & _
            _DescrLS(packStored.Info.Author) & _
        "</size>"
        End If


        Try
            tos.Footer.Font = New Font("Arial", 9, FontStyle.Regular)
        Catch
            tos.Footer.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular)
        End Try
        tos.Footer.Text = desc

        _SuperToolTip.AllowHtmlText = DevExpress.Utils.DefaultBoolean.False
        _SuperToolTip.Setup(tos)
        _SuperToolTip.MaxWidth = 320
        _SuperToolTip.FixedTooltipWidth = True
        _SuperToolTip.AllowHtmlText = DevExpress.Utils.DefaultBoolean.False
        Return _SuperToolTip
    End Function

    ''' <summary>
    ''' Picks the tooltip from the focused node's Tag; GetActiveObjectInfo only supplies info when
    ''' the hovered node is the focused node, so the two agree.
    ''' </summary>
    Private Sub ToolTipController_BeforeShow(ByVal sender As System.Object, ByVal e As DevExpress.Utils.ToolTipControllerShowEventArgs) Handles ToolTipController.BeforeShow
        Dim ctl As Control = e.SelectedControl
        If e.SelectedControl IsNot Nothing AndAlso TypeOf e.SelectedControl Is OEXtraTreeList Then
            If e.SelectedObject IsNot Nothing AndAlso TypeOf e.SelectedObject Is DevExpress.XtraTreeList.Nodes.TreeListNode Then
                Dim nodeUCursor As TreeListNode = TreeList.FocusedNode
                If nodeUCursor Is Nothing OrElse nodeUCursor.Tag Is Nothing Then Return
                If TypeOf nodeUCursor.Tag Is String Then
                    'wiki category
                    e.SuperTip = CreateToolTipWiki(nodeUCursor)
                ElseIf TypeOf nodeUCursor.Tag Is zenleTro.DB.Packs.DBPackAutoInstaller Then
                    'auto install
                    e.SuperTip = CreateToolTipAutoInstaller(nodeUCursor)
                ElseIf TypeOf nodeUCursor.Tag Is DB.Packs.DBPackStored Then
                    'pack
                    Dim pk As DBPackStored = CType(nodeUCursor.Tag, DBPackStored)
                    e.SuperTip = CreateToolTip(pk)
                End If
                ' AutoHide off keeps the tooltip open while the mouse stays on the node.
                e.AutoHide = False
                e.Show = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Supplies tooltip info only for pack, wiki and installer nodes that are both hovered and
    ''' focused, and places the tooltip to the left of the tree at the cursor's height.
    ''' </summary>
    Private Sub ToolTipController_GetActiveObjectInfo(ByVal sender As System.Object, ByVal e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController.GetActiveObjectInfo
        If e.SelectedControl Is Nothing Then Return
        If e.SelectedControl Is Nothing OrElse Not TypeOf e.SelectedControl Is OEXtraTreeList Then Return
        Dim treeView As OEXtraTreeList = CType(e.SelectedControl, OEXtraTreeList)
        Dim absolutePoint As Point = e.SelectedControl.PointToScreen(Drawing.Point.Empty)
        Dim posY As Integer = Cursor.Position.Y


        ' 320 matches the tooltip MaxWidth; example: a tree whose left edge is at screen X 1000
        ' gives a tooltip X of 680.
        absolutePoint = New Point(absolutePoint.X - 320, posY)

        Dim nodeUnder As TreeListNode = GetNodeUnderCursor(e.ControlMousePosition.X, e.ControlMousePosition.Y)
        ' A hovered node that is not focused clears e.Info, so no tooltip is shown for it.
        If Not Object.Equals(nodeUnder, TreeList.FocusedNode) Then
            e.Info = Nothing
            Return
        End If

        If nodeUnder Is Nothing OrElse nodeUnder.Tag Is Nothing Then Return
        If TypeOf nodeUnder.Tag Is DB.Packs.DBPackStored OrElse _
            TypeOf nodeUnder.Tag Is String OrElse _
            TypeOf nodeUnder.Tag Is zenleTro.DB.Packs.DBPackAutoInstaller Then
            e.Info = New DevExpress.Utils.ToolTipControlInfo(_NodeUnderCursor, "", DevExpress.Utils.ToolTipIconType.None)
            e.Info.ToolTipPosition = absolutePoint

        End If

    End Sub

    ''' <summary>
    ''' Set on every mouse move and cleared when the mouse leaves; the context menu, its actions and
    ''' double click all read it.
    ''' </summary>
    Private _NodeUnderCursor As TreeListNode
    Private _Folders As List(Of String)

    Private Sub TreeList_MouseLeave(sender As Object, e As EventArgs) Handles TreeList.MouseLeave
        _NodeUnderCursor = Nothing
    End Sub

    Private Sub TreeList_MouseMove(sender As Object, e As MouseEventArgs) Handles TreeList.MouseMove
        _NodeUnderCursor = GetNodeUnderCursor(e.X, e.Y)
    End Sub

    Private Sub TreeList_TreeListMenuItemClick(sender As Object, e As TreeListMenuItemClickEventArgs) Handles TreeList.TreeListMenuItemClick

    End Sub

    ''' <summary>
    ''' Modify is enabled only for a pack under the cursor with expert DB functionality on; Help
    ''' only for a pack whose WikiPackLS is not empty.
    ''' </summary>
    Private Sub CMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles CMenu.Opening
        ' With no hovered node, the item states from the previous opening remain.
        If _NodeUnderCursor Is Nothing Then Return
        Try
            Dim b As Boolean = DBElem.WEDynamic.DBFunctionalityExpert
            Dim withHelp As Boolean = False
            Dim withModify As Boolean = False
            Dim p As DBPackStored = GetPackUnderCursor()
            If p IsNot Nothing Then
                withModify = True
                withHelp = Not p.Info.WikiPackLS.IsEmpty()
            End If
            MIModify.Enabled = withModify And b
            MIHelp.Enabled = withModify And withHelp
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
    End Sub

    ''' <summary>
    ''' When the dialog returns True the pack is saved back to its SourceFile and the whole tree is
    ''' rebuilt so the edited info appears; nothing happens without a current dynamic structure.
    ''' </summary>
    Private Sub MIModify_Click(sender As Object, e As EventArgs) Handles MIModify.Click
        Try
            Dim p As DBPackStored = GetPackUnderCursor()
            If p Is Nothing Then Return
            Dim currDynS As WebElement.PageDynStructure = DBTools.CurrDynS()
            If currDynS Is Nothing Then Return
            If FrmDBEditPackInfo.OpenDialog(p, currDynS, BaseForm.CurrentFrmPageEdit, Nothing, True) Then
                p.SaveToFile(p.Info.SourceFile)
                CtlElementPack.RefreshPackTree()
            End If
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
    End Sub

    Private Sub MIHelp_Click(sender As Object, e As EventArgs) Handles MIHelp.Click
        Try
            Dim p As DBPackStored = GetPackUnderCursor()
            If p Is Nothing Then Return
            ' The wiki key is localized the same way as tooltip texts; an empty key opens nothing.
            Dim sLS As String = _DescrLS(p.Info.WikiPackLS)
            If DBTools.S0(sLS) Then Return
            OpenWikiPage(sLS)
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
    End Sub
    ''' <summary>
    ''' double click : open page for wiki category or run AutoInstaller
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TreeList_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TreeList.MouseDoubleClick
        ' Acts on the hovered node; folders, packs and root nodes are ignored.
        Dim nodeUnderC As TreeListNode = _NodeUnderCursor
        If nodeUnderC Is Nothing Then Return

        Dim data As New NodeData(nodeUnderC)

        Select Case data.NodeType
            Case CtlElementPack.EnuNodeType.WikiCategory : If data.Value IsNot Nothing Then OpenWikiPage(CStr(data.Value)) Else Return
            Case CtlElementPack.EnuNodeType.AutoInstall
                If data.Value IsNot Nothing Then
                    RunAutoInstall(CType(data.Value, zenleTro.DB.Packs.DBPackAutoInstaller))
                End If
            Case Else : Return
        End Select
    End Sub
    ''' <summary>
    ''' Each "#" is replaced with "----" before the "wiki:" external URL is built; example:
    ''' "Forms#Input" gives "wiki:Forms----Input". The page opens as an MDI child of the main form.
    ''' </summary>
    Private Sub OpenWikiPage(wikiID As String)
        Dim s As String = wikiID.Replace("#", "----")
        Dim f As New zenleTro.Forms.FrmPageView(zenleTro.Tools.Path.GetExternalUrl("wiki:" & s), Nothing, True, False)
        f.MdiParent = BaseForm.CurrentFrmMain
        f.Show()
    End Sub
    ''' <summary>
    ''' The first new page opens only when Install returns True; Dispose follows the install attempt
    ''' either way.
    ''' </summary>
    Private Sub RunAutoInstall(ai As zenleTro.DB.Packs.DBPackAutoInstaller)
        If ai.Install(DBTools.CurrDynS()) Then ai.OpenFirstNewPage(False)
        ai.Dispose()
    End Sub

    ''' <summary>
    ''' Depth-first search for an installer with exactly the given category (case-sensitive
    ''' String.Equals). A node holding an installer ends the search on its branch: a category
    ''' mismatch returns Nothing without visiting its children.
    ''' </summary>
    Private Function FindAutoInstallerByCategory(packCategory As String, currNode As TreeListNode) As DB.Packs.DBPackAutoInstaller
        If currNode Is Nothing Then Return Nothing
        With currNode
            If TypeOf .Tag Is DB.Packs.DBPackAutoInstaller Then
                Dim ai As DB.Packs.DBPackAutoInstaller = CType(.Tag, DB.Packs.DBPackAutoInstaller)
                If Not String.Equals(ai.Category, packCategory) Then
                    Return Nothing
                Else
                    Return ai
                End If
            End If
            If Not .Nodes Is Nothing Then
                For Each child As Object In .Nodes
                    Dim r As DB.Packs.DBPackAutoInstaller = FindAutoInstallerByCategory(packCategory, CType(child, TreeListNode))
                    If r IsNot Nothing Then Return r
                Next
            End If

        End With
        Return Nothing
    End Function

    ''' <summary>
    ''' Shared entry that finds the first installer for a category in the main form's pack tree and
    ''' runs it, building the tree first when it has no nodes. When the tree stays empty or no
    ''' category matches, nothing happens.
    ''' </summary>
    Friend Shared Sub AutoInstallCategory(packCategory As String)
        If BaseForm.CurrentFrmMain Is Nothing OrElse BaseForm.CurrentFrmMain.CtlElementPack Is Nothing Then Return
        With BaseForm.CurrentFrmMain.CtlElementPack
            If .TreeList.Nodes.Count < 1 Then .ConstructPackTree()
            Dim ai As DB.Packs.DBPackAutoInstaller = Nothing
            For Each child As Object In .TreeList.Nodes
                ai = .FindAutoInstallerByCategory(packCategory, CType(child, TreeListNode))
                If ai IsNot Nothing Then
                    Exit For
                End If
            Next
            If ai IsNot Nothing Then
                .RunAutoInstall(ai)
            End If
        End With

    End Sub

End Class

End Namespace
