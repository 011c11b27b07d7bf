Imports DevExpress.XtraEditors
Imports DevExpress.XtraTab
Imports DevExpress.XtraTreeList.Nodes
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebSite.Config
Imports zenleTro.WebSite.SiteMap

Namespace WebElement.Editors.Form
Partial Public Class FrmSelectLink
#Region "VARIABLE"

    Private _FileMapElement As FilesMap

    Private _ThisPageNode As TreeListNode 'NOEUD DE LA PAGE COURANTE

#End Region

End Class
End Namespace
