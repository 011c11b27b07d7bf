Namespace DataItems

    ''' <summary>The web fonts the page's stylesheets use (CSS xpath => font).</summary>
    <Serializable()> _
    Friend Class DIPageFonts
        Inherits DataItemBase

        Public Const cID As String = "PageFonts"

        Private _Fonts As Dictionary(Of String, DIWebFonts.SWebFont)

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        Friend ReadOnly Property Fonts As Dictionary(Of String, DIWebFonts.SWebFont)
            Get
                If _Fonts Is Nothing Then _Fonts = New Dictionary(Of String, DIWebFonts.SWebFont)
                Return _Fonts
            End Get
        End Property

        Friend Sub StorePageFonts(ByVal dSrcCSS As DIPageSrcCSS)
            Fonts.Clear()
            If dSrcCSS Is Nothing Then Return
            Dim used As Dictionary(Of String, DIWebFonts.SWebFont) = dSrcCSS.CSS.FindUsedFontsURLs(True)
            If used Is Nothing Then Return
            For Each kvp As KeyValuePair(Of String, DIWebFonts.SWebFont) In used
                Fonts(kvp.Key) = kvp.Value
            Next
        End Sub

    End Class

End Namespace
