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

    ''' <summary>
    ''' Each tree node stores these numbers as text in its TypeNode column (FillTreeView writes
    ''' the root nodes' numbers directly: inherit 7, empty 1, this page 8, scripts 2, site 4).
    ''' </summary>
    Private Enum EnuTypeNode

        [Base] = 0
        eraseNode = 1
        JavaScriptParent = 2
        JavascriptNode = 3
        ProjectParent = 4
        ProjectFolder = 5
        ProjectFile = 6
        Inherit = 7
        CurrentPage = 8
        Anchor = 9

    End Enum

#End Region

End Class
End Namespace
