#Region " IMPORTS "
Imports System.Text.RegularExpressions
Imports System.Web
Imports zenleTro
Imports zenleTro.PririRio
Imports PririRio.Modules
#End Region 'IMPORTS

Imports HtmlAgilityPack

Namespace DataItems


#Region " DIPageContentBalance "
''' <summary>
''' Holds the per-culture CultureInfo objects for the page being analysed and a ParseCache that they
''' share through their parent reference. AnalyseAll rebuilds the culture map for each page, and
''' ClearOnEndPageAnalysis drops it. Result items are added through inherited helpers such as
''' GetTResult, AddTResultItem, AddTRI_Good and AddTRI_Bad.
''' </summary>
<Serializable()> _
Friend Class DIPageContentBalance
    Inherits DataItemBase

    ''' <summary>
    ''' Ratio of internal links to all links below which a page is described as having few internal
    ''' links. It is also the second breakpoint of the link score curve, which is flat at 100
    ''' between 0.1 and 0.9.
    ''' </summary>
    Private Const C_FewInternalLinks As Double = 0.1
    ''' <summary>
    ''' Ratios above 1 minus this value, that is above 0.9, are described as having few external
    ''' links in _ScoreAndDescription_IntExt.
    ''' </summary>
    Private Const C_FewExternalLinks As Double = 0.1
    ''' <summary>
    ''' Weight registered for the result type that holds the ratio of internal links to all links.
    ''' </summary>
    Private Const C_WeightLinkBalance = 20

    ''' <summary>
    ''' Passed as the last score argument of the link ratio item when the page has no internal
    ''' links; otherwise -1 is passed.
    ''' </summary>
    Private Const C_WeightNoLinks = 100

    ''' <summary>
    ''' A text-to-markup ratio above this value and up to C_TextToHTML_Good1 produces no result item
    ''' at all. At or below it, the ratio is reported as too low.
    ''' </summary>
    Private Const C_TextToHTML_Tolerable_ShowNoResult = 0.045
    ''' <summary>
    ''' Between C_TextToHTML_Good1 and C_TextToHTML_Good2 the text-to-markup score curve is flat at
    ''' 100. Outside that band it falls to 1 at ratios 0 and 1.
    ''' </summary>
    Private Const C_TextToHTML_Good1 = 0.2
    Private Const C_TextToHTML_Good2 = 0.8
    ''' <summary>
    ''' Pages with fewer words than C_TextFewWords are scored by word count instead of by ratio.
    ''' C_TextVeryFewWords is the middle breakpoint of that curve, at score 20.
    ''' </summary>
    Private Const C_TextFewWords = 200
    Private Const C_TextVeryFewWords = 50
    ''' <summary>
    ''' Weight registered for the text content result type.
    ''' </summary>
    Private Const CW_TextBalance = 20
    Private Const CW_NoText = 100

    ''' <summary>
    ''' Used as the score, 100, of the title item that finds neither repeated keywords nor repeated
    ''' words.
    ''' </summary>
    Private Const CW_TextKeywords = 100
    ''' <summary>
    ''' Severity passed to the text keyword item when at least one key phrase was found in the text.
    ''' </summary>
    Private Const CW_TextKeyphrases = 150
    ''' <summary>
    ''' Severity of the text keyword item when no keyword occurs. It is also the minimum word count
    ''' for the keyword spam check.
    ''' </summary>
    Private Const CW_TextNoKeywords = 200

    ''' <summary>
    ''' Relative positions below C_BodyPos_MidStart count as top. Positions from there up to and
    ''' including C_BodyPos_MidEnd count as middle, and anything later counts as bottom; see
    ''' _RelPosInd.
    ''' </summary>
    Private Const C_BodyPos_MidStart = 0.35
    Private Const C_BodyPos_MidEnd = 0.65
    ''' <summary>
    ''' When keyword figures are totalled for the distribution charts, each key-phrase match weighs
    ''' 1.5 times a single keyword.
    ''' </summary>
    Private Const C_KPCoeff = 1.5


    ''' <summary>
    ''' Multipliers applied to keyword figures found in links and in headings when the distribution
    ''' totals are built; heading hits count double.
    ''' </summary>
    Private Const C_KW_A_Coeff = 1.0
    Private Const C_KW_H_Coeff = 2.0

    ''' <summary>
    ''' Share of keywords among all words above which the text is reported as keyword spam.
    ''' </summary>
    Private Const C_TEXT_RelKWtoALL_SPAM = 0.35


    ''' <summary>
    ''' Weights of the keywords-in-links item, the keyword spam item and the keyword distribution
    ''' item.
    ''' </summary>
    Private Const CW_TextKW_in_A = 50
    Private Const CW_TextKW_SPAM = 50
    Private Const CW_TextKW_Distribution = 20

    ''' <summary>
    ''' Title length limit in characters; a longer title scores 1.
    ''' </summary>
    Private Const C_MetaTitleLong = 60
    ''' <summary>
    ''' Weight for a missing or empty title, far above the other title weights.
    ''' </summary>
    Private Const C_WMetaNoTitle = 2000
    Private Const C_WMetaTitleTooLong = 20
    Private Const C_WMetaTitleContainsNoKeywords = 100
    ''' <summary>
    ''' Passed to AddTResultItem_KeywordsInText for the title keyword item.
    ''' C_WMetaTitleContainsKeywords also serves as the score of the late-keyword and
    ''' repeated-keyword title items.
    ''' </summary>
    Private Const C_WMetaTitleContainsKeywords = 50
    Private Const C_WMetaTitleContainsKeyphrase = 100
    ''' <summary>
    ''' Weight for an underscore in the title. The same constant is also passed as the weight of the
    ''' missing-description item.
    ''' </summary>
    Private Const CW_Title_Underscore = 20

    ''' <summary>
    ''' A description whose length lies outside the inclusive range C_MetaDescriptionShort to
    ''' C_MetaDescriptionLong scores 1. For example, 145 characters scores 100 and 170 characters
    ''' scores 1.
    ''' </summary>
    Private Const C_MetaDescriptionShort = 130
    Private Const C_MetaDescriptionLong = 160
    Private Const C_WMetaNoDescription = 20
    Private Const C_WMetaDescrLength = 10
    Private Const C_WMetaDescrContainsNoKeywords = 50
    Private Const C_WMetaDescrContainsKeywords = 25
    Private Const C_WMetaDescrContainsKeyphrase = 50
    Private Const CW_MetaTitle_KWLate = 20
    Private Const CW_MetaTitle_KWRepeats = 20
    ''' <summary>
    ''' Weight of the title item about repeated words, and of the title item that finds no
    ''' repetition.
    ''' </summary>
    Private Const CW_MetaTitle_WordRepeats = 10
    ''' <summary>
    ''' Weight of the unused-keywords item, whether it is reported as bad or as good.
    ''' </summary>
    Private Const CW_UnusedKW = 5

    ''' <summary>
    ''' Weight of the item raised when the robots meta content equals nofollow.
    ''' </summary>
    Private Const CW_META_ROBOTS_NOFOLLOW = 400

    ''' <summary>
    ''' H1 text longer than this many characters gets score 50 instead of 100.
    ''' </summary>
    Private Const C_H1TooLong = 80
    ''' <summary>
    ''' Weights for the heading presence item: no heading at all, a missing or long H1, and more
    ''' than one H1.
    ''' </summary>
    Private Const CW_HAbsent = 100
    Private Const CW_H1 = 40
    Private Const CW_H1Multiple = 100
    ''' <summary>
    ''' Weights passed to AddTResultItem_KeywordsInText for keywords in headings.
    ''' </summary>
    Private Const CW_HNoKW = 50
    Private Const CW_HKWPresent = 25
    Private Const CW_HKPhrasePresent = 50

    ''' <summary>
    ''' The keyword spam check for title and alt attributes runs only when the attribute map holds
    ''' more than this many entries. For example, 6 entries are checked and 5 are not.
    ''' </summary>
    Private Const C_AttrTitle_TooFewForSpam = 5
    ''' <summary>
    ''' Maximum ratio of keywords to words for title attributes and for alt attributes before they
    ''' are reported as keyword abuse. Both cases use CW_AttrTitleSpam as the weight.
    ''' </summary>
    Private Const C_AttrTitle_SpamRatio_NumKW_NumWords = 0.25
    Private Const C_AttrAlt_SpamRatio_NumKW_NumWords = 0.3333333333333333
    Private Const CW_AttrTitleSpam = 50

    Private Const C_Img_FilenameLong = 10
    ''' <summary>
    ''' If the share of images whose alt text mentions a keyword is above this value, the images as
    ''' a whole are reported as overusing keywords.
    ''' </summary>
    Private Const C_Img_AttrAlt_TooManyWithKW = 0.6
    ''' <summary>
    ''' Duplicated alt texts are reported when their count exceeds this value. The first occurrence
    ''' of each text is not counted.
    ''' </summary>
    Private Const C_ImgAlt_TooManyDuplicates = 3

    ''' <summary>
    ''' Weights of the per-image alt item when the alt is absent, when it is present without
    ''' keywords, and when it contains keywords.
    ''' </summary>
    Private Const CW_AttrAltImg_NoText = 10
    Private Const CW_AttrAltImg_TextOk = 10
    Private Const CW_AttrAltImg_KWFound = 20
    Private Const CW_AttrAltImg_TooManyKW = 10
    Private Const CW_AttrAltImg_Duplicates = 20

    ''' <summary>
    ''' Weight of the summary item that lists image file names with underscores.
    ''' </summary>
    Private Const CW_ImgFilename_Underscores = 20
    Private Const CW_ImgFilename_KWFound = 1
    ''' <summary>
    ''' Weight of the summary item for image file names that contain keywords.
    ''' </summary>
    Private Const CW_ImgFilenames_KWFound = 40

    ''' <summary>
    ''' Weights of the page name underscore item and of the page name keyword item; the keyword
    ''' weight is passed for all three keyword cases.
    ''' </summary>
    Private Const CW_PageName_Underscore = 20
    Private Const CW_PageName_Keywords = 20


    ''' <summary>
    ''' An image source equal to the first entry, after every ../ has been removed, is skipped in
    ''' the image checks. Only index 0 is compared.
    ''' </summary>
    Private Shared CIgnoredFiles As String() = {"WEFiles/Image/empty.png"}


    ''' <summary>
    ''' Identifier returned by UniqueID. It is also passed as the last argument when child item
    ''' parameters are registered.
    ''' </summary>
    Public Const cID As String = "ContentBalance"

    ''' <summary>
    ''' Keys of the result types this class fills. Each value must equal the literal registered in
    ''' RegisterTResults, or GetTResult will not find the registration.
    ''' </summary>
    Public Class TRSerials
        Public Const Title = "CB_02TITLE"
        Public Const PageName = "CB_025PAGENAME"
        Public Const Metas = "CB_03META"
        Public Const Headings = "CB_04H"
        Public Const Links = "CB_05L"
        Public Const LinksInternalToAll = "CB_06INTLINKRATIO"
        Public Const AttrAltTitle = "CB_07ATTRTITLE"
        Public Const TextContent = "CB_08TEXTCONTENT"
    End Class

    ''' <summary>
    ''' Registers each result type with its resource titles, icon type, token and address. Some
    ''' types also get a weight, a child item format or extra parameters. The keys are written as
    ''' literals equal to the TRSerials constants, and only the link ratio and text content types
    ''' get weights here.
    ''' </summary>
    Protected Overrides Sub RegisterTResults()
        Dim c As String = ""
        Dim iconSize As String

        c = "CB_06INTLINKRATIO"
        iconSize = My.Res.Analysis._0031
        ParamsTResult.RegisterTitle_Type_Token_Addr(c, My.Res.Analysis._0032, iconSize, _
                                                    EnuIconType.Hint, "<2>", "1-201-203")
        ParamsTResult.RegisterWeight(c, C_WeightLinkBalance)
        ParamsTResult.RegisterChildItemsParams(c, My.Res.Analysis._0033)

        c = "CB_08TEXTCONTENT"
        ParamsTResult.RegisterTitle_Type_Token_Addr(c, My.Res.Analysis._0111, My.Res.Analysis._0112, _
            EnuIconType.Hint, "<5>", "1-401-403")
        ParamsTResult.RegisterWeight(c, CW_TextBalance)
        ParamsTResult.RegisterChildItemsParams(c, "{0}", "{0}", _
                                               , My.Res.Analysis._0091, cID)

        c = "CB_02TITLE"
        ParamsTResult.RegisterTitle_Type_Token_Addr(c, My.Res.Analysis._0126, _
            My.Res.Analysis._0127, _
            EnuIconType.Hint, "<5>", "1-401-403")
        ParamsTResult.RegisterChildItemsParams(c, "{0}", "{0}", _
                                               , My.Res.Analysis._0091, cID)

        c = "CB_03META"
        ParamsTResult.RegisterTitle_Type_Token_Addr(c, My.Res.Analysis._0069,
                                                    My.Res.Analysis._0070, EnuIconType.Hint, "<3>", "1-401-403")
        ParamsTResult.RegisterChildItemsParams(c, "{0}", "{0}", , My.Res.Analysis._0091, cID)


        c = "CB_04H"
        ParamsTResult.RegisterTitle_Type_Token_Addr(c, My.Res.Analysis._0071,
                                                    My.Res.Analysis._0072, EnuIconType.Hint, "<4>", "1-401-403")
        ParamsTResult.RegisterChildItemsParams(c, "{0}", "{0}", , My.Res.Analysis._0091, cID)

        c = "CB_05L"
        ParamsTResult.RegisterTitle_Type_Token_Addr(c, My.Res.Analysis._0141,
                                                    My.Res.Analysis._0142, EnuIconType.Hint, "<2>", "1-401-403")
        ParamsTResult.RegisterChildItemsParams(c, "{0}", "{0}", , My.Res.Analysis._0091, cID)

        c = "CB_07ATTRTITLE"
        ParamsTResult.RegisterTitle_Type_Token_Addr(c, My.Res.Analysis._0098,
                                            My.Res.Analysis._0099, _
                                            EnuIconType.Hint, "<5>", "1-401-403")
        ParamsTResult.RegisterChildItemsParams(c, "{0}", "{0}", _
                                               , My.Res.Analysis._0091, cID)
        ParamsTResult.RegisterXtraParams(c, 10)

        c = "CB_025PAGENAME"
        ParamsTResult.RegisterTitle_Type_Token_Addr(c, My.Res.Analysis._0160, _
            My.Res.Analysis._0161, _
            EnuIconType.Hint, "<5>", "1-401-403")
        ParamsTResult.RegisterChildItemsParams(c, "{0}", "{0}")

    End Sub


