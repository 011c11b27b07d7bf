' Turns the project's configured web address into server check results. DIProjServer owns one
' ServerData, created on first use. CollectData takes a comparison snapshot from it, has it
' re-read the project URL, the stored server test JSON and the site-upload check, and then sets
' ResultsModified if the snapshot changed. GenerateResults then has ServerData add good or bad
' result items for each project culture, under the serial keys built in TRSerials.
' TInputIsUploaded is the cached upload check, and ServerData must read the server test before
' calling it so that the upload check's response headers are current when cache support is judged.
Option Explicit On

Imports System.Data.SQLite
Imports zenleTro
Imports zenleTro.PririRio
Imports zenleTro.DB
Imports zenleTro.DB.DBTools
Namespace DataItems
''' <summary>
''' Collects and manages permanent data for the server linked to the project
''' </summary>
''' <remarks></remarks>
<Serializable()> Friend Class DIProjServer
    Inherits DataItemBase

#Region "Constants"

    ''' <summary>
    ''' Key returned by UniqueID for this data item.
    ''' </summary>
    Public Const cID = "ExtServer"
    ''' <summary>
    ''' Read as hours. TInputIsUploaded uses it as its refresh interval while the site is not yet
    ''' known to be uploaded.
    ''' </summary>
    Public Const CUpdInterval_Hours_IsSiteUploaded As Integer = 1

    Private Const CW_MissingURL = 1

    Private Const CW_NoPHP = 50

    ''' <summary>
    ''' Weights for the PHP version result. A 4.x version is bad with weight 40, a version from 5 up
    ''' to but not including 5.3 is bad with weight 10, and 5.3 or later is good with weight 20.
    ''' </summary>
    Private Const CW_PHPvers4 As Integer = 40
    Private Const CW_PHPvers5_2 As Integer = 10
    Private Const CW_PHPvers5_3 As Integer = 20

    ''' <summary>
    ''' Weight of the missing-modules result, used for both the bad and the good outcome.
    ''' </summary>
    Private Const CW_MISS_MODULES As Integer = 20
    Private Const CW_NoDBSupport = 50

    ''' <summary>
    ''' Weights for the result that is bad when no database other than MySQL was found and good when
    ''' one was.
    ''' </summary>
    Private Const CW_NoSupportedDB = 40
    Private Const CW_DBSupportOk = 40

    Private Const CW_NoGZIP = 40
    Private Const CW_GZIP = 40

    ''' <summary>
    ''' Cache weights. No cache gives a bad item with weight 50. Cache seen only in the upload
    ''' check's headers gives a good item with weight 5. Cache reported by the server test gives a
    ''' good item with weight 50.
    ''' </summary>
    Private Const CW_NoCache = 50
    Private Const CW_NoCachePHP = 5
    Private Const CW_Cache = 50

#End Region

#Region "Initializations"

    ''' <summary>
    ''' Only the even positions are read, by the missing-module loop. MissingPHPModules stores those
    ''' even indices, so "curl" is recorded as 4. Names are lowercased before they are matched
    ''' against the lowercased module list.
    ''' </summary>
    Public Shared CImportantPHPModules As String() = {"date", "", "session", "", "curl", "", "gd", "", "mbstring", "", _
                                                        "mysqli", "", "PDO", "", "pdo_sqlite", ""}

    ''' <summary>
    ''' Matched by lowercased name against the available PHP modules. GenerateResults tests
    ''' positions 0 ("MySQL") and 2 ("MySQLi") directly, so reordering this array changes the
    ''' database result.
    ''' </summary>
    Public Shared CDBEngines As String() = {"MySQL", "", "MySQLi", "", "PDO_SQLite", "", "SQLite3 (native)", ""}
#End Region 'Initializations

#Region "Private data"

    ''' <summary>
    ''' Created lazily by Info. After deserialization it keeps its restored fields.
    ''' </summary>
    Private _Info As ServerData
    ''' <summary>
    ''' Set by CollectData and reported through OnAfterAnalyse_IsModified.
    ''' </summary>
    Private _ResultsModified As Boolean

#End Region '"Private data"

#Region "Results registration"

    ''' <summary>
    ''' Registers two title groups. The improvement prefix uses a warning icon and has connection,
    ''' parameter, PHP and site sub-titles. The report prefix uses an info icon and has only
    ''' parameter, PHP and site sub-titles.
    ''' </summary>
    Protected Overrides Sub RegisterTResults()
        ParamsTResult.RegisterTitle_Type_Token_Addr(TRSerials.ImprovPref, My.Res.Analysis._0206, My.Res.Analysis._0207, EnuIconType.Warning, "<6>", "2003", False)
        ParamsTResult.RegisterTitle(TRSerials.Connect, My.Res.Analysis._0231, My.Res.Analysis._0231)
        ParamsTResult.RegisterTitle(TRSerials.Params, My.Res.Analysis._0227, My.Res.Analysis._0227)
        ParamsTResult.RegisterTitle(TRSerials.PHP, My.Res.Analysis._0228, My.Res.Analysis._0228)
        ParamsTResult.RegisterTitle(TRSerials.Site, My.Res.Analysis._0229, My.Res.Analysis._0229)

        ParamsTResult.RegisterTitle_Type_Token_Addr(TRSerials.ReportPref, My.Res.Analysis._0206, My.Res.Analysis._0207, EnuIconType.Info, "<6>", "2004", False)
        ParamsTResult.RegisterTitle(TRSerials.ReportPref & TRSerials.SfParams, My.Res.Analysis._0227, My.Res.Analysis._0227)
        ParamsTResult.RegisterTitle(TRSerials.ReportPref & TRSerials.SfPHP, My.Res.Analysis._0228, My.Res.Analysis._0228)
        ParamsTResult.RegisterTitle(TRSerials.ReportPref & TRSerials.SfSite, My.Res.Analysis._0229, My.Res.Analysis._0229)
    End Sub

