Imports zenleTro.WebElement

Namespace DataItems

    ''' <summary>The pages of the project whose links (in the links map) lead to this page.</summary>
    <Serializable()> _
    Friend Class DIPage_ReferencingPages
        Inherits DataItemBase

        Public Const cID As String = "ReferencingPages"

        Private _Pages As List(Of String)

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        Friend ReadOnly Property Pages As List(Of String)
            Get
                If _Pages Is Nothing Then _Pages = New List(Of String)
                Return _Pages
            End Get
        End Property

        Friend Function AnalyseAll(ByVal dLinksMap As DILinkMap) As Boolean
            Pages.Clear()
            Dim page As OEPage = LinkedOEPage
            If page Is Nothing OrElse dLinksMap Is Nothing OrElse dLinksMap.LinksMap Is Nothing Then Return False
            Dim myKey As String = Modules.ModuleManager.CleanPagePath(page.Path)
            For Each kvp As KeyValuePair(Of String, LinksManager.LinksPage) In dLinksMap.LinksMap.LinksPages
                If Modules.ModuleManager.CleanPagePath(kvp.Key) = myKey OrElse kvp.Value.Links Is Nothing Then Continue For
                For Each l As LinksManager.Link In kvp.Value.Links
                    For Each sp As String In l.GetListSitePath.Values
                        If Not String.IsNullOrEmpty(sp) AndAlso Modules.ModuleManager.CleanPagePath(RemoveExtension(sp)) = myKey Then
                            If Not Pages.Contains(kvp.Key) Then Pages.Add(kvp.Key)
                        End If
                    Next
                Next
            Next
            Return True
        End Function

    End Class

End Namespace
