' Per-page module that derives keyword data and then a content-balance result for one page.
' ListInputs and ListOutputs declare the page-scoped data items it reads (source HTML, parsed
' source, page links) and writes (Keywords and the item named by cID). Both return the caller's
' list unchanged when PageTargetSuffix rejects the target. Process fetches every item through the
' default indexer and fills Keywords before passing it to the content-balance analysis, so those
' two steps must keep their order.
Imports PririRio.DataItems
Imports zenleTro.Main


Namespace Modules
    <Serializable()> _
    Friend Class MContentBalance
        Inherits ModuleBase
        ''' <summary>
        ''' Serves both as the module ID and as the ID of the output data item written in Process,
        ''' so changing it renames both.
        ''' </summary>
        Public Const cID As String = "ContentBalance"
        Public Const cAlgVersion As Integer = 1

        ''''''''''''''''''''''''''''''''''''''''''
        '' Declare IOs    
        Public Overrides ReadOnly Property ID() As Object
            Get
                Return cID
            End Get
        End Property
        Public Overrides Function ListInputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing, Optional ByVal onlyIndispensable As Boolean = False) As List(Of String)
            ' A target that PageTargetSuffix rejects gets no inputs, and the list comes back
            ' exactly as passed, which may still be Nothing.
            If (Not PageTargetSuffix(processTarget)) Then Return accDataItemIDs
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()

            AddDataItemToList("SrcHTML", accDataItemIDs, processTarget, False)
            AddDataItemToList("SrcParsed", accDataItemIDs, processTarget, False)
            AddDataItemToList("PageLinks", accDataItemIDs, processTarget, False)
            Return accDataItemIDs
        End Function

        Public Overrides Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing) As List(Of String)
            If Not PageTargetSuffix(processTarget) Then Return accDataItemIDs
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()
            AddDataItemToList("Keywords", accDataItemIDs, processTarget, False)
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
            ' Without a linked page or project the module reports failure instead of analysing.
            If (oPage Is Nothing) Then Return False
            Dim oProj As OEProject = LinkedOEProject
            If (oProj Is Nothing) Then Return False
            Dim oCultures As List(Of String) = Manager.GetProjectCultures()

            ' Global input data items:
            Dim dSrcHTML As DIPageSrcHTML = Me("SrcHTML", True)
            Dim dParsedHTML As DIPageSrcParsed = Me("SrcParsed", True)
            Dim dPageLinks As DIPageLinks = Me("PageLinks", True)

            ' Output data items:       
            Dim dKeyWords As DIPageKeywords = Me("Keywords", True)
            ' Keywords is produced here and consumed by the balance analysis below; if the keyword
            ' pass fails, the balance step is never attempted.
            If Not dKeyWords.AnalyseAll(dSrcHTML, dParsedHTML) Then Return False
            Dim dContentBalance As DIPageContentBalance = Me(cID, True)
            ' Receives the links, raw HTML, parsed HTML and the freshly filled keywords; a False
            ' result makes the whole module report failure.
            If Not dContentBalance.AnalyseAll(dPageLinks, dSrcHTML, dParsedHTML, dKeyWords) Then
                Return False
            End If
            Return True
        End Function
    End Class
End Namespace
