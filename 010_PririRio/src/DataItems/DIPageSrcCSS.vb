' Parses a page's linked CSS files into blocks keyed by selector and indexes the URLs they
' reference, so analyses can look up stylesheet links and web fonts through xPath-like keys. Parse
' drives the flow: it resets the nested ParsedCSS and feeds each file to ParseFile, which splits
' the text into blocks and merges their properties into Blocks. It then calls
' StoreFontFaceSelectors and walks every property to fill LinksCSS (xPath to URL) and
' LinksCSS_SrcFile (URL to source file). The Find* methods read the same Blocks afterwards to
' build xPath-to-URL dictionaries, with font URLs taken from @font-face src values and matched by
' font-family. ParsedCSSCache holds the blocks of one CSS file so they can be merged into a page's
' results, and all parsed state is dropped when page analysis ends.
Imports GLTools
Imports GLTools.Extensions
Imports zenleTro.DB.DBTools

Namespace DataItems

  <Serializable> Friend Class DIPageSrcCSS
    Inherits DataItemBase
    Public Const cID As String = "SrcCSS"

    ''' <summary>
    ''' Tool to generate xPaths for CSS, in the context on this class.
    ''' Provided for convenience, so that Analyses do not need to know the exact generating formula.
    ''' </summary>
    ''' <param name="cssSelector">The CSS selector (for font-family analyses this is the @font-face entry)</param>
    ''' <param name="propName">The CSS property name (for font-family analyses this is always a "font-url").</param>
    Friend Shared Function GenerateCSSXPath(cssSelector As String, propName As String) As String
      ' The result is "S/" plus selector plus "/" plus property, e.g. ("@font-face", "font-url")
      ' gives "S/@font-face/font-url"; ParsedCSSBlock.AllURLs and FindUsedFontsURLs build keys
      ' with it, while Parse builds LinksCSS keys in a separate "selector{prop}" form.
      Return "S/" & cssSelector & "/" & propName
    End Function

