' Manages the SQLite database of page analysis results. It opens one connection and one shared
' command under a local root, and creates or upgrades the schema from a text script. Database
' errors are recorded in a marker file so the next open can delete the file and rebuild it. Pages,
' results and result items are read and written through their own SQL methods on the shared
' command, with exceptions routed to OnSQLiteError. OpenConn must run before any query, and
' CreateOrUpdate after it, because every query uses the command OpenConn creates. Loaded results
' become dictionaries for JSON: per-branch counters summed up a static branch table, a nested tree
' with sort arrays, and item lists trimmed by each result's child limit.
Imports System.Collections.Generic
Imports System.Data.SQLite
Imports System.IO
Imports System.Text.RegularExpressions
Imports zenleTro.Modules.ModMsgBox
Imports zenleTro.PririRioAnalysis

#Region "Internal - PririRio - Results DB"
Namespace PririRio
''' <summary>
''' One instance serves one local root. Every query method reuses _SqlCommand, so its CommandText
''' and Parameters are overwritten by each call and must not be relied on between calls.
''' </summary>
Public Class DBResults
    Implements IDisposable

    ''' <summary>
    ''' Schema version this code expects. It is compared with the value in the version table, and it
    ''' replaces __STRUCTURE_VERSION__ in the update script.
    ''' </summary>
    Private Const Version As Integer = 5

#Region "Definitions"
    ''' <summary>
    ''' Relative to the local root. It is combined with the root in UpdatePath, OpenConn and the
    ''' error marker path; the marker name is this path with .error appended.
    ''' </summary>
    Public Const DBPath As String = "Common/GL/Results.db"
    ''' <summary>
    ''' Text script read by CreateOrUpdate. Queries sit between #STARTQ and #ENDQ lines, and lines
    ''' starting with ## are skipped.
    ''' </summary>
    Private Const DBUpdatePath As String = "Common/GL/Results.update"
#End Region

#Region "Local Variables"
    Private _SqlConn As SQLiteConnection
    Private _SqlCommand As SQLiteCommand
    ''' <summary>
    ''' Transactions begun by TransactionBegin, keyed by an id the caller chooses. Each OpenConn
    ''' replaces it with an empty dictionary, so ids tracked on an earlier connection are forgotten.
    ''' </summary>
    Private _Transactions As Dictionary(Of String, SQLiteTransaction)

    Private _LocalRootPath As String
    ''' <summary>
    ''' True when the database file was absent at UpdatePath time. It forces CreateOrUpdate to run
    ''' the script whatever the version check says, and CreateOrUpdate clears it afterwards.
    ''' </summary>
    Private _NewDB As Boolean
    Private _FullDBPath As String
    Private _FullDBUpdatePath As String
    ''' <summary>
    ''' Set to True by OnSQLiteError, and by OpenConn when a flagged database could not be deleted.
    ''' Within this class it only ever becomes True.
    ''' </summary>
    Private _DBErrorSignalled As Boolean
#End Region

#Region "Icons codes"
    ''' <summary>
    ''' Shared lookup from icon names and from status numbers (as text) to icon codes. It is filled
    ''' lazily by DeclareIconCodes.
    ''' </summary>
    Private Shared _BranchIcons As Dictionary(Of String, String)

    ''' <summary>
    ''' Runs its fill only once per process. Status keys reuse the name codes, and Warning and Hint
    ''' both map to the improvement code.
    ''' </summary>
    Private Shared Sub DeclareIconCodes()
        If (_BranchIcons Is Nothing) Then
            _BranchIcons = New Dictionary(Of String, String)
            _BranchIcons("ok") = "1"
            _BranchIcons("error") = "2"
            _BranchIcons("improvement") = "3"
            _BranchIcons("info") = "4"
            _BranchIcons("ignore") = "5"
            _BranchIcons(CInt(TResult.EnuResultStatus.Ok).ToString()) = _BranchIcons("ok")
            _BranchIcons(CInt(TResult.EnuResultStatus.Error).ToString()) = _BranchIcons("error")
            _BranchIcons(CInt(TResult.EnuResultStatus.Warning).ToString()) = _BranchIcons("improvement")
            _BranchIcons(CInt(TResult.EnuResultStatus.Hint).ToString()) = _BranchIcons("improvement")
            _BranchIcons(CInt(TResult.EnuResultStatus.Info).ToString()) = _BranchIcons("info")
            _BranchIcons(CInt(TResult.EnuResultStatus.Ignored).ToString()) = _BranchIcons("ignore")
        End If
    End Sub
    ''' <summary>
    ''' Gives an empty string for an empty or unknown key. For example, IconCode("ignore") gives
    ''' "5", and so does the Ignored status's integer written as text.
    ''' </summary>
    Friend Shared Function IconCode(iconName As String) As String
        DeclareIconCodes()
        If (String.IsNullOrEmpty(iconName)) Then Return ""
        If (Not _BranchIcons.ContainsKey(iconName)) Then Return ""
        Return _BranchIcons(iconName)
    End Function

#End Region

    '----------------------
    ' INIT/Destroy
    '----------------------
#Region "Init/Destroy"
    ''' <summary>
    ''' Only computes paths and the new-database flag; no connection is opened until OpenConn.
    ''' </summary>
    Sub New(localRootPath As String)
        UpdatePath(localRootPath)
        DeclareIconCodes()
    End Sub
    ''' <summary>
    ''' _NewDB is only ever set to True here. After a root whose file is missing, switching to a
    ''' root whose file exists keeps it True until CreateOrUpdate runs.
    ''' </summary>
    Sub UpdatePath(localRootPath As String)
        _LocalRootPath = localRootPath
        _FullDBPath = Path.Combine(localRootPath, DBPath)
        _FullDBUpdatePath = Path.Combine(localRootPath, DBUpdatePath)
        If Not File.Exists(_FullDBPath) Then _NewDB = True
    End Sub
    ''' <summary>
    ''' Closes the connection before disposing it. Clearing the fields makes any later query fail on
    ''' a null command.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseConn()
        If _SqlConn IsNot Nothing Then _SqlConn.Dispose()
        If _SqlCommand IsNot Nothing Then _SqlCommand.Dispose()
        _SqlConn = Nothing
        _SqlCommand = Nothing
        _Transactions = Nothing

        _LocalRootPath = Nothing
        _NewDB = Nothing
        _FullDBPath = Nothing
        _FullDBUpdatePath = Nothing
    End Sub
#End Region

    '----------------------
    ' SQL Database - Connection, Schema versions, Updates
    '----------------------

