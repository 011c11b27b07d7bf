' Gathers shared helpers for web-page paths, CSS values, numeric interpolation, strings and
' regular expressions, and nests classes for cached regexes, GZip byte arrays, chart markup,
' tracking changes to sources, and retried operations. The helpers keep no state except
' RegExpDict, which builds its whole regex table on first use. UpdateController decides when a
' project source must be read again. It compares a file's write time, or an input's timestamp and
' data, with what SetAsUpToDate last recorded, and it stamps the source with the project's
' analysis version counter. Its file reads, and the static serialize and deserialize helpers, run
' inside OperationLooper, which repeats an operation with a pause until it yields a result or runs
' out of attempts.
Imports System.IO
Public Class GLTools
    ''' <summary>
    ''' Compile-time switches, all False here, so any branch guarded by them is left out of normal
    ''' builds.
    ''' </summary>
    Friend Const CDebug_Temp As Boolean = False
    Friend Const CDebug_AlwaysReloadSources As Boolean = False 'False
    Friend Const CDebug_AlwaysRecalculateModules As Boolean = False 'False

#Region "File Paths and Urls"
    ''' <summary>
    ''' Reads the culture as the next-to-last dot-separated segment, upper-cased. "index.en.htm"
    ''' splits into three segments and gives "EN". A name with a single dot, such as "index_en.htm",
    ''' gives two segments and returns "DEFAULT". Names with no dot, or whose extension is not htm*,
    ''' php or asp*, return Nothing. The extension test is case-sensitive, so "HTM" is rejected.
    ''' </summary>
    Shared Function CultureFromFileName(ByVal htmlFileName As String, Optional ByVal nameContainsExtension As Boolean = True) As String

        ' When the caller passes a bare name, ".htm" is appended so the extension test below
        ' always passes.
        If Not nameContainsExtension Then
            htmlFileName &= ".htm"
        End If

        'by convention, page name contains culture at the end followed by the extension, ex : index_en.htm
        Dim arrSegTemp As String() = htmlFileName.Split(New Char() {"."c})
        Dim nLen As Integer = arrSegTemp.Length
        If (nLen < 2) Then Return Nothing

        Dim extension As String = arrSegTemp(nLen - 1)
        If Not extension.StartsWith("htm") AndAlso extension <> "php" AndAlso Not extension.StartsWith("asp") Then
            Return Nothing
        End If
        If (nLen = 2) Then
            Return "DEFAULT"
        End If
        Dim st As String = arrSegTemp(nLen - 2)
        Return st.ToUpper()
    End Function
    Shared Function URLsEqual(url1 As String, url2 As String) As Boolean
        Return zenleTro.Tools.Path.URLsEqual(url1, url2, True)
    End Function
    Shared Function URLIsAbsolute(url As String) As Boolean
        'Note: DBTools.IsFullURL2 si must be passed Decoded
        If String.IsNullOrEmpty(url) OrElse (Not url.Contains(":/") AndAlso Not url.Contains("//")) Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Only a leading "./" counts as root here. MergeRelPaths strips exactly those two characters
    ''' when it sees one.
    ''' </summary>
    Shared Function URLIsRoot(url As String) As Boolean
        If String.IsNullOrEmpty(url) OrElse Not url.StartsWith("./") Then Return False
        Return True
    End Function
    ''' <summary>
    ''' The dot must come after the last slash, so "dir.v2/file" is returned unchanged while
    ''' "a/b.txt" becomes "a/b". The condition ind &gt; 0 keeps a name that starts with a dot, such
    ''' as ".htaccess", whole.
    ''' </summary>
    Shared Function RemoveExtension(path As String) As String
        If String.IsNullOrEmpty(path) Then Return path
        Dim ind As Integer = path.LastIndexOf(".")
        Dim indSlash As Integer = path.LastIndexOf("/")
        If ind > 0 AndAlso ind > indSlash Then Return path.Substring(0, ind)
        Return path
    End Function
    ''' <summary>
    ''' Cuts at the first "?", so "p.htm?x=1#y" becomes "p.htm". A fragment with no "?" before it is
    ''' kept.
    ''' </summary>
    Shared Function RemoveURLParams(url As String) As String
        If String.IsNullOrEmpty(url) Then Return url
        Dim ind As Integer = url.IndexOf("?")
        If ind < 0 Then Return url
        Return url.Substring(0, ind)
    End Function

    ''' <summary>
    ''' Merge relPath1 with relPath2. relPath2 wins in case of conflict.
    ''' </summary>
    Shared Function MergeRelPaths(relPath1 As String, relPath2 As String, Optional ByVal noAbsPath As Boolean = False) As String
        ' Both parameters are ByVal, so FormatRelPath rewrites only these local copies and never
        ' the caller's strings.
        If String.IsNullOrEmpty(relPath1) OrElse String.IsNullOrEmpty(relPath2) Then Return Nothing
        FormatRelPath(relPath1)
        FormatRelPath(relPath2)

        ' An absolute first path wins over the second. With noAbsPath set, any absolute input
        ' makes the result Nothing instead.
        If URLIsAbsolute(relPath1) Then
            If noAbsPath Then Return Nothing
            Return relPath1 'we don't merge them, win to path 1. ex : given an external reference in a file, we can't imply from the path where this file is.
        ElseIf URLIsAbsolute(relPath2) Then
            If noAbsPath Then Return Nothing
            Return relPath2
        End If

        'relPath2 can be root but relPath1 can't
        If URLIsRoot(relPath2) Then relPath2 = relPath2.Substring(2)

        'get rid of file name
        relPath1 = zenleTro.DB.DBTools.AllExceptLastInSplit(relPath1, "/")

        ' Each leading "../" in relPath2 removes one more segment from the base folder. The loop
        ' stops when the base is empty or itself ends in "..", because no real folder is left to
        ' climb out of. With base "a/b/page.htm" and "../img/x.png", the file name and then "b"
        ' are dropped before the rest is joined with "/".
        While relPath2.StartsWith("../") AndAlso relPath1.Length > 0 AndAlso Not relPath1.EndsWith("..")
            relPath2 = relPath2.Substring(3)
            relPath1 = zenleTro.DB.DBTools.AllExceptLastInSplit(relPath1, "/")
        End While
        Return zenleTro.Tools.Path.CombinePath(relPath1, relPath2, "/"c)
    End Function

    ''' <summary>
    ''' The parameter is Object, so the IsNullOrEmpty, Contains and Replace calls go through late
    ''' binding. A String argument still comes back as a String with every backslash turned into
    ''' "/".
    ''' </summary>
    Shared Sub FormatPath_Ref(ByRef path As Object)
        If Not String.IsNullOrEmpty(path) AndAlso path.Contains("\") Then path = path.Replace("\", "/")
    End Sub
    Shared Sub FormatRelPath(ByRef path As String)
        If String.IsNullOrEmpty(path) Then Return
        FormatPath_Ref(path)
        'remove first / if exists, used for root paths
        If path.Length >= 2 AndAlso path(0) = "/" AndAlso path(1) <> "/" Then path = path.Substring(1)
    End Sub
    Shared Function SafePath(path As String) As String
        If String.IsNullOrEmpty(path) Then Return path
        If path.Contains("file:///") Then path = path.Replace("file:///", "")
        If path.Contains("/./") Then path = path.Replace("/./", "/")
        Return path
    End Function
#End Region

#Region "Css"
    ''' <summary>
    ''' Returns the trimmed value of propName inside a CSS block. By default it uses the last
    ''' occurrence, so a later declaration in the same block wins. The lookup is a plain substring
    ''' match, so "color" also matches inside "background-color:".
    ''' </summary>
    Shared Function ExtractCSSValue(ByVal cssBlock As String, ByVal propName As String, Optional ByVal takeFirstOccurence As Boolean = False) As String
        If String.IsNullOrEmpty(cssBlock) Then Return Nothing

        'Remove appicious spaces
        Dim ind As Integer = -1
        ' First pass: look for "name:" as written. If that fails, spaces and tabs before every
        ' colon are removed and the search runs once more. For "a{color :red;}" the second pass
        ' finds "color:" and returns "red".
        For k As Integer = 0 To 1
            If takeFirstOccurence Then
                ind = cssBlock.IndexOf(propName & ":")
            Else
                ind = cssBlock.LastIndexOf(propName & ":")
            End If
            If ind >= 0 Then Exit For
            Do While cssBlock.Contains(" :")
                cssBlock = cssBlock.Replace(" :", ":")
            Loop
            Do While cssBlock.Contains(ChrW(&H9) & ":")
                cssBlock = cssBlock.Replace(ChrW(&H9) & ":", ":")
            Loop
        Next
        If ind < 0 Then Return Nothing
        ' Moves past the name and its colon. The value then ends at the first ";" or at an earlier
        ' "}". If no ";" follows at all, ind2 stays negative and an empty string is returned, even
        ' when a "}" follows.
        ind += propName.Length + 1
        Dim ind2 As Integer = cssBlock.IndexOf(";", ind)
        Dim ind3 As Integer = cssBlock.IndexOf("}", ind)
        If ind3 > 0 AndAlso ind3 < ind2 Then ind2 = ind3
        If ind2 <= 0 Then Return ""

        Dim propVal As String = cssBlock.Substring(ind, ind2 - ind).Trim()
        Return propVal
    End Function

