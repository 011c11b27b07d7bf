Imports GLTools
Imports HtmlAgilityPack

Namespace DataItems


  <Serializable> Friend Class DIPageSrcParsed
    Inherits DataItemBase
    Public Const cID As String = "SrcParsed"

    Public Overrides Function UniqueID() As String
      Return cID
    End Function

    ''' <summary>
    ''' Gets a parser object able to parse the HTML code of the page, using HTML Agility Pack
    ''' </summary>
    Default Public ReadOnly Property [SrcParsed](culture As String) As HtmlDocument
      Get
        Dim page As OEPage = LinkedOEPage
        If page Is Nothing Then Return Nothing
        Return page.GetHtmlParser(culture, True)
      End Get
    End Property

    ''' <summary>
    ''' Frees memory held by the page once its analysis ends.
    ''' </summary>
    Friend Overrides Sub ClearOnEndPageAnalysis()
      Dim page As OEPage = LinkedOEPage
      If page IsNot Nothing Then page.ClearMemory()
    End Sub

    ''' <summary>
    ''' Helper class: provides caching capacities to child TIs (including versionning) by managing the dependence with the 
    ''' DIPageCode and language group. This allows to automatically invalidate results when the code or language group is changed.
    ''' Results are stored in a sub-dictionary keyed by culture.
    ''' DEFAULT culture (static) = current result state.
    ''' </summary>
    <Serializable> Friend Class ParseCacheBase
      ''' <summary>
      ''' DIHTML and DIParsed are not serialized. After deserialization they stay Nothing until
      ''' SetSrc, and the version reads -1.
      ''' </summary>
      Private _LastHTMLVersion As Integer = -1
      <NonSerialized> Protected DIHTML As DIPageSrcHTML
      <NonSerialized> Protected DIParsed As DIPageSrcParsed
      Private _Results As Dictionary(Of String, Dictionary(Of String, Object))
      Private _Culture As String

      Protected ReadOnly Property Culture As String
        Get
          If String.IsNullOrEmpty(_Culture) Then _Culture = "DEFAULT"
          Return _Culture
        End Get
      End Property

      ''' <summary>
      ''' Each culture has its own result dictionary, created on first read for the current culture.
      ''' </summary>
      Public ReadOnly Property Results As Dictionary(Of String, Object)
        Get
          If _Results Is Nothing Then _Results = New Dictionary(Of String, Dictionary(Of String, Object))
          Dim dict As Dictionary(Of String, Object) = Nothing
          If Not _Results.TryGetValue(Culture, dict) Then
            dict = New Dictionary(Of String, Object)
            _Results.Add(Culture, dict)
          End If
          Return dict
        End Get
      End Property

      Friend Sub SetSrc(html As DIPageSrcHTML, parsed As DIPageSrcParsed)
        DIHTML = html
        DIParsed = parsed
        ' Binding a source resets the culture to DEFAULT.
        _Culture = "DEFAULT"
      End Sub

      Friend Sub SetCulture(culture As String)
        _Culture = culture
      End Sub

      Friend Function IsUpToDate() As Boolean
        Dim nVers As Integer = CurrVersion()
        ' -1 means no HTML item or no page. Results then count as current and are never
        ' invalidated.
        Return (nVers = _LastHTMLVersion) Or (nVers = -1)
      End Function

      Friend Sub SetUpdated()
        ' OnUpdate clears results for every culture, not just the current one.
        _LastHTMLVersion = CurrVersion()
        OnUpdate()
      End Sub

      Friend Sub UpdateIfNeeded()
        If IsUpToDate() Then Exit Sub
        SetUpdated()
      End Sub

      Friend Function Available(resultName As String) As Boolean
        ' Also True when the stored value is Nothing.
        If String.IsNullOrEmpty(resultName) OrElse Not Results.ContainsKey(resultName) Then Return False
        Return True
      End Function

      Friend Function Result(resultName As String) As String
        If String.IsNullOrEmpty(resultName) Then Return Nothing
        Dim res As Object = Nothing
        If Not Results.TryGetValue(resultName, res) Then Return Nothing
        ' Missing names and stored Nothing both give Nothing. Anything else is returned through
        ' ToString.
        If res Is Nothing Then Return CStr(res)
        Return res.ToString()
      End Function

      Private Function CurrVersion() As Integer
        Dim ver As Integer = -1
        If DIHTML IsNot Nothing Then ver = DIHTML.VersionCounter
        Return ver
      End Function
      Protected Overridable Sub OnUpdate()
        If _Results IsNot Nothing Then _Results.Clear()
      End Sub

    End Class

  End Class


End Namespace
