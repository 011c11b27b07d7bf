' Interactive editor for the main database model. A tree shows tables with their sources,
' relations or filters, depending on three checkboxes, and a text box describes the focused item.
' Focus changes go through _SelectNode to _UpdateUI, which turns the node's Tag into the active
' table, source, relation or filter fields that the other handlers read. Each edit (adding tables,
' sources, filters or relations, renaming, deleting) changes the model directly and then calls
' _UpdateTree, which refills the tree and re-selects the node that carries the same tag. The tree
' is only filled after the Load handler has set _Ready.
Imports zenleTro.DB.DBSrc
Imports DevExpress.XtraTreeList.Nodes

Namespace DB.DBForm

Public Class DBEditor

    ''' <summary>
    ''' Black is the marker for "not yet captured". The first selection change in either list box
    ''' replaces it with the relation-type list's real background, which is later used to undo the
    ''' orange highlight.
    ''' </summary>
    Private Shared LBRelTypeColor As Color = Color.FromArgb(0, 0, 0)
    ''' <summary>
    ''' Shared by every editor instance. It is filled in the same order as the CLTmpUsedSrc items,
    ''' so index i of the list matches item i of the control.
    ''' </summary>
    Private Shared LTmpChosenSrc As List(Of DBSource) = New List(Of DBSource)

    ''' <summary>
    ''' Stays False until the Load handler runs. The _Show* methods exit while it is False, so the
    ''' tree is not filled before the database is assigned.
    ''' </summary>
    Private _Ready As Boolean
    Private _DB As DBDatabase
    Private _ActiveNode As TreeListNode
    Private _ActiveTable As DBTable
    Private _ActiveSource As DBSource
    Private _ActiveRelation As DBTableRelation
    Private _ActiveFilter As Actions.DBFilter
    Private _CurrListTables As List(Of DBTable)

    ''' <summary>
    ''' Rebuilds the selection state from the focused tree node and enables the buttons. The active
    ''' fields are cleared first, so stale values from the previous node never survive.
    ''' </summary>
    Private Sub _UpdateUI()

        Try

            Dim oselection As Boolean = False, oselectionDeletable As Boolean = False

            _DB = DBDatabase.MainDB
            _ActiveTable = Nothing
            _ActiveSource = Nothing
            _ActiveRelation = Nothing
            _ActiveFilter = Nothing

            _ActiveNode = TLMain.FocusedNode
            If Not _ActiveNode Is Nothing Then
                Dim elem As Object = _ActiveNode.Tag
                If Not elem Is Nothing Then

                    ' Tables, sources and columns all resolve to a table, which enables Add
                    ' Relation. Relations and filters only enable Delete.
                    Dim t As DBTable = Nothing
                    If TypeOf (elem) Is DBTable Then
                        t = elem
                    ElseIf TypeOf (elem) Is DBSource Then
                        t = DirectCast(elem, DBSource).ParentTable
                        _ActiveSource = DirectCast(elem, DBSource)
                    ElseIf TypeOf (elem) Is DBColumn Then
                        t = DirectCast(elem, DBColumn).ParentTable()
                        _ActiveSource = DirectCast(elem, DBColumn).ParentSource
                    ElseIf TypeOf (elem) Is DBTableRelation Then
                        _ActiveRelation = DirectCast(elem, DBTableRelation)
                        oselectionDeletable = _ActiveNode.Tag IsNot Nothing
                    ElseIf TypeOf (elem) Is Actions.DBFilter Then
                        _ActiveFilter = DirectCast(elem, Actions.DBFilter)
                        oselectionDeletable = _ActiveNode.Tag IsNot Nothing
                    End If
                    If Not t Is Nothing Then
                        _ActiveTable = t
                        oselection = True
                        oselectionDeletable = _ActiveNode.Tag IsNot Nothing
                    End If

                    ' Only runs when the focused node has a tag. A placeholder node without a tag
                    ' leaves the info box showing the previous text.
                    _ShowInfo()

                End If
            End If

            BAddRel.Enabled = oselection
            BDelete.Enabled = oselectionDeletable

        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

    End Sub

#Region "Show Info"

    Private Sub _ShowSources()

        If Not _Ready Then Exit Sub
        ' The booleans are passed through unchanged to the fill routine. Afterwards the first root
        ' node is expanded so its tables show at once.
        DBFillLists.FillTreeDBTables(TLMain, _DB, False, True, True)
        TLMain.Nodes.FirstNode.Expanded = True
        ' The source tree and the temporary source checklist are refreshed together, so the
        ' checklist follows table and source edits.
        _ResetTmpListChosenSrc()

    End Sub

    Private Sub _ShowRelations()

        If Not _Ready Then Exit Sub
        DBFillLists.FillTreeDBRelations(TLMain, _DB, False)

    End Sub

    Private Sub _ShowFilters()

        If Not _Ready Then Exit Sub
        DBFillLists.FillTreeDBFilters(TLMain, _DB, False, True)

    End Sub

    ''' <summary>
    ''' The node is focused only when it is not already focused. Once the focus is set, _UpdateUI
    ''' reads it from TLMain.FocusedNode.
    ''' </summary>
    Private Sub _SelectNode(ByVal node As TreeListNode)

        Dim t As Object = node.Tag
        If t Is Nothing Then Exit Sub

        If Not node Is Nothing Then
            If TLMain.FocusedNode Is Nothing OrElse Not TLMain.FocusedNode.Equals(node) Then
                TLMain.FocusedNode = node
            End If
        End If
        _UpdateUI()

    End Sub

    ''' <summary>
    ''' Builds the info text from the active fields. The header uses the source's full name, or the
    ''' table's if no source is active. Then come the table's relations, then relation or filter
    ''' details.
    ''' </summary>
    Private Sub _ShowInfo()

        Dim s As String = ""

        If Not _ActiveSource Is Nothing Then
            s += _ActiveSource.OEFullName() + Environment.NewLine
        ElseIf Not _ActiveTable Is Nothing Then
            s += _ActiveTable.OEFullName() + Environment.NewLine
        End If

        If Not _ActiveTable Is Nothing Then
            Dim l As List(Of DBTableRelation) = _DB.AllRelationsForTable(_ActiveTable, EnuDBTableRelation.rNone, True)
            If Not l Is Nothing Then
                For Each r As DBTableRelation In l
                    Dim ss As String = r.Print(_ActiveTable, True)
                    ' Automatic relations are marked in the text. Lines for which DBTools.S0
                    ' returns true are skipped.
                    If r.Auto Then ss = "(auto) " + ss
                    If Not DBTools.S0(ss) Then
                        s += "  " + ss + Environment.NewLine
                    End If
                Next

            End If
        End If

        If Not _ActiveRelation Is Nothing Then
            s += _ActiveRelation.Print(Nothing, True) + Environment.NewLine
            ' A many-to-many relation is shown with its combination table. If both helper
            ' relations to Table1 and Table2 are found, it also shows them, and then any other
            ' relations attached to that table.
            If _ActiveRelation.Type = EnuDBTableRelation.rManyToMany Then
                Dim t As DBTable = _DB.GetOrCreateComboTable(_ActiveRelation)
                Dim zar12 As DBTableRelation = _DB.FindRelation(t, _ActiveRelation.Table1, EnuDBTableRelation.rNone)
                Dim zar21 As DBTableRelation = _DB.FindRelation(t, _ActiveRelation.Table2, EnuDBTableRelation.rNone)
                If Not zar12 Is Nothing AndAlso Not zar21 Is Nothing Then
                    s += "  Linked auto relations:" + Environment.NewLine + _
                        "  " + zar12.Print(Nothing, True) + Environment.NewLine + _
                        "  " + zar21.Print(Nothing, True) + Environment.NewLine
                End If
                If Not t Is Nothing Then
                    Dim l As List(Of DBTableRelation) = _DB.AllRelationsForTable(t, EnuDBTableRelation.rNone, False)
                    If Not l Is Nothing AndAlso l.Count > 0 Then
                        s += "  " + l.Count.ToString() + " other relations are linked to this combination of " + _ActiveRelation.Table1.OEName + " + " + _ActiveRelation.Table2.OEName + ":" + Environment.NewLine
                        For Each r As DBTableRelation In l
                            s += "    " + r.Print(Nothing, True) + Environment.NewLine
                        Next
                    End If
                End If
            End If
        End If

        If Not _ActiveFilter Is Nothing Then
            s += _ActiveFilter.Print() + Environment.NewLine
            ' The filter's generated SQL is appended below its printed form, using the
            ' gmForVarFiles mode with no extra arguments.
            Dim s2 As String = _ActiveFilter.Generate(Exchange.EnuDBGenerateMode.gmForVarFiles, Nothing, Nothing)
            s += "SQL:" + Environment.NewLine + s2 + Environment.NewLine
        End If

        TBInfo.BackColor = Color.White
        TBInfo.Text = s

    End Sub

