' Connects the application-level ribbon buttons of the main form to their actions and keeps their
' visibility in step with what is open. BindEvents attaches the click handlers and Init prepares
' tooltips and sub-menus, and each then passes on to BSIAppConfig, BSIHelp, PMNavigator and
' PMUserSpace in the same order. StartSelect is the refresh pass: it reads the current page editor
' and the global configuration, shows or hides the undo, redo, save, refresh and user-account
' buttons, then lets each sub-menu class update itself.
Imports DevExpress.XtraBars
Imports zenleTro.Tools
Imports zenleTro.WebApp
Imports zenleTro.WebSite
Imports Settings = ZenleTro.My.Resources.Text

Namespace Forms.RibbonCore.App
    Public NotInheritable Class All
#Region "Init"
        ''' <summary>
        ''' Must run once per main form, because AddHandler does not check for an existing
        ''' subscription and a repeat call would run each action twice per click.
        ''' </summary>
        Friend Shared Sub BindEvents()

            AddHandler CurrentFrmMain.BBIAppUndo.ItemClick, AddressOf BBIAppUndo_ItemClick
            AddHandler CurrentFrmMain.BBIAppRedo.ItemClick, AddressOf BBIAppRedo_ItemClick
            AddHandler CurrentFrmMain.BBIAppPrevisu.ItemClick, AddressOf BBIAppPrevisu_ItemClick
            AddHandler CurrentFrmMain.BBIAppPageRefresh.ItemClick, AddressOf BBIAppPageRefresh_ItemClick
            AddHandler CurrentFrmMain.BBIAppSave.ItemClick, AddressOf BBIAppSave_ItemClick
            AddHandler CurrentFrmMain.BBIAppSaveAll.ItemClick, AddressOf BBIAppSaveAll_ItemClick
            AddHandler CurrentFrmMain.BBIAppUserAccount.ItemClick, AddressOf BBIAppUserAccount_ItemClick

            BSIAppConfig.BindEvents()
            BSIHelp.BindEvents()
            PMNavigator.BindEvents()
            PMUserSpace.BindEvents()
        End Sub

        Friend Shared Sub Init()
            ToolTip.Init()
            BSIAppConfig.Init()
            BSIHelp.Init()
            PMNavigator.Init()
            PMUserSpace.Init()
        End Sub

        ''' <summary>
        ''' Undo and redo appear only for editor type 0, while save and refresh stay visible for any
        ''' editor type. With no page editor open, all four are hidden, which is what lets the
        ''' refresh, undo and redo handlers below use CurrentFrmPageEdit without a null check.
        ''' </summary>
        Friend Shared Sub StartSelect()

            If CurrentFrmPageEdit IsNot Nothing Then
                If CurrentFrmPageEdit.EditorType = 0 Then
                    CurrentFrmMain.BBIAppUndo.Visibility = BarItemVisibility.Always
                    CurrentFrmMain.BBIAppRedo.Visibility = BarItemVisibility.Always
                Else
                    CurrentFrmMain.BBIAppUndo.Visibility = BarItemVisibility.Never
                    CurrentFrmMain.BBIAppRedo.Visibility = BarItemVisibility.Never
                End If

                CurrentFrmMain.BBIAppPageRefresh.Visibility = BarItemVisibility.Always
                CurrentFrmMain.BBIAppSave.Visibility = BarItemVisibility.Always
            Else
                CurrentFrmMain.BBIAppUndo.Visibility = BarItemVisibility.Never
                CurrentFrmMain.BBIAppRedo.Visibility = BarItemVisibility.Never
                CurrentFrmMain.BBIAppSave.Visibility = BarItemVisibility.Never
                CurrentFrmMain.BBIAppPageRefresh.Visibility = BarItemVisibility.Never
            End If

            ' The user-account button depends only on whether a global configuration has been
            ' loaded, whatever the page editor state.
            If Common.GlobalConfiguration Is Nothing Then
                CurrentFrmMain.BBIAppUserAccount.Visibility = BarItemVisibility.Never
            Else
                CurrentFrmMain.BBIAppUserAccount.Visibility = BarItemVisibility.Always
            End If

            BSIAppConfig.StartSelect()
            BSIHelp.StartSelect()
            PMNavigator.StartSelect()
            PMUserSpace.StartSelect()
        End Sub
#End Region
#Region "App Actions"
        ''' <summary>
        ''' Opens the web app form on its user home page.
        ''' </summary>
        Private Shared Sub BBIAppUserAccount_ItemClick(sender As Object, e As ItemClickEventArgs)
            Call FrmWebApp.Open(CtlWebApp.AppPage.UserHome)
        End Sub

        Private Shared Sub BBIAppSaveAll_ItemClick(sender As Object, e As ItemClickEventArgs)
            Call WebSite.UIAction.PageEdit.SaveAll()
        End Sub

        Private Shared Sub BBIAppSave_ItemClick(sender As Object, e As ItemClickEventArgs)
            Call WebSite.UIAction.PageEdit.SaveActive()
        End Sub

        ''' <summary>
        ''' Rebuilds the page template first, so the editor reload that follows works from the
        ''' reinitialized template.
        ''' </summary>
        Private Shared Sub BBIAppPageRefresh_ItemClick(sender As Object, e As ItemClickEventArgs)
            CurrentFrmPageEdit.PageConnection.Page.InitializePageTemplate()
            CurrentFrmPageEdit.ReloadCurrentEditor()
        End Sub

        ''' <summary>
        ''' Hands off to the navigator menu's preview routine rather than opening a form here.
        ''' </summary>
        Private Shared Sub BBIAppPrevisu_ItemClick(sender As Object, e As ItemClickEventArgs)
            PMNavigator.OpenPrevisu()
        End Sub

        ''' <summary>
        ''' Undo and redo step through the snapshots held by the active page editor, and their
        ''' buttons are only visible for editor type 0.
        ''' </summary>
        Private Shared Sub BBIAppUndo_ItemClick(sender As Object, e As ItemClickEventArgs)
            Call CurrentFrmPageEdit.UndoPageSnapShoot()
        End Sub

        Private Shared Sub BBIAppRedo_ItemClick(sender As Object, e As ItemClickEventArgs)
            Call CurrentFrmPageEdit.RedoPageSnapShoot()
        End Sub
#End Region

    End Class

End Namespace
