Namespace Forms.Main
Partial Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents BBIElementFontSize As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMFontSizeBEISizeEditor As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents ToolTipControllerRibbon As DevExpress.Utils.ToolTipController
    Friend WithEvents BBIElementModels As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GDDModels As DevExpress.XtraBars.Ribbon.GalleryDropDown
    Friend WithEvents GDDModelsBBIPlus As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementAdvencedSaveModel As DevExpress.XtraBars.BarButtonItem
End Class
End Namespace
