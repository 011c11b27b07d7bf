' Stores HTML text per culture on top of LocalizableString and keeps a table of the links that
' HTML refers to. Every value passes through the editor cleaner on the way in, and then any link
' that no culture's text still mentions is pruned. In export rendering, the stored HTML and the
' link table go through the export cleaner together.
Namespace WebElement.DataType
    <Serializable()> Public Class LocalizableHtml
        Inherits LocalizableString
#Region "Fields"
        Private _Links As Dictionary(Of String, LinksManager.Link)
        Private _IsCleanHtmlEdit3 As Boolean
#End Region
#Region "Properties"

        ''' <summary>
        ''' The table is created empty on first read. ClearOldLink installs the pruned table through
        ''' the setter.
        ''' </summary>
        Friend Property Links() As Dictionary(Of String, LinksManager.Link)
            Get
                If _Links Is Nothing Then
                    _Links = New Dictionary(Of String, LinksManager.Link)
                End If
                Return _Links
            End Get
            Set(ByVal Value As Dictionary(Of String, LinksManager.Link))
                _Links = Value
            End Set
        End Property
#End Region
#Region "Methods"
        Public Sub New()
            Me.SetHtmlValue("")
        End Sub
        Public Sub New(ByVal Value As String)
            Me.SetHtmlValue(Value)
        End Sub
        Public Sub New(ByVal Value As String, ByVal Culture As String)
            Me.SetHtmlValue(Value, Culture)
        End Sub

        Public Function GetHtmlValue(ByVal Element As Elements.ElementBase) As String
            ' On the first call for an instance, the page culture's value is cleaned and stored
            ' again and the links are pruned. The flag is a serialized field, so it stays set
            ' after serialization.
            If Not _IsCleanHtmlEdit3 Then
                Me.SetHtmlValue(MyBase.GetValue(Element.Page.Culture), Element.Page.Culture)
                _IsCleanHtmlEdit3 = True
            End If
            If Element.Page.RenderMode = Page.EnuTypeRenderMode.Export Then
                Return Common.XHTMLCleaner.CleanLocalizableHtmlExport(Element, MyBase.GetValue(Element.Page.Culture), Links)
            Else
                Return MyBase.GetValue(Element.Page.Culture)
            End If
        End Function
        Public Sub SetHtmlValue(ByVal Value As String, Optional ByVal Culture As String = Nothing)
            MyBase.SetValue(Common.XHTMLCleaner.CleanLocalizableHtmlEditor(Value), Culture)
            ClearOldLink()
        End Sub
        Friend Sub AddLink(ByVal Link As LinksManager.Link)
            If Not Me.Links.ContainsKey(Link.ID) Then
                Me.Links.Add(Link.ID, Link)
            Else
                ' A duplicate ID replaces the earlier link instead of throwing.
                Me.Links(Link.ID) = Link
            End If
        End Sub
        Private Sub ClearOldLink()
            Dim NewLinks As New Dictionary(Of String, LinksManager.Link)
            For Each link As LinksManager.Link In Me.Links.Values
                For Each nxVal As String In MyBase.Items.Values
                    If nxVal.Contains("file:///" & link.ID) Then
                        NewLinks.Add(link.ID, link)
                        Exit For
                    End If
                Next
            Next
            Me.Links = NewLinks
        End Sub

#End Region

    End Class
End Namespace
