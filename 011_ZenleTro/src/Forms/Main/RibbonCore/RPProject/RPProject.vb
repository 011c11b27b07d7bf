' Wires the Project ribbon page of the main form. Each group class (home, management, pages,
' publication, navigation) adds click handlers to its buttons, and All passes BindEvents, Init and
' StartSelect to every group in one fixed order. The handlers mostly hand work to WebSite,
' WebSite.UIAction or a modal dialog. Navigation acts on the browser of
' BaseForm._CurrentFrmPageView. The favicon and local publication handlers change shared state in
' Tools.Common (GlobalConfiguration, Upload_CurrentType, Upload_TempDirectoryPath) before saving
' or uploading. BindEvents should run only once: each AddHandler attaches another delegate, so a
' second call would make every click run twice.
Imports ZenleTro.Tools.WebElem
Imports ZenleTro.Tools.Enu
Imports ZenleTro.WebElement.Common
Imports ZenleTro.Forms
Imports ZenleTro.Modules.ModMsgBox
Imports DevExpress.XtraBars

Namespace Forms.Main.RibbonCore.RPProject

    ''' <summary>
    ''' Single entry point that the main form uses to set up the whole Project ribbon page, without
    ''' calling each group itself.
    ''' </summary>
    Public NotInheritable Class All
        Friend Shared Sub BindEvents()
            RPGHome.BindEvents()
            RPGManagement.BindEvents()
            RPGPages.BindEvents()
            RPGPublication.BindEvents()
            RPGNav.BindEvents()

        End Sub


        ''' <summary>
        ''' The unqualified ToolTip resolves to RPProject.ToolTip in this namespace, not to the
        ''' RPPage class of the same name, so only the Project page's tooltips are installed here.
        ''' </summary>
        Friend Shared Sub Init()
            ToolTip.Init()
            RPGHome.Init()
            RPGManagement.Init()
            RPGPages.Init()
            RPGPublication.Init()
            RPGNav.Init()
        End Sub

        ''' <summary>
        ''' Passes the selection refresh to the groups in the same order as Init.
        ''' </summary>
        Friend Shared Sub StartSelect()

            RPGHome.StartSelect()
            RPGManagement.StartSelect()
            RPGPages.StartSelect()
            RPGPublication.StartSelect()
            RPGNav.StartSelect()

        End Sub

    End Class

    ''' <summary>
    ''' Handles the project lifecycle buttons: open, create, close and import.
    ''' </summary>
    Public NotInheritable Class RPGHome

#Region "Events"

        Friend Shared Sub BindEvents()
            AddHandler My.Forms.FrmMain.BBIProjectHomeOpen.ItemClick, AddressOf BBIProjectHomeOpen_ItemClick
            AddHandler My.Forms.FrmMain.BBIProjectHomeNew.ItemClick, AddressOf BBIProjectHomeNew_ItemClick
            AddHandler My.Forms.FrmMain.BBIProjectHomeClose.ItemClick, AddressOf BBIProjectHomeClose_ItemClick
            AddHandler My.Forms.FrmMain.BBIProjectHomeImport.ItemClick, AddressOf BBIProjectHomeImport_ItemClick
        End Sub

        ''' <summary>
        ''' Each handler only forwards to WebSite.WebSite and ignores the event arguments, so the
        ''' same action can be started from elsewhere with no ribbon click.
        ''' </summary>
        Private Shared Sub BBIProjectHomeOpen_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.WebSite.Open()
        End Sub

        Private Shared Sub BBIProjectHomeNew_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.WebSite.Create()
        End Sub

        Private Shared Sub BBIProjectHomeClose_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.WebSite.Close(False)
        End Sub

        Private Shared Sub BBIProjectHomeImport_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' A new dialog instance opens on each click, with the Import tab preselected. It is
            ' modal, so the ribbon is blocked until it closes.
            Dim Form As New FrmOpenProject(FrmOpenProject.SelectedTab.Import)
            Form.ShowDialog()
        End Sub

#End Region

#Region "Init"

        Friend Shared Sub Init()

        End Sub

#End Region

#Region "Start select"

        Friend Shared Sub StartSelect()
        End Sub

#End Region

    End Class

    Public NotInheritable Class RPGManagement

#Region "Events"

        Friend Shared Sub BindEvents()
        End Sub

#End Region

#Region "Init"

        Friend Shared Sub Init()

        End Sub

#End Region