#Region "Parsing cache"
    Private _CSS As ParsedCSS
    Public Property CSS As ParsedCSS
      Get
        ' Created lazily, so reading CSS before Parse yields an empty parser with no blocks rather
        ' than Nothing; GetMissingCSSFiles reads the field instead to avoid creating one.
        If _CSS Is Nothing Then _CSS = New ParsedCSS(Me)
        Return _CSS
      End Get
      Set(value As ParsedCSS)
        _CSS = value
      End Set
    End Property

    ''' <summary>
    ''' Fast access dictionary of all files referenced by link tags.
    ''' </summary>
    Private _LinksCSS As Dictionary(Of String, String)
    Public Property LinksCSS As Dictionary(Of String, String)
      Get
        If _LinksCSS Is Nothing Then _LinksCSS = New Dictionary(Of String, String)
        Return _LinksCSS
      End Get
      Set(value As Dictionary(Of String, String))
        _LinksCSS = value
      End Set
    End Property

    ''' <summary>
    ''' Keyed by URL text as found in the value, so when several blocks reference the same URL only
    ''' the last block's SrcFile remains.
    ''' </summary>
    Private _LinksCSS_SrcFile As Dictionary(Of String, String)
    Public Property LinksCSS_SrcFile As Dictionary(Of String, String)
      Get
        If _LinksCSS_SrcFile Is Nothing Then _LinksCSS_SrcFile = New Dictionary(Of String, String)
        Return _LinksCSS_SrcFile
      End Get
      Set(value As Dictionary(Of String, String))
        _LinksCSS_SrcFile = value
      End Set
    End Property

#End Region

    Public Overrides Function UniqueID() As String
      Return cID
    End Function

    ''' <summary>
    ''' Dropping the three fields frees parsed state between pages; the lazy getters hand back empty
    ''' objects afterwards, so callers see no blocks until Parse runs again.
    ''' </summary>
    Friend Overrides Sub ClearOnEndPageAnalysis()
      _LinksCSS = Nothing
      _LinksCSS_SrcFile = Nothing
      _CSS = Nothing
    End Sub

#Region "CSS parsing"

    ''' <summary>
    ''' Parsed state is reset even when the list is null or empty, which is the only case returning
    ''' False; True comes back even if every file was missing or skipped.
    ''' </summary>
    Public Function Parse(cssFiles As List(Of String)) As Boolean
      CSS = New ParsedCSS(Me)
      LinksCSS.Clear()
      LinksCSS_SrcFile.Clear()
      If cssFiles Is Nothing OrElse cssFiles.Count < 1 Then Return False

      For Each fPath As String In cssFiles
        ' ParseFile ignores repeated paths, so a file listed twice is parsed once; later files
        ' override or extend earlier blocks with the same selector.
        CSS.ParseFile(fPath)
      Next

      ' Must run after all files are parsed and before any font lookup, since FindUsedFontsURLs
      ' only reads the selectors stored here.
      CSS.StoreFontFaceSelectors()

      Dim allURLs As New List(Of String)
      For Each kvp As KeyValuePair(Of String, ParsedCSSBlock) In CSS.Blocks
        'For each code block
        Dim blockSelector As String = kvp.Key
        Dim block As ParsedCSSBlock = kvp.Value
        If block Is Nothing Then Continue For
        If block.Properties Is Nothing Then Continue For
        If block.Properties.Count < 1 Then Continue For
        For Each propKvp As KeyValuePair(Of String, String) In block.Properties
          'For each property of the code block
          Dim propValue As String = propKvp.Value
          If propValue Is Nothing Then Continue For
          'We search for all URLs
          allURLs.Clear()
          ' Called without a file path, so nothing is rewritten; AddProperty already rewrote
          ' values during ParseFile, and this call only collects the URLs into allURLs.
          If ParsedCSSBlock.FindAndFixURLsInValue(propValue, allURLs, Nothing) Is Nothing Then Continue For
          If allURLs.Count < 1 Then Continue For
          ' This flag is only set here, so FindUsedURLs_NotFonts and AllURLs find no URLs in
          ' blocks that Parse has not walked.
          block.ContainsURLs = True
          'For each code URL, we store a reference to it in the appropriate dictionary
          For urlIdx = 0 To allURLs.Count - 1
            'Two first param: "<selector level>{<propName-url>[<propValInfo>]}"
            Dim xPath As String = blockSelector & "{" & propKvp.Key & "}"
            ' Example: property background on .hero with two url() values gives keys
            ' ".hero{background}[0]" and ".hero{background}[1]"; with a single URL the key is just
            ' ".hero{background}".
            If allURLs.Count > 1 Then
              'Number of URL in the property = if more than one, we store "..[<n>]
              xPath &= "[" & urlIdx.ToString & "]"
            End If
            ' Both dictionaries are written by assignment, so a later equal xPath or URL replaces
            ' the earlier entry.
            Dim url As String = allURLs(urlIdx)
            'LinksCSS: key=xpath (can be split), value=url value, possibly relative: main value
            LinksCSS(xPath) = url
            'LinksCSS_SrcFiles: key=url value, possibly relative: build_cache only.
            LinksCSS_SrcFile(url) = block.SrcFile
          Next
        Next
      Next

      Return True
    End Function

#End Region

#Region "Accessory TIs for CSS."


    Public ReadOnly Property GetMissingCSSFiles() As List(Of String)
      Get
        ' Reads the field directly so no empty parser is created; Nothing means Parse has not run
        ' since the last clear.
        If _CSS IsNot Nothing Then Return _CSS.MissingFiles
        Return Nothing
      End Get
    End Property


    ''' <summary>
    ''' Non-font URLs are written first and font URLs second, so for an equal xPath the font entry
    ''' wins.
    ''' </summary>
    Public Sub FindAllUsedURLs(accDict As Dictionary(Of String, String))
      FindUsedURLs_NonFonts(accDict)
      FindUsedFontsURLs(accDict)
    End Sub

    ''' <summary>
    ''' Find all the URLs used in the various code definitions.
    ''' Returns as a dictionary for faster reference: Key = xPath, value = rel/URL - which can be relative.
    ''' ONLY carries info for non-font code.
    ''' </summary>
    Public Function FindUsedURLs_NonFonts(Optional accDict As Dictionary(Of String, String) = Nothing) As Dictionary(Of String, String)
      ' With no dictionary passed, the parser's own new dictionary is returned as is; otherwise
      ' its entries are copied in, replacing equal keys.
      Dim nonfonts As Dictionary(Of String, String) = CSS.FindUsedURLs_NotFonts()
      If accDict Is Nothing Then
        accDict = nonfonts
      ElseIf nonfonts IsNot Nothing Then
        For Each kvp As KeyValuePair(Of String, String) In nonfonts
          accDict(kvp.Key) = kvp.Value
        Next
      End If
      Return accDict
    End Function

    Public Function FindUsedFontsURLs(Optional accDict As Dictionary(Of String, String) = Nothing) As Dictionary(Of String, String)
      ' True asks the parser to pass URLs through RemoveURLParams; when no fonts are found the
      ' accumulator comes back untouched, which is Nothing if none was given.
      Dim fonts As Dictionary(Of String, DIWebFonts.SWebFont) = CSS.FindUsedFontsURLs(True)
      If fonts Is Nothing OrElse fonts.Count < 1 Then Return accDict
      If accDict Is Nothing Then accDict = New Dictionary(Of String, String)
      For Each kvp As KeyValuePair(Of String, DIWebFonts.SWebFont) In fonts
        ' Only the main relative path is kept; the family name stays in the font object and is not
        ' part of the result.
        accDict(kvp.Key) = kvp.Value.MainRelPath
      Next
      Return accDict
    End Function