#End Region '"Results registration"

#Region "Public access data"

    Public ReadOnly Property Info() As ServerData
        Get
            ' Created on first access. The ServerData constructor reads the project URL at once,
            ' so the project must be reachable through Manager at that point.
            If (_Info Is Nothing) Then _Info = New ServerData(Me)
            Return _Info
        End Get
    End Property

    Public ReadOnly Property ResultsModified() As Boolean
        Get
            Return _ResultsModified
        End Get
    End Property

#End Region '"Public access data"

#Region "Data item mechanism"

    ''' <summary>
    ''' Returns cID, a fixed key that does not depend on the project.
    ''' </summary>
    Public Overrides Function UniqueID() As String
        Return cID
    End Function

    Friend Overrides Sub ClearOnEndPageAnalysis()
    End Sub

    ''' <summary>
    ''' False, because server data belongs to the whole project rather than to one page.
    ''' </summary>
    Friend Overrides Function IsPageSpecific() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Takes the comparison string before the refresh and compares it after. If the URL stays
    ''' Nothing, both strings are Nothing and no change is reported. The function always returns
    ''' True, even when GetAllData exits early.
    ''' </summary>
    Public Function CollectData() As Boolean
        _ResultsModified = False
        Dim oldComparison As String = Info.ComparisonString()
        Info.GetAllData()
        _ResultsModified = Info.IsChanged(oldComparison)
        Return True
    End Function

    ''' <summary>
    ''' Delegates to ServerData, which always returns True.
    ''' </summary>
    Public Function GenerateResults() As Boolean
        Return Info.GenerateResults()
    End Function

    Friend Overrides Function OnAfterAnalyse_IsModified() As Boolean
        Return _ResultsModified
    End Function

#End Region '"Data item mechanism"

    ''' <summary>
    ''' Builds serial keys as prefix plus suffix. For example, Connect is "EX_SERV_IM_01CONN", and
    ''' ReportPref &amp; SfParams is "EX_SERV_RP_02PARAMS".
    ''' </summary>
    Public Class TRSerials

#Region "Constants"

        Public Const ImprovPref = "EX_SERV_IM"
        Public Const ReportPref = "EX_SERV_RP"

        Public Const SfConnect = "_01CONN"
        Public Const SfParams = "_02PARAMS"
        Public Const SfPHP = "_03PHP"
        Public Const SfSite = "_04SITE"

        Public Const Connect = ImprovPref & SfConnect
        Public Const Params = ImprovPref & SfParams
        Public Const PHP = ImprovPref & SfPHP
        Public Const Site = ImprovPref & SfSite

#End Region

    End Class

#Region "File private data classes"

    ''' <summary>
    ''' Holds what was read from the stored server test and from the upload check. Its fields feed
    ''' both ComparisonString and the result generation.
    ''' </summary>
    <Serializable()> Friend Class ServerData

#Region "Private definitions and data"

        Private _Parent As DIProjServer

        ''' <summary>
        ''' Not serialized. After restore these are Nothing, and the properties below rebuild them
        ''' from the current URL.
        ''' </summary>
        <NonSerialized()> Private _TIServer As API.Hosting.TInputServer
        <NonSerialized()> Private _TISiteUploaded As TInputIsUploaded

