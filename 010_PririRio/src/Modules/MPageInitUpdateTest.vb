' Declares two pipeline modules built on ModuleBase, each naming the data items it reads and
' writes for a processing target. Both list their outputs only when PageTargetSuffix accepts the
' target, and otherwise return the caller's list unchanged, which can be Nothing.
' MPageInitUpdateTest needs no inputs and does no work in Process. MPageSrcInputs reads the page
' update info and the project link map, resolves the page's links against that map, and marks them
' unchanged or obsolete depending on whether the page update reports no change since the last run.
Imports PririRio.DataItems

Namespace Modules

    ''' <summary>
    ''' Declares PageUpd and TriggerPageOpen as outputs for page targets, but Process returns True
    ''' without touching any data item, so this module fills neither of them.
    ''' </summary>
    <Serializable()>
    Friend Class MPageInitUpdateTest
        Inherits ModuleBase

        Public Const cID As String = "MPageInitUpdateTest"
        Public Const cAlgVersion As Integer = 1

        Public Overrides ReadOnly Property ID() As Object
            Get
                Return cID
            End Get
        End Property

        ''' <summary>
        ''' Adds nothing; a Nothing list is replaced by a new empty one, so callers always get a
        ''' list back.
        ''' </summary>
        Public Overrides Function ListInputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing, Optional ByVal onlyIndispensable As Boolean = False) As List(Of String)
            If accDataItemIDs Is Nothing Then accDataItemIDs = New List(Of String)
            Return accDataItemIDs
        End Function

        Public Overrides Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing) As List(Of String)
            If Not PageTargetSuffix(processTarget) Then Return accDataItemIDs
            If accDataItemIDs Is Nothing Then accDataItemIDs = New List(Of String)
            AddDataItemToList("PageUpd", accDataItemIDs, processTarget, False)
            AddDataItemToList("TriggerPageOpen", accDataItemIDs, processTarget, False)
            Return accDataItemIDs
        End Function

        Protected Overrides Function ModuleAlgRealVersion() As Integer
            Return cAlgVersion
        End Function

        Protected Overrides Function Process() As Boolean
            Return True
        End Function

    End Class

    <Serializable()>
    Friend Class MPageSrcInputs
        Inherits ModuleBase

        Public Const cID As String = "PageSources"
        Public Const cAlgVersion As Integer = 1

        Public Overrides ReadOnly Property ID() As Object
            Get
                Return cID
            End Get
        End Property

        Public Overrides Function ListInputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing, Optional ByVal onlyIndispensable As Boolean = False) As List(Of String)
            ' ProjectLinkMap and TriggerTI_Res are listed with an empty target, while PageUpd is
            ' tied to the page's own target.
            If Not PageTargetSuffix(processTarget) Then Return accDataItemIDs
            If accDataItemIDs Is Nothing Then accDataItemIDs = New List(Of String)
            AddDataItemToList("ProjectLinkMap", accDataItemIDs, "", True)
            AddDataItemToList("PageUpd", accDataItemIDs, processTarget, False)
            AddDataItemToList("TriggerTI_Res", accDataItemIDs, "", False)
            Return accDataItemIDs
        End Function

        Public Overrides Function ListOutputs(Optional ByVal accDataItemIDs As List(Of String) = Nothing, Optional ByVal processTarget As String = Nothing) As List(Of String)
            If Not PageTargetSuffix(processTarget) Then Return accDataItemIDs
            If accDataItemIDs Is Nothing Then accDataItemIDs = New List(Of String)
            AddDataItemToList("SrcHTML", accDataItemIDs, processTarget, False)
            AddDataItemToList("SrcCSS", accDataItemIDs, processTarget, False)
            AddDataItemToList("SrcParsed", accDataItemIDs, processTarget, False)
            AddDataItemToList("PageLinks", accDataItemIDs, processTarget, False)
            Return accDataItemIDs
        End Function

        Protected Overrides Function ModuleAlgRealVersion() As Integer
            Return cAlgVersion
        End Function

        Protected Overrides Function Process() As Boolean
            Dim priSrcUpdated As Boolean
            Dim pageUpd As DIPageUpdateInfo
            Dim dipLinkMap As DILinkMap
            Dim pageLinks As DIPageLinks

            pageUpd = Me("PageUpd", True)
            ' priSrcUpdated holds the result of IsUnchanged against the version of the last run,
            ' so it is True when the page update reports no change. It then decides the state of
            ' PageLinks below.
            priSrcUpdated = pageUpd.IsUnchanged(Me.LastRunAnalysisVersion)
            dipLinkMap = Me("ProjectLinkMap", False)

            pageLinks = Me("PageLinks", True)
            ' Links are resolved against the project map on every run, before the unchanged or
            ' obsolete mark is set.
            pageLinks.FindAndSetLinksPage(dipLinkMap.LinksMap)

            If priSrcUpdated Then
                pageLinks.MarkUnchanged()
            Else
                pageLinks.MarkObsolete()
            End If
            Return True
        End Function

    End Class

End Namespace
