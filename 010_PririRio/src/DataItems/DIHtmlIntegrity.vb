' Checks a parsed HTML page, culture by culture, for structural integrity problems and turns each
' finding into a child item of the single BrokenScripts result. FindParseErrors drives the flow.
' For each culture it either reuses a findings dictionary stored in ParseCache, or rebuilds it in
' stages: the nested CultureInfo's script check, then a count of HtmlAgilityPack parse errors,
' then a comparison of head and body closing tags between the original source and the parsed tree,
' and finally a test of code-block divs. Every finding lands in the shared _TResults dictionary
' through AddResult, keyed so that a repeated key replaces the earlier entry. The closing-tag
' comparisons rely on _FindLastClosingTags, which reduces a fragment to its trailing run of
' closing tags.
Imports System.Text.RegularExpressions
Imports zenleTro.PririRio,
         HtmlAgilityPack
Namespace DataItems
    <System.Serializable()> _
    Friend Class DIHtmlIntegrity
        Inherits DataItemBase

        ''' <summary>
        ''' Returned by UniqueID as the identifier of this data item.
        ''' </summary>
        Public Const cID As String = "HTMLIntegrity"

        'Info o parsiranju
        Private _ParseCache As DIPageSrcParsed.ParseCacheBase

        '=========================================
        'Info o kulturama / Res
        Private _Info As Dictionary(Of String, CultureInfo)

        '=========================================
        'Rezultati prilikom analize / Cache, isncauje se samo ako je ParseCache Nothing i ako je stranica menjana
        <NonSerialized()>
        Private _TResults As Dictionary(Of String, String()) 'Key=TResultID, Val=TResultDescr

        ''' <summary>
        ''' Holds the serial of the one TResult this item registers and fills; RegisterTResults,
        ''' FindParseErrors and both CultureInfo checks all look it up by this constant.
        ''' </summary>
        Public Class TRSerials
            Public Const BrokenScripts As String = "CI_BROKENSCRIPT"
        End Class

        ''' <summary>
        ''' Registers the display, weight and child-item parameters for the BrokenScripts result
        ''' with ParamsTResult, so that GetTResult can return it later; the argument values are read
        ''' only by ParamsTResult.
        ''' </summary>
        Protected Overrides Sub RegisterTResults()
            ' The local name shadows the class constant cID, so inside this method it means the
            ' result serial, not the item ID.
            Dim cID As String = TRSerials.BrokenScripts
            ParamsTResult.RegisterTitle_Type_Token_Addr(cID, _
                                        My.Res.Analysis._0050, My.Res.Analysis._0037, EnuIconType.Error, "<3>", "1-301-302", False)
            ParamsTResult.RegisterWeight(cID, 400, 0, 1, -1)
            ParamsTResult.RegisterChildItemsParams(cID, My.Res.Analysis._0030, Nothing, False, My.Res.Analysis._0052, "HtmlIntegrity", -1)

        End Sub

        ''' <summary>
        ''' Created on first access so callers never receive Nothing; FindParseErrors calls SetSrc
        ''' and UpdateIfNeeded once, then SetCulture before each culture's Available lookup, so each
        ''' lookup applies to the culture just selected.
        ''' </summary>
        Friend ReadOnly Property ParseCache As DIPageSrcParsed.ParseCacheBase
            Get
                If _ParseCache Is Nothing Then _ParseCache = New DIPageSrcParsed.ParseCacheBase()
                Return _ParseCache
            End Get
        End Property

#Region "Methods"

        ''' <summary>
        ''' Returns the CultureInfo for a culture, creating and storing it on first request so later
        ''' Info(culture) reads find it; an empty or Nothing culture yields Nothing and stores
        ''' nothing.
        ''' </summary>
        Protected Function InsureInfo(culture As String) As CultureInfo
            If String.IsNullOrEmpty(culture) Then Return Nothing

            If Not InfoCultures.ContainsKey(culture) Then
                InfoCultures(culture) = New CultureInfo(Me, culture)
            End If
            Return InfoCultures(culture)
        End Function

        ''' <summary>
        ''' Records one finding in _TResults as a two-element array {description, element IDs},
        ''' creating the dictionary on the first call. A second call with the same id overwrites the
        ''' first, so findings that should both be reported need different ids; elemIDs stays
        ''' Nothing for findings not tied to a page element.
        ''' </summary>
        Friend Sub AddResult(id As String, descr As String, Optional elemIDs As String = Nothing)
            If _TResults Is Nothing Then _TResults = New Dictionary(Of String, String())

            _TResults(id) = {descr, elemIDs}
        End Sub

