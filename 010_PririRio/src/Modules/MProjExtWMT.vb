' Project-wide module that produces WMT results from the global ExtWMT item, which it both reads
' and writes under an empty target. Process calls GenerateResultsBasedOnInfoAndXML once and logs
' and returns False if it fails. ExtWMT is among the outputs of MProjExternalServices, whose
' CollectWMTData fills the same item.
Imports PririRio.DataItems
Imports zenleTro.Main

Namespace Modules
    <Serializable()> _
    Friend Class MProjExtWMT
        Inherits ModuleBase
        Public Const cID As String = "ProjWMT"
        Public Const cAlgVersion As Integer = 1

        ''''''''''''''''''''''''''''''''''''''''''
        '' Declare IOs    
        Public Overrides ReadOnly Property ID() As Object
            Get
                Return cID
            End Get
        End Property
        Public Overrides Function ListInputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing, Optional ByVal onlyIndispensable As Boolean = False) As List(Of String)
            ' No target check, so the input is declared for page and project targets alike.
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()

            AddDataItemToList("ExtWMT", accDataItemIDs, "", False)
            Return accDataItemIDs
        End Function

        Public Overrides Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing) As List(Of String)
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()
            ' Same item as the input: results are written back into ExtWMT.
            AddDataItemToList("ExtWMT", accDataItemIDs, "", False)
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

            Dim dWMT As DIProjExtWMT = Me("ExtWMT", True)
            ' The whole analysis is this one call; its failure is the only way the module fails.
            If Not dWMT.GenerateResultsBasedOnInfoAndXML Then
                Console.LogX("Failed to generate WMT results.")
                Return False
            End If

            Return True
        End Function

    End Class
End Namespace