#End Region

#Region "Math"
    ''' <summary>
    ''' Clamps n to the range from min to max through IComparable, so it works for any comparable
    ''' type. The min check runs first, so n is not measured against max when it is below min.
    ''' </summary>
    Shared Function F_Limit(Of T As IComparable)(n As T, ByVal min As T, ByVal max As T) As T
        If n.CompareTo(min) < 0 Then Return min
        If n.CompareTo(max) > 0 Then Return max
        Return n
    End Function
    Shared Function F_LimitD(n As Double, ByVal min As Double, ByVal max As Double) As Double
        If n < min Then Return min
        If n > max Then Return max
        Return n
    End Function
    ''' <summary>
    ''' Linear blend: rpos 0 gives val1, 1 gives val2, and values outside 0..1 extrapolate. For
    ''' example, 0.25 between 10 and 20 gives 12.5.
    ''' </summary>
    Shared Function F_ScaleBetween(rpos As Double, val1 As Double, val2 As Double) As Double
        Return val1 * (1 - rpos) + val2 * rpos
    End Function
    ''' <summary>
    ''' Inverse of F_ScaleBetween: x=15 between 10 and 20 gives 0.5. Equal ends return 0 instead of
    ''' dividing by zero.
    ''' </summary>
    Shared Function F_RelPosition(x As Double, x1 As Double, x2 As Double)
        If x1 = x2 Then Return 0
        Return (x - x1) / (x2 - x1)
    End Function
    ''' <summary>
    ''' A straight line through two points. With continueOutside True it extrapolates: x=30 with
    ''' (10,0) and (20,100) gives 200. With False the result is clamped to the endpoint y values in
    ''' either x order (100 here). When x1 = x2, one of the two clamp tests always holds, so the
    ''' division below is never reached.
    ''' </summary>
    Shared Function F_Interpolation2Point(x As Double, x1 As Double, y1 As Double, x2 As Double, y2 As Double, Optional continueOutside As Boolean = True) As Double
        If Not continueOutside Then
            If x1 <= x2 Then
                If x <= x1 Then Return y1
                If x >= x2 Then Return y2
            Else
                If x <= x2 Then Return y2
                If x >= x1 Then Return y1
            End If
        Else
            ' Returning early here avoids dividing by zero when both x are equal. Equal y values
            ' give the same result either way.
            If x1 = x2 Then Return y1
            If y1 = y2 Then Return y1
        End If
        Dim rpos As Double = (x - x1) / (x2 - x1)
        Return F_ScaleBetween(rpos, y1, y2)
    End Function
    ''' <summary>
    ''' Blends the two segment lines through the middle point. rp grows from 0 at x1 to 0.5 at x2
    ''' and to 1 at x3, and weights the first line against the second. For (0,0),(10,10),(20,0) at
    ''' x=5: line one gives 5, line two extrapolates to 15, rp=0.25, so the result is 7.5. At x=10
    ''' both lines give 10, so the curve passes through the middle point.
    ''' </summary>
    Shared Function F_Interpolation3Point(x As Double, x1 As Double, y1 As Double, x2 As Double, y2 As Double, x3 As Double, y3 As Double, Optional continueOutside As Boolean = True) As Double
        If Not continueOutside Then
            If x1 <= x3 Then
                If x <= x1 Then Return y1
                If x >= x3 Then Return y3
            Else
                If x <= x3 Then Return y3
                If x >= x1 Then Return y1
            End If
        End If
        ' When two x values coincide, a segment has no width, so a straight line between the outer
        ' points is used instead.
        If x1 = x2 Or x2 = x3 Then Return F_Interpolation2Point(x, x1, y1, x3, y3)
        Dim fy1 As Double = F_Interpolation2Point(x, x1, y1, x2, y2)
        Dim fy2 As Double = F_Interpolation2Point(x, x2, y2, x3, y3)
        Dim rp1 As Double = F_RelPosition(x, x1, x2) * 0.5
        Dim rp2 As Double = F_RelPosition(x, x2, x3) * 0.5
        Dim rp As Double = rp1
        ' Once x passes x2, rp1 exceeds 0.5 and the weight switches to the second segment's half,
        ' 0.5 + rp2.
        If rp > 0.5 Then
            rp = 0.5 + rp2
        End If
        rp = F_LimitD(rp, 0, 1)

        Return F_ScaleBetween(rp, fy1, fy2)
    End Function
    ''' <summary>
    ''' xyPairs is a flat list x0,y0,x1,y1,... with ascending x. An odd or empty list gives 0, a
    ''' single pair gives its y, and two pairs give a line that extrapolates. With three or more
    ''' pairs, x values outside the table return the first or last y instead of extrapolating.
    ''' </summary>
    Shared Function F_Interpolation(x As Double, xyPairs() As Double, Optional ByVal simpleLinear As Boolean = True, Optional ByVal stayOnHorizSegments As Boolean = True) As Double
        Dim count As Integer = xyPairs.Length
        If count Mod 2 <> 0 Or count = 0 Then Return 0
        If count = 2 Then Return xyPairs(1)
        If count = 4 Then Return F_Interpolation2Point(x, xyPairs(0), xyPairs(1), xyPairs(2), xyPairs(3))
        Dim ind As Integer = -1
        Dim ind2 As Integer = -1
        ' ind ends on the last pair whose x is below the target, and ind2 on the first pair at or
        ' above it; an exact hit returns its y at once. For (0,0),(10,100),(20,50) and x=15, ind=2
        ' and ind2=4, so the line between (10,100) and (20,50) gives 75.
        For k As Integer = 0 To count - 1 Step 2
            If x = xyPairs(k) Then Return xyPairs(k + 1)
            If xyPairs(k) < x Then
                ind = k
            Else
                If ind2 < 0 Then ind2 = k
            End If
        Next
        If ind < 0 Then Return xyPairs(1)
        If ind2 < 0 Then Return xyPairs(xyPairs.Length - 1)

        If simpleLinear Then
            'return just the line from first point before and first point after this value
            Return F_Interpolation2Point(x, xyPairs(ind), xyPairs(ind + 1), xyPairs(ind2), xyPairs(ind2 + 1))
        Else
            'return the parabolic from first point before and first point after this value, also included the one before the previous one or after the next one. allowed only if there's 2+ step
            If stayOnHorizSegments AndAlso xyPairs(ind + 1) = xyPairs(ind2 + 1) Then Return xyPairs(ind + 1)
            ' count is even and at least 6 here, and ind is even. Clamping nInd to count - 6 makes
            ' sure six values, that is three whole pairs, exist from nInd onward. With exactly
            ' three pairs the curve always uses all of them.
            Dim nInd As Integer = ind
            Dim nDec As Integer = 3
            If simpleLinear Then nDec = 2
            If nInd < 0 Then nInd = 0
            If nInd > count - nDec * 2 Then nInd = count - nDec * 2
            Return F_Interpolation3Point(x, xyPairs(nInd), xyPairs(nInd + 1), xyPairs(nInd + 2), xyPairs(nInd + 3), xyPairs(nInd + 4), xyPairs(nInd + 5))
        End If
    End Function
#End Region

#Region "Strings"
    Shared Function S0(st As String) As Boolean
        Return String.IsNullOrEmpty(st)
    End Function
    Shared Function S1(st As String) As Boolean
        Return Not String.IsNullOrEmpty(st)
    End Function
    ''' <summary>
    ''' True when any of the strings is null or empty. The optional slots default to "1", so they
    ''' never trigger the result when the caller passes only two.
    ''' </summary>
    Shared Function S0m(st1 As String, st2 As String, Optional ByVal st3 As String = "1", Optional ByVal st4 As String = "1") As Boolean
        If Not String.IsNullOrEmpty(st1) AndAlso Not String.IsNullOrEmpty(st2) AndAlso Not String.IsNullOrEmpty(st3) AndAlso Not String.IsNullOrEmpty(st4) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Changes only the first character's case and leaves the rest as it is, so "hELLO" becomes
    ''' "HELLO".
    ''' </summary>
    Shared Function StrFirstUpper(text As String, Optional ByVal upper As Boolean = True) As String
        If S0(text) Then Return text
        If upper Then
            text = text(0).ToString().ToUpper() & text.Substring(1)
        Else
            text = text(0).ToString().ToLower() & text.Substring(1)
        End If
        Return text
    End Function

    ''' <summary>
    ''' Returns the text between the first opening character and the next closing character:
    ''' "a[b]c[d]" gives "b". The closing search starts at the opening position itself, so a pair of
    ''' two identical characters, or a missing closer, gives "".
    ''' </summary>
    Shared Function StrExtractFromParentheses(text As String, Optional ByVal parentheses As String = "[]") As String
        If S0(text) Then Return ""
        Dim ind As Integer = text.IndexOf(parentheses(0))
        If ind < 0 Then Return ""
        Dim ind2 As Integer = text.IndexOf(parentheses(1), ind)
        If ind2 <= ind Then Return ""
        Return text.Substring(ind + 1, ind2 - ind - 1)
    End Function

    ''' <summary>
    ''' Splitting on the word pattern leaves one more piece than there are words. For example, "a b"
    ''' splits into "", " ", "", so three minus one gives 2.
    ''' </summary>
    Shared Function StrCountWords(ByVal t As String, Optional ByVal htmlDecode As Boolean = False) As Integer
        'returns amount of words in a plain text 
        If String.IsNullOrEmpty(t) Then Return 0
        'htmlDecode if necessary
        If htmlDecode Then
            t = zenleTro.DB.DBTools.HTMLDecode(t)
        End If
        'number of words = number of separations +1
        Dim count As Integer = RegExpDict.RX(RegExpDict.EnuRegExp.Words).Split(t).Length
        Return count - 1
    End Function

    ''' <summary>
    ''' Finds the occurrence of substr nearest to centerPos within a window. maxShift1 sets the
    ''' window's reach on one side and maxShift2 on the other, so normally the first is negative and
    ''' the second positive. When both shifts point the same way, the center is first moved by that
    ''' shift.
    ''' </summary>
    Shared Function StrFindClosestPosAround(text As String, substr As String, centerPos As Integer, ByVal maxShift1 As Integer, ByVal maxShift2 As Integer) As Integer
        If String.IsNullOrEmpty(text) OrElse String.IsNullOrEmpty(substr) OrElse centerPos < 0 Then Return -1
        Dim fullLen As Integer = text.Length
        If maxShift1 > 0 Then centerPos += maxShift1
        If maxShift2 < 0 Then centerPos += maxShift2
        If centerPos < 0 OrElse centerPos >= fullLen Then Return -1
        Dim bestInd As Integer = -1
        Dim shortestDist As Integer = fullLen + 1
        ' Searches backward for a window end before the center and forward otherwise, both
        ' inclusive of centerPos, and keeps the closer hit. A tie keeps the first side searched.
        ' For "ab,cd,ef" with center 4 and shifts -3/+3, the hits are at 2 and 5, so 5 is
        ' returned.
        For k As Integer = 0 To 1
            Dim ind As Integer = CInt(IIf(k = 0, centerPos + maxShift1, centerPos + maxShift2))
            If ind < 0 Then ind = 0
            If ind >= fullLen Then ind = fullLen - 1
            Dim newPos As Integer = -1
            If ind < centerPos Then
                newPos = text.LastIndexOf(substr, centerPos, centerPos - ind + 1)
            Else
                newPos = text.IndexOf(substr, centerPos, ind - centerPos + 1)
            End If
            If newPos >= 0 Then
                Dim dist As Integer = centerPos - newPos
                If dist < 0 Then dist = -dist
                If shortestDist > dist Then
                    shortestDist = dist
                    bestInd = newPos
                End If
            End If
        Next
        Return bestInd
    End Function

    ''' <summary>
    ''' Replaces the inclusive range from pos1 to pos2 with substr: "abcdef" with 2, 3 and "X" gives
    ''' "abXef". pos1 ≤ 0 drops the head, and pos2 at or past the last index drops the tail.
    ''' textToAddBefore goes at the very start of the result, not next to substr.
    ''' </summary>
    Shared Function StrReplaceInBetween(text As String, ByVal pos1 As Integer, ByVal pos2 As Integer, ByVal substr As String, Optional ByVal textToAddBefore As String = Nothing) As String
        Dim firstPart As Boolean = pos1 <= 0
        Dim lastPart As Boolean = pos2 >= text.Length - 1
        If firstPart Then
            If lastPart Then
                If String.IsNullOrEmpty(textToAddBefore) Then Return substr
                Return textToAddBefore & substr
            Else
                If String.IsNullOrEmpty(textToAddBefore) Then Return substr & text.Substring(pos2 + 1)
                Return textToAddBefore & substr & text.Substring(pos2 + 1)
            End If
        End If
        If lastPart Then
            If String.IsNullOrEmpty(textToAddBefore) Then Return text.Substring(0, pos1) & substr
            Return textToAddBefore & text.Substring(0, pos1) & substr
        End If
        If String.IsNullOrEmpty(textToAddBefore) Then Return text.Substring(0, pos1) & substr & text.Substring(pos2 + 1)
        Return textToAddBefore & text.Substring(0, pos1) & substr & text.Substring(pos2 + 1)
    End Function

    ''' <summary>
    ''' Appends only the part of ending that text does not already end with. For "file.h" with
    ''' ".htm", the longest overlapping prefix found is ".h", so "tm" is added. With no overlap k
    ''' reaches 0 and the whole ending is appended. A null or empty text or ending returns text
    ''' unchanged.
    ''' </summary>
    Shared Function StrInsureEnd(text As String, ending As String) As String
        If S0m(text, ending) Then Return text
        If text.EndsWith(ending) Then Return text
        Dim k As Integer = ending.Length - 1
        While k > 0
            If text.EndsWith(ending.Substring(0, k)) Then Exit While
            k -= 1
        End While
        If k = 0 Then Return text & ending
        Return text & ending.Substring(k)
    End Function

    ''' <summary>
    ''' Decode HTML but take care of reserved characters. meaning: "lt;" "amp;lt;" "amp;gt;" "&gt;" or "&amp;". 
    ''' </summary>
    Shared Function HTMLDecodeWithoutCriticalChars(textNoHTML As String) As String
        If String.IsNullOrEmpty(textNoHTML) Then Return textNoHTML

        'take care of reserved characters
        'or ("&lt;", "&amp;lt;"); ("&gt;", "&amp;gt;"); ("&amp;", "&amp;amp;")
        If textNoHTML.Contains("&amp;") Then textNoHTML = textNoHTML.Replace("&amp;", "&amp;amp;")
        ' This must run after the "&amp;" replacement, or the "&amp;" added here would be
        ' escaped a second time.
        If textNoHTML.Contains("&lt;") Then textNoHTML = textNoHTML.Replace("&lt;", "&amp;lt;")
        If textNoHTML.Contains("&gt;") Then textNoHTML = textNoHTML.Replace("&gt;", "&amp;gt;")

        textNoHTML = zenleTro.DB.DBTools.HTMLDecode(textNoHTML)
        Return textNoHTML
    End Function

    ''' <summary>
    ''' When a cache is passed, a compiled Regex is stored under the pattern text alone. A pattern
    ''' cached with one set of options is reused later whatever options are passed then.
    ''' </summary>
    Shared Function RegExpMatch(text As String, regexp As String, Optional ByVal regExpCache As Dictionary(Of String, Text.RegularExpressions.Regex) = Nothing, Optional ByVal options As Text.RegularExpressions.RegexOptions = Text.RegularExpressions.RegexOptions.Singleline) As Boolean
        If S0(regexp) Then Return False
        Dim rx As System.Text.RegularExpressions.Regex = Nothing
        If regExpCache IsNot Nothing Then
            If Not regExpCache.TryGetValue(regexp, rx) Then
                rx = New System.Text.RegularExpressions.Regex(regexp, options)
                regExpCache.Add(regexp, rx)
            End If
        Else
            rx = New System.Text.RegularExpressions.Regex(regexp, options)
        End If
        Return rx.IsMatch(text)
    End Function

