Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading
Imports zenleTro

''' <summary>
''' The link with zenleTro: the requests it sends to the console window (OEWinDial messages: project
''' opened, changed or closed, page opened, closed or changed, special command) are carried out
''' here, and the analysis replies (start, end of a page, end) go back to the window that sent them.
''' Opened projects are kept by handle; each has a ProjAnalyzeController that runs its analyses, one
''' at a time, on a background thread.
''' </summary>
Friend NotInheritable Class OECOM

    ''' <summary>Where a project's analysis state is kept between two sessions, under the project folder.</summary>
    Friend Const ConfigRelPath As String = "Common/GL/PririRio.cfg"

    Private Shared ReadOnly _OpenedProject As New Dictionary(Of Integer, OEProject)
    Private Shared ReadOnly _AnalyzeControllers As New Dictionary(Of String, ProjAnalyzeController)
    Private Shared _NextHandle As Integer = 0
    Private Shared _CurrentSerial As String

    ''' <summary>The console window and the zenleTro window that sent the last request.</summary>
    Private Shared _ConsoleHandle As IntPtr = IntPtr.Zero
    Private Shared _ZenleTroHandle As IntPtr = IntPtr.Zero

    Private Sub New()
    End Sub

#Region " Projects "

    Friend Shared ReadOnly Property OpenedProject As Dictionary(Of Integer, OEProject)
        Get
            Return _OpenedProject
        End Get
    End Property

    Friend Shared ReadOnly Property AnalyzeControllers As Dictionary(Of String, ProjAnalyzeController)
        Get
            Return _AnalyzeControllers
        End Get
    End Property

    Friend Shared Function FindProjectBySerial(ByVal serial As String) As OEProject
        If String.IsNullOrEmpty(serial) Then Return Nothing
        SyncLock _OpenedProject
            For Each kvp In _OpenedProject
                If kvp.Value.Serial = serial Then Return kvp.Value
            Next
        End SyncLock
        Return Nothing
    End Function

    ''' <summary>The handle the project is kept under, -1 when it is not opened.</summary>
    Friend Shared Function FindProjectHandleBySerial(ByVal serial As String) As Integer
        SyncLock _OpenedProject
            For Each kvp In _OpenedProject
                If kvp.Value.Serial = serial Then Return kvp.Key
            Next
        End SyncLock
        Return -1
    End Function

    ''' <summary>The project of the last request, else the first one opened.</summary>
    Friend Shared Function GetCurrentProject() As OEProject
        Dim proj As OEProject = FindProjectBySerial(_CurrentSerial)
        If proj IsNot Nothing Then Return proj
        SyncLock _OpenedProject
            For Each kvp In _OpenedProject
                Return kvp.Value
            Next
        End SyncLock
        Return Nothing
    End Function

    Friend Shared Function AnalyzeController(ByVal proj As OEProject) As ProjAnalyzeController
        Dim ctrl As ProjAnalyzeController = Nothing
        SyncLock _AnalyzeControllers
            If Not _AnalyzeControllers.TryGetValue(proj.Serial, ctrl) Then
                ctrl = New ProjAnalyzeController(proj.Serial)
                _AnalyzeControllers(proj.Serial) = ctrl
            End If
        End SyncLock
        Return ctrl
    End Function

    ''' <summary>Saves the project's analysis state (modules, data items, pages) in its folder.</summary>
    Friend Shared Sub SaveConfig(ByVal proj As OEProject)
        Try
            Dim cfgPath As String = Path.Combine(proj.Path, ConfigRelPath)
            Directory.CreateDirectory(Path.GetDirectoryName(cfgPath))
            Using fs As New FileStream(cfgPath, FileMode.Create)
                Dim bf As New BinaryFormatter()
                bf.Serialize(fs, proj)
            End Using
        Catch ex As Exception
            Console.BugCapture(ex, "Project state not saved", False)
        End Try
    End Sub

    ''' <summary>The state saved for this serial, or Nothing.</summary>
    Private Shared Function LoadConfig(ByVal serial As String, ByVal projPath As String) As OEProject
        Dim cfgPath As String = Path.Combine(projPath, ConfigRelPath)
        If Not File.Exists(cfgPath) Then Return Nothing
        Try
            Using fs As New FileStream(cfgPath, FileMode.Open, FileAccess.Read)
                Dim bf As New BinaryFormatter()
                Dim proj As OEProject = TryCast(bf.Deserialize(fs), OEProject)
                If proj IsNot Nothing AndAlso proj.Serial = serial Then Return proj
            End Using
        Catch ex As Exception
            Console.BugCapture(ex, "Project state not read, the project is analysed anew", False)
        End Try
        Return Nothing
    End Function

#End Region

#Region " Requests from zenleTro "

    ''' <summary>
    ''' Called by the console window for each message: a request of zenleTro (or of the console's
    ''' debug menu) is read, answered as taken, and carried out.
    ''' </summary>
    Friend Shared Sub ListenWndProc(ByRef m As Message)
        Dim rData As OEWinDial.RData
        Try
            rData = OEWinDial.ReadData(m)
        Catch ex As Exception
            Console.BugCapture(ex, "Unreadable request", False)
            Return
        End Try
        If rData Is Nothing Then Return
        _ConsoleHandle = m.HWnd
        If m.WParam <> IntPtr.Zero Then _ZenleTroHandle = m.WParam
        Execute(rData)
    End Sub

    Friend Shared Sub Execute(ByVal rData As OEWinDial.RData)
        Try
            Select Case rData.ActionType
                Case OEWinDial.EnuActionType.GLProjectOpen, OEWinDial.EnuActionType.ProjectOpen
                    ProjectOpen(rData)
                Case OEWinDial.EnuActionType.GLProjectClose, OEWinDial.EnuActionType.ProjectClose
                    ProjectClose(rData)
                Case OEWinDial.EnuActionType.GLProjectChanged, OEWinDial.EnuActionType.ProjectChanged
                    ProjectChanged(rData)
                Case OEWinDial.EnuActionType.GLPageOpened
                    PageOpened(rData)
                Case OEWinDial.EnuActionType.GLPageClosed
                    PageClosed(rData)
                Case OEWinDial.EnuActionType.GLPageChanged, OEWinDial.EnuActionType.PageChanged
                    PageChanged(rData)
                Case OEWinDial.EnuActionType.GLSpecialCommand
                    Dim proj As OEProject = FindProjectBySerial(rData.GetParam("Serial"))
                    If proj IsNot Nothing Then proj.AddSpecialCommand(rData.GetParam("Command"))
                Case OEWinDial.EnuActionType.GLCrashTest
                    ' Only the answer counts: the console is alive.
            End Select
        Catch ex As Exception
            Console.BugCapture(ex, "Request " & rData.ActionType.ToString() & " failed", True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the project (Param Serial, Path, Cultures, CultureDefLang), taking back the state saved
    ''' at its last closing, and analyses the whole project.
    ''' </summary>
    Friend Shared Sub ProjectOpen(ByVal rData As OEWinDial.RData)
        Dim serial As String = rData.GetParam("Serial")
        Dim projPath As String = rData.GetParam("Path")
        Dim cultures As String = rData.GetParam("Cultures")
        Dim cultureDefLang As String = rData.GetParam("CultureDefLang")
        If String.IsNullOrEmpty(serial) OrElse String.IsNullOrEmpty(projPath) Then Return
        If String.IsNullOrEmpty(cultures) Then cultures = "DEFAULT"
        _CurrentSerial = serial

        Dim proj As OEProject = FindProjectBySerial(serial)
        If proj Is Nothing Then
            proj = LoadConfig(serial, projPath)
            If proj Is Nothing Then
                proj = New OEProject(serial, projPath, cultures, cultureDefLang)
            Else
                proj.UpdatePath(projPath)
                proj.QueueUpdateCulturesEndAnalysis(cultures, cultureDefLang)
            End If
            SyncLock _OpenedProject
                _OpenedProject(_NextHandle) = proj
                _NextHandle += 1
            End SyncLock
        Else
            proj.IsClosing = False
            If proj.Path <> projPath Then proj.UpdatePath(projPath)
            If Not proj.CulturesNotChanged(cultures, cultureDefLang) Then proj.QueueUpdateCulturesEndAnalysis(cultures, cultureDefLang)
        End If
        Console.Log("Project opened: " & projPath, False)
        AnalyzeController(proj).RunWholeProject()
    End Sub

    Friend Shared Sub ProjectClose(ByVal rData As OEWinDial.RData)
        Dim proj As OEProject = FindProjectBySerial(rData.GetParam("Serial"))
        If proj Is Nothing Then Return
        Console.Log("Project closed: " & proj.Path, False)
        proj.OnCloseProjectMessage()
    End Sub

    ''' <summary>The site changed as a whole (cultures, settings): everything is analysed again.</summary>
    Friend Shared Sub ProjectChanged(ByVal rData As OEWinDial.RData)
        Dim proj As OEProject = FindProjectBySerial(rData.GetParam("Serial"))
        If proj Is Nothing Then Return
        _CurrentSerial = proj.Serial
        Dim cultures As String = rData.GetParam("Cultures")
        If Not String.IsNullOrEmpty(cultures) AndAlso Not proj.CulturesNotChanged(cultures, rData.GetParam("CultureDefLang")) Then
            proj.QueueUpdateCulturesEndAnalysis(cultures, rData.GetParam("CultureDefLang"))
        End If
        proj.IncPagesChanged_Version()
        AnalyzeController(proj).RunWholeProject()
    End Sub

    ''' <summary>A page shown in zenleTro is analysed first.</summary>
    Friend Shared Sub PageOpened(ByVal rData As OEWinDial.RData)
        Dim proj As OEProject = FindProjectBySerial(rData.GetParam("Serial"))
        Dim pagePath As String = rData.GetParam("Path")
        If proj Is Nothing OrElse String.IsNullOrEmpty(pagePath) Then Return
        SyncLock proj.PagesOpened
            If Not proj.IsPageOpen(pagePath) Then proj.PagesOpened.Add(pagePath)
        End SyncLock
        proj.IncPagesOpened_Version()
        AnalyzeController(proj).RunPages(New List(Of String) From {pagePath})
    End Sub

    Friend Shared Sub PageClosed(ByVal rData As OEWinDial.RData)
        Dim proj As OEProject = FindProjectBySerial(rData.GetParam("Serial"))
        Dim pagePath As String = rData.GetParam("Path")
        If proj Is Nothing OrElse String.IsNullOrEmpty(pagePath) Then Return
        Dim cleanPath As String = Modules.ModuleManager.CleanPagePath(pagePath)
        SyncLock proj.PagesOpened
            proj.PagesOpened.RemoveAll(Function(p) Modules.ModuleManager.CleanPagePath(p) = cleanPath)
        End SyncLock
        proj.IncPagesOpened_Version()
    End Sub

    ''' <summary>A page was saved: it is analysed again.</summary>
    Friend Shared Sub PageChanged(ByVal rData As OEWinDial.RData)
        Dim proj As OEProject = FindProjectBySerial(rData.GetParam("Serial"))
        Dim pagePath As String = rData.GetParam("Path")
        If proj Is Nothing OrElse String.IsNullOrEmpty(pagePath) Then Return
        proj.MarkPageAsModified(pagePath)
        proj.IncPagesChanged_Version()
        AnalyzeController(proj).RunPages(New List(Of String) From {pagePath})
    End Sub

