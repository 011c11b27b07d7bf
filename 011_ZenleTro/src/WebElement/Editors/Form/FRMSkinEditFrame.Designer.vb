Namespace WebElement.Editors.Form
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmSkinEditFrame
    Inherits OEXtraForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSkinEditFrame))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BSIFile = New DevExpress.XtraBars.BarSubItem()
        Me.BSIOpen = New DevExpress.XtraBars.BarSubItem()
        Me.BBIDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BBISave = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIState = New DevExpress.XtraBars.BarButtonItem()
        Me.PMStyleState = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BBIImportPicture = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIDeletePicture = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIExportBackground = New DevExpress.XtraBars.BarCheckItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarEditX = New DevExpress.XtraBars.BarEditItem()
        Me.EditX = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarEditY = New DevExpress.XtraBars.BarEditItem()
        Me.EditY = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.BBIAutoRules = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.PanelPictureEdit = New System.Windows.Forms.Panel()
        Me.RuleY2 = New System.Windows.Forms.PictureBox()
        Me.RuleY1 = New System.Windows.Forms.PictureBox()
        Me.RuleX2 = New System.Windows.Forms.PictureBox()
        Me.RuleX1 = New System.Windows.Forms.PictureBox()
        Me.PictureEdit = New System.Windows.Forms.PictureBox()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ICMenu16x16 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItem2 = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItem3 = New DevExpress.XtraBars.BarCheckItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.ICOpen64x64 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ICOpen16x16 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.Btn_ok = New DevExpress.XtraEditors.SimpleButton()
        Me.btn_cancel = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMStyleState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        Me.PanelPictureEdit.SuspendLayout()
        CType(Me.RuleY2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RuleY1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RuleX2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RuleX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ICMenu16x16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ICOpen64x64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ICOpen16x16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me.LayoutControl2
        Me.BarManager1.Images = Me.ICMenu16x16
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIImportPicture, Me.BarStaticItem1, Me.BarEditX, Me.BarStaticItem2, Me.BarEditY, Me.BBISave, Me.BBIState, Me.BarCheckItem1, Me.BarCheckItem2, Me.BarCheckItem3, Me.BBIAutoRules, Me.BBIExportBackground, Me.BSIOpen, Me.BBIDelete, Me.BSIFile, Me.BBIDeletePicture})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 25
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.EditX, Me.EditY, Me.RepositoryItemComboBox1})
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIFile), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIState, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIImportPicture), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDeletePicture), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIExportBackground, True)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'BSIFile
        '
        resources.ApplyResources(Me.BSIFile, "BSIFile")
        Me.BSIFile.Glyph = CType(resources.GetObject("BSIFile.Glyph"), System.Drawing.Image)
        Me.BSIFile.Id = 20
        Me.BSIFile.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIOpen), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDelete), New DevExpress.XtraBars.LinkPersistInfo(Me.BBISave)})
        Me.BSIFile.Name = "BSIFile"
        Me.BSIFile.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BSIOpen
        '
        resources.ApplyResources(Me.BSIOpen, "BSIOpen")
        Me.BSIOpen.Glyph = CType(resources.GetObject("BSIOpen.Glyph"), System.Drawing.Image)
        Me.BSIOpen.Id = 17
        Me.BSIOpen.Name = "BSIOpen"
        Me.BSIOpen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBIDelete
        '
        resources.ApplyResources(Me.BBIDelete, "BBIDelete")
        Me.BBIDelete.Glyph = CType(resources.GetObject("BBIDelete.Glyph"), System.Drawing.Image)
        Me.BBIDelete.Id = 18
        Me.BBIDelete.Name = "BBIDelete"
        Me.BBIDelete.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBISave
        '
        resources.ApplyResources(Me.BBISave, "BBISave")
        Me.BBISave.Id = 5
        Me.BBISave.ImageIndex = 0
        Me.BBISave.Name = "BBISave"
        Me.BBISave.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBIState
        '
        Me.BBIState.ActAsDropDown = True
        Me.BBIState.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIState, "BBIState")
        Me.BBIState.DropDownControl = Me.PMStyleState
        Me.BBIState.Enabled = False
        Me.BBIState.Glyph = CType(resources.GetObject("BBIState.Glyph"), System.Drawing.Image)
        Me.BBIState.Id = 8
        Me.BBIState.Name = "BBIState"
        Me.BBIState.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'PMStyleState
        '
        Me.PMStyleState.Manager = Me.BarManager1
        Me.PMStyleState.Name = "PMStyleState"
        '
        'BBIImportPicture
        '
        resources.ApplyResources(Me.BBIImportPicture, "BBIImportPicture")
        Me.BBIImportPicture.Glyph = CType(resources.GetObject("BBIImportPicture.Glyph"), System.Drawing.Image)
        Me.BBIImportPicture.Id = 0
        Me.BBIImportPicture.Name = "BBIImportPicture"
        Me.BBIImportPicture.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBIDeletePicture
        '
        resources.ApplyResources(Me.BBIDeletePicture, "BBIDeletePicture")
        Me.BBIDeletePicture.Glyph = CType(resources.GetObject("BBIDeletePicture.Glyph"), System.Drawing.Image)
        Me.BBIDeletePicture.Id = 21
        Me.BBIDeletePicture.Name = "BBIDeletePicture"
        '
        'BBIExportBackground
        '
        resources.ApplyResources(Me.BBIExportBackground, "BBIExportBackground")
        Me.BBIExportBackground.Glyph = CType(resources.GetObject("BBIExportBackground.Glyph"), System.Drawing.Image)
        Me.BBIExportBackground.Id = 13
        Me.BBIExportBackground.Name = "BBIExportBackground"
        Me.BBIExportBackground.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BarEditX), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem2), New DevExpress.XtraBars.LinkPersistInfo(Me.BarEditY), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIAutoRules)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DisableCustomization = True
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar3, "Bar3")
        '
        'BarStaticItem1
        '
        resources.ApplyResources(Me.BarStaticItem1, "BarStaticItem1")
        Me.BarStaticItem1.Id = 1
        Me.BarStaticItem1.Name = "BarStaticItem1"
        Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarEditX
        '
        Me.BarEditX.Edit = Me.EditX
        Me.BarEditX.Enabled = False
        Me.BarEditX.Id = 2
        Me.BarEditX.Name = "BarEditX"
        '
        'EditX
        '
        resources.ApplyResources(Me.EditX, "EditX")
        Me.EditX.Name = "EditX"
        '
        'BarStaticItem2
        '
        resources.ApplyResources(Me.BarStaticItem2, "BarStaticItem2")
        Me.BarStaticItem2.Id = 3
        Me.BarStaticItem2.Name = "BarStaticItem2"
        Me.BarStaticItem2.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarEditY
        '
        Me.BarEditY.Edit = Me.EditY
        Me.BarEditY.Enabled = False
        Me.BarEditY.Id = 4
        Me.BarEditY.Name = "BarEditY"
        '
        'EditY
        '
        resources.ApplyResources(Me.EditY, "EditY")
        Me.EditY.Name = "EditY"
        '
        'BBIAutoRules
        '
        resources.ApplyResources(Me.BBIAutoRules, "BBIAutoRules")
        Me.BBIAutoRules.Glyph = CType(resources.GetObject("BBIAutoRules.Glyph"), System.Drawing.Image)
        Me.BBIAutoRules.Id = 12
        Me.BBIAutoRules.Name = "BBIAutoRules"
        Me.BBIAutoRules.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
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
        'LayoutControl2
        '
        Me.LayoutControl2.Controls.Add(Me.PanelPictureEdit)
        Me.LayoutControl2.Controls.Add(Me.barDockControlLeft)
        Me.LayoutControl2.Controls.Add(Me.barDockControlRight)
        Me.LayoutControl2.Controls.Add(Me.barDockControlBottom)
        Me.LayoutControl2.Controls.Add(Me.barDockControlTop)
        Me.LayoutControl2.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem6, Me.LayoutControlItem7})
        resources.ApplyResources(Me.LayoutControl2, "LayoutControl2")
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.Root
        '
        'PanelPictureEdit
        '
        Me.PanelPictureEdit.Controls.Add(Me.RuleY2)
        Me.PanelPictureEdit.Controls.Add(Me.RuleY1)
        Me.PanelPictureEdit.Controls.Add(Me.RuleX2)
        Me.PanelPictureEdit.Controls.Add(Me.RuleX1)
        Me.PanelPictureEdit.Controls.Add(Me.PictureEdit)
        resources.ApplyResources(Me.PanelPictureEdit, "PanelPictureEdit")
        Me.PanelPictureEdit.Name = "PanelPictureEdit"
        '
        'RuleY2
        '
        Me.RuleY2.BackColor = System.Drawing.Color.Gray
        Me.RuleY2.ErrorImage = Nothing
        Me.RuleY2.InitialImage = Nothing
        resources.ApplyResources(Me.RuleY2, "RuleY2")
        Me.RuleY2.Name = "RuleY2"
        Me.RuleY2.TabStop = False
        '
        'RuleY1
        '
        Me.RuleY1.BackColor = System.Drawing.Color.Gray
        Me.RuleY1.ErrorImage = Nothing
        Me.RuleY1.InitialImage = Nothing
        resources.ApplyResources(Me.RuleY1, "RuleY1")
        Me.RuleY1.Name = "RuleY1"
        Me.RuleY1.TabStop = False
        '
        'RuleX2
        '
        Me.RuleX2.BackColor = System.Drawing.Color.Gray
        Me.RuleX2.ErrorImage = Nothing
        Me.RuleX2.InitialImage = Nothing
        resources.ApplyResources(Me.RuleX2, "RuleX2")
        Me.RuleX2.Name = "RuleX2"
        Me.RuleX2.TabStop = False
        '
        'RuleX1
        '
        Me.RuleX1.BackColor = System.Drawing.Color.Gray
        Me.RuleX1.ErrorImage = Nothing
        Me.RuleX1.InitialImage = Nothing
        resources.ApplyResources(Me.RuleX1, "RuleX1")
        Me.RuleX1.Name = "RuleX1"
        Me.RuleX1.TabStop = False
        '
        'PictureEdit
        '
        Me.PictureEdit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureEdit.ErrorImage = Nothing
        resources.ApplyResources(Me.PictureEdit, "PictureEdit")
        Me.PictureEdit.InitialImage = Nothing
        Me.PictureEdit.Name = "PictureEdit"
        Me.PictureEdit.TabStop = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.barDockControlLeft
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(105, 382)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextToControlDistance = 0
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.barDockControlRight
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(506, 0)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(105, 382)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextToControlDistance = 0
        Me.LayoutControlItem7.TextVisible = False
        '
        'Root
        '
        resources.ApplyResources(Me.Root, "Root")
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4, Me.LayoutControlItem8, Me.LayoutControlItem9})
        Me.Root.Location = New System.Drawing.Point(0, 0)
        Me.Root.Name = "Root"
        Me.Root.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.Size = New System.Drawing.Size(666, 498)
        Me.Root.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.barDockControlTop
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(100, 20)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem4.Size = New System.Drawing.Size(666, 27)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.PanelPictureEdit
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 27)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(666, 441)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextToControlDistance = 0
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.barDockControlBottom
        resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 468)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(666, 30)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextToControlDistance = 0
        Me.LayoutControlItem9.TextVisible = False
        '
        'ICMenu16x16
        '
        Me.ICMenu16x16.ImageStream = CType(resources.GetObject("ICMenu16x16.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ICMenu16x16.Images.SetKeyName(0, "disk_blue.png")
        Me.ICMenu16x16.Images.SetKeyName(1, "import1.png")
        '
        'BarCheckItem1
        '
        resources.ApplyResources(Me.BarCheckItem1, "BarCheckItem1")
        Me.BarCheckItem1.Checked = True
        Me.BarCheckItem1.Id = 9
        Me.BarCheckItem1.Name = "BarCheckItem1"
        '
        'BarCheckItem2
        '
        resources.ApplyResources(Me.BarCheckItem2, "BarCheckItem2")
        Me.BarCheckItem2.Id = 10
        Me.BarCheckItem2.Name = "BarCheckItem2"
        '
        'BarCheckItem3
        '
        resources.ApplyResources(Me.BarCheckItem3, "BarCheckItem3")
        Me.BarCheckItem3.Id = 11
        Me.BarCheckItem3.Name = "BarCheckItem3"
        '
        'RepositoryItemComboBox1
        '
        resources.ApplyResources(Me.RepositoryItemComboBox1, "RepositoryItemComboBox1")
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemComboBox1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'ICOpen64x64
        '
        resources.ApplyResources(Me.ICOpen64x64, "ICOpen64x64")
        Me.ICOpen64x64.ImageStream = CType(resources.GetObject("ICOpen64x64.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'ICOpen16x16
        '
        Me.ICOpen16x16.ImageStream = CType(resources.GetObject("ICOpen16x16.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.Btn_ok)
        Me.LayoutControl1.Controls.Add(Me.btn_cancel)
        Me.LayoutControl1.Controls.Add(Me.LayoutControl2)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'Btn_ok
        '
        Me.Btn_ok.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Btn_ok, "Btn_ok")
        Me.Btn_ok.Name = "Btn_ok"
        Me.Btn_ok.StyleController = Me.LayoutControl1
        '
        'btn_cancel
        '
        Me.btn_cancel.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btn_cancel, "btn_cancel")
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem1, Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.EmptySpaceItem2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 4)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(674, 542)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 502)
        Me.EmptySpaceItem1.MaxSize = New System.Drawing.Size(0, 34)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(10, 34)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(412, 34)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.LayoutControl2
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(670, 502)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.btn_cancel
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(536, 502)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.Btn_ok
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(412, 502)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextToControlDistance = 0
        Me.LayoutControlItem3.TextVisible = False
        '
        'EmptySpaceItem2
        '
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(660, 502)
        Me.EmptySpaceItem2.MaxSize = New System.Drawing.Size(10, 34)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(10, 34)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(10, 34)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'FrmSkinEditFrame
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.ShowIcon = False
        Me.Name = "FrmSkinEditFrame"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMStyleState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        Me.PanelPictureEdit.ResumeLayout(False)
        CType(Me.RuleY2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RuleY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RuleX2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RuleX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ICMenu16x16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ICOpen64x64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ICOpen16x16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BBIImportPicture As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarEditX As DevExpress.XtraBars.BarEditItem
    Friend WithEvents EditX As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents BarStaticItem2 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarEditY As DevExpress.XtraBars.BarEditItem
    Friend WithEvents EditY As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents PanelPictureEdit As System.Windows.Forms.Panel
    Friend WithEvents RuleY2 As System.Windows.Forms.PictureBox
    Friend WithEvents RuleY1 As System.Windows.Forms.PictureBox
    Friend WithEvents RuleX2 As System.Windows.Forms.PictureBox
    Friend WithEvents RuleX1 As System.Windows.Forms.PictureBox
    Friend WithEvents BBISave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PictureEdit As System.Windows.Forms.PictureBox
    Friend WithEvents ICMenu16x16 As DevExpress.Utils.ImageCollection
    Friend WithEvents BBIState As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents PMStyleState As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarCheckItem1 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarCheckItem2 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarCheckItem3 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BBIAutoRules As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIExportBackground As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents ICOpen64x64 As DevExpress.Utils.ImageCollection
    Friend WithEvents ICOpen16x16 As DevExpress.Utils.ImageCollection
    Friend WithEvents BSIOpen As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBIDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSIFile As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBIDeletePicture As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Btn_ok As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btn_cancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
End Class
End Namespace
