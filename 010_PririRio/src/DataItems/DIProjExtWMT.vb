' Checks a project's WMT connection and reports on it as weighted analysis results for each
' culture. CollectWMTData builds a GlobalExtData snapshot: it reads the project config, fetches an
' access token, downloads data and records a chain of pass/fail flags. When the new snapshot
' differs from the previous one, it parses the downloaded XML feeds into extractors.
' GenerateResultsBasedOnInfoAndXML then creates one GlobalXMLResultsGenerator per project culture.
' Each generator turns the flags into good or bad result items with tool actions and asks the
' extractors to emit items from the feeds. CollectWMTData must run first: without a snapshot every
' generator returns False and adds nothing.
Imports HtmlAgilityPack
Imports zenleTro

Namespace DataItems
''' <summary>
''' Serializable, so Info and the modified flag are kept with the item, while the generator
''' dictionary is marked NonSerialized and is rebuilt on demand.
''' </summary>
<Serializable()> Friend Class DIProjExtWMT : Inherits DataItemBase
    Public Const cID As String = "ExtWMT"


    Public Overrides Function UniqueID() As String
        Return cID
    End Function


    ''' <summary>
    ''' The composed constants must equal, character for character, the literal tokens registered in
    ''' RegisterTResults. For example WMT_IMP_CONNECT is "EX_30WMT_IM" &amp; "01___CONN", giving
    ''' "EX_30WMT_IM01___CONN", the same string RegisterTitle receives, so changing one side alone
    ''' leaves the two out of step.
    ''' </summary>
    Public Class TRSerials
        Public Const BasicErrors As String = "EX_01BASIC_ER"
        Public Const Basic As String = "EX_10BASIC"
        Public Const WMTErrors As String = "EX_20WMT_ER"
        Public Const WMT_IMP_PREF As String = "EX_30WMT_IM"
        Public Const WMT_IMP_CONNECT As String = WMT_IMP_PREF & "01___CONN"
        Public Const WMT_IMP___CRAWL As String = WMT_IMP_PREF & "02__CRAWL"
        Public Const WMT_IMP______KW As String = WMT_IMP_PREF & "03_____KW"
        Public Const WMT_IMP_SITEMAP As String = WMT_IMP_PREF & "04SITEMAP"
        Public Const WMT_IMP____MESG As String = WMT_IMP_PREF & "05___MESG"
        Public Const WMT_MSG_PREF As String = "EX_40WMT_R"
        Public Const WMT_MSG_CONNECT As String = WMT_MSG_PREF & "01______CN"
        Public Const WMT_MSG___CRAWL As String = WMT_MSG_PREF & "02__CRAWL"
        Public Const WMT_MSG______KW As String = WMT_MSG_PREF & "03_____KW"
        Public Const WMT_MSG_SITEMAP As String = WMT_MSG_PREF & "04SITEMAP"
        Public Const WMT_MSG____MESG As String = WMT_MSG_PREF & "05___MESG"
    End Class

