Namespace DataItems

    <Serializable()> _
    Friend Class DIHtAccess
        Inherits DataItemBase

        Public Const cID As String = "ProjectHtAccess"

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

    End Class

End Namespace
