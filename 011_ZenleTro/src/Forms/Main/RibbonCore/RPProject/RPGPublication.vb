' Handles the Project tab's publication group. The remote button opens the upload UI. The local
' button creates a newly named folder under the default web-site folder and runs the upload into
' it. The local path passes its settings through shared Tools.Common fields: upload type, temp
' directory and backup path. All of these are set before CompleteUpload is called.
Imports zenleTro.WebSite.UIAction

Namespace Forms.Main.RibbonCore.RPProject
    Public NotInheritable Class RPGPublication
        '=============================================================================================================================
        '= Gestion événement
        '=============================================================================================================================
        Friend Shared Sub BindEvents()
            AddHandler BaseForm.CurrentFrmMain.BBIProjectPublicationFtp.ItemClick, AddressOf BBIProjectPublicationFtp_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIProjetLocalPublication.ItemClick, AddressOf BBIProjetLocalPublication_ItemClick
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
        Private Shared Sub BBIProjectPublicationFtp_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Remote publication goes through Upload.Show; no upload type is set here, unlike the
            ' local path.
            Upload.Show(False, Nothing)
        End Sub


        ' Créer un dossier dans Oe_web puis lancer l'upload dans celui ci.
        Private Shared Sub BBIProjetLocalPublication_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The upload type is set first so that CompleteUpload treats this run as a local
            ' folder copy.
            Tools.Common.Upload_CurrentType = Tools.Enu.TypeUpload.LocalfolderCopy
            Dim MyCnx As WebSite.Connection.BrilavikConnection = New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, Tools.Path.GetStructurePath(Tools.Enu.StructureType.DefaultWebSiteFolder))
            ' The folder name comes from the pattern SiteName + "_Upload {0}", with
            ' SearchFolderName working out the {0} part through the local connection rooted at the
            ' default web-site folder.
            Dim DstName As String = Tools.Path.SearchFolderName("", MyCnx, Tools.Common.GlobalConfiguration.SiteName & "_Upload" & " {0}")
            MyCnx.Create(DstName)
            ' The temp path is the new folder under the default web-site folder, using the trimmed
            ' name. The backup path is its Backup subfolder, joined with "/" passed as the
            ' separator argument.
            Tools.Common.Upload_TempDirectoryPath = Tools.Path.CombinePath(Tools.Path.GetStructurePath(Tools.Enu.StructureType.DefaultWebSiteFolder), DstName.Trim, "/")
            Tools.Common.Upload_TempDirectoryBackupPath = Tools.Path.CombinePath(Tools.Common.Upload_TempDirectoryPath, "Backup", "/")
            WebSite.UIAction.Upload.CompleteUpload()
        End Sub

    End Class
End Namespace
