' Wires the ribbon's advanced group. One button shows the styles dock panel on its CSS tab, one
' opens the cadre editor, and one resets the selected style zone, each through StylesUtils or the
' main form. Init and StartSelect do nothing because the group keeps no state that depends on the
' selection.
Imports zenleTro.WebElement.Elements.ElementBase
Imports zenleTro.WebElement.StylesManager

Namespace Forms.Main.RibbonCore.RPStyles
    Friend NotInheritable Class RPGAdvanced

        Friend Shared Sub BindEvents()
            AddHandler CurrentFrmMain.BBIElementAdvencedOpen.ItemClick, AddressOf BBIElementAdvencedOpen_ItemClick
            AddHandler CurrentFrmMain.BSIElementAdvencedCadreEdit.ItemClick, AddressOf BSIElementAdvencedCadreEdit_ItemClick
            AddHandler CurrentFrmMain.BBIElementAdvencedClear.ItemClick, AddressOf BBIElementAdvencedClear_ItemClick
        End Sub

        Friend Shared Sub Init()

        End Sub

        Friend Shared Sub StartSelect()

        End Sub

        Private Shared Sub BBIElementAdvencedClear_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            StylesUtils.ResetSelectedStylesZone()
        End Sub

        Private Shared Sub BBIElementAdvencedOpen_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The panel is shown first, then the CSS tab is selected in it.
            CurrentFrmMain.DockPanelStyles.Show()
            CurrentFrmMain.CtlStyles.TabStyles.SelectedTabPage = CurrentFrmMain.CtlStyles.TabCSS
        End Sub

        Private Shared Sub BSIElementAdvencedCadreEdit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            StylesUtils.OpenCadreEdit()
        End Sub

    End Class

End Namespace