#End Region

#Region " Replies to zenleTro "

    Private Shared Sub SendToZenleTro(ByVal rData As OEWinDial.RData)
        If _ZenleTroHandle = IntPtr.Zero Then Return
        OEWinDial.SendDataAsync(_ConsoleHandle, _ZenleTroHandle, rData)
    End Sub

    Friend Shared Sub OnStartAnalysis(ByVal projSerial As String)
        Dim rData As New OEWinDial.RData(OEWinDial.EnuActionType.GLStartAnalysis)
        rData.Param.Add("Serial", projSerial)
        SendToZenleTro(rData)
    End Sub

    Friend Shared Sub OnEndPageAnalysis(ByVal projSerial As String, ByVal pageSerial As String)
        Dim rData As New OEWinDial.RData(OEWinDial.EnuActionType.GLEndPageAnalysis)
        rData.Param.Add("Serial", projSerial)
        rData.Param.Add("PageSerial", pageSerial)
        SendToZenleTro(rData)
    End Sub

    Friend Shared Sub OnEndAnalysis(ByVal projSerial As String, ByVal bugReport As String, ByVal isDBBroken As Boolean)
        Dim rData As New OEWinDial.RData(OEWinDial.EnuActionType.GLEndAnalysis)
        rData.Param.Add("Serial", projSerial)
        rData.Param.Add("BugReport", bugReport)
        rData.Param.Add("DBBroken", isDBBroken.ToString())
        SendToZenleTro(rData)
    End Sub

    Friend Shared Sub OnDBBroken(ByVal projSerial As String, ByVal bugReport As String)
        OnEndAnalysis(projSerial, bugReport, True)
    End Sub