#End Region

#Region "Numeric"
    ''' <summary>
    ''' True only when every bit of flag is set. With val 6, flag 2 gives True but flag 3 gives
    ''' False, because 6 And 3 is 2. A flag of 0 is always present.
    ''' </summary>
    Shared Function FlagPresent(val As Integer, ByVal flag As Integer) As Boolean
        Return (val And flag) = flag
    End Function

    ''' <summary>
    ''' 9728 is 9.5 × 1024, so sizes from 9.5 KB up, non-positive sizes and calls with noFraction
    ''' show whole kilobytes. Everything in between shows one decimal: 1500 gives 14.65 tenths,
    ''' rounded to 15, so "1.5". Math.Round rounds halves to even, and ToString uses the current
    ''' culture's decimal separator.
    ''' </summary>
    Shared Function ToKB(b As Integer, Optional noFraction As Boolean = False) As String
        If noFraction OrElse b <= 0 OrElse b >= 9728 Then
            'between 1 and 2000 char -> x kb
            Return Math.Round(b / 1024).ToString
        Else
            'between 0kb and 2000 char -> 0.x kb
            'between 8x00 and 9728 char -> 0.x kb
            'between 2000 and 8x00 char -> 1 kb or 1.0
            Return (Math.Round((b * 10 / 1024)) / 10).ToString
        End If
    End Function

    ''' <summary>
    ''' Uses String.GetHashCode, which is not guaranteed to stay the same across processes or
    ''' runtime versions, so these values are only comparable within one run.
    ''' </summary>
    Shared Function Hash(text As String) As String
        If S0(text) Then Return ""
        Return text.GetHashCode().ToString()
    End Function

