Imports DevExpress.XtraBars
Imports zenleTro.Contents
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraTreeList
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports System.ComponentModel
Imports DevExpress.XtraVerticalGrid
Imports DevExpress.XtraVerticalGrid.Rows
Imports DevExpress.XtraEditors.ViewInfo

Imports zenleTro.Controls


Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class FrmPageEdit
    Inherits DevExpress.XtraEditors.XtraForm

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPageEdit))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PMHiddenElement = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.BarHiddenElement = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.PMUnitBBIpx = New DevExpress.XtraBars.BarButtonItem()
        Me.PMUnitBBIpercent = New DevExpress.XtraBars.BarButtonItem()
        Me.PMUnitBBIem = New DevExpress.XtraBars.BarButtonItem()
        Me.PMUnitBBIrem = New DevExpress.XtraBars.BarButtonItem()
        Me.PMUnitBBIpt = New DevExpress.XtraBars.BarButtonItem()
        Me.PMUnitBBIauto = New DevExpress.XtraBars.BarButtonItem()
        Me.SpinEditTop = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.SpinEditLeft = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.SpinEditWidth = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.SpinEditHeight = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.SpinEditRight = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.SpinEditBottom = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.ToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.PopupMenuUnit = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.PopupMenuElement = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.ImgColl16 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.DefaultToolTipController1 = New DevExpress.Utils.DefaultToolTipController(Me.components)
        Me.CtlBrowserMedia = New zenleTro.Controls.CtlBrowserMedia()
        CType(Me.PMHiddenElement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenuUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenuElement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgColl16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "delete.png")
        Me.ImageList1.Images.SetKeyName(1, "copy.png")
        Me.ImageList1.Images.SetKeyName(2, "documents_new.png")
        '
        'PMHiddenElement
        '
        Me.PMHiddenElement.Manager = Me.BarManager
        Me.PMHiddenElement.Name = "PMHiddenElement"
        '
        'BarManager
        '
        Me.BarManager.AllowCustomization = False
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.BarHiddenElement})
        Me.BarManager.Categories.AddRange(New DevExpress.XtraBars.BarManagerCategory() {CType(resources.GetObject("BarManager.Categories"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("BarManager.Categories1"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("BarManager.Categories2"), DevExpress.XtraBars.BarManagerCategory)})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.PMUnitBBIpx, Me.PMUnitBBIpercent, Me.PMUnitBBIem, Me.PMUnitBBIrem, Me.PMUnitBBIpt, Me.PMUnitBBIauto})
        Me.BarManager.MainMenu = Me.BarHiddenElement
        Me.BarManager.MaxItemId = 74
        Me.BarManager.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.SpinEditTop, Me.SpinEditLeft, Me.SpinEditWidth, Me.SpinEditHeight, Me.SpinEditRight, Me.SpinEditBottom})
        Me.BarManager.ToolTipController = Me.ToolTipController
        Me.BarManager.TransparentEditors = True
        '
        'BarHiddenElement
        '
        Me.BarHiddenElement.BarName = "Main menu"
        Me.BarHiddenElement.DockCol = 0
        Me.BarHiddenElement.DockRow = 0
        Me.BarHiddenElement.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.BarHiddenElement.OptionsBar.AllowQuickCustomization = False
        Me.BarHiddenElement.OptionsBar.DisableClose = True
        Me.BarHiddenElement.OptionsBar.DisableCustomization = True
        Me.BarHiddenElement.OptionsBar.DrawDragBorder = False
        Me.BarHiddenElement.OptionsBar.MultiLine = True
        Me.BarHiddenElement.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.BarHiddenElement, "BarHiddenElement")
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
        '
        'PMUnitBBIpx
        '
        resources.ApplyResources(Me.PMUnitBBIpx, "PMUnitBBIpx")
        Me.PMUnitBBIpx.CategoryGuid = New System.Guid("cb51f5a8-1863-4d2e-826a-1be3593ef27d")
        Me.PMUnitBBIpx.Id = 58
        Me.PMUnitBBIpx.Name = "PMUnitBBIpx"
        Me.PMUnitBBIpx.Tag = "px"
        '
        'PMUnitBBIpercent
        '
        resources.ApplyResources(Me.PMUnitBBIpercent, "PMUnitBBIpercent")
        Me.PMUnitBBIpercent.CategoryGuid = New System.Guid("cb51f5a8-1863-4d2e-826a-1be3593ef27d")
        Me.PMUnitBBIpercent.Id = 59
        Me.PMUnitBBIpercent.Name = "PMUnitBBIpercent"
        Me.PMUnitBBIpercent.Tag = "%"
        '
        'PMUnitBBIem
        '
        resources.ApplyResources(Me.PMUnitBBIem, "PMUnitBBIem")
        Me.PMUnitBBIem.CategoryGuid = New System.Guid("cb51f5a8-1863-4d2e-826a-1be3593ef27d")
        Me.PMUnitBBIem.Id = 62
        Me.PMUnitBBIem.Name = "PMUnitBBIem"
        Me.PMUnitBBIem.Tag = "em"
        '
        'PMUnitBBIrem
        '
        resources.ApplyResources(Me.PMUnitBBIrem, "PMUnitBBIrem")
        Me.PMUnitBBIrem.CategoryGuid = New System.Guid("cb51f5a8-1863-4d2e-826a-1be3593ef27d")
        Me.PMUnitBBIrem.Id = 63
        Me.PMUnitBBIrem.Name = "PMUnitBBIrem"
        Me.PMUnitBBIrem.Tag = "rem"
        '
        'PMUnitBBIpt
        '
        resources.ApplyResources(Me.PMUnitBBIpt, "PMUnitBBIpt")
        Me.PMUnitBBIpt.CategoryGuid = New System.Guid("cb51f5a8-1863-4d2e-826a-1be3593ef27d")
        Me.PMUnitBBIpt.Id = 64
        Me.PMUnitBBIpt.Name = "PMUnitBBIpt"
        Me.PMUnitBBIpt.Tag = "pt"
        '
        'PMUnitBBIauto
        '
        resources.ApplyResources(Me.PMUnitBBIauto, "PMUnitBBIauto")
        Me.PMUnitBBIauto.CategoryGuid = New System.Guid("cb51f5a8-1863-4d2e-826a-1be3593ef27d")
        Me.PMUnitBBIauto.Id = 65
        Me.PMUnitBBIauto.Name = "PMUnitBBIauto"
        Me.PMUnitBBIauto.Tag = "<auto>"
        '
        'SpinEditTop
        '
        Me.SpinEditTop.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(Me.SpinEditTop, "SpinEditTop")
        Me.SpinEditTop.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SpinEditTop.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditTop.Mask.MaskType = CType(resources.GetObject("SpinEditTop.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.SpinEditTop.Name = "SpinEditTop"
        '
        'SpinEditLeft
        '
        Me.SpinEditLeft.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(Me.SpinEditLeft, "SpinEditLeft")
        Me.SpinEditLeft.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SpinEditLeft.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditLeft.Mask.MaskType = CType(resources.GetObject("SpinEditLeft.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.SpinEditLeft.Name = "SpinEditLeft"
        Me.SpinEditLeft.SpinStyle = DevExpress.XtraEditors.Controls.SpinStyles.Vertical
        '
        'SpinEditWidth
        '
        Me.SpinEditWidth.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(Me.SpinEditWidth, "SpinEditWidth")
        Me.SpinEditWidth.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SpinEditWidth.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditWidth.Mask.MaskType = CType(resources.GetObject("SpinEditWidth.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.SpinEditWidth.Name = "SpinEditWidth"
        Me.SpinEditWidth.SpinStyle = DevExpress.XtraEditors.Controls.SpinStyles.Vertical
        '
        'SpinEditHeight
        '
        Me.SpinEditHeight.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(Me.SpinEditHeight, "SpinEditHeight")
        Me.SpinEditHeight.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SpinEditHeight.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditHeight.Mask.MaskType = CType(resources.GetObject("SpinEditHeight.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.SpinEditHeight.Name = "SpinEditHeight"
        '
        'SpinEditRight
        '
        Me.SpinEditRight.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(Me.SpinEditRight, "SpinEditRight")
        Me.SpinEditRight.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SpinEditRight.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditRight.Mask.MaskType = CType(resources.GetObject("SpinEditRight.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.SpinEditRight.Name = "SpinEditRight"
        Me.SpinEditRight.SpinStyle = DevExpress.XtraEditors.Controls.SpinStyles.Vertical
        '
        'SpinEditBottom
        '
        Me.SpinEditBottom.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(Me.SpinEditBottom, "SpinEditBottom")
        Me.SpinEditBottom.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SpinEditBottom.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditBottom.Mask.MaskType = CType(resources.GetObject("SpinEditBottom.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.SpinEditBottom.Name = "SpinEditBottom"
        '
        'ToolTipController
        '
        Me.ToolTipController.InitialDelay = 1
        Me.ToolTipController.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'PopupMenuUnit
        '
        Me.PopupMenuUnit.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.PMUnitBBIpx), New DevExpress.XtraBars.LinkPersistInfo(Me.PMUnitBBIpercent), New DevExpress.XtraBars.LinkPersistInfo(Me.PMUnitBBIem), New DevExpress.XtraBars.LinkPersistInfo(Me.PMUnitBBIrem), New DevExpress.XtraBars.LinkPersistInfo(Me.PMUnitBBIpt)})
        Me.PopupMenuUnit.Manager = Me.BarManager
        Me.PopupMenuUnit.Name = "PopupMenuUnit"
        '
        'PopupMenuElement
        '
        Me.PopupMenuElement.Manager = Me.BarManager
        Me.PopupMenuElement.Name = "PopupMenuElement"
        '
        'ImgColl16
        '
        Me.ImgColl16.ImageStream = CType(resources.GetObject("ImgColl16.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImgColl16.Images.SetKeyName(0, "window_view.png")
        Me.ImgColl16.Images.SetKeyName(1, "window_edit.png")
        Me.ImgColl16.Images.SetKeyName(2, "window_add.png")
        Me.ImgColl16.Images.SetKeyName(3, "console_error.png")
        Me.ImgColl16.Images.SetKeyName(4, "window_edit_elem")
        Me.ImgColl16.Images.SetKeyName(5, "ico_css")
        Me.ImgColl16.Images.SetKeyName(6, "ico_htm")
        Me.ImgColl16.Images.SetKeyName(7, "ico_js")
        Me.ImgColl16.Images.SetKeyName(8, "ico_php")
        '
        'DefaultToolTipController1
        '
        '
        'CtlBrowserMedia
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.CtlBrowserMedia, CType(resources.GetObject("CtlBrowserMedia.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        resources.ApplyResources(Me.CtlBrowserMedia, "CtlBrowserMedia")
        Me.CtlBrowserMedia.Name = "CtlBrowserMedia"
        '
        'FrmPageEdit
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me, CType(resources.GetObject("$this.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CtlBrowserMedia)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.HelpButton = True
        Me.Name = "FrmPageEdit"
        Me.ShowIcon = False
        CType(Me.PMHiddenElement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenuUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenuElement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgColl16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MemoEditJsLog As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents ToolTipController As DevExpress.Utils.ToolTipController
    Friend WithEvents PMHiddenElement As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents BarHiddenElement As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents SpinEditTop As RepositoryItemSpinEdit
    Friend WithEvents SpinEditLeft As RepositoryItemSpinEdit
    Friend WithEvents SpinEditWidth As RepositoryItemSpinEdit
    Friend WithEvents SpinEditHeight As RepositoryItemSpinEdit

    Friend WithEvents PopupMenuElement As PopupMenu
    Friend WithEvents ImgColl16 As DevExpress.Utils.ImageCollection
    Friend WithEvents PopupMenuUnit As PopupMenu
    Friend WithEvents PMUnitBBIpx As BarButtonItem
    Friend WithEvents PMUnitBBIpercent As BarButtonItem
    Friend WithEvents PMUnitBBIem As BarButtonItem
    Friend WithEvents PMUnitBBIrem As BarButtonItem
    Friend WithEvents PMUnitBBIpt As BarButtonItem
    Friend WithEvents PMUnitBBIauto As BarButtonItem
    Friend WithEvents DefaultToolTipController1 As DevExpress.Utils.DefaultToolTipController
    Friend WithEvents SpinEditRight As RepositoryItemSpinEdit
    Friend WithEvents SpinEditBottom As RepositoryItemSpinEdit
    Friend WithEvents CtlBrowserMedia As Controls.CtlBrowserMedia
End Class
End Namespace
