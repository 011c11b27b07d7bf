' Models a boolean filter for the WHERE part of a query as a tree. A node is either simple (a
' column, a comparison operator and a value) or complex (children joined by one boolean operator,
' each optionally negated). The factory methods and SetAsSimpleFilter/AddSimpleFilter build the
' tree. Generate walks it recursively and emits parenthesised text: SQL with value placeholders
' registered in a DBRequestPack, or readable text for visualisation. An incomplete condition
' yields a neutral "happy condition" instead of an error. The analysis and JSON methods walk the
' same tree, passing one accumulator list down through the recursion.
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.Exchange
Imports zenleTro.WebElement

Namespace DB.Actions
    <Serializable>
    Public Class DBFilter
        Inherits DynBoolExprBase

        ''' <summary>
        ''' Thin wrapper over the constructor; the name defaults to an empty string.
        ''' </summary>
        Public Shared Function CreateNewFilter(ds As PageDynStructure, Optional name As String = "") As DBFilter
            CreateNewFilter = New DBFilter(ds, name)
        End Function

        ''' <summary>
        ''' Declared without a return type, so the filter it builds is returned typed as Object and
        ''' callers must cast it.
        ''' </summary>
        Public Shared Function CreateSimpleFilter(ByVal c As EnuDBCompareOperator, ByVal vLeft As DBColumn, ByVal vRight As DBValue, ds As PageDynStructure, Optional name As String = "")
            Dim fi As DBFilter = CreateNewFilter(ds, name)
            fi.SetAsSimpleFilter(c, vLeft, vRight)
            CreateSimpleFilter = fi
        End Function

        '*************************************************************************
        '*
        '*                      General part
        '*
        '*************************************************************************
        Protected Overrides Function ParentList() As List(Of IDAUnit)
            ' The owning structure's DynFilters list is the parent collection; a filter with no
            ' structure has none.
            ParentList = If(DynS Is Nothing, Nothing, DynS.DynFilters)
        End Function

        Protected Overrides Function DefaultNamePrefix() As String
            DefaultNamePrefix = "Filter"
        End Function

        '*************************************************************************
        '*
        '*                      Attributes and properties
        '*
        '*************************************************************************

        Public Overrides ReadOnly Property Type() As String
            Get
                ' Distinguishes a simple (column/operator/value) filter from a combined one in the
                ' type string.
                Type = If(IsSimple, "FSimpleDB", "FCombDB")
            End Get
        End Property

        ''' <summary>
        ''' The operands only mean something while the filter is simple; OnSetComplex clears both.
        ''' </summary>
        Private _ValueLeft As DBSQLColumnItem, _ValueRight As DBSQLValueItem


        Public Property ValueLeft() As DBSQLColumnItem
            Get
                Return _ValueLeft
            End Get
            ' Left operand in the filter expression. Expected to be simple type (column)
            Set(ByVal v As DBSQLColumnItem)
                _ValueLeft = v
            End Set
        End Property

        Public Property ValueRight() As DBSQLValueItem
            Get
                Return _ValueRight
            End Get
            Set(ByVal v As DBSQLValueItem)
                _ValueRight = v
            End Set
        End Property


        '  *************************************************************************
        '  *
        '  *                      Left value items manipulation
        '  *
        '  *************************************************************************

        ' Sets left side as the column
        Public Sub SetLeftAsColumn(ByVal column As DBColumn)
            If column Is Nothing Then Exit Sub
            ' The column item is created on first use, and later calls reuse the same item through
            ' SetSimple.
            If ValueLeft Is Nothing Then ValueLeft = New DBSQLColumnItem(Nothing, Nothing, False)
            ValueLeft.SetSimple(column)
        End Sub

        '  *************************************************************************
        '  *
        '  *                      Right value items manipulation
        '  *
        '  *************************************************************************
        ' Sets the right side as contant value (DBValue)
        Public Sub SetRightAsDBValue(ByVal val As DBValue, Optional nRow As Integer = -1)
            ' Nothing is ignored, so the existing right operand stays; nRow is passed straight to
            ' SetValue.
            If val Is Nothing Then Exit Sub
            If ValueRight Is Nothing Then ValueRight = New DBSQLValueItem(Nothing)
            ValueRight.SetValue(val, nRow)
        End Sub

        '*************************************************************************
        '*
        '*                      Analyse
        '*
        '*************************************************************************

        ' Returns the list of all tables participating in the FILTER-section
        Public Function GetParticipatingTables(Optional accList As List(Of DBTable) = Nothing) As List(Of DBTable)
            ' In the simple case with no left operand, this returns Nothing even when the caller
            ' passed an accumulator. A complex filter with no children and no accList also returns
            ' Nothing, because the list is only created inside the loop.
            GetParticipatingTables = Nothing
            If IsSimple Then
                If ValueLeft Is Nothing Then Return Nothing
                If accList Is Nothing Then accList = New List(Of DBTable)
                ValueLeft.GetParticipatingTables(accList)
            Else
                Dim cF As DBFilter
                For Each cF In Me.Children
                    If accList Is Nothing Then accList = New List(Of DBTable)
                    cF.GetParticipatingTables(accList)
                Next
            End If
            Return accList
        End Function


        ''' <summary>
        ''' Switching to complex drops both operands, so JSON, Print and Generate then take their
        ''' complex paths.
        ''' </summary>
        Protected Overrides Sub OnSetComplex()
            ValueLeft = Nothing
            ValueRight = Nothing
        End Sub

        ' Raises the flag IsComplex to False and fulfills fields to define the simple (elementary) filter condtion like TableCol1=1000 
        ' It deletes (DisposeExpression) all previously defined children expressions
        Public Sub SetAsSimpleFilter(ByVal c As EnuDBCompareOperator, Optional vLeft As DBColumn = Nothing, Optional vRight As DBValue = Nothing)
            ' Omitted operands leave any previously set left or right operand unchanged.
            SetSimple(c)
            If Not vLeft Is Nothing Then SetLeftAsColumn(vLeft)
            If Not vRight Is Nothing Then SetRightAsDBValue(vRight)
        End Sub

        ' Adds a simple filter to this one so that the result filter is turned into complex type
        Public Function AddSimpleFilter(ByVal c As EnuDBCompareOperator, ByVal vLeft As DBColumn, ByVal vRight As DBValue, Optional boolOper As EnuDBBoolOperations = EnuDBBoolOperations.boNotSpecified) As DBFilter
            If IsSimple() Then
                ' This filter becomes complex
                RemoveAllChildren(True)
                Dim fc As New DBFilter(DynS)
                fc.SetAsSimpleFilter(c, vLeft, vRight)
                AddChild(fc, EnuDBBoolOperations.boNotSpecified)
            End If
            ' Create new filter
            Dim filterSmpl As New DBFilter(DynS)
            filterSmpl.SetAsSimpleFilter(c, vLeft, vRight)
            ' The caller's boolean operator goes to AddChild with the new child, which is returned
            ' so the caller can refine it.
            AddChild(filterSmpl, boolOper)
            AddSimpleFilter = filterSmpl
        End Function




        Protected Overrides Function PrintLeft() As String
            ' Falls back to the base text when there is no left operand.
            If ValueLeft Is Nothing Then Return MyBase.PrintLeft
            Return ValueLeft.ToStr(DBSQLColumnItem.EnuToStrType.ttID)
        End Function

        Protected Overrides Function PrintRight() As String
            ' The value is read with argument -1, as elsewhere in this class; if it is missing,
            ' the base text is used.
            Return If(ValueRight Is Nothing OrElse ValueRight.Value(-1) Is Nothing, MyBase.PrintRight, CStr(ValueRight.Value(-1).Print(False)))
        End Function


        ' Prints single filter without shorts
        Public Overrides Function Print() As String
            Return Generate(EnuDBGenerateMode.gmVisualise)
        End Function

        ' Generates the string from the filter for WHERE part of SQL statement
        Public Function Generate(Optional mode As exchange.EnuDBGenerateMode = exchange.EnuDBGenerateMode.gmForVarFiles, Optional requestPack As exchange.DBRequestPack = Nothing, Optional excludedTables As List(Of DBTable) = Nothing) As String
            ' Relies on the enum order: any mode below gmEnuVisualisation counts as a request, and
            ' only then is SQL output with placeholders produced.
            Dim bIsReq As Boolean = (mode < exchange.EnuDBGenerateMode.gmEnuVisualisation), bSqlOut As Boolean = bIsReq ' Will be True if a part for SQL request should be modified
            ' A fresh pack gives placeholder insertion a target, but placeholders written to it
            ' are lost to the caller.
            If requestPack Is Nothing Then requestPack = New exchange.DBRequestPack
            Generate = "("
            ' A negated node gets an extra "(NOT " prefix, which is balanced by the second ")"
            ' added at the end.
            If Me.fNot Then Generate = "(NOT " & Generate

            Const cWhr1 As String = "1", cWhr2 As String = "*"
            ' The neutral result is "1" in request modes and "*" otherwise. It is returned as it
            ' stands, without the surrounding parentheses or NOT.
            Dim cHappyCondition As String = If(bIsReq, cWhr1, cWhr2)

            ' Relies on the enum order: operators from ftNULL upward take no right-hand value.
            Dim bNoVal As Boolean = ComparisonType >= EnuDBCompareOperator.ftNULL
            If IsSimple() Then
                ' A simple filter missing its column, or missing its value when the operator needs
                ' one, does not restrict anything.
                If ValueLeft Is Nothing OrElse ((ValueRight Is Nothing OrElse ValueRight.Value(-1) Is Nothing) AndAlso Not bNoVal) Then Return cHappyCondition
                ' Conditions on columns of excluded tables are dropped in the same way.
                If ValueLeft.IsAnyUsedTableInTheList(excludedTables) Then Return cHappyCondition
                Dim FType As EnuDBType = ValueLeft.Type
                Dim FLeft As String = ValueLeft.ToStr(DBSQLColumnItem.EnuToStrType.ttWHERE), FOp As String, FRight As String = ""
                If DBTools.S0(FLeft) Then Return cHappyCondition
                ' The Hashed flag is refreshed on every generation and is True only for
                ' ftEqualSHA.
                If Not ValueRight Is Nothing Then ValueRight.Hashed = (ComparisonType = EnuDBCompareOperator.ftEqualSHA)
                If Not bNoVal Then
                    If bSqlOut Then
                        ' In SQL mode the value becomes a placeholder in the pack's current
                        ' request, typed by the left column's type; otherwise its full source ID
                        ' is printed.
                        FRight = ValueRight.InsertAsSQLPlaceholder(requestPack.CurrRequest(), mode, FType)
                    Else
                        If Not ValueRight.Value(-1) Is Nothing Then FRight = ValueRight.Value(-1).GetFullSrcID()
                    End If
                    ' An empty right-hand text also collapses the condition to the neutral result.
                    If DBTools.S0(FRight) Then Return cHappyCondition
                End If
                FOp = ComparisonTypeToStr(ComparisonType, bSqlOut)
                Generate &= FLeft & " " & FOp

                If Not bNoVal Then Generate = Generate & " " & FRight
                ' For ftLIKE_NULL, in SQL mode a second placeholder is inserted for the second use
                ' of the value. With left text A and operator text op, "(A op ?" becomes "((A op
                ' ?) OR (? = "%")", and the closing ")" below balances it.
                If ComparisonType = EnuDBCompareOperator.ftLIKE_NULL Then
                    If bSqlOut Then FRight = ValueRight.InsertAsSQLPlaceholder(requestPack.CurrRequest(), mode, FType)
                    Generate = String.Format("({0}) OR ({1} = ""%"")", Generate, FRight)
                End If


            Else
                Dim cFChild As DBFilter, n As Integer, s As String = "", cBoolOperStr As String
                ' A complex filter without children does not restrict anything.
                If Children.Count < 1 Then Return cHappyCondition
                ' A single operator joins every child of this node.
                cBoolOperStr = BoolOperToStr(ChildrenBoolOperation)
                n = 0
                For Each cFChild In Children
                    If s.Length > 0 Then s = s & " " & cBoolOperStr & " "
                    ' When the base's indexed flag for position n is True, that child's text is
                    ' prefixed with NOT.
                    If Me(n) Then s = s & "NOT "
                    ' Children get the same mode, pack and exclusions, so placeholders are added
                    ' in tree order. For example, two children joined by AND give "((A = ?) AND (B
                    ' = ?))". A child that collapses contributes its neutral text, such as "1".
                    s = s & cFChild.Generate(mode, requestPack, excludedTables)
                    n += 1
                Next
                Generate &= s
            End If

            Generate &= ")"
            If Me.fNot Then Generate &= ")"

            Return Generate
        End Function


        '  *************************************************************************
        '  *
        '  *                      Constructor
        '  *
        '  *************************************************************************

        Public Sub New(ByVal ds As PageDynStructure, Optional pName As String = "")
            MyBase.New(ds, pName)
        End Sub

        Protected Overrides Function NewInstance(ds As PageDynStructure, Optional pName As String = "") As DynBoolExprBase
            Return New DBFilter(ds, pName)
        End Function

        Public Overrides Sub CloneTo(targetExpr As DynBoolExprBase, Optional sameReferences As Boolean = False)
            ' Copies only into DBFilter targets. The base state is cloned first, then the operands
            ' are either shared (sameReferences) or replaced by Clone copies.
            If targetExpr Is Nothing OrElse Not TypeOf targetExpr Is DBFilter Then Exit Sub
            Dim F As DBFilter
            Call MyBase.CloneTo(targetExpr, sameReferences)
            F = DirectCast(targetExpr, DBFilter)
            F._ValueLeft = _ValueLeft
            F._ValueRight = _ValueRight
            If Not sameReferences Then
                If Not _ValueLeft Is Nothing Then F._ValueLeft = _ValueLeft.Clone
                If Not _ValueRight Is Nothing Then F._ValueRight = _ValueRight.Clone
            End If
        End Sub


        ''' <summary>
        ''' Only the right item is disposed; the left reference is just released. Any exception, or
        ''' a failure in the base, returns False.
        ''' </summary>
        Public Overrides Function DisposeExpression(Optional ByVal forceDisposeAll As Boolean = False) As Boolean
            Try
                If Not _ValueRight Is Nothing Then _ValueRight.Dispose()
                _ValueLeft = Nothing
                _ValueRight = Nothing
                If Not MyBase.DisposeExpression(forceDisposeAll) Then Return False
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        ''' Collects the right-hand values of simple nodes depth-first, without removing duplicates.
        ''' </summary>
        Function AllUsedValues(Optional accList As List(Of DBValue) = Nothing) As List(Of DBValue)
            Dim i As Integer
            If accList Is Nothing Then accList = New List(Of DBValue)
            If IsSimple Then
                If Not ValueRight Is Nothing AndAlso Not ValueRight.Value(-1) Is Nothing Then accList.Add(ValueRight.Value(-1))
            Else
                For i = 0 To Children.Count - 1
                    DirectCast(Children(i), DBFilter).AllUsedValues(accList)
                Next
            End If
            AllUsedValues = accList
        End Function


        '*************************************************************************
        '*
        '*                      JSON
        '*
        '*************************************************************************

        Protected Overrides Function JSONUpdatedParams()
            ' The simple keys are written only for a simple filter with a left column and either a
            ' right item or a no-value operator. Every other case jumps to the removal block, so
            ' stale keys from an earlier state do not survive.
            If IsSimple AndAlso Not ValueLeft Is Nothing AndAlso Not ValueLeft.Column Is Nothing Then
                If Not ValueRight Is Nothing OrElse ComparisonType >= EnuDBCompareOperator.ftNULL Then
                    JSONParams("SmpLeft") = ValueLeft.ForJSON
                    ' The operator is stored in the spelling chosen by passing True to
                    ' ComparisonTypeToStr, the same flag Generate passes in SQL mode.
                    JSONParams("SmpOp") = ComparisonTypeToStr(ComparisonType, True)
                    If Not ValueRight Is Nothing Then
                        JSONParams("SmpRight") = ValueRight.ForJSON
                    Else
                        JSONParams.Remove("SmpRight")
                    End If
                Else
                    GoTo removeSmpParams
                End If
            Else