#End Region

    ''' <summary>
    ''' Holds the blocks from every file parsed for one page, plus the paths already attempted and
    ''' the ones not found on disk.
    ''' </summary>
    <Serializable> Public Class ParsedCSS

      Private _Parent As DIPageSrcCSS

      Private _AllFilePaths As List(Of String)
      Public Property AllFilePaths As List(Of String)
        Get
          If _AllFilePaths Is Nothing Then _AllFilePaths = New List(Of String)
          Return _AllFilePaths
        End Get
        Set(value As List(Of String))
          _AllFilePaths = value
        End Set
      End Property

      Private _MissingFiles As List(Of String)
      Public Property MissingFiles As List(Of String)
        Get
          If _MissingFiles Is Nothing Then _MissingFiles = New List(Of String)
          Return _MissingFiles
        End Get
        Set(value As List(Of String))
          _MissingFiles = value
        End Set
      End Property

      Public Sub New(parent As DIPageSrcCSS)
        _Parent = parent
      End Sub

      ''' <summary>
      ''' Repeated at-rule selectors get "[n]" suffixes so each keeps its own block, while any other
      ''' repeated selector shares and extends one block.
      ''' </summary>
      Public Blocks As New Dictionary(Of String, ParsedCSSBlock)

      Public Sub ParseFile(relPath As String)
        Try
          Dim doCache As Boolean = False
          ' Empty paths and absolute URLs other than file: are skipped without being recorded in
          ' AllFilePaths.
          If String.IsNullOrEmpty(relPath) Then Exit Sub
          If GLTools.URLIsAbsolute(relPath) AndAlso relPath.StartsWith("file:") = False Then Exit Sub 'When not file, we skip.
          ' The path is recorded before the existence check, so a missing file is reported and
          ' tried only once per parser.
          If Not AllFilePaths.Contains(relPath) Then AllFilePaths.Add(relPath) Else Exit Sub

          Dim thePage As OEPage = _Parent.LinkedOEPage
          Dim theProj As OEProject = thePage.Project
          Dim absPath As String = thePage.FullPathFromRelPath(relPath)
          Dim piAdmRelPath As String = thePage.ProjPathFromRelPath(relPath)
          Dim lwrAdmRelPath As String = piAdmRelPath.ToLower
          If String.IsNullOrEmpty(absPath) Then Exit Sub
          ' A missing file is logged once and listed in MissingFiles, which GetMissingCSSFiles
          ' exposes.
          If Not IO.File.Exists(SafePath(absPath)) Then
            If Not MissingFiles.Contains(relPath) Then
              Console.LogX("  ::Missing CSS file: " & relPath)
              MissingFiles.Add(relPath)
            End If
            Exit Sub
          End If

          If doCache Then
            If lwrAdmRelPath.StartsWith("templates/") Then
            ElseIf lwrAdmRelPath.StartsWith("wefiles/") Then
            ElseIf lwrAdmRelPath.StartsWith("files/") Then
            Else
              doCache = False
            End If
          End If

          Dim useCache As Boolean = False
          Dim cacheObj As ParsedCSSCache = Nothing
          If doCache Then
            cacheObj = _Parent.LinkedOEPage.Project.GetParsedCSSFileCache(piAdmRelPath, 50)
            If cacheObj Is Nothing Then
              doCache = False
            Else
              useCache = cacheObj.IsUpToDate
            End If
          End If
          ' Parsed blocks go into the page's Blocks, or into the cache object's cleared Blocks
          ' when that cache is being rebuilt; a rebuilt cache is merged into Blocks at the end.
          Dim targetBlocks As Dictionary(Of String, ParsedCSSBlock) = Blocks
          If doCache And Not useCache Then
            targetBlocks = cacheObj.Blocks
            targetBlocks.Clear()
          End If

          If useCache Then
            Console.LogX("  Using cached parsing for: " & relPath)
            cacheObj.ApplyToPageResults(Blocks)
            Exit Sub
          End If

          Console.LogX("  Parsing CSS file: " & relPath)

          Dim src As String = Nothing
          Dim loop1 As New GLTools.OperationLooper(8, 50, Nothing)
          ' The read runs inside OperationLooper's loop, and exceptions are handed to OnException
          ' instead of escaping; a null or empty result ends parsing of this file.
          Do While loop1.NextIteration(src)
            Try
              src = IO.File.ReadAllText(SafePath(absPath))
            Catch ex As Exception
              loop1.OnException(ex, True)
            End Try
          Loop
          If String.IsNullOrEmpty(src) Then Exit Sub

          'Cleaning
          src = GLTools.RegExpDict.RX(GLTools.RegExpDict.EnuRegExp.AllWhiteSpacesAndLineBreaks).Replace(src, " ")
          ' Whitespace runs become single spaces and text matching the MLComments pattern is
          ' removed before any splitting, so the block logic below works on one line of text.
          src = GLTools.RegExpDict.RXRemoveFrom(src, GLTools.RegExpDict.EnuRegExp.MLComments)

          'Parse
          Dim cssBlocks() As String = src.Split("}")
          Dim inAtBlock As Boolean = False 'Warning, does not handle comments properly.
          Dim atDepth As Integer = 0
          For Each cssBlock As String In cssBlocks
            Dim block As String = cssBlock
            ' Leading at-statements that end in ";" before any "{" are stripped, e.g. "@import
            ' url(a.css); .b{c:d" becomes ".b{c:d"; when "{" comes first the piece is an at-block
            ' and is kept.
            Do While block.StartsWith("@")
              Dim i0 As Integer = block.IndexOf(";")
              Dim i1 As Integer = block.IndexOf("{")
              If i0 < 0 OrElse (i1 >= 0 AndAlso i1 <= i0) Then Exit Do
              block = block.Substring(i0 + 1).Trim()
            Loop

            ' Each piece stands for one "}", so depth drops by one each time; inside an at-block
            ' the "{" in the piece raise it again, and reaching zero or below ends the at-block.
            atDepth -= 1
            If inAtBlock Then
              atDepth += CountSubstr(block, "{")
            End If
            If atDepth <= 0 Then inAtBlock = False
            block = GLTools.RegExpDict.RXRemoveFrom(block, GLTools.RegExpDict.EnuRegExp.AllWSAndLBAtFront)
            If String.IsNullOrEmpty(block) Then Continue For
            ' Opening an at-block other than @font-face sets depth to its "{" count minus one and
            ' skips the piece; e.g. for "@media print{.a{c:r}.b{d:e}}" the piece "@media
            ' print{.a{c:r" sets depth 1, ".b{d:e" keeps it at 1 and is parsed as a normal block,
            ' and the next empty piece brings it to 0.
            If block.StartsWith("@") AndAlso Not block.StartsWith("@font-face") AndAlso Not inAtBlock Then
              inAtBlock = True
              atDepth = CountSubstr(block, "{") - 1
            Else
              Dim parts() As String = block.Split("{")
              ' A piece needs exactly one "{"; with nested or missing braces it is logged as parse
              ' error 01 and dropped.
              If parts.Length <> 2 Then Console.ErrorCapture("    CSS parse error 01 - block not well-formatted:" & Environment.NewLine & block) : Continue For

              Dim selectors As String = parts(0).Trim()
              Dim codeBlock As String = parts(1).Trim()
              codeBlock = codeBlock.Trim()

              ' When S0m returns True for the selector text and the body, the piece is skipped.
              If S0m(selectors, codeBlock, "1", "1") Then Continue For
              Dim slcts() As String = selectors.Split(",")
              Dim codes() As String = codeBlock.Split(";")

              Dim propDict As New Dictionary(Of String, String)
              For Each prop As String In codes
                Dim idx As Integer = prop.IndexOf(":")
                If idx <= 0 OrElse idx >= prop.Length Then Continue For
                Dim pName As String = prop.Substring(0, idx).Trim()
                Dim pVal As String = prop.Substring(idx + 1).Trim()
                propDict(pName) = pVal
              Next

              'Publish
              For Each selector In slcts
                Dim s As String = selector
                If String.IsNullOrEmpty(s) Then Continue For
                ' A new selector gets a fresh block; an existing at-rule selector such as
                ' "@font-face" gets the next free suffix ("@font-face[1]", "@font-face[2]"); any
                ' other existing selector falls through and merges into its block.
                If Not targetBlocks.ContainsKey(s) Then
                  targetBlocks(s) = New ParsedCSSBlock(s)
                ElseIf s.StartsWith("@") Then
                  'Media queries are allowed to redefine.
                  Dim inc As Integer = 0
                  Do
                    inc += 1
                    s = selector & "[" & inc & "]"
                  Loop While targetBlocks.ContainsKey(s)
                  targetBlocks(s) = New ParsedCSSBlock(s)
                End If
                For Each prop As KeyValuePair(Of String, String) In propDict
                  Try
                    ' AddProperty applies the !important rule and rewrites relative URLs against
                    ' relPath; a failure on one property is reported and the remaining properties
                    ' still run.
                    targetBlocks(s).AddProperty(prop.Key, prop.Value, relPath)
                  Catch ex As Exception
                    Console.BugCapture(ex, Nothing, True)
                  End Try
                Next
              Next

            End If

          Next

          If doCache Then
            cacheObj.ApplyToPageResults(Blocks)
            cacheObj.SetUpdated()
          End If

        Catch ex As Exception
          ' Any failure ends this file's parse after being reported; blocks added so far stay in
          ' place.
          Console.BugCapture(ex, Nothing, True)
        End Try
      End Sub

      Public Overloads Sub StoreFontFaceSelectors()
        'Purely accessory: here we store the keys of blocks at font face level.
        'This optimises for analysing only those blocks if we are interested in @font-face.
        _BlocksFontFace.Clear()
        'Fonts parsing: first, we store blocks using font faces
        For Each kvp As KeyValuePair(Of String, ParsedCSSBlock) In Blocks
          Dim key As String = kvp.Key
          If key.StartsWith("@font-face") Then _BlocksFontFace.Add(key)
        Next
      End Sub
      Public Overloads Function FindUsedFontsURLs(Optional removeURLParams As Boolean = True) As Dictionary(Of String, DIWebFonts.SWebFont)
        If _BlocksFontFace.Count < 1 Then Return Nothing

        Dim fdict As New Dictionary(Of String, String) 'Key=Font family, value=Used font URLs
        For Each fff As String In _BlocksFontFace
          Dim blck As ParsedCSSBlock = Nothing
          Dim ff As String = Nothing, src As String = Nothing
          If Blocks.TryGetValue(fff, blck) Then
            If blck.Properties.TryGetValue("font-family", ff) AndAlso blck.Properties.TryGetValue("src", src) Then
              Dim srcURLs As New List(Of String)
              ParsedCSSBlock.FindAndFixURLsInValue(src, srcURLs, Nothing) 'Calling this for the side effect of all urls in the list - no changes in values though
              If srcURLs IsNot Nothing AndAlso srcURLs.Count > 0 Then
                'We take the first URL, considering that all linked URLs are the same value with a different arg at the end
                Dim u As String = srcURLs(0)
                If removeURLParams Then u = GLTools.RemoveURLParams(u)
                fdict(ff) = System.Web.HttpUtility.UrlDecode(u)
              End If
            End If
          End If
        Next
        If fdict.Count < 1 Then Return Nothing

        'Now fdict loaded in font family => URL, we will convert it onto fsDict, FontSource: fontKey => path
        Dim accDict As New Dictionary(Of String, DIWebFonts.SWebFont)

        For Each kvp As KeyValuePair(Of String, ParsedCSSBlock) In Blocks
          Dim fFamily As String = Nothing, fUrl As String = Nothing
          If kvp.Value.Properties.TryGetValue("font-family", fFamily) AndAlso fdict.TryGetValue(fFamily, fUrl) Then
            Dim font As New DIWebFonts.SWebFont()
            font.Family = fFamily
            font.MainRelPath = fUrl
            Dim xPath As String = GenerateCSSXPath(kvp.Key, "font-url")
            accDict(xPath) = font
          End If
        Next
        Return accDict
      End Function

      ''' <summary>
      ''' Gathers AllURLs from every block flagged ContainsURLs, so the result is empty until Parse
      ''' has run; equal keys keep the URL from the last block visited.
      ''' </summary>
      Public Function FindUsedURLs_NotFonts() As Dictionary(Of String, String)
        Dim accDict As New Dictionary(Of String, String)
        For Each kvp As KeyValuePair(Of String, ParsedCSSBlock) In Blocks
          If Not kvp.Value.ContainsURLs Then Continue For
          Dim urlDict As Dictionary(Of String, String) = kvp.Value.AllURLs
          If urlDict Is Nothing Then Continue For
          For Each u As KeyValuePair(Of String, String) In urlDict
            accDict(u.Key) = u.Value
          Next
        Next
        Return accDict
      End Function

      ''' <summary>
      ''' Filled only by StoreFontFaceSelectors and read only by FindUsedFontsURLs.
      ''' </summary>
      Private _BlocksFontFace As New List(Of String)

    End Class

    ''' <summary>
    ''' Object used to cache the parsing of a given CSS in a project.
    ''' Indexed and verified by the project.
    ''' </summary>
    Public Class ParsedCSSCache

      Private _Blocks As Dictionary(Of String, ParsedCSSBlock)
      Public Property Blocks As Dictionary(Of String, ParsedCSSBlock)
        Get
          If _Blocks Is Nothing Then _Blocks = New Dictionary(Of String, ParsedCSSBlock)
          Return _Blocks
        End Get
        Set(value As Dictionary(Of String, ParsedCSSBlock))
          _Blocks = value
        End Set
      End Property
      Private _CSSFileRootPath As String
      Private _UpdateController As GLTools.UpdateController

      Public Sub New(rootPath As String, proj As OEProject)
        _CSSFileRootPath = rootPath
        _UpdateController = New GLTools.UpdateController(proj, _CSSFileRootPath, Nothing)
      End Sub

      ''' <summary>
      ''' An empty cache counts as stale; otherwise the UpdateController decides.
      ''' </summary>
      Public Function IsUpToDate() As Boolean
        If Blocks.Count <= 0 Then Return False
        If _UpdateController.IsModified Then Return False
        Return True
      End Function
      Public Sub SetUpdated()
        If _UpdateController.IsModified Then _UpdateController.SetAsUpToDate()
      End Sub

      Public Sub ApplyToPageResults(targetBlocks As Dictionary(Of String, ParsedCSSBlock))
        'This is called to merge the cached values with the page values.
        For Each kvp As KeyValuePair(Of String, ParsedCSSBlock) In Blocks

          Dim targetKey As String = kvp.Key
          ' Suffixes added at parse time are stripped from at-rule keys, e.g. "@font-face[2]"
          ' becomes "@font-face", then renumbered against the target so they do not clash with
          ' blocks already there.
          If targetKey.StartsWith("@") Then
            Dim idx As Integer = targetKey.IndexOf("[")
            If idx > 0 Then targetKey = targetKey.Substring(0, idx)
          End If
          If Not targetBlocks.ContainsKey(targetKey) Then
            targetBlocks(targetKey) = New ParsedCSSBlock(targetKey)
          ElseIf targetKey.StartsWith("@") Then
            'Media queries are allowed to redefine.
            Dim olds As String = targetKey
            Dim inc As Integer = 0
            Do
              inc += 1
              targetKey = olds & "[" & inc & "]"
            Loop While targetBlocks.ContainsKey(targetKey)
            targetBlocks(targetKey) = New ParsedCSSBlock(targetKey)
          End If
          Dim target As ParsedCSSBlock = targetBlocks(targetKey)
          Dim targetProps As Dictionary(Of String, String) = kvp.Value.Properties
          ' An empty target takes the cached dictionary itself, not a copy, so later AddProperty
          ' calls on that block also change the cache; a non-empty target merges under the
          ' !important rule.
          If target.Properties.Count < 1 Then
            target.Properties = targetProps
            target.SrcFile = _CSSFileRootPath
          Else
            For Each pkvp As KeyValuePair(Of String, String) In targetProps
              target.AddProperty(pkvp.Key, pkvp.Value, _CSSFileRootPath)
            Next
          End If
        Next
      End Sub

    End Class

    ''' <summary>
    ''' SrcFile holds the file that last set a property, not every file that contributed to the
    ''' block.
    ''' </summary>
    <Serializable> Public Class ParsedCSSBlock
      Public Selector As String
      Public Properties As New Dictionary(Of String, String)
      Public ContainsURLs As Boolean = False
      Public SrcFile As String
      Public Sub New(s As String)
        Selector = s
      End Sub
      ''' <summary>
      ''' An existing value containing !important is kept unless the new one has it too; e.g. old
      ''' "red !important" then "blue" keeps red, while "blue !important" replaces it. Nothing is
      ''' stored when S0m returns True for name and value.
      ''' </summary>
      Public Sub AddProperty(p As String, v As String, cssFilePath As String)
        If S0m(p, v, "1", "1") Then Exit Sub
        Dim oldV As String = Nothing
        If Properties.TryGetValue(p, oldV) Then
          If oldV.Contains("!important") AndAlso Not v.Contains("!important") Then
            Exit Sub
          End If
        End If
        Properties(p) = FindAndFixURLsInValue(v, Nothing, cssFilePath)
        SrcFile = cssFilePath
      End Sub
      ''' <summary>
      ''' Keys add "-url" to the property name and number repeats from the second URL on, e.g.
      ''' background with two URLs on .a gives "S/.a/background-url" and "S/.a/background-url[2]";
      ''' values are not rewritten here.
      ''' </summary>
      Public Function AllURLs() As Dictionary(Of String, String)
        'For each property URL, we return the xPath of the property and the URL found.
        'Note that a new Dictionary is generated.
        If Not ContainsURLs OrElse Properties.Count < 1 Then Return Nothing
        Dim urlDict As New Dictionary(Of String, String)
        Dim foundURLs As New List(Of String)
        For Each kvp As KeyValuePair(Of String, String) In Properties
          foundURLs.Clear()
          FindAndFixURLsInValue(kvp.Value, foundURLs, Nothing)
          If foundURLs.Count > 0 Then
            Dim urlIdx As Integer = 1
            For Each u As String In foundURLs
              Dim xPath As String = GenerateCSSXPath(Selector, kvp.Key & "-url")
              If urlIdx > 1 Then xPath &= "[" & urlIdx.ToString & "]"
              urlIdx += 1
              urlDict(xPath) = u
            Next
          End If
        Next
        If urlDict.Count < 1 Then Return Nothing
        Return urlDict
      End Function
      ''' <summary>
      ''' Rewriting needs a file path containing "/" and a URL that is not absolute; e.g.
      ''' "url('img/a.png')" with "css/site.css" becomes url( plus the MergeRelPaths result plus ),
      ''' quotes dropped. Each URL found is appended to urls if given, and values without "url" come
      ''' back unchanged.
      ''' </summary>
      Public Shared Function FindAndFixURLsInValue(cssValue As String, Optional urls As List(Of String) = Nothing _
                                                   , Optional fixURLs_cssFilePath As String = Nothing) As String
        If String.IsNullOrEmpty(cssValue) OrElse Not cssValue.Contains("url") Then Return cssValue
        ' The leading space and the space inserted after commas let every url( be found as "
        ' url(", whether it starts the value or follows a comma; the added leading space is
        ' removed on return.
        Dim tii As String = " " & cssValue.Replace(",url(", ", url(") 'Formatted for extraction
        Dim doFix As Boolean = Not (String.IsNullOrEmpty(fixURLs_cssFilePath) OrElse Not fixURLs_cssFilePath.Contains("/"))
        Dim idx As Integer = tii.IndexOf(" url(")
        Do While idx >= 0
          Dim i2 As Integer = tii.IndexOf(")", idx)
          ' An unclosed url( stops the scan; it is logged as a format error unless the value
          ' contains "data:".
          If i2 < 0 Then
            If tii.Contains("data:") Then Exit Do
            Console.ErrorCapture("    CSS value URL format error: " & tii)
            Exit Do
          End If
          Dim u As String = tii.Substring(idx + 5, i2 - idx - 5)
          If Not String.IsNullOrEmpty(u) Then
            If u.StartsWith("'") OrElse u.StartsWith("""") Then
              ' Quotes are stripped only when the text is longer than two characters, and the
              ' first and last characters are dropped without checking the closing quote.
              If u.Length > 2 Then u = u.Substring(1, u.Length - 2)
            End If
            If doFix AndAlso Not GLTools.URLIsAbsolute(u) Then
              Dim fixed As String = GLTools.MergeRelPaths(fixURLs_cssFilePath, u, False)
              tii = tii.Substring(0, idx + 5) & fixed & tii.Substring(i2)
              u = fixed
            End If
            If urls IsNot Nothing Then urls.Add(u)
          End If
          ' The search resumes after this match's "url(", which stays at the same offset after a
          ' rewrite because only text after it changed.
          idx = tii.IndexOf(" url(", idx + 5)
        Loop
        Return tii.Substring(1)
      End Function
    End Class

  End Class

End Namespace
