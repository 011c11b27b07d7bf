Namespace DataItems

    ''' <summary>
    ''' The web fonts of the project: the @font-face rules of its fonts stylesheet
    ''' (Files/Fonts/Fonts.css), family => font file.
    ''' </summary>
    <Serializable()> _
    Friend Class DIWebFonts
        Inherits DataItemBase

        Public Const cID As String = "ProjectWebFonts"
        Friend Const FontsCSSRelPath As String = "Files/Fonts/Fonts.css"

        Private _Fonts As Dictionary(Of String, SWebFont)

        ''' <summary>One web font: its family and the file its @font-face rule loads first.</summary>
        <Serializable()> _
        Friend Class SWebFont
            Public Family As String
            Public MainRelPath As String
        End Class

        Public Overrides Function UniqueID() As String
            Return cID
        End Function

        Friend Overrides Function IsPageSpecific() As Boolean
            Return False
        End Function

        Friend ReadOnly Property Fonts As Dictionary(Of String, SWebFont)
            Get
                If _Fonts Is Nothing Then _Fonts = New Dictionary(Of String, SWebFont)
                Return _Fonts
            End Get
        End Property

        ''' <summary>Reads the fonts stylesheet; False when the project has none.</summary>
        Friend Function ScanFontsFile() As Boolean
            Fonts.Clear()
            Dim proj As OEProject = Manager.LinkedModuleManager.GetOEProject()
            If proj Is Nothing Then Return False
            Dim absPath As String = proj.AbsPath(FontsCSSRelPath)
            If String.IsNullOrEmpty(absPath) OrElse Not IO.File.Exists(SafePath(absPath)) Then Return False
            Dim css As String = IO.File.ReadAllText(SafePath(absPath))
            For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(css, "@font-face\s*\{([^}]*)\}", Text.RegularExpressions.RegexOptions.IgnoreCase)
                Dim block As String = m.Groups(1).Value
                Dim family As String = ExtractCSSValue(block, "font-family", True)
                Dim src As String = ExtractCSSValue(block, "src", True)
                If String.IsNullOrEmpty(family) OrElse String.IsNullOrEmpty(src) Then Continue For
                Dim urls As New List(Of String)
                DIPageSrcCSS.ParsedCSSBlock.FindAndFixURLsInValue(src, urls, Nothing)
                If urls.Count < 1 Then Continue For
                family = family.Trim(""""c, "'"c, " "c)
                Fonts(family) = New SWebFont With {.Family = family, .MainRelPath = MergeRelPaths(IO.Path.GetDirectoryName(FontsCSSRelPath).Replace("\", "/"), RemoveURLParams(urls(0)))}
            Next
            Return True
        End Function

    End Class

End Namespace
