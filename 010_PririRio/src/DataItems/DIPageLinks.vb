Namespace DataItems

    <Serializable()> _
    Friend Class DIPageLinks
        Inherits DataItemBase

        Public Const cID As String = "PageLinks"

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

    End Class

End Namespace
