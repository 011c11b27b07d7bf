Namespace DB
    ''' <summary>
    ''' Project-wide information kept with the main database: the salt of hashed values, the names
    ''' the user has entered before (offered again in the input lists), and per pack category the
    ''' sample value of each shared pack parameter.
    ''' </summary>
    <Serializable()>
    Public Class DynGlobalInfo

        Public Property Salt As String = ""

        Private _RememberedNames As Dictionary(Of String, List(Of String))
        Private _SharedSamples As Dictionary(Of String, Dictionary(Of String, Packs.DBPackParamBase))

        ''' <summary>
        ''' Names remembered under the kind n ("URLParams", "SessionVals", "CookieVals", "POSTVals"),
        ''' newest first. Never Nothing.
        ''' </summary>
        Public Function GetRememberedNames(n As String) As List(Of String)
            If _RememberedNames Is Nothing Then _RememberedNames = New Dictionary(Of String, List(Of String))
            If Not _RememberedNames.ContainsKey(n) Then _RememberedNames(n) = New List(Of String)
            Return _RememberedNames(n)
        End Function

        ''' <summary>
        ''' Puts name first in the list of kind n, keeping at most maxCount names.
        ''' </summary>
        Public Sub RememberName(n As String, name As String, Optional maxCount As Integer = 40)
            If String.IsNullOrEmpty(name) Then Return
            Dim l As List(Of String) = GetRememberedNames(n)
            l.Remove(name)
            l.Insert(0, name)
            While l.Count > maxCount
                l.RemoveAt(l.Count - 1)
            End While
        End Sub

        ''' <summary>
        ''' Key under which shared parameters of the same name meet: trimmed, case-insensitive,
        ''' with the pack-parameter mark "(P)" removed, and prefixed by the category when given.
        ''' </summary>
        Public Shared Function UnifiedSharedParamName(name As String, category As String) As String
            If name Is Nothing Then name = ""
            name = name.Trim()
            If name.StartsWith("(P)") Then name = name.Substring(3).Trim()
            name = name.ToLowerInvariant()
            If Not String.IsNullOrEmpty(category) Then name = category & ":" & name
            Return name
        End Function

        Private Function SamplesOf(category As String) As Dictionary(Of String, Packs.DBPackParamBase)
            If _SharedSamples Is Nothing Then _SharedSamples = New Dictionary(Of String, Dictionary(Of String, Packs.DBPackParamBase))
            If category Is Nothing Then category = ""
            If Not _SharedSamples.ContainsKey(category) Then _SharedSamples(category) = New Dictionary(Of String, Packs.DBPackParamBase)
            Return _SharedSamples(category)
        End Function

        ''' <summary>
        ''' Stores param as the sample of its shared name in category; an existing sample is only
        ''' replaced when overwrite is set.
        ''' </summary>
        Public Sub UpdateSharedSample(category As String, param As Packs.DBPackParamBase, overwrite As Boolean)
            If param Is Nothing OrElse param.Name Is Nothing Then Return
            Dim key As String = UnifiedSharedParamName(param.Name.GetValue("DEFAULT"), Nothing)
            Dim samples = SamplesOf(category)
            If overwrite OrElse Not samples.ContainsKey(key) Then samples(key) = param
        End Sub

        ''' <summary>
        ''' Copies the sample value of param's shared name in category into param. Returns False
        ''' when there is no sample.
        ''' </summary>
        Public Function SetSharedParamFromSample(category As String, param As Packs.DBPackParamBase, applyImmediately As Boolean) As Boolean
            If param Is Nothing OrElse param.Name Is Nothing Then Return False
            Dim key As String = UnifiedSharedParamName(param.Name.GetValue("DEFAULT"), Nothing)
            Dim samples = SamplesOf(category)
            If Not samples.ContainsKey(key) OrElse samples(key) Is param Then Return False
            param.CopyValueFromParam(samples(key), applyImmediately)
            param.ModifiedByUserOrSample = True
            Return True
        End Function

        ''' <summary>
        ''' The global info keeps names, the salt and references to pack parameters, but no link of
        ''' its own: there is nothing to hand to or take from linksPage, so nothing changes.
        ''' </summary>
        Public Function UpdateLinks(linksPage As WebElement.LinksManager.LinksPage, export As Boolean) As Boolean
            Return False
        End Function

    End Class
End Namespace
