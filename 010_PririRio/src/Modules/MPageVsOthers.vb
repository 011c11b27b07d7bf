' Per-page module that records which other pages reference this page. For page targets it declares
' the project link map (empty target) and the page's source HTML as inputs and ReferencingPages as
' its output. Process requires a linked page and project, then lets the ReferencingPages item
' analyse the link map. The analysis result is not checked, so once the page and project exist the
' module reports success.
Imports PririRio.DataItems
Imports zenleTro.Main

Namespace Modules
    <Serializable()> _
    Friend Class MPageVsOthers
        Inherits ModuleBase
        Public Const cID As String = "PageVsOthers"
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
            ' Unlike most modules in this document, the link map is registered here with False
            ' instead of True.
            AddDataItemToList("ProjectLinkMap", accDataItemIDs, "", False)
            AddDataItemToList("SrcHTML", accDataItemIDs, processTarget, False)
            Return accDataItemIDs
        End Function

        Public Overrides Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing) As List(Of String)
            If Not PageTargetSuffix(processTarget) Then Return accDataItemIDs
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()

            ' The only output, scoped to the page target.
            AddDataItemToList("ReferencingPages", accDataItemIDs, processTarget, False)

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
            ' Missing page or project stops processing with False before any data item is fetched.
            If (oPage Is Nothing) Then Return False

            Dim oProj As OEProject = LinkedOEProject
            If (oProj Is Nothing) Then Return False
            Dim oCultures As List(Of String) = Manager.GetProjectCultures()

            ' Global input data items:
            Dim dLinksMap As DILinkMap = Me("ProjectLinkMap", True)
            ' Local Input data items     
            Dim dSrcHTML As DIPageSrcHTML = Me("SrcHTML", True)
            ' Output data items:       
            Dim dPageRefs As DIPage_ReferencingPages = Me("ReferencingPages", True)
            ' Only the link map is passed; no result is read, so this step cannot make the module
            ' fail.
            dPageRefs.AnalyseAll(dLinksMap)

            ' Reached whenever the page and project checks passed.
            Return True
        End Function
    End Class
End Namespace