#Region "Weights"
    ''' <summary>
    ''' Weights cascade from 100 by integer halving: URL missing and present weigh 100, auth missing
    ''' 50, auth present 25, and the site check takes 50, validation 25 and sitemap 25. Improvements
    ''' stay fixed at 10, so changing CW_URLMissing rescales every weight except that one.
    ''' </summary>
    Private Const CW_URLMissing As Integer = 100
    Private Const CW_URLPresent As Integer = CW_URLMissing
    Private Const CW_AuthMissing As Integer = CW_URLPresent \ 2
    Private Const CW_AuthPresent As Integer = CW_AuthMissing \ 2


    Private Const CW_WMT_Site As Integer = CW_AuthMissing 'Site is added, derived from previous test
    Private Const CW_WMT_Valid As Integer = CW_WMT_Site \ 2 'Site is valid, derived from previous test
    Private Const CW_WMT_SiteMap As Integer = CW_WMT_Valid 'SiteMap is added, derived from previous test
    Private Const CW_WMT_Improvements As Integer = 10 'Improvements needed
#End Region


#Region "Classes"

    ''' <summary>
    ''' Registers title, icon type and address for each result token. The improvement and
    ''' informative groups reuse whichever vAddr was last assigned, so all their titles point at the
    ''' same address as the WMT error group, and the second basic token shares the first one's
    ''' address.
    ''' </summary>
    Protected Overrides Sub RegisterTResults()
        Dim vToken As String = ""
        Dim vAddr As String = ""

        'Basic Errors
        vAddr = My.Res.Analysis._0168 : vToken = "EX_01BASIC_ER"
        ' The token literals in this method repeat the TRSerials constants and must be kept
        ' identical to them, because Process adds and looks up items through those constants.
        ParamsTResult.RegisterTitle_Type_Token_Addr(vToken, My.Res.Analysis._0167, vAddr, EnuIconType.Error, "<6>", "1002", False)

        vToken = "EX_10BASIC"
        ParamsTResult.RegisterTitle_Type_Token_Addr(vToken, My.Res.Analysis._0167, vAddr, EnuIconType.Warning, "<6>", "10031", False)

        '=====================================================================================
        ' WMT Results
        '=====================================================================================
        vAddr = My.Res.Analysis._0170 : vToken = "EX_20WMT_ER"
        ParamsTResult.RegisterTitle_Type_Token_Addr(vToken, My.Res.Analysis._0169, vAddr, EnuIconType.Error, "<6>", "1002", False)

        'improvment
        vToken = "EX_30WMT_IM" : ParamsTResult.RegisterType_Token_Addr(vToken, EnuIconType.Warning, "<6>", "10031", False)
        ' Only the improvement token gets an explicit RegisterWeight call, while both the
        ' improvement and the informative groups receive the same extra parameters.
        ParamsTResult.RegisterWeight(vToken, CW_WMT_Improvements, 0, 1, -1)

        ParamsTResult.RegisterXtraParams(vToken, CW_WMT_Improvements, New Date(2014, 12, 1))

        ' Each child title is registered under the full composed serial, so every string here must
        ' match the TRSerials constant that Process passes to GetTResult.
        ParamsTResult.RegisterTitle("EX_30WMT_IM01___CONN", My.Res.Analysis._0193, vAddr)
        ParamsTResult.RegisterTitle("EX_30WMT_IM02__CRAWL", My.Res.Analysis._0189, vAddr)
        ParamsTResult.RegisterTitle("EX_30WMT_IM03_____KW", My.Res.Analysis._0190, vAddr)
        ParamsTResult.RegisterTitle("EX_30WMT_IM05___MESG", My.Res.Analysis._0191, vAddr)
        ParamsTResult.RegisterTitle("EX_30WMT_IM04SITEMAP", My.Res.Analysis._0192, vAddr)

        'Informative
        vToken = "EX_40WMT_R" : ParamsTResult.RegisterType_Token_Addr(vToken, EnuIconType.Info, "<6>", "10041", False)

        ParamsTResult.RegisterXtraParams(vToken, CW_WMT_Improvements, New Date(2014, 12, 1))

        ' The connect suffix here is "01______CN", not "01___CONN" as in the improvement group,
        ' matching WMT_MSG_CONNECT exactly.
        ParamsTResult.RegisterTitle("EX_40WMT_R01______CN", My.Res.Analysis._0193, vAddr)
        ParamsTResult.RegisterTitle("EX_40WMT_R02__CRAWL", My.Res.Analysis._0189, vAddr)
        ParamsTResult.RegisterTitle("EX_40WMT_R03_____KW", My.Res.Analysis._0190, vAddr)
        ParamsTResult.RegisterTitle("EX_40WMT_R05___MESG", My.Res.Analysis._0191, vAddr)
        ParamsTResult.RegisterTitle("EX_40WMT_R04SITEMAP", My.Res.Analysis._0192, vAddr)
    End Sub

#End Region


#Region "Results, Collected Info"

    ''' <summary>
    ''' Snapshot from the last collection: Nothing until CollectWMTData runs, then replaced as a
    ''' whole, never updated in place, on each run.
    ''' </summary>
    Private _Info As GlobalExtData
    Public ReadOnly Property Info() As GlobalExtData
        Get
            Return _Info
        End Get
    End Property

    ''' <summary>
    ''' Set by CollectWMTData when the new snapshot differs from the previous one, and handed to the
    ''' base class through OnAfterAnalyse_IsModified.
    ''' </summary>
    Private _ResultsModified As Boolean
    Public ReadOnly Property ResultsModified() As Boolean
        Get
            Return _ResultsModified
        End Get
    End Property


    ''' <summary>
    ''' NonSerialized, so it is Nothing after deserialization; the property recreates an empty
    ''' dictionary on first access, which is why callers go through the property rather than the
    ''' field.
    ''' </summary>
    <NonSerialized()> Private _ResultGenerators As Dictionary(Of String, GlobalXMLResultsGenerator)
    Protected ReadOnly Property ResultGenerators() As Dictionary(Of String, GlobalXMLResultsGenerator)
        Get
            If _ResultGenerators Is Nothing Then _ResultGenerators = New Dictionary(Of String, GlobalXMLResultsGenerator)
            Return _ResultGenerators
        End Get
    End Property
