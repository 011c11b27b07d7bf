Imports DevExpress.LookAndFeel

Namespace Forms
Partial Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents DockPanelDebugJS As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ControlContainer2 As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents CtlDebugJS As zenleTro.Controls.CtlDebug
    Friend WithEvents BBIAppPrevisu As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSIHelpBBIBug As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents TimerStart As Timer
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMTextBBILinkStyles As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMTextBBICreateLink As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMTextBBIUnlink As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMNavigator As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BBIProjectPagesHtaccess As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageManagementSecurityAdd As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageManagementSecurityDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GDDFontBBIDefault As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIAppSaveAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIAppPageRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents TimerError As Timer
    Friend WithEvents TimerCheckVersion As System.Windows.Forms.Timer
    Friend WithEvents BSIAppLanguages As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BSIAppLanguagesFR As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSIAppLanguagesEN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RPSelection As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RPGSelectionZindex As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RPGSelectionAlign As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RPGSelectionElement As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BBISelectionSupFirst As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionSupOver As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionSupUnder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionSupLast As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionAlignRight As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBGSelectAlign1 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BBISelectionAlignLeft As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionAlignVMiddle As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBGSelectAlign2 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BBGSelectAlign3 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BBISelectionAlignTop As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionAlignHMiddle As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionAlignBottom As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionAlignRepartirL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionAlignRepartirH As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionElementLock As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionElementDuplicate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBISelectionElementDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIProjectFavIcon As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageManagementServerScripts As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSIPageManagementStyles As DevExpress.XtraBars.BarSubItem
    Friend WithEvents PMListServerScripts As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BBIProjetLocalPublication As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextRemoveFormat As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DockPanelElementMap As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents ControlContainer3 As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents CtlElementMap As zenleTro.Controls.CtlElementMap
    Friend WithEvents panelContainerMap As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents BBI_Reinit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPageManagementConsole As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSIHelpBBIWiki As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementAdvencedClear As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextUnorderedList As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextOrderedList As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextIndent As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIElementTextOutdent As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBGElementTextAdv As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents PMText As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BBIElementTextPlusPopup As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMTextBBICharacterPlus As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMTextBBIInsertImage As DevExpress.XtraBars.BarButtonItem
End Class
End Namespace
