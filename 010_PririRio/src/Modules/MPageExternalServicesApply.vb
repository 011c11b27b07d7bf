' Per-page module that applies the page's external-service results (PageSrcExternal) to produce
' PageSrcExternal2. Its ID string differs from its class name, so any lookup must use cID. Process
' also fetches the project-wide ExtWMT item, passes it with the page result and the project's
' cultures to the output item's Process, and logs and returns False on failure. It runs after
' MPageExternalServices, whose output is its declared input.
Imports PririRio.DataItems
Imports zenleTro.Main

Namespace Modules
    <Serializable()> _
    Friend Class MPageExternalServicesApply
        Inherits ModuleBase


        ''' <summary>
        ''' Module ID, a short string unrelated to the class name.
        ''' </summary>
        Public Const cID As String = "PageExtServ2"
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
            ' The only declared input; it is the output of MPageExternalServices.
            AddDataItemToList("PageSrcExternal", accDataItemIDs, processTarget, False)
            Return accDataItemIDs
        End Function

        Public Overrides Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing) As List(Of String)
            If Not PageTargetSuffix(processTarget) Then Return accDataItemIDs
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()
            ' Output item named separately from the module ID.
            AddDataItemToList("PageSrcExternal2", accDataItemIDs, processTarget, False)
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
            ' Global input data items:
            Dim dExtGlob As DIProjExtWMT = Me("ExtWMT", True)
            ' Local Input data items     
            Dim dPageServ As DIPageExternalServices = Me("PageSrcExternal", True)
            ' Process
            Dim dPageServ2 As DIPageExternalServicesApply = Me("PageSrcExternal2", True)

            ' Combines the project-wide WMT data with the page's external-service result for every
            ' project culture.
            If Not dPageServ2.Process(dExtGlob, dPageServ, Manager.GetOEProject().Cultures) Then
                ' Same log text as MPageExternalServices, so TargetID and context are needed to
                ' tell the two apart.
                Console.LogX("Failed to parse external services' results for " & TargetID)
                Return False
            End If

            ' Returned only after a successful apply step.
            Return True

        End Function
    End Class
End Namespace
