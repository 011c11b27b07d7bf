Imports DevExpress.XtraEditors

Namespace DB.DBForm
Partial Class FrmDBEditPackInfo
    Inherits OEXtraForm

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TCategory As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TID As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TAuthor As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TSortVal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TDescription As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents TVersion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelLoadFile As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelCapture As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelCaptureOptions As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PIcon As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents TCGPages As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents LCGGeneral As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LBIncompatiblePacks As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents COneCopy As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents BAddIncompatible As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BRemoveIncompatible As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem21 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TLAllPacks As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TLColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents LCGParameters As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LCGAdvanced As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem20 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BRemovePage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LBAllParams As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents BAddPage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LBPages As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LayoutControlGroup6 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem6 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem7 As DevExpress.XtraLayout.EmptySpaceItem

End Class
End Namespace
