' Represents one table of a DBDatabase schema, with a display name (OEName), a SQLite table name
' and an ordered list of DBSource objects that supply its columns. A new table starts with an
' auto-increment "oeid" source. Sources added by this class go through AddSource, which sets their
' ParentTable and marks the database modified. The name helpers make unique, "oe_"-prefixed names
' by checking the sibling tables in DB.Tables, and the key helpers give the primary and foreign
' key column names that DBTableRelation uses in join conditions. ReconstructForeignKeys keeps the
' foreign key sources in step with the database's relation list, and Dispose detaches the table
' and its relations from the database.
Imports System.Collections.Generic
Imports zenleTro.DB.DBSrc

Namespace DB.DBSrc
<Serializable> _
Public Class DBTable
    Implements IDBEntity


    ''' <summary>
    ''' Owning database. AddSource calls SetModified on it without a null check, so it must be set
    ''' before any source is added.
    ''' </summary>
    Private _ParentDB As DBDatabase
    ''' <summary>
    ''' Display name. TableOENameExists compares it case-insensitively, and OEFullName joins it onto
    ''' the parent's full name.
    ''' </summary>
    Private _OEName As String
    ''' <summary>
    ''' Raw SQLite table name. Read it through DBName(), which returns an empty string in its place
    ''' when S0(_DBName) is true.
    ''' </summary>
    Private _DBName As String
    ''' <summary>
    ''' Setting Combo also makes Auto read as True; see the Auto getter.
    ''' </summary>
    Private _Combo As Boolean
    Private _Auto As Boolean

    Public Property DB() As DBDatabase
        Get
            Return _ParentDB
        End Get
        Set(value As DBDatabase)
            _ParentDB = value
        End Set
    End Property

    Public Property OEName() As String
        Get
            Return _OEName
        End Get
        Set(value As String)
            _OEName = value
        End Set
    End Property

    Public Property DBNameP() As String
        Get
            Return _DBName
        End Get
        Set(value As String)
            _DBName = value
        End Set
    End Property

    ''' <summary>
    ''' Every name and key helper in this class reads the table name through this function, not
    ''' through the field.
    ''' </summary>
    Public Function DBName() As String
        'SQLite TABLE NAME
        If S0(_DBName) Then
            DBName = ""
        Else
            DBName = _DBName
        End If
    End Function

    ' Collection of columns and dynamic components
    Private _Sources As List(Of DBSource)
    ''' <summary>
    ''' The getter creates the list on first read, so it never returns Nothing. Dispose sets the
    ''' field back to Nothing, and a later read then makes a fresh empty list.
    ''' </summary>
    Public Property Sources() As List(Of DBSource)
        Get
            If _Sources Is Nothing Then
                _Sources = New List(Of DBSource)
            End If

            Return _Sources
        End Get
        Set(value As List(Of DBSource))
            _Sources = value
        End Set
    End Property

    ''' <summary>
    ''' DB is assigned before AddSource because AddSource calls DB.SetModified. The initial
    ''' auto-increment source is named "oeid", which is the same name PKeyName falls back to.
    ''' </summary>
    Public Sub New(parentDB As DBDatabase)
        DB = parentDB
        ' Primary key included automatically
        Dim source As DBSSimple = DBSSimple.NewInit(EnuDBType.tAutoInc)
        source.SourceName = "oeid"
        AddSource(source)
    End Sub

    Public Function ParentDB() As DBDatabase Implements IDBEntity.ParentDB
        Return DB
    End Function

#Region "SOURCES MANAGMENT"

    ''' <summary>
    ''' Compares SourceName with the = operator and returns the first hit. It returns False when
    ''' S0(name) is true.
    ''' </summary>
    Public Function SourceNameExists(name As String) As Boolean
        Dim list As List(Of DBSource) = Sources
        If (S0(name) Or list Is Nothing) Then
            Return False
        End If

        For Each s As DBSource In list
            If (s.SourceName = name) Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Case-insensitive search of listTables for an OEName. tableToIgnore, compared with Equals,
    ''' lets a table that is being renamed skip its own entry.
    ''' </summary>
    Public Shared Function TableOENameExists(name As String, listTables As List(Of DBTable), Optional tableToIgnore As DBTable = Nothing) As Boolean
        Dim found As Boolean
        If (S0(name) Or listTables Is Nothing) Then
            Return False
        End If
        name = name.ToLower


        found = False
        For Each table As DBTable In listTables
            If (tableToIgnore IsNot Nothing) Then
                If (tableToIgnore.Equals(table)) Then
                    Continue For
                End If
            End If

            If (table.OEName.ToLower = name) Then
                found = True
                Exit For
            End If
        Next

        Return found
    End Function

    ''' <summary>
    ''' Same as TableOENameExists, but it compares the DBName() values, so it matches SQLite table
    ''' names case-insensitively.
    ''' </summary>
    Public Shared Function TableDBNameExists(name As String, listTables As List(Of DBTable), Optional tableToIgnore As DBTable = Nothing) As Boolean
        Dim found As Boolean
        If (S0(name) Or listTables Is Nothing) Then
            Return False
        End If
        name = name.ToLower


        found = False
        For Each table As DBTable In listTables
            If (tableToIgnore IsNot Nothing) Then
                If (tableToIgnore.Equals(table)) Then
                    Continue For
                End If
            End If

            If (table.DBName.ToLower = name) Then
                found = True
                Exit For
            End If
        Next

        Return found
    End Function

    ''' <summary>
    ''' While the candidate clashes with another table's name, it is passed through IncName. dbName
    ''' picks the namespace: True for DB names, False for OE names. A name that is free at once
    ''' comes back unchanged, and the loop ends only when a free candidate is found.
    ''' </summary>
    Public Shared Function UniqueName(name As String, listTables As List(Of DBTable), dbName As Boolean, Optional tableToIgnore As DBTable = Nothing) As String
        If (S0(name) Or listTables Is Nothing) Then
            Return name
        End If

        Dim prev As String = name
        Dim notok As Boolean

        Do
            notok = False
            Dim exists As Boolean = False

            If (dbName = True) Then
                exists = TableDBNameExists(prev, listTables, tableToIgnore)
            Else
                exists = TableOENameExists(prev, listTables, tableToIgnore)
            End If

            If (exists) Then
                prev = IncName(prev)
                notok = True
            ElseIf (notok = False) Then
                Exit Do
            End If
        Loop


        Return prev
    End Function

    ''' <summary>
    ''' Display names are cleaned by SafeSourceName with False as its second argument, then made
    ''' unique among the OE names of listTables.
    ''' </summary>
    Public Shared Function SafeOEName(name As String, listTables As List(Of DBTable), Optional tableToIgnore As DBTable = Nothing) As String
        Return UniqueName(SafeSourceName(name, False), listTables, False, tableToIgnore)
    End Function

    ''' <summary>
    ''' With forcePrefixes, "oe_" is put in front unless the cleaned name already starts with it: if
    ''' SafeSourceName returns "users" the result is based on "oe_users", while "oe_users" stays as
    ''' is. Uniqueness is then checked against DB names.
    ''' </summary>
    Public Shared Function SafeDBName(name As String, listTables As List(Of DBTable), Optional tableToIgnore As DBTable = Nothing, Optional forcePrefixes As Boolean = True) As String
        Dim newName As String = SafeSourceName(name, True)

        If (forcePrefixes) Then
            ' The length test keeps Substring from throwing on names shorter than three
            ' characters.
            If (newName.Length < "oe_".Length OrElse newName.Substring(0, "oe_".Length) <> "oe_") Then
                newName = "oe_" + newName
            End If
        End If

        Return UniqueName(newName, listTables, True, tableToIgnore)
    End Function

    ''' <summary>
    ''' Empty input, or a table with no database, leaves the name alone. Otherwise clash checks skip
    ''' this table itself, and the database is marked modified even if the name comes out the same.
    ''' </summary>
    Public Function ChangeDBNameSafe(name As String, Optional forcePrefixes As Boolean = True) As String
        If (S0(name) OrElse DB Is Nothing) Then
            Return DBName()
        End If

        DBNameP = SafeDBName(name, DB.Tables, Me, forcePrefixes)
        DB.SetModified()

        Return DBName()
    End Function

    Public Function ChangeOENameSafe(name As String) As String
        If (S0(name) OrElse DB Is Nothing) Then
            Return DBName()
        End If

        ' The new display name is made unique among the sibling tables' OE names, ignoring this
        ' table's own current name.
        OEName = SafeOEName(name, DB.Tables, Me)
        DB.SetModified()

        Return OEName()
    End Function

    ''' <summary>
    ''' The DB name is set first, then the OE name, from the same input. Each is made unique in its
    ''' own namespace, so the two can end up different, and with forcePrefixes they differ by the
    ''' "oe_" prefix.
    ''' </summary>
    Public Sub ChangeNamesSafe(name As String, Optional forcePrefixes As Boolean = True)
        ChangeDBNameSafe(name, forcePrefixes)
        ChangeOENameSafe(name)
    End Sub

    ''' <summary>
    ''' Uses the first column of the first source whose IsPrimaryKey is true, and falls back to
    ''' "oeid". For table "oe_users" with the default key it gives "oe_users.oeid", or "oeid" when
    ''' withTableName is False.
    ''' </summary>
    Public Function PKeyName(Optional withTableName As Boolean = True) As String
        If (S0(DBName())) Then
            Return ""
        End If

        Dim pref As String = "oeid"
        Dim name As String = pref

        For Each _source As DBSource In Sources
            If _source.IsPrimaryKey() Then
                name = _source.Columns(0).DBShortName
                If (S0(name)) Then
                    name = pref
                End If
                Exit For
            End If
        Next

        If (withTableName) Then
            Return DBName() + "." + name
        Else
            Return name
        End If
    End Function

    ''' <summary>
    ''' Same search as PKeyName, but it returns the column itself. It returns Nothing when there is
    ''' no table name or no primary key source.
    ''' </summary>
    Public Function GetPKeyColumn() As DBColumn
        If (S0(DBName())) Then
            Return Nothing
        End If

        For Each _source As DBSource In Sources
            If _source.IsPrimaryKey() Then
                Return _source.Columns(0)
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Looks for the foreign key source whose GetTarget equals target and uses the short name of
    ''' its first column. If none is found, DefaultFKeyName builds the name: from "oe_orders" to
    ''' "oe_users" that gives "oe_orders.oe_users".
    ''' </summary>
    Public Function FKeyName(target As DBTable, Optional withTableName As Boolean = True)
        'From this Table, the link to target table
        If (S0(DBName()) OrElse target Is Nothing) Then
            Return ""
        End If

        Dim name As String = ""

        For Each s As DBSource In Sources
            If (s.IsForeignKey) Then
                Dim fkey As DBSForeignKey = s
                Dim t As DBTable = fkey.GetTarget()
                If (target.Equals(t)) Then
                    name = fkey.Columns(0).DBShortName()
                    Exit For
                End If
            End If
        Next

        If (S0(name)) Then
            Return DefaultFKeyName(target, withTableName)
        Else
            If (withTableName) Then
                Return DBName() + "." + name
            Else
                Return name
            End If
        End If

    End Function

    ''' <summary>
    ''' Strips one leading "oe_" from the target's DB name and adds it back, so "users" and
    ''' "oe_users" both give "oe_users". When withTableName is True, the result is qualified with
    ''' this table's DB name.
    ''' </summary>
    Public Function DefaultFKeyName(target As DBTable, Optional withTableName As Boolean = True)
        If (S0(DBName()) OrElse target Is Nothing) Then
            Return ""
        End If

        Dim targetName As String = target.DBName()

        If (S0(targetName)) Then
            Return ""
        Else
            If (targetName.StartsWith("oe_")) Then
                targetName = targetName.Substring("oe_".Length)
            End If

            Dim name As String = "oe_" + targetName

            If (withTableName) Then
                Return DBName() + "." + name
            Else
                Return name
            End If
        End If
    End Function

    ''' <summary>
    ''' Duplicates are found with Equals. A duplicate is not added again and does not mark the
    ''' database modified. ParentTable is still reassigned, and the result is True for any non-null
    ''' source.
    ''' </summary>
    Public Function AddSource(source As DBSource) As Boolean
        If (source Is Nothing) Then
            Return False
        End If
        Dim exists As Boolean = False
        For Each s As DBSource In Sources
            If (s IsNot Nothing AndAlso s.Equals(source)) Then
                exists = True
            End If
        Next
        If (Not exists) Then
            Sources.Add(source)
            DB.SetModified()
        End If
        source.ParentTable = Me
        Return True
    End Function

    ''' <summary>
    ''' The source class depends on type. tcLink and tcImage are checked first, then values above
    ''' 100 give DBSComplex and values below 100 give DBSSimple. Exactly 100 returns Nothing and
    ''' adds nothing.
    ''' </summary>
    Public Function NewSource(Optional name As String = "", Optional type As EnuDBType = EnuDBType.tText) As DBSource
        Dim source As DBSource = Nothing


        If (type = EnuDBType.tcLink) Then
            source = New DBSLink
        ElseIf (type = EnuDBType.tcImage) Then
            source = New DBSImage
        ElseIf (type > 100) Then
            source = New DBSComplex(type)
        ElseIf (type < 100) Then
            source = DBSSimple.NewInit(type)
        Else
            Return Nothing
        End If

        ' ParentTable is set before naming, so ProposedUniqueName and the rename below run with
        ' the table already attached.
        source.ParentTable = Me

        If (S0(name)) Then
            name = source.ProposedUniqueName()
        End If

        ' Renaming happens only when the requested name differs from the source's current name
        ' under StringEqual. The cleaned name is then passed through IncName until no source of
        ' this table has it.
        If (S1(name) AndAlso Not StringEqual(name, source.SourceName)) Then
            ' valid name
            name = DBSource.SafeName(name, source.SourceName)
            While (FindSourceByName(name) IsNot Nothing)
                ' exists: need a new name
                name = IncName(name)
            End While

            source.SourceName = name
        End If

        AddSource(source)

        Return source
    End Function

    Public Function AddSText(Optional name As String = "") As DBSource
        Return NewSource(name, EnuDBType.tText)
    End Function

    Public Function AddSInt(Optional name As String = "") As DBSource
        Return NewSource(name, EnuDBType.tInt)
    End Function

    Public Function AddSDouble(Optional name As String = "") As DBSource
        Return NewSource(name, EnuDBType.tDouble)
    End Function

    ''' <summary>
    ''' Private entry point used by ReconstructForeignKeys. When the relation already has a source,
    ''' that existing source is returned.
    ''' </summary>
    Private Function _AddSForeignKey(relation As DBTableRelation) As DBSource
        Return _PhysicallyAddForeignKeySource(relation)
    End Function

    Public Function AddSImage(Optional name As String = "") As DBSource
        Return NewSource(name, EnuDBType.tcImage)
    End Function

    Public Function AddSLink(Optional name As String = "") As DBSource
        Return NewSource(name, EnuDBType.tcLink)
    End Function

    ''' <summary>
    ''' Returns the first non-null source whose SourceName equals name under the = operator, or
    ''' Nothing.
    ''' </summary>
    Public Function FindSourceByName(name As String) As DBSource
        For Each s As DBSource In Sources
            If (s IsNot Nothing AndAlso s.SourceName = name) Then
                Return s
            End If

        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Unlike FindSourceByName, this searches the columns of every source and compares DBShortName
    ''' case-insensitively, returning the first matching column.
    ''' </summary>
    Public Function FindColumnByName(name As String) As DBColumn
        If (S0(name)) Then
            Return Nothing
        End If
        name = name.ToLower

        For Each s As DBSource In Sources
            If (s IsNot Nothing) Then
                For Each c As DBColumn In s.Columns
                    If (c Is Nothing) Then
                        Continue For
                    End If

                    If (c.DBShortName().ToLower() = name) Then
                        Return c
                    End If
                Next
            End If

        Next
        Return Nothing
    End Function

#End Region


    ''' <summary>
    ''' Qualified by the parent's OEFullName: a parent giving "Shop" and OEName "Customers" yield
    ''' "Shop.Customers". It returns an empty string when there is no parent or S0(OEName) is true.
    ''' </summary>
    Public Function OEFullName() As String Implements IDBEntity.OEFullName
        If (S0(OEName) OrElse _ParentDB Is Nothing) Then
            Return ""
        End If

        Return _ParentDB.OEFullName & "." & OEName
    End Function

    ''' <summary>
    ''' Removes only one "oe_" prefix: "oe_users" gives "users", and "oe_oe_x" gives "oe_x".
    ''' </summary>
    Public Function DBNameWithoutPrefix() As String
        Dim dn As String = DBName()

        If (S0(dn)) Then
            Return ""
        End If

        If (dn.StartsWith("oe_")) Then
            dn = dn.Substring("oe_".Length)
        End If

        Return dn
    End Function

    Public Function URI() As String Implements IDBEntity.URI
        Return OEFullName()
    End Function


    'table comboType tCombo
    Public Property Combo() As Boolean
        Get
            Return _Combo
        End Get
        Set(value As Boolean)
            _Combo = value
        End Set
    End Property

    ''' <summary>
    ''' Reads True when either the stored flag or Combo is set. The setter writes only the stored
    ''' flag, so on a combo table, clearing Auto does not change what the getter returns.
    ''' </summary>
    Public Property Auto() As Boolean
        Get
            Return (_Auto Or _Combo)
        End Get
        Set(value As Boolean)
            _Auto = value
        End Set
    End Property

    ''' <summary>
    ''' Collects the distinct, non-null targets of this table's foreign key sources. It returns
    ''' Nothing rather than an empty list when there are no sources or no targets, so callers must
    ''' check for Nothing.
    ''' </summary>
    Public Function GetLinkedTables() As List(Of DBTable)
        If (Sources.Count < 1) Then
            Return Nothing
        End If

        Dim list As New List(Of DBTable)

        For Each s As DBSource In Sources
            If (s.IsForeignKey()) Then
                Dim table As DBTable = DirectCast(s, DBSForeignKey).GetTarget()
                If (table IsNot Nothing AndAlso Not list.Contains(table)) Then
                    list.Add(table)
                End If
            End If
        Next
        If (list.Count < 1) Then
            Return Nothing
        End If
        Return list
    End Function

    ''' <summary>
    ''' Look for the Foreign Key Source that points to target database
    ''' </summary>
    Public Function GetForeignKeySource(relation As DBTableRelation) As DBSForeignKey
        If (relation Is Nothing Or Sources.Count < 1) Then
            Return Nothing
        End If

        ' The match is on the relation (Equals), not on the target table, and the first matching
        ' foreign key source wins.
        For Each s As DBSource In Sources
            If (s.IsForeignKey()) Then
                Dim fkey As DBSForeignKey = CType(s, DBSForeignKey)
                Dim rel As DBTableRelation = fkey.GetRelation()
                If (rel IsNot Nothing AndAlso relation.Equals(rel)) Then
                    Return fkey
                End If
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' At most one source per relation: an existing foreign key source for the relation is returned
    ''' as is. Otherwise a new one from DBSForeignKey.NewForeignKey is added through AddSource.
    ''' </summary>
    Private Function _PhysicallyAddForeignKeySource(relation As DBTableRelation) As DBSForeignKey
        'add a source that POINTS to target table as Foreign Key
        If (relation Is Nothing) Then
            Return Nothing
        End If

        Dim fkey As DBSForeignKey = GetForeignKeySource(relation)
        If (fkey IsNot Nothing) Then
            Return fkey
        End If

        fkey = DBSForeignKey.NewForeignKey(Me, relation)
        AddSource(fkey)
        Return fkey
    End Function

    ''' <summary>
    ''' Returns True if this table has a Source FK pointing to targetTable
    ''' </summary>
    Public Function IsReferencing(targetTable As DBTable) As Boolean
        If (_ParentDB Is Nothing) Then
            Return False
        End If

        ' The relation is looked up with rNone as the type argument, and the test below then
        ' decides the direction.
        Dim relation As DBTableRelation = _ParentDB.FindRelation(Me, targetTable, EnuDBTableRelation.rNone)
        If (relation Is Nothing) Then
            Return False
        End If

        ' Uses the same convention as DBTableRelation.GetForeignKeyTarget: in 1:N the FK sits on
        ' Table2, in 1:1 it sits on Table1. So this test holds only when this table is that side.
        If ((relation.Type = DBSrc.EnuDBTableRelation.r1ToMany And relation.Table2.Equals(Me)) Or (relation.Type = DBSrc.EnuDBTableRelation.r1To1 And relation.Table1.Equals(Me))) Then
            'other table (targetTable) should be referencing this table (Me)
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Computes the list of tables directly sourcing (with a FK) or being sourced BY this table
    ''' </summary>
    Public Function AllTablesReferencingMe() As List(Of DBTable)
        If (_ParentDB Is Nothing) Then
            Return Nothing
        End If

        Dim list As New List(Of DBTable)

        ' For each relation that names this table on either side, asks GetForeignKeyTarget, with
        ' the other table, which table that side points at. The other table is kept when the
        ' answer is this table.
        For Each relation As DBTableRelation In _ParentDB.Relations
            If (relation.Table1 Is Nothing OrElse relation.Table2 Is Nothing) Then
                Continue For
            End If

            Dim otherTable As Object = Nothing

            If (relation.Table1.Equals(Me)) Then
                otherTable = relation.Table2
            ElseIf (relation.Table2.Equals(Me)) Then
                otherTable = relation.Table1
            Else
                'no relation with me
                Continue For
            End If

            Dim fkt As DBTable = relation.GetForeignKeyTarget(otherTable)
            If (fkt Is Nothing OrElse Not fkt.Equals(Me)) Then
                'not referenced
            Else
                'One of the two tables is me
                list.Add(otherTable)
            End If

        Next

        ' Returns Nothing, not an empty list, when no table qualifies.
        If (list.Count < 1) Then
            Return Nothing
        End If
        Return list
    End Function

    ''' <summary>
    ''' Make sure all FKs exists and are valid. It can be used after alter
    ''' </summary>
    Public Sub ReconstructForeignKeys()
        If (_ParentDB Is Nothing) Then
            Exit Sub
        End If

        ' names and found index the existing FK sources by their relation. useless collects FK
        ' sources that fail the S1 name test or have no relation.
        Dim names As New Dictionary(Of DBTableRelation, String)
        Dim found As New Dictionary(Of DBTableRelation, DBSForeignKey)
        Dim useless As List(Of DBSForeignKey) = Nothing


        For Each source As DBSource In Sources
            If (source.IsForeignKey()) Then
                Dim sfkey As DBSForeignKey = source
                Dim name As String = sfkey.SourceName
                Dim rel As DBTableRelation = sfkey.GetRelation()

                If (S1(name) AndAlso rel IsNot Nothing) Then
                    names(rel) = name
                    found(rel) = sfkey
                Else
                    ' No relation or Wrong name. DISABLED
                    If (useless Is Nothing) Then
                        useless = New List(Of DBSForeignKey)
                    End If
                    useless.Add(sfkey)
                End If
            End If
        Next

        ' For each relation in which this table must hold an FK, an existing source that points at
        ' the expected target is kept and removed from found. Otherwise a source is obtained
        ' through _AddSForeignKey and given the name that the old source for that relation had.
        For Each rel As DBTableRelation In _ParentDB.Relations
            Dim tableTarget As DBTable = rel.GetForeignKeyTarget(Me)
            If (tableTarget Is Nothing) Then
                'this table doens't need a Foreign Key
                Continue For
            End If

            If (found.ContainsKey(rel)) Then
                If (tableTarget.Equals(found(rel).GetTarget)) Then
                    'found source: keep it
                    found.Remove(rel)
                    Continue For
                End If
            End If

            'not found: create
            Dim fkey As DBSForeignKey = _AddSForeignKey(rel)
            If (fkey IsNot Nothing AndAlso rel IsNot Nothing AndAlso names.ContainsKey(rel)) Then
                'this foreign key has an obsolete name. Get it back
                fkey.SourceName = names(rel)
            End If
        Next

        'Delete all not needed source
        For Each sfkey As DBSForeignKey In found.Values
            ' Sources still in found belong to relations that no longer need an FK on this table,
            ' or they point at a different target. They are disposed after both loops, together
            ' with the useless ones.
            sfkey.Dispose()
        Next
        If (useless IsNot Nothing) Then
            For Each sfkey As DBSForeignKey In useless
                sfkey.Dispose()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Marks the database modified and disposes every source. The loop runs over a copy of the
    ''' list, so it is unaffected if a source's Dispose changes _Sources. Then it removes the
    ''' table's relations and the table itself from the database. Any exception returns False,
    ''' possibly part way through.
    ''' </summary>
    Public Function Dispose() As Boolean
        Try
            If (ParentDB() IsNot Nothing) Then
                ParentDB().SetModified()
            End If

            If (_Sources IsNot Nothing) Then
                'delete all sources
                Dim list As New List(Of DBSource)(_Sources)
                For Each s As DBSource In list
                    s.Dispose()
                Next
                _Sources = Nothing
            End If
            If (DB IsNot Nothing) Then
                DB.RemoveAllRelationsForTable(Me)
                DB.Tables.Remove(Me)
                DB = Nothing
            End If

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

End Class
End Namespace
