' Wires the publication group's preview and upload buttons to the site-wide preview and online
' upload actions. Init and StartSelect are empty, so the group keeps no per-page state.
Imports zenleTro.Tools
Imports zenleTro.WebSite

Namespace Forms.Main.RibbonCore.RPPage
    Public NotInheritable Class RPGPublication

        Friend Shared Sub BindEvents()
            AddHandler BaseForm.CurrentFrmMain.BBIPagePublicationPrevisu.ItemClick, AddressOf BBIPagePublicationPrevisu_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPagePublicationFtp.ItemClick, AddressOf BBIPagePublicationFtp_ItemClick

        End Sub
        Friend Shared Sub Init()

        End Sub
        Friend Shared Sub StartSelect()

        End Sub


        Private Shared Sub BBIPagePublicationPrevisu_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            App.PMNavigator.OpenPrevisu(Nothing)
        End Sub

        Private Shared Sub BBIPagePublicationFtp_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Every click makes the same upload call with fixed arguments, whatever page is open.
            UIAction.Upload.OnlineUpload(False, Nothing)
        End Sub
    End Class
End Namespace
