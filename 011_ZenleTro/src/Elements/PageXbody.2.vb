' Defines the page body element. It owns three templates (Content, Footer and Hidden) and three
' style zones, and renders them as nested divs. OnOpen registers the templates and zones before it
' hands over to the base. Render writes the element's outer tag and then each section in a fixed
' order. Each section takes elements from the page and then, recursively, from its chain of
' PageTemplate pages, so a page's own elements come before those of its template.
Imports ZenleTro.WebElement

Namespace Elements

    <Serializable()> _
    Friend Class PageXbody
        Inherits WebElement.Elements.ElementBase

        Public Sub New(ByVal Page As WebElement.Page, ByVal ParentID As String, ByVal TemplateName As String)

            ' Registers the element with the base as type PageEdit under the name "XBody", tied to
            ' the given page, parent ID and template name.
            MyBase.New(WebElement.Elements.ElementBase.EnuElementType.PageEdit, "XBody", Page, ParentID, TemplateName)

        End Sub

        Protected Friend Overrides Sub OnOpen()

            ' All three templates use absolute position mode. Their names are the keys that Render
            ' and the three Render* walks look up later.
            Templates.SetTemplate("Content", WebElement.StylesManager.CssItems.CssEnum.PositionMode.absolute)
            Templates.SetTemplate("Footer", WebElement.StylesManager.CssItems.CssEnum.PositionMode.absolute)
            Templates.SetTemplate("Hidden", WebElement.StylesManager.CssItems.CssEnum.PositionMode.absolute)

            Dim LS As New Generic.List(Of WebElement.StylesManager.ConfigStylesZone)

            LS.Add(New WebElement.StylesManager.ConfigStylesZone("Body", My.Resources.Text.Other._0036, My.Resources.Text.Other._0037))
            LS.Add(New WebElement.StylesManager.ConfigStylesZone("XBodyContent", My.Resources.Text.Other._0038, My.Resources.Text.Other._0039))
            LS.Add(New WebElement.StylesManager.ConfigStylesZone("XBodyFooter", My.Resources.Text.Other._0040, My.Resources.Text.Other._0041))
            ' Each zone is built from a name and two text resources. These zone names are the keys
            ' used by FindStylesZone below and by GetStyleZoneClass in Render, so renaming one
            ' means renaming all of them.
            StylesSkin.SetConfig(LS)

            TypeResize = WebElement.Elements.ElementBase.EnuTypeResize.Width

            ' This must come after SetConfig, because FindStylesZone searches the zones registered
            ' there. Body loses the text, padding and margin groups in the editor, and the other
            ' two zones lose text decoration and padding.
            StylesSkin.FindStylesZone("Body").SetUIDisabled("GroupText", "Padding", "Margin")
            StylesSkin.FindStylesZone("XBodyContent").SetUIDisabled("GroupTextDeco", "Padding")
            StylesSkin.FindStylesZone("XBodyFooter").SetUIDisabled("GroupTextDeco", "Padding")

            Locked = False

            ' The base OnOpen runs only after the templates, zones and flags above are in place.
            MyBase.OnOpen()

        End Sub

        Friend Sub RenderContent(ByVal StartPage As WebElement.Page, ByVal writer As WebElement.Common.HtmlWriter)
            If StartPage IsNot Nothing Then
                ' StartPage.XBody is read rather than this element, so each page in the chain
                ' supplies its own Content lines.
                For Each TmpLine As WebElement.Common.TemplateLine In StartPage.XBody.Templates("Content").TemplateLines
                    For Each Element As WebElement.Elements.ElementBase In TmpLine.Elements
                        Try
                            Element.Render(writer)
                        Catch ex As Exception
                            OEBug.Capture(ex, True, True, "")
                        End Try
                    Next
                Next
                ' Recursion ends when a page's PageTemplate is Nothing. Example: page P whose
                ' template T has no PageTemplate writes P's content elements, then T's, then
                ' stops.
                RenderContent(StartPage.PageTemplate, writer)
            End If
        End Sub

        ''' <summary>
        ''' Same walk as RenderContent, over the "Footer" template, with the same per-element
        ''' capture of exceptions.
        ''' </summary>
        Friend Sub RenderFooter(ByVal StartPage As WebElement.Page, ByVal writer As WebElement.Common.HtmlWriter)
            If StartPage IsNot Nothing Then
                For Each TmpLine As WebElement.Common.TemplateLine In StartPage.XBody.Templates("Footer").TemplateLines
                    For Each Element As WebElement.Elements.ElementBase In TmpLine.Elements
                        Try
                            Element.Render(writer)
                        Catch ex As Exception
                            OEBug.Capture(ex, True, True, "")
                        End Try
                    Next
                Next
                RenderFooter(StartPage.PageTemplate, writer)
            End If
        End Sub

        ''' <summary>
        ''' Same walk over "Hidden", but with no Try/Catch. An exception from any element leaves
        ''' RenderHidden and Render at once, and the closing outer tag is not written.
        ''' </summary>
        Friend Sub RenderHidden(ByVal StartPage As WebElement.Page, ByVal writer As WebElement.Common.HtmlWriter)
            If StartPage IsNot Nothing Then
                For Each TmpLine As WebElement.Common.TemplateLine In StartPage.XBody.Templates("Hidden").TemplateLines
                    For Each Element As WebElement.Elements.ElementBase In TmpLine.Elements
                        Element.Render(writer)
                    Next
                Next
                RenderHidden(StartPage.PageTemplate, writer)
            End If
        End Sub

        ''' <summary>
        ''' Output order: outer begin tag, then a XBodyContent zone div wrapping a Content template
        ''' div, then a XBodyFooter zone div wrapping a Footer template div, then the hidden
        ''' elements directly inside the outer tag, then the outer end tag. Begin and end calls must
        ''' stay paired in this order for the divs to nest.
        ''' </summary>
        Protected Friend Overrides Sub Render(ByVal writer As WebElement.Common.HtmlWriter)

            RenderBeginTag(writer)

            'Block XBodyContent
            writer.WriteBeginTag("div")
            ' The outer div of each block takes the style zone class, and the inner div takes the
            ' template class.
            writer.WriteAttribute("class", GetStyleZoneClass("XBodyContent"))
            writer.Write(">"c)
            writer.WriteLine()

            'Block Content
            writer.WriteBeginTag("div")
            writer.WriteAttribute("class", GetTemplateClass("Content"))
            writer.Write(">"c)
            writer.WriteLine()

            ' The walk starts from this element's own Page.
            RenderContent(Page, writer)

            'Content
            writer.WriteEndTag("div")

            'XBodyContent
            writer.WriteEndTag("div")


            'Block XBodyFooter
            writer.WriteBeginTag("div")
            writer.WriteAttribute("class", GetStyleZoneClass("XBodyFooter"))
            writer.Write(">"c)
            writer.WriteLine()

            'Block Footer
            writer.WriteBeginTag("div")
            writer.WriteAttribute("class", GetTemplateClass("Footer"))
            writer.Write(">"c)
            writer.WriteLine()

            RenderFooter(Page, writer)

            'Footer
            writer.WriteEndTag("div")

            'XBodyFooter
            writer.WriteEndTag("div")
            writer.WriteLine()

            'Block Hidden
            RenderHidden(Page, writer)

            writer.WriteLine()

            ' Hidden elements are written here, outside both zone divs, before the outer tag
            ' closes.
            RenderEndTag(writer)


        End Sub


    End Class

End Namespace