#End Region 'Methods

        ''' <summary>
        ''' Backing dictionary for all per-culture CultureInfo objects, created lazily on read; the
        ''' setter can replace it wholesale, even with Nothing, which the next read turns back into
        ''' an empty dictionary.
        ''' </summary>
        Friend Property InfoCultures As Dictionary(Of String, CultureInfo)
            Get
                If _Info Is Nothing Then _Info = New Dictionary(Of String, CultureInfo)
                Return _Info
            End Get
            Set(value As Dictionary(Of String, CultureInfo))
                _Info = value
            End Set
        End Property

        ''' <summary>
        ''' Lookup falls back to the "DEFAULT" entry when the requested culture is absent; with only
        ''' "DEFAULT" and "en" stored, Info("de") returns the "DEFAULT" entry, and with neither
        ''' present it returns Nothing.
        ''' </summary>
        Friend Property Info(Optional culture As String = "DEFAULT") As CultureInfo
            Get
                Dim res As CultureInfo = Nothing
                If Not InfoCultures.TryGetValue(culture, res) Then
                    ' When the requested culture is itself "DEFAULT" and missing, a second lookup
                    ' would be pointless, so it returns Nothing at once.
                    If culture = "DEFAULT" OrElse Not InfoCultures.TryGetValue("DEFAULT", res) Then
                        Return Nothing
                    End If
                End If
                Return res
            End Get
            Set(value As CultureInfo)
                ' Setting with an empty culture name is ignored instead of adding an entry under
                ' an empty key.
                If Not String.IsNullOrEmpty(culture) Then
                    InfoCultures(culture) = value
                End If
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Overrides Function UniqueID() As String
            Return cID
        End Function


