Namespace DB.DBSrc

    ''' <summary>
    ''' Static?
    ''' </summary>
    Friend Class DBRelManager

        ''' <summary>
        ''' Process-wide instance. Participating tables and chain trees carry over between callers
        ''' until Reset is called.
        ''' </summary>
        Public Shared MainManager As New DBRelManager

#Region " Struct "

        ''' <summary>
        ''' Zarjadam ulaz za ovu provjeru 
        ''' </summary>
        Public Sub Reset()

            ' The lists are emptied rather than released, and ParentDB is left as it is.
            If _ChainTrees IsNot Nothing Then _ChainTrees.Clear()
            If _ParticipatingTables IsNot Nothing Then _ParticipatingTables.Clear()

        End Sub

        Private _ParentDB As DBDatabase = Nothing

        ''' <summary>
        ''' Ako nan treba DB Sema, onda Me uzmi DBDatabase.Maindb
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ParentDB() As DBDatabase
            Get
                ' A parent with no tables counts as unset. The MainDB fallback is stored, so an
                ' empty database that was assigned is replaced on its first read.
                If _ParentDB Is Nothing OrElse _ParentDB.Tables.Count < 1 Then _ParentDB = DBDatabase.MainDB
                Return _ParentDB
            End Get
            Set(ByVal Value As DBDatabase)
                _ParentDB = Value
            End Set
        End Property

#End Region

#Region " Relations Masters "

        Private _ParticipatingTables As List(Of DBTable)

        Public Sub AddParticipatingSource(Source As DBSource)
            If Source Is Nothing Then Exit Sub
            AddParticipatingTable(Source.ParentTable(False))
        End Sub

        Public Sub AddParticipatingColumn(column As DBColumn)
            If column Is Nothing Then Exit Sub
            AddParticipatingTable(column.ParentTable)
        End Sub

        Public Sub AddParticipatingTable(Table As DBTable)

            If Table Is Nothing Then Exit Sub
            If Me._ParticipatingTables Is Nothing Then _ParticipatingTables = New List(Of DBTable)
            ' Adding a table that is already present does nothing, so callers can add the same
            ' table through several columns or sources. Duplicates are judged by the table's
            ' Equals.
            If _ParticipatingTables.Contains(Table) Then Exit Sub

            _ParticipatingTables.Add(Table)

        End Sub

        Public Sub AddParticipatingTableList(tabList As List(Of DBTable))
            If tabList Is Nothing Then Exit Sub

            If Me._ParticipatingTables Is Nothing Then _ParticipatingTables = New List(Of DBTable)
            For Each tabl As DBTable In tabList
                If Not _ParticipatingTables.Contains(tabl) Then
                    _ParticipatingTables.Add(tabl)
                End If
            Next

        End Sub

#End Region

