' Wires the Help menu items of the main form to handlers that open help content. Most handlers
' open a FrmPageView for an address looked up by key through zenleTro.Tools.Path.GetExternalUrl,
' shown as a non-modal MDI child of BaseForm.CurrentFrmMain. The bug item opens a modal
' FrmSendError instead. Every member reads the main form through BaseForm.CurrentFrmMain, so that
' form must be set before any of them runs.
Imports System.Collections.Generic

Namespace Forms.Main.RibbonCore.App

	Public Class BSIHelp

#Region " Methods "

#Region " Private "

#Region " Bind Events "

		''' <summary>
		''' Each call adds another handler to every item, so it must run once per main form; a
		''' second call would make one click open two windows.
		''' </summary>
		Friend Shared Sub BindEvents()
			AddHandler BaseForm.CurrentFrmMain.BSIHelpBBIBug.ItemClick, AddressOf BSIHelpBBIBug_ItemClick
			AddHandler BaseForm.CurrentFrmMain.BSIHelpBBIVideo.ItemClick, AddressOf BSIHelpBBIVideo_ItemClick
			AddHandler BaseForm.CurrentFrmMain.BSIHelpBBIForum.ItemClick, AddressOf BSIHelpBBIForum_ItemClick
			AddHandler BaseForm.CurrentFrmMain.BSIHelpBBISupport.ItemClick, AddressOf BSIHelpBBISupport_ItemClick
			AddHandler BaseForm.CurrentFrmMain.BSIHelpBBIWiki.ItemClick, AddressOf BSIHelpBBIWiki_ItemClick
			AddHandler BaseForm.CurrentFrmMain.BSIHelpBBIStartupPage.ItemClick, AddressOf BSIHelpBBIStartupPage_ItemClick
			AddHandler BaseForm.CurrentFrmMain.BSIHelpBBIJSBin.ItemClick, AddressOf BSIHelpBBIJSBin_ItemClick
			AddHandler BaseForm.CurrentFrmMain.BSIHelpBBIDebugWebApp.ItemClick, AddressOf BSIHelpBBIDebugWebApp_ItemClick
		End Sub

#End Region 'Bind Events

#Region " Select "

		Friend Shared Sub StartSelect()
			'nothing
		End Sub

#End Region 'Select

		Friend Shared Sub Init()
			' BarItemVisibility.Never keeps these two items hidden whatever the ribbon state, so
			' their handlers run only if other code shows the items again.
			BaseForm.CurrentFrmMain.BSIHelpBBIJSBin.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
			BaseForm.CurrentFrmMain.BSIHelpBBIDebugWebApp.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
		End Sub


#End Region 'Private

#Region " Private Event "

#Region " BSIHelp Item "

		Private Shared Sub BSIHelpBBIDebugWebApp_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
		End Sub

		Private Shared Sub BSIHelpBBIJSBin_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
			' The page view gets a single command button that carries the same fixed address as
			' the page it opens.
			Dim listCommand As New List(Of FrmPageView.XtraButton)
			listCommand.Add(New FrmPageView.XtraButton("jsbin", FrmPageView.XtraButton.EnuIcon.HelpEarth, "http://jsbin.com/kokivigeho/1/edit"))
			Dim f As New FrmPageView("http://jsbin.com/kokivigeho/1/edit", listCommand, False, True)
			f.MdiParent = BaseForm.CurrentFrmMain
			f.Show()
		End Sub

		Private Shared Sub BSIHelpBBIBug_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
			' The report form receives an OEException built here rather than a caught one, with
			' "User" in both LastTrace and CodeError.
			Dim _Error As New OEBug.OEException
			_Error.LastTrace = "User"
			_Error.CodeError = "User"
			Dim f As New FrmSendError(My.Resources.Text.Control._0207, _Error)
			f.ShowDialog()
			' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
			' once the user is done.
			f.Dispose()
		End Sub

		Private Shared Sub BSIHelpBBIWiki_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
			' Only the key passed to GetExternalUrl changes between this handler and the video,
			' forum, welcome and support handlers below, and none of them passes command buttons.
			Dim f As New FrmPageView(zenleTro.Tools.Path.GetExternalUrl("wiki"), Nothing, False, False)
			f.MdiParent = BaseForm.CurrentFrmMain
			f.Show()
		End Sub

		Private Shared Sub BSIHelpBBIVideo_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
			Dim f As New FrmPageView(zenleTro.Tools.Path.GetExternalUrl("tv"), Nothing, False, False)
			f.MdiParent = BaseForm.CurrentFrmMain
			f.Show()
		End Sub

		Private Shared Sub BSIHelpBBIForum_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
			Dim f As New FrmPageView(zenleTro.Tools.Path.GetExternalUrl("forum"), Nothing, False, False)
			f.MdiParent = BaseForm.CurrentFrmMain
			f.Show()
		End Sub

		Private Shared Sub BSIHelpBBIStartupPage_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
			Dim f As New FrmPageView(zenleTro.Tools.Path.GetExternalUrl("welcome"), Nothing, False, False)
			f.MdiParent = BaseForm.CurrentFrmMain
			f.Show()
		End Sub

		Private Shared Sub BSIHelpBBISupport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
			Dim f As New FrmPageView(zenleTro.Tools.Path.GetExternalUrl("support"), Nothing, False, False)
			f.MdiParent = BaseForm.CurrentFrmMain
			f.Show()
		End Sub

#End Region 'BSIHelp Item

#End Region 'Private Event

#End Region 'Methods

	End Class

End Namespace
