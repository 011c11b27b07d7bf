' Represents one row of the SQLite pages table: a page identified by Serial and Culture, with its
' score, status and a text field Xtra that is parsed as a JSON dictionary. Instances come either
' from the reader constructor, through SQLSelectBySerial or SQLSelectByID, or from the serial
' constructor before SQLInsert assigns the row ID. SQLUpdate and SQLUpdateStatus then target that
' ID. XtraDeserialized parses Xtra lazily and caches the result, and IsHomePage and
' CalculateSummaries both read from that cache. CalculateSummaries merges the Xtra entries, Score
' and the page's TResult and TResultItem lists into Summaries, writing State and Icone back onto
' those items and results as it goes.
Imports System.Data.SQLite

Namespace PririRio
Public Class TPage


    Public Const DBTableName As String = "pages"

    ''' <summary>
    ''' Loads each column by name from the current reader row, so the reader must expose all these
    ''' pages columns. Only Xtra may be NULL, and it becomes Nothing. A DBNull in any other column
    ''' makes the implicit conversion throw.
    ''' </summary>
    Public Sub New(objReader As SQLiteDataReader)
        _ID = objReader("ID")
        _Serial = objReader("Serial")
        _Culture = objReader("Culture")
        _Score = objReader("Score")
        _Disabled = objReader("Disabled")
        _Status = objReader("Status")
        _Version = objReader("Version")
        If TypeOf objReader("Xtra") Is DBNull Then _Xtra = Nothing Else _Xtra = objReader("Xtra")
    End Sub

    ''' <summary>
    ''' Creates a page that is not stored yet. ID stays -1 and Culture stays "DEFAULT" until they
    ''' are set or SQLInsert assigns the row ID.
    ''' </summary>
    Public Sub New(serial As String)
        _Serial = serial
    End Sub

    ''' <summary>
    ''' Values of the Status column: 0 once the page is analysed, PreliminaryCheck (1) while it waits
    ''' for its analysis (see DBResults.IsPageQueuedForAnalysis).
    ''' </summary>
    Enum enuStatus
        PreliminaryCheck = 1
    End Enum

    Dim _Summaries As Dictionary(Of String, Object)
    ''' <summary>
    ''' Key/Value stockage; peu être utilisé et envoyer à la vue
    ''' </summary>
    Public ReadOnly Property Summaries As Dictionary(Of String, Object)
        Get
            ' Created on first access so callers can write keys without checking for Nothing.
            ' CalculateSummaries clears and refills it on each run.
            If _Summaries Is Nothing Then
                _Summaries = New Dictionary(Of String, Object)
            End If
            Return _Summaries
        End Get
    End Property

    ''' <summary>
    ''' -1 marks a page that has been neither inserted nor loaded. Only SQLInsert and the reader
    ''' constructor change it.
    ''' </summary>
    Dim _ID As Integer = -1
    Public ReadOnly Property ID As Integer
        Get
            Return _ID
        End Get
    End Property

    Dim _Serial As String
    Public ReadOnly Property Serial As String
        Get
            Return _Serial
        End Get
    End Property

    ''' <summary>
    ''' Default culture for pages built with the serial constructor. Loaded pages take the stored
    ''' value instead.
    ''' </summary>
    Dim _Culture As String = "DEFAULT"
    Public Property Culture As String
        Get
            Return _Culture
        End Get
        Set(value As String)
            _Culture = value
        End Set
    End Property

    Dim _Score As Integer
    Public Property Score As Integer
        Get
            Return _Score
        End Get
        Set(value As Integer)
            _Score = value
        End Set
    End Property

    Dim _Disabled As Boolean
    Public Property Disabled As Boolean
        Get
            Return _Disabled
        End Get
        Set(value As Boolean)
            _Disabled = value
        End Set
    End Property

    Dim _Status As Integer
    Public Property Status As Integer
        Get
            Return _Status
        End Get
        Set(value As Integer)
            _Status = value
        End Set
    End Property

    Dim _Version As Integer
    Public Property Version As Integer
        Get
            Return _Version
        End Get
        Set(value As Integer)
            _Version = value
        End Set
    End Property

    Dim _Xtra As String
    Public Property Xtra As String
        Get
            Return _Xtra
        End Get
        Set(value As String)
            _Xtra = value
        End Set
    End Property

    ''' <summary>
    ''' Cache of the parsed Xtra, paired with the exact string it was parsed from, so repeated reads
    ''' skip deserialization until Xtra changes.
    ''' </summary>
    Dim _XtraDeserialized As Dictionary(Of String, String)
    Dim _Xtra_LastDeserialized As String
    Public ReadOnly Property XtraDeserialized As Dictionary(Of String, String)
        Get
            ' An empty or Nothing Xtra yields an empty dictionary, reusing and clearing the cached
            ' instance instead of allocating a new one.
            If String.IsNullOrEmpty(_Xtra) Then
                If _XtraDeserialized Is Nothing Then
                    _XtraDeserialized = New Dictionary(Of String, String)
                Else
                    _XtraDeserialized.Clear()
                End If
            ElseIf (Not String.Equals(_Xtra, _Xtra_LastDeserialized)) OrElse _XtraDeserialized Is Nothing Then
                _XtraDeserialized = zenleTro.WebElement.Utils.JsonDeSerializer(_Xtra, GetType(Dictionary(Of String, String)))
                _Xtra_LastDeserialized = _Xtra
            End If
            Return _XtraDeserialized
        End Get
    End Property


