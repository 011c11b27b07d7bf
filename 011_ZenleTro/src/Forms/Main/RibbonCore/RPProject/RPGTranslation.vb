' Hooks the two translation ribbon buttons of the main form to the website translation actions:
' one opens a new translation and the other lists translations.
Namespace Forms.Main.RibbonCore.RPProject
    Public NotInheritable Class RPGTranslation
        'Translations Languages
        Friend Shared Sub BindEvents()

            ' AddHandler adds a handler each time it runs, so BindEvents must run only once or
            ' each click would start the action twice.
            AddHandler BaseForm.CurrentFrmMain.BBIProjectTranslation.ItemClick, AddressOf BBIProjectTranslation_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIProjectTranslationList.ItemClick, AddressOf BBIProjectTranslationList_ItemClick

        End Sub
        Friend Shared Sub Init()

        End Sub
        Friend Shared Sub StartSelect()

        End Sub

        Private Shared Sub BBIProjectTranslation_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.UIAction.Translation.NewTranslation()
        End Sub
        Private Shared Sub BBIProjectTranslationList_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.UIAction.Translation.ListTranslation()
        End Sub

    End Class
End Namespace
