' Exposes the linked page's HTML to analyses: the default property returns the page's analysis
' HTML for a culture, and VersionCounter its HTML version. With no linked page, both return
' Nothing or -1.
Imports GLTools

Namespace DataItems

  <Serializable> Friend Class DIPageSrcHTML
    Inherits DataItemBase
    Public Const cID As String = "SrcHTML"

    Public Overrides Function UniqueID() As String
      Return cID
    End Function

    ''' <summary>
    ''' Allows to sync the GetPgCodeNorm calls
    ''' </summary>
    Public ReadOnly Property VersionCounter As Integer
      Get
        Dim page As OEPage = LinkedOEPage
        If page Is Nothing Then Return -1
        Return page.HTMLVersionCounter
      End Get
    End Property

    Default Public ReadOnly Property Code(culture As String) As String
      Get
        Dim page As OEPage = LinkedOEPage
        If page Is Nothing Then Return Nothing
        Return page.GetHTMLForAnalysis(culture)
      End Get

    End Property

  End Class

End Namespace
