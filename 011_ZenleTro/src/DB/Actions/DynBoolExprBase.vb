' Models a node of a Boolean expression tree. A node without children is simple and holds one
' comparison operator, whose operands subclasses print. A node with children is complex: it
' combines them with one AND/OR operator and keeps per-child NOT flags in _ChildNot, aligned by
' index with Children. All expressions of a structure share one flat ParentList, and a node's
' parent is found by scanning that list for a node whose Children contain it; nodes without a
' parent are top-level. JSON output refers to children by name, and disposal detaches a node from
' every parent in the list.
Option Explicit On

Imports zenleTro.DB.Exchange

Namespace DB.Actions

<Serializable()>
Public MustInherit Class DynBoolExprBase
    Inherits DBABase

    ''' <summary>
    ''' Every element of the list is cast to DynBoolExprBase, and each one runs its own parent scan,
    ''' so the cost grows with the square of the list size; Nothing yields an empty list.
    ''' </summary>
    Public Shared Function GetTopLevelExpressions(allExprList As List(Of IDAUnit)) As List(Of DynBoolExprBase)
        Dim aRes As New List(Of DynBoolExprBase)
        If allExprList Is Nothing Then Return aRes
        For Each A As DynBoolExprBase In allExprList
            If A.FindParent(allExprList) Is Nothing Then aRes.Add(A)
        Next
        Return aRes
    End Function

    ''' <summary>
    ''' Depends only on whether children exist.
    ''' </summary>
    Public Overrides ReadOnly Property Type() As String
        Get
            If IsSimple Then Return "ExprSimple"
            Return "ExprComplex"
        End Get
    End Property

    Protected Overrides Function DefaultNamePrefix() As String
        Return "BoolExpr"
    End Function


    ''' <summary>
    ''' Having children alone makes a node complex; ComparisonType is then ignored when printing.
    ''' </summary>
    Public ReadOnly Property IsSimple As Boolean
        Get
            Return Children.Count < 1
        End Get
    End Property

    ''' <summary>
    ''' Negates the whole node: printed as NOT (...) and emitted as "NOT" in JSON.
    ''' </summary>
    Public Property fNot As Boolean
        Get
            Return _Not
        End Get
        Set(value As Boolean)
            _Not = value
        End Set
    End Property
    Private _Not As Boolean

    ''' <summary>
    ''' Factory that lets the base create children of the concrete subtype in PutSimpleIntoChild and
    ''' CloneTo.
    ''' </summary>
    Protected MustOverride Overloads Function NewInstance(ds As WebElement.PageDynStructure, Optional pName As String = "") As DynBoolExprBase


    Public Property Children() As List(Of DynBoolExprBase)
        Get
            If _Children Is Nothing Then _Children = New List(Of DynBoolExprBase)
            Return _Children
        End Get
        Set(value As List(Of DynBoolExprBase))
            _Children = value
        End Set
    End Property
    Private _Children As List(Of DynBoolExprBase)

    ''' <summary>
    ''' Used for simple nodes; values of 100 or more are printed as unary, with no right operand.
    ''' </summary>
    Public Property ComparisonType As EnuDBCompareOperator
        Get
            Return _ComparisonType
        End Get
        Set(value As EnuDBCompareOperator)
            _ComparisonType = value
        End Set
    End Property
    Private _ComparisonType As EnuDBCompareOperator


    Public Property ChildrenBoolOperation As EnuDBBoolOperations
        Get
            Return _ChildrenBoolOperation
        End Get
        Set(value As EnuDBBoolOperations)
            _ChildrenBoolOperation = value
        End Set
    End Property
    Private _ChildrenBoolOperation As EnuDBBoolOperations

    ''' <param name="listExpr">expessions List or any array with all expressions List(Of DNBExprBase)</param>
    Public Function FindParent(listExpr As Object) As DynBoolExprBase
        If listExpr Is Nothing Then Return Nothing
        For Each expr As DynBoolExprBase In listExpr
            If expr Is Nothing OrElse expr.IsSimple OrElse expr.Children.Count < 1 OrElse expr.Equals(Me) Then Continue For
            For Each exprC As DynBoolExprBase In expr.Children
                If Me.Equals(exprC) Then Return expr
            Next
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Turning a node simple disposes its whole subtree.
    ''' </summary>
    Public Overridable Sub SetSimple(c As EnuDBCompareOperator)
        RemoveAllChildren(True)
        ComparisonType = c
    End Sub

    Protected Overridable Sub OnSetComplex()

    End Sub

    ''' <summary>
    ''' copy simple expression content to child (as first) and return it
    ''' </summary>
    Public Function PutSimpleIntoChild() As DynBoolExprBase
        If Not IsSimple Then Return Nothing
        Children.Clear()
        Dim aChild As DynBoolExprBase = NewInstance(DynS, Name & "_Sub")
        aChild.SetSimple(_ComparisonType)
        CloneTo(aChild, True)
        AddChild(aChild)
        Return aChild
    End Function

    ''' <summary>
    ''' Does not check for duplicates. An unspecified operator keeps the current one, or sets AND if
    ''' none is set; a specified one replaces the operator for all children. Returns Me for
    ''' chaining.
    ''' </summary>
    Public Function AddChild(o As DynBoolExprBase, Optional boolOper As EnuDBBoolOperations = EnuDBBoolOperations.boNotSpecified) As DynBoolExprBase
        If o Is Nothing Then Return Me
        Children.Add(o)
        If boolOper = EnuDBBoolOperations.boNotSpecified Then
            If _ChildrenBoolOperation = EnuDBBoolOperations.boNotSpecified Then _ChildrenBoolOperation = EnuDBBoolOperations.boAND
        Else
            _ChildrenBoolOperation = boolOper
        End If
        Return Me
    End Function

    ''' <summary>
    ''' Removes the NOT flag at the same index so the flags stay aligned with Children; o is
    ''' disposed when requested even if it was not a child.
    ''' </summary>
    Public Sub RemoveChild(o As DynBoolExprBase, Optional dispose As Boolean = True)
        If Children.Count < 1 Or o Is Nothing Then Exit Sub
        Dim i As Integer = Children.IndexOf(o)
        If i >= 0 Then
            If _ChildNot IsNot Nothing AndAlso i < _ChildNot.Count Then _ChildNot.RemoveAt(i)
            Children.RemoveAt(i)
        End If
        If dispose Then o.DisposeExpression(True)
    End Sub

    ''' <summary>
    ''' Always takes index 0, relying on RemoveChild to shrink the list so the loop ends.
    ''' </summary>
    Public Sub RemoveAllChildren(Optional dispose As Boolean = True)
        Do While Children.Count > 0
            RemoveChild(Children(0), dispose)
        Loop
        If _ChildNot IsNot Nothing Then _ChildNot.Clear()
    End Sub

    ''' <summary>
    ''' The getter only creates an empty flag list and answers False for any missing index. The
    ''' setter ignores indexes outside Children and first pads or trims the flags to the child
    ''' count: with 3 children and no flags, setting (2) = True gives [False, False, True].
    ''' </summary>
    Default Public Property ChildNOT(i As Integer) As Boolean
        Get
            If _ChildNot Is Nothing Then
                _ChildNot = New List(Of Boolean)
                Return False
            End If
            If i < _ChildNot.Count Then Return _ChildNot(i)
            Return False
        End Get
        Set(value As Boolean)
            If i < 0 OrElse i >= Children.Count Then Exit Property
            If _ChildNot Is Nothing Then _ChildNot = New List(Of Boolean)
            Do While _ChildNot.Count < Children.Count
                _ChildNot.Add(False)
            Loop
            Do While _ChildNot.Count > Children.Count
                _ChildNot.RemoveAt(_ChildNot.Count - 1)
            Loop
            _ChildNot(i) = value
        End Set
    End Property
    Private _ChildNot As List(Of Boolean)

    ''' <summary>
    ''' forSQL False returns display text instead of SQL, and unknown operators fall back to "=".
    ''' For ftIsNull and ftIsTrue in display mode the function returns at once.
    ''' </summary>
    Public Shared Function ComparisonTypeToStr(ct As EnuDBCompareOperator, Optional forSQL As Boolean = True) As String
        Dim aRes As String = "="

        Select Case ct
            Case DB.EnuDBCompareOperator.ftEqual
                aRes = "="
            Case DB.EnuDBCompareOperator.ftEqualSHA
                aRes = "="
                If forSQL = False Then aRes = "=SHA("
            Case DB.EnuDBCompareOperator.ftNotEqual
                aRes = "<>"
            Case DB.EnuDBCompareOperator.ftLess
                aRes = "<"
            Case DB.EnuDBCompareOperator.ftLessOrEq
                aRes = "<="
            Case DB.EnuDBCompareOperator.ftMore
                aRes = ">"
            Case DB.EnuDBCompareOperator.ftMoreOrEq
                aRes = ">="
            Case DB.EnuDBCompareOperator.ftLIKE
                aRes = "LIKE"
            Case DB.EnuDBCompareOperator.ftLIKE_NULL
                aRes = "LIKE"
                If forSQL = False Then aRes = "LIKE, NULL=%"
            Case DB.EnuDBCompareOperator.ftIsNull
                If forSQL Then aRes = "IS NULL"
                If forSQL = False Then Return "= null/missing"
            Case DB.EnuDBCompareOperator.ftIsTrue
                If forSQL Then aRes = " "
                If forSQL = False Then Return "= true/filled/non-0"
            Case Else
                aRes = "="
        End Select

        Return aRes
    End Function
    ''' <summary>
    ''' Anything other than boOR is rendered as AND.
    ''' </summary>
    Public Shared Function BoolOperToStr(bo As EnuDBBoolOperations) As String
        Dim aRes As String = "AND"
        Select Case bo
            Case EnuDBBoolOperations.boAND
                aRes = "AND"
            Case EnuDBBoolOperations.boOR
                aRes = "OR"
            Case Else
                aRes = "AND"
        End Select
        Return aRes
    End Function

    Public Overrides Function Print() As String
        Return MyBase.Print()
    End Function
    Protected Overridable Function PrintLeft() As String
        Return "?"
    End Function
    Protected Overridable Function PrintRight() As String
        Return "?"
    End Function
    Protected Overridable Function PrintOperand() As String
        Return ComparisonTypeToStr(ComparisonType, False)
    End Function
    ''' <summary>
    ''' A simple node prints left, operator and right, or only left and operator when ComparisonType
    ''' is 100 or more. A complex node prints only the localized AND/OR text, not its children.
    ''' </summary>
    Public Overridable Function PrintForCaptions() As String
        Dim aRes As String = ""
        If fNot Then aRes &= "NOT ("
        If IsSimple Then
            Dim strLeft As String = PrintLeft()
            Dim strOperand As String = PrintOperand()
            Dim strRight As String = PrintRight()
            If ComparisonType < 100 Then
                aRes &= strLeft & " " & strOperand & " " & strRight
            Else
                aRes &= strLeft & " " & strOperand
            End If
        Else
            If ChildrenBoolOperation = EnuDBBoolOperations.boOR Then
                aRes &= My.Resources.Text.Other._0108
            Else
                aRes &= My.Resources.Text.Other._0107
            End If
        End If
        If fNot Then aRes &= ")"
        Return aRes
    End Function

    Public Sub New(ds As WebElement.PageDynStructure, Optional pName As String = "")
        MyBase.New(ds, pName)
    End Sub

    ''' <summary>
    ''' Makes a deep copy: each child is recreated through NewInstance in this node's structure, so
    ''' it gets a generated name and registers in ParentList. Children are cloned with
    ''' sameReferences False. The base ignores sameReferences; overrides can use it.
    ''' </summary>
    Public Overridable Sub CloneTo(targetExpr As DynBoolExprBase, Optional sameReferences As Boolean = False)
        If targetExpr Is Nothing OrElse targetExpr.Equals(Me) Then Exit Sub
        targetExpr.fNot = fNot
        targetExpr.ComparisonType = ComparisonType
        targetExpr.Children.Clear()
        For Each chi In Children
            If chi IsNot Nothing Then
                Dim newChi As DynBoolExprBase = NewInstance(DynS)
                chi.CloneTo(newChi, False)
                targetExpr.Children.Add(newChi)
            End If
        Next
        If targetExpr._ChildNot Is Nothing Then targetExpr._ChildNot = New List(Of Boolean)
        targetExpr._ChildNot.Clear()
        If _ChildNot IsNot Nothing Then
            targetExpr._ChildNot.AddRange(_ChildNot)
        End If
        targetExpr.ChildrenBoolOperation = ChildrenBoolOperation
    End Sub

    ''' <summary>
    ''' Runs only once, guarded by _Disposed. With forceDisposeAll, children are disposed over a
    ''' copy of the list because each disposal removes the child from this node. Then the node is
    ''' removed from every expression in ParentList and from the list itself. Returns False if any
    ''' exception occurs.
    ''' </summary>
    Public Overridable Function DisposeExpression(Optional forceDisposeAll As Boolean = False) As Boolean
        Try
            If _Disposed Then Return False
            If forceDisposeAll AndAlso Children.Count > 0 Then
                Dim newl As List(Of DynBoolExprBase) = New List(Of DynBoolExprBase)(Children)
                For Each c As DynBoolExprBase In newl
                    c.Dispose()
                Next
            End If
            _Children = Nothing
            If ParentList() IsNot Nothing Then
                For Each parExpr As DynBoolExprBase In ParentList()
                    parExpr.RemoveChild(Me, False)
                Next
                If DynS IsNot Nothing Then ParentList.Remove(Me)
            End If
            _Disposed = True
            MyBase.Dispose()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    Private _Disposed As Boolean

    ''' <summary>
    ''' Plain disposal is always deep, taking the whole subtree with it.
    ''' </summary>
    Public Overloads Overrides Sub Dispose()
        DisposeExpression(True)
    End Sub

    ''' <summary>
    ''' Children are referenced by name, so their names must stay unique; returns Nothing when there
    ''' are none.
    ''' </summary>
    Protected Function pJSONChildren()
        If Children.Count < 1 Then Return Nothing
        Dim aRes As New List(Of String)
        For Each c As DynBoolExprBase In Children
            aRes.Add(c.Name)
        Next
        Return aRes
    End Function

    ''' <summary>
    ''' "-" marks a negated child and "" an unnegated one, matched to Children by index.
    ''' </summary>
    Protected Function pJSONChildNot()
        If Children.Count < 1 OrElse _ChildNot Is Nothing OrElse _ChildNot.Count < 1 Then Return Nothing
        Dim aRes As New List(Of String)
        For Each [isNot] As Boolean In _ChildNot
            If [isNot] Then aRes.Add("-") Else aRes.Add("")
        Next
        Return aRes
    End Function

    ''' <summary>
    ''' The base call both tests NotSet and fills Name, Type and Params; this override appends to
    ''' the same container.
    ''' </summary>
    Public Overrides Function JSONGatherData() As Object
        If MyBase.JSONGatherData Is Nothing Then Return Nothing
        Dim strNot As String = ""
        If fNot Then strNot = "NOT"
        JSONAddValue("NOT", strNot)
        JSONAddValue("Children", pJSONChildren)
        JSONAddValue("ChildNOT", pJSONChildNot)
        JSONAddValue("ChildOp", BoolOperToStr(ChildrenBoolOperation))
        Return JsonContainer
    End Function

    Public Overrides Function DSIAllUsedSources(Optional accList As List(Of String) = Nothing) As List(Of String)
        Return MyBase.DSIAllUsedSources(accList)
    End Function

    ''' <summary>
    ''' Collects only direct children, with no recursion into grandchildren, and skips items already
    ''' in the list.
    ''' </summary>
    Public Overrides Function DSIAllUsedItems(Optional accList As List(Of Packs.IDynStructItem) = Nothing) As List(Of Packs.IDynStructItem)
        If IsSimple Then Return accList
        If accList Is Nothing Then accList = New List(Of Packs.IDynStructItem)
        For Each c As DynBoolExprBase In Children
            If accList.Contains(c) = False Then accList.Add(c)
        Next
        Return accList
    End Function

    Public Overrides Function DSIPrintCaption(Optional infoType As Integer = 0) As String
        Return MyBase.DSIPrintCaption(infoType)
    End Function

End Class

End Namespace
