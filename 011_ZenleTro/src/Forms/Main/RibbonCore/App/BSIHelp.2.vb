' Handles the help submenu. BindEvents hooks four click handlers. One opens a modal error-report
' dialog, two open fixed web pages in page-view windows inside the main form, and one opens a
' support page through Various.ProcessStart. Init and StartSelect do nothing.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Items
Imports ZenleTro.Tools
Imports DevExpress.LookAndFeel

Namespace Forms.Main.RibbonCore.App
Public Class BSIHelp

    Friend Shared Sub BindEvents()
        AddHandler FrmMain.BSIHelpBBIBug.ItemClick, AddressOf BSIHelpBBIBug_ItemClick
        AddHandler FrmMain.BSIHelpBBIVideo.ItemClick, AddressOf BSIHelpBBIVideo_ItemClick
        AddHandler FrmMain.BSIHelpBBIForum.ItemClick, AddressOf BSIHelpBBIForum_ItemClick
        AddHandler FrmMain.BSIHelpBBISupport.ItemClick, AddressOf BSIHelpBBISupport_ItemClick
    End Sub

    Friend Shared Sub Init()

    End Sub

    Friend Shared Sub StartSelect()

    End Sub

    Private Shared Sub BSIHelpBBIBug_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim FrmSend As FrmSendError
        FrmSend = New FrmSendError(My.Resources.Text.Control._0207, "User", "User", "User")
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed right
        ' after the dialog returns.
        FrmSend.ShowDialog()
        FrmSend.Dispose()
    End Sub

    Private Shared Sub BSIHelpBBIVideo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim PageView As FrmPageView
        PageView = New FrmPageView("http://www.youtube.com/user/ZenleTroTV", False)
        ' Each click opens a new non-modal MDI child of FrmMain, which the MDI parent owns, so it
        ' is not disposed here.
        PageView.MdiParent = FrmMain
        PageView.Show()
    End Sub

    Private Shared Sub BSIHelpBBIForum_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim PageView As FrmPageView
        PageView = New FrmPageView("http://forum.ixvinix.com/fr/default.asp", False)
        PageView.MdiParent = FrmMain
        PageView.Show()
    End Sub

    Private Shared Sub BSIHelpBBISupport_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Various.ProcessStart("https://users.ixvinix.com/", "")
    End Sub

End Class
End Namespace
