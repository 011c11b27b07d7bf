Namespace DataItems

    <Serializable()> _
    Friend Class DIWebFonts
        Inherits DataItemBase

        Public Const cID As String = "ProjectWebFonts"

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

    End Class

End Namespace
