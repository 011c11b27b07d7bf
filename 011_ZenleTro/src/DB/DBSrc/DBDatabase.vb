' Models a database schema in memory: a DBDatabase holds tables, relations between pairs of
' tables, and global info, while DBSource subclasses group columns inside a table. The shared
' MainDB instance is loaded from a structure file and saved back to it through the Serialization
' helpers, and non-serialized flags record whether it was loaded and whether it changed since.
' Changes to tables, relations, sources and columns call SetModified on the owning database, so
' SaveIfNecessary writes only when needed. A source reaches its database through its parent table,
' so a source without one marks nothing modified. Source subclasses supply default names, short
' display codes and, for foreign keys, a target table taken from a relation.
Imports zenleTro.DB
Imports zenleTro.DB.DBSrc
Imports zenleTro.Tools

Namespace DB.DBSrc

    ''' <summary>
    ''' Serializable, so Save writes the whole graph of tables, relations and global info and Load
    ''' rebuilds it; NonSerialized fields come back False after deserialization, which is why Load
    ''' sets _Loaded itself.
    ''' </summary>
    <Serializable()> Public Class DBDatabase
        Implements IDBEntity

        ''' <summary>
        ''' Shared instance used by LoadIfNecessary, SaveIfNecessary and the default argument of
        ''' Save; Load with toMainDB True assigns a new object here, so references held elsewhere
        ''' keep pointing at the previous instance.
        ''' </summary>
        Public Shared MainDB As New DBDatabase

        Private _Name As String

        ''' <summary>
        ''' A Nothing name becomes "DB" on first read, so constructed or deserialized databases
        ''' report "DB" until a name is assigned.
        ''' </summary>
        Public Property Name As String
            Get
                If _Name Is Nothing Then _Name = "DB"
                Return _Name
            End Get
            Set(value As String)
                _Name = value
            End Set
        End Property

        Private _Tables As List(Of DBTable)

        ''' <summary>
        ''' Created lazily on read so callers can iterate or add without a null check; storing
        ''' Nothing through the setter just means the next read creates a fresh empty list, and
        ''' Relations and GlobalInfo below follow the same pattern.
        ''' </summary>
        Public Property Tables As List(Of DBTable)
            Get
                If _Tables Is Nothing Then _Tables = New List(Of DBTable)
                Return _Tables
            End Get
            Set(value As List(Of DBTable))
                _Tables = value
            End Set
        End Property

        Private _Relations As List(Of DBTableRelation)

        Public Property Relations As List(Of DBTableRelation)
            Get
                If _Relations Is Nothing Then _Relations = New List(Of DBTableRelation)
                Return _Relations
            End Get
            Set(value As List(Of DBTableRelation))
                _Relations = value
            End Set
        End Property


        Private _GlobalInfo As DynGlobalInfo

        Public Property GlobalInfo As DynGlobalInfo
            Get
                If _GlobalInfo Is Nothing Then _GlobalInfo = New DynGlobalInfo
                Return _GlobalInfo
            End Get
            Set(value As DynGlobalInfo)
                _GlobalInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Set only by Load and cleared by Dispose; LoadIfNecessary reads it to decide whether
        ''' MainDB must be loaded.
        ''' </summary>
        <NonSerialized()> Private _Loaded As Boolean

        ''' <summary>
        ''' Dirty flag set by SetModified and cleared by Save; being NonSerialized it starts False
        ''' on every loaded instance.
        ''' </summary>
        <NonSerialized()> Private _ModifiedAfterLoad As Boolean

        Public Property ModifiedAfterLoad As Boolean
            Get
                Return _ModifiedAfterLoad
            End Get
            Set(ByVal value As Boolean)
                _ModifiedAfterLoad = value
            End Set
        End Property


        Public Sub SetModified()
            ModifiedAfterLoad = True
        End Sub

        ''' <summary>
        ''' Both names come from the same input, each made unique against the current Tables by a
        ''' DBTable helper before the table is added; forcePrefixes reaches only the DB-name helper.
        ''' </summary>
        Public Function NewTable(name As String, Optional ByVal forcePrefixes As Boolean = True) As DBTable
            Dim newT As New DBTable(Me)
            newT.OEName = DBTable.SafeOEName(name, Tables, Nothing)
            newT.DBNameP = DBTable.SafeDBName(name, Tables, Nothing, forcePrefixes)
            AddTable(newT)
            Return newT
        End Function

        ''' <summary>
        ''' Adding an already listed table keeps a single entry but still reassigns its DB to this
        ''' instance and marks the database modified; Nothing is ignored without any mark.
        ''' </summary>
        Protected Sub AddTable(table As DBTable)
            If table Is Nothing Then Exit Sub
            If Not Tables.Contains(table) Then Tables.Add(table)
            table.DB = Me
            SetModified()
        End Sub

        ''' <summary>
        ''' Returns False for Nothing, for a table not listed here, or when the table's own Dispose
        ''' reports failure, and marks modified only after a successful dispose; this method does
        ''' not edit Tables itself.
        ''' </summary>
        Public Function RemoveTable(table As DBTable) As Boolean
            If table Is Nothing Then Return False
            If Not Tables.Contains(table) Then Return False
            If Not table.Dispose Then Return False
            SetModified()
            Return True
        End Function

        ''' <summary>
        ''' Linear scan in list order, so with duplicate OE names the first table wins; names
        ''' rejected by S0 return Nothing before scanning.
        ''' </summary>
        Public Function FindTableByOEName(name As String) As DBTable
            If S0(name) Or Tables Is Nothing Then Return Nothing
            For Each t In Tables
                If t.OEName = name Then Return t
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Same scan as FindTableByOEName but compared against each table's DBName.
        ''' </summary>
        Public Function FindTableByDBName(name As String) As DBTable
            If S0(name) Or Tables Is Nothing Then Return Nothing
            For Each t In Tables
                If t.DBName = name Then Return t
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The table part comes from FirstInSplit and the column part from LastInSplit over ".",
        ''' the table is resolved by DB name first, and an unknown table yields Nothing before any
        ''' column lookup.
        ''' </summary>
        Public Function FindColumnByFullName(tabColumnName As String) As DBColumn
            Dim table = FindTableByDBName(FirstInSplit(tabColumnName, "."))
            If table Is Nothing Then Return Nothing
            Return table.FindColumnByName(LastInSplit(tabColumnName, "."))
        End Function

        ''' <summary>
        ''' Same two-step lookup but the table part is matched against OE names; the column part
        ''' still goes through the table's FindColumnByName.
        ''' </summary>
        Public Function FindColumnByFullOEName(tabColumnName As String) As DBColumn
            Dim table = FindTableByOEName(FirstInSplit(tabColumnName, "."))
            If table Is Nothing Then Return Nothing
            Return table.FindColumnByName(LastInSplit(tabColumnName, "."))
        End Function

        ''' <summary>
        ''' Columns are gathered through each table's Sources, in table order then source order,
        ''' into a new list the caller may change freely.
        ''' </summary>
        Public Function GetAllColumns() As List(Of DBColumn)
            Dim all As New List(Of DBColumn)
            For Each t In Tables
                For Each s In t.Sources
                    For Each c In s.Columns
                        all.Add(c)
                    Next
                Next
            Next
            Return all
        End Function

        ''' <summary>
        ''' FindRelation is called with rNone, so an existing relation stored in either orientation
        ''' is reused and SetRelation then rewrites its ends and type. A new relation is added to
        ''' Relations and attached to this database before SetRelation runs; if SetRelation fails,
        ''' DBError is called and Nothing returned without marking modified.
        ''' </summary>
        Public Function AddOrModifyRelation(table1 As DBTable, table2 As DBTable, reltype As EnuDBTableRelation) As DBTableRelation
            If table1 Is Nothing Or table2 Is Nothing Then Return Nothing
            Dim ex = FindRelation(table1, table2)
            If ex Is Nothing Then
                ex = New DBTableRelation(Me)
                If Not Relations.Contains(ex) Then Relations.Add(ex)
                ex.SetParentDB(Me)
            End If
            If Not ex.SetRelation(table1, table2, reltype) Then
                DBError("02 relation set error")
                Return Nothing
            End If
            SetModified()
            Return ex
        End Function

        ''' <summary>
        ''' With rNone any type matches and both orientations are accepted; with a specific type
        ''' only that type matches, and the reversed orientation only for rManyToMany. Example: a
        ''' stored relation A to B of some type T other than many-to-many is found by
        ''' FindRelation(B, A) but not by FindRelation(B, A, T).
        ''' </summary>
        Public Function FindRelation(table1 As DBTable, table2 As DBTable, Optional relType As EnuDBTableRelation = EnuDBTableRelation.rNone) As DBTableRelation
            If table1 Is Nothing Or table2 Is Nothing Then Return Nothing
            For Each r In Relations
                If r.Table1 Is Nothing Or r.Table2 Is Nothing Then Continue For
                If Not relType = EnuDBTableRelation.rNone AndAlso r.Type <> relType Then Continue For
                If (
                    (r.Table1.Equals(table1)) And
                    (r.Table2.Equals(table2))
                    ) Or (
                    (relType = EnuDBTableRelation.rNone Or relType = EnuDBTableRelation.rManyToMany) And
                    (r.Table2.Equals(table1)) And
                    (r.Table1.Equals(table2))
                    ) Then
                    Return r
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The table counts as Table1 always, and as Table2 only when rel is rNone or rManyToMany,
        ''' matching FindRelation's orientation rule; includeAuto False drops relations flagged
        ''' Auto. Returns Nothing rather than an empty list when nothing matches.
        ''' </summary>
        Public Function AllRelationsForTable(table As DBTable, Optional rel As EnuDBTableRelation = EnuDBTableRelation.rNone, Optional includeAuto As Boolean = True) As List(Of DBTableRelation)
            If table Is Nothing Then Return Nothing
            Dim res As New List(Of DBTableRelation)
            For Each r In Relations
                If r.Table1 Is Nothing Or r.Table2 Is Nothing Then Continue For
                If Not rel = EnuDBTableRelation.rNone AndAlso rel <> r.Type Then Continue For
                If Not includeAuto AndAlso r.Auto = True Then Continue For
                If r.Table1.Equals(table) Or (r.Table2.Equals(table) And (rel = EnuDBTableRelation.rNone Or rel = EnuDBTableRelation.rManyToMany)) Then res.Add(r)
            Next
            If res.Count > 0 Then Return res Else Return Nothing
        End Function

        ''' <summary>
        ''' Keeps a relation when the number of its two ends found in the list is exactly 2.
        ''' Example: for {A, B}, relation A-B scores 1+1 and is kept while A-C scores 1; a self
        ''' relation A-A scores 2 for {A}. The callers below pass each table once, since a repeated
        ''' table would change the count.
        ''' </summary>
        Public Function AllRelationsForTables(tables As List(Of DBTable)) As List(Of DBTableRelation)
            If tables Is Nothing OrElse tables.Count < 1 Then Return Nothing
            Dim tabs As New List(Of DBTableRelation)
            For Each tr In Relations
                If tr.Table1 Is Nothing Or tr.Table2 Is Nothing Then Continue For
                Dim add = 0
                For Each t In tables
                    If tr.Table1.Equals(t) Then add += 1
                    If tr.Table2.Equals(t) Then add += 1
                Next
                If add = 2 Then tabs.Add(tr)
            Next
            If tabs.Count > 0 Then Return tabs Else Return Nothing
        End Function

        ''' <summary>
        ''' Reduces the columns to their distinct parent tables and defers to AllRelationsForTables,
        ''' so the result is every relation among those tables, not relations tied to particular
        ''' columns.
        ''' </summary>
        Public Function AllRelationsForColumns(columns As List(Of DBColumn)) As List(Of DBTableRelation)
            If columns Is Nothing OrElse columns.Count < 1 Then Return Nothing
            Dim tabs As New List(Of DBTable)
            For Each c In columns
                Dim t = c.ParentTable()
                If Not tabs.Contains(t) Then tabs.Add(t)
            Next
            Return AllRelationsForTables(tabs)
        End Function

        ''' <summary>
        ''' Same reduction for sources; checkUniqueName False has no effect here because that
        ''' argument is only used by the ParentTable setter.
        ''' </summary>
        Public Function AllRelationsForSources(sources As List(Of DBSource)) As List(Of DBTableRelation)
            If sources Is Nothing OrElse sources.Count < 1 Then Return Nothing
            Dim tabs As New List(Of DBTable)
            For Each s In sources
                Dim t = s.ParentTable(False)
                If Not tabs.Contains(t) Then tabs.Add(t)
            Next
            Return AllRelationsForTables(tabs)
        End Function

        ''' <summary>
        ''' Only many-to-many relations get a Combo table. An existing combo matches when it links
        ''' exactly two tables: for distinct ends both must be present in any order, for a self
        ''' relation both entries must be that table. Otherwise a table named "oe_u_" plus both
        ''' prefix-less DB names is created through NewTable, so it gets the usual unique naming and
        ''' prefixes; ends "book" and "tag" propose "oe_u_booktag".
        ''' </summary>
        Public Function GetOrCreateComboTable(relation As DBTableRelation) As DBTable
            If relation Is Nothing OrElse relation.Table1 Is Nothing OrElse relation.Table2 Is Nothing OrElse Not relation.Type = EnuDBTableRelation.rManyToMany Then Return Nothing
            For Each t In Tables
                If t.Combo Then
                    Dim tabs = t.GetLinkedTables()
                    If Not relation.Table1.Equals(relation.Table2) Then
                        If Not tabs Is Nothing AndAlso tabs.Count = 2 Then
                            If tabs.Contains(relation.Table1) AndAlso tabs.Contains(relation.Table2) Then
                                Return t
                            End If
                        End If
                    Else
                        If tabs.Count = 2 AndAlso tabs(0).Equals(relation.Table1) AndAlso tabs(1).Equals(relation.Table2) Then
                            Return t
                        End If
                    End If
                End If
            Next
            Dim comboName = "oe_u_" & relation.Table1.DBNameWithoutPrefix & relation.Table2.DBNameWithoutPrefix
            Dim tab = NewTable(comboName)
            tab.Combo = True
            tab.Auto = True
            Return tab
        End Function

        ''' <summary>
        ''' Uses AllRelationsForTable with defaults, so relations touching the table in either
        ''' position, Auto ones included, are disposed; the loop walks the returned list rather than
        ''' Relations itself.
        ''' </summary>
        Public Sub RemoveAllRelationsForTable(table As DBTable)
            If table Is Nothing Then Exit Sub
            Dim res = AllRelationsForTable(table)
            If res Is Nothing OrElse res.Count < 1 Then Exit Sub
            For Each r In res
                r.Dispose()
            Next
            SetModified()
        End Sub

        ''' <summary>
        ''' Delegates to each table in list order and marks nothing modified itself.
        ''' </summary>
        Public Sub ReconstructForeignKeys()
            For Each t In Tables
                t.ReconstructForeignKeys()
            Next
        End Sub

        Public Function DBName() As String
            Return Name
        End Function

        ''' <summary>
        ''' Returns "" when S0 rejects the name; because Name defaults to "DB", an unnamed database
        ''' reports "DB".
        ''' </summary>
        Public Function OEFullName() As String Implements IDBEntity.OEFullName
            If S0(Name) Then Return ""
            Return Name
        End Function

        Public Function URI() As String Implements IDBEntity.URI
            Return OEFullName()
        End Function

        ''' <summary>
        ''' Root of the ParentDB chain that sources reach through their parent table.
        ''' </summary>
        Public Function ParentDB() As DBDatabase Implements IDBEntity.ParentDB
            Return Me
        End Function

        ''' <summary>
        ''' Works on snapshot copies so entries can be disposed even if their Dispose edits the live
        ''' lists; relations are disposed before tables, and clearing _Loaded lets LoadIfNecessary
        ''' load again when this is MainDB.
        ''' </summary>
        Sub Dispose()
            Dim r As New List(Of DBTableRelation)(Relations)
            Dim t As New List(Of DBTable)(Tables)
            For Each rr In r
                rr.Dispose()
            Next
            For Each tt In t
                tt.Dispose()
            Next
            _Loaded = False
        End Sub

        ''' <summary>
        ''' Loads only when MainDB exists and is not marked loaded; Load then replaces MainDB.
        ''' </summary>
        Public Shared Sub LoadIfNecessary()
            If Not MainDB Is Nothing AndAlso Not MainDB._Loaded Then Load()
        End Sub

        Public Shared Sub SaveIfNecessary()
            If Not MainDB Is Nothing AndAlso MainDB.ModifiedAfterLoad Then Save(MainDB)
        End Sub

        ''' <summary>
        ''' The path comes from the structure type and the configured local root, the parent
        ''' directory is created when the existence check does not return Yes, and the whole object
        ''' graph is serialized there; the flag cleared afterwards belongs to MainDB.
        ''' </summary>
        Public Shared Sub Save(Optional db As DBDatabase = Nothing)
            If db Is Nothing Then db = MainDB
            If db Is Nothing Then Exit Sub
            Dim structPath As String
            structPath = Path.GetStructurePath(Enu.StructureType.DBStructure, Common.GlobalConfiguration.LocalRootPath, "")
            Dim parent As String = Path.GetParentDirectory(structPath)
            If OEIO.Directory.Exists(parent, True, True) <> OESuccess.Yes Then OEIO.Directory.CreateDirectory(parent, True, True)
            Serialization.SerializeFile(db, structPath)
            MainDB.ModifiedAfterLoad = False
        End Sub

        ''' <summary>
        ''' Starts from an empty database, so a missing file still yields a usable empty database
        ''' marked loaded; an existing file replaces it with the deserialized object, whose
        ''' NonSerialized flags start False until _Loaded is set below.
        ''' </summary>
        Public Shared Function Load(Optional toMainDB As Boolean = True) As DBDatabase
            Dim nDB As New DBDatabase
            Dim structPath As String
            structPath = Path.GetStructurePath(Enu.StructureType.DBStructure, Common.GlobalConfiguration.LocalRootPath, "")
            If OEIO.File.Exists(structPath, True, True) = OESuccess.Yes Then
                nDB = CType(Serialization.DeserializeFile(structPath, Serialization.EnuFileType.Undefined, Nothing), DBDatabase)
            End If
            nDB._Loaded = True
            If toMainDB Then MainDB = nDB
            Return nDB
        End Function

        ''' <summary>
        ''' Tables from anotherDB whose DB name is not present yet are moved under this database by
        ''' AddTable, which adds the same objects and points their DB here. The second loop calls
        ''' AddOrModifyRelation for each relation in this database's own Relations list.
        ''' </summary>
        Public Sub AddStructureFrom(anotherDB As DBDatabase)
            If anotherDB Is Nothing Then Exit Sub
            For Each t In anotherDB.Tables
                If Not FindTableByDBName(t.DBName) Is Nothing Then Continue For
                AddTable(t)
            Next
            For Each r In Relations
                AddOrModifyRelation(r.Table1, r.Table2, r.Type)
            Next
        End Sub

    End Class

    ''' <summary>
    ''' Abstract base for a named group of columns inside a table; the constructor creates the
    ''' default columns for its type, so an AddDefaultColumns override runs during base
    ''' construction, before the subclass constructor body and before any parent table is set.
    ''' </summary>
    <Serializable()> Public MustInherit Class DBSource
        Implements IDBEntity

        Private _Type As EnuDBType

        Private _ParentTable As DBTable

        ''' <summary>
        ''' The argument only affects the setter: when it is True, the new table differs from the
        ''' current one, and S0 accepts SourceName, each sibling with the same name makes IncName
        ''' run on this name until they differ, stopping if IncName returns the name unchanged. The
        ''' setter does not add this source to value.Sources.
        ''' </summary>
        Public Property ParentTable(Optional ByVal checkUniqueName As Boolean = False) As DBTable
            Set(value As DBTable)
                If checkUniqueName AndAlso Not value Is Nothing AndAlso Not value.Equals(_ParentTable) AndAlso S0(SourceName) Then
                    For Each s In value.Sources
                        If Equals(s) Then Continue For
                        Do While s.SourceName = SourceName
                            Dim bef = SourceName
                            SourceName = IncName(SourceName)
                            If bef = SourceName Then Exit Do
                        Loop
                    Next
                End If
                _ParentTable = value
            End Set
            Get
                Return _ParentTable
            End Get
        End Property


        Private _SourceName As String

        ''' <summary>
        ''' The database is marked modified only when the value changes or was never set, and only
        ''' once a parent table exists; reads turn Nothing into "".
        ''' </summary>
        Public Overridable Property SourceName As String
            Set(value As String)
                If _SourceName Is Nothing OrElse _SourceName <> value Then
                    If ParentDB() IsNot Nothing Then ParentDB.SetModified()
                End If
                _SourceName = value
            End Set
            Get
                If _SourceName Is Nothing Then _SourceName = ""
                Return _SourceName
            End Get
        End Property

        Public Property SType As EnuDBType
            Get
                Return _Type
            End Get
            Set(ByVal value As EnuDBType)
                _Type = value
            End Set
        End Property

        Private _Columns As List(Of DBColumn)

        Public Property Columns As List(Of DBColumn)
            Get
                If _Columns Is Nothing Then _Columns = New List(Of DBColumn)
                Return _Columns
            End Get
            Set(ByVal value As List(Of DBColumn))
                _Columns = value
            End Set
        End Property

        Public Function DBName() As String
            Return ""
        End Function

        Public Function ParentDB() As DBDatabase Implements IDBEntity.ParentDB
            If _ParentTable Is Nothing Then Return Nothing
            Return _ParentTable.ParentDB
        End Function

        ''' <summary>
        ''' SType is assigned before AddDefaultColumns because that method picks the column layout
        ''' from it.
        ''' </summary>
        Public Sub New(Optional ByVal pType As EnuDBType = EnuDBType.tText)
            SType = pType
            AddDefaultColumns()
        End Sub

        ''' <summary>
        ''' SType is compared numerically with 100, and a source counts as simple only when it also
        ''' has exactly one column; IsPrimaryKey and IsForeignKey both build on this test.
        ''' </summary>
        Public Function IsSimple() As Boolean
            Return SType < 100 AndAlso Columns.Count = 1
        End Function

        Public Function IsPrimaryKey() As Boolean
            Return IsSimple() AndAlso Columns.Item(0).SType = EnuDBType.tAutoInc
        End Function

        ''' <summary>
        ''' Needs both the simple shape and the DBSForeignKey runtime type; a single foreign-key
        ''' column in another source class does not qualify.
        ''' </summary>
        Public Function IsForeignKey() As Boolean
            Return IsSimple() AndAlso TypeOf Me Is DBSForeignKey
        End Function

        Public Overridable Function PrintType() As String
            Return ""
        End Function

        Protected Overridable Function ProposedName() As String
            Return "DSource1"
        End Function

        ''' <summary>
        ''' Starts from the subclass's ProposedName and applies IncName until the parent table
        ''' reports the name unused; without a parent table the proposal is returned unchanged.
        ''' </summary>
        Public Function ProposedUniqueName() As String
            Dim res = ProposedName()
            If Not ParentTable() Is Nothing Then
                Do While ParentTable.SourceNameExists(res)
                    res = IncName(res)
                Loop
            End If
            Return res
        End Function

        Public Overridable Sub OnSetColumnName(name As String)
        End Sub

        Public Function GetTableName() As String
            If ParentTable() Is Nothing Then Return ""
            Return ParentTable.DBName
        End Function

        ''' <summary>
        ''' Empty unless the name passes S0 and a parent table exists; otherwise the table's full
        ''' name and this name joined by a dot, which URI returns too.
        ''' </summary>
        Public Function OEFullName() As String Implements IDBEntity.OEFullName
            If S0(SourceName) OrElse _ParentTable Is Nothing Then Return ""
            Return _ParentTable.OEFullName() & "." & SourceName
        End Function

        Public Function URI() As String Implements IDBEntity.URI
            Return OEFullName()
        End Function

        ''' <summary>
        ''' The column points back to this source before it is named and typed; during construction
        ''' there is no parent table, so no modified mark is made.
        ''' </summary>
        Protected Function AddColumn(name As String, type As EnuDBType, Optional mustHaveValue As Boolean = True) As DBColumn
            Dim res As New DBColumn
            res.ParentSource = Me
            res.ColumnName = name
            res.SType = type
            res.MustHaveValue = mustHaveValue
            Columns.Add(res)
            If ParentDB() IsNot Nothing Then ParentDB.SetModified()
            Return res
        End Function

        ''' <summary>
        ''' Pairs TypeFields and TypeFieldNames by position, so the names list must have at least as
        ''' many entries as the type list or Item(i) throws; if either lookup returns Nothing, no
        ''' columns are added and False is returned.
        ''' </summary>
        Protected Overridable Function AddDefaultColumns() As Boolean
            Dim flds = DBTypes.TypeFields(SType)
            If flds Is Nothing Then Return False
            Dim flds2 = DBTypes.TypeFieldNames(SType)
            If flds2 Is Nothing Then Return False
            Dim i = 0
            For Each f In flds
                Dim fN = flds2.Item(i)
                AddColumn(fN, f, True)
                i += 1
            Next
            Return True
        End Function

        ''' <summary>
        ''' A name accepted by S1 that StringEqual matches to currentName is returned untouched, so
        ''' keeping an existing name never renames it; every other input goes through
        ''' SafeSourceName.
        ''' </summary>
        Public Shared Function SafeName(name As String, currentName As String) As String
            If S1(name) AndAlso StringEqual(name, currentName) Then Return name
            Return SafeSourceName(name, True)
        End Function

        ''' <summary>
        ''' Marks modified first, while the parent table still leads to the database, then disposes
        ''' a snapshot of the columns and detaches from the parent's Sources; any exception returns
        ''' False and leaves the steps already done in place.
        ''' </summary>
        Public Overridable Function Dispose() As Boolean
            Try
                If ParentDB() IsNot Nothing Then ParentDB.SetModified()
                If Not _Columns Is Nothing Then
                    Dim ncw As New List(Of DBColumn)(_Columns)
                    For Each c In ncw
                        c.Dispose()
                    Next
                    _Columns = Nothing
                End If
                If Not _ParentTable Is Nothing Then
                    _ParentTable.Sources.Remove(Me)
                    _ParentTable = Nothing
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Source meant to hold one column: setting SourceName also renames that column, while
    ''' OnSetColumnName writes through MyBase.SourceName and so skips the column rename done in this
    ''' override.
    ''' </summary>
    <Serializable()> Public Class DBSSimple
        Inherits DBSource

        Public Overrides Property SourceName() As String
            Get
                Return MyBase.SourceName
            End Get
            Set(value As String)
                MyBase.SourceName = value
                If Columns.Count = 1 Then
                    Columns.Item(0).ColumnName = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' tForeignKey is routed to NewForeignKey with no table and no relation, so the result has
        ''' no target yet; every other type becomes a plain DBSSimple.
        ''' </summary>
        Public Shared Function NewInit(prim_type As EnuDBType) As DBSSimple
            Dim nw As DBSSimple = Nothing
            If prim_type = EnuDBType.tForeignKey Then
                nw = DBSForeignKey.NewForeignKey(Nothing, Nothing)
            Else
                nw = New DBSSimple(prim_type)
            End If
            Return nw
        End Function

        Protected Sub New(prim_type As EnuDBType)
            MyBase.New(prim_type)
        End Sub

        ''' <summary>
        ''' The proposal follows the single column's type rather than SType; non-simple sources and
        ''' unlisted types fall back to "Source".
        ''' </summary>
        Protected Overrides Function ProposedName() As String
            If IsSimple() Then
                Select Case Columns.Item(0).SType
                    Case EnuDBType.tText
                        Return "Text"
                    Case EnuDBType.tInt
                        Return "INum"
                    Case EnuDBType.tDouble
                        Return "Num"
                    Case EnuDBType.tBoolean
                        Return "Bool"
                    Case EnuDBType.tAutoInc
                        Return "oeid"
                    Case EnuDBType.tLocalizable
                        Return "TextMultLang"
                    Case EnuDBType.tLink
                        Return "Link"
                End Select
            End If
            Return "Source"
        End Function

        Public Overrides Sub OnSetColumnName(name As String)
            MyBase.SourceName = name
        End Sub

        ''' <summary>
        ''' Short display codes keyed by SType; unlisted types fall back to the base, which returns
        ''' "".
        ''' </summary>
        Public Overrides Function PrintType() As String
            Select Case SType
                Case EnuDBType.tAutoInc
                    Return "Auto#"
                Case EnuDBType.tText
                    Return "Txt"
                Case EnuDBType.tInt
                    Return "Num #"
                Case EnuDBType.tDouble
                    Return "Num #.#"
                Case EnuDBType.tForeignKey
                    Return "->"
                Case EnuDBType.tLocalizable
                    Return "TxtML"
                Case EnuDBType.tLink
                    Return "Link"
                Case Else
                    Return MyBase.PrintType()
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Simple source whose single column refers to another table, the target being the end of its
    ''' relation that is not the parent table.
    ''' </summary>
    <Serializable()> Public Class DBSForeignKey
        Inherits DBSSimple

        Private _TargetTable As DBTable
        Private _Relation As DBTableRelation

        ''' <summary>
        ''' The parent table is set, with the uniqueness check, before SetRelation, because
        ''' SetRelation needs ParentTable to choose the target end.
        ''' </summary>
        Public Shared Function NewForeignKey(parentTable As DBTable, relation As DBTableRelation) As DBSSimple
            Dim nfk As New DBSForeignKey
            nfk.ParentTable(True) = parentTable
            nfk.SetRelation(relation)
            Return nfk
        End Function

        Protected Sub New()
            MyBase.New(EnuDBType.tForeignKey)
        End Sub

        ''' <summary>
        ''' Unless S1 accepts the stored name, reads fall back to "oe_" plus the target's
        ''' prefix-less DB name, or "" without a target.
        ''' </summary>
        Public Overrides Property SourceName As String
            Get
                If S1(MyBase.SourceName) Then Return MyBase.SourceName
                If Not _TargetTable Is Nothing Then Return "oe_" & _TargetTable.DBNameWithoutPrefix
                Return ""
            End Get
            Set(value As String)
                MyBase.SourceName = value
            End Set
        End Property

        Public Function GetTarget() As DBTable
            Return _TargetTable
        End Function

        ''' <summary>
        ''' Joins the target's DB name and primary key name as "table(key)", for example
        ''' "customer(oeid)"; "" without a target.
        ''' </summary>
        Public Function GetTargetSQLReference() As String
            If _TargetTable Is Nothing Then Return ""
            Dim tn = _TargetTable.DBName
            Dim tk = _TargetTable.PKeyName(False)
            Return tn & "(" & tk & ")"
        End Function

        Public Function GetRelation() As DBTableRelation
            Return _Relation
        End Function

        ''' <summary>
        ''' The relation is stored even when no target can be derived; if the parent table equals
        ''' Table1 the target is Table2, otherwise Table1, so a self relation targets its own table.
        ''' </summary>
        Public Sub SetRelation(relation As DBTableRelation)
            _Relation = relation
            Dim targetTable As DBTable = Nothing
            If Not relation Is Nothing AndAlso Not ParentTable Is Nothing Then
                If Me.ParentTable.Equals(relation.Table1) Then
                    targetTable = relation.Table2
                Else
                    targetTable = relation.Table1
                End If
            End If
            SetTarget(targetTable)
        End Sub

        ''' <summary>
        ''' Ignored for Nothing or when the source does not have exactly one column. The column is
        ''' retyped as a foreign key and the source renamed from "auto", incremented past each
        ''' sibling's name; the inherited setter also renames the single column and may mark the
        ''' database modified.
        ''' </summary>
        Public Sub SetTarget(targetTable As DBTable)
            If targetTable Is Nothing OrElse Not Columns.Count = 1 Then Exit Sub
            _TargetTable = targetTable
            Columns.Item(0).SType = EnuDBType.tForeignKey
            Dim newSourceName = "auto"
            If Not ParentTable Is Nothing Then
                For Each s In ParentTable.Sources
                    If Equals(s) Then Continue For
                    Do While newSourceName = s.SourceName
                        newSourceName = IncName(newSourceName)
                    Loop
                Next
            End If
            SourceName = newSourceName
        End Sub

    End Class

    ''' <summary>
    ''' Base for composite source types; its default columns still come from DBTypes for the given
    ''' type.
    ''' </summary>
    <Serializable()> Public Class DBSComplex
        Inherits DBSource

        Sub New(pType As EnuDBType)
            MyBase.New(pType)
        End Sub

        Protected Overrides Function ProposedName() As String
            Return "Complex"
        End Function

        Public Overrides Function PrintType() As String
            Return "CX"
        End Function
    End Class

    ''' <summary>
    ''' Composite source built with tcImage; its proposed name and display code override those of
    ''' DBSComplex.
    ''' </summary>
    <Serializable()> Public Class DBSImage
        Inherits DBSComplex

        Sub New()
            MyBase.New(EnuDBType.tcImage)
        End Sub

        Protected Overrides Function ProposedName() As String
            Return "Image"
        End Function

        Public Overrides Function PrintType() As String
            Return "Img"
        End Function
    End Class

    ''' <summary>
    ''' Composite source built with tcLink, unlike DBSSimple's tLink; display code "L" distinguishes
    ''' it from the simple "Link".
    ''' </summary>
    <Serializable()> Public Class DBSLink
        Inherits DBSComplex

        Sub New()
            MyBase.New(EnuDBType.tcLink)
        End Sub

        Protected Overrides Function ProposedName() As String
            Return "Link"
        End Function

        Public Overrides Function PrintType() As String
            Return "L"
        End Function

    End Class

End Namespace
