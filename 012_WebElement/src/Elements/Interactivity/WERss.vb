' Defines a page element that renders a clickable RSS icon and produces the feed file it links to.
' Assigning RssArticleGenrator rebuilds the feed bytes through Validate from the article list and
' RssMeta. Those bytes go to RssUrl.CreateLinkByResX under the Path file name and the page
' culture. The edit-list overrides let the list editor add new RSSArticle items. Render only
' writes the link and icon markup; it does not regenerate the feed.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.Editors.EditListOfCommon
Imports zenleTro.WebElement.DataType.WERss
Imports zenleTro.WebElement.ElementWECommon.Interactivity.Forms.FrmRss
Imports WebElement.Ressource.localizable
Imports LocalizableCatAtt = WebElement.Ressource.localizable.LocalizableCatAtt
Imports LocalizableNameAtt = WebElement.Ressource.localizable.LocalizableNameAtt
Imports System.ComponentModel

Namespace Elements.Interactivity
<Serializable()> _
Public Class WERss
    Inherits ElementBase

    Private _RssUrl As Link
    Private _RssArticleGenrator As RssListArticle
    Private _Path As String
    Private _RssMeta As MetaRSS

    <Editor(GetType(zenleTro.WebElement.Editors.UITypeEditListOf), GetType(System.Drawing.Design.UITypeEditor)), _
        PageUpdateMode(PageUpdateMode.EnuUpdateMode.ElementWithCss), _
        LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.Edition), _
        LocalizableNameAtt("_N206"), LocalizableDescAtt("_D206")> _
    Public Property RssArticleGenrator() As RssListArticle
        Get
            ' Lazily created so callers and Validate never see Nothing.
            If _RssArticleGenrator Is Nothing Then _RssArticleGenrator = New RssListArticle
            Return _RssArticleGenrator
        End Get
        Set(ByVal value As RssListArticle)
            _RssArticleGenrator = value
            ' This reads the property getter rather than value, so assigning Nothing still
            ' produces a feed from a fresh empty list. The field must be assigned first so
            ' Validate sees the new articles. Changing RssMeta alone does not rebuild the feed;
            ' only this setter does.
            RssUrl.CreateLinkByResX(LinksManager.Link.EnuLinkType.OtherScript, Me.Validate(RssArticleGenrator, RssMeta), Path, Page.Culture)
        End Set
    End Property

    Public ReadOnly Property Path() As String
        Get
            ' Built once and cached, so the file name stays fixed for the element's lifetime. For
            ' a page file named "home" and a GUID starting "a1b2c3", the name is
            ' "RSS_homea1b2c3.xml". Page must already be set.
            If String.IsNullOrEmpty(_Path) Then _Path = "RSS_" & zenleTro.Tools.Path.GetFileOrFolderName(Page.DataPagePath, True) & zenleTro.Tools.Various.CreateGUID.Substring(0, 6) & ".xml"
            Return _Path
        End Get
    End Property

    <PageUpdateMode(PageUpdateMode.EnuUpdateMode.ElementWithCss), _
    LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.Edition), _
    TypeConverter(GetType(zenleTro.WebElement.Editors.Converter.TConvLinkFile)), _
    LocalizableNameAtt("_N019"), LocalizableDescAtt("_D200")> _
    Public Property RssUrl() As Link
        Get
            ' Lazily created so Render and the RssArticleGenrator setter always have a Link to
            ' work with.
            If _RssUrl Is Nothing Then _RssUrl = New Link
            Return _RssUrl
        End Get
        Set(ByVal value As Link)
            _RssUrl = value
        End Set
    End Property

    Public Property RssMeta() As MetaRSS
        Get
            ' Lazily created so Validate always receives metadata, even if none was assigned.
            If _RssMeta Is Nothing Then _RssMeta = New MetaRSS
            Return _RssMeta
        End Get
        Set(ByVal value As MetaRSS)
            _RssMeta = value
        End Set
    End Property

    Sub New(ByVal Page As zenleTro.WebElement.Page, ByVal ParentID As String, ByVal TemplateName As String)
        MyBase.New(ElementBase.EnuElementType.PageEdit, "WERss", Page, ParentID, TemplateName)
        ' Lets the element be resized both horizontally and vertically in the editor.
        Me.TypeResize = EnuTypeResize.Both
    End Sub

    Protected Overrides Sub OnOpen()

        Me.ElementInfo.UserInfos.CurrentCaption = My.Resources.text.LocalizableOpen._0334
        Me.ElementInfo.Version = New Version(1, 0)
        Me.ElementInfo.Group = ElementInfo.EnuGroup.Interactivity
        Me.ElementInfo.UserInfos.CurrentGroup = "NBGroupInteractivity"
        Me.ElementInfo.ToolBoxIco = My.Resources.Resources.WERss
        Me.ElementInfo.UserInfos.CurrentDescription = My.Resources.text.LocalizableOpen._0335

        Me.ElementInfo.SortPropertyList.Add(New SortProperty("RssObject", "", My.Resources.text.LocalizableOpen._0335))
        Me.ElementInfo.SortPropertyList.Add(New SortProperty("RssArticleGenrator", "", ""))

        'Ajout du groupe styleZone
        Dim ListConfig As New List(Of StylesManager.ConfigStylesZone)
        ' Declares the "Icon" style zone that Render looks up with GetStyleZoneClass("Icon"). The
        ' two names must match.
        ListConfig.Add(New StylesManager.ConfigStylesZone("Icon", My.Resources.text.LocalizableFormAndConverter._0182, My.Resources.text.LocalizableFormAndConverter._0182))
        MyBase.OnOpen(ListConfig)


    End Sub

    Protected Overrides Sub Render(ByVal writer As Common.HtmlWriter)

        MyBase.RenderBeginTag(writer)

        ' The anchor wraps an empty div. The icon's appearance comes entirely from the CSS class
        ' of the "Icon" zone.
        writer.WriteBeginTag("a")
        writer.WriteHrefAttribute(Me, Me.RssUrl, False, "Current", "")
        writer.Write(System.Web.UI.HtmlTextWriter.TagRightChar)

        writer.WriteBeginTag("div")
        writer.WriteAttribute("class", GetStyleZoneClass("Icon"))
        writer.Write(System.Web.UI.HtmlTextWriter.TagRightChar)
        writer.WriteEndTag("div")

        writer.WriteEndTag("a")

        MyBase.RenderEndTag(writer)

    End Sub

    Protected Overrides Function OnFrmEditListOfGetFormConfig() As EditConfig
        Dim Button As New List(Of AddButton)
        ' The button name "AddArticle" is the key that OnFrmEditListOfAddNewItem checks.
        Button.Add(New AddButton("AddArticle", My.Resources.text.LocalizableFormAndConverter._0183, Nothing))
        Dim Config As New EditConfig(My.Resources.text.LocalizableFormAndConverter._0183, My.Resources.text.LocalizableFormAndConverter._0184, Button)
        Return Config
    End Function

    Protected Overrides Function OnFrmEditListOfAddNewItem(ByVal AddButton As AddButton, ByVal SelectedNodeTag As NodeTag) As System.Collections.Generic.List(Of Object)
        Dim newOjbect As New List(Of Object)
        ' Any other button name returns an empty list, so nothing is added.
        If AddButton.Name = "AddArticle" Then
            newOjbect.Add(New RSSArticle)
        End If
        Return newOjbect
    End Function