#End Region '"Private definitions and data"

#Region "Restored data"

#Region "From OE Hosting database tests"

        Friend URL As String
        Friend DataJSON As String
        Friend IsTested As Boolean

        Friend IsGZIP As Boolean
        Friend IsCache As Boolean
        Friend IsCachePHP As Boolean

        Friend PHPVersion As String

        ''' <summary>
        ''' Lowercased file names reported by the server test, minus the one index file that exists
        ''' locally. A non-empty list produces the conflicting-index result.
        ''' </summary>
        Friend ConflictingIndexFiles As List(Of String)
        Friend AvailablePHPModules As List(Of String)
        ''' <summary>
        ''' Even indices into CImportantPHPModules, kept in step with the names list below.
        ''' </summary>
        Friend MissingPHPModules As List(Of Integer)
        Friend MissingPHPModules_Names As List(Of String)

        ''' <summary>
        ''' Even indices into CDBEngines. Index 0 is MySQL and index 2 is MySQLi.
        ''' </summary>
        Friend AvailableDBEngines As List(Of Integer)
        Friend AvailableDBEngines_Names As List(Of String)
        'String containing names list of supported DBs not being MySQL. 
        'Empty if none, or MySQL only
        Friend SupportedDBNames As String

#End Region '"From OE Hosting database tests"

#Region "From other tests"

        ''' <summary>
        ''' Set from the upload check. It is part of the comparison string, so a change marks the
        ''' results as modified.
        ''' </summary>
        Friend IsSiteUploaded As Boolean

#End Region

#End Region 'Restored data

        Public ReadOnly Property TIServer() As API.Hosting.TInputServer
            Get
                ' Built once for the URL current at that moment. GetAllData sets the field to
                ' Nothing so that it is rebuilt after a URL change.
                If (_TIServer Is Nothing) Then _TIServer = New API.Hosting.TInputServer(URL, Nothing)
                Return _TIServer
            End Get
        End Property

        Public ReadOnly Property TISiteUploaded() As TInputIsUploaded
            Get
                ' Uses the parent's SqlCommand and the current URL. Rebuilt after GetAllData
                ' clears it.
                If (_TISiteUploaded Is Nothing) Then _TISiteUploaded = New TInputIsUploaded(_Parent, URL, _Parent.Manager.SqlCommand)
                Return _TISiteUploaded
            End Get
        End Property

