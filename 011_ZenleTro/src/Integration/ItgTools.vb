Imports zenleTro.DB
Imports System.Web
Imports System.Text.RegularExpressions

Namespace Integration
    ''' <summary>
    ''' Shared helpers for project paths, links, localized XML settings and the local caching of
    ''' remote stylesheets.
    ''' </summary>
    Public Class ItgTools

        ''' <summary>
        ''' returns configuration of integrated html parts such as CMS, components, design...
        ''' </summary>
        Public Shared Function GetProjIntegratedSystems() As InstalledIntegratedSystems
            Return zenleTro.Tools.Common.GlobalConfiguration.IntegratedSystems
        End Function
        ''' <summary>
        ''' returns links map, which contains essential info about the structure of the website
        ''' </summary>
        Public Shared Function GetLinksMap() As zenleTro.WebElement.LinksManager.LinksMap
            Dim conn As New zenleTro.WebElement.LinksManager.LinksMapConnection(False)
            If conn Is Nothing Then Return Nothing
            Return conn.LinksMap
        End Function
        ''' <summary>
        ''' returns absolute path based on relPath (project path + relPath)
        ''' </summary>
        ''' <param name="path">path containing infos</param>
        Public Shared Function AbsPath(path As String) As String
            ' An empty path resolves to the project root itself.
            If String.IsNullOrEmpty(path) Then Return Tools.Common.GlobalConfiguration.LocalRootPath

            Return Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, path)
        End Function
        ''' <summary>
        ''' converts a relative path into a path reversion 
        ''' eg. folder/folder2/  => ../../  (based on the current path)
        ''' </summary>
        ''' <param name="relPath">the path</param>
        Public Shared Function ReverseRelPath(relPath As String) As String
            ' Normalizing first turns backslashes into '/' and drops one leading '/', so "/a/b/"
            ' and "a\b\" count the same. Each '/' yields one "../": "folder/folder2/" gives
            ' "../../", but "folder/page.htm" gives only "../".
            FormatRelPath(relPath)
            Dim dim_ As Integer = DBTools.CountSubstr(relPath, "/")
            Return DBTools.StrRepeat("../", dim_)
        End Function
        ''' <summary>
        ''' Checks if urls are equal, ignoring differencies introduced by OE url rewrite engine
        ''' </summary>
        Public Shared Function URLsEqual(url1 As String, url2 As String) As Boolean
            Return Tools.Path.URLsEqual(url1, url2, True)
        End Function
        ''' <summary>
        ''' check if link is absolute ('//','domain.com','http://',...)
        ''' </summary>
        ''' <param name="url">url</param>
        Public Shared Function URLIsAbsolute(url As String) As Boolean
            If String.IsNullOrEmpty(url) Then Return False
            ' True when ":/" or "//" appears anywhere in the text, so protocol-relative "//host/x"
            ' counts as absolute.
            Return url.Contains(":/") OrElse url.Contains("//")
        End Function
        ''' <summary>
        ''' url refers to root (starts with './')
        ''' </summary>
        Public Shared Function URLIsRoot(url As String) As Boolean
            If String.IsNullOrEmpty(url) Then Return False
            Return url.StartsWith("./")
        End Function
        ''' <summary>
        ''' removes file extension from file name of a string path
        ''' </summary>
        ''' <param name="path">file path</param>
        Public Shared Function RemoveExtension(path As String) As String
            If String.IsNullOrEmpty(path) Then Return path
            ' Only a dot after the last '/' counts, and never one at index 0: "dir/file.tar.gz"
            ' gives "dir/file.tar", "a.b/c" and ".htaccess" stay unchanged.
            Dim dpos = path.LastIndexOf(".")
            Dim slashpos = path.LastIndexOf("/")
            If dpos > 0 AndAlso dpos > slashpos Then 'check if the point is not the first char, just to see if there is anything before
                Return path.Substring(0, dpos)
            End If
            Return path
        End Function
        ''' <summary>
        ''' removes all url parameters (eg localhost:1234/something/?whatever&stuff=45, becomes, localhost:1234/something/  )
        ''' </summary>
        ''' <param name="url">url containing params</param>
        Public Shared Function RemoveURLParams(url As String) As String
            If String.IsNullOrEmpty(url) Then Return url
            ' Everything from the first '?' on is cut. A '#' fragment with no '?' is kept.
            Dim qMPos = url.IndexOf("?")
            If qMPos < 0 Then Return url
            Return url.Substring(0, qMPos)
        End Function
        ''' <summary>
        '''  merge two relative paths, and check validity ex: folder1 + ../../folder2/ results in folder2/
        ''' </summary>
        ''' <param name="relPath1">relpath1</param>
        ''' <param name="relPath2">relpath2</param>
        ''' <param name="noAbsPath">returns null if abs paths are used</param>
        Public Shared Function MergeRelPaths(relPath1 As String, relPath2 As String, Optional noAbsPath As Boolean = False) As String
            'strictly relative paths only, ex: ~/folder1/ or folder1/../folder2/ 
            If String.IsNullOrEmpty(relPath1) OrElse String.IsNullOrEmpty(relPath2) Then Return Nothing
            ' Normalizing before the absoluteness test makes "\\server\x" become "//server/x",
            ' which then counts as absolute.
            FormatRelPath(relPath1)
            FormatRelPath(relPath2)
            ' An absolute first path wins over the second one.
            If URLIsAbsolute(relPath1) Then
                If noAbsPath Then
                    Return Nothing
                Else
                    Return relPath1
                End If
            End If
            If URLIsAbsolute(relPath2) Then
                If noAbsPath Then
                    Return Nothing
                Else
                    Return relPath2
                End If
            End If

            ' A "./" prefix is dropped, so relPath2 is then read relative to relPath1.
            If URLIsRoot(relPath2) Then relPath2 = relPath2.Substring(2)
            relPath1 = DBTools.AllExceptLastInSplit(relPath1, "/")
            ' Each pass removes one leading "../" from relPath2 and shortens relPath1. The loop
            ' stops once relPath1 is empty or ends with "..", so any "../" left over stays in the
            ' result.
            While relPath2.StartsWith("../") AndAlso relPath1.Length > 0 AndAlso Not relPath1.EndsWith("..")
                relPath2 = relPath2.Substring(3)
                relPath1 = DBTools.AllExceptLastInSplit(relPath1, "/")
            End While
            Return Tools.Path.CombinePath(relPath1, relPath2)
        End Function
        ''' <summary>
        ''' reformate slashes
        ''' </summary>
        ''' <param name="path">input path (will be affected)</param>
        Private Shared Sub FormatPath_Ref(ByRef path)
            ' Only replaces backslashes. Null and empty input stay unchanged.
            If Not String.IsNullOrEmpty(path) AndAlso path.Contains("\") Then path = path.Replace("\", "/")
        End Sub
        ''' <summary>
        ''' reformate slashes, starts checking with one slash
        ''' </summary>
        ''' <param name="path">input path (will be affected)</param>
        Private Shared Sub FormatRelPath(ByRef path As String)
            If String.IsNullOrEmpty(path) Then Exit Sub
            FormatPath_Ref(path)
            ' Strips a single leading '/' but keeps "//", so protocol-relative URLs still test as
            ' absolute. A lone "/" is left as is.
            If path.Length >= 2 AndAlso path(0) = "/" AndAlso path(1) <> "/" Then path = path.Substring(1)
        End Sub
        ''' <summary>
        ''' returns attribute value of xmlnode (for html), or nothing if attribute is not found
        ''' </summary>
        ''' <param name="node">the xml node</param>
        ''' <param name="attrName">attribute name</param>
        Public Shared Function AttrVal(node As Xml.XmlNode, attrName As String) As String
            Dim a = node.Attributes.Item(attrName)
            If a Is Nothing Then Return Nothing
            Return a.Value
        End Function
        ''' <summary>
        ''' use this to navigate through oe-cms config from res.xml
        ''' </summary>
        ''' <param name="parentNode">parent node containing the tag</param>
        ''' <param name="tagName">tag name to search</param>
        Public Shared Function StrFromXmlNode(parentNode As System.Xml.XmlNode, tagName As String) As String
            Dim ns As String = Nothing
            'manual search, should not be slow because there aren't tons of items
            For Each n As Xml.XmlNode In parentNode.ChildNodes
                If n.Name = tagName Then
                    ns = n.InnerText
                End If
            Next
            Return ns
        End Function
        ''' <summary>
        ''' use this to navigate through oe-cms config from res.xml, for localizable string
        ''' </summary>
        ''' <param name="parentNode">parent node containing the tag</param>
        ''' <param name="tagName">tag name to search</param>
        Public Shared Function LocStrFromXmlNode(parentNode As System.Xml.XmlNode, tagName As String) As zenleTro.WebElement.DataType.LocalizableString
            Dim ns As New zenleTro.WebElement.DataType.LocalizableString()
            For Each n As Xml.XmlNode In parentNode.ChildNodes
                If n.Name = tagName Then
                    ' Every matching child adds one value, keyed by the culture taken from its
                    ' "lang" attribute.
                    Dim lg As String = Tools.Various.FormatCulture(ItgTools.AttrVal(n, "lang"))
                    ns.SetValue(n.InnerText, lg)
                End If
            Next
            Return ns
        End Function
        Private Shared _InterfaceLang As String = Nothing
        ''' <summary>
        ''' get the locstr current language value
        ''' </summary>
        ''' <param name="ls">locstr object</param>
        Public Shared Function GetStrForInterfaceLang(ls As zenleTro.WebElement.DataType.LocalizableString) As String
            ' The culture is read once and kept for the life of the process, so later culture
            ' changes are not seen here.
            If _InterfaceLang Is Nothing Then _InterfaceLang = DBTools.AppCulture()
            If ls Is Nothing Then Return String.Empty
            Return ls.GetValue(_InterfaceLang)
        End Function
        ''' <summary>
        ''' caches online css content to local resource, and returns local reference to css
        ''' </summary>
        ''' <param name="cssURL">css url (can also contain relative path)</param>
        ''' <param name="cacheFolder">full path to cache folder</param>
        Public Shared Function CacheOnlineCSS(cssURL As String, cacheFolder As String) As String
            If String.IsNullOrEmpty(cssURL) OrElse String.IsNullOrEmpty(cacheFolder) Then Return Nothing
            Dim url = cssURL
            If String.IsNullOrEmpty(url) Then Return Nothing
            ' The cache file name comes from the URL alone. An existing file is reused as is and
            ' never fetched again.
            Dim nCSS = Tools.Path.ValidateSafeFileName(url) & ".css"
            Dim fullCSSPath = Tools.Path.CombinePath(cacheFolder, nCSS)

            If OEIO.File.Exists(fullCSSPath) <> OESuccess.Yes Then
                'cache
                Dim cssContent As String = LoadExternalResource(cssURL)
                ' On any failure nothing is written, so the next call tries again.
                If String.IsNullOrEmpty(cssContent) Then Return Nothing
                'replace
                cssContent = ReplaceCSSURLsByCache(cssContent, cacheFolder)
                ' Nothing here means a referenced resource could not be fetched or saved. The
                ' stylesheet is then not cached at all.
                If String.IsNullOrEmpty(cssContent) Then Return Nothing
                'save css
                If OEIO.File.WriteAllText(fullCSSPath, cssContent) <> OESuccess.Yes Then Return Nothing
            End If

            ' Returns the file name relative to cacheFolder, not the full path.
            Return nCSS
        End Function
        ''' <summary>
        ''' replaces css urls with cached resources
        ''' </summary>
        ''' <param name="css">css text</param>
        ''' <param name="cacheFolder">position where to cache resources</param>
        Private Shared Function ReplaceCSSURLsByCache(css As String, cacheFolder As String) As String
            If String.IsNullOrEmpty(css) OrElse String.IsNullOrEmpty(cacheFolder) Then Return css
            Dim matches As MatchCollection = _RegexpCSSURL.Matches(css)
            If matches Is Nothing OrElse matches.Count < 1 Then Return css
            Dim urls As New Dictionary(Of String, String)
            For Each m As Match In matches
                Dim url As String = m.Groups(1).Value
                If String.IsNullOrEmpty(url) Then Continue For
                ' Only absolute or protocol-relative URLs are downloaded. Relative ones stay as
                ' written.
                If Not url.Contains("//") Then Continue For 'relative path: skip
                'check for exist
                If urls.ContainsKey(url) Then Continue For
                Dim content As Byte() = LoadExternalResource(url, asBytes:=True)
                ' A single failed download aborts the whole stylesheet.
                If content Is Nothing Then Return Nothing
                Dim nameS = DBTools.AllExceptLastInSplit(url, ".")
                Dim extS = DBTools.LastInSplit(url, ".")
                If String.IsNullOrEmpty(extS) OrElse extS.Length < 2 OrElse extS.Length > 8 Then Continue For
                Dim resPath As String = Tools.Path.CombinePath(cacheFolder, "res")
                ' The same relative "res/..." path is used for the written file and for the CSS
                ' text, so it resolves against the cached stylesheet's folder.
                Dim Newname = "res/" & Tools.Path.ValidateSafeFileName(nameS) & "." & extS
                If OEIO.Directory.Exists(resPath) <> OESuccess.Yes AndAlso OEIO.Directory.CreateDirectory(resPath) Is Nothing Then Return Nothing
                If OEIO.File.WriteAllBytes(Tools.Path.CombinePath(cacheFolder, Newname), content) <> OESuccess.Yes Then Return Nothing
                urls(url) = Newname
                css = css.Replace(url, Newname)
            Next

            Return css
        End Function
        ''' <summary>
        ''' asBytes: if url content is desired as bytes[] - as example for resource caching
        ''' </summary>
        Private Shared Function LoadExternalResource(url As String, Optional timeout_ms As Integer = 8000, Optional asBytes As Boolean = False)
            ' Returns a String, or a Byte() when asBytes is set. The default timeout is 8 seconds.
            If String.IsNullOrEmpty(url) Then Return Nothing
            ' Protocol-relative URLs get the http scheme.
            If url.StartsWith("//") Then url = "http:" & url
            Try
                If asBytes Then Return Tools.ToolsWebRequests.RequestWithTimeout.RunWithTimeout_GetBytes(url, timeout_ms)
                Return Tools.ToolsWebRequests.RequestWithTimeout.RunWithTimeout(url, timeout_ms)
            Catch ex As Exception
                ' Any exception turns into Nothing, which callers treat as failure.
                Return Nothing
            End Try
        End Function
        Private Shared _RegexpCSSURL As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("url\(['""]?([^\)'""]*)['""]?\)")
        ''' <summary>
        ''' Singleline lets a match span lines. Each match runs from "&lt;script" to the first
        ''' "&lt;/script&gt;" after it.
        ''' </summary>
        Private Shared _RegexpScriptTags As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("<script\b[^<]*(?:(?!<\/script>)<[^<]*)*<\/script>", System.Text.RegularExpressions.RegexOptions.Singleline)
        ''' <summary>
        ''' Group 1 is always the literal "src". Group 2 holds the attribute value.
        ''' </summary>
        Friend Shared RegexpImgSrc As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("<[a-zA-Z]+\s[^>]*?(src)=[""\']([^""']*)[^>]+>", System.Text.RegularExpressions.RegexOptions.Singleline Or System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        ''' <summary>
        ''' remove all scripts from html (eg. for preview only purposes etc..)
        ''' </summary>
        ''' <param name="html">html to remove scripts on</param>
        Public Shared Function RemoveScriptTags(html As String) As String
            If String.IsNullOrEmpty(html) Then Return html
            ' Whole script elements are removed, content included.
            html = _RegexpScriptTags.Replace(html, "")
            Return html
        End Function
    End Class
End Namespace
