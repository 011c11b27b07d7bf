' Per-page module that assembles the page's link data. It reads the project link map and web fonts
' (project-wide, empty target, flag True) plus the page's source and parsed HTML. It writes its
' own PageLinks item and SrcCSS. Process first rebuilds the OELinks dictionary from the page's
' link list and then, in _GetParsedLinks, parses links out of the parsed HTML document of every
' project culture. MPageWeight later iterates OELinks and the parsed-link collections built here.
Imports PririRio.DataItems
Imports zenleTro.Main
Imports zenleTro.Tools.Various
Imports zenleTro.WebElement
Imports HtmlAgilityPack

Namespace Modules
    <Serializable()> _
    Friend Class MPageLinks
        Inherits ModuleBase
        ''' <summary>
        ''' Used both as the module ID and as the output data item ID in ListOutputs and Process.
        ''' </summary>
        Public Const cID As String = "PageLinks"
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
            ' Project-wide inputs use an empty target and True; page inputs use processTarget and
            ' False.
            AddDataItemToList("ProjectLinkMap", accDataItemIDs, "", True)
            AddDataItemToList("ProjectWebFonts", accDataItemIDs, "", True)
            AddDataItemToList("SrcHTML", accDataItemIDs, processTarget, False)
            AddDataItemToList("SrcParsed", accDataItemIDs, processTarget, False)

            Return accDataItemIDs
        End Function
        Public Overrides Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing) As List(Of String)
            If Not PageTargetSuffix(processTarget) Then Return accDataItemIDs
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()
            AddDataItemToList(cID, accDataItemIDs, processTarget, False)
            AddDataItemToList("SrcCSS", accDataItemIDs, processTarget, False)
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

            Dim dPageLinks As DIPageLinks = Me(cID, True)
            Dim oPageLinks As List(Of LinksManager.Link) = dPageLinks.LinksPage_Links
            ' Without the page's link list there is nothing to index, so processing fails.
            If (oPageLinks Is Nothing) Then Return False
            ' Clearing first drops entries from a previous run; links sharing an ID collapse to
            ' the last one, since assignment overwrites.
            dPageLinks.OELinks.Clear()
            For Each li As LinksManager.Link In oPageLinks
                dPageLinks.OELinks(li.ID) = li
            Next

            ' PerfTest.A is called in matching pairs with the same label around each timed step.
            PerfTest.A("MLinks ParsedLinks")
            _GetParsedLinks(dPageLinks)
            PerfTest.A("MLinks ParsedLinks")
            Return True
        End Function

        ''' <summary>
        ''' Fills the parsed-link data of dPageLinks culture by culture, using the SrcParsed item's
        ''' per-culture HTML documents.
        ''' </summary>
        Private Sub _GetParsedLinks(ByVal dPageLinks As DIPageLinks)

            Dim dParsed As DIPageSrcParsed = Me("SrcParsed", True)
            For Each sCurrentCulture As String In Manager.GetProjectCultures()
                PerfTest.A("MLinks ParsedLinks 2")
                ' The parsed item is indexed by culture name, giving one HtmlAgilityPack document
                ' per culture.
                Dim docParsed As HtmlAgilityPack.HtmlDocument = dParsed(sCurrentCulture)
                If docParsed Is Nothing Then docParsed = Nothing
                PerfTest.A("MLinks ParsedLinks 2")
                PerfTest.A("MLinks ParsedLinks 3")
                ' The document is passed even when it is Nothing, so ParseLinksFromHTML receives
                ' every culture in the loop.
                dPageLinks.ParseLinksFromHTML(docParsed, sCurrentCulture)
                PerfTest.A("MLinks ParsedLinks 3")
            Next
        End Sub
    End Class
End Namespace
