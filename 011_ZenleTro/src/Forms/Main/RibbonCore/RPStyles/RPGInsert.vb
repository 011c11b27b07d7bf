' Inserts an image into the text being edited for a single selected element. The user fills a link
' dialog, the link is added to the localizable HTML of the edited property, and the page script
' inserts an image that references it with inline CSS and alt text.
Imports zenleTro.WebElement.Elements.ElementBase
Imports zenleTro.WebElement.Elements.ElementsType

Namespace Forms.Main.RibbonCore.RPStyles
    Friend NotInheritable Class RPGInsert

        Dim Shared _PMTextBBIInsertImage As DevExpress.XtraBars.BarButtonItem = CurrentFrmMain.PMTextBBIInsertImage

        Friend Shared Sub BindEvents()

            AddHandler _PMTextBBIInsertImage.ItemClick, AddressOf PMTextBBIInsertImage_ItemClick

        End Sub

        Friend Shared Sub Init()

        End Sub

        Friend Shared Sub StartSelectTextEdit()

        End Sub

        Private Shared Sub PMTextBBIInsertImage_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            ' Works only with exactly one selected element, because the reference built below
            ' names one element ID and one property.
            If CurrentFrmPageEdit.Selected.Elements.Count <> 1 Then Return

            Dim SelectedElem = CurrentFrmPageEdit.Selected.Elements(0)
            Dim TextWysAPI = SelectedElem.TextWysAPI
            Dim LocalHtml = SelectedElem.LocalizableHtmls(CurrentFrmPageEdit.Selected.PropertyName)
            ' No localizable HTML for the edited property means there is nothing to attach the
            ' link to.
            If LocalHtml Is Nothing Then Return

            Dim FrmHtmlLink As New zenleTro.WebElement.Editors.Form.FrmHtmlLink
            If FrmHtmlLink.ShowDialog = Windows.Forms.DialogResult.OK And FrmHtmlLink.Link IsNot Nothing Then

                LocalHtml.AddLink(FrmHtmlLink.Link)

                ' The reference combines the new link's ID, the element's ID and the edited
                ' property name.
                Dim oeLink = WebElement.DataType.LocalizableHtml.CreateOelink(FrmHtmlLink.Link.ID, SelectedElem.ID, CurrentFrmPageEdit.Selected.PropertyName)
                Dim VertAlign = WebElement.StylesManager.CssItems.CssEnumConverter.VerticalAlignToCss(FrmHtmlLink.VerticalAlign)
                Dim floatCss = WebElement.StylesManager.CssItems.CssEnumConverter.FloatToCss(FrmHtmlLink.Float)

                Dim alt As String = FrmHtmlLink.Alt
                Dim css As String
                Dim freeCss = FrmHtmlLink.FreeCSS
                ' Vertical alignment is always written; float and free CSS are appended only when
                ' not empty. For example, "middle", "left" and "margin:4px" give
                ' "vertical-align:middle;float:left;margin:4px".
                css = "vertical-align:" & VertAlign
                If Not String.IsNullOrEmpty(floatCss) Then css &= ";float:" & floatCss
                If Not String.IsNullOrEmpty(freeCss) Then css &= ";" & freeCss

                CurrentFrmPageEdit.ToJS.InsertImage(oeLink, css, alt)
            End If

        End Sub

    End Class

End Namespace
