Namespace DataItems

    <Serializable()> _
    Friend Class DILinkMap
        Inherits DataItemBase

        Public Const cID As String = "ProjectLinkMap"

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

    End Class

End Namespace
