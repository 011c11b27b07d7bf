' Manages the ribbon's application-level buttons: undo, redo, preview, refresh, save, save all and
' user account. It works in three phases that all go through the shared main form and current page
' editor. BindEvents attaches the click handlers and needs BaseForm.CurrentFrmMain to be set
' first. Init prepares the tooltips and sub-menus, and StartSelect sets visibility for the current
' editor. Each phase then calls the same phase on BSIAppConfig, BSIHelp, PMNavigator and
' PMUserSpace, in that order.
Namespace Forms.Main.RibbonCore.App
Public NotInheritable Class All

#Region "BindEvents"
    Friend Shared Sub BindEvents()

        AddHandler BaseForm.CurrentFrmMain.BBIAppUndo.ItemClick, AddressOf BBIAppUndo_ItemClick
        AddHandler BaseForm.CurrentFrmMain.BBIAppRedo.ItemClick, AddressOf BBIAppRedo_ItemClick

        AddHandler BaseForm.CurrentFrmMain.BBIAppPrevisu.ItemClick, AddressOf BBIAppPrevisu_ItemClick
        AddHandler BaseForm.CurrentFrmMain.BBIAppPageRefresh.ItemClick, AddressOf BBIAppPageRefresh_ItemClick
        AddHandler BaseForm.CurrentFrmMain.BBIAppSave.ItemClick, AddressOf BBIAppSave_ItemClick
        AddHandler BaseForm.CurrentFrmMain.BBIAppSaveAll.ItemClick, AddressOf BBIAppSaveAll_ItemClick
        AddHandler BaseForm.CurrentFrmMain.BBIAppUserAccount.ItemClick, AddressOf BBIAppUserAccount_ItemClick

        BSIAppConfig.BindEvents()
        BSIHelp.BindEvents()
        PMNavigator.BindEvents()
        PMUserSpace.BindEvents()
    End Sub
#End Region

#Region "Init"
    Friend Shared Sub Init()
        ToolTip.Init()

        BSIAppConfig.Init()
        BSIHelp.Init()
        PMNavigator.Init()
        PMUserSpace.Init()
    End Sub
#End Region

#Region "Start Select"
    Friend Shared Sub StartSelect()
        ' The buttons that act on the current page editor are hidden when no editor is open, since
        ' their handlers read BaseForm.CurrentFrmPageEdit directly.
        If Not BaseForm.CurrentFrmPageEdit Is Nothing Then
            ' Undo and redo are offered only in the WYSIWYG editor. Save and refresh are offered
            ' in every editor type.
            If BaseForm.CurrentFrmPageEdit.EditorType = FrmPageEdit.EnuEditorType.WYSIWYG Then
                BaseForm.CurrentFrmMain.BBIAppUndo.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BaseForm.CurrentFrmMain.BBIAppRedo.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                BaseForm.CurrentFrmMain.BBIAppUndo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BaseForm.CurrentFrmMain.BBIAppRedo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If

            BaseForm.CurrentFrmMain.BBIAppPageRefresh.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BaseForm.CurrentFrmMain.BBIAppSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

        Else
            BaseForm.CurrentFrmMain.BBIAppUndo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BaseForm.CurrentFrmMain.BBIAppRedo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

            BaseForm.CurrentFrmMain.BBIAppSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BaseForm.CurrentFrmMain.BBIAppPageRefresh.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If

        ' login
        If Tools.GlobalConfiguration Is Nothing Then
            BaseForm.CurrentFrmMain.BBIAppUserAccount.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            BaseForm.CurrentFrmMain.BBIAppUserAccount.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End If

        BSIAppConfig.StartSelect()
        BSIHelp.StartSelect()
        PMNavigator.StartSelect()
        PMUserSpace.StartSelect()
    End Sub
#End Region

#Region "Events"
    Private Shared Sub BBIAppUserAccount_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        WebApp.FrmWebApp.Open(zenleTro.WebApp.CtlWebApp.AppPage.UserHome)
    End Sub

    Private Shared Sub BBIAppSaveAll_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        WebSite.UIAction.PageEdit.SaveAll()
    End Sub

    Private Shared Sub BBIAppSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        WebSite.UIAction.PageEdit.SaveActive()
    End Sub

    Private Shared Sub BBIAppPageRefresh_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' The page template is rebuilt before the editor reloads, so the reload shows the rebuilt
        ' template.
        BaseForm.CurrentFrmPageEdit.PageConnection.Page.InitializePageTemplate(Nothing)
        BaseForm.CurrentFrmPageEdit.ReloadCurrentEditor()
    End Sub

    Private Shared Sub BBIAppPrevisu_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Preview goes through PMNavigator with no argument.
        PMNavigator.OpenPrevisu(Nothing)
    End Sub

    Private Shared Sub BBIAppUndo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Undo and redo step through the snapshots kept by the current page editor.
        BaseForm.CurrentFrmPageEdit.UndoPageSnapShoot()
    End Sub

    Private Shared Sub BBIAppRedo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        BaseForm.CurrentFrmPageEdit.RedoPageSnapShoot()
    End Sub
#End Region

End Class
End Namespace
