' Handles the help sub-menu of the main ribbon. Most actions open a FrmPageView as an MDI child of
' the main form, on an external address looked up by key through Path.GetExternalUrl. The bug item
' opens a modal error-report dialog instead. Init hides the JSBin and web-app debug items, and
' BindEvents attaches handlers for the bug, video, forum, wiki, JSBin and debug items.
Imports DevExpress.XtraBars
Imports zenleTro.Forms.FrmPageView
Imports zenleTro.Tools
Imports Form = System.Windows.Forms.Form

Namespace Forms.RibbonCore.App
    Public Class BSIHelp
#Region "Init"
        Friend Shared Sub BindEvents()
            AddHandler CurrentFrmMain.BSIHelpBBIBug.ItemClick, AddressOf BSIHelpBBIBug_ItemClick
            AddHandler CurrentFrmMain.BSIHelpBBIVideo.ItemClick, AddressOf BSIHelpBBIVideo_ItemClick
            AddHandler CurrentFrmMain.BSIHelpBBIForum.ItemClick, AddressOf BSIHelpBBIForum_ItemClick
            AddHandler CurrentFrmMain.BSIHelpBBIWiki.ItemClick, AddressOf BSIHelpBBIWiki_ItemClick
            AddHandler CurrentFrmMain.BSIHelpBBIJSBin.ItemClick, AddressOf BSIHelpBBIJSBin_ItemClick
            AddHandler CurrentFrmMain.BSIHelpBBIDebugWebApp.ItemClick, AddressOf BSIHelpBBIDebugWebApp_ItemClick
        End Sub

        Friend Shared Sub Init()
            CurrentFrmMain.BSIHelpBBIJSBin.Visibility = BarItemVisibility.Never
            CurrentFrmMain.BSIHelpBBIDebugWebApp.Visibility = BarItemVisibility.Never
        End Sub


        Friend Shared Sub StartSelect()
        End Sub
#End Region
#Region "Actions"
        Private Shared Sub BSIHelpBBIDebugWebApp_ItemClick(sender As Object, e As ItemClickEventArgs)
        End Sub

        Private Shared Sub BSIHelpBBIJSBin_ItemClick(sender As Object, e As ItemClickEventArgs)
            ' Builds one toolbar button pointing at the same address the page opens, then passes
            ' that list with False and True flags to FrmPageView. The wiki, video and forum pages
            ' pass Nothing and two False flags instead.
            Dim NewFrmWebCtlCommonPage As FrmPageView
            Dim LWebCtlCommonPageButtons As New Generic.List(Of XtraButton)

            LWebCtlCommonPageButtons.Add(New XtraButton("jsbin", XtraButton.EnuIcon.HelpEarth, "http://jsbin.com/kokivigeho/1/edit"))

            NewFrmWebCtlCommonPage = New FrmPageView("http://jsbin.com/kokivigeho/1/edit",
                                                                      LWebCtlCommonPageButtons, False, True)

            ' Setting MdiParent before Show opens the page as a child window inside the main form
            ' rather than as a separate top-level window.
            NewFrmWebCtlCommonPage.MdiParent = CurrentFrmMain
            NewFrmWebCtlCommonPage.Show()
        End Sub


        Private Shared Sub BSIHelpBBIBug_ItemClick(sender As Object, e As ItemClickEventArgs)
            ' A hand-built exception with "User" in both its trace and code fields, so the report
            ' dialog receives an exception object even when no error occurred.
            Dim OEException As New OEBug.OEException
            OEException.LastTrace = "User"
            OEException.CodeError = "User"
            Dim FormDialog As New FrmSendError(My.Resources.Text.Control._0207, OEException)
            ' ShowDialog blocks until the dialog closes. Dispose then releases it, because a form
            ' shown modally is not disposed automatically when it closes.
            FormDialog.ShowDialog()
            FormDialog.Dispose()
        End Sub

        Private Shared Sub BSIHelpBBIWiki_ItemClick(sender As Object, e As ItemClickEventArgs)
            ' Same pattern as the video, forum, startup and support items, which differ only in
            ' the key passed to Path.GetExternalUrl.
            Dim NewFrmWebCtlCommonPage = New FrmPageView(Path.GetExternalUrl("wiki"), Nothing, False, False)
            NewFrmWebCtlCommonPage.MdiParent = CurrentFrmMain
            NewFrmWebCtlCommonPage.Show()
        End Sub

        Private Shared Sub BSIHelpBBIVideo_ItemClick(sender As Object, e As ItemClickEventArgs)
            Dim NewFrmWebCtlCommonPage = New FrmPageView(Path.GetExternalUrl("tv"), Nothing, False, False)
            NewFrmWebCtlCommonPage.MdiParent = CurrentFrmMain
            NewFrmWebCtlCommonPage.Show()
        End Sub

        Private Shared Sub BSIHelpBBIForum_ItemClick(sender As Object, e As ItemClickEventArgs)
            Dim NewFrmWebCtlCommonPage = New FrmPageView(Path.GetExternalUrl("forum"), Nothing, False, False)
            NewFrmWebCtlCommonPage.MdiParent = CurrentFrmMain
            NewFrmWebCtlCommonPage.Show()
        End Sub

        ''' <summary>
        ''' Opens the page found under the welcome key, and the next handler uses the support key,
        ''' both in the same way as the wiki item.
        ''' </summary>
        Private Shared Sub BSIHelpBBIStartupPage_ItemClick(sender As Object, e As ItemClickEventArgs)
            Dim NewFrmWebCtlCommonPage = New FrmPageView(Path.GetExternalUrl("welcome"), Nothing, False, False)
            NewFrmWebCtlCommonPage.MdiParent = CurrentFrmMain
            NewFrmWebCtlCommonPage.Show()
        End Sub

        Private Shared Sub BSIHelpBBISupport_ItemClick(sender As Object, e As ItemClickEventArgs)
            Dim NewFrmWebCtlCommonPage = New FrmPageView(Path.GetExternalUrl("support"), Nothing, False, False)
            NewFrmWebCtlCommonPage.MdiParent = CurrentFrmMain
            NewFrmWebCtlCommonPage.Show()
        End Sub
#End Region
    End Class
End Namespace