#Region "SQL Connection"

    '-- Connection
    Sub OpenConn(Optional onlyIfClosed As Boolean = False, Optional resetOnLastError As Boolean = False)
        ' With onlyIfClosed set and a connection already open, nothing changes. Otherwise any
        ' existing connection is closed and replaced.
        If onlyIfClosed AndAlso IsConnOpen() Then Return
        ' The error marker is consulted only when no connection is open, so a live connection is
        ' never cut to delete its file. A True result means the damaged file is still present.
        If resetOnLastError AndAlso Not IsConnOpen() Then
            If IsDBErrorSignalled_NeedRecreateDB(True) Then
                _DBErrorSignalled = True 'Prevent to delete multiple times the DB
            End If
        End If
        ' Closing first lets a second call replace the connection without leaving the old one
        ' open.
        CloseConn()

        ' Open Conn
        Dim dbFilePath As String = Path.Combine(_LocalRootPath, DBResults.DBPath)
        ' FailIfMissing False lets SQLite create an empty file when the database is absent, and
        ' CreateOrUpdate then builds the schema in it.
        Dim SqlConnBuild As New SQLiteConnectionStringBuilder()
        SqlConnBuild.FailIfMissing = False
        SqlConnBuild.DataSource = dbFilePath
        SqlConnBuild.Version = 3
        _SqlConn = New SQLiteConnection(SqlConnBuild.ConnectionString)
        Try
            _SqlConn.Open()  ' Empty file is created at this level when missing
        Catch ex As Exception
            ' The rethrown exception adds the file path and stack trace to the message, but
            ' carries only the original inner exception, not the original exception itself.
            Throw New Exception(ex.Message & "  Path: " & dbFilePath & "    StackTrace: " & ex.StackTrace, ex.InnerException)
        End Try
        ' This single command is the one every query method shares.
        _SqlCommand = _SqlConn.CreateCommand()

        ' Init transactions
        _Transactions = New Dictionary(Of String, SQLiteTransaction)
    End Sub
    ''' <summary>
    ''' Returns Nothing before OpenConn has run, for an empty id, on timeout, or when beginning
    ''' fails. A failure to begin also raises the error marker.
    ''' </summary>
    Public Function TransactionBegin(Optional id As String = "Current", Optional waitCloseOtherTransactions_ms As Integer = 0) As SQLiteTransaction
        If _Transactions Is Nothing OrElse String.IsNullOrEmpty(id) Then Return Nothing
        ' Any transaction already held under the same id is committed first, so reusing an id
        ' never leaves an open transaction without a tracked owner.
        TransactionCommit(id)

        ' Wait previous transactions closing
        If waitCloseOtherTransactions_ms > 0 Then
            Dim beginWait As DateTime = DateTime.Now
            ' Polls every 50 ms until no tracked transactions remain. With
            ' waitCloseOtherTransactions_ms set to 200, the method gives up and returns Nothing
            ' after about four or five polls.
            Do While _Transactions.Count > 0
                If (DateTime.Now - beginWait).TotalMilliseconds > waitCloseOtherTransactions_ms Then
                    Return Nothing
                End If
                Threading.Thread.Sleep(50)
            Loop
        End If

        ' Begin
        Try
            ' Begun on the shared command's connection and stored under the id, so
            ' TransactionCommit with the same id can find it.
            Dim start As SQLiteTransaction = _SqlCommand.Connection.BeginTransaction()
            _Transactions(id) = start
            Return start
        Catch ex As Exception
            OnSQLiteError(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' An unknown id is ignored. A commit failure propagates to the caller and leaves the entry in
    ''' place.
    ''' </summary>
    Public Sub TransactionCommit(Optional id As String = "Current")
        If _Transactions Is Nothing OrElse String.IsNullOrEmpty(id) Then Return
        Dim trans As SQLiteTransaction = Nothing
        If _Transactions.TryGetValue(id, trans) Then
            ' A Nothing entry is returned on without removal, so that id stays counted by the wait
            ' loop in TransactionBegin.
            If trans Is Nothing Then Return
            trans.Commit()
            _Transactions.Remove(id)
        End If
    End Sub

    'Closing
    Sub CloseConn()
        ' The connection object is kept after closing, so IsConnOpen can report the state and
        ' OpenConn can replace it.
        If _SqlConn Is Nothing Then Return
        _SqlConn.Close()
    End Sub

    Function IsConnOpen()
        If _SqlConn Is Nothing Then Return False
        ' A state of 0 is ConnectionState.Closed, so any other state counts as open.
        Return (0 <> _SqlConn.State)
    End Function

    ''' <summary>
    ''' Exposes the shared command; whatever a caller leaves in it is overwritten by the next query
    ''' here.
    ''' </summary>
    Function GetSqlCommand() As SQLiteCommand
        Return _SqlCommand
    End Function

#End Region

#Region "SQL Database Errors - Used to rebuild if error"

    'Error - SQLite error, inused if DB attempts to open a corrupted file.
    Private Function DBErrorSignalFilePath() As String
        ' For a root R this gives R/Common/GL/Results.db.error, a marker file kept next to the
        ' database.
        Return Path.Combine(_LocalRootPath, DBPath) & ".error"
    End Function
    Public ReadOnly Property DBErrorSignalled As Boolean
        Get
            Return _DBErrorSignalled
        End Get
    End Property
    ''' <summary>
    ''' Both the flag and the marker file are set. The file persists across runs, so a later
    ''' OpenConn with resetOnLastError deletes the database. Failures while writing the marker are
    ''' swallowed so error handling never throws.
    ''' </summary>
    Public Sub OnSQLiteError(ex As Exception)
        Try
            _DBErrorSignalled = True
            Dim errorPath As String = DBErrorSignalFilePath()
            If Not File.Exists(errorPath) Then
                File.CreateText(errorPath).Dispose()
            End If
        Catch ex2 As Exception
        End Try
    End Sub
    ''' <summary>
    ''' True means the database is flagged as damaged and still in place: either deletion was not
    ''' requested, or it failed, in which case a message is shown and the marker kept for the next
    ''' try. After a successful deletion the marker and Common\PririRio.cfg are removed and False
    ''' is returned. Any exception also gives False.
    ''' </summary>
    Public Function IsDBErrorSignalled_NeedRecreateDB(Optional deleteDBIfError As Boolean = False) As Boolean
        Try
            Dim errorPath As String = DBErrorSignalFilePath()
            If File.Exists(errorPath) Then
                If deleteDBIfError Then
                    Dim dbFilePath As String = Path.Combine(_LocalRootPath, DBPath)
                    Dim configPath As String = Path.Combine(_LocalRootPath, "Common\PririRio.cfg")
                    ' When the database file is already gone, the code goes straight to removing
                    ' the marker and the config.
                    If File.Exists(dbFilePath) Then
                        If OEIO.File.Delete(dbFilePath, False, False) <> OESuccess.Yes Then
                            OEMsgBox(My.Resources.Text.MsgBox._0349, MsgBoxType.Critique, "PririRio")
                            Return True
                        End If
                    End If
                    OEIO.File.Delete(errorPath, False, False)
                    If File.Exists(configPath) Then
                        File.Delete(configPath)
                    End If
                    Return False
                Else
                    Return True
                End If
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function

#End Region

#Region "SQL Database Updates"

    '-- DB Version
    Function GetDBSchemaVersion() As Integer
        ' Reads every row of the version table and keeps the last one. Any failure, such as a
        ' missing table in a new file, yields 0, which never equals Version.
        Try
            Dim res As Integer = 0
            _SqlCommand.CommandText = "SELECT version FROM version;"
            Dim reader As SQLiteDataReader = _SqlCommand.ExecuteReader()
            While reader.Read()
                res = CInt(reader("version"))
            End While
            reader.Close()
            Return res
        Catch ex As Exception : End Try
        Return 0
    End Function

    Private Function IsLastVersion() As Boolean
        ' True only when the stored schema version equals the Version constant, currently 5.
        Return (DBResults.Version = GetDBSchemaVersion())
    End Function

    ''' <summary>
    ''' Applies the whole script when the database is new or its version differs. Text outside
    ''' #STARTQ and #ENDQ blocks is ignored, and a block with no closing #ENDQ is never executed.
    ''' </summary>
    Friend Sub CreateOrUpdate()
        If (_NewDB OrElse Not IsLastVersion()) Then
            ' A new or outdated database with no script is an error the caller must handle;
            ' nothing is created in that case.
            If Not File.Exists(_FullDBUpdatePath) Then Throw New Exception("FullSQLPath the file does not exist.")
            Dim inQuery As Boolean
            Dim currQuery As String = String.Empty
            For Each Line As String In File.ReadAllLines(_FullDBUpdatePath)
                ' ## comment lines are skipped even inside a query block.
                If Line.StartsWith("##") Then Continue For
                If Line.StartsWith("#STARTQ") Then
                    inQuery = True
                    currQuery = String.Empty
                ElseIf inQuery Then
                    If Line.StartsWith("#ENDQ") Then
                        inQuery = False
                        If Not String.IsNullOrEmpty(currQuery) Then
                            ' Whitespace runs collapse to one space. For example, "CREATE TABLE t
                            ' (a INT," followed by "   b INT);" becomes "CREATE TABLE t (a INT, b
                            ' INT);".
                            currQuery = Regex.Replace(currQuery, "\s+", " ")
                            ' The script can then store the current schema version, which
                            ' GetDBSchemaVersion reads back on the next start.
                            currQuery = currQuery.Replace("__STRUCTURE_VERSION__", Version)
                            _SqlCommand.CommandText = currQuery
                            ' Each query runs as soon as its #ENDQ is read, so a failure stops the
                            ' script part way, with earlier queries already applied.
                            _SqlCommand.ExecuteNonQuery()
                        End If
                    Else
                        ' Lines are joined with nothing between them, so each line must carry its
                        ' own spacing to keep words apart.
                        currQuery &= Line
                    End If
                End If
            Next
            ' Cleared only after every block has run, so a failed script leaves the database still
            ' marked new.
            _NewDB = False
        End If
    End Sub
#End Region

    '----------------------
    ' Buisness Objects - TPage & TResult & TResultItem : ADD/UPDATE/FIND
    '----------------------
#Region "Add/Update/Find"

    'TPage
#Region "TPage"
    ''' <summary>
    ''' The same object is returned whether or not the insert worked; a failure shows only through
    ''' the error flag and the marker file.
    ''' </summary>
    Public Function TPageAdd(tPage As TPage) As TPage
        'DB_PARAMETERS
        Try
            tPage.SQLInsert(_SqlCommand)
        Catch ex As Exception
            OnSQLiteError(ex)
        End Try
        Return tPage
    End Function
    ''' <summary>
    ''' As with TPageAdd, a failed update still returns the object passed in.
    ''' </summary>
    Public Function TPageUpdate(tPage As TPage) As TPage
        'DB_PARAMETERS
        Try
            tPage.SQLUpdate(_SqlCommand)
        Catch ex As Exception
            OnSQLiteError(ex)
        End Try
        Return tPage
    End Function

    ''' <summary>
    ''' Returns Nothing on an exception, which also raises the error marker.
    ''' </summary>
    Function TPageFindByID(id As String) As TPage
        Try
            Return TPage.SQLSelectByID(_SqlCommand, id)
        Catch ex As Exception
            OnSQLiteError(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' A Nothing culture is passed to TPage.SQLSelectBySerial, unlike the "ALL" default of
    ''' TPageFindBySerialAndCulture.
    ''' </summary>
    Public Function TPageFindBySerial(serial As String) As List(Of TPage)
        Try
            Return TPage.SQLSelectBySerial(_SqlCommand, serial, Nothing)
        Catch ex As Exception
            OnSQLiteError(ex)
            Return Nothing
        End Try
    End Function
    Public Function TPageFindBySerialAndCulture(serial As String, Optional culture As String = "ALL") As TPage
        Try
            Dim tps As List(Of TPage) = TPage.SQLSelectBySerial(_SqlCommand, serial, culture)
            ' Zero matches and several matches are both treated as not found.
            If tps Is Nothing OrElse tps.Count <> 1 Then Return Nothing
            Return tps(0)
        Catch ex As Exception
            OnSQLiteError(ex)
            Return Nothing
        End Try
    End Function

    'Get score
    Public Function TPageScore(serial As String, Optional culture As String = "ALL") As Integer
        ' A page that is missing or ambiguous scores 0.
        Dim tp As TPage = TPageFindBySerialAndCulture(serial, culture)
        If tp Is Nothing Then Return 0
        Return tp.Score
    End Function
    Public Function THomePageScore() As Integer
        ' The home page is the page whose data path matches the configured default file name in
        ' the last links map; without a map or serial the score is 0.
        Dim map As WebElement.LinksManager.LinksMap = Tools.Common.LastLinksMap
        If map Is Nothing Then Return 0
        Dim serial As String = map.GetSerialFromDataPagePath(Tools.Common.GlobalConfiguration.DefaultFileName)
        If String.IsNullOrEmpty(serial) Then Return 0
        Return TPageScore(serial)
    End Function


    'Else
    Public Function TPage_AllSerials(Optional extraWHERE As String = "") As Dictionary(Of String, Integer)
        ' Returns [serial, ID-1]
        Return TCommonSelectAllSerials("pages", , extraWHERE, True, True)
    End Function

#End Region

    'TResult
#Region "TResult"
    ''' <summary>
    ''' When useTransaction is set, the insert is wrapped in its own transaction on the shared
    ''' connection, separate from those tracked by TransactionBegin.
    ''' </summary>
    Public Function TResultAdd(tResult As TResult, Optional useTransaction As Boolean = False) As TResult
        Try
            'Transaction
            Dim transaction As SQLiteTransaction = Nothing
            ' Begun before the insert so a single commit covers it.
            If useTransaction Then transaction = _SqlCommand.Connection.BeginTransaction()

            tResult.SQLInsert(_SqlCommand)

            'Transaction
            If useTransaction Then transaction.Commit()

            Return tResult
        Catch ex As Exception
            OnSQLiteError(ex)
            Return Nothing
        End Try
    End Function
    Public Function TResultUpdate(tResult As TResult, Optional useTransaction As Boolean = False) As TResult
        Try
            'Transaction
            Dim transaction As SQLiteTransaction = Nothing
            If useTransaction Then transaction = _SqlCommand.Connection.BeginTransaction()

            tResult.SQLUpdate(_SqlCommand)

            'Transaction
            If useTransaction Then transaction.Commit()

            Return tResult
        Catch ex As Exception
            OnSQLiteError(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns False for a Nothing or empty list. Each item goes through the single-item
    ''' TResultUpdate without its own transaction, so only the outer one, if requested, groups them.
    ''' </summary>
    Public Function TResultUpdate(tResults As List(Of TResult), Optional useTransaction As Boolean = False) As Boolean
        If tResults Is Nothing OrElse tResults.Count < 1 Then Return False
        Try
            'Transaction
            Dim transaction As SQLiteTransaction = Nothing
            If useTransaction Then transaction = _SqlCommand.Connection.BeginTransaction()

            For Each tResult As TResult In tResults
                ' The single-item overload catches its own errors and returns Nothing, so one
                ' failing item does not stop the loop or reach this method's catch.
                TResultUpdate(tResult)
            Next

            'Transaction
            If useTransaction Then transaction.Commit()

            Return True
        Catch ex As Exception
            OnSQLiteError(ex)
            Return False
        End Try
    End Function


    Public Function TResultFindByID(id As String) As TResult
        Try
            Return TResult.SQLSelectByID(_SqlCommand, id)
        Catch ex As Exception
            OnSQLiteError(ex)
            Return Nothing
        End Try
    End Function
    Public Function TResultFindBySerial(serial As String) As TResult
        Try
            Return TResult.SQLSelectBySerial(_SqlCommand, serial)
        Catch ex As Exception
            OnSQLiteError(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns Nothing for a page id of 0 or below. Otherwise it maps each result serial on that
    ''' page to its ID.
    ''' </summary>
    Public Function TResult_AllSerials(pageID As Integer, Optional extraWHERE As String = "") As Dictionary(Of String, Integer)
        ' Returns [serial, ID-1]
        If pageID <= 0 Then Return Nothing
        ' The clause begins with " AND", so TCommonSelectAllSerials keeps it as is after trimming.
        ' For page 7 the final query is "SELECT results.ID, results.Serial  FROM results, pages
        ' WHERE 1 AND results.IDPage = 7;".
        extraWHERE &= String.Format(" AND {0}.IDPage = {1}", "results", pageID.ToString())
        Return TCommonSelectAllSerials("results", "pages", extraWHERE)
    End Function

#End Region

    'TResultItem
#Region "TResultItem"
    ''' <summary>
    ''' Returns Nothing on failure, unlike TPageAdd, which always returns its argument.
    ''' </summary>
    Public Function TResultItemAdd(tResultItem As TResultItem) As TResultItem
        Try
            tResultItem.SQLInsert(_SqlCommand)
            Return tResultItem
        Catch ex As Exception
            OnSQLiteError(ex)
            Return Nothing
        End Try
    End Function
    Public Function TResultItemUpdate(tResultItem As TResultItem) As TResultItem
        Try
            tResultItem.SQLUpdate(_SqlCommand)
            Return tResultItem
        Catch ex As Exception
            OnSQLiteError(ex)
            Return Nothing
        End Try
    End Function
    Public Function TResultItemFindByID(id As String) As TResultItem
        Try
            Return TResultItem.SQLSelectByID(_SqlCommand, id)
        Catch ex As Exception
            OnSQLiteError(ex)
            Return Nothing
        End Try
    End Function
    Public Function TResultItemFindBySerial(serial As String) As TResultItem
        Try
            Return TResultItem.SQLSelectBySerial(_SqlCommand, serial)
        Catch ex As Exception
            OnSQLiteError(ex)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Returns Nothing for a result id of 0 or below. Otherwise it maps the serial of each item of
    ''' that result to its ID.
    ''' </summary>
    Public Function TResultItem_AllSerials(resultID As Integer, Optional extraWHERE As String = "") As Dictionary(Of String, Integer)
        ' Returns [serial, ID-1]
        If resultID <= 0 Then Return Nothing
        extraWHERE &= String.Format(" AND {0}.IDResult = {1}", "results_items", resultID.ToString())
        Return TCommonSelectAllSerials("results_items", "results", extraWHERE)
    End Function
    Public Function TResultItem_PageAllSerials(pageID As Integer, Optional extraWHERE As String = "") As Dictionary(Of String, Integer)
        ' Returns [serial, ID-1]
        If pageID <= 0 Then Return Nothing
        ' Joins items to results by IDResult and keeps those whose result belongs to the page. For
        ' page 3 the added clause is " AND (results.IDPage = 3 AND results.ID =
        ' results_items.IDResult)".
        extraWHERE &= String.Format(" AND ({0}.IDPage = {1} AND {0}.ID = {2}.IDResult)", "results", pageID.ToString(), "results_items")
        Return TCommonSelectAllSerials("results_items", "results", extraWHERE)
    End Function

#End Region

    'Others
#Region "Others"

    ''' <summary>
    ''' Builds and runs a serial-to-ID query for one table, optionally joined with others. Rows with
    ''' an empty serial are skipped, and a later row with the same serial overwrites an earlier one,
    ''' so rows repeated by a join collapse onto one key.
    ''' </summary>
    Private Function TCommonSelectAllSerials(tableName As String, Optional extraTableNames As String = "", Optional extraWHERE As String = "", Optional addCultureToSerial As Boolean = False, Optional dontAddDefaultCulture As Boolean = True) As Dictionary(Of String, Integer)
        ' Returns [serial, ID-1]
        Dim dicoOut As Dictionary(Of String, Integer) = Nothing
        If Not String.IsNullOrEmpty(extraWHERE) Then
            extraWHERE = extraWHERE.Trim()
            ' A filter not already starting with "AND " is wrapped. For example, "Disabled=0"
            ' becomes "AND (Disabled=0)". The query's leading "WHERE 1" lets any filter be
            ' appended with AND.
            If Not extraWHERE.StartsWith("AND ") Then extraWHERE = "AND (" & extraWHERE.Trim() & ")"
        End If
        Dim extraSELECT As String = ""
        ' Culture is selected only for the pages table, and only when it is to be appended to
        ' serials.
        If tableName = "pages" AndAlso addCultureToSerial Then
            extraSELECT &= String.Format(", {0}.Culture", "pages")
        End If

        'Command
        Dim sqLiteCommand As SQLiteCommand = _SqlCommand
        ' Parameters left over from an earlier query are cleared, because this text uses none.
        sqLiteCommand.Parameters.Clear()
        If Not String.IsNullOrEmpty(extraTableNames) Then extraTableNames = ", " & extraTableNames
        sqLiteCommand.CommandText = String.Format("SELECT {0}.ID, {0}.Serial {1} FROM {2} WHERE 1 {3};", tableName, extraSELECT, tableName & extraTableNames, extraWHERE)
        Try
            Dim reader As SQLiteDataReader = sqLiteCommand.ExecuteReader()
            While (reader.Read())
                ' The dictionary is created on the first row only, so an empty result gives
                ' Nothing rather than an empty dictionary.
                If dicoOut Is Nothing Then dicoOut = New Dictionary(Of String, Integer)()
                Dim itemID As Integer = reader("ID")
                Dim itemSerial As String = reader("Serial")
                If Not String.IsNullOrEmpty(itemSerial) Then
                    If addCultureToSerial Then
                        Dim itemCulture As String = reader("Culture")
                        ' The default culture ALL is left off unless dontAddDefaultCulture is
                        ' False, and serials that already contain "|" are not changed. For
                        ' example, serial "p12" with culture "fr" becomes "p12|fr".
                        If (Not dontAddDefaultCulture OrElse itemCulture <> "ALL") AndAlso Not itemSerial.Contains("|") Then
                            itemSerial &= "|" & itemCulture
                        End If
                    End If
                    dicoOut(itemSerial) = itemID
                End If
            End While
            reader.Close()
        Catch ex As Exception
            OnSQLiteError(ex)
            Return Nothing
        End Try
        Return dicoOut
    End Function

    ''' <summary>
    ''' Gives the highest Version in the table, or 0 when the table is empty or the query fails.
    ''' </summary>
    Public Function FindMaxVersion(Optional tableName As String = "pages") As Integer
        'Command
        Dim sqLiteCommand As SQLiteCommand = _SqlCommand
        sqLiteCommand.Parameters.Clear()
        sqLiteCommand.CommandText = String.Format("SELECT MAX(Version) AS MaxVersion FROM {0};", tableName)
        Try
            Dim reader As SQLiteDataReader = sqLiteCommand.ExecuteReader()
            Dim sqlVersion As String = "0"
            ' MAX over an empty table returns NULL, which the DBNull test turns into the default
            ' "0".
            If reader.Read() AndAlso reader("MaxVersion") IsNot Nothing AndAlso Not TypeOf (reader("MaxVersion")) Is DBNull Then
                sqlVersion = reader("MaxVersion")
            End If
            reader.Close()
            ' The value is converted to text and parsed back to an Integer.
            Return Integer.Parse(sqlVersion)
        Catch ex As Exception
            OnSQLiteError(ex)
            Return 0
        End Try
    End Function

#End Region

#End Region

    '----------------------
    ' UPDATE TO LAST VERSION - TResultItem
    '----------------------
#Region "Update to last version"

    ''' <summary>
    ''' Fills tResults with each result that has at least one item from the module at the given
    ''' version, and tResultItems with those items. It returns True only when both lists come back
    ''' non-Nothing.
    ''' </summary>
    Public Function GetModuleLastResults(moduleFullID As String, lastAnalysisVersion As Integer, ByRef tResults As List(Of TResult), ByRef tResultItems As List(Of TResultItem)) As Boolean
        Try
            'Params
            If String.IsNullOrEmpty(moduleFullID) Or lastAnalysisVersion <= 0 Then Return False

            'Requests
            Dim sqLiteCommand As SQLiteCommand = _SqlCommand
            sqLiteCommand.Parameters.Clear()
            sqLiteCommand.Parameters.AddWithValue("@SrcModule", moduleFullID)
            sqLiteCommand.Parameters.AddWithValue("@Version", lastAnalysisVersion)
            ' Both queries use the two parameters set above; they are not bound again for the
            ' second query.
            tResults = TResult.SQLSelectMultiple(sqLiteCommand,
                                                      String.Format("SELECT DISTINCT {0}.* FROM {0},{1} WHERE {1}.SrcModule=@SrcModule AND {1}.Version=@Version AND {1}.IDResult={0}.ID", "results", "results_items"),
                                                      True)
            If tResults Is Nothing OrElse tResults.Count < 1 Then
                tResultItems = Nothing
                Return False
            Else
                ' Items are loaded only when at least one result was found.
                tResultItems = TResultItem.SQLSelectMultiple(sqLiteCommand,
                                                             String.Format("SELECT DISTINCT * FROM {0} WHERE SrcModule=@SrcModule AND Version=@Version", "results_items"),
                                                             True)
            End If
            Return ((tResults IsNot Nothing) AndAlso (tResultItems IsNot Nothing))
        Catch ex As Exception
            OnSQLiteError(ex)
            Return False
        End Try
    End Function
    Public Function UpdateVersionOfModuleResults(moduleFullID As String, lastAnalysisVersion As Integer, currAnalysisVersion As Integer) As Boolean
        ' Rejects an empty module id, a previous version of 0 or below, and a current version that
        ' is not greater than the previous one.
        If String.IsNullOrEmpty(moduleFullID) Or lastAnalysisVersion <= 0 Or currAnalysisVersion <= lastAnalysisVersion Then Return False

        'Requests
        Dim sqLiteCommand As SQLiteCommand = _SqlCommand
        sqLiteCommand.Parameters.Clear()
        sqLiteCommand.Parameters.AddWithValue("@SrcModule", moduleFullID)
        sqLiteCommand.Parameters.AddWithValue("@CurrVersion", currAnalysisVersion)
        sqLiteCommand.Parameters.AddWithValue("@PrevVersion", lastAnalysisVersion)
        ' Results are updated first because their subquery finds them through items still at the
        ' previous version. If the items were moved first, no result would match. Both statements
        ' run from one command text.
        sqLiteCommand.CommandText =
                        String.Format("UPDATE {0} SET Version=@CurrVersion " &
                                      " WHERE ID IN (SELECT {0}.ID FROM {0},{1} WHERE {1}.SrcModule=@SrcModule AND {1}.IDResult={0}.ID AND {1}.Version=@PrevVersion);" &
                                      "UPDATE {1} SET Version=@CurrVersion " &
                                      " WHERE     SrcModule=@SrcModule AND Version=@PrevVersion",
                                      "results", "results_items")
        Try
            ' ExecuteScalar runs both statements; its returned value is not used.
            sqLiteCommand.ExecuteScalar()
        Catch ex As Exception
            OnSQLiteError(ex)
            Return False
        End Try
        Return True
    End Function

#End Region

    '----------------------
    ' GET LasTResultItemt&TResult For Given page
    '----------------------
#Region "Get lasTResultItemt&TResult Given Page"

    ''' <summary>
    ''' Only sends a text command through ProcessTools; it does not touch this database.
    ''' </summary>
    Sub TriggerUpdateOnLibResFilesChange()
        'When a file/sub-file in Resource directory has changed
        'Used also to trigger a complete analysis  (Rules, redefinitions, resources.db, etc)
        ProcessTools.SendSpecialCommand("ResetTimeInDB:Resources")
    End Sub

    ''' <summary>
    ''' Loads the enabled results with a non-negative score for the page's last analysis version,
    ''' together with their items at that same version. Counters and summaries are computed before
    ''' output, and it returns False when either set is empty.
    ''' </summary>
    Public Function GetLastResultsForTPage(page As TPage, ByRef outTResults As List(Of TResult), ByRef outTResultItems As List(Of TResultItem), Optional projectPageToInclude As TPage = Nothing, Optional tokenFilter As String = Nothing, Optional extraFilterTResult As String = Nothing, Optional extraFilterTResultItem As String = Nothing) As Boolean
        If page Is Nothing Then Return False
        Dim pageID As String = page.ID.ToString()
        Dim pageLastV As Integer = page.Version
        If pageLastV < 1 Then Return False   ' Never had an analysis 

        'TResults - PageID And Version
        Dim whereCommon As String = "Version = {0} AND IDPage={1}"
        Dim whereTResult As String = String.Format(whereCommon, pageLastV, pageID)
        If projectPageToInclude IsNot Nothing AndAlso projectPageToInclude.Version > 0 Then
            ' With a project page, results at the project page's own version and ID are OR-ed in.
            ' For example, page 5 at version 3 and project page 1 at version 8 give "(Version = 3
            ' AND IDPage=5) OR (Version = 8 AND IDPage=1)".
            whereTResult = String.Format("({2}) OR (" & whereCommon & ")", projectPageToInclude.Version.ToString(), projectPageToInclude.ID.ToString(), whereTResult)
        End If
        ' Disabled results and those with a negative score are dropped before any other filter.
        Dim query As String = String.Format("SELECT * FROM {0} WHERE ({1} AND (NOT Disabled) AND Score >= 0)", "results", whereTResult)
        If Not String.IsNullOrEmpty(tokenFilter) Then
            ' A filter without % gets one before each "<" and one at the end. For example,
            ' "<a><b>" becomes "%<a>%<b>%". Single quotes are doubled so the value stays one SQL
            ' literal.
            If Not tokenFilter.Contains("%") Then tokenFilter = tokenFilter.Replace("<", "%<") & "%"
            query &= String.Format(" AND Token LIKE '{0}'", tokenFilter.Replace("'", "''"))
        End If
        If Not String.IsNullOrEmpty(extraFilterTResult) Then
            query &= " AND " & extraFilterTResult
        End If
        query &= " ORDER BY results.Serial ASC"
        ' Results are ordered by serial ascending.
        Dim workTResults As List(Of TResult) = TResult.SQLSelectMultiple(_SqlCommand, query, False)
        If workTResults Is Nothing OrElse workTResults.Count < 1 Then Return False

        'TResultItems - Page And TResults.Version
        whereTResult = String.Format("{0}.IDPage={1}", "results", pageID)
        If projectPageToInclude IsNot Nothing Then
            ' With a project page, items of its results are included too, even when its version
            ' was not above 0 in the results query.
            whereTResult = String.Format("({0} OR {2}.IDPage = {1})", whereTResult, projectPageToInclude.ID.ToString(), "results")
        End If
        ' Items are filtered by this page's version for both pages, must belong to an enabled
        ' result, and must not have state 3.
        query = String.Format("SELECT {0}.* FROM {0}, {1} WHERE ({0}.IDResult={1}.ID AND {0}.Version={2} AND {3} AND (NOT {1}.Disabled) AND {0}.State!=3)",
                              "results_items", "results", pageLastV, whereTResult)
        If Not String.IsNullOrEmpty(extraFilterTResultItem) Then
            query &= " AND " & extraFilterTResultItem
        End If
        query &= " ORDER BY results_items.Serial ASC"
        Dim workTResultItems As Object = Nothing
        Try
            workTResultItems = TResultItem.SQLSelectMultiple(_SqlCommand, query, False)
        Catch ex As Exception
            OnSQLiteError(ex)
        End Try
        ' Failing to load items, or finding none, returns False without setting either output.
        If workTResultItems Is Nothing OrElse workTResultItems.Count < 1 Then Return False

        'Calculate counters, set to output
        page.CalculateSummaries(workTResults, workTResultItems)
        ' Each result counts from the full item list, before any limit is applied for display.
        For Each item As TResult In workTResults
            item.CalculateCounters(workTResultItems)
        Next
        outTResults = workTResults
        ' The returned item list is the one produced by TResultItem.Sort_PutOkToEnd, not the list
        ' loaded above.
        outTResultItems = TResultItem.Sort_PutOkToEnd(workTResultItems)

        Return True
    End Function
    ''' <summary>
    ''' Returns False when the result is missing, has never been analysed (version below 1), or has
    ''' no matching child items.
    ''' </summary>
    Public Function GetLastResultItemsForTResult(tResultID As String, ByRef outTResultItems As List(Of TResultItem), Optional extraFilterTResultItem As String = Nothing) As Boolean
        Dim workTResult As TResult = TResultFindByID(tResultID)
        If workTResult Is Nothing OrElse workTResult.Version < 1 Then Return False
        Try
            outTResultItems = workTResult.SQLSelectChildRItems(_SqlCommand, extraFilterTResultItem)
        Catch ex As Exception
            OnSQLiteError(ex)
            Return False
        End Try
        Return (outTResultItems IsNot Nothing AndAlso outTResultItems.Count > 0)
    End Function

    ''' <summary>
    ''' Trims items to each result's ChildLimit and records how many were hidden. Results with a
    ''' limit of 0 or below keep all their items. Input order is kept, so the earliest items of each
    ''' result are the ones shown.
    ''' </summary>
    Private Shared Function LimitResultItems(tResults As List(Of TResult), tResultItems As List(Of TResultItem)) As List(Of TResultItem)
        If tResults Is Nothing OrElse tResultItems Is Nothing Then Return Nothing
        Dim outTResultItems As New List(Of TResultItem)
        ' Maps result ID to the remaining allowance, which drops below zero once the limit is
        ' passed.
        Dim rIDChildLimits As New Dictionary(Of Integer, Integer)
        For Each tResult As TResult In tResults
            Dim currLimit As Integer = tResult.ChildLimit
            If currLimit > 0 Then rIDChildLimits(tResult.ID) = currLimit
        Next
        For Each tResultItem As TResultItem In tResultItems
            Dim currCharLimit = 0
            If rIDChildLimits.TryGetValue(tResultItem.IDResultInt, currCharLimit) Then
                ' For example, with ChildLimit 2 and five items, the allowance runs 1, 0, -1, -2,
                ' -3: the first two items are kept and three are skipped.
                currCharLimit -= 1
                rIDChildLimits(tResultItem.IDResultInt) = currCharLimit
                If currCharLimit < 0 Then Continue For
            End If
            outTResultItems.Add(tResultItem)
        Next
        For Each tResult As TResult In tResults
            Dim currCharLimit = 0
            If rIDChildLimits.TryGetValue(tResult.ID, currCharLimit) AndAlso currCharLimit < 0 Then
                ' A final allowance of -3 gives NonDisplayedItems 3. Results that were never over
                ' their limit are reset to 0.
                tResult.NonDisplayedItems = -currCharLimit
            Else
                tResult.NonDisplayedItems = 0
            End If
        Next
        Return outTResultItems
    End Function

#End Region

    '----------------------
    ' Others - Page queued for analysis | TResult name array
    '----------------------
#Region "Others - Page queued for analysis"

    ''' <summary>
    ''' An empty serial counts as not queued. Otherwise it asks TPage.SQLIfHasStatus whether that
    ''' page has status value 1.
    ''' </summary>
    Public Function IsPageQueuedForAnalysis(serial As String) As Boolean
        If String.IsNullOrEmpty(serial) Then Return False
        Try
            Return TPage.SQLIfHasStatus(_SqlCommand, serial, 1)
        Catch ex As Exception
            OnSQLiteError(ex)
            Return False
        End Try
    End Function

#End Region

    '----------------------
    ' Sort
    '----------------------
#Region "Sorts"

    ''' <summary>
    ''' Keys are each result's ID as text; a repeated ID keeps the last result.
    ''' </summary>
    Public Shared Function TResults_NamedArrayID(tResults As List(Of TResult)) As Dictionary(Of String, Object)
        If tResults Is Nothing Then Return Nothing
        Dim namedArray As New Dictionary(Of String, Object)
        For Each tResult As TResult In tResults
            namedArray(tResult.ID) = tResult
        Next
        Return namedArray
    End Function
    ''' <summary>
    ''' Same keying as for results; the key order here becomes the tResultItemsSort order used by
    ''' callers.
    ''' </summary>
    Public Shared Function TResultItems_NamedArrayID(tResultItems As List(Of TResultItem)) As Dictionary(Of String, Object)
        If tResultItems Is Nothing Then Return Nothing
        Dim namedArray As New Dictionary(Of String, Object)
        For Each tResultItem As TResultItem In tResultItems
            namedArray(tResultItem.ID) = tResultItem
        Next
        Return namedArray
    End Function

    Public Shared Function AllPageResultsToJSON(page As TPage, tResults As List(Of TResult), tResultItems As List(Of TResultItem)) As String
        Dim dico As Dictionary(Of String, Object) = AllPageResultsToDictionary(page, tResults, tResultItems)
        Return WebElement.Utils.JsonSerializer(dico)
    End Function

    Public Shared Function AllItemsOfTResultToJSON(tResultItems As List(Of TResultItem)) As String
        Dim dico As Dictionary(Of String, Object) = AllItemsOfTResultToDictionary(tResultItems)
        Return WebElement.Utils.JsonSerializer(dico)
    End Function

    ''' <summary>
    ''' Builds the full client payload for a page. It returns Nothing when an input is missing or no
    ''' summary can be computed.
    ''' </summary>
    Public Shared Function AllPageResultsToDictionary(page As TPage, tResults As List(Of TResult), tResultItems As List(Of TResultItem)) As Dictionary(Of String, Object)
        If page Is Nothing OrElse tResults Is Nothing OrElse tResultItems Is Nothing Then Return Nothing

        'Summary
        If page.Summaries.Count < 1 Then
            ' Summaries are computed only when the page has none yet, so earlier summaries are
            ' reused as they stand.
            page.CalculateSummaries(tResults, tResultItems)
        End If
        If page.Summaries.Count < 1 Then Return Nothing

        'Data
        Dim dicoData As New Dictionary(Of String, Object)
        ' Tokens come from the shared static table and do not depend on the page.
        dicoData("tokens") = Tokens.Table.DataToNamedArray()
        Dim tResultItemsLimited As List(Of TResultItem) = LimitResultItems(tResults, tResultItems)
        ' Branch counters are computed before GenerateTree, so they follow Parent links as they
        ' stand before this call changes the structure from the results.
        dicoData("branches") = TreeBranches.Table.DataToNamedArray(tResults)
        dicoData("tree") = TreeBranches.Table.GenerateTree(tResults, True)
        dicoData("tResults") = TResults_NamedArrayID(tResults)
        ' Only items that survive each result's ChildLimit are sent, while counters still reflect
        ' every item.
        dicoData("tResultItems") = TResultItems_NamedArrayID(tResultItemsLimited)
        Dim dicoTResultItems As Dictionary(Of String, Object) = DirectCast(dicoData("tResultItems"), Dictionary(Of String, Object))
        If dicoTResultItems IsNot Nothing AndAlso dicoTResultItems.Count > 0 Then
            ' The sort array lists the item keys in the order the dictionary enumerates them.
            Dim itemsSort(dicoTResultItems.Count - 1) As String
            Dim i As Integer = -1
            For Each key As String In dicoTResultItems.Keys
                i += 1
                itemsSort(i) = key
            Next
            dicoData("tResultItemsSort") = itemsSort
        End If
        dicoData("pageSummary") = page.Summaries

        Return dicoData
    End Function

    ''' <summary>
    ''' Returns an empty dictionary for an empty list and Nothing for a Nothing list.
    ''' </summary>
    Public Shared Function AllItemsOfTResultToDictionary(tResultItems As List(Of TResultItem)) As Dictionary(Of String, Object)
        If tResultItems Is Nothing Then Return Nothing
        Dim dicoOut As New Dictionary(Of String, Object)
        If tResultItems.Count < 1 Then Return dicoOut
        Dim dicoData As Dictionary(Of String, Object) = TResultItems_NamedArrayID(tResultItems)
        dicoOut("tResultItems") = dicoData
        Dim itemsSort(dicoData.Count - 1) As String
        Dim i As Integer = -1
        For Each key As String In dicoData.Keys
            i += 1
            itemsSort(i) = key
        Next
        dicoOut("tResultItemsSort") = itemsSort
        ' The parent ID is taken from the first item only; the list is assumed to hold items of a
        ' single result.
        dicoOut("parentResultID") = tResultItems(0).IDResultInt
        Return dicoOut
    End Function

#End Region

#Region "Classes & Consts"

    '----------------------
    ' Consts
    '----------------------
#Region "Internal Classes & Consts"

    ''' <summary>
    ''' Members take the default values 0 to 4 in the order listed.
    ''' </summary>
    Public Enum EnuResultCategTokens
        Undefined
        General
        Weight
        Links
        Content
    End Enum
    ''' <summary>
    ''' Static table of six token rows with ID, Title and Description, built once through the shared
    ''' Table field.
    ''' </summary>
    Public Class Tokens
        Inherits StructTableBase
        Public Shared Table As New Tokens()

        Public Sub New()
            MyBase.New({"ID", "Title", "Description"})
            AddLine({"1", My.Resources.Text.Other._0280, My.Resources.Text.Other._0281})
            AddLine({"2", My.Resources.Text.Other._0282, My.Resources.Text.Other._0282})
            AddLine({"3", My.Resources.Text.Other._0283, My.Resources.Text.Other._0284})
            AddLine({"4", My.Resources.Text.Other._0285, My.Resources.Text.Other._0286})
            AddLine({"5", My.Resources.Text.Other._0287, My.Resources.Text.Other._0288})
            AddLine({"6", My.Resources.Text.Other._0289, My.Resources.Text.Other._0290})
        End Sub

    End Class
    Public MustInherit Class TreeBranchesBase
        Inherits StructTableBase
        ''' <summary>
        ''' Shared switch read by GenerateTree. When True, Parent links are rewritten from the
        ''' BranchAddress of the results passed in.
        ''' </summary>
        Public Shared UpdateTreeStructureFromTResults As Boolean = True

        ''' <summary>
        ''' Builds the branch hierarchy. Rows name their parent ID, and root 1 has none; leaf rows
        ''' carry an icon code from IconCode, while top-level branches carry an image file name.
        ''' </summary>
        Public Sub New()
            MyBase.New({"ID", "Title", "Description", "Parent", "RealIcon"})
            ' Only four values are given, so AddLine fills RealIcon with an empty string.
            AddLine({"1", My.Resources.Text.Other._0291, My.Resources.Text.Other._0292, ""})

            AddLine({"2", My.Resources.Text.Other._0280, My.Resources.Text.Other._0293, "1", "branch_weight.png"})
            AddLine({"3", My.Resources.Text.Other._0294, My.Resources.Text.Other._0295, "2", IconCode("error")})
            AddLine({"4", My.Resources.Text.Other._0296, My.Resources.Text.Other._0297, "2", IconCode("improvement")})
            AddLine({"5", My.Resources.Text.Other._0298, My.Resources.Text.Other._0299, "2", IconCode("info")})

            AddLine({"201", My.Resources.Text.Other._0282, My.Resources.Text.Other._0312, "1", "branch_links.png"})
            AddLine({"202", My.Resources.Text.Other._0294, My.Resources.Text.Other._0295, "201", IconCode("error")})
            AddLine({"203", My.Resources.Text.Other._0296, My.Resources.Text.Other._0297, "201", IconCode("improvement")})

            AddLine({"301", My.Resources.Text.Other._0300, My.Resources.Text.Other._0300, "1", "branch_integrity.png"})
            AddLine({"302", My.Resources.Text.Other._0294, My.Resources.Text.Other._0295, "301", IconCode("error")})
            AddLine({"303", My.Resources.Text.Other._0296, My.Resources.Text.Other._0297, "301", IconCode("improvement")})
            AddLine({"304", My.Resources.Text.Other._0298, My.Resources.Text.Other._0301, "301", IconCode("info")})

            AddLine({"401", My.Resources.Text.Other._0302, My.Resources.Text.Other._0303, "1", "branch_content.png"})
            AddLine({"402", My.Resources.Text.Other._0294, My.Resources.Text.Other._0295, "401", IconCode("error")})
            AddLine({"403", My.Resources.Text.Other._0296, My.Resources.Text.Other._0297, "401", IconCode("improvement")})

            AddLine({"1001", My.Resources.Text.Other._0304, My.Resources.Text.Other._0305, "1", "branch_external.png"})
            AddLine({"1002", My.Resources.Text.Other._0294, My.Resources.Text.Other._0295, "1001", IconCode("error")})
            AddLine({"1003", My.Resources.Text.Other._0296, My.Resources.Text.Other._0297, "1001", IconCode("improvement")})
            AddLine({"10031", My.Resources.Text.Other._0306, My.Resources.Text.Other._0307, "1003", IconCode("improvement")})
            AddLine({"10038", My.Resources.Text.Other._0308, My.Resources.Text.Other._0309, "1003", IconCode("improvement")})
            AddLine({"1004", My.Resources.Text.Other._0298, My.Resources.Text.Other._0301, "1001", IconCode("info")})
            AddLine({"10041", My.Resources.Text.Other._0306, My.Resources.Text.Other._0310, "1004", IconCode("info")})
            AddLine({"10048", My.Resources.Text.Other._0308, My.Resources.Text.Other._0311, "1004", IconCode("info")})

            AddLine({"2001", My.Resources.Text.Other._0313, My.Resources.Text.Other._0314, "1", "branch_server.png"})
            AddLine({"2002", My.Resources.Text.Other._0294, My.Resources.Text.Other._0295, "2001", IconCode("error")})
            AddLine({"2003", My.Resources.Text.Other._0296, My.Resources.Text.Other._0297, "2001", IconCode("improvement")})
            AddLine({"2004", My.Resources.Text.Other._0298, My.Resources.Text.Other._0301, "2001", IconCode("info")})
        End Sub

    End Class
    ''' <summary>
    ''' Adds per-branch counters and tree building on top of the shared static branch table.
    ''' </summary>
    Public Class TreeBranches
        Inherits TreeBranchesBase
        Public Shared Table As New TreeBranches()

        ''' <summary>
        ''' Gives every row a fresh zeroed DBResCounters, so a call never carries totals over from a
        ''' previous one.
        ''' </summary>
        Protected Sub ClearCounters()
            If Me.Data Is Nothing OrElse Me.Data.Count < 1 Then Return
            For Each line As Dictionary(Of String, Object) In Data
                line("Counters") = New DBResCounters()
            Next
        End Sub

        ''' <summary>
        ''' Returns the shared branch rows keyed by ID with counters attached. Each qualifying
        ''' result's counters go onto its own branches and are then added up along the Parent chain.
        ''' The returned rows are the table's own dictionaries, so the counters stay in the shared
        ''' data.
        ''' </summary>
        Public Overrides Function DataToNamedArray(Optional tResults As List(Of TResult) = Nothing) As Dictionary(Of String, Dictionary(Of String, Object))
            'Reinit
            ClearCounters()
            ' The base method places the table's own row dictionaries into the result, so setting
            ' Counters here changes the shared rows.
            Dim result As Dictionary(Of String, Dictionary(Of String, Object)) = MyBase.DataToNamedArray(tResults)

            'Init counters
            If result Is Nothing OrElse tResults Is Nothing Then Return result

            'Set initial counters - Per last branch (leaf)
            Dim resultCTS As New Dictionary(Of String, DBResCounters)()
            For Each tResult As TResult In tResults
                ' Results whose RealStatus is ordered below Error contribute no counters.
                If tResult.RealStatus < PririRio.TResult.EnuResultStatus.Error Then Continue For
                Dim branchesCODEs As List(Of String) = tResult.GetBranchIDs()
                If branchesCODEs.Count < 1 Then Continue For
                For Each branchCODE As String In branchesCODEs
                    If Not result.ContainsKey(branchCODE) Then Continue For
                    If Not resultCTS.ContainsKey(branchCODE) Then
                        resultCTS.Add(branchCODE, New DBResCounters())
                    End If
                    ' A result listed on several branches adds its counters to each of them;
                    ' branch IDs missing from the table are ignored.
                    resultCTS(branchCODE).AddFrom(tResult.Counters)
                Next
            Next
            For Each record As KeyValuePair(Of String, DBResCounters) In resultCTS
                result(record.Key)("Counters") = record.Value
            Next

            'Propagate to parents
            For Each record As KeyValuePair(Of String, Dictionary(Of String, Object)) In result
                Dim CTS As DBResCounters = Nothing
                Dim line As Dictionary(Of String, Object) = record.Value
                ' After ClearCounters every row has a Counters entry, so each row walks its parent
                ' chain, and zero counters add nothing.
                If Not line.TryGetValue("Counters", CTS) Then Continue For
                ' Climbs until a row has an empty Parent or one not in the table, adding this
                ' row's counters to each ancestor. For example, a count on 10031 is added to 1003,
                ' then 1001, then 1.
                Do While True
                    Dim parentCode As Object = line("Parent")
                    If String.IsNullOrEmpty(parentCode) OrElse Not result.ContainsKey(parentCode) Then Exit Do
                    Dim currLine As Dictionary(Of String, Object) = result(parentCode)
                    If Not currLine.ContainsKey("Counters") Then currLine("Counters") = New DBResCounters()
                    DirectCast(currLine("Counters"), DBResCounters).AddFrom(CTS)
                    line = currLine
                Loop
            Next

            'Return
            Return result
        End Function

        Public Function TreeToJSON(Optional tResults As List(Of TResult) = Nothing, Optional deleteEmptyBranches As Boolean = False) As String
            Dim tree As Dictionary(Of String, Object) = GenerateTree(tResults, deleteEmptyBranches)
            Return WebElement.Utils.JsonSerializer(tree)
        End Function

        ''' <summary>
        ''' Returns a nested dictionary: each branch maps to its children, result IDs appear as
        ''' leaves with a Nothing value, and each level has a "sort" array. It returns Nothing when
        ''' the table has no rows.
        ''' </summary>
        Public Function GenerateTree(Optional tResults As List(Of TResult) = Nothing, Optional deleteEmptyBranches As Boolean = False) As Dictionary(Of String, Object)
            Dim codeChilds As New Dictionary(Of String, List(Of String)), topCodes As New List(Of String)

            'Update Structure from TResult when changed - Use this trigger for MSCNV updates
            If tResults IsNot Nothing AndAlso UpdateTreeStructureFromTResults Then
                ' This rewrites Parent values in the shared table, so the change persists for
                ' later calls and for DataToNamedArray.
                Me.UpdateStructureByTResults(tResults)
            End If

            'Structure
            For Each line As Dictionary(Of String, Object) In Data
                'Data
                Dim branchCODE As String = line("ID")
                Dim branchPAR As String = line("Parent")
                ' Parents must come before their children in Data, because reaching a parent's own
                ' row replaces its child list with an empty one.
                codeChilds(branchCODE) = New List(Of String)
                If Not String.IsNullOrEmpty(branchPAR) Then
                    If Not codeChilds.ContainsKey(branchPAR) Then codeChilds(branchPAR) = New List(Of String)
                    codeChilds(branchPAR).Add(branchCODE)
                Else
                    ' Rows with an empty Parent become the top level; in the default table that is
                    ' only 1.
                    topCodes.Add(branchCODE)
                End If
            Next

            'Results hosted by branches
            If codeChilds.Count < 1 Then Return Nothing
            If tResults IsNot Nothing Then
                For Each tResult As TResult In tResults
                    If Not String.IsNullOrEmpty(tResult.BranchAddress) Then
                        Dim ids As List(Of String) = tResult.GetBranchIDs()
                        For Each id As String In ids
                            Dim l As List(Of String) = Nothing
                            ' Result entries carry a "-" prefix so AddSubBranchesRecursive can
                            ' tell them from branch IDs. Branch IDs missing from the table are
                            ' skipped.
                            If codeChilds.TryGetValue(id, l) Then l.Add("-" & tResult.ID)
                        Next
                    End If
                Next
            End If

            'Recurvelly add sub-branches (!! loop if parent==child)
            Dim branchesNamedArray As Dictionary(Of String, Object) = AddSubBranchesRecursive(topCodes, codeChilds)

            'Delete empty branches
            If deleteEmptyBranches Then RemoveEmptyBranchesRecursive(branchesNamedArray)

            'Return
            Return branchesNamedArray
        End Function

        ''' <summary>
        ''' Removes child branches whose subtree reports empty. It returns whether the dictionary
        ''' still holds any key, including "sort".
        ''' </summary>
        Private Function RemoveEmptyBranchesRecursive(tree As Dictionary(Of String, Object)) As Boolean
            If tree Is Nothing OrElse tree.Count < 1 Then Return False
            Dim keys As New List(Of String)(tree.Keys)
            For Each key As String In keys
                ' The sort array is not a branch and is never recursed into.
                If key = "sort" Then Continue For
                Dim subTree As Dictionary(Of String, Object) = tree(key)
                ' Result leaves hold Nothing and are skipped, so they are always kept.
                If subTree IsNot Nothing AndAlso Not RemoveEmptyBranchesRecursive(subTree) Then
                    tree.Remove(key)
                End If
            Next
            Return (tree.Count > 0)
        End Function
        ''' <summary>
        ''' A BranchAddress is a comma-separated list of paths, with IDs in each path joined by "-".
        ''' For example, "1-1001-1003" sets 1001's parent to 1 and 1003's parent to 1001. IDs not in
        ''' the table are ignored.
        ''' </summary>
        Private Sub UpdateStructureByTResults(tResults As List(Of TResult))
            For Each tResult As TResult In tResults
                If Not String.IsNullOrEmpty(tResult.BranchAddress) Then
                    Dim branches As String() = tResult.BranchAddress.Split(",")
                    For Each branch As String In branches
                        Dim branchIDs As String() = branch.Split("-")
                        If branchIDs.Length > 1 Then
                            ' Starts at the second ID because the first ID of a path has no parent
                            ' in that path.
                            For i As Integer = 1 To branchIDs.Length - 1 'Par
                                Dim idChild As String = branchIDs(i)
                                Dim idParent As String = branchIDs(i - 1)
                                Dim line As Dictionary(Of String, Object) = Me.GetLineByID(idChild)
                                If line IsNot Nothing Then
                                    line("Parent") = idParent
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        End Sub
        ''' <summary>
        ''' Turns a list of branch IDs and "-"-prefixed result IDs into one dictionary level,
        ''' recursing into each branch's children.
        ''' </summary>
        Private Function AddSubBranchesRecursive(listIDs As List(Of String), ID_ChildIDs As Dictionary(Of String, List(Of String))) As Dictionary(Of String, Object)
            'Params
            If listIDs Is Nothing Then Return Nothing
            Dim dicoOut As New Dictionary(Of String, Object)

            'Getting branches default names
            If listIDs.Count < 1 Then Return dicoOut

            'Process children
            Dim children(listIDs.Count - 1) As String, i As Integer = -1
            For Each branchID As String In listIDs
                i += 1
                ' Branch IDs are looked up directly in the child map, so every branch ID must be a
                ' key there, as GenerateTree ensures.
                If Not branchID.StartsWith("-") Then
                    dicoOut(branchID) = AddSubBranchesRecursive(ID_ChildIDs(branchID), ID_ChildIDs)
                    children(i) = branchID
                Else
                    ' The "-" is stripped, so a result with ID 7 appears as key "7" with no
                    ' subtree.
                    dicoOut(branchID.Substring(1)) = Nothing
                    children(i) = branchID.Substring(1)
                End If
            Next
            ' The sort array keeps the child order; GenerateTree lists child branches before
            ' result leaves.
            dicoOut("sort") = children

            Return dicoOut
        End Function
    End Class
    ''' <summary>
    ''' Holds a table as a list of rows, each row a dictionary keyed by the column names given to
    ''' the constructor.
    ''' </summary>
    Public MustInherit Class StructTableBase
        Public Data As List(Of Dictionary(Of String, Object)) = New List(Of Dictionary(Of String, Object))
        Private _ColumnNames As String()
        ''' <summary>
        ''' Missing trailing values become empty strings and extra values are ignored. For example,
        ''' two values against three columns leave the third column as "".
        ''' </summary>
        Protected Sub AddLine(vals As Object())
            Dim currRec As New Dictionary(Of String, Object)
            For i As Integer = 0 To _ColumnNames.Length - 1
                If vals.Length > i Then
                    currRec(_ColumnNames(i)) = vals(i)
                Else
                    currRec(_ColumnNames(i)) = ""
                End If
            Next
            Data.Add(currRec)
        End Sub
        Public Function GetLine(i As Integer) As Dictionary(Of String, Object)
            If i < 0 Or Data.Count <= i Then Return Nothing
            Return Data(i)
        End Function
        Public Function GetLineByID(id As String) As Dictionary(Of String, Object)
            For Each record As Dictionary(Of String, Object) In Data
                ' Linear scan returning the first row whose ID equals the given text, or Nothing
                ' when no row matches.
                If record("ID") = id Then Return record
            Next
            Return Nothing
        End Function
        Public Function DataToJSONSimpleArray() As String
            Return WebElement.Utils.JsonSerializer(Data)
        End Function
        ''' <summary>
        ''' Keys rows by ID; a repeated ID keeps the later row. The values are the stored rows
        ''' themselves.
        ''' </summary>
        Public Overridable Function DataToNamedArray(Optional tResults As List(Of TResult) = Nothing) As Dictionary(Of String, Dictionary(Of String, Object))
            Dim dicoOut As New Dictionary(Of String, Dictionary(Of String, Object))
            For Each record As Dictionary(Of String, Object) In Data
                dicoOut(record("ID")) = record
            Next
            Return dicoOut
        End Function
        ''' <summary>
        ''' Same keying as DataToNamedArray, serialized straight to JSON.
        ''' </summary>
        Public Function DataToJSONNamedArray() As String
            Dim dicoOut As New Dictionary(Of String, Dictionary(Of String, Object))
            For Each record As Dictionary(Of String, Object) In Data
                dicoOut(record("ID")) = record
            Next
            Return WebElement.Utils.JsonSerializer(dicoOut)
        End Function
        Protected Sub New(columnNames As String())
            _ColumnNames = columnNames
        End Sub
    End Class

    ''' <summary>
    ''' Per-branch tallies, summed field by field when counters are propagated up the branch tree.
    ''' </summary>
    Public Class DBResCounters
        Public check As Integer
        Public [error] As Integer
        Public warn As Integer
        Public info As Integer
        Public mask As Integer
        ''' <summary>
        ''' Adds each field of the other instance; a Nothing argument changes nothing.
        ''' </summary>
        Sub AddFrom(counters2 As DBResCounters)
            If counters2 Is Nothing Then Return
            check += counters2.check
            [error] += counters2.error
            warn += counters2.warn
            info += counters2.info
            mask += counters2.mask
        End Sub
        ''' <summary>
        ''' Field-wise inverse of AddFrom; a Nothing argument changes nothing.
        ''' </summary>
        Sub Subtract(counters2 As DBResCounters)
            If counters2 Is Nothing Then Return
            check -= counters2.check
            [error] -= counters2.error
            warn -= counters2.warn
            info -= counters2.info
            mask -= counters2.mask
        End Sub
    End Class

#End Region

#End Region

End Class
End Namespace
#End Region
