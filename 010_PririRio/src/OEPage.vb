' Represents one page of an OEProject. It resolves the page's file path and the matching HTML file
' path inside the project folder, loads every culture variant of the HTML text from disk, and
' caches both the raw text and an HtmlAgilityPack parse for each culture. Two update controllers,
' one for the page file and one for the HTML file, decide whether the cached text must be
' reloaded. GetHtml and GetHtmlParser consult them, then call LoadChange_SeveralAttempts, which
' retries LoadChange. Analysis passes are tracked by comparing AnalyseCounter, copied from the
' project in OnAnalyse, with the versions recorded at the last parse and the last stop signal.
Option Explicit On
Option Strict On

Imports zenleTro.WebElement
Imports zenleTro.DB

Imports HtmlAgilityPack
Imports PririRio.Modules
Imports System.IO

<Serializable()> Public Class OEPage

    Private ReadOnly _Project As OEProject
    Private ReadOnly _Path As String
    Private _PathHTML As String
    Private _FullPath As String
    ''' <summary>
    ''' Maps a culture key to the project-relative path of the HTML file loaded for it. LoadChange
    ''' overwrites entries but never clears the map, so entries from earlier loads stay until
    ''' replaced.
    ''' </summary>
    Private _RelPathToHTMLFiles As Dictionary(Of String, String)
    Private _UpdateControllerDAT As GLTools.UpdateController
    Private _UpdateControllerHTM As GLTools.UpdateController
    ''' <summary>
    ''' Last serial read from the links page; Serial compares against it to detect a change.
    ''' </summary>
    Private _OldSerial As String

    Private _AnalyseCounter As Integer
    Private _HTMLVersionCounter As Integer
    Private _LastGetHtmlAnalysisVerstion As Integer
    Private _LastGetParserAnalysisVerstion As Integer
    ''' <summary>
    ''' The text and parse caches are not serialized, so after deserialization they are Nothing;
    ''' PHtml and HtmlParser recreate them empty on first access.
    ''' </summary>
    <NonSerialized()> Private _Html As Dictionary(Of String, String)
    <NonSerialized()> Private _HtmlParser As Dictionary(Of String, HtmlDocument)
    ''' <summary>
    ''' Analysis version in which the page was told to stop; zero means no stop has been recorded.
    ''' </summary>
    Private _StopAnalysis_Version As Integer

    ''' <summary>
    ''' Probing order for PathHTML: the first extension whose file exists wins, and ".htm" is the
    ''' fallback when none exists.
    ''' </summary>
    Private Shared _HtmlExtentions() As String = {".htm", ".php", ".asp", ".aspx"}

    Private Property PHtml As Dictionary(Of String, String)
        Get
            If _Html Is Nothing Then
                _Html = New Dictionary(Of String, String)
            End If
            Return _Html
        End Get
        Set(ByVal value As Dictionary(Of String, String))
            _Html = value
        End Set
    End Property
    Public Sub New(ByVal project As OEProject, ByVal path As String)
        _Project = project
        _HtmlParser = New Dictionary(Of String, HtmlDocument)
        _Path = path
        ' Must run after _Project and _Path are set, because it combines them and PathHTML returns
        ' Nothing without a project path.
        UpdateOnProjectPathChange()
    End Sub

    ''' <summary>
    ''' Recomputes the absolute path and points both controllers at the current relative paths. They
    ''' are created on the first call; later calls only retarget them, so their state is kept.
    ''' </summary>
    Public Sub UpdateOnProjectPathChange()
        _FullPath = System.IO.Path.Combine(Project.Path, _Path)
        If _UpdateControllerDAT Is Nothing Then
            _UpdateControllerDAT = New GLTools.UpdateController(Project, _Path, Nothing)
            _UpdateControllerHTM = New GLTools.UpdateController(Project, PathHTML(Nothing, False), Nothing)
        Else
            _UpdateControllerDAT.FilePath_Relative = _Path
            _UpdateControllerHTM.FilePath_Relative = PathHTML(Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Also flags both controllers as needing an update, so the next GetHtml or GetHtmlParser
    ''' reloads from disk.
    ''' </summary>
    Public Sub UpdateOnPagePathOrSerialChange()
        UpdateOnProjectPathChange()
        MarkAsModified()
    End Sub
    '*
    '* Propriétés
    '*=================================================================================*

    Public ReadOnly Property Path As String
        Get
            Return _Path
        End Get
    End Property
    Public ReadOnly Property FullPath As String
        Get
            Return _FullPath
        End Get
    End Property
    Public ReadOnly Property RelPathToHTMLFiles As Dictionary(Of String, String)
        Get
            Dim needLoad As Boolean = False
            ' Reloads the default-culture HTML through GetHtml when the recorded analysis version
            ' differs from AnalyseCounter or when the map is missing or empty.
            If _LastGetHtmlAnalysisVerstion <> AnalyseCounter Then
                needLoad = True
            Else
                If _RelPathToHTMLFiles Is Nothing Then
                    needLoad = True
                Else
                    If _RelPathToHTMLFiles.Count < 1 Then
                        needLoad = True
                    End If
                End If
            End If

            If needLoad Then
                GetHtml()
            End If

            Return _RelPathToHTMLFiles
        End Get
    End Property

    Public ReadOnly Property Project As OEProject
        Get
            Return _Project
        End Get
    End Property

    Public ReadOnly Property LinksPage As LinksManager.LinksPage
        Get
            If _Project Is Nothing OrElse _Project.LinksMap Is Nothing Then
                Return Nothing
            End If
            Dim pages As Dictionary(Of String, LinksManager.LinksPage) = DirectCast(_Project.LinksMap.LinksPages, Dictionary(Of String, LinksManager.LinksPage))
            Dim foundPage As LinksManager.LinksPage = Nothing
            ' The lookup key is the page path in lower case. A missing project, links map or entry
            ' yields Nothing.
            If Not pages.TryGetValue(_Path.ToLower(), foundPage) Then
                Return Nothing
            End If
            Return foundPage
        End Get
    End Property

    ''' <summary>
    ''' Builds the HTML file name from the cleaned page path. For example, with culture "FR" the
    ''' base becomes cleaned &amp; ".fr", and ".htm", ".php", ".asp" and ".aspx" are tried in that
    ''' order. If only cleaned.fr.php exists, that is returned; if none exists, cleaned.fr.htm is
    ''' returned unless nothingIfNoFile is set. Empty, "DEFAULT" and "ALL" add no culture suffix.
    ''' </summary>
    Default Public ReadOnly Property PathHTML(ByVal culture As String, Optional ByVal nothingIfNoFile As Boolean = False) As String
        Get
            If _Project Is Nothing OrElse String.IsNullOrEmpty(_Project.Path) Then
                Return Nothing
            End If

            Dim retVal As String = Modules.ModuleManager.CleanPagePath(Path)

            If Not String.IsNullOrEmpty(culture) Then
                If culture <> "DEFAULT" AndAlso culture <> "ALL" Then
                    retVal &= "." & culture.ToLower()
                End If
            End If
            Dim testFile As String
            For Each ext As String In _HtmlExtentions
                testFile = retVal & ext
                If File.Exists(_Project.AbsPath(testFile)) Then
                    Return testFile
                End If
            Next

            If nothingIfNoFile Then
                Return Nothing
            End If

            Return retVal & _HtmlExtentions(0)
        End Get
    End Property

    Public ReadOnly Property Serial As String
        Get
            Dim l As LinksManager.LinksPage = LinksPage
            If l Is Nothing Then
                Return Nothing
            End If
            ' Reading Serial has a side effect. When the links page serial differs from the one
            ' last seen and an earlier serial was recorded, paths are refreshed and the page is
            ' marked modified. The very first read only records the serial.
            If Not String.Equals(_OldSerial, l.Serial) Then
                If Not String.IsNullOrEmpty(_OldSerial) Then
                    UpdateOnPagePathOrSerialChange()
                End If
                _OldSerial = l.Serial
            End If
            Return l.Serial
        End Get
    End Property

    Public Property AnalyseCounter As Integer
        Get
            Return _AnalyseCounter
        End Get
        Set(value As Integer)
            _AnalyseCounter = value
        End Set
    End Property

    Public Property HTMLVersionCounter As Integer
        Get
            Return _HTMLVersionCounter
        End Get
        Set(value As Integer)
            _HTMLVersionCounter = value
        End Set
    End Property

    Private Property HtmlParser As Dictionary(Of String, HtmlDocument)
        Get
            If _HtmlParser Is Nothing Then
                _HtmlParser = New Dictionary(Of String, HtmlDocument)
            End If
            Return _HtmlParser
        End Get
        Set(value As Dictionary(Of String, HtmlDocument))
            _HtmlParser = value
        End Set
    End Property

    '*
    '* Fonctions publiques et privées
    '*=================================================================================*

    Friend Sub MarkAsModified()
        ' Controllers exist only after UpdateOnProjectPathChange has run; before that there is
        ' nothing to flag.
        If _UpdateControllerDAT Is Nothing Then
            Return
        End If
        _UpdateControllerDAT.SetNeedUpdate()
        _UpdateControllerHTM.SetNeedUpdate()
    End Sub

    Friend Sub VerifySerialChange()
        ' Reads Serial only for its change-detection side effect.
        Dim r = Serial
    End Sub

    Friend Function TestFilesPresent() As Boolean
        Dim p As String = PathHTML(Nothing, True)
        Return Not String.IsNullOrEmpty(p)
    End Function
    ''' <summary>
    ''' Absolute URLs pass through unchanged, root-relative ones lose their first two characters,
    ''' and everything else is merged with the page path. An empty page path gives Nothing.
    ''' </summary>
    Public Function ProjPathFromRelPath(ByVal relPath As String) As String
        If String.IsNullOrEmpty(_Path) Then
            Return Nothing
        End If

        If GLTools.URLIsAbsolute(relPath) Then
            Return relPath
        End If
        If GLTools.URLIsRoot(relPath) Then
            'RETURIRN PAS DE "/" INITIAL
            Return relPath.Substring(2)
        End If
        Return GLTools.MergeRelPaths(Path, relPath, False)
    End Function

    Public Function FullPathFromRelPath(ByVal relPath As String) As String
        Dim ppath As String = ProjPathFromRelPath(relPath)

        If String.IsNullOrEmpty(ppath) Then
            Return Nothing
        End If

        If GLTools.URLIsAbsolute(ppath) Then
            Return ppath
        End If

        ' Joins the project folder and the project-relative path with "/" as the separator;
        ' absolute URLs were already returned above.
        Return zenleTro.Tools.Path.CombinePath(Project.Path, ppath, "/"c)
    End Function

    Private Function IsHTMLAlreadyGetForThisAnalysis() As Boolean
        Return _LastGetHtmlAnalysisVerstion = AnalyseCounter
    End Function

    Public Function GetHTMLForAnalysis(ByVal culture As String) As String
        ' When the HTML was already fetched in this analysis, GetHtml skips the update check
        ' unless the cache lacks that culture.
        Dim ignoreUpDatesControl As Boolean = IsHTMLAlreadyGetForThisAnalysis()
        Return GetHtml(culture, ignoreUpDatesControl)
    End Function

    Public Function GetHtml(Optional culture As String = "DEFAULT", Optional ByVal ignoreUpdate As Boolean = False) As String
        ' Counts as read only when the cache holds non-empty text for the requested culture.
        Dim htmlStr As String = Nothing, htmlReaded As Boolean = PHtml.TryGetValue(culture, htmlStr) AndAlso Not String.IsNullOrEmpty(htmlStr)
        ' The reload check runs unless the caller asked to ignore updates and the text is already
        ' cached. A reload happens when either source file changed or the text is missing.
        If Not ignoreUpdate OrElse Not htmlReaded Then
            Dim loadDataSucess As Boolean = True
            If IsSrcFilesUpdated() Then
                loadDataSucess = LoadChange_SeveralAttempts(True)
            Else
                If Not htmlReaded Then
                    loadDataSucess = LoadChange_SeveralAttempts(True)
                End If
            End If

            If _Project.AnalysisInProgress Then
                _UpdateControllerDAT.SetUsedInCurrentAnalysis()
                _UpdateControllerHTM.SetUsedInCurrentAnalysis()
            End If

            If Not loadDataSucess Then
                SignalStopAnalysingPage()
                Return Nothing
            End If
        End If

        ' Falls back to the default text when the culture has no entry; for example, a request for
        ' "EN" with only "DEFAULT" loaded returns the default HTML.
        If Not PHtml.TryGetValue(culture, htmlStr) Then
            If culture <> "DEFAULT" Then
                PHtml.TryGetValue("DEFAULT", htmlStr)
            End If
        End If

        If Not String.IsNullOrEmpty(htmlStr) Then
            ' Recording the parser version here lets a later GetHtmlParser call in the same
            ' analysis reuse the cached parse without checking the files.
            _LastGetParserAnalysisVerstion = AnalyseCounter
        End If

        Return htmlStr
    End Function

    Public Function GetHtmlParser(Optional culture As String = "DEFAULT", Optional ByVal onlyIfFirstTimeForAnalysis As Boolean = True) As HtmlDocument
        Dim htmlParser As HtmlDocument = Nothing
        Dim htmlStr As String = Nothing, htmlReaded As Boolean = PHtml.TryGetValue(culture, htmlStr) AndAlso Not String.IsNullOrEmpty(htmlStr)

        Dim ignoreLoad As Boolean = False
        ' Fast path: in the same analysis, with onlyIfFirstTimeForAnalysis set and text cached,
        ' the cached parse is returned. If no parse is cached, loading is still skipped and a
        ' parse is built below.
        If _LastGetParserAnalysisVerstion = AnalyseCounter And onlyIfFirstTimeForAnalysis And htmlReaded Then
            ignoreLoad = True
            If Me.HtmlParser.TryGetValue(culture, htmlParser) AndAlso htmlParser IsNot Nothing Then
                Return htmlParser
            End If
        End If

        Dim loadDataSucess As Boolean = True
        If Not ignoreLoad Then
            If IsSrcFilesUpdated() Then
                loadDataSucess = LoadChange_SeveralAttempts(True)
            Else
                If Not htmlReaded Then
                    loadDataSucess = LoadChange_SeveralAttempts(True)
                End If
            End If
        End If

        If _Project.AnalysisInProgress Then
            _UpdateControllerDAT.SetUsedInCurrentAnalysis()
            _UpdateControllerHTM.SetUsedInCurrentAnalysis()
        End If

        ' LoadChange_SeveralAttempts has already signalled a stop when it failed.
        If Not loadDataSucess Then
            Return Nothing
        End If

        ' Missing parses are built on demand. UpdateHTMLParser reads the text through GetHtml with
        ' ignoreUpdate set, so cached text is not reloaded.
        Me.HtmlParser.TryGetValue(culture, htmlParser)
        If htmlParser Is Nothing Then
            UpdateHTMLParser(culture)
            Me.HtmlParser.TryGetValue(culture, htmlParser)
        End If

        _LastGetParserAnalysisVerstion = AnalyseCounter

        Return htmlParser
    End Function


    ''' <summary>
    ''' Calls LoadChange up to five times through OperationLooper, which decides from r whether
    ''' another iteration runs. Each exception is passed to OnException, and the iteration index
    ''' tells LoadChange which attempt it is.
    ''' </summary>
    Private Function LoadChange_SeveralAttempts(Optional ByVal updateControllersOnlyIfNeed As Boolean = False) As Boolean
        Dim nbAttempts As Integer = 5
        Dim r As Boolean = False
        With New GLTools.OperationLooper(nbAttempts, 200, Nothing)
            While .NextIteration(r)
                Try
                    r = LoadChange(.IterationInd, updateControllersOnlyIfNeed)
                Catch ex As Exception
                    .OnException(ex, True)
                End Try
            End While
        End With
        If Not r Then
            SignalStopAnalysingPage()
        End If
        Return r
    End Function

    ''' <summary>
    ''' Attempt index 0 is strict: a missing file is not logged, and any project culture without
    ''' text fails the load. Later attempts fail only when "DEFAULT" is missing. The default index
    ''' of -1 also signals a stop when no page files are found.
    ''' </summary>
    Private Function LoadChange(Optional ByVal attemptIndex As Integer = -1, Optional ByVal updateControllersOnlyIfNeed As Boolean = False) As Boolean
        Dim onlyCheckLastAttempt As Boolean = attemptIndex = 0

        ' Incremented on every call, including calls that fail.
        _HTMLVersionCounter = _HTMLVersionCounter + 1
        If _RelPathToHTMLFiles Is Nothing Then
            _RelPathToHTMLFiles = New Dictionary(Of String, String)
        End If

        Dim file As New System.IO.FileInfo(FullPath)
        If Not file.Exists Then
            Return False
        End If

        Dim directory As New DirectoryInfo(file.DirectoryName)

        ' Controllers are marked up to date before reading. With updateControllersOnlyIfNeed set,
        ' this happens only for a controller that reports it needs an update now.
        If Not updateControllersOnlyIfNeed OrElse _UpdateControllerDAT.IsNeedUpdateNow() Then
            _UpdateControllerDAT.SetAsUpToDate()
        End If
        _UpdateControllerHTM.FilePath_Relative = PathHTML(Nothing, False)
        If Not updateControllersOnlyIfNeed OrElse _UpdateControllerHTM.IsNeedUpdateNow() Then
            _UpdateControllerHTM.SetAsUpToDate()
        End If

        ' Both caches are emptied first, so a failure partway through leaves only the cultures
        ' read so far.
        PHtml.Clear()
        HtmlParser.Clear()

        Dim fName As String = System.IO.Path.GetFileNameWithoutExtension(file.Name)
        ' Searches the page file's folder for files that share its base name: first "*.htm"
        ' variants, then "*.php", then "*.asp*"; the first pattern that finds any file is used.
        ' For example, page file about.xml gives "about.*htm", matching about.htm and
        ' about.fr.htm.
        Dim tFiles As FileInfo() = directory.GetFiles(fName & ".*htm", SearchOption.TopDirectoryOnly)
        If tFiles Is Nothing OrElse UBound(tFiles) < 0 Then
            tFiles = directory.GetFiles(fName & ".*php", SearchOption.TopDirectoryOnly)
        End If
        If tFiles Is Nothing OrElse UBound(tFiles) < 0 Then
            tFiles = directory.GetFiles(fName & ".*asp*", SearchOption.TopDirectoryOnly)
        End If
        If tFiles Is Nothing OrElse UBound(tFiles) < 0 Then
            If attemptIndex <> 0 Then
                Console.Log("Not found page files for " & fName, True)
                If attemptIndex < 0 Then
                    SignalStopAnalysingPage()
                End If
            End If
            Return False
        End If

        Dim tempCult As String
        ' Folder part of the page path, used as the prefix for the stored relative HTML paths.
        Dim tfPath As String = DBTools.AllExceptLastInSplit(Path, "/")
        For Each FInfo As FileInfo In tFiles

            If FInfo.Name.EndsWith("(var).php") Then
                Continue For
            End If

            ' Files from which no culture can be derived are skipped.
            tempCult = GLTools.CultureFromFileName(FInfo.Name, True)
            If tempCult Is Nothing Then
                Continue For
            End If
            _RelPathToHTMLFiles(tempCult) = tfPath & "/" & FInfo.Name

            Dim r As String = Nothing
            ' Each file gets up to eight read attempts. Unreadable or empty content aborts the
            ' whole load with False.
            With New GLTools.OperationLooper(8, 100, Nothing)
                While .NextIteration(r)
                    Try
                        Using reader As New StreamReader(FInfo.FullName)
                            r = reader.ReadToEnd()
                            reader.Close()
                        End Using
                    Catch ex As Exception
                        .OnException(ex, True)
                    End Try
                End While
            End With

            If String.IsNullOrEmpty(r) Then
                Return False
            End If

            ' Add throws if two files yield the same culture; under LoadChange_SeveralAttempts
            ' that exception goes to OnException.
            PHtml.Add(tempCult, r)
            UpdateHTMLParser(tempCult)
        Next

        ' Completeness check over every project culture, with the strictness chosen by the attempt
        ' index.
        Dim cultList As List(Of String) = Project.Cultures

        Dim chCult As String, testHtml As String = Nothing
        For Each chCult In cultList
            testHtml = Nothing
            If Not PHtml.TryGetValue(chCult, testHtml) OrElse String.IsNullOrEmpty(testHtml) Then
                If onlyCheckLastAttempt OrElse chCult = "DEFAULT" Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    Private Sub UpdateHTMLParser(ByVal culture As String)
        Dim htmldoc As New HtmlDocument
        ' The parser neither repairs nesting nor auto-closes tags but records syntax errors. When
        ' the text is Nothing or parsing throws, the problem is logged and no parse is stored for
        ' that culture.
        htmldoc.OptionFixNestedTags = False
        htmldoc.OptionAutoCloseOnEnd = False
        htmldoc.OptionCheckSyntax = True
        Try
            Dim htmlStr As String = GetHtml(culture, True)
            If htmlStr Is Nothing Then
                Console.ErrorCapture("HTML Nothing for page " & _Path)
                SignalStopAnalysingPage()
                Return
            End If
            htmldoc.LoadHtml(htmlStr)
        Catch ex As Exception
            Console.BugCapture(ex, Nothing, True)
            Return
        End Try
        HtmlParser(culture) = htmldoc
    End Sub

    Public Function IsSrcFilesUpdated() As Boolean
        ' The HTML controller is retargeted first because the probed HTML file name can change
        ' when files appear or disappear.
        _UpdateControllerHTM.FilePath_Relative = PathHTML(Nothing, False)
        If Not _UpdateControllerDAT.IsModified() AndAlso Not _UpdateControllerHTM.IsModified() Then
            Return False
        End If
        Return True
    End Function

    Public Function ModifiedSinceLastAnalysis() As Boolean
        _UpdateControllerHTM.FilePath_Relative = PathHTML(Nothing, False)
        ' Same pattern as IsSrcFilesUpdated, but compares against the state at the last analysis
        ' instead of the last load.
        If Not _UpdateControllerDAT.IsDifferentSinceLastAnalysis() AndAlso Not _UpdateControllerHTM.IsDifferentSinceLastAnalysis() Then
            Return False
        End If
        Return True
    End Function

    Public Sub OnAnalyse()
        AnalyseCounter = Project.AnalysisVersionCounter
    End Sub

    Public Sub SignalStopAnalysingPage()
        _StopAnalysis_Version = AnalyseCounter
    End Sub
    Public Function IsStopAnalysis() As Boolean
        ' True only within the analysis version in which the stop was signalled; the next
        ' OnAnalyse that changes AnalyseCounter lifts it. A stop recorded while AnalyseCounter is
        ' 0 stores 0, which this test treats as not stopped.
        Return _StopAnalysis_Version > 0 And AnalyseCounter = _StopAnalysis_Version
    End Function

    Public Sub ClearMemory()
        ' Parses are always dropped, while text is dropped only in memory economy mode. Both are
        ' rebuilt lazily on the next request.
        HtmlParser.Clear()
        If Not Project.ModuleManager Is Nothing AndAlso Project.ModuleManager.IsMemoryEconomyMode() Then
            ClearHTMLMemory()
        End If
    End Sub
    Public Sub ClearHTMLMemory()
        PHtml.Clear()
    End Sub

End Class
