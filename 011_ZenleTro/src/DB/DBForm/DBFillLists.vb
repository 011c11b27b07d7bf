' Fills DevExpress TreeList controls with unbound nodes that mirror database tables and relations,
' page dynamic structures, boolean expressions, actions and nested dictionaries. Each public Fill
' method calls Init, may clear the tree, and wraps the work in BeginUnboundLoad/EndUnboundLoad.
' Inside that bracket, private _Add helpers walk the model and recurse down to _AddNode. _AddNode
' stores the model object in each node's Tag, so FindNodeWithObject can later find a node from the
' object it represents. Optional placeholder nodes captioned AddNodeName, with a Nothing Tag, are
' appended at the end of a level when the caller asks for them.
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Helpers
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports zenleTro.DB.Actions
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBSrc.DBTable
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.Exchange
Imports zenleTro.DB.Exchange.ConstSrcContainer
Imports zenleTro.DB.Exchange.NamedDataContainer
Imports zenleTro.WebElement
Imports zenleTro.WebElement.LinksManager

Namespace DB.DBForm
Public Class DBFillLists
    ''' <summary>
    ''' Caption given to every placeholder node and compared against Tags in FindNodeWithObject; it
    ''' is shared by all callers because it is Shared.
    ''' </summary>
    Public Shared AddNodeName As String = "(+ add...)"
    Private Shared _Initialized As Boolean


    ''' <summary>
    ''' Runs its body only once per process, so a value assigned to AddNodeName before the first
    ''' Fill call is replaced by the default, while a value assigned afterwards is kept.
    ''' </summary>
    Public Shared Sub Init()
        If Not _Initialized Then
            _Initialized = True
            AddNodeName = "(+ add...)"
        End If
    End Sub

    ''' <summary>
    ''' Depth-first, pre-order search starting at startNode's children or at the top level,
    ''' returning the first node whose Tag the object equals by o.Equals; returns Nothing for a
    ''' missing tree, a missing object or no match.
    ''' </summary>
    Public Shared Function FindNodeWithObject(tl As TreeList, o As Object, Optional startNode As TreeListNode = Nothing) As TreeListNode
        If tl Is Nothing OrElse o Is Nothing Then Return Nothing
        Dim nodes = tl.Nodes
        If startNode IsNot Nothing Then nodes = startNode.Nodes
        For Each node In nodes
            ' A node whose Tag equals AddNodeName is passed over, along with its whole subtree,
            ' unless the search target is itself AddNodeName.
            If AddNodeName.Equals(node.Tag) AndAlso Not AddNodeName.Equals(o) Then Continue For
            If o.Equals(node.Tag) Then Return node
            Dim nextResult = FindNodeWithObject(tl, o, node)
            If nextResult IsNot Nothing Then Return nextResult
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Always returns True. The database node goes at the top level because parentNode stays
    ''' Nothing, and its tables are built beneath it.
    ''' </summary>
    Public Shared Function FillTreeDBTables(tl As TreeList, db As DBDatabase, Optional addToExisting As Boolean = True, Optional nodeAddTable As Boolean = False,
                                            Optional nodeAddSource As Boolean = False, Optional showDBNames As Boolean = False) As Object
        Init()
        Dim parentNode As TreeListNode = Nothing
        If addToExisting = False Then
            tl.ClearNodes()
        End If
        tl.BeginUnboundLoad()
        Dim dbNode = _AddNode(tl, db.Name, parentNode, db)
        _AddTables(tl, db, dbNode, nodeAddTable, nodeAddSource, showDBNames)
        tl.EndUnboundLoad()
        Return True
    End Function

    ''' <summary>
    ''' Relations are added at the top level with no database node above them, so this tree has no
    ''' single root.
    ''' </summary>
    Public Shared Function FillTreeDBRelations(tl As TreeList, db As DBDatabase, Optional addToExisting As Boolean = True) As Object
        Init()
        If addToExisting = False Then
            tl.ClearNodes()
        End If
        tl.BeginUnboundLoad()
        Dim parentNode As TreeListNode = Nothing
        _AddRelations(tl, db, parentNode)
        tl.EndUnboundLoad()
        Return True
    End Function

    ''' <summary>
    ''' Always clears the tree first and builds one root with a fixed group per kind of source;
    ''' returns False without touching the tree when ds is Nothing.
    ''' </summary>
    Public Shared Function FillTreeSources(tl As TreeList, ds As PageDynStructure, Optional nodeAdd As Boolean = False) As Object
        Init()
        If ds Is Nothing Then Return False
        Dim parentNode As TreeListNode = Nothing
        tl.ClearNodes()
        tl.BeginUnboundLoad()
        Dim dsNode = _AddNode(tl, "Page Dynamic Structure", parentNode, ds)

        Dim nFItems = _AddNode(tl, "Values with Format Expressions", dsNode, ds.DynFormattedItemContainer)
        _AddFItems(tl, ds, nFItems)

        Dim nActions = _AddNode(tl, "Actions (DB etc.)", dsNode, ds.DynActions)
        _AddActionSources(tl, ds, nActions, nodeAdd)

        Dim nConstants = _AddNode(tl, "Constants", dsNode, ds.DynConstContainer)
        _AddConstContainerSources(tl, ds.DynConstContainer, nConstants, nodeAdd)


        Dim nURLParams = _AddNode(tl, "URL parameters", dsNode, ds.DynPageParamsContainer)
        _AddContainerSources(tl, ds.DynPageParamsContainer, nURLParams, nodeAdd)

        Dim nInputsH = _AddNode(tl, "POST (HTML Inputs)", dsNode, ds.DynHTMLInputContainer)
        ' "POST." is a name-prefix filter, so only source IDs that begin with it are listed under
        ' the HTML inputs group.
        _AddContainerSources(tl, ds.DynHTMLInputContainer, nInputsH, nodeAdd, "POST.")

        Dim nSession = _AddNode(tl, "Session values", dsNode, ds.DynSessionContainer)
        _AddContainerSources(tl, ds.DynSessionContainer, nSession, nodeAdd)

        Dim nCookie = _AddNode(tl, "Cookie values", dsNode, ds.DynCookieContainer)
        _AddContainerSources(tl, ds.DynCookieContainer, nCookie, nodeAdd)

        Dim nAuto = _AddNode(tl, "Auto values", dsNode, ds.DynAutoContainer)
        ' The existing comment covers the placeholder; this group is also the last one appended
        ' under the root.
        _AddContainerSources(tl, ds.DynAutoContainer, nAuto, False) 'no nodeAdd for auto values

        tl.EndUnboundLoad()
        ' Nodes(0) is the "Page Dynamic Structure" root, because the tree was cleared above and
        ' that root was the first node appended.
        tl.Nodes(0).Expanded = True
        Return True
    End Function


    ''' <summary>
    ''' startRootNode lets the expressions hang under an existing node instead of the top level.
    ''' topLevelNoAdd suppresses only the first level's placeholder, because deeper levels are
    ''' called with it set to False.
    ''' </summary>
    Public Shared Function FillTreeDynBoolExpressions(tl As TreeList, topLevelList As Object, Optional addToExisting As Boolean = False, Optional nodeAdd As Boolean = False, Optional topLevelNoAdd As Boolean = False, Optional startRootNode As TreeListNode = Nothing) As Object
        'Return True if OK
        Init()
        If topLevelList Is Nothing Then Return False
        Dim parentNode As TreeListNode = startRootNode
        If addToExisting = False Then
            tl.ClearNodes()
        End If
        tl.BeginUnboundLoad()
        _AddBoolExpressions(tl, topLevelList, parentNode, nodeAdd, topLevelNoAdd)
        tl.EndUnboundLoad()
        Return True
    End Function

    ''' <summary>
    ''' The Filters and Conditions groups below always get a placeholder, whatever nodeAdd is,
    ''' because _AddDBA is called with its default addNode of True.
    ''' </summary>
    Public Shared Function FillTreeDBActions(tl As TreeList, ds As PageDynStructure, Optional nodeAdd As Boolean = False) As Object
        Init()
        If ds Is Nothing Then Return False
        Dim parentNode As TreeListNode = Nothing
        tl.ClearNodes()
        tl.BeginUnboundLoad()
        Dim dsNode = _AddNode(tl, "Page Dynamic Structure", parentNode, ds)
        Dim nActions = _AddNode(tl, "Actions", dsNode, ds.DynActions)
        Dim nActionPacks = _AddNode(tl, "ActionPacks", dsNode, ds.DynActionPacks)
        Dim nEvents = _AddNode(tl, "Events", dsNode, ds.DynEvents)

        _AddActions(tl, ds, nActions, nodeAdd)
        _AddActionPacks(tl, ds, nActionPacks, nodeAdd)
        _AddEvents(tl, ds, nEvents, nodeAdd)

        _AddDBA(tl, DynBoolExprBase.GetTopLevelExpressions(ds.DynFilters), _AddNode(tl, "Filters", dsNode, ds.DynFilters))
        _AddDBA(tl, DynBoolExprBase.GetTopLevelExpressions(ds.DynConditions), _AddNode(tl, "Conditions", dsNode, ds.DynConditions))

        _AddFItems(tl, ds, _AddNode(tl, "FormattedItems", dsNode, ds.DynFormattedItemContainer))

        tl.EndUnboundLoad()
        tl.Nodes(0).Expanded = True
        Return True
    End Function

    ''' <summary>
    ''' Clears the tree and builds one level per dictionary nesting depth; the caller's dictionary
    ''' supplies the top-level nodes.
    ''' </summary>
    Public Shared Function FillTreeFromDictionary(tl As TreeList, dict As Dictionary(Of String, Object)) As Boolean
        Init()
        tl.ClearNodes()
        tl.BeginUnboundLoad()
        _AddGeneralDictNode(tl, dict)
        tl.EndUnboundLoad()
        Return True
    End Function


    ''' <summary>
    ''' Builds the row from the caption. For "Orders" on a two-column tree the row is {"Orders",
    ''' "Orders2"}; on a one-column tree it is just {"Orders"}.
    ''' </summary>
    Private Shared Function _AddNode(ctlTreeList As TreeList, nodeName As String, parentNode As TreeListNode, linkedObj As Object) As TreeListNode
        Dim rowData(1) As String
        rowData(0) = nodeName
        rowData(1) = nodeName & "2"
        If ctlTreeList.Columns.Count = 1 Then
            rowData = {nodeName}
        End If
        ' A Nothing parentNode makes AppendNode add the node at the top level of the tree.
        Dim tNodeNew As TreeListNode = ctlTreeList.AppendNode(rowData, parentNode)
        tNodeNew.Tag = linkedObj
        Return tNodeNew
    End Function

    ''' <summary>
    ''' A child is removed through its parent's collection; a top-level node has no parent, so the
    ''' TreeList itself must delete it.
    ''' </summary>
    Private Shared Sub _RemoveNode(node As TreeListNode)
        If node Is Nothing Then Return
        If node.ParentNode IsNot Nothing Then
            node.ParentNode.Nodes.Remove(node)
        Else
            node.TreeList.DeleteNode(node)
        End If
    End Sub

    ''' <summary>
    ''' Tables flagged Auto go under an "(Auto)" group and the others directly under root. The group
    ''' is created first so it stays the first child, and it is removed at the end if nothing landed
    ''' in it.
    ''' </summary>
    Private Shared Sub _AddTables(tl As TreeList, db As DBDatabase, root As TreeListNode, Optional nodeAddTable As Boolean = False,
                                  Optional nodeAddSource As Boolean = False, Optional showDBNames As Boolean = False)
        Dim autoNode = _AddNode(tl, "(Auto)", root, Nothing)
        For Each t In db.Tables
            Dim tn As String = t.OEName
            If showDBNames Then tn = t.DBName
            Dim tnS As String = ""
            ' The caption lists the table's sources in brackets; primary and foreign keys are left
            ' out unless showDBNames is set, matching the filter in _AddSources.
            If t.Sources.Count > 0 Then
                For Each s In t.Sources
                    If showDBNames OrElse (s.IsPrimaryKey = False And s.IsForeignKey = False) Then
                        If DBTools.S0(tnS) = False Then tnS &= ", "
                        tnS &= s.SourceName
                    End If
                Next
                ' A list longer than 160 characters is cut to 159 characters plus "...", so a
                ' 200-character list becomes 162 characters.
                If tnS.Length > 160 Then tnS = tnS.Substring(0, 159) & "..."
                If DBTools.S0(tnS) = False Then tn &= "  [" & tnS & "]"
            End If
            If t.Auto Then
                _AddSources(tl, t, _AddNode(tl, tn, autoNode, t), nodeAddSource, showDBNames)
            Else
                _AddSources(tl, t, _AddNode(tl, tn, root, t), nodeAddSource, showDBNames)
            End If
        Next
        If nodeAddTable Then _AddNode(tl, AddNodeName, root, Nothing)
        ' The removal goes through autoNode.ParentNode, which works here because root is always
        ' the database node created by FillTreeDBTables.
        If autoNode.Nodes Is Nothing OrElse autoNode.Nodes.Count < 1 Then
            autoNode.ParentNode.Nodes.Remove(autoNode)
        End If
    End Sub

    ''' <summary>
    ''' Returns "" for Nothing; otherwise it returns the column name and its lower-cased type in
    ''' brackets. For a column that is not the primary ID it appends flags, for example "...] IND
    ''' NOT NULL" for an indexed required column.
    ''' </summary>
    Private Shared Function _GetColumnCaption(c As DBColumn) As String
        If c Is Nothing Then Return ""
        Dim s As String = c.ColumnName(True)
        s &= "  [" & DBTypes.PrintType(c.SType).ToLower & "]"
        If c.IsPrimaryID = False Then
            If c.Indexed Then s &= " IND"
            If c.MustHaveValue Then s &= " NOT NULL"
            If c.DefaultValue IsNot Nothing Then s &= " DEFAULT=" & c.DefaultValue.ToString
        End If
        Return s
    End Function

    ''' <summary>
    ''' Uses the same key filter as _AddTables. Non-simple sources get one child node per column;
    ''' simple sources get no children.
    ''' </summary>
    Private Shared Sub _AddSources(tl As TreeList, table As DBTable, root As TreeListNode, Optional nodeAddSource As Boolean = False, Optional showDBNames As Boolean = False)
        For Each s In table.Sources
            If showDBNames OrElse (s.IsForeignKey = False And s.IsPrimaryKey = False) Then
                Dim sn = s.SourceName & "    [" & s.PrintType.ToLower & "]"
                ' A simple source with exactly one column is shown by that column's caption; a
                ' simple source with several columns keeps its own caption and type.
                If s.IsSimple AndAlso s.Columns.Count = 1 Then
                    sn = _GetColumnCaption(s.Columns(0))
                End If
                Dim sourceNode = _AddNode(tl, sn, root, s)
                If s.IsSimple = False Then _AddColumns(tl, s, sourceNode)
            End If
        Next
        If nodeAddSource Then _AddNode(tl, AddNodeName, root, Nothing)
    End Sub

    Private Shared Sub _AddColumns(tl As TreeList, s As DBSource, root As TreeListNode)
        For Each c In s.Columns
            _AddNode(tl, _GetColumnCaption(c), root, c)
        Next
    End Sub

    ''' <summary>
    ''' root is Nothing when called from FillTreeDBRelations, so the "(Auto)" group may sit at the
    ''' top level.
    ''' </summary>
    Private Shared Sub _AddRelations(tl As TreeList, db As DBDatabase, root As TreeListNode)
        Dim autoNode = _AddNode(tl, "(Auto)", root, Nothing)
        For Each r In db.Relations
            Dim rn = r.Print(Nothing, True)
            Dim p = root
            If r.Auto Then p = autoNode
            _AddNode(tl, rn, p, r)
        Next
        ' _RemoveNode is used here because autoNode may have no parent node, unlike in _AddTables.
        If (autoNode.Nodes Is Nothing OrElse autoNode.Nodes.Count < 1) Then _RemoveNode(autoNode)
    End Sub

    ''' <summary>
    ''' Each item must be a DynBoolExprBase, since the For Each casts to it. Non-simple expressions
    ''' recurse into their Children with themselves as parentExpr.
    ''' </summary>
    Private Shared Sub _AddBoolExpressions(treeList As TreeList, pExprList As Object, rootNode As TreeListNode, Optional nodeAdd As Boolean = False, Optional topLevelNoAdd As Boolean = False, Optional parentExpr As DynBoolExprBase = Nothing)
        Dim exprList = pExprList
        If exprList IsNot Nothing Then
            For Each expr As DynBoolExprBase In exprList
                ' At the top level, parentExpr is Nothing, so only expressions with no parent
                ' found in the list are shown; nested ones then appear once, under their parent.
                ' During recursion every child is shown.
                Dim iFindLevel = expr.FindParent(pExprList)
                If iFindLevel Is Nothing OrElse parentExpr IsNot Nothing Then
                    Dim exprNode = _AddNode(treeList, expr.PrintForCaptions, rootNode, expr)
                    If Not expr.IsSimple Then
                        _AddBoolExpressions(treeList, expr.Children, exprNode, nodeAdd, False, expr)
                    End If
                End If
            Next
            If nodeAdd AndAlso topLevelNoAdd = False Then _AddNode(treeList, AddNodeName, rootNode, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The list is enumerated late-bound and each element is cast to DBABase. The node caption
    ''' comes from Name(True), and the Tag is the element itself.
    ''' </summary>
    Private Shared Sub _AddDBA(tl As TreeList, list As Object, root As TreeListNode, Optional addNode As Boolean = True)
        For Each da As DBABase In list
            Dim an As String = da.Name(True)
            _AddNode(tl, an, root, da)

        Next
        If addNode Then _AddNode(tl, AddNodeName, root, Nothing)
    End Sub

    Private Shared Sub _AddActions(tl As TreeList, ds As PageDynStructure, root As TreeListNode, Optional addNode As Boolean = True)
        _AddDBA(tl, ds.DynActions, root, addNode)
    End Sub

    ''' <summary>
    ''' Each pack becomes a node holding its own actions. The same addNode flag controls the
    ''' placeholders inside each pack and at the end of the pack list.
    ''' </summary>
    Private Shared Sub _AddActionPacks(tl As TreeList, ds As PageDynStructure, root As TreeListNode, Optional addNode As Boolean = True)
        For Each da As DBActionPack In ds.DynActionPacks
            Dim rn = _AddNode(tl, da.Name(True), root, da)
            _AddDBA(tl, da.Actions, rn, addNode)
        Next
        If addNode Then _AddNode(tl, AddNodeName, root, Nothing)
    End Sub

    ''' <summary>
    ''' Each event's ActionPacks are listed through _AddDBA, so they appear as flat named leaves
    ''' without their actions.
    ''' </summary>
    Private Shared Sub _AddEvents(tl As TreeList, ds As PageDynStructure, root As TreeListNode, Optional addNode As Boolean = True)
        For Each de As DBEvent In ds.DynEvents
            Dim en = _AddNode(tl, de.Name(True), root, de)
            _AddDBA(tl, de.ActionPacks, en, addNode)
        Next
        If addNode Then _AddNode(tl, AddNodeName, root, Nothing)
    End Sub

    ''' <summary>
    ''' Any early return also skips the placeholder. Items are captioned through the container by
    ''' ID, and the Tag is the item object.
    ''' </summary>
    Private Shared Sub _AddFItems(tl As TreeList, ds As PageDynStructure, root As TreeListNode, Optional addNode As Boolean = True)
        If ds Is Nothing Then Return
        Dim fic = ds.DynFormattedItemContainer
        If fic Is Nothing Then Return
        Dim allSrcIDs = fic.GetAllSrcIDs(True, Nothing)
        If allSrcIDs Is Nothing Then Return
        For Each sID In allSrcIDs
            Dim fi = fic.GetItem(sID)
            ' IDs that GetItem cannot resolve are skipped rather than producing empty nodes.
            If fi Is Nothing Then Continue For
            _AddNode(tl, fic.PrintNameWithInfo(fi.ID), root, fi)
        Next
        If addNode Then _AddNode(tl, AddNodeName, root, Nothing)
    End Sub

    ''' <summary>
    ''' Despite the parameter names, both filters test a prefix with StartsWith. With nameContains
    ''' "POST.", an ID such as "POST.email" is kept and "GET.x" is skipped.
    ''' </summary>
    Private Shared Sub _AddContainerSources(tl As TreeList, container As NamedDataContainer, root As TreeListNode, Optional addNode As Boolean = True, Optional nameContains As String = Nothing, Optional nameNotContains As String = Nothing)
        '! adds name strings only
        If container Is Nothing OrElse container.DynS Is Nothing Then Return
        Dim allSrcIDs = container.GetAllSrcIDs(True, Nothing)
        If allSrcIDs Is Nothing Then Return
        For Each sID In allSrcIDs
            If DBTools.S1(nameContains) AndAlso sID.StartsWith(nameContains) = False Then Continue For 'only names with this start
            If DBTools.S1(nameNotContains) AndAlso sID.StartsWith(nameNotContains) Then Continue For 'only names without this start

            ' The Tag is the source ID string itself, not an object, so FindNodeWithObject must be
            ' given that string to find this node.
            _AddNode(tl, container.PrintNameWithInfo(sID), root, sID)
        Next
        If addNode Then _AddNode(tl, AddNodeName, root, Nothing)
    End Sub

    ''' <summary>
    ''' A Nothing list adds no items, but the placeholder is still appended when addNode is set.
    ''' </summary>
    Private Shared Sub _AddSrcIDs(tl As TreeList, container As ConstSrcContainer, srcIDs As List(Of String), root As TreeListNode, Optional addNode As Boolean = True)
        '! adds name strings only
        If srcIDs IsNot Nothing Then
            For Each s In srcIDs
                _AddNode(tl, container.PrintNameWithInfo(s), root, s)
            Next
        End If
        If addNode Then _AddNode(tl, AddNodeName, root, Nothing)
    End Sub

    ''' <summary>
    ''' Six typed ID lists become six numbered groups whose Tags are fixed marker strings, so
    ''' callers can tell which constant type a group holds.
    ''' </summary>
    Private Shared Sub _AddConstContainerSources(tl As TreeList, container As ConstSrcContainer, root As TreeListNode, Optional addNode As Boolean = True)
        '! adds name strings only
        If container Is Nothing OrElse container.DynS Is Nothing Then Return
        Dim allSrcIDs As List(Of String) = container.GetAllSrcIDs(True, GetType(String))
        Dim allSrcIDs_locStr As List(Of String) = container.GetAllSrcIDs(True, GetType(DataType.LocalizableString))
        Dim allSrcIDs_lnk As List(Of String) = container.GetAllSrcIDs(True, GetType(Link))
        Dim allSrcIDs_i As List(Of String) = container.GetAllSrcIDs(True, GetType(Integer))
        Dim allSrcIDs_db As List(Of String) = container.GetAllSrcIDs(True, GetType(Double))
        Dim allSrcIDs_bool As List(Of String) = container.GetAllSrcIDs(True, GetType(Boolean))

        Dim nNums = _AddNode(tl, "1) Numbers", root, "CONSTNUM")
        Dim nDbls = _AddNode(tl, "2) Floating-point Numbers", root, "CONSTDBL")
        Dim nBools = _AddNode(tl, "3) Boolean (True/False)", root, "CONSTBOOL")
        Dim nTxt = _AddNode(tl, "4) Text non-localizable", root, "CONSTTXT")
        ' nLnk is the localizable-text group and nLstr is the links group; the calls below pair
        ' each with the matching ID list.
        Dim nLnk = _AddNode(tl, "5) Text localizable", root, "CONSTLST")
        Dim nLstr = _AddNode(tl, "6) Links", root, "CONSTLNK")

        ' Each group gets its own placeholder when addNode is set, because every _AddSrcIDs call
        ' appends one.
        _AddSrcIDs(tl, container, allSrcIDs_i, nNums, addNode)
        _AddSrcIDs(tl, container, allSrcIDs_db, nDbls, addNode)
        _AddSrcIDs(tl, container, allSrcIDs_bool, nBools, addNode)
        _AddSrcIDs(tl, container, allSrcIDs, nTxt, addNode)
        _AddSrcIDs(tl, container, allSrcIDs_locStr, nLnk, addNode)
        _AddSrcIDs(tl, container, allSrcIDs_lnk, nLstr, addNode)
    End Sub

    ''' <summary>
    ''' Only actions that expose at least one source ID get a node. Each action node's Tag is the
    ''' container that DynGetSrcContainer returns for the action's name.
    ''' </summary>
    Private Shared Sub _AddActionSources(tl As TreeList, ds As PageDynStructure, root As TreeListNode, Optional addNode As Boolean = True)
        If ds Is Nothing Then Return
        For Each da As DBActionBase In ds.DynActions
            Dim allSrcIDs = da.GetAllSrcIDs(True)
            If allSrcIDs Is Nothing OrElse allSrcIDs.Count < 1 Then Continue For
            Dim actionNode = _AddNode(tl, da.Name(True), root, ds.DynGetSrcContainer(da.Name(True)))
            For Each s In allSrcIDs
                ' The caption and the Tag are both the text DBTools.AllExceptFirstInSplit returns
                ' for the source ID with ".".
                _AddNode(tl, DBTools.AllExceptFirstInSplit(s, "."), actionNode, DBTools.AllExceptFirstInSplit(s, "."))
            Next
        Next
        If addNode Then _AddNode(tl, AddNodeName, root, Nothing)
    End Sub

    ''' <summary>
    ''' Each key becomes a node whose Tag is its value. A value that is itself a Dictionary(Of
    ''' String, Object) produces child nodes; any other value makes a leaf. For {"a": {"b": 1}} this
    ''' gives node "a" with child "b", whose Tag is 1.
    ''' </summary>
    Private Shared Sub _AddGeneralDictNode(ctlTreeList As TreeList, currVal As Object, Optional currNode As TreeListNode = Nothing)
        If currVal Is Nothing Then Exit Sub
        ' Non-dictionary values end the recursion here, after their own node has already been
        ' added by the caller.
        If Not TypeOf currVal Is Dictionary(Of String, Object) Then Return
        Dim dicVal As Dictionary(Of String, Object) = currVal
        For Each k In dicVal
            Dim keyNode = _AddNode(ctlTreeList, k.Key, currNode, k.Value)
            _AddGeneralDictNode(ctlTreeList, k.Value, keyNode)
        Next
    End Sub

End Class

End Namespace
