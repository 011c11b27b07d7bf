' Keeps the state of one open project: its folder paths, culture list, a dictionary of pages built
' from the links map, the links map and .htaccess text (each reloaded through its own update
' controller), a cache of parsed CSS and a queue of database commands. OnAnalyse sets the
' in-progress flag and OnAnalyseEnd clears it. While it is set, culture changes are held back and
' the links map and .htaccess controllers are marked as used. OnAnalyseEnd applies held culture
' changes, then either closes the project or reports the end of analysis or a broken database.
' Fields marked NonSerialized come back empty after deserialization; most are recreated by their
' accessors on first use.
Imports System.Text
Imports System.Threading

Imports zenleTro.Tools.Extensions
Imports zenleTro.Tools.Various
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.PririRio
Imports zenleTro.DB.DBTools
Imports PririRio.DataItems
Imports PririRio.Modules
Imports zenleTro.PririRio.TInputAssistDB
Imports zenleTro.PririRio.DBResults

Imports HtmlAgilityPack

<Serializable()> Public Class OEProject

  Private _Path As String
  Private _Serial As String
  ''' <summary>
  ''' Set only when the project folder holds exactly one *.ope file; with none or several it stays
  ''' Nothing.
  ''' </summary>
  Private _OPEFullPath As String
  Private _LinksMapFullPath As String
  Private _HtAccessFullPath As String

  Private _Cultures As List(Of String)
  Private _CultureDefLang As String

  ''' <summary>
  ''' A non-empty _QueuedCulturesToUpdate is the signal OnAnalyseEnd checks before applying both
  ''' values.
  ''' </summary>
  Private _QueuedCulturesToUpdate,
          _QueuedDefLangToUpdate As String

  ''' <summary>
  ''' Keys come from the links map. FindPage looks keys up in lowercase with forward slashes, so a
  ''' key stored in another form is never found there.
  ''' </summary>
  Private _Pages As Dictionary(Of String, OEPage)
  ''' <summary>
  ''' Keyed by the enum's integer value as text, e.g. EnuDataName.LinkMap is stored under "0".
  ''' </summary>
  Private _UpdateControllers As Dictionary(Of String, GLTools.UpdateController)
  ''' <summary>
  ''' Bounded in size by GetParsedCSSFileCache, not by this dictionary.
  ''' </summary>
  Private _ParsedCSSCache As Dictionary(Of String, DIPageSrcCSS.ParsedCSSCache)
  Private _ModuleManager As ModuleManager
  Private _DIManager As DataItems.DIManager

  <NonSerialized()> Private _OAuth2 As zenleTro.PririRio.API.Google.OAuth2
  <NonSerialized()> Private _LinksMap As LinksMap
  <NonSerialized()> Private _HtAccessCode As String
  ''' <summary>
  ''' Not serialized; UpdatePath or the DBResults property recreates it after load.
  ''' </summary>
  <NonSerialized()> Private _DBResults As zenleTro.PririRio.DBResults


  ''' <summary>
  ''' Serialized, so the analysis count survives a save and reload; OnAnalyse first corrects it from
  ''' the database.
  ''' </summary>
  Private _AnalyseCounter As Integer
  <NonSerialized()> Private _AnalysisInProgress As Boolean

  '[] this flag reset when project is loaded, it is used to update projects only when necessary
  '   (because it is very low speed). Changes in page are not big problem, because they are updated at once.
  <NonSerialized()> Private _PagesOpened As List(Of String)
  ''' <summary>
  ''' Callers keep a snapshot of this number and pass it to IsPagesOpenedDifferent to learn whether
  ''' the open-page list changed since then.
  ''' </summary>
  <NonSerialized()> Private _PagesOpened_Version As Integer

  '[] this flag indicate, that page was changed, and project should be saved, or in other way updated
  <NonSerialized()> Private _PagesChanged_Version As Integer

  ''' <summary>
  ''' Entries have the form "Key" or "Key:argument"; AddSpecialCommand drops duplicates and
  ''' RunQueuedCommands consumes them.
  ''' </summary>
  <NonSerialized()> Private _QueuedCommands As List(Of String)

  '[] if is not thread safe there can be problems with public non readonly
  <NonSerialized()> Private _BugReports As BugReportHandler

  ''' <summary>
  ''' Set by OnCloseProjectMessage; OnAnalyseEnd reads it to close the project once analysis
  ''' finishes.
  ''' </summary>
  <NonSerialized()> Private _BeingClosed As Boolean


#Region "INIT/UPDATE GENERAL"

  ''' <summary>
  ''' UpdatePath must run first because it sets _LinksMapFullPath, which UpdatePages needs to load
  ''' the links map. _Pages must exist before UpdatePages, which reads it for already known pages.
  ''' </summary>
  Public Sub New(ByVal serial As String, ByVal path As String, ByVal cultures As String, ByVal cultureDefLang As String)

    _Serial = serial

    UpdatePath(path)
    UpdateCultures(cultures, cultureDefLang)

    _Pages = New Dictionary(Of String, OEPage)

    UpdatePages()

  End Sub

  Public Sub UpdatePath(ByVal path As String)
    _Path = path
    _LinksMapFullPath = IO.Path.Combine(path, "Common\Linkmap.cfg")
    _HtAccessFullPath = IO.Path.Combine(path, ".htaccess")

    Dim d As New IO.DirectoryInfo(path)
    Dim f() As IO.FileInfo = d.GetFiles("*.ope")
    ' E.g. a folder with two .ope files gives Nothing, the same as a folder with none.
    If f IsNot Nothing AndAlso f.Length = 1 Then
      _OPEFullPath = f(0).FullName
    Else
      _OPEFullPath = Nothing
    End If

    ' After deserialization _DBResults is Nothing, so a new instance is created here instead of
    ' being retargeted.
    If _DBResults Is Nothing Then
      _DBResults = New zenleTro.PririRio.DBResults(path)
    Else
      _DBResults.UpdatePath(path)
    End If


    'update pages
    If _Pages IsNot Nothing Then
      For Each page In _Pages
        page.Value.UpdateOnProjectPathChange()
      Next
    End If

  End Sub

  ''' <summary>
  ''' Reports holds every distinct report ever added and is used only to drop duplicates;
  ''' LastReports holds the reports added since the last flush.
  ''' </summary>
  Friend Class BugReportHandler

    Private _Parent As OEProject
    Private _Reports As List(Of String)

    Private _LastReports As List(Of String)

    Private ReadOnly Property Reports As List(Of String)
      Get
        If _Reports Is Nothing Then
          _Reports = New List(Of String)
        End If
        Return _Reports
      End Get
    End Property

    Private ReadOnly Property LastReports As List(Of String)
      Get
        If _LastReports Is Nothing Then
          _LastReports = New List(Of String)
        End If
        Return _LastReports
      End Get
    End Property

    Private Function _IsReportAlreadyExist(ByVal report As String) As Boolean
      Return Reports.Contains(report)
    End Function

    Private Sub _AddReport(ByVal report As String)
      Reports.Add(report)
      LastReports.Add(report)
    End Sub

    Friend Sub New(ByVal p As OEProject)
      _Parent = p
    End Sub

    ''' <summary>
    ''' Builds one text from the message, the inner exception message and the stack trace. The title
    ''' is added before the duplicate check, so the same exception with another title counts as a
    ''' new report.
    ''' </summary>
    Friend Sub AddExceptionIfUnique(ByVal ex As Exception, Optional title As String = Nothing)
      If ex Is Nothing Then Exit Sub
      Dim msg As String = ""
      msg &= System.Environment.NewLine & "EXCEPTION: " & ex.Message & System.Environment.NewLine
      If ex.InnerException IsNot Nothing Then msg &= "Inner Exception:" & System.Environment.NewLine & ex.InnerException.Message & System.Environment.NewLine
      If Not String.IsNullOrEmpty(ex.StackTrace) Then msg &= "Stack Trace:" & System.Environment.NewLine & ex.StackTrace & System.Environment.NewLine
      AddReportIfUnique(msg, title)
    End Sub

    Friend Sub AddReportIfUnique(ByVal report As String, Optional title As String = Nothing)
      If String.IsNullOrEmpty(report) Then Exit Sub
      If Not String.IsNullOrEmpty(title) Then
        report = title & System.Environment.NewLine & System.Environment.NewLine & report
      End If
      ' Comparison is on the full text, title included; an identical report is never added twice.
      If _IsReportAlreadyExist(report) Then Exit Sub
      _AddReport(report)
    End Sub

    '[] signals, that used elsewhere
    Friend Function FlushLastReports() As String
      ' Returns Nothing, not an empty string, when nothing is pending.
      If LastReports.Count < 1 Then Return Nothing
      Dim sb As New StringBuilder
      Dim i As Integer = 0
      For Each report In LastReports
        ' At most 20 reports are joined. E.g. with 25 pending, 20 are returned and the Clear below
        ' discards the other 5. They stay in Reports, so adding them again is ignored as a
        ' duplicate.
        If i >= 20 Then Exit For
        If i > 0 Then sb.AppendLine("____________________")
        sb.AppendLine(report)
        i += 1
      Next
      LastReports.Clear()
      Return sb.ToString
    End Function

  End Class

  Friend ReadOnly Property BugReports As BugReportHandler
    Get
      ' Not serialized, so a reloaded project starts with an empty report history.
      If _BugReports Is Nothing Then _BugReports = New BugReportHandler(Me)
      Return _BugReports
    End Get
  End Property

  Public Enum EnuDataName
    LinkMap = 0
    HTAccess = 1
  End Enum

  ''' <summary>
  ''' Each comma-separated entry is upper-cased but not trimmed. "en, de" gives "EN" and " DE", and
  ''' an empty string gives a single empty entry. A Nothing argument throws on Split.
  ''' </summary>
  Public Sub UpdateCultures(ByVal cultures As String, ByVal cultureDefLang As String)

    If _Cultures Is Nothing Then
      _Cultures = New List(Of String)
    Else
      _Cultures.Clear()
    End If
    For Each culture In cultures.Split(","c)
      _Cultures.Add(culture.ToUpper)
    Next
    _CultureDefLang = cultureDefLang

  End Sub

  ''' <summary>
  ''' While analysis runs, the values are stored for OnAnalyseEnd; a second call before the end
  ''' overwrites the first. An empty cultures string queued here is ignored by OnAnalyseEnd.
  ''' </summary>
  Public Sub QueueUpdateCulturesEndAnalysis(ByVal cultures As String, ByVal cultureDefLang As String)

    If Not AnalysisInProgress Then
      UpdateCultures(cultures, cultureDefLang)
    Else

      _QueuedCulturesToUpdate = cultures
      _QueuedDefLangToUpdate = cultureDefLang

    End If

  End Sub

  ''' <summary>
  ''' Returns False when the default language differs, when no cultures are stored, or when the
  ''' stored list joined by StrMergeList with "," differs from the given text.
  ''' </summary>
  Public Function CulturesNotChanged(ByVal cultures As String, ByVal cultureDefLang As String)

    If Not String.Equals(cultureDefLang, _CultureDefLang) Then Return False
    If _Cultures Is Nothing OrElse _Cultures.Count < 1 Then Return False
    If Not String.Equals(StrMergeList(_Cultures, ","), cultures) Then Return False

    Return True

  End Function

  Public ReadOnly Property Path As String
    Get

      Return _Path

    End Get
  End Property

  Public ReadOnly Property PathOPEFile As String
    Get

      Return _OPEFullPath


    End Get
  End Property


  Public Function AbsPath(ByVal relPath As String) As String
    ' In VB, comparing a string to Nothing with = is also true for "", so an empty relPath returns
    ' Nothing as well.
    If S0(Path) OrElse relPath = Nothing Then Return Nothing
    FormatRelPath(relPath)
    Return zenleTro.Tools.Path.CombinePath(Path, relPath, "/"c)
  End Function

  Public Function RelPath(ByVal absPath As String) As String
    ' The result is taken by length alone. With Path "C:\site" (7 chars), "C:\site\a.htm" gives
    ' index 8 and "a.htm". Anything shorter than 6 chars gives Nothing, and 6 or 7 chars gives "".
    If S0m(Path, absPath, "1", "1") OrElse absPath.Length < Path.Length - 1 Then Return Nothing
    If absPath.Length <= Path.Length Then Return ""
    Dim index As Integer = Path.Length
    ' With Path "C:\site\" (8 chars) the separator is already counted, so the index stays 8 and
    ' the result is the same.
    If Not Path.EndsWith("/") AndAlso Not Path.EndsWith("\") Then
      index += 1
    End If
    Return absPath.Substring(index)
  End Function

  Public ReadOnly Property Serial As String
    Get

      Return _Serial

    End Get
  End Property

  Public ReadOnly Property PagesOpened As List(Of String)
    Get
      If _PagesOpened Is Nothing Then _PagesOpened = New List(Of String)
      Return _PagesOpened
    End Get
  End Property

  Public Property PagesOpened_Version As Integer
    Get

      Return _PagesOpened_Version

    End Get
    Set(ByVal value As Integer)

      _PagesOpened_Version = value

    End Set
  End Property


  Public ReadOnly Property QueuedCommands As List(Of String)
    Get
      If _QueuedCommands Is Nothing Then _QueuedCommands = New List(Of String)
      Return _QueuedCommands
    End Get
  End Property

  ''' <summary>
  ''' The list is created before SyncLock because locking on Nothing throws. The list itself is the
  ''' lock object that RunQueuedCommands also uses.
  ''' </summary>
  Public Sub AddSpecialCommand(ByVal command As String)
    If _QueuedCommands Is Nothing Then _QueuedCommands = New List(Of String)
    SyncLock _QueuedCommands
      If Not QueuedCommands.Contains(command) Then
        QueuedCommands.Add(command)
      End If
    End SyncLock
  End Sub

  ''' <summary>
  ''' Runs every queued command inside one "SpecialCommands" transaction while holding the queue
  ''' lock. When the queue is empty or the database has signalled an error, it returns before the
  ''' Try and the queue is kept for a later run.
  ''' </summary>
  Public Shared Sub RunQueuedCommands(ByVal proj As PririRio.OEProject, ByVal db As zenleTro.PririRio.DBResults)
    If proj Is Nothing Then Exit Sub
    If db Is Nothing Then Exit Sub
    Dim comList As List(Of String) = proj.QueuedCommands
    ' The QueuedCommands getter called just above ensures _QueuedCommands exists, so the lock
    ' target is never Nothing here.
    SyncLock proj._QueuedCommands
      If proj.QueuedCommands.Count < 1 Then Exit Sub
      If db.DBErrorSignalled Then Exit Sub
      db.OpenConn(True, False)
      db.TransactionBegin("SpecialCommands", 1000)
      Try
        Dim cmdDB As System.Data.SQLite.SQLiteCommand = db.GetSqlCommand 'don't use direct .Command here
        For Each Command As String In proj.QueuedCommands
          Try
            If String.IsNullOrEmpty(Command) Then Continue For
            Dim key As String = Command
            ' E.g. "ResetTimeInDB:ABC" gives key "ResetTimeInDB" and params(1) = "ABC". Without a
            ' colon, params has one element, so params(1) throws and the inner Catch logs it and
            ' moves on.
            Dim params() As String = key.Split(":"c)
            If params.Length > 1 Then
              key = params(0)
            End If
            Select Case key
              Case "ResetTimeInDB"
                Dim SerialOfPageForReseting As String = params(1)
                If cmdDB Is Nothing OrElse String.IsNullOrEmpty(SerialOfPageForReseting) Then Continue For
                zenleTro.PririRio.TInputBase.ResetTimeInDB(SerialOfPageForReseting, cmdDB, False)
            End Select

          Catch ex As Exception
            ' A failing command is logged and the loop goes on with the next one.
            Console.BugCapture(ex, Nothing, True)
          End Try
        Next
      Finally
        ' Commit and Clear sit in Finally, so the work of commands that succeeded is committed and
        ' failed commands are not retried.
        db.TransactionCommit("SpecialCommands")
        proj.QueuedCommands.Clear() ' anyway clear
      End Try
    End SyncLock
  End Sub


#End Region

#Region "INIT/UPDATE DATA"

  Public Sub IncPagesOpened_Version()
    _PagesOpened_Version += 1
  End Sub

  Public Function IsPagesOpenedDifferent(ByVal oldValue As Integer) As Boolean
    Return Not PagesOpened_Version = oldValue
  End Function

  ''' <summary>
  ''' Both the query and each opened entry go through CleanPagePath before an exact string
  ''' comparison.
  ''' </summary>
  Public Function IsPageOpen(ByVal relPath As String) As Boolean
    If PagesOpened.Count < 1 Then Return False
    relPath = ModuleManager.CleanPagePath(relPath)
    For Each page As String In PagesOpened
      If String.Equals(ModuleManager.CleanPagePath(page), relPath) Then Return True
    Next
    Return False
  End Function

  Public Function IsPageOpen(ByVal page As OEPage) As Boolean
    If page Is Nothing Then Return False
    Return IsPageOpen(page.Path)
  End Function

  Public Property PagesChanged_Version As Integer
    Get

      Return _PagesChanged_Version

    End Get
    Set(ByVal value As Integer)

      _PagesChanged_Version = value

    End Set
  End Property


  Public Sub IncPagesChanged_Version()
    _PagesChanged_Version += 1
  End Sub

  Public Function IsPagesChangedDifferent(ByVal oldValue As Integer) As Boolean
    Return Not PagesChanged_Version = oldValue
  End Function

  Public ReadOnly Property OAuth2 As zenleTro.PririRio.API.Google.OAuth2
    Get
      If _OAuth2 Is Nothing Then _OAuth2 = New zenleTro.PririRio.API.Google.OAuth2
      Return _OAuth2
    End Get
  End Property

  Public ReadOnly Property Cultures As List(Of String)
    Get
      Return _Cultures
    End Get
  End Property

  Public ReadOnly Property CultureDefLang As String
    Get
      Return _CultureDefLang
    End Get
  End Property

  ''' <summary>
  ''' Default property. It returns the first two letters in upper case, e.g. "en-us" gives "EN".
  ''' "DEFAULT" and "ALL" map to the default language instead, e.g. "de-DE" gives "DE". An input
  ''' shorter than two letters makes Substring throw.
  ''' </summary>
  Default Public ReadOnly Property CultureTrueCode(ByVal culture As String) As String
    Get
      If String.IsNullOrEmpty(culture) Then Return ""
      If Not culture = "DEFAULT" AndAlso
         Not culture = "ALL" Then
        Return culture.ToUpper.Substring(0, 2)
      End If
      If String.IsNullOrEmpty(_CultureDefLang) Then Return ""
      Return _CultureDefLang.ToUpper.Substring(0, 2)
    End Get
  End Property

  Public ReadOnly Property AnalysisInProgress As Boolean
    Get
      Return _AnalysisInProgress
    End Get
  End Property

  Friend ReadOnly Property LinksMapNeedUpdate As Boolean
    Get
      ' Calling UpdateController here also creates the controller on first use.
      If _LinksMap Is Nothing OrElse
         UpdateController(EnuDataName.LinkMap).IsNeedUpdateNow() Then
        Return True
      End If
      Return False
    End Get
  End Property

  Public ReadOnly Property LinksMap As LinksMap
    Get
      ' Reloads before returning. During analysis it also marks the controller as used, and after
      ' reloading the returned map is the fresh one.
      If LinksMapNeedUpdate Then
        UpdateLinksMap()
      End If
      If AnalysisInProgress Then
        '[] sets usage time to not allow attempt to update LinkMap in middle of analyse
        UpdateController(EnuDataName.LinkMap).SetUsedInCurrentAnalysis()
      End If
      Return _LinksMap
    End Get
  End Property

  Public ReadOnly Property HtAccessCode As String
    Get
      ' Reloaded when never read (Nothing after deserialization) or when the controller reports a
      ' pending change.
      If _HtAccessCode Is Nothing OrElse
         UpdateController(EnuDataName.HTAccess).IsNeedUpdateNow() Then
        UpdateHtAccess()
      End If
      If AnalysisInProgress Then
        '[] sets usage time to not allow attempt to update the .htaccess code in middle of analyse
        UpdateController(EnuDataName.HTAccess).SetUsedInCurrentAnalysis()
      End If
      Return _HtAccessCode
    End Get
  End Property

  Friend Property ModuleManager As Modules.ModuleManager
    Get
      Return _ModuleManager
    End Get
    Set(ByVal value As Modules.ModuleManager)
      _ModuleManager = value
    End Set
  End Property


  Friend Property DIManager As DataItems.DIManager
    Get
      Return _DIManager
    End Get
    Set(ByVal value As DataItems.DIManager)
      _DIManager = value
    End Set
  End Property


#Region "Update Controller, Update Per Thread"

  Public ReadOnly Property UpdateController(ByVal dataID As EnuDataName) As GLTools.UpdateController
    Get
      ' The controller for each data kind is created once, with the file path made relative to the
      ' project root through RelPath.
      If _UpdateControllers Is Nothing Then
        _UpdateControllers = New Dictionary(Of String, GLTools.UpdateController)
      End If
      Dim updCntrl As GLTools.UpdateController = Nothing
      If Not _UpdateControllers.TryGetValue(CStr(CInt(dataID)), updCntrl) Then
        Dim path As String = Nothing
        Select Case dataID
          Case EnuDataName.LinkMap
            path = _LinksMapFullPath
          Case EnuDataName.HTAccess
            path = _HtAccessFullPath
        End Select
        updCntrl = New GLTools.UpdateController(Me, RelPath(path), Nothing)
        _UpdateControllers(CStr(CInt(dataID))) = updCntrl
      End If
      Return updCntrl
    End Get
  End Property

#End Region

  Public ReadOnly Property Pages As Dictionary(Of String, OEPage)
    Get

      Return _Pages

    End Get
  End Property

  Public ReadOnly Property DBResults As zenleTro.PririRio.DBResults
    Get
      If _DBResults Is Nothing Then _DBResults = New zenleTro.PririRio.DBResults(Path)
      Return _DBResults
    End Get
  End Property

  Public Property AnalysisVersionCounter As Integer
    Get

      Return _AnalyseCounter

    End Get
    Set(ByVal value As Integer)

      _AnalyseCounter = value

    End Set
  End Property

  Public Function OpenConfig() As zenleTro.PririRio.Config

    Dim config As zenleTro.PririRio.Config = Nothing
    ' Retries Config.Load, passing each exception to the looper. The looper decides, from the
    ' current config, whether another attempt follows. The result is Nothing if no attempt
    ' assigned one.
    Dim osl As GLTools.OperationLooper = New GLTools.OperationLooper(8, 100, Nothing)
    While osl.NextIteration(config)
      Try
        config = zenleTro.PririRio.Config.Load(Path)
      Catch ex As Exception
        osl.OnException(ex, True)
      End Try
    End While
    Return config

  End Function

  Public Function AppFolderPath() As String
    Return Application.StartupPath
  End Function


  Public Function LinksMapIsUpdated() As Boolean
    Return UpdateController(EnuDataName.LinkMap).IsModified()
  End Function

  Public Function HtAccessIsUpdated() As Boolean
    Return UpdateController(EnuDataName.HTAccess).IsModified()
  End Function

  Public Function FindPage(ByVal path As String) As OEPage
    Dim relPath As String
    ' Normalizes to lowercase with forward slashes to match the keys of Pages; a Nothing path
    ' throws here.
    relPath = path.Replace("\", "/").ToLower
    Dim p As OEPage = Nothing
    Pages.TryGetValue(relPath, p)
    Return p
  End Function

  Public Sub MarkPageAsModified(ByVal path As String)
    Dim page As OEPage = FindPage(path)
    If page Is Nothing Then Exit Sub
    page.MarkAsModified()
  End Sub

  ''' <summary>
  ''' Rebuilds the page dictionary from the links map. Existing OEPage objects are reused after
  ''' VerifySerialChange, so their state survives. Pages missing from the links map are dropped.
  ''' </summary>
  Friend Sub UpdatePages(Optional ByVal onlyIfNeeded As Boolean = False)
    ' With onlyIfNeeded, the rebuild is skipped when pages exist and the links map is current.
    If onlyIfNeeded AndAlso _Pages IsNot Nothing AndAlso Not LinksMapNeedUpdate Then Exit Sub

    Dim lm As zenleTro.WebElement.LinksManager.LinksMap = LinksMap
    If lm Is Nothing Then Exit Sub

    Console.LogX("Start UpdatePages")
    Dim pgList As New Dictionary(Of String, OEPage)
    For Each pgLink In lm.LinksPages
      ' Entries under "garbage/" and ".tdat" files never become pages.
      If pgLink.Key.StartsWith("garbage/") Or pgLink.Key.EndsWith(".tdat") Then
        Continue For
      End If
      If Pages.ContainsKey(pgLink.Key) Then
        Pages(pgLink.Key).VerifySerialChange()
        pgList.Add(pgLink.Key, Pages(pgLink.Key))
      Else
        pgList.Add(pgLink.Key, New OEPage(Me, pgLink.Value.DataPagePath))
      End If
    Next
    ' The new dictionary replaces the old one in a single assignment, so a reader of Pages gets
    ' either the whole old set or the whole new one.
    _Pages = pgList
    Console.LogX("End UpdatePages, # pages: " & pgList.Count)

  End Sub

#End Region

#Region "Linkmap"

  Private Sub UpdateLinksMap()
    Dim uc As GLTools.UpdateController = UpdateController(EnuDataName.LinkMap)
    Console.LogX("Start UpdateLinksMap : " & _LinksMapFullPath)
    PerfTest.A("  Deserialize LinksMap")
    ' The controller reads and deserializes the file; the result is cast to LinksMap.
    _LinksMap = CType(uc.Update_FileDeserialize(zenleTro.Serialization.EnuFileType.LinksMap), zenleTro.WebElement.LinksManager.LinksMap)
    PerfTest.A("  Deserialize LinksMap")
    Console.LogX("End UpdateLinksMap")
  End Sub

#End Region

#Region "DataItems - class DIPageCSS "

  Private Property ParsedCSSCache() As Dictionary(Of String, DIPageSrcCSS.ParsedCSSCache)
    Get
      If _ParsedCSSCache Is Nothing Then _ParsedCSSCache = New Dictionary(Of String, DIPageSrcCSS.ParsedCSSCache)
      Return _ParsedCSSCache
    End Get
    Set(value As Dictionary(Of String, DIPageSrcCSS.ParsedCSSCache))
      _ParsedCSSCache = value
    End Set
  End Property

  Friend Function GetParsedCSSFileCache(ByVal rootPath As String, Optional maxAllowedCachedFiles As Integer = 50) As DIPageSrcCSS.ParsedCSSCache
    Dim b As Boolean
    Dim csh As DIPageSrcCSS.ParsedCSSCache = Nothing
    b = ParsedCSSCache.TryGetValue(rootPath, csh)
    ' A new entry is made when the key is missing while there is room below the limit, or when the
    ' key is stored with a Nothing value. E.g. with 50 entries and a new rootPath, Nothing is
    ' returned and nothing is cached.
    If csh Is Nothing AndAlso
            (b Or ParsedCSSCache.Count < maxAllowedCachedFiles) Then
      csh = New DIPageSrcCSS.ParsedCSSCache(rootPath, Me)
      ParsedCSSCache(rootPath) = csh
    End If
    Return csh
  End Function

  Friend ReadOnly Property ParsedCSSCacheCount() As Integer
    Get
      Return ParsedCSSCache.Count
    End Get
  End Property

#End Region

#Region "HTAcces"

  Private Sub UpdateHtAccess()
    Dim uc As GLTools.UpdateController = UpdateController(EnuDataName.HTAccess)
    Console.LogX("Start UpdateHtAccess : " & _HtAccessFullPath)

    _HtAccessCode = uc.Update_FileReadText()

    Console.LogX("End UpdateHtAccess")
  End Sub

#End Region

#Region "CLASS"

  Public Sub OnAnalyse(ByVal dbresBuffer As DataItems.DBResultsBuffer)
    ' The counter is first corrected from the database, then incremented for this run, and only
    ' then is the flag set.
    AnalysisVersionCounter = dbresBuffer.CorrectAnalysisVersionByDatabase(AnalysisVersionCounter)
    _AnalyseCounter += 1
    _AnalysisInProgress = True
  End Sub

  Public Sub OnAnalyseEnd()
    ' The flag is cleared first so that UpdateCultures below and later accessors behave as outside
    ' an analysis.
    _AnalysisInProgress = False

    If Not String.IsNullOrEmpty(_QueuedCulturesToUpdate) Then
      UpdateCultures(_QueuedCulturesToUpdate, _QueuedDefLangToUpdate)
      _QueuedCulturesToUpdate = Nothing
      _QueuedDefLangToUpdate = Nothing
    End If

    ' A close requested during analysis is finished here instead of reporting the end of analysis.
    If IsClosing Then
      '[] do close project now, and send confirmation to the main control
      DoCloseProject()
    Else
      If ModuleManager IsNot Nothing AndAlso ModuleManager.IsDBBroken() Then
        ModuleManager.ForceCloseDBConnection()
        '[] do nothing more, maybe will cause false confirmation of analysis end, which is not planed
        '   because there is no real analysis, because db is not working, maybe it is watting for developer
        '   signal to try again ...
        '[] signal to main control - db broken
        OECOM.OnDBBroken(Serial, BugReports.FlushLastReports())
        '[] finalize analyze
        DoCloseProject()
      Else
        '[] send that analyze end
        OECOM.OnEndAnalysis(Serial, BugReports.FlushLastReports(), False)
      End If
    End If

  End Sub

  Public Sub ClearPagesMemory()
    Dim p As KeyValuePair(Of String, OEPage)
    For Each p In Pages
      Dim page As OEPage = p.Value
      page.ClearHTMLMemory()
    Next
  End Sub

  Friend Property IsClosing() As Boolean
    Get

      Return _BeingClosed

    End Get
    Set(ByVal value As Boolean)

      _BeingClosed = value

    End Set
  End Property

  '[] called to start closing, when analyses are still run
  '   (if analysis is not run, it is handled in OECOM.OnCloseProject and DoCloseProject() is called directly
  Friend Sub OnCloseProjectMessage()
    'signal to prevent call of DoCloseProject() twice
    IsClosing = True
    If AnalysisInProgress Then
      '[] will be signaled report ... but all necessary steps was done
    Else
      DoCloseProject()
    End If
  End Sub

  Friend Sub DoCloseProject()

    If Console.InternalDebug Then GC.Collect()

    With Me
      SyncLock Me
        ' Page HTML memory is cleared only for large projects, e.g. 100 pages × 4 cultures = 400 >
        ' 320. The config is saved under the project lock.
        If (.Pages.Count * .Cultures.Count) > 320 Then
          .ClearPagesMemory()
        End If

        If Console.InternalDebug Then GC.Collect()
        OECOM.SaveConfig(Me)
      End SyncLock
    End With

    If Console.InternalDebug Then GC.Collect()

    'remove analysis controller to let it be closed
    OECOM.AnalyzeControllers.Remove(Serial)

    ' The project is removed from the OECOM registries last, after its config has been saved.
    OECOM.OpenedProject.Remove(OECOM.FindProjectHandleBySerial(Serial))


  End Sub


#End Region

End Class