removeSmpParams:
                JSONParams.Remove("SmpOp")
                JSONParams.Remove("SmpLeft")
                JSONParams.Remove("SmpRight")
            End If
            Return MyBase.JSONUpdatedParams()
        End Function

        '*************************************************************************
        '*
        '*                     IDynStructItem (and DAUnit) part
        '*
        '*************************************************************************

        ' Returns list of used variable sources (NAMES!!)
        Public Overrides Function DSIAllUsedSources(Optional accList As List(Of String) = Nothing) As List(Of String)
            ' Delegates entirely to the base class.
            Return MyBase.DSIAllUsedSources(accList)
        End Function

        ' Returns list of used vars and columns
        Public Overrides Function DSIAllUsedItems(Optional accList As List(Of Packs.IDynStructItem) = Nothing) As List(Of Packs.IDynStructItem)
            ' Adds the right-hand value of a simple filter, skipping it when the list already
            ' contains it.
            MyBase.DSIAllUsedItems(accList)
            If IsSimple AndAlso Not ValueRight Is Nothing AndAlso Not ValueRight.Value(-1) Is Nothing Then
                If accList Is Nothing Then accList = New List(Of Packs.IDynStructItem)
                If Not accList.Contains(ValueRight.Value(-1)) Then accList.Add(ValueRight.Value(-1))
            End If
            Return accList
        End Function

        ''' <summary>
        ''' Delegates entirely to the base class.
        ''' </summary>
        Public Overrides Function DSIPrintCaption(Optional infoType As Integer = 0) As String
            Return MyBase.DSIPrintCaption(infoType)
        End Function

    End Class
End Namespace
