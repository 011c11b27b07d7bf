Imports HtmlAgilityPack
Imports zenleTro.WebElement

Namespace DataItems

    ''' <summary>
    ''' The links of a page: those zenleTro recorded in the links map (LinksPage_Links, OELinks by
    ''' link ID) and those found in the page's HTML and stylesheets, per culture (LinksFromSources).
    ''' A parsed link remembers the XPath of the tags that use it; an XPath is tied to the page
    ''' element it lies in, the nearest enclosing tag with an id (zenleTro writes each element's ID
    ''' as the id of its tag), and shortened to "#elementID/rest".
    ''' </summary>
    <Serializable()> _
    Friend Class DIPageLinks
        Inherits DataItemBase

        Public Const cID As String = "PageLinks"

        <NonSerialized()> Private _LinksPage As LinksManager.LinksPage
        <NonSerialized()> Private _OELinks As Dictionary(Of String, LinksManager.Link)
        Private _LinksFromSources As Dictionary(Of String, ParsedLinks)

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        Friend Overrides Sub ClearOnEndPageAnalysis()
            _LinksPage = Nothing
            _OELinks = Nothing
        End Sub

#Region " Links of the links map "

        ''' <summary>Finds the page's entry in the links map.</summary>
        Friend Sub FindAndSetLinksPage(ByVal linksMap As LinksManager.LinksMap)
            _LinksPage = Nothing
            Dim page As OEPage = LinkedOEPage
            If linksMap Is Nothing OrElse page Is Nothing Then Return
            _LinksPage = linksMap.FindLinksPage(page.Path)
        End Sub

        ''' <summary>The links zenleTro recorded for the page, Nothing when the page is not in the links map.</summary>
        Friend ReadOnly Property LinksPage_Links As List(Of LinksManager.Link)
            Get
                If _LinksPage Is Nothing Then
                    Dim page As OEPage = LinkedOEPage
                    If page IsNot Nothing Then _LinksPage = page.LinksPage
                End If
                If _LinksPage Is Nothing Then Return Nothing
                Return _LinksPage.Links
            End Get
        End Property

        ''' <summary>The links of the links map by link ID (filled by the PageLinks module).</summary>
        Friend ReadOnly Property OELinks As Dictionary(Of String, LinksManager.Link)
            Get
                If _OELinks Is Nothing Then _OELinks = New Dictionary(Of String, LinksManager.Link)
                Return _OELinks
            End Get
        End Property

#End Region