#Region "Create xml article"

    Public Function Validate(lisArticle As RssListArticle, MetasRss As MetaRSS) As Byte()
        Dim memStr As New IO.MemoryStream
        Dim xmldoc As New Xml.XmlDocument
        Dim title As Xml.XmlElement
        Dim description As Xml.XmlElement
        Dim link As Xml.XmlElement
        Dim channel As Xml.XmlElement

        ' Creates the root element, which has version 2.0 and declares the content module
        ' namespace. A single channel element is appended under this root.
        xmldoc.LoadXml("<rss version=""2.0"" xmlns:content=""http://purl.org/rss/1.0/modules/content/""></rss>")
        title = xmldoc.CreateElement("title")
        ' The channel header takes its title, description and link from the MetaRSS. The link is
        ' the site path of its Link.
        title.InnerText = MetasRss.Title.GetValue(Nothing).ToString()

        description = xmldoc.CreateElement("description")
        description.InnerText = MetasRss.Description.GetValue(Nothing).ToString()

        link = xmldoc.CreateElement("link")
        link.InnerText = MetasRss.Link.GetSitePath

        channel = xmldoc.CreateElement("channel")
        xmldoc.DocumentElement.AppendChild(channel)

        channel.AppendChild(title)
        channel.AppendChild(description)
        channel.AppendChild(link)

        Dim txt As String
        For Each article As RSSArticle In lisArticle.List
            ' Each value is escaped with SecurityElement.Escape before being concatenated as
            ' markup. For example, a title "A & B" becomes "<title>A &amp; B</title>". The item's
            ' InnerXml then parses this text into five child elements.
            Dim titledeatail As String = "<title>" & System.Security.SecurityElement.Escape(article.Title.GetValue(Nothing).ToString) & "</title>" & vbNewLine
            Dim linkdetail As String = "<link>" & System.Security.SecurityElement.Escape(article.link.ToString) & "</link>" & vbNewLine
            Dim descriptiondeatail As String = "<description>" & System.Security.SecurityElement.Escape(article.description.GetValue(Nothing).ToString) & "</description>" & vbNewLine
            Dim pubdatedetail As String = "<pubdate>" & System.Security.SecurityElement.Escape(article.pubdate.ToString) & "</pubdate>" & vbNewLine
            Dim guiddetail As String = "<guid>" & System.Security.SecurityElement.Escape(article.guid.ToString) & "</guid>" & vbNewLine

            txt = titledeatail & linkdetail
            txt &= descriptiondeatail
            txt &= pubdatedetail
            txt &= guiddetail

            Dim item As Xml.XmlElement = xmldoc.CreateElement("item")
            ' Assigning InnerXml parses the concatenated fragment. If the text is malformed, this
            ' throws an XmlException.
            item.InnerXml = txt
            channel.AppendChild(item)
        Next

        ' Saving to the stream and using ToArray returns the whole document as bytes, whatever the
        ' stream's current position.
        xmldoc.Save(memStr)
        Return memStr.ToArray
    End Function


#End Region

End Class
End Namespace
