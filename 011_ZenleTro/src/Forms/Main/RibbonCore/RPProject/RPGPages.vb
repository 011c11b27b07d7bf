' Handles the Project tab's pages group: new page, save all, close all, trash, the resource
' library, preferences, the .htaccess editor and the site favicon. Most handlers just delegate to
' UIAction.PageEdit or open a modal form. The new-page handler picks a target folder from the
' site-map selection. The favicon handler runs the shared library form in link-selection mode and
' then edits the site configuration between BeginBlockFileConfig and EndBlockFileConfig.
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.Editors.Form
Imports zenleTro.WebSite.UIAction
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebSite.Connection

Namespace Forms.Main.RibbonCore.RPProject
    Public NotInheritable Class RPGPages

        '=============================================================================================================================
        '= Gestion événement
        '=============================================================================================================================
        Friend Shared Sub BindEvents()
            AddHandler BaseForm.CurrentFrmMain.BBIProjectPagesNew.ItemClick, AddressOf BBIProjectPagesNew_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIProjectPagesSaveAll.ItemClick, AddressOf BBIProjectPagesSaveAll_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIProjectPagesTrash.ItemClick, AddressOf BBIProjectPagesTrash_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIProjectPagesRessources.ItemClick, AddressOf BBIProjectPagesRessources_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIProjectPagesCloseAll.ItemClick, AddressOf BBIProjectPagesCloseAll_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIProjectPagesPreference.ItemClick, AddressOf BBIProjectPagesPreference_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIProjectPagesHtaccess.ItemClick, AddressOf BBIProjectPagesHtaccess_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIProjectFavIcon.ItemClick, AddressOf BBIProjectFavIcon_ItemClick
        End Sub


        '=============================================================================================================================
        '= Gestion 
        '=============================================================================================================================
        Friend Shared Sub Init()
        End Sub

        Friend Shared Sub StartSelect()
        End Sub

        '=============================================================================================================================
        '= Gestion
        '=============================================================================================================================


        Private Shared Sub BBIProjectFavIcon_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The chosen icon is always stored under this fixed file name, whatever its source
            ' file was called.
            Dim Fi As String = "favicon.oe.ico"
            ' Restricts the shared library form to .ico files before it is opened in SelectLink
            ' mode.
            Dim biblio As New ConfigBiblio(False, False, False, False, True, {".ico"})
            BaseForm.CurrentFrmLibrary.Config = biblio
            ' Only a Yes result goes on; any other result leaves the configuration untouched.
            If BaseForm.CurrentFrmLibrary.ShowDialog(FrmLibrary.EnuOpenMode.SelectLink) = Windows.Forms.DialogResult.Yes Then
                ' Site configuration is locked before any edit. If the lock cannot be taken, error
                ' "01 5 0 25" is shown and nothing is changed.
                If Not Tools.Common.GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(Tools.Enu.StructureType.ConfigSite, False) Then
                    OError.ShowUserError("01 5 0 25")
                    Exit Sub
                End If

                Dim NewLink As String = BaseForm.CurrentFrmLibrary.LinkValue
                Dim NewFavIcon As Link
                ' The code works on a serialized clone of the current favicon link, so the
                ' configuration's link object is replaced only once the new link is set.
                If Tools.Common.GlobalConfiguration.FavIcon Is Nothing Then
                    NewFavIcon = New Link
                Else
                    NewFavIcon = Serialization.Clone(Of Link)(Tools.Common.GlobalConfiguration.FavIcon)
                End If

                ' An empty link clears the favicon: the configuration gets a blank Link and the
                ' fixed-name file is removed.
                If String.IsNullOrEmpty(NewLink) Then
                    Tools.Common.GlobalConfiguration.FavIcon = New Link
                    Tools.Common.GlobalConfiguration.WorkingSystem.RemoveFavicon(Fi)
                Else
                    ' The extension is lower-cased before the comparison, so a link ending in .ICO
                    ' is accepted too.
                    If Tools.Path.GetFileExtention(NewLink).ToLower.Equals(".ico") = False Then
                        Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0195, Modules.ModMsgBox.MsgBoxType.Info, My.Resources.Text.MsgBox._0196)
                        Exit Sub
                    End If

                    ' The source is copied under the fixed name, and the link is updated with the
                    ' library's link type and that name. The same name is then passed to
                    ' CreateUpdateFile.
                    Tools.Common.GlobalConfiguration.WorkingSystem.AddFavicon(BaseForm.CurrentFrmLibrary.LinkValue, Fi)
                    NewFavIcon.UpdateLink(BaseForm.CurrentFrmLibrary.LinkType, Fi)
                    Tools.Common.GlobalConfiguration.FavIcon = NewFavIcon
                    Tools.File.CreateUpdateFile(Fi)
                End If
                ' The save result decides how the lock ends. On failure, error "01 5 4 05" is
                ' shown and EndBlockFileConfig receives False, False. On success it receives True,
                ' True.
                If Not Tools.Common.GlobalConfiguration.SaveSiteConfig1(False) Then
                    OError.ShowUserError("01 5 4 05")
                    Tools.Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Tools.Enu.StructureType.ConfigSite, False, False)
                Else
                    Tools.Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Tools.Enu.StructureType.ConfigSite, True, True)
                End If

            End If
        End Sub

        Private Shared Sub BBIProjectPagesNew_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim NewPath As String

            ' Target folder rules: with no selection, or with a node under the Templates structure
            ' path, the page goes to the empty root path. A selected folder is used as it is. A
            ' selected page gives its parent directory.
            If BaseForm.CurrentFrmMain.CtldXSiteMap.SelectedNode Is Nothing Then
                NewPath = ""
            Else

                Dim CurPath As String = BaseForm.CurrentFrmMain.CtldXSiteMap.GetNode_FullPath(BaseForm.CurrentFrmMain.CtldXSiteMap.SelectedNode)
                ' String.StartsWith with no comparison argument is culture-sensitive and
                ' case-sensitive.
                If CurPath.StartsWith(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Templates)) Then
                    ' Impossible de créer une page dans Modèle
                    NewPath = ""
                ElseIf Tools.Path.IsDirectory(CurPath) Then
                    NewPath = CurPath
                Else
                    NewPath = Tools.Path.GetParentDirectory(CurPath)
                End If
            End If
            UIAction.PageEdit.CreateNew(NewPath)
        End Sub

        Private Shared Sub BBIProjectPagesSaveAll_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            UIAction.PageEdit.SaveAll()
        End Sub

        Private Shared Sub BBIProjectPagesTrash_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The trash form is a new instance each time; it is shown modally and disposed as soon
            ' as it closes.
            Dim frm As New FrmGarbage
            frm.ShowDialog()
            frm.Dispose()
        End Sub

        Private Shared Sub BBIProjectPagesRessources_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Opens the shared library form in Navigate mode; the dialog result is not used here.
            BaseForm.CurrentFrmLibrary.ShowDialog(FrmLibrary.EnuOpenMode.Navigate)
        End Sub

        Private Shared Sub BBIProjectPagesCloseAll_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            UIAction.PageEdit.CloseAll()
        End Sub
        Private Shared Sub BBIProjectPagesPreference_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Opens the administration form's default instance on its OnlineConnection tab.
            My.Forms.FrmAdmin.ShowDialog(FrmAdmin.FrmDXAdministrationTabs.OnlineConnection)
        End Sub
        Private Shared Sub BBIProjectPagesHtaccess_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            My.Forms.FrmHtMain.ShowDialog()
        End Sub

    End Class
End Namespace
