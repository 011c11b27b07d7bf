Imports DevExpress.Utils
Namespace Controls
Partial Friend NotInheritable Class CtlSiteMap
    Inherits zenleTro.OEXtraUserControl

    Friend WithEvents TreeListSiteMap As OEXtraTreeList
    Friend WithEvents BarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarBtn_Refresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubAdd As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarBtnItem_addFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarBtnItem_addFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarBtnItem_addRessource As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarBtn_Delete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ToolTipController As DevExpress.Utils.ToolTipController
    Friend WithEvents ObjectName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents Extension As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents CreationDate As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents UpdateDate As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TeamWorkInfo As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IsLock As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents UserLocking As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents DateLocking As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ObjectSize As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BarBtnItem_Template As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents TypeNode As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents Serial As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BarBtn_DuplicateToTemplate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubDuplicate As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBIDuplicate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIDuplicateToTemplate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIDuplicateToPage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarBtn_MEL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Score As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BarBtn_ScoresVisible As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarBtn_Share As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SkinsImages16 As zenleTro.SkinsImages16
    Friend WithEvents BarBottom As DevExpress.XtraBars.Bar
    Friend WithEvents PMNewRessource As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMNewFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMNewFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMNew As DevExpress.XtraBars.BarSubItem
    Friend WithEvents PMAddTemplate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMOpen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PMSave As DevExpress.XtraBars.BarButtonItem
End Class
End Namespace
