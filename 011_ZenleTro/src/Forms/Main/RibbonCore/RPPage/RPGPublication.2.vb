' Binds the publication buttons: preview opens through PMNavigator.OpenPrevisu with Nothing, and
' FTP calls Upload with False and Nothing. StartSelect has nothing to refresh for this group.
Namespace Forms.Main.RibbonCore.RPPage

    Public NotInheritable Class RPGPublication
        Friend Shared Sub BindEvents()
            AddHandler FrmMain.BBIPagePublicationPrevisu.ItemClick, AddressOf BBIPagePublicationPrevisu_ItemClick
            AddHandler FrmMain.BBIPagePublicationFtp.ItemClick, AddressOf BBIPagePublicationFtp_ItemClick
        End Sub
        Friend Shared Sub Init()
        End Sub

        Friend Shared Sub StartSelect()
        End Sub

        Private Shared Sub BBIPagePublicationPrevisu_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Forms.Main.RibbonCore.App.PMNavigator.OpenPrevisu(Nothing)
        End Sub

        Private Shared Sub BBIPagePublicationFtp_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.UIAction.Upload.Upload(False, Nothing)
        End Sub

    End Class

End Namespace
