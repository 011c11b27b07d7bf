Namespace DataItems

    <Serializable()> _
    Friend Class DIPageFonts
        Inherits DataItemBase

        Public Const cID As String = "PageFonts"

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

    End Class

End Namespace
