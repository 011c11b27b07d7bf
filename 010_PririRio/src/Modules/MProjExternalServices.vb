' Project-wide module that collects raw data for three global items: server analysis, WMT and
' various external services. It declares no inputs and those three items as outputs under an empty
' target. Process collects them in a fixed order (server, WMT, various) and stops at the first
' failure, so later collections are skipped. MProjExtVarious and MProjExtWMT declare these same
' items as their inputs and generate results from them.
Imports zenleTro.Tools.File
Imports zenleTro.Main
Imports PririRio.DataItems

Namespace Modules

    <Serializable()> _
    Friend Class MProjExternalServices
        Inherits ModuleBase
        Public Const cID As String = "GlobalExternalServices"
        ''' <summary>
        ''' Version 3, the highest among the modules in this document.
        ''' </summary>
        Public Const cAlgVersion As Integer = 3

        ''''''''''''''''''''''''''''''''''''''''''
        '' Declare IOs    
        Public Overrides ReadOnly Property ID() As Object
            Get
                Return cID
            End Get
        End Property
        Public Overrides Function ListInputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing, Optional ByVal onlyIndispensable As Boolean = False) As List(Of String)
            ' An empty list is created even though nothing is added, so callers get a non-Nothing
            ' list, unlike MGlobalSrcInputs.
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()
            Return accDataItemIDs
        End Function

        Public Overrides Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing) As List(Of String)
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()

            ' All three are project-scoped, hence the empty target.
            AddDataItemToList("ExtServer", accDataItemIDs, "", False)
            AddDataItemToList("ExtWMT", accDataItemIDs, "", False)
            AddDataItemToList("ExtVarious", accDataItemIDs, "", False)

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
            ' Server analysis
            Dim dExtServer As DIProjServer = Me("ExtServer", True)
            ' Server collection runs first; its failure skips WMT and various collection.
            If Not dExtServer.CollectData Then
                Console.LogX("Failed to analyse server.")
                Return False
            End If
            ' WMT
            Dim dWMT As DIProjExtWMT = Me("ExtWMT", True)
            ' Runs only after the server data was collected.
            If Not dWMT.CollectWMTData Then
                Console.LogX("Failed to get or parse WMT results.")
                Return False
            End If
            ' Various
            Dim dVarious As DIProjExtVarious = Me("ExtVarious", True)
            ' The last step, reached only when both earlier collections succeeded.
            If Not dVarious.CollectData Then
                Console.LogX("Failed to get or parse external services' results.")
                Return False
            End If
            Return True
        End Function
    End Class
End Namespace
