' Represents one row of the SQLite results table: a check result attached to a page through
' IDPage, with score, an Icone status code, flags and an Xtra text from which ChildLimit and
' AvailableDate are extracted. RealStatus turns the stored Icone, Disabled and Score into the
' effective EnuResultStatus. RealIcon, CalculateCounters, SQLSelectChildRItems and
' TPage.CalculateSummaries all rely on that value. The SQL region follows the same pattern as
' TPage: a reader constructor for loads and AddCommonParam shared by SQLInsert and SQLUpdate, with
' ID staying -1 until insert or load. SQLSelectChildRItems loads the result's items for its
' current Version, and CalculateCounters tallies items by icon code into Counters.
Imports System.Data.SQLite

Namespace PririRio
Public Class TResult


    Public Const DBTableName As String = "results"
    ''' <summary>
    ''' The numeric order matters to RealStatus. Ok and Ignored, at 100 and above, pass through
    ''' unchanged, while statuses below 100 other than Info can be overridden by Disabled or Score.
    ''' </summary>
    Public Enum EnuResultStatus
        Unknown = 0
        SkipCompletely = -1
        [Error] = 1
        Warning = 2
        Hint = 3
        Info = 4
        Ok = 100
        Ignored = 200
    End Enum

#Region "Base Members"

    ''' <summary>
    ''' Creates an unsaved result tied to a page. ID stays -1 until SQLInsert.
    ''' </summary>
    Public Sub New(idPage As Integer, serial As String)
        _IDPage = idPage
        _Serial = serial
    End Sub

    ''' <summary>
    ''' No column is checked for DBNull, so a NULL in any of them, Xtra included, makes the implicit
    ''' conversion throw. Counters starts as Nothing until CalculateCounters runs.
    ''' </summary>
    Public Sub New(objReader As SQLiteDataReader)
        _ID = objReader("ID")
        _IDPage = objReader("IDPage")
        _Serial = objReader("Serial")
        _Token = objReader("Token")
        _BranchAddress = objReader("BranchAddress")
        _Score = objReader("Score")
        Weight = objReader("Weight")
        _Difficulty = objReader("Difficulty")
        _Icone = objReader("Icone")
        _Hidden = objReader("Hidden")
        _Disabled = objReader("Disabled")
        _Title = objReader("Title")
        _Description = objReader("Description")
        _Version = objReader("Version")
        _Xtra = objReader("Xtra")
        _Counters = Nothing
    End Sub

    Public Flags As Integer

    ''' <summary>
    ''' -1 marks a result that has been neither inserted nor loaded. SQLUpdate and
    ''' SQLSelectChildRItems use this value as the row key.
    ''' </summary>
    Dim _ID As Integer = -1
    Public ReadOnly Property ID As Integer
        Get
            Return _ID
        End Get
    End Property

    Dim _IDPage As Integer
    Public ReadOnly Property IDPage As String
        Get
            Return _IDPage
        End Get
    End Property

    Dim _Serial As String
    Public ReadOnly Property Serial As String
        Get
            Return _Serial
        End Get
    End Property

    Dim _Token As String
    Public Property Token As String
        Get
            Return _Token
        End Get
        Set(value As String)
            _Token = value
        End Set
    End Property


    Dim _BranchAddress As String
    Public Property BranchAddress As String
        Get
            Return _BranchAddress
        End Get
        Set(value As String)
            _BranchAddress = value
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

    Dim _Weight As Integer
    Public Property Weight As Integer
        Get
            Return _Weight
        End Get
        Set(value As Integer)
            _Weight = value
        End Set
    End Property

    Dim _Difficulty As Integer
    Public Property Difficulty As Integer
        Get
            Return _Difficulty
        End Get
        Set(value As Integer)
            _Difficulty = value
        End Set
    End Property

    Dim _Icone As Integer
    Public Property Icone As Integer
        Get
            Return _Icone
        End Get
        Set(value As Integer)
            _Icone = value
        End Set
    End Property


    Dim _Hidden As Boolean
    Public Property Hidden As Boolean
        Get
            Return _Hidden
        End Get
        Set(value As Boolean)
            _Hidden = value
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

    Dim _Title As String
    Public Property Title As String
        Get
            Return _Title
        End Get
        Set(value As String)
            _Title = value
        End Set
    End Property

    Dim _Description As String
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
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

#End Region

#Region "Members with no SQL access"

    Public ReadOnly Property RealIcon As String
        Get
            ' Looks up the icon code by the numeric status as text; for example, Warning asks
            ' IconCode for "2".
            Return DBResults.IconCode(CInt(RealStatus).ToString())
        End Get
    End Property

    Public ReadOnly Property RealStatus As EnuResultStatus
        Get
            ' Icone is reinterpreted as a status. Icone 100, 200 or 4 returns unchanged, even when
            ' Disabled is set. Icone 2 with Score 50 and not disabled stays Warning. Icone 2 with
            ' Score 0 or 100 becomes Ok. Any other value below 100 becomes Ignored when Disabled,
            ' since that check comes before the score check. A negative Icone with Score 50
            ' becomes Unknown.
            Dim status As EnuResultStatus = CType(_Icone, EnuResultStatus)
            If status >= 100 OrElse status = EnuResultStatus.Info Then
                Return status
            Else
                If status < 0 Then status = EnuResultStatus.Unknown
                If _Disabled Then
                    status = EnuResultStatus.Ignored
                ElseIf _Score <= 0 Or _Score >= 100 Then
                    status = EnuResultStatus.Ok
                End If
                Return status
            End If
        End Get
    End Property

    ''' <summary>
    ''' Nothing until CalculateCounters runs. The reader constructor resets it.
    ''' </summary>
    Dim _Counters As DBResults.DBResCounters
    Public ReadOnly Property Counters As DBResults.DBResCounters
        Get
            Return _Counters
        End Get
    End Property

    ''' <summary>
    ''' Nombre de résultats filles
    ''' </summary>
    Public ReadOnly Property ChildLimit As Integer
        Get
            ' Takes the text StrExtractBetween returns for "CL:" and ";" in Xtra. Empty text
            ' yields 0; otherwise Integer.Parse is used, which throws on non-numeric text.
            Dim strText As String = zenleTro.DB.DBTools.StrExtractBetween(_Xtra, "CL:", ";")
            If String.IsNullOrEmpty(strText) Then
                Return 0
            Else
                Return Integer.Parse(strText)
            End If
        End Get
    End Property



    Dim _NonDisplayedItems As Integer
    Public Property NonDisplayedItems As Integer
        Get
            Return _NonDisplayedItems
        End Get
        Set(value As Integer)
            _NonDisplayedItems = value
        End Set
    End Property


    Public ReadOnly Property AvailableDate As Long
        Get
            ' Same extraction as ChildLimit with the "AD:" marker, parsed as Long.
            Dim strText As String = zenleTro.DB.DBTools.StrExtractBetween(_Xtra, "AD:", ";")
            If String.IsNullOrEmpty(strText) Then
                Return 0
            Else
                Return Long.Parse(strText)
            End If
        End Get
    End Property

#End Region

#Region "SQL"

    Private Sub AddCommonParam(sqlCommand As SQLiteCommand, Optional withForeignKeys As Boolean = True)
        If withForeignKeys Then
            sqlCommand.Parameters.AddWithValue("@IDPage", IDPage)
        End If
        sqlCommand.Parameters.AddWithValue("@Serial", Serial)
        sqlCommand.Parameters.AddWithValue("@Token", _Token)
        sqlCommand.Parameters.AddWithValue("@BranchAddress", _BranchAddress)
        sqlCommand.Parameters.AddWithValue("@Score", _Score)
        sqlCommand.Parameters.AddWithValue("@Weight", Weight)
        sqlCommand.Parameters.AddWithValue("@Difficulty", _Difficulty)
        sqlCommand.Parameters.AddWithValue("@Icone", Icone)
        sqlCommand.Parameters.AddWithValue("@Hidden", _Hidden)
        sqlCommand.Parameters.AddWithValue("@Disabled", _Disabled)
        sqlCommand.Parameters.AddWithValue("@Title", _Title)
        sqlCommand.Parameters.AddWithValue("@Description", _Description)
        sqlCommand.Parameters.AddWithValue("@Version", _Version)
        sqlCommand.Parameters.AddWithValue("@Xtra", _Xtra)
    End Sub

    Public Sub SQLInsert(sqlCommand As System.Data.SQLite.SQLiteCommand)
        ' Clearing removes parameters left on the shared command by an earlier call.
        sqlCommand.Parameters.Clear()
        AddCommonParam(sqlCommand)
        sqlCommand.CommandText = "INSERT INTO results (IDPage,Serial,Token,BranchAddress,Score,Weight,Difficulty,Icone,Hidden,Disabled,Title,Description,Version,Xtra) VALUES (@IDPage,@Serial,@Token,@BranchAddress,@Score,@Weight,@Difficulty,@Icone,@Hidden,@Disabled,@Title,@Description,@Version,@Xtra);SELECT last_insert_rowid();"
        ' The trailing SELECT returns last_insert_rowid(), which is narrowed implicitly into the
        ' Integer ID.
        _ID = sqlCommand.ExecuteScalar()
    End Sub


    ''' <summary>
    ''' Rewrites every common column on the row with this ID, so the result must already be loaded
    ''' or inserted.
    ''' </summary>
    Public Sub SQLUpdate(sqlCommand As System.Data.SQLite.SQLiteCommand)
        sqlCommand.Parameters.Clear()
        AddCommonParam(sqlCommand)
        sqlCommand.Parameters.AddWithValue("@ID", ID)
        sqlCommand.CommandText = "UPDATE results SET IDPage=@IDPage, Serial=@Serial, Token=@Token, BranchAddress=@BranchAddress, Score=@Score, Weight=@Weight,Difficulty=@Difficulty, Icone=@Icone, Hidden=@Hidden, Disabled=@Disabled, Title=@Title, Description=@Description, Version=@Version, Xtra=@Xtra WHERE ID=@ID;"
        sqlCommand.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Returns only the first row that matches the serial, or Nothing when none does.
    ''' </summary>
    Public Shared Function SQLSelectBySerial(sqlCommand As System.Data.SQLite.SQLiteCommand, serial As String) As TResult
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@Serial", serial)
        sqlCommand.CommandText = "SELECT * FROM results WHERE Serial=@Serial;"
        Dim objReader = sqlCommand.ExecuteReader()
        Dim oItem As TResult = Nothing
        If objReader.Read Then
            oItem = New TResult(objReader)
        End If
        objReader.Close()
        Return oItem
    End Function

    Public Shared Function SQLSelectByID(sqlCommand As System.Data.SQLite.SQLiteCommand, id As String) As TResult
        sqlCommand.Parameters.Clear()
        sqlCommand.Parameters.AddWithValue("@ID", id)
        sqlCommand.CommandText = "SELECT * FROM results WHERE ID=@ID;"
        Dim objReader = sqlCommand.ExecuteReader()
        Dim oItem As TResult = Nothing
        If objReader.Read Then
            oItem = New TResult(objReader)
        End If
        objReader.Close()
        Return oItem
    End Function

    ''' <summary>
    ''' commandText runs as given. With keepParams True, parameters the caller bound beforehand stay
    ''' in place, so the text can reference them.
    ''' </summary>
    Public Shared Function SQLSelectMultiple(sqlCommand As System.Data.SQLite.SQLiteCommand, commandText As String, Optional keepParams As Boolean = False) As List(Of TResult)
        If Not keepParams Then sqlCommand.Parameters.Clear()
        sqlCommand.CommandText = commandText
        If Not commandText.EndsWith(";") Then commandText += ";"
        Dim objReader = sqlCommand.ExecuteReader()
        Dim lst As New List(Of TResult)
        Dim oItem As TResult
        While objReader.Read
            oItem = New TResult(objReader)
            If oItem IsNot Nothing Then
                lst.Add(oItem)
            End If
        End While
        objReader.Close()
        Return lst
    End Function

    Public Function SQLSelectChildRItems(sqlCommand As System.Data.SQLite.SQLiteCommand, Optional extraFilterTResultItem As String = Nothing) As List(Of TResultItem)
        ' A result with Version below 1 returns Nothing instead of an empty list, so callers must
        ' check for both.
        If Version < 1 Then Return Nothing
        ' Reads only items of this result's current Version whose State is not 3. ID and Version
        ' are integers formatted straight into the text.
        Dim command As String = String.Format("SELECT * FROM {0} WHERE (IDResult={1} AND Version={2} AND {0}.State!=3)", "results_items", ID, Version)
        ' The filter is appended verbatim after AND, so it must be a complete SQL condition on
        ' results_items.
        If Not String.IsNullOrEmpty(extraFilterTResultItem) Then
            command = command & " AND " & extraFilterTResultItem
        End If
        command = command & " ORDER BY Serial ASC"
        Dim lst As List(Of TResultItem) = TResultItem.SQLSelectMultiple(sqlCommand, command, False)
        If lst Is Nothing OrElse lst.Count < 1 Then
            Return lst
        Else
            ' Same rule as TPage.CalculateSummaries: under an Info result, or one whose status is
            ' zero or below, every item except SkipCompletely gets State 0.
            If Me.RealStatus = TResult.EnuResultStatus.Info OrElse Me.RealStatus <= 0 Then
                For Each oRItem In lst
                    If oRItem.RealStatus <> TResultItem.EnuResultStatus.SkipCompletely Then oRItem.State = 0
                Next
            End If
            ' The caller receives whatever Sort_PutOkToEnd returns for this list.
            Return TResultItem.Sort_PutOkToEnd(lst)
        End If
    End Function

    ''' <summary>
    ''' Récupère un tableau des IDs de la branche de ce résultats. La dernière entrée du tableau correspond à l'ID de ce résultat
    ''' </summary>
    Public Function GetBranchIDs() As List(Of String)
        Dim lstRes As New List(Of String)
        If Not String.IsNullOrEmpty(BranchAddress) Then
            ' Each comma-separated part contributes the value LastInSplit returns for it with "-".
            ' Duplicates are dropped while first-seen order is kept. An empty BranchAddress gives
            ' an empty list.
            Dim split As String() = BranchAddress.Split(","c)
            For Each strSolitAdd In split
                Dim thisResID As String = zenleTro.DB.DBTools.LastInSplit(strSolitAdd, "-")
                If Not lstRes.Contains(thisResID) Then
                    lstRes.Add(thisResID)
                End If
            Next
        End If
        Return lstRes
    End Function

    ''' <summary>
    ''' Remplit la variable Counters pour additionner les items révisés
    ''' </summary>
    Public Sub CalculateCounters(allItems As List(Of TResultItem))
        ' Reset first so that a Nothing list leaves Counters as Nothing instead of stale totals.
        _Counters = Nothing
        If allItems IsNot Nothing Then
            _Counters = New DBResults.DBResCounters()
            Dim strIconeVal As String
            For Each oItem In allItems
                ' Items of other results are skipped, so a page's full item list can be passed in.
                If oItem.IDResult = Me.ID Then
                    strIconeVal = oItem.RealIcon
                    ' An item with an empty icon inherits this result's icon.
                    If strIconeVal = "" Then strIconeVal = Me.RealIcon
                    ' Icon codes other than the five listed are not counted.
                    Select Case strIconeVal
                        Case DBResults.IconCode("ok") : _Counters.check += 1
                        Case DBResults.IconCode("error") : _Counters.error += 1
                        Case DBResults.IconCode("improvement") : _Counters.warn += 1
                        Case DBResults.IconCode("info") : _Counters.info += 1
                        Case DBResults.IconCode("ignore") : _Counters.mask += 1
                    End Select
                End If
            Next
        End If
    End Sub

#End Region


End Class
End Namespace
