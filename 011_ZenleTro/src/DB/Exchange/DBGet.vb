' Builds SQL text for database reads and writes and packs it into a list of requests that is
' serialised to JSON. DBGet assembles a SELECT from its column items, the tables those columns and
' their relations touch, a filter, grouping, sorting and paging, and can add a second COUNT
' request when its parent action asks for a total. DBModify writes one INSERT or UPDATE request
' per table in TablesWrite, binding each column to its linked value through placeholders and
' remembering required columns left without a value. Both generators share a DBRequestPack, where
' a request must be added before placeholders are inserted, because CurrRequest always returns the
' last request in the list.
Imports zenleTro.DB.Actions
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DataBases
Imports zenleTro.DB.DBValues

Namespace DB.Exchange
    <Serializable>
    Public Class DBGet
        Inherits DBSQLBaseRead
        ''' <summary>
        ''' Alias given to the single COUNT column when the total-count query is generated.
        ''' </summary>
        Public Shared CountSrcName As String = "_Total"


        ''' <summary>
        ''' True only while GenerateCOUNTQuery re-runs GenerateSQL. It skips the base generation,
        ''' GROUP BY, ORDER BY, LIMIT and primary-key columns, and it turns the column list into one
        ''' COUNT.
        ''' </summary>
        <NonSerialized>
        Private _GeneratingCountQuery As Boolean

        Public Function GenerateCOUNTQuery() As Boolean
            _GeneratingCountQuery = True
            GenerateSQL()
            _GeneratingCountQuery = False
        End Function

        ''' <summary>
        ''' Fills three lists and creates any that are passed as Nothing. tablesSELECT gets only the
        ''' tables that own the SQL column items. tablesFROM also gets the tables reached through
        ''' the relations and the filter. allRelations gets each join relation once. Entries already
        ''' in a list are not added twice.
        ''' </summary>
        Friend Sub GetAllParticipatingTablesAndRelations(ByRef tablesSELECT As List(Of DBTable), ByRef tablesFROM As List(Of DBTable), ByRef allRelations As List(Of DBTableRelation))
            If tablesSELECT Is Nothing Then tablesSELECT = New List(Of DBTable)
            If tablesFROM Is Nothing Then tablesFROM = New List(Of DBTable)
            If allRelations Is Nothing Then allRelations = New List(Of DBTableRelation)
            Dim relations As List(Of DBTableRelation)

            ' The relation manager is a shared instance, and it is reset before the tables of this
            ' query are registered, so the relations returned below are worked out from the tables
            ' added in this call.
            Dim relManager As DBRelManager = DBRelManager.MainManager
            relManager.Reset()
            Dim pTablesValueFilter As List(Of DBTable) = GetParticipatingTables()
            relManager.AddParticipatingTableList(pTablesValueFilter)

            'get filter tables
            Dim pTablesFilter As List(Of DBTable) = Nothing
            If Me.Filter IsNot Nothing Then
                pTablesFilter = Me.Filter.GetParticipatingTables(Nothing)
                relManager.AddParticipatingTableList(pTablesFilter)
            End If


            ' These are the relations that join the registered tables. Their WHERE fragments
            ' become the join conditions of the query.
            Dim pTablesSELECT As List(Of DBTable) = New List(Of DBTable)
            relations = DBRelManager.MainManager.GetAllOptimumRelations(Nothing, pTablesSELECT)

            Dim pTablesMergedWithRelations As List(Of DBTable) = New List(Of DBTable)
            ' Passing a list makes GetParticipatingTables add into it. This list first holds only
            ' the column tables, which is why it is copied into tablesSELECT before the relation
            ' and filter tables are merged in.
            For Each sqlitm As DBValues.DBSQLColumnItem In SQLItems
                sqlitm.GetParticipatingTables(pTablesMergedWithRelations)
            Next
            For Each t As DBTable In pTablesMergedWithRelations
                If Not tablesSELECT.Contains(t) Then tablesSELECT.Add(t)
            Next


            If relations IsNot Nothing Then
                For Each rel As DBTableRelation In relations
                    rel.AddParticipatingTables(pTablesMergedWithRelations)
                    If Not allRelations.Contains(rel) Then allRelations.Add(rel)
                Next
            End If

            If Me.Filter IsNot Nothing Then
                Me.Filter.GetParticipatingTables(pTablesMergedWithRelations)
            End If


            For Each t As DBTable In pTablesMergedWithRelations
                If Not tablesFROM.Contains(t) Then tablesFROM.Add(t)
            Next
        End Sub


        ''' <summary>
        ''' Builds the full SELECT text and stores it in the request added at the start. When
        ''' IsGetTotal is set on the parent action, it re-enters itself in count mode to add a
        ''' second request. It returns False when there are no SQL items or when anything throws,
        ''' and otherwise returns whether the pack holds any request.
        ''' </summary>
        Protected Overrides Function GenerateSQL() As Boolean
            Try
                ' In count mode the base generation has already run during the outer call, so it
                ' is not repeated.
                If Not _GeneratingCountQuery Then 'DBSQLBase
                    If Not MyBase.GenerateSQL() Then Return False
                End If
                If SQLItems.Count > 0 Then
                    ' The request is added before any placeholder is inserted, so that the filter
                    ' and LIMIT values attached through CurrRequest land in this request.
                    Dim req As DBRequest = RequestPack.AddSQL("", Nothing, "")

                    'get tables and relations
                    Dim participatingTables As List(Of DBTable) = New List(Of DBTable)
                    Dim queriedTables = New List(Of DBTable)
                    Dim relations As List(Of DBTableRelation) = New List(Of DBTableRelation)
                    GetAllParticipatingTablesAndRelations(participatingTables, queriedTables, relations)

                    'build selected columns
                    Dim strCols As String = ""
                    Dim strTables As String = ""
                    For Each sqlitm As DBValues.DBSQLColumnItem In SQLItems
                        Dim colname As String = sqlitm.ToStr(DBSQLColumnItem.EnuToStrType.ttDBTabName)
                        Dim asname As String = sqlitm.ToStr(DBSQLColumnItem.EnuToStrType.ttAS)
                        ' Items for which S0 holds on either the column name or the alias are
                        ' skipped. In count mode the first usable item becomes the only column,
                        ' for example COUNT(`t`.`name`) AS _Total, and the loop stops there.
                        If Not (S0(colname) OrElse S0(asname)) Then
                            If _GeneratingCountQuery Then
                                strCols = "COUNT(" & colname & ") AS " & CountSrcName
                                Exit For
                            Else
                                strCols = AddWithSeparator(strCols, colname & " AS " & asname, ", ")
                            End If
                        End If
                    Next


                    'add all pkeys to select, even if they are not in list
                    If Not _GeneratingCountQuery Then
                        ' The primary key of every column table is selected under its plain name
                        ' as alias, unless its SQL name already appears in the column text. This
                        ' check is a substring test on the text built so far.
                        For Each t As DBTable In participatingTables
                            Dim pk As String = t.PKeyName(True)
                            If Not strCols.Contains(DBTools.SQLName(pk)) Then
                                strCols = AddWithSeparator(strCols, DBTools.SQLName(pk) & " AS `" & pk & "`", ", ")
                            End If
                        Next
                    End If


                    ' The tables are listed comma-separated with no JOIN keyword. They are tied
                    ' together only by the relation conditions placed in WHERE.
                    For Each t As DBTable In queriedTables
                        Dim tname As String = t.DBName
                        If strTables.Length > 0 Then strTables += ", "
                        strTables += SQLName(tname)
                    Next
                    ' When nothing usable was found, the query falls back to "*" for both the
                    ' columns and the tables.
                    If S0(strCols) Then strCols = "*"
                    If S0(strTables) Then strTables = "*"
                    GeneratedSQLStr = "SELECT " & strCols & " FROM " & strTables

                    'build WHERE clause
                    Dim strWHERE As String = ""
                    Me.GeneratedKeyJoins = ""
                    ' All relation conditions are ANDed together and wrapped in one pair of
                    ' parentheses. The filter is then ANDed after them.
                    If relations IsNot Nothing Then
                        For Each rel As DBTableRelation In relations
                            Me.GeneratedKeyJoins = AddWithSeparator(Me.GeneratedKeyJoins, rel.GenerateWHERE(), " AND ")
                        Next
                        If S1(Me.GeneratedKeyJoins) Then strWHERE &= "(" & Me.GeneratedKeyJoins & ")"
                    End If


                    If Me.Filter IsNot Nothing Then
                        Me.GeneratedFilterStr = Me.Filter.Generate(Me.GenerationMode, Me.RequestPack, Nothing)
                    End If
                    If S1(Me.GeneratedFilterStr) Then
                        ' A filter result of a single character is treated as not rendered. It is
                        ' logged, together with the parent action name when there is one, and left
                        ' out of WHERE.
                        If Me.GeneratedFilterStr.Length > 1 Then
                            strWHERE = AddWithSeparator(strWHERE, Me.GeneratedFilterStr, " AND ")
                        Else
                            If Me.ParentAction IsNot Nothing Then
                                DBErrorLog(String.Format("Filter ""{0}"" not rendered in {1}", Me.Filter.Name(True), Me.ParentAction.Name(True)))
                            Else
                                DBErrorLog(String.Format("Filter ""{0}"" not rendered, parent unknown", Me.Filter.Name(True)))
                            End If
                        End If
                    End If
                    If strWHERE <> "" Then GeneratedSQLStr &= " WHERE " & strWHERE

                    If Me.GroupByItems.Count > 0 AndAlso Not _GeneratingCountQuery Then
                        'build GROUP BY clause
                        Dim strGROUPBY As String = ""
                        For Each i As DBSQLColumnItem In Me.GroupByItems
                            strGROUPBY = AddWithSeparator(strGROUPBY, i.ToStr(DBSQLColumnItem.EnuToStrType.ttWHERE), ", ")
                        Next
                        If S1(strGROUPBY) Then GeneratedSQLStr &= " GROUP BY " & strGROUPBY
                    End If

                    If Me.SortByItems.Count > 0 AndAlso Not _GeneratingCountQuery Then
                        'build ORDER BY clause
                        Dim strORDERBY As String = ""
                        Dim itmcount As Integer = 0
                        For Each i As DBSQLColumnItem In Me.SortByItems
                            Dim asc As String = " ASC"
                            ' SortTypeDESC is read in step with SortByItems by position, and
                            ' missing entries default to ascending. For example, with sort items a
                            ' and b and SortTypeDESC holding only True, the result is "a DESC, b
                            ' ASC".
                            If Me.SortTypeDESC.Count > itmcount AndAlso Me.SortTypeDESC(itmcount) Then asc = " DESC"
                            strORDERBY = AddWithSeparator(strORDERBY, i.ToStr(DBSQLColumnItem.EnuToStrType.ttWHERE) & asc, ", ")
                            itmcount += 1
                        Next
                        If S1(strORDERBY) Then GeneratedSQLStr &= " ORDER BY " & strORDERBY
                    End If

                    'LIMIT clause
                    GeneratedSQLStr &= GenerateLIMIT()

                    ' The request code is set before the count branch runs. That branch overwrites
                    ' GeneratedSQLStr but not this request.
                    req.Code = GeneratedSQLStr


                    'create secondary request with total number of records if GetTotal was checked
                    If ParentAction IsNot Nothing AndAlso Not _GeneratingCountQuery AndAlso DirectCast(ParentAction, DBAGet).IsGetTotal = True Then
                        Dim script As String = GeneratedSQLStr
                        ' This nested call appends a second request whose code is the COUNT query.
                        ' GeneratedSQLStr then holds both scripts joined by a line containing only
                        ' "+".
                        GenerateCOUNTQuery()
                        GeneratedSQLStr = script & Environment.NewLine & "+" & Environment.NewLine & GeneratedSQLStr
                    End If

                    Return RequestPack.Ready()

                End If
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
            Return False
        End Function


        ''' <summary>
        ''' Returns " LIMIT offset,limit" using placeholders inserted into the current request. It
        ''' returns an empty string in count mode, when Offset or Limit is missing from GetParams,
        ''' or when the limit value has no source IDs. An offset without source IDs becomes the
        ''' literal 0.
        ''' </summary>
        Protected Function GenerateLIMIT() As String
            If _GeneratingCountQuery Then
                'COUNT queries do not need SKIP and LIMIT
                Return ""
            End If
            ' This function assumes:
            '   ParentAction.GetParams.Add("Offset", ...)
            '   ParentAction.GetParams.Add("Limit", ...)
            '       the DBValues should have correspondig ValueText with the numbers to be used in the limit statement

            Dim req As DBRequest = Me.RequestPack.CurrRequest()
            If ParentAction IsNot Nothing AndAlso ParentAction.GetParams.ContainsKey("Offset") AndAlso ParentAction.GetParams.ContainsKey("Limit") Then
                Dim val1 As DBValue = ParentAction.GetParams("Offset")
                Dim val2 As DBValue = ParentAction.GetParams("Limit")
                Dim src1 As List(Of String) = val1.FindAllSrcIDs()
                Dim src2 As List(Of String) = val2.FindAllSrcIDs()

                Dim offset As String = "0"
                If src1 IsNot Nothing AndAlso src1.Count > 0 Then offset = val1.InsertAsSQLPlaceholder(req, Me.GenerationMode, "")

                Dim limit As String = ""
                If src2 IsNot Nothing AndAlso src2.Count > 0 Then limit = val2.InsertAsSQLPlaceholder(req, Me.GenerationMode, "")

                If limit = "" Then Return ""
                Return String.Format(" LIMIT {0},{1}", offset, limit)
            Else
                Return ""
            End If
        End Function

    End Class


    ''' <summary>
    ''' DBModify is used to dynamically generate SQL code that will modify DB rows. It should not be used to create or manipulate tables, this should be necessary only
    ''' for in-app databases. It can also be used to generate INSERT statements for row creation (not tested yet) provided they dont reference any other table rows
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable>
    Public Class DBModify
        Inherits DBSQLBase

        ''' <summary>
        ''' The order of this list is the order in which the tables are written. Because it is not
        ''' serialised, it is rebuilt lazily after deserialisation.
        ''' </summary>
        <NonSerialized()> Private _TablesWrite As List(Of DBTable)

        Private _ColumnItems As List(Of DBSQLColumnItem)
        <NonSerialized()> Private _FailedColumns As List(Of DBColumn)
        ''' <summary>
        ''' These are values that stand for keys produced by another table row in the same pack.
        ''' They are written as plain named placeholders instead of linked values.
        ''' </summary>
        <NonSerialized()> Private _FKeyPointers As List(Of DBValues.DBValue)


        Friend Property ColumnItems As List(Of DBSQLColumnItem)
            Get
                ' The first access on an instance without a list runs a full Reset, which also
                ' resets the base state.
                If _ColumnItems Is Nothing Then Reset()
                Return _ColumnItems
            End Get
            Set(value As List(Of DBSQLColumnItem))
                _ColumnItems = value
            End Set
        End Property


        ''' <summary>
        ''' The mode is insert when there is no filter, or when the filter reports Nothing for its
        ''' participating tables. Otherwise each table gets an UPDATE.
        ''' </summary>
        Friend Function IsModeInsert() As Boolean
            Return (Me.Filter Is Nothing OrElse Me.Filter.GetParticipatingTables(Nothing) Is Nothing)
        End Function

        Friend ReadOnly Property TablesWrite As List(Of DBTable)
            Get
                ' When the list is empty but column items exist, the distinct parent tables of
                ' those columns are added in item order.
                If _TablesWrite Is Nothing Then ResetLeavingColumnItems()
                If _TablesWrite.Count < 1 AndAlso Me.ColumnItems.Count > 0 Then
                    'auto populate tables
                    For Each i In Me.ColumnItems
                        If i.Column IsNot Nothing AndAlso i.Column.ParentTable IsNot Nothing Then
                            If Not _TablesWrite.Contains(i.Column.ParentTable) Then _TablesWrite.Add(i.Column.ParentTable)
                        End If
                    Next
                End If
                Return _TablesWrite
            End Get
        End Property

        ''' <summary>
        ''' returns all linked columns
        ''' </summary>
        ''' <param name="autoInclude">if true, no other_col : primary_key column-value linking is done</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function GetIncludedColumns(Optional autoInclude As Boolean = False, Optional forceIncludeAutoColumns As Boolean = False) As Dictionary(Of DBColumn, DBValue)
            ' Walks every column of every source of each table in _TablesWrite and maps each
            ' column to its first target value, which may be Nothing. Primary ID columns are left
            ' out in insert mode. It reads the field directly, so it returns an empty map when
            ' TablesWrite has not been populated yet.
            Dim includedColumns As Dictionary(Of DBColumn, DBValue) = New Dictionary(Of DBColumn, DBValue)
            If _TablesWrite Is Nothing OrElse _TablesWrite.Count < 1 Then Return includedColumns
            Dim autoInclNonPrimary As Boolean = True
            If forceIncludeAutoColumns Or (autoInclude And Not Me.IsModeInsert) Then autoInclNonPrimary = True
            Dim autoInclPrimary As Boolean = Not Me.IsModeInsert
            For Each t In _TablesWrite
                For Each s In t.Sources
                    For Each c In s.Columns
                        Dim cval As DBValue = _GetLinkedValue(c)
                        If autoInclNonPrimary OrElse Not _IsAutoFKey(cval) Then 'check that the pointer is not used for a FKEY of a autoincr table
                            If autoInclPrimary OrElse Not c.IsPrimaryID Then
                                includedColumns(c) = cval
                            End If
                        End If
                    Next
                Next
            Next
            Return includedColumns
        End Function
        ''' <summary>
        ''' Disposes every non-null target value of the column's item and empties that list. The
        ''' column item itself stays in ColumnItems.
        ''' </summary>
        Friend Sub RemoveLinkedValue(column As DBSrc.DBColumn, Optional disposeValue As Boolean = True)
            If column IsNot Nothing Then
                Dim item As DBSQLColumnItem = DBSQLColumnItem.FindByColumn(column, Me.ColumnItems)
                If item IsNot Nothing AndAlso item.TargetValues IsNot Nothing Then
                    For Each v In item.TargetValues
                        If v IsNot Nothing Then
                            v.Dispose()
                        End If
                    Next
                    item.TargetValues.Clear()
                End If
            End If
        End Sub

        Public Overrides Function GetParticipatingTables() As List(Of DBSrc.DBTable)
            Return Me.TablesWrite
        End Function

        ''' <summary>
        ''' Creates or empties the table, failed-column and foreign-key-pointer lists. Existing
        ''' column items are kept.
        ''' </summary>
        Public Sub ResetLeavingColumnItems()
            If _ColumnItems Is Nothing Then _ColumnItems = New List(Of DBSQLColumnItem)
            If _TablesWrite Is Nothing Then _TablesWrite = New List(Of DBTable) Else _TablesWrite.Clear()
            If _FailedColumns Is Nothing Then _FailedColumns = New List(Of DBColumn) Else _FailedColumns.Clear()
            If _FKeyPointers Is Nothing Then _FKeyPointers = New List(Of DBValues.DBValue) Else _FKeyPointers.Clear()
        End Sub
        Public Overrides Sub Reset(Optional resetResults As Boolean = False)
            MyBase.Reset(resetResults)
            ResetLeavingColumnItems()
            ' This runs after ResetLeavingColumnItems, which has guaranteed that the list exists.
            _ColumnItems.Clear()
        End Sub

        Public Sub AddTableToModify(table As DBTable, Optional pkeyRowToModify As String = Nothing)
            If Not Me.TablesWrite.Contains(table) Then TablesWrite.Add(table)
        End Sub

        Public Function AddColumn(column As DBColumn, valSrc As DBValue) As DBSQLColumnItem
            Return LinkColumnToValue(column, valSrc)
        End Function
        ''' <summary>
        ''' Reuses the existing item for a column when there is one, so linking the same column
        ''' twice replaces its SourceValue instead of adding a second item. It returns Nothing when
        ''' the column has no parent table or no item could be created, and in those cases the table
        ''' is not registered.
        ''' </summary>
        Public Function LinkColumnToValue(column As DBColumn, val As DBValue) As DBSQLColumnItem
            If column Is Nothing OrElse column.ParentTable Is Nothing Then Return Nothing
            If _ColumnItems Is Nothing Then Me.Reset()
            Dim ci As DBSQLColumnItem = DBSQLColumnItem.FindByColumn(column, Me.ColumnItems)
            If ci Is Nothing Then
                ci = DBSQLColumnItem.CreateInModeWrite(column)
                If ci Is Nothing Then Return Nothing
                Me.ColumnItems.Add(ci)
            End If
            Me.AddTableToModify(column.ParentTable)
            ci.SourceValue = val
            Return ci
        End Function

        Private Function _GetLinkedValue(column As DBColumn, Optional item As DBSQLColumnItem = Nothing) As DBValue
            If item Is Nothing Then item = DBSQLColumnItem.FindByColumn(column, Me.ColumnItems)
            Dim val As DBValue = Nothing
            ' Only the first target value counts as the column's linked value.
            If item IsNot Nothing AndAlso item.TargetValues.Count > 0 Then val = item.TargetValues.Item(0)
            Return val
        End Function
        Private Function _IsAutoFKey(valueToWrite As DBValues.DBValue, Optional column As DBColumn = Nothing) As Boolean
            If valueToWrite Is Nothing Then valueToWrite = _GetLinkedValue(column)
            ' A value counts as a generated key pointer only when that same instance is held in
            ' _FKeyPointers.
            Return (valueToWrite IsNot Nothing AndAlso _FKeyPointers IsNot Nothing AndAlso _FKeyPointers.Contains(valueToWrite))
        End Function

        <Obsolete()>
        Protected Sub OBSOLETE__LinkFKey(fkey As DBColumn, Optional val As DBValue = Nothing)
            ' LinkFKey adds the column to the set of columns to be written and also links a pointer to the value of the key if the target table is also written (another row in the table)
            If fkey Is Nothing OrElse fkey.ParentTable Is Nothing Then Exit Sub
            If val IsNot Nothing Then
                AddColumn(fkey, val)
            Else
                Dim s As DBTable = fkey.ParentTable
                Dim t As DBTable = DirectCast(fkey.ParentSource, DBSForeignKey).GetTarget
                If t IsNot Nothing AndAlso Me.TablesWrite.Contains(t) Then
                    ' When the key's table was queued before its target, it is removed and added
                    ' again at the end. For example, with the list [s, t] it becomes [t, s], so
                    ' the row that owns the key is written after the row that produces it.
                    If Me.TablesWrite.Contains(s) AndAlso Me.TablesWrite.IndexOf(s) < Me.TablesWrite.IndexOf(t) Then Me.TablesWrite.Remove(s)
                    AddTableToModify(s, Nothing)
                    LinkColumnToValue(fkey, OBSOLETE__GenerateFKeyPointer(t))
                End If
            End If
        End Sub

        Private Function OBSOLETE__GenerateFKeyPointer(targetTable As DBTable) As DBValues.DBValue
            If targetTable Is Nothing Then Return Nothing
            Dim index As Integer = Me.TablesWrite.IndexOf(targetTable)
            If index < 0 Then Return Nothing
            ' The pointer ID comes from the target's position in TablesWrite, so a target at index
            ' 2 gets "__INAI2". Any existing pointer with that short ID is reused.
            Dim tid As String = "__INAI" & index.ToString
            Dim val As DBValue = DBValue.FindByShortID(tid, _FKeyPointers)
            If val Is Nothing Then
                val = New DBValue(Nothing, EnuDBType.tText)
                If _FKeyPointers Is Nothing Then _FKeyPointers = New List(Of DBValue)
                _FKeyPointers.Add(val)
            End If
            val.SrcContainer = Nothing
            val.SrcID = tid
            Return val
        End Function

        Private Function _TableHasSpecialScript(table As DBTable, script As EnuDBRequestType) As Boolean
            Return False
        End Function
        ''' <summary>
        ''' Returns the placeholder text for a column's first target value, or "DEFAULT" when there
        ''' is no value. A key pointer becomes a placeholder named by its SrcID with the column's
        ''' SQL type, and any other value becomes a linked placeholder. Placeholders go into the
        ''' current request, so the caller must have added its request first.
        ''' </summary>
        Protected Function SQLAddColumnValue(column As DBSrc.DBColumn) As String
            If column Is Nothing Then Return Nothing
            Dim val As String = "DEFAULT"
            Dim ci As DBSQLColumnItem = DBSQLColumnItem.FindByColumn(column, ColumnItems)
            If ci IsNot Nothing Then
                Dim v As DBValues.DBValue = Nothing
                If ci.TargetValues.Count > 0 Then v = ci.TargetValues(0)
                If v IsNot Nothing Then
                    If _IsAutoFKey(v) Then
                        val = Me.RequestPack.CurrRequest.AddVPHolder(v.SrcID, DBTypes.SQLType(column.SType), Nothing)
                    Else
                        val = Me.RequestPack.CurrRequest.AddLinkedVPHolder(v, False, Nothing, EnuDBType.tUndefined)
                    End If
                End If
            End If
            If val = "DEFAULT" OrElse val = "" Then
                ' A required, non-primary column that gets no value is recorded once, for
                ' ErrorMsg.
                If column.MustHaveValue And Not column.IsPrimaryID AndAlso Not _FailedColumns.Contains(column) Then _FailedColumns.Add(column)
            End If

            Return val
        End Function
        ''' <summary>
        ''' Appends one column to the SET part, and in VALUES syntax also appends its value to the
        ''' VALUES part. The two parts grow in step, so the column names and values match by
        ''' position. Primary IDs and columns resolving to "DEFAULT" are left out entirely.
        ''' </summary>
        Protected Function SQLColumnSETCode(column As DBSrc.DBColumn, syntaxVALUES As Boolean) As Boolean
            If column Is Nothing OrElse column.IsPrimaryID Then Return False

            Dim val As String = SQLAddColumnValue(column)
            If S0(val) Then Return False
            If val <> "DEFAULT" Then
                Dim assignval As String = SQLName(column.DBShortName)
                If Not syntaxVALUES Then
                    assignval &= "=" & val
                Else
                    SqlParts("VALUES") = AddWithSeparator(SqlParts("VALUES"), val, ",")
                End If
                SqlParts("SET") = AddWithSeparator(SqlParts("SET"), assignval, ",")

            End If
            Return True
        End Function

        ''' <summary>
        ''' This holds the pieces of the statement for the table currently being built.
        ''' _InitSqlParts empties it for each table.
        ''' </summary>
        <NonSerialized()> Protected SqlParts As Dictionary(Of String, String)
        Private Sub _InitSqlParts()
            If SqlParts Is Nothing Then SqlParts = New Dictionary(Of String, String)
            SqlParts("Command") = ""
            SqlParts("Table") = ""
            SqlParts("SET") = ""
            SqlParts("VALUES") = ""
            SqlParts("WHERE") = ""
        End Sub
        ''' <summary>
        ''' Adds one request for the table and builds its code from the parts. An insert looks like
        ''' "INSERT INTO `t` (a,b) VALUES(x,y)", and an update uses "SET a=x,b=y". The returned
        ''' marker is the same for every table. The SQL itself lives only in the request.
        ''' </summary>
        Protected Function SQLModifyTableRow(table As DBTable) As String
            If table Is Nothing OrElse table.Sources.Count() < 1 Then Return ""
            Dim req As DBRequest = Me.RequestPack.AddSQL("", Nothing, "")

            _InitSqlParts()
            Dim insertMode As Boolean = IsModeInsert()

            SqlParts("Table") = SQLName(table.DBName)

            'SETS / VALUES
            For Each s In table.Sources
                For Each c In s.Columns
                    SQLColumnSETCode(c, insertMode)
                Next
            Next
            If insertMode Then
                SqlParts("SET") = String.Format("({0}) VALUES({1})", SqlParts("SET"), SqlParts("VALUES"))
            Else
                SqlParts("SET") = "SET " & SqlParts("SET")
            End If

            If Not insertMode Then
                'WHERE
                SqlParts("Command") = "UPDATE "
                If Me.Filter IsNot Nothing Then
                    Dim pt As List(Of DBTable) = Me.Filter.GetParticipatingTables(Nothing)
                    ' The filter becomes the WHERE clause only when it involves exactly this one
                    ' table.
                    If pt IsNot Nothing AndAlso pt.Count = 1 AndAlso table.Equals(pt(0)) Then
                        SqlParts("WHERE") = Me.Filter.Generate(Me.GenerationMode, Me.RequestPack, Nothing)
                    End If
                End If
            Else
                SqlParts("Command") = "INSERT INTO"
            End If

            'assemble full sql for this table
            Dim strCompleteCode As String = ""
            strCompleteCode = String.Format("{0} {1} {2}", SqlParts("Command"), SqlParts("Table"), SqlParts("SET"))
            If S1(SqlParts("WHERE")) Then strCompleteCode &= " WHERE " & SqlParts("WHERE")
            req.Code = strCompleteCode
            Return "_SQLPACK_"
        End Function

        Public Overrides Sub CopyFrom(sqlGen As DBSQLBase)
            ' Only another DBModify is accepted. The current column items are disposed and
            ' replaced with clones of the source's items, so the two instances do not share items.
            If sqlGen Is Nothing OrElse TypeOf (sqlGen) IsNot DBModify Then Exit Sub

            Dim source As DBModify = DirectCast(sqlGen, DBModify)
            MyBase.CopyFrom(source)

            For Each i In Me.ColumnItems
                i.Dispose()
            Next
            Me.ColumnItems.Clear()
            For Each c In source.ColumnItems
                Me.ColumnItems.Add(c.Clone())
            Next

        End Sub


        Protected Overrides Function GenerateSQL() As Boolean
            Me.GeneratedSQLStr = ""
            If Not MyBase.GenerateSQL() Then Return False

            If Me.TablesWrite Is Nothing OrElse Me.TablesWrite.Count < 1 Then Return False

            ' Each table adds its own request in TablesWrite order. The stored SQL string is the
            ' JSON of the whole request pack.
            For Each t In Me.TablesWrite
                SQLModifyTableRow(t)
            Next
            Me.GeneratedSQLStr = RequestPack.GetScriptStr
            Return RequestPack.Ready()
        End Function

        ''' <summary>
        ''' Returns "Missing values for: " followed by the names of the failed columns separated by
        ''' commas. It returns an empty string when no required column was left without a value
        ''' during the last generation.
        ''' </summary>
        Public Function ErrorMsg() As String
            If _FailedColumns Is Nothing OrElse _FailedColumns.Count < 1 Then Return ""
            Dim msg As String = ""
            For Each c In _FailedColumns
                msg = AddWithSeparator(msg, c.DBShortName, ", ")
            Next
            Return "Missing values for: " & msg
        End Function
    End Class

    ''' <summary>
    ''' An ordered list of requests that the generators fill. The last request is always the current
    ''' one, where placeholders are added.
    ''' </summary>
    <Serializable>
    Public Class DBRequestPack
        Private _Requests As List(Of DBRequest)

        Public Property Requests() As List(Of DBRequest)
            Get
                If _Requests Is Nothing Then _Requests = New List(Of DBRequest)
                Return _Requests
            End Get
            Set(value As List(Of DBRequest))
                _Requests = value
            End Set
        End Property
        Public Function CurrRequest() As DBRequest
            ' Reading the current request of an empty pack adds a new RTSQL request first, so the
            ' result is never Nothing.
            If Requests.Count <= 0 Then AddRequest(New DBRequest(EnuDBRequestType.RTSQL))
            Return Requests(Requests.Count - 1)
        End Function
        Public ReadOnly Property CR() As DBRequest
            Get
                Return CurrRequest()
            End Get
        End Property
        Public Sub Reset()
            Requests.Clear()
        End Sub

        Public Sub AddRequest(sr As DBRequest)
            If sr Is Nothing Then Exit Sub
            Requests.Add(sr)
        End Sub
        Public Function AddSQL(sql As String, Optional values As List(Of String) = Nothing, Optional valtypes As String = "", Optional tp As EnuDBRequestType = EnuDBRequestType.RTSQL) As DBRequest
            Dim req As DBRequest = New DBRequest(tp)
            req.Code = sql
            ' The values are added one by one through AddValue, with an empty type, only when
            ' there is at least one value and S0 holds for valtypes. Otherwise the list and the
            ' type string are stored as given.
            If values Is Nothing OrElse values.Count <= 0 OrElse Not S0(valtypes) Then
                req.Values = values
                req.ValueTypes = valtypes
            Else
                req.Values = New List(Of String)
                For Each v In values
                    req.AddValue(v, "", Nothing)
                Next
            End If
            AddRequest(req)
            Return req
        End Function

        Public Function JSONSerialise() As String
            ' An empty pack serialises to an empty string rather than an empty JSON array.
            If Not Ready() Then Return ""
            Return zenleTro.WebElement.Utils.JsonSerializer(Requests)
        End Function


        Public Function GetScriptStr() As String
            If Not Ready() Then Return ""
            Return JSONSerialise()
        End Function

        Public Function Ready() As Boolean
            Return (Requests.Count > 0)
        End Function
    End Class

End Namespace
