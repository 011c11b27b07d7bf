' Per-page module that turns project-wide external-service data into a per-page result. For page
' targets it reads the page's TriggerPageOpen item and the global ExtVarious item (registered with
' an empty target), and writes PageSrcExternal. Process hands both inputs and the project's
' cultures to the output item's own Process. A failure is logged with the target ID and reported
' as module failure. MPageExternalServicesApply then lists PageSrcExternal as its input.
Imports zenleTro.Main
Imports zenleTro.Tools
Imports zenleTro.Tools.File
Imports zenleTro.Tools.Various
Imports PririRio.DataItems

Namespace Modules

    <Serializable()> _
    Friend Class MPageExternalServices
        Inherits ModuleBase

        Public Const cID As String = "PageExternalServices"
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
            AddDataItemToList("TriggerPageOpen", accDataItemIDs, processTarget, False)
            ' Registered with an empty target because it is a project-wide item, not a per-page
            ' one.
            AddDataItemToList("ExtVarious", accDataItemIDs, "", False)
            Return accDataItemIDs
        End Function

        Public Overrides Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing) As List(Of String)
            If Not PageTargetSuffix(processTarget) Then Return accDataItemIDs
            If (accDataItemIDs Is Nothing) Then accDataItemIDs = New List(Of String)()
            ' Consumed by MPageExternalServicesApply, which declares this item as its input.
            AddDataItemToList("PageSrcExternal", accDataItemIDs, processTarget, False)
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
            Dim dExtGlob As DIProjExtVarious = Me("ExtVarious", True)
            ' Local Input data items     
            Dim dPage As DITrigger_PageOpen = Me("TriggerPageOpen", True)
            ' Process
            Dim dServices As DIPageExternalServices = Me("PageSrcExternal", True)

            ' Cultures come from the project object itself here, not from
            ' Manager.GetProjectCultures as in the other page modules.
            If Not dServices.Process(dExtGlob, dPage, Manager.GetOEProject().Cultures) Then
                ' TargetID is appended so the log line identifies which page failed.
                Console.LogX("Failed to parse external services' results for " & TargetID)
                Return False
            End If


            ' Reached only when the service processing succeeded.
            Return True
        End Function
    End Class
End Namespace
