Imports System.Text
Imports System.Text.RegularExpressions
Imports zenleTro.Tools.Path
Imports zenleTro.DB

Namespace DataItems

    '''<summary>Data item keeping track of HTML page Keywords </summary>
    <Serializable()> Friend Class DIPageKeywords : Inherits DataItemBase
        ''' <summary>
        ''' Flags may combine. NoKW excludes KWEarly and KWRepeats, which need found keywords.
        ''' </summary>
        <Flags()> Public Enum EnuFPhraseQuality
            None = 0                    'none of the below
            NoKW = 1                    'page has not any KW
            KWEarly = 2                 'text has more KW at the beginning of the text
            KWRepeats = 4               'a KW is used more than once
            WordRepeats = 8             'a word is used more than once
        End Enum

#Region " Class TRSerials "
        Public Class TRSerials
            Public Const Keywords As String = "CB_01KW"
        End Class
#End Region


#Region " --- Source HTML parsing cache --- "
        Private _ParseCache As DIPageSrcParsed.ParseCacheBase
        Friend ReadOnly Property ParseCache() As DIPageSrcParsed.ParseCacheBase
            Get
                If _ParseCache Is Nothing Then
                    _ParseCache = New DIPageSrcParsed.ParseCacheBase()
                End If
                Return _ParseCache
            End Get
        End Property
#End Region