#Region "Start select"

        Friend Shared Sub StartSelect()

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Browser navigation for the page view that is currently open.
    ''' </summary>
    Public NotInheritable Class RPGNav

#Region "Events"

        Friend Shared Sub BindEvents()
            AddHandler My.Forms.FrmMain.BBIProjetNavBack.ItemClick, AddressOf BBIProjetNavBack_ItemClick
            AddHandler My.Forms.FrmMain.BBIProjetNavNext.ItemClick, AddressOf BBIProjetNavNext_ItemClick
            AddHandler My.Forms.FrmMain.BBIProjetNavRefresh.ItemClick, AddressOf BBIProjetNavRefresh_ItemClick
        End Sub

        Private Shared Sub BBIProjetNavBack_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' With no page view open, _CurrentFrmPageView is Nothing. The click is then ignored
            ' instead of throwing a NullReferenceException. The same guard appears in Forward and
            ' Refresh.
            If BaseForm._CurrentFrmPageView Is Nothing Then
                Exit Sub
            End If
            BaseForm._CurrentFrmPageView.CtlBrowser.Back()
        End Sub

        Private Shared Sub BBIProjetNavNext_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            If BaseForm._CurrentFrmPageView Is Nothing Then
                Exit Sub
            End If
            BaseForm._CurrentFrmPageView.CtlBrowser.Forward()
        End Sub

        Private Shared Sub BBIProjetNavRefresh_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            If BaseForm._CurrentFrmPageView Is Nothing Then
                Exit Sub
            End If
            BaseForm._CurrentFrmPageView.CtlBrowser.Refresh()
        End Sub

#End Region

#Region "Init"

        Friend Shared Sub Init()

        End Sub

#End Region

#Region "Start select"

        Friend Shared Sub StartSelect()

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Handles site-wide page operations: new page, save/close all, trash, resource library,
    ''' preferences, htaccess and favicon.
    ''' </summary>
    Public NotInheritable Class RPGPages


#Region "Events"

        Friend Shared Sub BindEvents()
            AddHandler My.Forms.FrmMain.BBIProjectPagesNew.ItemClick, AddressOf BBIProjectPagesNew_ItemClick
            AddHandler My.Forms.FrmMain.BBIProjectPagesSaveAll.ItemClick, AddressOf BBIProjectPagesSaveAll_ItemClick
            AddHandler My.Forms.FrmMain.BBIProjectPagesTrash.ItemClick, AddressOf BBIProjectPagesTrash_ItemClick
            AddHandler My.Forms.FrmMain.BBIProjectPagesRessources.ItemClick, AddressOf BBIProjectPagesRessources_ItemClick
            AddHandler My.Forms.FrmMain.BBIProjectPagesCloseAll.ItemClick, AddressOf BBIProjectPagesCloseAll_ItemClick
            AddHandler My.Forms.FrmMain.BBIProjectPagesPreference.ItemClick, AddressOf BBIProjectPagesPreference_ItemClick
            AddHandler My.Forms.FrmMain.BBIProjectPagesHtaccess.ItemClick, AddressOf BBIProjectPagesHtaccess_ItemClick
            AddHandler My.Forms.FrmMain.BBIProjectFavIcon.ItemClick, AddressOf BBIProjectFavIcon_ItemClick
        End Sub

        ''' <summary>
        ''' Lets the user pick an .ico from the library and installs it as the site favicon under a
        ''' fixed file name, or clears the favicon when the chosen link is empty. The site
        ''' configuration is saved only on these two paths. A cancelled dialog or a rejected
        ''' extension leaves it untouched.
        ''' </summary>
        Private Shared Sub BBIProjectFavIcon_ItemClick(sender As Object, e As ItemClickEventArgs)

            ' Restricts the library to the extension list {".ico"}. The five flags keep the
            ' meaning that ConfigBiblio gives them.
            Dim FavConfig As New Attributes.ConfigBiblio(False, False, False, False, True, {".ico"})
            ' Config is set on the shared default FrmLibrary instance, so it must be assigned
            ' before ShowDialog for the filter to apply to this opening.
            My.Forms.FrmLibrary.Config = FavConfig

            ' Only DialogResult.Yes counts as a confirmed selection. Any other result skips the
            ' whole update.
            Dim Res As DialogResult = My.Forms.FrmLibrary.ShowDialog(FrmLibrary.enuOpenMode.SelectLink)
            If Res = Windows.Forms.DialogResult.Yes Then
                Dim FavLink As String = My.Forms.FrmLibrary.LinkValue
                ' Every chosen icon is stored under this one name. It is the name passed to
                ' RemoveFavicon and AddFavicon and the path written into the link.
                Dim FavDefault As String = "favicon.oe.ico"
                Dim ActualFavIcon As WebElement.LinksManager.Link

                ' The edit is made on a clone, or on a new Link when none exists yet.
                ' GlobalConfiguration.FavIcon is therefore only replaced once AddFavicon has run.
                If Tools.Common.GlobalConfiguration.FavIcon Is Nothing Then
                    ActualFavIcon = New WebElement.LinksManager.Link()
                Else
                    ActualFavIcon = Serialization.Clone(Of WebElement.LinksManager.Link)(Tools.Common.GlobalConfiguration.FavIcon)
                End If

                ' An empty link means removal: the configuration gets an empty Link, and the file
                ' under the default name is removed from the working system.
                If String.IsNullOrEmpty(FavLink) Then
                    Tools.Common.GlobalConfiguration.FavIcon = New WebElement.LinksManager.Link()
                    Tools.Common.GlobalConfiguration.WorkingSystem.RemoveFavicon(FavDefault)
                Else

                    'Pour la mise à jour du favicon default,passer par le gestionnaire de fichiers
                    If Tools.Path.GetFileExtention(FavLink).Equals(".ico") = False Then
                        ' Shows an info message and returns before any file or configuration
                        ' change, so the current favicon stays as it was.
                        OEMsgBox(My.Resources.Text.MsgBox._0195, MsgBoxType.Info, My.Resources.Text.MsgBox._0196)
                        Exit Sub
                    End If
                    ' Copies the chosen file under FavDefault, then points the cloned link at
                    ' FavDefault, using the link type that the library reports.
                    Tools.Common.GlobalConfiguration.WorkingSystem.AddFavicon(My.Forms.FrmLibrary.LinkValue, FavDefault)
                    ActualFavIcon.UpdateLink(My.Forms.FrmLibrary.LinkType, FavDefault, Nothing)
                    Tools.Common.GlobalConfiguration.FavIcon = ActualFavIcon
                    Tools.File.CreateUpdateFile(FavDefault)
                End If

                ' Saves after both the clear path and the set path, so either change persists.
                Tools.Common.GlobalConfiguration.SaveSiteConfig(False)


            End If

        End Sub

        ''' <summary>
        ''' Works out which directory a new page should be created in from the site map selection,
        ''' then opens the page creation flow there.
        ''' </summary>
        Private Shared Sub BBIProjectPagesNew_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim ParentDirectory As String
            ' With no node selected, the new page goes to the site root, shown as "".
            If My.Forms.FrmMain.CtldXSiteMap.SelectedNode Is Nothing Then
                ParentDirectory = ""
            Else
                Dim NodePath As String = My.Forms.FrmMain.CtldXSiteMap.GetNode_FullPath(My.Forms.FrmMain.CtldXSiteMap.SelectedNode)
                ' Nodes under the Templates structure are never used as a parent. A selection
                ' inside templates also falls back to the root.
                If NodePath.StartsWith(Tools.Path.GetStructurePath(StructureType.Templates, "", "")) Then
                    ParentDirectory = ""
                Else
                    ' A selected folder is used as the parent as it is. For a selected page, its
                    ' containing folder is used, so "a/b/page" would give the parent of that path
                    ' as GetParentDirectory returns it.
                    If Tools.Path.IsDirectory(NodePath) Then
                        ParentDirectory = NodePath
                    Else
                        ParentDirectory = Tools.Path.GetParentDirectory(NodePath)
                    End If
                End If
            End If
            'Open CreateNew with root selected
            WebSite.UIAction.PageEdit.CreateNew(ParentDirectory, False)
        End Sub

        Private Shared Sub BBIProjectPagesSaveAll_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Update, close and refresh all
            WebSite.UIAction.PageEdit.SaveAll()
        End Sub

        Private Shared Sub BBIProjectPagesTrash_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The garbage form is created per click and disposed right after its modal session
            ' ends.
            Dim Frm As New FrmGarbage

            Frm.ShowDialog()
            Frm.Dispose()
        End Sub

        Private Shared Sub BBIProjectPagesRessources_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Opens the library in Navigate mode, for browsing, unlike the favicon handler, which
            ' uses SelectLink and reads LinkValue afterwards.
            My.Forms.FrmLibrary.ShowDialog(FrmLibrary.enuOpenMode.Navigate)
        End Sub

        Private Shared Sub BBIProjectPagesCloseAll_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.UIAction.PageEdit.CloseAll()
        End Sub

        Private Shared Sub BBIProjectPagesPreference_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            My.Forms.FrmAdmin.ShowDialog(FrmAdmin.FrmDXAdministrationTabs.Main)
        End Sub

        Private Shared Sub BBIProjectPagesHtaccess_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            My.Forms.FrmHtMain.ShowDialog()
        End Sub

#End Region

#Region "Init"

        Friend Shared Sub Init()

        End Sub

#End Region

#Region "Start select"

        Friend Shared Sub StartSelect()

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Handles publishing the site, online or by copying to a local folder.
    ''' </summary>
    Public NotInheritable Class RPGPublication


