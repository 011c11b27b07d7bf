<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class FrmOptimizeImage
    Inherits OEXtraForm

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

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOptimizeImage))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.LabelTotal = New DevExpress.XtraEditors.LabelControl()
        Me.LabelSizeResult = New DevExpress.XtraEditors.LabelControl()
        Me.LabelSizeSource = New DevExpress.XtraEditors.LabelControl()
        Me.LabelPageCount = New DevExpress.XtraEditors.LabelControl()
        Me.SBBack = New DevExpress.XtraEditors.SimpleButton()
        Me.SBNext = New DevExpress.XtraEditors.SimpleButton()
        Me.SBOK = New DevExpress.XtraEditors.SimpleButton()
        Me.SBCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.CtlBrowser = New zenleTro.CtlBrowser()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutTotal = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BBIActivateOpt = New DevExpress.XtraBars.BarButtonItem()
        Me.BSIExportFormat = New DevExpress.XtraBars.BarSubItem()
        Me.BBIPNG = New DevExpress.XtraBars.BarButtonItem()
        Me.PMPNG = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BBIJPEG = New DevExpress.XtraBars.BarButtonItem()
        Me.PMJPEG = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BBIGIF = New DevExpress.XtraBars.BarButtonItem()
        Me.PMGIF = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BEIColor = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemColorEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemColorEdit()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItem2 = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItem3 = New DevExpress.XtraBars.BarCheckItem()
        Me.BBIJPEGComp0 = New DevExpress.XtraBars.BarCheckItem()
        Me.BBIJPEGComp95 = New DevExpress.XtraBars.BarCheckItem()
        Me.BBIJPEGComp90 = New DevExpress.XtraBars.BarCheckItem()
        Me.BBIJPEGComp85 = New DevExpress.XtraBars.BarCheckItem()
        Me.BBIJPEGComp80 = New DevExpress.XtraBars.BarCheckItem()
        Me.BBIJPEGComp75 = New DevExpress.XtraBars.BarCheckItem()
        Me.BBIJPEGComp70 = New DevExpress.XtraBars.BarCheckItem()
        Me.BBIJPEGComp65 = New DevExpress.XtraBars.BarCheckItem()
        Me.BBIJPEGComp60 = New DevExpress.XtraBars.BarCheckItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMPNG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMJPEG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMGIF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemColorEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.LabelTotal)
        Me.LayoutControl1.Controls.Add(Me.LabelSizeResult)
        Me.LayoutControl1.Controls.Add(Me.LabelSizeSource)
        Me.LayoutControl1.Controls.Add(Me.LabelPageCount)
        Me.LayoutControl1.Controls.Add(Me.SBBack)
        Me.LayoutControl1.Controls.Add(Me.SBNext)
        Me.LayoutControl1.Controls.Add(Me.SBOK)
        Me.LayoutControl1.Controls.Add(Me.SBCancel)
        Me.LayoutControl1.Controls.Add(Me.CtlBrowser)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'LabelTotal
        '
        Me.LabelTotal.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTotal.Appearance.ForeColor = System.Drawing.Color.Red
        Me.LabelTotal.Appearance.Options.UseFont = True
        Me.LabelTotal.Appearance.Options.UseForeColor = True
        resources.ApplyResources(Me.LabelTotal, "LabelTotal")
        Me.LabelTotal.Name = "LabelTotal"
        Me.LabelTotal.StyleController = Me.LayoutControl1
        '
        'LabelSizeResult
        '
        Me.LabelSizeResult.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSizeResult.Appearance.ForeColor = System.Drawing.Color.Red
        Me.LabelSizeResult.Appearance.Options.UseFont = True
        Me.LabelSizeResult.Appearance.Options.UseForeColor = True
        resources.ApplyResources(Me.LabelSizeResult, "LabelSizeResult")
        Me.LabelSizeResult.Name = "LabelSizeResult"
        Me.LabelSizeResult.StyleController = Me.LayoutControl1
        '
        'LabelSizeSource
        '
        Me.LabelSizeSource.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSizeSource.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.LabelSizeSource, "LabelSizeSource")
        Me.LabelSizeSource.Name = "LabelSizeSource"
        Me.LabelSizeSource.StyleController = Me.LayoutControl1
        '
        'LabelPageCount
        '
        resources.ApplyResources(Me.LabelPageCount, "LabelPageCount")
        Me.LabelPageCount.Name = "LabelPageCount"
        Me.LabelPageCount.StyleController = Me.LayoutControl1
        '
        'SBBack
        '
        Me.SBBack.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SBBack, "SBBack")
        Me.SBBack.Name = "SBBack"
        Me.SBBack.StyleController = Me.LayoutControl1
        '
        'SBNext
        '
        Me.SBNext.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SBNext, "SBNext")
        Me.SBNext.Name = "SBNext"
        Me.SBNext.StyleController = Me.LayoutControl1
        '
        'SBOK
        '
        Me.SBOK.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SBOK, "SBOK")
        Me.SBOK.Name = "SBOK"
        Me.SBOK.StyleController = Me.LayoutControl1
        '
        'SBCancel
        '
        Me.SBCancel.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SBCancel, "SBCancel")
        Me.SBCancel.Name = "SBCancel"
        Me.SBCancel.StyleController = Me.LayoutControl1
        '
        'CtlBrowser
        '
        Me.CtlBrowser.AuthorizeNavigation = True
        Me.CtlBrowser.DisabledLoadingExternalUrl = False
        Me.CtlBrowser.IsWebBrowserContextMenuEnabled = True
        resources.ApplyResources(Me.CtlBrowser, "CtlBrowser")
        Me.CtlBrowser.Name = "CtlBrowser"
        Me.CtlBrowser.ShortcutsEnabled = True
        Me.CtlBrowser.StartupUrl = Nothing
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.EmptySpaceItem1, Me.LayoutControlItem9, Me.LayoutControlItem10, Me.EmptySpaceItem2, Me.LayoutControlItem3, Me.LayoutTotal})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(570, 397)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.SBCancel
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(436, 353)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.SBOK
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(312, 353)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.SBNext
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(66, 353)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(34, 34)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(34, 34)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(34, 34)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.SBBack
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 353)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(34, 34)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(34, 34)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(34, 34)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextToControlDistance = 0
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.LabelPageCount
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(34, 353)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 10, 2)
        Me.LayoutControlItem6.Size = New System.Drawing.Size(32, 34)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextToControlDistance = 0
        Me.LayoutControlItem6.TextVisible = False
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(214, 353)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(1, 1)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(98, 34)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.LabelSizeSource
        resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlItem9.Size = New System.Drawing.Size(98, 23)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextToControlDistance = 0
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.LabelSizeResult
        resources.ApplyResources(Me.LayoutControlItem10, "LayoutControlItem10")
        Me.LayoutControlItem10.Location = New System.Drawing.Point(455, 0)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutControlItem10.Size = New System.Drawing.Size(105, 23)
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextToControlDistance = 0
        Me.LayoutControlItem10.TextVisible = False
        '
        'EmptySpaceItem2
        '
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(98, 0)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(1, 1)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(357, 23)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.CtlBrowser
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 23)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(1, 1)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(560, 330)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextToControlDistance = 0
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutTotal
        '
        Me.LayoutTotal.Control = Me.LabelTotal
        resources.ApplyResources(Me.LayoutTotal, "LayoutTotal")
        Me.LayoutTotal.Location = New System.Drawing.Point(100, 353)
        Me.LayoutTotal.Name = "LayoutTotal"
        Me.LayoutTotal.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 10, 2)
        Me.LayoutTotal.Size = New System.Drawing.Size(114, 34)
        Me.LayoutTotal.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutTotal.TextToControlDistance = 0
        Me.LayoutTotal.TextVisible = False
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BSIExportFormat, Me.BarCheckItem1, Me.BarCheckItem2, Me.BarCheckItem3, Me.BBIJPEGComp0, Me.BBIJPEGComp95, Me.BBIJPEGComp90, Me.BBIJPEGComp85, Me.BBIJPEGComp80, Me.BBIJPEGComp75, Me.BBIJPEGComp70, Me.BBIJPEGComp65, Me.BBIJPEGComp60, Me.BBIJPEG, Me.BBIPNG, Me.BBIActivateOpt, Me.BBIGIF, Me.BEIColor})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 21
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemColorEdit1})
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIActivateOpt), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIExportFormat), New DevExpress.XtraBars.LinkPersistInfo(Me.BEIColor)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'BBIActivateOpt
        '
        resources.ApplyResources(Me.BBIActivateOpt, "BBIActivateOpt")
        Me.BBIActivateOpt.Id = 18
        Me.BBIActivateOpt.Name = "BBIActivateOpt"
        '
        'BSIExportFormat
        '
        resources.ApplyResources(Me.BSIExportFormat, "BSIExportFormat")
        Me.BSIExportFormat.Id = 0
        Me.BSIExportFormat.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPNG), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIJPEG), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIGIF)})
        Me.BSIExportFormat.Name = "BSIExportFormat"
        '
        'BBIPNG
        '
        Me.BBIPNG.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPNG, "BBIPNG")
        Me.BBIPNG.DropDownControl = Me.PMPNG
        Me.BBIPNG.Id = 15
        Me.BBIPNG.Name = "BBIPNG"
        '
        'PMPNG
        '
        Me.PMPNG.Manager = Me.BarManager1
        Me.PMPNG.Name = "PMPNG"
        '
        'BBIJPEG
        '
        Me.BBIJPEG.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIJPEG, "BBIJPEG")
        Me.BBIJPEG.DropDownControl = Me.PMJPEG
        Me.BBIJPEG.Id = 14
        Me.BBIJPEG.Name = "BBIJPEG"
        '
        'PMJPEG
        '
        Me.PMJPEG.Manager = Me.BarManager1
        Me.PMJPEG.Name = "PMJPEG"
        '
        'BBIGIF
        '
        Me.BBIGIF.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIGIF, "BBIGIF")
        Me.BBIGIF.DropDownControl = Me.PMGIF
        Me.BBIGIF.Id = 19
        Me.BBIGIF.Name = "BBIGIF"
        '
        'PMGIF
        '
        Me.PMGIF.Manager = Me.BarManager1
        Me.PMGIF.Name = "PMGIF"
        '
        'BEIColor
        '
        Me.BEIColor.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        resources.ApplyResources(Me.BEIColor, "BEIColor")
        Me.BEIColor.Edit = Me.RepositoryItemColorEdit1
        Me.BEIColor.Id = 20
        Me.BEIColor.Name = "BEIColor"
        Me.BEIColor.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'RepositoryItemColorEdit1
        '
        resources.ApplyResources(Me.RepositoryItemColorEdit1, "RepositoryItemColorEdit1")
        Me.RepositoryItemColorEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemColorEdit1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemColorEdit1.Name = "RepositoryItemColorEdit1"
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
        'BarCheckItem1
        '
        resources.ApplyResources(Me.BarCheckItem1, "BarCheckItem1")
        Me.BarCheckItem1.Id = 1
        Me.BarCheckItem1.Name = "BarCheckItem1"
        '
        'BarCheckItem2
        '
        resources.ApplyResources(Me.BarCheckItem2, "BarCheckItem2")
        Me.BarCheckItem2.Id = 2
        Me.BarCheckItem2.Name = "BarCheckItem2"
        '
        'BarCheckItem3
        '
        resources.ApplyResources(Me.BarCheckItem3, "BarCheckItem3")
        Me.BarCheckItem3.Id = 3
        Me.BarCheckItem3.Name = "BarCheckItem3"
        '
        'BBIJPEGComp0
        '
        resources.ApplyResources(Me.BBIJPEGComp0, "BBIJPEGComp0")
        Me.BBIJPEGComp0.GroupIndex = 98521
        Me.BBIJPEGComp0.Id = 5
        Me.BBIJPEGComp0.Name = "BBIJPEGComp0"
        Me.BBIJPEGComp0.Tag = "100"
        '
        'BBIJPEGComp95
        '
        resources.ApplyResources(Me.BBIJPEGComp95, "BBIJPEGComp95")
        Me.BBIJPEGComp95.GroupIndex = 98521
        Me.BBIJPEGComp95.Id = 6
        Me.BBIJPEGComp95.Name = "BBIJPEGComp95"
        Me.BBIJPEGComp95.Tag = "95"
        '
        'BBIJPEGComp90
        '
        resources.ApplyResources(Me.BBIJPEGComp90, "BBIJPEGComp90")
        Me.BBIJPEGComp90.GroupIndex = 98521
        Me.BBIJPEGComp90.Id = 7
        Me.BBIJPEGComp90.Name = "BBIJPEGComp90"
        Me.BBIJPEGComp90.Tag = "90"
        '
        'BBIJPEGComp85
        '
        resources.ApplyResources(Me.BBIJPEGComp85, "BBIJPEGComp85")
        Me.BBIJPEGComp85.GroupIndex = 98521
        Me.BBIJPEGComp85.Id = 8
        Me.BBIJPEGComp85.Name = "BBIJPEGComp85"
        Me.BBIJPEGComp85.Tag = "85"
        '
        'BBIJPEGComp80
        '
        resources.ApplyResources(Me.BBIJPEGComp80, "BBIJPEGComp80")
        Me.BBIJPEGComp80.GroupIndex = 98521
        Me.BBIJPEGComp80.Id = 9
        Me.BBIJPEGComp80.Name = "BBIJPEGComp80"
        Me.BBIJPEGComp80.Tag = "80"
        '
        'BBIJPEGComp75
        '
        resources.ApplyResources(Me.BBIJPEGComp75, "BBIJPEGComp75")
        Me.BBIJPEGComp75.GroupIndex = 98521
        Me.BBIJPEGComp75.Id = 10
        Me.BBIJPEGComp75.Name = "BBIJPEGComp75"
        Me.BBIJPEGComp75.Tag = "75"
        '
        'BBIJPEGComp70
        '
        resources.ApplyResources(Me.BBIJPEGComp70, "BBIJPEGComp70")
        Me.BBIJPEGComp70.GroupIndex = 98521
        Me.BBIJPEGComp70.Id = 11
        Me.BBIJPEGComp70.Name = "BBIJPEGComp70"
        Me.BBIJPEGComp70.Tag = "70"
        '
        'BBIJPEGComp65
        '
        resources.ApplyResources(Me.BBIJPEGComp65, "BBIJPEGComp65")
        Me.BBIJPEGComp65.GroupIndex = 98521
        Me.BBIJPEGComp65.Id = 12
        Me.BBIJPEGComp65.Name = "BBIJPEGComp65"
        Me.BBIJPEGComp65.Tag = "65"
        '
        'BBIJPEGComp60
        '
        resources.ApplyResources(Me.BBIJPEGComp60, "BBIJPEGComp60")
        Me.BBIJPEGComp60.GroupIndex = 98521
        Me.BBIJPEGComp60.Id = 13
        Me.BBIJPEGComp60.Name = "BBIJPEGComp60"
        Me.BBIJPEGComp60.Tag = "60"
        '
        'FrmOptimizeImage
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.HelpButton = True
        Me.MinimizeBox = False
        Me.ShowIcon = False
        Me.Name = "FrmOptimizeImage"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMPNG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMJPEG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMGIF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemColorEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents SBOK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SBCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents CtlBrowser As zenleTro.CtlBrowser
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BSIExportFormat As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarCheckItem3 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarCheckItem1 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarCheckItem2 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BBIJPEGComp0 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BBIJPEGComp95 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BBIJPEGComp90 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BBIJPEGComp85 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BBIJPEGComp80 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BBIJPEGComp75 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BBIJPEGComp70 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BBIJPEGComp65 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BBIJPEGComp60 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents PMJPEG As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BBIJPEG As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIPNG As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LabelPageCount As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SBBack As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SBNext As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LabelSizeResult As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelSizeSource As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents BBIActivateOpt As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIGIF As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BEIColor As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemColorEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemColorEdit
    Friend WithEvents PMPNG As DevExpress.XtraBars.PopupMenu
    Friend WithEvents PMGIF As DevExpress.XtraBars.PopupMenu
    Friend WithEvents LabelTotal As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutTotal As DevExpress.XtraLayout.LayoutControlItem
End Class