#End Region

#Region "Select node"

    ''' <summary>
    ''' Only the tag is taken from the old node. After the enabled views are refilled, the tag is
    ''' searched for again and the matching new node is selected. With no argument, nothing is
    ''' re-selected.
    ''' </summary>
    Private Sub _UpdateTree(Optional ByVal selectedNode As TreeListNode = Nothing)

        Dim selitem As Object = Nothing
        If Not selectedNode Is Nothing Then selitem = selectedNode.Tag

        If CBShowSrc.Checked Then _ShowSources()
        If CBShowRel.Checked Then _ShowRelations()
        If CBFilters.Checked Then _ShowFilters()

        'Select
        selectedNode = _FindNodeByTag(selitem)
        If Not selectedNode Is Nothing Then selectedNode.Selected = True

    End Sub

    ''' <summary>
    ''' Depth-first, pre-order search that starts at the roots or at the given node's children. The
    ''' first node whose Tag.Equals the object is returned. A null object always returns Nothing.
    ''' </summary>
    Private Function _FindNodeByTag(ByVal o As Object, Optional ByVal root As TreeListNode = Nothing) As TreeListNode

        If o Is Nothing Then Return Nothing

        Dim vn As TreeListNodes = TLMain.Nodes
        If Not root Is Nothing Then vn = root.Nodes
        If vn Is Nothing Then Return Nothing

        Dim result As TreeListNode
        For i As Integer = 0 To vn.Count - 1

            Dim vn2 As TreeListNode = vn(i)
            If Not vn2.Tag Is Nothing AndAlso vn2.Tag.Equals(o) Then
                'Found
                Return vn2
            Else

                result = _FindNodeByTag(o, vn2)
                If Not result Is Nothing Then
                    'Found
                    Return result
                End If

            End If

        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' One handler serves all three view checkboxes. Each change refills every checked view and
    ''' selects nothing.
    ''' </summary>
    Private Sub CBShowSrc_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CBShowSrc.CheckedChanged, CBShowRel.CheckedChanged, CBFilters.CheckedChanged
        _UpdateTree()
    End Sub

    Private Sub TLMain_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles TLMain.FocusedNodeChanged
        If e Is Nothing OrElse e.Node Is Nothing Then Return
        _SelectNode(e.Node)
    End Sub

#End Region

#Region "Add Relation..."

    ''' <summary>
    ''' Lists every non-automatic table other than the active one. A table that already has a
    ''' relation with the active table gets a "(short form)" prefix, which _TableFromList later
    ''' strips. The relation panel then opens over the button, with the first relation type
    ''' preselected.
    ''' </summary>
    Private Sub BAddRel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BAddRel.Click

        If Not _ActiveTable Is Nothing Then
            LBListTables.Items.Clear()
            If _CurrListTables Is Nothing Then
                _CurrListTables = New List(Of DBTable)
            Else
                _CurrListTables.Clear()
            End If
            For Each t2 As DBTable In _DB.Tables
                If Not t2.Equals(_ActiveTable) AndAlso Not t2.Auto Then
                    Dim r As DBTableRelation = _DB.FindRelation(_ActiveTable, t2, EnuDBTableRelation.rNone)
                    Dim s As String = t2.OEName()
                    If Not r Is Nothing Then
                        s = "(" + r.PrintShortest(_ActiveTable) + ")" + s
                    End If
                    Dim i As Integer = LBListTables.Items.Add(s)
                End If
            Next
            LBListTables.SortOrder = SortOrder.Ascending
            ' Index 0 is set only when nothing is selected, so the type chosen last time is kept.
            If LBRelType.SelectedIndex = -1 Then
                LBRelType.SelectedIndex = 0
            End If

            'Show relation panel
            PRelation.Left = BAddRel.Left
            PRelation.Top = BAddRel.Top
            PRelation.Show()
            _UpdateRelLabel()

        End If

    End Sub

    Private Sub SimpleButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SimpleButton1.Click
        PRelation.Hide()
    End Sub

    ''' <summary>
    ''' Always reads LBListTables, at the given index or at its selection, and removes a leading
    ''' "(...)" prefix before looking the table up by name. For example, "(x)Orders" has ")" at
    ''' index 2, so Substring(3) gives "Orders".
    ''' </summary>
    Private Function _TableFromList(ByVal list As DevExpress.XtraEditors.ListBoxControl, Optional ByVal indList As Integer = -1) As DBTable
        Dim ind As Integer = LBListTables.SelectedIndex
        If indList >= 0 Then ind = indList
        If ind < 0 Then Return Nothing
        Dim s As String = LBListTables.Items(ind)
        If s.StartsWith("(") Then
            Dim p As Integer = s.IndexOf(")")
            s = s.Substring(p + 1)
        End If
        Return _DB.FindTableByOEName(s)
    End Function

    Private Sub BAddRelConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BAddRelConfirm.Click

        If _DB Is Nothing Then Exit Sub
        If _ActiveTable Is Nothing Then Exit Sub

        Dim t As DBTable = _TableFromList(LBListTables)
        If t Is Nothing Then Exit Sub

        ' The active table is the source by default. Index 0 swaps the two tables, so the picked
        ' table becomes the many side. Index 1 keeps the active table first.
        Dim tsource As DBTable = _ActiveTable, tdest As DBTable = t
        Dim typeRel As EnuDBTableRelation

        Select Case LBRelType.SelectedIndex
            Case 0
                'tsource = N
                'tdest = 1
                tdest = _ActiveTable
                tsource = t
                typeRel = EnuDBTableRelation.r1ToMany
            Case 1
                'tsource = 1
                'tdest = N
                typeRel = EnuDBTableRelation.r1ToMany
            Case 2
                'N -> M
                typeRel = EnuDBTableRelation.rManyToMany
            Case 3
                '1 -> 1
                typeRel = EnuDBTableRelation.r1To1
        End Select

        Dim rel As DBTableRelation = _DB.AddOrModifyRelation(tsource, tdest, typeRel)
        If Not rel Is Nothing Then
            MsgBox("Added relation: " + rel.Print(Nothing, True))
        End If

        'Hide and update
        PRelation.Hide()
        ' The tree is refilled and the previously focused item is selected again, so the new
        ' relation is visible in context.
        _UpdateTree(TLMain.FocusedNode)

    End Sub

    Private Sub TLMain_BeforeCollapse(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.BeforeCollapseEventArgs) Handles TLMain.BeforeCollapse

    End Sub

    Private Sub TLMain_AfterCollapse(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.NodeEventArgs) Handles TLMain.AfterCollapse

    End Sub

    ''' <summary>
    ''' Focusing a table node expands it, which shows its sources and columns.
    ''' </summary>
    Private Sub TLMain_AfterFocusNode(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.NodeEventArgs) Handles TLMain.AfterFocusNode

        If e Is Nothing OrElse e.Node Is Nothing Then Exit Sub
        If Not e.Node.Tag Is Nothing Then
            If TypeOf (e.Node.Tag) Is DBTable Then
                e.Node.Expanded = True
            End If
        End If

    End Sub

#End Region

#Region "Rename..."

    ''' <summary>
    ''' Redraws the info text from the active fields without resolving the node again.
    ''' </summary>
    Private Sub TLMain_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TLMain.Click
        _ShowInfo()
    End Sub

    ''' <summary>
    ''' In the source view, double-clicking a "(+ add...)" placeholder adds a text source under a
    ''' table node or a new table under the database node. Double-clicking a table or source asks
    ''' for a new name. In the filter view, the placeholder adds a filter. Both sections run when
    ''' both views are checked.
    ''' </summary>
    Private Sub TLMain_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles TLMain.DoubleClick

        Dim n As TreeListNode = TLMain.FocusedNode
        If n Is Nothing Then Exit Sub

        If CBShowSrc.Checked Then

            If n.Tag Is Nothing AndAlso Not n.ParentNode Is Nothing AndAlso Not n.ParentNode.Tag Is Nothing Then
                Dim s = n.GetDisplayText(0)

                'Adding sources
                If s = "(+ add...)" Then
                    Dim parent As Object = n.ParentNode.Tag
                    If TypeOf (parent) Is DBTable Then
                        ' After the tree is refilled, the new element's node is found by its tag
                        ' and focused, so the info box describes it at once.
                        Dim src As DBSource = DirectCast(parent, DBTable).AddSText("Txt")
                        _UpdateTree(TLMain.FocusedNode)
                        _SelectNode(_FindNodeByTag(src))
                        Exit Sub
                    ElseIf TypeOf (parent) Is DBDatabase Then
                        Dim tab As DBTable = DirectCast(parent, DBDatabase).NewTable("Table")
                        _UpdateTree(TLMain.FocusedNode)
                        _SelectNode(_FindNodeByTag(tab))
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End If

            ElseIf Not n.Tag Is Nothing Then

                'Renaming
                If TypeOf (n.Tag) Is DBTable OrElse TypeOf (n.Tag) Is DBSource Then
                    Dim newName As String = InputBox("Name:", "Change name")
                    ' An entered name is applied only if DBTools.S0 returns false for it. Table
                    ' names go through ChangeNamesSafe, and source names through
                    ' DBSource.SafeName.
                    If Not DBTools.S0(newName) Then
                        If TypeOf (n.Tag) Is DBTable Then
                            DirectCast(n.Tag, DBTable).ChangeNamesSafe(newName)
                        End If
                        If TypeOf (n.Tag) Is DBSource Then
                            DirectCast(n.Tag, DBSource).SourceName = DBSource.SafeName(newName)
                        End If
                    End If
                End If
                _UpdateTree(n)

            End If

        End If

        If CBFilters.Checked Then

            If n.Tag Is Nothing Then
                Dim s = n.GetDisplayText(0)

                'Adding filters
                If s = "(+ add...)" Then
                    Dim parent As Actions.DBFilter = Nothing
                    ' A placeholder under a filter node creates a child of that filter. Anywhere
                    ' else, it creates a top-level filter.
                    If Not n.ParentNode Is Nothing AndAlso Not n.ParentNode.Tag Is Nothing Then
                        parent = DirectCast(n.ParentNode.Tag, Actions.DBFilter)
                    End If
                    Dim f As Actions.DBFilter
                    If Not parent Is Nothing AndAlso TypeOf (parent) Is Actions.DBFilter Then
                        f = _DB.NewFilter(Nothing, parent)
                    Else
                        f = _DB.NewFilter(Nothing, Nothing)
                    End If
                    _UpdateTree(TLMain.FocusedNode)
                    _SelectNode(_FindNodeByTag(f))
                    Exit Sub
                End If
            End If

        End If

    End Sub