#Region "Events"

        Friend Shared Sub BindEvents()
            AddHandler My.Forms.FrmMain.BBIProjectPublicationFtp.ItemClick, AddressOf BBIProjectPublicationFtp_ItemClick
            AddHandler My.Forms.FrmMain.BBIProjetLocalPublication.ItemClick, AddressOf BBIProjetLocalPublication_ItemClick

        End Sub

        Private Shared Sub BBIProjectPublicationFtp_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.UIAction.Upload.OnlineUpload(False, Nothing)
        End Sub

        ''' <summary>
        ''' Publishes to a new folder beside the default website folder, then runs the same
        ''' CompleteUpload step as other uploads.
        ''' </summary>
        Private Shared Sub BBIProjetLocalPublication_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

            ' Upload_CurrentType and Upload_TempDirectoryPath are shared fields. Both must be set
            ' before CompleteUpload, which runs afterwards in this handler.
            Tools.Common.Upload_CurrentType = TypeUpload.LocalfolderCopy

            ' A local connection in Work usage, rooted at the default website folder. It is used
            ' both to search for a free folder name and to create that folder.
            Dim ConnectionWork As WebSite.Connection.BrilavikConnection = New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, Tools.Path.GetStructurePath(StructureType.DefaultWebSiteFolder, "", ""))
            ' The name pattern is built from the site name; for a site called "Demo" it is
            ' "Demo_Upload {0}". SearchFolderName turns this pattern into the folder name that is
            ' then created.
            Dim CopyFolderName As String = Tools.Path.SearchFolderName("", ConnectionWork, Tools.Common.GlobalConfiguration.SiteName & "_Upload {0}")
            ConnectionWork.Create(CopyFolderName)
            ' Trim removes any spaces around the name that SearchFolderName returns. CombinePath
            ' joins it to the default website folder with "/" as the separator.
            Tools.Common.Upload_TempDirectoryPath = Tools.Path.CombinePath(Tools.Path.GetStructurePath(StructureType.DefaultWebSiteFolder, "", ""), CopyFolderName.Trim, "/"c)

            WebSite.UIAction.Upload.CompleteUpload()

        End Sub

