' Wires three ribbon buttons on the main form to back, forward and refresh on the browser control
' of the current page view. Init and StartSelect have empty bodies.
Namespace Forms.Main.RibbonCore.RPProject
Public NotInheritable Class RPGNav
    ''' <summary>
    ''' Run this only after BaseForm.CurrentFrmMain is set. Each call attaches the handlers again,
    ''' so a second call would make one click navigate twice.
    ''' </summary>
    Friend Shared Sub BindEvents()
        AddHandler BaseForm.CurrentFrmMain.BBIProjetNavBack.ItemClick, AddressOf BBIProjetNavBack_ItemClick
        AddHandler BaseForm.CurrentFrmMain.BBIProjetNavNext.ItemClick, AddressOf BBIProjetNavNext_ItemClick
        AddHandler BaseForm.CurrentFrmMain.BBIProjetNavRefresh.ItemClick, AddressOf BBIProjetNavRefresh_ItemClick
    End Sub

    Friend Shared Sub Init()
    End Sub

    Friend Shared Sub StartSelect()

    End Sub

    Private Shared Sub BBIProjetNavBack_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' When no page view is open, the click is ignored. The same guard appears in all three
        ' handlers.
        If BaseForm._CurrentFrmPageView Is Nothing Then Exit Sub
        BaseForm._CurrentFrmPageView.CtlBrowser.Back()
    End Sub

    Private Shared Sub BBIProjetNavNext_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        If BaseForm._CurrentFrmPageView Is Nothing Then Exit Sub
        BaseForm._CurrentFrmPageView.CtlBrowser.Forward()
    End Sub

    Private Shared Sub BBIProjetNavRefresh_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        If BaseForm._CurrentFrmPageView Is Nothing Then Exit Sub
        BaseForm._CurrentFrmPageView.CtlBrowser.Refresh()
    End Sub


End Class


End Namespace
