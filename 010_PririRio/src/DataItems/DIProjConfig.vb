Namespace DataItems

    <Serializable()> _
    Friend Class DIProjConfig
        Inherits DataItemBase

        Public Const cID As String = "ProjConfig"

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

    End Class

End Namespace
