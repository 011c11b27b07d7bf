Namespace Forms.Main
Partial Friend NotInheritable Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents RPGElementFont As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBGElementFontStyle As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BBIElementFontBold As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementFontItalic As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementFontUnderline As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementFontName As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBGElementFont As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BBGElementFontAlign As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BBIElementFontColor As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementFontAlignLeft As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementFontAlignCenter As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementFontAlignRight As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementFontJustify As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RPGElementModels As DevExpress.XtraBars.Ribbon.RibbonPageGroup
End Class
End Namespace
