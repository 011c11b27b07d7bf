Imports DevExpress.XtraRichEdit.Forms
Imports DevExpress.XtraRichEdit
Imports ZenleTro.Classes
Namespace Forms.Main
Partial Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents RepositoryItemRichEditStyleEdit1 As DevExpress.XtraRichEdit.Design.RepositoryItemRichEditStyleEdit
    Friend WithEvents RepositoryItemFontEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemFontEdit
    Friend WithEvents RepositoryItemRichEditFontSizeEdit1 As DevExpress.XtraRichEdit.Design.RepositoryItemRichEditFontSizeEdit
    Friend WithEvents ThumbnailPageWatcher As System.IO.FileSystemWatcher
    Friend WithEvents BBIElementLinkStyles As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementLinkUpdate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementLinkDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem2 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBGElementFontTools As DevExpress.XtraBars.BarButtonGroup
End Class
End Namespace