#Region "Subs and functions"

        ''' <summary>
        ''' _Parent must be assigned before UpdateURL runs, because UpdateURL reaches the project
        ''' through it.
        ''' </summary>
        Friend Sub New(ByVal parent As DIProjServer)
            _Parent = parent
            UpdateURL()
        End Sub

        ''' <summary>
        ''' Refreshes every test field. The order matters: the server test is read first, then the
        ''' upload check, whose response headers supply the fallback for the cache flag. With no URL
        ''' it exits after clearing IsTested and leaves the other fields as they were.
        ''' </summary>
        Friend Sub GetAllData()
            Dim data As Dictionary(Of String, String)
            Dim responseHeaders As Dictionary(Of String, String)

            IsTested = False
            UpdateURL()
            If (String.IsNullOrEmpty(URL)) Then Exit Sub '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<

            'Recreate input class for embedded data update mechanism 
            _TIServer = Nothing
            _TISiteUploaded = Nothing

            'Get up to date data from the OEHosting project server analysis stored in OEGLDB

            TIServer.ReadFromDB(_Parent.Manager.SqlCommand, True)
            DataJSON = TIServer.Data
            data = Nothing
            If (Not String.IsNullOrEmpty(DataJSON)) Then
                ' A JSON text that cannot become a dictionary leaves data as Nothing, and the next
                ' line replaces it with an empty dictionary.
                data = DirectCast(JSONToObj(DataJSON, GetType(Dictionary(Of String, String))), Dictionary(Of String, String))
            End If
            If (data Is Nothing) Then data = New Dictionary(Of String, String)

            'Get additional data from other project tests
            'NOTE: Must be requested after ownserver as it includes data update on first call 
            IsSiteUploaded = TISiteUploaded.GetIsUploaded(_Parent.Manager.SqlCommand, URL)
            responseHeaders = TISiteUploaded.ResponseHeaders

            ' An empty or missing test result counts as not tested, so GenerateResults reports the
            ' "not tested" texts.
            IsTested = data.Count > 0

            IsGZIP = data.ContainsKey("[header]Content-Encoding")
            IsCache = data.ContainsKey("[header]Cache-Control")
            'On check php cache is only considered the result of OEHosting test, not default from .htaccess file
            IsCachePHP = IsCache
            If (Not IsCache) AndAlso (responseHeaders IsNot Nothing) Then
                'NOTE TISiteUploaded must be instanciated and updated before to have data available here
                'Check default from .htaccess template file, matching OEHosting test key
                If (responseHeaders.ContainsKey("Cache-Control")) Then IsCache = True
            End If

            ConflictingIndexFiles = _ListFromParam(data, "IndexFiles", ";"c, True)
            ' Must run after the list is built. It removes the last entry that exists as a file in
            ' the project folder.
            RemoveGoodIndexFile(ConflictingIndexFiles)

            ' A missing key leaves PHPVersion as an empty string rather than Nothing, which
            ' GenerateResults reports as a bad version result.
            If (Not data.TryGetValue("PhpVersion", PHPVersion)) Then PHPVersion = ""

            'PHP Modules
            AvailablePHPModules = _ListFromParam(data, "AvailablePHPModules", ";"c, True)
            MissingPHPModules = New List(Of Integer)
            MissingPHPModules_Names = New List(Of String)

            ' UBound is 15 and the loop stops at 14 with step 2, so it visits indices 0 to 14 and
            ' checks eight module names.
            For index = 0 To UBound(CImportantPHPModules) - 1 Step 2
                Dim lowerModName = CImportantPHPModules(index).ToLower()
                If Not AvailablePHPModules.Contains(lowerModName) Then
                    MissingPHPModules.Add(index)
                    MissingPHPModules_Names.Add(CImportantPHPModules(index))
                End If
            Next

            'DB Engines
            AvailableDBEngines = New List(Of Integer)
            AvailableDBEngines_Names = New List(Of String)
            SupportedDBNames = ""
            ' Visits indices 0, 2, 4 and 6. For modules "mysqli;pdo_sqlite" it yields indices {2,
            ' 4} and SupportedDBNames "MySQLi; PDO_SQLite". MySQL alone leaves SupportedDBNames
            ' empty.
            For index = 0 To UBound(CDBEngines) - 1 Step 2
                Dim lowerDBEng = CDBEngines(index).ToLower()
                If AvailablePHPModules.Contains(lowerDBEng) Then
                    AvailableDBEngines.Add(index)
                    AvailableDBEngines_Names.Add(CDBEngines(index))
                    If CDBEngines(index) <> "MySQL" Then SupportedDBNames = AddWithSeparator(SupportedDBNames, CDBEngines(index), "; ")
                End If
            Next
        End Sub

        ''' <summary>
        ''' Splits a value from the test dictionary into a list. A missing key, or an empty value,
        ''' gives an empty list rather than Nothing, so callers can use Count and Contains directly.
        ''' </summary>
        Private Function _ListFromParam(ByVal data As Dictionary(Of String, String), ByVal paramKey As String,
                                        Optional ByVal separator As Char = ";"c, Optional ByVal toLower As Boolean = True) As List(Of String)
            Dim cvsList As String = Nothing
            Dim list As New List(Of String)
            data.TryGetValue(paramKey, cvsList)
            If (Not String.IsNullOrEmpty(cvsList)) Then
                If toLower Then cvsList = cvsList.ToLower
                list.AddRange(cvsList.Split(separator))
            End If
            Return list
        End Function

        ''' <summary>
        ''' Only one entry is removed: the last one whose file exists under the project path. With
        ''' "index.html,index.php" both present locally, index.php is removed and index.html stays
        ''' listed.
        ''' </summary>
        Private Sub RemoveGoodIndexFile(ByVal listIndexFiles As List(Of String))
            Dim exists As String = Nothing

            If (listIndexFiles.Count < 1) Then Exit Sub '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
            For Each entry In listIndexFiles
                If (System.IO.File.Exists(_Parent.Manager.LinkedModuleManager.GetOEProject.AbsPath(entry))) Then exists = entry
            Next
            If Not String.IsNullOrEmpty(exists) Then listIndexFiles.Remove(exists)
        End Sub

        ''' <summary>
        ''' Reads the website URL from the project configuration. If there is no project or no
        ''' configuration, URL keeps its previous value. If the URL changed, DataJSON is cleared so
        ''' that the old server's data is not compared or reported under the new address.
        ''' </summary>
        Protected Sub UpdateURL()
            Dim project As OEProject
            Dim config As zenleTro.PririRio.Config

            'Get updated project URL: Private OE Hosting server
            project = _Parent.Manager.LinkedModuleManager.GetOEProject()
            If (project Is Nothing) Then Exit Sub '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
            config = project.OpenConfig()
            If (config Is Nothing) Then Exit Sub '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<

            'Reset data if project changed URL
            If (Not String.Equals(URL, config.WebSiteUrl)) Then DataJSON = Nothing
            URL = config.WebSiteUrl
        End Sub

#End Region '"Subs and functions"

#Region "Data EndPageAnalysis mechanism"

        ''' <summary>
        ''' Concatenates URL, IsTested, DataJSON and IsSiteUploaded, so a change to any of them is
        ''' detected. A URL of Nothing yields Nothing.
        ''' </summary>
        Friend Function ComparisonString() As String
            If (URL Is Nothing) Then Return Nothing '<<<<<<<<<<<<<<<<<<<
            ComparisonString = URL & IsTested.ToString & CStr(IIf(String.IsNullOrEmpty(DataJSON), "", DataJSON)) & _
                                IsSiteUploaded.ToString
        End Function

        Friend Function IsChanged(ByVal oldComparisonString As String) As Boolean
            ' When both values are Nothing, String.Equals returns True, so the result counts as
            ' unchanged.
            Return Not String.Equals(ComparisonString(), oldComparisonString)
        End Function

#End Region '"Data EndPageAnalysis mechanism"

#Region "Results calculation"

        ''' <summary>
        ''' Chooses between a bad item and a good item from isBad, each with its own text and
        ''' weight. The weights default to 1.
        ''' </summary>
        Private Function AddResult(ByVal serial As String, ByVal culture As String, ByVal id As String,
                                   ByVal isBad As Boolean, ByVal textIfBad As String, ByVal textIfGood As String,
                                   Optional ByVal weightIfBad As Integer = 1, Optional ByVal weightIfGood As Integer = 1) As TResultItem
            If isBad Then
                AddResult = _Parent.AddTRI_Bad(serial, culture, id, textIfBad, weightIfBad, "")
            Else
                AddResult = _Parent.AddTRI_Good(serial, culture, id, textIfGood, weightIfGood, "")
            End If
        End Function

        ''' <summary>
        ''' Adds one full set of result items per project culture. Without a URL, the only item is a
        ''' bad connection result with a tool to open the configuration. Otherwise, every group has
        ''' a "not tested" variant when IsTested is False.
        ''' </summary>
        Friend Function GenerateResults() As Boolean
            Dim listCultures As List(Of String)
            Dim locProject = _Parent.Manager.LinkedModuleManager.GetOEProject()

            listCultures = locProject.Cultures

            For Each culture In listCultures
                Dim resItem As TResultItem

                If String.IsNullOrEmpty(URL) Then
                    'Failed basis: If server not defined no other test is performed
                    Dim resultItem = _Parent.AddTRI_Bad(TRSerials.Connect, culture, "01_URL", GLTools.StrInsureEnd(My.Res.Analysis._0174, ". ") & My.Res.Analysis._0230, 1, "")
                    resultItem.SetRunTool(My.Res.Analysis._0213, "Config", {"Name", "URL", "Location", "Upload"})

                Else

                    '#Serial01: Connection test
                    resItem = Nothing
                    '----OK - Test server connection (bad if not tested yet)----
                    resItem = AddResult(TRSerials.Connect, culture, "02_TEST", Not IsTested, My.Res.Analysis._0232, My.Res.Analysis._0234)
                    resItem.SetRunTool(My.Res.Analysis._0233, "ServerAnalysis", {"Action", "hostGetParam"}, 0)

                    '#Serial03: PHP and its extensions
                    '---- PHP version regular
                    '---- PHP version outdated
                    '---- Missing important PHP modules
                    '---- Supported PHP modules available on server
                    '---- Supported SQL DBs not found on server (all bad)

                    If Not IsTested Then
                        _Parent.AddTRI_Bad(TRSerials.PHP, culture, "01_VERSION", My.Res.Analysis._0235 & My.Res.Analysis._0236, 1, "")
                    Else
                        ' Compared as strings. "4.4.9" is below "5" and gives weight 40. "5.2.17"
                        ' is below "5.3" and gives weight 10. "5.6.40" is good with weight 20.
                        If String.IsNullOrEmpty(PHPVersion) Then
                            _Parent.AddTRI_Bad(TRSerials.PHP, culture, "01_VERSION", My.Res.Analysis._0235 & My.Res.Analysis._0241, 1, "")
                        ElseIf PHPVersion < "5" Then
                            'PHPvers4
                            _Parent.AddTRI_Bad(TRSerials.PHP, culture, "01_VERSION", My.Res.Analysis._0235 & String.Format(My.Res.Analysis._0242, PHPVersion), CW_PHPvers4, "")
                        ElseIf PHPVersion < "5.3" Then
                            'PHPvers5_2 = 10
                            _Parent.AddTRI_Bad(TRSerials.PHP, culture, "01_VERSION", My.Res.Analysis._0235 & String.Format(My.Res.Analysis._0243, PHPVersion), CW_PHPvers5_2, "")
                        Else
                            _Parent.AddTRI_Good(TRSerials.PHP, culture, "01_VERSION", My.Res.Analysis._0235 & String.Format(My.Res.Analysis._0244, PHPVersion), CW_PHPvers5_3, "")
                        End If
                    End If
                    AddResult(TRSerials.PHP, culture, "02_MODL_AV", Not IsTested OrElse AvailablePHPModules.Count < 1, My.Res.Analysis._0237 & My.Res.Analysis._0236,
                                My.Res.Analysis._0237 & ":<br>&nbsp;&nbsp;" & StrMergeList(AvailablePHPModules, "; "))
                    '#MODL_MISS
                    If Not IsTested Then
                        _Parent.AddTRI_Bad(TRSerials.PHP, culture, "03_MODL_MISS", My.Res.Analysis._0238 & My.Res.Analysis._0236, 1, "")
                    ElseIf Not MissingPHPModules Is Nothing AndAlso MissingPHPModules.Count > 0 Then
                        _Parent.AddTRI_Bad(TRSerials.PHP, culture, "03_MODL_MISS", My.Res.Analysis._0238 & String.Format(My.Res.Analysis._0245, StrMergeList(MissingPHPModules_Names, "<br>&nbsp;&nbsp;")), CW_MISS_MODULES, "")
                    Else
                        _Parent.AddTRI_Good(TRSerials.PHP, culture, "03_MODL_MISS", My.Res.Analysis._0238 & My.Res.Analysis._0246, CW_MISS_MODULES, "")
                    End If
                    '----Supported PHP modules available on server
                    '#MODL_AV
                    If Not IsTested Then
                        _Parent.AddTRI_Bad(TRSerials.PHP, culture, "04_DB_AV", My.Res.Analysis._0239 & My.Res.Analysis._0236, 1, "")
                    ElseIf AvailableDBEngines.Count < 1 Then
                        _Parent.AddTRI_Bad(TRSerials.PHP, culture, "04_DB_AV", My.Res.Analysis._0239 & My.Res.Analysis._0247, CW_NoDBSupport, "")
                    ElseIf AvailableDBEngines.Contains(0) AndAlso Not AvailableDBEngines.Contains(2) Then
                        _Parent.AddTRI_Good(TRSerials.PHP, culture, "04_DB_AV", My.Res.Analysis._0239 & String.Format(My.Res.Analysis._0248, StrMergeList(AvailableDBEngines_Names, ", ")) & My.Res.Analysis._0249, 1, "")
                    Else
                        _Parent.AddTRI_Good(TRSerials.PHP, culture, "04_DB_AV", My.Res.Analysis._0239 & String.Format(My.Res.Analysis._0248, StrMergeList(AvailableDBEngines_Names, ", ")), 1, "")
                    End If
                    'Available SQL DBs supported and is not MySQL only
                    '#DB_OK
                    If IsTested Then
                        ' Bad when the only database found is MySQL or none is found. Both
                        ' outcomes use the weights of 40 defined above.
                        AddResult(TRSerials.PHP, culture, "04_DB_OK", String.IsNullOrEmpty(SupportedDBNames),
                                  My.Res.Analysis._0250, String.Format(My.Res.Analysis._0251,
                                                                       SupportedDBNames),
                                  CW_NoSupportedDB, CW_DBSupportOk)
                    End If

                    '#Serial02: conditioning parameters
                    '----GZIP active
                    '----Page caching active
                    If Not IsTested Then
                        _Parent.AddTRI_Bad(TRSerials.Params, culture, "01_GZIP", My.Res.Analysis._0252 & My.Res.Analysis._0236, 1, "")
                    ElseIf Not IsGZIP Then
                        'Add Runtool tag       
                        Dim resultItem = _Parent.AddTRI_Bad(TRSerials.Params, culture, "01_GZIP", My.Res.Analysis._0252 & My.Res.Analysis._0253 & My.Res.Analysis._0255 & My.Res.Analysis._0256, CW_NoGZIP, "")
                        resultItem.AddRunTool(My.Res.Analysis._0267, "HTAccess", {"Action", "GZIP"})
                        resultItem.AddRunTool(My.Res.Analysis._0263, "ServerAnalysis", {"Action", "hostGetParam"})
                    Else
                        _Parent.AddTRI_Good(TRSerials.Params, culture, "01_GZIP", My.Res.Analysis._0252 & My.Res.Analysis._0254 & My.Res.Analysis._0255, CW_GZIP, "")
                    End If

                    'Go with paging cache: No optional indicator. Any change of config leads to
                    '   request new test from OEHosting and this one auto requests deployment
                    'Bad cache is a blocker
                    If Not IsTested Then
                        _Parent.AddTRI_Bad(TRSerials.Params, culture, "02_CACHE", My.Res.Analysis._0257 & My.Res.Analysis._0236, 1, "")
                    ElseIf Not IsCache Then
                        Dim resultItem = _Parent.AddTRI_Bad(TRSerials.Params, culture, "02_CACHE", My.Res.Analysis._0257 & My.Res.Analysis._0258 & My.Res.Analysis._0260, CW_NoCache, "")
                        resultItem.SetRunTool(My.Res.Analysis._0263, "ServerAnalysis", {"Action", "hostGetParam"})
                    ElseIf Not IsCachePHP Then
                        _Parent.AddTRI_Good(TRSerials.Params, culture, "02_CACHE", My.Res.Analysis._0257 & My.Res.Analysis._0268, CW_NoCachePHP, "")
                    Else
                        _Parent.AddTRI_Good(TRSerials.Params, culture, "02_CACHE", My.Res.Analysis._0257 & My.Res.Analysis._0259, CW_Cache, "")
                    End If

                    '#Serial04: Check url upload
                    '---- Site uploaded Info only
                    '#Serial04: Check site
                    '----OK Default proposed index.html. Options: /index.xx,
                    '   index.php (and alias), file suppoted by server
                    '----EX_WARN Conflicting index files when index.html + other(s)
                    resItem = AddResult(TRSerials.Site, culture, "01_UPLOADED", Not IsSiteUploaded, String.Format(My.Res.Analysis._0262, URL), String.Format(My.Res.Analysis._0264, URL))
                    If Not IsSiteUploaded Then resItem.AddRunTool(My.Res.Analysis._0263, "RequestUpdate", {"TInputSerial", "ProjIsUploaded"})
                    If IsTested Then
                        ' The merged list is empty when no conflicting file is left, which makes
                        ' this result good.
                        Dim listStr As String = StrMergeList(ConflictingIndexFiles, ", ")
                        AddResult(TRSerials.Site, culture, "02_CNFL_IND", Not String.IsNullOrEmpty(listStr),
                                My.Res.Analysis._0261 & String.Format(My.Res.Analysis._0266, listStr),
                                My.Res.Analysis._0261 & My.Res.Analysis._0265)
                    End If

                End If
            Next

            Return True
        End Function

