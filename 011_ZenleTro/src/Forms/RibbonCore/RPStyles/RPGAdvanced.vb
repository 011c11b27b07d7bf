' Handles the Advanced group's three buttons. One shows the styles dock panel opened on its CSS
' tab, one opens cadre editing through StylesUtils, and one resets the selected zone's styles
' through StylesUtils. Init and StartSelect have empty bodies, so there is no per-selection state
' to refresh.
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.ObjectInspector
Imports zenleTro.Common
Imports zenleTro.Tools
Imports zenleTro.WebElement
Imports zenleTro.WebElement.StylesManager

Namespace Forms.RibbonCore.RPStyles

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

#Region "Clear"
        Private Shared Sub BBIElementAdvencedClear_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            StylesUtils.ResetSelectedStylesZone()
        End Sub
#End Region

        Private Shared Sub BBIElementAdvencedOpen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The dock panel is shown first and then switched to TabCSS, so the user lands on the
            ' raw CSS view whichever tab was last open.
            CurrentFrmMain.DockPanelStyles.Show()
            CurrentFrmMain.CtlStyles.TabStyles.SelectedTabPage = CurrentFrmMain.CtlStyles.TabCSS

        End Sub
        Private Shared Sub BSIElementAdvencedCadreEdit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            StylesUtils.OpenCadreEdit()
        End Sub
    End Class

End Namespace
