' A modal editor for a page's dynamic structure (DynS) and the main database. Its tree, TLMain,
' shows one of three views (tables with sources, relations, or actions), chosen by three check
' buttons. Focusing a node runs _UpdateUI, which turns the node's Tag into the _Active* fields
' that enable the toolbar buttons and feed the info text built by _ShowInfo. Each edit
' (placeholder "add" nodes, double-click, delete, clone, the relation panel) changes the model
' first. It then calls _UpdateTree to rebuild the current view and
' _SelectNode(_FindNodeByTag(obj)) to focus the same object again, matched by Equals.
' OpenEditDialog must set DynS before the form loads, because Load and most handlers read it.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.Actions
Imports zenleTro.DB.DBValues
Imports ZenleTro.DB.Exchange
Imports zenleTro.WebElement
Imports zenleTro.Modules

Namespace DB.DBForm
Public Class FrmDBStructureEditor

    Inherits OEXtraForm

    ''' <summary>
    ''' Shared by every instance, so the structure page is opened in a browser at most once per
    ''' process; later clicks only rewrite the file.
    ''' </summary>
    Private Shared _InfoShownOnce As Boolean = False

    ''' <summary>
    ''' Does nothing for a null structure. DynS is assigned before ShowDialog because the Load
    ''' handler dereferences it at once, through the structure test, the unused-value counts and
    ''' _UpdateLocFormatsButton. Exceptions go to OEBug.Capture instead of reaching the caller.
    ''' </summary>
    Public Shared Sub OpenEditDialog(ByVal ds As PageDynStructure, Optional parentForm As Object = Nothing)
        Try
            If ds Is Nothing Then Exit Sub
            Dim newForm As New FrmDBStructureEditor()
            newForm.DynS = ds
            newForm.ShowDialog(parentForm)
        Catch ex As Exception
            OEBug.Capture(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Auto-property. Its backing field _DynS is used directly in several methods, and both names
    ''' refer to the same structure.
    ''' </summary>
    Public Property DynS As PageDynStructure

    ''' <summary>
    ''' Stays False until Load, so every _Show* fill method called earlier leaves the tree
    ''' untouched.
    ''' </summary>
    Private _Ready As Boolean
    ''' <summary>
    ''' Re-read from DBDatabase.MainDB both at Load and on each _UpdateUI.
    ''' </summary>
    Private _DB As DBDatabase
    ''' <summary>
    ''' The _Active* fields are all cleared and then re-derived from the focused node's Tag in
    ''' _UpdateUI. The edit, delete, clone and relation handlers act on them rather than on the
    ''' tree.
    ''' </summary>
    Private _ActiveNode As TreeListNode
    Private _ActiveTable As DBTable
    Private _ActiveSource As DBSource
    Private _ActiveRelation As DBTableRelation
    Private _ActiveFilter As DBFilter
    Private _ActiveDBA As Actions.DBABase
    Private _ActiveFItem As DBFormattedItem
    ''' <summary>
    ''' Created on the first opening of the relation panel and only cleared on later openings.
    ''' </summary>
    Private _CurrListTables As List(Of DBTable)
    ''' <summary>
    ''' Mirrors CAdvanced. It is passed to the table fill, and its negation is passed to
    ''' DBTable.ChangeNamesSafe when a table is renamed.
    ''' </summary>
    Private _AdvancedMode As Boolean
    ''' <summary>
    ''' Black serves as the "not captured yet" marker. The first SelectedIndexChanged stores
    ''' LBRelType's own back color here, so the orange highlight can be undone later. Because the
    ''' field is shared, forms opened later reuse the color captured by the first one.
    ''' </summary>
    Private Shared LBRelTypeColor As Color = Color.FromArgb(0, 0, 0)
    ''' <summary>
    ''' Rebuilt in step with CLTmpUsedSrc.Items, so index i in both refers to the same source.
    ''' </summary>
    Private Shared LTmpChosenSrc As New List(Of DBSource)

    ''' <summary>
    ''' The flags collect which buttons apply to the focused item. Table, source and column nodes
    ''' yield an active table, which enables add-relation and delete. Relations, DBABase items and
    ''' formatted items enable only delete. Clone is enabled only for actions, conditions, action
    ''' packs and events. For example, focusing a column node sets _ActiveTable to the column's
    ''' table and _ActiveSource to its source. The info text then shows the source's full name
    ''' followed by the table's relations.
    ''' </summary>
    Private Sub _UpdateUI()
        Try

            Dim addRelVan As Boolean = False
            Dim removeVan As Boolean = False
            Dim cloneVan As Boolean = False
            _DB = DBDatabase.MainDB
            _ActiveTable = Nothing
            _ActiveSource = Nothing
            _ActiveRelation = Nothing
            _ActiveFilter = Nothing
            _ActiveDBA = Nothing
            _ActiveFItem = Nothing
            ' A focused node without a Tag, such as an "add" placeholder, leaves every field
            ' Nothing and every button disabled. It also skips the info refresh.
            _ActiveNode = TLMain.FocusedNode

            If _ActiveNode IsNot Nothing Then
                Dim tagObj As Object = _ActiveNode.Tag
                If tagObj IsNot Nothing Then


                    ' Holds the candidate table until the end, so it can be committed in one place
                    ' for all three table-bearing kinds.
                    Dim at As DBTable = Nothing
                    If TypeOf tagObj Is DBTable Then
                        at = tagObj
                    ElseIf TypeOf tagObj Is DBSource Then
                        ' For a source, the active table is the source's ParentTable.
                        at = DirectCast(tagObj, DBSource).ParentTable(False)
                        ' The source branch sets no delete flag of its own. A source whose
                        ' ParentTable returns Nothing therefore enables neither add-relation nor
                        ' delete.
                        _ActiveSource = DirectCast(tagObj, DBSource)
                    ElseIf TypeOf tagObj Is DBColumn Then
                        at = DirectCast(tagObj, DBColumn).ParentTable()
                        _ActiveSource = DirectCast(tagObj, DBColumn).ParentSource
                    ElseIf TypeOf tagObj Is DBTableRelation Then
                        _ActiveRelation = DirectCast(tagObj, DBTableRelation)
                        removeVan = True
                    ElseIf TypeOf tagObj Is DBABase Then
                        _ActiveDBA = DirectCast(tagObj, DBABase)
                        removeVan = True
                        ' A DBFilter is also a DBABase, so it sets both _ActiveFilter and
                        ' _ActiveDBA.
                        If TypeOf tagObj Is DBFilter Then
                            _ActiveFilter = DirectCast(tagObj, DBFilter)
                        End If
                        If TypeOf tagObj Is DBActionBase OrElse TypeOf tagObj Is DBCondition OrElse
                               TypeOf tagObj Is DBActionPack OrElse TypeOf tagObj Is DBEvent Then
                            cloneVan = True
                        End If

                    ElseIf TypeOf tagObj Is DBFormattedItem Then
                        _ActiveFItem = DirectCast(tagObj, DBFormattedItem)
                        removeVan = True
                    End If

                    ' This is reached only through the table, source or column branches, and only
                    ' when a parent table was found.
                    If at IsNot Nothing Then
                        _ActiveTable = at
                        addRelVan = True
                        removeVan = (_ActiveNode.Tag IsNot Nothing)
                    End If

                    ' Called only for nodes that carry a Tag.
                    _ShowInfo()
                End If
            End If

            BAddRel.Enabled = addRelVan
            BDelete.Enabled = removeVan
            BClone.Enabled = cloneVan
            BEditItem.Enabled = ((_ActiveDBA IsNot Nothing) OrElse (_ActiveFItem IsNot Nothing))
            BEditComment.Enabled = ((_ActiveDBA IsNot Nothing) OrElse (_ActiveFItem IsNot Nothing))

        Catch ex As Exception
            OEBug.Capture(ex, True, True)
        End Try
    End Sub

   
    ''' <summary>
    ''' FirstNode is dereferenced without a check, so the table fill must produce at least one root
    ''' node. The temporary source list is rebuilt on every refresh of this view.
    ''' </summary>
    Private Sub _ShowSources()
        If _Ready Then
            DBFillLists.FillTreeDBTables(TLMain, _DB, False, True, True, _AdvancedMode)
            TLMain.Nodes.FirstNode.Expanded = True
            _ResetTmpListChosenSrc()
        End If
    End Sub

    Private Sub _ShowRelations()
        If _Ready Then
            DBFillLists.FillTreeDBRelations(TLMain, _DB, False)
        End If
    End Sub

    Private Sub _ShowFilters()
        If _Ready Then
            DBFillLists.FillTreeDynBoolExpressions(TLMain, _DB)
        End If
    End Sub

    ''' <summary>
    ''' When DynS is missing or DB functionality is off, no fill is made and the tree keeps whatever
    ''' it held before.
    ''' </summary>
    Private Sub _ShowActions()
        If _Ready Then
            If DynS IsNot Nothing AndAlso DBElem.WEDynamic.DBFunctionalityActivated Then
                DBFillLists.FillTreeDBActions(TLMain, DynS, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the info text in sections: a header (the source's name is preferred over the
    ''' table's), the active table's relations, the active relation with its many-to-many details,
    ''' the active DBA's description and print, and the formatted item's comment and container
    ''' details. The text box is replaced on every call, never appended to.
    ''' </summary>
    Private Sub _ShowInfo()
        Dim sTot As String = ""
        If _ActiveSource IsNot Nothing Then
            sTot &= _ActiveSource.OEFullName() & Environment.NewLine
        ElseIf _ActiveTable IsNot Nothing Then
            sTot &= _ActiveTable.OEFullName() & Environment.NewLine
        End If

        If _ActiveTable IsNot Nothing Then
            ' Relations are printed from the active table's side. Auto relations get an "(auto) "
            ' prefix, and a line is dropped when S0 returns True for it.
            Dim allRelas As List(Of DBTableRelation) =
                _DB.AllRelationsForTable(_ActiveTable, EnuDBTableRelation.rNone, True)
            If allRelas IsNot Nothing Then
                For Each relation As DBTableRelation In allRelas
                    Dim rp As String = relation.Print(_ActiveTable, True)
                    If relation.Auto Then
                        rp = "(auto) " & rp
                    End If
                    If Not S0(rp) Then
                        sTot &= "  " & rp & Environment.NewLine
                    End If
                Next
            End If
        End If

        If _ActiveRelation IsNot Nothing Then
            sTot &= _ActiveRelation.Print() & Environment.NewLine

            ' A many-to-many relation is shown with its combination table. The two relations that
            ' link that table to Table1 and Table2 are printed only when both are found. Any
            ' further relations on the combination table are then counted and listed.
            If _ActiveRelation.Type = EnuDBTableRelation.rManyToMany Then
                Dim combi As DBTable = _DB.GetOrCreateComboTable(_ActiveRelation)
                Dim cr1 As DBTableRelation = _DB.FindRelation(combi, _ActiveRelation.Table1)
                Dim cr2 As DBTableRelation = _DB.FindRelation(combi, _ActiveRelation.Table2)
                If cr1 IsNot Nothing AndAlso cr2 IsNot Nothing Then
                    sTot &= "  Linked auto relations:" & Environment.NewLine
                    sTot &= "  " & cr1.Print() & Environment.NewLine
                    sTot &= "  " & cr2.Print() & Environment.NewLine
                End If
                If combi IsNot Nothing Then
                    Dim allR As List(Of DBTableRelation) = _DB.AllRelationsForTable(combi, EnuDBTableRelation.rNone, False)
                    If allR IsNot Nothing AndAlso allR.Count > 0 Then
                        sTot &= "  " & allR.Count.ToString & " other relations are linked to this combination of " & _
                            _ActiveRelation.Table1.OEName & " + " & _ActiveRelation.Table2.OEName & ":" & Environment.NewLine
                        For Each ar As DBTableRelation In allR
                            sTot &= "    " & ar.Print() & Environment.NewLine
                        Next
                    End If
                End If
            End If
        End If

        If _ActiveDBA IsNot Nothing Then
            ' The description is read in the culture given by CurrCulture(_DynS). The dashed line
            ' separates it from the printed definition.
            If Not _ActiveDBA.OEDescription.IsEmpty AndAlso S1(_ActiveDBA.OEDescription.GetValue(CurrCulture(_DynS))) Then
                sTot &= _ActiveDBA.OEDescription.GetValue(CurrCulture(_DynS)) & Environment.NewLine & " - - - - - - - -" & Environment.NewLine
            End If

            sTot &= _ActiveDBA.Print() & Environment.NewLine

            ' For a condition, the names returned by DynFindConditionUserNames are listed under a
            ' resource heading. The list is omitted when it is empty or Nothing.
            If TypeOf _ActiveDBA Is DBCondition Then
                Dim usersFilters As List(Of String) = DynS.DynFindConditionUserNames(DirectCast(_ActiveDBA, DBCondition), True)
                If usersFilters IsNot Nothing AndAlso usersFilters.Count > 0 Then
                    sTot &= My.Resources.Text.Other._0129 & ":" & Environment.NewLine
                    For Each uf In usersFilters
                        sTot &= "  " & uf & Environment.NewLine
                    Next
                End If
            End If

        End If

        If _ActiveFItem IsNot Nothing Then
            If S1(_ActiveFItem.UserComment(CurrCulture(_DynS))) Then
                sTot &= _ActiveFItem.UserComment(CurrCulture(_DynS)) & Environment.NewLine & " - - - - - - - -" & Environment.NewLine
            End If
            Dim fic As FormattedItemContainer = _ActiveFItem.Container
            If fic IsNot Nothing Then
                ' The detailed print is keyed by the item's ID inside its container.
                sTot &= fic.PrintDetailedInfo(_ActiveFItem.ID, 0)
            End If
        End If

        TBInfo.BackColor = Color.White
        TBInfo.Text = sTot

    End Sub

    ''' <summary>
    ''' Foreign keys are reconstructed before filling, so the tree shows keys implied by the current
    ''' relations. The selected node's Tag is captured first because the fill replaces every node.
    ''' The old node object is stale afterwards and is found again only through its Tag. Only the
    ''' view whose check button is on is rebuilt.
    ''' </summary>
    Private Sub _UpdateTree(Optional ByVal selectedNode As TreeListNode = Nothing)

        DBDatabase.MainDB.ReconstructForeignKeys()

        Dim selectedObj As Object = Nothing
        If selectedNode IsNot Nothing Then
            selectedObj = selectedNode.Tag
        End If
        If CBShowSrc.Checked Then
            _ShowSources()

        ElseIf CBShowRel.Checked Then
            _ShowRelations()

        ElseIf CBActions.Checked Then
            _ShowActions()

        End If

        ' This marks the node as selected but does not focus it. Callers that need the active
        ' fields updated follow up with _SelectNode.
        selectedNode = _FindNodeByTag(selectedObj)
        If selectedNode IsNot Nothing Then
            selectedNode.Selected = True
        End If

        ' Add-relation appears only in the sources view, the only view whose nodes yield an active
        ' table.
        BAddRel.Visible = CBShowSrc.Checked

    End Sub

    ''' <summary>
    ''' Null and tagless nodes are ignored, so placeholders never become the active item through
    ''' this path. Setting FocusedNode raises FocusedNodeChanged, which calls back here. On that
    ''' second entry the node is already focused, so the assignment is skipped and the recursion
    ''' ends after a second _UpdateUI.
    ''' </summary>
    Private Sub _SelectNode(ByVal node As TreeListNode, Optional ByVal expand As Boolean = False)
        If node Is Nothing OrElse node.Tag Is Nothing Then Exit Sub
        If node IsNot Nothing Then
            If TLMain.FocusedNode Is Nothing OrElse (Not TLMain.FocusedNode.Equals(node)) Then
                TLMain.FocusedNode = node
            End If
            If expand Then
                node.Expanded = True
            End If
        End If
        _UpdateUI()
    End Sub

    ''' <summary>
    ''' A depth-first, pre-order search that returns the first node whose Tag Equals o. With root
    ''' tables A and B, a source of B is looked for in A, then in A's subtree, then in B, then in
    ''' B's subtree. A null o returns Nothing at once, so callers can pass the result of a failed
    ''' dialog straight to _SelectNode.
    ''' </summary>
    Private Function _FindNodeByTag(ByVal o As Object, Optional ByVal root As TreeListNode = Nothing) As TreeListNode
        If o Is Nothing Then Return Nothing
        Dim nodes As TreeListNodes = TLMain.Nodes
        If root IsNot Nothing Then
            nodes = root.Nodes
        End If
        If nodes Is Nothing Then Return Nothing
        For i As Integer = 0 To nodes.Count - 1
            Dim aNode As TreeListNode = nodes(i)
            If aNode.Tag IsNot Nothing AndAlso aNode.Tag.Equals(o) Then
                Return aNode
            End If
            Dim possibleNode As TreeListNode = _FindNodeByTag(o, aNode)
            If possibleNode IsNot Nothing Then
                Return possibleNode
            End If
        Next
        Return Nothing
    End Function

    Private Sub TLMain_FocusedNodeChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TLMain.FocusedNodeChanged
        ' _SelectNode ignores tagless nodes. Focusing a placeholder therefore leaves the _Active*
        ' fields holding the previously focused item.
        If e Is Nothing OrElse e.Node Is Nothing Then Exit Sub
        _SelectNode(e.Node)
    End Sub
    Private Sub TLMain_BeforeCollapse(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.BeforeCollapseEventArgs) Handles TLMain.BeforeCollapse
    End Sub
    Private Sub TLMain_AfterCollapse(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.NodeEventArgs) Handles TLMain.AfterCollapse
    End Sub


    ''' <summary>
    ''' Table nodes expand when focused, so their sources become visible.
    ''' </summary>
    Private Sub TLMain_AfterFocusNode(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.NodeEventArgs) Handles TLMain.AfterFocusNode
        If e Is Nothing OrElse e.Node Is Nothing OrElse e.Node.Tag Is Nothing Then Exit Sub
        If TypeOf e.Node.Tag Is ZenleTro.DB.DBSrc.DBTable Then
            e.Node.Expanded = True
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the info from the current _Active* fields without re-reading the focused node.
    ''' </summary>
    Private Sub TLMain_Click(sender As Object, e As EventArgs) Handles TLMain.Click
        _ShowInfo()
    End Sub

    ''' <summary>
    ''' The placeholder's parent Tag decides what is created. Each branch rebuilds the tree and
    ''' focuses the new item, then exits.
    ''' </summary>
    Private Sub _AddNodeClicked(ByVal node As TreeListNode)
        Dim objAbove As Object = node.ParentNode.Tag
        If TypeOf objAbove Is DBTable Then
            ' Each comma-separated spec reads "name [type] [INDEX] [NOT NULL] [DEFAULT value]".
            ' Because the input is split on every comma, a comma inside a quoted default splits
            ' the spec in two.
            Dim input As String = InputBox("(ex. col1 int INDEX NOT NULL DEFAULT 1,col2 double,col3, col4 text DEFAULT ""None""", My.Resources.Text.Other._0105 & " (+type:")
            If S1(input) Then
                Dim allInput() As String = input.Split(",")
                For Each aIn As String In allInput
                    input = aIn.Trim
                    Dim flags As String = ""
                    ' The first word is the name, and the rest are flags. A bare name has empty
                    ' flags and gets a text source.
                    If input.IndexOf(" ") > 0 Then
                        flags = AllExceptFirstInSplit(input, " ")
                    End If
                    input = FirstInSplit(input, " ")
                    Dim notNull As Boolean = flags.Contains("NOT NULL")
                    Dim cdef As Object = Nothing
                    ' The default is everything after "DEFAULT ", so it must come last. For col4
                    ' text DEFAULT "None", s is "None" in quotes and its first and last characters
                    ' are stripped. For DEFAULT 1, s becomes Integer 1, and 1.5 becomes a Double.
                    ' DEFAULT 1 INDEX gives s = "1 INDEX", which both parses reject, so no default
                    ' is set.
                    If flags.Contains("DEFAULT ") Then
                        Dim ci = flags.IndexOf("DEFAULT ") + ("DEFAULT ").Length
                        Dim s = flags.Substring(ci)
                        If s.StartsWith("""") Then
                            cdef = s.Substring(1, s.Length - 2)
                        Else
                            Dim i As Integer
                            If Integer.TryParse(s, i) Then
                                cdef = i
                            Else
                                Dim d As Double
                                If Double.TryParse(s, d) Then
                                    cdef = d
                                End If
                            End If
                        End If
                    End If
                    Dim indexed As Boolean = flags.Contains("INDEX")
                    ' The type word is the first flag in lower case. An unknown word, or a flag
                    ' such as INDEX placed first, falls through to a text source.
                    flags = FirstInSplit(flags, " ").ToLower
                    Dim at As DBTable = DirectCast(objAbove, DBTable)
                    Dim result As DBSource
                    Select Case flags
                        Case "int", "i"
                            result = at.AddSInt(input)
                        Case "double", "d"
                            result = at.AddSDouble(input)
                        Case Else
                            result = at.AddSText(input)
                    End Select
                    ' Only the first column of the new source receives the not-null, default and
                    ' index settings.
                    If result IsNot Nothing AndAlso result.Columns.Count > 0 Then
                        With result.Columns(0)
                            .MustHaveValue = notNull
                            .DefaultValue = cdef
                            .Indexed = indexed
                        End With
                    End If
                    ' Runs once per spec, so after the loop the last created source is focused.
                    _UpdateTree(TLMain.FocusedNode)
                    _SelectNode(_FindNodeByTag(result))
                Next
            End If
            Exit Sub
        End If
        If TypeOf objAbove Is DBDatabase Then
            ' The new table is created with the literal name "table" and can be renamed afterwards
            ' by double-click.
            Dim result As DBTable = DirectCast(objAbove, DBDatabase).NewTable("table", True)
            _UpdateTree(TLMain.FocusedNode)
            _SelectNode(_FindNodeByTag(result))
            Exit Sub
        End If
        ' The action groups are lists of IDAUnit. The group is identified by Equals against DynS's
        ' collections.
        If (TypeOf objAbove Is List(Of IDAUnit)) AndAlso (DynS IsNot Nothing) Then
            If objAbove.Equals(DynS.DynActions) Then
                ' If the action dialog returns Nothing, _FindNodeByTag returns Nothing and
                ' _SelectNode does nothing.
                Dim result As DBABase = FrmDBEditAction.OpenEditDialog(Me, DynS)
                _UpdateTree(TLMain.FocusedNode)
                _SelectNode(_FindNodeByTag(result), True)
                Exit Sub
            ElseIf objAbove.Equals(DynS.DynActionPacks) Then
                ' The action pack and the event are created with empty names. No edit dialog is
                ' opened for them here.
                Dim result As DBABase = New DBActionPack(DynS, "")
                _UpdateTree(TLMain.FocusedNode)
                _SelectNode(_FindNodeByTag(result), True)
                Exit Sub
            ElseIf objAbove.Equals(DynS.DynEvents) Then
                Dim result As DBABase = New DBEvent(DynS, "", DBEvent.EnuEventType.OnLoad)
                _UpdateTree(TLMain.FocusedNode)
                _SelectNode(_FindNodeByTag(result), True)
                Exit Sub
            ElseIf objAbove.Equals(DynS.DynFilters) OrElse objAbove.Equals(DynS.DynConditions) Then
                Dim result As DynBoolExprBase
                If objAbove.Equals(DynS.DynFilters) Then
                    result = DBFilter.CreateNewFilter(DynS)
                Else
                    result = DBCondition.CreateNewCondition(DynS)
                End If
                ' The new filter or condition is handed to the boolean-expression dialog, and its
                ' return value is what gets focused.
                result = FrmDBEditBoolExpr.OpenEditDialog(Me, result)
                _UpdateTree(TLMain.FocusedNode)
                _SelectNode(_FindNodeByTag(result), True)
                Exit Sub
            End If
        End If
        If TypeOf objAbove Is DBABase Then
            ' A late-bound call on Object. Inherited read-only items refuse any addition.
            If objAbove.InheritedReadOnly Then
                OEMsgBox(My.Resources.Text.Other._0114, MsgBoxType.Info)
                Exit Sub
            End If
            If TypeOf objAbove Is DBActionPack Then
                ' The placeholder under an action pack or an event opens the same list editors
                ' used by BEditItem. The parent is then focused again, since the children are
                ' picked from existing items.
                _EditActionPack(DirectCast(objAbove, DBActionPack))
            ElseIf TypeOf objAbove Is DBEvent Then
                _EditEvent(DirectCast(objAbove, DBEvent))
            End If
            _UpdateTree(TLMain.FocusedNode)
            _SelectNode(_FindNodeByTag(objAbove), True)
            Exit Sub
        End If
        If TypeOf objAbove Is FormattedItemContainer Then
            ' Focus and rebuild happen only when the dialog returns an item.
            Dim fi As DBFormattedItem = FrmDBEditFormattedItem.OpenEditDialog(Me, DynS, Nothing, False, True)
            If fi IsNot Nothing Then
                _UpdateTree()
                _SelectNode(_FindNodeByTag(fi), True)
            End If
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Actions, boolean expressions and formatted items open their edit dialog. The active field is
    ''' set explicitly first, because BEditItem_Click reads it rather than the node. Tables, sources
    ''' and other DBA items are renamed instead.
    ''' </summary>
    Private Sub _DblClickExistingItem(ByVal node As TreeListNode)
        If TypeOf node.Tag Is DBTable OrElse TypeOf node.Tag Is DBSource OrElse TypeOf node.Tag Is DBABase OrElse TypeOf node.Tag Is DBFormattedItem Then
            If TypeOf node.Tag Is DBABase AndAlso DirectCast(node.Tag, DBABase).InheritedReadOnly Then
                OEMsgBox(My.Resources.Text.Other._0114, MsgBoxType.Info)
                Exit Sub
            End If
            If TypeOf node.Tag Is DBActionBase OrElse TypeOf node.Tag Is DynBoolExprBase Then
                _ActiveDBA = DirectCast(node.Tag, DBABase)
                BEditItem_Click(Nothing, Nothing)
            ElseIf TypeOf node.Tag Is DBFormattedItem Then
                _ActiveFItem = DirectCast(node.Tag, DBFormattedItem)
                BEditItem_Click(Nothing, Nothing)
            Else
                Dim cText As String = node.GetDisplayText(0)
                ' The prompt is prefilled with the first word of the node's display text. An empty
                ' result leaves the name unchanged.
                Dim input As String = InputBox(My.Resources.Text.Other._0105 & ":", "", FirstInSplit(cText, " "))
                If S1(input) Then
                    If TypeOf node.Tag Is DBTable Then
                        ' The second argument is the inverse of advanced mode.
                        DirectCast(node.Tag, DBTable).ChangeNamesSafe(input, Not _AdvancedMode)
                    End If
                    If TypeOf node.Tag Is DBSource Then
                        ' The new name goes through DBSource.SafeName together with the current
                        ' name.
                        DirectCast(node.Tag, DBSource).SourceName =
                            DBSource.SafeName(input, DirectCast(node.Tag, DBSource).SourceName)
                    End If
                    If TypeOf node.Tag Is DBABase Then
                        DirectCast(node.Tag, DBABase).Name = input
                    End If
                End If
                ' After the rename, an action pack also opens its action list. An event asks for a
                ' new priority, which keeps its old value when the input box is cancelled or does
                ' not parse as an integer.
                If TypeOf node.Tag Is DBActionPack Then
                    _ActiveDBA = DirectCast(node.Tag, DBABase)
                    BEditItem_Click(Nothing, Nothing)
                ElseIf TypeOf node.Tag Is DBEvent Then
                    Dim thisEvent As DBEvent = DirectCast(node.Tag, DBEvent)
                    Dim inputPrio As Integer = thisEvent.Priority
                    If Integer.TryParse(InputBox(My.Resources.Text.Other._0221 & ":", "", inputPrio.ToString), inputPrio) Then
                        thisEvent.Priority = inputPrio
                    End If
                End If
            End If

            ' The node passed in has its Tag captured, so the renamed item stays selected after
            ' the rebuild.
            _UpdateTree(node)

        End If
    End Sub
    Private Sub TLMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TLMain.DoubleClick
        Dim node As TreeListNode = TLMain.FocusedNode
        If node Is Nothing Then Exit Sub
        ' Double-click acts only in the sources and actions views. A tagless node under a tagged
        ' parent whose text equals DBFillLists.AddNodeName is the "add" placeholder.
        If CBShowSrc.Checked OrElse CBActions.Checked Then
            If node.Tag Is Nothing AndAlso node.ParentNode IsNot Nothing AndAlso node.ParentNode.Tag IsNot Nothing Then
                If node.GetDisplayText(0) = DBFillLists.AddNodeName Then
                    _AddNodeClicked(node)
                End If

            ElseIf node.Tag IsNot Nothing Then
                _DblClickExistingItem(node)


            End If
        End If
    End Sub

#Region "Menu Buttons"


  
    ''' <summary>
    ''' The active DBA takes precedence over the active formatted item. Dialog results are not used,
    ''' because the existing object is edited in place. Action packs and events are checked before
    ''' the general action and expression types.
    ''' </summary>
    Private Sub BEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BEditItem.Click
        If _ActiveDBA IsNot Nothing Then
            If _ActiveDBA.InheritedReadOnly Then
                OEMsgBox(My.Resources.Text.Other._0114, MsgBoxType.Info)
                Exit Sub
            End If
            If TypeOf _ActiveDBA Is DBActionPack Then
                _EditActionPack(DirectCast(_ActiveDBA, DBActionPack))
            ElseIf TypeOf _ActiveDBA Is DBEvent Then
                _EditEvent(DirectCast(_ActiveDBA, DBEvent))
            ElseIf TypeOf _ActiveDBA Is DBActionBase Then
                FrmDBEditAction.OpenEditDialog(Me, DynS, DirectCast(_ActiveDBA, DBActionBase))
            ElseIf TypeOf _ActiveDBA Is DynBoolExprBase Then
                FrmDBEditBoolExpr.OpenEditDialog(Me, DirectCast(_ActiveDBA, DynBoolExprBase))
            End If
            _UpdateTree()
            _SelectNode(_FindNodeByTag(_ActiveDBA), True)
            Exit Sub
        End If
        If _ActiveFItem IsNot Nothing Then
            FrmDBEditFormattedItem.OpenEditDialog(Me, DynS, _ActiveFItem, False)
            _UpdateTree()
            _SelectNode(_FindNodeByTag(_ActiveFItem), True)
        End If

    End Sub

    ''' <summary>
    ''' The parent's Tag is captured before disposal so that the parent can be focused after the
    ''' rebuild. When that Tag is Nothing, nothing gets focused.
    ''' </summary>
    Private Sub BDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDelete.Click
        If _ActiveNode Is Nothing Then Exit Sub
        Dim o As Object = _ActiveNode.Tag
        Dim parentNode As TreeListNode = _ActiveNode.ParentNode
        Dim parentO As Object = Nothing
        If parentNode IsNot Nothing Then
            parentO = parentNode.Tag
        End If
        If o Is Nothing Then Exit Sub
        If TypeOf o Is DBTable Then
            DirectCast(o, DBTable).Dispose()
        ElseIf TypeOf o Is DBSource Then
            DirectCast(o, DBSource).Dispose()
        ElseIf TypeOf o Is DBColumn Then
            DirectCast(o, DBColumn).Dispose()
        ElseIf TypeOf o Is DBTableRelation Then
            DirectCast(o, DBTableRelation).Dispose()
        ElseIf TypeOf o Is DBFilter Then
            DirectCast(o, DBFilter).Dispose()
        ElseIf TypeOf o Is DBABase Then
            If DirectCast(o, DBABase).InheritedReadOnly Then
                OEMsgBox(My.Resources.Text.Other._0114, MsgBoxType.Info)
                Exit Sub
            End If
            Dim disposeItem As Boolean = True
            ' An action pack under an event, or an action under an action pack, is only removed
            ' from its parent's list and not disposed. Any other DBA is disposed.
            If TypeOf parentO Is DBABase Then
                If TypeOf o Is DBActionPack AndAlso TypeOf parentO Is DBEvent Then
                    DirectCast(parentO, DBEvent).ActionPacks.Remove(DirectCast(o, DBActionPack))
                    disposeItem = False
                ElseIf TypeOf o Is DBActionBase AndAlso TypeOf parentO Is DBActionPack Then
                    DirectCast(parentO, DBActionPack).Actions.Remove(DirectCast(o, DBActionBase))
                    disposeItem = False
                End If
            End If
            If disposeItem Then
                DirectCast(o, DBABase).Dispose()
            End If
        ElseIf TypeOf o Is DBFormattedItem Then
            Dim fi As DBFormattedItem = DirectCast(o, DBFormattedItem)
            Dim fullId As String = fi.FullID()
            ' Users of a formatted item are found by its full ID. When there are any, their names
            ' are joined with ", " into a yes/no warning, and any answer but Yes cancels the
            ' deletion.
            Dim usedBy As List(Of String) = _DynS.DynFindSrcUsersNames(fullId)
            If usedBy IsNot Nothing AndAlso usedBy.Count > 0 Then
                Dim usedByS As String = ""
                For Each ub In usedBy
                    usedByS = AddWithSeparator(usedByS, ub, ", ")
                Next
                If OEMsgBoxRich(ModMsgBoxRich.MsgBoxRichType.ConfirmYesNo,
                    "", String.Format(My.Resources.Text.Other._0249, usedByS), "", Forms.FrmRichMsgBox.EnuRichMsgBoxImageType.Warning) _
                        <> ModMsgBoxRich.MsgBoxRichReturn.Yes Then
                    Exit Sub
                End If
            End If
            fi.Dispose()

        End If

        _UpdateTree()
        _SelectNode(_FindNodeByTag(parentO), True)

    End Sub

#End Region
#Region "Relation management (add-table)"
    ''' <summary>
    ''' Fills the panel's table list with every non-auto table except the active one. Tables that
    ''' already have a relation get a prefix, "(" + PrintShortest + ")", ahead of their name. The
    ''' prefix is stripped again by _TableFromList. The panel opens at the button's position.
    ''' </summary>
    Private Sub BAddRel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BAddRel.Click
        If _ActiveTable Is Nothing Then Exit Sub
        LBListTables.Items.Clear()
        If _CurrListTables Is Nothing Then
            _CurrListTables = New List(Of DBTable)
        Else
            _CurrListTables.Clear()
        End If
        For Each dt As DBTable In _DB.Tables
            If Not dt.Equals(_ActiveTable) AndAlso (Not dt.Auto) Then
                Dim rel As DBTableRelation = _DB.FindRelation(_ActiveTable, dt)
                Dim strName As String = dt.OEName
                If rel IsNot Nothing Then
                    strName = "(" & rel.PrintShortest(_ActiveTable) & ")" & strName
                End If
                LBListTables.Items.Add(strName)
            End If
        Next
        LBListTables.SortOrder = SortOrder.Ascending
        ' Defaults to the first relation type, so the label and confirm button always have a type.
        If LBRelType.SelectedIndex = -1 Then
            LBRelType.SelectedIndex = 0
        End If
        PRelation.Left = BAddRel.Left
        PRelation.Top = BAddRel.Top
        PRelation.Show()
        _UpdateRelLabel()
    End Sub

    Private Sub BRelCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BRelCancel.Click
        PRelation.Hide()
    End Sub


    ''' <summary>
    ''' The text is resolved back to a table after cutting everything up to the first ")" of a
    ''' prefixed entry. When indList is non-negative it overrides the current selection.
    ''' </summary>
    Private Function _TableFromList(ByVal list As ListBoxControl, Optional ByVal indList As Integer = -1) As DBTable
        Dim ind As Integer = LBListTables.SelectedIndex
        If indList >= 0 Then
            ind = indList
        End If
        If ind < 0 Then Return Nothing
        Dim strO As String = CStr(LBListTables.Items(ind))
        If strO.StartsWith("(") Then
            Dim indexOf As Integer = strO.IndexOf(")")
            strO = strO.Substring(indexOf + 1)
        End If
        Return _DB.FindTableByOEName(strO)
    End Function
    ''' <summary>
    ''' The relation-type index is turned into an ordered table pair. With index 0 the other table
    ''' is Table1 of a one-to-many relation, and with index 1 the active table is. Index 2 gives
    ''' many-to-many. Index 3 gives one-to-one after a confirmation, whose text puts the foreign key
    ''' in the active table. The same mapping is used in reverse by
    ''' LBListTables_SelectedIndexChanged.
    ''' </summary>
    Private Sub BAddRelConfirm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BAddRelConfirm.Click
        If _DB Is Nothing OrElse _ActiveTable Is Nothing Then Exit Sub
        Dim srcAt As DBSource = _ActiveSource
        Dim otherTable As DBTable = _TableFromList(LBListTables)
        If otherTable Is Nothing Then Exit Sub
        Dim at1 As DBTable = _ActiveTable
        Dim at2 As DBTable = otherTable
        Dim relType As EnuDBTableRelation

        Select Case LBRelType.SelectedIndex
            Case 0
                at2 = _ActiveTable
                at1 = otherTable
                relType = EnuDBTableRelation.r1ToMany
            Case 1
                relType = EnuDBTableRelation.r1ToMany
            Case 2
                relType = EnuDBTableRelation.rManyToMany
            Case 3
                If OEMsgBox("Create relation implying a foreign key in " & at1.OEFullName() & "?",
                            MsgBoxType.Question_YesNo) <> MsgBoxReturn.Yes Then
                    Exit Sub
                End If
                relType = EnuDBTableRelation.r1To1
        End Select

        Dim newRel As DBTableRelation = _DB.AddOrModifyRelation(at1, at2, relType)

        ' When an int or foreign-key source was focused, the relation's foreign-key source takes
        ' its place. Keys are reconstructed so that the new key exists, the old source is
        ' disposed, and the key inherits its name. A focused int source "customer_id" thus ends up
        ' as the relation's key named "customer_id".
        If srcAt IsNot Nothing AndAlso
           (srcAt.SType = EnuDBType.tInt Or srcAt.SType = EnuDBType.tForeignKey) Then
            _ActiveTable.ReconstructForeignKeys()
            Dim srcFk As DBSForeignKey = _ActiveTable.GetForeignKeySource(newRel)
            If srcFk IsNot Nothing Then
                Dim sName As String = srcAt.SourceName
                srcAt.Dispose()
                srcFk.SourceName = sName
            End If
        End If

        If newRel IsNot Nothing Then
            OEMsgBox("Added relation: " & newRel.Print(), MsgBoxType.Info)
        End If
        PRelation.Hide()
        _UpdateTree(TLMain.FocusedNode)
    End Sub


    ''' <summary>
    ''' Loops on the two-list dialog until the user neither adds nor edits. The dialog's result
    ''' carries control entries: "__AddNew::" anywhere, "__Edit::name" first, then
    ''' "__SelectedInd::n". A Nothing result is a cancel and leaves the pack unchanged.
    ''' </summary>
    Private Sub _EditActionPack(ByVal ap As DBActionPack)
        If DynS Is Nothing Then Exit Sub
        Dim selectedInd As Integer = -1
        Dim selectedName As String = ""
        Do
            Dim oeNames As List(Of String) = FrmDBDoubleList.DBAEditDialog(Me, DynS.DynActions, ap.Actions,
                                                                DynS.DynActions, False, True, True, selectedInd,
                                                                selectedName)
            If oeNames Is Nothing Then Exit Sub
            Dim addNew As Boolean = oeNames.Contains("__AddNew::")
            oeNames.Remove("__AddNew::")
            Dim editName = ""
            ' The edit marker is removed first so that the index marker becomes element 0. For
            ' example, {"__Edit::A1","__SelectedInd::2","A1","A3"} gives editName A1, index 2 and
            ' actions [A1, A3]. Integer.Parse throws if the index text is not numeric.
            If oeNames.Count > 0 AndAlso oeNames(0).StartsWith("__Edit::") Then
                editName = oeNames(0).Replace("__Edit::", "")
                oeNames.RemoveAt(0)
            End If
            selectedName = ""
            selectedInd = -1
            If oeNames.Count > 0 AndAlso oeNames(0).StartsWith("__SelectedInd::") Then
                selectedInd = Integer.Parse(oeNames(0).Replace("__SelectedInd::", ""))
                oeNames.RemoveAt(0)
            End If
            ' The pack's actions are replaced in the order the names are listed. Names not found
            ' in DynS.DynActions, or not naming a DBActionBase, are dropped.
            ap.Actions.Clear()
            For Each oen As String In oeNames

                Dim action As DBABase = PageDynStructure.DynFindByName(oen, DynS.DynActions)
                If action IsNot Nothing AndAlso TypeOf action Is DBActionBase Then
                    ap.AddAction(DirectCast(action, DBActionBase))
                End If

            Next
            ' After an add, the new action's name is passed back so that the reopened dialog
            ' highlights it. An edit reopens the dialog with only the returned index.
            If addNew Then
                Dim ba As DBABase = FrmDBEditAction.OpenEditDialog(Me, DynS)
                If ba IsNot Nothing Then
                    selectedName = ba.Name
                End If
            ElseIf S1(editName) Then
                Dim action As DBABase = PageDynStructure.DynFindByName(editName, DynS.DynActions)
                FrmDBEditAction.OpenEditDialog(Me, DynS, action)
            Else
                Exit Do
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Runs a single pass: the event's packs are replaced by the named ones, and unknown names are
    ''' skipped. A cancelled dialog exits before the priority prompt, and a priority that does not
    ''' parse keeps the old value.
    ''' </summary>
    Private Sub _EditEvent(ByVal ev As DBEvent)
        If DynS Is Nothing Then Exit Sub
        Dim oenames As List(Of String) = FrmDBDoubleList.DBAEditDialog(Me, DynS.DynActionPacks, ev.ActionPacks,
                                                                      DynS.DynActionPacks, False, False)
        If oenames Is Nothing Then Exit Sub
        ev.ActionPacks.Clear()
        For Each oen As String In oenames
            Dim daPack As DBABase = PageDynStructure.DynFindByName(oen, DynS.DynActionPacks)
            If daPack IsNot Nothing Then
                ev.AddActionPack(DirectCast(daPack, DBActionPack))
            End If
        Next
        Dim inputPrio As Integer = ev.Priority
        If Integer.TryParse(InputBox(My.Resources.Text.Other._0221 & ":", "", inputPrio.ToString), inputPrio) Then
            ev.Priority = inputPrio
        End If
    End Sub

    ''' <summary>
    ''' Handles both lists. When the selected table already has a relation to the active table,
    ''' LBRelType is forced to that relation's type and tinted orange. Changing LBRelType re-runs
    ''' this handler, which sets the type back, so an existing one-to-one, one-to-many or
    ''' many-to-many relation cannot be switched to another type here. With no relation, the
    ''' captured default color is restored.
    ''' </summary>
    Private Sub LBListTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBListTables.SelectedIndexChanged, LBRelType.SelectedIndexChanged
        If LBRelTypeColor = Color.FromArgb(0, 0, 0) Then
            LBRelTypeColor = LBRelType.BackColor
        End If
        If _ActiveTable Is Nothing Then Exit Sub
        Dim selTable As DBTable = _TableFromList(LBListTables)
        If selTable Is Nothing Then
            _UpdateRelLabel()
            Exit Sub
        End If
        Dim rel As DBTableRelation = _DB.FindRelation(_ActiveTable, selTable)
        If rel Is Nothing Then
            LBRelType.BackColor = LBRelTypeColor
            _UpdateRelLabel()
            Exit Sub
        End If
        Dim c As Color = Color.FromArgb(255, 196, 128)
        Select Case rel.Type
            Case EnuDBTableRelation.r1To1
                LBRelType.SelectedIndex = 3
            Case EnuDBTableRelation.rManyToMany
                LBRelType.SelectedIndex = 2
            Case EnuDBTableRelation.r1ToMany
                ' A one-to-many relation maps to index 1 when the active table is its Table1, and
                ' to index 0 otherwise. This matches the pairing in BAddRelConfirm_Click.
                If rel.Table1.Equals(_ActiveTable) Then
                    LBRelType.SelectedIndex = 1
                Else
                    LBRelType.SelectedIndex = 0
                End If
            Case Else
                ' Any other relation type keeps the default color and the current index.
                c = LBRelTypeColor
        End Select

        LBRelType.SetSelected(LBRelType.SelectedIndex, True)
        LBRelType.BackColor = c
        _UpdateRelLabel()
    End Sub
    ''' <summary>
    ''' Updates only while the panel is shown. The label joins the active table's name, the type
    ''' text and the list entry, including any relation prefix.
    ''' </summary>
    Private Sub _UpdateRelLabel()
        If _ActiveTable Is Nothing OrElse (Not PRelation.Visible) Then Exit Sub
        Dim lName As String = "Add relation: "
        If LBRelType.SelectedItem IsNot Nothing AndAlso LBListTables.SelectedItem IsNot Nothing Then
            lName &= _ActiveTable.OEName & LBRelType.SelectedItem.ToString() & LBListTables.SelectedItem.ToString()
        End If
        LRelationName.Text = lName
    End Sub

    ''' <summary>
    ''' The first tree built is the actions view. Other views appear only after a check button
    ''' changes.
    ''' </summary>
    Private Sub DBFrmStructureEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _AdvancedMode = CAdvanced.Checked
        Dim db As DBDatabase = DBDatabase.MainDB
        _DB = db
        _Ready = True
        _ShowActions()

        TestDBStructureOnce(DynS)
        ' The error icon is saved before it may be cleared, because BErrLog_Click restores it from
        ' _errImage.
        _errImage = BErrLog.Image
        If Not DBErrorsPresent() Then
            BErrLog.Image = Nothing
        End If

        BCleanUnused.Visible = False
        If DynS IsNot Nothing Then
            ' The clean button's count shows unused values, plus lost formatted items when there
            ' are any. For example, 3 unused values and 2 lost items give " (3 + 2)", and 3 and 0
            ' give " (3)".
            Dim unusedC As Integer = DynS.GetUnusedValues.Count
            Dim unuseLIC As Integer = DynS.GetLostFormattedItems.Count
            BCleanUnused.Visible = unusedC + unuseLIC > 0
            Dim countS As String = unusedC.ToString
            If unuseLIC > 0 Then
                countS &= " + " & unuseLIC.ToString
            End If
            BCleanUnused.Text &= " (" & countS & ")"
        End If

        ' The original caption is stored before _UpdateLocFormatsButton appends counts, so
        ' repeated updates never stack counts.
        _BDeleteLocFormats_Text = BDeleteLocFormats.Text
        _UpdateLocFormatsButton()
        BSavePage.Enabled = False

    End Sub
#End Region

    Public Shared Sub TestStartup()
    End Sub
#Region "Action management (Save/Test/Delete)"
    ''' <summary>
    ''' Lists every source of every MainDB table that is neither a primary nor a foreign key.
    ''' </summary>
    Private Sub _ResetTmpListChosenSrc()
        LTmpChosenSrc.Clear()
        CLTmpUsedSrc.Items.Clear()
        For Each t As DBTable In DBDatabase.MainDB.Tables
            For Each src As DBSource In t.Sources
                If Not ((src.IsPrimaryKey Or src.IsForeignKey)) Then
                    LTmpChosenSrc.Add(src)
                    CLTmpUsedSrc.Items.Add(src.OEFullName())
                End If
            Next
        Next
    End Sub

    Private Sub BTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTest.Click
    End Sub

#End Region

    Private Sub BDBGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The generator's output separates statements with ";NQ;", and each separator is shown as
        ' a blank line.
        Dim sTot As String = DBStructureGenerator.MainGen.GenerateAndShowSQL(CRunDatabase.Checked)
        TBInfo.Text = sTot.Replace(";NQ;", Environment.NewLine & Environment.NewLine)
    End Sub

    Private Sub CLTmpUsedSrc_MouseEnter(sender As System.Object, e As System.EventArgs) Handles CLTmpUsedSrc.MouseEnter
        ' The list expands to 164x144 while hovered and shrinks to 64x40 on leave.
        CLTmpUsedSrc.Height = 144
        CLTmpUsedSrc.Width = 164
    End Sub
    Private Sub CLTmpUsedSrc_MouseLeave(sender As System.Object, e As System.EventArgs) Handles CLTmpUsedSrc.MouseLeave
        CLTmpUsedSrc.Height = 40
        CLTmpUsedSrc.Width = 64
    End Sub
    Private Sub CLTmpUsedSrc_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles CLTmpUsedSrc.MouseMove
        ' Moving into the right half of the current width collapses the list. When expanded, any X
        ' above 82 collapses it.
        If e.X > CLTmpUsedSrc.Width \ 2 Then
            CLTmpUsedSrc_MouseLeave(sender, e)
        End If
    End Sub

    Private Sub DBFrmStructureEditor_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated

    End Sub

    ''' <summary>
    ''' CBShowSrc, CBShowRel and CBActions share GroupIndex 1, so only one is checked at a time. A
    ''' switch raises CheckedChanged on two buttons and rebuilds the tree twice. The buttons then act
    ''' on the node the new view focuses (its first), not on a node of the former view.
    ''' </summary>
    Private Sub CBShowSrc_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CBShowSrc.CheckedChanged, CBShowRel.CheckedChanged, CBActions.CheckedChanged
        _UpdateTree()
        _UpdateUI()
    End Sub

    ''' <summary>
    ''' Closes the selection panel and re-enables TLMain.
    ''' </summary>
    Private Sub BListSelectCancel_Click(sender As Object, e As EventArgs) Handles BListSelectCancel.Click
        TLMain.Enabled = True
        PCListSelect.Hide()
    End Sub

    ''' <summary>
    ''' The selected text is looked up by name: in DynS.DynActions for an action pack, in
    ''' DynS.DynActionPacks for an event. The found item is appended. SelectedItem is dereferenced,
    ''' so an item must be selected.
    ''' </summary>
    Private Sub BListSelectOk_Click(sender As Object, e As EventArgs) Handles BListSelectOk.Click
        If _ActiveDBA IsNot Nothing Then
            Dim itemText As String = LBSelectList.SelectedItem.ToString()
            If TypeOf _ActiveDBA Is DBActionPack Then
                Dim ba As DBABase = PageDynStructure.DynFindByName(itemText, _DynS.DynActions)
                DirectCast(_ActiveDBA, DBActionPack).AddAction(ba)
            ElseIf TypeOf _ActiveDBA Is DBEvent Then
                Dim ba As DBABase = PageDynStructure.DynFindByName(itemText, _DynS.DynActionPacks)
                DirectCast(_ActiveDBA, DBEvent).AddActionPack(ba)
            End If
        End If
        TLMain.Enabled = True
        PCListSelect.Hide()
    End Sub

    ''' <summary>
    ''' The rebuild passes no node, so the selection is not restored.
    ''' </summary>
    Private Sub CAdvanced_CheckedChanged(sender As Object, e As EventArgs) Handles CAdvanced.CheckedChanged
        _AdvancedMode = CAdvanced.Checked
        _UpdateTree()
    End Sub

    Private _errImage As Image
    ''' <summary>
    ''' Re-runs the structure test before reading the log, so the icon and the text reflect the
    ''' current state.
    ''' </summary>
    Private Sub BErrLog_Click(sender As Object, e As EventArgs) Handles BErrLog.Click
        TestDBStructureOnce(DynS)
        If Not DBErrorsPresent() Then
            BErrLog.Image = Nothing
        Else
            BErrLog.Image = _errImage
        End If
        Dim dbErr As String = DBErrorsPrintLog()
        If S1(dbErr) Then
            TBInfo.Text = "! Last DB errors !" & Environment.NewLine & dbErr
        Else
            TBInfo.Text = "OK, no errors found."
        End If
    End Sub

    ''' <summary>
    ''' Lost formatted items are cleaned before unused values. The button is hidden without a
    ''' recount.
    ''' </summary>
    Private Sub BCleanUnused_Click(sender As Object, e As EventArgs) Handles BCleanUnused.Click
        DynS.CleanLostFormattedItems()
        DynS.CleanUnusedValues()
        BCleanUnused.Visible = False
    End Sub

    ''' <summary>
    ''' The description of a DBA, or the user-comment string of a formatted item, is edited in the
    ''' culture given by CurrCulture(_DynS). A DBA gets the edited string assigned back. A formatted
    ''' item stores it through SetCloneUserComment. Nothing changes when InputLS returns False.
    ''' </summary>
    Private Sub BEditComment_Click(sender As Object, e As EventArgs) Handles BEditComment.Click
        If _ActiveDBA IsNot Nothing OrElse _ActiveFItem IsNot Nothing Then
            Dim ls As WebElement.DataType.LocalizableString
            If _ActiveDBA IsNot Nothing Then
                ls = _ActiveDBA.OEDescription
            Else
                ls = _ActiveFItem.GetUserCommentLS()
            End If
            If FrmDBEnterValue.InputLS(Me, ls, CurrCulture(_DynS), My.Resources.Text.Other._0124 & ":", My.Resources.Text.Other._0124) Then
                If _ActiveDBA IsNot Nothing Then
                    _ActiveDBA.OEDescription = ls
                Else
                    _ActiveFItem.SetCloneUserComment(ls)
                End If
                _ShowInfo()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts writable OnLoad events whose first pack, if they have one, is writable. Read-only
    ''' events are ignored, so a page whose only OnLoad event is inherited read-only gets a new
    ''' "EOnLoad" event. With more than one match, or with a match holding several packs, the method
    ''' stops with a message. Otherwise it reuses or creates the single pack ("APOnLoad") and opens
    ''' the pack editor.
    ''' </summary>
    Private Sub BHandleOnLoad_Click(sender As Object, e As EventArgs) Handles BHandleOnLoad.Click
        Dim onLoadEv As DBEvent = Nothing
        Dim onLoadAc As DBActionPack = Nothing
        Dim nEvents As Integer = 0
        For Each ev As DBEvent In DynS.DynEvents
            If (Not ev.InheritedReadOnly) AndAlso ev.EventType = DBEvent.EnuEventType.OnLoad Then
                If ev.ActionPacks.Count <= 0 OrElse (Not ev.ActionPacks(0).InheritedReadOnly) Then
                    onLoadEv = ev
                    nEvents += 1
                End If
            End If
        Next
        If nEvents > 1 OrElse (onLoadEv IsNot Nothing AndAlso onLoadEv.ActionPacks.Count > 1) Then
            OEMsgBox("Several onload events or action packs", MsgBoxType.Info)
            Exit Sub
        End If
        If onLoadEv Is Nothing Then
            onLoadEv = New DBEvent(DynS, "EOnLoad", DBEvent.EnuEventType.OnLoad)
        End If
        If onLoadEv IsNot Nothing Then
            If onLoadEv.ActionPacks.Count > 0 Then
                onLoadAc = onLoadEv.ActionPacks(0)
            Else
                onLoadAc = New DBActionPack(DynS, "APOnLoad")
                onLoadEv.AddActionPack(onLoadAc)
            End If
        End If
        If onLoadAc Is Nothing Then
            _UpdateTree(TLMain.FocusedNode)
            Exit Sub
        End If

        _EditActionPack(onLoadAc)
        _UpdateTree(TLMain.FocusedNode)
    End Sub

    Private Sub BInfo_Click(sender As Object, e As EventArgs) Handles BInfo.Click
        ' The HTML is written only when the result is non-empty and the fixed local folder check
        ' returns Yes. The browser is launched only on the first such click in the process.
        Dim clsPS As New DBUtils.DBPrintStructures(DynS)
        Dim res As String = clsPS.PrintStructureHTML()
        If S1(res) AndAlso OEIO.Directory.Exists("C:\OETestDynamicOn", True, True) = OESuccess.Yes Then
            System.IO.File.WriteAllText("C:\OETestDynamicOn\tmp_ds.html", res)
            If Not _InfoShownOnce Then
                _InfoShownOnce = True
                Process.Start("C:\OETestDynamicOn\tmp_ds.html")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts formatted items whose FormatAsLS has more than one entry, split into writable and
    ''' read-only. Two writable items and one read-only item give " (2+1)". The button is hidden
    ''' when both counts are zero, and shown but disabled when only read-only items exist.
    ''' </summary>
    Private Sub _UpdateLocFormatsButton()
        Dim allDI As List(Of DBFormattedItem) = DynS.GetAllFormattedItems
        Dim nLF As Integer = 0
        Dim nLFReadOnly As Integer = 0
        For Each di As DBFormattedItem In allDI
            If di.FormatAsLS IsNot Nothing AndAlso di.FormatAsLS.Items.Count > 1 Then
                If di.InheritedReadOnly Then
                    nLFReadOnly += 1
                Else
                    nLF += 1
                End If

            End If
        Next
        BDeleteLocFormats.Text = _BDeleteLocFormats_Text & String.Format(" ({0}+{1})", (nLF), (nLFReadOnly))
        If nLF + nLFReadOnly < 1 Then
            BDeleteLocFormats.Visible = False
        Else
            If nLF < 1 Then
                BDeleteLocFormats.Visible = True
                BDeleteLocFormats.Enabled = False
            Else
                BDeleteLocFormats.Visible = True
                BDeleteLocFormats.Enabled = True
            End If
        End If
    End Sub

    Private _BDeleteLocFormats_Text As String

    ''' <summary>
    ''' Only writable items with more than one entry are cleared. Each item has its own Try, so one
    ''' failure does not stop the rest. The counts are refreshed at the end.
    ''' </summary>
    Private Sub BDeleteLocFormats_Click(sender As Object, e As EventArgs) Handles BDeleteLocFormats.Click
        Dim allDI As List(Of DBFormattedItem) = DynS.GetAllFormattedItems
        For Each di As DBFormattedItem In allDI
            Try
                If di.FormatAsLS IsNot Nothing AndAlso di.FormatAsLS.Items.Count > 1 AndAlso Not di.InheritedReadOnly Then
                    di.ClearLocalizedFormats()
                End If
            Catch ex As Exception
                OEBug.Capture(ex, True, True)
            End Try
        Next
        _UpdateLocFormatsButton()
    End Sub

    ''' <summary>
    ''' The clone becomes the active DBA and is focused after the rebuild. Every clone is given the
    ''' same name as its original. Actions use Clone(True), conditions copy into a new instance
    ''' through CloneTo(..., False), and packs use Clone(). Events ask whether their action packs
    ''' are cloned too.
    ''' </summary>
    Private Sub BClone_Click(sender As Object, e As EventArgs) Handles BClone.Click
        If _ActiveDBA Is Nothing Then Exit Sub
        If TypeOf _ActiveDBA Is DBActionBase Then
            Dim origAction As DBActionBase = DirectCast(_ActiveDBA, DBActionBase)
            Dim newAction As DBActionBase = origAction.Clone(True)
            newAction.Name = origAction.Name
            _ActiveDBA = newAction

        ElseIf TypeOf _ActiveDBA Is DBCondition Then
            Dim origCondition As DBCondition = DirectCast(_ActiveDBA, DBCondition)
            Dim newCondition As New DBCondition(DynS, origCondition.Name)
            origCondition.CloneTo(newCondition, False)
            _ActiveDBA = newCondition

        ElseIf TypeOf _ActiveDBA Is DBActionPack Then
            Dim origAp As DBActionPack = DirectCast(_ActiveDBA, DBActionPack)
            Dim newAp As DBActionPack = origAp.Clone()
            newAp.Name = origAp.Name
            _ActiveDBA = newAp

        ElseIf TypeOf _ActiveDBA Is DBEvent Then
            Dim origEv As DBEvent = DirectCast(_ActiveDBA, DBEvent)
            Dim doClonePacks As Boolean = False
            If OEMsgbox("Clone ActionPacks used by this Event?", MsgBoxType.Question_YesNo) = MsgBoxReturn.Yes Then
                doClonePacks = True
            End If
            Dim newEv As DBEvent = origEv.Clone(doClonePacks)
            newEv.Name = origEv.Name
            _ActiveDBA = newEv

        End If

        _UpdateTree()
        _SelectNode(_FindNodeByTag(_ActiveDBA), True)

    End Sub

    ''' <summary>
    ''' Saves the active page through WebSite.UIAction.PageEdit, then rebuilds the current view
    ''' without restoring the selection.
    ''' </summary>
    Private Sub BSavePage_Click(sender As Object, e As EventArgs) Handles BSavePage.Click
        WebSite.UIAction.PageEdit.SaveActive()
        _UpdateTree()
    End Sub

End Class
End Namespace