#Region "Culture Info / Methods"

        ''' <summary>
        ''' Runs the integrity analysis for each listed culture and adds the findings as child items
        ''' of that culture's BrokenScripts TResult. dHtmlOrig supplies the raw source and
        ''' dHtmlParsed the HtmlAgilityPack document per culture, while dLinks maps nodes to element
        ''' IDs. Returns False only when there is no parsed document, otherwise True whatever was
        ''' found.
        ''' </summary>
        Public Function FindParseErrors(dHtmlOrig As DIPageSrcHTML, dHtmlParsed As DIPageSrcParsed, dLinks As DIPageLinks, cultures As List(Of String)) As Boolean
            If dHtmlParsed Is Nothing Then Return False

            '=========================================
            ParseCache.SetSrc(dHtmlOrig, dHtmlParsed)
            ' Sources are bound and refreshed once before the culture loop; the per-culture cache
            ' lookups below depend on this refreshed state.
            ParseCache.UpdateIfNeeded()
            '-----------------------------------------

            Dim resC As TResult
            For Each cultureParsingAnalysis As String In cultures
                ' Guarantees that Info(culture) below returns this culture's own CultureInfo
                ' rather than the DEFAULT fallback.
                InsureInfo(cultureParsingAnalysis)
                ' Must precede the Available check so the cached "Results" entry is looked up for
                ' this culture.
                ParseCache.SetCulture(cultureParsingAnalysis)
                resC = GetTResult(TRSerials.BrokenScripts, cultureParsingAnalysis)
                ' A cached dictionary from an earlier run is reused as is, and the whole analysis
                ' below is skipped.
                If ParseCache.Available("Results") Then
                    _TResults = DirectCast(ParseCache.Results("Results"), Dictionary(Of String, String()))
                Else
                    ' Clearing both the field and the cache entry keeps findings from a previous
                    ' culture out of this one; everything AddResult records from here on is stored
                    ' back at the end.
                    _TResults = Nothing
                    ParseCache.Results("Results") = Nothing

                    Dim srcOrig As String = dHtmlOrig(cultureParsingAnalysis)
                    Dim srcParsed As HtmlDocument = dHtmlParsed(cultureParsingAnalysis)
                    ' The parse errors are examined only when CheckAllScriptTags returns True.
                    ' When it returns False, because a script body still contains a nested
                    ' <script> tag, the empty Then branch skips all remaining checks and only the
                    ' script findings and any multiple-jQuery note are kept.
                    Dim parseErrors As IEnumerable(Of HtmlParseError) = srcParsed.ParseErrors
                    '-----------------------------------------

                    If Not Info(cultureParsingAnalysis).CheckAllScriptTags(srcParsed, dLinks) Then
                    Else
                        '=========================================
                        'Brojanje sintaksnih gresaka u kodu
                        '-----------------------------------------
                        Dim errCounter As Integer = 0,
                            errOKBody As Integer = 0,
                            errDescr As String = ""
                        ' Every error except EndTagNotRequired counts toward errCounter, including
                        ' the body-wrapping ones, so any such error prevents the head and body
                        ' structure checks below.
                        For Each er As HtmlParseError In parseErrors
                            If Not er.Code = HtmlParseErrorCode.EndTagNotRequired Then
                                errCounter += 1
                                '-----------------------------------------
                                Console.LogX("    Found parse error:")
                                Console.LogX(er.Code & " - Line " & er.Line & ":" & er.LinePosition)
                                Console.LogX(er.Reason)
                                Console.LogX(er.SourceText)

                                Dim srcChapter As String = String.Concat({er.Line.ToString & "/" & er.LinePosition.ToString})
                                '-----------------------------------------
                                If er.Code = HtmlParseErrorCode.TagNotOpened AndAlso _
                                        er.SourceText.Contains("</body>") Then
                                    '=========================================
                                    'Postoji bug u parseru HAP-a
                                    'Pakuje ponekad tag </body> sa utagovanim sadrzajem stranice
                                    '-----------------------------------------
                                    errOKBody += 1
                                    ' Key example: the first such body error at 40/1 becomes
                                    ' "Er1:40/1".
                                    AddResult("Er" & errOKBody & ":" & srcChapter, My.Res.Analysis._0041)
                                Else
                                    errDescr = String.Format("Code {0}, position: ln {1} / col {2} - {3}" & vbCrLf, _
                                                           er.Code,
                                                           er.Line,
                                                           er.LinePosition,
                                                           zenleTro.DB.DBTools.HTMLEncode(er.Reason)
                                                           )
                                    ' The subtraction binds tighter than &, so the number counts
                                    ' only the other errors; with errCounter 3 and errOKBody 1 at
                                    ' 12/5 the key is "ErUnknown2:12/5". The reason is
                                    ' HTML-encoded before it goes into the description.
                                    AddResult("ErUnknown" & errCounter - errOKBody & ":" & srcChapter, errDescr)
                                End If
                            End If
                        Next

                        ' Head and body structure is compared only for a page with no counted
                        ' parse errors; the checks form one ElseIf chain, so at most one of the
                        ' four structure findings, or the code-block test, applies per culture.
                        If errCounter <= 0 Then
                            '=========================================
                            'Analiza presecnog broja originalnih head i body noda
                            '-----------------------------------------
                            Dim lHead As HtmlNodeCollection = srcParsed.DocumentNode.SelectNodes("//head"),
                                lBody As HtmlNodeCollection = srcParsed.DocumentNode.SelectNodes("//body"),
                                strCloserFoundParsing As String = Nothing

                            ' More than one head node is reported on its own, and the head
                            ' closing-tag comparison is then not run.
                            If lHead.Count > 1 Then
                                AddResult("Er_MultipleHEAD", My.Res.Analysis._0046)

                            ElseIf _FinalClosingTagDiffers(lHead(0), "head", srcOrig, strCloserFoundParsing) Then
                                'Proverava da li dosao do tacke da postoji razlika u zavrsnim tagovima, npr:
                                'Poslednji opened tag je:
                                '   </div>
                                'Poslednji close tag je:
                                '   </div>
                                '   </div>
                                'Zakljucuje se da se ne poklapaju jer poslednji otvoreni tag ima samo jednom closed 

                                Dim headDescr As String = My.Res.Analysis._0041
                                ' The last parsed closer is appended in opening form, so "</div>"
                                ' is shown as "<div>".
                                If Not String.IsNullOrEmpty(strCloserFoundParsing) Then
                                    headDescr &= " " & String.Format(My.Res.Analysis._0048, strCloserFoundParsing.Replace("</", "<"))
                                End If

                                AddResult("Er_NonClosedInHEAD", headDescr)

                                ' Jedan od problema HAP: je da node->InnerHTML ne vraca prazan string ako nema nodova, vec cuva text
                                ' nakon nodDiv2:
                                '
                                '     <div id="nodDiv">
                                '       <div id="nodDiv2"> 
                                '       <script>  some script </script>
                                '     </div>
                                '
                                ' Za InnerHTML nod-a nodDiv ce dobiti vrednost
                                '
                                '       <div id="nodDiv2">
                                '       <script>  some script </script>
                                '
                                ' Zato radimo dodatnu proveru pozicije poslednjeg zatvarajuceg taga u prosledjenom html-u, u slucaju da ima teksta nakon
                                ' a da to onda bude prva detekcija greske kada u stvari ostali taggovi idu predhodnim zavrsnim, tipa:

                                '
                                '     <div id="nodDiv">
                                '       <div id="nodDiv2">
                                '         <script>  some script </script>
                                '     </div>
                                '     </div>
                                '
                                '----------------------------------------------------------
                            ElseIf lBody.Count > 1 Then
                                ' Body checks run only after the head has passed both of its
                                ' checks.
                                AddResult("Er_MultipleBODY", My.Res.Analysis._0047)

                            ElseIf _FinalClosingTagDiffers(lBody(0), "body", srcOrig, strCloserFoundParsing) Then
                                'Proverava da li dosao do tacke da postoji razlika u zavrsnim tagovima, npr:
                                'Poslednji opened tag je:
                                '   </div>
                                'Poslednji close tag je:
                                '   </div>
                                '   </div>
                                'Zakljucuje se da se ne poklapaju jer poslednji otvoreni tag ima samo jednom closed 

                                Dim bodyDescr As String = My.Res.Analysis._0049  'Telo stranice ima razlike u not-opened/closed elementima.
                                ' Formats the last parsed closer the same way as the head case.
                                If Not String.IsNullOrEmpty(strCloserFoundParsing) Then
                                    bodyDescr &= " " & String.Format(My.Res.Analysis._0048, strCloserFoundParsing.Replace("</", "<"))
                                End If

                                AddResult("Er_NonClosedInHEAD", bodyDescr)
                            Else
                                ' The code-block test runs only when head and body both passed;
                                ' its findings are keyed by node XPath.
                                Info(cultureParsingAnalysis).TestVisualBlocks(srcOrig, srcParsed, dLinks)
                            End If
                        End If
                    End If
                    ' The dictionary, which is still Nothing when nothing was found, is cached for
                    ' this culture so the next run can skip the analysis.
                    ParseCache.Results("Results") = _TResults
                End If

                ' Cached and fresh findings take the same path from here: each entry becomes a
                ' child item of resC, with the array's first element as description and its second
                ' as element IDs.
                If Not _TResults Is Nothing Then
                    For Each resT As KeyValuePair(Of String, String()) In _TResults
                        AddTResultItem(resC, resT.Key, resT.Value(0), resT.Value(1), 1, -1)
                    Next
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Decides whether the trailing closing tags of a parsed head or body differ from those in
        ''' the original source. The original slice runs from the node's StreamPosition up to the
        ''' first matching end tag after it. Both that slice and node.InnerHtml are reduced by
        ''' _FindLastClosingTags, and the resulting chains are compared exactly. lastParsedCloser
        ''' receives the last closer of the parsed side for the caller's message.
        ''' </summary>
        Private Shared Function _FinalClosingTagDiffers(node As HtmlNode, tagName As String, origHTML As String, ByRef lastParsedCloser As String, Optional nextNodePos As Integer = -1) As Boolean
            Dim innerHTML As String = node.InnerHtml
            ' An empty head or body has nothing to compare, so it never counts as differing.
            If String.IsNullOrEmpty(innerHTML) Then Return False

            '=========================================
            Dim endTag As String
            Dim lastParsedClosersCount As Integer = -1
            '-----------------------------------------
            Dim origHTMLInner, origHTMLClosers As String,
                lastOrigClosersCount As Integer = -1, dummy As String = ""
            '-----------------------------------------
            Dim posStartHeadBody As Integer = node.StreamPosition
            endTag = "</" & tagName & ">"
            ' Both calls in this class leave nextNodePos at -1, so the IndexOf branch is the one
            ' taken.
            If nextNodePos >= 0 Then
                lastOrigClosersCount = origHTML.LastIndexOf(endTag, posStartHeadBody, nextNodePos - posStartHeadBody)
            Else
                lastOrigClosersCount = origHTML.IndexOf(endTag, posStartHeadBody)
            End If

            ' The slice starts at the node's own opening tag, which does not affect the result
            ' because only its trailing closers are read.
            origHTMLInner = origHTML.Substring(posStartHeadBody, lastOrigClosersCount - posStartHeadBody)

            '=========================================
            'Za inner HTML, izvlacenje zavrsnih containera
            '-----------------------------------------
            Dim parsedClosers As String = _FindLastClosingTags(innerHTML, lastParsedCloser)
            ' Without trailing closers in the parsed HTML there is nothing to match, so the result
            ' is False even if the original has some.
            If String.IsNullOrEmpty(parsedClosers) Then Return False    'Nema potrebe za proveru unutrasnjih Closera 

            origHTMLClosers = _FindLastClosingTags(origHTMLInner, dummy)
            ' Parsed closers exist but the original shows none, which counts as a difference.
            If String.IsNullOrEmpty(origHTMLClosers) Then Return True

            ' Comparison is ordinal and case-sensitive; "</div></div>" parsed against "</div>"
            ' original returns True, with lastParsedCloser set to "</div>".
            If Not parsedClosers = origHTMLClosers Then Return True

            Return False
        End Function

        ''' <summary>
        ''' Returns the unbroken run of closing tags at the very end of html, in source order, and
        ''' sets lastCloser to the final one. For
        ''' "&lt;div&gt;&lt;p&gt;a&lt;/p&gt;&lt;/div&gt;&lt;/span&gt;" it gives
        ''' "&lt;/p&gt;&lt;/div&gt;&lt;/span&gt;" with lastCloser "&lt;/span&gt;". The run stops at
        ''' the first thing that is not a closer, so "&lt;/p&gt;x&lt;/div&gt;" yields only
        ''' "&lt;/div&gt;".
        ''' </summary>
        Private Shared Function _FindLastClosingTags(html As String, ByRef lastCloser As String) As String
            ' Reset first, so callers that reuse one variable never keep a value from an earlier
            ' call.
            lastCloser = ""
            If String.IsNullOrEmpty(html) Then Return ""

            '=========================================
            Dim startClosersIndex As Integer
            Dim endCloserIndex As Integer
            '-----------------------------------------
            Dim res As String = ""  'U ovaj string dodaje zavrsave tagove jedne ispod drugih

            startClosersIndex = -1
            endCloserIndex = -1

            '=========================================
            'Pretpretprocesiranje: ukloni sve whitespaces i line breakove
            '-----------------------------------------
            html = GLTools.RegExpDict.RXRemoveFrom(html, GLTools.RegExpDict.EnuRegExp.AllWhiteSpacesAndLineBreaks)

            ' Works backwards: each pass takes the last "</", checks that its ">" ends the string,
            ' prepends the tag to res and cuts it off.
            Do
                '=========================================
                'Pronalazenje tagova za zatvaranje
                '-----------------------------------------
                startClosersIndex = html.LastIndexOf("</")
                If startClosersIndex < 0 Then Exit Do

                endCloserIndex = html.IndexOf(">", startClosersIndex)
                ' An unterminated closer returns an empty chain, although lastCloser may already
                ' hold a tag from an earlier pass.
                If endCloserIndex < 0 Then Return ""

                'Da li je poslednji closer na kraju stranice
                If Not endCloserIndex = html.Length - 1 Then Exit Do

                Dim strClose As String = html.Substring(startClosersIndex, endCloserIndex - startClosersIndex + 1)

                ' The first pass sees the last tag in the text, so lastCloser ends up as the final
                ' closer.
                If String.IsNullOrEmpty(lastCloser) Then lastCloser = strClose

                'Dodavanje zavrsavajuceg taga u svoj ukupni string
                res = strClose & res

                ' Truncation makes the next LastIndexOf find the closer just before the one taken.
                html = html.Substring(0, startClosersIndex)
            Loop

            Return res
        End Function

        ''' <summary>
        ''' Strips the outermost wrapping tag pair from a fragment, keeping what lies between the
        ''' first "&gt;" and the last "&lt;", so "&lt;div
        ''' class=""x""&gt;&lt;p&gt;a&lt;/p&gt;&lt;/div&gt;" becomes "&lt;p&gt;a&lt;/p&gt;". It
        ''' returns the input unchanged when there is no "&gt;" before the final character, or when
        ''' the last "&lt;" comes before it. numLevelsToRemove repeats the strip.
        ''' </summary>
        Private Shared Function _RemoveTopContainerTag(html As String, Optional numLevelsToRemove As Integer = 1) As String
            Dim startNext, endHeadCloserTag As Integer

            For i As Integer = 1 To numLevelsToRemove
                If String.IsNullOrEmpty(html) Then Return html

                ' The search leaves out the last character, so a fragment whose only ">" is its
                ' final one is left as is.
                endHeadCloserTag = html.IndexOf(">", 0, html.Length - 1)
                If endHeadCloserTag < 0 OrElse _
                        endHeadCloserTag = html.Length - 1 Then Return html

                startNext = html.LastIndexOf("<")
                If startNext < 0 OrElse startNext < endHeadCloserTag Then Return html

                html = html.Substring(endHeadCloserTag + 1, startNext - endHeadCloserTag - 1)
            Next

            Return html
        End Function

#End Region 'Culture Info / Methods

        ''' <summary>
        ''' Per-culture checker that reads the parsed document and records findings on its parent
        ''' through _P.AddResult, so its results share the parent's _TResults dictionary.
        ''' </summary>
        <System.Serializable()> _
        Friend Class CultureInfo
            Private _Culture As String
            ''' <summary>
            ''' Back reference to the owning item; findings are stored there and the BrokenScripts
            ''' TResult is looked up through it.
            ''' </summary>
            Private _P As DIHtmlIntegrity

#Region "Constructors"

            Public Sub New(parent As DIHtmlIntegrity, culture As String)
                _P = parent
                _Culture = culture
            End Sub

#End Region 'Constructors

#Region "TestForParseErrors"

            ''' <summary>
            ''' Scans every script element for a nested "&lt;script" in its body and counts jQuery
            ''' core library references. Each nested case is recorded under the node's XPath,
            ''' remapped to the element's path when dLinks knows an element ID. More than one jQuery
            ''' reference adds a MULTJQUERY finding. Returns True when no nested script was found,
            ''' including on pages without scripts, and False for a missing document.
            ''' </summary>
            Friend Function CheckAllScriptTags(srcParsed As HtmlDocument, dLinks As DIPageLinks) As Boolean
                If srcParsed Is Nothing Then Return False

                '=========================================
                Dim errCounter, cJQuery As Integer, _
                    l As HtmlNodeCollection,
                    resC As TResult

                errCounter = 0
                l = srcParsed.DocumentNode.SelectNodes("//script")
                ' SelectNodes gives Nothing when no node matches, so both tests are needed before
                ' iterating.
                If l Is Nothing OrElse l.Count < 1 Then Return True

                resC = _P.GetTResult(TRSerials.BrokenScripts, _Culture)
                '-----------------------------------------
                'Pronalazenje koliko je jQuery referenci unutar head ili body nodes
                'Trebala bi bar jedna.
                '-----------------------------------------
                cJQuery = 0

                For Each n As HtmlNode In l
                    Dim s As String = n.InnerHtml.ToLower()
                    '=========================================
                    'Pronalazenje <script> unutar <script>
                    '-----------------------------------------
                    If Not s Is Nothing AndAlso s.Contains("<script") Then
                        ' Comments, quoted strings and regular-expression literals are removed
                        ' before the second test, so a "<script" written inside a JavaScript
                        ' string, such as document.write("<script ...>"), is not reported.
                        s = GLTools.RegExpDict.RXRemoveFrom(s, GLTools.RegExpDict.EnuRegExp.MLComments)
                        s = GLTools.RegExpDict.RXRemoveFrom(s, GLTools.RegExpDict.EnuRegExp.CommentsWithContent)
                        s = GLTools.RegExpDict.RXRemoveFrom(s, GLTools.RegExpDict.EnuRegExp.JSQuotedStringsAndRegExps)
                        'NOTE TO DEVELOPERS: Ovakav regex mora da proveri i single quote i dontaq da osigura da deo javascript koda
                        'Moze da sadrzi i dvostruke navodnike u njemu unutra, tipa:
                        '     $('div[class="top"]').click(function(){
                        '       alert("Hello World");
                        '     }
                        '
                        'I pre svega:
                        '     $('div[class="top"]').click(function(){
                        '      $('div[class="top"]').click(function(){
                        '        alert("Hello World");
                        '      }
                        '    }

                        If s.Contains("<script") Then
                            '=========================================
                            'Da li je nadjen broken script?
                            '-----------------------------------------
                            errCounter += 1
                            ' Results are keyed by path, so two broken scripts that resolve to the
                            ' same path keep only the later finding.
                            Dim d As String = Nothing,
                                path As String = n.XPath,
                                elementID As String = dLinks.LinksFromSources(_Culture).GetElementIDByGenericXPath(path)
                            '=========================================
                            'Pregledanje referenciranost elementa
                            '-----------------------------------------
                            If Not String.IsNullOrEmpty(elementID) Then
                                path = dLinks.LinksFromSources(_Culture).ModifyXPathCorrespondingToElement(path)
                            End If
                            ' The description gets the element ID when one is known, otherwise a
                            ' head or body note chosen from the parent node's name, otherwise
                            ' nothing extra.
                            d = My.Res.Analysis._0042
                            If Not String.IsNullOrEmpty(elementID) Then
                                d &= My.Res.Analysis._0043 & " " & elementID
                            ElseIf n.ParentNode.Name.Contains("head") Then
                                d &= My.Res.Analysis._0044
                            ElseIf n.ParentNode.Name.Contains("body") Then
                                d &= My.Res.Analysis._0045
                            End If
                            _P.AddResult(path, d, elementID)
                        End If
                    End If
                    '=========================================
                    'Evidentiranje i proveravanje jQuery biblioteka
                    '-----------------------------------------
                    If n.Attributes.Contains("src") Then
                        ' The src value is URL-decoded and lowered before matching, so encoded or
                        ' mixed-case names such as "jQuery-1.7.33.js" are recognised.
                        Dim a As HtmlAttribute = n.Attributes("src")
                        If Not a Is Nothing AndAlso Not String.IsNullOrEmpty(a.Value) Then
                            Dim val As String = System.Web.HttpUtility.UrlDecode(a.Value).ToLower()
                            ' Names containing "plugin" are excluded so only core library files
                            ' are counted; only the part after the last "/" is tested, with a "/"
                            ' put back in front for the JQueryFileName pattern.
                            If val.Contains("jquery") AndAlso Not val.Contains("plugin") Then
                                'Izdvajanje vrednosti
                                val = val.Substring(val.LastIndexOf("/") + 1)
                                'Primer: <script type="text/javascript" src="jquery-1.7.js"></script>
                                'Primer: <script type="text/javascript" src="jQuery-1.7.33.js?v=2.1.1"></script>
                                If GLTools.RegExpDict.RX(GLTools.RegExpDict.EnuRegExp.JQueryFileName).IsMatch("/" & val) Then cJQuery += 1
                            End If
                        End If
                    End If
                Next
                ' Two matching files, such as jquery-1.7.js and jquery-1.8.js, give cJQuery 2 and
                ' the MULTJQUERY finding; a single file is not reported.
                If cJQuery > 1 Then
                    '=========================================
                    'U slucaju da postoje vise jQuery biblioteka
                    '-----------------------------------------
                    _P.AddResult("MULTJQUERY", My.Res.Analysis._0039)
                End If

                ' The jQuery count does not affect the return value; only nested scripts do.
                Return errCounter = 0
            End Function

