Imports System.Collections
Imports System.Reflection
Imports System.Windows.Forms.Design
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Elements
Imports WEGoogle.Elements.Animation
Imports WEGoogle.Elements.Stats
Imports WEGoogle.WEGoogle.Editors.Form

''' <summary>
''' The element plug-ins of ElementsLibrary (WEGoogle.dll, WECommon.dll) through zenleTro's own
''' loader, element rendering and the elements' editor forms.
''' </summary>
Public Class WEPluginsTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Shared ReadOnly Zenletro As Assembly = GetType(ElementBase).Assembly
    Private Const MapCode As String = "<iframe src=""https://www.google.com/maps/embed?pb=Rue+de+Rivoli+Paris"" width=""600"" height=""450"" frameborder=""0""></iframe>"

    ''' <summary>The element's own markup in the given render mode.</summary>
    Private Shared Function RenderHtml(element As ElementBase, page As Page, mode As Page.EnuTypeRenderMode) As String
        page.RenderMode = mode
        Dim text As New StringWriter()
        Dim writer As New HtmlWriter(text)
        GetType(ElementBase).GetMethod("Render", Flags, Nothing, {GetType(HtmlWriter)}, Nothing).Invoke(element, {writer})
        writer.Flush()
        Return text.ToString()
    End Function

    ''' <summary>An editor service whose dialog fills the form and presses one of its buttons.</summary>
    Private Class EditorService
        Implements IServiceProvider, IWindowsFormsEditorService, ComponentModel.ITypeDescriptorContext

        Private ReadOnly _Fill As Action(Of Form)
        Public Sub New(fill As Action(Of Form))
            _Fill = fill
        End Sub
        Public Function ShowDialog(dialog As Form) As DialogResult Implements IWindowsFormsEditorService.ShowDialog
            _Fill(dialog)
            Return dialog.DialogResult
        End Function
        Public Function GetService(serviceType As Type) As Object Implements IServiceProvider.GetService
            Return If(serviceType Is GetType(IWindowsFormsEditorService), Me, Nothing)
        End Function
        Public Sub CloseDropDown() Implements IWindowsFormsEditorService.CloseDropDown
        End Sub
        Public Sub DropDownControl(control As Control) Implements IWindowsFormsEditorService.DropDownControl
        End Sub
        Public ReadOnly Property Container As ComponentModel.IContainer Implements ComponentModel.ITypeDescriptorContext.Container
        Public ReadOnly Property Instance As Object = New Object() Implements ComponentModel.ITypeDescriptorContext.Instance
        Public ReadOnly Property PropertyDescriptor As ComponentModel.PropertyDescriptor Implements ComponentModel.ITypeDescriptorContext.PropertyDescriptor
        Public Sub OnComponentChanged() Implements ComponentModel.ITypeDescriptorContext.OnComponentChanged
        End Sub
        Public Function OnComponentChanging() As Boolean Implements ComponentModel.ITypeDescriptorContext.OnComponentChanging
            Return True
        End Function
    End Class

    Private Shared Sub SetText(form As Form, field As String, text As String)
        CType(form.GetType().GetProperty(field, Flags).GetValue(form), Control).Text = text
    End Sub

    Private Shared Sub Press(form As Form, handler As String)
        form.GetType().GetMethod(handler, Flags).Invoke(form, {form, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub LoaderRegistersTheElementsOfEveryPlugin()
        ' The plug-in types are bound first, so the loader's LoadFrom returns these assemblies.
        Assert.NotNull(GetType(WEGoogleMaps).Assembly)
        Assert.NotNull(GetType(Global.WebElement.Elements.Standard.WEText).Assembly)
        Assert.True(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ElementsLibrary", "WECommon.dll")))
        Dim common As Type = Zenletro.GetType("ZenleTro.Tools.Common")
        common.GetField("ModeProd", Flags).SetValue(Nothing, True)
        Zenletro.GetType("ZenleTro.LoaderElementsLibrary").GetMethod("LoadElementsGlobal", Flags).Invoke(Nothing, Nothing)

        Dim memory As Object = common.GetField("MemoryElements", Flags).GetValue(Nothing)
        Dim items As IEnumerable = CType(memory.GetType().GetProperty("ElementsItems", Flags).GetValue(memory), IEnumerable)
        Dim infos As New Dictionary(Of String, ElementInfo)
        For Each item As Object In items
            infos(CStr(item.GetType().GetProperty("UniqueName", Flags).GetValue(item))) = CType(item.GetType().GetProperty("ElementInfo", Flags).GetValue(item), ElementInfo)
        Next
        For Each name In {"WEGoogleMaps", "WEGoogleAnalytics", "WEText", "WERss", "WECodeBlock"}
            Assert.True(infos.ContainsKey(name), name & " is not registered among: " & String.Join(", ", infos.Keys))
        Next
        Assert.Equal("Google Maps", infos("WEGoogleMaps").UserInfos.CurrentCaption)
        Assert.Equal("NBGroupAnimation", infos("WEGoogleMaps").UserInfos.CurrentGroup)
        Assert.Equal(ElementInfo.EnuGroup.Stats, infos("WEGoogleAnalytics").Group)
        Assert.Equal("RSS feed", infos("WERss").UserInfos.CurrentCaption)
    End Sub

    <Fact>
    Public Sub GoogleMapsEditorFitsTheMapToTheElementAndThePageShowsIt()
        Dim page As New Page()
        Dim map As New WEGoogleMaps(page, "XBody", "")
        Dim service As New EditorService(Sub(form)
                                             SetText(form, "GoogleMapsScript", MapCode)
                                             Press(form, "Btn_ok_Click")
                                         End Sub)
        map.Script = CStr(New UITypeGoogleMaps().EditValue(service, service, map.Script))

        Assert.Contains("width=""100%""", map.Script)
        Assert.Contains("height=""100%""", map.Script)
        Dim html As String = RenderHtml(map, page, Page.EnuTypeRenderMode.Export)
        Assert.Contains("https://www.google.com/maps/embed?pb=Rue+de+Rivoli+Paris", html)
        Assert.Contains("width=""100%"" height=""100%""", html)
        ' In the editor the map is replaced by the grey placeholder.
        Assert.DoesNotContain("<iframe", RenderHtml(map, page, Page.EnuTypeRenderMode.Editor))
    End Sub

    ''' <summary>
    ''' The element's code, typed in its editor, is in the head of the page as the program exports it (Page.Render),
    ''' with the configuration of an open solo-work site (no favicon, an FTP online connection).
    ''' </summary>
    <Fact>
    Public Sub AnalyticsPutsItsTrackingCodeInThePageHead()
        Dim common As Type = Zenletro.GetType("ZenleTro.Tools.Common")
        Dim config As Object = Activator.CreateInstance(Zenletro.GetType("ZenleTro.WebSite.Config.GlobalConfig"), Flags, Nothing, {True, [Enum].ToObject(Zenletro.GetType("ZenleTro.WebSite.Config.WorkType"), 1), Path.GetTempPath()}, Nothing)
        config.GetType().GetProperty("FavIcon", Flags).SetValue(config, New LinksManager.Link())
        Dim work As Object = config.GetType().GetProperty("WorkingSystem", Flags).GetValue(config)
        work.GetType().GetMethod("SetOnlineConnection", Flags).Invoke(work, {Activator.CreateInstance(Zenletro.GetType("ZenleTro.WebSite.Connection.FTPConnection"), Flags, Nothing, {[Enum].ToObject(Zenletro.GetType("ZenleTro.WebSite.Config.ConnectionUsage"), 1)}, Nothing)})
        common.GetField("GlobalConfiguration", Flags).SetValue(Nothing, config)
        common.GetField("ExpertSiteConfig", Flags).SetValue(Nothing, Activator.CreateInstance(Zenletro.GetType("ZenleTro.WebSite.Config.SiteConfig+SiteConfigExpert"), {"", False, Nothing, False}))
        Dim html As String
        Try
            Dim page As New Page()
            page.Initialize("analytics.dat", Nothing, Nothing)
            Dim analytics As New WEGoogleAnalytics(page, "XBody", "")
            Dim service As New EditorService(Sub(form)
                                                 SetText(form, "scriptArea", "<script type=""text/javascript"">ga('create', 'UA-123456-7', 'auto');</script>")
                                                 Press(form, "Btn_ok_Click")
                                             End Sub)
            analytics.Script = CStr(New UITypeGoogleAnalytics().EditValue(service, service, analytics.Script))
            Assert.Equal("ga('create', 'UA-123456-7', 'auto');", analytics.Script)

            GetType(Page).GetMethod("AddElement", Flags).Invoke(page, {analytics, Nothing, -1, -1, -1, 0, 0, True})
            html = CStr(GetType(Page).GetMethod("Render", Flags).Invoke(page, {Page.EnuTypeRenderMode.Export, Page.EnuIncludeCssType.ExternalFiles, 1}))
        Finally
            common.GetField("GlobalConfiguration", Flags).SetValue(Nothing, Nothing)
            common.GetField("ExpertSiteConfig", Flags).SetValue(Nothing, Nothing)
        End Try
        Assert.Matches("<head>[\s\S]*<script type=""text/javascript"">ga\('create', 'UA-123456-7', 'auto'\);\s*</script>[\s\S]*</head>", html)
    End Sub

    <Fact>
    Public Sub TextElementRendersItsText()
        Dim page As New Page()
        Dim text As New Global.WebElement.Elements.Standard.WEText(page, "XBody", "")
        text.Text = New zenleTro.WebElement.DataType.LocalizableHtml("Opening hours: <b>9 to 5</b>")
        Assert.Contains("Opening hours: <b>9 to 5</b>", RenderHtml(text, page, Page.EnuTypeRenderMode.Export))
    End Sub

    <Fact>
    Public Sub RssElementBuildsItsFeedFromTheArticles()
        Dim page As New Page()
        Dim rss As New Global.WebElement.Elements.Interactivity.WERss(page, "XBody", "")
        Dim list As New zenleTro.WebElement.DataType.WERss.RssListArticle
        For Each title In {"Spring sale", "New shop"}
            Dim article As New zenleTro.WebElement.DataType.WERss.RSSArticle
            article.Title.SetValue(title, Nothing)
            article.Description.SetValue(title & " details", Nothing)
            list.List.Add(article)
        Next
        Dim meta = rss.RssMeta
        meta.Title.SetValue("Shop news", Nothing)

        Dim feed As New Xml.XmlDocument()
        feed.Load(New MemoryStream(rss.Validate(list, meta)))
        Assert.Equal("Shop news", feed.SelectSingleNode("/rss/channel/title").InnerText)
        Dim items = feed.SelectNodes("/rss/channel/item/title")
        Assert.Equal(2, items.Count)
        Assert.Equal("Spring sale", items(0).InnerText)
        Assert.Equal("New shop", items(1).InnerText)
    End Sub

    <Fact>
    Public Sub RadioListEditorWritesTheEditedChoicesBack()
        Dim choices As New Global.WebElement.Elements.Form.WERadioButtonListElement
        Dim form As New Global.WebElement.Elements.Form.Editors.Form.FrmRadioListElements(choices, "en")
        Press(form, "BTN_ok_Click")
        Dim result As Object() = form.RadioList.RadioList
        Assert.Equal(2, result.Length)
        Assert.Equal("Choice 1", CType(CType(result(0), Object())(0), zenleTro.WebElement.DataType.LocalizableString).GetValue("en"))
        Assert.True(CBool(CType(result(0), Object())(2)))
    End Sub

End Class
