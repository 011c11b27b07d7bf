' Keeps one manager per project serial and runs that project's analysis modules in three ordered
' stages: global start, per page, and global end. On first need, the static type lists are turned
' into a map from each type's cID value to its type and into an ordered list of IDs for each
' stage. AnalysePages builds a to-do list of page files that exist and opens a DB result session.
' It runs the global-start modules once, then the page modules for each page, and finally the
' global-end modules before closing the session. Module instances are cached per manager under
' "moduleID" or "moduleID.target", so every page gets its own instance of each page module. Every
' stage runs while holding the DBResBuffer lock, between OnStartAnalysePage and OnEndAnalysePage.
Imports zenleTro.Tools

Namespace Modules
    <Serializable()> _
    Friend Class ModuleManager

        ''' <summary>
        ''' Threshold for IsMemoryEconomyMode, compared against pages × cultures; for example 10
        ''' pages × 3 cultures = 30 reaches it.
        ''' </summary>
        Friend Const CManyPages As Integer = 30

        ''' <summary>
        ''' Array order is run order for the GlobalStart stage; each type needs a static cID field,
        ''' read by reflection in _GetClasscID.
        ''' </summary>
        Friend Shared ListModulesGlobalStart() As Type = { _
             GetType(MGlobalSrcInputs), _
             GetType(MProjExternalServices), _
             GetType(MProjExtWMT), _
             GetType(MProjExtVarious) _
        }

        ''' <summary>
        ''' Every page runs these modules in this order; the first failure ends the quick pass and
        ''' triggers a forced rerun of the whole list (see _ModuleProcessLoop).
        ''' </summary>
        Friend Shared ListModulesEachPage() As Type = { _
             GetType(MPageInitUpdateTest), _
             GetType(MPageExternalServices), _
             GetType(MPageSrcInputs), _
             GetType(MPageLinks), _
             GetType(MPageCSS), _
             GetType(MPageWeight), _
             GetType(MContentBalance), _
             GetType(MHtmlIntegrity), _
             GetType(MPageVsOthers), _
             GetType(MPageExternalServicesApply) _
        }

        ''' <summary>
        ''' Empty, so the GlobalEnd stage gets an ID list but runs no modules.
        ''' </summary>
        Friend Shared ListModulesGlobalEnd() As Type = {}

        ''' <summary>
        ''' Nothing means "not built yet"; _CreateByID and AnalysePages check for this and call
        ''' _InitModuleSequence.
        ''' </summary>
        Friend Shared AllModulesTypeIDs As Dictionary(Of String, Type) = Nothing
        ''' <summary>
        ''' Per-stage ordered ID lists; a duplicated cID appears twice in a list but maps to only
        ''' the later type in AllModulesTypeIDs.
        ''' </summary>
        Friend Shared SequenceModulesIDs As Dictionary(Of EnuAnalysisStage, List(Of String)) = Nothing

        ''' <summary>
        ''' Shared cache of managers by project serial, kept in step with OEProject.ModuleManager by
        ''' GetManager.
        ''' </summary>
        Private Shared _All As New Dictionary(Of String, ModuleManager)
        ''' <summary>
        ''' Set by GetManager on every call; while empty, GetOEProject returns Nothing and most
        ''' project-dependent members fall back to Nothing, False or 0.
        ''' </summary>
        Private _ProjID As String
        ''' <summary>
        ''' Module instance cache keyed by full ID ("moduleID" or "moduleID.page:path"); it can hold
        ''' Nothing for IDs that could not be created.
        ''' </summary>
        Private _Modules As Dictionary(Of String, ModuleBase)

        Friend Enum EnuAnalysisStage As Integer
            GlobalStart = 0
            Pages = 1
            GlobalEnd = 2
        End Enum

        ''' <summary>
        ''' Protected so instances come from GetManager, which registers them with the project and
        ''' the shared cache.
        ''' </summary>
        Protected Sub New()
            DataItems.ParamsTResult.Init()
        End Sub

        ''' <summary>
        ''' Looks up a static field named cID, public or not, and returns its value as the module's
        ''' short ID; a type without that field gets Nothing from GetField, and the GetValue call
        ''' then fails.
        ''' </summary>
        Private Shared Function _GetClasscID(ByVal t As Type) As String
            Dim fld As Reflection.FieldInfo = t.GetField( _
                        "cID", Reflection.BindingFlags.Static _
                        Or Reflection.BindingFlags.NonPublic _
                        Or Reflection.BindingFlags.Public)
            Return CType(fld.GetValue(Nothing), String)
        End Function

        ''' <summary>
        ''' Activator.CreateInstance needs a public parameterless constructor, and the cast fails if
        ''' the type does not derive from ModuleBase.
        ''' </summary>
        Private Shared Function _CreateByType(ByVal t As Type) As ModuleBase
            Dim myInstance As ModuleBase = CType(Activator.CreateInstance(t), ModuleBase)
            Return myInstance
        End Function

        ''' <summary>
        ''' Rebuilds both shared maps from scratch; each stage list keeps the order of its source
        ''' array.
        ''' </summary>
        Private Shared Sub _InitModuleSequence()
            SequenceModulesIDs = New Dictionary(Of EnuAnalysisStage, List(Of String))
            AllModulesTypeIDs = New Dictionary(Of String, Type)

            Dim Global1ID As String
            Dim Global1T As Type

            Dim PageID As String
            Dim PageT As Type

            Dim Global2ID As String
            Dim Global2T As Type

            SequenceModulesIDs(EnuAnalysisStage.GlobalStart) = New List(Of String)
            For Each t As Type In ListModulesGlobalStart
                Global1T = t
                Global1ID = _GetClasscID(Global1T)
                AllModulesTypeIDs(Global1ID) = Global1T
                SequenceModulesIDs(EnuAnalysisStage.GlobalStart).Add(Global1ID)
            Next

            SequenceModulesIDs(EnuAnalysisStage.Pages) = New List(Of String)
            For Each t As Type In ListModulesEachPage
                PageT = t
                PageID = _GetClasscID(PageT)
                AllModulesTypeIDs(PageID) = PageT
                SequenceModulesIDs(EnuAnalysisStage.Pages).Add(PageID)
            Next

            SequenceModulesIDs(EnuAnalysisStage.GlobalEnd) = New List(Of String)
            For Each t As Type In ListModulesGlobalEnd
                Global2T = t
                Global2ID = _GetClasscID(Global2T)
                AllModulesTypeIDs(Global2ID) = Global2T
                SequenceModulesIDs(EnuAnalysisStage.GlobalEnd).Add(Global2ID)
            Next

        End Sub

        ''' <summary>
        ''' Builds the type map on first use, and returns Nothing for an unknown short ID instead of
        ''' throwing.
        ''' </summary>
        Private Shared Function _CreateByID(ByVal shortID As String) As ModuleBase
            If AllModulesTypeIDs Is Nothing Then
                _InitModuleSequence()
            End If

            Dim t As Type = Nothing
            If Not AllModulesTypeIDs.TryGetValue(shortID, t) Then
                Return Nothing
            End If
            Return _CreateByType(t)
        End Function

        Public Shared Sub TestOnStart()
            Dim to1 As Integer = 0
            Dim tb2 As Boolean = False
            Dim ts3 As String = "test"
            Dim ts12 As String = ""
            Dim CDefaultOutputTestTimeout As Integer = 10000000
            Dim m_State As Various.RunWithTimeout.EnuState = Nothing
            Dim tl4 As Long = 0
            Dim ts5 As String = Nothing
            Dim to6 As Integer = 0
        End Sub

        Public Shared Sub TestFromMenu()
        End Sub

        ''' <summary>
        ''' Resolution order: the manager already attached to the project, then the cached manager
        ''' for the serial, then a new one; each is attached to both the project and _All. Returns
        ''' Nothing for an empty serial or a project that OECOM cannot find.
        ''' </summary>
        Friend Shared Function [GetManager](Optional ByVal projSerial As String = "DefaultProject") As ModuleManager
            DataItems.ParamsTResult.Init()

            Dim myInstance As ModuleManager = Nothing

            If String.IsNullOrEmpty(projSerial) Then Return Nothing
            Dim proj As OEProject = OECOM.FindProjectBySerial(projSerial)
            If proj Is Nothing Then Return Nothing

            ' The project's own reference wins and overwrites any cached entry, so both always
            ' point to the same instance after this call.
            If proj.ModuleManager IsNot Nothing Then
                myInstance = proj.ModuleManager
                _All(projSerial) = myInstance
            Else
                If Not _All.TryGetValue(projSerial, myInstance) Then
                    myInstance = New ModuleManager
                    _All(projSerial) = myInstance
                End If
                proj.ModuleManager = myInstance
            End If

            ' Re-set even for a reused instance, so the manager always follows the serial it was
            ' last fetched by.
            myInstance._ProjID = projSerial
            Return myInstance
        End Function

        ''' <summary>
        ''' Splits the full ID at its first dot into short module ID and target, e.g.
        ''' "abc.page:home" gives "abc" and "page:home"; later dots stay in the target, and a dot at
        ''' position 0 is not treated as a separator.
        ''' </summary>
        Private Shared Function CreateModule(ByVal fullID As String) As ModuleBase
            If String.IsNullOrEmpty(fullID) Then Return Nothing

            Dim shortID As String = fullID
            Dim target As String = ""

            Dim i As Integer = shortID.IndexOf(".")
            If i > 0 Then
                target = shortID.Substring(i + 1)
                shortID = shortID.Substring(0, i)
            End If

            ' The target is only assigned when the short ID resolved to a known type.
            Dim myInstance As ModuleBase = _CreateByID(shortID)
            If myInstance IsNot Nothing Then
                myInstance.TargetID = target
            End If

            Return myInstance
        End Function

