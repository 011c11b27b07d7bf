' Per-page module that computes a page's resource weight by culture. It reads the link map,
' .htaccess (both project-wide), the page's HTML, parsed HTML, links, fonts and CSS, and writes
' its own PageWeight item. Process resets the weight item, adds the HTML code size, then every
' link in OELinks, then resource links found in sources per culture, then fonts. Only after all
' additions does it sum each culture's totals. The link map and both link collections must exist,
' or the module fails before any weight is computed.
Imports PririRio.DataItems
Imports zenleTro.Main
Imports zenleTro.Tools
Imports zenleTro.Tools.Various
Imports zenleTro.Tools.File
Imports zenleTro.WebElement

Namespace Modules
    <Serializable()> _
    Friend Class MPageWeight
        Inherits ModuleBase

        ''' <summary>
        ''' Serves as both the module ID and the ID of the output data item.
        ''' </summary>
        Public Const cID As String = "PageWeight"
        Public Const cAlgVersion As Integer = 1

        ''''''''''''''''''''''''''''''''''''''''''
        '' Declare IOs    
        Public Overrides ReadOnly Property ID() As Object
            Get
                Return cID
            End Get
        End Property
        Public Overrides Function ListInputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing, Optional ByVal onlyIndispensable As Boolean = False) As List(Of String)
            If Not PageTargetSuffix(processTarget) Then Return accDataItemIDs
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()
            ' Project-wide items use an empty target and True; the five page items use the current
            ' target and False.
            AddDataItemToList("ProjectLinkMap", accDataItemIDs, "", True)
            AddDataItemToList("ProjectHtAccess", accDataItemIDs, "", True)
            AddDataItemToList("SrcHTML", accDataItemIDs, processTarget, False)
            AddDataItemToList("SrcParsed", accDataItemIDs, processTarget, False)
            AddDataItemToList("PageLinks", accDataItemIDs, processTarget, False)
            AddDataItemToList("PageFonts", accDataItemIDs, processTarget, False)
            AddDataItemToList("SrcCSS", accDataItemIDs, processTarget, False)
            Return accDataItemIDs
        End Function

        Public Overrides Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing) As List(Of String)
            If Not PageTargetSuffix(processTarget) Then Return accDataItemIDs
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()
            AddDataItemToList(cID, accDataItemIDs, processTarget, False)
            Return accDataItemIDs
        End Function
        ''''''''''''''''''''''''''''''''''''''''''
        '' The current algorithm version depending on the branch where the code is.  
        Protected Overrides Function ModuleAlgRealVersion() As Integer
            Return cAlgVersion
        End Function

        ''''''''''''''''''''''''''''''''''''''''''
        '' PROCESSING        
        ''''''''''''''''''''''''''''''''''''''''''
        Protected Overrides Function Process() As Boolean
            Dim oPage As OEPage = LinkedOEPage
            If (oPage Is Nothing) Then Return False
            Dim oProj As OEProject = LinkedOEProject
            If (oProj Is Nothing) Then Return False
            Dim oCultures As List(Of String) = Manager.GetProjectCultures()

            Dim dLinkMap As DILinkMap = Me("ProjectLinkMap", True)
            Dim lm As LinksManager.LinksMap = dLinkMap.LinksMap
            ' A link map without its LinksMap content makes the module fail even though lm is not
            ' used afterwards.
            If (lm Is Nothing) Then Return False

            Dim dPageLinks As DIPageLinks = Me("PageLinks", True)
            Dim oPageLinks As List(Of LinksManager.Link) = dPageLinks.LinksPage_Links
            ' Only checked for presence; the weight loop below iterates OELinks, the dictionary
            ' MPageLinks.Process rebuilt from this list.
            If (oPageLinks Is Nothing) Then Return False
            Dim oPageAllLinks As Dictionary(Of String, LinksManager.Link) = dPageLinks.OELinks
            If (oPageAllLinks Is Nothing) Then Return False
            Dim dPageWeight As DIPageWeight = Me(cID, True)
            ' Reset must come first so a rerun does not add resources on top of the previous
            ' totals.
            dPageWeight.Reset()

            ' Add size of HTML code:
            dPageWeight.CalculatePageCodeSize(Me("SrcHTML", True))

            ' Add all links as resources:
            PerfTest.A("MWeight AddLinks")
            For Each llinkPair As KeyValuePair(Of String, LinksManager.Link) In oPageAllLinks
                ' Each entry of the ID-keyed dictionary is added once, with the page links and
                ' cultures for context.
                dPageWeight.AddLink(llinkPair.Value, dPageLinks, oCultures)
            Next
            PerfTest.A("MWeight AddLinks")

            ' If resources were loaded from a script, add it as a resource too      
            PerfTest.A("MWeight ParsedLinks")
            ' Keys are culture names; each value holds the links parsed from that culture's
            ' sources.
            For Each ppKeyValuePair As KeyValuePair(Of String, DIPageLinks.ParsedLinks) In dPageLinks.LinksFromSources_AllCultures
                Dim sCulture As String = ppKeyValuePair.Key
                Dim pl As DIPageLinks.ParsedLinks = ppKeyValuePair.Value
                ' Skips cultures with no parsed links; for example a culture with three parsed
                ' links of which two are resources leads to two AddLinkByURL calls below.
                If pl.Links.Count >= 1 Then
                    For Each ppKeyValuePair2 As KeyValuePair(Of String, DIPageLinks.ParsedLink) In pl.Links
                        ' Resources are added by URL without query parameters, typed as internal
                        ' resources, under the culture they came from.
                        If ppKeyValuePair2.Value.IsResource Then dPageWeight.AddLinkByURL(ppKeyValuePair2.Value.URLWithoutParams, sCulture, LinksManager.Link.EnuLinkType.InternRes, True)
                    Next

                End If
            Next
            ' Runs once after all cultures have been added, with the whole page link item.
            dPageWeight.ApplyAllParsedLinks(dPageLinks)
            PerfTest.A("MWeight ParsedLinks")

            ' Add fonts
            PerfTest.A("MWeight Fonts")
            Dim dWebFonts As DIPageFonts = Me("PageFonts", True)
            For Each keyValuePair3 As KeyValuePair(Of String, DIWebFonts.SWebFont) In dWebFonts.Fonts
                ' Fonts are keyed by their main relative path.
                dPageWeight.AddWebFont(keyValuePair3.Value.MainRelPath, keyValuePair3.Value)
            Next
            PerfTest.A("MWeight Fonts")

            ' Sum up all resources weight and formats
            PerfTest.A("MWeight SumUp")
            For Each keyValuePair4 As KeyValuePair(Of String, DIPageWeight.CultureInfo) In dPageWeight.InfoCultures
                Dim sCulture As String = keyValuePair4.Key
                Dim ci As DIPageWeight.CultureInfo = keyValuePair4.Value
                ' Summing must follow every addition above, since later additions would not be
                ' included in the totals.
                ci.SumUpWeights()
            Next
            PerfTest.A("MWeight SumUp")
            Return True
        End Function
    End Class
End Namespace