#Region " --- User Keywords & phrases (obtained from HTML page META tags data) --- "

        ''' <summary>All info about keywords for a given content language</summary>
        <Serializable()> Friend Class CultureInfo
            Private _Culture As String                                                  '2-chars language code
            Private _LangCode As String                                                 '2+-chars language code
            Private _P As DIPageKeywords
            Private _MetaKeywords As String                                      'keywords extracted from the HTML page meta tags
            Private _Keywords As List(Of String)                                 'extracted keyword list (with original formatting)
            Private _KeywordsFormatted As List(Of String)                               'extracted keyword list (with formatted values = 'original formatted' and 'var without accents and in low case')
            Private _KeywordsFormattedUsage As Dictionary(Of String, Integer)                'does the keyword list contain the entity?
            Private _KeyPhrases As List(Of String)                               'key phrases (max N words)
            Private _KeyPhrase_WordsFormatted As Dictionary(Of String, ArrayList)     'key phrases words (formatted)

            ''' <summary>
            ''' foundWordsPos and foundMatches run in parallel, one entry per keyword occurrence in
            ''' text order; positions are character indexes into the scanned text.
            ''' </summary>
            Public Class KeywordScanResults
                'Results of a Scan for keywords.
                'All parameters are ordered based on the order of the words that are scanned in the text
                Public foundWords As New Dictionary(Of String, List(Of Integer))    'List of words (keys are formatted tWord), for each we keep the list of positions in the original Text where keyword waas found
                Public foundWordsPos As New List(Of Integer)                        'List of positions in the found words
                Public foundMatches As New List(Of Match)                           'Regex.match values for every word found
                Public foundPhrases As New Dictionary(Of String, Integer)           'phrase foundPhrases (formatted) and the number of occurances of each kw compared to the list of all found KW (to find duplicates)
                Public foundPhrasesPos As New List(Of Drawing.Point)                'X=start of a phrase, Y=end of a phrase

                Public ReadOnly Property CountKW As Integer
                    Get
                        If foundWordsPos Is Nothing Then Return 0
                        Return foundWordsPos.Count
                    End Get
                End Property
                ''' <summary>
                ''' Total occurrences of all phrases, so one phrase found twice gives 2.
                ''' </summary>
                Public ReadOnly Property CountAllKPhraseMatches As Integer
                    Get
                        If foundPhrases Is Nothing Then Return 0
                        Dim i As Integer = 0
                        For Each kvp As KeyValuePair(Of String, Integer) In foundPhrases
                            i += kvp.Value
                        Next
                        Return i
                    End Get
                End Property
            End Class

            Public Sub New(ByVal parent As DIPageKeywords, ByVal culture As String)
                _P = parent
                _Culture = culture
                _LangCode = _P.Manager.LinkedModuleManager.GetOEProject()(_Culture)
            End Sub
            Public Property MetaKeywords() As String
                Get
                    Return _MetaKeywords
                End Get
                Set(ByVal value As String)
                    _MetaKeywords = value
                End Set
            End Property
            Default Public ReadOnly Property Keywords(ByVal formatted As Boolean) As List(Of String)
                Get
                    ' All three collections are created together on first access, whichever list
                    ' is requested.
                    If _Keywords Is Nothing Then
                        _Keywords = New List(Of String)
                        _KeywordsFormatted = New List(Of String)
                        _KeywordsFormattedUsage = New Dictionary(Of String, Integer)
                    End If
                    If formatted Then Return _KeywordsFormatted
                    Return _Keywords
                End Get
            End Property
            Public Property KeyPhrases() As List(Of String)
                Get
                    If _KeyPhrases Is Nothing Then _KeyPhrases = New List(Of String)
                    Return _KeyPhrases
                End Get
                Set(ByVal value As List(Of String))
                    _KeyPhrases = value
                End Set
            End Property
            Public ReadOnly Property KeyPhrase_WordsFormatted(ByVal origPhrase As String) As List(Of String)
                Get
                    'Return formatted words contained in a given key phrase (in contrary to KeyPhrases() - keeps the same phrase order)
                    If String.IsNullOrEmpty(origPhrase) Then Return Nothing
                    If _KeyPhrase_WordsFormatted Is Nothing Then _KeyPhrase_WordsFormatted = New Dictionary(Of String, ArrayList)
                    Dim al As ArrayList = Nothing
                    Dim lst As New List(Of String)
                    ' Cached per original phrase. Each call returns a new List copy, so callers
                    ' cannot change the cache.
                    If Not _KeyPhrase_WordsFormatted.TryGetValue(origPhrase, al) Then
                        'Create new list
                        Dim words() As String = origPhrase.ToLower().Trim().Split(" ")
                        Dim tWord As String
                        For Each w As String In words
                            tWord = _FormatKeyword(w)
                            ' Stop words and numbers are dropped and repeated words kept once, in
                            ' phrase order. A phrase of only stop words gets an empty list and can
                            ' never match.
                            If Me.StopWordScore(tWord) < 0 Then
                                If Not lst.Contains(tWord) Then lst.Add(tWord)
                            End If
                        Next
                        al = New ArrayList(lst)
                        _KeyPhrase_WordsFormatted(origPhrase) = al
                    Else
                        'Return existing list
                        For Each o As Object In al
                            lst.Add(o)
                        Next
                    End If
                    Return lst
                End Get
            End Property
            Private Sub _AddKeyphrase(ByVal phrase As String)
                KeyPhrases.Add(phrase)
                ' The result is discarded. The call fills _KeyPhrase_WordsFormatted, which is what
                ' ScanForKeyWordsAndPhrases iterates, so a phrase added without it is never
                ' detected in text.
                Dim analyzedPhrase As List(Of String) = Me.KeyPhrase_WordsFormatted(phrase)
            End Sub
            Public Sub ParseUserKeywords(ByVal dHTML As DIPageSrcHTML, ByVal dParsed As DIPageSrcParsed)
                'Extract user-defined Keywords-Metas and key phrases contained within the HTML page
                Dim c As String = dHTML(_Culture)
                _MetaKeywords = ""
                ' Reading Keywords creates _Keywords, _KeywordsFormatted and
                ' _KeywordsFormattedUsage together. These calls must therefore come before the
                ' Clear of _KeywordsFormattedUsage, which is still Nothing on the first parse.
                Me.Keywords(False).Clear()  'Keywords
                Me.Keywords(True).Clear()   'KeywordsFormatted
                _KeywordsFormattedUsage.Clear()  '_KeywordsFormattedUsage
                KeyPhrases.Clear()
                ' Dropping the phrase-word cache and the first-letters regex makes a reparse start
                ' from the new meta content only.
                _KeyPhrase_WordsFormatted = Nothing
                _KeywordsFirst2CharsRegExp = Nothing

                'Extract Keywords from STR Parse Cache
                Dim WC As HtmlAgilityPack.HtmlNodeCollection
                _P.ParseCache.SetCulture(_Culture)
                ' Once the meta content is cached for this culture, later parses take it from the
                ' cache instead of the document.
                If _P.ParseCache.Available("RobotsContent") Then
                    _MetaKeywords = _P.ParseCache.Results("RobotsContent")
                Else
                    Dim d As HtmlAgilityPack.HtmlDocument = dParsed(_Culture)
                    ' Without a parsed document the lists stay cleared, MetaKeywords stays empty
                    ' and nothing is cached.
                    If d Is Nothing Then Exit Sub
                    WC = d.DocumentNode.SelectNodes("//meta[@name='keywords']")
                    If Not WC Is Nothing AndAlso WC.Count > 0 Then
                        ' Only the first keywords meta is read.
                        _MetaKeywords = WC(0).Attributes("content").Value
                    End If
                    _P.ParseCache.Results("RobotsContent") = _MetaKeywords
                End If

                If Not String.IsNullOrEmpty(_MetaKeywords) Then
                    'Get Keywords from META KEYWORDS - formatted or not
                    _MetaKeywords = GLTools.RegExpDict.RX(GLTools.RegExpDict.EnuRegExp.AllWhiteSpacesAndLineBreaks).Replace(_MetaKeywords, " ")
                    ' Commas become spaces so every word is a keyword on its own; empty pieces are
                    ' skipped below.
                    Dim tLC As String = _MetaKeywords.ToLower().Replace(",", " ").Replace("  ", " ")
                    Dim tempKeywordsAll() As String = tLC.Split(" ")    'split each word
                    Dim tCkw As String, tFkw As String, rxString As String
                    Dim aWordRXString As String = ""
                    For Each w As String In tempKeywordsAll
                        tCkw = w
                        tCkw = _ClearWordFromBadChars(tCkw)
                        If String.IsNullOrEmpty(tCkw) Then Continue For
                        ' Keywords(False) gets every distinct cleaned word, stop words included.
                        ' Only non-stop words reach the formatted list, each with usage 0.
                        If Not Me.Keywords(False).Contains(tCkw) Then
                            'Keyword original value
                            Me.Keywords(False).Add(tCkw)
                            If Me.StopWordScore(tCkw) < 0 Then
                                'Keyword formatted value
                                tFkw = _FormatKeyword(tCkw)
                                If Not Me.Keywords(True).Contains(tFkw) Then
                                    'Stop word is not among those watched
                                    Me.Keywords(True).Add(tFkw)
                                    _KeywordsFormattedUsage(tFkw) = 0
                                    'Regular expression for the first 2 characters of the keyword
                                    rxString = ""
                                    ' A one-letter keyword must match the whole word; longer ones
                                    ' filter on their first two letters. Keywords 'garden', 'game'
                                    ' and 'a' give '^ga|^a$'.
                                    If tFkw.Length = 1 Then
                                        rxString = "^" & tFkw & "$"
                                    Else
                                        rxString = "^" & tFkw(0) & tFkw(1)
                                    End If
                                    If String.IsNullOrEmpty(aWordRXString) Then
                                        aWordRXString = rxString
                                    ElseIf Not aWordRXString.Contains(rxString) Then
                                        aWordRXString &= "|" & rxString
                                    End If
                                End If
                            End If
                        End If
                    Next
                    If aWordRXString <> "" Then
                        ' Left Nothing when there are no formatted keywords, which makes IsKeyword
                        ' skip the prefilter.
                        _KeywordsFirst2CharsRegExp = New Regex(aWordRXString)
                    End If

                    'Get keywords as phrases from META KEYWORDS (if they contain at least 2+ words) - formatted or not
                    tLC = _MetaKeywords.ToLower().Replace(";", ",")
                    Dim tempKeywordsAllPhr() As String = tLC.Split(",")    'split each phrase
                    Dim tFP As String
                    For Each pph As String In tempKeywordsAllPhr
                        ' Key phrases come from comma- or semicolon-separated entries of at least
                        ' two words, formatted and kept once.
                        If GLTools.StrCountWords(pph) >= 2 Then
                            'Add key phrase WITH lower accented chars and WITHOUT any chars except letters, dash and numbers - only the dash as word separator
                            tFP = _FormatTextToSearchKeywords(pph, False)
                            If String.IsNullOrEmpty(tFP) Then Continue For
                            If Not KeyPhrases.Contains(tFP) Then _AddKeyphrase(tFP)
                        End If
                    Next
                End If
            End Sub
            Private Function _ClearWordFromBadChars(ByVal word As String) As String
                'Clear formatted word from non-letter chars at its beginning or end
                If Not String.IsNullOrEmpty(word) Then
                    word = GLTools.RegExpDict.RXRemoveFrom(word, GLTools.RegExpDict.EnuRegExp.NonWords)
                End If
                Return word
            End Function
            Public Function IsKeyword(ByVal word As String, ByVal wordAlreadyFormatted As Boolean, Optional ByVal listKeywordsFormatted As List(Of String) = Nothing) As String
                'Test whether a word is in a list of formatted keywords and returns the formatted value or Nothing if word is not a keyword
                If String.IsNullOrEmpty(word) Then Return Nothing
                Dim specifiedList As Boolean = Not listKeywordsFormatted Is Nothing
                'Limit the list only to those with the first two letters matching
                If Not specifiedList Then listKeywordsFormatted = Keywords(True)
                If listKeywordsFormatted.Count < 1 Then Return Nothing
                If Not wordAlreadyFormatted Then word = zenleTro.Tools.Path.ReplaceAccentedChars(word.ToLower)
                If Not specifiedList Then
                    ' The prefilter only applies to the page's own list; a caller-supplied list is
                    ' compared in full.
                    If Not _KeywordsFirst2CharsRegExp Is Nothing AndAlso Not _KeywordsFirst2CharsRegExp.IsMatch(word) Then Return Nothing
                End If
                'Compare tWord to all Keywords
                For Each kwF As String In listKeywordsFormatted
                    If WordMatchConj(word, kwF) Then
                        'keyword found; enumerate usage to anoy duplicated missing alt attributes warning
                        Dim lU As Integer = 0
                        ' Matching also counts usage, so UnusedKeywords reflects every IsKeyword
                        ' and scan call made since the last ParseUserKeywords. The first keyword
                        ' in list order that matches is returned.
                        If _KeywordsFormattedUsage.TryGetValue(kwF, lU) Then _KeywordsFormattedUsage(kwF) = lU + 1
                        Return kwF
                    End If
                Next
                Return Nothing
            End Function
            Public Function ScanForKeyWordsAndPhrases(ByVal text As String, Optional ByVal dontAnalysePhrases As Boolean = False) As KeywordScanResults
                Dim res As New KeywordScanResults
                Try
                    'Scans for the list of formatted keywords in the given TEXT. If found such words, returns their usage count and position of their first KW occurrence.
                    'If the PhrasesUsage dictionary is given, scans also for its keys (phrases) within the TEXT and returns number of uses of those phrases.
                    'To detect also key phrases, we mantain a list of the last recently found keywords in this text. If they match keywords in any of the phrases defined in the PhrasesUsage, notes a match.
                    Dim matches As MatchCollection = GLTools.RegExpDict.RX(GLTools.RegExpDict.EnuRegExp.Words).Matches(text)
                    Dim lastKWMatchWIndex As Integer = -100     'Last kw match index in the matches array (words and kw only)
                    Dim endPhraseDistFromStart As Integer = C_KWTooFarInPhrase
                    Dim lastFoundKW As New List(Of String)      'List of last words in the text which were found as keywords
                    Dim lastFoundKWStartPos As Integer = -1
                    Dim curWIndx As Integer = -1                'Current index in the matches array (only word separated by space)

                    Dim tIndex As Integer = -1                  'Current index in the matches array (words + non-words separated by space)
                    Dim tWord As String
                    Dim tWordF As String
                    Dim tKW As String
                    Dim tLst As List(Of Integer)
                    Dim pPh As KeyValuePair(Of String, ArrayList)
                    For Each tMatch As Match In matches
                        tIndex += 1
                        ' curWIndx counts words for the phrase-gap rule. The ElseIf below takes
                        ' stop words and numbers back out, so they never widen the distance
                        ' between two keywords of a phrase.
                        curWIndx += 1

                        tWord = tMatch.Value
                        tWordF = _FormatKeyword(tWord)
                        'Word found?
                        tKW = IsKeyword(tWordF, True)
                        If Not tKW Is Nothing Then
                            'Yes, word matches a Keyword
                            tLst = Nothing
                            res.foundWords.TryGetValue(tKW, tLst)
                            If tLst Is Nothing Then tLst = New List(Of Integer)
                            tLst.Add(tMatch.Index)
                            res.foundWords(tKW) = tLst
                            res.foundWordsPos.Add(tMatch.Index)
                            res.foundMatches.Add(tMatch)
                        ElseIf Me.StopWordScore(tWordF) >= 0 Then
                            'Not a keyword, but a stop word or a number -> not counted as a word for phrases
                            curWIndx -= 1
                        End If

                        'Test if it might be a start/part of a key phrase
                        If Not dontAnalysePhrases Then
                            ' Keywords separated by an index difference above C_KWTooFarInPhrase+1
                            ' (above 4 with the value 3) start a new run. With a keyword at word
                            ' 2, one at word 6 continues the run and one at word 7 starts over.
                            ' lastKWMatchWIndex starts at -100 so the first keyword always starts
                            ' a run.
                            If tKW Is Nothing Then
                                'Not keyword waits to be found
                            Else
                                'Keyword found
                                If curWIndx - lastKWMatchWIndex > (endPhraseDistFromStart + 1) Then
                                    'Last word not a keyword - too far away
                                    lastFoundKW.Clear()
                                    ' X of a recorded phrase position is the start of the keyword
                                    ' that began this run. It can lie before the phrase's first
                                    ' word when older keywords are still in the run.
                                    lastFoundKWStartPos = tMatch.Index
                                End If
                                ' Newest keyword first, so the run can be compared from the
                                ' phrase's last word backwards.
                                lastFoundKW.Insert(0, tWordF)
                                lastKWMatchWIndex = curWIndx

                                'Test if the last words in this paragraph form a keyphrase
                                If Not _KeyPhrase_WordsFormatted Is Nothing Then
                                    For Each pPh In _KeyPhrase_WordsFormatted
                                        If _CompareLastMatchesWithKeyphraseWords(pPh.Value, lastFoundKW) Then
                                            'Match!
                                            'Last matched words + pPh.Key matches the end of the phrase -> increment the use count
                                            Dim y As Integer = 0
                                            res.foundPhrases.TryGetValue(pPh.Key, y)
                                            res.foundPhrases(pPh.Key) = y + 1
                                            ' After a match clears the run, the start stays -1
                                            ' until the next gap reset. A phrase matched in that
                                            ' stretch is counted in foundPhrases but gets no
                                            ' position.
                                            If lastFoundKWStartPos >= 0 Then res.foundPhrasesPos.Add(New Drawing.Point(lastFoundKWStartPos, tMatch.Index + tMatch.Length - 1))
                                            ' With the run cleared, later phrases in this same
                                            ' loop cannot match on this word, and its keywords are
                                            ' not reused for an overlapping phrase.
                                            lastFoundKW.Clear()
                                            lastFoundKWStartPos = -1
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    Next
                Catch ex As Exception
                    Console.BugCapture(ex)
                    ' Any exception discards the partial results and returns empty ones, which
                    ' callers read as no keyword found.
                    Return (New KeywordScanResults)
                End Try
                Return res
            End Function
            ''' <summary>
            ''' Phrases are skipped, so foundPhrases and foundPhrasesPos stay empty.
            ''' </summary>
            Public Function ScanForKeyWords(ByVal text As String) As KeywordScanResults
                'Scans for the list of formatted keywords in the given TEXT. If found such words, returns their usage count and position of their first KW occurrence.
                Return ScanForKeyWordsAndPhrases(text, True)
            End Function
            Private Function _CompareLastMatchesWithKeyphraseWords(ByVal keyPhraseWords As ArrayList, ByVal foundWords_Formatted_Inv As List(Of String)) As Boolean
                'Length of both parameters must be > 0 and foundWords must be >= lenght of keyPhraseWords
                'Returns true, when the keyPhraseWords match with the foundWords (keyPhraseWords may repeat several times in the text
                If keyPhraseWords.Count < 1 OrElse foundWords_Formatted_Inv.Count < keyPhraseWords.Count Then Return False
                ' Walks the run newest-first against the phrase from its last word. For phrase
                ' words (red, car) and a run (car, red, big), car and red match and the older big
                ' is ignored. A run shorter than the phrase, or an empty phrase, never matches.
                Dim pwC As Integer = keyPhraseWords.Count
                For Each w As String In foundWords_Formatted_Inv
                    pwC -= 1        'Compare last matched words in the reverse order starting with the last phrase word
                    If pwC < 0 Then Return True
                    If Not WordMatchConj(w, CStr(keyPhraseWords(pwC))) Then Return False
                Next
                Return True
            End Function
            Public Function UnusedKeywords() As List(Of String)
                'Returns the list of Keywords (formatted) have not been marked as found (-> not seen in the page HTML)
                Dim L As New List(Of String)
                If Not _KeywordsFormattedUsage Is Nothing Then
                    For Each kvp As KeyValuePair(Of String, Integer) In _KeywordsFormattedUsage
                        ' Usage is only raised by IsKeyword, so before any scan every formatted
                        ' keyword is reported.
                        If kvp.Value < 1 Then L.Add(kvp.Key)
                    Next
                End If
                Return L
            End Function
            Public Function AddTResultItem_KeywordsInText(ByVal entityName As String, ByVal tR As zenleTro.PririRio.TResult, _
                                        ByVal tRItemID As String, ByVal weightNoKW As Integer, ByVal weightKWPresent As Integer, ByVal weightKPhrasePresent As Integer, ByVal textOrStatus As Object, Optional ByVal elemName As String = "", Optional ByVal textWithHighlightedKW As String = Nothing, Optional ByVal kwRes As KeywordScanResults = Nothing) As zenleTro.PririRio.TResultItem
                'Scans an Heading for keywords and/or key phrases
                '   textOrStatus can be either a text to be analyzed or a integer value with number of keyword matches. If not a text analysis, text with highlighted keywords is NOT highlighted.
                '   (So it can also pass simple status, which can be:
                '      0 ... keyword not found
                '      1 ... keyword found, but no phrase with > 1 KW present
                '      2 ... at least 1 phrase with 2+ KW found)
                If Me.Keywords(True).Count < 1 Then Return Nothing
                ' Reached only when the culture has formatted keywords; otherwise Nothing was
                ' returned and no item added. Both flags start True, so a textOrStatus that is
                ' neither String nor Integer reports the no-keyword message.
                Dim noKW As Boolean = True, noKPh As Boolean = True
                Dim res As String = ""
                Dim t As zenleTro.PririRio.TResultItem
                Dim kwCnt As Integer = 0
                Dim penaltyVal As Integer = 1
                Dim weightValue As Integer = weightNoKW
                Dim tHt As String = ""
                If Not textWithHighlightedKW Is Nothing Then
                    'Text with highlighted keywords and/or key phrases has been already crated, just pass it
                    tHt = textWithHighlightedKW
                End If

                If TypeOf textOrStatus Is String Then
                    'Text given
                    Dim textF As String = GLTools.RegExpDict.RX(GLTools.RegExpDict.EnuRegExp.AllWhiteSpacesAndLineBreaksAndNBSP).Replace(textOrStatus, " ")
                    ' kwRes positions must refer to textF. If whitespace normalisation changed the
                    ' length, the supplied positions no longer line up and the text is scanned
                    ' again; equal length is taken as unchanged.
                    If (kwRes Is Nothing) OrElse (Not textF.Length = textOrStatus.ToString().Length) Then
                        'No previous kw analyses results expecified -> include full search for keyphrase, if possible
                        kwRes = Me.ScanForKeyWordsAndPhrases(textF, False)
                    End If

                    noKW = kwRes.CountKW < 1
                    noKPh = kwRes.CountAllKPhraseMatches < 1
                    If Not noKW And textWithHighlightedKW Is Nothing Then
                        'Use (incorrect HTML) fast highlight of KW, if text with highlighted keywords and/or key phrases has not been already crated
                        tHt = HighlightKeywords(textF, kwRes, Nothing, Nothing, 160, 10, 10)
                    End If
                ElseIf TypeOf textOrStatus Is Integer Then
                    'Int - Status given
                    Dim intStatus As Integer = CInt(textOrStatus)
                    ' Below 1 means no keyword, 1 means a keyword without a phrase, and 2 or more
                    ' means a keyword and a phrase.
                    noKW = intStatus < 1
                    noKPh = intStatus < 2
                    'status value 1 = at least one KW, but no phrase with 2+ KW, 2 = at least 1 phrase with more KW
                End If
                ' penaltyVal stays 1 for no keyword and becomes 100 once any keyword is found; the
                ' weight chosen depends on whether a phrase was also found.
                If noKW Then
                    'No keywords found in the paragraph content
                    res = String.Format(My.Res.Analysis._0088, entityName)
                Else
                    'At least one keyword found; test phrase presence
                    penaltyVal = 100
                    If Not noKPh Then
                        'keyphrase found
                        weightValue = weightKPhrasePresent
                        res = String.Format(My.Res.Analysis._0089, entityName, tHt)
                    Else
                        'No keyphrase found, but single Keyword present
                        weightValue = weightKWPresent
                        If Me.KeyPhrases().Count > 0 Then
                            res = String.Format(My.Res.Analysis._0090, entityName, tHt)
                        Else
                            res = String.Format(My.Res.Analysis._0166, entityName, tHt)
                        End If
                    End If
                End If
                t = _P.AddTResultItem(tR, tRItemID, res, elemName, penaltyVal, weightValue)
                Return t
            End Function
            Public Function PhraseQuality(ByVal text As String, ByVal kwRes As KeywordScanResults, Optional ByVal kWTooFarInPhrase As Integer = -1) As EnuFPhraseQuality
                'Scans the text paragraph based on key words that were already found in the text (in kwRes)
                'Returns the quality flags of the text
                Dim res As EnuFPhraseQuality = EnuFPhraseQuality.None
                If GLTools.S0(text) OrElse kwRes Is Nothing Then Return res
                ' kwRes must come from scanning this same text, since its positions index into it.
                If kwRes.CountKW < 1 Then
                    'No KW in the text
                    res = res Or EnuFPhraseQuality.NoKW
                Else
                    'KW present
                    Dim ifp As Integer = kwRes.foundWordsPos(0) 'Index position of the first keyword
                    ' ifp is a character index into text. KWEarly is set when the first keyword
                    ' opens the text or fewer than kWTooFarInPhrase words precede it. In 'Our
                    ' fresh garden' with keyword 'garden' at 10, two words precede it, below 3.
                    If ifp = 0 Then
                        'KW is at the beginning of the text
                        res = res Or EnuFPhraseQuality.KWEarly
                    ElseIf ifp > 0 Then
                        'KW is inside of the text
                        Dim t As String = text.Substring(0, ifp)
                        Dim cnt As Integer = GLTools.StrCountWords(t)
                        If kWTooFarInPhrase < 0 Then kWTooFarInPhrase = C_KWTooFarInPhrase
                        If cnt < kWTooFarInPhrase Then res = res Or EnuFPhraseQuality.KWEarly
                    End If
                    ' foundWords is keyed by the matched keyword, so two forms of one keyword,
                    ' such as 'car' and 'cars', count as a repeat.
                    For Each wo As KeyValuePair(Of String, List(Of Integer)) In kwRes.foundWords
                        If Not wo.Value Is Nothing AndAlso wo.Value.Count > 1 Then
                            'This word is repeated many times, but the text should contain keywords uniquely.
                            res = res Or EnuFPhraseQuality.KWRepeats
                            Exit For
                        End If
                    Next
                End If

                If (res And EnuFPhraseQuality.None) <> 0 Then
                    'No two successive same word is present in the text. Order words in alphabetical order and watch for dual values (that are next ones)
                    Dim words As List(Of String) = GLTools.RegExpDict.RXAsList(text.ToLower, GLTools.RegExpDict.EnuRegExp.Words)
                    words.Sort()
                    Dim precWord As String = ""
                    For Each w As String In words
                        If Me.StopWordScore(w) < 0 Then
                            If String.Equals(w, precWord) Then
                                'Same word twice in a row
                                res = res Or EnuFPhraseQuality.WordRepeats
                                Exit For
                            Else
                                precWord = w
                            End If
                        End If
                    Next
                End If
                Return res
            End Function

#Region " --- Keywords formatting and comparison --- "
            ''' <summary>
            ''' Callers treat a score &gt;= 0 as a stop word or number and &lt; 0 as a content word;
            ''' loaded stop words all score 0.
            ''' </summary>
            Public Function StopWordScore(ByVal word As String, Optional ByVal alreadyFormatted As Boolean = True) As Integer
                'Returns score of keyword watch, 1-100 (the higher the better) if the word is in the watchdog list of stop words or the standard word is a text number. Otherwise returns -1
                Dim retScore As Integer = -1
                Dim langCode As String = _LangCode
                Dim d As Dictionary(Of String, Integer) = Nothing
                If Not alreadyFormatted Then word = word.ToLower.Trim()
                ' Lookup is by _LangCode exactly as the section header is written, since the
                ' dictionary is case-sensitive. A language without a section only gets the number
                ' check.
                If _StopWords.TryGetValue(langCode, d) Then
                    Dim i As Integer = -1
                    If d.TryGetValue(word, i) Then Return i
                End If
                ' Words that the Numbers pattern removes entirely score 0, like stop words.
                If String.IsNullOrEmpty(GLTools.RegExpDict.RXRemoveFrom(word, GLTools.RegExpDict.EnuRegExp.Numbers)) Then
                    Return 0
                End If
                Return retScore
            End Function
            Private Function _FormatKeyword(ByVal word As String) As String
                'Extract the keyword to compare
                Return zenleTro.Tools.Path.ReplaceAccentedChars(word.ToLower.Trim)
            End Function
            Private Function _FormatTextToSearchKeywords(ByVal text As String, Optional ByVal leaveComma As Boolean = False, Optional ByVal keepDash As Boolean = True) As String
                'For given text, replaces acents, and leaves just spaces and letters and numbers
                'Also replaces successive spaces to a single space char
                If String.IsNullOrEmpty(text) Then Return text
                Dim cR As String
                cR = _FormatKeyword(text)

                ' The placeholder is inserted after lowercasing, so a literal '_OE_COMMA_' in the
                ' input stays lowercase text and is not turned into a comma. The restore works
                ' only while the NonWord pattern leaves the placeholder intact.
                If leaveComma Then cR = cR.Replace(",", "_OE_COMMA_")

                'Replace all non-words,  and non words without dash
                Dim NonWord As GLTools.RegExpDict.EnuRegExp = IIf(keepDash, GLTools.RegExpDict.EnuRegExp.NonWords, GLTools.RegExpDict.EnuRegExp.NonWordsNoDash)
                cR = GLTools.RegExpDict.RX(NonWord).Replace(cR, " ")
                If leaveComma Then cR = cR.Replace("_OE_COMMA_", ",")

                'Replace all successive white spaces and NBSP regexps with a simple SPACE char and return the result
                cR = GLTools.RegExpDict.RX(GLTools.RegExpDict.EnuRegExp.AllWhiteSpacesAndLineBreaksAndNBSP).Replace(cR, " ")

                Return cR.Trim() 'Remove trailing spaces too
            End Function
            Friend Function WordMatchConj(ByVal w1 As String, ByVal w2 As String) As Boolean
                'Returns if two words (at least one formatted) can be matched e.g. regardles of their conjugation
                If w1 = w2 Then Return True
                'Words must begin with the same character
                If w1(0) <> w2(0) Then Return False
                Dim langCode As String
                ' Both words must be non-empty, since the first-character test indexes them.
                Dim wLenDiff As Integer = w2.Length - w1.Length
                If wLenDiff < 0 Then
                    Dim tm As String = w1
                    w1 = w2
                    w2 = tm
                    wLenDiff = -wLenDiff
                End If
                langCode = _LangCode

                'Compare w1 and w2
                If langCode = "EN" Then
                    ' w1 is now the shorter word. 'car'/'cars' differ by 1 and 'box'/'boxes' by 2.
                    If wLenDiff = 1 AndAlso w1 & "s" = w2 Then Return True
                    If wLenDiff = 2 AndAlso w1 & "es" = w2 Then Return True
                    Dim rxe As GLTools.RegExpDict.EnuRegExp
                    For Each rxe In C_KeywordCompRX_EN
                        'Compare words with a given RegExp
                        If _CompareByRegExp(w1, w2, GLTools.RegExpDict.RX(rxe), C_KeywordComp_LastDoubleLetters_EN) Then Return True
                    Next
                ElseIf langCode = "FR" Then
                    If wLenDiff = 1 AndAlso w1 & "s" = w2 Then Return True
                    ' Matches pairs such as 'cheveu'/'cheveux'.
                    If wLenDiff = 1 AndAlso w1(w1.Length - 1) = "u" AndAlso w1 & "x" = w2 Then Return True
                    ' Also matches 'cheval'/'chevaux' (lengths 6 and 7) and 'travail'/'travaux'
                    ' (equal length).
                    If wLenDiff <= 1 AndAlso w2.EndsWith("aux") Then
                        If w1.EndsWith("al") OrElse w1.EndsWith("ail") Then Return True
                    End If
                    ' The French conjugation patterns are applied only when the shorter word has
                    ' at least 4 letters.
                    If w1.Length >= 4 Then
                        Dim rxe As GLTools.RegExpDict.EnuRegExp
                        For Each rxe In C_KeywordCompRX_FR
                            'Compare words with a given RegExp
                            If _CompareByRegExp(w1, w2, GLTools.RegExpDict.RX(rxe), C_KeywordComp_LastDoubleLetters_FR) Then Return True
                        Next
                    End If
                End If

                ' Hyphenated words match when both halves match, split at the first dash of each;
                ' the dash must be inside the word, not at either end. For languages other than EN
                ' and FR this is the only rule beyond equality.
                Dim idx1 As Integer = w1.IndexOf("-")
                If idx1 > 0 AndAlso idx1 < w1.Length - 1 Then
                    'First part of w1 with a dash
                    Dim idx2 As Integer = w2.IndexOf("-")
                    If idx2 > 0 AndAlso idx2 < w2.Length - 1 Then
                        'First part of w2 with a dash
                        If WordMatchConj(w1.Substring(0, idx1), w2.Substring(0, idx2)) AndAlso WordMatchConj(w1.Substring(idx1 + 1), w2.Substring(idx2 + 1)) Then Return True
                    End If
                    Return False
                Else
                    Return False
                End If
            End Function
            Private _KeywordsFirst2CharsRegExp As Regex     'RegExp with first two characters of all formatted keywords (for fast testing of the keyword) 
            '^ab|^ac|^az$
            Private Function _CompareByRegExp(ByVal w1 As String, ByVal w2 As String, ByVal rx As Regex, Optional ByVal allowedLastLetterDouble As String = Nothing) As Boolean
                'Returns true if both words are equal after applying the RegExp 'rx' to remove typical english conjugations.
                'If words are not equal, letters listed in allowedLastLetterDouble param are removed from the last letter if double, before further comparison.
                w1 = rx.Replace(w1, "")
                w2 = rx.Replace(w2, "")
                If String.Equals(w1, w2) Then Return True
                If Not String.IsNullOrEmpty(allowedLastLetterDouble) Then
                    'Compare again, now with the last letter duplication excluded (to ignore star / stars, coat / to coat etc, but not slept / slep)
                    Dim l1 As Integer = w1.Length
                    Dim l2 As Integer = w2.Length
                    Dim lD As Integer = l2 - l1
                    If lD = 1 Or lD = -1 Then
                        If lD = -1 Then
                            'let w2 be the longer word
                            Dim tm As String = w2
                            w2 = w1
                            w1 = tm
                            l1 = l2
                            l2 = w2.Length
                        End If
                        ' After the swap w2 is one letter longer. The match holds when w2 is w1
                        ' plus a repeat of w1's last letter and that letter is allowed:
                        ' 'plan'/'plann' matches in English, where n is listed.
                        Dim LastLetter As Char = w2(l1 - 1)
                        If w1(l1 - 1) = LastLetter AndAlso LastLetter = w2(l1) AndAlso allowedLastLetterDouble.Contains(LastLetter) Then Return True
                    End If
                End If
                Return False
            End Function
#End Region


        End Class

        Private Shared C_StopWords_Add_to_all_langs() As String = {"br", "nbsp", "lt", "gt", "amp"}
        Private _Info As Dictionary(Of String, CultureInfo)
        Private Const C_ConjugationsEnabled As Boolean = True
        Private Const C_ConjugationsEnabled_EN As Boolean = True  'derived from C_ConjugationsEnabled
        Private Shared C_KeywordCompRX_EN() As GLTools.RegExpDict.EnuRegExp = {
            GLTools.RegExpDict.EnuRegExp.KW_EN_Plural_Y_IES,
            GLTools.RegExpDict.EnuRegExp.KW_EN_Plural_F_FE_VES,
            GLTools.RegExpDict.EnuRegExp.KW_EN_Plural_Ex_Man,
            GLTools.RegExpDict.EnuRegExp.KW_EN_Plural_Ex_Woman,
            GLTools.RegExpDict.EnuRegExp.KW_EN_Plural_Ex_Child,
            GLTools.RegExpDict.EnuRegExp.KW_EN_Plural_Ex_Tooth,
            GLTools.RegExpDict.EnuRegExp.KW_EN_Plural_Ex_Foot,
            GLTools.RegExpDict.EnuRegExp.KW_EN_Plural_Ex_Mouse
            }
        Private Shared C_KeywordCompRX_FR() As GLTools.RegExpDict.EnuRegExp = {
            GLTools.RegExpDict.EnuRegExp.KW_FR_Conjug_ER,
            GLTools.RegExpDict.EnuRegExp.KW_FR_Conjug_IR,
            GLTools.RegExpDict.EnuRegExp.KW_FR_Conjug_RE
        }
        ''' <summary>
        ''' Final letters whose doubling _CompareByRegExp ignores, per language.
        ''' </summary>
        Private Shared C_KeywordComp_LastDoubleLetters_EN As String = "bcdfghjklmnpqrstvxzw"
        Private Shared C_KeywordComp_LastDoubleLetters_FR As String = "lts"
        Private Shared _StopWords As Dictionary(Of String, Dictionary(Of String, Integer))
        Private Const CW_KWAbsent As Integer = 200
        Private Const CW_KWPresent As Integer = 40
        ''' <summary>
        ''' Compared with the word count of the raw meta content, not with the number of
        ''' comma-separated entries.
        ''' </summary>
        Private Const C_KWTooManyWords As Integer = 40
        Private Const CW_KWTooManyWords As Integer = 10
        ''' <summary>
        ''' Used both as the word gap allowed inside a key phrase and as the number of leading words
        ''' that still count as KWEarly.
        ''' </summary>
        Private Const C_KWTooFarInPhrase As Integer = 3
        Private Const CW_KWStopWord As Integer = 20
        Public Const cID As String = "Keywords"

        Protected Overrides Sub RegisterTResults()
            Dim tKW As String = ""
            Dim tPh As String = ""
            tKW = TRSerials.Keywords
            ParamsTResult.RegisterTitle_Type_Token_Addr(tKW, My.Res.Analysis._0073, My.Res.Analysis._0074, EnuIconType.Hint, _
                         "<6>", "1-401-403", False)
        End Sub

        Protected Function InsureInfo(ByVal culture As String) As CultureInfo
            'Creates anew an info structure for a given culture and stores it into the _Info
            'Cannot be called from the constructor (as _P is undefined)
            If String.IsNullOrEmpty(culture) Then Return Nothing
            ' Reuses an existing entry, so its parsed keywords and usage counts persist until
            ' InfoCultures is cleared.
            If Not InfoCultures.ContainsKey(culture) Then InfoCultures(culture) = New CultureInfo(Me, culture)
            Return InfoCultures(culture)
        End Function

        Friend Property InfoCultures() As Dictionary(Of String, CultureInfo)
            Get
                If _Info Is Nothing Then _Info = New Dictionary(Of String, CultureInfo)
                Return _Info
            End Get
            Set(ByVal value As Dictionary(Of String, CultureInfo))
                _Info = value
            End Set
        End Property

        Default Friend Property Info(ByVal culture As String) As CultureInfo
            'Default Page culture info
            Get
                Dim v As CultureInfo = Nothing
                ' A culture without an entry falls back to 'DEFAULT'; the result is Nothing when
                ' neither exists.
                If Not InfoCultures.TryGetValue(culture, v) Then
                    If culture = "DEFAULT" OrElse Not InfoCultures.TryGetValue("DEFAULT", v) Then v = Nothing
                End If
                Return v
            End Get
            Set(ByVal value As CultureInfo)
                If Not String.IsNullOrEmpty(culture) Then InfoCultures(culture) = value
            End Set
        End Property
