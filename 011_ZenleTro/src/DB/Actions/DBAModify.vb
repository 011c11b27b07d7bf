Imports zenleTro.DB.Exchange
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.Exchange.DBFilter

Namespace DB.Actions
    ''' <summary>
    ''' Describes an Insert/Update data action
    ''' </summary>
    <Serializable()> Public Class DBAModify
        Inherits DBActionDataBase

        ' The fixed source name for the INSERTED row primary key itself
        ' (since this is provided by an Insert query, not hardcoded).
        ' It refers by default to the primary key for the first updated table
        ' Inserted values are accessible under ContainerName.InsertedPKey, following the DBSrc.DBField naming
        Public Shared SrcNameInsertedRowPKey As Object = "_NewRowPrimKey" '$DBC[a_modify].[_NewRowPrimKey]

        '''<summary>
        '''Get a Type string identifier for this action (persisted)
        '''</summary>
        '''<returns></returns>
        Public Overrides ReadOnly Property Type() As String
            Get
                ' This identifier is persisted. Changing it stops saved insert/update actions from
                ' matching this class.
                Return "DBModify"
            End Get
        End Property
        ''' <summary>
        ''' A new database INSERT/UPDATE action. Leave actionName empty to auto-generate it later when inserted into a page
        ''' </summary>
        ''' <param name="ds">Set this to the PageDynStructure that will contain this action</param>
        Public Sub New(ByVal ds As WebElement.PageDynStructure, Optional ByVal actionName As String = "")
            MyBase.New(ds, actionName)
        End Sub

        ''' <summary>
        ''' Create a clone of the current action in memory (not persisted)
        ''' </summary>
        ''' <param name="cloneParams">True to copy parameters, false to create blank parameters</param>
        ''' <returns></returns>
        Public Overrides Function Clone(Optional cloneParams As Boolean = True) As DBActionBase
            Dim n = New DBAModify(DynS)
            pClone(n, cloneParams)
            Return n
        End Function

        ''' <summary>
        ''' Run this action's content. Details at DBActionBase.
        ''' </summary>
        Public Overrides Sub Run()
            ' No behaviour is added beyond the base data action.
            MyBase.Run()
        End Sub

        Protected Overrides Sub InitSQLGen()
            pSQLGen = New DBModify()
            ' SQLModify casts SQLGen to DBModify, so the generator must stay of that type.
            pSQLGen.ParentAction = Me
        End Sub

        ''' <summary>
        ''' Simplified access to the embedded SQLGen.
        ''' </summary>
        ''' <returns></returns>
        Public Function SQLModify() As DBModify
            Return CType(SQLGen, DBModify)
        End Function

        Private Sub _AutoDisposeFilter()
            ' A filter whose name starts with this action's name counts as owned by this action
            ' and is disposed here. SetModify1ExistingRowMode names its filter Name & "_RowFilter"
            ' for this reason. Any other filter is left alone by this method.
            If SQLModify().Filter IsNot Nothing AndAlso SQLModify().Filter.Name.StartsWith(Name) Then
                'Same name pattern used => managed automatically
                SQLModify().Filter.DisposeExpression()
                SQLModify().Filter = Nothing
            End If
        End Sub

        Public Function IsModeInsert() As Boolean
            Return SQLModify().IsModeInsert
        End Function

        Public Function IsModeUpdate1Row() As Boolean
            Dim f As DBFilter = SQLModify.Filter
            ' Update-one-row means all of these hold: not insert mode, a simple filter, a
            ' non-negated equality, and the left side is the primary ID column (for example ID =
            ' value). AndAlso stops at insert mode before the filter is read.
            Return (Not IsModeInsert() AndAlso f.IsSimple AndAlso f.ValueLeft IsNot Nothing AndAlso f.ValueLeft.IsColumn AndAlso
                                f.ValueLeft.Column.IsPrimaryID AndAlso f.fNot = False AndAlso f.ComparisonType = EnuDBCompareOperator.ftEqual)
        End Function

        ''' <summary>
        ''' Configure for insert new row mode for a specific table. Clears existing configuration.
        ''' </summary>
        ''' <param name="table"></param>
        Public Sub SetInsertNewRowMode(Optional table As DBTable = Nothing)
            ' Any filter is detached here, but only one owned by this action is also disposed.
            If table IsNot Nothing Then AddTable(table)
            _AutoDisposeFilter()
            SQLModify.Filter = Nothing
        End Sub

        ''' <summary>
        ''' Configure for update existing row mode, targeting 1 row by its primary ID. Clears existing configuration.
        ''' </summary>
        ''' <param name="table"></param>
        ''' <param name="rowPKey_SrcFullID"></param>
        ''' <returns></returns>
        Public Function SetModify1ExistingRowMode(ByVal table As DBTable, ByVal rowPKey_SrcFullID As String) As Boolean
            ' Failures return False before the current filter is touched. These are: no table, a
            ' source ID rejected by the S0 check, or no primary key column.
            If table Is Nothing Then Return False
            Dim val As DBValue = Nothing
            If val Is Nothing Then
                If S0(rowPKey_SrcFullID) Then Return False
                ' The value is typed tAutoInc and bound to a source by its full ID, in the
                ' "container.name" form listed by GetAllSrcIDs.
                val = New DBValue(DynS, EnuDBType.tAutoInc)
                val.SetBySrcID(rowPKey_SrcFullID)
            End If
            Dim col As DBColumn = table.GetPKeyColumn()
            If col Is Nothing Then Return False
            ' The old owned filter is disposed before the new one is built. If creation then
            ' fails, False is returned with the owned filter already gone.
            _AutoDisposeFilter()
            ' The "_RowFilter" suffix on the action name lets _AutoDisposeFilter recognise this
            ' filter as owned later.
            Dim f = DBFilter.CreateSimpleFilter(EnuDBCompareOperator.ftEqual, col, val, DynS, Name & "_RowFilter")
            If f Is Nothing Then Return False
            ' The table is added only once the filter exists, so a failed call adds no table.
            AddTable(table)
            SQLModify.Filter = CType(f, DBFilter)
            Return True
        End Function

        ''' <summary>
        ''' Configure for update existing row mode, targeting any rows by a filter.
        ''' </summary>
        ''' <returns></returns>
        Public Function SetModifyByFilter(ByVal filter As DBFilter) As Boolean
            _AutoDisposeFilter()
            ' The filter is used as given. It is disposed later only if its name starts with this
            ' action's name. Passing Nothing removes filtering, and the call still returns True.
            SQLModify.Filter = filter
            Return True
        End Function

        ''' <summary>
        ''' Get the list of tables also mentioned as WRITE targets
        ''' </summary>
        ''' <returns></returns>
        Public Function GetIncludedTables() As List(Of DBTable)
            Return SQLModify.TablesWrite
        End Function


        ''' <summary>
        ''' Get all included columns and their values
        ''' </summary>
        ''' <returns></returns>
        Public Function GetIncludedColumns() As Dictionary(Of DBColumn, DBValue)
            Return SQLModify.GetIncludedColumns
        End Function

        ''' <summary>
        ''' Add a table to write.
        ''' </summary>
        ''' <param name="table"></param>
        Public Sub AddTable(ByVal table As DBTable)
            SQLModify.AddTableToModify(table, Nothing)
        End Sub
        Protected Function AddOrRelinkColumn(ByVal column As DBColumn, Optional targetValue As DBValue = Nothing) As DBSQLColumnItem
            Return SQLModify.AddColumn(column, targetValue)
        End Function

        ''' <summary>
        ''' Add a column to write from a faster way - by specifying a column and a source ID (optionally)
        ''' </summary>
        ''' <param name="column"></param>
        ''' <param name="srcID"></param>
        ''' <returns></returns>
        Public Function AddOrRelinkColumnBySrcID(ByVal column As DBColumn, Optional ByVal srcID As String = Nothing) As DBSQLColumnItem
            ' A missing column adds nothing and returns Nothing.
            If column Is Nothing Then Return Nothing
            Dim dbv As DBValue = Nothing
            ' Without a source ID the column is added with no value.
            If S1(srcID) Then
                ' The value takes the column's SType.
                dbv = New DBValue(DynS, column.SType)
                dbv.SetBySrcID(srcID)
            End If
            Return SQLModify.AddColumn(column, dbv)
        End Function

        ''' <summary>
        ''' Gets the current allowed Source IDs Context+Row plus this action's items
        ''' </summary>
        ''' <param name="onlyReuseable">True to limit to only Row+Output</param>
        ''' <returns>List of SrcIDs</returns>
        Public Overrides Function GetAllSrcIDs(Optional onlyReuseable As Boolean = True) As List(Of String)
            Dim l = MyBase.GetAllSrcIDs(onlyReuseable)
            If l Is Nothing Then Return Nothing
            ' The inserted-row key source is placed first. For example, container "a_modify" gives
            ' "a_modify._NewRowPrimKey". This only happens when the base returns a list.
            Dim act As String = GetContainerName() & "." & SrcNameInsertedRowPKey
            l.Insert(0, act)
            Return l
        End Function

        Public Overrides Function GetUsedDBColumnItems() As List(Of DBSQLColumnItem)
            Dim l As List(Of DBSQLColumnItem) = MyBase.GetUsedDBColumnItems()
            ' With no column items the base result is returned as it is, which may be Nothing.
            If SQLModify.ColumnItems.Count < 1 Then Return l
            If l Is Nothing Then l = New List(Of DBSQLColumnItem)
            Dim l2 = SQLModify.ColumnItems
            For Each v In l2
                ' The Contains check prevents duplicates from items the base already listed.
                If Not l.Contains(v) Then l.Add(v)
            Next
            Return l
        End Function

        Public Overrides Sub DisposeDBColumnItem(item As DBSQLColumnItem)
            ' The item is removed from the generator's list before the base disposes it.
            SQLModify.ColumnItems.Remove(item)
            MyBase.DisposeDBColumnItem(item)
        End Sub


        ''' <summary>
        ''' Get the list of All Used DataSource Source IDs for this action
        ''' </summary>
        ''' <param name="accList">Return list. Leave null to generate a new one</param>
        ''' <returns>Return list. Same as accList if provided</returns>
        Public Overrides Function DSIAllUsedSources(Optional ByVal accList As List(Of String) = Nothing) As List(Of String)
            If accList Is Nothing Then accList = New List(Of String)
            MyBase.DSIAllUsedSources(accList)
            Dim l = SQLModify.ColumnItems
            For Each ci In l
                Dim v = ci.SourceValue
                ' Only non-empty values contribute. An ID rejected by S0, or one already listed,
                ' is skipped.
                If v IsNot Nothing AndAlso Not v.Empty Then
                    Dim s As String = v.GetFullSrcID()
                    If Not S0(s) AndAlso Not accList.Contains(s) Then accList.Add(s)
                End If
            Next
            Return accList
        End Function

        Public Overrides Function DSIAllUsedItems(Optional ByVal accList As List(Of Packs.IDynStructItem) = Nothing) As List(Of Packs.IDynStructItem)
            If accList Is Nothing Then accList = New List(Of Packs.IDynStructItem)
            MyBase.DSIAllUsedItems(accList)
            Dim l = SQLModify.ColumnItems
            For Each ci In l
                Dim v = ci.SourceValue
                ' Unlike DSIAllUsedSources, values are added even when Empty.
                If v IsNot Nothing AndAlso Not accList.Contains(v) Then accList.Add(v)
            Next
            Return accList
        End Function
    End Class
End Namespace