#End Region


#Region "Results Generators"
    ''' <summary>
    ''' Returns the generator cached for the culture key, creating and storing one on the first
    ''' request, so a culture listed twice reuses the same instance and is processed again.
    ''' </summary>
    Private Function InsureGeneratorForCulture(ByVal culture As String) As GlobalXMLResultsGenerator
        Dim or_ As GlobalXMLResultsGenerator = Nothing
        If ResultGenerators.TryGetValue(culture, or_) = False Then
            or_ = New GlobalXMLResultsGenerator(Me, culture)
            ResultGenerators(culture) = or_
        End If
        Return or_
    End Function

#End Region


    ''' <summary>
    ''' Dropping the cache is enough because InsureGeneratorForCulture rebuilds entries lazily.
    ''' </summary>
    Friend Overrides Sub ClearOnEndPageAnalysis()
        _ResultGenerators = Nothing
    End Sub

    Friend Overrides Function IsPageSpecific() As Boolean
        Return False
    End Function

    '==========================================================
    'Handle WMT Data
    '==========================================================

    'OK----------------------------------------------------
    Public Function CollectWMTData() As Boolean
        ' The result is always True: connection problems are recorded in the flags of the new Info
        ' rather than in the return value.
        Dim bool As Boolean = True 'Unconnected project are OK
        _ResultsModified = False
        Dim oep As OEProject = Me.Manager.LinkedModuleManager.GetOEProject

        'Reload info
        Dim old As GlobalExtData = Info

        ' Each call builds a fresh snapshot, which contacts the service again through the
        ' GlobalExtData constructor; the previous one is kept only for the comparison.
        _Info = New GlobalExtData(oep)

        ' On the first call old is Nothing, so IsChanged returns True and the XML is parsed.
        ' Parsing also runs whenever no converters exist. When the snapshot has no downloaded
        ' data, ParseXMLs leaves the dictionary empty, so that condition stays true and the cheap
        ' clear repeats on every call.
        _ResultsModified = _Info.IsChanged(old)
        'Changed or never calculated, regenerate XML Results 
        If _ResultsModified OrElse Me.Info.XmlConverters.Count < 1 Then _Info.ParseXMLs()

        Return bool
    End Function

    ''' <summary>
    ''' Must follow CollectWMTData, since results come only from the current Info. Setting the field
    ''' to Nothing first discards generators from earlier runs, so each call starts from fresh
    ''' instances.
    ''' </summary>
    Public Function GenerateResultsBasedOnInfoAndXML() As Boolean
        Dim oep As OEProject = Me.Manager.LinkedModuleManager.GetOEProject
        Dim lstCultures As List(Of String) = oep.Cultures

        'Regenerate XMl Results based on Info and XML
        _ResultGenerators = Nothing
        For Each cult As String In lstCultures
            Dim gen As GlobalXMLResultsGenerator = InsureGeneratorForCulture(cult)
            ' Process returns False when Info is Nothing; that result is ignored, and this method
            ' always returns True.
            gen.Process()
        Next
        Return True
    End Function

    Friend Overrides Function OnAfterAnalyse_IsModified() As Boolean
        Return Me._ResultsModified
    End Function

