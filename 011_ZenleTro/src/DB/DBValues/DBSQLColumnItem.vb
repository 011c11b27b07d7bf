' Models one term of a generated SQL statement: a bound column, a constant, or a function,
' aggregate or operator applied to child items, plus, in write mode, the values to be stored for
' the column. The factory methods and the constructor all go through the Column property, which
' keeps a bound column and a constant from coexisting. DBName recurses through the children to
' build the SQL text, and ToStr chooses the formatting and quoting for each usage. For
' serialization the item stores the column's full name instead of the non-serialized column
' object. OnDynAllDeserialized resolves that name against DBDatabase.MainDB, and rename
' notifications that arrive before resolution rewrite the stored name.
Imports zenleTro.DB.Exchange
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBElem

Namespace DB.DBValues
    ''' <summary>
    ''' Works for READ and WRITE
    ''' </summary>
<Serializable()> Public Class DBSQLColumnItem : Implements IDBSerializableAdv
    ' --------------------vars
    ''' <summary>
    ''' Represents constant values as value contants and column values that are not present in a table (aggregation or something else)
    ''' </summary>
    Private _ConstVal As Object

    ''' <summary>
    ''' Column that bound to this item
    ''' </summary>
    <NonSerialized()> Private _Column As DBColumn

    ''' <summary>
    ''' Holds the column's full name as "table.column" while the item is serialized or not yet
    ''' resolved. It is filled in OnDynSerializing and cleared once a column is bound or resolved.
    ''' </summary>
    Private _Serial_ColumnFullName As String
    Private _Serial_ColumnType As EnuDBType

    ''' <summary>
    ''' Additional columns that maybe necessary to specify certain more complex columns like SUM(a + b)
    ''' </summary>
    Private _Children As List(Of DBSQLColumnItem)

    ''' <summary>
    ''' Holds the function name, aggregate name or operator text. Whether DBName wraps it around the
    ''' children or places it between them depends on _SQLOperationType.
    ''' </summary>
    Private _SQLOperation As String
    Private _SQLOperationType As EnuSQLOperationType

    ''' <summary>
    ''' In write mode the first entry is what SourceValue exposes.
    ''' </summary>
    Private _TargetValues As List(Of DBValue)
    Private _ModeWrite As Boolean


    ' --------------------enums
    Enum EnuSQLOperationType
        aoNoOper = -1
        aoAggregate = 0
        aoFunctions = 50
        ''' <summary>
        ''' DBName compares the type with &gt;= aoOperands, so any type at or above 100 makes the
        ''' operation text a separator between children instead of a name placed before them.
        ''' </summary>
        aoOperands = 100
    End Enum

    ''' <summary>
    ''' ToStr only tells ttID and ttAS, which give raw names, apart from the other values, which are
    ''' formatted with SQLName. ttAS also adds backticks.
    ''' </summary>
    Enum EnuToStrType
        ttID = 0
        ttDBTabName = 1
        ttAS = 2
        ttWHERE = 10
        ttHAVING = 11

    End Enum

    ' ------------------ new constructors

    ''' <summary>
    ''' Search into list, this column and return the item
    ''' </summary>
    Public Shared Function FindByColumn(ByVal column As DBColumn, ByVal list As List(Of DBSQLColumnItem)) As DBSQLColumnItem
        ' A null column or a null or empty list gives Nothing. Otherwise the first item whose
        ' column is Equal to the given one is returned.
        If column Is Nothing OrElse list Is Nothing OrElse list.Count < 1 Then Return Nothing
        For Each item In list
            ' Constant and composite items have no column, so they never match.
            If item.Column IsNot Nothing AndAlso item.Column.Equals(column) Then Return item
        Next
        Return Nothing
    End Function

    Public Shared Function CreateSimple(ByVal column As DBColumn) As DBSQLColumnItem
        If column Is Nothing Then Return Nothing
        ' Goes through the constructor so the Column setter records the column type. A null column
        ' gives Nothing instead of an empty item.
        Return New DBSQLColumnItem(column, Nothing)
    End Function

    Public Shared Function CreateInModeWrite(ByVal column As DBColumn) As DBSQLColumnItem
        If column Is Nothing Then Return Nothing
        Return New DBSQLColumnItem(column, Nothing, True)
    End Function


    ' -------------------public functions
    Public Function Clone() As DBSQLColumnItem
        ' Unlike the default of CloneRecursive, Clone asks for the target values to be copied as
        ' well.
        Return Me.CloneRecursive(True)
    End Function

    ' ------------------public properties
    Public Property ModeWriteIntoDB As Boolean
        Get
            Return _ModeWrite
        End Get
        Set(value As Boolean)
            _ModeWrite = value
        End Set
    End Property

    Public Property ConstVal As Object
        Get
            Return _ConstVal
        End Get
        Set(ByVal value As Object)
            _ConstVal = value
            ' Assigning a non-null constant unbinds the column, so IsConstant and IsColumn cannot
            ' both hold. Assigning Nothing leaves the column in place.
            If Not value Is Nothing Then _Column = Nothing
        End Set
    End Property
    Public Property Column As DBColumn
        Get
            Return _Column
        End Get
        Set(ByVal value As DBColumn)
            _Column = value
            If Not value Is Nothing Then
                ' Binding a real column drops any pending serialized name, takes its type and
                ' clears the constant. Assigning Nothing changes none of these.
                _Serial_ColumnFullName = Nothing
                _Serial_ColumnType = _Column.SType
                _ConstVal = Nothing
            End If
        End Set
    End Property
    Public Property Children As List(Of DBSQLColumnItem)
        Get
            ' Created on first access so Children never returns Nothing. IsSimple and the
            ' recursive walks rely on this.
            If _Children Is Nothing Then _Children = New List(Of DBSQLColumnItem)
            Return _Children
        End Get
        Set(ByVal value As List(Of DBSQLColumnItem))
            _Children = value
        End Set
    End Property
    ''' <summary>
    ''' The list of value that are to be written ofr the column. Must be empty if no write are to be done
    ''' </summary>
    Public Property TargetValues() As List(Of DBValue)
        Get
            If _TargetValues Is Nothing Then _TargetValues = New List(Of DBValue)
            Return _TargetValues
        End Get
        Set(value As List(Of DBValue))
            _TargetValues = value
        End Set
    End Property

    Public Property SourceValue() As DBValue
        Get
            ' Outside write mode the getter always returns Nothing and the setter ignores every
            ' assignment.
            If Not _ModeWrite Then
                Return Nothing
            Else
                If _TargetValues Is Nothing Then _TargetValues = New List(Of DBValue)
                If _TargetValues.Count < 1 Then Return Nothing
                Return _TargetValues(0)
            End If
        End Get
        Set(value As DBValue)
            If _ModeWrite Then
                If _TargetValues Is Nothing Then _TargetValues = New List(Of DBValue)
                ' Assigning Nothing disposes and removes all target values.
                If value Is Nothing Then
                    DisposeTargetValues()
                ElseIf Not value.Equals(Me.SourceValue) Then
                    DisposeTargetValues()
                    _TargetValues.Add(value)
                End If
            End If
        End Set
    End Property

    Public Property SQLOperation As String
        Get
            Return _SQLOperation
        End Get
        Set(ByVal value As String)
            _SQLOperation = value
        End Set
    End Property
    Public ReadOnly Property IsSimple As Boolean
        Get
            ' "Simple" only means there are no children. A simple item may still have neither a
            ' column nor a constant.
            Return Children.Count < 1
        End Get
    End Property

    Public ReadOnly Property IsConstant As Boolean
        Get
            Return IsSimple AndAlso _Column Is Nothing And _ConstVal IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property IsColumn As Boolean
        Get
            Return IsSimple AndAlso _Column IsNot Nothing
        End Get
    End Property

    Friend Property Serial_ColumnFullName As String
        Get
            Return _Serial_ColumnFullName
        End Get
        Set(ByVal value As String)
            _Serial_ColumnFullName = value
        End Set
    End Property

    Friend Property Serial_ColumnType As EnuDBType
        Get
            Return _Serial_ColumnType
        End Get
        Set(ByVal value As EnuDBType)
            _Serial_ColumnType = value
        End Set
    End Property

    Public ReadOnly Property Type() As EnuDBType
        Get
            ' Reads only the live column, so an item still waiting for deserialization reports
            ' tUndefined even though _Serial_ColumnType holds a type.
            If Column Is Nothing Then Return EnuDBType.tUndefined
            Return Column.SType
        End Get
    End Property

    ' --------------------- new constructors
    Public Sub New(Optional ByVal pColumn As DBColumn = Nothing, _
                   Optional ByVal targetValue As DBValue = Nothing, _
                   Optional ByVal modeWriteDB As Boolean = False)
        MyBase.New()
        _ModeWrite = modeWriteDB
        ' Uses the property, not the field, so the serial type is captured and any constant is
        ' cleared.
        Me.Column = pColumn

        ' The target value is added whether or not write mode is on.
        If Not targetValue Is Nothing Then TargetValues.Add(targetValue)
    End Sub


    ' ------------------- public utilities
    Public Sub Reset()
        ' Column, constant and operation are kept. Target values are removed without being
        ' disposed.
        Children.Clear()
        TargetValues.Clear()
    End Sub

    Public Sub SetSimpleConstant(
                     ByVal pConstVal As Object)
        Children.Clear()
        ' The field is cleared directly because the ConstVal setter only unbinds the column for
        ' non-null values, and a Nothing constant must still leave the item unbound.
        _Column = Nothing
        ConstVal = pConstVal
    End Sub

    Public Sub SetSimple(ByVal pColumn As DBColumn)
        Children.Clear()
        Me.Column = pColumn
    End Sub

    Public Sub AddChild(ByVal ci As DBSQLColumnItem, Optional ByVal sqlFunction As String = "", _
                        Optional ByVal sqlFType As EnuSQLOperationType = EnuSQLOperationType.aoFunctions)
        If ci Is Nothing Then Exit Sub
        Children.Add(ci)
        ' The operation is only replaced when sqlFunction passes S1, so further children added
        ' with the default empty name keep the operation set earlier.
        If sqlFunction.S1 Then SetSQLOperation(sqlFunction, sqlFType)
    End Sub

    Public Sub SetSQLOperation(ByVal functionName As String, ByVal operationType As EnuSQLOperationType)
        _SQLOperation = functionName

        ' A name that fails S1 resets the type to aoNoOper whatever type was passed.
        If _SQLOperation.S1 Then
            _SQLOperationType = operationType
        Else
            _SQLOperationType = EnuSQLOperationType.aoNoOper
        End If

    End Sub

    Public Sub AddTargetValue(ByVal value As DBValue)
        ' Duplicates are detected with List.Contains, which uses the values' Equals.
        If Not Me.TargetValues.Contains(value) Then Me.TargetValues.Add(value)
    End Sub

    ''' <summary>
    ''' Each non-null value is disposed before the list is cleared. This is called when the item
    ''' owns its values in write mode.
    ''' </summary>
    Private Sub DisposeTargetValues()
        For Each value In Me.TargetValues
            If Not value Is Nothing Then value.Dispose()
        Next
        Me.TargetValues.Clear()
    End Sub


    Public Sub Dispose()
        ' In read mode the target values are only detached, not disposed. Children are always
        ' disposed recursively.
        If _ModeWrite Then DisposeTargetValues()
        TargetValues.Clear()
        For Each item In Me.Children
            item.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Recursive cloning of the item and children items.
    ''' </summary>
    Public Function CloneRecursive(Optional ByVal copyTargetValues As Boolean = False) As DBSQLColumnItem
        ' The copy is built in read mode from the column alone. The operation, optionally the
        ' target values, and the children are carried over below.
        Dim ret As New DBSQLColumnItem(Me.Column)

        ret.SetSQLOperation(_SQLOperation, _SQLOperationType)

        If copyTargetValues AndAlso Me.TargetValues.Count > 1 Then
            For Each v As DBValue In Me.TargetValues
                If v IsNot Nothing Then
                    ret.TargetValues.Add(v.Clone)
                End If
            Next
        End If

        If Me.Children.Count > 0 Then
            For Each item As DBSQLColumnItem In Me.Children
                ' Passing an empty function name keeps AddChild from overwriting the operation
                ' copied above.
                ret.AddChild(item.CloneRecursive(copyTargetValues), , EnuSQLOperationType.aoFunctions)
            Next
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Adds the distinct parent tables of every leaf column to the caller's list, descending
    ''' through the children. Constants and unattached columns add nothing.
    ''' </summary>
    Public Sub GetParticipatingTables(ByVal l As List(Of DBTable))
        If l Is Nothing Then Exit Sub

        If IsSimple Then
            If Column IsNot Nothing AndAlso Column.ParentTable IsNot Nothing AndAlso Not l.Contains(Column.ParentTable) Then l.Add(Column.ParentTable)
        Else
            For Each item In Me.Children
                item.GetParticipatingTables(l)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same walk as GetParticipatingTables, but it collects the distinct leaf columns themselves.
    ''' </summary>
    Public Sub GetParticipatingColumns(ByVal l As List(Of DBColumn))
        If l Is Nothing Then Exit Sub

        If IsSimple Then
            If Column IsNot Nothing AndAlso Not l.Contains(Column) Then l.Add(Column)
        Else
            For Each item In Me.Children
                item.GetParticipatingColumns(l)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns a one-letter type code. Integer and Boolean constants give "i", String constants
    ''' give "s", and other constants give "d". Bound columns map through DBTypes.SQLType. A
    ''' composite returns the first child code that passes S1, falling back to "s", so SUM over
    ''' column a takes a's code.
    ''' </summary>
    Public Function SQLType() As String
        If IsConstant Then
            If TypeOf Me.ConstVal Is Integer Then
                Return "i"
            ElseIf TypeOf Me.ConstVal Is Boolean Then
                Return "i"
            ElseIf TypeOf Me.ConstVal Is String Then
                Return "s"
            Else
                Return "d"
            End If
        ElseIf IsSimple Then
            Return DBTypes.SQLType(Column.SType)
        Else
            For Each item In Me.Children
                Dim ret As String = item.SQLType
                If ret.S1 Then Return ret
            Next
            Return "s"
        End If
    End Function

    Protected Function DBName(Optional ByVal formatAsSqlTabName As Boolean = False) As String
        Dim ret As String = ""
        If IsSimple Then
            If Column Is Nothing Then
                If ConstVal Is Nothing Then
                    Return ""
                ElseIf TypeOf ConstVal Is String Then
                    ' String constants are wrapped in double quotes. Any other constant is written
                    ' with ToString.
                    Return """" & ConstVal.ToString & """"
                Else
                    Return ConstVal.ToString
                End If
            End If

            ' A column with no parent table renders as "". Through the check on each child further
            ' down, this also blanks any expression that contains it.
            If Column.ParentTable Is Nothing Then Return ""
            ret = Column.DBTabColumnName
            If formatAsSqlTabName Then ret = SQLName(ret)

            'SumAgreponiranje radi eksplicitno ovdje
            Dim s As String = _SQLOperation
            ' Only aggregate and function types wrap a leaf column. For example, operation "SUM"
            ' on column name t.a gives "SUM(t.a)" before SQLName formatting. Operand types are
            ' ignored on a leaf.
            If s.S1 AndAlso (_SQLOperationType = EnuSQLOperationType.aoAggregate Or _SQLOperationType = EnuSQLOperationType.aoFunctions) Then ret = String.Format("{0}({1})", s, ret)
            Return ret
        Else
            Dim fname As String = _SQLOperation
            ' A composite without an operation name renders as "".
            If fname.S0 Then Return ""
            Dim sOpen As String = ""
            Dim sSep As String = ","

            ' For operand types the operator becomes the separator and the result is "(" & joined
            ' & ")". For function and aggregate types the name goes before the parentheses and the
            ' comma separates the children.
            If _SQLOperationType >= EnuSQLOperationType.aoOperands Then
                sSep = fname
            Else
                sOpen = fname
            End If

            For Each item As DBSQLColumnItem In Me.Children
                Dim v As String = item.DBName(formatAsSqlTabName)
                ' If any child renders empty, the whole expression is dropped, so a partial
                ' expression is never emitted.
                If v.S0 Then Return ""
                ret = AddWithSeparator(v, sSep, ", ")
            Next
            ret = sOpen & "(" & ret & ")"
            Return ret
        End If
    End Function


    Public Function ToStr(ByVal usageType As EnuToStrType) As String
        Dim formattedAsSqlTabName As Boolean = True

        ' ttID and ttAS keep the raw DBTabColumnName. Every other usage passes names through
        ' SQLName.
        If usageType = EnuToStrType.ttID Or usageType = EnuToStrType.ttAS Then formattedAsSqlTabName = False

        Dim ret As String = DBName(formattedAsSqlTabName)

        If usageType = EnuToStrType.ttAS Then ret = "`" & ret & "`"
        Return ret
    End Function

    Public Function ForJSON() As Object
        ' JSON gets the unformatted ttID form.
        Return ToStr(EnuToStrType.ttID)
    End Function

    ''' <summary>
    ''' Returns True when the parent table of any leaf column, searched recursively, is in the list.
    ''' Constants, empty items, and a null or empty list give False.
    ''' </summary>
    Public Function IsAnyUsedTableInTheList(ByVal listTables As List(Of DBTable)) As Boolean
        If listTables Is Nothing OrElse listTables.Count < 1 Then
            Return False
        ElseIf IsColumn Then
            If (Me.Column Is Nothing) Then Return False
            Return listTables.Contains(Me.Column.ParentTable)
        ElseIf IsConstant Then
            Return False
        ElseIf Me.Children.Count < 1 Then
            Return False
        Else
            For Each sqli In Me.Children
                If sqli.IsAnyUsedTableInTheList(listTables) Then Return True
            Next
        End If
        Return False
    End Function


    ' ---------------------- serialization, deserialization
    <System.Runtime.Serialization.OnSerializing()>
    Private Sub OnSerializing(context As System.Runtime.Serialization.StreamingContext)
        ' Serializing only does work when WEDynamic.DBFunctionalityActivated is set, whereas the
        ' deserialization hook always runs.
        If WEDynamic.DBFunctionalityActivated Then OnDynSerializing(context)
    End Sub


    <System.Runtime.Serialization.OnDeserialized()>
    Private Sub OnDeserialized(context As System.Runtime.Serialization.StreamingContext)
        OnDynDeserialized(context)
    End Sub


    Private Sub OnDynSerializing(context As System.Runtime.Serialization.StreamingContext) Implements Exchange.IDBSerializable.OnDynSerializing
        If Not WEDynamic.DBFunctionalityActivated Then Exit Sub
        ' A missing column with a stored name means the item was deserialized but not yet
        ' resolved, so the stored name is kept as it is.
        If _Column Is Nothing AndAlso _Serial_ColumnFullName IsNot Nothing Then Exit Sub
        With _Column
            If _Column Is Nothing Then Exit Sub
            ' The column reference is not serialized, so its full name and type are saved for the
            ' lookup after deserialization.
            _Serial_ColumnFullName = _Column.DBTabColumnName
            _Serial_ColumnType = _Column.SType
        End With
    End Sub

    Private Sub OnDynDeserialized(context As System.Runtime.Serialization.StreamingContext) Implements Exchange.IDBSerializable.OnDynDeserialized
        ' Only registers the item with DBSerialization.NeedUpdate. Resolving the column itself is
        ' done in OnDynAllDeserialized.
        DBSerialization.NeedUpdate(Me, False, False)
    End Sub

    Friend Sub SetInherited(ByVal parentLevel As Integer, Optional ByVal ds As WebElement.PageDynStructure = Nothing) Implements IDBSerializableAdv.SetInherited
    End Sub

    Friend Sub OnDynAllDeserialized(ByVal ds As WebElement.PageDynStructure, ByVal parentLevel As Integer, ByVal mode As DBSerialization.EnuDeserializeMode) Implements IDBSerializableAdv.OnDynAllDeserialized
        ' Looks the stored name up in MainDB. If no column is found the name stays pending, so
        ' rename handling can still apply to it.
        If _Serial_ColumnFullName IsNot Nothing Then
            Dim db1 As DBDatabase = DBDatabase.MainDB
            _Column = db1.FindColumnByFullName(_Serial_ColumnFullName)
        End If

        If _Column IsNot Nothing Then
            _Serial_ColumnFullName = Nothing
        End If

    End Sub
    ' global reaction on table or column rename
    Private Function IsDuringDeserialization() As Boolean
        ' An item counts as pending while it has no column but its stored name passes S1.
        Return _Column Is Nothing AndAlso _Serial_ColumnFullName.S1
    End Function

    Public Sub OnTableOrColumnNameChangeDuringDeserialization(ByVal oldName As String, ByVal newName As String, Optional ByVal columnTableName As String = Nothing)
        ' Acts only while the item is pending. Identical old and new names are ignored.
        If Not IsDuringDeserialization() OrElse DBTools.S0m(oldName, newName, "1", "1") OrElse oldName = newName Then Exit Sub


        ' The stored name is split at its first dot. For example, "orders.total" gives table
        ' "orders" and column "total".
        Dim tabName As String = Me.Serial_ColumnFullName.FirstInSplit(".")
        Dim colName As String = Me.Serial_ColumnFullName.AllExceptFirstInSplit(".")

        If DBTools.S0m(tabName, colName, "1", "1") Then Exit Sub

        ' When columnTableName is given, a column of that table was renamed. Otherwise oldName is
        ' a table name and only the table part changes, so renaming orders to sales turns
        ' "orders.total" into "sales.total".
        If columnTableName.S1 Then
            'coulmnTableName is checked only if olName is corresponding or not
            If tabName = columnTableName AndAlso colName = oldName Then
                Me.Serial_ColumnFullName = tabName & "." & newName
            End If
        ElseIf tabName = oldName Then
            Me.Serial_ColumnFullName = newName & "." & colName
        End If
    End Sub

End Class
End Namespace