#Region " Info on page content "

    ''' <summary>
    ''' Turns HTML code inner node into a simple text content 
    ''' </summary>
    ''' <param name="n">node to harvest text from</param>
    ''' <param name="replaceBR">null not to replace BR's, else replace with space</param>
    ''' <param name="htmlDecode"></param>
    ''' <returns>Text content</returns>
    ''' <remarks></remarks>
    Public Shared Function NodeTextContent_Simple(ByVal n As HtmlNode, _
                                                  Optional ByVal replaceBR As String = Nothing, _
                                                  Optional ByVal htmlDecode As Boolean = False, _
                                                  Optional ByVal limitLength As Integer = 0 _
                                                    ) As String
        ' A missing node gives Nothing; otherwise the node's inner HTML goes through the string
        ' overload.
        If n Is Nothing Then Return Nothing
        Return NodeTextContent_Simple(n.InnerHtml, replaceBR, htmlDecode, limitLength)
    End Function
    ''' <summary>
    ''' Reduces an HTML fragment to plain text in this order: remove every tag except BR, optionally
    ''' replace BR tags with replaceBR, turn each whitespace, line break or non-breaking space match
    ''' into one space, optionally HTML-decode, then trim to limitLength.
    ''' </summary>
    Public Shared Function NodeTextContent_Simple(ByVal innerHTML As String, _
                                                  Optional ByVal replaceBR As String = Nothing, _
                                                  Optional ByVal htmlDecode As Boolean = False, _
                                                  Optional ByVal limitLength As Integer = 0 _
                                                    ) As String
        Dim s As String = innerHTML
        ' When S0 holds for the input, it is returned as it is and none of the steps below run.
        If S0(s) Then Return s
        ' BR tags survive this pass so the next step can turn them into the requested separator.
        ' With replaceBR left as Nothing, they stay in the output as tags.
        s = RegExpDict.RXRemoveFrom(s, RegExpDict.EnuRegExp.TagsWithoutBR)
        If replaceBR IsNot Nothing Then _
            s = RegExpDict.RX(RegExpDict.EnuRegExp.TagsBR).Replace(s, replaceBR)
        s = RegExpDict.RX(RegExpDict.EnuRegExp.AllWhiteSpacesAndLineBreaksAndNBSP).Replace(s, " ")
        If htmlDecode Then s = DB.DBTools.HTMLDecode(s)

        ' Truncation keeps the result at exactly limitLength characters. With limit 20 and a
        ' 30-character text, the first 17 characters plus ... are returned. A limit of 10 or less
        ' cuts without an ellipsis, so limit 8 keeps 8 characters. A zero or negative limit leaves
        ' the text untouched.
        If limitLength > 0 Then
            If s.Length > limitLength Then
                If limitLength > 10 Then
                    s = s.Substring(0, limitLength - 3) + "..."
                Else
                    s = s.Substring(0, limitLength)
                End If
            End If
        End If

        Return s
    End Function


#Region " Parse Cache "
    ''' <summary>
    ''' Cache of parse results shared with every CultureInfo through the parent reference.
    ''' AnalyseAll points it at the current sources before any culture is parsed.
    ''' </summary>
    Dim _ParseCache As DIPageSrcParsed.ParseCacheBase
    Friend ReadOnly Property ParseCache() As DIPageSrcParsed.ParseCacheBase
        Get
            If _ParseCache Is Nothing Then _ParseCache = New DIPageSrcParsed.ParseCacheBase
            Return _ParseCache
        End Get
    End Property
#End Region 'Parse Cache

#Region " CultureInfo "
    Private Dim _Info As Dictionary(Of String, CultureInfo)
    ''' <summary>
    ''' Creates the CultureInfo for a culture on the first request and returns the stored one
    ''' afterwards. An empty or null culture yields Nothing and nothing is stored.
    ''' </summary>
    Protected Function InsureInfo(ByVal culture As String) As CultureInfo
        If String.IsNullOrEmpty(culture) Then Return Nothing
        If Not InfoCultures.ContainsKey(culture) Then InfoCultures(culture) = New CultureInfo(Me, culture)
        Return InfoCultures(culture)
    End Function
    Friend Property InfoCultures() As Dictionary(Of String, CultureInfo)
        Get
            If _Info Is Nothing Then
                _Info = New Dictionary(Of String, CultureInfo)
            End If
            Return _Info
        End Get
        Set(value As Dictionary(Of String, CultureInfo))
            _Info = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the info for a culture, or the DEFAULT entry when the culture is missing, or Nothing
    ''' when neither exists. The Analyse steps therefore rely on AnalyseAll having created every
    ''' project culture first. The setter ignores an empty culture.
    ''' </summary>
    Friend Property Info(Optional ByVal culture As String = "DEFAULT") As CultureInfo
        Get
            Dim ci As CultureInfo = Nothing
            If Not InfoCultures.TryGetValue(culture, ci) Then
                If culture <> "DEFAULT" AndAlso _
                   InfoCultures.TryGetValue("DEFAULT", ci) Then
                Else
                    Return Nothing
                End If
            End If
            Return ci
        End Get
        Set(value As CultureInfo)
            If Not String.IsNullOrEmpty(culture) Then InfoCultures(culture) = value
        End Set
    End Property
#End Region 'CultureInfo

#End Region 'Info on page content

#Region " LIFECYCLE "

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Function UniqueID() As String
        Return cID
    End Function

    ''' <summary>
    ''' Dropping the map releases all per-culture parse data once a page is done; InfoCultures
    ''' recreates an empty map on the next access.
    ''' </summary>
    Friend Overrides Sub ClearOnEndPageAnalysis()
        _Info = Nothing
    End Sub


#End Region 'LIFECYCLE


