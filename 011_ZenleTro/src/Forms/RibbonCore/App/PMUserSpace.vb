Imports zenleTro.Forms
Imports zenleTro.WebApp
Imports DevExpress.XtraBars

Namespace Forms.RibbonCore.App
''' <summary>
''' Shared click handlers for the user-space popup menu. Each item opens the web app window on a
''' fixed page.
''' </summary>
Public NotInheritable Class PMUserSpace

#Region " 1) Binding evènements "

    ''' <summary>
    ''' Reads BaseForm.CurrentFrmMain, so the main form must exist first. Calling this twice
    ''' attaches every handler twice and each click then opens the page twice.
    ''' </summary>
    Friend Shared Sub BindEvents()

        ' MENU DE L'ESPACE UTILISATEUR

        ' Accueil de l'espace utilisateur
        AddHandler BaseForm.CurrentFrmMain.PMUserSpaceHome.ItemClick, AddressOf PMUserSpaceHome_ItemClick

        ' Bibliothèque de modèles
        AddHandler BaseForm.CurrentFrmMain.PMUserSpaceBiblioModel.ItemClick, AddressOf PMUserSpaceBiblioModel_ItemClick

        ' Bibliothèque d'éléments
        AddHandler BaseForm.CurrentFrmMain.PMUserSpaceBiblioElem.ItemClick, AddressOf PMUserSpaceBiblioElem_ItemClick

        ' Partage de modèles
        AddHandler BaseForm.CurrentFrmMain.PMUserSpaceShareModel.ItemClick, AddressOf PMUserSpaceShareModel_ItemClick

    End Sub

#End Region

#Region " 24) Init "

    Friend Shared Sub Init()

    End Sub

    Friend Shared Sub StartSelect()

    End Sub

#End Region

#Region " 26) App "

#End Region

#Region " 30) Menu de l'espace utilisateur "

    ' Ouverture de la page d'accueil de l'espace utilisateur
    Private Shared Sub PMUserSpaceHome_ItemClick(sender As Object, e As ItemClickEventArgs)
        FrmWebApp.Open(CtlWebApp.AppPage.Welcome)
    End Sub

    ' Ouverture de la bibliothèque de modèles
    Private Shared Sub PMUserSpaceBiblioModel_ItemClick(sender As Object, e As ItemClickEventArgs)
        FrmWebApp.Open(CtlWebApp.AppPage.ModelsStore)
    End Sub

    ' Ouverture de la bibliothèque d'éléments
    Private Shared Sub PMUserSpaceBiblioElem_ItemClick(sender As Object, e As ItemClickEventArgs)
        FrmWebApp.Open(CtlWebApp.AppPage.ElemsStore)
    End Sub

    ' Ouverture de la bibliothèque de modèles/partage
    Private Shared Sub PMUserSpaceShareModel_ItemClick(sender As Object, e As ItemClickEventArgs)
        FrmWebApp.Open(CtlWebApp.AppPage.ModelsShare)
    End Sub

#End Region

End Class
End Namespace
