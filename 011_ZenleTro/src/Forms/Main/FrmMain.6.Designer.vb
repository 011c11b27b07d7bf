Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports zenleTro.Controls

Namespace Forms.Main
Partial Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents BBISelectionElementDuplicate As BarButtonItem
    Friend WithEvents BBISelectionElementDelete As BarButtonItem
    Friend WithEvents BBIProjectFavIcon As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageManagementServerScripts As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSIPageManagementStyles As DevExpress.XtraBars.BarSubItem
    Friend WithEvents PMListServerScripts As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BBIProjetLocalPublication As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBGElementTextTools As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BBIElementTextRemoveFormat As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DockPanelElementMap As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ControlContainer3 As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents CtlElementMap As CtlElementMap
    Friend WithEvents panelContainerMap As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents BBI_Reinit As BarButtonItem
    Friend WithEvents BBIPageManagementConsole As BarButtonItem
    Friend WithEvents BSIHelpBBIWiki As BarButtonItem
    Friend WithEvents BBIElementAdvencedClear As BarButtonItem
    Friend WithEvents BBIElementTextUnorderedList As BarButtonItem
    Friend WithEvents BBIElementTextOrderedList As BarButtonItem
    Friend WithEvents BBIElementTextIndent As BarButtonItem
    Friend WithEvents BBIElementTextOutdent As BarButtonItem
    Friend WithEvents BBGElementTextAdv As BarButtonGroup
    Friend WithEvents PMText As PopupMenu
    Friend WithEvents BBIElementTextPlusPopup As BarButtonItem
    Friend WithEvents PMTextBBICharacterPlus As BarButtonItem
    Friend WithEvents PMTextBBIInsertImage As BarButtonItem
    Friend WithEvents PMTextBBISubscript As BarButtonItem
    Friend WithEvents PMTextBBISuperscript As BarButtonItem
    Friend WithEvents PMTextBBIStrikeThrough As BarButtonItem
    Friend WithEvents GDDSpecialCharacter As Ribbon.GalleryDropDown
    Friend WithEvents BSIHelpBBIStartupPage As BarButtonItem
    Friend WithEvents BSIElementModel As BarSubItem
    Friend WithEvents BBIElementModelPlusSaveNew As BarButtonItem
    Friend WithEvents BIElementModelName As BarStaticItem
    Friend WithEvents BBIElementModelPlusEdit As BarButtonItem
    Friend WithEvents BBIElementModelPlusSave As BarButtonItem
    Friend WithEvents ToolTipCPM As DevExpress.Utils.ToolTipController
    Friend WithEvents DockPanelPack As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ControlContainer4 As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents CtlElementPack As CtlElementPack
    Friend WithEvents RPGElementInsert As Ribbon.RibbonPageGroup
    Friend WithEvents RPGElementLink As Ribbon.RibbonPageGroup
    Friend WithEvents GDDFontBSIAdd As BarSubItem
    Friend WithEvents GDDFontBBIAddFile As BarButtonItem
    Friend WithEvents GDDFontBSIDownload As BarSubItem
    Friend WithEvents GDDFontBBIDownloadMyFont As BarButtonItem
    Friend WithEvents GDDFontBBIRight As BarButtonItem
    Friend WithEvents GDDFontBSIDelete As BarSubItem
    Friend WithEvents GDDFontBSIFreeFont As BarSubItem
    Friend WithEvents GDDFontBBIDownloadFontCom As BarButtonItem
    Friend WithEvents BSIPageDocumentGrid As BarSubItem
    Friend WithEvents BBIPageDocumentGridActivate As BarButtonItem
    Friend WithEvents BEIPageDocumentGridWidth As BarEditItem
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents BEIPageDocumentGridHeight As BarEditItem
    Friend WithEvents RepositoryItemSpinEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents RPGSelectionCenter As Ribbon.RibbonPageGroup
    Friend WithEvents PMCenterStylesZones As PopupMenu
    Friend WithEvents BCISelectionCenterV As BarCheckItem
    Friend WithEvents BCISelectionCenterH As BarCheckItem
    Friend WithEvents BBI_DB As BarButtonItem
    Friend WithEvents GDDColorBBIPipette As BarButtonItem
    Friend WithEvents BBIProjectTranslation As BarButtonItem
    Friend WithEvents RPGProjectTranslation As Ribbon.RibbonPageGroup
    Friend WithEvents BBIProjectOperations As BarButtonItem
    Friend WithEvents PMProjOperations As PopupMenu
    Friend WithEvents PMPrOp_Notes As BarButtonItem
    Friend WithEvents PMZoomBBI50 As BarButtonItem
    Friend WithEvents PMZoomBBI75 As BarButtonItem
    Friend WithEvents BBIProjectTranslationList As BarButtonItem
    Friend WithEvents BBIPageStyleSizePubl_Width As BarSubItem
    Friend WithEvents BBIPageStyleSizePubl As BarSubItem
    Friend WithEvents BBIPageStyleSizePubl_Height As BarSubItem
    Friend WithEvents BBIPageStyleSizePubl_Width_Default As BarCheckItem
    Friend WithEvents BBIPageStyleSizePubl_Width_100 As BarCheckItem
    Friend WithEvents BBIPageStyleSizePubl_Height_Default As BarCheckItem
    Friend WithEvents BBIPageStyleSizePubl_Height_Adapt As BarCheckItem
    Friend WithEvents BBIPageStyleSizePubl_Height_AutoRel As BarCheckItem
    Friend WithEvents BBIPageStylesFullScreen As BarButtonItem
    Friend WithEvents RPGSelectionSize As Ribbon.RibbonPageGroup
    Friend WithEvents PMElemSize As PopupMenu
    Friend WithEvents PMElemSizeBCIPx As BarCheckItem
    Friend WithEvents PMElemSizeBCIPercent As BarCheckItem
    Friend WithEvents PMElemSizeBCIAuto As BarCheckItem
    Friend WithEvents BBISizeWidth As BarButtonItem
    Friend WithEvents BBISizeHeight As BarButtonItem
    Friend WithEvents BarCheckItem2 As BarCheckItem
    Friend WithEvents BarCheckItem3 As BarCheckItem
    Friend WithEvents BCISizeWidthPx As BarCheckItem
    Friend WithEvents BCISizeWidthPercent As BarCheckItem
    Friend WithEvents PMElemSizeBCI100Percent As BarCheckItem
    Friend WithEvents PMPageResponsive As PopupMenu
    Friend WithEvents PMPageRespBBIPageFullScreen As BarButtonItem
    Friend WithEvents BBGAppLike As BarButtonGroup
End Class
End Namespace
