' Connects the document group to the active page editor. Save and duplicate-to-template delegate
' to PageEdit actions, and refresh reloads the page template and redraws. The zoom button and
' seven preset items share one zoom handler. StartSelect shows the duplicate button only for pages
' that aren't templates.
Namespace Forms.Main.RibbonCore.RPPage

    Public NotInheritable Class RPGDocument
        Friend Shared Sub BindEvents()
            AddHandler FrmMain.BBIPageDocumentSave.ItemClick, AddressOf BBIPageDocumentSave_ItemClick
            AddHandler FrmMain.BBIDuplicateToTemplate.ItemClick, AddressOf BBIDuplicateToTemplate_ItemClick
            AddHandler FrmMain.BBIPageDocumentRefresh.ItemClick, AddressOf BBIPageDocumentRefresh_ItemClick
            AddHandler FrmMain.BBIPageDocumentZoom.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick

            ' Every preset shares the same handler, so each item's Tag must carry the zoom value
            ' handed to SetZoom.
            AddHandler FrmMain.PMZoomBBI50.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler FrmMain.PMZoomBBI75.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler FrmMain.PMZoomBBI100.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler FrmMain.PMZoomBBI125.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler FrmMain.PMZoomBBI150.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler FrmMain.PMZoomBBI175.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler FrmMain.PMZoomBBI200.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
        End Sub
        Friend Shared Sub Init()
        End Sub

        Friend Shared Sub StartSelect()
            ' Visibility follows the active page's IsTemplate flag and is kept on the shared
            ' ribbon, so it is only right after StartSelect runs for that page.
            If BaseForm.CurrentFrmPageEdit.PageConnection.Page.IsTemplate Then
                FrmMain.BBIDuplicateToTemplate.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Else
                FrmMain.BBIDuplicateToTemplate.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End If
        End Sub

        Private Shared Sub BBIPageDocumentSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.UIAction.PageEdit.SaveActive()
        End Sub

        Private Shared Sub BBIDuplicateToTemplate_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.UIAction.PageEdit.DuplicateCurrentPageToTemplate()
        End Sub

        Private Shared Sub BBIPageDocumentRefresh_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The template is reinitialised before RefreshPage so the redraw uses it.
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.InitializePageTemplate(Nothing)
            BaseForm.CurrentFrmPageEdit.RefreshPage()
        End Sub

        Private Shared Sub BBIPageDocumentClose_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.UIAction.PageEdit.Close("")
        End Sub

        Private Shared Sub BBIPageDocumentZoom_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Tag is passed as Object; SetZoom receives whatever value the clicked item holds.
            BaseForm.CurrentFrmPageEdit.SetZoom(e.Item.Tag)
        End Sub

    End Class

End Namespace