#End Region

#Region "Reflection"
    ''' <summary>
    ''' Scans only the assembly that declares TBaseType. It returns direct and indirect subclasses,
    ''' including abstract ones, except types whose name ends in "Base".
    ''' </summary>
    Shared Function FindSubClasses(Of TBaseType)() As List(Of Type)
        Dim tpBase As Type = GetType(TBaseType)
        Dim asmExceptional As Reflection.Assembly = tpBase.Assembly
        Dim res As New List(Of Type)
        For Each typesOE As Type In asmExceptional.GetTypes()
            If typesOE.IsSubclassOf(tpBase) AndAlso Not typesOE.Equals(tpBase) AndAlso Not typesOE.Name.EndsWith("Base") Then
                res.Add(typesOE)
            End If
        Next
        Return res
    End Function

#End Region

#Region "Subclasses -to be extracted"
    ''' <summary>
    ''' Holds one shared table of prebuilt regular expressions keyed by EnuRegExp, so callers reuse
    ''' compiled patterns instead of building new ones.
    ''' </summary>
    Public Class RegExpDict
        Enum EnuRegExp
            QuotedStrings
            JSQuotedStringsAndRegExps
            AllWhiteSpaces
            AllWhiteSpacesAndLineBreaks
            AllWhiteSpacesAndNBSP
            AllWhiteSpacesAndLineBreaksAndNBSP
            AllWSAndLBAtFront
            SpacesTabs
            Comments
            CommentsWithContent
            SpacesTabsComments
            MLComments
            Brackets
            Egality
            Words
            WordsNoDash
            NonWords
            NonWordsNoDash
            Numbers
            LetterSeq 'include basic characters with accents (spanish, french). but not chinese characters nor symbols
            Punctuation
            TagsScript
            Tags
            TagsWithoutBR
            TagsBR
            JQueryFileName
            KW_EN_Plural_Y_IES
            KW_EN_Plural_F_FE_VES
            KW_EN_Plural_Ex_Man
            KW_EN_Plural_Ex_Woman
            KW_EN_Plural_Ex_Child
            KW_EN_Plural_Ex_Tooth
            KW_EN_Plural_Ex_Foot
            KW_EN_Plural_Ex_Mouse
            KW_EN_IngEdErEst
            KW_EN_IngEd_IE
            KW_FR_Conjug_ER
            KW_FR_Conjug_IR
            KW_FR_Conjug_RE
            PATH_IgnoreMissingFiles
        End Enum
        Private Shared _Dict As Dictionary(Of EnuRegExp, Text.RegularExpressions.Regex)
        ''' <summary>
        ''' Builds the table on first use. InitDict fills an entry for every enum member, so any
        ''' EnuRegExp value is found afterward.
        ''' </summary>
        Shared Function RX(ByVal i As EnuRegExp) As Text.RegularExpressions.Regex
            If _Dict Is Nothing Then InitDict()
            Return _Dict(i)
        End Function
        Shared Function RXRemoveFrom(text As String, ByVal i As EnuRegExp) As String
            If String.IsNullOrEmpty(text) Then Return text
            Return RX(i).Replace(text, "")
        End Function
        ''' <summary>
        ''' The length of all matched text equals the original length minus the length left after
        ''' removing the matches. For example, "a  b" with AllWhiteSpaces gives 2.
        ''' </summary>
        Shared Function RXTotalLength(text As String, ByVal i As EnuRegExp) As Integer
            If String.IsNullOrEmpty(text) Then Return 0
            Dim rx As Text.RegularExpressions.Regex = RegExpDict.RX(i)
            Return text.Length - RXRemoveFrom(text, i).Length
        End Function
        ''' <summary>
        ''' Returns the index of a match whose value equals matchText exactly, or -1. The Contains
        ''' test skips running the regex when the text cannot match. resLastMatch takes the first
        ''' equal match in both modes; lastMatch only keeps the loop running to the end. A list
        ''' passed in is cleared first and receives every equal match's index.
        ''' </summary>
        Shared Function RXContains(text As String, matchText As String, ByVal i As EnuRegExp, Optional ByVal lastMatch As Boolean = False, Optional ByVal allMatches As List(Of Integer) = Nothing) As Integer

            If allMatches IsNot Nothing Then allMatches.Clear()
            If GLTools.S0m(text, matchText) OrElse Not text.Contains(matchText) Then Return -1
            Dim mc As System.Text.RegularExpressions.MatchCollection = RX(i).Matches(text)
            If mc Is Nothing OrElse mc.Count < 1 Then Return -1
            Dim resLastMatch As Integer = -1
            For Each m As System.Text.RegularExpressions.Match In mc
                If String.Equals(m.Value, matchText) Then
                    If Not lastMatch OrElse resLastMatch < 0 Then resLastMatch = m.Index
                    If allMatches IsNot Nothing Then
                        allMatches.Add(m.Index)
                    Else
                        If Not lastMatch Then Return resLastMatch
                    End If
                End If
            Next
            Return resLastMatch
        End Function

        ''' <summary>
        ''' Lists every match value in text order, and returns an empty list when nothing matches.
        ''' </summary>
        Shared Function RXAsList(text As String, ByVal i As EnuRegExp) As List(Of String)

            Dim res As New List(Of String)
            Dim mc As System.Text.RegularExpressions.MatchCollection = RX(i).Matches(text)
            If mc Is Nothing OrElse mc.Count < 1 Then Return res
            For Each m As System.Text.RegularExpressions.Match In mc
                res.Add(m.Value)
            Next
            Return res
        End Function

        Private Shared Sub InitDict()
            ' The guard keeps a second call from replacing the table that RX has already built.
            If _Dict IsNot Nothing Then Return
            _Dict = New Dictionary(Of EnuRegExp, Text.RegularExpressions.Regex)
            ' A double- or single-quoted string that may contain backslash escapes. The lazy
            ' quantifiers stop at the first unescaped closing quote.
            _Dict(EnuRegExp.QuotedStrings) = New Text.RegularExpressions.Regex("(""[^""\\]*?(\\.[^""\\]*?)*?"")|('[^'\\]*?(\\.[^'\\]*?)*?')", Text.RegularExpressions.RegexOptions.Multiline)
            ' Like QuotedStrings, but also matches a "/.../" regex literal that directly follows
            ' "=".
            _Dict(EnuRegExp.JSQuotedStringsAndRegExps) = New Text.RegularExpressions.Regex("(=/[^/\\]*?(\\.[^/\\]*?)*?/)|(""[^""\\]*?(\\.[^""\\]*?)*?"")|('[^'\\]*?(\\.[^'\\]*?)*?')", Text.RegularExpressions.RegexOptions.Multiline)
            _Dict(EnuRegExp.AllWhiteSpaces) = New Text.RegularExpressions.Regex("\s+", Text.RegularExpressions.RegexOptions.Multiline)
            _Dict(EnuRegExp.AllWhiteSpacesAndNBSP) = New Text.RegularExpressions.Regex("(\s|\&nbsp;)+", Text.RegularExpressions.RegexOptions.Multiline)
            _Dict(EnuRegExp.AllWhiteSpacesAndLineBreaks) = New Text.RegularExpressions.Regex("\s+", Text.RegularExpressions.RegexOptions.Singleline)
            _Dict(EnuRegExp.AllWhiteSpacesAndLineBreaksAndNBSP) = New Text.RegularExpressions.Regex("(\s|\&nbsp;)+", Text.RegularExpressions.RegexOptions.Singleline)
            _Dict(EnuRegExp.AllWSAndLBAtFront) = New Text.RegularExpressions.Regex("^\s+", Text.RegularExpressions.RegexOptions.Singleline)
            _Dict(EnuRegExp.SpacesTabs) = New Text.RegularExpressions.Regex("( |\t)+", Text.RegularExpressions.RegexOptions.Multiline)
            _Dict(EnuRegExp.Comments) = New Text.RegularExpressions.Regex("(//)+", Text.RegularExpressions.RegexOptions.Multiline)
            _Dict(EnuRegExp.CommentsWithContent) = New Text.RegularExpressions.Regex("//.*$", Text.RegularExpressions.RegexOptions.Multiline)
            _Dict(EnuRegExp.SpacesTabsComments) = New Text.RegularExpressions.Regex("([ \t]|//)+", Text.RegularExpressions.RegexOptions.Multiline)
            _Dict(EnuRegExp.MLComments) = New Text.RegularExpressions.Regex("/\*(.)*?\*/", Text.RegularExpressions.RegexOptions.Singleline)
            ' Round or square brackets with their contents, without nesting: the first closing
            ' bracket ends the match.
            _Dict(EnuRegExp.Brackets) = New Text.RegularExpressions.Regex("(\([^\)]*\))|(\[[^\]]*\])", Text.RegularExpressions.RegexOptions.Singleline)
            _Dict(EnuRegExp.Egality) = New Text.RegularExpressions.Regex("[ \t]=[ \t]", Text.RegularExpressions.RegexOptions.None)
            ' A run of word characters, which may be joined by single hyphens or apostrophes, so
            ' "well-known" and "it's" each count as one word.
            _Dict(EnuRegExp.Words) = New Text.RegularExpressions.Regex("[\w]+([\-'](\w)+)*", Text.RegularExpressions.RegexOptions.None)
            _Dict(EnuRegExp.WordsNoDash) = New Text.RegularExpressions.Regex("[\w]+('(\w)+)*", Text.RegularExpressions.RegexOptions.None)
            _Dict(EnuRegExp.NonWords) = New Text.RegularExpressions.Regex("(([^\w\-'])+|([^\w][\-'])|([\-'][^\w]))+", Text.RegularExpressions.RegexOptions.Singleline)
            _Dict(EnuRegExp.NonWordsNoDash) = New Text.RegularExpressions.Regex("(([^\w'])+|([^\w]['])|(['][^\w]))+", Text.RegularExpressions.RegexOptions.Singleline)
            ' An integer with an optional minus sign and an optional single decimal part using "."
            ' or ",".
            _Dict(EnuRegExp.Numbers) = New Text.RegularExpressions.Regex("(-)?[0-9]+([\.\,][0-9]+)?", Text.RegularExpressions.RegexOptions.None)
            _Dict(EnuRegExp.LetterSeq) = New Text.RegularExpressions.Regex("\p{L}+", Text.RegularExpressions.RegexOptions.None)
            _Dict(EnuRegExp.Punctuation) = New Text.RegularExpressions.Regex("[\,\.\;\:]+", Text.RegularExpressions.RegexOptions.Singleline)

            'scripted (it is a shame to work with HTML if you know it's script to begin with, but it happens!)
            _Dict(EnuRegExp.TagsScript) = New Text.RegularExpressions.Regex("<script\b[^<]*(?:(?!<\/script>)<[^<]*)*<\/script>", Text.RegularExpressions.RegexOptions.Singleline)
            ' Whole script blocks are tried first, so any "<" or ">" inside a script is removed
            ' together with the block rather than read as separate tags.
            _Dict(EnuRegExp.Tags) = New Text.RegularExpressions.Regex("(<script\b[^<]*(?:(?!<\/script>)<[^<]*)*<\/script>)|(<[^>]*>)", Text.RegularExpressions.RegexOptions.Singleline)
            ' The same as Tags, except that <br>, <br/> and <br /> are left in place.
            _Dict(EnuRegExp.TagsWithoutBR) = New Text.RegularExpressions.Regex("(<script\b[^<]*(?:(?!<\/script>)<[^<]*)*<\/script>)|((?!<br(\s)?\/?>)<[^>]*>)", Text.RegularExpressions.RegexOptions.Singleline)
            _Dict(EnuRegExp.TagsBR) = New Text.RegularExpressions.Regex("<br(\s)?\/?>", Text.RegularExpressions.RegexOptions.Singleline)

            ' A "/" followed by a "jquery…" name, or by dotted number groups, then an optional
            ' "min." and "js".
            _Dict(EnuRegExp.JQueryFileName) = New Text.RegularExpressions.Regex("/((jquery[^\.]*?\.)|(([0-9\-]+?\.)+?))(min\.)?js", Text.RegularExpressions.RegexOptions.None)

            _Dict(EnuRegExp.KW_EN_Plural_Y_IES) = New Text.RegularExpressions.Regex("(y|ies)$")
            _Dict(EnuRegExp.KW_EN_Plural_F_FE_VES) = New Text.RegularExpressions.Regex("(f(e)?|ves)$")
            _Dict(EnuRegExp.KW_EN_Plural_Ex_Man) = New Text.RegularExpressions.Regex("^(man|men)$")
            _Dict(EnuRegExp.KW_EN_Plural_Ex_Woman) = New Text.RegularExpressions.Regex("^(woman|women)$")
            _Dict(EnuRegExp.KW_EN_Plural_Ex_Child) = New Text.RegularExpressions.Regex("^child(ren)?$")
            _Dict(EnuRegExp.KW_EN_Plural_Ex_Foot) = New Text.RegularExpressions.Regex("^(foot|feet)$")
            _Dict(EnuRegExp.KW_EN_Plural_Ex_Tooth) = New Text.RegularExpressions.Regex("^(tooth|teeth)$")
            _Dict(EnuRegExp.KW_EN_Plural_Ex_Mouse) = New Text.RegularExpressions.Regex("^(mouse|mice)$")

            _Dict(EnuRegExp.KW_EN_IngEdErEst) = New Text.RegularExpressions.Regex("(e|ing|ed|er|est)$")
            _Dict(EnuRegExp.KW_EN_IngEd_IE) = New Text.RegularExpressions.Regex("(ie|ying|ied|)$")
            'polish, spanish, german, russian... one day maybe.

            '-er verbs : regular
            _Dict(EnuRegExp.KW_FR_Conjug_ER) = New Text.RegularExpressions.Regex("(er|e|ee|es|ons|ez|ent|ais|ait|ions|iez|aient|er(ai|as|a|ons|ez|ont)|ant(e)?)$")
            '-ir verbs : regular
            _Dict(EnuRegExp.KW_FR_Conjug_IR) = New Text.RegularExpressions.Regex("(ir|i|is|it|iss(ons|ez|ent)|iss(ais|ait|ions|iez|aient)|ir(ai|as|a|ons|ez|ont)|ant(e)?)$")
            '-re verbs : regular
            _Dict(EnuRegExp.KW_FR_Conjug_RE) = New Text.RegularExpressions.Regex("((t?)re|u|s|t|(s|ss)?(ons|ez|ent|ais|ait|ions|iez|aient|r(ai|as|a|ons|ez|ont)|ant(e)?))$")

            'because specifig to WMtool project
            _Dict(EnuRegExp.PATH_IgnoreMissingFiles) = New Text.RegularExpressions.Regex("WEFiles/EG/.*/Css/(AjaxLoader.gif|grabbing.png)")
        End Sub
    End Class

    Public NotInheritable Class GZip
        Private Sub New()
        End Sub

        ''' <summary>
        ''' GZip must be closed before ms.ToArray so that the final compressed block and the gzip
        ''' trailer are written. Reading earlier would return incomplete data.
        ''' </summary>
        Public Shared Function Compress(ByVal input As Byte()) As Byte()
            Dim result As Byte()
            Using ms = New IO.MemoryStream()
                Using gzip = New Compression.GZipStream(ms, Compression.CompressionMode.Compress)
                    gzip.Write(input, 0, input.Length)
                    gzip.Close()
                    result = ms.ToArray()
                End Using
                ms.Close()
            End Using
            Return result
        End Function

        Public Shared Function Decompress(ByVal input As Byte()) As Byte()
            If input Is Nothing Then
                Return Nothing
            End If
            Dim inputLength = input.Length
            If inputLength < 4 Then
                Return Nothing
            End If

            ' Hack to read the uncompressed data length from the current 
            '  protocol that only allows sending the compressed data.
            Dim outputLength As UInteger = 0
            ' The last four bytes of a gzip stream hold the uncompressed size, least significant
            ' byte first. The loop walks backward from the last byte, so that byte ends up most
            ' significant. A trailer of 0A 00 00 00 gives 10.
            For i = inputLength - 1 To inputLength - 4 Step -1
                outputLength = (outputLength << 8) + input(i)
            Next i
            ' A stated size of 0 returns Nothing, so an empty payload cannot be decompressed
            ' through this method.
            If outputLength < 1 Then
                Return Nothing
            End If
            Dim outputData As Byte() = New Byte(CInt(outputLength - 1UL)) {}

            Dim dummyBuffer = New Byte(1) {}
            Using ms = New IO.MemoryStream(input)
                Using gzip = New Compression.GZipStream(ms, Compression.CompressionMode.Decompress)
                    Dim pos As Integer = 0
                    Dim bytesRead = gzip.Read(outputData, pos, CInt(outputLength))
                    ' The data is rejected unless exactly the stated number of bytes was read and
                    ' no further byte remains.
                    If bytesRead <> outputLength OrElse gzip.Read(dummyBuffer, 0, 1) = 1 Then
                        Return Nothing
                    End If
                    gzip.Close()
                End Using
                ms.Close()
            End Using
            Return outputData
        End Function

        ''' <summary>
        ''' The conversions are UTF-8. An empty string becomes Nothing and an empty or Nothing array
        ''' becomes "", so "" survives a round trip.
        ''' </summary>
        Shared Function StringToArray(st As String) As Byte()
            If String.IsNullOrEmpty(st) Then Return Nothing
            Return System.Text.Encoding.UTF8.GetBytes(st)
        End Function
        Shared Function ArrayToString(b As Byte()) As String
            If b Is Nothing OrElse b.Length < 1 Then Return ""
            Return System.Text.Encoding.UTF8.GetString(b)
        End Function
    End Class

    Public NotInheritable Class HTMLVisuals
        ''' <summary>
        ''' Turns a name→value dictionary into labels and rounded values for RoundChart. Each label
        ''' can carry its value with a unit and its share of the total.
        ''' </summary>
        Shared Function RoundChartFromDict(dict As Dictionary(Of String, Double), Optional ByVal showValueInName_Unit As String = "_KB_", Optional ByVal showPercentInName As Boolean = True, Optional ByVal multiplyValuesBy As Double = 1, Optional ByVal _colors As Object = Nothing, Optional ByVal sort As Integer = 0, Optional ByVal caption As String = Nothing, Optional ByVal innerText As String = "", Optional ByVal sizeClass As String = Nothing, Optional ByVal showBorder As Boolean = True) As String

            If dict Is Nothing OrElse dict.Count < 1 Then Return ""
            ' The sum is kept as an Integer and rounded at every step. The percentages below
            ' divide each raw value by it: {a:30, b:10} gives a sum of 40 and "(75%)" for a.
            Dim sum As Integer = 0
            If showPercentInName Then
                For Each kvp As KeyValuePair(Of String, Double) In dict
                    sum = CInt(sum + kvp.Value)
                Next
                If sum <= 0 Then Return ""
            End If

            'names
            If showValueInName_Unit = "_KB_" And multiplyValuesBy = 1 / 1024 Then multiplyValuesBy = 1


            Dim names As New List(Of String)
            Dim values As New List(Of Integer)

            For Each kvp As KeyValuePair(Of String, Double) In dict
                Dim result As Integer = CInt(Math.Round(kvp.Value * multiplyValuesBy))
                Dim st As String = kvp.Key
                If GLTools.S1(showValueInName_Unit) Then
                    If showValueInName_Unit = "_KB_" Then
                        st &= String.Format(": {0} {1}", GLTools.ToKB(result, False), My.Res.Analysis._0001)
                    Else
                        st &= String.Format(": {0} {1}", result, showValueInName_Unit)
                    End If
                End If
                If showPercentInName Then
                    Dim perc As Integer = CInt(Math.Round(kvp.Value * 100 / sum))
                    st &= String.Format(" ({0}%)", perc)
                End If
                names.Add(st)
                values.Add(result)
            Next
            Return RoundChart(values, names, _colors, sort, caption, innerText, sizeClass, showBorder)

        End Function


        ''' <summary>
        ''' Note : required js function to handle it properly
        ''' </summary>
        Shared Function RoundChart(_values As Object, _names As Object, Optional ByVal _colors As Object = Nothing, Optional ByVal sort As Integer = 0, Optional ByVal caption As String = Nothing, Optional ByVal innerText As String = "", Optional ByVal sizeClass As String = Nothing, Optional ByVal showBorder As Boolean = True) As String

            ' Any enumerable works for values, names and colors, because every item is turned into
            ' a string. Mismatched counts, or no values, give "".
            Try
                Dim values As New List(Of String)
                For Each i As Object In _values
                    values.Add(i.ToString)
                Next
                Dim names As New List(Of String)
                For Each i As Object In _names
                    names.Add(i.ToString)
                Next
                Dim colors As List(Of String) = Nothing
                If _colors IsNot Nothing Then
                    colors = New List(Of String)
                    For Each i As Object In _colors
                        colors.Add(i.ToString)
                    Next
                End If
                If values.Count < 1 OrElse values.Count <> names.Count OrElse (colors IsNot Nothing AndAlso colors.Count <> values.Count) Then Return ""

                ' Sorts by insertion: sort > 0 ascending, sort < 0 descending. Each value goes
                ' before the first one already placed that is greater (or smaller), so equal
                ' values keep their input order. inds records each original position so that names
                ' and colors follow their values. The values must parse as Double here; a parse
                ' failure is caught below and gives "".
                If sort <> 0 Then
                    Dim inds As New List(Of Integer)
                    Dim newNames As New List(Of String)
                    Dim ind As Integer = 0
                    For Each v As String In values
                        Dim k As Integer = 0
                        For Each v2 As String In newNames
                            If (sort > 0 And Double.Parse(v2) > Double.Parse(v)) Or (sort < 0 And Double.Parse(v2) < Double.Parse(v)) Then Exit For
                            k += 1
                        Next
                        newNames.Insert(k, v)
                        inds.Insert(k, ind)
                        ind += 1
                    Next
                    values = newNames
                    Dim newNames2 As New List(Of String)
                    For Each v2 As Integer In inds
                        newNames2.Add(names(v2))
                    Next
                    names = newNames2
                    If colors IsNot Nothing Then
                        Dim newColors As New List(Of String)
                        For Each v2 As Integer In inds
                            newColors.Add(colors(v2))
                        Next
                        colors = newColors
                    End If
                End If
                Dim cls As String = "rchartblock"
                If showBorder Then cls &= " with-border"

                ' The chart is an empty span whose data attributes carry values joined by spaces
                ' and names joined by ":.:". Single quotes in names, caption and text become &#39;
                ' so they cannot close the attribute.
                Dim _data As String = ""
                _data &= String.Format(" data-v='{0}'", zenleTro.DB.DBTools.StrMergeList(values, " "))
                _data &= String.Format(" data-n='{0}'", zenleTro.DB.DBTools.StrMergeList(names, ":.:").Replace("'", "&#39;"))
                If colors IsNot Nothing Then
                    _data &= String.Format(" data-c='{0}'", zenleTro.DB.DBTools.StrMergeList(colors, " "))
                End If
                If GLTools.S1(caption) Then
                    _data &= String.Format(" data-caption='{0}'", caption.Replace("'", "&#39;"))
                End If
                If GLTools.S1(innerText) Then
                    _data &= String.Format(" data-txt='{0}'", innerText.Replace("'", "&#39;"))
                End If
                If Not String.IsNullOrEmpty(sizeClass) Then _data &= String.Format("data-size-class='{0}'", sizeClass)

                Dim res As String = String.Format("<span class='{0}' {1}></span>", cls, _data)
                Return res
            Catch ex As Exception
                Console.BugCapture(ex, Nothing, True)
            End Try

            Return ""
        End Function

        ''' <summary>
        ''' Returns a format string whose {0} takes chart markup: a centered block on its own line,
        ''' or an inline block with side margins.
        ''' </summary>
        Shared Function RCWrapTag(Optional ByVal onSeparateLine As Boolean = True) As String
            If onSeparateLine Then
                Return "<div style='display:block;width:100%; text-align:center;'>{0}</div>"
            Else
                Return "<div style='display:inline-block;margin-left:4px; margin-right:4px;'>{0}</div>"
            End If
        End Function
    End Class
    ''' <summary>
    ''' Tracks one project source, either a file path relative to the project or an input object. It
    ''' decides whether the source must be read again and whether it was already used in the
    ''' analysis version now running.
    ''' </summary>
    <Serializable()> Public Class UpdateController
        Private _Project As OEProject
        Private _OldProjectPath As String
        Private _IsModified As Boolean
        Private _RelFilePath As String
        Private _Loaded As Boolean
        ''' <summary>
        ''' The input source is used when no file path is set. For inputs, _LastUpdateTime holds the
        ''' input's timestamp, and _TInput_LastData holds the data seen last, used for comparison.
        ''' </summary>
        Private _TInput As zenleTro.PririRio.TInputBase
        Private _TInput_LastData As String
        ''' <summary>
        ''' For a file this is its LastWriteTimeUtc at the last SetAsUpToDate, and
        ''' Date.FromBinary(0) when the file was missing.
        ''' </summary>
        Private _LastUpdateTime As Date
        ''' <summary>
        ''' Related to an analysis or project. Current analysis if _project.AnalysisInProgress = true, generally preceeding analysis
        ''' </summary>
        Private _LastUsedInVersion As Integer
        ReadOnly Property Debug_LastUsedInVersion As Integer
            Get
                Return _LastUsedInVersion
            End Get
        End Property