#End Region '"Results calculation"


    End Class

    ''' <summary>
    ''' Cached "is the site uploaded" check stored through the TInputDB base under CSerial. It
    ''' stores the text "Ok" or "Not Uploaded" and keeps the response headers from the last web
    ''' check for the cache fallback in ServerData.
    ''' </summary>
    <Serializable()> Friend Class TInputIsUploaded
        Inherits TInputDB

#Region "Constants"

        Friend Const CSerial As String = "ProjIsUploaded"

#End Region '"Constants"

#Region "Private data"

        Private _URL As String
        ''' <summary>
        ''' Once True, GetIsUploaded stretches the refresh interval and UpdateDataOrFiles skips the
        ''' local-file test.
        ''' </summary>
        Private _UploadedForThisURL As Boolean
        Private _ResponseHeaders As Dictionary(Of String, String)

#End Region '"Private data"

#Region "Parent data"

        Private _Parent As DIProjServer

#End Region '"Parent data"

#Region "Public access data"

        Public ReadOnly Property ResponseHeaders() As Dictionary(Of String, String)
            Get
                ' Never returns Nothing, so callers can check keys without a null test.
                If (_ResponseHeaders Is Nothing) Then _ResponseHeaders = New Dictionary(Of String, String)
                Return _ResponseHeaders
            End Get
        End Property

#End Region '"Public access data"

#Region "Subs and functions"

        Public Sub New(ByVal parent As DIProjServer, ByVal url As String, ByVal sqlCommand As SQLiteCommand)
            MyBase.New(CSerial, sqlCommand)
            _Parent = parent
            ' Starts with the short hourly interval because upload status is not yet known.
            UpdateInterval_Hours = DIProjServer.CUpdInterval_Hours_IsSiteUploaded
            UpdateURL(url)
        End Sub


        Public Sub UpdateURL(ByVal url As String)
            ' Same URL: state is kept. A new URL clears the uploaded flag and the headers and
            ' calls SetNeedUpdate, so nothing found for the old address carries over.
            If String.Equals(url, _URL) Then Exit Sub '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<

            _UploadedForThisURL = False
            _ResponseHeaders = New Dictionary(Of String, String)
            SetNeedUpdate(Nothing)
            _URL = url

        End Sub

        ''' <summary>
        ''' Applies the given URL first, then chooses the refresh interval: 200 weeks once uploaded,
        ''' 1 hour otherwise. A missing URL or empty stored data returns False. Only the exact text
        ''' "Ok" returns True.
        ''' </summary>
        Public Function GetIsUploaded(ByVal sqlCommand As SQLiteCommand, Optional ByVal url As String = Nothing) As Boolean

            If Not String.IsNullOrEmpty(url) Then UpdateURL(url)
            If (String.IsNullOrEmpty(_URL)) Then Return False '<<<<<<<<<<<<<<<<<<<<<<<<<<

            'If site previously detected as uploaded no check necessary forever, as once uploaded, is expected 
            'to stay uploaded so not needed for full update material - only to calculate results
            If (_UploadedForThisURL) Then
                UpdateInterval_Weeks = 200
            Else
                'Not uploaded (or not tested yet) detection is more dynamic to detect new upload that have validated index
                UpdateInterval_Hours = DIProjServer.CUpdInterval_Hours_IsSiteUploaded
            End If

            Dim debugDone As Boolean = Console.InternalDebug
            Dim isUploadedStr = GetUpdatedData(sqlCommand)
            If (String.IsNullOrEmpty(isUploadedStr)) Then Return False '<<<<<<<<<<<<<<<<<<<<<<<<<<
            _UploadedForThisURL = isUploadedStr = "Ok"

            Return _UploadedForThisURL
        End Function

        ''' <summary>
        ''' Produces the stored text. When the site is not yet known to be uploaded and neither
        ''' sitemap.xml nor robots.txt exists in the project folder, it stores "Not Uploaded"
        ''' without a web request. Otherwise, it asks the server for the sitemap and collects
        ''' response headers. An exception leaves data empty, so False is returned and nothing is
        ''' stored.
        ''' </summary>
        Protected Overrides Function UpdateDataOrFiles() As Boolean
            Dim data As String = Nothing

            If String.IsNullOrEmpty(_URL) Then Return False '<<<<<<<<<<<<<<<<<<<<<<<<<<

            Try
                'If previously detected as uploaded: No check again, supposed stay uploaded
                If Not _UploadedForThisURL Then
                    'To analyse if site uploaded, instead of requesting on the web, check if existing files sitemap.xml or robots.txt
                    'In local in the project folder. If so can be consider uploaded by the really checking it with web access.
                    'If none it is highly probable it is not uploaded yet.
                    If Not System.IO.File.Exists(_Parent.Manager.LinkedModuleManager.GetOEProject.AbsPath("sitemap.xml")) AndAlso _
                        Not System.IO.File.Exists(_Parent.Manager.LinkedModuleManager.GetOEProject.AbsPath("robots.txt")) Then
                        'Seems NOT uploaded (see comments above)
                        data = "Not Uploaded"
                        _ResponseHeaders = New Dictionary(Of String, String)
                        ' Exit Try skips to the check after the block, so the "Not Uploaded" text
                        ' is still stored.
                        Exit Try
                    End If
                End If
                If (_ResponseHeaders Is Nothing) Then _ResponseHeaders = New Dictionary(Of String, String)

                'Directly check if request of file works: Probable uplaod
                data = CStr(IIf(API.Hosting.ServerAnalyzer.CheckSitemapPresence(_URL, _ResponseHeaders), "Ok", "Not Uploaded"))

            Catch ex As Exception
                Console.BugCapture(ex, Nothing, True)

            End Try

            If (String.IsNullOrEmpty(data)) Then Return False
            SetData(data, True)
            Return True

        End Function

#End Region '"Subs and functions"

    End Class

#End Region '"File private data classes"

End Class

End Namespace
