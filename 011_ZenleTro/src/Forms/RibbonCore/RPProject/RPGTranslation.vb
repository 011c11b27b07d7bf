' Holds two handlers that hand off to WebSite.UIAction.Translation, one creating a new translation
' and one listing existing ones. BindEvents, Init and StartSelect have empty bodies, so neither
' handler is attached to a ribbon item here.
Imports zenleTro.WebSite.Config
Imports zenleTro.Forms.UserControls
Imports ZenleTro.My.Resources
Imports zenleTro.Tools
Imports zenleTro.WebSite
Imports zenleTro.WebElement.Common
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors

Namespace Forms.RibbonCore.RPProject
Public NotInheritable Class RPGTranslation

#Region "InitStartProgramEvent"
    Friend Shared Sub BindEvents()

    End Sub

    Friend Shared Sub Init()


    End Sub

    Friend Shared Sub StartSelect()

    End Sub
#End Region

#Region "Programme"
    Private Shared Sub BBIProjectTranslation_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        WebSite.UIAction.Translation.NewTranslation()

    End Sub
    Private Shared Sub BBIProjectTranslationList_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        WebSite.UIAction.Translation.ListTranslation()

    End Sub
#End Region


End Class
End Namespace