#Region "Properties"

        Property FilePath_Relative As String
            Get
                Return _RelFilePath
            End Get
            Set(value As String)
                _RelFilePath = value
            End Set
        End Property

        ReadOnly Property FilePath As String
            Get
                If String.IsNullOrEmpty(_RelFilePath) OrElse _Project Is Nothing Then Return Nothing
                Return _Project.AbsPath(_RelFilePath)
            End Get
        End Property

        Property Input As zenleTro.PririRio.TInputBase
            Get
                Return _TInput
            End Get
            Set(value As zenleTro.PririRio.TInputBase)
                _TInput = value
            End Set
        End Property


        ''' <summary>
        ''' A new controller always starts as modified. The first VerifyProjectPathChange only
        ''' records the project path, because there is no older path to migrate from yet.
        ''' </summary>
        Sub New(proj As OEProject, Optional ByVal sourceFile_RelPath As String = Nothing, Optional ByVal tInput As zenleTro.PririRio.TInputBase = Nothing)
            _Project = proj
            Me.SetFile(sourceFile_RelPath)
            _TInput = tInput

            _IsModified = True
            VerifyProjectPathChange()
        End Sub

        Sub SetFile(sourceFile_RelPath As String)
            ' Only a real change of path drops the loaded state. Nothing and "" count as different
            ' paths.
            If Not String.Equals(sourceFile_RelPath, _RelFilePath) Then
                _Loaded = False
                _IsModified = True
            End If
            _RelFilePath = sourceFile_RelPath
        End Sub