#Region " Analysis "

    ''' <summary>
    ''' Runs the whole content analysis for one page and returns False as soon as a step fails. The
    ''' cache must be pointed at the new sources and refreshed before parsing. Each culture must
    ''' also be parsed before any Analyse step reads Info(culture).
    ''' </summary>
    Public Function AnalyseAll(ByVal dPageLinks As DIPageLinks, _
                               ByVal dHTML As DIPageSrcHTML, _
                               ByVal dParsed As DIPageSrcParsed, _
                               ByVal dKW As DIPageKeywords) As Boolean

        ParseCache.SetSrc(dHTML, dParsed)
        ParseCache.UpdateIfNeeded()
        Dim cultures As List(Of String) = Manager.LinkedModuleManager.GetProjectCultures

        ' Clearing removes cultures left over from a previous page, so only the current project
        ' cultures are analysed. InsureInfo then creates a fresh object for each of them.
        InfoCultures.Clear()
        For Each sCulture As String In cultures
            InsureInfo(sCulture)
            Info(sCulture).ParseContent(dHTML, dParsed, dPageLinks)
        Next 'ci

        ' The order matters. The title, description, heading and image steps record keyword
        ' densities with SetKWDensity, and the text content step reads them to draw its by-type
        ' chart. Of these steps, only AnalyseLinkBalance can return False, when no link data is
        ' given, and then none of the later steps run.
        If Not AnalyseLinkBalance(dPageLinks, cultures) Then Return False
        If Not AnalyseMetas_TitleDescription(dHTML, dParsed, dKW, cultures) Then Return False
        If Not AnalyseHeadings(dHTML, dParsed, dKW, cultures) Then Return False
        If Not AnalyseAttrAltTitle(dHTML, dParsed, dKW, cultures) Then Return False
        If Not AnalyseTextContent(dHTML, dParsed, dPageLinks, dKW, cultures) Then Return False
        If Not AnalysePageName(dKW, cultures) Then Return False
        If Not AnalyseUnusedKeywords(dKW, cultures) Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Adds one link ratio item for each culture that has link data and is also a project culture.
    ''' Cultures whose ratio comes back negative are skipped.
    ''' </summary>
    Private Function AnalyseLinkBalance(ByVal dPageLinks As DIPageLinks, _
                                        ByVal cultures As List(Of String)) As Boolean
        If dPageLinks Is Nothing Then Return False

        For Each culture As String In dPageLinks.LinksFromSources_AllCultures.Keys
            If Not cultures.Contains(culture) Then Continue For

            'Links outside vs links inside ratio
            Dim cntLinksInt As Integer = 0
            Dim tmpDescription As String = ""

            ' cntLinksInt is passed to the ratio call and then used as the internal link count.
            ' The external count is all links to pages minus internal ones; for example, 12 links
            ' with 9 internal gives 3 external.
            Dim intToAll As Double = dPageLinks.GetRatio_Internal_To_All(culture, cntLinksInt)
            If intToAll < 0 Then Continue For
            Dim tiLinksInt As TResult = GetTResult(TRSerials.LinksInternalToAll, culture)

            Dim cntAll As Integer = dPageLinks.GetAllLinksToPages(culture).Count
            Dim cntLinksExt As Integer = cntAll - cntLinksInt

            ' The internal count goes into the numLinksAll parameter and the external count into
            ' numNoFollowLinks. So a page without internal links scores 1, and its description
            ' depends on whether external links exist.
            Dim scoreInt As Integer = _ScoreAndDescription_IntExt(intToAll, cntLinksInt, cntLinksExt, tmpDescription)

            Dim fScoreInt As Integer = -1

            If cntLinksInt = 0 Then
                fScoreInt = C_WeightNoLinks
            End If

            AddTResultItem(tiLinksInt, "1Item", tmpDescription, , scoreInt, fScoreInt)
        Next

        Return True
    End Function

    ''' <summary>
    ''' For each culture, scores the title and the meta description and checks the robots meta tag.
    ''' For the title and the description, one representative item per section is picked to carry a
    ''' run-tool link.
    ''' </summary>
    Private Function AnalyseMetas_TitleDescription(ByVal dHTML As DIPageSrcHTML, _
                               ByVal dParsed As DIPageSrcParsed, _
                               ByVal dKW As DIPageKeywords, _
                               ByVal cultures As List(Of String)) As Boolean

        For Each culture As String In cultures
            '-------Title------
            Dim tiTitle As TResult = GetTResult(TRSerials.Title, culture)
            Dim tiMetas As TResult = GetTResult(TRSerials.Metas, culture)
            Dim sTitle As String = Info(culture).Title
            Dim trsi As TResultItem = Nothing
            Dim trsit As TResultItem = Nothing

            ' An empty title yields a single item with score 1 and the large C_WMetaNoTitle
            ' weight. In that case none of the keyword, repetition or underscore checks run.
            If String.IsNullOrEmpty(sTitle) Then
                trsi = AddTResultItem(tiTitle, "META_TITLE_LEN", My.Res.Analysis._0087, , 1, C_WMetaNoTitle)
            Else
                If sTitle.Length > C_MetaTitleLong Then
                    trsi = AddTResultItem(tiTitle, "META_TITLE_LEN", _
                                                   String.Format(My.Res.Analysis._0075, sTitle.Length, _
                                                                 C_MetaTitleLong), , _
                           1, C_WMetaTitleTooLong)
                Else
                    trsi = AddTResultItem(tiTitle, "META_TITLE_LEN", My.Res.Analysis._0076, , _
                                          100, C_WMetaTitleTooLong)
                End If
                'Analyse keywords and keyphrases
                Dim kwI As DIPageKeywords.CultureInfo = dKW(culture)
                ' The scan result r is reused by the keyword item, the phrase quality check and
                ' the density record, so the title is scanned only once.
                Dim r As DIPageKeywords.CultureInfo.KeywordScanResults = kwI.ScanForKeyWordsAndPhrases(sTitle)
                trsit = dKW(culture).AddTResultItem_KeywordsInText(My.Res.Analysis._0126, _
                                                                   tiTitle, _
                                                                   "META_TITLE_KW", _
                    C_WMetaTitleContainsNoKeywords, C_WMetaTitleContainsKeywords, C_WMetaTitleContainsKeyphrase, _
                                                    sTitle, , Nothing, r)

                ' The representative item rule, repeated after each check: keep the current item
                ' unless it scored 100 and the new one scored below 100. For example, a length
                ' item at 100 followed by a keyword item at 50 makes the keyword item the one that
                ' gets the run tool.
                If trsi Is Nothing OrElse _
                   (trsit IsNot Nothing AndAlso trsi.Score = 100 AndAlso trsit.Score < 100) Then _
                    trsi = trsit

                'Check for keywords being too late
                Dim pq As DIPageKeywords.EnuFPhraseQuality = dKW(culture).PhraseQuality(sTitle, r)
                ' KWEarly gives score 100. When keywords exist but none comes early, the score is
                ' C_WMetaTitleContainsKeywords, which is 50. With no keywords defined, no item is
                ' added and trsit keeps the previous item.
                If FlagPresent(pq, DIPageKeywords.EnuFPhraseQuality.KWEarly) Then
                    trsit = AddTResultItem(tiTitle, "META_TITLE_KWLATE", _
                                           String.Format(My.Res.Analysis._0120, _
                                                         My.Res.Analysis._0125), , _
                                           100, 20)
                ElseIf dKW(culture)(True).Count > 0 AndAlso Not FlagPresent(pq, DIPageKeywords.EnuFPhraseQuality.KWEarly) Then
                    trsit = AddTResultItem(tiTitle, "META_TITLE_KWLATE", _
                                           String.Format(My.Res.Analysis._0121, _
                                                         My.Res.Analysis._0125), , _
                       C_WMetaTitleContainsKeywords, 20)
                End If
                If trsi Is Nothing OrElse _
                   (trsit IsNot Nothing AndAlso trsi.Score = 100 AndAlso trsit.Score < 100) Then _
                    trsi = trsit

                'Check for p.keywords being mentioned more than once
                If FlagPresent(pq, DIPageKeywords.EnuFPhraseQuality.KWRepeats) Then
                    ' Keyword repetition takes precedence over plain word repetition. Exactly one
                    ' of the three repetition items is added, and the last one, scoring 100, is
                    ' used when neither flag is set.
                    trsit = AddTResultItem(tiTitle, "META_TITLE_KWREPEAT", _
                                           String.Format(My.Res.Analysis._0122, _
                                                         My.Res.Analysis._0125), , _
                       C_WMetaTitleContainsKeywords, 20)
                ElseIf FlagPresent(pq, DIPageKeywords.EnuFPhraseQuality.WordRepeats) Then
                    trsit = AddTResultItem(tiTitle, "META_TITLE_KWREPEAT", _
                                           String.Format(My.Res.Analysis._0123, _
                                                         My.Res.Analysis._0125), , _
                       C_WMetaTitleContainsKeywords, CW_MetaTitle_WordRepeats)
                Else
                    trsit = AddTResultItem(tiTitle, "META_TITLE_KWREPEAT", _
                                           String.Format(My.Res.Analysis._0124, _
                                                         My.Res.Analysis._0125), , _
                       CW_TextKeywords, CW_MetaTitle_WordRepeats)
                End If
                If trsi Is Nothing OrElse _
                   (trsit IsNot Nothing AndAlso trsi.Score = 100 AndAlso trsit.Score < 100) Then _
                    trsi = trsit

                'Save order-agnostic kw/kp density
                Info(culture).SetKWDensity(My.Res.Analysis._0126, _
                                           r.CountKW, r.CountAllKPhraseMatches)

                ' Any underscore in the title adds a bad item weighted CW_Title_Underscore, which
                ' then takes part in the representative item rule.
                If sTitle.Contains("_") Then
                    trsit = AddTRI_Bad(tiTitle, "META_TITLE_UNDERSCORE", _
                                       String.Format(My.Res.Analysis._0184, My.Res.Analysis._0125), _
                                       CW_Title_Underscore)
                    If trsi Is Nothing OrElse _
                       (trsit IsNot Nothing AndAlso trsi.Score = 100 AndAlso trsit.Score < 100) Then _
                        trsi = trsit
                End If
            End If
            ' The run-tool link goes on the chosen representative item; no link is set when the
            ' title section produced no item.
            If trsi IsNot Nothing Then trsi.SetRunTool(My.Res.Analysis._0201, "Config", _
                                                        New String() {"Name", "title", "Location", "SEO"})

            '-------Description------

            trsi = Nothing : trsit = Nothing
            ' The description comes from the parsed meta description. An empty one yields a single
            ' item with score 1 and skips the keyword scan and the density record.
            Dim sDescr As String = Info(culture).Description

            If String.IsNullOrEmpty(sDescr) Then
                trsi = AddTResultItem(tiMetas, "META_DESCR_LEN", My.Res.Analysis._0077, , 1, CW_Title_Underscore)
            Else
                If sDescr.Length > C_MetaDescriptionLong OrElse _
                     sDescr.Length < C_MetaDescriptionShort Then
                    trsi = AddTResultItem(tiMetas, "META_DESCR_LEN",
                                                   String.Format(My.Res.Analysis._0078, _
                                                                 sDescr.Length, _
                                                                 C_MetaDescriptionShort, _
                                                                 C_MetaDescriptionLong), , 1, C_WMetaDescrLength)
                Else
                    trsi = AddTResultItem(tiMetas, "META_DESCR_LEN", My.Res.Analysis._0079, , _
                                          100, C_WMetaDescrLength)
                End If
                'Analyse keywords and keyphrases
                Dim r As DIPageKeywords.CultureInfo.KeywordScanResults = dKW(culture).ScanForKeyWordsAndPhrases(sDescr)
                ' The description keyword item competes with the length item under the same
                ' representative rule as the title.
                Dim parTrsiKW As TResultItem = _
                    dKW(culture).AddTResultItem_KeywordsInText(My.Res.Analysis._0067, _
                                                               tiMetas, "META_DESCR_KW", _
                        C_WMetaDescrContainsNoKeywords, _
                        C_WMetaDescrContainsKeywords, _
                        C_WMetaDescrContainsKeyphrase, _
                                                    sDescr, , Nothing, r)

                If trsi Is Nothing OrElse _
                   (parTrsiKW IsNot Nothing AndAlso trsi.Score = 100 AndAlso parTrsiKW.Score < 100) Then _
                    trsi = parTrsiKW
                'Save order-agnostic kw/kp density
                Info(culture).SetKWDensity(My.Res.Analysis._0067, r.CountKW, r.CountAllKPhraseMatches)
            End If 'Descr length in [130..160]
            If trsi IsNot Nothing Then trsi.SetRunTool(My.Res.Analysis._0202, "Config", _
                                                        New String() {"Name", "description", "Location", "SEO"})

            '-------META ROBOTS------
            'noindex, nofollow
            Dim sRobotsContent As String = Nothing

            ' The robots content is cached per culture under RobotsContent, so the cache culture
            ' must be set before Available is asked. Only the first robots meta inside head is
            ' read.
            ParseCache.SetCulture(culture)
            If Not ParseCache.Available("RobotsContent") Then
                Dim srcParsed As HtmlDocument = dParsed(culture)
                Dim objNodes As HtmlNodeCollection = _
                        srcParsed.DocumentNode.SelectNodes("//head//meta[@name='robots']")
                If objNodes IsNot Nothing AndAlso objNodes.Count > 0 AndAlso _
                   objNodes(0).Attributes IsNot Nothing AndAlso _
                   objNodes(0).Attributes.Contains("content") Then

                    sRobotsContent = objNodes(0).Attributes("content").Value
                End If

                ParseCache.Results("RobotsContent") = sRobotsContent
            Else
                sRobotsContent = ParseCache.Result("RobotsContent")
            End If

            ' Only a content value exactly equal to nofollow adds an item. Any other value,
            ' including a combined list of directives, adds nothing.
            If sRobotsContent = "nofollow" Then
                trsit = AddTResultItem(tiMetas, "META_ROBOTS_NOFOLLOW", My.Res.Analysis._0115, "[META_ROBOTS]", 1, CW_META_ROBOTS_NOFOLLOW)
                trsit.SetRunTool(My.Res.Analysis._0203, "Config", _
                                 New String() {"Name", "robots", "Location", "META"})
            End If
        Next 'culture

        Return True
    End Function

    ''' <summary>
    ''' Text analysis is delegated to each CultureInfo: first the text-to-markup ratio, then keyword
    ''' counting. The keyword counting draws its by-type chart from the densities recorded by the
    ''' earlier steps.
    ''' </summary>
    Private Function AnalyseTextContent(ByVal dHTML As DIPageSrcHTML, _
                                        ByVal dParsed As DIPageSrcParsed, _
                                        ByVal dLinks As DIPageLinks, _
                                        ByVal dKW As DIPageKeywords, _
                                        ByVal cultures As List(Of String)) As Boolean
        For Each culture As String In cultures
            Info(culture).AnalyseTextToCodeRelation(dHTML, dParsed)
            Info(culture).AnalyseTextContentKeywords(dHTML, dParsed, dLinks, dKW)
        Next 'culture

        Return True
    End Function

    ''' <summary>
    ''' Checks the presence of headings, H1 in particular, and keywords in all headings
    ''' </summary>
    ''' <param name="dHTML"></param>
    ''' <param name="dParsed"></param>
    ''' <param name="dKW"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AnalyseHeadings(ByVal dHTML As DIPageSrcHTML, _
                                     ByVal dParsed As DIPageSrcParsed, _
                                     ByVal dKW As DIPageKeywords, _
                                     ByVal cultures As List(Of String)) As Boolean
        ' Headings come from Info(culture).HTags, which ParseContent fills. HTagsByLevel(1)
        ' returns Nothing when there is no H1, which is why it is checked for null.
        For Each culture As String In cultures
            'presence
            Dim tiH As TResult = GetTResult(TRSerials.Headings, culture)
            Dim anyHPresent As Boolean = Info(culture).HTags.Count > 0
            Dim H1Present As Boolean = _
                                Info(culture).HTagsByLevel(1) IsNot Nothing AndAlso _
                                Info(culture).HTagsByLevel(1).Count > 0
            Dim cntH1 As Integer = 0
            If H1Present Then cntH1 = Info(culture).HTagsByLevel(1).Count

            'keywords and keyphrases in H
            Dim atLeastOneHasKW As Boolean = False
            Dim atLeastOneHasKPhrase As Boolean = False
            Dim cntKW As Integer = 0
            Dim cntKPhrases As Integer = 0
            Dim lstMatches As New List(Of String)
            Dim h1IDs As String = ""
            Dim h1textLen As Integer = 0

            For Each level As KeyValuePair(Of Integer, Dictionary(Of String, String)) In Info(culture).HTags
                Dim lev As Integer = level.Key
                Dim nodesAtLevel As Dictionary(Of String, String) = level.Value
                If nodesAtLevel Is Nothing OrElse nodesAtLevel.Count < 1 Then Continue For
                For Each kvp As KeyValuePair(Of String, String) In nodesAtLevel
                    ' Heading markup is flattened to decoded text, with BR replaced by a space,
                    ' before it is scanned.
                    Dim hText As String = NodeTextContent_Simple(kvp.Value, " ", True)
                    Dim r As DIPageKeywords.CultureInfo.KeywordScanResults = _
                        dKW(culture).ScanForKeyWordsAndPhrases(hText)
                    ' Each matched string is collected once, so the keyword item lists distinct
                    ' matches. The counts are summed over all headings for the density record.
                    If r.CountKW > 0 Then
                        atLeastOneHasKW = True
                        atLeastOneHasKPhrase = atLeastOneHasKPhrase OrElse r.CountAllKPhraseMatches > 0
                        For Each m As Match In r.foundMatches
                            If Not lstMatches.Contains(m.Value) Then lstMatches.Add(m.Value)
                        Next
                        cntKW += r.CountKW
                        cntKPhrases += r.CountAllKPhraseMatches
                    End If 'keywords present

                    ' For H1 headings, the short element id is collected for the result item.
                    ' h1textLen keeps the text length of the last H1 visited.
                    If lev = 1 Then
                        Dim shortID As String = DIPageLinks.GetElementIDFromXPath(kvp.Key)
                        If S1(shortID) Then
                            h1IDs = DB.DBTools.AddWithSeparator(h1IDs, shortID)
                        End If
                        h1textLen = hText.Length
                    End If

                Next 'kvp
            Next 'level

            'H1 presence and multiple
            If Not anyHPresent Then
                ' The presence checks are exclusive and run in this order: no heading at all, no
                ' H1, several H1s, an H1 longer than C_H1TooLong, and otherwise a good item. With
                ' two H1s, the length check is never made.
                AddTResultItem(tiH, "HTAGS_PRESENCE", My.Res.Analysis._0080, , 1, CW_HAbsent)
            Else
                If Not H1Present Then
                    AddTResultItem(tiH, "HTAGS_PRESENCE", My.Res.Analysis._0081, , 1, CW_H1)
                ElseIf cntH1 > 1 Then
                    AddTResultItem(tiH, "HTAGS_PRESENCE", String.Format(My.Res.Analysis._0116, cntH1), h1IDs, 1, CW_H1Multiple)
                ElseIf h1textLen > C_H1TooLong Then
                    AddTResultItem(tiH, "HTAGS_PRESENCE", String.Format(My.Res.Analysis._0117, h1textLen, C_H1TooLong), h1IDs, 50, CW_H1)
                Else
                    AddTResultItem(tiH, "HTAGS_PRESENCE", My.Res.Analysis._0082, , 100, CW_H1)
                End If
            End If

            ' The heading keyword item is added only when headings exist. kwH stays 0 when at
            ' least one heading contained a keyword and becomes 1 when none did. It is passed
            ' together with the comma-joined list of distinct matches.
            If anyHPresent Then
                'Keyword presence
                Dim kwH As Integer = 0
                If Not atLeastOneHasKW Then
                    kwH = 1
                    If atLeastOneHasKPhrase Then kwH = 2
                End If

                Dim strMatches As String = DB.DBTools.StrMergeList(lstMatches, ", ")

                Dim parTrsiKW As TResultItem = dKW(culture). _
                                AddTResultItem_KeywordsInText(My.Res.Analysis._0118, _
                                                              tiH, "HTAGS_KW", _
                                                              CW_HNoKW, _
                                                                    CW_HKWPresent, _
                                                                    CW_HKPhrasePresent, kwH, , strMatches)
            End If

            'Save order-agnostic kw/kp density
            Info(culture).SetKWDensity(My.Res.Analysis._0071, cntKW, cntKPhrases)
        Next
        Return True
    End Function


    ''' <summary>
    ''' For each culture, checks title and alt attributes for keyword spam, then inspects every
    ''' image: alt presence, alt keywords, duplicated alts and file names. It ends with summary
    ''' items and two density records.
    ''' </summary>
    Private Function AnalyseAttrAltTitle(ByVal dHTML As DIPageSrcHTML, _
                                     ByVal dParsed As DIPageSrcParsed, _
                                     ByVal dKW As DIPageKeywords, _
                                     ByVal cultures As List(Of String)) As Boolean
        For Each culture As String In cultures
            Dim ci As CultureInfo = Info(culture)
            Dim kw As DIPageKeywords.CultureInfo = dKW(culture)
            Dim tiAttr As TResult = GetTResult(TRSerials.AttrAltTitle, culture)
            ' The spam check runs only when keywords are defined. Pass 1 uses the title attribute
            ' map and pass 2 the alt attribute map, each with its own ratio limit.
            If kw(True).Count > 0 Then
                'check amount of keyword spam in attributes title and alt
                For i = 1 To 2
                    Dim d As Dictionary(Of String, String) = _
                                         IIf(i = 1, ci.AttrTitle, ci.AttrAlt)
                    Dim maxRatio As Double = _
                            IIf(i = 1, _
                                C_AttrTitle_SpamRatio_NumKW_NumWords, C_AttrAlt_SpamRatio_NumKW_NumWords)

                    If d.Count > C_AttrTitle_TooFewForSpam Then
                        Dim numWords As Integer = 0, numKW As Integer = 0
                        For Each kvp As KeyValuePair(Of String, String) In d
                            If String.IsNullOrEmpty(kvp.Value) Then Continue For
                            Dim r As DIPageKeywords.CultureInfo.KeywordScanResults = _
                                kw.ScanForKeyWords(kvp.Value)
                            numKW += r.CountKW
                            numWords += GLTools.StrCountWords(kvp.Value)
                        Next
                        ' Keyword hits and words are summed over all non-empty values. For
                        ' example, 12 hits in 40 words gives 0.3, which is above the 0.25 title
                        ' limit, and the item shows 12*100\40 = 30 percent.
                        If numKW > 0 AndAlso numWords > 0 AndAlso numKW / numWords > maxRatio Then
                            If i = 1 Then
                                AddTResultItem(tiAttr, "ATTR_TITLE_KW_ABUSE", String.Format(My.Res.Analysis._0092, "title", numKW * 100 \ numWords), , 1, CW_AttrTitleSpam)
                            Else
                                AddTResultItem(tiAttr, "ATTR_ALT_KW_ABUSE", String.Format(My.Res.Analysis._0092, "alt", numKW * 100 \ numWords), , 1, CW_AttrTitleSpam).SetRunTool(My.Res.Analysis._0194, "ImgAlt", New String() {"Element", ""})
                            End If
                        End If
                    End If
                Next
            End If

            '   Check images' alt texts and filenames
            If ci.AttrAlt_Src_Img.Count > 0 Then
                ' These counters are reset for each culture. AltKWPresent only says whether any
                ' keywords are defined; it picks the alt message and decides whether file names
                ' are scanned for keywords.
                Dim cntAltAbsent As Integer = 0
                Dim cntKWinAlt As Integer = 0 'number of alts mentioning keywords
                Dim AltKWPresent As Boolean = kw(True).Count > 0 'If AltKWPresent = False then cntKWinAlt stays 0
                Dim cntKWsInAlts As Integer = 0 'number of keyword instances in all alts
                Dim cntAllKWinAlt As Integer = 0 'number of instances of all mentioned key-phrases

                'Second go - file names
                Dim cntKWinFName As Integer = 0 'number of keyword instances in file names
                Dim cntAllKWinFName As Integer = 0 'number of instances of all mentioned key-phrases

                'Duplicate alt
                Dim dictAltPlusSrc As New Dictionary(Of String, String)
                Dim cntDuplAltEntries As Integer = 0
                Dim stringDuplAltEntries As String = ""

                'Checked file names
                Dim tmpKWduplFNames As New List(Of String)
                Dim fileName_AllFileNames As String = ""
                Dim fileName_FilesWithUnderscores As String = ""
                Dim AtLeastOneFileHasKW As Boolean = False
                Dim cntKWinFNames As Integer = 0
                Dim cntFNamesWithUnderscores As Integer = 0

                ' Each entry maps an image's short XPath to its alt and its URL-decoded src. An
                ' image without an alt has Nothing at index 0.
                For Each kvp As KeyValuePair(Of String, String()) In ci.AttrAlt_Src_Img
                    Dim attrAlt As String = kvp.Value(0)
                    Dim src As String = kvp.Value(1)
                    ' Every ../ is stripped before the comparison with the ignored file, so a
                    ' relative reference to that file from any folder depth is still skipped.
                    Dim filePath As String = src.Replace("../", "")
                    '   Skip the placeholder image
                    If filePath = CIgnoredFiles(0) Then Continue For

                    '   Init stuff for the current image
                    Dim bSrcAlreadyChecked As Boolean = False
                    ' bSrcAlreadyChecked is computed before the source is added to tmpKWduplFNames
                    ' below. So every image still gets its alt item, while the file name checks
                    ' run once per distinct src.
                    If Not String.IsNullOrEmpty(src) Then bSrcAlreadyChecked = tmpKWduplFNames.Contains(src)
                    Dim attrAltDefined As Boolean = Not String.IsNullOrEmpty(attrAlt)
                    Dim bAltPresent As Boolean = False
                    Dim fullDescr As String = ""
                    Dim xPath As String = kvp.Key
                    Dim xPath_shortID As String = DIPageLinks.GetElementIDFromXPath(xPath)
                    Dim xPathStr As String = ""
                    If Not String.IsNullOrEmpty(xPath_shortID) Then _
                        xPathStr = String.Concat(": ", My.Res.Analysis._0095, " ", xPath_shortID)
                    xPathStr = String.Concat(xPathStr, " - ", src)

                    If Not attrAltDefined Then
                        cntAltAbsent += 1
                    Else
                        '   1.1 ATTR ALT: Find duplicated Alt-texts
                        Dim altKey = attrAlt.ToLower.Trim
                        ' Alts are compared case-insensitively after trimming. The first image
                        ' with a given alt stores its short id. Each later one counts as a
                        ' duplicate and adds both ids to the list once, so five images sharing one
                        ' alt give four duplicates.
                        If dictAltPlusSrc.ContainsKey(altKey) Then
                            'Already present - collect and continue
                            cntDuplAltEntries += 1
                            Dim strXPathAlt As String = dictAltPlusSrc.Item(altKey)
                            If S1(strXPathAlt) AndAlso Not stringDuplAltEntries.Contains(strXPathAlt) Then _
                                stringDuplAltEntries = DB.DBTools.AddWithSeparator(stringDuplAltEntries, strXPathAlt)
                            If S1(xPath_shortID) AndAlso Not stringDuplAltEntries.Contains(xPath_shortID) Then _
                               stringDuplAltEntries = DB.DBTools.AddWithSeparator(stringDuplAltEntries, xPath_shortID)
                        Else
                            dictAltPlusSrc.Item(altKey) = xPath_shortID
                        End If

                        '   1.2 ATTR ALT: check KW presence
                        Dim rKWAlt As DIPageKeywords.CultureInfo.KeywordScanResults = _
                             kw.ScanForKeyWords(attrAlt)
                        ' An alt with keyword hits sets bAltPresent and counts the image in
                        ' cntKWinAlt. Each match is appended, underlined and italic, to fullDescr
                        ' for the message.
                        If rKWAlt.CountKW > 0 Then
                            bAltPresent = True
                            cntKWinAlt += 1
                            For Each m In rKWAlt.foundMatches
                                fullDescr = DB.DBTools.AddWithSeparator(fullDescr, "<u><i>" & m.Value & "</i></u>", ", ")
                            Next
                            cntKWsInAlts += rKWAlt.CountKW
                            cntAllKWinAlt += rKWAlt.CountAllKPhraseMatches
                        End If
                    End If

                    '   1.3 ATTR ALT: Put records, decide score for: 
                    '       (1)AltAbsent,
                    '       (2)noKW in any alt,
                    '       (3)KW in this alt
                    Dim trsiAlt As TResultItem
                    ' The per-image alt item is scored as follows. An absent alt scores 1. With no
                    ' keywords defined, or no keyword in this alt, it scores 100 with the text-ok
                    ' weight. An alt with keywords scores 100 with the higher keyword weight. The
                    ' item key includes the XPath, so each image gets its own entry.
                    If Not attrAltDefined Then
                        trsiAlt = AddTResultItem(tiAttr, "ATTR_IMG_ALT_" & kvp.Key, String.Format(My.Res.Analysis._0093, xPathStr), xPath_shortID, 1, CW_AttrAltImg_NoText)
                    ElseIf Not AltKWPresent Then
                        trsiAlt = AddTResultItem(tiAttr, "ATTR_IMG_ALT_" & kvp.Key, String.Format(My.Res.Analysis._0094, xPathStr, "", ""), xPath_shortID, 100, CW_AttrAltImg_TextOk)
                    ElseIf Not bAltPresent Then
                        trsiAlt = AddTResultItem(tiAttr, "ATTR_IMG_ALT_" & kvp.Key, String.Format(My.Res.Analysis._0094, xPathStr, " " & My.Res.Analysis._0096, ""), xPath_shortID, 100, CW_AttrAltImg_TextOk)
                    Else
                        trsiAlt = AddTResultItem(tiAttr, "ATTR_IMG_ALT_" & kvp.Key, String.Format(My.Res.Analysis._0094, xPathStr, " " & _
                                                                                                                My.Res.Analysis._0097, _
                                                                                                                fullDescr & ")"), xPath_shortID, 100, CW_AttrAltImg_KWFound)
                    End If
                    trsiAlt.SetRunTool(My.Res.Analysis._0194, "ImgAlt", New String() {"Element", xPath_shortID})

                    '   2. IMG FILE NAME: check underscores and keywords in image filenames, once per file
                    If String.IsNullOrEmpty(src) OrElse bSrcAlreadyChecked Then Continue For
                    tmpKWduplFNames.Add(src)

                    'check src file name not empty
                    Dim image_fName As String = zenleTro.Tools.Path.GetFileOrFolderName(src, False)
                    If String.IsNullOrEmpty(image_fName) Then Continue For

                    '   2.0 - Prepare info for this filename
                    Dim bIsKWinFName As Boolean = False
                    Dim bFilNameIsLong As Boolean = False
                    Dim ratioDigits As Integer
                    Dim tRIFName As TResultItem
                    ' Sources under Files/Image get a run-tool link to the image library on their
                    ' file name items.
                    Dim bSourceIsLibrary As Boolean = src.StartsWith("Files/Image")
                    Dim keysrcPrefix As String = "ATTR_IMG_FNAMES_" & kvp.Key

                    ' A file name with an underscore gets a bad item and is added to the summary
                    ' list. The keyword, culture suffix and digit checks below are not made for
                    ' it.
                    If image_fName.Contains("_") Then
                        fileName_AllFileNames = DB.DBTools.AddWithSeparator(fileName_AllFileNames, image_fName, ", ")
                        AtLeastOneFileHasKW = AtLeastOneFileHasKW OrElse bSourceIsLibrary
                        If Not String.IsNullOrEmpty(xPath_shortID) Then
                            fileName_FilesWithUnderscores = DB.DBTools.AddWithSeparator(fileName_FilesWithUnderscores, xPath_shortID)
                        End If
                        cntFNamesWithUnderscores += 1
                        bFilNameIsLong = True
                        tRIFName = AddTResultItem(tiAttr, keysrcPrefix, _
                                                      String.Format(My.Res.Analysis._0102, image_fName), xPath_shortID, 1, 1)
                        If bSourceIsLibrary Then tRIFName.SetRunTool(My.Res.Analysis._0204, "Config", _
                                 New String() {"Name", "Images", "Location", "LIBRARY"})
                    Else
                        ' File names are scanned for keywords only when keywords are defined. A
                        ' hit gives an item scoring 100 that shows the highlighted file name.
                        If AltKWPresent Then
                            'check KW presence
                            Dim rKWFName As DIPageKeywords.CultureInfo.KeywordScanResults = _
                                 kw.ScanForKeyWords(image_fName)

                            If rKWFName.CountKW > 0 Then
                                bAltPresent = True
                                cntKWinFNames += 1
                                For Each m In rKWFName.foundMatches
                                    fullDescr = DB.DBTools.AddWithSeparator(fullDescr, "<u><i>" & m.Value & "</i></u>", ", ")
                                Next
                                tRIFName = AddTResultItem(tiAttr, keysrcPrefix, _
                                                          String.Format(My.Res.Analysis._0101, DIPageKeywords.HighlightKeywords(image_fName, rKWFName, Nothing, Nothing, 120, 10, 10, 8, "<b>", "</b>")), _
                                                          xPath_shortID, 100, 1)
                                bIsKWinFName = True
                                cntKWinFName += rKWFName.CountKW
                                cntAllKWinFName += rKWFName.CountAllKPhraseMatches
                            End If
                        End If

                        '   2.5 - Test for a culture suffix or a file name made mostly of digits
                        If Not bIsKWinFName Then
                            Dim bHasPostalCode = False
                            ' A file name of at least 10 characters, without hyphens or spaces,
                            ' that ends with the upper-cased culture code gets its own item. For
                            ' example, with culture de the name imagefile123DE is reported.
                            If image_fName.Length >= 10 AndAlso Not image_fName.Contains("-") AndAlso Not image_fName.Contains(" ") AndAlso image_fName.EndsWith(culture.ToUpper) Then
                                tRIFName = AddTResultItem(tiAttr, keysrcPrefix, _
                                                           String.Format(My.Res.Analysis._0113, image_fName, xPath_shortID), xPath_shortID, 1, 1)
                                If bSourceIsLibrary Then tRIFName.SetRunTool(My.Res.Analysis._0204, "Config", _
                                     New String() {"Name", "Images", "Location", "LIBRARY"})
                                bHasPostalCode = True
                            End If
                            ' Otherwise, a name whose digit characters, as measured by the Numbers
                            ' expression, exceed half its length is flagged. For example,
                            ' 1234567ab has 7 such characters against a limit of 9\2 = 4.
                            If Not bFilNameIsLong AndAlso Not bHasPostalCode Then
                                ratioDigits = RegExpDict.RXTotalLength(image_fName, RegExpDict.EnuRegExp.Numbers)
                                If ratioDigits > image_fName.Length \ 2 Then bFilNameIsLong = True
                            End If
                        End If 'no kw found in filename

                        ' Within this branch bFilNameIsLong can only be set by the digit test, so
                        ' this item marks names made mostly of digits.
                        If bFilNameIsLong Then
                            tRIFName = AddTResultItem(tiAttr, keysrcPrefix, _
                                                      String.Format(My.Res.Analysis._0103, image_fName), xPath_shortID, 1, 1)
                            If bSourceIsLibrary Then tRIFName.SetRunTool(My.Res.Analysis._0204, "Config", _
                                     New String() {"Name", "Images", "Location", "LIBRARY"})
                        End If
                    End If 'filename contains underscores

                Next 'kvp

                '   3. IMG ALT: Check if too many images have KW in ALT
                If cntKWinAlt > 0 Then
                    ' The share is taken over all image entries, including skipped ones. For
                    ' example, 7 alts with keywords among 10 images gives 0.7, which is above 0.6,
                    ' and is reported as 70 percent with score 50.
                    Dim ratio = cntKWinAlt / ci.AttrAlt_Src_Img.Count
                    If ratio > C_Img_AttrAlt_TooManyWithKW Then
                        AddTResultItem(tiAttr, "ATTR_IMG_ALT_KW_ABUSE", _
                                       String.Format(My.Res.Analysis._0105, _
                                                     Math.Round(ratio * 100)), , 50, CW_AttrAltImg_TooManyKW).SetRunTool(My.Res.Analysis._0194, "ImgAlt", New String() {"Element", ""})
                    End If
                End If

                '   4. IMG ALT: Check if too many duplicate ALT Texts exist
                If cntDuplAltEntries > C_ImgAlt_TooManyDuplicates Then
                    ' Reported only when more than C_ImgAlt_TooManyDuplicates later copies exist.
                    ' The collected ids identify both the first and the repeated images.
                    AddTResultItem(tiAttr, "ATTR_IMG_ALT_DUPLICATES", _
                                   String.Format(My.Res.Analysis._0106, ""), _
                                   stringDuplAltEntries, 1, CW_AttrAltImg_Duplicates).SetRunTool(My.Res.Analysis._0194, "ImgAlt", New String() {"Element", ""})
                End If

                '   5. IMG FILE NAME: summary - list images with underscores in filenames
                If Not String.IsNullOrEmpty(fileName_AllFileNames) Then
                    ' AtLeastOneFileHasKW is set when any file with an underscore came from the
                    ' image library, and only then does the summary get the library run tool.
                    Dim tRIFName As TResultItem = _
                                             AddTResultItem(tiAttr, "ATTR_IMG_FNAMES", _
                                      String.Format(My.Res.Analysis._0100, ": " & fileName_AllFileNames), , 1, CW_ImgFilename_Underscores)
                    If AtLeastOneFileHasKW Then tRIFName.SetRunTool(My.Res.Analysis._0204, "Config", _
                                 New String() {"Name", "Images", "Location", "LIBRARY"})
                End If

                '   6. IMG FILE NAME: summary - images with keywords
                If cntKWinFNames > 0 Then
                    ' A single good summary item is added when at least one file name held a
                    ' keyword.
                    AddTResultItem(tiAttr, "ATTR_IMG_FNAMES_KW", _
                                   My.Res.Analysis._0104, _
                                   , 100, CW_ImgFilenames_KWFound)
                End If

                'Save order-agnostic kw/kp density
                ci.SetKWDensity(My.Res.Analysis._0148, cntKWsInAlts, cntAllKWinAlt)
                ' These densities are recorded for every culture that has images, even when the
                ' counts are zero, so the types appear with zero in the text step's by-type chart.
                ci.SetKWDensity(My.Res.Analysis._0149, cntKWinFName, cntAllKWinFName)
            End If 'Images count
        Next 'culture

        Return True
    End Function


    ''' <summary>
    ''' Scores the page file name for keywords and underscores in every culture, using the same name
    ''' for all of them. A page path that cleans to index is skipped entirely.
    ''' </summary>
    Private Function AnalysePageName(ByVal dKW As DIPageKeywords, _
                                     ByVal cultures As List(Of String)) As Boolean
        Dim rawName As String = ModuleManager.CleanPagePath(PageRelPath)
        If rawName = "index" Then Return True

        ' For scanning, the name is lower-cased and hyphens and path separators become spaces, so
        ' products/blue-shoes is scanned as products blue shoes. The message and the underscore
        ' test use the raw name.
        Dim pageName As String = rawName.ToLower.Replace("-", " ").Replace("/", " ").Replace("\", " ")

        For Each culture As String In cultures
            Dim ci As CultureInfo = Info(culture)
            Dim kw As DIPageKeywords.CultureInfo = dKW(culture)

            '   Result type
            Dim tiPName As TResult = GetTResult(TRSerials.PageName, culture)

            Dim hasKW As Boolean = False
            Dim hasKPhrase As Boolean = False

            'Check presence of KW
            Dim rKWn As DIPageKeywords.CultureInfo.KeywordScanResults = _
                 kw.ScanForKeyWordsAndPhrases(pageName)
            hasKW = rKWn.CountKW
            hasKPhrase = rKWn.CountAllKPhraseMatches

            '---------Make result item

            Dim trsiPName As TResultItem = _
                dKW(culture).AddTResultItem_KeywordsInText(StrFirstUpper(My.Res.Analysis._0162, False), _
                                                           tiPName, "PAGENAME_KW", _
                 CW_PageName_Keywords, CW_PageName_Keywords, CW_PageName_Keywords, _
                 rawName, , Nothing, rKWn)

            'Check for "_" usage
            If rawName.Contains("_") Then
                AddTRI_Bad(tiPName, "PAGENAME_UNDERSCORE", _
                           String.Format(My.Res.Analysis._0102, rawName), CW_PageName_Underscore)
            End If
        Next 'culture
        Return True
    End Function

    ''' <summary>
    ''' Adds one keyword item per culture under the CB_01KW key. The item is bad, with the
    ''' comma-joined list, when unused keywords exist. It is good when keywords exist and none is
    ''' unused. No item is added when no keywords are defined.
    ''' </summary>
    Private Function AnalyseUnusedKeywords(ByVal dKW As DIPageKeywords, _
                                     ByVal cultures As List(Of String)) As Boolean
        'Unused keywords
        For Each culture As String In cultures
            Dim ci As CultureInfo = Info(culture)
            Dim kw As DIPageKeywords.CultureInfo = dKW(culture)
            Dim trsi As TResultItem = Nothing
            Dim lstUnusedKW As List(Of String) = kw.UnusedKeywords
            If lstUnusedKW.Count > 0 Then
                trsi = AddTRI_Bad("CB_01KW", culture, "ZZ_UNUSEDKW", _
                                  String.Format(My.Res.Analysis._0164, DB.DBTools.StrMergeList(lstUnusedKW, ", ")), _
                                  CW_UnusedKW)
            ElseIf kw(True).Count > 0 Then
                trsi = AddTRI_Good("CB_01KW", culture, "ZZ_UNUSEDKW", _
                                   My.Res.Analysis._0163, CW_UnusedKW)
            End If
            If trsi IsNot Nothing Then trsi.SetRunTool(My.Res.Analysis._0205, "Config", _
                                                        New String() {"Name", "keywords", "Location", "SEO"})
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns the link balance score and sets descr. When numLinksAll is 0, the score stays 1 and
    ''' descr depends only on whether numNoFollowLinks is positive.
    ''' </summary>
    Private Function _ScoreAndDescription_IntExt(ByVal intToAll As Double, _
                                                 ByVal numLinksAll As Integer, _
                                                 ByVal numNoFollowLinks As Integer, _
                                                 ByRef descr As String) As Integer
        ' The score curve passed to GLTools.F_Interpolation is given as x, y pairs: (0,1),
        ' (0.1,100), (0.9,100), (1,1).
        Dim score As Integer = 1

        If numLinksAll = 0 Then
            If numNoFollowLinks > 0 Then
                descr = My.Res.Analysis._0054
            Else
                descr = My.Res.Analysis._0053
            End If
        Else
            'Score is lowest at ratios 0 and 1, highest between the "few links" limits
            score = Math.Round(GLTools.F_Interpolation( _
                    intToAll, New Double() { _
                    0, 1, C_FewInternalLinks, 100, _
                    1 - C_FewInternalLinks, 100, _
                    1, 1}, False, True))

            ' The description bands treat exactly 0 and values below 0.1 differently, and likewise
            ' exactly 1 and values above 0.9; the middle band gets one shared message. For
            ' example, 0.05 gives the few-internal text and 0.95 the few-external one.
            If intToAll < C_FewInternalLinks Then
                If intToAll = 0 Then
                    descr = My.Res.Analysis._0056
                Else
                    descr = My.Res.Analysis._0055
                End If
            ElseIf intToAll > 1 - C_FewExternalLinks Then
                If intToAll = 1 Then
                    descr = My.Res.Analysis._0058
                Else
                    descr = My.Res.Analysis._0057
                End If
            Else
                descr = My.Res.Analysis._0059
            End If

        End If
        Return score
    End Function
#End Region 'Analysis


#Region " FUNCTIONS "


    ''' <summary>
    ''' Information and analysis for one particular culture view
    ''' </summary>
    <Serializable()> _
    Friend Class CultureInfo
        ''' <summary>
        ''' _Culture is the key used for every source lookup, cache culture and result lookup. _P is
        ''' the owning analyser, whose ParseCache and result helpers are used.
        ''' </summary>
        Private _Culture As String
        Private _LangCode As String
        Private _P As DIPageContentBalance

        ''' <summary>
        ''' Word count of all text blocks, summed as blocks close in ParseTextNodes or read back
        ''' from the cache.
        ''' </summary>
        Private _NumWords As Integer

        ''' <summary>
        ''' Text blocks in document order, keyed by the shortened XPath of the block element plus a
        ''' /#text[n] suffix.
        ''' </summary>
        Private _PageTexts As Dictionary(Of String, String)
        ''' <summary>
        ''' Marked by Xpath, positions of sub-tags inside each text block
        ''' </summary>
        Private _PageTexts_RemovedSubTags As Dictionary(Of String, String)
        Private _AttrTitle As Dictionary(Of String, String)
        Private _AttrAlt As Dictionary(Of String, String)
        ''' <summary>
        ''' One entry per image, keyed by short XPath: index 0 holds the alt, or Nothing when it is
        ''' missing, and index 1 the URL-decoded src.
        ''' </summary>
        Private _AttrAlt_Src_Img As Dictionary(Of String, String())
        Private _Title As String
        Private _Description As String
        Private _HTags As Dictionary(Of Integer, Dictionary(Of String, String))
        ''' <summary>
        ''' Keyword and key-phrase counts per content type label, with X for keywords and Y for
        ''' phrases. ParseContent resets them, and the text keyword chart reads them.
        ''' </summary>
        Private _KWDensityByType As Dictionary(Of String, Point)

        Public Property PageTexts() As Dictionary(Of String, String)
            Get
                If _PageTexts Is Nothing Then _PageTexts = New Dictionary(Of String, String)
                Return _PageTexts
            End Get
            Set(value As Dictionary(Of String, String))
                _PageTexts = value
            End Set
        End Property
        ''' <summary>
        ''' Joins the non-empty blocks in dictionary order with the separator. Callers pass an empty
        ''' separator to get the plain text length used as the base for positions and for the ratio.
        ''' </summary>
        Public ReadOnly Property PageText(Optional ByVal separator As String = " ") As String
            Get
                Dim s As String = ""
                For Each as1 As String In PageTexts.Values
                    If String.IsNullOrEmpty(as1) Then Continue For
                    If s = "" Then
                        s = as1
                    Else
                        s = s & separator & as1
                    End If
                Next
                Return s
            End Get
        End Property
        Public Property NumWords() As Integer
            Get
                Return _NumWords
            End Get
            Set(value As Integer)
                _NumWords = value
            End Set
        End Property
        Public Property AttrTitle() As Dictionary(Of String, String)
            Get
                If _AttrTitle Is Nothing Then _AttrTitle = New Dictionary(Of String, String)
                Return _AttrTitle
            End Get
            Set(value As Dictionary(Of String, String))
                _AttrTitle = value
            End Set
        End Property
        Public Property AttrAlt() As Dictionary(Of String, String)
            Get
                If _AttrAlt Is Nothing Then _AttrAlt = New Dictionary(Of String, String)
                Return _AttrAlt
            End Get
            Set(value As Dictionary(Of String, String))
                _AttrAlt = value
            End Set
        End Property
        Public Property AttrAlt_Src_Img() As Dictionary(Of String, String())
            Get
                If _AttrAlt_Src_Img Is Nothing Then _AttrAlt_Src_Img = New Dictionary(Of String, String())
                Return _AttrAlt_Src_Img
            End Get
            Set(value As Dictionary(Of String, String()))
                _AttrAlt_Src_Img = value
            End Set
        End Property
        Public Property Title() As String
            Get
                Return _Title
            End Get
            Set(value As String)
                _Title = value
            End Set
        End Property
        Public Property Description() As String
            Get
                Return _Description
            End Get
            Set(value As String)
                _Description = value
            End Set
        End Property
        ''' <summary>
        ''' 1..6 &amp; {key=XPath of the element; value=inner of the Hn element}
        ''' </summary>
        Public ReadOnly Property HTags() As Dictionary(Of Integer, Dictionary(Of String, String))
            Get
                If _HTags Is Nothing Then _HTags = New Dictionary(Of Integer, Dictionary(Of String, String))
                Return _HTags
            End Get
        End Property
        ''' <summary>
        ''' Returns Nothing, not an empty map, for a level without headings.
        ''' </summary>
        Public ReadOnly Property HTagsByLevel(ByVal level As Integer) As Dictionary(Of String, String)
            Get
                Dim v As Dictionary(Of String, String) = Nothing
                HTags.TryGetValue(level, v)
                Return v
            End Get
        End Property
        ''' <summary>
        ''' Reading a missing type stores a zero entry, so a read alone makes that type appear in
        ''' later enumerations of the density map.
        ''' </summary>
        Public Property KWDensity(ByVal type As String) As Point
            Get
                If _KWDensityByType Is Nothing Then _KWDensityByType = New Dictionary(Of String, Point)
                If Not _KWDensityByType.ContainsKey(type) Then
                    _KWDensityByType(type) = New Point(0, 0)
                End If
                Return _KWDensityByType(type)
            End Get
            Set(ByVal value As Point)
                If _KWDensityByType Is Nothing Then _KWDensityByType = New Dictionary(Of String, Point)
                _KWDensityByType(type) = value
            End Set
        End Property
        Public Sub SetKWDensity(ByVal type As String, ByVal cntrKW As Integer, ByVal cntrKPhrases As Integer)
            KWDensity(type) = New Point(cntrKW, cntrKPhrases)
        End Sub

        ''' <summary>
        ''' Stores the parent and the culture, and looks up a language code for the culture from the
        ''' linked project.
        ''' </summary>
        Public Sub New(ByVal parent As DIPageContentBalance, ByVal culture As String)
            _P = parent
            _Culture = culture
            _LangCode = _P.Manager.LinkedModuleManager.GetOEProject()(_Culture)
        End Sub
        ''' <summary>
        ''' Fills this culture's data in a fixed order: text blocks, attributes, title, description,
        ''' headings. Each part is taken from ParseCache when it is available and stored there
        ''' otherwise; the cache culture is set first.
        ''' </summary>
        Public Sub ParseContent(ByVal dHTML As DIPageSrcHTML, _
                                ByVal dParsed As DIPageSrcParsed, _
                                ByVal dLinks As DIPageLinks)
            _P.ParseCache.SetCulture(_Culture)
            Dim srcHTML As String = dHTML(_Culture)
            ' Densities from the previous page are dropped here, and the Analyse steps fill them
            ' again.
            _KWDensityByType = Nothing

            'Harvest Text nodes and <br> from the body
            ParseTextNodes(srcHTML, dParsed, dLinks)
            ParseAttrTitleAlt(srcHTML, dParsed, dLinks)
            '------Title and Description
            '   Get title
            If _P.ParseCache.Available("Title") Then
                _Title = _P.ParseCache.Result("Title")
            Else
                Dim srcParsed As HtmlDocument = dParsed(_Culture)
                ' Only the first title element is read; when there is none, the title is an empty
                ' string.
                _Title = ""
                Dim objNodes As HtmlNodeCollection = srcParsed.DocumentNode.SelectNodes("//title")
                If objNodes IsNot Nothing AndAlso objNodes.Count > 0 Then _
                                            _Title = objNodes(0).InnerText

                _P.ParseCache.Results("Title") = _Title
            End If

            If _P.ParseCache.Available("Description") Then
                _Description = _P.ParseCache.Result("Description")
            Else
                Dim srcParsed As HtmlDocument = dParsed(_Culture)
                _Description = ""
                ' A meta description anywhere in the document is matched, not only inside head,
                ' and only the first one's content attribute is used.
                Dim objNodes As HtmlNodeCollection = srcParsed.DocumentNode.SelectNodes("//meta[@name='description']")
                If objNodes IsNot Nothing AndAlso objNodes.Count > 0 AndAlso _
                                                  objNodes(0).Attributes IsNot Nothing AndAlso _
                                                  objNodes(0).Attributes.Contains("content") Then
                    _Description = objNodes(0).Attributes("content").Value
                End If
                _P.ParseCache.Results("Description") = _Description
            End If



            '------H1...H6
            If _P.ParseCache.Available("H") Then
                _HTags = _P.ParseCache.Results("H")
            Else
                Dim srcParsed As HtmlDocument = dParsed(_Culture)
                ' Levels 1 to 6 are scanned. Headings with empty inner HTML are left out, so a
                ' level whose headings are all empty has no entry, and HTagsByLevel returns
                ' Nothing for it.
                HTags.Clear()
                For i = 1 To 6
                    Dim objNodes As HtmlNodeCollection = srcParsed.DocumentNode.SelectNodes("//h" & i.ToString)
                    If objNodes IsNot Nothing AndAlso objNodes.Count > 0 Then
                        For Each hNode As HtmlNode In objNodes
                            If Not String.IsNullOrEmpty(hNode.InnerHtml) Then
                                Dim shortXPath As String = DIPageLinks.ShortenXPath(dLinks, _Culture, hNode.XPath)
                                If HTagsByLevel(i) Is Nothing Then
                                    HTags(i) = New Dictionary(Of String, String)
                                End If
                                HTagsByLevel(i)(shortXPath) = hNode.InnerHtml
                            End If
                        Next
                    End If
                Next
                _P.ParseCache.Results("H") = _HTags
            End If
        End Sub

        ''' <summary>
        ''' parse body text nodes and BR-s
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ParseTextNodes(ByVal srcHTML As String, _
                             ByVal dParsed As DIPageSrcParsed, _
                             ByVal dLinks As DIPageLinks)

            ' Builds text blocks from non-empty text nodes and BR elements under body, in document
            ' order. Consecutive text nodes whose nearest non-inline ancestor is the same element
            ' are joined into one block. BRs and wordless text add a separating space. Each
            ' finished block is stored with its word count and the inline tag ranges recorded by
            ' U_SubTagsHandler.
            Dim srcParsed As HtmlDocument = Nothing
            PageTexts.Clear()
            _PageTexts_RemovedSubTags = New Dictionary(Of String, String)

            Dim tmpPTnodes As New Dictionary(Of String, HtmlNode)
            _NumWords = 0

            Dim s1blockText As String = "" 'all text for the block
            'merge to previous block if there is no tag between them
            Dim s1prevBlockNode As HtmlNode = Nothing
            '-----
            Dim shortXPath As String = ""
            ' The cache is used only when all three parts are present, since they are computed
            ' together.
            If _P.ParseCache.Available("PageTexts") AndAlso _
                _P.ParseCache.Available("_PageTexts_RemovedSubTags") AndAlso _
                _P.ParseCache.Available("_NumWords") Then

                _PageTexts = _P.ParseCache.Results("PageTexts")
                _PageTexts_RemovedSubTags = _P.ParseCache.Results("_PageTexts_RemovedSubTags")
                _NumWords = _P.ParseCache.Results("_NumWords")
            Else
                srcParsed = dParsed(_Culture)


                Dim objNodes As HtmlNodeCollection = _
                    srcParsed.DocumentNode.SelectNodes("//body//text()[normalize-space(.) != ''] | //body//br")

                '   The most efficent approach is to take non-empty text() nodes
                '   each closest block-level ancestor becomes a text block
                If objNodes IsNot Nothing Then
                    Dim th As New U_SubTagsHandler()
                    Dim s1blockFirstIndex As Integer = -1
                    Dim t As String

                    For Each n As HtmlNode In objNodes
                        ' Text inside elements whose name contains script is ignored.
                        If n.ParentNode.Name.Contains("script") Then Continue For
                        If n.Name = "br" Then
                            'BR separates words in the block
                            If S1(s1blockText) Then s1blockText += " "
                            Continue For
                        End If
                        If S0(n.InnerText) Then Continue For

                        ' Text is decoded before its words are counted. A fragment with no words,
                        ' or whose raw text starts with <, only adds a separating space.
                        t = GLTools.HTMLDecodeWithoutCriticalChars(n.InnerText)

                        'Text without words only separates words in the current block
                        If GLTools.StrCountWords(t) < 1 OrElse _
                           n.InnerText(0) = "<" Then
                            If Not s1blockText.EndsWith(" ") Then _
                                s1blockText += " "
                            Continue For
                        End If

                        ' For example, in <p>Hello <b>world</b></p> both text nodes resolve to the
                        ' p element, so they form the one block Hello world. A following div
                        ' starts a new block.
                        Dim s1parentBlock As HtmlNode = _ParentNodeThatStartsTextBlock(n)
                        If s1parentBlock Is Nothing Then Continue For

                        'A new parent block finishes the old text block and starts a new one
                        If Not s1parentBlock.Equals(s1prevBlockNode) Then
                            'save old text block
                            If Not String.IsNullOrEmpty(s1blockText) Then
                                ' The old block is saved under the key built when it started.
                                ' Blocks that ended up empty are not stored.
                                PageTexts(shortXPath) = s1blockText
                                tmpPTnodes(shortXPath) = s1prevBlockNode
                                _NumWords += GLTools.StrCountWords(s1blockText, True)
                                'clear block specific counters
                                s1blockText = ""
                                ' Closing writes the sub-tag ranges of the finished block into
                                ' _PageTexts_RemovedSubTags under that block's key.
                                th.CloseTextBlock(_PageTexts_RemovedSubTags)
                            End If

                            'begin new block
                            s1blockFirstIndex += 1
                            ' The running counter keeps keys unique even when the same parent
                            ' element starts a block twice. For example, a p interrupted by a
                            ' nested div gives /p/#text[0], then the div's block, then
                            ' /p/#text[2].
                            shortXPath = DIPageLinks.ShortenXPath(dLinks, _Culture, s1parentBlock.XPath)
                            shortXPath = String.Concat(shortXPath, "/#text[", s1blockFirstIndex.ToString, "]")
                            ' The handler takes the new block key, so later text node paths are
                            ' measured relative to the block element.
                            th.StartTextBlock(shortXPath)
                            s1prevBlockNode = s1parentBlock
                        End If

                        'add text to a block
                        Dim shortXPathText As String = DIPageLinks.ShortenXPath(dLinks, _Culture, n.XPath)
                        ' The start and end positions are offsets in the block text, with the end
                        ' inclusive. U_SubTagsHandler uses them to record which ranges belong to
                        ' inline tags.
                        th.OnSubBlock(shortXPathText, s1blockText.Length, s1blockText.Length + t.Length - 1)
                        s1blockText += t
                    Next

                    'once all have ended
                    If Not String.IsNullOrEmpty(s1blockText) AndAlso _
                       Not String.IsNullOrEmpty(shortXPath) Then
                        ' The last block is saved after the loop, because no later node closes it.
                        PageTexts(shortXPath) = s1blockText
                        tmpPTnodes(shortXPath) = s1prevBlockNode
                        _NumWords += GLTools.StrCountWords(s1blockText)
                        'clear block specific counters
                        th.CloseTextBlock(_PageTexts_RemovedSubTags)
                    End If
                End If
                'reset TextNodes
                _P.ParseCache.Results("PageTexts") = PageTexts
                _P.ParseCache.Results("_PageTexts_RemovedSubTags") = _PageTexts_RemovedSubTags
                _P.ParseCache.Results("_NumWords") = _NumWords
            End If
        End Sub

        ''' <summary>
        ''' Closest ancestor that is not an inline formatting tag and so starts a new text block
        ''' </summary>
        ''' <param name="node"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function _ParentNodeThatStartsTextBlock(ByVal node As HtmlNode) As HtmlNode
            ' Walks up from the node, skipping b, i, u, a and span, and returns the first other
            ' ancestor. It returns Nothing when every ancestor up to the root is one of those
            ' inline tags.
            If node Is Nothing Then Return Nothing
            While node.ParentNode IsNot Nothing
                node = node.ParentNode
                Select Case node.Name
                    Case "b", "i", "u", "a", "span"
                    Case Else
                        Return node
                End Select
            End While
            Return Nothing
        End Function

        ''' <summary>
        ''' Collects title and alt attribute text, and the alt and src pairs of images; each map is
        ''' cached separately.
        ''' </summary>
        Private Sub ParseAttrTitleAlt(ByVal srcHTML As String, _
                              ByVal dParsed As DIPageSrcParsed, _
                              ByVal dLinks As DIPageLinks)
            AttrTitle.Clear() : AttrAlt.Clear()

            Dim srcParsed As HtmlDocument = Nothing
            If _P.ParseCache.Available("AttrTitle") Then
                _AttrTitle = _P.ParseCache.Results("AttrTitle")
            Else
                srcParsed = dParsed(_Culture)
                ' One query returns every element with an alt or a title attribute. The XPath is
                ' shortened through DIPageLinks before it is used as a key.
                Dim objNodes As HtmlNodeCollection = _
                    srcParsed.DocumentNode.SelectNodes("//*[@alt] | //*[@title]")
                If objNodes IsNot Nothing Then
                    Try
                        For Each n As HtmlNode In objNodes
                            Dim sTitle As String = Nothing,
                                sAlt As String = Nothing

                            Dim nt As HtmlAttribute = n.Attributes("title")
                            If nt IsNot Nothing Then sTitle = nt.Value
                            Dim na As HtmlAttribute = n.Attributes("alt")
                            If na IsNot Nothing Then sAlt = na.Value

                            'Replace id in xpath if applicable
                            Dim shortXPath As String = DIPageLinks.ShortenXPath(dLinks, _Culture, n.XPath)

                            If Not String.IsNullOrEmpty(sTitle) Then _
                                AttrTitle(shortXPath & "/@title") = sTitle
                            ' Alt values are stored in the same map as titles and are told apart
                            ' by the /@alt suffix.
                            If Not String.IsNullOrEmpty(sAlt) Then _
                                AttrTitle(shortXPath & "/@alt") = sAlt
                        Next
                    Catch ex As Exception
                        ' On an exception in the loop, the error is reported and the method
                        ' returns. The title map is then not cached, and the image map is neither
                        ' filled nor cached on this run.
                        Console.BugCapture(ex)
                        Return
                    End Try
                End If
                _P.ParseCache.Results("AttrTitle") = _AttrTitle
            End If

            If _P.ParseCache.Available("AttrAlt_Src_Img") Then
                _AttrAlt_Src_Img = _P.ParseCache.Results("AttrAlt_Src_Img")
            Else
                AttrAlt_Src_Img.Clear()
                srcParsed = dParsed(_Culture)
                Dim objNodes As HtmlNodeCollection = _
                    srcParsed.DocumentNode.SelectNodes("//img[@src]")
                If objNodes IsNot Nothing Then

                    For Each n As HtmlNode In objNodes
                        Dim sAlt As String = Nothing
                        Dim sSrc As String = Nothing

                        ' Alt stays Nothing when the attribute is missing, so the image checks can
                        ' tell a missing alt from an empty one. The src is URL-decoded, so %20
                        ' appears as a space in the file name checks.
                        If n.Attributes.Contains("alt") Then sAlt = n.Attributes("alt").Value
                        If n.Attributes.Contains("src") Then sSrc = HttpUtility.UrlDecode(n.Attributes("src").Value)

                        Dim shortXPath As String = DIPageLinks.ShortenXPath(dLinks, _Culture, n.XPath)

                        _AttrAlt_Src_Img(shortXPath) = New String() {sAlt, sSrc}
                    Next
                End If
                _P.ParseCache.Results("AttrAlt_Src_Img") = _AttrAlt_Src_Img
            End If
        End Sub

        ''' <summary>
        ''' Computes the ratio of page text length to the remaining body markup length, cached under
        ''' TextToCode. It adds a TEXT_RELTEXTCODE item unless the ratio falls in the tolerable
        ''' band.
        ''' </summary>
        Public Sub AnalyseTextToCodeRelation(ByVal dHTML As DIPageSrcHTML, _
                                             ByVal dParsed As DIPageSrcParsed)
            _P.ParseCache.SetCulture(_Culture)
            Dim relTextCode As Double = 0
            If _P.ParseCache.Available("TextToCode") Then
                relTextCode = _P.ParseCache.Results("TextToCode")
            Else
                Dim bodies As HtmlNodeCollection = dParsed(_Culture).DocumentNode.SelectNodes("//body")
                If bodies Is Nothing Then Exit Sub
                If bodies.Count < 1 Then Exit Sub
                Dim bodyHTML As String = bodies(0).InnerHtml
                ' The text length is PageText with no separator, and the rest of the body's inner
                ' HTML counts as markup. For example, a 10000-character body with 2000 text
                ' characters gives 2000 / 8000 = 0.25.
                Dim textLen As Integer = PageText("").Length
                Dim nonTextLen As Integer = bodyHTML.Length - textLen
                ' A markup length of zero or less is logged and no item is added, which also keeps
                ' the division below from dividing by zero.
                If nonTextLen <= 0 Then
                    Console.ErrorCapture("Error in extracting HTML text: nonTextLength=" & nonTextLen.ToString)
                    Exit Sub
                End If
                relTextCode = textLen / nonTextLen
                _P.ParseCache.Results("TextToCode") = relTextCode
            End If

            Dim descr As String = ""
            Dim score As Integer = _ScoreAndDescription_TextToCode(relTextCode, NumWords, descr)
            Dim fScoreWhenZero As Integer = -1
            ' With a zero ratio, 100 is passed as the last AddTResultItem argument; otherwise -1
            ' is passed.
            If relTextCode = 0 Then fScoreWhenZero = 100

            If descr IsNot Nothing Then
                Dim ti As TResult = _P.GetTResult(TRSerials.TextContent, _Culture)
                _P.AddTResultItem(ti, "TEXT_RELTEXTCODE", descr, , score, fScoreWhenZero)
            End If
        End Sub

        ''' <summary>
        ''' Picks the score and the description. A zero ratio gives score 1. Fewer than 200 words
        ''' scores by word count. Otherwise the ratio curve applies, and the description band
        ''' depends on the ratio. Leaving descr as Nothing means no item is added.
        ''' </summary>
        Private Function _ScoreAndDescription_TextToCode(ByVal relTextCode As Double, _
                                                         ByVal numWords As Integer, _
                                                         ByRef descr As String) As Integer
            Dim score As Integer = 1

            If relTextCode = 0 Then
                descr = My.Res.Analysis._0060 'NO_TEXT_IN_HTML
                score = 1
            Else
                ' The word-count curve pairs are (0,1), (50,20) and (200,100), passed to
                ' GLTools.F_Interpolation.
                If numWords < C_TextFewWords Then
                    '   Few words: score by number of words
                    score = Math.Round(GLTools.F_Interpolation( _
                                        numWords, New Double() { _
                                        0, 1, C_TextVeryFewWords, 20, C_TextFewWords, 100}, False, True))

                    descr = String.Format(My.Res.Analysis._0061, numWords)
                Else
                    '   Otherwise base score on the Text to HTML relation to "good" values
                    score = Math.Round(GLTools.F_Interpolation( _
                            relTextCode, New Double() { _
                            0, 1, C_TextToHTML_Good1, 100, _
                            C_TextToHTML_Good2, 100, 1, 1}, False, True))

                    ' The ratio curve pairs are (0,1), (0.2,100), (0.8,100) and (1,1). The
                    ' percentage shown is the ratio times 100, rounded, so 0.25 shows 25 and falls
                    ' in the band above C_TextToHTML_Good1.
                    Dim sthow As String = Math.Round(relTextCode * 100).ToString

                    If relTextCode > C_TextToHTML_Good2 Then
                        descr = String.Format(My.Res.Analysis._0063, sthow)
                    ElseIf relTextCode > C_TextToHTML_Good1 Then
                        descr = String.Format(My.Res.Analysis._0064, sthow)
                    ElseIf relTextCode > C_TextToHTML_Tolerable_ShowNoResult Then
                        '   Tolerable relation, do not bother
                        descr = Nothing
                    Else
                        descr = String.Format(My.Res.Analysis._0062, sthow)
                    End If
                End If
            End If

            Return score
        End Function


        ''' <summary>
        ''' Maps a position to 0 for top, 1 for middle or 2 for bottom; a non-positive total gives
        ''' 0. With a total of 1000, position 300 is top, 350 and 650 are middle, and 651 is bottom.
        ''' </summary>
        Private Shared Function _RelPosInd(ByVal pos As Integer, _
                                           ByVal totalLength As Integer) As Integer
            'TOP, MIDDLE OR BOTTOM
            If totalLength <= 0 Then Return 0
            Dim relPos As Double = pos / totalLength
            Dim ipos As Integer = 0
            If relPos > C_BodyPos_MidEnd Then
                ipos = 2
            ElseIf relPos >= C_BodyPos_MidStart Then
                ipos = 1
            End If
            Return ipos
        End Function
        ''' <summary>
        ''' Counts keywords and key phrases over the text blocks, split by position (top, middle,
        ''' bottom) and by context (plain text, links, headings). It then adds the text keyword item
        ''' with highlighted blocks, a link keyword item, an optional spam item, and a distribution
        ''' item with one or two charts. Nothing is added when no keywords are defined.
        ''' </summary>
        Public Sub AnalyseTextContentKeywords(ByVal dHTML As DIPageSrcHTML, _
                                              ByVal dParsed As DIPageSrcParsed, _
                                              ByVal dLinks As DIPageLinks, _
                                              ByVal dKW As DIPageKeywords)
            '   Count keywords and key phrases - In text
            Dim kwKI As DIPageKeywords.CultureInfo = dKW(_Culture)
            If kwKI(True).Count < 1 Then Exit Sub

            '   Totalled keyword and keyphrase positions in all text
            Dim cntAllKw As Integer = 0, cntAllKPhrases As Integer = 0

            '   By position (top-middle-end) - for keywords/key phrases
            Dim cntKWbyPos_noLinksHdrs(2), cntKWbyPos_InLinks(2), cntKWbyPos_InHdrs(2) _
                                                    As Integer
            Dim cntKPhrasebyPos_noLinksHdrs(2), cntKPhrasebyPos_InLinks(2), cntKPhrasebyPos_InHdrs(2) _
                                                    As Integer

            'KW, KP - in links and headers
            Dim cntKwLinks, cntAllKPhrasesInLinks, cntKwHdrs, cntAllKPhrasesHdrs As Integer

            ' divs collects one HTML fragment for each block that contains keywords.
            Dim divs As String = ""
            ' Positions are measured against the total length of all blocks joined without
            ' separators.
            Dim maxTextBlockLen As Integer = PageText("").Length
            Dim totalTextPreviousBlocks As Integer = 0
            For Each kvp As KeyValuePair(Of String, String) In PageTexts
                ' The block key without its last segment is the XPath of the block element; for
                ' example, /html/body/div/h2/#text[3] gives /html/body/div/h2.
                Dim xPath As String = DB.DBTools.AllExceptLastInSplit(kvp.Key, "/")

                Dim cText As String = RegExpDict.RX(RegExpDict.EnuRegExp.AllWhiteSpacesAndLineBreaksAndNBSP).Replace(kvp.Value, " ")
                If S0(cText) Then Continue For
                ' The whole block is placed by its starting offset. Words in plain text blocks are
                ' later placed one by one.
                Dim blockStartPosInd As Integer = _RelPosInd(totalTextPreviousBlocks, maxTextBlockLen)
                Dim isLinkContext As Boolean = False
                Dim isHdrContext As Boolean = False
                Dim hCnt As Integer
                ' A block is treated as link text when a word a occurs in its path. isHdrInd is a
                ' position in the path returned for h with the LetterSeq expression, and when the
                ' character after it is a digit from 1 to 6 the block is treated as heading text
                ' of that level.
                Dim isLinkInd As Integer = RegExpDict.RXContains(xPath, "a", RegExpDict.EnuRegExp.Words)
                Dim isHdrInd As Integer = RegExpDict.RXContains(xPath, "h", RegExpDict.EnuRegExp.LetterSeq)
                hCnt = 0
                If isHdrInd >= 0 AndAlso isHdrInd + 1 < xPath.Length Then
                    Dim chNextAfterH As Char = xPath(isHdrInd + 1)
                    If chNextAfterH >= "1" AndAlso chNextAfterH <= "6" Then _
                        hCnt = Integer.Parse(chNextAfterH)
                End If

                ' The totals include link and heading blocks. Their hits are also added to the
                ' link and heading counters, so those counters are subsets of the totals.
                Dim kwResInfo As DIPageKeywords.CultureInfo.KeywordScanResults = kwKI.ScanForKeyWordsAndPhrases(cText)

                'increment common counters (not affected by link texts)
                cntAllKw += kwResInfo.CountKW
                cntAllKPhrases += kwResInfo.CountAllKPhraseMatches

                Dim divClass As String = "glTextBlock"
                ' A block can be both link text and heading text; the heading class then wins for
                ' its HTML wrapper.
                If isLinkInd >= 0 Then
                    'inside links
                    isLinkContext = True
                    cntKwLinks += kwResInfo.CountKW
                    cntAllKPhrasesInLinks += kwResInfo.CountAllKPhraseMatches
                    'increment position-aware counters
                    cntKWbyPos_InLinks(blockStartPosInd) += kwResInfo.CountKW
                    cntKPhrasebyPos_InLinks(blockStartPosInd) += kwResInfo.CountAllKPhraseMatches
                    divClass = "glTextBlock_A"
                End If

                If hCnt > 0 Then
                    'inside headers
                    isHdrContext = True
                    cntKwHdrs += kwResInfo.CountKW
                    cntAllKPhrasesHdrs += kwResInfo.CountAllKPhraseMatches
                    'increment position-aware counters
                    cntKWbyPos_InHdrs(blockStartPosInd) += kwResInfo.CountKW
                    cntKPhrasebyPos_InHdrs(blockStartPosInd) += kwResInfo.CountAllKPhraseMatches
                    divClass = "glTextBlock_H"
                End If

                Dim subTagsInfo As List(Of Point) = Nothing
                Dim subTgsInfo As String = Nothing
                ' Inline link ranges are needed only when the block has keyword hits. They come
                ' from the sub-tag string saved for this block in ParseTextNodes.
                If kwResInfo.CountKW > 0 AndAlso _
                   _PageTexts_RemovedSubTags IsNot Nothing AndAlso _
                   _PageTexts_RemovedSubTags.TryGetValue(kvp.Key, subTgsInfo) AndAlso _
                   S1(subTgsInfo) Then
                    subTagsInfo = _
                         U_SubTagsHandler.GetAllSubtagPositions("a", subTgsInfo)
                End If

                ' Plain blocks place every keyword by its offset within the whole text. A keyword
                ' whose position lies inside an inline link range is also counted as a link
                ' keyword, without being removed from the plain count.
                If Not isLinkContext AndAlso Not isHdrContext Then
                    'Count by position in plain text, links inside the text counted apart
                    For Each wordPos As Integer In kwResInfo.foundWordsPos
                        Dim posInd As Integer = _RelPosInd(totalTextPreviousBlocks + wordPos, maxTextBlockLen)
                        cntKWbyPos_noLinksHdrs(posInd) += +1
                        If subTagsInfo IsNot Nothing Then
                            For Each link As Point In subTagsInfo
                                If wordPos >= link.X AndAlso wordPos < link.Y Then
                                    cntKwLinks += 1
                                    cntKWbyPos_InLinks(posInd) += +1
                                End If
                            Next 'link
                        End If
                    Next 'word pos
                    For Each phrasePos As Point In kwResInfo.foundPhrasesPos
                        Dim posIndS As Integer = _RelPosInd(totalTextPreviousBlocks + phrasePos.X, maxTextBlockLen)
                        cntKPhrasebyPos_noLinksHdrs(posIndS) += +1
                        If subTagsInfo IsNot Nothing Then
                            For Each link As Point In subTagsInfo
                                ' A phrase counts as inside a link only when it both starts and
                                ' ends within the range.
                                If phrasePos.X >= link.X And phrasePos.Y <= link.Y Then
                                    cntAllKPhrasesInLinks += 1
                                    cntKPhrasebyPos_InLinks(posIndS) += +1
                                End If
                            Next 'link
                        End If
                    Next 'phrase pos
                End If

                If kwResInfo.CountKW > 0 Then
                    Dim tInfo As String = ""
                    Dim sHighlighted As String = ""
                    ' Each block with keywords becomes a caption showing its XPath with the [1]
                    ' indexes removed. The caption is followed by the highlighted text, wrapped in
                    ' a div whose class marks plain, link or heading text.
                    Dim divHeader As String = String.Format("<div class='glTextBlockCaption'>{0}</div>", xPath.Replace("[1]", ""))
                    Dim divOpen As String = String.Format("<div class='{0}'>", divClass)
                    Dim divClose As String = "</div><br/>"

                    If kwResInfo.CountKW > 0 Then
                        sHighlighted = DIPageKeywords.HighlightKeywords(cText, kwResInfo, subTagsInfo, "glTextHighlightA", 560, 10, 10, 8, "<b>", "</b>")
                    Else
                        sHighlighted = My.Res.Analysis._0096
                    End If
                    tInfo = divHeader & divOpen & sHighlighted & divClose
                    divs += tInfo
                End If

                'increment total position used
                totalTextPreviousBlocks += cText.Length
            Next 'page text

            'Result type
            Dim ti As TResult = _P.GetTResult(TRSerials.TextContent, _Culture)
            Dim lowSeverity As Integer = 100
            Dim hiSeverity As Integer = 100
            Dim sTextKW As String = String.Format(My.Res.Analysis._0107, cntAllKw, cntAllKPhrases)

            ' Severity: no keywords gives 1 and CW_TextNoKeywords. Keywords with phrases give 100
            ' and CW_TextKeyphrases. Keywords alone give 100 and 100.
            If cntAllKw < 1 Then
                lowSeverity = 1
                hiSeverity = CW_TextNoKeywords
            ElseIf cntAllKPhrases > 0 Then
                hiSeverity = CW_TextKeyphrases
            End If

            divs = String.Format("{0}<br>{1}", sTextKW, divs)

            '   Put stats
            Dim tiCB07KW As TResultItem = _P.AddTResultItem(ti, "TEXT_KW", divs, , lowSeverity, hiSeverity)

            ' The link keyword count includes both link blocks and link ranges inside plain
            ' blocks.
            If cntKwLinks > 0 Then
                _P.AddTRI_Good(TRSerials.Links, _Culture, "LINKS_KW", _
                               String.Format(My.Res.Analysis._0109, _
                                             cntKwLinks, cntAllKPhrasesInLinks), CW_TextKW_in_A)
            Else
                _P.AddTRI_Bad(TRSerials.Links, _Culture, "LINKS_KW", _
                               String.Format(My.Res.Analysis._0109, 0, 0), CW_TextKW_in_A)
            End If

            '   Too high share of keywords among all words is spam
            If NumWords >= CW_TextNoKeywords AndAlso _
               cntAllKw / NumWords > C_TEXT_RelKWtoALL_SPAM Then
                ' Checked only when there are at least 200 words. For example, 120 keyword hits in
                ' 300 words gives 0.4, which is above 0.35, and is reported as 40 percent.
                _P.AddTRI_Bad(ti, "TEXT_KW_SPAM", _
                              String.Format(My.Res.Analysis._0119, cntAllKw, NumWords, _
                                            Math.Round(cntAllKw * 100 / NumWords)), CW_TextKW_SPAM)
            End If

            '   Keywords distribution
            If cntAllKw > 0 Then
                'measure kw outside links and headers by position
                Dim severKwDistrib As Integer = 100
                ' The distribution severity uses plain-text counts only. More top hits than middle
                ' hits and bottom hits each gives 100; otherwise top plus middle above bottom
                ' gives 80; otherwise 50. For example, counts of 2, 3 and 4 give 80.
                If cntKWbyPos_noLinksHdrs(0) > cntKWbyPos_noLinksHdrs(1) And cntKWbyPos_noLinksHdrs(0) > cntKWbyPos_noLinksHdrs(2) Then
                    severKwDistrib = 100
                ElseIf cntKWbyPos_noLinksHdrs(0) + cntKWbyPos_noLinksHdrs(1) > cntKWbyPos_noLinksHdrs(2) Then
                    severKwDistrib = 80
                Else
                    severKwDistrib = 50
                End If

                'one extra feature - link density
                SetKWDensity(My.Res.Analysis._0141, cntKwLinks, cntAllKPhrasesInLinks)
                ' The plain-text density is the total minus link hits and heading hits, computed
                ' separately for keywords and for phrases.
                SetKWDensity(My.Res.Analysis._0150, cntAllKw - cntKwLinks - cntKwHdrs, _
                             cntAllKPhrases - cntAllKPhrasesInLinks - cntAllKPhrasesHdrs)

                '   Descr = (1) Keywords distribution by position - chart
                '   Descr = (2) Keywords distribution by type - chart
                Dim sDistrib_Tokens(2) As String
                Dim lcDist_Tokens(2) As Integer
                Dim aColors As String() = {"#60B000", "#FFD000", "#DD2000"}
                Dim txtDistrib_Tokens As String() = My.Res.Analysis._0145.Split("|"c)
                ' Weighted total for the position chart: all hits plus 1.5 per phrase, plus link
                ' hits again times C_KW_A_Coeff, plus heading hits again times C_KW_H_Coeff. For
                ' example, 10 keywords and 2 phrases, with 3 link keywords, 2 heading keywords and
                ' 1 heading phrase, give 10 + 3 + 3 + 3.5 * 2 = 23.
                Dim totalKwDistrib As Integer = cntAllKw + C_KPCoeff * cntAllKPhrases + _
                                      (cntKwLinks + C_KPCoeff * cntAllKPhrasesInLinks) * C_KW_A_Coeff + _
                                      (cntKwHdrs + C_KPCoeff * cntAllKPhrasesHdrs) * C_KW_H_Coeff
                Dim totalDiv As Integer
                Dim condKW, condKP, condKWA, condKPA, condKWH, condKPH As Integer
                Dim scr As Integer
                ' Each position's slice is its weighted share of that total, in percent. Plain
                ' text is placed by word offsets, while link and heading blocks are placed by
                ' where the block starts.
                For i = 0 To 2
                    condKW = cntKWbyPos_noLinksHdrs(i)
                    condKP = cntKPhrasebyPos_noLinksHdrs(i)
                    condKWA = cntKWbyPos_InLinks(i)
                    condKPA = cntKPhrasebyPos_InLinks(i)
                    condKWH = cntKWbyPos_InHdrs(i)
                    condKPH = cntKPhrasebyPos_InHdrs(i)
                    totalDiv = _
                     CInt(condKW + C_KPCoeff * condKP + _
                          (condKWA + C_KPCoeff * condKPA) * C_KW_A_Coeff + _
                          (condKWH + C_KPCoeff * condKPH) * C_KW_H_Coeff)
                    '   Score by percentage
                    scr = Math.Round(100 * totalDiv / totalKwDistrib)
                    lcDist_Tokens(i) = scr
                    sDistrib_Tokens(i) = String.Format(My.Res.Analysis._0144, _
                                                        txtDistrib_Tokens(i).Trim, _
                                                        condKW, condKP, condKWA, condKPA, condKWH, condKPH)
                Next

                '   Build chart in HTML format for positions
                Dim sSliceLabel As String = My.Res.Analysis._0073 & ":<br>" & _
                                           cntAllKw & " / " & cntAllKPhrases
                Dim sClassedDivGraph As String
                sClassedDivGraph = String.Format(HTMLVisuals.RCWrapTag, _
                        HTMLVisuals.RoundChart(lcDist_Tokens, sDistrib_Tokens, aColors, , My.Res.Analysis._0146, sSliceLabel))

                ' The second chart shows the densities recorded by the earlier steps and by this
                ' one. Each label from the fixed list that has a recorded entry gets a slice.
                If _KWDensityByType IsNot Nothing Then
                    'Add Density by type to info
                    Dim sDistrib_Types As New List(Of String)
                    Dim lcDist_Types As New List(Of Integer)

                    Dim aColorsT As String() = "#D0D0D0 #DD2000 #FFD000 #60B000 #00A0FF #B02080 #404040".Split(" "c)
                    Dim bndDistrib_Types As String() = _
                        {My.Res.Analysis._0126, _
                         My.Res.Analysis._0067, _
                         My.Res.Analysis._0071, _
                         My.Res.Analysis._0141, _
                         My.Res.Analysis._0148, _
                         My.Res.Analysis._0149, _
                         My.Res.Analysis._0150}
                    Dim totalKW As Integer = 0, totalKPhrases As Integer = 0
                    Dim totalContent As Double = 0
                    Dim clrSlice As Integer
                    ' Two passes over the labels. Pass 0 sums the keyword, phrase and weighted
                    ' totals; pass 1 adds each slice with its percentage of the weighted total. If
                    ' the total is zero, the loop ends after pass 0 and the chart has no slices.
                    ' For example, title (2,0) and text (8,2) give figures 2 and 11, a total of
                    ' 13, and slices of 15 and 85 percent.
                    For kw As Integer = 0 To 1
                        For Each s As String In bndDistrib_Types
                            If Not _KWDensityByType.ContainsKey(s) Then Continue For
                            Dim v As Point
                            If Not _KWDensityByType.TryGetValue(s, v) Then Continue For
                            'Sum all, keyphrases weighted by C_KPCoeff
                            Dim figure As Double = v.X + C_KPCoeff * v.Y
                            If kw = 0 Then
                                totalKW += v.X
                                totalKPhrases += v.Y
                                totalContent += figure
                            Else
                                lcDist_Types.Add(figure)
                                clrSlice = Math.Round(figure * 100 / totalContent)
                                Dim sSliceLbl_Types As String = _
                                                    String.Format(My.Res.Analysis._0151, _
                                                       s, v.X, v.Y, clrSlice)
                                sDistrib_Types.Add(sSliceLbl_Types)
                            End If 'first run, second run
                        Next
                        If totalContent = 0 Then Exit For
                    Next

                    sSliceLabel = My.Res.Analysis._0073 & ":<br>" & _
                                               totalKW & " / " & totalKPhrases
                    sClassedDivGraph &= _
                        String.Format(HTMLVisuals.RCWrapTag, _
                            HTMLVisuals.RoundChart(lcDist_Types, sDistrib_Types, aColorsT, , My.Res.Analysis._0147, sSliceLabel))
                End If

                Dim sClassedDivGraphWithText As String = String.Format(My.Res.Analysis._0143, sClassedDivGraph)
                Dim tiKwdistrib As TResultItem = _
                                _P.AddTResultItem(ti, "TEXT_KW_DISTRIB", sClassedDivGraphWithText, "", _
                                                      severKwDistrib, CW_TextKW_Distribution)
                tiKwdistrib.SetRunTool(My.Res.Analysis._0205, "Config", _
                                       New String() {"Name", "keywords", "Location", "SEO"})
            End If
        End Sub

        ''' <summary>
        ''' Tracks which character ranges of the block being built come from inline sub-elements.
        ''' When the block closes, it writes them as a string such as a:3-23,b:3-13, keyed by the
        ''' block XPath.
        ''' </summary>
        Private Class U_SubTagsHandler
            Private _CurrTags As New List(Of SubTag)
            Private _CurrXPath As String = ""
            Private _CurrParentXPath As String = ""

            ''' <summary>
            ''' E.G. TagInfo format "a:3-23,b:3-13,b:15-28,..." where a, b etc are tags names according xpath syntax
            ''' </summary>
            ''' <param name="tagName"></param>
            ''' <param name="subTagInfo"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Friend Shared Function GetAllSubtagPositions(ByVal tagName As String, ByVal subTagInfo As String) As List(Of Point)
                ' A leading comma is added so that every entry, including the first, can be found
                ' with the same ,name: separator. For a:3-23,b:3-13,a:30-40 and tag a, the split
                ' yields the pieces 3-23 and 30-40, returned as points (3,23) and (30,40). Nothing
                ' is returned when the tag never occurs.
                If S0m(tagName, subTagInfo, "1", "1") Then Return Nothing
                subTagInfo = "," + subTagInfo
                Dim startTag As String = "," & tagName & ":"

                If Not subTagInfo.Contains(startTag) Then Return Nothing

                Dim positions As New List(Of Point)
                Dim aTexts() As String = subTagInfo.Split(New String() {startTag}, StringSplitOptions.None)

                Dim sItem As String
                For i = 1 To aTexts.Length - 1
                    sItem = DB.DBTools.FirstInSplit(aTexts(i), ",")
                    Dim ind As Integer = sItem.IndexOf("-")
                    Dim p1 As Integer = CInt(sItem.Substring(0, ind))
                    Dim p2 As Integer = CInt(sItem.Substring(ind + 1))
                    positions.Add(New Point(p1, p2))
                Next
                Return positions
            End Function
            ''' <summary>
            ''' Cuts the path at the last /#text, so /html/body/p[1]/#text[2] becomes
            ''' /html/body/p[1]. A path without /#text is returned unchanged.
            ''' </summary>
            Private Function _RemoveTextSuffixFromPath(ByVal path As String) As String
                Dim ind As Integer = path.LastIndexOf("/#text")
                If ind < 0 Then Return path
                Return path.Substring(0, ind)
            End Function
            ''' <summary>
            ''' The parent XPath is the block key without its /#text suffix; text node paths are
            ''' made relative to it.
            ''' </summary>
            Friend Sub StartTextBlock(ByVal xPath As String)
                _CurrXPath = xPath
                _CurrParentXPath = _RemoveTextSuffixFromPath(xPath)
            End Sub
            ''' <summary>
            ''' Writes name:start-end for every recorded tag that has a positive-length range and a
            ''' non-empty path, using the last path segment as the name. It then resets the handler
            ''' for the next block.
            ''' </summary>
            Friend Sub CloseTextBlock(ByVal dictTagInfo As Dictionary(Of String, String))
                'find all tag names and positions from TAGS-LIST to add to the info
                Dim subTgsInfo As String = ""
                For Each th As SubTag In _CurrTags
                    If th.Pos2 <= th.Pos1 Then Continue For
                    If S0(th.SubXPath) Then Continue For
                    Dim tagName As String = DB.DBTools.LastInSplit(th.SubXPath, "/")
                    Dim newITem As String = String.Format("{0}:{1}-{2}", tagName, th.Pos1, th.Pos2)
                    subTgsInfo = DB.DBTools.AddWithSeparator(subTgsInfo, newITem, ",")
                Next
                If Not S0m(subTgsInfo, _CurrXPath, "1", "1") Then _
                                dictTagInfo.Item(_CurrXPath) = subTgsInfo
                _CurrTags.Clear()
                _CurrParentXPath = ""
                _CurrXPath = ""
            End Sub
            ''' <summary>
            ''' Called for each text node added to the block, with its start offset and inclusive
            ''' end offset. A text node directly inside the parent element closes all open tags at
            ''' p1 - 1.
            ''' </summary>
            Friend Sub OnSubBlock(ByVal fullXPath As String, ByVal p1 As Integer, ByVal p2 As Integer)
                'Examples:
                '     fullXPath = /html/body/p[1]/a[1]/#text[1]
                fullXPath = _RemoveTextSuffixFromPath(fullXPath)
                '    _CurrParentXPath = /html/body/p[1] 
                '    SubXPath = /a[1]
                Dim currParentNodeSubPath As String = _CurrParentXPath
                If fullXPath.Length <= currParentNodeSubPath.Length Then
                    For Each th As SubTag In _CurrTags
                        If th.Closed Then Continue For
                        th.Close(p1 - 1)
                    Next
                    Return
                End If

                ' The part of the path below the parent, with bracket parts removed by the
                ' Brackets expression, names the chain of inline tags. Open tags on that chain are
                ' extended to p2, and the others are closed just before p1.
                Dim subXPathInc As String = fullXPath.Substring(currParentNodeSubPath.Length)
                subXPathInc = RegExpDict.RXRemoveFrom(subXPathInc, RegExpDict.EnuRegExp.Brackets)

                'Put info
                '   Extend the open tags containing this text, close the others:
                Dim longestCommonAncestor As String = "" 'add the longest common
                For Each th As SubTag In _CurrTags
                    If th.Closed Then Continue For
                    If subXPathInc.Contains(th.SubXPath) Then
                        th.Pos2 = p2
                        If longestCommonAncestor.Length < th.SubXPath.Length Then longestCommonAncestor = th.SubXPath
                    Else
                        th.Close(p1 - 1)
                    End If
                Next
                ' Tags below the longest ancestor that is still open are added as new open tags.
                ' For /a/b with nothing open, the loop adds /a and then /a/b, both spanning p1 to
                ' p2. With /a already open, only /a/b is added.
                If longestCommonAncestor.Length + 1 >= subXPathInc.Length Then Return
                'Append the tags below the longest common ancestor
                Dim ind As Integer = longestCommonAncestor.Length + 1
                While ind < subXPathInc.Length
                    ind = subXPathInc.IndexOf("/", ind + 1)
                    If ind < 0 Then ind = subXPathInc.Length
                    Dim th As New SubTag(subXPathInc.Substring(0, ind), p1, p2)
                    _CurrTags.Add(th)
                End While
            End Sub

            ''' <summary>
            ''' One inline tag range. Pos2 moves forward while later text nodes lie inside the tag,
            ''' and Close fixes it once text outside the tag arrives.
            ''' </summary>
            Private Class SubTag
                Friend SubXPath As String
                Friend Pos1 As Integer
                Friend Pos2 As Integer
                Friend Closed As Boolean
                Friend Sub New(ByVal xPath As String, ByVal p1 As Integer, ByVal p2 As Integer)
                    SubXPath = xPath : Pos1 = p1 : Pos2 = p2
                End Sub
                Friend Sub Close(ByVal endPos As Integer)
                    Closed = True : Pos2 = endPos
                End Sub
            End Class
        End Class

    End Class
#End Region 'FUNCTIONS

End Class
#End Region 'DIPageContentBalance

End Namespace