#Region "Path helper"

        ''' <summary>
        ''' Strings containing ":" or "//" are treated as already absolute and returned unchanged;
        ''' anything else is joined to the project folder with "/" separators.
        ''' </summary>
        Public Function AbsPath(ByVal relPath As String) As String
            If relPath Is Nothing Then Return Nothing
            If relPath.Contains(":") OrElse relPath.Contains("//") Then Return relPath
            Dim proj As OEProject = GetOEProject()
            If proj Is Nothing Then Return Nothing
            Dim myPath As String = proj.Path
            Return Path.CombinePath(myPath, relPath, "/"c)
        End Function


        ''' <summary>
        ''' Normalises a page path to the form used throughout as a key: lowercase, without a
        ''' "page:" prefix and without one .dat or .tdat extension. Example: "Page:Home.DAT" becomes
        ''' "page:home.dat", then "home.dat", then "home"; lowercasing first makes the prefix and
        ''' extension checks case-insensitive.
        ''' </summary>
        Public Shared Function CleanPagePath(ByVal path As String) As String
            If String.IsNullOrEmpty(path) Then Return path
            path = path.ToLower
            If path.StartsWith("page:") Then path = path.Substring(5)
            If path.EndsWith(".dat") Then
                path = path.Substring(0, path.Length - 4)
            ElseIf path.EndsWith(".tdat") Then
                path = path.Substring(0, path.Length - 5)
            End If
            Return path
        End Function

        ''' <summary>
        ''' Produces the same "page:" + clean path form that RunModules_Page uses as a target, so
        ''' callers can build matching module keys.
        ''' </summary>
        Public Shared Function TargetFromPage(ByVal page As OEPage) As String
            If page Is Nothing OrElse String.IsNullOrEmpty(page.Path) Then Return ""
            Dim myPath As String = CleanPagePath(page.Path)
            Return "page:" & myPath
        End Function

