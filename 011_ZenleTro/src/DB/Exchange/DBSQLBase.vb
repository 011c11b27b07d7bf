' Builds database requests from column selections, filters and table definitions, and sends them
' through DBTools.DBRequest against DBDatabase.MainDB. DBSQLBase holds the shared state: a request
' pack, a filter, generated strings and a result container created on first use. Subclasses
' override GenerateSQL to fill the pack. RequestDB then serialises the pack to JSON, sends it and
' feeds the answer into the container. DBSQLBaseRead adds selected column items, plus sort and
' group-by lists that point back into those items, and DBStructureGenerator turns each table of
' the main database into a CREATE TABLE statement.
Imports zenleTro.DB.Actions
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.Exchange

Namespace DB.Exchange
    ''' <summary>
    ''' Only fields without NonSerialized survive binary serialisation: ParentAction,
    ''' GeneratedSQLStr, the filter and the result container. The request pack, generation mode,
    ''' last result and generated filter and join strings come back empty.
    ''' </summary>
    <Serializable()>
    Public MustInherit Class DBSQLBase

        ''' <summary>
        ''' Passed to the result container when that container is first created lazily, so set it
        ''' before ResultContainer is first read.
        ''' </summary>
        Public Property ParentAction As DBActionBase

        ''' <summary>
        ''' Filled by subclass generation. GenerateSQL clears it, and GenerateAndShowSQL falls back
        ''' to the request pack's script text while it is still empty.
        ''' </summary>
        Protected GeneratedSQLStr As String
        Private _Filter As DBFilter

        ''' <summary>
        ''' Every generator works against the one shared DBDatabase.MainDB; there is no per-instance
        ''' database.
        ''' </summary>
        Protected ReadOnly Property DB As DBDatabase
            Get
                Return DBDatabase.MainDB
            End Get
        End Property

        <NonSerialized()>
        Private _GenerationMode As EnuDBGenerateMode
        ''' <summary>
        ''' Print switches this to gmVisualise only for its own generation and restores the previous
        ''' value afterwards.
        ''' </summary>
        Public Property GenerationMode As EnuDBGenerateMode
            Get
                Return _GenerationMode
            End Get
            Set(value As EnuDBGenerateMode)
                _GenerationMode = value
            End Set
        End Property

        <NonSerialized()>
        Private _RequestPack As DBRequestPack
        ''' <summary>
        ''' Created on first read, so callers never get Nothing, including after deserialisation
        ''' leaves the NonSerialized field empty.
        ''' </summary>
        Public Property RequestPack As DBRequestPack
            Get
                If _RequestPack Is Nothing Then
                    _RequestPack = New DBRequestPack
                End If
                Return _RequestPack
            End Get
            Set(value As DBRequestPack)
                _RequestPack = value
            End Set
        End Property

        Public Property Filter As DBFilter
            Get
                Return _Filter
            End Get
            Set(value As DBFilter)
                _Filter = value
            End Set
        End Property

        Public Sub SetFilter(ByVal filter As DBFilter)
            Me.Filter = filter
        End Sub

        <NonSerialized()>
        Protected GeneratedFilterStr As String

        ''' <summary>
        ''' Stores an already generated filter string; Reset sets it back to an empty string.
        ''' </summary>
        Public Sub SetGeneratedFilter(ByVal filterString As String)
            GeneratedFilterStr = filterString
        End Sub

        <NonSerialized()>
        Protected GeneratedKeyJoins As String

        <NonSerialized()>
        Protected LastStringResult As String
        Private _ResultContainer As DataContainerDB
        ''' <summary>
        ''' Created on first read with no initial data and the current ParentAction. The setter goes
        ''' through the overridable SetResultContainer so subclasses can react.
        ''' </summary>
        Public Property ResultContainer As DataContainerDB
            Get
                If _ResultContainer Is Nothing Then
                    _ResultContainer = New DataContainerDB(Nothing, Me.ParentAction)
                End If
                Return _ResultContainer
            End Get
            Set(value As DataContainerDB)
                SetResultContainer(value)
            End Set
        End Property

        Public Overridable Sub SetResultContainer(ByVal value As DataContainerDB)
            _ResultContainer = value
        End Sub

        ''' <summary>
        ''' The request pack, the filter and the generated filter string are always cleared. Results
        ''' collected earlier are kept unless resetResults is True.
        ''' </summary>
        Public Overridable Sub Reset(Optional ByVal resetResults As Boolean = False)
            Me.RequestPack.Reset()

            Me.Filter = Nothing

            Me.GeneratedFilterStr = ""

            If resetResults Then
                'Entweder resultaat intern leeren ...
                Me.ResultContainer.Reset()

            End If

        End Sub

        ''' <summary>
        ''' Copies only the filter reference, so both generators then share the same DBFilter
        ''' object. A Nothing source leaves this one untouched.
        ''' </summary>
        Public Overridable Sub CopyFrom(ByVal sqlGen As DBSQLBase)
            If (sqlGen Is Nothing) Then Exit Sub

            Filter = sqlGen.Filter

        End Sub

        ''' <summary>
        ''' Base generators have no participating tables, which makes GetCustomPrimaryKeys return
        ''' Nothing for them.
        ''' </summary>
        Public Overridable Function GetParticipatingTables() As List(Of DBTable)
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns Nothing when no table list is available. Otherwise it returns one entry per
        ''' table whose PKeyName(False) passes the S1 test and is not "OEID", and the name added is
        ''' PKeyName(True). Two tables keyed only by OEID give an empty list rather than Nothing.
        ''' </summary>
        Public Overridable Function GetCustomPrimaryKeys() As List(Of String)
            Dim lTables As List(Of DBTable) = GetParticipatingTables()

            If lTables IsNot Nothing Then
                Dim lResult As New List(Of String)

                For Each tbl As DBTable In lTables
                    Dim pkName As String = tbl.PKeyName(False)
                    If Not S1(pkName) OrElse pkName = "OEID" Then
                        Continue For
                    End If

                    pkName = tbl.PKeyName(True)
                    lResult.Add(pkName)

                Next

                Return lResult
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Base step of every generation: it empties the request pack and the generated SQL string,
        ''' so overrides call it first and then add their requests.
        ''' </summary>
        Protected Overridable Function GenerateSQL() As Boolean
            RequestPack.Reset()
            GeneratedSQLStr = ""

            Return True
        End Function

        ''' <summary>
        ''' Three outcomes: Nothing when the pack holds no requests and nothing is sent; "" when the
        ''' raw answer fails the S0 test; otherwise the raw answer, which is also appended to
        ''' ResultContainer and deserialised there.
        ''' </summary>
        Protected Overridable Function RequestDB() As String
            If RequestPack.Requests.Count < 1 Then
                Return Nothing
            End If

            ' The whole pack goes out as one JSON payload, and the raw answer is kept in
            ' LastStringResult.
            Dim rq As String = RequestPack.JSONSerialise
            LastStringResult = DBTools.DBRequest(DB, rq)
            If S0(LastStringResult) Then
                Return ""
            Else
                ResultContainer.AddResultBlock(LastStringResult)
                ResultContainer.DeserialiseAllICan()
                Return (LastStringResult)

            End If
        End Function

        ''' <summary>
        ''' Stops without contacting the database when generation reports failure, for example a
        ''' read generator that has no SQL items.
        ''' </summary>
        Public Overridable Function RunOE() As Boolean
            Dim ret As Boolean = GenerateSQL()

            If Not ret Then
                Return False
            End If

            RequestDB()
        End Function

        ''' <summary>
        ''' When runDB is True the request is also sent, so results are added to ResultContainer as
        ''' a side effect of showing the SQL.
        ''' </summary>
        Public Overridable Function GenerateAndShowSQL(Optional ByVal runDB As Boolean = False) As String
            Dim ret As Boolean = GenerateSQL()

            If Not ret Then
                Return ""
            End If


            If runDB Then
                'Als Test auch gleich ausführen ...
                Me.RequestDB()
            End If


            If String.IsNullOrEmpty(GeneratedSQLStr) Then
                GeneratedSQLStr = RequestPack.GetScriptStr()
            End If

            ' Line breaks go before every occurrence of FROM, WHERE and LIMIT, including ones
            ' inside names or values; this only affects readability.
            Return GeneratedSQLStr.Replace("FROM", Environment.NewLine & "FROM").Replace("WHERE", Environment.NewLine & "WHERE").Replace("LIMIT", Environment.NewLine & "LIMIT")

        End Function

        ''' <summary>
        ''' Produces a readable form: it generates in gmVisualise mode without running, removes
        ''' backticks, strips each " AS alias", then removes "OE_" and turns ".OE" into ".".
        ''' </summary>
        Public Overridable Function Print() As String
            Dim bakGenMode As EnuDBGenerateMode = GenerationMode
            GenerationMode = EnuDBGenerateMode.gmVisualise
            Dim s As String = GenerateAndShowSQL(False).Replace("`", "")
            GenerationMode = bakGenMode

            Dim sTmp As String = s
            Dim sTmpIndex As Integer = -1
            While True
                ' Each pass cuts the first " AS " together with the alias after it, up to the
                ' nearest comma or space after the alias start. Example: in "SELECT a AS x, b", "
                ' AS " sits at 8, the comma at 13 and the next space at 14. Characters 8 to 12 are
                ' cut, leaving "SELECT a, b".
                sTmpIndex = sTmp.IndexOf(" AS ", 0)
                If sTmpIndex < 0 Then Exit While

                Dim sTmpIndexBis As Integer = sTmp.Length
                Dim i As Integer = sTmp.IndexOf(",", sTmpIndex + 4)
                If i < 0 Then
                    i = sTmpIndexBis
                ElseIf i < sTmpIndexBis Then
                    sTmpIndexBis = i
                End If

                i = sTmp.IndexOf(" ", sTmpIndex + 4)
                If i < 0 Then
                    i = sTmpIndexBis
                ElseIf i < sTmpIndexBis Then
                    sTmpIndexBis = i
                End If

                ' Guard that ends the loop if the cut would not move past the found position.
                If sTmpIndexBis <= sTmpIndex Then Exit While

                sTmp = sTmp.Substring(0, sTmpIndex) & sTmp.Substring(sTmpIndexBis)
            End While

            s = sTmp.Replace("OE_", "").Replace(".OE", ".")
            Return s

        End Function


        ''' <summary>
        ''' Runs generation and hands out the filled request pack for the caller to serialise, or
        ''' Nothing when generation fails. Nothing is sent to the database here.
        ''' </summary>
        Public Function GetRPackForJSONSerialisation() As Object
            Dim ret As Boolean = GenerateSQL()
            If Not ret Then
                Return Nothing
            End If

            Return Me.RequestPack
        End Function

    End Class


    ''' <summary>
    ''' Sort and group-by lists hold references to items of SQLItems, not to columns. Columns are
    ''' mapped to items through DBSQLColumnItem.FindByColumn, so a column can only be sorted or
    ''' grouped once it has an item.
    ''' </summary>
    <Serializable()>
    Public MustInherit Class DBSQLBaseRead
        Inherits DBSQLBase

        Private _SQLItems As List(Of DBSQLColumnItem)
        Public Property SQLItems As List(Of DBSQLColumnItem)
            Get
                If _SQLItems Is Nothing Then
                    _SQLItems = New List(Of DBSQLColumnItem)
                End If
                Return _SQLItems
            End Get
            Set(value As List(Of DBSQLColumnItem))
                _SQLItems = value
            End Set
        End Property

        ''' <summary>
        ''' SortByItems and SortTypeDESC are parallel lists: entry n of SortTypeDESC tells whether
        ''' entry n of SortByItems sorts descending.
        ''' </summary>
        Private _SortByItems As List(Of DBSQLColumnItem)
        Protected Property SortByItems As List(Of DBSQLColumnItem)
            Get
                If _SortByItems Is Nothing Then
                    _SortByItems = New List(Of DBSQLColumnItem)
                End If
                Return _SortByItems
            End Get
            Set(value As List(Of DBSQLColumnItem))
                _SortByItems = value
            End Set
        End Property

        Private _SortTypeDESC As List(Of Boolean)
        Public Property SortTypeDESC As List(Of Boolean)
            Get
                If _SortTypeDESC Is Nothing Then
                    _SortTypeDESC = New List(Of Boolean)
                End If
                Return _SortTypeDESC
            End Get
            Set(value As List(Of Boolean))
                _SortTypeDESC = value
            End Set
        End Property

        Private _GroupByItems As List(Of DBSQLColumnItem)
        Public Property GroupByItems As List(Of DBSQLColumnItem)
            Get
                If _GroupByItems Is Nothing Then
                    _GroupByItems = New List(Of DBSQLColumnItem)
                End If
                Return _GroupByItems
            End Get
            Set(value As List(Of DBSQLColumnItem))
                _GroupByItems = value
            End Set
        End Property

        ''' <summary>
        ''' Default indexed property. Reading tells whether the item is grouped; setting True adds
        ''' it once, and setting False removes it. A Nothing item reads False and is ignored on
        ''' write.
        ''' </summary>
        Default Public Property GroupByItem(ByVal item As DBSQLColumnItem) As Boolean
            Get
                If item Is Nothing Then Return False
                Return GroupByItems.Contains(item)
            End Get
            Set(value As Boolean)
                If item Is Nothing Then Exit Property

                If value Then
                    If GroupByItems.Contains(item) = False Then
                        GroupByItems.Add(item)
                    End If
                Else
                    GroupByItems.Remove(item)

                End If
            End Set
        End Property

        ''' <summary>
        ''' Sources that are not read generators are ignored entirely. Current items are disposed
        ''' before the list is cleared, then the source's items are added as clones, so the sort and
        ''' group lists are rebuilt by column against these new items.
        ''' </summary>
        Public Overrides Sub CopyFrom(ByVal sqlGen As DBSQLBase)
            If sqlGen Is Nothing Then Exit Sub
            If (sqlGen IsNot Nothing) AndAlso (TypeOf (sqlGen) Is DBSQLBaseRead) = False Then Exit Sub

            Dim g As DBSQLBaseRead = DirectCast(sqlGen, DBSQLBaseRead)

            MyBase.CopyFrom(g)

            Dim colList As List(Of DBColumn) = Nothing

            'SQLItems in neue Liste (sind ja kopiert worden) mit neuen Werten befüllen ...
            For Each si As DBSQLColumnItem In Me.SQLItems
                si.Dispose()
            Next
            Me.SQLItems.Clear()
            For Each si As DBSQLColumnItem In g.SQLItems
                Me.SQLItems.Add(si.Clone)
            Next


            'Sortfelder ...
            colList = g.GetSortColumns
            ' Passing no sort-type dictionary marks every entry ascending. The source's flags are
            ' copied afterwards because SetSortColumns clears SortTypeDESC, so this order must
            ' stay.
            Me.SetSortColumns(colList, Nothing)

            Me.SortTypeDESC.Clear()
            Me.SortTypeDESC.AddRange(g.SortTypeDESC)

            'GroupBy Felder ....
            colList = g.GetGroupByColumns
            Me.SetGroupByColumns(colList)

        End Sub

        ''' <summary>
        ''' Sort and group-by lists are not cleared here. GetSortColumns and GetGroupByColumns
        ''' return only items still in SQLItems.
        ''' </summary>
        Public Overrides Sub Reset(Optional ByVal resetResults As Boolean = False)
            MyBase.Reset(resetResults)

            'Und Felder löschen:
            Me.SQLItems.Clear()
        End Sub

        Public Sub AddSQLItem(ByVal item As DBSQLColumnItem)
            SQLItems.Add(item)
        End Sub

        ''' <summary>
        ''' A Nothing column adds no item and returns Nothing; otherwise the new item is added to
        ''' SQLItems and returned for further setup.
        ''' </summary>
        Public Function AddColumnSQLItem(ByVal column As DBColumn, Optional ByVal targetValue As DBValue = Nothing) As DBSQLColumnItem
            If column Is Nothing Then Return Nothing

            Dim ret = New DBSQLColumnItem(column, targetValue, False)
            AddSQLItem(ret)

            Return ret
        End Function

        Public Overrides Sub SetResultContainer(ByVal rc As DataContainerDB)
            MyBase.SetResultContainer(rc)
        End Sub


        Public Overrides Function GetParticipatingTables() As List(Of DBTable)
            'Methode die alle benötigten Tabellen liefert, damit die Join-Klausel korrekt ist ...
            'In Overrides kann man die komplexen Joins einfügen ...
            'FORM: Tabelle=Key
            'Primärtabelle ist ausgenommen (steckt im Filter.Key)
            Dim result As New List(Of DBTable)
            For Each i As DBSQLColumnItem In Me.SQLItems
                i.GetParticipatingTables(result)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Both sort lists are cleared first, so an empty or Nothing column list removes all
        ''' sorting and returns False. Columns without a matching item in SQLItems are skipped
        ''' silently. Only the exact value "DESC" makes a column descending; any other value or a
        ''' missing key means ascending.
        ''' </summary>
        Public Function SetSortColumns(ByVal lColumns As List(Of DBColumn), ByVal dictColumnSortType As Dictionary(Of DBColumn, String)) As Boolean
            SortByItems.Clear()
            SortTypeDESC.Clear()

            If lColumns Is Nothing OrElse lColumns.Count < 1 Then
                SetSortColumns = False
                Exit Function
            End If

            For Each c As DBColumn In lColumns
                Dim item = DBSQLColumnItem.FindByColumn(c, Me.SQLItems)
                If item Is Nothing Then Continue For

                Dim sortDESC As Boolean = (dictColumnSortType IsNot Nothing AndAlso dictColumnSortType.ContainsKey(c) AndAlso dictColumnSortType(c) = "DESC")
                SortByItems.Add(item)
                SortTypeDESC.Add(sortDESC)
            Next

            SetSortColumns = True
        End Function

        ''' <summary>
        ''' Returns Nothing when no sort is set. Items no longer in SQLItems or without a column are
        ''' left out, so the result can be shorter than SortByItems.
        ''' </summary>
        Public Function GetSortColumns() As List(Of DBColumn)
            If SortByItems.Count < 1 Then Return Nothing

            Dim lsc As New List(Of DBColumn)

            For Each c As DBSQLColumnItem In SortByItems
                If Me.SQLItems.Contains(c) AndAlso c.Column IsNot Nothing Then lsc.Add(c.Column)
            Next

            GetSortColumns = lsc
        End Function

        ''' <summary>
        ''' Works on the backing field directly and follows the same mapping and skipping rules as
        ''' SetSortColumns, without a sort direction.
        ''' </summary>
        Public Function SetGroupByColumns(ByVal lColumns As List(Of DBColumn)) As Boolean
            If Me._GroupByItems Is Nothing Then
                Me._GroupByItems = New List(Of DBSQLColumnItem)
            Else
                Me._GroupByItems.Clear()
            End If

            If lColumns Is Nothing OrElse lColumns.Count < 1 Then
                SetGroupByColumns = False
                Exit Function
            End If

            For Each c As DBColumn In lColumns
                Dim item = DBSQLColumnItem.FindByColumn(c, Me.SQLItems)
                If item IsNot Nothing Then Me._GroupByItems.Add(item)
            Next

            SetGroupByColumns = True
        End Function

        ''' <summary>
        ''' Same filtering as GetSortColumns: only items still in SQLItems and having a column are
        ''' returned.
        ''' </summary>
        Public Function GetGroupByColumns() As List(Of DBColumn)
            If Me._GroupByItems Is Nothing OrElse Me._GroupByItems.Count < 1 Then Return Nothing

            Dim lgc As New List(Of DBColumn)

            For Each c As DBSQLColumnItem In Me._GroupByItems
                If Me.SQLItems.Contains(c) AndAlso c.Column IsNot Nothing Then lgc.Add(c.Column)
            Next

            GetGroupByColumns = lgc
        End Function


        ''' <summary>
        ''' A read without column items has nothing to generate, so RunOE and GenerateAndShowSQL
        ''' stop early for it.
        ''' </summary>
        Protected Overrides Function GenerateSQL() As Boolean
            Dim b = MyBase.GenerateSQL()
            If Not b Then Return False

            'Check - Keine SQLItems, ergo gibt es auch nichts zu tun!
            If Me.SQLItems.Count <= 0 Then
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        ''' Passes the base result through unchanged, keeping Nothing for an empty pack distinct
        ''' from "" for an empty answer.
        ''' </summary>
        Protected Overrides Function RequestDB() As String
            Dim b As String = MyBase.RequestDB
            If b Is Nothing Then
                Return Nothing
            End If

            'Für Insert setzt sich die LastInsertID im Resultset - diese wird dann
            'in Set dort im Container ausgelesen ...

            Return b

        End Function
    End Class

    <Serializable()>
    Public Class DBStructureGenerator
        Inherits DBSQLBase


        ''' <summary>
        ''' Shared instance, usable without creating a generator.
        ''' </summary>
        Public Shared MainGen As New DBStructureGenerator

        ''' <summary>
        ''' Builds one column definition as short name plus SQL type; it returns "" without a short
        ''' name so callers skip the column. Auto-increment columns ignore the NOT NULL and DEFAULT
        ''' settings, and unknown types fall back to TEXT. Example: an int column with MustHaveValue
        ''' and default 0 gives "&lt;name&gt; int(11) NOT NULL DEFAULT 0".
        ''' </summary>
        Protected Function SQLCreateColumn(ByVal column As DBColumn) As String
            If column Is Nothing OrElse S0(column.DBShortName) Then
                Return ""
            End If

            Dim sDBField As String = column.DBShortName
            Dim sDBType As String = ""
            Dim sAppend As String = ""
            If column.MustHaveValue Then
                sAppend = " NOT NULL"
            End If

            If Not column.DefaultValue Is Nothing Then
                Dim sDefault As String = column.DefaultValue.ToString
                ' String defaults are wrapped in double quotes; other defaults use their ToString
                ' text as is.
                If TypeOf column.DefaultValue Is String Then sDefault = """" & sDefault & """"
                sAppend = sAppend & " DEFAULT " & sDefault
            End If

            Select Case column.SType
                Case EnuDBType.tAutoInc
                    sDBType = "int(11) NOT NULL AUTO_INCREMENT"
                Case EnuDBType.tInt
                    sDBType = "int(11)" & sAppend
                Case EnuDBType.tDouble
                    sDBType = "double" & sAppend
                Case EnuDBType.tText
                    sDBType = "TEXT" & sAppend
                Case EnuDBType.tForeignKey
                    sDBType = "int" & sAppend
                Case EnuDBType.tBoolean
                    sDBType = "smallint" & sAppend
                Case Else
                    sDBType = "TEXT" & sAppend
            End Select

            Return sDBField & " " & sDBType

        End Function

        ''' <summary>
        ''' Output order is: column definitions (auto-increment first, then plain, then foreign
        ''' keys), then one PRIMARY KEY clause per auto-increment column, then FOREIGN KEY ...
        ''' REFERENCES clauses, then INDEX clauses, all joined by ", ".
        ''' </summary>
        Protected Function SQLCreateColumnsAndKeys(ByVal table As DBTable) As String
            If table Is Nothing Then Return ""

            Dim sResult As String = ""

            'Sichergehen, dass table nach dem Zusammenbau die Foreign Keys haben sollte (von Types)
            table.ReconstructForeignKeys()

            Dim lColumns As New List(Of DBColumn)
            Dim lCPrimaryKeyColumns As New List(Of DBColumn)
            Dim lCForeignKeyColumns As New List(Of DBColumn)
            Dim lCIndexColumns As New List(Of DBColumn)

            'Alle Columns holen:
            For Each src As DBSource In table.Sources
                For Each col As DBColumn In src.Columns
                    ' The foreign-key check comes first, so a foreign-key column is never treated
                    ' as primary key or index. Contains keeps a column shared by several sources
                    ' from being listed twice.
                    If col.IsForeignKey Then
                        If Not lCForeignKeyColumns.Contains(col) Then
                            lCForeignKeyColumns.Add(col)
                        End If
                    ElseIf col.SType = EnuDBType.tAutoInc Then
                        If Not lCPrimaryKeyColumns.Contains(col) Then
                            ' Inserted at the front, so the last auto-increment column met comes
                            ' first.
                            lCPrimaryKeyColumns.Insert(0, col)
                        End If
                    Else
                        If Not lColumns.Contains(col) Then
                            lColumns.Add(col)
                        End If

                        ' Only plain columns can get an index.
                        If col.Indexed Then
                            If Not lCIndexColumns.Contains(col) Then
                                lCIndexColumns.Add(col)
                            End If
                        End If
                    End If
                Next

            Next

            'Columns zusammenfügen ...
            Dim lAllColumnTypes As New List(Of DBColumn)
            lAllColumnTypes.AddRange(lCPrimaryKeyColumns)
            lAllColumnTypes.AddRange(lColumns)
            lAllColumnTypes.AddRange(lCForeignKeyColumns)

            'Column Zeilen
            For Each col As DBColumn In lAllColumnTypes
                Dim scol As String = SQLCreateColumn(col)
                If S0(scol) Then
                    Continue For
                End If

                sResult = AddWithSeparator(sResult, scol, ", ")

            Next

            'Primary Key
            For Each col As DBColumn In lCPrimaryKeyColumns
                If S1(sResult) Then
                    sResult = sResult & ", "
                End If

                sResult = sResult & "PRIMARY KEY(" & col.DBShortName & ")"
            Next

            'Index
            For Each col As DBColumn In lCForeignKeyColumns

                If S1(sResult) Then
                    sResult = sResult & ", "
                End If

                'Ref String
                sResult = sResult & "FOREIGN KEY (" & col.DBShortName & ")"

                'Für Ref die Foreign Zieltabelle (ohne alias) holen
                Dim fsr As DBSForeignKey = DirectCast(col.ParentSource, Object)
                Dim sTargetsrl As String = fsr.GetTargetSQLReference
                sResult = sResult & " REFERENCES " & sTargetsrl
            Next

            For Each col As DBColumn In lCIndexColumns
                ' Index names follow the pattern ind_<table DB name>_<column short name>.
                Dim sN As String = "ind_" & col.ParentTable.DBName & "_" & col.DBShortName
                Dim sLen As String = ""
                'Bei text(255) ausschreiben
                If col.SType = EnuDBType.tText Then
                    sLen = "(255)"
                End If
                sResult = AddWithSeparator(sResult, String.Format("INDEX `{0}` (`{1}`{2})", sN, col.DBShortName, sLen), ", ")
            Next

            Return sResult

        End Function

        ''' <summary>
        ''' With the default noDrop True, only the CREATE TABLE IF NOT EXISTS statement is returned.
        ''' Otherwise a DROP TABLE IF EXISTS statement and the ;NQ; marker come before it, and a
        ''' table without a DB name gives "". The InnoDB/utf8 suffix is always appended, and the
        ''' column parentheses are left out when no column text was produced.
        ''' </summary>
        Protected Function SQLCreateTable(ByVal table As DBTable, Optional ByVal noDrop As Boolean = True) As String
            If table Is Nothing OrElse S0(table.DBName) Then
                Return ""
            End If

            Dim sDropT As String = "DROP TABLE IF EXISTS `" & table.DBName & "`;NQ;"
            Dim sCreateT As String = ""


            sCreateT = sCreateT & "CREATE TABLE IF NOT EXISTS `" & table.DBName & "`"

            Dim sCreateCols = SQLCreateColumnsAndKeys(table)
            If S1(sCreateCols) Then
                sCreateT = sCreateT & " (" & sCreateCols & ")"
            End If


            Dim sSpecifics As String = ""

            sSpecifics = " ENGINE=InnoDB DEFAULT CHARSET=utf8"

            sCreateT = sCreateT & sSpecifics


            If Not noDrop Then
                sCreateT = sDropT & sCreateT
            End If

            Return sCreateT
        End Function


        ''' <summary>
        ''' Adds one RTSQL request per table of MainDB and never drops existing tables. Success
        ''' depends on RequestPack.Ready, not on the loop.
        ''' </summary>
        Protected Overrides Function GenerateSQL() As Boolean
            Me.GeneratedSQLStr = ""

            Dim b As Boolean = MyBase.GenerateSQL
            If Not b Then Return False

            For Each tbl As DBTable In Me.DB.Tables
                RequestPack.AddSQL(SQLCreateTable(tbl, True), Nothing, "", EnuDBRequestType.RTSQL)
            Next

            Return RequestPack.Ready
        End Function

    End Class

End Namespace
