' Per-page module that parses the CSS files a page links to and feeds the results back into the
' page's link data. The project link map is declared as a global input, registered with an empty
' target and True, unlike the page-scoped items. PageLinks appears both as input and output
' because Process adds CSS-derived links to it. Process parses the CSS list, stores fonts and CSS
' links only when parsing succeeds, and always finishes with the link-map correspondence analysis.
Imports PririRio.DataItems
Imports zenleTro.Main

Namespace Modules
    <Serializable()> _
    Friend Class MPageCSS
        Inherits ModuleBase
        Public Const cID As String = "PageCSS"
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

            ' The only input registered with an empty target, which ties it to the project instead
            ' of the page.
            AddDataItemToList("ProjectLinkMap", accDataItemIDs, "", True)
            AddDataItemToList("SrcHTML", accDataItemIDs, processTarget, False)
            AddDataItemToList("SrcParsed", accDataItemIDs, processTarget, False)
            AddDataItemToList("PageLinks", accDataItemIDs, processTarget, False)
            Return accDataItemIDs
        End Function

        Public Overrides Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing) As List(Of String)
            If Not PageTargetSuffix(processTarget) Then Return accDataItemIDs
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()
            AddDataItemToList("SrcCSS", accDataItemIDs, processTarget, False)
            ' Listed as an output as well as an input because Process writes CSS-derived links
            ' back into it.
            AddDataItemToList("PageLinks", accDataItemIDs, processTarget, False)
            AddDataItemToList("PageFonts", accDataItemIDs, processTarget, False)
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
            Dim dPageLinks As DIPageLinks = Me("PageLinks", True)
            Dim dSrcCSS As DIPageSrcCSS = Me("SrcCSS", True)

            '' STEP 1 - PARSE CSS
            Dim scsslist As List(Of String) = dPageLinks.GetAllCSSFiles(True)
            Dim bOK As Boolean = False
            ' A False result covers both a failed parse and a parse that found nothing.
            bOK = dSrcCSS.Parse(scsslist)
            If bOK = False Then
                ' Failure is only logged; the module still runs the correspondence analysis and
                ' returns True.
                Console.ErrorCapture("CSS parsing failed or found nothing, continue processing")
            Else
                Dim dPageFonts As DIPageFonts = Me("PageFonts", True)
                ' Fonts are stored before CSS links are merged; both read the parsed CSS in
                ' dSrcCSS.
                dPageFonts.StorePageFonts(dSrcCSS)
                dPageLinks.AddParsedLinksFromCSS(dSrcCSS)

            End If

            ' Runs on both branches, so the comparison also happens when no CSS links were added.
            dPageLinks.AnalyseCorresondences_LinkMap_Parsed()

            Return True
        End Function

    End Class

End Namespace