#End Region

        ''' <summary>
        ''' Returns 0 when no project is linked; otherwise it returns the project's counter.
        ''' </summary>
        Public ReadOnly Property AnalysisVersion() As Integer
            Get
                If GetOEProject() Is Nothing Then Return 0
                Return GetOEProject.AnalysisVersionCounter
            End Get
        End Property

#Region "Modules management"

        ''' <summary>
        ''' Created lazily on first read; the setter can replace the whole cache, including with
        ''' Nothing, which the next read turns back into an empty dictionary.
        ''' </summary>
        Public Property Modules() As Dictionary(Of String, ModuleBase)
            Get
                If _Modules Is Nothing Then _Modules = New Dictionary(Of String, ModuleBase)
                Return _Modules
            End Get
            Set(ByVal value As Dictionary(Of String, ModuleBase))
                _Modules = value
            End Set
        End Property

        ''' <summary>
        ''' Creates and caches a module on first request; a failed creation is cached as Nothing, so
        ''' later calls return Nothing without retrying. Manager is reassigned on every hit, so a
        ''' cache handed over via the Modules setter points back to this instance.
        ''' </summary>
        Public Function GetModule(ByVal fullID As String) As ModuleBase
            If String.IsNullOrEmpty(fullID) Then Return Nothing
            Dim myIDs As Dictionary(Of String, ModuleBase) = Modules
            If Not myIDs.ContainsKey(fullID) Then
                myIDs(fullID) = CreateModule(fullID)
            End If
            If myIDs(fullID) IsNot Nothing Then
                myIDs(fullID).Manager = Me
            Else
                Return Nothing
            End If
            Return myIDs(fullID)
        End Function

#End Region