#Region " Links found in the sources "

        Friend ReadOnly Property LinksFromSources_AllCultures As Dictionary(Of String, ParsedLinks)
            Get
                If _LinksFromSources Is Nothing Then _LinksFromSources = New Dictionary(Of String, ParsedLinks)
                Return _LinksFromSources
            End Get
        End Property

        ''' <summary>The links found for this culture (an empty set when none were parsed).</summary>
        Friend ReadOnly Property LinksFromSources(ByVal culture As String) As ParsedLinks
            Get
                Dim pl As ParsedLinks = Nothing
                If Not LinksFromSources_AllCultures.TryGetValue(culture, pl) Then
                    pl = New ParsedLinks
                    LinksFromSources_AllCultures(culture) = pl
                End If
                Return pl
            End Get
        End Property

        ''' <summary>Tags and attributes that hold a link, and whether the target is a resource the page loads.</summary>
        Private Shared ReadOnly _LinkAttributes()() As String = {
            New String() {"a", "href", "0"}, New String() {"area", "href", "0"},
            New String() {"img", "src", "1"}, New String() {"script", "src", "1"},
            New String() {"link", "href", "1"}, New String() {"iframe", "src", "1"},
            New String() {"embed", "src", "1"}, New String() {"source", "src", "1"},
            New String() {"audio", "src", "1"}, New String() {"video", "src", "1"},
            New String() {"object", "data", "1"}, New String() {"input", "src", "1"}}

        ''' <summary>Collects the links of one culture's HTML, with the element IDs of the page.</summary>
        Friend Sub ParseLinksFromHTML(ByVal doc As HtmlDocument, ByVal culture As String)
            Dim pl As New ParsedLinks
            LinksFromSources_AllCultures(culture) = pl
            If doc Is Nothing Then Return

            Dim withID As HtmlNodeCollection = doc.DocumentNode.SelectNodes("//*[@id]")
            If withID IsNot Nothing Then
                For Each n As HtmlNode In withID
                    pl.ElementXPaths(n.XPath) = n.GetAttributeValue("id", "")
                Next
            End If

            For Each la As String() In _LinkAttributes
                Dim nodes As HtmlNodeCollection = doc.DocumentNode.SelectNodes("//" & la(0) & "[@" & la(1) & "]")
                If nodes Is Nothing Then Continue For
                For Each n As HtmlNode In nodes
                    Dim url As String = HtmlEntity.DeEntitize(n.GetAttributeValue(la(1), "")).Trim()
                    If String.IsNullOrEmpty(url) OrElse url.StartsWith("#") OrElse url.StartsWith("javascript:", StringComparison.OrdinalIgnoreCase) _
                       OrElse url.StartsWith("mailto:", StringComparison.OrdinalIgnoreCase) Then Continue For
                    Dim isResource As Boolean = (la(2) = "1")
                    ' A link tag loads a resource only as a stylesheet or an icon.
                    If la(0) = "link" Then
                        Dim rel As String = n.GetAttributeValue("rel", "").ToLower()
                        isResource = rel.Contains("stylesheet") OrElse rel.Contains("icon")
                    End If
                    pl.Add(url, n.Name, n.XPath, isResource, Nothing)
                Next
            Next
        End Sub

        ''' <summary>
        ''' The stylesheets the page links to (link rel="stylesheet"), relative to the page, every
        ''' culture together; without their parameters when asked.
        ''' </summary>
        Friend Function GetAllCSSFiles(ByVal withoutParams As Boolean) As List(Of String)
            Dim res As New List(Of String)
            For Each pl As ParsedLinks In LinksFromSources_AllCultures.Values
                For Each lnk As ParsedLink In pl.Links.Values
                    If lnk.Tag <> "link" OrElse Not lnk.IsResource Then Continue For
                    If Not lnk.URLWithoutParams.ToLower().EndsWith(".css") Then Continue For
                    Dim url As String = If(withoutParams, lnk.URLWithoutParams, lnk.URL)
                    If Not res.Contains(url) Then res.Add(url)
                Next
            Next
            Return res
        End Function

        ''' <summary>Adds the files the page's stylesheets load (backgrounds, fonts) as resources of every culture.</summary>
        Friend Sub AddParsedLinksFromCSS(ByVal dSrcCSS As DIPageSrcCSS)
            If dSrcCSS Is Nothing Then Return
            Dim urls As New Dictionary(Of String, String)
            dSrcCSS.FindAllUsedURLs(urls)
            For Each pl As ParsedLinks In LinksFromSources_AllCultures.Values
                For Each kvp As KeyValuePair(Of String, String) In urls
                    If String.IsNullOrEmpty(kvp.Value) Then Continue For
                    Dim srcFile As String = Nothing
                    dSrcCSS.LinksCSS_SrcFile.TryGetValue(kvp.Value, srcFile)
                    pl.Add(kvp.Value, "css", kvp.Key, True, srcFile)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Marks the links of the links map that the sources really use (IsLinkUsed reads it), by
        ''' comparing each link's site path for a culture with the parsed links of that culture.
        ''' </summary>
        Friend Sub AnalyseCorresondences_LinkMap_Parsed()
            For Each kvpCult As KeyValuePair(Of String, ParsedLinks) In LinksFromSources_AllCultures
                kvpCult.Value.UsedLinkIDs.Clear()
                For Each l As LinksManager.Link In OELinks.Values
                    If _FindParsed(l, kvpCult.Key) IsNot Nothing Then kvpCult.Value.UsedLinkIDs.Add(l.ID)
                Next
            Next
        End Sub

        Private Function _FindParsed(ByVal l As LinksManager.Link, ByVal culture As String) As ParsedLink
            Dim pl As ParsedLinks = Nothing
            If l Is Nothing OrElse Not LinksFromSources_AllCultures.TryGetValue(culture, pl) Then Return Nothing
            Dim sitePath As String = Nothing
            If Not l.GetListSitePath.TryGetValue(culture, sitePath) OrElse String.IsNullOrEmpty(sitePath) Then Return Nothing
            Dim relUrl As String = GLTools.RemoveURLParams(LinksManager.Link.ConvertToRelativeLink(PageRelPath, sitePath))
            For Each lnk As ParsedLink In pl.Links.Values
                If GLTools.URLsEqual(lnk.URLWithoutParams, relUrl) OrElse GLTools.URLsEqual(lnk.URLWithoutParams, sitePath) Then Return lnk
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' True when the page's sources use this link for the culture. With onlyResources, a link
        ''' counts only where the page loads it; the element ID, when given, must be the one using it.
        ''' </summary>
        Friend Function IsLinkUsed(ByVal l As LinksManager.Link, ByVal culture As String, ByVal onlyResources As Boolean, ByVal elementID As String) As Boolean
            Dim lnk As ParsedLink = _FindParsed(l, culture)
            If lnk Is Nothing Then Return False
            If onlyResources AndAlso Not lnk.IsResource Then Return False
            If Not String.IsNullOrEmpty(elementID) AndAlso lnk.GetElementID() <> elementID Then Return False
            Return True
        End Function

        ''' <summary>The links from anchors (a, area) of the culture: links to pages, in this site or not.</summary>
        Friend Function GetAllLinksToPages(ByVal culture As String) As List(Of ParsedLink)
            Dim res As New List(Of ParsedLink)
            For Each lnk As ParsedLink In LinksFromSources(culture).Links.Values
                If lnk.Tag = "a" OrElse lnk.Tag = "area" Then res.Add(lnk)
            Next
            Return res
        End Function

        ''' <summary>
        ''' Share of the links to pages that stay in the site (internal ones counted in cntInternal);
        ''' -1 when the culture has no link to a page.
        ''' </summary>
        Friend Function GetRatio_Internal_To_All(ByVal culture As String, ByRef cntInternal As Integer) As Double
            cntInternal = 0
            Dim all As List(Of ParsedLink) = GetAllLinksToPages(culture)
            If all.Count < 1 Then Return -1
            For Each lnk As ParsedLink In all
                If Not GLTools.URLIsAbsolute(lnk.URL) Then cntInternal += 1
            Next
            Return cntInternal / all.Count
        End Function

#End Region

#Region " XPaths and page elements "

        ''' <summary>The element ID of a shortened XPath ("#elementID/rest"), Nothing when it names none.</summary>
        Friend Shared Function GetElementIDFromXPath(ByVal xPath As String) As String
            If String.IsNullOrEmpty(xPath) OrElse Not xPath.StartsWith("#") Then Return Nothing
            Dim i As Integer = xPath.IndexOf("/"c)
            If i < 0 Then Return xPath.Substring(1)
            Return xPath.Substring(1, i - 1)
        End Function

        ''' <summary>The XPath tied to its page element for this culture, unchanged when no element holds it.</summary>
        Friend Shared Function ShortenXPath(ByVal dLinks As DIPageLinks, ByVal culture As String, ByVal xPath As String) As String
            If dLinks Is Nothing OrElse String.IsNullOrEmpty(xPath) Then Return xPath
            Return dLinks.LinksFromSources(culture).ModifyXPathCorrespondingToElement(xPath)
        End Function

#End Region

        ''' <summary>The links found in one culture's sources, by URL.</summary>
        <Serializable()> _
        Friend Class ParsedLinks
            Public Links As New Dictionary(Of String, ParsedLink)
            ''' <summary>XPath of each tag with an id => the id.</summary>
            Public ElementXPaths As New Dictionary(Of String, String)
            ''' <summary>IDs of the links of the links map that these sources use.</summary>
            Public UsedLinkIDs As New List(Of String)

            Friend Sub Add(ByVal url As String, ByVal tag As String, ByVal xPath As String, ByVal isResource As Boolean, ByVal srcFile As String)
                Dim lnk As ParsedLink = Nothing
                If Not Links.TryGetValue(url, lnk) Then
                    lnk = New ParsedLink(Me, url, tag)
                    Links(url) = lnk
                End If
                lnk.IsResource = lnk.IsResource OrElse isResource
                If Not String.IsNullOrEmpty(xPath) AndAlso Not lnk.XPaths.Contains(xPath) Then lnk.XPaths.Add(xPath)
                If srcFile IsNot Nothing Then lnk.SrcFile = srcFile
            End Sub

            ''' <summary>The XPath of the innermost tag with an id holding this XPath, or Nothing.</summary>
            Private Function _ElementXPath(ByVal xPath As String) As String
                If String.IsNullOrEmpty(xPath) Then Return Nothing
                Dim best As String = Nothing
                For Each ex As String In ElementXPaths.Keys
                    If (xPath = ex OrElse xPath.StartsWith(ex & "/")) AndAlso (best Is Nothing OrElse ex.Length > best.Length) Then best = ex
                Next
                Return best
            End Function

            ''' <summary>The ID of the page element holding the node of this XPath, Nothing outside any.</summary>
            Friend Function GetElementIDByGenericXPath(ByVal xPath As String) As String
                Dim ex As String = _ElementXPath(xPath)
                If ex Is Nothing Then Return Nothing
                Return ElementXPaths(ex)
            End Function

            ''' <summary>"#elementID" followed by the rest of the XPath inside the element; unchanged outside any.</summary>
            Friend Function ModifyXPathCorrespondingToElement(ByVal xPath As String) As String
                Dim ex As String = _ElementXPath(xPath)
                If ex Is Nothing Then Return xPath
                Return "#" & ElementXPaths(ex) & xPath.Substring(ex.Length)
            End Function
        End Class

        ''' <summary>One link found in the sources, with the tags using it.</summary>
        <Serializable()> _
        Friend Class ParsedLink
            Private ReadOnly _Parent As ParsedLinks
            Public ReadOnly URL As String
            Public ReadOnly Tag As String
            Public IsResource As Boolean
            Public XPaths As New List(Of String)
            ''' <summary>The stylesheet the link comes from, Nothing for the HTML.</summary>
            Public SrcFile As String

            Friend Sub New(ByVal parent As ParsedLinks, ByVal url As String, ByVal tag As String)
                _Parent = parent
                Me.URL = url
                Me.Tag = tag
            End Sub

            Public ReadOnly Property URLWithoutParams As String
                Get
                    Return GLTools.RemoveURLParams(URL)
                End Get
            End Property

            ''' <summary>The page element using the link first, or Nothing.</summary>
            Public Function GetElementID() As String
                For Each xp As String In XPaths
                    Dim id As String = _Parent.GetElementIDByGenericXPath(xp)
                    If Not String.IsNullOrEmpty(id) Then Return id
                Next
                Return Nothing
            End Function
        End Class

    End Class

End Namespace
