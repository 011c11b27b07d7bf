' Turns website-level external data into scored analysis results. DIProjExtVarious is
' project-wide. Its CollectData reads the site URL from the project config, fetches the site
' PageRank and social counters through two cached TInputDB inputs, and records whether anything
' changed. Its GenerateResults then adds a URL, social-presence or social-summary item for each
' project culture. DIPageExternalServices works per page: Process walks the cultures and keeps one
' ExternalData per culture, which reads the site rank from DIProjExtVarious, may fetch the page's
' own rank and adds a PageRank item. On a fresh DIProjExtVarious the site rank is -1 until
' CollectData has run, so every page gets the unknown-rank item.
Imports zenleTro.PririRio

Namespace DataItems

    <Serializable()> _
    Friend Class DIPageExternalServices
        Inherits DataItemBase

        '''<summary>Data items unique identifier (for serialization)</summary>
        Public Const cID As String = "PageSrcExternal"
        ''' <summary>
        ''' Same seven-day value that TInputPageRank sets as its own update interval.
        ''' </summary>
        Public Const CUpdInterval_Days_PageRank As Integer = 7
        ''' <summary>
        ''' Used in two places: as the weight of every page PageRank item, and as the base score for
        ''' ranks 0 to 2 in _CalcPageRankScore.
        ''' </summary>
        Private Const CW_PageRank As Integer = 50

        Public Sub New()
        End Sub

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        ''' <summary>
        ''' These are the same prefix strings as in DIProjExtVarious.TRSerials, whose
        ''' RegisterTResults registers them.
        ''' </summary>
        Public Class TRSerials
            Public Const ErrorsPref As String = "EX_VAR_ER"
            Public Const ImprovPref As String = "EX_VAR_IM"
            Public Const ReportPref As String = "EX_VAR_RP"
        End Class

        Protected Overrides Sub RegisterTResults()
            Dim cErrorsPref_KO As String = ""
            Dim cImprovPref_KO As String = ""
        End Sub

        Private _Info As Dictionary(Of String, ExternalData)
        '''<summary>Organizes all information by language</summary>
        Public Property Info() As Dictionary(Of String, ExternalData)
            Get
                ' Created on first access, so the getter returns Nothing only if Nothing was
                ' assigned through the setter.
                If _Info Is Nothing Then _Info = New Dictionary(Of String, ExternalData)
                Return _Info
            End Get
            Set(ByVal value As Dictionary(Of String, ExternalData))
                _Info = value
            End Set
        End Property

        Protected Function InsureInfo(ByVal culture As String) As ExternalData
            ' An empty culture gives Nothing and no entry. A repeated culture returns the existing
            ' ExternalData, so its lazily built PageRank input is reused across runs.
            If String.IsNullOrEmpty(culture) Then Return Nothing
            If Not Info.ContainsKey(culture) Then Info(culture) = New ExternalData(Me, culture)
            Return Info(culture)
        End Function

        ''' <summary>
        ''' Runs once per page. For each culture, the relative URL that LinkedOEPage returns goes to
        ''' that culture's ExternalData, which builds the absolute URL and adds the PageRank item.
        ''' Returns False only when the project data has no Info.
        ''' </summary>
        Public Function Process(ByVal diProjExt As DIProjExtVarious, ByVal diPageOpen As DITrigger_PageOpen, ByVal allCultures As List(Of String)) As Boolean
            If diProjExt.Info Is Nothing Then Return False

            Dim culture As String
            Dim ExtInfo As ExternalData
            Dim pageRelURL As String
            For Each culture In allCultures
                pageRelURL = LinkedOEPage(culture, False)
                ExtInfo = InsureInfo(culture)
                ExtInfo.Process(diProjExt, diPageOpen, pageRelURL)
            Next
            Return True
        End Function

        ''' <summary>
        ''' Per-culture page state. PageRank holds the page's own rank, or -1 when it was not
        ''' fetched. _TIPageRank is serializable, so the input object is kept between runs.
        ''' </summary>
        <Serializable()> _
        Public Class ExternalData
            Private _Parent As DIPageExternalServices
            Private _Culture As String
            Private URL As String
            Private _TIPageRank As DIProjExtVarious.TInputPageRank
            Friend PageRank As Integer
            <NonSerialized()> _
            Private _diExt As DIProjExtWMT

            Private ReadOnly Property TIPageRank() As DIProjExtVarious.TInputPageRank
                Get
                    ' Built lazily from whatever URL holds at first access. Later URLs reach it
                    ' through GetPageRank's url argument, which marks the input for an update when
                    ' the URL differs.
                    If _TIPageRank Is Nothing Then _TIPageRank = New DIProjExtVarious.TInputPageRank(URL, _Parent.Manager.SqlCommand)
                    Return _TIPageRank
                End Get
            End Property

            Public Sub New(ByVal parent As DIPageExternalServices, ByVal culture As String)
                _Parent = parent
                _Culture = culture
            End Sub

            ''' <summary>
            ''' Sets URL to the site URL first. When GLTools.S0m returns True for that URL and the
            ''' relative path, it returns True and adds no item. Otherwise CombineURL joins the two
            ''' and GenerateResults gives the result.
            ''' </summary>
            Public Function Process(ByVal diExt As DIProjExtVarious, ByVal diPageOpen As DITrigger_PageOpen, ByVal pageRelURL As String) As Boolean
                If diExt Is Nothing Then Return False
                URL = diExt.Info.URL
                If GLTools.S0m(URL, pageRelURL, "1", "1") Then Return True
                URL = zenleTro.Tools.Path.CombineURL(URL, pageRelURL)
                Return GenerateResults(diExt, diPageOpen)
            End Function

            Private Function GenerateResults(ByVal diExt As DIProjExtVarious, ByVal diPageOpen As DITrigger_PageOpen) As Boolean
                ' Reset so that a rank from an earlier run never shows when this run skips the
                ' page lookup.
                PageRank = -1
                Dim SiteRank As Integer = diExt.GetPageRank_Site()
                Dim ResItem As TResultItem
                Dim PagePath As String
                ' The page's own rank is fetched only when all three hold: the site rank is
                ' positive, the page is open, and the cleaned path is not "index".
                If SiteRank > 0 AndAlso diPageOpen.IsPageOpen Then
                    PagePath = Modules.ModuleManager.CleanPagePath(_Parent.PageRelPath)
                    If PagePath <> "index" Then
                        PageRank = TIPageRank.GetPageRank(_Parent.Manager.SqlCommand, URL)
                    End If
                End If

                ResItem = Nothing
                Dim RankText As String
                Dim Score As Integer
                ' A negative site rank means unknown (the -1 default or a failed lookup), so a bad
                ' item with weight -1 is added instead of a score.
                If SiteRank < 0 Then
                    ResItem = _Parent.AddTRI_Bad(TRSerials.ImprovPref, _Culture, "02_PAGERANK", String.Format(My.Res.Analysis._0209, URL), -1, "")
                Else
                    ' The score comes from the site rank, not the page rank; the page rank only
                    ' changes the text. Page 3 with site 5 gives "3 for this page / 5 for the
                    ' website URL" and a score of 95.
                    Score = _CalcPageRankScore(SiteRank)
                    RankText = SiteRank.ToString
                    If PageRank >= 0 Then
                        RankText = String.Format("{0} for this page / {1} for the website URL", PageRank, SiteRank)
                    End If
                    ResItem = _Parent.AddTResultItem(TRSerials.ImprovPref, _Culture, "02_PAGERANK", String.Format(My.Res.Analysis._0208, RankText), "", Score, CW_PageRank)
                End If
                ' Both branches set ResItem, and each one gets a tool that requests an update of
                ' the ProjPageRank input.
                ResItem.AddRunTool(My.Res.Analysis._0212, "RequestUpdate", {"TInputSerial", "ProjPageRank"})
                ' Returns False after adding the item, so ExternalData.Process returns True only
                ' on the early S0m exit.
                Return False
            End Function

            ''' <summary>
            ''' Piecewise score. Ranks 0 to 2 give 50+10r (0→50, 2→70); ranks 3 to 5 give 70+5r
            ''' (3→85, 5→95); ranks above 5 give 90+r (6→96, 10→100). Negative ranks give 0.
            ''' </summary>
            Private Function _CalcPageRankScore(ByVal rank As Integer) As Integer
                If rank < 0 Then Return 0
                Dim Score As Integer = CW_PageRank + rank * 10
                If rank > 2 Then Score = 70 + rank * 5
                If rank > 5 Then Score = 90 + rank
                Return Score
            End Function
        End Class

    End Class

    ''' <summary>
    ''' Project-wide external data, not tied to any page. CollectData refreshes its ExtData,
    ''' GenerateResults turns it into items, and OnAfterAnalyse_IsModified reports whether the
    ''' refresh changed anything.
    ''' </summary>
    <Serializable()> _
    Friend Class DIProjExtVarious
        Inherits DataItemBase

        '''<summary>Data items unique identifier (for serialization)</summary>
        Public Const cID As String = "ExtVarious"
        Public Const CUpdInterval_Days_PageRank As Integer = 7
        Public Const CUpdInterval_Hours_SocialStats As Integer = 1
        Private Const CW_MissingURL As Integer = 1
        ''' <summary>
        ''' LinkedIn counts weigh more: 4 times their value in the displayed total and 7 times in
        ''' FieldCount (3 times directly plus the 4 times carried in through FieldWeight).
        ''' </summary>
        Private Const C_CoefLinkedInCounter As Integer = 4
        ''' <summary>
        ''' With CSocial_ScoreBad and 100, these form the points (25, 50) and (500, 100) passed to
        ''' GLTools.F_Interpolation2Point for the social summary score.
        ''' </summary>
        Private Const CSocialCount_Bad As Integer = 25
        Private Const CSocialCount_Good As Integer = 500
        Private Const CSocial_ScoreBad As Integer = 50
        Private Const CW_NoSocialPresence As Integer = 50
        Private Const CW_SocialSummaryBad As Integer = 50
        Private Const CW_SocialSummaryGood As Integer = 50

        Private _Info As ExtData
        ''' <summary>
        ''' Set by CollectData and read by OnAfterAnalyse_IsModified.
        ''' </summary>
        Private _ResultsModified As Boolean

        Protected Overrides Sub RegisterTResults()
            Dim cErrorsPref_KO As String = ""
            Dim cImprovPref_KO As String = ""
            ' Registers the three shared prefixes with Error, Warning and Info icons.
            ' DIPageExternalServices adds its page items under the same prefix strings.
            ParamsTResult.RegisterTitle_Type_Token_Addr(TRSerials.ErrorsPref, My.Res.Analysis._0206, My.Res.Analysis._0207, EnuIconType.Error, "<6>", "1002", False)
            ParamsTResult.RegisterTitle_Type_Token_Addr(TRSerials.ImprovPref, My.Res.Analysis._0206, My.Res.Analysis._0207, EnuIconType.Warning, "<6>", "10038", False)
            ParamsTResult.RegisterTitle_Type_Token_Addr(TRSerials.ReportPref, My.Res.Analysis._0206, My.Res.Analysis._0207, EnuIconType.Info, "<6>", "10048", False)
        End Sub

        Public ReadOnly Property Info() As ExtData
            Get
                ' Lazy. ExtData's constructor already tries to read the site URL from the project
                ' config.
                If _Info Is Nothing Then _Info = New ExtData(Me)
                Return _Info
            End Get
        End Property

        Public ReadOnly Property ResultsModified() As Boolean
            Get
                Return _ResultsModified
            End Get
        End Property

        Friend Function GetPageRank_Site() As Integer
            ' Gives -1 until GetAllData has stored a rank. Page items treat any negative value as
            ' unknown.
            Return Info.PageRank
        End Function

        Public Sub New()
        End Sub

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        Friend Overrides Sub ClearOnEndPageAnalysis()
        End Sub

        Friend Overrides Function IsPageSpecific() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Takes a snapshot of URL, PageRank and the social counters before the refresh and
        ''' compares it with one taken after. Only a difference sets ResultsModified.
        ''' </summary>
        Public Function CollectData() As Boolean
            _ResultsModified = False
            Dim oldComparison As String = Info.ComparisonString()
            Info.GetAllData()
            _ResultsModified = Info.IsChanged(oldComparison)
            Return True
        End Function

        Public Function GenerateResults() As Boolean
            Return Info.GenerateResults()
        End Function

        Friend Overrides Function OnAfterAnalyse_IsModified() As Boolean
            Return _ResultsModified
        End Function

        Public Class TRSerials
            Public Const ErrorsPref As String = "EX_VAR_ER"
            Public Const ImprovPref As String = "EX_VAR_IM"
            Public Const ReportPref As String = "EX_VAR_RP"
        End Class

        ''' <summary>
        ''' Holds the site URL, its PageRank and social counters, together with the two TInputDB
        ''' inputs that fetch and store them.
        ''' </summary>
        <Serializable()> _
        Friend Class ExtData
            Private _Parent As DIProjExtVarious
            Private _TIPageRank As TInputPageRank
            Private _TISocialSt As TInputSocialStats

            Private ReadOnly Property TIPageRank() As TInputPageRank
                Get
                    ' Lazy, and rebuilt after each GetAllData, which clears both fields first so
                    ' that the inputs start from the current URL.
                    If _TIPageRank Is Nothing Then _TIPageRank = New TInputPageRank(URL, _Parent.Manager.SqlCommand)
                    Return _TIPageRank
                End Get
            End Property
            Private ReadOnly Property TISocialSt() As TInputSocialStats
                Get
                    If _TISocialSt Is Nothing Then _TISocialSt = New TInputSocialStats(URL, _Parent.Manager.SqlCommand)
                    Return _TISocialSt
                End Get
            End Property


            '''<remarks>The value of these parameters is calculated using the base/absolute URL of the website</remarks>
            Friend URL As String
            Friend PageRank As Integer = -1 ' unknown/to calculate
            ''' <summary>
            ''' GenerateResults reads the keys "FB:total_count", "Twitter", "Google" and "LinkedIn".
            ''' This is Nothing when no counters are stored.
            ''' </summary>
            Friend SocialCounters As Dictionary(Of String, Integer)


            Friend Sub New(ByVal parent As DIProjExtVarious)
                _Parent = parent
                UpdateURL()
            End Sub

            Friend Sub GetAllData()
                UpdateURL()
                ' With no URL the rank is reset to -1, but SocialCounters keeps its previous
                ' value.
                If String.IsNullOrEmpty(URL) Then
                    PageRank = -1
                    Exit Sub
                End If

                ' Dropping the cached inputs makes the lazy properties build new ones for the
                ' current URL.
                _TIPageRank = Nothing
                _TISocialSt = Nothing
                PageRank = TIPageRank.GetPageRank(_Parent.Manager.SqlCommand, URL)
                SocialCounters = TISocialSt.GetAllCounters(_Parent.Manager.SqlCommand, URL)
            End Sub

            ''' <summary>
            ''' Leaves URL unchanged when no project or config is available, so a previous URL
            ''' survives.
            ''' </summary>
            Protected Sub UpdateURL()
                Dim ProjId As OEProject = _Parent.Manager.LinkedModuleManager.GetOEProject
                If ProjId Is Nothing Then Exit Sub
                Dim Cfg As Config = ProjId.OpenConfig
                If Cfg Is Nothing Then Exit Sub
                URL = Cfg.WebSiteUrl
            End Sub

            ''' <summary>
            ''' Joins the URL, the rank and each counter value. With rank 3 and counters 10 and 5,
            ''' the text after the URL is "3;10;5". Keys are not included, so only value changes
            ''' show. Returns Nothing when URL is Nothing.
            ''' </summary>
            Friend Function ComparisonString() As String
                If URL Is Nothing Then Return Nothing
                Dim result As String = URL & PageRank.ToString

                If SocialCounters IsNot Nothing Then
                    Dim k As KeyValuePair(Of String, Integer)
                    For Each k In SocialCounters
                        result &= ";" & k.Value
                    Next
                End If

                Return result
            End Function

            Friend Function IsChanged(ByVal oldComparisonString As String) As Boolean
                ' String.Equals treats two Nothing values as equal, so a URL missing both before
                ' and after is not a change.
                Return Not String.Equals(ComparisonString, oldComparisonString)
            End Function

            ''' <summary>
            ''' Adds items for each project culture: a missing-URL item with a Config tool, a
            ''' missing-social-presence item when there are no counters, or a social summary item
            ''' scored from the counters.
            ''' </summary>
            Friend Function GenerateResults() As Boolean
                Dim allCultures As List(Of String)
                Dim ProjId As OEProject = _Parent.Manager.LinkedModuleManager.GetOEProject
                allCultures = ProjId.Cultures

                Dim culture As String
                For Each culture In allCultures
                    If String.IsNullOrEmpty(URL) Then
                        Dim noURLTRI As Object = _Parent.AddTRI_Bad(TRSerials.ImprovPref, culture, "01_URL", My.Res.Analysis._0174, CW_MissingURL, "")
                        noURLTRI.SetRunTool(My.Res.Analysis._0213, "Config", {"Name", "URL", "Location", "Upload"})
                    Else
                        Dim ResItem As TResultItem = Nothing

                        If SocialCounters Is Nothing OrElse SocialCounters.Count < 1 Then
                            ResItem = _Parent.AddTRI_Bad(TRSerials.ImprovPref, culture, "SOCIAL_MISSING", String.Format(My.Res.Analysis._0214, URL), CW_NoSocialPresence, "")
                        Else 'If SocialCounters Is Nothing OrElse SocialCounters.Count < 1 Then
                            Dim FieldCount As Integer = 0
                            Dim FieldWeight As Integer = 0
                            Dim TmpCalcCount As Integer = 0
                            Dim bHasFacebook As Boolean = False
                            Dim bHasTwitter As Boolean = False
                            Dim dicCSV As New Dictionary(Of String, Double)
                            ' Only non-negative counters count. Each one found also goes into
                            ' dicCSV for the round chart.
                            If SocialCounters.TryGetValue("FB:total_count", TmpCalcCount) AndAlso TmpCalcCount >= 0 Then
                                FieldWeight += TmpCalcCount
                                bHasFacebook = True
                                dicCSV("Facebook") = TmpCalcCount
                            End If
                            If SocialCounters.TryGetValue("Twitter", TmpCalcCount) AndAlso TmpCalcCount >= 0 Then
                                FieldWeight += TmpCalcCount
                                bHasTwitter = True
                                dicCSV("Twitter") = TmpCalcCount
                            End If
                            If SocialCounters.TryGetValue("Google", TmpCalcCount) AndAlso TmpCalcCount >= 0 Then
                                FieldWeight += TmpCalcCount
                                dicCSV("Google+") = TmpCalcCount
                            End If
                            If SocialCounters.TryGetValue("LinkedIn", TmpCalcCount) AndAlso TmpCalcCount >= 0 Then
                                FieldWeight += TmpCalcCount * C_CoefLinkedInCounter
                                FieldCount += TmpCalcCount * 3
                                dicCSV("LinkedIn") = TmpCalcCount
                            End If
                            ' Example: Facebook 10, Twitter 5 and LinkedIn 2 give FieldWeight
                            ' 10+5+8=23 and FieldCount 6+23=29. FieldWeight is the total shown in
                            ' the chart; FieldCount drives the score.
                            FieldCount += FieldWeight
                            Dim SocialSummary_ListLinks As String = ""
                            ' The chart HTML is built only when FieldCount is positive. It is
                            ' passed as the second format argument of the summary texts.
                            If FieldCount > 0 Then
                                SocialSummary_ListLinks = String.Format(GLTools.HTMLVisuals.RCWrapTag(True), GLTools.HTMLVisuals.RoundChartFromDict(dicCSV, " ", False, 1, Nothing, 0, My.Res.Analysis._0215, My.Res.Analysis._0003 & " " & FieldWeight, "narrowed", True))
                            End If

                            ' Score and weight use the same first point (25, 50) and the same x of
                            ' 500 for the second point. They differ only in its value: 100 for the
                            ' score, 50 for the weight.
                            Dim ScoreSocialSummary As Integer = CInt(GLTools.F_Interpolation2Point(FieldCount, CSocialCount_Bad, CSocial_ScoreBad, CSocialCount_Good, 100, False))
                            Dim ScoreSocialSummary_Weight As Integer = CInt(GLTools.F_Interpolation2Point(FieldCount, CSocialCount_Bad, CSocial_ScoreBad, CSocialCount_Good, 50, False))
                            Dim SocialSummaryTRI As TResultItem = Nothing
                            ' Zero counts give the bad item. A score up to CSocial_ScoreBad, or a
                            ' score below 100, gets one of two improvement texts with the computed
                            ' weight. A score of 100 or more gives the good item.
                            If FieldCount = 0 Then
                                SocialSummaryTRI = _Parent.AddTRI_Bad(TRSerials.ImprovPref, culture, "SOCIAL_SUMMARY", String.Format(My.Res.Analysis._0216, URL), CW_SocialSummaryBad, "")
                            ElseIf ScoreSocialSummary <= CSocial_ScoreBad Then
                                SocialSummaryTRI = _Parent.AddTResultItem(TRSerials.ImprovPref, culture, "SOCIAL_SUMMARY", String.Format(My.Res.Analysis._0217, URL, SocialSummary_ListLinks), "", ScoreSocialSummary, ScoreSocialSummary_Weight)
                            ElseIf ScoreSocialSummary < 100 Then
                                SocialSummaryTRI = _Parent.AddTResultItem(TRSerials.ImprovPref, culture, "SOCIAL_SUMMARY", String.Format(My.Res.Analysis._0218, URL, SocialSummary_ListLinks), "", ScoreSocialSummary, ScoreSocialSummary_Weight)
                            Else
                                SocialSummaryTRI = _Parent.AddTRI_Good(TRSerials.ImprovPref, culture, "SOCIAL_SUMMARY", String.Format(My.Res.Analysis._0219, URL, SocialSummary_ListLinks), ScoreSocialSummary_Weight, "")
                            End If
                            ResItem = SocialSummaryTRI

                        End If 'If SocialCounters Is Nothing OrElse SocialCounters.Count < 1 Else...


                        If ResItem IsNot Nothing Then
                            ResItem.AddRunTool(My.Res.Analysis._0212, "RequestUpdate", {"TInputSerial", "ProjPageRank"})
                        End If
                    End If 'If String.IsNullOrEmpty(URL) Else...
                Next 'For Each culture

                Return True
            End Function

        End Class 'Friend Class ExtData


        ''' <summary>
        ''' Stored PageRank input under the serial "ProjPageRank", with a seven-day update interval
        ''' set on the TInputDB base.
        ''' </summary>
        <Serializable()> _
        Friend Class TInputPageRank
            Inherits TInputDB
            Friend Const CSerial As String = "ProjPageRank"

            Private _URL As String

            Sub New(ByVal url As String, ByVal sqlCommand As SQLite.SQLiteCommand)
                MyBase.New(CSerial, sqlCommand)
                UpdateInterval_Days = 7
                UpdateURL(url)
            End Sub

            '''<summary>Call this to make sure we will process updates on the right URL</summary>
            Sub UpdateURL(ByVal url As String)
                ' A changed URL marks the stored value for update. The constructor's first call
                ' does so unless the URL is Nothing.
                If Not String.Equals(url, _URL) Then
                    SetNeedUpdate()
                End If
                _URL = url
            End Sub

            ''' <summary>
            ''' Reads the stored string through GetUpdatedData and parses it as an Integer; empty
            ''' data gives -1. UpdateDataOrFiles writes that string from an Integer rank.
            ''' </summary>
            Public Function GetPageRank(ByVal sqlCommand As SQLite.SQLiteCommand, Optional ByVal url As String = Nothing) As Integer
                If Not String.IsNullOrEmpty(url) Then UpdateURL(url)

                If Console.InternalDebug Then Console.DebugMessage(1, "ExtData TInputSerial GetData - " & CSerial)

                Dim resStr As String = GetUpdatedData(sqlCommand)
                If String.IsNullOrEmpty(resStr) Then Return -1
                Return Integer.Parse(resStr)
            End Function
            ''' <summary>
            ''' Returns False and stores nothing when there is no URL, when the lookup throws
            ''' (captured by BugCapture), or when it yields a negative rank.
            ''' </summary>
            Protected Overrides Function UpdateDataOrFiles() As Boolean
                If String.IsNullOrEmpty(_URL) Then Return False

                Dim TmpRank As Integer = -1
                Try
                    TmpRank = zenleTro.PririRio.API.Google.PageRank.GetPageRank(_URL)
                Catch ex As Exception
                    Console.BugCapture(ex)
                End Try
                If TmpRank < 0 Then Return False

                MyBase.SetData(TmpRank.ToString)
                Return True
            End Function

        End Class 'Friend Class TInputPageRank

        <Serializable()> _
        Protected Class TInputSocialStats : Inherits TInputDB
            Friend Const CSerial As String = "ProjSocialStats"

            Private _URL As String

            Sub New(ByVal url As String, ByVal sqlCommand As SQLite.SQLiteCommand)
                MyBase.New(CSerial, sqlCommand)
                UpdateInterval_Hours = 1
                UpdateURL(url)
            End Sub

            '''<summary>Call this to make sure we will process updates on the right URL</summary>
            Sub UpdateURL(ByVal url As String)
                If Not String.Equals(url, _URL) Then
                    SetNeedUpdate()
                End If
                _URL = url
            End Sub

            ''' <summary>
            ''' Turns the stored JSON back into a dictionary. Empty data, a Nothing result or a
            ''' parse error all give Nothing; a parse error is first passed to BugCapture.
            ''' </summary>
            Public Function GetAllCounters(ByVal sqlCommand As SQLite.SQLiteCommand, Optional ByVal url As String = Nothing) As Dictionary(Of String, Integer)
                If Not String.IsNullOrEmpty(url) Then UpdateURL(url)

                Dim resStr As String = GetUpdatedData(sqlCommand)
                If String.IsNullOrEmpty(resStr) Then Return Nothing
                Try
                    Dim Tmp = CType(zenleTro.DB.DBTools.JSONToObj(resStr, GetType(Dictionary(Of String, Integer))), Dictionary(Of String, Integer))
                    If Tmp IsNot Nothing Then Return Tmp
                Catch ex As Exception
                    Console.BugCapture(ex)
                End Try
                Return Nothing
            End Function
            ''' <summary>
            ''' When the API call throws or gives Nothing, this returns False and stores nothing.
            ''' </summary>
            Protected Overrides Function UpdateDataOrFiles() As Boolean
                If String.IsNullOrEmpty(_URL) Then Return False

                Dim Tmp As Dictionary(Of String, Integer) = Nothing
                Try
                    Console.LogX("Before GetAllCounters")
                    Tmp = zenleTro.PririRio.API.SocialStats.GetAllCounters(_URL)
                    Console.LogX("After GetAllCounters")
                Catch ex As Exception
                    Console.BugCapture(ex)
                End Try
                If Tmp Is Nothing Then Return False
                MyBase.SetData(zenleTro.DB.DBTools.JSONFromObj(Tmp))
                Return True
            End Function

        End Class 'Protected Class TInputSocialStats

    End Class
End Namespace