#Region "Linked data items management"

        ''' <summary>
        ''' Resolved through DIManager on every access, using the same project serial.
        ''' </summary>
        Public ReadOnly Property LinkedDIManager() As DataItems.DIManager
            Get
                Return DataItems.DIManager.GetManager(_ProjID)
            End Get
        End Property

#End Region

#Region "Linked project and pages management"

        ''' <summary>
        ''' True only while AnalyseProject runs; reset in its Finally even if analysis throws.
        ''' </summary>
        Private _WholeProjectAnalysisInProgress As Boolean = False
        Public ReadOnly Property WholeProjectAnalysisInProgress() As Boolean
            Get
                Return _WholeProjectAnalysisInProgress
            End Get
        End Property

        Public Function GetOEProject() As OEProject
            If String.IsNullOrEmpty(_ProjID) Then Return Nothing
            Return OECOM.FindProjectBySerial(_ProjID)
        End Function

        ''' <summary>
        ''' Linear scan comparing cleaned paths on both sides, so "Home.dat" and "page:home" find
        ''' the same page; the first match wins.
        ''' </summary>
        Public Function GetOEPage(ByVal pagePath As String) As OEPage
            If String.IsNullOrEmpty(pagePath) Then Return Nothing
            pagePath = CleanPagePath(pagePath)
            Dim myProj As OEProject = GetOEProject()
            If myProj Is Nothing OrElse myProj.Pages Is Nothing Then Return Nothing
            Dim myPage As OEPage = Nothing
            For Each kvp As KeyValuePair(Of String, OEPage) In myProj.Pages
                Dim myPath As String = CleanPagePath(kvp.Value.Path)
                If pagePath = myPath Then
                    myPage = kvp.Value : Exit For
                End If
            Next
            Return myPage
        End Function

        ''' <summary>
        ''' "DEFAULT" takes the place of the project's first culture; e.g. cultures {en, fr, de}
        ''' give {DEFAULT, fr, de}, and an empty culture list gives just {DEFAULT}.
        ''' </summary>
        Public Function GetProjectCultures() As List(Of String)
            Dim myCultures As New List(Of String)
            myCultures.Add("DEFAULT")
            Dim cnt As Integer = 0
            For Each c As String In GetOEProject.Cultures
                If cnt > 0 Then
                    myCultures.Add(c)
                End If
                cnt += 1
            Next
            Return myCultures
        End Function

        ''' <summary>
        ''' True when pages × cultures reaches CManyPages: 15 pages × 2 cultures = 30 returns True,
        ''' while 14 × 2 = 28 returns False.
        ''' </summary>
        Public Function IsMemoryEconomyMode() As Boolean
            Dim myProj As OEProject = GetOEProject()
            If myProj Is Nothing OrElse myProj.Cultures Is Nothing Then Return False
            Dim myCult As Integer = myProj.Cultures.Count
            Dim myPg As Integer = myProj.Pages.Count
            Dim myOverallDIs As Integer = myPg * myCult
            Return myOverallDIs >= CManyPages
        End Function

        ''' <summary>
        ''' With no DI manager or result buffer, the function ends without Return and so yields the
        ''' Boolean default, False.
        ''' </summary>
        Public Function IsDBBroken() As Boolean
            If LinkedDIManager IsNot Nothing AndAlso LinkedDIManager.DBResBuffer IsNot Nothing Then
                Return LinkedDIManager.DBResBuffer.IsDBBroken
            End If
        End Function

        Public Sub ForceCloseDBConnection()
            If LinkedDIManager IsNot Nothing AndAlso LinkedDIManager.DBResBuffer IsNot Nothing Then
                LinkedDIManager.DBResBuffer.ForceCloseDBConnection()
            End If
        End Sub

        ''' <summary>
        ''' Refreshes the project's page list with UpdatePages(True) before copying its values, so
        ''' callers see current pages.
        ''' </summary>
        Private Function GetAllProjectPages() As List(Of OEPage)
            Dim myPages As New List(Of OEPage)
            Dim myDict As Dictionary(Of String, OEPage)
            Dim myProj As OEProject = GetOEProject()
            If myProj Is Nothing Then Return myPages
            myProj.UpdatePages(True)
            myDict = myProj.Pages
            If myDict Is Nothing OrElse myDict.Count < 1 Then Return myPages
            For Each kvp As KeyValuePair(Of String, OEPage) In myDict
                myPages.Add(kvp.Value)
            Next
            Return myPages
        End Function

        ''' <summary>
        ''' Skips .tdat paths, checked on the raw path before cleaning, and returns cleaned paths by
        ''' default.
        ''' </summary>
        Private Function GetAllProjectPagesPaths(Optional ByVal toLowerAndRemoveExtension As Boolean = True) As List(Of String)
            Dim myPages As List(Of OEPage)
            Dim myPaths As New List(Of String)
            myPages = GetAllProjectPages()
            If myPages Is Nothing OrElse myPages.Count < 1 Then Return myPaths
            For Each pg As OEPage In myPages
                Dim myPath As String = pg.Path
                If myPath.EndsWith(".tdat") Then Continue For
                If toLowerAndRemoveExtension Then
                    myPath = CleanPagePath(myPath)
                End If
                myPaths.Add(myPath)
            Next
            Return myPaths
        End Function

#End Region