#Region " Get Optimum Relations Set For The Query "

        ''' <summary>
        ''' Holds one tree per table pair that has at least one chain. CalculateAllChains rebuilds
        ''' it from scratch.
        ''' </summary>
        Private _ChainTrees As List(Of DBRelChainSegment) = Nothing

        ''' <summary>
        ''' Loads relation chains in _ChainTrees
        ''' </summary>
        ''' <param name="disconnectedTables"></param>
        Public Function CalculateAllChains(Optional disconnectedTables As List(Of DBTable) = Nothing) As Boolean

            ' With fewer than two tables there is no pair to join.
            If _ParticipatingTables Is Nothing OrElse _ParticipatingTables.Count < 2 Then Return False

            ' The caller's list first gets every participating table, and each table found in a
            ' joined pair is taken out again. What remains had no chain to any other table. This
            ' runs before the relations check, so when there are no relations the list ends up
            ' holding every table.
            If Not disconnectedTables Is Nothing Then disconnectedTables.AddRange(_ParticipatingTables)

            If ParentDB Is Nothing OrElse Me.ParentDB.Relations Is Nothing OrElse Me.ParentDB.Relations.Count < 1 Then Return False

            _ChainTrees = New List(Of DBRelChainSegment)
            ' Each unordered pair is tried once, built from the earlier-listed table to the later
            ' one. For example, 4 tables give 6 BuildChains calls.
            For i As Integer = 0 To _ParticipatingTables.Count - 1
                For t As Integer = i + 1 To _ParticipatingTables.Count - 1
                    Dim newItem As DBRelChainSegment =
                     DBRelChainSegment.BuildChains(Me._ParticipatingTables(i),
                                                   Me._ParticipatingTables(t),
                                                   Me.ParentDB)
                    If Not newItem Is Nothing Then
                        _ChainTrees.Add(newItem)
                        If Not disconnectedTables Is Nothing Then
                            disconnectedTables.Remove(_ParticipatingTables(i))
                            disconnectedTables.Remove(_ParticipatingTables(t))
                        End If
                    End If
                Next
            Next

            ' Returns True even when no pair connected; _ChainTrees is then empty.
            Return True

        End Function

        ''Ovo vraća samo optimalni chain segment i to u poziciji dobroj za advance metodu
        ''Tj. Root će se id-ijem poklapati s zadnjim u košari, jer može biti i bolji segment na przvom mjestu
        Public Function BestChainForPair(TableFrom As DBTable,
                                         tableTo As DBTable) As DBRelChainSegment

            If TableFrom Is Nothing Or tableTo Is Nothing Then Return Nothing

            ' Both tables join the participating set as a side effect, but the result is not
            ' stored in _ChainTrees.
            AddParticipatingTable(TableFrom)
            Me.AddParticipatingTable(tableTo)
            Dim chains As DBRelChainSegment = DBRelChainSegment.BuildChains(TableFrom, tableTo, ParentDB)
            If chains Is Nothing Then Return Nothing
            ' The result is the end segment of the cheapest chain, not the root; walk PrevS to
            ' reach the start. Returns Nothing when both tables are the same or no chain links
            ' them.
            Return chains.GetBestChildChain

        End Function

        ''' <summary>
        ''' Daje dodatne relacije kao Inner Outer
        ''' </summary>
        ''' <param name="lastChainSegment"></param>
        ''' <param name="accList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAllChainRelations(lastChainSegment As DBRelChainSegment,
                                             Optional accList As List(Of DBTableRelation) = Nothing) As List(Of DBTableRelation)

            ' Segments cut off by the join suppressor in Advance have no RootSegment and yield
            ' Nothing.
            If lastChainSegment Is Nothing OrElse lastChainSegment.RootSegment Is Nothing Then Return Nothing

            If accList Is Nothing Then accList = New List(Of DBTableRelation)

            ' Walks from the end segment back to the root, and the root adds nothing because it
            ' carries no Relation. Relations are added to accList in end-to-start order, after
            ' anything already there, each only once.
            Dim act As DBRelChainSegment = lastChainSegment
            While Not act Is Nothing

                If Not act.Relation Is Nothing AndAlso Not accList.Contains(act.Relation) Then
                    accList.Add(act.Relation)
                End If
                act = act.PrevS
            End While

            Return accList

        End Function

        ''' <summary>
        ''' Vraća set relacija putem kojih su spojeni zadnja dva chain-a (u sljedi) koji 
        '''       zadovoljavaju zahtjev da su jaki
        ''' </summary>
        ''' <param name="accList"></param>
        ''' <param name="disconnectedTables"></param>
        ''' <returns></returns>
        ''' <remarks>Vraća null ako NEMA CHAIN-a</remarks>
        Public Function GetAllOptimumRelations(Optional accList As List(Of DBTableRelation) = Nothing,
                                               Optional disconnectedTables As List(Of DBTable) = Nothing) As List(Of DBTableRelation)

            ' Returns Nothing when there are fewer than two tables or the database has no
            ' relations. An empty list means none of the pairs could be linked.
            If _ParticipatingTables Is Nothing OrElse _ParticipatingTables.Count < 2 Then Return Nothing
            If Not CalculateAllChains(disconnectedTables) Then Return Nothing

            If accList Is Nothing Then accList = New List(Of DBTableRelation)

            ' Relations from every pair's cheapest chain are merged, so a relation shared by two
            ' chains appears once.
            For Each nod As DBRelChainSegment In Me._ChainTrees
                Dim pos As DBRelChainSegment = nod.GetBestChildChain
                GetAllChainRelations(pos, accList)
            Next

            Return accList

        End Function

#Region " DBRelChainSegment "

        ''' <summary>
        ''' A node in a tree of candidate join paths. The root is a fictitious segment on the
        ''' departure table with no relation, and each child adds one relation hop and records the
        ''' table it reaches.
        ''' </summary>
        Public Class DBRelChainSegment

            ''' <summary>
            ''' The search state is Shared, so one BuildChains call must finish before another
            ''' starts. Calls from two threads, or nested calls, would overwrite each other's
            ''' Depart, Destination and result list.
            ''' </summary>
            Protected Shared Depart As DBTable
            Protected Shared Destination As DBTable
            Protected Shared SegmentsEndingAtDestination As List(Of DBRelChainSegment)

            Protected Shared _ParentDB As DBDatabase

            ''' <summary>
            ''' These hold the same end segments in three orders: by forward weight, by reverse
            ''' weight, and by the better of the two for each chain.
            ''' </summary>
            Friend rootGoodChains As List(Of DBRelChainSegment)
            Friend rootGoodChainsReverseDir As List(Of DBRelChainSegment)
            Friend rootGoodChainsBestDir As List(Of DBRelChainSegment)

            Friend RootSegment As DBRelChainSegment = Nothing

            Friend PrevS As DBRelChainSegment
            Friend NextS As List(Of DBRelChainSegment)

            Friend EndTable As DBTable
            Friend Relation As DBTableRelation
            ''' <summary>
            ''' True when the hop went from the relation's Table2 to its Table1.
            ''' </summary>
            Friend RelDirInv As Boolean
            Friend Weight As Integer
            Friend WeightRev As Integer

            ''' <summary>
            ''' Running sums from the root down to this segment; the root holds 0.
            ''' </summary>
            Friend TotalWeight As Integer
            Friend TotalWeightRev As Integer
            ''' <summary>
            ''' Set to 1 on every segment that lies on a path reaching Destination. Segments left at
            ''' 0 are pruned by RemoveDeadEndChains.
            ''' </summary>
            Protected Mark As Integer

            ''' <summary>
            ''' Kod-no prebacuje u stablo relacija. Odatle bira najbolju 
            ''' </summary>
            ''' <param name="tableFrom"></param>
            ''' <param name="tableTo"></param>
            ''' <param name="parentDB">parent db necesario para buscar las tablas padre</param>
            ''' <returns></returns>
            ''' <remarks>vraca null ako nema chaina za dva elementa</remarks>
            Friend Shared Function BuildChains(tableFrom As DBTable,
                                               tableTo As DBTable,
                                               parentDB As DBDatabase) As DBRelChainSegment

                If tableFrom Is Nothing Or tableTo Is Nothing Or parentDB Is Nothing Then Return Nothing
                If tableFrom.Equals(tableTo) Then Return Nothing

                ' A fresh list is made for each build. SetAndSortChains later hands it to the root
                ' and clears the Shared reference.
                SegmentsEndingAtDestination = New List(Of DBRelChainSegment)

                Depart = tableFrom
                Destination = tableTo
                _ParentDB = parentDB

                ''fictive start and end points
                Dim tmp As New DBRelChainSegment
                ' The order matters: the tree must be fully grown and marked before pruning, and
                ' pruned before the end segments are sorted.
                tmp.Advance()
                tmp.RemoveDeadEndChains()

                ' No chain reached Destination, either because none exists or because the join
                ' suppressor dropped every one.
                If SegmentsEndingAtDestination.Count < 1 Then Return Nothing
                tmp.SetAndSortChains()
                Return tmp

            End Function

            Friend Function GetRoot() As DBRelChainSegment
                Return RootSegment
            End Function

            Friend Function GetTableStart() As DBTable
                If Me.RootSegment Is Nothing Then Return Nothing
                Return RootSegment.EndTable
            End Function

            Friend Function GetTableEnd() As DBTable
                Return EndTable
            End Function

            Public Function GetWeight(rev As Boolean) As Integer

                If rev Then Return TotalWeightRev Else Return TotalWeight

            End Function

            Public Function IsRevBetter() As Boolean

                ' Ties go to the forward direction.
                If TotalWeight >= TotalWeightRev Then Return False

                Return True

            End Function

            Public Function GetBestWeight() As Integer

                Return GetWeight(IsRevBetter)

            End Function

            Public Function GetBestChildChain() As DBRelChainSegment

                ' Entries are end segments, lowest best-direction weight first. Equal weights may
                ' come in any order, because List.Sort is not stable.
                If rootGoodChainsBestDir Is Nothing OrElse rootGoodChainsBestDir.Count < 1 Then Return Nothing

                Return rootGoodChainsBestDir(0)

            End Function

            ''' <summary>
            ''' ovo zbraja u odnosu na cijeli lanac do ovog elementa (deepOnly)
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks>dodatne relacije tj. outer-inner nisu resolvane</remarks>
            Private Function _CalculateChainWeight(rev As Boolean) As Integer

                Dim hop As DBRelChainSegment = Me.PrevS
                Dim szApp As Integer = If(rev, Me.WeightRev, Me.Weight)
                While Not hop Is Nothing
                    szApp += If(rev, hop.WeightRev, hop.Weight)
                    hop = hop.PrevS

                End While

            End Function

            ''' <summary>
            ''' closed loops je planirano zagurati u binary tree
            ''' </summary>
            ''' <param name="table"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Friend Function TableAlreadyInChain(table As DBTable) As Boolean

                'checks up to the first member added (which serves for all others too)
                If table.Equals(Depart) Then Return True
                ''end termination check

                Dim act As DBRelChainSegment = PrevS
                ' Me's own EndTable is not checked here; Advance tests it separately before
                ' calling. Depart stands in for the root, whose EndTable it is.
                While Not act Is Nothing
                    If act.EndTable.Equals(table) Then
                        Return True
                    End If
                    act = act.PrevS
                End While

                Return False

            End Function

            ''' <summary>
            ''' Daje li trenutnom segmentu deep tj previ prethodnik je there
            ''' </summary>
            ''' <param name="segment"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Protected Function ParentChainContains(segment As DBRelChainSegment) As Boolean

                If segment Is Nothing Or Me.PrevS Is Nothing Then Return False
                If Me.Equals(segment) Then Return True ''samocontains
                Dim ptr As DBRelChainSegment = Me.PrevS
                While Not ptr Is Nothing
                    If ptr.Equals(segment) Then Return True

                    ptr = ptr.PrevS
                End While

                Return False

            End Function

            ''' <summary>
            ''' Ovo je rekurzivna (postupna) metoda. 
            ''' Vidi main metodu koja vrati root 
            '''    na prvi poziv Advance radi nova Depart (ovo je previous deph 
            '''     a next je destination))
            ''' </summary>
            ''' <remarks></remarks>
            Friend Sub Advance()

                ' Only the fictitious root has no PrevS. It starts on Depart with zero weight and
                ' is its own RootSegment.
                Dim isNewItem As Boolean = (PrevS Is Nothing)

                Dim prevDeph As DBTable
                If isNewItem Then
                    Me.Weight = 0
                    Me.TotalWeight = 0
                    Me.WeightRev = 0
                    Me.TotalWeightRev = 0

                    Me.EndTable = Depart
                    prevDeph = Depart
                    Me.RootSegment = Me
                Else
                    prevDeph = Me.EndTable
                    Me.RootSegment = Me.PrevS.RootSegment
                End If

                ' A chain stops at Destination and is never extended through it, so every
                ' collected segment ends exactly there.
                If EndTable.Equals(Destination) Then
                    SegmentsEndingAtDestination.Add(Me)

                    'tattle
                    Dim act As DBRelChainSegment = Me
                    ' Marks the whole path back to the root so that pruning keeps it.
                    While Not act Is Nothing
                        act.Mark = 1
                        act = act.PrevS
                    End While

                    Return
                End If

                ''query from Table2 based on relations available
                Dim relations As List(Of DBTableRelation) = _ParentDB.AllRelationsForTable(prevDeph, EnuDBTableRelation.rNone, True)

                If Not relations Is Nothing Then
                    Dim relForward As Boolean = False
                    For Each rel As DBTableRelation In relations
                        If rel.Table1 Is Nothing Or rel.Table2 Is Nothing Then DBTools.DBError("03 non-assigned table in relation structure")

                        If Not isNewItem Then
                            ' Skips stepping straight back over the relation this segment arrived
                            ' by.
                            If rel.Equals(Me.Relation) Then Continue For
                        End If

                        '' protection from repeating tables in chain (by ID) while it can be same tables in differerent chains 
                        ''   (so Me.PrevS is not Nothing here)
                        If rel.Table1.Equals(rel.Table2) Then Continue For 'ignore relations to the same table

                        ' Takes the far end of the relation: normally Table2, but Table1 when
                        ' Table2 is the current table.
                        Dim eTable As DBTable = rel.Table2
                        relForward = False
                        If eTable.Equals(prevDeph) Then
                            relForward = True
                            eTable = rel.Table1

                        End If

                        ' Tables never repeat within one chain, which keeps the depth bounded by
                        ' the table count. Every loop-free path from Depart is still explored.
                        If eTable.Equals(prevDeph) OrElse Me.TableAlreadyInChain(eTable) Then Continue For

                        Dim nextti As New DBRelChainSegment
                        nextti.PrevS = Me
                        nextti.Relation = rel
                        nextti.RelDirInv = relForward
                        nextti.EndTable = eTable
                        ''eseni da je import veze od strane administratora, definisatora strukture
                        '' One to many i many to many ce preferirati pri cemu je many to many najgora kombinacija
                        nextti.Weight = 1

                        ' Forward cost is 1 per hop. It is 1000 for many-to-many, or for a
                        ' one-to-many hop taken from Table1 to Table2, and another factor of 1000
                        ' applies if the relation is not Important. So an unimportant many-to-many
                        ' hop costs 1,000,000, while two important plain hops cost 2.
                        If rel.Type = EnuDBTableRelation.rManyToMany Or (rel.Type = EnuDBTableRelation.r1ToMany And Not relForward) Then
                            nextti.Weight = 1000
                        End If
                        If Not rel.Important Then nextti.Weight *= 1000

                        nextti.TotalWeight = TotalWeight + nextti.Weight


                        ' Reverse cost applies the one-to-many penalty to the opposite direction,
                        ' pricing the same chain as if read from Destination back to Depart.
                        nextti.WeightRev = 1
                        If rel.Type = EnuDBTableRelation.rManyToMany Or (rel.Type = EnuDBTableRelation.r1ToMany And relForward) Then
                            nextti.WeightRev = 1000
                        End If
                        If Not rel.Important Then nextti.WeightRev *= 1000
                        nextti.TotalWeightRev = TotalWeightRev + nextti.WeightRev

                        If Me.NextS Is Nothing Then Me.NextS = New List(Of DBRelChainSegment)
                        NextS.Add(nextti)

                        ' Depth-first: the whole subtree below nextti is built, and its end
                        ' segments are recorded, before the next relation is tried.
                        nextti.Advance() ''recursion

                    Next

                End If

                ''Supressor of inner outer join impossible combination
                ''If This relation is AUTO then
                ''    If the next one is also Auto then
                ''        depends on direction:
                ''            for all segments ending at destination where this move is included the whole bundle is dumped
                ''            here we are at the last rational element of move
                ''        BUt if the combination cannot be inner outer join it is OK
                If Not Relation Is Nothing AndAlso Relation.Auto AndAlso Not NextS Is Nothing AndAlso NextS.Count = 1 Then

                    ' This runs after the loop, so every end segment below Me is already in
                    ' SegmentsEndingAtDestination. It applies only to an Auto relation with a
                    ' single continuation. nextli.Relation is set because only the root lacks one,
                    ' and Me has a Relation, so Me is not the root.
                    Dim nextli As DBRelChainSegment = NextS(0)

                    ' The pattern checked is a one-to-many hop taken from Table1 to Table2,
                    ' followed by a one-to-many hop taken from Table2 to Table1.
                    Dim one2MLR As Boolean = (Relation.Type = EnuDBTableRelation.r1ToMany And Not RelDirInv)
                    '2mlr Kraj uz kojeg je potencijalna 11 je kod 2m follower-a

                    Dim one2MRL As Boolean = (nextli.Relation.Type = EnuDBTableRelation.r1ToMany And nextli.RelDirInv)

                    If one2MLR AndAlso one2MRL Then
                        ''Aha. And there is no inner - outer child join possible. Blow it up

                        'tie and conquer algorithm
                        ''markiranje unutar pojedinog chaina mi jos ne daje to sto trazim

                        'Bilo tu: Limb discrimination
                        For i As Integer = SegmentsEndingAtDestination.Count - 1 To 0 Step -1
                            ' Drops every collected chain that passes through Me. The loop
                            ' iterates backwards so that RemoveAt does not shift entries still to
                            ' be checked.
                            If SegmentsEndingAtDestination(i).ParentChainContains(Me) Then
                                SegmentsEndingAtDestination.RemoveAt(i)
                            End If
                        Next

                        ''end limb discrimination

                        ''Make root chain end before i 
                        Me.NextS.Clear()
                        Me.NextS = Nothing

                        ' Detaching Me from its parent means pruning no longer reaches it. Its
                        ' ancestors keep Mark = 1.
                        Me.PrevS.NextS.Remove(Me)
                        If PrevS.NextS.Count < 1 Then Me.PrevS.NextS = Nothing
                        Me.PrevS = Nothing

                        Me.Relation = Nothing

                        ''Resulting root has no right to exists or does it?
                        Me.EndTable = Nothing
                        Me.RootSegment = Nothing

                    End If
                End If

            End Sub

            ''' <summary>
            ''' Uklanja sve end its su Mark = 0;
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub RemoveDeadEndChains()

                If Not Me.NextS Is Nothing Then
                    ' Iterates over a copy because each child may remove itself from NextS.
                    Dim arr As New List(Of DBRelChainSegment)(Me.NextS)
                    For Each nod As DBRelChainSegment In arr
                        nod.RemoveDeadEndChains()
                    Next
                End If

                ' Children are handled first, so a kept parent has already shed its dead branches.
                ' On an unmarked segment all links are cut, including the one from its parent.
                If Mark = 0 Then
                    'remove all props
                    Me.NextS = Nothing
                    If Not Me.PrevS Is Nothing Then
                        If PrevS.NextS IsNot Nothing Then PrevS.NextS.Remove(Me)
                        Me.PrevS = Nothing
                    End If
                    Me.EndTable = Nothing
                    Me.RootSegment = Nothing

                End If

            End Sub

            Private Shared Function _CompareChains(a As DBRelChainSegment, b As DBRelChainSegment) As Integer
                Return a.TotalWeight.CompareTo(b.TotalWeight)
            End Function

            Private Shared Function _CompareChainsRev(a As DBRelChainSegment, b As DBRelChainSegment) As Integer
                Return a.TotalWeightRev.CompareTo(b.TotalWeightRev)
            End Function

            Private Shared Function _CompareChainsBestDir(a As DBRelChainSegment, b As DBRelChainSegment) As Integer
                Return a.GetBestWeight.CompareTo(b.GetBestWeight)
            End Function

            Friend Sub SetAndSortChains()
                If SegmentsEndingAtDestination Is Nothing OrElse SegmentsEndingAtDestination.Count < 1 Then Exit Sub

                ' The root takes ownership of the list and the Shared reference is cleared. A
                ' later BuildChains therefore starts a new list and cannot change this result.
                rootGoodChains = SegmentsEndingAtDestination
                SegmentsEndingAtDestination = Nothing

                rootGoodChains.Sort(AddressOf _CompareChains)

                rootGoodChainsReverseDir = New List(Of DBRelChainSegment)
                rootGoodChainsReverseDir.AddRange(rootGoodChains)
                rootGoodChainsReverseDir.Sort(AddressOf _CompareChainsRev)

                rootGoodChainsBestDir = New List(Of DBRelChainSegment)
                rootGoodChainsBestDir.AddRange(rootGoodChains)
                ' GetBestWeight chooses per chain, so this list can mix forward and reverse
                ' readings.
                rootGoodChainsBestDir.Sort(AddressOf _CompareChainsBestDir)

            End Sub

        End Class

#End Region

#End Region

    End Class

End Namespace
