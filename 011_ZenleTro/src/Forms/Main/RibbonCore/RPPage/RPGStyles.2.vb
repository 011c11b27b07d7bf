' Binds the page styles buttons. Each first selects a fixed element of the editor's XBody zone:
' links editing and body styling use Body, and workspace uses BaseDiv.
Namespace Forms.Main.RibbonCore.RPPage

    Public NotInheritable Class RPGStyles
        Friend Shared Sub BindEvents()
            AddHandler FrmMain.BBIPageStylesPageLinks.ItemClick, AddressOf BBIPageStylesPageLinks_ItemClick
            AddHandler FrmMain.BBIPageStylesBody.ItemClick, AddressOf BBIPageStylesBody_ItemClick
            AddHandler FrmMain.BBIPageStylesWorkSpace.ItemClick, AddressOf BBIPageStylesWorkSpace_ItemClick
        End Sub
        Friend Shared Sub Init()
        End Sub

        Friend Shared Sub StartSelect()
        End Sub


        Private Shared Sub BBIPageStylesPageLinks_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.SelectElements("XBody", "Body")

            ' Built after SelectElements because it takes the editor's new selection;
            ' LiveUpdateStylesSelected then refreshes the styles of that selection.
            Dim Frm As New WebElement.Editors.Form.FrmPageFontLinks(BaseForm.CurrentFrmPageEdit.Selected.Elements, BaseForm.CurrentFrmPageEdit.Selected.ZoneName)
            Frm.ShowDialog()
            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected()
        End Sub

        Private Shared Sub BBIPageStylesBody_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.SelectElements("XBody", "Body")
            ' Switches the ribbon to the styles page so the selected body can be styled there.
            FrmMain.Ribbon.SelectedPage = FrmMain.RPStyles
        End Sub

        Private Shared Sub BBIPageStylesWorkSpace_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.SelectElements("XBody", "BaseDiv")
        End Sub

    End Class

End Namespace