#End Region

#Region "Change relation"

    ''' <summary>
    ''' Handles both list boxes. When the picked table already has a relation with the active table,
    ''' the relation-type list jumps to the matching index, using the same mapping as
    ''' BAddRelConfirm_Click. The list is then tinted orange. It returns to its captured colour when
    ''' there is no relation or the type is not mapped.
    ''' </summary>
    Private Sub LBListTables_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LBListTables.SelectedIndexChanged, LBRelType.SelectedIndexChanged
        If LBRelTypeColor = Color.FromArgb(0, 0, 0) Then
            LBRelTypeColor = LBRelType.BackColor
        End If
        If _ActiveTable Is Nothing Then
            Exit Sub
        End If
        Dim t2 As DBTable = _TableFromList(LBListTables)
        If Not t2 Is Nothing Then
            Dim zar As DBTableRelation = _DB.FindRelation(_ActiveTable, t2, EnuDBTableRelation.rNone)
            If Not zar Is Nothing Then
                '1 <->..*
                Dim col As Color = Color.FromArgb(255, 196, 128)
                Select Case zar.Type
                    Case EnuDBTableRelation.r1To1
                        LBRelType.SelectedIndex = 3
                    Case EnuDBTableRelation.rManyToMany
                        LBRelType.SelectedIndex = 2
                    Case EnuDBTableRelation.r1ToMany
                        ' A one-to-many relation whose Table1 is the active table maps to index 1,
                        ' where the active table is passed first. Otherwise it maps to index 0.
                        If zar.Table1.Equals(_ActiveTable) Then
                            LBRelType.SelectedIndex = 1
                        Else
                            LBRelType.SelectedIndex = 0
                        End If
                    Case Else
                        col = LBRelTypeColor
                End Select
                LBRelType.SetSelected(LBRelType.SelectedIndex, True)
                LBRelType.BackColor = col
            Else
                LBRelType.BackColor = LBRelTypeColor
            End If
        End If
        _UpdateRelLabel()
    End Sub

    ''' <summary>
    ''' Does nothing while the panel is hidden. The label is built from the active table name, the
    ''' type item text and the table item text, concatenated with no separators.
    ''' </summary>
    Private Sub _UpdateRelLabel()
        If _ActiveTable Is Nothing OrElse Not PRelation.Visible Then Exit Sub
        Dim s As String = "Add relation: "
        If Not LBRelType.SelectedItem Is Nothing AndAlso Not LBListTables.SelectedItem Is Nothing Then
            s += _ActiveTable.OEName
            s += LBRelType.SelectedItem.ToString()
            s += LBListTables.SelectedItem.ToString()
        End If
        LRelationName.Text = s
    End Sub

