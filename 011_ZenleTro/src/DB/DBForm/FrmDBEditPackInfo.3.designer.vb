Namespace DB.DBForm
Partial Class FrmDBEditPackInfo
    Inherits OEXtraForm

    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem22 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BAssignParamToPage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BDownPage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BUpPage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem24 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem25 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BRemoveParam As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BEditParam As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BNewParam As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem27 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem28 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem29 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem26 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TPageName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LCGWizardPage As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem30 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CPageExpert As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LBPageParams As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents TPageDescription As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LayoutControlItem31 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem32 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem33 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CBLang As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutControlItem34 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlHelp1 As Global.zenleTro.Controls.CtlHelp
    Friend WithEvents LayoutControlItem35 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents BPageParamDown As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BPageParamUp As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem36 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem8 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem37 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BRemovePageParam As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem38 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BAutoAddParams As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem39 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BRegenerateID As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem40 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TWikiCategory As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem41 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TWikiPack As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem42 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CNoHomePage As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem43 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LCGAutoInstall As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents TPagePath As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem45 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem9 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem44 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CEEnableAutoInstall As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents TInstallFinalText As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents TInstallIntroText As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents TCategoryDescription As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LayoutControlItem46 As DevExpress.XtraLayout.LayoutControlItem

End Class
End Namespace
