Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGarbage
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

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmGarbage))
        Me.XrDesignPanel1 = New DevExpress.XtraLayout.LayoutControl()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.GroupDetail = New DevExpress.XtraEditors.GroupControl()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.PictureEditDetail = New DevExpress.XtraEditors.PictureEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarButtonItemDeleteAll = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemRestoreAll = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemRestore = New DevExpress.XtraBars.BarButtonItem()
        Me.BarAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelDetailOldPath = New DevExpress.XtraEditors.LabelControl()
        Me.LabelDetailName = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroupDetail = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.TreeListGarbage = New DevExpress.XtraTreeList.TreeList()
        Me.NameObject = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.OldPath = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.DeleteDate = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.DeleteUserLogin = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.SizeObject = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IdName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ImageCollection2 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.PictureElement = New DevExpress.XtraEditors.PictureEdit()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.LabelInfo = New DevExpress.XtraEditors.LabelControl()
        Me.SBClose = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleSeparator2 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.XrDesignPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupDetail.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.PictureEditDetail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroupDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TreeListGarbage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureElement.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XrDesignPanel1
        '
        resources.ApplyResources(Me.XrDesignPanel1, "XrDesignPanel1")
        Me.XrDesignPanel1.Name = "XrDesignPanel1"
        Me.XrDesignPanel1.Root = Me.Root
        '
        'Root
        '
        resources.ApplyResources(Me.Root, "Root")
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Location = New System.Drawing.Point(0, 0)
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(594, 322)
        '
        'GroupDetail
        '
        Me.GroupDetail.Controls.Add(Me.LayoutControl1)
        resources.ApplyResources(Me.GroupDetail, "GroupDetail")
        Me.GroupDetail.Name = "GroupDetail"
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.PictureEditDetail)
        Me.LayoutControl1.Controls.Add(Me.LabelControl1)
        Me.LayoutControl1.Controls.Add(Me.LabelDetailOldPath)
        Me.LayoutControl1.Controls.Add(Me.LabelDetailName)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroupDetail
        '
        'PictureEditDetail
        '
        resources.ApplyResources(Me.PictureEditDetail, "PictureEditDetail")
        Me.PictureEditDetail.MenuManager = Me.BarManager1
        Me.PictureEditDetail.Name = "PictureEditDetail"
        Me.PictureEditDetail.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureEditDetail.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEditDetail.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureEditDetail.Properties.ReadOnly = True
        Me.PictureEditDetail.Properties.ShowMenu = False
        Me.PictureEditDetail.StyleController = Me.LayoutControl1
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.Controller = Me.BarAndDockingController1
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemDeleteAll, Me.BarButtonItemRestoreAll, Me.BarButtonItemDelete, Me.BarButtonItemRestore})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 7
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemDeleteAll, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemRestoreAll, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemDelete, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItemRestore)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'BarButtonItemDeleteAll
        '
        resources.ApplyResources(Me.BarButtonItemDeleteAll, "BarButtonItemDeleteAll")
        Me.BarButtonItemDeleteAll.Glyph = CType(resources.GetObject("BarButtonItemDeleteAll.Glyph"), System.Drawing.Image)
        Me.BarButtonItemDeleteAll.Id = 0
        Me.BarButtonItemDeleteAll.Name = "BarButtonItemDeleteAll"
        Me.BarButtonItemDeleteAll.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItemRestoreAll
        '
        resources.ApplyResources(Me.BarButtonItemRestoreAll, "BarButtonItemRestoreAll")
        Me.BarButtonItemRestoreAll.Glyph = CType(resources.GetObject("BarButtonItemRestoreAll.Glyph"), System.Drawing.Image)
        Me.BarButtonItemRestoreAll.Id = 1
        Me.BarButtonItemRestoreAll.Name = "BarButtonItemRestoreAll"
        Me.BarButtonItemRestoreAll.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItemDelete
        '
        resources.ApplyResources(Me.BarButtonItemDelete, "BarButtonItemDelete")
        Me.BarButtonItemDelete.Glyph = CType(resources.GetObject("BarButtonItemDelete.Glyph"), System.Drawing.Image)
        Me.BarButtonItemDelete.Id = 3
        Me.BarButtonItemDelete.Name = "BarButtonItemDelete"
        Me.BarButtonItemDelete.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BarButtonItemDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarButtonItemRestore
        '
        resources.ApplyResources(Me.BarButtonItemRestore, "BarButtonItemRestore")
        Me.BarButtonItemRestore.Glyph = CType(resources.GetObject("BarButtonItemRestore.Glyph"), System.Drawing.Image)
        Me.BarButtonItemRestore.Id = 4
        Me.BarButtonItemRestore.Name = "BarButtonItemRestore"
        Me.BarButtonItemRestore.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BarButtonItemRestore.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarAndDockingController1
        '
        Me.BarAndDockingController1.PaintStyleName = "Skin"
        Me.BarAndDockingController1.PropertiesBar.AllowLinkLighting = False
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
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.StyleController = Me.LayoutControl1
        '
        'LabelDetailOldPath
        '
        Me.LabelDetailOldPath.Appearance.Options.UseTextOptions = True
        Me.LabelDetailOldPath.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelDetailOldPath.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.LabelDetailOldPath.AutoEllipsis = True
        resources.ApplyResources(Me.LabelDetailOldPath, "LabelDetailOldPath")
        Me.LabelDetailOldPath.Name = "LabelDetailOldPath"
        Me.LabelDetailOldPath.StyleController = Me.LayoutControl1
        '
        'LabelDetailName
        '
        resources.ApplyResources(Me.LabelDetailName, "LabelDetailName")
        Me.LabelDetailName.Name = "LabelDetailName"
        Me.LabelDetailName.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroupDetail
        '
        resources.ApplyResources(Me.LayoutControlGroupDetail, "LayoutControlGroupDetail")
        Me.LayoutControlGroupDetail.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroupDetail.GroupBordersVisible = False
        Me.LayoutControlGroupDetail.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.EmptySpaceItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.EmptySpaceItem4})
        Me.LayoutControlGroupDetail.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroupDetail.Name = "Root"
        Me.LayoutControlGroupDetail.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 0, 10, 0)
        Me.LayoutControlGroupDetail.Size = New System.Drawing.Size(155, 213)
        Me.LayoutControlGroupDetail.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroupDetail.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.PictureEditDetail
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(64, 64)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(64, 64)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(64, 64)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.LabelDetailName
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(64, 0)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(0, 64)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(14, 64)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 2, 2, 2)
        Me.LayoutControlItem2.Size = New System.Drawing.Size(89, 64)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'EmptySpaceItem2
        '
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 64)
        Me.EmptySpaceItem2.MaxSize = New System.Drawing.Size(0, 10)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(104, 10)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(153, 10)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.LabelControl1
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 74)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(121, 17)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(153, 17)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextToControlDistance = 0
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.LabelDetailOldPath
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 91)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(152, 97)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(152, 97)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(153, 97)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'EmptySpaceItem4
        '
        resources.ApplyResources(Me.EmptySpaceItem4, "EmptySpaceItem4")
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 188)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(153, 15)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'TreeListGarbage
        '
        Me.TreeListGarbage.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.NameObject, Me.OldPath, Me.DeleteDate, Me.DeleteUserLogin, Me.SizeObject, Me.IdName})
        resources.ApplyResources(Me.TreeListGarbage, "TreeListGarbage")
        Me.TreeListGarbage.Name = "TreeListGarbage"
        Me.TreeListGarbage.OptionsBehavior.Editable = False
        Me.TreeListGarbage.OptionsMenu.EnableColumnMenu = False
        Me.TreeListGarbage.OptionsMenu.EnableFooterMenu = False
        Me.TreeListGarbage.OptionsView.ShowIndicator = False
        Me.TreeListGarbage.OptionsView.ShowRoot = False
        Me.TreeListGarbage.SelectImageList = Me.ImageCollection2
        '
        'NameObject
        '
        resources.ApplyResources(Me.NameObject, "NameObject")
        Me.NameObject.FieldName = "Nom"
        Me.NameObject.Name = "NameObject"
        '
        'OldPath
        '
        resources.ApplyResources(Me.OldPath, "OldPath")
        Me.OldPath.FieldName = "OldPath"
        Me.OldPath.Name = "OldPath"
        '
        'DeleteDate
        '
        resources.ApplyResources(Me.DeleteDate, "DeleteDate")
        Me.DeleteDate.FieldName = "Date de suppression"
        Me.DeleteDate.Name = "DeleteDate"
        '
        'DeleteUserLogin
        '
        resources.ApplyResources(Me.DeleteUserLogin, "DeleteUserLogin")
        Me.DeleteUserLogin.FieldName = "DeleteUserLogin"
        Me.DeleteUserLogin.Name = "DeleteUserLogin"
        '
        'SizeObject
        '
        resources.ApplyResources(Me.SizeObject, "SizeObject")
        Me.SizeObject.FieldName = "Taille"
        Me.SizeObject.Name = "SizeObject"
        '
        'IdName
        '
        resources.ApplyResources(Me.IdName, "IdName")
        Me.IdName.FieldName = "IdName"
        Me.IdName.Name = "IdName"
        '
        'ImageCollection2
        '
        Me.ImageCollection2.ImageStream = CType(resources.GetObject("ImageCollection2.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection2.Images.SetKeyName(0, "folder.png")
        Me.ImageCollection2.Images.SetKeyName(1, "form_blue.png")
        '
        'ImageCollection1
        '
        resources.ApplyResources(Me.ImageCollection1, "ImageCollection1")
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.Images.SetKeyName(0, "folder_document.png")
        Me.ImageCollection1.Images.SetKeyName(1, "form_blue.png")
        Me.ImageCollection1.Images.SetKeyName(2, "garbage.png")
        Me.ImageCollection1.Images.SetKeyName(3, "garbage_empty.png")
        '
        'PictureElement
        '
        resources.ApplyResources(Me.PictureElement, "PictureElement")
        Me.PictureElement.Name = "PictureElement"
        Me.PictureElement.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureElement.Properties.Appearance.Options.UseBackColor = True
        Me.PictureElement.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureElement.Properties.ReadOnly = True
        Me.PictureElement.Properties.ShowMenu = False
        Me.PictureElement.StyleController = Me.LayoutControl2
        '
        'LayoutControl2
        '
        Me.LayoutControl2.AllowCustomization = False
        Me.LayoutControl2.Controls.Add(Me.GroupDetail)
        Me.LayoutControl2.Controls.Add(Me.LabelInfo)
        Me.LayoutControl2.Controls.Add(Me.PictureElement)
        Me.LayoutControl2.Controls.Add(Me.TreeListGarbage)
        Me.LayoutControl2.Controls.Add(Me.SBClose)
        resources.ApplyResources(Me.LayoutControl2, "LayoutControl2")
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        '
        'LabelInfo
        '
        resources.ApplyResources(Me.LabelInfo, "LabelInfo")
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.StyleController = Me.LayoutControl2
        '
        'SBClose
        '
        Me.SBClose.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.SBClose, "SBClose")
        Me.SBClose.MinimumSize = New System.Drawing.Size(120, 30)
        Me.SBClose.Name = "SBClose"
        Me.SBClose.StyleController = Me.LayoutControl2
        '
        'LayoutControlGroup2
        '
        resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem13, Me.LayoutControlItem14, Me.SimpleSeparator2, Me.LayoutControlItem15, Me.LayoutControlItem16, Me.EmptySpaceItem3, Me.LayoutControlItem5})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(594, 322)
        Me.LayoutControlGroup2.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.GroupDetail
        resources.ApplyResources(Me.LayoutControlItem13, "LayoutControlItem13")
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem13.MinSize = New System.Drawing.Size(104, 24)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(163, 241)
        Me.LayoutControlItem13.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextToControlDistance = 0
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.TreeListGarbage
        resources.ApplyResources(Me.LayoutControlItem14, "LayoutControlItem14")
        Me.LayoutControlItem14.Location = New System.Drawing.Point(163, 0)
        Me.LayoutControlItem14.MinSize = New System.Drawing.Size(104, 24)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(411, 241)
        Me.LayoutControlItem14.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextToControlDistance = 0
        Me.LayoutControlItem14.TextVisible = False
        '
        'SimpleSeparator2
        '
        resources.ApplyResources(Me.SimpleSeparator2, "SimpleSeparator2")
        Me.SimpleSeparator2.Location = New System.Drawing.Point(0, 241)
        Me.SimpleSeparator2.Name = "SimpleSeparator2"
        Me.SimpleSeparator2.Size = New System.Drawing.Size(574, 2)
        Me.SimpleSeparator2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.PictureElement
        resources.ApplyResources(Me.LayoutControlItem15, "LayoutControlItem15")
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 243)
        Me.LayoutControlItem15.MaxSize = New System.Drawing.Size(57, 57)
        Me.LayoutControlItem15.MinSize = New System.Drawing.Size(57, 57)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(57, 59)
        Me.LayoutControlItem15.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextToControlDistance = 0
        Me.LayoutControlItem15.TextVisible = False
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.LabelInfo
        resources.ApplyResources(Me.LayoutControlItem16, "LayoutControlItem16")
        Me.LayoutControlItem16.Location = New System.Drawing.Point(57, 243)
        Me.LayoutControlItem16.MaxSize = New System.Drawing.Size(0, 57)
        Me.LayoutControlItem16.MinSize = New System.Drawing.Size(83, 57)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Padding = New DevExpress.XtraLayout.Utils.Padding(15, 2, 2, 2)
        Me.LayoutControlItem16.Size = New System.Drawing.Size(258, 59)
        Me.LayoutControlItem16.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextToControlDistance = 0
        Me.LayoutControlItem16.TextVisible = False
        '
        'EmptySpaceItem3
        '
        resources.ApplyResources(Me.EmptySpaceItem3, "EmptySpaceItem3")
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(315, 243)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(134, 59)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.SBClose
        Me.LayoutControlItem5.ControlAlignment = System.Drawing.ContentAlignment.BottomCenter
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.ImageToTextDistance = 0
        Me.LayoutControlItem5.Location = New System.Drawing.Point(449, 243)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 27, 2)
        Me.LayoutControlItem5.Size = New System.Drawing.Size(125, 59)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextToControlDistance = 0
        Me.LayoutControlItem5.TextVisible = False
        '
        'FrmGarbage
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl2)
        Me.Controls.Add(Me.XrDesignPanel1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowIcon = False
        Me.Name = "FrmGarbage"
        Me.ShowInTaskbar = False
        CType(Me.XrDesignPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupDetail.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.PictureEditDetail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroupDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreeListGarbage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureElement.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XrDesignPanel1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BarButtonItemDeleteAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarButtonItemRestoreAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemRestore As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PictureElement As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LabelInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents TreeListGarbage As DevExpress.XtraTreeList.TreeList
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelDetailName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PictureEditDetail As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LabelDetailOldPath As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ImageCollection2 As DevExpress.Utils.ImageCollection
    Friend WithEvents GroupDetail As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroupDetail As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleSeparator2 As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents NameObject As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents OldPath As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents DeleteDate As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents DeleteUserLogin As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents SizeObject As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents IdName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents SBClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
End Class
End Namespace
