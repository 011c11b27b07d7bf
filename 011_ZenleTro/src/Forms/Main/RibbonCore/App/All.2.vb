' Wires and refreshes the application group of the main ribbon. BindEvents attaches the undo,
' redo, preview, page-refresh, save and save-all click handlers, then lets the skin submenu, help
' submenu and browser menu attach their own. Init creates tooltips first and then lets those same
' three classes build their items. StartSelect reads BaseForm.CurrentFrmPageEdit when it runs, so
' button visibility reflects the editor state as of its most recent call. The click handlers
' forward to UIAction.PageEdit, to the current page editor, or to PMNavigator for preview.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Items
Imports ZenleTro.Tools
Imports ZenleTro.WebSite

Namespace Forms.Main.RibbonCore.App
Public NotInheritable Class All

    Friend Shared Sub BindEvents()

        AddHandler FrmMain.BBIAppUndo.ItemClick, AddressOf BBIAppUndo_ItemClick
        AddHandler FrmMain.BBIAppRedo.ItemClick, AddressOf BBIAppRedo_ItemClick
        AddHandler FrmMain.BBIAppPrevisu.ItemClick, AddressOf BBIAppPrevisu_ItemClick
        AddHandler FrmMain.BBIAppPageRefresh.ItemClick, AddressOf BBIAppPageRefresh_ItemClick
        AddHandler FrmMain.BBIAppSave.ItemClick, AddressOf BBIAppSave_ItemClick
        AddHandler FrmMain.BBIAppSaveAll.ItemClick, AddressOf BBIAppSaveAll_ItemClick
        BSIAppConfig.BindEvents()
        BSIHelp.BindEvents()
        PMNavigator.BindEvents()
    End Sub

    Friend Shared Sub Init()
        ToolTip.Init()
        BSIAppConfig.Init()
        BSIHelp.Init()
        PMNavigator.Init()
    End Sub

    Friend Shared Sub StartSelect()

        ' The undo, redo and refresh handlers use CurrentFrmPageEdit without checking for Nothing,
        ' so hiding those buttons here keeps them from being clicked when no editor is open.
        ' Save-all and preview stay visible because preview falls back to a default file when no
        ' editor is open.
        If BaseForm.CurrentFrmPageEdit IsNot Nothing Then

            FrmMain.BBIAppUndo.Visibility = BarItemVisibility.Always
            FrmMain.BBIAppRedo.Visibility = BarItemVisibility.Always
            FrmMain.BBIAppSave.Visibility = BarItemVisibility.Always
            FrmMain.BBIAppPageRefresh.Visibility = BarItemVisibility.Always

        Else

            FrmMain.BBIAppUndo.Visibility = BarItemVisibility.Never
            FrmMain.BBIAppRedo.Visibility = BarItemVisibility.Never
            FrmMain.BBIAppSave.Visibility = BarItemVisibility.Never
            FrmMain.BBIAppPageRefresh.Visibility = BarItemVisibility.Never
        End If

        BSIAppConfig.StartSelect()
        BSIHelp.StartSelect()
        PMNavigator.StartSelect()

    End Sub

    Private Shared Sub BBIAppSaveAll_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        UIAction.PageEdit.SaveAll()
    End Sub

    Private Shared Sub BBIAppSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        UIAction.PageEdit.SaveActive()
    End Sub

    Private Shared Sub BBIAppPageRefresh_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' The template is reset before RefreshPage, so the redraw is built from the reinitialized
        ' template and not from the old one.
        BaseForm.CurrentFrmPageEdit.PageConnection.Page.InitializePageTemplate(Nothing)
        BaseForm.CurrentFrmPageEdit.RefreshPage()
    End Sub

    Private Shared Sub BBIAppPrevisu_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' No browser is passed, so OpenPrevisu hands the file to the default shell handler.
        PMNavigator.OpenPrevisu()
    End Sub

    Private Shared Sub BBIAppUndo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Undo and redo step through page snapshots that the current editor keeps.
        BaseForm.CurrentFrmPageEdit.UndoPageSnapShoot()
    End Sub

    Private Shared Sub BBIAppRedo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        BaseForm.CurrentFrmPageEdit.RedoPageSnapShoot()
    End Sub

End Class
End Namespace
