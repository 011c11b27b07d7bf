' Binds the project ribbon's page buttons and its favicon button on the main form to shared
' handlers. Most handlers pass straight through to WebSite.UIAction.PageEdit or open a modal form.
' The favicon handler has its own flow: it picks an .ico file through the shared
' CurrentFrmLibrary, then changes GlobalConfiguration.FavIcon and saves the site config between
' BeginBlockFileConfig and EndBlockFileConfig. The new-page handler turns the site map selection
' into a target folder before calling CreateNew.
Imports zenleTro.WebSite.Config.SiteConfig
Imports zenleTro.WebSite.Connection
Imports zenleTro.Tools.Enu
Imports zenleTro.WebSite
Imports zenleTro.Tools
Imports zenleTro.Forms.UserControls
Imports ZenleTro.My.Resources
Imports ZenleTro.My.Resources.Text
Imports zenleTro.Modules
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.Common
Imports DrabeVia = ZenleTro.My.Resources.ImagesDark32
Imports ZendeNix = ZenleTro.My.Resources.ImagesLight32

Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors

Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports zenleTro.WebElement.Trads
Namespace Forms.RibbonCore.RPProject
Public NotInheritable Class RPGPages

#Region "InitStartProgramEvent"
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

    Friend Shared Sub Init()

    End Sub

    Friend Shared Sub StartSelect()

    End Sub
#End Region

#Region "Page"
    Private Shared Sub BBIProjectFavIcon_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        ' The chosen icon is always stored under this fixed name, whatever the source file is
        ' called. AddFavicon, RemoveFavicon, the Link and CreateUpdateFile all receive it.
        Dim FavIconName As String = "favicon.oe.ico"
        Dim ListOfExtention As String() = {".ico"}
        ' The extension list limits the library to .ico files for this selection.
        Dim MyConfigBiblio As New WebElement.Common.Attributes.ConfigBiblio(False, False, False, False, True, ListOfExtention)

        ' CurrentFrmLibrary is a shared instance, so its Config is assigned before every
        ' ShowDialog to give this opening the .ico-only setup.
        BaseForm.CurrentFrmLibrary.Config = MyConfigBiblio

        If BaseForm.CurrentFrmLibrary.ShowDialog(FrmLibrary.EnuOpenMode.SelectLink) = DialogResult.Yes Then

            ' Nothing is changed unless BeginBlockFileConfig on the site config succeeds; on
            ' failure the user error is shown and FavIcon keeps its old value.
            If Not Common.GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(StructureType.ConfigSite, False, True) Then
                OError.ShowUserError("01 5 0 25", "", "", "")
                Exit Sub
            End If

            Dim FavIconNewToken As String = BaseForm.CurrentFrmLibrary.LinkValue
            Dim NewFaviconLink As Link
            ' The new Link starts from a clone of the current favicon when there is one, or from
            ' an empty Link otherwise.
            If Common.GlobalConfiguration.FavIcon Is Nothing Then
                NewFaviconLink = New Link
            Else
                NewFaviconLink = Serialization.Clone(Of Link)(Common.GlobalConfiguration.FavIcon)
            End If

            ' An empty LinkValue from the library clears the favicon: the config gets a blank Link
            ' and the stored file under the fixed name is removed.
            If String.IsNullOrEmpty(FavIconNewToken) = True Then

                Common.GlobalConfiguration.FavIcon = New Link
                Common.GlobalConfiguration.WorkingSystem.RemoveFavicon(FavIconName)

            Else

                ' The extension is lower-cased before comparing, so "ICON.ICO" passes; any other
                ' extension shows a message and leaves the handler.
                Dim ExtAsk As String = Path.GetFileExtention(FavIconNewToken).ToLower

                If ExtAsk.Equals(".ico") = False Then
                    ModMsgBox.OEMsgBox(MsgBox._0195, ModMsgBox.MsgBoxType.Info, MsgBox._0196)
                    Exit Sub
                End If

                Common.GlobalConfiguration.WorkingSystem.AddFavicon(BaseForm.CurrentFrmLibrary.LinkValue, FavIconName)

                NewFaviconLink.UpdateLink(BaseForm.CurrentFrmLibrary.LinkType, FavIconName, Nothing)

                Common.GlobalConfiguration.FavIcon = NewFaviconLink

                File.CreateUpdateFile(FavIconName)

            End If

            ' Both exits call EndBlockFileConfig to close the block opened above: with (False,
            ' False) when saving fails and (True, True) after a successful save.
            If Not Common.GlobalConfiguration.SaveSiteConfig1(False, Nothing) Then
                OError.ShowUserError("01 5 4 05", "", "", "")
                Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(StructureType.ConfigSite, False, False)
                Exit Sub
            End If

            Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(StructureType.ConfigSite, True, True)

        End If

    End Sub
    Private Shared Sub BBIProjectPagesNew_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        Dim SelectPath As String

        ' Target folder rules: no selected node gives ""; a node whose path starts with the
        ' templates structure path also gives ""; a directory node gives its own path; any other
        ' node gives its parent directory.
        If BaseForm.CurrentFrmMain.CtldXSiteMap.SelectedNode Is Nothing Then
            SelectPath = ""
        Else

            Dim VirtualPath As String = BaseForm.CurrentFrmMain.CtldXSiteMap.GetNode_FullPath(BaseForm.CurrentFrmMain.CtldXSiteMap.SelectedNode)

            If VirtualPath.StartsWith(Path.GetStructurePath(StructureType.Templates, "", "")) Then

                SelectPath = ""

            ElseIf Path.IsDirectory(VirtualPath) Then

                SelectPath = VirtualPath

            Else

                SelectPath = Path.GetParentDirectory(VirtualPath)

            End If

        End If

        WebSite.UIAction.PageEdit.CreateNew(SelectPath, False)

    End Sub
    Private Shared Sub BBIProjectPagesSaveAll_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        WebSite.UIAction.PageEdit.SaveAll()

    End Sub
    Private Shared Sub BBIProjectPagesTrash_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        Dim DoPurge As New FrmGarbage
        DoPurge.ShowDialog()
        ' ShowDialog does not dispose the form when it closes, so the form is disposed explicitly
        ' once the modal session ends.
        DoPurge.Dispose()

    End Sub
    Private Shared Sub BBIProjectPagesRessources_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        ' Same shared library as the favicon handler, but opened in Navigate mode, and its dialog
        ' result is ignored.
        BaseForm.CurrentFrmLibrary.ShowDialog(FrmLibrary.EnuOpenMode.Navigate)

    End Sub
    Private Shared Sub BBIProjectPagesCloseAll_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        WebSite.UIAction.PageEdit.CloseAll()

    End Sub
    Private Shared Sub BBIProjectPagesPreference_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        ' Opens the administration dialog on its OnlineConnection tab.
        FrmAdmin.ShowDialog(FrmAdmin.FrmDXAdministrationTabs.OnlineConnection)

    End Sub
    Private Shared Sub BBIProjectPagesHtaccess_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        FrmHtMain.ShowDialog()

    End Sub
#End Region

End Class
End Namespace
