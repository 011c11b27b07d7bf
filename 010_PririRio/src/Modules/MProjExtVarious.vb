' Project-wide module that turns collected server data and various external data into results. It
' reads and writes the same two global items, ExtServer and ExtVarious, under an empty target, so
' the results are written back into the items it reads. Process generates server results first and
' stops at the first failure, so various results are only generated when the server step
' succeeded. Both items appear as outputs of MProjExternalServices.
Imports zenleTro.Tools.File
Imports zenleTro.Main
Imports PririRio.DataItems

Namespace Modules

    <Serializable()> _
    Friend Class MProjExtVarious
        Inherits ModuleBase

        Public Const cID As String = "ProjExtVarious"
        ''' <summary>
        ''' Version 2, while most modules in this document return 1.
        ''' </summary>
        Public Const cAlgVersion As Integer = 2

        ''''''''''''''''''''''''''''''''''''''''''
        '' Declare IOs    
        Public Overrides ReadOnly Property ID() As Object
            Get
                Return cID
            End Get
        End Property
        Public Overrides Function ListInputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing, Optional ByVal onlyIndispensable As Boolean = False) As List(Of String)
            ' Unlike the page modules there is no target check, so these inputs are declared for
            ' any target.
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()
            AddDataItemToList("ExtVarious", accDataItemIDs, "", False)
            AddDataItemToList("ExtServer", accDataItemIDs, "", False)
            Return accDataItemIDs
        End Function

        Public Overrides Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing) As List(Of String)
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()

            ' The outputs are the same items as the inputs because the module updates them in
            ' place.
            AddDataItemToList("ExtVarious", accDataItemIDs, "", False)
            AddDataItemToList("ExtServer", accDataItemIDs, "", False)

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

            Dim dExtServer As DIProjServer = Me("ExtServer", True)
            ' A failure is logged and ends the module before the various step runs.
            If Not dExtServer.GenerateResults Then
                Console.LogX("Failed to generate server analysis results.")
                Return False
            End If

            Dim dVarious As DIProjExtVarious = Me("ExtVarious", True)
            ' Reached only after server results were generated successfully.
            If Not dVarious.GenerateResults Then
                Console.LogX("Failed to generate various external results.")
                Return False
            End If


            Return True
        End Function
    End Class
End Namespace