#Region "Helper Classes and Data"


    '==========================================================
    'Result Generators based on collected info, and XML reports
    '==========================================================
    <Serializable()> Protected Class GlobalXMLResultsGenerator

        ''' <summary>
        ''' Back-reference used both to read Info and to add result items, so results land in the
        ''' owning data item.
        ''' </summary>
        Private _Parent As DIProjExtWMT
        Private _Culture As String

        Public Sub New(ByVal parent As DIProjExtWMT, ByVal culture As String)
            _Parent = parent
            _Culture = culture
        End Sub

        ''' <summary>
        ''' Walks the checks as a tree. Without a URL it reports only the missing URL, with a config
        ''' tool. With a URL it reports the URL as good, then the refresh token. The site,
        ''' validation and sitemap checks run only when a refresh token is present, and feed results
        ''' are emitted only for a validated site. For example, with a URL set, a refresh token
        ''' present and a site that exists but is not validated, the items are URL good, connect
        ''' good, site good, validation bad with a validate tool, and sitemap bad without a tool,
        ''' with no feed results.
        ''' </summary>
        Public Function Process() As Boolean
            Dim info As GlobalExtData = _Parent.Info

            If info Is Nothing Then Return False

            ' An empty URL also means every other flag is False, because the constructor stops
            ' right after reading it.
            Dim nocnf As Boolean = String.IsNullOrEmpty(info.URL)
            If nocnf Then
                Dim trib As zenleTro.PririRio.TResultItem = _Parent.AddTRI_Bad(DIProjExtWMT.TRSerials.BasicErrors, _Culture,
                                                 "NOURL", My.Res.Analysis._0174, CW_URLMissing, "")
                trib.SetRunTool(My.Res.Analysis._0213, "Config", {"Name", "URL", "Location", "Upload"}, 0)

            Else
                _Parent.AddTRI_Good(DIProjExtWMT.TRSerials.BasicErrors, _Culture,
                                                 "NOURL", My.Res.Analysis._0175, CW_URLMissing, "")

                ' noauth stays True when a refresh token exists and is set False only in the
                ' branch below, so it gates the site checks on the refresh token.
                Dim noauth As Boolean = True
                'No Code: < -- Bad
                If Not info.RefreshAccessTokenOk Then
                    Dim tr As zenleTro.PririRio.TResultItem = _Parent.AddTRI_Bad(DIProjExtWMT.TRSerials.WMT_IMP_CONNECT, _Culture,
                                                     "NOAUTHCODE", My.Res.Analysis._0171, CW_AuthMissing, "")
                    tr.SetRunTool(My.Res.Analysis._0172, "GetGoAuth2Code", {"SerialProj", _Parent.Manager.LinkedModuleManager.GetOEProject.Serial}, 0)
                    noauth = False
                    'No Access Token < -- Bad
                Else
                    Dim tr As zenleTro.PririRio.TResultItem = _Parent.AddTRI_Good(DIProjExtWMT.TRSerials.WMT_IMP_CONNECT, _Culture,
                                                     "NOAUTHCODE", My.Res.Analysis._0173, CW_AuthPresent, "")
                    ' The good connect state offers a reconnect tool carrying the project serial.
                    tr.SetRunTool(My.Res.Analysis._0210, "WMT_ReConnect", {"SerialProj", _Parent.Manager.LinkedModuleManager.GetOEProject.Serial}, 0)
                End If

                If noauth Then
                    'WMT site does not exists and is untested!
                    If Not info.WMT_SiteExists Then
                        ' If the token fetch failed, every site flag remains False, so all three
                        ' checks below come out bad even though a refresh token is present.
                        Dim tr As zenleTro.PririRio.TResultItem = _Parent.AddTRI_Bad(DIProjExtWMT.TRSerials.WMT_IMP_CONNECT,
                                                     _Culture, "NOSITE", My.Res.Analysis._0176, CW_WMT_Site, "")
                        tr.SetRunTool(My.Res.Analysis._0182, "WMT_AddSite", {"SerialProj", _Parent.Manager.LinkedModuleManager.GetOEProject.Serial}, 0)

                    Else
                        Dim tr As zenleTro.PririRio.TResultItem = _Parent.AddTRI_Good(DIProjExtWMT.TRSerials.WMT_IMP_CONNECT,
                                                    _Culture, "NOSITE", My.Res.Analysis._0177, CW_WMT_Site, "")
                        tr.SetRunTool(My.Res.Analysis._0183, "WMT_ViewSite", {"SerialProj", _Parent.Manager.LinkedModuleManager.GetOEProject.Serial}, 0)
                        tr.AddRunTool(My.Res.Analysis._0212, "RequestUpdate", {"TInputSerial", "WMT"})
                    End If

                    'WMT NOT Validated!
                    If Not info.WMT_SiteValidated Then
                        Dim tr As zenleTro.PririRio.TResultItem = _Parent.AddTRI_Bad(DIProjExtWMT.TRSerials.WMT_IMP_CONNECT,
                                                    _Culture, "NOVALID", My.Res.Analysis._0178, CW_WMT_Valid, "")
                        'Can only validate if Site Exists
                        If info.WMT_SiteExists Then _
                        tr.SetRunTool(My.Res.Analysis._0186, "WMT_ValidateSite", {"SerialProj", _Parent.Manager.LinkedModuleManager.GetOEProject.Serial}, 0)

                    Else
                        _Parent.AddTRI_Good(DIProjExtWMT.TRSerials.WMT_IMP_CONNECT,
                                                     _Culture, "NOVALID", My.Res.Analysis._0179, CW_WMT_Valid, "")
                    End If

                    If Not info.WMT_SiteMapExists Then
                        Dim tr As zenleTro.PririRio.TResultItem = _Parent.AddTRI_Bad(DIProjExtWMT.TRSerials.WMT_IMP_CONNECT,
                                                    _Culture, "NOSITEMAP", My.Res.Analysis._0180, CW_WMT_SiteMap, "")
                        'Can only add sitemap if WMT is present and valid
                        If info.WMT_SiteExists AndAlso info.WMT_SiteValidated Then _
                        tr.SetRunTool(My.Res.Analysis._0187, "WMT_AddSiteMap", {"SerialProj", _Parent.Manager.LinkedModuleManager.GetOEProject.Serial}, 0)
                    Else
                        _Parent.AddTRI_Good(DIProjExtWMT.TRSerials.WMT_IMP_CONNECT,
                                                    _Culture, "NOSITEMAP", My.Res.Analysis._0181, CW_WMT_SiteMap, "")

                    End If

                    'generate improvement  messages
                    If info.WMT_SiteValidated Then
                        ' Items from all four feeds with error filters go under the single
                        ' WMTErrors result, while improvement and informative items go to per-feed
                        ' results.
                        Dim tresWMT As zenleTro.PririRio.TResult = _Parent.GetTResult(DIProjExtWMT.TRSerials.WMTErrors, _Culture)

                        'generate processed results
                        Dim ci As GlobalExtData.EnuXml = DIProjExtWMT.GlobalExtData.EnuXml.CrawlIss
                        ' GenerateResults returns False without adding anything when no converter
                        ' exists for the feed. Converters exist only when _Wmt was kept, which
                        ' requires the sitemap check to pass, so a validated site without a
                        ' sitemap yields no feed items.
                        _Parent.Info.GenerateResults(_Parent, ci, tresWMT, "CI_ER")

                        ci = DIProjExtWMT.GlobalExtData.EnuXml.Keywords
                        _Parent.Info.GenerateResults(_Parent, ci, tresWMT, "KW_ER")

                        ci = DIProjExtWMT.GlobalExtData.EnuXml.Messages
                        _Parent.Info.GenerateResults(_Parent, ci, tresWMT, "MG_ER")

                        ci = DIProjExtWMT.GlobalExtData.EnuXml.Sitemaps
                        _Parent.Info.GenerateResults(_Parent, ci, tresWMT, "SM_ER")


                        'improve messages
                        ci = DIProjExtWMT.GlobalExtData.EnuXml.CrawlIss
                        ' Each feed is read twice with different filter serials, once into its
                        ' improvement result and once into its informative result.
                        _Parent.Info.GenerateResults(_Parent, ci, _Parent.GetTResult(DIProjExtWMT.TRSerials.WMT_IMP___CRAWL, _Culture), "CI_IMPROV")
                        _Parent.Info.GenerateResults(_Parent, ci, _Parent.GetTResult(DIProjExtWMT.TRSerials.WMT_MSG___CRAWL, _Culture), "CI_MSG")

                        ci = DIProjExtWMT.GlobalExtData.EnuXml.Keywords
                        _Parent.Info.GenerateResults(_Parent, ci, _Parent.GetTResult(DIProjExtWMT.TRSerials.WMT_IMP______KW, _Culture), "KW_IMPROV")
                        _Parent.Info.GenerateResults(_Parent, ci, _Parent.GetTResult(DIProjExtWMT.TRSerials.WMT_MSG______KW, _Culture), "KW_MSG")

                        ci = DIProjExtWMT.GlobalExtData.EnuXml.Messages
                        _Parent.Info.GenerateResults(_Parent, ci, _Parent.GetTResult(DIProjExtWMT.TRSerials.WMT_IMP____MESG, _Culture), "MG_IMPROV")
                        _Parent.Info.GenerateResults(_Parent, ci, _Parent.GetTResult(DIProjExtWMT.TRSerials.WMT_MSG____MESG, _Culture), "MG_MSG")

                        ci = DIProjExtWMT.GlobalExtData.EnuXml.Sitemaps
                        _Parent.Info.GenerateResults(_Parent, ci, _Parent.GetTResult(DIProjExtWMT.TRSerials.WMT_IMP_SITEMAP, _Culture), "SM_IMPROV")
                        _Parent.Info.GenerateResults(_Parent, ci, _Parent.GetTResult(DIProjExtWMT.TRSerials.WMT_MSG_SITEMAP, _Culture), "SM_MSG")
                    End If

                End If
            End If

            Return True
        End Function

    End Class

    '==========================================================
    'Collected Data comming from WMT
    '==========================================================
    <Serializable()> Friend Class GlobalExtData
        ''' <summary>
        ''' _Wmt is NonSerialized, so after deserialization it is Nothing and a later ParseXMLs on
        ''' that instance would produce no converters.
        ''' </summary>
        Private _Project As OEProject
        <NonSerialized()> Private _Wmt As zenleTro.PririRio.API.Google.WebmasterTools

        ''' <summary>
        ''' Keys for XmlConverters; ParseXMLs gives converters to CrawlIss, Keywords, Messages and
        ''' Sitemaps, and never to Sites.
        ''' </summary>
        Friend Enum EnuXml As Integer
            Sites
            CrawlIss
            Keywords
            Messages
            Sitemaps
        End Enum


        Friend URL As String

        ''' <summary>
        ''' The constructor sets these flags in order, each only after the previous one passed.
        ''' SiteMapExists therefore implies SiteValidated, which implies SiteExists, AccessTokenOk
        ''' and RefreshAccessTokenOk.
        ''' </summary>
        Friend RefreshAccessTokenOk As Boolean
        Friend AccessTokenOk As Boolean
        ''' <summary>
        ''' Last write time of the crawl issues XML, or Date.MinValue (the value of Nothing) when
        ''' that file is absent or the chain stopped earlier. IsChanged compares it, so a fresh
        ''' download counts as a change.
        ''' </summary>
        Friend UpdTime As Date

        Friend WMT_SiteExists As Boolean
        Friend WMT_SiteValidated As Boolean
        Friend WMT_SiteMapExists As Boolean


        ''' <summary>
        ''' Created lazily like the generator cache, and filled only by ParseXMLs.
        ''' </summary>
        Private _XmlConverters As Dictionary(Of EnuXml, GLXmlResultExtractor)
        Friend ReadOnly Property XmlConverters() As Dictionary(Of EnuXml, GLXmlResultExtractor)
            Get
                If _XmlConverters Is Nothing Then _XmlConverters = New Dictionary(Of EnuXml, GLXmlResultExtractor)
                Return _XmlConverters
            End Get
        End Property

        ''' <summary>
        ''' Runs the checks as a chain of early exits. Exceptions are captured and logged, and the
        ''' Finally block logs the end on every exit path, Exit Sub included.
        ''' </summary>
        Friend Sub New(ByVal proj As OEProject)
            _Project = proj
            _Wmt = Nothing

            Console.LogX("WMT start")

            'Switched to OAuth2
            Try
                Dim cnf As zenleTro.PririRio.Config = _Project.OpenConfig

                URL = cnf.WebSiteUrl
                If String.IsNullOrEmpty(URL) Then Exit Sub

                RefreshAccessTokenOk = Not String.IsNullOrEmpty(cnf.GRefreshAccessToken)
                If RefreshAccessTokenOk = False Then Exit Sub

                Dim atoken As String = Nothing
                Try
                    ' A failure here is captured without rethrowing, so atoken stays Nothing and
                    ' the chain stops with AccessTokenOk False.
                    atoken = proj.OAuth2.GetAccessToken(cnf, 4000)
                Catch ex As Exception
                    'The token exists in the .ini, But project has not been connected
                    Console.BugCapture(ex, Nothing, True)
                End Try
                If atoken Is Nothing Then Exit Sub

                AccessTokenOk = True

                Dim wmt As New zenleTro.PririRio.API.Google.WebmasterTools(_Project.Path, cnf.WebSiteUrl)
                ' The download happens before any site flag is read; the site, validation and
                ' sitemap answers all come from this object.
                wmt.DownloadData(atoken, False, _Project.DIManager.SqlCommand)

                If wmt.WebsiteExit = False Then Exit Sub

                WMT_SiteExists = True
                If wmt.WebsiteValidated = False Then Exit Sub

                WMT_SiteValidated = True
                If wmt.SiteMapExist = False Then Exit Sub

                WMT_SiteMapExists = True
                ' _Wmt is kept only when every check passed, and that is the only case in which
                ' ParseXMLs builds converters.
                _Wmt = wmt

                If System.IO.File.Exists(wmt.XmlPathCrawlissues) Then
                    UpdTime = System.IO.File.GetLastWriteTime(wmt.XmlPathCrawlissues)
                Else
                    UpdTime = Nothing

                End If
            Catch ex As Exception
                Console.BugCapture(ex, Nothing, True)
            Finally
                Console.LogX("WMT end")
            End Try
        End Sub

        Friend Sub ParseXMLs()

            ' Clearing first ensures converters from an earlier parse never survive when _Wmt is
            ' now Nothing.
            XmlConverters.Clear()
            If _Wmt Is Nothing Then Exit Sub

            _XmlConverters(EnuXml.CrawlIss) = New XmlRes_CrawlIssues(_Wmt.XmlDocCrawlissues)
            _XmlConverters(EnuXml.Keywords) = New XmlRes_Keywords(_Wmt.XmlDocKeywordsFeed)
            _XmlConverters(EnuXml.Messages) = New XmlRes_Messages(_Wmt.XmlDocMessages)
            _XmlConverters(EnuXml.Sitemaps) = New XmlRes_Sitemaps(_Wmt.XmlDocSitemaps)

            ' Precalculate runs only after all four converters exist.
            For Each kv As KeyValuePair(Of EnuXml, GLXmlResultExtractor) In XmlConverters
                kv.Value.Precalculate()
            Next
        End Sub

        ''' <summary>
        ''' Concatenates the URL and the flags, with each Boolean rendered as True or False. For URL
        ''' "a" with only the refresh token present, this gives "aTrueFalseFalseFalseFalse". Feed
        ''' contents are not part of it, so changes there are detected only through UpdTime.
        ''' </summary>
        Friend Function ComparisonString() As String
            Return URL & RefreshAccessTokenOk & AccessTokenOk & WMT_SiteExists & WMT_SiteValidated & WMT_SiteMapExists
        End Function

        ''' <summary>
        ''' True for a missing previous snapshot, a different update time or a different comparison
        ''' string, otherwise False.
        ''' </summary>
        Friend Function IsChanged(ByVal o As GlobalExtData) As Boolean
            If o Is Nothing Then Return True
            If Not Date.Equals(UpdTime, o.UpdTime) Then Return True
            If Not String.Equals(ComparisonString, o.ComparisonString) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Looks up the converter for the feed and lets it emit items into parentResult, passing
        ''' the filter serial through. Returns False when the caller is Nothing or the feed was not
        ''' parsed.
        ''' </summary>
        Friend Overloads Function GenerateResults(ByVal callingDItem As DataItemBase, ByVal xmlType As EnuXml, ByVal parentResult As zenleTro.PririRio.TResult, _
                                     Optional ByVal filterSerialStart As String = Nothing) As Boolean

            If callingDItem Is Nothing OrElse Me.XmlConverters.ContainsKey(xmlType) = False Then Return False

            Dim ri As GLXmlResultExtractor = Me.XmlConverters(xmlType)
            Return ri.GenerateResultItems(callingDItem, parentResult, filterSerialStart)

        End Function

    End Class

    ''' <summary>
    ''' One converter over the feed entries keyed by id, producing CI_IMPROV items with title fields
    ''' from wt:detail and wt:url and detail fields from wt:date-detected and wt:linked-from.
    ''' </summary>
    <Serializable()> Friend Class XmlRes_CrawlIssues : Inherits GLXmlResultExtractor
        Public Sub New(ByVal xml As zenleTro.PririRio.API.Google.WebmasterTools.OEXmlDocument)
            MyBase.New(xml)
        End Sub

        ''' <summary>
        ''' Calls the base Init first, then registers the converter.
        ''' </summary>
        Protected Overrides Sub Init(ByVal xml As zenleTro.PririRio.API.Google.WebmasterTools.OEXmlDocument)
            MyBase.Init(xml)

            'CI_IMPROV
            Dim glx1 As GLXmlToResult
            glx1 = New GLXmlToResult(xml, "/root:feed/root:entry",
                                               New GLXmlToResult.TRItemParams("CI_IMPROV", 1, -1),
                                               "id",
                                               {My.Res.Analysis._0195, "wt:detail", "wt:url"},
                                               {My.Res.Analysis._0196, "wt:date-detected>DATETIME", "wt:linked-from>LIST|PREF[" & My.Res.Analysis._0197 & ":\n]"},
                                               Nothing, Nothing)

            AddResultConverter(glx1)
        End Sub

    End Class

    ''' <summary>
    ''' Two converters split the keyword elements by their source attribute: external ones under
    ''' KW_MSG_KEXT and internal ones under KW_MSG_KINT. Both pass no id path and use the element
    ''' itself as the single field.
    ''' </summary>
    <Serializable()> Friend Class XmlRes_Keywords : Inherits GLXmlResultExtractor

        Public Sub New(ByVal xml As zenleTro.PririRio.API.Google.WebmasterTools.OEXmlDocument)
            MyBase.New(xml)
        End Sub

        Protected Overrides Sub Init(ByVal xml As zenleTro.PririRio.API.Google.WebmasterTools.OEXmlDocument)
            MyBase.Init(xml)

            'KW_MSG
            'Keyword overused in external sites
            Dim glx1 As GLXmlToResult
            glx1 = New GLXmlToResult(xml, "/root:feed/wt:keyword[@source='external']",
                           New GLXmlToResult.TRItemParams("KW_MSG_KEXT", 1, -1),
                           Nothing,
                           {My.Res.Analysis._0198, "[self]"},
                           Nothing, Nothing, Nothing)

            AddResultConverter(glx1)

            'Keyword overused in this site
            glx1 = New GLXmlToResult(xml, "/root:feed/wt:keyword[@source='internal']",
                           New GLXmlToResult.TRItemParams("KW_MSG_KINT", 1, -1),
                           Nothing,
                           {My.Res.Analysis._0199, "[self]"},
                           Nothing, Nothing, Nothing)
            AddResultConverter(glx1)

        End Sub

    End Class

    ''' <summary>
    ''' Each entry becomes an MG_MSG item whose title is the subject alone through "{0}", with the
    ''' date and body as detail.
    ''' </summary>
    <Serializable()> Friend Class XmlRes_Messages : Inherits GLXmlResultExtractor


        Public Sub New(ByVal xml As zenleTro.PririRio.API.Google.WebmasterTools.OEXmlDocument)
            MyBase.New(xml)
        End Sub

        Protected Overrides Sub Init(ByVal xml As zenleTro.PririRio.API.Google.WebmasterTools.OEXmlDocument)
            MyBase.Init(xml)

            'MG_MSG
            Dim glx1 As GLXmlToResult
            glx1 = New GLXmlToResult(xml, "/root:feed/root:entry",
                                           New GLXmlToResult.TRItemParams("MG_MSG", 1, -1),
                                           "id",
                                           {"{0}", "wt:subject"},
                                           {My.Res.Analysis._0200, "wt:date>DATETIME", "wt:body"},
                                           Nothing, Nothing)
            AddResultConverter(glx1)
        End Sub
    End Class

    ''' <summary>
    ''' Three converters read the same entries and differ only in serial, the wording in parentheses
    ''' and the final array. In each format, {0}, {1} and {2} take title, URL count and status in
    ''' that order.
    ''' </summary>
    <Serializable()> Friend Class XmlRes_Sitemaps : Inherits GLXmlResultExtractor


        Public Sub New(ByVal xml As zenleTro.PririRio.API.Google.WebmasterTools.OEXmlDocument)
            MyBase.New(xml)
        End Sub

        Protected Overrides Sub Init(ByVal xml As zenleTro.PririRio.API.Google.WebmasterTools.OEXmlDocument)
            MyBase.Init(xml)

            Dim glx1 As GLXmlToResult = Nothing

            'SM_ER
            glx1 = New GLXmlToResult(xml, "/root:feed/root:entry",
                                           New GLXmlToResult.TRItemParams("SM_ER", 1, -1),
                                           "id",
                                           {"Sitemap: {0} \n  Contains {1} links \n  Status: ""{2}"" (critical issues)",
                                                              "title", "wt:sitemap-url-count", "wt:sitemap-status"},
                                           Nothing, Nothing,
                                           New String() {"Errors", "REGEXP", "{0}", "wt:sitemap-status"})

            AddResultConverter(glx1)

            'SM_IMPROV
            glx1 = New GLXmlToResult(xml, "/root:feed/root:entry",
                                           New GLXmlToResult.TRItemParams("SM_IMPROV", 1, -1),
                                           "id",
                                           {"Sitemap: {0} \n  Contains {1} links \n  Status: ""{2}"" (may need corrections)",
                                                              "title", "wt:sitemap-url-count", "wt:sitemap-status"},
                                           Nothing, Nothing,
                                           New String() {"Warnings", "REGEXP", "{0}", "wt:sitemap-status"})
            AddResultConverter(glx1)

            'SM_MSG
            glx1 = New GLXmlToResult(xml, "/root:feed/root:entry",
                                           New GLXmlToResult.TRItemParams("SM_MSG", 1, -1),
                                           "id",
                                           {"Sitemap: {0} \n  Contains {1} links \n  Status: ""{2}"" (Ok)",
                                                              "title", "wt:sitemap-url-count", "wt:sitemap-status"},
                                           Nothing, Nothing,
                                           New String() {"Errors|Warnings", "[NOT]REGEXP", "{0}", "wt:sitemap-status"})
            AddResultConverter(glx1)
        End Sub
    End Class

#End Region

End Class
End Namespace