#End Region

    ''' <summary>
    ''' The analyses asked for one project, run one after the other on a background thread: a whole
    ''' project run, or the pages queued since the last run.
    ''' </summary>
    Friend Class ProjAnalyzeController

        Private ReadOnly _ProjSerial As String
        Private ReadOnly _Lock As New Object
        Private _WholeProjectQueued As Boolean
        Private ReadOnly _QueuedPages As New List(Of String)
        Private _Worker As Thread

        Friend Sub New(ByVal projSerial As String)
            _ProjSerial = projSerial
        End Sub

        Friend Function IsWholeProjAnalysisQueued() As Boolean
            SyncLock _Lock
                Return _WholeProjectQueued
            End SyncLock
        End Function

        ''' <summary>True when one of these pages waits in the queue (paths compared cleaned when asked).</summary>
        Friend Function IsQueueContainsPages(ByVal pages As List(Of String), ByVal cleanPaths As Boolean) As Boolean
            SyncLock _Lock
                For Each p As String In pages
                    If cleanPaths Then p = Modules.ModuleManager.CleanPagePath(p)
                    If _QueuedPages.Contains(p) Then Return True
                Next
            End SyncLock
            Return False
        End Function

        ''' <summary>True while an analysis runs or waits.</summary>
        Friend ReadOnly Property IsBusy As Boolean
            Get
                SyncLock _Lock
                    Return _Worker IsNot Nothing OrElse _WholeProjectQueued OrElse _QueuedPages.Count > 0
                End SyncLock
            End Get
        End Property

        Friend Sub RunWholeProject()
            SyncLock _Lock
                _WholeProjectQueued = True
                _QueuedPages.Clear()
            End SyncLock
            _MarkQueued(New List(Of String) From {"_ALL_"})
            _Start()
        End Sub

        Friend Sub RunPages(ByVal pages As List(Of String))
            SyncLock _Lock
                For Each p As String In pages
                    Dim cp As String = Modules.ModuleManager.CleanPagePath(p)
                    If Not _QueuedPages.Contains(cp) Then _QueuedPages.Add(cp)
                Next
            End SyncLock
            _MarkQueued(pages)
            _Start()
        End Sub

        Private Sub _MarkQueued(ByVal pages As List(Of String))
            Dim proj As OEProject = FindProjectBySerial(_ProjSerial)
            If proj Is Nothing OrElse proj.ModuleManager Is Nothing Then Return
            Dim diManager As DataItems.DIManager = DataItems.DIManager.GetManager(_ProjSerial)
            If diManager Is Nothing Then Return
            If pages.Contains("_ALL_") OrElse proj.Pages.Count > 0 Then diManager.DBResBuffer.MarkQueuedPagesStatusInDB(proj, pages)
        End Sub

        Private Sub _Start()
            SyncLock _Lock
                If _Worker IsNot Nothing Then Return
                _Worker = New Thread(AddressOf _Run)
                _Worker.IsBackground = True
                _Worker.Priority = ThreadPriority.BelowNormal
                _Worker.Start()
            End SyncLock
        End Sub

        Private Sub _Run()
            Try
                While True
                    Dim whole As Boolean
                    Dim pages As List(Of String)
                    SyncLock _Lock
                        whole = _WholeProjectQueued
                        pages = New List(Of String)(_QueuedPages)
                        _WholeProjectQueued = False
                        _QueuedPages.Clear()
                        If Not whole AndAlso pages.Count = 0 Then
                            _Worker = Nothing
                            Exit While
                        End If
                    End SyncLock
                    Dim mm As Modules.ModuleManager = Modules.ModuleManager.GetManager(_ProjSerial)
                    If mm Is Nothing Then Continue While
                    OnStartAnalysis(_ProjSerial)
                    If whole Then
                        mm.AnalyseProject()
                    Else
                        mm.AnalysePages(pages, pages(0))
                    End If
                End While
            Catch ex As Exception
                SyncLock _Lock
                    _Worker = Nothing
                End SyncLock
                Console.BugCapture(ex, "Analysis stopped", True)
            End Try
        End Sub

    End Class

End Class