#End Region

#Region "Delete tree elem"

    ''' <summary>
    ''' Disposes whichever model object the active node carries, then refills the tree and
    ''' recomputes the selection state. No node is re-selected afterwards.
    ''' </summary>
    Private Sub BDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BDelete.Click

        If _ActiveNode Is Nothing Then Exit Sub
        Dim tag As Object = _ActiveNode.Tag
        If Not tag Is Nothing Then

            If TypeOf (tag) Is DBTable Then
                DirectCast(tag, DBTable).Dispose()
            ElseIf TypeOf (tag) Is DBSource Then
                DirectCast(tag, DBSource).Dispose()
            ElseIf TypeOf (tag) Is DBColumn Then
                DirectCast(tag, DBColumn).Dispose()
            ElseIf TypeOf (tag) Is DBTableRelation Then
                DirectCast(tag, DBTableRelation).Dispose()
            ElseIf TypeOf (tag) Is Actions.DBFilter Then
                DirectCast(tag, Actions.DBFilter).Dispose(False)
            End If

        End If

        _UpdateTree()
        _UpdateUI()

    End Sub

#End Region

#Region "Startup"

    ''' <summary>
    ''' _Ready must be set before _ShowSources, which exits while the form is not ready.
    ''' </summary>
    Private Sub DBEditor_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim database As DBDatabase = DBDatabase.MainDB
        _DB = database
        _Ready = True
        _ShowSources()

    End Sub

    ''' <summary>
    ''' Opens the editor modally, and only when the dynamic database functionality is activated.
    ''' </summary>
    Public Shared Sub TestStartup()
        If Not DB.DBElem.WEDynamic.DBFunctionalityActivated Then Exit Sub
        Dim edit As DBEditor = New DBEditor
        edit.ShowDialog()
    End Sub

    Private Sub _ResetTmpListChosenSrc()
        LTmpChosenSrc.Clear()
        CLTmpUsedSrc.Items.Clear()
        For Each t As DBTable In DBDatabase.MainDB.Tables
            For Each s As DBSource In t.Sources
                ' Primary ID and foreign key sources are left out of both the shared list and the
                ' checklist.
                If s.IsPrimaryID() Or s.IsForeignKey() Then Continue For
                LTmpChosenSrc.Add(s)
                CLTmpUsedSrc.Items.Add(s.OEFullName())
            Next
        Next
    End Sub

    Private Sub BTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTest.Click
    End Sub

    Private Sub BTest2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTest2.Click
    End Sub

    Private Sub BDBGen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BDBGen.Click
        ' The generator's result marks statement breaks with ";NQ;". Each marker becomes a blank
        ' line between statements in the info box.
        Dim res As String = DB.Exchange.DBStructureGenerator.MainGen.GenerateAndShowSQL(CRunDatabase.Checked)
        TBInfo.Text = res.Replace(";NQ;", Environment.NewLine + Environment.NewLine)
    End Sub

    ''' <summary>
    ''' The checklist grows to 164 by 144 while the pointer is over it and shrinks back to 64 by 40
    ''' when the pointer leaves.
    ''' </summary>
    Private Sub CLTmpUsedSrc_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles CLTmpUsedSrc.MouseEnter
        CLTmpUsedSrc.Height = 144
        CLTmpUsedSrc.Width = 164
    End Sub

    Private Sub CLTmpUsedSrc_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles CLTmpUsedSrc.MouseLeave
        CLTmpUsedSrc.Height = 40
        CLTmpUsedSrc.Width = 64
    End Sub

    Private Sub CLTmpUsedSrc_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CLTmpUsedSrc.MouseMove
        ' Moving into the right half collapses the expanded list. At width 164, any X above 82
        ' shrinks it to 64 by 40.
        If e.X > CLTmpUsedSrc.Width \ 2 Then CLTmpUsedSrc_MouseLeave(sender, e)
    End Sub

#Region "Desactivate"

    Private Sub DBEditor_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        Me.Close()
    End Sub

#End Region

#End Region

End Class

End Namespace
