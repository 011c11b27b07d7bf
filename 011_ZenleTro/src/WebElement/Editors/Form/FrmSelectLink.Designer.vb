Namespace WebElement.Editors.Form
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelectLink
    Inherits zenleTro.OEXtraForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControlLink As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents Tab_Link As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents TextEditExterneLink As DevExpress.XtraEditors.TextEdit
    Friend WithEvents AutoCultureCheck As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DDL_languageListe As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents LabelConsigne As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TreeList As DevExpress.XtraTreeList.TreeList
    Friend WithEvents PresentationName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents Extension As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BaseName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents FullName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents Tab_Target As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents CheckEditLeftAuto As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEditTopAuto As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SpinEditLeft As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents SpinEditTop As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents SpinEditHeight As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents RadioGroupTarget As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents SpinEditWidth As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents CheckedListBoxOptions As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents LayoutControlGroupPopup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents SimpleSeparator2 As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents ButtonOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ButtonCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ICTreeList As DevExpress.Utils.ImageCollection
    Friend WithEvents TreeListBlending As DevExpress.XtraTreeList.Blending.XtraTreeListBlending
    Friend WithEvents GroupePopup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents ICFlag As DevExpress.Utils.ImageCollection
    Friend WithEvents TypeNode As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents DDBFreeUrlType As DevExpress.XtraEditors.DropDownButton
    Friend WithEvents PMProtocol As DevExpress.XtraBars.PopupMenu
    Friend WithEvents FreeUrlTypeLocal As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents FreeUrlTypeMail As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BMPopUp As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents FreeUrlTypeJS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutLanguage As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutAuto As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutTextEditExterneLink As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents FreeUrlTypeHttp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents FreeUrlTypeHttps As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Tab_Advenced As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LayoutControl3 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents CBEAttrRel As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarDockControl3 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl4 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl2 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl1 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BMToolBar As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BSILangue As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBIOpenTabWindow As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIOpenTabAdv As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LayoutControl4 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents TEResult As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BBIOpenTabLink As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemImageComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents TEFilter As DevExpress.XtraEditors.TextEdit
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