#Region "SQL Functions"

    ''' <summary>
    ''' Binds every column except ID. SQLInsert and SQLUpdate both depend on it, so a new column
    ''' must be added here and in both SQL texts.
    ''' </summary>
    Private Sub AddCommonParam(sqlCommand As SQLiteCommand)
        sqlCommand.Parameters.AddWithValue("@Serial", Serial)
        sqlCommand.Parameters.AddWithValue("@Culture", Culture)
        sqlCommand.Parameters.AddWithValue("@Score", Score)
        sqlCommand.Parameters.AddWithValue("@Disabled", Disabled)
        sqlCommand.Parameters.AddWithValue("@Status", Status)
        sqlCommand.Parameters.AddWithValue("@Version", Version)
        sqlCommand.Parameters.AddWithValue("@Xtra", Xtra)
    End Sub

    Public Sub SQLInsert(sqlCommand As System.Data.SQLite.SQLiteCommand)
        ' Clearing first matters because the same command object is reused across calls; stale
        ' parameters from an earlier statement would otherwise stay bound.
        sqlCommand.Parameters.Clear()
        AddCommonParam(sqlCommand)
        sqlCommand.CommandText = "INSERT INTO pages (Serial,Culture,Score,Disabled,Status,Version,Xtra) VALUES (@Serial,@Culture,@Score,@Disabled,@Status,@Version,@Xtra);SELECT last_insert_rowid();"
        ' The batch ends with SELECT last_insert_rowid(), which ExecuteScalar returns as a Long.
        ' It is narrowed implicitly into the Integer ID, so this object now refers to the new row.
        _ID = sqlCommand.ExecuteScalar()
    End Sub

    ''' <summary>
    ''' Writes all common columns back to the row with this ID, so it is only meaningful after the
    ''' page has been loaded or inserted.
    ''' </summary>
    Public Sub SQLUpdate(sqlCommand As System.Data.SQLite.SQLiteCommand)
        sqlCommand.Parameters.Clear()
        AddCommonParam(sqlCommand)
        sqlCommand.Parameters.AddWithValue("@ID", ID)
        sqlCommand.CommandText = "UPDATE pages SET Serial=@Serial, Culture=@Culture, Score=@Score, Disabled=@Disabled, Status=@Status, Version=@Version, Xtra=@Xtra WHERE ID=@ID;"
        sqlCommand.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Changes only the Status column in the database and leaves the in-memory Status property
    ''' untouched.
    ''' </summary>
    Public Sub SQLUpdateStatus(sqlCommand As System.Data.SQLite.SQLiteCommand, status As Integer)
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@ID", ID)
        sqlCommand.Parameters.AddWithValue("@Status", status)
        sqlCommand.CommandText = "UPDATE pages SET Status=@Status WHERE ID=@ID;"
        sqlCommand.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Reads PagePath from Xtra, strips every slash, then checks the prefix case-sensitively. For
    ''' example, "/index.html" becomes "index.html" and returns True, while "/blog/index.html"
    ''' becomes "blogindex.html" and returns False. A missing or empty PagePath returns False.
    ''' </summary>
    Public Function IsHomePage() As Boolean
        Dim PagePath As String = ""
        If Me.XtraDeserialized.TryGetValue("PagePath", PagePath) Then
            Return (Not String.IsNullOrEmpty(PagePath) AndAlso PagePath.Replace("/", "").StartsWith("index."))
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Met à jour les resumés (Summaries) en fonction de la liste des résultats filles d'une page
    ''' </summary>
    ''' <param name="tResults"></param>
    ''' <param name="tResultItems"></param>
    Public Sub CalculateSummaries(tResults As List(Of TResult), tResultItems As List(Of TResultItem))
        'Reset all calculated values
        Me.Summaries.Clear()

        ' Every Xtra key is copied first, so the fixed keys written later, such as Score or the
        ' counters, overwrite any Xtra entry with the same name.
        If Not String.IsNullOrEmpty(Xtra) Then
            For Each keyVal In XtraDeserialized
                Me.Summaries(keyVal.Key) = keyVal.Value
            Next
            ' The raw Time value copied above is replaced by the default string form of the date
            ' that TimestampToDate returns for it.
            If XtraDeserialized.ContainsKey("Time") Then
                Dim timeAsDate As Date = zenleTro.Tools.Various.TimestampToDate(XtraDeserialized("Time"))
                Me.Summaries("Time") = timeAsDate.ToString
            End If
        End If

        Me.Summaries("Score") = Score

        ' With no results, no items or an empty item list, Summaries holds only the Xtra entries
        ' and Score. The counter keys stay absent after the Clear.
        If Not (tResults Is Nothing OrElse tResultItems Is Nothing OrElse tResultItems.Count < 1) Then
            ' Four maps keyed by result ID: the results themselves and, per result, the counts of
            ' counted items, Ok items and Ignored items. A result whose RealStatus is
            ' SkipCompletely gets no entry.
            Dim allResultsAvailable As New Dictionary(Of Integer, TResult)
            Dim allItemsInResultsAvailable As New Dictionary(Of Integer, Integer)
            Dim allItemsInResultsOk As New Dictionary(Of Integer, Integer)
            Dim allItemsInResultsIgnore As New Dictionary(Of Integer, Integer)
            For Each oRes In tResults
                If oRes.RealStatus <> TResult.EnuResultStatus.SkipCompletely Then
                    allItemsInResultsAvailable(oRes.ID) = 0
                    allItemsInResultsOk(oRes.ID) = 0
                    allItemsInResultsIgnore(oRes.ID) = 0
                    allResultsAvailable(oRes.ID) = oRes
                End If
            Next

            Dim allItems As Integer = 0 'Nombre total d'items correspondant à des règles non ignorées
            Dim allItemsOk As Integer = 0 'Nombre total d'items Ok
            Dim allItemsIng As Integer = 0 'Nombre total d'itens Ignorés
            For Each oRItem In tResultItems
                Dim strIconResItem As TResultItem.EnuResultStatus = oRItem.RealStatus
                If strIconResItem <> TResultItem.EnuResultStatus.SkipCompletely Then
                    Dim intIDResult As Integer = oRItem.IDResult
                    ' An item whose parent result has no entry in the maps gets State -1 and
                    ' enters no counter.
                    If Not allItemsInResultsAvailable.ContainsKey(intIDResult) Then
                        oRItem.State = -1
                    Else
                        ' Items under an Info result, or under a result whose status is zero or
                        ' below, get State 0 and stay out of every counter. Items under any other
                        ' result are counted, and an Ignored parent forces the item to count as
                        ' Ignored whatever its own status.
                        Select Case allResultsAvailable(intIDResult).RealStatus
                            Case TResult.EnuResultStatus.Info, Is <= 0
                                oRItem.State = 0
                            Case Else
                                If CType(allResultsAvailable(intIDResult).RealStatus, TResult.EnuResultStatus) = TResult.EnuResultStatus.Ignored Then strIconResItem = TResultItem.EnuResultStatus.Ignored
                                allItemsInResultsAvailable(intIDResult) += 1
                                allItems += 1
                                Select Case strIconResItem
                                    Case TResultItem.EnuResultStatus.Ok
                                        allItemsInResultsOk(intIDResult) += 1
                                        allItemsOk += 1
                                    Case TResultItem.EnuResultStatus.Ignored
                                        allItemsInResultsIgnore(intIDResult) += 1
                                        allItemsIng += 1
                                End Select
                        End Select
                    End If
                End If
            Next

            Dim countResultsNoError As Integer = 0
            Dim countResultsWithError As Integer = 0
            Dim countResultsWithWarning As Integer = 0
            Dim countResultsOk As Integer = 0
            Dim countResultsIgnored As Integer = 0
            Dim countItemsInResultsWithError As Integer = 0
            Dim countItemsInResultsWithWarning As Integer = 0

            ' Second pass: each result is classified from its counted items. A result with no
            ' counted items is skipped entirely.
            For Each oResult In tResults
                If allItemsInResultsAvailable(oResult.ID) > 0 Then 'Attention : compte aussi les sous-résultats qui en temps normal sont cachés; nécessaire pour savoir si tous les résultats son totalement OK
                    countResultsNoError += 1
                    ' Items that are neither Ok nor Ignored. Example: a Warning result with three
                    ' counted items, one Ok and one Ignored, gives 3 - 1 - 1 = 1, so it counts as
                    ' a result with warning and adds 1 to ImprovementItems.
                    Dim allItemsInResultsNotOk As Integer = allItemsInResultsAvailable(oResult.ID) - allItemsInResultsIgnore(oResult.ID) - allItemsInResultsOk(oResult.ID)
                    Select Case oResult.RealStatus
                        Case TResult.EnuResultStatus.SkipCompletely
                            Continue For
                        Case TResult.EnuResultStatus.Error
                            ' An Error result whose counted items are all Ok or Ignored is
                            ' promoted: its Icone becomes 100, the Ok value, and it counts as an
                            ' Ok result instead of an error.
                            If allItemsInResultsNotOk = 0 AndAlso oResult.RealStatus <> TResult.EnuResultStatus.Ignored Then
                                'Result OK
                                oResult.Icone = 100
                                countResultsOk += 1
                            Else
                                'Result Has Error
                                countResultsWithError += 1
                                countItemsInResultsWithError += allItemsInResultsNotOk
                            End If
                        Case TResult.EnuResultStatus.Warning, TResult.EnuResultStatus.Hint
                            ' Same promotion rule for Warning and Hint results. Otherwise their
                            ' remaining items feed the improvement totals.
                            If allItemsInResultsNotOk = 0 AndAlso oResult.RealStatus <> TResult.EnuResultStatus.Ignored Then
                                'Result OK
                                oResult.Icone = 100
                                countResultsOk += 1
                            Else
                                'Result Has Warning
                                countResultsWithWarning += 1
                                countItemsInResultsWithWarning += allItemsInResultsNotOk
                            End If
                        Case TResult.EnuResultStatus.Ignored
                            countResultsIgnored += 1
                        Case TResult.EnuResultStatus.Ok
                            countResultsOk += 1
                            ' For an Ok result, items not marked Ok or Ignored are still added to
                            ' the Ok item total.
                            allItemsOk += allItemsInResultsNotOk
                        Case TResult.EnuResultStatus.Unknown
                            ' Unknown and unlisted statuses undo the increment made on entry, so
                            ' AllResults counts only classified results. Info keeps its increment.
                            countResultsNoError -= 1
                        Case TResult.EnuResultStatus.Info
                        Case Else
                            countResultsNoError -= 1
                    End Select

                    ' The totals are rewritten after each counted result, so they end with the
                    ' final values. They are written only when at least one result had counted
                    ' items.
                    Me.Summaries("AllResults") = countResultsNoError
                    Me.Summaries("OkResults") = countResultsOk
                    Me.Summaries("Improvements") = countResultsWithWarning
                    Me.Summaries("Errors") = countResultsWithError
                    Me.Summaries("IgnoredResults") = countResultsIgnored

                    Me.Summaries("AllItems") = allItems
                    Me.Summaries("OkItems") = allItemsOk
                    Me.Summaries("ImprovementItems") = countItemsInResultsWithWarning
                    Me.Summaries("ErrorItems") = countItemsInResultsWithError
                    Me.Summaries("IgnoredItems") = allItemsIng
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Returns every row for the serial, or only the one matching culture when culture is given.
    ''' Returns an empty list when nothing matches. The reader is closed before returning so the
    ''' command can be reused.
    ''' </summary>
    Public Shared Function SQLSelectBySerial(sqlCommand As System.Data.SQLite.SQLiteCommand, serial As String, Optional culture As String = Nothing) As List(Of TPage)
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@Serial", serial)
        If String.IsNullOrEmpty(culture) Then
            sqlCommand.CommandText = "SELECT * FROM pages WHERE Serial=@Serial;"
        Else
            sqlCommand.Parameters.AddWithValue("@Culture", culture)
            sqlCommand.CommandText = "SELECT * FROM pages WHERE Serial=@Serial AND Culture=@Culture;"
        End If
        Dim objReader = sqlCommand.ExecuteReader()
        Dim lst As New List(Of TPage)
        While objReader.Read
            lst.Add(New TPage(objReader))
        End While
        objReader.Close()
        Return lst
    End Function

    ''' <summary>
    ''' True when the serial's row with Culture 'ALL' currently has the given status. ExecuteScalar
    ''' yields Nothing when no row matches.
    ''' </summary>
    Public Shared Function SQLIfHasStatus(sqlCommand As System.Data.SQLite.SQLiteCommand, serial As String, status As Integer) As Boolean
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@Serial", serial)
        sqlCommand.Parameters.AddWithValue("@Status", status)
        sqlCommand.CommandText = "SELECT Status FROM pages WHERE Serial=@Serial AND Culture='ALL' AND Status=@Status;"
        Dim obj = sqlCommand.ExecuteScalar()
        Return obj IsNot Nothing
    End Function

    Public Shared Sub SQLSetStatusForAllPages(sqlCommand As System.Data.SQLite.SQLiteCommand, status As Integer)
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@Status", status)
        ' There is no WHERE clause, so every row of the pages table receives the status.
        sqlCommand.CommandText = "UPDATE pages SET Status=@Status;"
        sqlCommand.ExecuteNonQuery()
    End Sub

    Public Shared Sub SQLUpdateStatusBySerial(sqlCommand As System.Data.SQLite.SQLiteCommand, serial As String, status As Integer)
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@Serial", serial)
        sqlCommand.Parameters.AddWithValue("@Status", status)
        ' Updates every culture row that shares the serial, not just one page object.
        sqlCommand.CommandText = "UPDATE pages SET Status=@Status WHERE Serial=@Serial;"
        sqlCommand.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Returns Nothing when no row has the ID. The id string is bound as a parameter.
    ''' </summary>
    Public Shared Function SQLSelectByID(sqlCommand As System.Data.SQLite.SQLiteCommand, id As String) As TPage
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@ID", id)
        sqlCommand.CommandText = "SELECT * FROM pages WHERE ID=@ID;"
        Dim objReader = sqlCommand.ExecuteReader()
        Dim oItem As TPage = Nothing
        If objReader.Read Then
            oItem = New TPage(objReader)
        End If
        objReader.Close()
        Return oItem
    End Function
#End Region

End Class
End Namespace
