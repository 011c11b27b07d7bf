Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.Utils.CommonDialogs.Internal
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraBars.Ribbon.ViewInfo
Imports DevExpress.XtraEditors
Imports zenleTro.Forms.RibbonCore
Imports zenleTro.Tools
Imports zenleTro.Tools.Frm

Namespace Forms
Partial Friend NotInheritable Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Requise par le concepteur Windows Form

    ''' <summary>
    ''' Démarre le projet en cours, For l'affichage de la Facade d'zenleTro
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Friend Sub StartProject()

        CtlToolsBox.LoadElements()

        ' The preference and htaccess buttons are shown to admins only. They are reset on every
        ' project start.
        If Not Tools.Common.GlobalConfiguration.IamADMIN Then
            BBIProjectPagesPreference.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BBIProjectPagesHtaccess.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            BBIProjectPagesPreference.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BBIProjectPagesHtaccess.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End If

        CurrentFrmLibrary = Nothing
        BBIAppPrevisu.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        BBIAppSaveAll.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        RPGProjectPages.Visible = True
        RPGProjectManagement.Visible = True
        RPGProjectPublication.Visible = True
        ProjectButtonsVisibility(True)

        RibbonCore.RPPage.PMLanguage.Reload(BBIPageManagementLanguage)
        RibbonCore.RPStyles.GDDColor.LoadSitePalette()
        RibbonCore.RPStyles.GDDFont.LoadSiteFonts()
        RibbonCore.RPPage.PMMediaQueries.LoadMedia("DEFAULT")

        ' StartProject does not set RPPage or RPStyles visibility itself. This call decides it
        ' from the current editor and selection.
        LoadCurrentSelection()
        CtlStyles.CtlStylesSkins.Reset()

    End Sub

    ''' <summary>
    ''' Ferme le projet courant et retourne sur la Facade d'zenleTro
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Friend Sub CloseProject()

        ' The styles control's background web-data work is aborted before the project UI is
        ' hidden.
        CtlStyles.CtlStylesSkins.AbordBWorkerWebData()
        RPPage.Visible = False
        RPStyles.Visible = False
        BBIAppPrevisu.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        BBIAppSaveAll.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        RPGProjectPages.Visible = False
        RPGProjectManagement.Visible = False
        RPGProjectPublication.Visible = False
        ProjectButtonsVisibility(False)

        ' The site panel is hidden here, but StartProject never makes it visible again.
        DockPanelSite.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden

    End Sub

    ''' <summary>
    ''' Affiche ou non les boutons en relation avec les projets
    ''' </summary>
    ''' <param name="visible">Si TRUE, on affiche les boutons</param>
    ''' <remarks></remarks>
    Private Sub ProjectButtonsVisibility(visible As Boolean)

        ' The visibility defaults to Never and becomes Always only when visible is True.
        Dim strIne As DevExpress.XtraBars.BarItemVisibility = DevExpress.XtraBars.BarItemVisibility.Never
        If visible Then strIne = DevExpress.XtraBars.BarItemVisibility.Always
        BBIProjectOperations.Visibility = strIne
        BBIProjectHomeClose.Visibility = strIne

    End Sub

    ''' <summary>
    ''' Met à jours les informations de visibilité et de chargement
    ''' </summary>
    ''' <remarks>
    '''  ** Un document est ouvert (ou passe en avant plan)
    '''  ** Le projet est affiché en avant plan
    ''' </remarks>
    Friend Sub LoadCurrentSelection()

        App.All.StartSelect()

        ' The page, styles and selection tabs are shown only when an editor is open with a page
        ' attached. Otherwise all three are hidden.
        If CurrentFrmPageEdit IsNot Nothing AndAlso CurrentFrmPageEdit.PageConnection.Page IsNot Nothing Then

            RPPage.Visible = True
            RPStyles.Visible = True
            RPSelection.Visible = True

            ' Or does not short-circuit, so both sides are always evaluated. An empty selection or
            ' a WebUser editor leaves only the page tab visible.
            If CurrentFrmPageEdit.Selected.Elements.Count = 0 Or CurrentFrmPageEdit.EditorType = FrmPageEdit.EnuEditorType.WebUser Then
                RPStyles.Visible = False
                RPSelection.Visible = False
                Ribbon.SelectedPage = RPPage
                RibbonCore.RPPage.All.StartSelect()
            Else
                ' Elements(0) is safe here because the Count = 0 case was handled above.
                If CurrentFrmPageEdit.Selected.Elements(0).IsXBody Then
                    Ribbon.SelectedPage = RPPage
                    RibbonCore.RPPage.RPGStyles.StartSelect()
                ElseIf CurrentFrmPageEdit.Selected.DisabledStyles And CurrentFrmPageEdit.Selected.IsTextEditRange = False Then
                    RPStyles.Visible = False
                    Ribbon.SelectedPage = RPSelection
                ElseIf CurrentFrmPageEdit.Selected.IsTextEditRange Then
                    Ribbon.SelectedPage = RPStyles
                Else
                    ' A pending toolbox drop keeps the current tab and consumes the drag data
                    ' once. Otherwise the previous element tab is restored, or RPStyles is used
                    ' when none is stored.
                    If String.IsNullOrEmpty(Tools.Common.ToolsBoxDragData) Then
                        If _OldElementRP Is Nothing Then
                            Ribbon.SelectedPage = RPStyles
                        Else
                            Ribbon.SelectedPage = _OldElementRP
                        End If
                    Else
                        Tools.Common.ToolsBoxDragData = Nothing
                    End If
                End If
                RibbonCore.RPSelection.All.StartSelect()
                RibbonCore.RPStyles.All.StartSelect()
            End If
        Else
            RPPage.Visible = False
            RPStyles.Visible = False
            RPSelection.Visible = False
        End If

        ' The side panels refresh on every path, including when no page is open.
        CtlToolsBox.StartSelect()
        CtlStyles.StartSelect()
        CtlProperty.StartSelect()

    End Sub

    ''' <summary>
    ''' Met à jours la grille des propriétés Si cette derniere est visible
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub UpdatePropertiesGridForCurrentSelection()

        CtlProperty.UpdatePropertyGrid()

    End Sub

    ''' <summary>
    ''' Vide tous les éléments d'une liste déroulante (BarSubItem)
    ''' </summary>
    ''' <param name="barSubItem"></param>
    ''' <remarks></remarks>
    Friend Sub ClearAllItemInBarSubItem(barSubItem As DevExpress.XtraBars.BarSubItem)

        ' Suppression de tous les items de la mémoires
        For i As Integer = 0 To barSubItem.ItemLinks.Count - 1
            ' The bound is read once, so the loop runs once per link present on entry. Index 0 is
            ' used on every pass because each removal from the ribbon's Items is expected to drop
            ' that item's link and shift the next one to the front.
            Ribbon.Items.Remove(barSubItem.ItemLinks(0).Item)
        Next

        ' Suppression de tous les items visuelement 
        barSubItem.BeginUpdate()
        ' ClearLinks then removes whatever links are still attached, inside Begin/EndUpdate so the
        ' menu redraws once.
        barSubItem.ClearLinks()
        barSubItem.EndUpdate()

    End Sub

    ''' <summary>
    ''' Vide tous les éléments d'une popup menu
    ''' </summary>
    ''' <param name="popupMenu"></param>
    ''' <remarks></remarks>
    Friend Sub ClearAllItemInPopupMenu(popupMenu As DevExpress.XtraBars.PopupMenu)

        ' Suppression de tous les items de la mémoires
        For i As Integer = 0 To popupMenu.ItemLinks.Count - 1
            ' Same pattern as the sub-item version: the count is fixed before the loop, and index
            ' 0 is read each time as the links shift forward.
            Ribbon.Items.Remove(popupMenu.ItemLinks(0).Item)
        Next

        ' Suppression de tous les items visuelement 
        popupMenu.BeginUpdate()
        popupMenu.ClearLinks()
        popupMenu.EndUpdate()

    End Sub

    ''' <summary>
    ''' Gestion du menu déroulant pour Fermer toutes les fenêtres SauF l'actuel
    ''' </summary>
    Private Sub PMTabHeaderCloseOthers_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles PMTabHeaderCloseOthers.ItemClick
        ' The loop walks a snapshot array, so closing forms does not change the list being
        ' iterated. With no MDI children the array is empty and nothing closes.
        Dim Mdis(CurrentFrmMain.MdiChildren.Length - 1) As Form
        CurrentFrmMain.MdiChildren.CopyTo(Mdis, 0)
        For Each mdi As Form In Mdis
            ' This is a reference comparison. If CurrentFrmPageEdit is Nothing, every child form
            ' is closed.
            If Not Object.ReferenceEquals(mdi, CurrentFrmPageEdit) Then
                mdi.Close()
            End If
        Next
    End Sub

    Private Sub FrmMain_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        ' Focus sur le Wait
        Frm.Wait.ActivateTop()

        ' Réalise une Mises à jours automatique d'un élément, s'il en a la demande
        ' ex: déplacement d'un fonte, palette de couleur, etc...
        If String.IsNullOrEmpty(Common.AutoUpdateElementsGeneric) = False Then
            ' The request is copied and cleared before the update runs, so it is handled only once
            ' even if the update re-enters Activated.
            Dim XElementName As String = Common.AutoUpdateElementsGeneric
            Common.AutoUpdateElementsGeneric = Nothing
            LoaderElementsLibrary.UpdateElementsGeneric(XElementName, True)
        End If

    End Sub

    Private Sub FrmMain_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate

        ' Déplace le Wait derrière l'application si cela est nécessaire
        Frm.Wait.DeactivateTop()

    End Sub

    Private Sub DocumentManager_ViewChanged(sender As Object, args As ViewEventArgs) Handles DocumentManager.ViewChanged

    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
