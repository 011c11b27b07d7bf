' Shared helpers for the page editor's database features. They cover a capped error log and a
' one-shot check that every source referenced by a page's dynamic values still exists, plus string
' and name utilities, language lookups over the active-language configuration, hand-built JSON
' fragments, and an HTTP POST path that sends SQL to a proxy script. DBRequest splits a batch on
' SQLSeparator, routes each statement through GetPHP and joins the replies with the same
' separator. CurrForm, CurrPage and CurrFrmPageEdit hold optional overrides that take precedence
' over the editor's current form until set back to Nothing, and CurrDynS reads through CurrPage.
' The nested LSFusion class reduces a set of per-culture texts to one shared text plus per-culture
' insertions keyed by position.
Namespace DB

    Public Class DBTools

        Public Const PrefID As String = "oeid"
        Public Const PrefForeignKey As String = "oe_"
        Public Const PrefTab As String = "oe_"
        Public Const PrefComboTab As String = "oe_u_"
        ''' <summary>
        ''' DBRequest uses this to split multi-statement SQL, and it also ends every reply segment
        ''' with it, so callers can split the combined reply the same way.
        ''' </summary>
        Public Const SQLSeparator As String = ";NQ;"
        Public Const OBSOLETE__SQLInsAutoIncPref As String = "__INAI"
        Public Const SQLPackLinkValue As String = "__VAL"
        Public Const SQLPackLinkPKey As String = "__PK"
        Public Const HTMLInputValSeparator As String = ",,"

        ''' <summary>
        ''' Holds the most recent error messages, capped at 40 by DBErrorLog with the oldest dropped
        ''' first; DBErrorsResetLog empties it.
        ''' </summary>
        Private Shared DBErrorsList As List(Of String) = New List(Of String)

        ''' <summary>
        ''' TestDBStructureOnce sets this only when it logged a broken source. A passing check
        ''' therefore runs again on the next call, while a failing one stays silent until
        ''' DBErrorsResetLog clears the flag.
        ''' </summary>
        Private Shared DBStructureTestRun As Boolean = False

        ''' <summary>
        ''' Maps a plain letter to the accented letters it replaces; built on the first call to
        ''' SafeSourceName and reused afterwards.
        ''' </summary>
        Private Shared DictSpecChar As Dictionary(Of String, String) = Nothing

        ''' <summary>
        ''' DBRequest posts every SQL statement to this endpoint; it is public so it can be pointed
        ''' elsewhere before requests are made.
        ''' </summary>
        Public Shared DBProxyURL As String = "http://127.0.0.1/W/DB/proxy.php"

        ''' <summary>
        ''' Empty or null messages are not stored, but the trim to 40 entries still runs; with 41
        ''' stored, the oldest is removed.
        ''' </summary>
        Friend Shared Sub DBErrorLog(ByVal descr As String)
            If S1(descr) Then
                DBErrorsList.Add(descr)
            End If
            Do While DBErrorsList.Count > 40
                DBErrorsList.RemoveAt(0)
            Loop
        End Sub

        Friend Shared Function DBErrorsPresent() As Boolean
            Return DBErrorsList.Count > 0
        End Function

        Friend Shared Sub DBErrorsResetLog()
            DBErrorsList.Clear()
            DBStructureTestRun = False
        End Sub

        ''' <summary>
        ''' Joins every entry, each followed by a newline, so two errors "a" and "b" give "a",
        ''' newline, "b", newline. Clearing after printing also resets the structure-test flag,
        ''' which lets TestDBStructureOnce run and report again.
        ''' </summary>
        Friend Shared Function DBErrorsPrintLog(Optional showMsgBox As Boolean = False, Optional clearAfterPrint As Boolean = True) As String
            If DBErrorsList.Count < 1 Then Return ""
            Dim r As String = ""
            For Each st As String In DBErrorsList
                r &= st & System.Environment.NewLine
            Next
            If showMsgBox Then Modules.ModMsgBox.OEMsgBox(r, Modules.ModMsgBox.MsgBoxType.Info, "DB Errors")
            If clearAfterPrint Then DBErrorsResetLog()
            Return r
        End Function

        ''' <summary>
        ''' Collects every source ID the structure declares, then checks the referenced source IDs
        ''' of each non-empty dynamic value against that list. Each missing ID is logged for that
        ''' value, naming the filter, condition, action or formatted item that uses the value when
        ''' one can be found. The method does nothing when a previous run found errors or when no
        ''' structure is given.
        ''' </summary>
        Friend Shared Sub TestDBStructureOnce(ByVal ds As WebElement.PageDynStructure)
            If DBStructureTestRun Or ds Is Nothing Then Return
            Dim errorFound As Boolean = False
            Dim allSources As List(Of String) = ds.DynGetAllSources(False)
            ' A null source list is treated as empty, so every referenced source is then reported
            ' as broken.
            If allSources Is Nothing Then allSources = New List(Of String)
            ' Iterates a new list built from DynValues rather than the structure's own list.
            Dim allDBValues As New List(Of DBValues.DBValue)(ds.DynValues)
            Dim pageElements As List(Of WebElement.Elements.ElementBase) = Nothing
            ' Without a page, pageElements stays Nothing and is passed on as such to the user
            ' lookup.
            If ds.Page IsNot Nothing Then pageElements = ds.Page.GetElementsCache(True)
            For Each dbv As DBValues.DBValue In allDBValues
                If dbv.Empty Then Continue For
                Dim dbvSources As List(Of String) = dbv.FindAllSrcIDs
                If dbvSources Is Nothing OrElse dbvSources.Count < 1 Then Continue For
                For Each srcID As String In dbvSources
                    If allSources.Contains(srcID) Then Continue For
                    Dim m As String = String.Format("Broken source {0} ", srcID)
                    Dim user As Object = ds.DynFindDBValueUser(dbv, pageElements)
                    If user IsNot Nothing Then
                        m &= System.Environment.NewLine & "  "
                        ' The first type matched in this chain decides the label written after the
                        ' source ID.
                        If TypeOf user Is Actions.DBFilter Then
                            m &= "in FILTER " & CType(user, Actions.DBFilter).Name(True)
                        ElseIf TypeOf user Is Actions.DBCondition Then
                            m &= "in CONDITION " & CType(user, Actions.DBCondition).Name(True)
                        ElseIf TypeOf user Is Actions.DBActionBase Then
                            m &= "in ACTION " & CType(user, Actions.DBActionBase).Name(True)
                        ElseIf TypeOf user Is DBValues.DBFormattedItem Then
                            Dim u As DBValues.DBFormattedItem = CType(user, DBValues.DBFormattedItem)
                            If u.LinkedToHTMLModifier Then
                                m &= "in element's HTML Modifier: " & u.ID
                            Else
                                m &= "in FormattedItem " & u.ID
                            End If
                        End If
                    End If
                    DBErrorLog(m)
                    errorFound = True
                Next
            Next
            DBStructureTestRun = errorFound
        End Sub

        Public Shared Function S0(ByVal st As String) As Boolean
            Return String.IsNullOrEmpty(st)
        End Function
        Public Shared Function S1(ByVal st As String) As Boolean
            Return Not String.IsNullOrEmpty(st)
        End Function

        ''' <summary>
        ''' Returns True when any argument is null or empty. The optional third and fourth arguments
        ''' default to a non-empty value, so a two-argument call checks only the first two.
        ''' </summary>
        Public Shared Function S0m(ByVal st1 As String, ByVal st2 As String, Optional st3 As String = "1", Optional st4 As String = "1") As Boolean
            Return String.IsNullOrEmpty(st1) OrElse String.IsNullOrEmpty(st2) OrElse String.IsNullOrEmpty(st3) OrElse String.IsNullOrEmpty(st4)
        End Function
        ''' <summary>
        ''' Compares text forms, so the Integer 1 and "1" are equal. Two Nothing values are equal;
        ''' Nothing against a value is not.
        ''' </summary>
        Public Shared Function StringEqual(ByVal o1 As Object, ByVal o2 As Object) As Boolean
            Return (o1 Is Nothing And o2 Is Nothing) OrElse (o1 IsNot Nothing AndAlso o2 IsNot Nothing AndAlso o1.ToString = o2.ToString)
        End Function


        ''' <summary>
        ''' Counts overlapping occurrences because each search resumes one character after the
        ''' previous match: "aaaa" with "aa" gives 3. Null or empty input gives 0.
        ''' </summary>
        Public Shared Function CountSubstr(ByVal st As String, ByVal subst As String) As Integer
            If S0(st) OrElse S0(subst) Then Return 0
            Dim outVal As Integer = 0
            Dim indexFound As Integer = -1
            Do
                indexFound = st.IndexOf(subst, indexFound + 1)
                If indexFound < 0 Then
                    Exit Do
                Else
                    outVal += 1
                End If
            Loop
            Return outVal
        End Function
        ''' <summary>
        ''' Zero or negative n gives an empty string; "ab" with 3 gives "ababab".
        ''' </summary>
        Public Shared Function StrRepeat(ByVal st As String, ByVal n As Integer) As String
            Dim r As String = ""
            Do While n > 0
                r &= st
                n -= 1
            Loop
            Return r
        End Function

        ''' <summary>
        ''' Returns the text before the first separator: "a.b.c" gives "a". With no separator the
        ''' whole text comes back.
        ''' </summary>
        Public Shared Function FirstInSplit(ByVal st As String, Optional separator As String = ".") As String
            If S0(st) OrElse S0(separator) Then Return st
            Dim i As Integer = st.IndexOf(separator)
            If i < 0 Then Return st
            Return st.Substring(0, i)
        End Function

        ''' <summary>
        ''' Returns the text after the first separator: "a.b.c" gives "b.c". Unlike FirstInSplit, a
        ''' missing separator yields an empty string.
        ''' </summary>
        Public Shared Function AllExceptFirstInSplit(ByVal st As String, Optional separator As String = ".") As String
            If S0(st) OrElse S0(separator) Then Return st
            Dim i As Integer = st.IndexOf(separator)
            If i < 0 Then Return ""
            ' Moves i to the separator's last character so the substring starts right after it;
            ' for "a::b" with "::", i goes from 1 to 2 and the result is "b".
            i += separator.Length - 1
            Return st.Substring(i + 1)
        End Function

        ''' <summary>
        ''' Returns the text after the last separator: "a.b.c" gives "c". A missing separator
        ''' returns the whole text.
        ''' </summary>
        Public Shared Function LastInSplit(ByVal st As String, Optional separator As String = ".") As String
            If S0(st) OrElse S0(separator) Then Return st
            Dim i As Integer = st.LastIndexOf(separator)
            If i < 0 Then Return st
            Return st.Substring(i + separator.Length)
        End Function

        ''' <summary>
        ''' Returns the text before the last separator: "a.b.c" gives "a.b". A missing separator
        ''' gives an empty string, mirroring AllExceptFirstInSplit.
        ''' </summary>
        Public Shared Function AllExceptLastInSplit(ByVal st As String, Optional separator As String = ".") As String
            If S0(st) OrElse S0(separator) Then Return st
            Dim i As Integer = st.LastIndexOf(separator)
            If i < 0 Then Return ""
            Return st.Substring(0, i)
        End Function
        ''' <summary>
        ''' Returns the text after the first stLeft, up to the next stRight that follows it; a
        ''' missing right marker takes the rest of the text. "x[ab]y" with "[" and "]" gives "ab",
        ''' and a missing left marker gives an empty string.
        ''' </summary>
        Public Shared Function StrExtractBetween(text As String, stLeft As String, stRight As String) As String
            If String.IsNullOrEmpty(text) Then Return ""
            Dim pos0 As Integer = text.IndexOf(stLeft)
            If pos0 < 0 Then Return ""
            pos0 += stLeft.Length
            Dim pos1 As Integer = text.IndexOf(stRight, pos0)
            If pos1 < 0 Then pos1 = text.Length
            Return text.Substring(pos0, pos1 - pos0)
        End Function

        ''' <summary>
        ''' Splits on a separator of any length and keeps empty pieces, so "a..b" on "." gives a,
        ''' empty, b, and a trailing separator adds a final empty item. Null or empty input returns
        ''' Nothing rather than an empty list. StrMergeList with the same separator rebuilds the
        ''' text.
        ''' </summary>
        Public Shared Function ExplodeIntoList(ByVal st As String, Optional separator As String = ".") As List(Of String)
            If S0(st) OrElse S0(separator) Then Return Nothing
            Dim r As New List(Of String)
            Dim len As Integer = separator.Length
            Dim pos As Integer = -1
            Dim pos0 As Integer = 0
            Do
                pos = st.IndexOf(separator, pos0)
                If pos < 0 Then
                    Exit Do
                End If
                r.Add(st.Substring(pos0, pos - pos0))
                pos0 = pos + len
            Loop
            r.Add(st.Substring(pos0))
            Return r
        End Function

        ''' <summary>
        ''' Puts the separator only between items; a null or empty list gives an empty string.
        ''' </summary>
        Public Shared Function StrMergeList(ByVal l As List(Of String), Optional separator As String = ".") As String
            If l Is Nothing OrElse l.Count < 1 Then Return ""
            Dim r As String = ""
            Dim firstItem As Boolean = True
            For Each st As String In l
                If firstItem Then
                    r = st
                Else
                    r &= separator & st
                End If
                firstItem = False
            Next
            Return r
        End Function
        ''' <summary>
        ''' Repeatedly cuts from the first opening marker through the next closing marker after it,
        ''' markers included, until no complete pair remains: "a&lt;b&gt;c&lt;d&gt;e" gives "ace".
        ''' An opening marker with no closer ends the loop and is kept.
        ''' </summary>
        Public Shared Function RemoveTags(ByVal st As String, Optional t1 As String = "<", Optional t2 As String = ">") As String
            If S0(st) Then Return st
            Dim pos0 As Integer
            Dim pos1 As Integer
            Do
                pos0 = st.IndexOf(t1)
                If pos0 < 0 Then Exit Do
                pos1 = st.IndexOf(t2, pos0)
                If pos1 < 0 Then Exit Do
                ' Points pos1 at the closer's last character so the removed length covers closers
                ' longer than one character.
                pos1 += t2.Length - 1
                st = st.Remove(pos0, pos1 - pos0 + 1)
            Loop
            Return st
        End Function
        ''' <summary>
        ''' Delegates to RemoveTags with caller-chosen start and end markers, so the same rules on
        ''' unmatched markers apply.
        ''' </summary>
        Public Shared Function RemoveBlocks(ByVal st As String, ByVal bStart As String, ByVal bEnd As String) As String
            Return RemoveTags(st, bStart, bEnd)
        End Function

        Public Shared Function JSONFromObj(ByVal o As Object) As String
            Return WebElement.Utils.JsonSerializer(o)
        End Function

        Public Shared Function JSONToObj(ByVal o As Object, Optional tp As Type = Nothing) As Object
            Return WebElement.Utils.JsonDeSerializer(CStr(o), tp)
        End Function

        Public Shared Function HTMLEncode(ByVal st As String) As String
            Return System.Web.HttpUtility.HtmlEncode(st)
        End Function

        Public Shared Function HTMLDecode(ByVal st As String) As String
            Return System.Web.HttpUtility.HtmlDecode(st)
        End Function

        ''' <summary>
        ''' Trims surrounding whitespace, strips any leading CRLF pairs and lone CRs, then trims
        ''' again. Each step returns early once nothing is left.
        ''' </summary>
        Public Shared Function TrimSpacesAndLineBreaks(ByVal st As String) As String
            If S0(st) Then Return st
            st = st.Trim
            If S0(st) Then Return st
            Do While st.StartsWith(vbCrLf)
                st = st.Substring(vbCrLf.Length)
            Loop
            If S0(st) Then Return st
            Do While st.StartsWith(vbCr)
                st = st.Substring(1)
            Loop
            If S0(st) Then Return st
            st = st.Trim
            Return st
        End Function

        ''' <summary>
        ''' Returns a name with an incrementation. (ex: element45 -> element46)
        ''' </summary>
        Public Shared Function IncName(ByVal name As String) As String
            ' Collects the run of trailing digits from right to left, parses it, adds one and
            ' appends the new number. Leading zeros are lost, so "a009" becomes "a10", and a name
            ' without trailing digits gets 1 appended, so "item" becomes "item1". A digit run too
            ' large for Integer makes Integer.Parse throw.
            If S0(name) Then Return name
            Dim nexti As String = ""
            Dim st As String = name
            Dim lastDigit As String
            Do While st.Length > nexti.Length
                lastDigit = st.Substring(st.Length - 1 - nexti.Length, 1)
                ' Comparing the single character with "0" and "9" tests whether it is a decimal
                ' digit.
                If (lastDigit < "0" Or lastDigit > "9") Then Exit Do
                nexti = lastDigit & nexti
            Loop
            st = st.Substring(0, st.Length - nexti.Length)
            Dim i As Integer = 0
            If nexti.Length > 0 Then i = Integer.Parse(nexti)
            i += 1
            nexti = i.ToString
            st &= nexti
            Return st
        End Function

        ''' <summary>
        ''' Connects two expressions with a separator (default: ', '). It avoids getting an unneeded separator at start when first is empty.
        ''' </summary>
        Public Shared Function AddWithSeparator(ByVal st As String, ByVal addst As String, Optional separator As String = ", ") As String
            ' When st is not empty, the separator is added even if addst is empty.
            If S0(st) Then Return addst
            Return st & separator & addst
        End Function

        ''' <summary>
        ''' Wraps each dot-separated part in backticks, so "db.tab" becomes "`db`.`tab`". Text that
        ''' already starts with a backtick is returned unchanged, so a second call does not quote it
        ''' again.
        ''' </summary>
        Public Shared Function SQLName(ByVal st As String) As String
            If S0(st) Then Return st
            If st.StartsWith("`") Then Return st 'already transformed
            Return "`" & st.Replace(".", "`.`") & "`"
        End Function

        ''' <summary>
        ''' Scales each RGB channel by modRate and floors the result, so R 200 with 0.5 gives 100.
        ''' Alpha comes from the argument, not from the source color. A rate that pushes a channel
        ''' above 255 or below 0 makes Color.FromArgb throw.
        ''' </summary>
        Public Shared Function ColorModify(ByVal c As System.Drawing.Color, ByVal modRate As Double, Optional ByVal alpha As Integer = 255) As Drawing.Color
            Dim ca(2) As Integer
            ca(0) = c.R
            ca(1) = c.G
            ca(2) = c.B
            For rgb As Integer = 0 To 2
                ca(rgb) = CInt(Math.Floor(ca(rgb) * modRate))
            Next
            Return Drawing.Color.FromArgb(alpha, ca(0), ca(1), ca(2))
        End Function

        ''' <summary>
        ''' Uses the first object's Equals, so unlike StringEqual it does not treat 1 and "1" as
        ''' equal. Nothing equals only Nothing.
        ''' </summary>
        Public Shared Function EqualOrNothing(ByVal o1 As Object, ByVal o2 As Object) As Boolean
            If o1 Is Nothing Then Return o2 Is Nothing
            Return o1.Equals(o2)
        End Function

        ''' <summary>
        ''' Returns the culture of the structure's page, or the DEFAULT marker when there is no
        ''' structure or page.
        ''' </summary>
        Public Shared Function CurrCulture(ByVal ds As WebElement.PageDynStructure) As String
            If ds IsNot Nothing AndAlso ds.Page IsNot Nothing Then Return ds.Page.Culture
            Return "DEFAULT"
        End Function

        ''' <summary>
        ''' Applies the same fallback, reading the page of the currently active editor form.
        ''' </summary>
        Public Shared Function CurrCulture() As String
            If BaseForm.CurrentFrmPageEdit IsNot Nothing AndAlso BaseForm.CurrentFrmPageEdit.PageConnection.Page IsNot Nothing Then Return BaseForm.CurrentFrmPageEdit.PageConnection.Page.Culture
            Return "DEFAULT"
        End Function

        ''' <summary>
        ''' Uppercases the configured application culture and maps it to a language code. It returns
        ''' DEFAULT when the first two letters match the default language's true code (a
        ''' case-sensitive comparison), then the code of the language LangIndByCode finds, and
        ''' otherwise the uppercased culture itself. With no default language the true code is
        ''' empty, so the length test fails and that match is skipped.
        ''' </summary>
        Public Shared Function AppCulture(Optional ByVal defCultureTrueCode As String = Nothing) As String
            Dim acul As String = Tools.Common.ApplicationConfig.Culture.ToUpper
            If S0(defCultureTrueCode) Then
                defCultureTrueCode = LangCodeByInd(LangDefaultIndInList, True)
            End If
            If acul.Length >= 2 And defCultureTrueCode.Length >= 2 AndAlso acul.StartsWith(defCultureTrueCode.Substring(0, 2)) Then Return "DEFAULT"
            Dim indAcul As Integer = LangIndByCode(acul)
            If indAcul >= 0 Then Return LangCodeByInd(indAcul, False)
            Return acul
        End Function

        ''' <summary>
        ''' Selects which field of each active language LangActiveList returns; lmCodeName gives
        ''' "[code] name".
        ''' </summary>
        Public Enum EnuLangListMode
            lmCODE
            lmTRUECODE
            lmNAME
            lmCodeName
        End Enum
        ''' <summary>
        ''' Returns one string per active language, in configuration order, or Nothing when the
        ''' configuration or the list is missing.
        ''' </summary>
        Public Shared Function LangActiveList(Optional ByVal mode As EnuLangListMode = EnuLangListMode.lmNAME) As List(Of String)
            If Tools.Common.GlobalConfiguration Is Nothing Then Return Nothing
            Dim llist As List(Of WebSite.Config.Language) = Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage
            If llist Is Nothing Then Return Nothing
            Dim r As New List(Of String)
            For Each lg As WebSite.Config.Language In llist
                Select Case mode
                    Case EnuLangListMode.lmCODE
                        r.Add(lg.Code)
                    Case EnuLangListMode.lmTRUECODE
                        r.Add(lg.TrueCode)
                    Case EnuLangListMode.lmNAME
                        r.Add(lg.Name)
                    Case EnuLangListMode.lmCodeName
                        r.Add(String.Format("[{0}] {1}", lg.Code, lg.Name))
                    Case Else
                        Return Nothing
                End Select
            Next
            Return r
        End Function
        ''' <summary>
        ''' Returns the position of the first active language flagged as default, or -1. This index
        ''' space matches LangCodeByInd and LangIndByCode.
        ''' </summary>
        Public Shared Function LangDefaultIndInList() As Integer
            If Tools.Common.GlobalConfiguration Is Nothing Then Return -1
            Dim llist As List(Of WebSite.Config.Language) = Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage
            If llist Is Nothing Then Return -1
            Dim i As Integer = 0
            For Each lg As WebSite.Config.Language In llist
                If lg.DefaultLanguage Then Return i
                i += 1
            Next
            Return -1
        End Function
        ''' <summary>
        ''' An exact match on Code or TrueCode wins first. Only after that is the first language
        ''' whose TrueCode starts with the culture's first two characters taken, so a regional
        ''' variant falls back to a language sharing its prefix. Returns -1 when nothing matches.
        ''' </summary>
        Public Shared Function LangIndByCode(ByVal culture As String) As Integer
            If S0(culture) OrElse Tools.Common.GlobalConfiguration Is Nothing Then Return -1
            Dim llist As List(Of WebSite.Config.Language) = Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage
            If llist Is Nothing Then Return -1
            Dim i As Integer = 0
            For Each lg As WebSite.Config.Language In llist
                If lg.Code = culture OrElse lg.TrueCode = culture Then Return i
                i += 1
            Next
            If culture.Length >= 2 Then
                i = 0
                For Each lg As WebSite.Config.Language In llist
                    If lg.TrueCode.StartsWith(culture.Substring(0, 2)) Then Return i
                    i += 1
                Next
            End If
            Return -1
        End Function
        ''' <summary>
        ''' Walks the active list to entry i and returns its TrueCode or Code. An out-of-range index
        ''' or missing configuration yields DEFAULT for codes and an empty string for true codes.
        ''' </summary>
        Public Shared Function LangCodeByInd(ByVal i As Integer, Optional ByVal trueCode As Boolean = False) As String
            Dim defCode As String = "DEFAULT"
            If trueCode Then defCode = ""
            If i < 0 OrElse Tools.Common.GlobalConfiguration Is Nothing Then Return defCode
            Dim llist As List(Of WebSite.Config.Language) = Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage
            If llist Is Nothing Then Return defCode
            Dim iv As Integer = i
            For Each lg As WebSite.Config.Language In llist
                If iv = 0 Then
                    If trueCode Then Return lg.TrueCode Else Return lg.Code
                End If
                iv -= 1
            Next
            Return defCode
        End Function

        ''' <summary>
        ''' Returns the entry for the culture, where an empty culture means DEFAULT. If that entry
        ''' is absent and considerDefault is set, the DEFAULT entry is used. Otherwise, and also for
        ''' a null string, the result is Nothing.
        ''' </summary>
        Public Shared Function LSVal(ByVal ls As WebElement.DataType.LocalizableString, ByVal culture As String, ByVal considerDefault As Boolean) As String
            If ls Is Nothing Then Return Nothing
            If S0(culture) Then culture = "DEFAULT"
            If ls.Items.ContainsKey(culture) Then Return ls.GetValue(culture)
            If Not considerDefault OrElse culture = "DEFAULT" OrElse Not ls.Items.ContainsKey("DEFAULT") Then
                Return Nothing
            Else
                Return ls.GetValue("DEFAULT")
            End If
        End Function

        ''' <summary>
        ''' Wraps LSVal for printing: it always falls back to DEFAULT and turns a missing value into
        ''' an empty string.
        ''' </summary>
        Public Shared Function LSPrint(ByVal ls As WebElement.DataType.LocalizableString, Optional ByVal culture As String = "DEFAULT") As String
            Dim r As String = LSVal(ls, culture, True)
            If r Is Nothing Then Return ""
            Return r
        End Function

        ''' <summary>
        ''' Once set, this value is returned instead of the editor's current form; setting it back
        ''' to Nothing restores the fallback.
        ''' </summary>
        Friend Overloads Shared Property CurrForm As Object
            Get
                If _CurrForm IsNot Nothing Then Return _CurrForm
                Return BaseForm.CurrentFrmPageEdit
            End Get
            Set(value As Object)
                _CurrForm = value
            End Set
        End Property
        Private Shared _CurrForm As Object = Nothing

        ''' <summary>
        ''' Follows the same override pattern: a set page wins, then the page of the current editor
        ''' form's connection, otherwise Nothing.
        ''' </summary>
        Friend Overloads Shared Property CurrPage As WebElement.Page
            Get
                If _CurrPage IsNot Nothing Then Return _CurrPage
                If BaseForm.CurrentFrmPageEdit IsNot Nothing AndAlso BaseForm.CurrentFrmPageEdit.PageConnection IsNot Nothing Then Return BaseForm.CurrentFrmPageEdit.PageConnection.Page
                Return Nothing
            End Get
            Set(value As WebElement.Page)
                _CurrPage = value
            End Set
        End Property
        Private Shared _CurrPage As WebElement.Page = Nothing

        ''' <summary>
        ''' Follows the same override pattern for the edit form itself.
        ''' </summary>
        Friend Overloads Shared Property CurrFrmPageEdit As Forms.FrmPageEdit
            Get
                If _CurrFrmPageEdit IsNot Nothing Then Return _CurrFrmPageEdit
                Return BaseForm.CurrentFrmPageEdit
            End Get
            Set(value As Forms.FrmPageEdit)
                _CurrFrmPageEdit = value
            End Set
        End Property
        Private Shared _CurrFrmPageEdit As Forms.FrmPageEdit = Nothing

        ''' <summary>
        ''' Returns the dynamic structure of CurrPage, so it follows any override set on CurrPage.
        ''' </summary>
        Public Overloads Shared Function CurrDynS() As WebElement.PageDynStructure
            Dim pg As WebElement.Page = CurrPage
            If pg Is Nothing Then Return Nothing
            Return pg.DB
        End Function

        ''' <summary>
        ''' Compares directory plus file name without extension, ignoring case, so paths that differ
        ''' only in extension or letter case match. Any null or empty path gives False.
        ''' </summary>
        Public Shared Function Link_PagePathsMatch(ByVal path1 As String, ByVal path2 As String) As Boolean
            If DBTools.S0m(path1, path2) Then Return False
            path1 = Tools.Path.CombinePath(OEIO.Path.GetDirectoryName(path1, True, True), OEIO.Path.GetFileNameWithoutExtension(path1, True, True), "/"c)
            path2 = Tools.Path.CombinePath(OEIO.Path.GetDirectoryName(path2, True, True), OEIO.Path.GetFileNameWithoutExtension(path2, True, True), "/"c)
            Return StringEqual(path1.ToUpper, path2.ToUpper)
        End Function

        ''' <summary>
        ''' Rewrites a name into identifier-style characters. Characters in the A to z string range,
        ''' digits, underscore and dollar pass through, ß becomes ss, and accented letters map to
        ''' their base letter through DictSpecChar. In strict mode, spaces, hyphens and unmapped
        ''' characters become underscores, so "Crème brûlée" gives "Creme_brulee"; in non-strict
        ''' mode they stay as they are.
        ''' </summary>
        Public Shared Function SafeSourceName(ByVal name As String, Optional strict As Boolean = True) As String
            If S0(name) Then Return name
            If strict Then name = name.Replace(" ", "_")
            name = name.Replace("ß", "ss")
            If DictSpecChar Is Nothing Then
                DictSpecChar = New Dictionary(Of String, String)
                With DictSpecChar
                    .Add("A", "ÄÀÁÂÃǍ")
                    .Add("a", "äàáâãǎ")
                    .Add("C", "ÇĆĈČ")
                    .Add("c", "çćĉč")
                    .Add("D", "ĎĐ")
                    .Add("d", "đ")
                    .Add("E", "ÈÉÊËĚ")
                    .Add("e", "èéêëě")
                    .Add("G", "ĜĢ")
                    .Add("g", "ĝ")
                    .Add("H", "Ĥ")
                    .Add("h", "ĥ")
                    .Add("I", "ÌÍÎ")
                    .Add("i", "íîï")
                    .Add("J", "Ĵ")
                    .Add("j", "ĵ")
                    .Add("K", "Ķ")
                    .Add("k", "ķ")
                    .Add("L", "ĹĻŁ")
                    .Add("l", "ĺļł")
                    .Add("N", "ÑŃŇ")
                    .Add("n", "ñńň")
                    .Add("O", "ÖÒÓÔÕ")
                    .Add("o", "öòóôõø")
                    .Add("R", "ŔŘ")
                    .Add("r", "ŕř")
                    .Add("S", "ßŚŜŞŠ")
                    .Add("s", "śŝşš")
                    .Add("T", "Ť")
                    .Add("U", "ÜÙÚÛŨŲ")
                    .Add("u", "üùúûũų")
                    .Add("W", "Ŵ")
                    .Add("w", "ŵ")
                    .Add("Y", "ÝŶŸ")
                    .Add("y", "ýÿŷ")
                    .Add("Z", "ŹŽ")
                    .Add("z", "źž")
                End With
            End If
            Dim r As String = ""
            For ip As Integer = 0 To name.Length - 1
                Dim c As String = name.Substring(ip, 1)
                ' Characters in the A to z string range, underscore, digits and dollar skip all
                ' replacement.
                If Not ((c >= "A" And c <= "z") OrElse c = "_" OrElse (c >= "0" And c <= "9") OrElse c = "$") Then
                    If c = "-" And strict Then
                        c = "_"
                    Else
                        Dim cf As Boolean = False
                        ' Scans the entries in turn; the first plain letter whose accent list
                        ' contains the character replaces it.
                        For Each k As KeyValuePair(Of String, String) In DictSpecChar
                            If k.Value.Contains(c) Then
                                c = k.Key
                                cf = True
                                Exit For
                            End If
                        Next
                        ' Non-strict mode keeps an unmapped character unchanged.
                        If Not cf And strict Then c = "_"
                    End If
                End If
                r &= c
            Next
            Return r
        End Function

        ''' <summary>
        ''' Appends key:value with no quoting or escaping, followed by a comma unless addC is False;
        ''' callers remove or avoid the trailing comma.
        ''' </summary>
        Public Shared Sub SBAddValuePair(ByVal r As System.Text.StringBuilder, ByVal st1 As String, ByVal st2 As String, Optional addC As Boolean = True)
            r.AppendFormat("{0}:{1}", st1, st2)
            If addC Then r.Append(",")
        End Sub
        ''' <summary>
        ''' Quotes only the name; val is inserted raw, so it must already be valid JSON, such as a
        ''' number or an object. A null name appends nothing.
        ''' </summary>
        Public Shared Sub SBAddNamedValue(ByVal r As System.Text.StringBuilder, ByVal stname As String, ByVal val As String, Optional addC As Boolean = True)
            If stname Is Nothing Then Exit Sub
            stname = """" & stname & """"
            SBAddValuePair(r, stname, val, addC)
        End Sub
        ''' <summary>
        ''' Quotes both sides and writes a null value as the JSON literal null. Neither string is
        ''' escaped, so callers pass text without quotes or backslashes.
        ''' </summary>
        Public Shared Sub SBAddStringPair(ByVal r As System.Text.StringBuilder, ByVal st1 As String, ByVal st2 As String, Optional addC As Boolean = True)
            If st1 Is Nothing Then Exit Sub
            st1 = """" & st1 & """"
            If st2 Is Nothing Then st2 = "null" Else st2 = """" & st2 & """"
            SBAddValuePair(r, st1, st2, addC)
        End Sub
        ''' <summary>
        ''' Builds a JSON object from string pairs, so a:"1" and b:Nothing give {"a":"1","b":null},
        ''' and the last trailing comma is removed. A null or empty dictionary gives the literal
        ''' null rather than {}.
        ''' </summary>
        Public Shared Function JSONStringDictionary(ByVal dict As Dictionary(Of String, String)) As String
            If dict Is Nothing OrElse dict.Count < 1 Then Return "null"
            Dim sb As New System.Text.StringBuilder
            For Each k As String In dict.Keys
                SBAddStringPair(sb, k, dict(k))
            Next
            If sb.Length > 0 Then sb.Remove(sb.Length - 1, 1)
            Return "{" & sb.ToString & "}"
        End Function
        ''' <summary>
        ''' Merges one object's members into another at the text level: existing {"a":1} with add
        ''' {"b":2} gives {"a":1,"b":2}. Braces around add and a trailing comma are stripped,
        ''' missing braces on existing are tolerated, and an empty existing returns just the wrapped
        ''' add.
        ''' </summary>
        Public Shared Function JSONAddToEnd(ByVal existing As String, ByVal add As String) As String
            If S0(add) Then Return existing
            If add.StartsWith("{") AndAlso add.EndsWith("}") Then
                add = add.Substring(1, add.Length - 2)
            End If
            If add.EndsWith(",") Then add = add.Substring(0, add.Length - 1)
            If S0(existing) Then Return "{" & add & "}"
            If Not existing.StartsWith("{") Then existing = "{" & existing
            If existing.EndsWith("}") Then existing = existing.Substring(0, existing.Length - 1)
            existing &= "," & add & "}"
            Return existing
        End Function
        ''' <summary>
        ''' Posts params as a form-encoded body and returns the response text. Values are
        ''' URI-escaped but keys are not, and the body starts with an ampersand. An empty URL, null
        ''' params, a non-OK status or any exception all yield an empty string, so callers cannot
        ''' tell a failure from an empty reply.
        ''' </summary>
        Public Shared Function GetPHP(ByVal url As String, Optional ByVal params As Dictionary(Of String, String) = Nothing) As String
            If S0(url) Or params Is Nothing Then Return ""
            Dim res As String = ""
            Dim byteParams() As Byte = Nothing
            Try
                Dim s As String = ""
                If params IsNot Nothing Then
                    For Each k As KeyValuePair(Of String, String) In params
                        s &= "&" & k.Key & "=" & System.Uri.EscapeDataString(k.Value)
                    Next
                End If
                ' Escaped values are pure ASCII; keys are encoded as given.
                byteParams = System.Text.Encoding.ASCII.GetBytes(s)
                Dim wreq As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)
                wreq.UserAgent = "OE Agent"
                wreq.Method = "POST"
                wreq.ContentType = "application/x-www-form-urlencoded"
                wreq.ContentLength = byteParams.Length
                If byteParams.Length > 0 Then
                    Dim streamData As IO.Stream = wreq.GetRequestStream()
                    streamData.Write(byteParams, 0, byteParams.Length)
                    streamData.Close()
                End If
                ' GetResponse throws for error statuses, and the empty Catch turns that into an
                ' empty result.
                Dim wrep As System.Net.HttpWebResponse = CType(wreq.GetResponse, System.Net.HttpWebResponse)
                If wrep.StatusCode <> System.Net.HttpStatusCode.OK Then Return ""
                Dim reader As New System.IO.StreamReader(wrep.GetResponseStream())
                res = reader.ReadToEnd()
            Catch
            End Try
            Return res
        End Function
        ''' <summary>
        ''' Text starting with { or [ is sent whole as one request. Other text is split on
        ''' SQLSeparator with empty pieces dropped, and each statement is posted to DBProxyURL in
        ''' the sql field. Each reply is followed by SQLSeparator, so "A;NQ;B" gives
        ''' replyA;NQ;replyB;NQ;, and a failed statement leaves an empty slot. A null database or
        ''' empty SQL returns an empty string.
        ''' </summary>
        Public Shared Function DBRequest(ByVal db As DBSrc.DBDatabase, ByVal sql As String) As String
            If S0(sql) Or db Is Nothing Then Return ""
            Dim allSQL() As String
            If sql.StartsWith("{") OrElse sql.StartsWith("[") Then
                ReDim allSQL(0)
                allSQL(0) = sql
            Else
                allSQL = sql.Split(New String() {SQLSeparator}, System.StringSplitOptions.RemoveEmptyEntries)
            End If
            Dim resPHP As String = ""
            For ism As Integer = 0 To allSQL.Length - 1
                If S0(allSQL(ism)) Then Continue For
                Dim thisResult As String = ""
                Dim prxParams As New Dictionary(Of String, String)
                prxParams.Add("sql", allSQL(ism))
                thisResult = GetPHP(DBProxyURL, prxParams)
                resPHP &= thisResult & SQLSeparator
            Next
            Return resPHP
        End Function

        ''' <summary>
        ''' An untagged control with children is treated as a container, and EnableFrmTaggedItems
        ''' recurses into it. Any other control is switched when its tag matches by text, and its
        ''' visibility follows the enabled state when requested. A tagged control with children is
        ''' switched itself if its tag matches; otherwise its children are searched.
        ''' </summary>
        Private Shared Sub __EnableControl(ByVal cControl As System.Windows.Forms.Control, ByVal tag As Object, ByVal enable As Boolean, Optional changeVisibility As Boolean = False)
            Dim hasSubControls As Boolean = cControl.Controls IsNot Nothing AndAlso cControl.Controls.Count > 0 AndAlso cControl.Tag Is Nothing 'if no tag, will scan tagged subcontrols 
            If StringEqual(tag, cControl.Tag) AndAlso Not hasSubControls Then
                cControl.Enabled = enable
                If changeVisibility Then cControl.Visible = enable
            Else
                EnableFrmTaggedItems(tag, enable, changeVisibility, cControl)
            End If
        End Sub

        ''' <summary>
        ''' Acts only on layout items whose own tag matches. The hosted control then goes through
        ''' __EnableControl, which compares that control's own tag again, and the item's layout
        ''' visibility follows enable when changeVisibility is set.
        ''' </summary>
        Private Shared Sub __EnableLayoutItem(ByVal cControl As DevExpress.XtraLayout.LayoutControlItem, ByVal tag As Object, ByVal enable As Boolean, Optional changeVisibility As Boolean = False)
            If StringEqual(tag, CType(cControl, DevExpress.XtraLayout.BaseLayoutItem).Tag) Then
                If cControl.Control IsNot Nothing Then __EnableControl(cControl.Control, tag, enable, changeVisibility)
                If changeVisibility Then
                    If enable Then
                        CType(cControl, DevExpress.XtraLayout.BaseLayoutItem).Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                    Else
                        CType(cControl, DevExpress.XtraLayout.BaseLayoutItem).Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Searching into the form, disable or enable a control (and his descendents) depending of his tag
        ''' </summary>
        Public Shared Sub EnableFrmTaggedItems(ByVal tag As Object, ByVal enable As Boolean, Optional changeVisibility As Boolean = False, Optional ByVal parent As System.Windows.Forms.Control = Nothing)
            ' Layout controls have their root group's items walked first. Every parent then has
            ' its child controls walked, and __EnableControl recurses back here for untagged
            ' containers, so the whole tree below parent is covered. parent must be given, because
            ' its Controls collection is read.
            If TypeOf parent Is DevExpress.XtraLayout.LayoutControl AndAlso CType(parent, DevExpress.XtraLayout.LayoutControl).Root IsNot Nothing Then
                For Each t In CType(parent, DevExpress.XtraLayout.LayoutControl).Root.Items
                    If TypeOf t Is DevExpress.XtraLayout.LayoutControlItem Then
                        __EnableLayoutItem(CType(t, DevExpress.XtraLayout.LayoutControlItem), tag, enable, changeVisibility)
                    Else
                        If TypeOf t Is System.Windows.Forms.Control Then
                            __EnableControl(CType(t, System.Windows.Forms.Control), tag, enable, changeVisibility)
                        End If
                    End If
                Next
            End If

            If parent.Controls Is Nothing OrElse parent.Controls.Count < 1 Then Exit Sub
            For Each ctrl As System.Windows.Forms.Control In parent.Controls
                __EnableControl(ctrl, tag, enable, changeVisibility)
            Next
        End Sub

        ''' <summary>
        ''' Runs the connection hook before an upload, but only when database features are on,
        ''' passing the login script's site-relative path.
        ''' </summary>
        Friend Shared Sub OnStartUpload()
            If DBElem.WEDynamic.DBFunctionalityActivated Then
                DBSrc.DBConn.OnUploadStart(Nothing, "WEFiles/Server/DB/sqllogin.php")
            End If
        End Sub
        ''' <summary>
        ''' Resolves the upload folder, defaulting to the temporary upload directory, and returns if
        ''' it is empty or does not exist. For an FTP connection whose host name ends with one
        ''' specific suffix, it first creates a sessions subfolder. Errors in that step are captured
        ''' and do not stop the final step, which writes the database connections into the login
        ''' script when database features are on.
        ''' </summary>
        Friend Shared Sub OnEndUpload(Optional uploadPath As String = "")
            If S0(uploadPath) Then uploadPath = Tools.Common.Upload_TempDirectoryPath
            If S0(uploadPath) Then Exit Sub
            If OEIO.Directory.Exists(uploadPath, True, True) <> OESuccess.Yes Then Exit Sub
            Try
                Dim gconf As WebSite.Config.GlobalConfig = Tools.Common.GlobalConfiguration
                If gconf IsNot Nothing AndAlso gconf.WorkingSystem IsNot Nothing Then
                    ' A connection of another type makes this cast throw; the Catch below records
                    ' it, and the connection write still runs.
                    Dim fconn As WebSite.Connection.FTPConnection = CType(gconf.WorkingSystem.OnlineConnection, WebSite.Connection.FTPConnection)
                    If fconn IsNot Nothing Then
                        Dim hn As String = fconn.HostName
                        If S1(hn) AndAlso hn.ToLower.Trim.EndsWith("free.fr") Then 'connecting to free.fr (ftp server) requires a folder named `sessions`
                            Dim pthSessions As String = Tools.Path.CombinePath(uploadPath, "sessions", "/"c)
                            If OEIO.Directory.Exists(pthSessions, True, True) <> OESuccess.Yes Then
                                OEIO.Directory.CreateDirectory(pthSessions, True, True)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
            If DBElem.WEDynamic.DBFunctionalityActivated Then
                DBSrc.DBConn.WriteConnectionsToPHP(uploadPath, Nothing, "WEFiles/Server/DB/sqllogin.php")
            End If
        End Sub

        ''' <summary>
        ''' Runs the same end-of-upload steps as OnEndUpload.
        ''' </summary>
        Friend Shared Sub OnEndCompleteUpload(Optional uploadPath As String = "")
            OnEndUpload(uploadPath)
        End Sub

        ''' <summary>
        ''' Shows the message at once and does not add it to the log read by DBErrorsPrintLog.
        ''' </summary>
        Public Shared Sub DBError(ByVal msg As String)
            MsgBox(msg)
        End Sub

#Region " DIC FUSION VIA LOCALIZABLE STRING "
        ''' <summary>
        ''' Reduces a set of culture-to-text entries to one shared text, returned by Analyse, plus
        ''' Differences: for each culture, positions in that shared text mapped to the text that
        ''' culture inserts there. Comparison moves in windows of SearchStep characters and uses
        ''' halving searches to find the exact edges of shared and differing runs. A:"abcX" and
        ''' B:"abcY" give "abc", with A {3:"X"} and B {3:"Y"}. Use a fresh instance per analysis, as
        ''' ExtractDifferences does, because Analyse builds on the Sample field it has already set.
        ''' </summary>
        Public Class LSFusion

            Private _Dict As Dictionary(Of String, String)
            ''' <summary>
            ''' Sets the window length in characters for comparisons; the default is 64, and it can
            ''' be changed through SearchStep before Analyse runs.
            ''' </summary>
            Private _Step As Integer = 64
            ''' <summary>
            ''' Maps culture, then position in the shared text (in UTF-8 bytes once
            ''' FixPositions_UTF8toANSI has run on non-ASCII text), to the inserted text. Stays
            ''' Nothing when no difference is recorded.
            ''' </summary>
            Private _Differences As Dictionary(Of String, Dictionary(Of Integer, String))

            ''' <summary>
            ''' Runs one analysis on a new instance and returns both outputs: the shared text as the
            ''' result, and the per-culture insertions through resultDiff. resultDiff is Nothing
            ''' when there is a single text or all texts are equal.
            ''' </summary>
            Public Shared Function ExtractDifferences(ByVal dict As Dictionary(Of String, String), ByRef resultDiff As Dictionary(Of String, Dictionary(Of Integer, String))) As String
                Dim fus As New LSFusion(dict)
                Dim res As String = fus.Analyse
                resultDiff = fus.Differences
                Return res
            End Function

            Public ReadOnly Property Differences As Dictionary(Of String, Dictionary(Of Integer, String))
                Get
                    Return _Differences
                End Get
            End Property

            Public Property SearchStep As Integer
                Get
                    Return _Step
                End Get
                Set(value As Integer)
                    _Step = value
                End Set
            End Property
            ''' <summary>
            ''' Pieces added at the same culture and position are concatenated in call order. Empty
            ''' text is ignored, so no culture gets an empty entry.
            ''' </summary>
            Private Sub AddDifference(ByVal culture As String, ByVal position As Integer, ByVal textDifference As String)
                If DBTools.S0(textDifference) Then Exit Sub
                If _Differences Is Nothing Then _Differences = New Dictionary(Of String, Dictionary(Of Integer, String))
                If Not _Differences.ContainsKey(culture) Then _Differences(culture) = New Dictionary(Of Integer, String)
                With _Differences(culture)
                    If .ContainsKey(position) Then
                        .Item(position) &= textDifference
                    Else
                        .Item(position) = textDifference
                    End If

                End With
            End Sub

            ''' <summary>
            ''' Finishes the comparison. It can first extend the shared run past the current
            ''' positions by halving the probe length: with step 64, probes of 32, 16, 8, 4, 2 and 1
            ''' characters are each either confirmed, moving the edge forward, or rejected. The
            ''' shared text is then cut at that point, and each culture's remaining tail becomes its
            ''' difference there.
            ''' </summary>
            Private Sub AddEndsAsDifference(Optional ByVal findExactStart As Boolean = True)
                Dim step0 As Integer = _Step
                Dim adjustCommon As Integer = 0
                If findExactStart Then
                    Do While step0 > 1
                        Dim s As Integer = step0 \ 2
                        If _AreEqual(_Dict, _Pos, adjustCommon, s) Then
                            step0 -= s
                            adjustCommon += s
                        Else
                            step0 = s
                        End If
                    Loop
                End If
                ' Only shortens Sample; it never grows here.
                If PosSample + adjustCommon < Sample.Length Then Sample = Sample.Substring(0, PosSample + adjustCommon)
                For Each kv As KeyValuePair(Of String, String) In _Dict
                    Dim loc As String = kv.Key
                    Dim locVal As String = kv.Value
                    ' The tail starts at the culture's own position plus the shared extension, so
                    ' a culture already at its end adds nothing.
                    Dim start As Integer = _Pos(loc) + adjustCommon
                    Dim length As Integer = locVal.Length
                    If start < length Then AddDifference(loc, PosSample + adjustCommon, locVal.Substring(start))
                Next
            End Sub

            ''' <summary>
            ''' Holds, per culture, the current index into that culture's own text; all entries
            ''' advance together over shared runs.
            ''' </summary>
            Private _Pos As New Dictionary(Of String, Integer)
            ''' <summary>
            ''' Starts as the first enumerated culture's full text and loses each differing run,
            ''' ending as the shared text.
            ''' </summary>
            Protected Sample As String = Nothing
            Protected LangSample As String = Nothing
            ''' <summary>
            ''' Holds the index into Sample that matches the _Pos entries; differences are recorded
            ''' at this index.
            ''' </summary>
            Protected PosSample As Integer = 0


            ''' <summary>
            ''' Returns True when every value equals the first one. With dStart, each value is first
            ''' cut to a window that begins at its own start plus dStartShiftCommon. The window
            ''' length is its dLength entry or dLengthCommon, with _Step used when that is not
            ''' positive, and it is clipped at the text end and empty past it. An empty dictionary
            ''' counts as equal.
            ''' </summary>
            Private Function _AreEqual(ByVal dict As Dictionary(Of String, String), Optional dStart As Dictionary(Of String, Integer) = Nothing, Optional dStartShiftCommon As Integer = 0, Optional dLengthCommon As Integer = -1, Optional dLength As Dictionary(Of String, Integer) = Nothing) As Boolean
                Dim checkVal As String = Nothing
                For Each kv As KeyValuePair(Of String, String) In dict
                    Dim k As String = kv.Key
                    Dim v As String = kv.Value
                    If dStart IsNot Nothing Then
                        If dLength IsNot Nothing Then
                            dLengthCommon = dLength(k)
                        Else
                            If dLengthCommon <= 0 Then dLengthCommon = _Step
                        End If
                        ' For start 10, shift 4 and length 8 the window covers characters 14 to
                        ' 21, or fewer if the text ends first.
                        Dim st As Integer = dStart(k) + dStartShiftCommon
                        Dim ln As Integer = dLengthCommon
                        If st + ln < 0 Then
                            v = ""
                        ElseIf st < 0 Then
                            v = v.Substring(0, ln - st)
                        ElseIf st + ln < v.Length Then
                            v = v.Substring(st, ln)
                        ElseIf st < v.Length Then
                            v = v.Substring(st)
                        Else
                            v = ""
                        End If
                    End If
                    If checkVal Is Nothing Then
                        checkVal = v
                    ElseIf checkVal <> v Then
                        Return False
                    End If
                Next
                Return True 'all values are equal
            End Function

            ''' <summary>
            ''' Handles a window that differs. First a halving search moves all positions forward
            ''' over the characters that are still shared. It then steps through the sample
            ''' culture's original text one window at a time and looks for that window in every
            ''' other culture at or after its position. The first window found in all of them marks
            ''' where the texts agree again; if the sample runs out first, every remaining tail is
            ''' recorded and False stops the caller.
            ''' </summary>
            Private Function DetectAndExtractSubDifference() As Boolean
                Dim dict As Dictionary(Of String, String) = _Dict
                Dim dStart As New Dictionary(Of String, Integer) 'represents relative start of different strings, in comparison with a sample
                ' Reads the unmodified sample text: _Pos for the sample culture indexes this text,
                ' while PosSample indexes the shrinking Sample field.
                Dim smp As String = dict(LangSample)
                Dim step0 As Integer = _Step
                Dim adjustCommon As Integer = 0
                Do While step0 > 1
                    Dim s As Integer = step0 \ 2
                    If _AreEqual(dict, _Pos, adjustCommon, s) Then
                        step0 -= s
                        adjustCommon += s
                    Else
                        step0 = s
                    End If
                Loop
                For Each kv As KeyValuePair(Of String, String) In dict
                    _Pos(kv.Key) += adjustCommon
                Next
                PosSample += adjustCommon
                Dim sampleEnd As Boolean = False
                Dim pos As Integer = _Pos(LangSample)
                Dim sstep As String
                Dim diffDetected As Boolean
                Do
                    pos += _Step
                    dStart(LangSample) = pos
                    sstep = ""
                    If pos + _Step < smp.Length Then
                        sstep = smp.Substring(pos, _Step)
                    ElseIf pos < smp.Length Then
                        sstep = smp.Substring(pos)
                    Else
                        sampleEnd = True
                        Exit Do
                    End If
                    diffDetected = False
                    For Each kv As KeyValuePair(Of String, String) In dict
                        If kv.Key = LangSample Then Continue For
                        Dim iPos As Integer = kv.Value.IndexOf(sstep, _Pos(kv.Key))
                        ' A culture that lacks this window rejects it, and the loop tries the next
                        ' window of the sample.
                        If iPos < 0 Then
                            diffDetected = True
                            Exit For
                        Else
                            dStart(kv.Key) = iPos
                        End If
                    Next
                Loop While diffDetected
                If sampleEnd Then
                    AddEndsAsDifference(False)
                    Return False
                End If

                'with LangSample as reference , a start position was detected
                step0 = _Step
                ' Runs a second halving search, backward over the step before each anchor. It
                ' narrows the spot where the differing run ends, so dStart lands on the last
                ' character before the shared run that leads into the anchor.
                adjustCommon = -_Step
                Do While step0 > 1
                    Dim s As Integer = step0 \ 2
                    If _AreEqual(dict, dStart, adjustCommon + s, step0 - s) Then
                        step0 = s
                    Else
                        step0 = step0 - s
                        adjustCommon += s
                    End If
                Loop
                For Each kv As KeyValuePair(Of String, String) In dict
                    dStart(kv.Key) += adjustCommon
                    Dim ipos As Integer = _Pos(kv.Key)
                    ' The length counts from the culture's position through dStart inclusive;
                    ' position 10 and dStart 14 give 5 characters.
                    Dim length As Integer = dStart(kv.Key) - ipos + 1
                    If length > 0 Then AddDifference(kv.Key, PosSample, kv.Value.Substring(ipos, length))
                    ' Removes the same run from Sample so it stays equal to the shared text up to
                    ' PosSample. PosSample stays where it is because the removed text now lives in
                    ' Differences.
                    If kv.Key = LangSample Then Me.Sample = Me.Sample.Remove(PosSample, length)
                    ' Positions resume right after the differing run, at the start of the shared
                    ' text.
                    _Pos(kv.Key) = dStart(kv.Key) + 1
                Next
                Return True
            End Function

            ''' <summary>
            ''' Runs the main walk: each pass compares one window per culture from its current
            ''' position. Equal windows advance everyone by a full step, and differing ones go to
            ''' DetectAndExtractSubDifference. When the texts end unevenly, or all end together with
            ''' different tails, AddEndsAsDifference finishes the job.
            ''' </summary>
            Private Sub CompareLocalizationsWhenDifferent()
                Dim dict As Dictionary(Of String, String) = _Dict
                Dim step0 As Integer = _Step
                PosSample = 0
                For Each kv As KeyValuePair(Of String, String) In dict
                    _Pos(kv.Key) = 0
                Next
                Dim line As New Dictionary(Of String, String)
                Do While PosSample < Sample.Length
                    Dim anyEnd As Boolean = False
                    Dim remEnd As Boolean = False
                    Dim fullStep As Boolean = False
                    For Each kv As KeyValuePair(Of String, String) In dict
                        Dim loc As String = kv.Key
                        Dim locVal As String = kv.Value
                        Dim start As Integer = _Pos(loc)
                        Dim length As Integer = locVal.Length
                        If start >= length Then
                            line(loc) = ""
                            anyEnd = True
                        ElseIf start + step0 >= length Then
                            line(loc) = locVal.Substring(start)
                            remEnd = True
                        Else
                            line(loc) = locVal.Substring(start, step0)
                            fullStep = True
                        End If
                    Next
                    Dim areEq As Boolean = _AreEqual(line)
                    ' And binds more tightly than Or, so the walk stops when any culture is
                    ' exhausted, or when some have a partial window while others still have a full
                    ' one.
                    Dim forceEnd As Boolean = anyEnd Or remEnd And fullStep
                    ' Here every culture is on its last partial window: identical tails finish the
                    ' walk, and different ones are recorded as ends.
                    If Not forceEnd And remEnd Then
                        If areEq Then Exit Do
                        forceEnd = True
                    End If
                    ' Short texts that differ from the first character, such as "Hello world" and
                    ' "Bonjour world" under a 64-character step, end here. The shared text is
                    ' empty and each whole text is a difference at 0, even though their endings
                    ' match.
                    If forceEnd Then
                        AddEndsAsDifference()
                        Exit Sub
                    End If
                    If areEq Then
                        PosSample += _Step
                        For Each kv As KeyValuePair(Of String, String) In line
                            _Pos(kv.Key) += _Step
                        Next
                    ElseIf Not DetectAndExtractSubDifference() Then
                        Exit Do
                    End If

                Loop
            End Sub

            ''' <summary>
            ''' Rewrites every difference position from a character index into Sample to the UTF-8
            ''' byte count of the text before it, so with Sample "é-a", position 2 becomes 3.
            ''' Positions at or past the end map to Sample's total byte size. Nothing changes when
            ''' Sample is empty or pure ASCII. The input must be character positions, so the rewrite
            ''' applies once, as Analyse does it.
            ''' </summary>
            Public Sub FixPositions_UTF8toANSI()
                If DBTools.S0(Sample) OrElse _Differences Is Nothing OrElse _Differences.Count < 1 Then Exit Sub
                Dim sizeUTF8 As Integer = System.Text.Encoding.UTF8.GetBytes(Sample).Length
                If sizeUTF8 <= Sample.Length Then Exit Sub
                Dim newDiff As New Dictionary(Of String, Dictionary(Of Integer, String))
                For Each kv As KeyValuePair(Of String, Dictionary(Of Integer, String)) In _Differences
                    If kv.Value Is Nothing Then Continue For
                    Dim newDicPos As New Dictionary(Of Integer, String)
                    newDiff.Add(kv.Key, newDicPos)
                    For Each ksv As KeyValuePair(Of Integer, String) In kv.Value
                        Dim ipos As Integer = ksv.Key
                        If ipos >= Sample.Length Then
                            ipos = sizeUTF8
                        ElseIf ipos > 0 Then
                            Dim str As String = Sample.Substring(0, ipos)
                            ipos = System.Text.Encoding.UTF8.GetBytes(str).Length
                        End If
                        newDicPos(ipos) = ksv.Value
                    Next
                Next
                _Differences = newDiff
            End Sub

            ''' <summary>
            ''' Copies the entries, turning null texts into empty strings. If every text is null, or
            ''' the input is empty, no dictionary is kept and Analyse returns Nothing.
            ''' </summary>
            Public Sub New(ByVal dict As Dictionary(Of String, String))
                If dict IsNot Nothing AndAlso dict.Count >= 1 Then
                    _Dict = New Dictionary(Of String, String)
                    Dim vvoid As Boolean = True
                    For Each kv As KeyValuePair(Of String, String) In dict
                        If kv.Value Is Nothing Then
                            _Dict(kv.Key) = ""
                        Else
                            _Dict(kv.Key) = kv.Value
                            vvoid = False
                        End If
                    Next
                    If vvoid Then _Dict = Nothing
                End If
            End Sub

            ''' <summary>
            ''' A single culture returns its text, and identical texts return that text with no
            ''' differences. If any text is empty, no sharing is attempted: the shared text is empty
            ''' and each non-empty text becomes a difference at position 0. Otherwise the window
            ''' walk builds the shared text, and the positions are converted to UTF-8 byte offsets.
            ''' </summary>
            Public Function Analyse() As String
                Dim dict As Dictionary(Of String, String) = _Dict
                If dict Is Nothing OrElse dict.Count < 1 Then Return Nothing
                If dict.Count = 1 Then
                    For Each v As String In dict.Values
                        Return v
                    Next
                End If
                Dim fullSimilar As Boolean = True
                Dim hasVoid As Boolean = False
                For Each kv As KeyValuePair(Of String, String) In dict
                    Dim v As String = kv.Value
                    If DBTools.S0(v) Then hasVoid = True
                    ' The first enumerated entry becomes the sample culture that later steps
                    ' measure against.
                    If Sample Is Nothing Then
                        Sample = v
                        LangSample = kv.Key
                    ElseIf v <> Sample Then
                        fullSimilar = False
                    End If
                Next
                If fullSimilar Then Return Sample
                If hasVoid Then
                    Sample = ""
                    For Each kv As KeyValuePair(Of String, String) In dict
                        If DBTools.S1(kv.Value) Then
                            AddDifference(kv.Key, 0, kv.Value)
                        End If
                    Next
                    Return Me.Sample
                End If

                CompareLocalizationsWhenDifferent()
                FixPositions_UTF8toANSI()
                Return Me.Sample
            End Function

        End Class
#End Region

    End Class

End Namespace
