' Describes a typed link (1:1, 1:N or N:N) between two DBTable objects, and keeps itself
' registered in its parent database's Relations list. GetForeignKeyTarget decides where the
' foreign key goes: in 1:1 it lives on Table1 and points at Table2, in 1:N it lives on Table2 and
' points at Table1. DBTable relies on this to build and check its FK sources. An N:N relation
' works through a combo table from the database, joined to each side by automatic 1:N relations
' that SetRelation creates and Dispose tears down. The class also writes SQL join conditions and
' short text labels for the link.
Imports System.Collections.Generic
Imports zenleTro.DB.DBSrc

Namespace DB.DBSrc
<Serializable> _
Public Class DBTableRelation

    Private _ParentDB As DBDatabase
    Private _Table1 As DBTable
    Private _Table2 As DBTable
    ''' <summary>
    ''' Set only through SetRelation; Type exposes it read-only.
    ''' </summary>
    Private _RelationType As EnuDBTableRelation
    Private _Important As Boolean
    Private _Auto As Boolean

    ''' <summary>
    ''' Returns Nothing both for an invalid request and when FindRelation already finds a relation
    ''' between the two tables, so a Nothing result does not say which case happened. db defaults to
    ''' DBDatabase.MainDB.
    ''' </summary>
    Public Shared Function CreateRelationIfNotExists(table1 As DBTable, table2 As DBTable, relType As EnuDBTableRelation, Optional important As Boolean = False,
                                                     Optional auto As Boolean = False, Optional db As DBDatabase = Nothing) As DBTableRelation
        If (db Is Nothing) Then
            db = DBDatabase.MainDB
        End If

        If (table1 Is Nothing Or table2 Is Nothing Or relType = EnuDBTableRelation.rNone Or db Is Nothing) Then
            'Invalid request
            Return Nothing
        End If

        If (db.FindRelation(table1, table2, EnuDBTableRelation.rNone) IsNot Nothing) Then
            'Already exists
            Return Nothing
        End If

        ' The constructor registers the relation in db.Relations before SetRelation runs. This
        ' matters for N:N, because SetRelation then needs _ParentDB to get the combo table.
        Dim rel As New DBTableRelation(db)
        rel.SetRelation(table1, table2, relType)
        rel.Important = important
        rel.Auto = auto
        ' Both tables are scanned, and any FK source in them that has no relation yet is bound to
        ' this new one, whatever table it targets.
        For i As Integer = 0 To 1
            Dim t As DBTable = table1
            If (i = 1) Then
                t = table2
            End If
            For Each s As DBSource In t.Sources
                If (s.IsForeignKey()) Then
                    Dim sfk As DBSForeignKey = s
                    If (sfk.GetRelation() Is Nothing) Then
                        sfk.SetRelation(rel)
                    End If
                End If
            Next
        Next

        Return rel
    End Function

    ''' <summary>
    ''' Gives the label text for each type; for example r1ToMany gives "1 &lt;-&gt; N". rNone and
    ''' any other value give " ? ".
    ''' </summary>
    Public Shared Function GetDBRelationStr(tr As EnuDBTableRelation) As String
        Select Case (tr)
            Case EnuDBTableRelation.r1To1
                Return "1 <-> 1"
            Case EnuDBTableRelation.r1ToMany
                Return "1 <-> N"
            Case EnuDBTableRelation.rManyToMany
                Return "N <-> N"
            Case Else
                Return " ? "
        End Select
    End Function

    Public ReadOnly Property Type() As EnuDBTableRelation
        Get
            Return _RelationType
        End Get
    End Property

    Public Property Important() As Boolean
        Get
            Return _Important
        End Get
        Set(value As Boolean)
            _Important = value
        End Set
    End Property
    Public Property Table1() As DBTable
        Get
            Return _Table1
        End Get
        Set(value As DBTable)
            _Table1 = value
        End Set
    End Property


    Public Property Table2() As DBTable
        Get
            Return _Table2
        End Get
        Set(value As DBTable)
            _Table2 = value
        End Set
    End Property

    ''' <summary>
    ''' If auto then must not appears in the GUI table list
    ''' </summary>
    Public Property Auto() As Boolean
        Get
            Return _Auto
        End Get
        Set(value As Boolean)
            _Auto = value
        End Set
    End Property


    Public Sub New(parentDB As DBDatabase)
        SetParentDB(parentDB)
        ' Important starts True here, but CreateRelationIfNotExists overwrites it with its own
        ' parameter, which defaults to False.
        _Important = True
    End Sub

    ''' <summary>
    ''' Used by the Deserializer
    ''' </summary>
    Public Sub SetParentDB(parentDB As DBDatabase)
        ' The Contains check keeps the relation from being listed twice when this runs again after
        ' construction, as it does from the deserializer.
        _ParentDB = parentDB
        If (parentDB IsNot Nothing) Then
            If (Not parentDB.Relations.Contains(Me)) Then
                parentDB.Relations.Add(Me)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refuses null or identical tables and leaves the fields unchanged. For rManyToMany with a
    ''' parent database, it also gets the combo table and makes a 1:N relation from each table to
    ''' it. Those two relations are marked Auto so they stay out of the GUI list.
    ''' </summary>
    Public Function SetRelation(table1 As DBTable, table2 As DBTable, rel As EnuDBTableRelation) As Boolean
        If (table1 Is Nothing OrElse table2 Is Nothing OrElse table1.Equals(table2)) Then
            Return False
        End If
        _Table1 = table1
        _Table2 = table2
        _RelationType = rel
        If (rel = EnuDBTableRelation.rManyToMany AndAlso _ParentDB IsNot Nothing) Then
            'create combo automatically
            Dim combo As DBTable = _ParentDB.GetOrCreateComboTable(Me)
            Dim r1 As DBTableRelation = _ParentDB.AddOrModifyRelation(table1, combo, EnuDBTableRelation.r1ToMany)
            Dim r2 As DBTableRelation = _ParentDB.AddOrModifyRelation(table2, combo, EnuDBTableRelation.r1ToMany)
            r1.Auto = True
            r2.Auto = True
        End If
        Return True
    End Function

    Public Function Dispose() As Boolean
        Try
            ' Falls back to Table1's database when no parent is set. The combo clean-up below runs
            ' before the relation leaves _ParentDB.Relations, because _GetComboTable needs
            ' _ParentDB.
            If (_ParentDB Is Nothing And _Table1 IsNot Nothing) Then
                _ParentDB = _Table1.DB
            End If
            If (_ParentDB IsNot Nothing AndAlso _Table1 IsNot Nothing AndAlso _Table2 IsNot Nothing) Then

                If (Type = EnuDBTableRelation.rManyToMany) Then

                    Dim comboTable As DBTable = _GetComboTable()
                    If (comboTable IsNot Nothing) Then
                        Dim list As List(Of DBTableRelation) = _ParentDB.AllRelationsForTable(comboTable, EnuDBTableRelation.rNone, True)

                        If (list IsNot Nothing) Then
                            ' When the combo table's relation list has exactly two entries, the
                            ' whole combo table is disposed, and DBTable.Dispose removes its
                            ' relations. Otherwise only the Auto relations that touch Table1 or
                            ' Table2 are disposed.
                            If (list.Count = 2) Then
                                'There are only two auto relations: this one, plus the other on the other table (created automatically by detectRelations)
                                comboTable.Dispose()
                            Else
                                For Each r As DBTableRelation In list
                                    If (r.Auto) Then
                                        If (_Table1.Equals(r.Table1) Or _Table1.Equals(r.Table2) Or _Table2.Equals(r.Table1) Or _Table2.Equals(r.Table2)) Then
                                            r.Dispose()
                                        End If
                                    End If

                                Next
                            End If

                        End If

                    End If


                End If

                _ParentDB.Relations.Remove(Me)
                _ParentDB = Nothing
            End If

            _Table1 = Nothing
            _Table2 = Nothing

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    'In DB relation 1 - N there is a Foreign Key on the N table facing the 1 table.
    'This function returns the table which should NOT be pointing to the other table
    Public Function GetForeignKeyTarget(table As DBTable) As DBTable
        ' For 1:1 between A (Table1) and B, passing A returns B and passing B returns Nothing. For
        ' 1:N, passing B returns A. N:N always returns Nothing, and so does a table that is not in
        ' the relation.
        If (table Is Nothing OrElse Not (table.Equals(_Table1) Or table.Equals(_Table2))) Then
            Return Nothing
        End If

        If (table.Equals(_Table1)) Then
            If (Type = EnuDBTableRelation.r1To1) Then
                Return _Table2
            ElseIf (table.Equals(_Table2)) Then
                If (Type = EnuDBTableRelation.r1ToMany) Then
                    Return table
                End If
            End If
        Else
            If (table.Equals(_Table2)) Then
                If (Type = EnuDBTableRelation.r1ToMany) Then
                    Return _Table1
                End If
            End If
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns Nothing unless the relation is N:N with both tables and a parent set. A failed combo
    ''' lookup is reported through DBError.
    ''' </summary>
    Private Function _GetComboTable() As DBTable
        If (_RelationType <> EnuDBTableRelation.rManyToMany) Then
            Return Nothing
        End If

        If (_Table1 Is Nothing Or _Table2 Is Nothing Or _ParentDB Is Nothing) Then
            Return Nothing
        End If

        Dim combo As DBTable = _ParentDB.GetOrCreateComboTable(Me)

        If (combo Is Nothing) Then
            DBError("01 Combo creation failure")
            Return Nothing
        End If

        Return combo
    End Function

    ''' <summary>
    ''' Adds Table1, Table2 and, for N:N, the combo table to accList, skipping any already present.
    ''' It creates the list if needed, so calls over several relations can be chained.
    ''' </summary>
    Public Function AddParticipatingTables(accList As List(Of DBTable)) As List(Of DBTable)
        If (accList Is Nothing) Then
            accList = New List(Of DBTable)
        End If

        If (_Table1 Is Nothing Or _Table2 Is Nothing) Then
            Return accList
        End If

        If (Not accList.Contains(Table1)) Then
            accList.Add(Table1)
        End If
        If (Not accList.Contains(Table2)) Then
            accList.Add(Table2)
        End If

        Dim combo As DBTable = _GetComboTable()
        If (combo IsNot Nothing AndAlso Not accList.Contains(combo)) Then
            accList.Add(combo)
        End If

        Return accList
    End Function

    ''' <summary>
    ''' Builds the join condition for this relation. It returns "1", which SQLite treats as true,
    ''' when a table or its DB name is missing or no condition was built.
    ''' </summary>
    Public Function GenerateWHERE() As String
        'Il WHERE di una query complessiva con N>N e per N>N
        If (_Table1 Is Nothing Or _Table2 Is Nothing) Then
            Return "1"
        End If
        Dim tn1 As String = _Table1.DBName()
        Dim tn2 As String = _Table2.DBName()
        If (S0(tn1) Or S0(tn2)) Then
            Return "1"
        End If

        Dim myWHERE As String = ""
        Dim sN1 As String = ""
        Dim sN2 As String = ""
        Select Case (_RelationType)
            ' 1:1 joins Table1's FK column to Table2's primary key, for example oe_a.oe_b =
            ' oe_b.oeid before SQLName is applied.
            Case EnuDBTableRelation.r1To1
                sN1 = _Table1.FKeyName(_Table2, True)
                sN2 = _Table2.PKeyName(True)
                myWHERE += SQLName(sN1) & "=" & SQLName(sN2)
            ' In 1:N the FK is on Table2, so Table2's FK to Table1 is compared with Table1's
            ' primary key.
            Case EnuDBTableRelation.r1ToMany
                sN1 = _Table2.FKeyName(_Table1, True)
                sN2 = _Table1.PKeyName(True)
                myWHERE += SQLName(sN1) & "=" & SQLName(sN2)
            Case EnuDBTableRelation.rManyToMany
                'N a 1 verso Combo e N a 1 verso la tabella attuale
                Dim comboTable As DBTable = _ParentDB.GetOrCreateComboTable(Me)
                ' N:N needs two equalities, one per side: the combo table's FK to each table must
                ' equal that table's primary key. The two are joined with AND inside parentheses.
                If (comboTable IsNot Nothing) Then
                    Dim ctName As String = comboTable.DBName()

                    'f_comboTable riferita a questa tabella
                    Dim fctName1 As String = comboTable.FKeyName(_Table1, True)

                    'f_comboTable riferita a mytable
                    Dim fctName2 As String = comboTable.FKeyName(_Table2, True)

                    sN1 = _Table1.PKeyName(True)
                    sN2 = _Table2.PKeyName(True)

                    myWHERE += "(" & SQLName(fctName1) & "=" & SQLName(sN1) & " AND " & SQLName(fctName2) & "=" & SQLName(sN2) & ")"
                End If
        End Select

        ' Any result shorter than two characters counts as no condition.
        If (myWHERE.Length < 2) Then
            myWHERE = "1"
        Else
            myWHERE = myWHERE & ""
        End If
        Return myWHERE
    End Function

    ''' <summary>
    ''' For 1:N between A and B with no tableFrom, the result is "A&lt;1----N&gt;B". With tableFrom
    ''' B the view is inverted to "&lt;N----1&gt;A". The leading name appears only when tableFrom is
    ''' Nothing. 1:1 uses plain dashes, and a tableFrom outside the relation is drawn as not
    ''' inverted.
    ''' </summary>
    Public Function Print(Optional tableFrom As DBTable = Nothing, Optional withTNames As Boolean = True) As String
        'Generate a string which represents this relation
        Dim s As String = ""
        If (Table1 Is Nothing Or Table2 Is Nothing) Then
            Return ""
        End If

        Dim invert As Boolean = False
        If (tableFrom Is Nothing) Then
            If (withTNames) Then
                s += Table1.OEName
            End If
        Else
            If (tableFrom.Equals(Table2)) Then
                invert = True
            ElseIf Not tableFrom.Equals(Table1) Then
                tableFrom = Nothing
            End If
        End If

        Dim l As String = "--"
        Dim r As String = "--"
        If (Type = EnuDBTableRelation.r1ToMany) Then
            If (Not invert) Then
                l = "<1"
            Else
                l = "<N"
            End If

            If (Not invert) Then
                r = "N>"
            Else
                r = "1>"
            End If
        ElseIf (Type = EnuDBTableRelation.rManyToMany) Then
            l = "<N"
            r = "N>"
        End If
        s += l + "----" + r

        If (withTNames) Then
            If (Not invert) Then
                s += Table2.OEName
            Else
                s += Table1.OEName
            End If

        End If

        Return s
    End Function

    Public Function PrintShortest(Optional tableFrom As DBTable = Nothing) As String
        Dim s As String = Print(tableFrom, False)
        ' The loop is needed because one pass can leave a run of dashes: the 1:1 label "------"
        ' becomes "--" after the first pass and "-" after the second. The 1:N label "<1----N>"
        ' ends up as "1-N".
        While (s.Contains("--"))
            s = s.Replace("----", "-")
            s = s.Replace("--", "-")
        End While
        s = s.Replace("<", "")
        s = s.Replace(">", "")
        s = s.Replace("(", "")
        s = s.Replace(")", "")
        s = s.Replace("0..", "")

        Return s
    End Function

End Class
End Namespace