#Region "Analysis"

        ''' <summary>
        ''' Passes projPageListAlreadyUpdated = True because GetAllProjectPages has just refreshed
        ''' the page list, and asks for "index" to be analysed first; exceptions are captured and
        ''' leave the result False.
        ''' </summary>
        Public Function AnalyseProject() As Boolean
            Dim result As Boolean = False
            _WholeProjectAnalysisInProgress = True
            Try
                Dim myPaths As List(Of String) = GetAllProjectPagesPaths(True)
                If myPaths.Count < 1 Then
                    result = False
                Else
                    result = AnalysePages(myPaths, "index", True)
                End If
            Catch ex As Exception
                Console.BugCapture(ex, Nothing, True)
            Finally
                _WholeProjectAnalysisInProgress = False
            End Try
            Return result
        End Function

        ''' <summary>
        ''' The path gets .dat appended unless it already has it. With makeWaitAttempts, a missing
        ''' file is re-checked up to 4 more times at 100 ms intervals, about 400 ms at most, before
        ''' it counts as missing.
        ''' </summary>
        Private Function _IsFileMissing(ByVal pageCleanPath As String, ByVal makeWaitAttempts As Boolean) As Boolean
            Dim myPath As String
            Dim attemptsLeft As Integer = 4
            myPath = GetOEProject().AbsPath(pageCleanPath)
            If Not myPath.EndsWith(".dat") Then
                myPath &= ".dat"
            End If
            Dim isMissing As Boolean = Not IO.File.Exists(myPath)
            While makeWaitAttempts And isMissing And attemptsLeft > 0
                attemptsLeft -= 1
                Threading.Thread.Sleep(100)
                isMissing = Not IO.File.Exists(myPath)
            End While
            Return isMissing
        End Function

        Public Function AnalysePages(ByVal pageRelPaths As List(Of String), Optional ByVal pageToAnalyseFirst As String = "", Optional ByVal projPageListAlreadyUpdated As Boolean = False) As Boolean
            Dim result As Boolean = False
            ' A broken result DB stops analysis before anything is opened or run.
            If IsDBBroken() Then Return False
            If AllModulesTypeIDs Is Nothing Then
                _InitModuleSequence()
            End If
            Console.LastExceptions = Nothing
            Dim proj As OEProject = GetOEProject()
            If proj Is Nothing Then
                Console.ErrorCapture("No project specified for ModuleManager.AnalysePages()")
                Return False
            End If
            ' Refreshes the page list unless the caller already did, so GetOEPage sees newly added
            ' pages.
            If Not projPageListAlreadyUpdated Then
                proj.UpdatePages(True)
            End If
            If pageRelPaths Is Nothing OrElse pageRelPaths.Count < 1 Then Return False

            Try
                Dim startTime As DateTime = Now
                Dim lastLogTime As DateTime = startTime
                ' Stays at MaxValue until the first timed page resets it.
                Dim timerStart As DateTime = DateTime.MaxValue
                ' Only the first missing file costs the wait; after one miss the remaining checks
                ' are immediate, so a batch with many missing files waits at most once.
                Dim waitForFile As Boolean = True
                Dim todoList As New List(Of String)

                For Each relPath As String In pageRelPaths
                    Dim cleanPath As String = CleanPagePath(relPath)
                    ' Pages under templates/ are never analysed.
                    If cleanPath.StartsWith("templates/") Then Continue For
                    If _IsFileMissing(cleanPath, waitForFile) Then
                        waitForFile = False
                    ElseIf Not todoList.Contains(cleanPath) Then
                        todoList.Add(cleanPath)
                    End If
                Next

                ' Start at -1 and take the project's version counters whenever the project reports
                ' a difference, so opened or changed pages are re-examined only after a change.
                Dim pagesOpenedVersion As Integer = -1
                Dim pagesChangedVersion As Integer = -1

                ' The preferred page moves to the front only if it survived the filters above.
                If Not String.IsNullOrEmpty(pageToAnalyseFirst) Then
                    pageToAnalyseFirst = CleanPagePath(pageToAnalyseFirst)
                    If todoList.Contains(pageToAnalyseFirst) Then
                        todoList.Remove(pageToAnalyseFirst)
                        todoList.Insert(0, pageToAnalyseFirst)
                    End If
                End If

                Various.PerfTest.A("ALL")
                Various.PerfTest.A("OnStartAnalyseProject()")
                ' Opens the DB session for the run; the DB is checked again afterwards, and
                ' returning here still runs the Finally that closes the session and calls
                ' OnAnalyseEnd.
                LinkedDIManager.DBResBuffer.OnStartAnalyseProject(Me)
                Various.PerfTest.A("OnStartAnalyseProject()")
                If IsDBBroken() Then
                    Return False
                End If

                ' Taken after DB initialisation so the final log can report time without it.
                Dim startAfterDB As DateTime = Now
                proj.OnAnalyse(LinkedDIManager.DBResBuffer)
                Various.PerfTest.A("RunModules_Globals_Start()")
                RunModules_Globals_Start()
                Various.PerfTest.A("RunModules_Globals_Start()")

                Dim pageCounter As Integer = 0
                Dim pagesSinceTimer As Integer = 0
                Dim doneList As New List(Of String)

                While todoList.Count > 0
                    ' Closing the project stops the loop, but global-end modules and cleanup still
                    ' run.
                    If GetOEProject() IsNot Nothing AndAlso GetOEProject().IsClosing Then
                        Exit While
                    End If

                    ' Pages currently open are moved to the front; since each is inserted at 0,
                    ' they end up in reverse order of PagesOpened. A negative pagesSinceTimer
                    ' restarts the timer after each of these pages, keeping them out of the time
                    ' estimate.
                    If proj.IsPagesOpenedDifferent(pagesOpenedVersion) Then
                        pagesOpenedVersion = proj.PagesOpened_Version
                        SyncLock proj.PagesOpened
                            Dim movedCount As Integer = 0
                            For Each openedPath As String In proj.PagesOpened
                                Dim cleanOpened As String = CleanPagePath(openedPath)
                                If todoList.Contains(cleanOpened) Then
                                    todoList.Remove(cleanOpened)
                                    todoList.Insert(0, cleanOpened)
                                    movedCount += 1
                                End If
                            Next
                            pagesSinceTimer = -movedCount
                        End SyncLock
                    End If

                    ' The page joins doneList before it is analysed, so doneList includes the
                    ' current page in the queue check below.
                    Dim pagePath As String = todoList(0)
                    todoList.RemoveAt(0)
                    doneList.Add(pagePath)
                    Dim isMissing As Boolean = _IsFileMissing(pagePath, True)
                    pageCounter += 1

                    If (Now - lastLogTime).TotalSeconds > 10 Then
                        Console.Log(String.Format(My.Res.Analysis._0224 & " ({2}%)", pageCounter, todoList.Count + doneList.Count, 100 * pageCounter \ (todoList.Count + doneList.Count)), False)
                        lastLogTime = Now
                    End If

                    Dim page As OEPage = Nothing
                    If Not isMissing Then
                        page = GetOEPage(pagePath)
                    End If

                    ' Missing files and unknown pages are logged and dropped; they are not
                    ' re-queued.
                    If page Is Nothing Then
                        Console.LogX("!Failed to open OEPage " & pagePath)
                    Else
                        page.OnAnalyse()
                        If pagePath = "index" Then
                            Various.PerfTest.CurrPrefix = "Page: " & pagePath & " : "
                        End If
                        Various.PerfTest.A("RunModules (ALL MODULES)")
                        ' A failing page is captured here so the loop continues with the next
                        ' page.
                        Try
                            RunModules_Page(pagePath)
                        Catch exPage As Exception
                            Console.BugCapture(exPage, Nothing, True)
                        End Try
                        Various.PerfTest.A("RunModules (ALL MODULES)")
                        Various.PerfTest.CurrPrefix = ""

                        ' Once 10 pages are timed, the remaining time is estimated as average ms ×
                        ' pages left / 1000; e.g. 800 ms average with 20 left gives 16 s. The
                        ' counter keeps rising afterwards, so the check repeats after every page
                        ' using the average since timerStart.
                        If pagesSinceTimer <= 0 Then
                            timerStart = Now
                        End If
                        pagesSinceTimer += 1
                        If pagesSinceTimer >= 10 Then
                            Dim avgMs As Double = (Now - timerStart).TotalMilliseconds / pagesSinceTimer
                            Dim remainingSec As Double = avgMs * todoList.Count / 1000
                            ' The controller is only consulted when more than 5 s remain and the
                            ' project's changed-pages version has moved since the last check.
                            If remainingSec > 5 AndAlso proj.IsPagesChangedDifferent(pagesChangedVersion) Then
                                pagesChangedVersion = proj.PagesChanged_Version
                                Dim controller As OECOM.ProjAnalyzeController = OECOM.AnalyzeController(proj)
                                ' A queued whole-project run will cover the rest, so this run
                                ' stops.
                                If CBool(controller.IsWholeProjAnalysisQueued()) Then
                                    Exit While
                                End If
                                ' If already analysed pages are queued again, the rest is handed
                                ' back. More than 64% of all project pages remaining, e.g. 70 of
                                ' 100, triggers a whole-project run; otherwise only the remaining
                                ' to-do pages are queued.
                                If controller.IsQueueContainsPages(doneList, True) Then
                                    If todoList.Count > proj.Pages.Count * 0.64 Then
                                        controller.RunWholeProject()
                                        Exit While
                                    End If
                                    controller.RunPages(todoList)
                                    Exit While
                                End If
                            End If
                        End If
                    End If
                End While

                ' Runs even after an early exit from the loop.
                RunModules_Globals_End()
                Various.PerfTest.A("ALL")

                Dim endTime As DateTime = Now
                Dim totalDuration As TimeSpan = endTime - startTime
                Dim durationWithoutDB As TimeSpan = endTime - startAfterDB
                Console.Log("Analysis done in " & Math.Round(totalDuration.TotalMilliseconds).ToString() & "ms (" & Math.Round(durationWithoutDB.TotalMilliseconds).ToString() & "ms without DB init-------------------------" & vbCrLf & vbCrLf, False)

                If Console.InternalDebug AndAlso Console.ActivateLogX Then
                    Various.PerfTest.ConsoleAllAver(True)
                Else
                    Various.PerfTest.ClearAll(True)
                End If
            Catch ex As Exception
                Console.BugCapture(ex, "AnalysePages failed", True)
            Finally
                ' Closes the DB session even after an exception or early return; its own Try keeps
                ' a DB error from skipping OnAnalyseEnd.
                Try
                    Dim diManager As DataItems.DIManager = LinkedDIManager
                    If diManager IsNot Nothing Then
                        diManager.DBResBuffer.OnEndAnalyseProject()
                    End If
                Catch exDB As Exception
                    Console.BugCapture(exDB, "IMPORTANT - error result DB update", True)
                End Try
                proj.OnAnalyseEnd()
            End Try

            ' LastExceptions is cleared at start and again here, so it only holds errors during a
            ' run.
            If Not String.IsNullOrEmpty(Console.LastExceptions) Then
                Console.LastExceptions = Nothing
            End If
            Return result
        End Function

        ''' <summary>
        ''' Runs with the DB buffer locked and a page session for Nothing; modules get no target, so
        ''' each one is cached under its bare ID, and terminateLoop skips the remaining modules.
        ''' </summary>
        Private Function RunModules_Globals_Start() As Boolean
            Dim anyRun As Boolean = False
            Dim terminateLoop As Boolean = False
            SyncLock LinkedDIManager.DBResBuffer.LockObj
                Try
                    LinkedDIManager.DBResBuffer.OnStartAnalysePage(Nothing)
                    For Each id As String In SequenceModulesIDs(EnuAnalysisStage.GlobalStart)
                        If RunModule(id, terminateLoop, Nothing, False) Then
                            anyRun = True
                        End If
                        If terminateLoop Then Exit For
                    Next
                Catch ex As Exception
                    Console.BugCapture(ex, Nothing, True)
                Finally
                    If LinkedDIManager IsNot Nothing AndAlso LinkedDIManager.DBResBuffer IsNot Nothing Then
                        LinkedDIManager.DBResBuffer.OnEndAnalysePage()
                    End If
                End Try
            End SyncLock
            Return anyRun
        End Function

        ''' <summary>
        ''' The target "page:" + path makes the module keys "id.page:path". Data items for the page
        ''' are cleared after the lock is released, whether or not the modules succeeded.
        ''' </summary>
        Private Function RunModules_Page(ByVal path As String) As Boolean
            Dim target As String = "page:" & path
            Dim result As Boolean = False
            SyncLock LinkedDIManager.DBResBuffer.LockObj
                Try
                    Various.PerfTest.A("OnStartAnalysePage")
                    LinkedDIManager.DBResBuffer.OnStartAnalysePage(GetOEPage(path))
                    Various.PerfTest.A("OnStartAnalysePage")
                    Various.PerfTest.A("Module Loop")
                    result = _ModuleProcessLoop(target, False)
                    Various.PerfTest.A("Module Loop")
                Catch ex As Exception
                    Console.BugCapture(ex, Nothing, True)
                Finally
                    Various.PerfTest.A("OnEndAnalysePage")
                    LinkedDIManager.DBResBuffer.OnEndAnalysePage()
                    Various.PerfTest.A("OnEndAnalysePage")
                End Try
            End SyncLock
            _ClearPageDataItems(target)
            Return result
        End Function

        ''' <summary>
        ''' First does a quick pass that stops at the first failing module, then reruns the whole
        ''' list with forceRecalculation, where failures are logged but do not stop the loop. The
        ''' forced pass never recurses, so there are at most two passes; a stop requested by the
        ''' page skips the rerun. Returns anyRun from the last pass.
        ''' </summary>
        Private Function _ModuleProcessLoop(ByVal target As String, ByVal forceRecalculation As Boolean) As Boolean
            Dim anyRun As Boolean = False
            Dim allOk As Boolean = True
            Dim terminateLoop As Boolean = False
            For Each id As String In SequenceModulesIDs(EnuAnalysisStage.Pages)
                If Not RunModule(id, terminateLoop, target, forceRecalculation) Then
                    allOk = False
                    If Not forceRecalculation Then Exit For
                Else
                    anyRun = True
                End If
                If terminateLoop Then Exit For
            Next
            If Not allOk And Not forceRecalculation And Not terminateLoop Then
                Console.LogX("Restart module loop for this page, in Force Recalculate mode")
                Return _ModuleProcessLoop(target, True)
            End If
            Return anyRun
        End Function

        ''' <summary>
        ''' Matches data item keys ending in "." + target, e.g. target "page:home" clears
        ''' "xyz.page:home" but not "xyz.page:sub/home".
        ''' </summary>
        Private Sub _ClearPageDataItems(ByVal target As String)
            If String.IsNullOrEmpty(target) Then Return
            target = "." & target
            Dim items As Dictionary(Of String, DataItems.DataItemBase) = LinkedDIManager.DataItems
            For Each kvp As KeyValuePair(Of String, DataItems.DataItemBase) In items
                If kvp.Key.EndsWith(target) Then
                    kvp.Value.ClearOnEndPageAnalysis()
                End If
            Next
        End Sub

        ''' <summary>
        ''' Same locking and page session as RunModules_Globals_Start, for the GlobalEnd stage.
        ''' </summary>
        Private Function RunModules_Globals_End() As Boolean
            Dim anyRun As Boolean = False
            Dim terminateLoop As Boolean = False
            SyncLock LinkedDIManager.DBResBuffer.LockObj
                Try
                    LinkedDIManager.DBResBuffer.OnStartAnalysePage(Nothing)
                    For Each id As String In SequenceModulesIDs(EnuAnalysisStage.GlobalEnd)
                        If RunModule(id, terminateLoop, Nothing, False) Then
                            anyRun = True
                        End If
                        If terminateLoop Then Exit For
                    Next
                Catch ex As Exception
                    Console.BugCapture(ex, Nothing, True)
                Finally
                    LinkedDIManager.DBResBuffer.OnEndAnalysePage()
                End Try
            End SyncLock
            Return anyRun
        End Function

        ''' <summary>
        ''' Returns True only when the module exists and its Run succeeds. It returns False for a
        ''' broken DB, an unknown module, a failed run or an exception. terminateLoop is set when
        ''' the module's page asks to stop analysis.
        ''' </summary>
        Private Function RunModule(ByVal id As String, ByRef terminateLoop As Boolean, Optional ByVal target As String = Nothing, Optional ByVal forceRecalculation As Boolean = False) As Boolean
            If IsDBBroken() Then Return False
            Dim fullID As String = id
            Dim logXState As Boolean = Console.ActivateLogX
            Try
                Dim msg As String = "Run module  "
                If Not String.IsNullOrEmpty(target) Then
                    msg = msg & " " & target.Replace("page:", "") & ":  "
                End If
                ' When a single module is chosen for logging, LogX output stays enabled only for
                ' that module's ID; the Finally restores the original setting.
                If Not String.IsNullOrEmpty(CStr(Console.LogModuleOnly)) Then
                    If id = Console.LogModuleOnly Then
                        Console.ActivateLogX = logXState
                    Else
                        Console.ActivateLogX = False
                    End If
                End If
                msg &= id
                Console.LogX(msg)
                ' Page modules get a per-page cache key, e.g. "id.page:home", so each page has its
                ' own instance.
                If Not String.IsNullOrEmpty(target) Then
                    fullID = fullID & "." & target
                End If

                Dim myModule As ModuleBase = GetModule(fullID)
                If myModule Is Nothing Then Return False
                ' In forced mode the module is told to recalculate on its next Run instead of
                ' reusing earlier results.
                If forceRecalculation Then
                    myModule.ForceNextRecalculation()
                End If

                ' The log level depends on the mode: in quick mode a failure is expected to lead
                ' to the forced rerun, while in forced mode it is reported as an error.
                If Not myModule.Run(target) Then
                    If GetOEProject() Is Nothing Then Return False
                    If myModule.LinkedOEPage IsNot Nothing AndAlso myModule.LinkedOEPage.IsStopAnalysis() Then
                        terminateLoop = True
                    ElseIf forceRecalculation Then
                        Console.ErrorCapture("Module returned FALSE: " & fullID)
                    Else
                        Console.LogX("::Module returned FALSE in quick-recalc mode, now force-recalculate all modules: " & id)
                    End If
                    Return False
                End If

                ' A successful run can still ask to stop analysing this page.
                If myModule.LinkedOEPage IsNot Nothing AndAlso myModule.LinkedOEPage.IsStopAnalysis() Then
                    terminateLoop = True
                End If
                Return True
            Catch ex As Exception
                Console.BugCapture(ex, "Exception in module " & fullID & ".", True)
                Return False
            Finally
                Console.ActivateLogX = logXState
            End Try
        End Function

#End Region

    End Class
End Namespace
