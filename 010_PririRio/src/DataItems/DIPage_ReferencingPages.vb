Namespace DataItems

    <Serializable()> _
    Friend Class DIPage_ReferencingPages
        Inherits DataItemBase

        Public Const cID As String = "ReferencingPages"

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

    End Class

End Namespace