#End Region


        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        ''' <summary>
        ''' Drops all per-culture keywords and usage counts; the parse cache is kept.
        ''' </summary>
        Friend Overrides Sub ClearOnEndPageAnalysis()
            _Info = Nothing
        End Sub

        Public Function AnalyseAll(ByVal dHTML As DIPageSrcHTML, ByVal dParsed As DIPageSrcParsed) As Boolean
            If Not dParsed.IsSet Then Return False

            'Check that stop words are loaded
            LoadStopWords()

            'Load possible parse cache date from now
            Me.ParseCache.SetSrc(dHTML, dParsed)
            Me.ParseCache.UpdateIfNeeded()

            'Get the project cultures
            Dim lstCult As List(Of String) = Me.Manager.LinkedModuleManager.GetProjectCultures()

            ' Per-culture info is rebuilt from scratch each run. Stop words were loaded above
            ' because ParseUserKeywords filters with StopWordScore, and one culture that throws
            ' aborts the whole analysis with False.
            InfoCultures.Clear()        'reset info
            For Each culture In lstCult
                InsureInfo(culture)
                Try
                    Me.Info(culture).ParseUserKeywords(dHTML, dParsed)
                Catch ex As Exception
                    Console.BugCapture(ex)
                    Return False
                End Try
            Next

            'Detect Presence of required metas in the HTML document
            If Not AnalyseKeywordsSpecifiedByUserInMetas(dHTML, lstCult) Then Return False
            Return True
        End Function

        Public Function IsKeyword(ByVal word As String, ByVal culture As String) As Boolean
            'Test whether the given word is a keyword (no need for edit delimiters in the text)
            Return Not Me.Info(culture).IsKeyword(word, False, Nothing) Is Nothing
        End Function

        Private Function AnalyseKeywordsSpecifiedByUserInMetas(ByVal dHTML As DIPageSrcHTML, ByVal cultures As List(Of String)) As Boolean
            'Checks the keywords given by the user in the META tags of each culture
            Dim inf As CultureInfo
            Dim cult As String
            Dim metaKW As String
            Dim wordCount As Integer
            Dim tItem As zenleTro.PririRio.TResultItem
            Dim tR As zenleTro.PririRio.TResult
            Dim stopWordsList As String
            Dim tStopItem As zenleTro.PririRio.TResultItem
            For Each cult In cultures
                tR = GetTResult(TRSerials.Keywords, cult)
                inf = Me.Info(cult)
                tItem = Nothing
                wordCount = 0
                metaKW = inf.MetaKeywords
                If String.IsNullOrEmpty(metaKW) Then
                    'No keywords given
                    tItem = AddTResultItem(tR, "01KW_PRESENCE", My.Res.Analysis._0083, "", 1, CW_KWAbsent)
                Else
                    wordCount = GLTools.StrCountWords(metaKW, False)
                    If wordCount > C_KWTooManyWords Then
                        'Too many keywords
                        tItem = AddTResultItem(tR, "01KW_PRESENCE", My.Res.Analysis._0084, "", 1, CW_KWTooManyWords)
                    Else
                        tItem = AddTResultItem(tR, "01KW_PRESENCE", My.Res.Analysis._0085, "", 100, CW_KWPresent)
                    End If
                End If
                tItem.SetRunTool(My.Res.Analysis._0205, "Config", New String() {"Name", "keywords", "Location", "SEO"}, 0)

                ' Stop-word listing runs only when the meta content has words.
                If wordCount > 0 Then
                    'List the keywords that are stop words
                    stopWordsList = ""
                    ' The unformatted list is used because stop words are only excluded from the
                    ' formatted one.
                    For Each kw As String In Me.Info(cult).Keywords(False)
                        If inf.StopWordScore(kw, True) <> -1 Then
                            stopWordsList = DBTools.AddWithSeparator(stopWordsList, """" & kw & """", ", ")
                        End If
                    Next
                    If Not String.IsNullOrEmpty(stopWordsList) Then
                        tStopItem = AddTResultItem(tR, "02KW_STOPWORDS", String.Format(My.Res.Analysis._0086, stopWordsList), "", 1, CW_KWStopWord)
                        tStopItem.SetRunTool(My.Res.Analysis._0205, "Config", New String() {"Name", "keywords", "Location", "SEO"}, 0)
                    End If
                End If
            Next
            Return True
        End Function

#Region " --- Shared functions - keywords highlight --- "

        Friend Shared Function HighlightKeywords(ByVal text As String, ByVal kw As CultureInfo.KeywordScanResults, Optional ByVal highlightSections As List(Of Drawing.Point) = Nothing, Optional ByVal highlightClass As String = Nothing, Optional ByVal maxResultLen As Integer = 120, Optional ByVal beforeLen As Integer = 10, Optional ByVal afterLen As Integer = 10, Optional ByVal maxInterDistanceToMerge As Integer = 8, Optional ByVal kwTagOpen As String = "<b>", Optional ByVal kwTagClose As String = "</b>") As String
            'Highlights keywords (incorrect HTML replacement tolerating broken HTML).
            '   text ... Original text
            '   kw ... Keyword scan results
            '   maxInterDistanceToMerge ... distance in which two keywords should still be merged 

            'Scans the text paragraph returns formatted paragraph with <B> tags around keywords and optionally with a <span class='glHLSect'> surrounding the given section. To avoid tag errors (invalid HTML), the function detects and avoids intersections of            
            ' highlightSection tags and <b> tags
            '
            'This is a simple, robust (cannot crash) but incorrect HTML replacement bypassing HTML validity: the produced HTML output can contain repeated <b> or </span> tags
            '
            'If highlightSections is Nothing, no highlight tags are added.
            '
            If String.IsNullOrEmpty(text) OrElse kw.foundWordsPos Is Nothing OrElse kw.foundWordsPos.Count < 1 Then Return ""
            ' Every position used below comes from kw.foundMatches, so kw must be the scan of this
            ' exact text string.
            Dim doCheckIntersectsWithHighlight As Boolean = Not highlightSections Is Nothing
            Dim shownPartsOrig As New List(Of Drawing.Point)
            Dim shownPartsModified As New List(Of Drawing.Point)
            Dim kwSegmModified As New List(Of Drawing.Point)
            Dim tP = New Drawing.Point(0, 0)
            Dim tP2 = New Drawing.Point(0, 0)
            Dim res As String = ""

            'Highlight keywords in the text
            Dim lastEndPos As Integer = -1
            For Each m As Match In kw.foundMatches
                'Process all matching positions
                Dim pos As Integer = m.Index 'Index of the match start position
                Dim mlen As Integer = m.Length 'length of the matched string
                If mlen < 1 Then Continue For

                Dim beginMerged As Boolean = False
                Dim endNotFound As Boolean = True

                Dim kwBeg As Integer = pos - beforeLen
                Dim kwEndP As Integer

                'Begining of the kw section
                If kwBeg < 0 Then kwBeg = 0
                ' A first window reaching within maxInterDistanceToMerge of the text start begins
                ' at 0, so no ellipsis precedes it.
                If lastEndPos < 0 AndAlso kwBeg - maxInterDistanceToMerge <= 0 Then
                    'First match, no substantial text before
                    kwBeg = 0
                ElseIf lastEndPos >= 0 AndAlso kwBeg - lastEndPos <= maxInterDistanceToMerge Then
                    'lastEndPos is given & distance between this and previous section is small -> merge
                    beginMerged = True
                    kwBeg = lastEndPos + 1

                    'Correct the result to match in the kwBeg
                    If kwBeg > pos Then
                        ' The previous window already ran past this keyword's start. Its extra
                        ' characters are cut from the end of res so the keyword is emitted again
                        ' with tags. With lastEndPos=24 and pos=20, kwBeg is 25 and the last 5
                        ' characters of res are dropped.
                        res = res.Substring(0, res.Length - (kwBeg - pos))
                        kwBeg = pos
                    End If
                Else
                    If kwBeg > 0 Then
                        'Add ... chars of skipped part of the text with an tolerance of max. 2 dots at given fragment ending (such as: .., ... .... etc)
                        If res.Length < 3 Then
                            res &= "..."
                        ElseIf res(res.Length - 1) <> "." Then
                            res &= "..."
                        ElseIf res(res.Length - 2) <> "." Then
                            res &= ".."
                        ElseIf res(res.Length - 3) <> "." Then
                            res &= "."
                        End If
                        'Find first space from beginning of this fragment (or limit)
                        If kwBeg < text.Length AndAlso text(kwBeg) <> " " Then
                            'Search backwards with a min. grace of 2 chars
                            Dim spcAfter As Integer = GLTools.StrFindClosestPosAround(text, " ", kwBeg, -2, 4)
                            ' A nearby space replaces the start only when it lies before the
                            ' keyword. A semicolon is tried next, with the window starting just
                            ' after it.
                            If spcAfter >= 0 AndAlso spcAfter < pos Then
                                'A SPACE was found
                                kwBeg = spcAfter
                            Else
                                Dim spsCln As Integer = GLTools.StrFindClosestPosAround(text, ";", kwBeg, 0, 3)
                                If spsCln >= 0 AndAlso spsCln + 1 < pos Then
                                    'A semicolon or space was found
                                    kwBeg = spsCln + 1
                                End If
                            End If
                        End If
                    End If
                End If

                'End of the kw section
                kwEndP = pos + mlen - 1 + afterLen
                ' A window ending within maxInterDistanceToMerge of the end runs to the last
                ' character, so no trailing ellipsis is needed.
                If kwEndP + maxInterDistanceToMerge >= text.Length Then
                    'no substantial text after
                    kwEndP = text.Length - 1
                ElseIf text(kwEndP) <> " " Then
                    'Search backwards with a min. grace of 2 chars
                    Dim spcAfter As Integer = GLTools.StrFindClosestPosAround(text, " ", kwEndP, -4, 2)
                    ' The end snaps to a nearby space only if that space stays after the keyword.
                    ' Otherwise it stops before a nearby & so a character entity is not cut in
                    ' half.
                    If spcAfter >= 0 AndAlso spcAfter > pos + mlen - 1 Then
                        'A SPACE was found
                        kwEndP = spcAfter
                    Else
                        Dim spcEnd As Integer = GLTools.StrFindClosestPosAround(text, "&", kwEndP, -3, 0)
                        If spcEnd >= 0 AndAlso spcEnd - 1 > pos + mlen - 1 Then
                            'An & char was found (possible start of an HTML tag/char after the match)
                            kwEndP = spcEnd - 1
                        End If
                    End If
                End If

                Dim nextKWAsWell As Boolean = False
                If kwBeg <= pos And kwEndP >= pos + mlen - 1 Then
                    'one KW including its section is inside the given section

                    'Add 2 points defining the selection range (without/with highlight)
                    If doCheckIntersectsWithHighlight Then
                        ' tP (original text) and tP2 (res) describe one shown fragment. A new,
                        ' unmerged fragment first saves the finished previous pair; a merged one
                        ' keeps extending the current pair.
                        If tP.Y > 0 And Not beginMerged Then
                            'create a new section
                            shownPartsOrig.Add(New Drawing.Point(tP))
                            shownPartsModified.Add(New Drawing.Point(tP2))
                        End If
                        If Not beginMerged Then
                            tP.X = kwBeg
                            tP2.X = res.Length
                        End If
                    End If
                    Dim highlightKWText As String = "<b>" & m.Value & "</b>"

                    'Restrict the result length, if applicable (if the segment end was too far and is restricted)
                    Dim kwRelB As Integer = pos - kwBeg
                    Dim kwRelE As Integer = kwRelB + mlen - 1
                    Dim lastKWAdded As String = GLTools.StrReplaceInBetween(text.Substring(kwBeg, kwEndP - kwBeg + 1), kwRelB, kwRelE, highlightKWText)

                    'Abort, Result would be too long
                    nextKWAsWell = (res.Length + lastKWAdded.Length <= maxResultLen)
                    If Not nextKWAsWell Then
                        If beginMerged Then
                            Exit For
                        Else
                            ' Marks the half-built pair, whose X already points at the dropped
                            ' fragment, so the check after the loop does not save it.
                            tP.Y = -1       'do not add more sections when the first on is not present (for further analysis of selection!)
                            Exit For
                        End If
                    Else
                        If doCheckIntersectsWithHighlight Then
                            ' Recorded in res coordinates before the append, built from the
                            ' literal bold tags above. X is where the opening tag starts and Y is
                            ' the last character of the closing tag.
                            kwSegmModified.Add(New Drawing.Point(res.Length + kwRelB, res.Length + kwRelB + highlightKWText.Length - 1))
                        End If
                        res &= lastKWAdded

                        'Add 2 points defining the selection range (without/with highlight)
                        If doCheckIntersectsWithHighlight Then
                            tP.Y = kwEndP
                            tP2.Y = res.Length - 1
                        End If
                    End If
                End If

                lastEndPos = kwEndP
                If Not nextKWAsWell Then Exit For
            Next

            ' Saves the last fragment unless it was marked with Y=-1.
            If doCheckIntersectsWithHighlight AndAlso tP.Y > 0 Then
                'create a new section
                shownPartsOrig.Add(New Drawing.Point(tP))
                shownPartsModified.Add(New Drawing.Point(tP2))
            End If

            ' A closing ellipsis is added when the last shown window stops before the text's end,
            ' counting dots already there so at most three end the result.
            If lastEndPos + 1 < text.Length AndAlso text.Length > 3 Then
                'Not the end of paragraph -> Terminate the last kw fragment
                If res(res.Length - 1) <> "." Then
                    'Terminate previous sentence (so there should not be ending .. or ...
                    res &= "..."
                ElseIf res(res.Length - 2) <> "." Then
                    res &= ".."
                ElseIf res(res.Length - 3) <> "." Then
                    res &= "."
                End If
            End If

            If Not highlightSections Is Nothing Then
                'If a section was selected by an user, highligt the keywords separately to avoid overlap with the user selected text (avoid invalid HTML)
                res = _ApplyAdditionalHighlight(res, highlightSections, shownPartsOrig, shownPartsModified, kwSegmModified, kwTagOpen.Length, _
                                                kwTagClose.Length, highlightClass)
            End If
            Return res
        End Function

        Private Shared Function _ApplyAdditionalHighlight(ByVal modifiedText As String, ByVal highlightSectionsOrig As List(Of Drawing.Point), _
                                                        ByVal shownPartsOrig As List(Of Drawing.Point), ByVal shownPartsModified As List(Of Drawing.Point), _
                                                        ByVal kwSegmModified As List(Of Drawing.Point), _
                                                        ByVal kwTagOpenLen As Integer, ByVal kwTagCloseLen As Integer, ByVal highlightClass As String) As String
            'highlightSectionsOrig ... Selected sections y the User, in the ORIGINAL, unformatterd text
            'shownPartsOrig/Modified ... original/modified fragments that are SOWN in the modifiedText. shownPartsOrig positions are given in the original text coord. system.
            'kwSegmModified ... original start & end positions of BOLD tags in the modified text
            Try
                ' The two lists are walked in parallel below, so differing counts leave the text
                ' without section highlight.
                If shownPartsOrig.Count <> shownPartsModified.Count Then
                    Console.ErrorCapture("Error highlighting text: " & modifiedText)
                    Return modifiedText
                End If
                If highlightClass Is Nothing Then highlightClass = "glHLSect"

                Dim parts As New List(Of Integer)
                Dim openTag As String = String.Format("<span class='{0}'>", highlightClass)
                Dim closeTag As String = "</span>"

                'fix kw segment intersection with highlightSections, sort both params by in the original text
                highlightSectionsOrig.Sort(Function(a As Drawing.Point, b As Drawing.Point) a.X.CompareTo(b.X))
                For Each hs As Drawing.Point In highlightSectionsOrig
                    ' Empty or reversed sections are ignored.
                    If hs.X < hs.Y Then
                        'Valid highlight section
                        Dim pRShowOrig As List(Of Drawing.Point).Enumerator = shownPartsOrig.GetEnumerator
                        Dim pRShowNew As List(Of Drawing.Point).Enumerator = shownPartsModified.GetEnumerator
                        While pRShowOrig.MoveNext
                            'Ignore text fragments-fregments intersection
                            pRShowNew.MoveNext()
                            If pRShowOrig.Current.Y >= hs.X Then
                                'Possibility of text fragment-fragment intersection => terminate the inner loop if no intersection is deteted
                                If pRShowOrig.Current.X > hs.Y Then Exit While

                                Dim sP As Integer = hs.X
                                If sP < pRShowOrig.Current.X Then sP = pRShowOrig.Current.X
                                Dim sP2 As Integer = hs.Y
                                If sP2 > pRShowOrig.Current.Y Then sP2 = pRShowOrig.Current.Y

                                'Shift the select-part intersection positions by the modification between the orig - display
                                Dim delta As Integer = pRShowNew.Current.X - pRShowOrig.Current.X
                                sP += delta
                                sP2 += delta

                                'Ignore selected fragment - kw fragment intersection
                                Dim kwTag4 As Integer = kwTagOpenLen + kwTagCloseLen
                                For Each kwPart As Drawing.Point In kwSegmModified
                                    'Ignore KW - select section intersection (only in the shown-selected interval)
                                    If kwPart.Y >= pRShowNew.Current.X Then
                                        If kwPart.X > sP2 Then Exit For
                                        Dim kwB As Integer = kwPart.X
                                        ' kwB..kwE is the keyword's own text in coordinates where
                                        ' its tags are not yet counted. With the default tags (3
                                        ' and 4 characters) and a 5-letter word at kwPart=(10,21),
                                        ' kwE is 21-7=14, so the letters span 10 to 14.
                                        Dim kwE As Integer = kwPart.Y - kwTag4
                                        'the selection starts either before the first || inside KW section
                                        Dim selP1_LeftKW As Boolean = sP > kwB And sP <= kwE
                                        Dim selP1_EqualsKW As Boolean = sP = kwB
                                        Dim selP2_InKW As Boolean = sP2 >= kwB And sP2 < kwE
                                        Dim selP2_EqualsKW As Boolean = sP2 = kwE
                                        Dim rightStrictKWIntersect As Boolean = Not selP1_LeftKW And selP2_InKW
                                        Dim leftStrictKWIntersect As Boolean = selP1_LeftKW And Not selP2_InKW

                                        ' True when the selection lies inside the keyword's
                                        ' letters. It is then moved past the opening tag so the
                                        ' span nests inside the bold tags instead of crossing
                                        ' them.
                                        Dim noKWIntersect As Boolean = (selP1_LeftKW Or selP1_EqualsKW) And (selP2_InKW Or selP2_EqualsKW)

                                        ' Partial overlaps are cut back to the keyword's edge so
                                        ' the span tags never interleave with the bold tags; the
                                        ' overlapping letters stay bold only.
                                        If rightStrictKWIntersect Then
                                            'For Y param only partial intersection (without inside kw intersection) or complete intersection are considered
                                            sP2 = kwB - 1
                                        ElseIf leftStrictKWIntersect Then
                                            'For X param only partial intersection (without inside kw intersection) or complete intersection are considered
                                            sP = kwE + 1
                                        End If

                                        ' Once the selection ends at or before this keyword,
                                        ' neither this nor any later keyword shifts it, since
                                        ' kwSegmModified is in text order.
                                        If sP2 <= kwB Then Exit For
                                        If noKWIntersect Then
                                            'Skip the kw class tags - do not intersect
                                            sP += kwTagOpenLen
                                            sP2 += kwTagOpenLen
                                            Exit For
                                        Else
                                            'Repositiong the keyword or selection after the KW start or between KW - add more tags (kw tags surround the selection) or selection from kw
                                            If sP <= kwB And sP2 >= kwE Then
                                                'selection contains completely the keyword
                                                sP2 += kwTag4
                                            Else
                                                'selection contains a part of the keyword; the KW is after currently processed selection
                                                sP += kwTag4
                                                sP2 += kwTag4
                                            End If
                                        End If
                                    End If
                                Next
                                If sP < sP2 Then
                                    'Indicate that a selection needs to be highligted
                                    parts.Add(sP * 2)
                                    parts.Add((sP2 + 1) * 2 + 1)
                                End If
                            End If
                        End While
                    End If
                Next

                If parts.Count < 1 Then Return modifiedText
                parts.Sort()
                ' Capacity is the text plus one open and one close tag per span, as parts holds
                ' two entries per span.
                Dim res As New System.Text.StringBuilder(modifiedText.Length + (parts.Count >> 1) * (openTag.Length + closeTag.Length) + 1)

                'modify by correcting the modifiedText by parts
                Dim prevIndx As Integer = 0

                For Each vi As Integer In parts
                    Dim vv As Integer = vi >> 1
                    If vv - prevIndx > 0 AndAlso vv < modifiedText.Length Then
                        res.Append(modifiedText.Substring(prevIndx, vv - prevIndx))
                    End If
                    If vi And 1 Then
                        res.Append(closeTag)
                    Else
                        res.Append(openTag)
                    End If
                    prevIndx = vv
                Next
                If prevIndx < modifiedText.Length Then res.Append(modifiedText.Substring(prevIndx))

                Return res.ToString()
            Catch ex As Exception
                ' Any failure returns the keyword-only highlighting unchanged.
                Return modifiedText
            End Try
        End Function

#End Region

#Region " --- Stop words vocabulary --- "
        Private Sub LoadStopWords()
            'loads stop word list from attached resource
            'currently the method uses stop words from file installed by installation

            Try
                ' Stop words are shared and loaded once per process. After a missing file or a
                ' failed load, the empty or partial dictionary stays and is not retried.
                If Not _StopWords Is Nothing Then Exit Sub  'Stop word are already laoded
                _StopWords = New Dictionary(Of String, Dictionary(Of String, Integer))

                Dim sWFilePath As String = Manager.LinkedModuleManager.GetOEProject.AppFolderPath & "/Config/StopWordList.txt"
                Dim btgfo As New IO.FileInfo(sWFilePath)
                If Not btgfo.Exists Then
                    Console.ErrorCapture("No stopword file found: " & sWFilePath)
                    Exit Sub
                End If
                Dim linesInFile As String() = System.IO.File.ReadAllLines(sWFilePath, System.Text.Encoding.UTF8)
                If linesInFile Is Nothing OrElse linesInFile.Length < 1 Then Exit Sub

                Dim lst As New List(Of String)
                Dim [cLng] As String = "EN" 'default language

                Dim sWDict As Dictionary(Of String, Integer)
                sWDict = New Dictionary(Of String, Integer)
                ' Words before any language header belong to EN.
                _StopWords([cLng]) = sWDict

                For Each l As String In linesInFile
                    Dim t As String = l
                    If t.StartsWith("[") Then
                        'New language section
                        [cLng] = t.Substring(1, t.IndexOf("]") - 1)
                        If Not _StopWords.ContainsKey([cLng]) Then _StopWords([cLng]) = New Dictionary(Of String, Integer)
                        lst.Add(t)
                    Else
                        t = t.Trim().ToLower()
                        If String.IsNullOrEmpty(t) Then
                            ' Blank lines are kept so they do not change the line count.
                            lst.Add(t)
                            Continue For
                        End If
                        sWDict = _StopWords([cLng])
                        If sWDict.ContainsKey(t) Then
                            Continue For
                        Else
                            lst.Add(t)
                            ' Multi-word lines are kept in the file but never added to the lookup.
                            If t.Contains(" ") Then Continue For
                            sWDict(t) = 0
                        End If
                    End If
                Next
                ' The count differs only when a duplicate within a section was dropped. The file
                ' is then rewritten with its word lines trimmed and lowercased, and a failed write
                ' is ignored.
                If lst.Count <> linesInFile.Length Then
                    'Remove empty or identical stop words 
                    linesInFile = lst.ToArray()
                    If Not btgfo.IsReadOnly Then
                        Try
                            System.IO.File.WriteAllLines(sWFilePath, linesInFile, System.Text.Encoding.UTF8)
                        Catch ex As Exception
                        End Try
                    End If
                End If
                ' Added after the rewrite so these entries are never written to the file.
                For Each sWDict In _StopWords.Values
                    For Each sW As String In C_StopWords_Add_to_all_langs
                        sWDict(sW) = 0
                    Next
                Next
            Catch ex As Exception
                Console.BugCapture(ex, "Stop words - loading error")
            End Try
        End Sub

#End Region


    End Class
End Namespace
