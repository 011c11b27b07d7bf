' Per-page module that checks a page's HTML for parse problems. For page targets it declares
' source HTML, parsed source and page links as inputs and HTMLIntegrity as its single output.
' Process requires a linked page and project, fetches the three inputs and the output item, and
' hands them to FindParseErrors together with the project's culture list. The module returns
' whatever success that call reports.
Imports PririRio.DataItems
Imports zenleTro.Main


Namespace Modules
    <Serializable()> _
    Friend Class MHtmlIntegrity
        Inherits ModuleBase
        ''' <summary>
        ''' Module ID only; the output item is registered under the separate literal
        ''' "HTMLIntegrity", not under this constant.
        ''' </summary>
        Public Const cID As String = "HtmlIntegrity"
        Public Const cAlgVersion As Integer = 1

        ''''''''''''''''''''''''''''''''''''''''''
        '' Declare IOs    
        Public Overrides ReadOnly Property ID() As Object
            Get
                Return cID
            End Get
        End Property

        Public Overrides Function ListInputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, _
                                                Optional ByVal processTarget As String = Nothing, _
                                                Optional ByVal onlyIndispensable As Boolean = False) As List(Of String)
            ' Non-page targets add nothing, so the caller's list, possibly Nothing, is returned as
            ' is.
            If Not PageTargetSuffix(processTarget) Then Return accDataItemIDs
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()
            AddDataItemToList("SrcHTML", accDataItemIDs, processTarget, False)
            AddDataItemToList("SrcParsed", accDataItemIDs, processTarget, False)
            AddDataItemToList("PageLinks", accDataItemIDs, processTarget, False)

            Return accDataItemIDs
        End Function

        Public Overrides Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, _
                                                Optional ByVal processTarget As String = Nothing) As List(Of String)
            If Not PageTargetSuffix(processTarget) Then Return accDataItemIDs
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()

            ' This literal must match the one used with the indexer in Process, or the declared
            ' output and the item actually written would differ.
            AddDataItemToList("HTMLIntegrity", accDataItemIDs, processTarget, False)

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
            ' A missing page or project ends processing with False before any data item is
            ' fetched.
            If (oPage Is Nothing) Then Return False

            Dim oProj As OEProject = LinkedOEProject
            If (oProj Is Nothing) Then Return False
            ' The cultures list is passed through to the error search, so every project culture is
            ' considered there.
            Dim oCultures As List(Of String) = Manager.GetProjectCultures()

            Dim dSrcHTML As DIPageSrcHTML = Me("SrcHTML", True)
            Dim dParsed As DIPageSrcParsed = Me("SrcParsed", True)
            Dim dLinks As DIPageLinks = Me("PageLinks", True)
            ' Output data items:       
            Dim dHtmlIntegrity As DIHtmlIntegrity = Me("HTMLIntegrity", True)

            ' All analysis happens inside FindParseErrors; a False result is propagated as module
            ' failure.
            If Not dHtmlIntegrity.FindParseErrors(dSrcHTML, dParsed, dLinks, oCultures) Then
                Return False
            End If

            Return True
        End Function
    End Class
End Namespace
