' Wires the four user-space menu items of the main form so that each opens FrmWebApp on its own
' AppPage value: Welcome, ModelsStore, ElemsStore or ModelsShare. Init and StartSelect do nothing
' but complete the BindEvents, Init and StartSelect set the ribbon classes share.
Namespace Forms.Main.RibbonCore.App
	Public NotInheritable Class PMUserSpace
		'Menu UserSpace
#Region " Methods "

#Region " Private "

#Region " Bind Events "

		''' <summary>
		''' Each call adds the handlers again, so it must run once per main form, after
		''' BaseForm.CurrentFrmMain is set.
		''' </summary>
		Friend Shared Sub BindEvents()
			AddHandler BaseForm.CurrentFrmMain.PMUserSpaceHome.ItemClick, AddressOf PMUserSpaceHome_ItemClick
			AddHandler BaseForm.CurrentFrmMain.PMUserSpaceBiblioModel.ItemClick, AddressOf PMUserSpaceBiblioModel_ItemClick
			AddHandler BaseForm.CurrentFrmMain.PMUserSpaceBiblioElem.ItemClick, AddressOf PMUserSpaceBiblioElem_ItemClick
			AddHandler BaseForm.CurrentFrmMain.PMUserSpaceShareModel.ItemClick, AddressOf PMUserSpaceShareModel_ItemClick
		End Sub

#End Region 'Bind Events

		Friend Shared Sub Init()
			'nothing
		End Sub

#Region " Select "

		Friend Shared Sub StartSelect()
			'nothing
		End Sub

#End Region 'Select


#End Region 'Private

#Region " Private Event "

		''' <summary>
		''' Every handler ignores sender and e; the AppPage value alone decides what FrmWebApp.Open
		''' shows.
		''' </summary>
		Private Shared Sub PMUserSpaceHome_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
			zenleTro.WebApp.FrmWebApp.Open(zenleTro.WebApp.CtlWebApp.AppPage.Welcome)
		End Sub

		Private Shared Sub PMUserSpaceBiblioModel_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
			zenleTro.WebApp.FrmWebApp.Open(zenleTro.WebApp.CtlWebApp.AppPage.ModelsStore)
		End Sub

		Private Shared Sub PMUserSpaceBiblioElem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
			zenleTro.WebApp.FrmWebApp.Open(zenleTro.WebApp.CtlWebApp.AppPage.ElemsStore)
		End Sub

		Private Shared Sub PMUserSpaceShareModel_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
			zenleTro.WebApp.FrmWebApp.Open(zenleTro.WebApp.CtlWebApp.AppPage.ModelsShare)
		End Sub


#End Region 'Private Event

#End Region 'Methods

	End Class

End Namespace
