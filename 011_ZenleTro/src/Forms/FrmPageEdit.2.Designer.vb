Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPageEdit
    Inherits DevExpress.XtraEditors.XtraForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPageEdit))
        Me.ContextMenuWE = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DisposerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuWEItemZindexLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuWEItemZindexNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuWEItemZindexBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuWEItemZindexFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBSIAlign = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBSIAlignLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBSIAlignVMiddle = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBSIAlignRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuBSIAlignTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBSIAlignHMiddle = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBSIAlignBottom = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuBSIAlignLeftSpace = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBSIAlignTopSpace = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuBBILock = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBBIDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuBBIDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PMHiddenElement = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BBISource = New DevExpress.XtraBars.BarButtonItem()
        Me.BEILeft = New DevExpress.XtraBars.BarEditItem()
        Me.SpinEditLeft = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.BEITop = New DevExpress.XtraBars.BarEditItem()
        Me.SpinEditTop = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.BEIWidth = New DevExpress.XtraBars.BarEditItem()
        Me.SpinEditWidth = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.BEIHeight = New DevExpress.XtraBars.BarEditItem()
        Me.SpinEditHeight = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.BSILabelPageSize = New DevExpress.XtraBars.BarStaticItem()
        Me.BSIValuePageSize = New DevExpress.XtraBars.BarStaticItem()
        Me.BSILabelPageTime = New DevExpress.XtraBars.BarStaticItem()
        Me.BSIValuePageTime = New DevExpress.XtraBars.BarStaticItem()
        Me.BSIPageTimeSpeed = New DevExpress.XtraBars.BarSubItem()
        Me.BBIActualiseBarInfos = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.ToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuWE.SuspendLayout()
        CType(Me.PMHiddenElement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuWE
        '
        Me.ContextMenuWE.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisposerToolStripMenuItem, Me.MenuBSIAlign, Me.ToolStripSeparator1, Me.MenuBBILock, Me.MenuBBIDuplicate, Me.ToolStripMenuItem3, Me.MenuBBIDelete})
        Me.ContextMenuWE.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuWE, "ContextMenuWE")
        '
        'DisposerToolStripMenuItem
        '
        Me.DisposerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuWEItemZindexLast, Me.MenuWEItemZindexNext, Me.MenuWEItemZindexBack, Me.MenuWEItemZindexFirst})
        resources.ApplyResources(Me.DisposerToolStripMenuItem, "DisposerToolStripMenuItem")
        Me.DisposerToolStripMenuItem.Name = "DisposerToolStripMenuItem"
        '
        'MenuWEItemZindexLast
        '
        resources.ApplyResources(Me.MenuWEItemZindexLast, "MenuWEItemZindexLast")
        Me.MenuWEItemZindexLast.Name = "MenuWEItemZindexLast"
        '
        'MenuWEItemZindexNext
        '
        resources.ApplyResources(Me.MenuWEItemZindexNext, "MenuWEItemZindexNext")
        Me.MenuWEItemZindexNext.Name = "MenuWEItemZindexNext"
        '
        'MenuWEItemZindexBack
        '
        resources.ApplyResources(Me.MenuWEItemZindexBack, "MenuWEItemZindexBack")
        Me.MenuWEItemZindexBack.Name = "MenuWEItemZindexBack"
        '
        'MenuWEItemZindexFirst
        '
        resources.ApplyResources(Me.MenuWEItemZindexFirst, "MenuWEItemZindexFirst")
        Me.MenuWEItemZindexFirst.Name = "MenuWEItemZindexFirst"
        '
        'MenuBSIAlign
        '
        Me.MenuBSIAlign.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuBSIAlignLeft, Me.MenuBSIAlignVMiddle, Me.MenuBSIAlignRight, Me.ToolStripMenuItem1, Me.MenuBSIAlignTop, Me.MenuBSIAlignHMiddle, Me.MenuBSIAlignBottom, Me.ToolStripMenuItem2, Me.MenuBSIAlignLeftSpace, Me.MenuBSIAlignTopSpace})
        resources.ApplyResources(Me.MenuBSIAlign, "MenuBSIAlign")
        Me.MenuBSIAlign.Name = "MenuBSIAlign"
        '
        'MenuBSIAlignLeft
        '
        Me.MenuBSIAlignLeft.Name = "MenuBSIAlignLeft"
        resources.ApplyResources(Me.MenuBSIAlignLeft, "MenuBSIAlignLeft")
        '
        'MenuBSIAlignVMiddle
        '
        Me.MenuBSIAlignVMiddle.Name = "MenuBSIAlignVMiddle"
        resources.ApplyResources(Me.MenuBSIAlignVMiddle, "MenuBSIAlignVMiddle")
        '
        'MenuBSIAlignRight
        '
        Me.MenuBSIAlignRight.Name = "MenuBSIAlignRight"
        resources.ApplyResources(Me.MenuBSIAlignRight, "MenuBSIAlignRight")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'MenuBSIAlignTop
        '
        Me.MenuBSIAlignTop.Name = "MenuBSIAlignTop"
        resources.ApplyResources(Me.MenuBSIAlignTop, "MenuBSIAlignTop")
        '
        'MenuBSIAlignHMiddle
        '
        Me.MenuBSIAlignHMiddle.Name = "MenuBSIAlignHMiddle"
        resources.ApplyResources(Me.MenuBSIAlignHMiddle, "MenuBSIAlignHMiddle")
        '
        'MenuBSIAlignBottom
        '
        Me.MenuBSIAlignBottom.Name = "MenuBSIAlignBottom"
        resources.ApplyResources(Me.MenuBSIAlignBottom, "MenuBSIAlignBottom")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'MenuBSIAlignLeftSpace
        '
        Me.MenuBSIAlignLeftSpace.Name = "MenuBSIAlignLeftSpace"
        resources.ApplyResources(Me.MenuBSIAlignLeftSpace, "MenuBSIAlignLeftSpace")
        '
        'MenuBSIAlignTopSpace
        '
        Me.MenuBSIAlignTopSpace.Name = "MenuBSIAlignTopSpace"
        resources.ApplyResources(Me.MenuBSIAlignTopSpace, "MenuBSIAlignTopSpace")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'MenuBBILock
        '
        resources.ApplyResources(Me.MenuBBILock, "MenuBBILock")
        Me.MenuBBILock.Name = "MenuBBILock"
        '
        'MenuBBIDuplicate
        '
        resources.ApplyResources(Me.MenuBBIDuplicate, "MenuBBIDuplicate")
        Me.MenuBBIDuplicate.Name = "MenuBBIDuplicate"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'MenuBBIDelete
        '
        resources.ApplyResources(Me.MenuBBIDelete, "MenuBBIDelete")
        Me.MenuBBIDelete.Name = "MenuBBIDelete"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "delete.png")
        Me.ImageList1.Images.SetKeyName(1, "copy.png")
        '
        'PMHiddenElement
        '
        Me.PMHiddenElement.Manager = Me.BarManager1
        Me.PMHiddenElement.Name = "PMHiddenElement"
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem1, Me.BSILabelPageSize, Me.BSIValuePageSize, Me.BSILabelPageTime, Me.BSIValuePageTime, Me.BBIActualiseBarInfos, Me.BSIPageTimeSpeed, Me.BarButtonItem2, Me.BEITop, Me.BEILeft, Me.BEIWidth, Me.BEIHeight, Me.BBISource})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 27
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.SpinEditTop, Me.SpinEditLeft, Me.SpinEditWidth, Me.SpinEditHeight})
        Me.BarManager1.StatusBar = Me.Bar1
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem2)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        Me.Bar2.Visible = False
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BarButtonItem2, "BarButtonItem2")
        Me.BarButtonItem2.Id = 14
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom 3"
        Me.Bar1.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBISource), New DevExpress.XtraBars.LinkPersistInfo(Me.BEILeft, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BEITop), New DevExpress.XtraBars.LinkPersistInfo(Me.BEIWidth), New DevExpress.XtraBars.LinkPersistInfo(Me.BEIHeight), New DevExpress.XtraBars.LinkPersistInfo(Me.BSILabelPageSize), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIValuePageSize), New DevExpress.XtraBars.LinkPersistInfo(Me.BSILabelPageTime), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIValuePageTime), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIPageTimeSpeed), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIActualiseBarInfos)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar1, "Bar1")
        '
        'BBISource
        '
        resources.ApplyResources(Me.BBISource, "BBISource")
        Me.BBISource.Glyph = CType(resources.GetObject("BBISource.Glyph"), System.Drawing.Image)
        Me.BBISource.Id = 26
        Me.BBISource.Name = "BBISource"
        Me.BBISource.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BEILeft
        '
        Me.BEILeft.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BEILeft.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.BEILeft, "BEILeft")
        Me.BEILeft.Edit = Me.SpinEditLeft
        Me.BEILeft.Id = 16
        Me.BEILeft.Name = "BEILeft"
        Me.BEILeft.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'SpinEditLeft
        '
        resources.ApplyResources(Me.SpinEditLeft, "SpinEditLeft")
        Me.SpinEditLeft.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SpinEditLeft.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditLeft.IsFloatValue = False
        Me.SpinEditLeft.Mask.EditMask = resources.GetString("SpinEditLeft.Mask.EditMask")
        Me.SpinEditLeft.Name = "SpinEditLeft"
        Me.SpinEditLeft.SpinStyle = DevExpress.XtraEditors.Controls.SpinStyles.Vertical
        '
        'BEITop
        '
        Me.BEITop.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BEITop.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.BEITop, "BEITop")
        Me.BEITop.Edit = Me.SpinEditTop
        Me.BEITop.Id = 15
        Me.BEITop.Name = "BEITop"
        Me.BEITop.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'SpinEditTop
        '
        resources.ApplyResources(Me.SpinEditTop, "SpinEditTop")
        Me.SpinEditTop.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SpinEditTop.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditTop.IsFloatValue = False
        Me.SpinEditTop.Mask.EditMask = resources.GetString("SpinEditTop.Mask.EditMask")
        Me.SpinEditTop.Name = "SpinEditTop"
        '
        'BEIWidth
        '
        Me.BEIWidth.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BEIWidth.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.BEIWidth, "BEIWidth")
        Me.BEIWidth.Edit = Me.SpinEditWidth
        Me.BEIWidth.Id = 17
        Me.BEIWidth.Name = "BEIWidth"
        Me.BEIWidth.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'SpinEditWidth
        '
        resources.ApplyResources(Me.SpinEditWidth, "SpinEditWidth")
        Me.SpinEditWidth.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SpinEditWidth.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditWidth.IsFloatValue = False
        Me.SpinEditWidth.Mask.EditMask = resources.GetString("SpinEditWidth.Mask.EditMask")
        Me.SpinEditWidth.MaxValue = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.SpinEditWidth.Name = "SpinEditWidth"
        Me.SpinEditWidth.SpinStyle = DevExpress.XtraEditors.Controls.SpinStyles.Vertical
        '
        'BEIHeight
        '
        Me.BEIHeight.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BEIHeight.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.BEIHeight, "BEIHeight")
        Me.BEIHeight.Edit = Me.SpinEditHeight
        Me.BEIHeight.Id = 18
        Me.BEIHeight.Name = "BEIHeight"
        Me.BEIHeight.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'SpinEditHeight
        '
        resources.ApplyResources(Me.SpinEditHeight, "SpinEditHeight")
        Me.SpinEditHeight.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SpinEditHeight.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditHeight.IsFloatValue = False
        Me.SpinEditHeight.Mask.EditMask = resources.GetString("SpinEditHeight.Mask.EditMask")
        Me.SpinEditHeight.Name = "SpinEditHeight"
        '
        'BSILabelPageSize
        '
        Me.BSILabelPageSize.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BSILabelPageSize.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BSILabelPageSize.Appearance.Options.UseFont = True
        Me.BSILabelPageSize.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.BSILabelPageSize, "BSILabelPageSize")
        Me.BSILabelPageSize.Id = 7
        Me.BSILabelPageSize.Name = "BSILabelPageSize"
        Me.BSILabelPageSize.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BSIValuePageSize
        '
        Me.BSIValuePageSize.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BSIValuePageSize.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BSIValuePageSize.Appearance.Options.UseFont = True
        Me.BSIValuePageSize.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.BSIValuePageSize, "BSIValuePageSize")
        Me.BSIValuePageSize.Id = 8
        Me.BSIValuePageSize.Name = "BSIValuePageSize"
        Me.BSIValuePageSize.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BSILabelPageTime
        '
        Me.BSILabelPageTime.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BSILabelPageTime.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BSILabelPageTime.Appearance.Options.UseFont = True
        Me.BSILabelPageTime.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.BSILabelPageTime, "BSILabelPageTime")
        Me.BSILabelPageTime.Id = 9
        Me.BSILabelPageTime.Name = "BSILabelPageTime"
        Me.BSILabelPageTime.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BSIValuePageTime
        '
        Me.BSIValuePageTime.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BSIValuePageTime.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BSIValuePageTime.Appearance.Options.UseFont = True
        Me.BSIValuePageTime.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.BSIValuePageTime, "BSIValuePageTime")
        Me.BSIValuePageTime.Id = 10
        Me.BSIValuePageTime.Name = "BSIValuePageTime"
        Me.BSIValuePageTime.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BSIPageTimeSpeed
        '
        Me.BSIPageTimeSpeed.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BSIPageTimeSpeed.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BSIPageTimeSpeed.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.BSIPageTimeSpeed, "BSIPageTimeSpeed")
        Me.BSIPageTimeSpeed.Id = 13
        Me.BSIPageTimeSpeed.Name = "BSIPageTimeSpeed"
        '
        'BBIActualiseBarInfos
        '
        Me.BBIActualiseBarInfos.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        resources.ApplyResources(Me.BBIActualiseBarInfos, "BBIActualiseBarInfos")
        Me.BBIActualiseBarInfos.Glyph = CType(resources.GetObject("BBIActualiseBarInfos.Glyph"), System.Drawing.Image)
        Me.BBIActualiseBarInfos.Id = 11
        Me.BBIActualiseBarInfos.Name = "BBIActualiseBarInfos"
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
        'BarButtonItem1
        '
        resources.ApplyResources(Me.BarButtonItem1, "BarButtonItem1")
        Me.BarButtonItem1.Id = 1
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'ToolTipController
        '
        Me.ToolTipController.InitialDelay = 1
        Me.ToolTipController.ToolTipLocation = DevExpress.Utils.ToolTipLocation.TopCenter
        Me.ToolTipController.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'FrmPageEdit
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "FrmPageEdit"
        Me.ContextMenuWE.ResumeLayout(False)
        CType(Me.PMHiddenElement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuWE As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DisposerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuWEItemZindexLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBBILock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuWEItemZindexNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuWEItemZindexBack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuWEItemZindexFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuBBIDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBSIAlign As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBSIAlignLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBSIAlignVMiddle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBSIAlignRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuBSIAlignTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBSIAlignHMiddle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBSIAlignBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuBSIAlignLeftSpace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBSIAlignTopSpace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BSILabelPageSize As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BSIValuePageSize As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BSILabelPageTime As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BSIValuePageTime As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BBIActualiseBarInfos As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSIPageTimeSpeed As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BEITop As DevExpress.XtraBars.BarEditItem
    Friend WithEvents BEILeft As DevExpress.XtraBars.BarEditItem
    Friend WithEvents BEIWidth As DevExpress.XtraBars.BarEditItem
    Friend WithEvents BEIHeight As DevExpress.XtraBars.BarEditItem
    Friend WithEvents MenuBBIDuplicate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BBISource As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
End Namespace