#End Region

            ''' <summary>
            ''' For each div directly inside a div whose class contains 'OEWECodeBlock', compares
            ''' the trailing closing tags of its raw source with those of its parsed InnerHtml,
            ''' case-insensitively, and records a mismatch under the parent's element path. Nodes
            ''' without a next sibling are skipped because the sibling's StreamPosition marks where
            ''' the raw slice ends. Returns True whenever both inputs are present, whatever was
            ''' found.
            ''' </summary>
            Public Function TestVisualBlocks(srcOrig As String, srcParsed As HtmlDocument, dLinks As DIPageLinks) As Boolean
                If String.IsNullOrEmpty(srcOrig) OrElse srcParsed Is Nothing Then Return False

                Dim l As HtmlNodeCollection = srcParsed.DocumentNode.SelectNodes("//div[contains(@class, 'OEWECodeBlock')]/div")
                If l Is Nothing OrElse l.Count < 1 Then Return True

                Dim resC As TResult = _P.GetTResult(TRSerials.BrokenScripts, _Culture)
                Dim inStrRaw, inStrParsed, inStrClear, closerFound As String
                For Each n As HtmlNode In l
                    Dim sibNode As HtmlNode = n.NextSibling
                    If sibNode Is Nothing Then Continue For

                    Dim start, ends As Integer
                    start = n.StreamPosition
                    ends = sibNode.StreamPosition

                    ' The raw slice runs from the node's start to its sibling's start, such as
                    ' "<div class=""a""><b>x</b></div>", and _RemoveTopContainerTag then drops the
                    ' node's own tags, leaving "<b>x</b>" to match what InnerHtml covers.
                    inStrRaw = srcOrig.Substring(start, ends - start)
                    inStrRaw = _RemoveTopContainerTag(inStrRaw)

                    inStrParsed = n.InnerHtml
                    closerFound = ""

                    ' Both calls share closerFound, and the second call resets it first, so the
                    ' message below names the last closer of the parsed side.
                    inStrClear = _FindLastClosingTags(inStrRaw, closerFound)
                    inStrParsed = _FindLastClosingTags(inStrParsed, closerFound)

                    If Not String.Equals(inStrParsed, inStrClear, StringComparison.OrdinalIgnoreCase) Then
                        Dim path As String = n.ParentNode.XPath,
                            elementID As String = dLinks.LinksFromSources(_Culture).GetElementIDByGenericXPath(path),
                            d As String
                        ' A mismatch whose parent has no element ID is only logged and produces no
                        ' finding.
                        If String.IsNullOrEmpty(elementID) Then
                            Console.ErrorCapture("Failed to find element ID for Code Block Visual")
                        Else
                            path = dLinks.LinksFromSources(_Culture).ModifyXPathCorrespondingToElement(path)
                            ' The message is filled with the element ID and the parsed closer,
                            ' such as "</div>".
                            d = String.Format(My.Res.Analysis._0051, elementID, closerFound)
                            '=========================================
                            'Detektovano je oneuredno kod code block visual-a
                            'Problem je verovatno u tome da je korisnik otvorio div tag ali ga nije zatvorio.
                            _P.AddResult(path, d, elementID)

                        End If
                    End If
                Next

                Return True
            End Function

        End Class

    End Class
End Namespace 'PririRio.DataItems
