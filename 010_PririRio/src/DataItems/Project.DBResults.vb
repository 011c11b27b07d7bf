' Buffers one analysis run's pages, results and result items between the analysis modules and the
' results database. The run calls OnStartAnalyseProject, then for each page OnStartAnalysePage,
' OnBeforeProcessModule and OnAfterProcessModule around each module, and OnEndAnalysePage, and
' finally OnEndAnalyseProject. During a page, GetTPage, GetTResult and GetTResultItem hand out
' records from per-culture LocPageCache objects, and any missing database rows are created at
' once. Records being rebuilt carry version -2. At page end, records are stamped with the current
' analysis version and scored, stamped records are written, and the page transaction is committed.
Imports zenleTro.Tools.Various
Imports zenleTro.PririRio
Imports zenleTro.DB
Imports zenleTro.DB.DBTools

Namespace DataItems
    Public Class DBResultsBuffer
        'Constants
        Private Enum EnuFlagsResults
            None = 0
            DontWriteToDB = 1
        End Enum

        ''' <summary>
        ''' Set in OnStartAnalyseProject and cleared in OnEndAnalyseProject, after TempTest has used
        ''' it to build the output path.
        ''' </summary>
        Private _Manager As PririRio.Modules.ModuleManager
        Private _DB As DBResults
        Private _CurrCulture As String
        ''' <summary>
        ''' The page being analysed. Nothing stands for the project-level pass, which OEPageToTPage
        ''' maps to the serial ALL.
        ''' </summary>
        Private _CurrPage As OEPage
        ''' <summary>
        ''' Set by GetTResult whenever it hands out a result. FinalizeCurrentPage recomputes scores
        ''' and Xtra only when this is true.
        ''' </summary>
        Private _CurrPage_NewResultsCalculated As Boolean
        Private _CurrModuleFullID As String 'The last set module full ID. Everytime a result/resultitem changes, the change is credited to the module
        Private _CurrModuleHasResults As Boolean 'Set when a module gets results, so that after the module has been processed, we know of the existance or non-existance of results
        ''' <summary>
        ''' Version stamp for the current page. Records whose Version equals it count as current and
        ''' are the only ones written. -2 marks a record in progress, and the value is set to -1
        ''' once the page ends.
        ''' </summary>
        Private _CurrAnalyseVersion As Integer
        Private _AllPagesInDB As Dictionary(Of String, Integer) 'Used at the start of the analysis to collect all the page IDs. Key is serial, in the form "PageSerial|Culture" (or using DEFAULT if necessary), value is page ID.
        Private _CurrTPages As Dictionary(Of String, TPage) 'culture => TPage. Keeps a local cache of the page for the culture used in the last results operation
        Private _PageResultCache As Dictionary(Of String, LocPageCache) 'Cache of options and results for the current page. Key = culture

        ''' <summary>
        ''' IDs of the home page and the project page from the last run. OnEndAnalysePage records
        ''' them and TempTest reads them. 3 and 1 are only the starting values.
        ''' </summary>
        Private _DebugHomePageID As Integer = 3
        Private _DebugProjPageID As Integer = 1


        ''' <summary>
        ''' Guards RunQueuedSpecialCommands and MarkQueuedPagesStatusInDB, so queued commands and
        ''' page status updates do not run at the same time.
        ''' </summary>
        Public LockObj
        Public Sub New()
            LockObj = New Object
        End Sub

        Friend Property CurrCulture As String
            Get
                ' Nothing or an empty string reads as ALL. Setting Nothing in OnEndAnalysePage
                ' therefore resets the culture to ALL on the next read.
                If String.IsNullOrEmpty(_CurrCulture) Then _CurrCulture = "ALL"
                Return _CurrCulture
            End Get
            Set(ByVal value As String)
                _CurrCulture = value
            End Set
        End Property
        Public Property CurrPage As OEPage
            Get
                Return _CurrPage
            End Get
            Set(ByVal value As OEPage)
                ' Cached TPages are keyed only by culture, so they belong to a single page and
                ' must be dropped when the page changes. Assigning the same page again keeps them.
                If Not Equals(_CurrPage, value) Then
                    'Changing page
                    CurrTPages.Clear()
                End If
                _CurrPage = value
            End Set
        End Property
        ''' <summary>
        ''' The most advanced SQLite interface command that can be sent to the DB, with the connection object already set. Always set the CommandText property, then execute.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend ReadOnly Property SqlCommand As Data.SQLite.SQLiteCommand
            Get
                ' Nothing until a DB has been assigned, for example by OnStartAnalyseProject.
                ' Callers such as MarkQueuedPagesStatusInDB check for Nothing before use.
                If _DB Is Nothing Then Return Nothing
                Return _DB.GetSqlCommand
            End Get
        End Property
        Private Property DB As DBResults
            Get
                Return _DB
            End Get
            Set(ByVal value As DBResults)
                _DB = value
            End Set
        End Property
        Private Property CurrTPages As Dictionary(Of String, TPage)
            Get
                ' Created on first read. Because the CurrPage setter clears it, the dictionary
                ' exists from the first page assignment onward.
                If _CurrTPages Is Nothing Then
                    _CurrTPages = New Dictionary(Of String, TPage)
                End If
                Return _CurrTPages
            End Get
            Set(ByVal value As Dictionary(Of String, TPage))
                _CurrTPages = value
            End Set
        End Property
        Private Property AllPagesInDB As Dictionary(Of String, Integer)
            Get
                If _AllPagesInDB Is Nothing Then _AllPagesInDB = New Dictionary(Of String, Integer)
                Return _AllPagesInDB
            End Get
            Set(ByVal value As Dictionary(Of String, Integer))
                _AllPagesInDB = value
            End Set
        End Property

        Friend Sub RunQueuedSpecialCommands(ByVal proj As OEProject)
            SyncLock LockObj
                Try
                    ' Runs the project's queued commands against its results DB.
                    ' OnStartAnalyseProject calls this after the connection is opened, and
                    ' exceptions are logged rather than thrown.
                    OEProject.RunQueuedCommands(proj, proj.DBResults)

                Catch ex As Exception
                    Console.BugCapture(ex, Nothing, True)
                End Try
            End SyncLock
        End Sub


        Friend Sub MarkQueuedPagesStatusInDB(ByVal proj As OEProject, ByVal paths As List(Of String))
            ' Marks the listed pages with PreliminaryCheck status inside a transaction named
            ' PageStatus. A missing project, DB or path list does nothing.
            If proj Is Nothing OrElse proj.DBResults Is Nothing OrElse paths Is Nothing OrElse paths.Count < 1 Then Exit Sub
            SyncLock LockObj
                ' _DB is switched to the project's DB so that SqlCommand targets it, and the
                ' previous value is restored in Finally. The Finally block, including the commit
                ' call, runs on every exit from the Try, the early Exit Sub lines included.
                Dim prevDB = _DB
                Try
                    _DB = proj.DBResults
                    If _DB.DBErrorSignalled Then Exit Sub
                    _DB.OpenConn(True, False)
                    If _DB.TransactionBegin("PageStatus", 100) Is Nothing Then Exit Sub
                    If SqlCommand Is Nothing Then Exit Sub

                    ' An _ALL_ entry updates every page in one statement and the other entries are
                    ' ignored. Otherwise each path is resolved to an OEPage, and paths with no
                    ' page or an empty serial are skipped.
                    If paths.Contains("_ALL_") Then
                        TPage.SQLSetStatusForAllPages(SqlCommand, TPage.enuStatus.PreliminaryCheck)
                    Else
                        For Each path As String In paths
                            Dim page = proj.ModuleManager.GetOEPage(path)
                            If page Is Nothing Then Continue For
                            Dim pageSerial = page.Serial
                            If String.IsNullOrEmpty(pageSerial) Then Continue For
                            TPage.SQLUpdateStatusBySerial(SqlCommand, pageSerial, TPage.enuStatus.PreliminaryCheck)
                        Next
                    End If
                Catch ex As Exception
                    Console.BugCapture(ex, Nothing, True)
                Finally
                    _DB.TransactionCommit("PageStatus")
                    _DB = prevDB
                End Try
            End SyncLock
        End Sub


        Friend Sub OnStartAnalyseProject(ByVal manager As PririRio.Modules.ModuleManager)
            Try
                ' _Manager is assigned even when it is Nothing, so a later OnEndAnalyseProject
                ' still finds a consistent state.
                _Manager = manager
                If manager Is Nothing Then Exit Sub

                _DB = manager.GetOEProject.DBResults
                If _DB.DBErrorSignalled Then Exit Sub
                PerfTest.A(" OpenConn()")
                ' The connection is opened before the queued commands run and before the
                ' page-serial snapshot is taken. A DB that has already signalled an error stops
                ' the whole start-up.
                _DB.OpenConn(True, False)
                PerfTest.A(" OpenConn()")

                RunQueuedSpecialCommands(manager.GetOEProject)

                'Get a dictionary of all pages for faster checking
                If DB.TransactionBegin("ProjSA", 100) Is Nothing Then Exit Sub
                ' The snapshot lets OEPageToTPage skip the database lookup for serials that are
                ' not in it. OnEndAnalyseProject clears it again.
                AllPagesInDB = _DB.TPage_AllSerials("")

                DB.TransactionCommit("ProjSA")
            Catch ex As Exception
                Console.BugCapture(ex, Nothing, True)
            End Try
        End Sub

        Friend Function CorrectAnalysisVersionByDatabase(ByVal versionCounter As Integer) As Integer
            ' Whenever a DB is present, the passed counter is ignored and the highest version
            ' found in the pages table is returned. The argument comes back unchanged only when no
            ' DB is set.
            If _DB Is Nothing Then Return versionCounter
            Dim maxVersion = _DB.FindMaxVersion("pages")
            versionCounter = maxVersion
            Return versionCounter
        End Function


        Friend Sub OnEndAnalyseProject()
            Try
                ' TempTest runs first because it needs _Manager and the open connection, and both
                ' are released right after.
                TempTest()
                _Manager = Nothing
                AllPagesInDB.Clear()
                PerfTest.A(" CloseConn()")
                _DB.CloseConn()
                PerfTest.A(" CloseConn()")
            Catch ex As Exception
                Console.BugCapture(ex, Nothing, True)
            End Try
        End Sub

        Private Sub TempTest()
            ' Debug-only dump that runs only while Console.InternalDebug is set. It loads the last
            ' results of the recorded home page, using the project page's TPage as parameters, and
            ' writes them to test_out.js under the manager's path as a JavaScript variable named
            ' pageResTest. It exits if the home page ID no longer resolves.
            If Not Console.InternalDebug Then Exit Sub
            Dim json As String
            Dim homePageID = _DebugHomePageID
            Dim projPageID = _DebugProjPageID
            'Test
            Dim hasValue As Boolean
            'Get page for testing
            Dim homeTPage = _DB.TPageFindByID(homePageID)
            If homeTPage Is Nothing Then Exit Sub
            Dim tPageParams = _DB.TPageFindByID(projPageID)

            Dim allResDict As List(Of TResult) = Nothing
            Dim allItemDict As List(Of TResultItem) = Nothing
            hasValue = _DB.GetLastResultsForTPage(homeTPage, allResDict, allItemDict, tPageParams, Nothing, Nothing, Nothing)

            json = String.Format("var {0}={1};", "pageResTest", DBResults.AllPageResultsToJSON(homeTPage, allResDict, allItemDict))
            System.IO.File.WriteAllText(_Manager.AbsPath("test_out.js"), json.ToString)
            homeTPage = Nothing
        End Sub
        'Completed 2012-10-03 Checked 2012-10-22
        Public Sub OnStartAnalysePage(ByVal page As OEPage)
            Try
                ' Assigning CurrPage clears the culture-keyed TPage cache when the page differs.
                ' The culture starts as ALL for every page.
                CurrPage = page
                CurrCulture = "ALL"
                ' The project-level pass (page Nothing) takes its version from the project
                ' counter, while a real page uses its own AnalyseCounter. Every record stamped
                ' with this value counts as current for this page.
                If page Is Nothing Then
                    _CurrAnalyseVersion = _Manager.GetOEProject.AnalysisVersionCounter
                Else
                    _CurrAnalyseVersion = page.AnalyseCounter
                End If

                ' Each page gets a fresh per-culture cache. The transaction opened here is
                ' committed in OnEndAnalysePage, so the two calls must be paired.
                _PageResultCache = New Dictionary(Of String, LocPageCache)
                _CurrPage_NewResultsCalculated = False
                DB.TransactionBegin("AllPageReadWrite", 100)

            Catch ex As Exception
                Console.BugCapture(ex, Nothing, True)
            End Try
        End Sub
        'Completed 2012-10-03
        Public Sub OnEndAnalysePage()
            ' Captured before CurrPage is cleared below. The value Project identifies the
            ' project-level pass, which the debug ID code uses.
            Dim pageType = "Project"
            If CurrPage IsNot Nothing Then pageType = CurrPage.Path
            Try
                PerfTest.A("FinalizeCurrentPage")
                ' Finalizing must come before writing. WriteAllModifiedResultsToDB only writes
                ' records whose Version equals the current analysis version, and
                ' FinalizeCurrentPage and FinalizeTResult are what assign it.
                FinalizeCurrentPage()
                PerfTest.A("FinalizeCurrentPage")

                PerfTest.A("WriteAllModifiedResultsToDB")
                WriteAllModifiedResultsToDB()
                PerfTest.A("WriteAllModifiedResultsToDB")
            Catch ex As Exception
                Console.BugCapture(ex, Nothing, True)
            End Try
            ' This is a separate Try, so the commit is still attempted when finalizing or writing
            ' throws. The end-of-page notification in Finally is skipped while the project is
            ' closing.
            Try
                PerfTest.A("TransactionCommit")
                DB.TransactionCommit("AllPageReadWrite")
                PerfTest.A("TransactionCommit")
            Catch ex As Exception
                Console.BugCapture(ex, Nothing, True)
            Finally
                If CurrPage IsNot Nothing AndAlso Not CurrPage.Project.IsClosing Then
                    OECOM.OnEndPageAnalysis(CurrPage.Project.Serial, CurrPage.Serial)
                End If
            End Try
            Try
                'TEMP
                'Store page IDs for debugging
                If CurrPage IsNot Nothing AndAlso CurrPage.Path.StartsWith("index") AndAlso CurrTPages IsNot Nothing Then _DebugHomePageID = CurrTPages("ALL").ID
                If pageType = "Project" AndAlso CurrTPages.ContainsKey("ALL") Then _DebugProjPageID = CurrTPages("ALL").ID
            Catch ex As Exception
                Console.BugCapture(ex, "CurrPage Is Nothing: " & (CurrPage Is Nothing).ToString, True)
            End Try
            ' Clearing the page, its TPages and the result cache leaves nothing from this page
            ' visible to the next page or to project-level calls.
            CurrPage = Nothing
            CurrTPages.Clear()

            _CurrAnalyseVersion = -1 'At the end of the analysis an invalid version
            _PageResultCache.Clear()
            _CurrPage_NewResultsCalculated = False
            CurrCulture = Nothing

        End Sub
        Public Sub OnBeforeProcessModule(ByVal m As PririRio.Modules.ModuleBase)
            ' Records which module is running, so GetTResultItem can stamp SrcModule. It also
            ' resets the flag that GetTResult sets when it hands out a result.
            _CurrModuleFullID = m.FullID
            _CurrModuleHasResults = False
        End Sub
        Public Sub OnAfterProcessModule(ByVal m As PririRio.Modules.ModuleBase)
            _CurrModuleFullID = Nothing
            ' 1 means the module received at least one result from GetTResult, and -1 means it
            ' received none. GetModuleLastResultsWhenNoRecalculation reads this back and treats 0
            ' as unknown.
            m.GeneratedResultsLastTime = IIf(_CurrModuleHasResults, 1, -1)
        End Sub
        Public Function GetModuleLastResultsWhenNoRecalculation(ByVal m As PririRio.Modules.ModuleBase) As Boolean
            ' Tries to reuse a module's results from its last run instead of recalculating them.
            ' False tells the caller the module must run again. True means the earlier results, or
            ' the fact that there were none, are now cached as current.
            Try
                Dim allRes As List(Of TResult) = Nothing
                Dim allItem As List(Of TResultItem) = Nothing
                ' Reuse is refused when the module has no valid earlier version (below 1), claims
                ' a version newer than this analysis, or never recorded whether it produced
                ' results (0). Example: LastResultsVersion 7 with current version 9 and
                ' GeneratedResultsLastTime 1 passes this test and goes on to load from the DB.
                If m.LastResultsVersion < 1 OrElse _
                    m.LastResultsVersion > _CurrAnalyseVersion OrElse _
                    m.GeneratedResultsLastTime = 0 Then Return False

                If m.GeneratedResultsLastTime = -1 Then
                    'Do not retrieve results
                    Return True

                ElseIf Not _DB.GetModuleLastResults(m.FullID, m.LastResultsVersion, allRes, allItem) OrElse _
                       (m.GeneratedResultsLastTime = 1 AndAlso (allRes.Count < 1 OrElse allItem.Count < 1)) Then
                    ' Reached when the DB call fails, or when the module is known to have produced
                    ' results but either list came back empty.
                    Console.LogX("Failed to get previously calculated results for " & _CurrModuleFullID & " (probably project not saved after DB update), recalculate module")
                    Return False

                Else
                    Try
                        For Each res In allRes
                            ' A result whose serial has no culture part falls under ALL. Each
                            ' result must belong to the TPage resolved for its culture on the
                            ' current page, and a different or unsaved (ID 0) TPage forces
                            ' recalculation. GetTPage also marks that TPage as in progress.
                            Dim culture = CultureFromSerial(res.Serial, True)
                            Dim currTPage = GetTPage(culture)
                            If currTPage Is Nothing OrElse res.IDPage <> currTPage.ID OrElse currTPage.ID = 0 Then
                                Return False
                            End If
                            ' Bit 1 (DontWriteToDB) keeps these unchanged reloaded records from
                            ' being written again. Stamping the current version after caching
                            ' makes GetTResultChildren and FinalizeCurrentPage treat them as
                            ' current.
                            res.Flags = res.Flags Or 1
                            Dim r = GetResultCache(culture)
                            If Not r.AddExistingTResult(res) Then
                                Console.ErrorCapture("Failed to cache previously calculated TResult: " & res.Serial)
                                Return False
                            End If
                            res.Version = _CurrAnalyseVersion
                        Next
                        For Each item In allItem
                            ' Items are cached by the culture in their serial. An item whose
                            ' serial the page's cache does not know makes the whole reuse fail.
                            item.Flags = item.Flags Or 1
                            Dim r = GetResultCache(CultureFromSerial(item.Serial, True))
                            If Not r.AddExistingTResultItem(item) Then
                                Console.ErrorCapture("Failed to cache previously calculated TResultItem: " & item.Serial)
                                Return False
                            End If
                            item.Version = _CurrAnalyseVersion
                        Next
                    Catch ex As Exception
                        Console.BugCapture(ex, Nothing, True)
                    End Try

                End If

            Catch ex As Exception
                Console.BugCapture(ex, Nothing, True)
                Return False
            End Try
            Return True
        End Function
        Public Function UpdateVersionsOfPreviousResultsWhenNoRecalculation(ByVal m As PririRio.Modules.ModuleBase) As Boolean
            PerfTest.A("   UpdateVersionsOfPreviousResults " & m.ID)
            Try
                ' Uses the same version guards as GetModuleLastResultsWhenNoRecalculation. For a
                ' module that produced results, its rows in the DB are moved from
                ' LastResultsVersion to the current version, and a failed update returns False. A
                ' module with -1 skips the DB call.
                If m.LastResultsVersion < 1 OrElse _
                   m.LastResultsVersion > _CurrAnalyseVersion OrElse _
                   (Not m.GeneratedResultsLastTime = -1 AndAlso Not _DB.UpdateVersionOfModuleResults(m.FullID, m.LastResultsVersion, _CurrAnalyseVersion)) Then
                    Return False
                End If
                ' Recording the current version on the module lets the next analysis reuse these
                ' rows again.
                m.LastResultsVersion = _CurrAnalyseVersion
            Catch ex As Exception
                Console.BugCapture(ex, Nothing, True)
                Return False
            Finally
                PerfTest.A("   UpdateVersionsOfPreviousResults " & m.ID)
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Gets a TPage for the defined or current culture. Always use this to set the status/xtra before ending the analysis
        ''' Completed 2012-10-04. Some reads of Analysis version are considered problematic as they are not critical.
        ''' </summary>
        ''' <param name="culture"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTPage(Optional ByVal culture As String = Nothing) As TPage
            ' Served from CurrTPages for the current page, otherwise read from or created in the
            ' DB. The -2 stays until FinalizeCurrentPage overwrites it with the current version,
            ' and only TPages carrying that version are written at page end.
            Dim currTPage = OEPageToTPage(Nothing, culture)
            If currTPage IsNot Nothing Then
                'ALWAYS mark as in progress, so that analysis with bugs get marked
                If currTPage.Version > -2 Then currTPage.Version = -2
            End If
            Return currTPage
        End Function

        ''' <summary>
        ''' Gets a TResult for the defined or current culture. Always use this to set the status/xtra before ending the analysis
        ''' Completed 2012-10-04. Some reads of Analysis version are considered problematic as they are not critical.
        ''' </summary>
        ''' <param name="serial"></param>
        ''' <param name="culture"></param>
        ''' <param name="onlyUpdateVersion">Set to true to avoid resetting non NA items (since there shouldn't be any)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTResult(ByVal serial As String, Optional ByVal culture As String = Nothing, Optional ByVal onlyUpdateVersion As Boolean = False) As TResult
            If culture Is Nothing Then culture = CurrCulture
            ' A short serial such as R1 is expanded with the page serial and culture before the
            ' lookup. The cache creates the database row if it is missing.
            serial = GetTResultFullSerial(serial, culture)
            Dim cache = GetResultCache(culture)
            Dim result = cache.GetTResult(serial)
            If result IsNot Nothing Then
                ' Any result handed out flags the page for rescoring, and OnAfterProcessModule
                ' later records that the running module produced results.
                _CurrPage_NewResultsCalculated = True
                ' onlyUpdateVersion stamps the current version and keeps the old content.
                ' Otherwise, the first access in an analysis clears score, weight and texts and
                ' marks -2, so the module rebuilds the result and FinalizeCurrentPage finalizes
                ' it. Later accesses in the same run see -2 and keep what the module has already
                ' written.
                If onlyUpdateVersion Then
                    result.Version = _CurrAnalyseVersion
                ElseIf result.Version > -2 Then
                    result.Version = -2
                    result.Score = 0
                    result.Weight = 0
                    result.Title = ""
                    result.Description = ""
                    result.BranchAddress = ""
                    result.Xtra = ""
                End If
                _CurrModuleHasResults = True
            End If
            Return result
        End Function

        ''' <summary>
        ''' Gets a TResultItem for the defined or current culture. Always use this instead of creating a new TResultItem.
        ''' Completed 2012-10-04. Some reads of Analysis version are considered problematic as they are not critical.
        ''' </summary>
        ''' <param name="serial"></param>
        ''' <param name="parentSerial"></param>
        ''' <param name="culture"></param>
        ''' <param name="onlyUpdateVersion">Set to true to avoid resetting non NA items (since there shouldn't be any)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTResultItem(ByVal serial As String, ByVal parentSerial As String, Optional ByVal culture As String = Nothing, Optional ByVal onlyUpdateVersion As Boolean = False) As TResultItem
            If culture Is Nothing Then culture = CurrCulture
            ' Without a parent serial, the parent is taken from the item's serial using
            ' AllExceptLastInSplit on backslash. Both serials are then expanded to full form.
            If parentSerial Is Nothing Then parentSerial = AllExceptLastInSplit(serial, "\")
            parentSerial = GetTResultFullSerial(parentSerial, culture)
            serial = GetTResultItemFullSerial(serial, parentSerial, culture)
            Dim cache = GetResultCache(culture)
            ' The parent is fetched through the cache directly rather than through GetTResult. It
            ' is therefore neither reset nor marked in progress here, and a parent that cannot be
            ' found or created yields Nothing.
            Dim item = cache.GetTResultItem(serial, parentSerial)

            If item IsNot Nothing Then
                If onlyUpdateVersion Then
                    item.Version = _CurrAnalyseVersion
                ElseIf item.Version > -2 Then
                    item.Version = -2
                    item.Score = 0
                    item.Weight = 0
                    item.RunToolJSON = "" 'Store element(s) that triggers the guideline results
                    item.Description = ""
                End If

                ' Items touched while a module runs are attributed to that module. Outside a
                ' module the item keeps its previous SrcModule.
                If Not String.IsNullOrEmpty(_CurrModuleFullID) Then item.SrcModule = _CurrModuleFullID
            End If
            Return item
        End Function

        Friend Function GetTPageSerialWithCulture(Optional ByVal culture As String = Nothing, Optional ByVal onlyLast10Chars As Boolean = False) As String
            Try
                If culture Is Nothing Then culture = CurrCulture
                Dim page = GetTPage(culture)
                Dim pageSerial = page.Serial
                ' Keeping only the last 10 characters keeps result serials short. Any failure,
                ' such as no TPage being available, is logged and returns Nothing.
                If onlyLast10Chars AndAlso pageSerial.Length > 10 Then pageSerial = pageSerial.Substring(pageSerial.Length - 10)
                Return SerialWithCulture(pageSerial, culture)
            Catch ex As Exception
                Console.BugCapture(ex, Nothing, True)
                Return Nothing
            End Try
        End Function
        Friend Function GetTResultFullSerial(ByVal serial As String, Optional ByVal culture As String = Nothing) As String
            ' A serial that already contains a backslash is taken as full. Example: page serial
            ' 0123456789ABCD, culture fr and serial R1 give 456789ABCD|fr\R1. With culture ALL the
            ' culture part is omitted.
            If Not serial.Contains("\") Then
                If culture Is Nothing Then culture = CurrCulture
                serial = GetTPageSerialWithCulture(culture, True) & "\" & serial
            End If
            Return serial
        End Function
        Friend Function GetTResultItemFullSerial(ByVal serial As String, ByVal parentSerial As String, Optional ByVal culture As String = Nothing) As String
            ' Example: item I1 under parent R1, on the page above with culture fr, becomes
            ' 456789ABCD|fr\R1\I1. A parent that is already full is used as given.
            If serial.Contains("\") Then Return serial
            If culture Is Nothing Then culture = CurrCulture
            If Not parentSerial.Contains("\") Then parentSerial = GetTResultFullSerial(parentSerial, culture)
            serial = parentSerial & "\" & serial
            Return serial
        End Function
        Private Shared Function SerialWithCulture(ByVal serial As String, ByVal culture As String) As String
            ' Appends |culture unless the serial already carries one or the culture is ALL.
            ' Example: P1 with fr gives P1|fr, and P1 with ALL stays P1.
            If String.IsNullOrEmpty(culture) Then Return serial
            If Not serial.Contains("|") AndAlso culture <> "ALL" Then serial = serial & "|" & culture
            Return serial
        End Function
        Public Shared Function CultureFromSerial(ByVal serial As String, Optional ByVal returnALLforDEFAULT As Boolean = False) As String
            Const charStart = "|"
            Const charEnd = "\"
            Dim def = "DEFAULT"
            If returnALLforDEFAULT Then def = "ALL"
            ' Returns the text between the first | and the next backslash, or the end of the
            ' string. Example: P1|fr\R1 gives fr. A serial without | gives DEFAULT, or ALL when
            ' returnALLforDEFAULT is set.
            If String.IsNullOrEmpty(serial) Then Return def
            Dim iStart = serial.IndexOf(charStart)
            If iStart < 0 Then Return def
            Dim iEnd = serial.IndexOf(charEnd, iStart)
            If iEnd < 0 Then iEnd = serial.Length
            Return serial.Substring(iStart + 1, iEnd - iStart - 1)
        End Function

        Friend Function GetTPages_AllCultures() As Dictionary(Of String, TPage)
            ' Returns the live dictionary rather than a copy. The field itself is only created by
            ' the CurrTPages property.
            Return _CurrTPages
        End Function

        Friend Function GetTResultItemParent(ByVal item As TResultItem) As TResult
            ' Finds the parent through each culture cache's ID-to-serial map. The parent must
            ' already have been loaded or created in this page's cache, otherwise the result is
            ' Nothing.
            Dim iParent As Integer = item.IDResult
            Dim parentSerial As String = Nothing
            For Each pageDict In _PageResultCache
                With pageDict.Value
                    If .TResultIDs Is Nothing Then Continue For
                    If .TResultIDs.TryGetValue(iParent, parentSerial) Then Return .GetTResult(parentSerial)
                End With
            Next
            Return Nothing
        End Function
        Friend Function GetTResultChildren(ByVal r As TResult) As List(Of TResultItem)
            Dim allChildren = New List(Of TResultItem)
            Dim iParent As Integer = r.ID
            ' Only items stamped with the current analysis version count, so items not touched in
            ' this run are ignored. Example: two cached items pointing to result 12, one at the
            ' current version and one at an older version, yield one child.
            For Each pageDict In _PageResultCache
                With pageDict.Value
                    For Each itemKeyValue In .TResultItems
                        With itemKeyValue
                            If .Value.Version = _CurrAnalyseVersion AndAlso .Value.IDResult = iParent Then
                                allChildren.Add(.Value)
                            End If
                        End With
                    Next
                End With
            Next
            Return allChildren
        End Function
        Friend Function GetAllPageTResults() As Dictionary(Of String, List(Of TResult))
            Dim allTResults = New Dictionary(Of String, List(Of TResult))
            ' Copies each culture's results into new lists, so the caller iterates a snapshot
            ' rather than the cache dictionaries.
            For Each res In _PageResultCache
                Dim key = res.Key
                Dim val = res.Value
                Dim currList = New List(Of TResult)
                currList.AddRange(val.TResults.Values)
                allTResults(key) = currList
            Next
            Return allTResults
        End Function

        Public Function IsPageDisabled(Optional ByVal culture As String = "ALL") As Boolean
            ' This goes through GetTPage, which also marks the culture's TPage as in progress
            ' (-2).
            Return GetTPage(culture).Disabled
        End Function

        Public Function IsResultDisabled(ByVal item As TResult) As Boolean
            Return item.Disabled OrElse IsPageDisabled("ALL")
        End Function

        Public Function IsResultDisabled(ByVal serial As String, Optional ByVal culture As String = Nothing) As Boolean
            ' GetTResult is called without onlyUpdateVersion. Checking a result not yet touched in
            ' this analysis therefore also resets its content and marks it -2.
            If culture IsNot Nothing Then serial = SerialWithCulture(serial, culture)
            Return IsResultDisabled(GetTResult(serial, culture, False))
        End Function

        Public Function IsResultItemDisabled(ByVal item As TResultItem) As Boolean
            ' A user-confirmed OK item or a disabled page counts as disabled. Otherwise the parent
            ' result's flag decides. When no parent is cached, the error is logged and Nothing
            ' converts to False.
            If item.State = TResultItem.enuState.OK_User OrElse IsPageDisabled("ALL") Then Return True
            Dim parent = GetTResultItemParent(item)
            If parent IsNot Nothing Then Return parent.Disabled
            Console.ErrorCapture("Failed to find parent for result item " & item.ID)
            Return Nothing
        End Function

        Public Function IsResultItemDisabled(ByVal serial As String, ByVal parentSerial As String, Optional ByVal culture As String = Nothing) As Boolean
            Return IsResultItemDisabled(GetTResultItem(serial, parentSerial, culture, False))
        End Function

        Private Function OEPageToTPage(Optional ByVal page As OEPage = Nothing, Optional ByVal culture As String = Nothing) As TPage
            If culture Is Nothing Then culture = CurrCulture
            ' Only requests for the current page (page Nothing) are served from the cache. An
            ' explicit page always goes to the DB, and its TPage is cached as well when it equals
            ' CurrPage.
            If page Is Nothing AndAlso CurrTPages.ContainsKey(culture) Then Return CurrTPages(culture)
            If _DB Is Nothing Then Return Nothing
            If page Is Nothing Then page = CurrPage
            Dim serial = "ALL"
            If page IsNot Nothing Then serial = page.Serial
            If String.IsNullOrEmpty(serial) Then Return Nothing

            Dim resPage As TPage = Nothing
            ' While the project snapshot is loaded, a serial missing from it skips the DB query
            ' and goes straight to creating a row. An empty snapshot means every request queries
            ' the DB.
            If AllPagesInDB.Count > 0 Then
                If AllPagesInDB.ContainsKey(serial) Then resPage = _DB.TPageFindBySerialAndCulture(serial, culture)
            Else
                resPage = _DB.TPageFindBySerialAndCulture(serial, culture)
            End If
            If resPage Is Nothing Then
                ' New rows start with Status 1 and are added immediately so they get an ID. The
                ' snapshot then records the ID under the serial|culture key.
                resPage = New TPage(serial)
                resPage.Culture = culture
                resPage.Status = 1
                resPage = _DB.TPageAdd(resPage)
                AllPagesInDB.Item(SerialWithCulture(serial, culture)) = resPage.ID
            End If
            If Equals(page, CurrPage) Then CurrTPages(culture) = resPage
            Return resPage
        End Function

        Private Function GetResultCache(ByVal culture As String) As LocPageCache
            ' One LocPageCache exists per culture for the current page and is created on first
            ' use. Its constructor resolves, or creates, the TPage and loads the serials the DB
            ' already knows for it.
            If _PageResultCache Is Nothing Then _PageResultCache = New Dictionary(Of String, LocPageCache)
            Dim cache As LocPageCache = Nothing
            If Not _PageResultCache.TryGetValue(culture, cache) OrElse cache Is Nothing Then
                cache = New LocPageCache(culture, CurrPage, Me)
                _PageResultCache(culture) = cache
            End If
            Return cache
        End Function

        Private Function WriteAllModifiedResultsToDB() As Boolean
            'Today we will always rewrite all results, just because it's easier (no chance of error)
            'We could easily improve writing speed a lot by only updating what changed
            'UNLESS: Opening the results page would also make use of the version...

            'Write the TPages. Not entirely sure why we do this in this way.
            If _PageResultCache Is Nothing OrElse _CurrTPages Is Nothing Then Return Nothing
            ' A missing cache returns Nothing, which converts to False. TPages are updated only
            ' when FinalizeCurrentPage has stamped them with the current version, and each culture
            ' cache then writes its own results and items.
            For Each tPageKeyValue In _CurrTPages
                Dim culture = tPageKeyValue.Key
                Dim currTPage = tPageKeyValue.Value
                If currTPage.Version = _CurrAnalyseVersion Then DB.TPageUpdate(currTPage)
            Next

            'Write the results and items
            For Each resultItemKeyValue In _PageResultCache
                Dim culture = resultItemKeyValue.Key
                Dim locCache = resultItemKeyValue.Value
                locCache.WriteAllModifiedResultsToDB(_CurrAnalyseVersion)
            Next
            Return True
        End Function

        Public Function IsDBBroken() As Boolean
            Return _DB IsNot Nothing AndAlso _DB.DBErrorSignalled
        End Function
        Public Sub ForceCloseDBConnection()
            Try
                ' Errors from closing are swallowed, so this can be called whatever the connection
                ' state is.
                If _DB IsNot Nothing Then _DB.CloseConn()
            Catch ex As Exception
                'Error if already closed
            End Try

        End Sub

        ''' <summary>
        ''' Set a result after it's been filtered, assign it the current analyse version number
        ''' </summary>
        ''' <param name="item"></param>
        ''' <param name="descr"></param>
        ''' <param name="elemIDs"></param>
        ''' <param name="score"></param>
        ''' <param name="weight"></param>
        ''' <remarks></remarks>
        Public Sub SetTResultItem(ByVal item As TResultItem, ByVal descr As String, ByVal elemIDs As String, ByVal score As Integer, Optional ByVal weight As Integer = -1)
            ' The parent must be in a page cache, otherwise the item is left untouched. A negative
            ' weight keeps the existing weight. Stamping the current version marks the item as
            ' finished, which GetTResultChildren requires before it counts the item.
            Dim parent = GetTResultItemParent(item)
            If parent Is Nothing Then
                Console.ErrorCapture("  Failed to find parent TResult for " & item.Serial)
                Exit Sub
            End If
            item.Score = score
            ParamsTResult.ApplyToTResultItem(item, parent, descr)
            If elemIDs Is Nothing Then elemIDs = ""
            item.IDElement = elemIDs
            If weight >= 0 Then item.Weight = weight
            item.Version = _CurrAnalyseVersion
        End Sub

        Friend Sub SetAutoTRItemSrcModule(ByVal tri As TResultItem, ByVal moduleShortID As String)
            ' SrcModule becomes moduleShortID.target, where the target comes from
            ' ModuleManager.TargetFromPage for the current page. At project level only the short
            ' ID is stored.
            If String.IsNullOrEmpty(moduleShortID) Then
                Console.ErrorCapture("AutoOk result item: module ID not set - " & tri.Serial)
                Exit Sub
            End If
            Dim srcModule = moduleShortID
            Dim p = _CurrPage
            If p IsNot Nothing Then
                Dim targetID = PririRio.Modules.ModuleManager.TargetFromPage(p)
                srcModule = srcModule & "." & targetID
            End If
            tri.SrcModule = srcModule
        End Sub
        Public Sub FinalizeTResult(ByVal r As TResult, Optional ByVal weight As Integer = -1, Optional ByVal score As Integer = -1)
            If r Is Nothing Then Exit Sub
            ' Stamping the version first means the result is written even when it ends up hidden.
            ' Children are the cached items of this run whose IDResult matches.
            r.Version = _CurrAnalyseVersion
            Dim allChildren = GetTResultChildren(r)
            ParamsTResult.ApplyOkAutoItemIfNoChildren(Me, r, allChildren)
            ' The count is checked after the auto-OK step. An empty list hides the result: a score
            ' of -1 and a weight of 0 also keep it out of the page score, which counts only
            ' positive scores and weights.
            If allChildren.Count < 1 Then
                'This result has no children items, so don't show it
                r.Score = -1
                r.Weight = 0
                Exit Sub
            End If
            ParamsTResult.ApplyToTResult(r, allChildren, weight >= 0)
            ' A non-negative score from the caller wins, otherwise the weighted mean of the
            ' children is used. A non-negative weight from the caller overrides the one set by
            ' ApplyToTResult.
            If score < 0 Then score = _CalculateTResultScore(r, allChildren)
            r.Score = score
            If weight >= 0 Then r.Weight = weight
        End Sub
        Private Function _CalculateTResultScore(ByVal r As TResult, ByRef childItems As List(Of TResultItem)) As Integer
            ' Only children with a positive score that are not user-confirmed OK count. Example:
            ' weight 2 at score 100 and weight 1 at score 40 give (200+40)/3 = 80. No counted
            ' weight gives 0.
            If childItems Is Nothing Then childItems = GetTResultChildren(r)
            Dim totalWeight As Integer = 0
            Dim weightedScore As Integer = 0
            For Each itm In childItems
                If itm.Score > 0 AndAlso itm.State <> TResultItem.enuState.OK_User Then
                    totalWeight += itm.Weight
                    weightedScore += itm.Weight * itm.Score
                End If
            Next
            If totalWeight <= 0 Then Return 0
            ' Math.Round rounds halves to even, so a mean of 72.5 becomes 72.
            Return Math.Round(weightedScore / totalWeight)
        End Function

        Public Sub FinalizeCurrentPage()
            ' Without a TPage dictionary there is nothing to stamp or score.
            Dim pageAllCults = GetTPages_AllCultures()
            If pageAllCults Is Nothing Then Exit Sub
            'Set the current version # to the page
            For Each kvpPage In pageAllCults 'For each culture dependent page
                ' Every TPage touched for this page gets the current version and Status 0, which
                ' lets WriteAllModifiedResultsToDB write it. Score and Xtra are cleared only when
                ' results changed, because they are recomputed below.
                With kvpPage.Value
                    .Version = _CurrAnalyseVersion
                    .Status = 0
                    If _CurrPage_NewResultsCalculated Then
                        .Score = 0
                        .Xtra = ""
                    End If
                End With
            Next

            If Not _CurrPage_NewResultsCalculated Then Exit Sub 'Don't recalculate score or anything else if no results change. 
            Dim pageResults = GetAllPageTResults()
            For Each kvpResults In pageResults
                Dim culture = kvpResults.Key
                ' A culture that has results but no TPage in CurrTPages is logged and skipped.
                If Not pageAllCults.ContainsKey(culture) Then
                    Console.ErrorCapture("TPage missing for culture " & culture & " - " & CurrPage.Path)
                    Continue For
                End If
                Dim pageEachCult = pageAllCults(culture)            'Get local tpage
                Dim allTResults = kvpResults.Value
                Dim baseWeight = 50
                Dim baseScore = 100
                Dim totalWeight As Integer = 0 'Total weight of all non-disabled children
                Dim weightedScore As Integer = 0 'Total score of all non-disabled children, multiplied by their weight

                For Each CurrRes In allTResults
                    ' Results still at -2 were reset by GetTResult in this run and are finalized
                    ' now. Results already at the current version, from reuse or
                    ' onlyUpdateVersion, only get the auto-OK check. Older results are left out of
                    ' the score.
                    If CurrRes.Version = -2 Then
                        FinalizeTResult(CurrRes)
                    ElseIf CurrRes.Version = _CurrAnalyseVersion Then
                        Dim resChildren = GetTResultChildren(CurrRes)
                        ParamsTResult.ApplyOkAutoItemIfNoChildren(Me, CurrRes, resChildren)
                    End If
                    If CurrRes.Version <> _CurrAnalyseVersion Then Continue For 'Don't update the score for this result if it didn't update text
                    If CurrRes.Disabled Then
                        Continue For
                    End If
                    Dim resultScore = CurrRes.Score
                    Dim resultWeight = CurrRes.Weight
                    ' Disabled results, and results with zero weight or a non-positive score
                    ' (including hidden ones at -1), do not count.
                    If resultWeight > 0 And resultScore > 0 Then
                        totalWeight += resultWeight
                        weightedScore += resultWeight * resultScore
                    End If
                Next
                ' A base weight of 50 at score 100 pulls the page score up. Example: one result
                ' with weight 50 and score 60 gives (5000+3000)/(50+50) = 80. Without counted
                ' results the score stays at the 0 set above.
                If totalWeight > 0 Then pageEachCult.Score = Math.Round((baseWeight * baseScore + weightedScore) / (baseWeight + totalWeight))
                ' Each culture's TPage gets its own summary JSON.
                pageEachCult.Xtra = _CalcPageSummary(pageEachCult)
            Next
        End Sub

        Private Class LocPageCache
            ''' <summary>
            ''' Holds one culture's results and items for the current page. The serial-to-ID maps
            ''' list every row the DB has for the page, while the object dictionaries hold only the
            ''' records loaded or created in this run.
            ''' </summary>
            Private _Culture As String
            Private _Parent As DBResultsBuffer

            Private _TResultSerials As Dictionary(Of String, Integer) 'key = serial, value = ID
            Private _TResultIDs As Dictionary(Of Integer, String) 'key = ID, value = Serial
            Private _TResultItemSerials As Dictionary(Of String, Integer)
            Private _TResults As Dictionary(Of String, TResult)
            Private _TResultItems As Dictionary(Of String, TResultItem)


            Friend Property TResultIDs As Dictionary(Of Integer, String)
                Get
                    Return _TResultIDs
                End Get
                Set(ByVal value As Dictionary(Of Integer, String))
                    _TResultIDs = value
                End Set
            End Property
            Friend Property TResults As Dictionary(Of String, TResult)
                Get
                    Return _TResults
                End Get
                Set(ByVal value As Dictionary(Of String, TResult))
                    _TResults = value
                End Set
            End Property
            Friend Property TResultItems As Dictionary(Of String, TResultItem)
                Get
                    Return _TResultItems
                End Get
                Set(ByVal value As Dictionary(Of String, TResultItem))
                    _TResultItems = value
                End Set
            End Property
            Public Property Culture() As String
                Get
                    Return _Culture
                End Get
                Set(ByVal value As String)
                    _Culture = value
                End Set
            End Property
            Public Sub New(ByVal cultureName As String, ByVal page As OEPage, ByVal parent As DBResultsBuffer)
                _Culture = cultureName
                _Parent = parent
                ' Resolves, and may create, the TPage for this culture so its ID can scope the
                ' serial queries. The reverse ID map is built from the result serials.
                Dim currTPage = _Parent.OEPageToTPage(page, cultureName)
                _TResults = New Dictionary(Of String, TResult)
                _TResultIDs = New Dictionary(Of Integer, String)
                _TResultItems = New Dictionary(Of String, TResultItem)
                _TResultSerials = parent.DB.TResult_AllSerials(currTPage.ID, "")
                ' A page without results starts with an empty item map and no item query.
                If _TResultSerials Is Nothing Then
                    _TResultSerials = New Dictionary(Of String, Integer)
                    _TResultItemSerials = New Dictionary(Of String, Integer)
                Else
                    For Each kvp In _TResultSerials
                        _TResultIDs(kvp.Value) = kvp.Key
                    Next
                    _TResultItemSerials = parent.DB.TResultItem_PageAllSerials(currTPage.ID, "")
                    If _TResultItemSerials Is Nothing Then _TResultItemSerials = New Dictionary(Of String, Integer)
                End If
            End Sub

            Public Function GetTResult(ByVal serial As String) As TResult
                Dim allRes As Dictionary(Of String, Integer) = _TResultSerials
                Dim d As Dictionary(Of String, TResult) = _TResults
                If allRes Is Nothing OrElse d Is Nothing Then Return Nothing
                Dim currID As Integer = 0
                Dim res As TResult = Nothing
                ' A serial the DB already knows is loaded once by ID and then served from the
                ' dictionary. An unknown serial gets a new row straight away.
                If allRes.TryGetValue(serial, currID) Then
                    'Try to get object
                    If Not d.TryGetValue(serial, res) Then
                        'Create object
                        res = _Parent.DB.TResultFindByID(currID)
                        d(serial) = res
                    End If
                Else
                    'Save the TResult, as we need it now (otherwise the DB query returns an old version)
                    res = New TResult(_Parent.GetTPage(Culture).ID, serial)
                    res.Token = ""
                    res.Title = ""
                    res.Description = ""
                    res.Xtra = ""
                    res.BranchAddress = ""
                    Try
                        ' A failed add is logged and returns Nothing, leaving the maps unchanged.
                        ' On success all three maps gain the new ID and serial, so
                        ' GetTResultItemParent can find the result.
                        res = _Parent.DB.TResultAdd(res, False)
                    Catch ex As Exception
                        Console.BugCapture(ex, serial, True)
                        Return Nothing
                    End Try

                    allRes(serial) = res.ID
                    d(serial) = res
                    _TResultIDs.Item(res.ID) = serial
                End If
                Return res
            End Function
            Public Function GetTResultItem(ByVal serial As String, ByVal parentSerial As String) As TResultItem
                'Get parent
                Dim parentRes = GetTResult(parentSerial)
                If parentRes Is Nothing Then Return Nothing
                Dim parentID = parentRes.ID

                Dim d As Dictionary(Of String, TResultItem) = TResultItems
                Dim allItm As Dictionary(Of String, Integer) = _TResultItemSerials
                If allItm Is Nothing OrElse d Is Nothing Then Return Nothing
                Dim currID As Integer = Nothing
                Dim res As TResultItem = Nothing
                ' Items are found only among the serials the DB listed for this page when the
                ' cache was built, plus those added since.
                If allItm.TryGetValue(serial, currID) Then
                    If Not d.TryGetValue(serial, res) Then
                        'We haven't got this object loaded yet, so load it
                        res = _Parent.DB.TResultItemFindByID(currID)
                        ' An existing row whose parent ID differs from the requested parent is
                        ' replaced by a new item bound to that parent and written back. The new
                        ' item is what gets cached.
                        If res.IDResult <> parentRes.ID Then
                            'The result item has changed parent, so reset it just in case
                            Dim newItm As New TResultItem(parentRes.ID, serial)
                            res = newItm
                            _Parent.DB.TResultItemUpdate(res)
                        End If
                        d(serial) = res
                    End If
                Else
                    'Default values are reset here
                    res = New TResultItem(parentID, serial)
                    res.State = TResultItem.enuState.NA_Auto
                    res.Description = ""
                    res.Xtra = ""
                    res.Token = ""
                    res.Solution = ""
                    res.RunToolJSON = ""
                    res.IDElement = ""
                    ' Added to the DB immediately so the item has an ID, then recorded in both
                    ' maps.
                    res = _Parent.DB.TResultItemAdd(res)
                    allItm.Item(serial) = res.ID
                    d(serial) = res
                End If
                Return res
            End Function

            Public Function AddExistingTResult(ByVal result As TResult) As Boolean
                Dim allRes As Dictionary(Of String, Integer) = _TResultSerials
                Dim d As Dictionary(Of String, TResult) = _TResults
                ' Accepts only records whose serial the DB already lists for this page. An object
                ' that is already cached is kept, and the passed one is not stored. A missing map
                ' returns Nothing, which converts to False.
                If allRes Is Nothing OrElse d Is Nothing Then Return Nothing

                If allRes.ContainsKey(result.Serial) Then
                    'Try to get object
                    If Not d.ContainsKey(result.Serial) Then
                        'Add object
                        d(result.Serial) = result
                    End If
                Else
                    'Failed to cache 
                    Return False
                End If
                Return True
            End Function
            Public Function AddExistingTResultItem(ByVal result As TResultItem) As Boolean
                Dim allItm As Dictionary(Of String, Integer) = _TResultItemSerials
                Dim d As Dictionary(Of String, TResultItem) = TResultItems
                ' Same rules as AddExistingTResult, applied to the item maps.
                If allItm Is Nothing OrElse d Is Nothing Then Return Nothing

                If allItm.ContainsKey(result.Serial) Then
                    'Try to get object
                    If Not d.ContainsKey(result.Serial) Then
                        'Add object
                        d(result.Serial) = result
                    End If
                Else
                    'Failed to cache 
                    Return False
                End If
                Return True
            End Function

            Public Sub WriteAllModifiedResultsToDB(ByVal analyseCounter As Integer)
                Try
                    'Write the results
                    If TResults IsNot Nothing Then
                        For Each resultKeyValue In TResults
                            Dim currResult = resultKeyValue.Value
                            ' Writes only records stamped with analyseCounter that lack the
                            ' DontWriteToDB bit. Records reused unchanged from an earlier run
                            ' carry that bit.
                            If currResult.Version = analyseCounter AndAlso (currResult.Flags And EnuFlagsResults.DontWriteToDB) <> EnuFlagsResults.DontWriteToDB Then _Parent.DB.TResultUpdate(currResult, False)
                        Next
                    End If
                    If TResultItems IsNot Nothing Then
                        For Each resultKeyValue In TResultItems
                            Dim currResultItem = resultKeyValue.Value
                            If currResultItem.Version = analyseCounter And Not (currResultItem.Flags And EnuFlagsResults.DontWriteToDB) = EnuFlagsResults.DontWriteToDB Then
                                _Parent.DB.TResultItemUpdate(currResultItem)
                            End If
                        Next
                    End If
                Catch ex As Exception
                    ' An exception stops the remaining writes for this culture and is logged.
                    ' Other cultures are still written by the caller's loop.
                    Console.BugCapture(ex, Nothing, True)
                End Try
            End Sub


        End Class
    End Class
End Namespace