#End Region

        ''' <summary>
        ''' If the project folder has moved since the last check, the input is told the new path
        ''' before the stored path is updated for the next comparison.
        ''' </summary>
        Private Sub VerifyProjectPathChange()
            If _Project Is Nothing Then Return
            If Not String.IsNullOrEmpty(_OldProjectPath) AndAlso Not String.Equals(_OldProjectPath, _Project.Path) AndAlso _TInput IsNot Nothing Then
                'migrate new path
                _TInput.UpdatePath(_Project.Path)
            End If
            _OldProjectPath = _Project.Path
        End Sub

        Sub SetNeedUpdate()
            _IsModified = True
        End Sub

        ''' <summary>
        ''' For files the flag is sticky. It is set when the file disappears after being loaded,
        ''' when the file was never loaded, or when its write time differs. It stays set until
        ''' SetAsUpToDate, because an unchanged file does not clear it here.
        ''' </summary>
        Function IsModified() As Boolean
            VerifyProjectPathChange()
            If Not String.IsNullOrEmpty(FilePath) Then
                Dim fi As New IO.FileInfo(SafePath(FilePath))
                Dim b As Boolean = fi.Exists
                If Not b Then
                    If _Loaded Then
                        _Loaded = False
                        _IsModified = True
                    Else
                        'stay as it is
                    End If
                ElseIf Not _Loaded OrElse Not fi.LastWriteTimeUtc.Equals(_LastUpdateTime) Then
                    'the file unloaded, need to be updated
                    _Loaded = False
                    _IsModified = True
                End If
            ElseIf _TInput IsNot Nothing Then
                If _TInput.IsUpdatedSince(_LastUpdateTime) Then
                    Dim b As Boolean = True
                    If _TInput.IsDB AndAlso Not _TInput.IsFiles AndAlso String.Equals(_TInput_LastData, _TInput.Data) Then b = False
                    _TInput_LastData = _TInput.Data
                    _IsModified = b
                Else
                    _IsModified = False
                End If
            End If
            Return _IsModified
        End Function

        ''' <summary>
        ''' While an analysis runs, a source already stamped with the current version is frozen, so
        ''' every step of that analysis sees the same data.
        ''' </summary>
        Protected Function IsDoNotReload() As Boolean
            If _Project.AnalysisInProgress AndAlso Me.IsAlreadyUsedInCurrentAnalysis Then Return True
            Return False
        End Function

        Function IsNeedUpdateNow() As Boolean
            'modified, AND WAS NOT FROZEN
            If IsDoNotReload() Then Return False
            Return IsModified()
        End Function

        ''' <summary>
        ''' Clears the modified flag and restarts the version stamp at 0. During an analysis,
        ''' SetUsedInCurrentAnalysis then accepts the 0 and stamps the current counter.
        ''' </summary>
        Private Sub OnSetUpdate()
            VerifyProjectPathChange()
            _IsModified = False
            'we don't update this before the version number, otherwise we bypass the "new modification" functionnality
            _LastUsedInVersion = 0
            If _Project.AnalysisInProgress Then Me.SetUsedInCurrentAnalysis()
        End Sub

        ''' <summary>
        ''' Records the state the source is now considered read at. For a file that is its write
        ''' time and whether it exists; for an input, its timestamp and data. IsModified compares
        ''' against these later.
        ''' </summary>
        Sub SetAsUpToDate()
            OnSetUpdate()
            If String.IsNullOrEmpty(_RelFilePath) Then _Loaded = False
            If Not String.IsNullOrEmpty(_RelFilePath) Then
                Dim fi As New FileInfo(SafePath(FilePath))
                If fi.Exists Then
                    _LastUpdateTime = fi.LastWriteTimeUtc
                    _Loaded = True
                Else
                    _LastUpdateTime = Date.FromBinary(0)
                    _Loaded = False
                End If
            ElseIf _TInput IsNot Nothing Then
                _LastUpdateTime = _TInput.TimeLastUpdate
                _TInput_LastData = _TInput.Data
            End If
        End Sub

        ''' <summary>
        ''' Refreshes the state first, so a missing or never-loaded file returns Nothing without
        ''' trying to read it.
        ''' </summary>
        Function Update_FileReadText() As String
            If IsModified() Then SetAsUpToDate()
            If Not _Loaded Then Return Nothing

            ' Tries up to 5 reads, 100 ms apart. Any non-Nothing text, even "", ends the loop
            ' through NextIteration.
            Dim op As New OperationLooper(5, 100)
            Dim st As String = Nothing
            Do While op.NextIteration(st)
                Try
                    st = IO.File.ReadAllText(SafePath(FilePath))
                Catch ex As Exception
                    op.OnException(ex)
                End Try
            Loop

            Return st
        End Function

        Function Update_FileDeserialize(dsFileType As zenleTro.Serialization.EnuFileType) As Object
            Dim op As New OperationLooper(8, 200)
            Dim res As Object = Nothing
            ' The modified check runs inside each of up to 8 attempts, 200 ms apart. A Nothing
            ' result also triggers another attempt.
            Do While op.NextIteration(res)
                Try
                    If IsModified() Then SetAsUpToDate()
                    If Not _Loaded Then Return Nothing
                    res = zenleTro.Serialization.DeserializeFileEx(FilePath, dsFileType)
                Catch ex As Exception
                    Console.LogX("WARNING: File Read - failed attempt n" & op.IterationInd & ", file " & FilePath)
                    op.OnException(ex)
                End Try
            Loop
            ' After a failed load the source is marked unloaded, so the next IsModified reports it
            ' as modified and it is read again.
            If res Is Nothing Then _Loaded = False
            Return res
        End Function

        ''' <summary>
        ''' Marks the input as up to date before returning its current data, so a later IsModified
        ''' compares against this read.
        ''' </summary>
        Function Update_ReadData() As String
            If _TInput Is Nothing Then Return Nothing
            SetAsUpToDate()
            Return _TInput.Data
        End Function

        Function Update_ReadJSON(Optional tp As Type = Nothing) As Object
            Dim st As String = Update_ReadData()
            ' Only text that starts with "{" or "[" is handed to the JSON parser; anything else
            ' gives Nothing.
            If String.IsNullOrEmpty(st) OrElse (st(0) <> "{"c AndAlso st(0) <> "[") Then Return Nothing
            Return zenleTro.DB.DBTools.JSONToObj(st, tp)
        End Function

        Function Update_GetFiles(ByVal absolutePaths As Boolean) As List(Of String)
            If _TInput Is Nothing Then Return Nothing
            SetAsUpToDate()
            Return _TInput.Files(absolutePaths)
        End Function

        ''' <summary>
        ''' A stamp of 0, which means reloaded or never used, or a stamp at or past the current
        ''' counter counts as different. Only an older stamp defers to IsModified: with counter 5, a
        ''' stamp of 3 returns whatever IsModified says.
        ''' </summary>
        Function IsDifferentSinceLastAnalysis() As Boolean
            If _LastUsedInVersion <= 0 OrElse _LastUsedInVersion >= _Project.AnalysisVersionCounter Then Return True
            If Not IsModified() Then
                Return False
            Else
                Return True
            End If
        End Function

        Function IsAlreadyUsedInCurrentAnalysis() As Boolean
            Return _LastUsedInVersion = _Project.AnalysisVersionCounter
        End Function

        ''' <summary>
        ''' An older stamp between 1 and counter-1 is kept, so with stamp 3 and counter 5 it stays
        ''' 3. Only a stamp of 0, or one already at or past the counter, is moved to the current
        ''' version.
        ''' </summary>
        Sub SetUsedInCurrentAnalysis()
            If _LastUsedInVersion > 0 AndAlso _LastUsedInVersion < _Project.AnalysisVersionCounter Then Return
            _LastUsedInVersion = _Project.AnalysisVersionCounter
        End Sub
    End Class

    ''' <summary>
    ''' Repeats an operation until it yields a usable result or the attempts run out. Callers loop
    ''' on NextIteration(result) and call OnException in their Catch.
    ''' </summary>
    Public Class OperationLooper
        Private _Cntr As Integer = 0
        Private _NumAttempts As Integer = 4
        Private _Interval As Integer = 100
        Private _ErrorReportTitle As String = Nothing
        Private _Result As Object = Nothing

        ''' <summary>
        ''' Keeps retrying while SerializeFileEx returns False or throws. After the last failed
        ''' attempt the exception is reported.
        ''' </summary>
        Shared Function SerializeFile(o As Object, path As String, Optional ByVal numAttempts As Integer = 5, Optional ByVal delay As Integer = 100) As Boolean
            If o Is Nothing OrElse String.IsNullOrEmpty(path) Then Return False
            Dim op As New OperationLooper(numAttempts, delay)
            Dim res As Boolean = False
            Do While op.NextIteration(res)
                Try
                    res = zenleTro.Serialization.SerializeFileEx(o, path)
                Catch ex As Exception
                    op.OnException(ex)
                End Try

            Loop
            Return res
        End Function

        Shared Function DeserializeFile(path As String, typeFile As zenleTro.Serialization.EnuFileType, Optional ByVal alertOnException As Boolean = True, Optional ByVal numAttempts As Integer = 5, Optional ByVal delay As Integer = 100) As Object
            If String.IsNullOrEmpty(path) Then Return False
            Dim op As New OperationLooper(numAttempts, delay)
            Dim res As Object = Nothing
            Do While op.NextIteration(res)
                Try
                    res = zenleTro.Serialization.DeserializeFileEx(path, typeFile)
                Catch ex As Exception
                    op.OnException(ex, alertOnException)
                End Try
            Loop
            Return res
        End Function

        ''' <summary>
        ''' Zero-based index of the attempt running now, because _Cntr has already been incremented
        ''' by NextIteration.
        ''' </summary>
        ReadOnly Property IterationInd As Integer
            Get
                Return _Cntr - 1I
            End Get
        End Property

        Sub New(Optional ByVal numAttempts As Integer = 4, Optional ByVal waitIntervalMS As Integer = 100, Optional ByVal errorReportTitle As String = Nothing)
            _NumAttempts = numAttempts
            _Interval = waitIntervalMS
            _ErrorReportTitle = errorReportTitle
        End Sub

        ''' <summary>
        ''' Any result that is not Nothing ends the loop, except a Boolean False. Nothing or False
        ''' allows another attempt until the count is used up. With 5 attempts the body runs at most
        ''' 5 times.
        ''' </summary>
        Function NextIteration(Optional ByVal lastOperationResult As Object = Nothing) As Boolean
            If lastOperationResult IsNot Nothing Then
                If Not TypeOf lastOperationResult Is Boolean OrElse CBool(lastOperationResult) Then Return False
            End If
            _Cntr += 1
            If _Cntr > _NumAttempts Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Between attempts it waits the interval. On the last attempt it reports the exception
        ''' under the error title instead of waiting, because no retry follows.
        ''' </summary>
        Sub OnException(Optional ByVal ex As Exception = Nothing, Optional ByVal alertOnException As Boolean = True)
            If _Cntr >= _NumAttempts Then
                If ex IsNot Nothing Then Console.BugCapture(ex, _ErrorReportTitle, alertOnException)
            Else
                Threading.Thread.Sleep(_Interval)
            End If
        End Sub
    End Class
#End Region
End Class
