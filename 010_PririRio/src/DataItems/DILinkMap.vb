Imports zenleTro.WebElement

Namespace DataItems

    ''' <summary>The project's links map (Common\Linkmap.cfg), changed when zenleTro rewrites the file.</summary>
    <Serializable()> _
    Friend Class DILinkMap
        Inherits DataItemBase

        Public Const cID As String = "ProjectLinkMap"

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        Friend Overrides Function IsPageSpecific() As Boolean
            Return False
        End Function

        Friend ReadOnly Property LinksMap As LinksManager.LinksMap
            Get
                Dim proj As OEProject = Manager.LinkedModuleManager.GetOEProject()
                If proj Is Nothing Then Return Nothing
                Return proj.LinksMap
            End Get
        End Property

        Friend Overrides Function OnAfterAnalyse_IsModified() As Boolean
            Dim proj As OEProject = Manager.LinkedModuleManager.GetOEProject()
            Return proj IsNot Nothing AndAlso (FirstRun OrElse proj.LinksMapIsUpdated())
        End Function

    End Class

End Namespace