#End Region

#Region "Init"

        Friend Shared Sub Init()

        End Sub

#End Region

#Region "Start select"

        Friend Shared Sub StartSelect()

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Tooltips for the Project ribbon buttons, installed by All.Init.
    ''' </summary>
    Friend NotInheritable Class ToolTip
        Friend Shared Sub Init()
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIProjectHomeNew, My.Resources.Text.CoreToolTip._077, My.Resources.Text.CoreToolTip._078)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIProjectHomeOpen, My.Resources.Text.CoreToolTip._079, My.Resources.Text.CoreToolTip._080)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIProjectHomeClose, My.Resources.Text.CoreToolTip._081, My.Resources.Text.CoreToolTip._082)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIProjectHomeImport, My.Resources.Text.CoreToolTip._083, My.Resources.Text.CoreToolTip._084)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIProjectPagesNew, My.Resources.Text.CoreToolTip._085, My.Resources.Text.CoreToolTip._086)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIProjectPagesSaveAll, My.Resources.Text.CoreToolTip._087, My.Resources.Text.CoreToolTip._088)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIProjectPagesCloseAll, My.Resources.Text.CoreToolTip._089, My.Resources.Text.CoreToolTip._090)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIProjectPagesRessources, My.Resources.Text.CoreToolTip._091, My.Resources.Text.CoreToolTip._092)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIProjectPagesTrash, My.Resources.Text.CoreToolTip._093, My.Resources.Text.CoreToolTip._094)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIProjectPagesPreference, My.Resources.Text.CoreToolTip._095, My.Resources.Text.CoreToolTip._096)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIProjectPagesHtaccess, My.Resources.Text.CoreToolTip._097, My.Resources.Text.CoreToolTip._098)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIProjectFavIcon, My.Resources.Text.CoreToolTip._151, My.Resources.Text.CoreToolTip._152)
            Tools.Frm.CreateToolTip(My.Forms.FrmMain.BBIProjectPublicationFtp, My.Resources.Text.CoreToolTip._099, My.Resources.Text.CoreToolTip._100)

        End Sub
    End Class

End Namespace
