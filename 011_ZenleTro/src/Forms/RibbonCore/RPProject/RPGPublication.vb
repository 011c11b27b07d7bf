' Binds the two publication buttons. One starts an online upload through
' UIAction.Upload.OnlineUpload; the other publishes into a new folder inside the default website
' folder. The local path fills the shared Common upload fields (upload type, temporary directory
' and its Backup subfolder) before it calls CompleteUpload.
Imports zenleTro.WebSite.Config.SiteConfig
Imports zenleTro.WebSite.Config
Imports zenleTro.WebSite.Connection
Imports zenleTro.Tools.Enu
Imports zenleTro.WebSite
Imports zenleTro.Tools
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports ZenleTro.My.Resources
Imports zenleTro.WebElement.Common
Imports zenleTro.WebSite.Common
Namespace Forms.RibbonCore.RPProject
Public NotInheritable Class RPGPublication

#Region "InitStartProgramEvent"
    Friend Shared Sub BindEvents()

        AddHandler BaseForm.CurrentFrmMain.BBIProjectPublicationFtp.ItemClick, AddressOf BBIProjectPublicationFtp_ItemClick
        AddHandler BaseForm.CurrentFrmMain.BBIProjetLocalPublication.ItemClick, AddressOf BBIProjetLocalPublication_ItemClick

    End Sub

    Friend Shared Sub Init()

    End Sub

    Friend Shared Sub StartSelect()


    End Sub
#End Region

#Region "Publication"
    Private Shared Sub BBIProjectPublicationFtp_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        WebSite.UIAction.Upload.OnlineUpload(False, Nothing)

    End Sub
    Private Shared Sub BBIProjetLocalPublication_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        Common.Upload_CurrentType = TypeUpload.LocalfolderCopy

        ' The LocalConnection is rooted at the default website folder, so the folder name search
        ' and Create both happen inside it.
        Dim newconnection As WebSite.Connection.BrilavikConnection = New WebSite.Connection.LocalConnection(ConnectionUsage.Work, Path.GetStructurePath(StructureType.DefaultWebSiteFolder, "", ""))

        ' The name pattern is the site name followed by "_Upload {0}", and SearchFolderName is
        ' given the connection to resolve the name against that folder.
        Dim newFolderName As String = Path.SearchFolderName("", newconnection, Common.GlobalConfiguration.SiteName & "_Upload {0}")

        newconnection.Create(newFolderName)

        ' The name is trimmed and joined to the default website folder with "/", and the Backup
        ' path is then built under that directory.
        Common.Upload_TempDirectoryPath = Path.CombinePath(Path.GetStructurePath(StructureType.DefaultWebSiteFolder, "", ""), newFolderName.Trim, "/"c)
        Common.Upload_TempDirectoryBackupPath = Path.CombinePath(Common.Upload_TempDirectoryPath, "Backup", "/"c)

        WebSite.UIAction.Upload.CompleteUpload()


    End Sub
#End Region

End Class
End Namespace
