' Connects the page-publication ribbon items. Preview goes to PMNavigator.OpenPrevisu and upload
' to WebSite.UIAction.Upload.OnlineUpload. Init and StartSelect are empty, so these items keep no
' page-dependent state and need no refresh when the edited page changes.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports zenleTro.WebElement
Imports zenleTro.Modules
Imports zenleTro.WebSite
Imports DevExpress.XtraEditors
Imports zenleTro.Forms.RibbonCore.App

Namespace Forms.RibbonCore.RPPage
    Public NotInheritable Class RPGPublication

#Region "Init"

        Friend Shared Sub BindEvents()

            AddHandler BaseForm.CurrentFrmMain.BBIPagePublicationPrevisu.ItemClick, AddressOf BBIPagePublicationPrevisu_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPagePublicationFtp.ItemClick, AddressOf BBIPagePublicationFtp_ItemClick

        End Sub

        Friend Shared Sub Init()


        End Sub

#End Region
        Friend Shared Sub StartSelect()

        End Sub

        Private Shared Sub BBIPagePublicationPrevisu_ItemClick(sender As Object, e As ItemClickEventArgs)

            PMNavigator.OpenPrevisu(Nothing)

        End Sub

        Private Shared Sub BBIPagePublicationFtp_ItemClick(sender As Object, e As ItemClickEventArgs)
            WebSite.UIAction.Upload.OnlineUpload(False, Nothing)
        End Sub


    End Class
End Namespace
