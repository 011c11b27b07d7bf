Namespace Controls
Partial Friend NotInheritable Class CtlSiteMap
    Inherits OEXtraUserControl

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlSiteMap))
        Me.TreeListSiteMap = New zenleTro.OEXtraTreeList()
        Me.ObjectName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Extension = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.CreationDate = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.UpdateDate = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TeamWorkInfo = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.IsLock = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.UserLocking = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.DateLocking = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ObjectSize = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TypeNode = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Serial = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Score = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.SkinsImages16 = New zenleTro.SkinsImages16(Me.components)
        Me.ToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.BarBottom = New DevExpress.XtraBars.Bar()
        Me.BarBtn_Share = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.BarBtn_Refresh = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBtn_ScoresVisible = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubAdd = New DevExpress.XtraBars.BarSubItem()
        Me.BarBtnItem_addFile = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBtnItem_addFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBtnItem_addRessource = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBtnItem_Template = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBtn_Delete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBtn_MEL = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubDuplicate = New DevExpress.XtraBars.BarSubItem()
        Me.BBIDuplicate = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIDuplicateToTemplate = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIDuplicateToPage = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.BEISearchText = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.BBISearchCancel = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBtn_DuplicateToTemplate = New DevExpress.XtraBars.BarButtonItem()
        Me.PMNewRessource = New DevExpress.XtraBars.BarButtonItem()
        Me.PMNewFile = New DevExpress.XtraBars.BarButtonItem()
        Me.PMNewFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.PMNew = New DevExpress.XtraBars.BarSubItem()
        Me.PMAddTemplate = New DevExpress.XtraBars.BarButtonItem()
        Me.PMOpen = New DevExpress.XtraBars.BarButtonItem()
        Me.PMSave = New DevExpress.XtraBars.BarButtonItem()
        Me.PMSaveAll = New DevExpress.XtraBars.BarButtonItem()
        Me.PMRename = New DevExpress.XtraBars.BarButtonItem()
        Me.PMTranslateURL = New DevExpress.XtraBars.BarButtonItem()
        Me.PMUpload = New DevExpress.XtraBars.BarButtonItem()
        Me.PMClone = New DevExpress.XtraBars.BarButtonItem()
        Me.PMDuplicateToTemplate = New DevExpress.XtraBars.BarButtonItem()
        Me.PMDuplicateToPage = New DevExpress.XtraBars.BarButtonItem()
        Me.PMSwapWithHomePage = New DevExpress.XtraBars.BarButtonItem()
        Me.PMDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.PMClose = New DevExpress.XtraBars.BarButtonItem()
        Me.PMProjectClose = New DevExpress.XtraBars.BarButtonItem()
        Me.PMWebPageSecure = New DevExpress.XtraBars.BarButtonItem()
        Me.PMWebPageUnSecure = New DevExpress.XtraBars.BarButtonItem()
        Me.PMProperties = New DevExpress.XtraBars.BarButtonItem()
        Me.PMProjectProperties = New DevExpress.XtraBars.BarButtonItem()
        Me.PMImport = New DevExpress.XtraBars.BarButtonItem()
        Me.PMUnBlock = New DevExpress.XtraBars.BarButtonItem()
        Me.PMCancelExtract = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.TreeListSiteMap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SkinsImages16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeListSiteMap
        '
        Me.TreeListSiteMap.AllowDrop = True
        Me.TreeListSiteMap.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.ObjectName, Me.Extension, Me.CreationDate, Me.UpdateDate, Me.TeamWorkInfo, Me.IsLock, Me.UserLocking, Me.DateLocking, Me.ObjectSize, Me.TypeNode, Me.Serial, Me.Score})
        resources.ApplyResources(Me.TreeListSiteMap, "TreeListSiteMap")
        Me.TreeListSiteMap.Name = "TreeListSiteMap"
        Me.TreeListSiteMap.OptionsBehavior.ImmediateEditor = False
        Me.TreeListSiteMap.OptionsBehavior.SmartMouseHover = False
        Me.TreeListSiteMap.OptionsDragAndDrop.DragNodesMode = DevExpress.XtraTreeList.DragNodesMode.Single
        Me.TreeListSiteMap.OptionsDragAndDrop.DropNodesMode = DevExpress.XtraTreeList.DropNodesMode.Advanced
        Me.TreeListSiteMap.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.TreeListSiteMap.OptionsView.ShowColumns = False
        Me.TreeListSiteMap.OptionsView.ShowHorzLines = False
        Me.TreeListSiteMap.OptionsView.ShowIndicator = False
        Me.TreeListSiteMap.OptionsView.ShowVertLines = False
        Me.TreeListSiteMap.SelectImageList = Me.SkinsImages16
        Me.TreeListSiteMap.StateImageList = Me.SkinsImages16
        Me.TreeListSiteMap.ToolTipController = Me.ToolTipController
        Me.TreeListSiteMap.TreeLineStyle = DevExpress.XtraTreeList.LineStyle.None
        '
        'ObjectName
        '
        resources.ApplyResources(Me.ObjectName, "ObjectName")
        Me.ObjectName.FieldName = "ObjectName"
        Me.ObjectName.Name = "ObjectName"
        '
        'Extension
        '
        resources.ApplyResources(Me.Extension, "Extension")
        Me.Extension.FieldName = "Extension"
        Me.Extension.Name = "Extension"
        '
        'CreationDate
        '
        resources.ApplyResources(Me.CreationDate, "CreationDate")
        Me.CreationDate.FieldName = "CreationDate"
        Me.CreationDate.Name = "CreationDate"
        '
        'UpdateDate
        '
        resources.ApplyResources(Me.UpdateDate, "UpdateDate")
        Me.UpdateDate.FieldName = "UpdateDate"
        Me.UpdateDate.Name = "UpdateDate"
        '
        'TeamWorkInfo
        '
        resources.ApplyResources(Me.TeamWorkInfo, "TeamWorkInfo")
        Me.TeamWorkInfo.FieldName = "TeamWorkInfo"
        Me.TeamWorkInfo.Name = "TeamWorkInfo"
        '
        'IsLock
        '
        resources.ApplyResources(Me.IsLock, "IsLock")
        Me.IsLock.FieldName = "IsLock"
        Me.IsLock.Name = "IsLock"
        '
        'UserLocking
        '
        resources.ApplyResources(Me.UserLocking, "UserLocking")
        Me.UserLocking.FieldName = "UserLocking"
        Me.UserLocking.Name = "UserLocking"
        '
        'DateLocking
        '
        resources.ApplyResources(Me.DateLocking, "DateLocking")
        Me.DateLocking.FieldName = "DateLocking"
        Me.DateLocking.Name = "DateLocking"
        '
        'ObjectSize
        '
        resources.ApplyResources(Me.ObjectSize, "ObjectSize")
        Me.ObjectSize.FieldName = "ObjectSize"
        Me.ObjectSize.Name = "ObjectSize"
        '
        'TypeNode
        '
        resources.ApplyResources(Me.TypeNode, "TypeNode")
        Me.TypeNode.FieldName = "TypeNode"
        Me.TypeNode.Name = "TypeNode"
        '
        'Serial
        '
        resources.ApplyResources(Me.Serial, "Serial")
        Me.Serial.FieldName = "Serial"
        Me.Serial.Name = "Serial"
        '
        'Score
        '
        Me.Score.AppearanceCell.Options.UseTextOptions = True
        Me.Score.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.Score.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.Score.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.Score, "Score")
        Me.Score.FieldName = "Score"
        Me.Score.Name = "Score"
        Me.Score.OptionsColumn.AllowEdit = False
        Me.Score.OptionsColumn.AllowMove = False
        Me.Score.OptionsColumn.AllowSize = False
        Me.Score.OptionsColumn.FixedWidth = True
        Me.Score.OptionsColumn.ReadOnly = True
        '
        'SkinsImages16
        '
        resources.ApplyResources(Me.SkinsImages16, "SkinsImages16")
        Me.SkinsImages16.ImageStream = CType(resources.GetObject("SkinsImages16.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SkinsImages16.RegisterAssemblies(New String() {"LibImg16"})
        Me.SkinsImages16.InsertImage(1, "add.png", "LibImg16.add.png", 0)
        Me.SkinsImages16.Images.SetKeyName(0, "add.png")
        Me.SkinsImages16.InsertImage(1, "cloud_upload.png", "LibImg16.cloud_upload.png", 1)
        Me.SkinsImages16.Images.SetKeyName(1, "cloud_upload.png")
        Me.SkinsImages16.InsertImage(1, "delete.png", "LibImg16.delete.png", 2)
        Me.SkinsImages16.Images.SetKeyName(2, "delete.png")
        Me.SkinsImages16.InsertImage(1, "refresh.png", "LibImg16.refresh.png", 3)
        Me.SkinsImages16.Images.SetKeyName(3, "refresh.png")
        Me.SkinsImages16.InsertImage(1, "copy.png", "LibImg16.copy.png", 4)
        Me.SkinsImages16.Images.SetKeyName(4, "copy.png")
        Me.SkinsImages16.InsertImage(1, "arrow_over.png", "LibImg16.arrow_over.png", 5)
        Me.SkinsImages16.Images.SetKeyName(5, "arrow_over.png")
        Me.SkinsImages16.InsertImage(1, "arrow_right.png", "LibImg16.arrow_right.png", 6)
        Me.SkinsImages16.Images.SetKeyName(6, "arrow_right.png")
        Me.SkinsImages16.InsertImage(1, "inbox_out.png", "LibImg16.inbox_out.png", 7)
        Me.SkinsImages16.Images.SetKeyName(7, "inbox_out.png")
        Me.SkinsImages16.InsertImage(1, "stethoscope.png", "LibImg16.stethoscope.png", 8)
        Me.SkinsImages16.Images.SetKeyName(8, "stethoscope.png")
        Me.SkinsImages16.InsertImage(1, "objects_transform.png", "LibImg16.objects_transform.png", 9)
        Me.SkinsImages16.Images.SetKeyName(9, "objects_transform.png")
        Me.SkinsImages16.InsertImage(1, "objects_transform2.png", "LibImg16.objects_transform2.png", 10)
        Me.SkinsImages16.Images.SetKeyName(10, "objects_transform2.png")
        Me.SkinsImages16.InsertImage(1, "chest.png", "LibImg16.chest.png", 11)
        Me.SkinsImages16.Images.SetKeyName(11, "chest.png")
        Me.SkinsImages16.InsertImage(1, "document_empty.png", "LibImg16.document_empty.png", 12)
        Me.SkinsImages16.Images.SetKeyName(12, "document_empty.png")
        Me.SkinsImages16.InsertImage(1, "document_pulse.png", "LibImg16.document_pulse.png", 13)
        Me.SkinsImages16.Images.SetKeyName(13, "document_pulse.png")
        Me.SkinsImages16.InsertImage(1, "folder.png", "LibImg16.folder.png", 14)
        Me.SkinsImages16.Images.SetKeyName(14, "folder.png")
        Me.SkinsImages16.InsertImage(1, "navigate_open.png", "LibImg16.navigate_open.png", 15)
        Me.SkinsImages16.Images.SetKeyName(15, "navigate_open.png")
        Me.SkinsImages16.InsertImage(1, "floppy_disk.png", "LibImg16.floppy_disk.png", 16)
        Me.SkinsImages16.Images.SetKeyName(16, "floppy_disk.png")
        Me.SkinsImages16.InsertImage(1, "floppy_disks.png", "LibImg16.floppy_disks.png", 17)
        Me.SkinsImages16.Images.SetKeyName(17, "floppy_disks.png")
        Me.SkinsImages16.InsertImage(1, "text_field.png", "LibImg16.text_field.png", 18)
        Me.SkinsImages16.Images.SetKeyName(18, "text_field.png")
        Me.SkinsImages16.InsertImage(1, "user_earth.png", "LibImg16.user_earth.png", 19)
        Me.SkinsImages16.Images.SetKeyName(19, "user_earth.png")
        Me.SkinsImages16.InsertImage(1, "home_fire.png", "LibImg16.home_fire.png", 20)
        Me.SkinsImages16.Images.SetKeyName(20, "home_fire.png")
        Me.SkinsImages16.InsertImage(1, "window_close.png", "LibImg16.window_close.png", 21)
        Me.SkinsImages16.Images.SetKeyName(21, "window_close.png")
        Me.SkinsImages16.InsertImage(1, "windows_close.png", "LibImg16.windows_close.png", 22)
        Me.SkinsImages16.Images.SetKeyName(22, "windows_close.png")
        Me.SkinsImages16.InsertImage(1, "lock.png", "LibImg16.lock.png", 23)
        Me.SkinsImages16.Images.SetKeyName(23, "lock.png")
        Me.SkinsImages16.InsertImage(1, "lock_open.png", "LibImg16.lock_open.png", 24)
        Me.SkinsImages16.Images.SetKeyName(24, "lock_open.png")
        Me.SkinsImages16.InsertImage(1, "document_gear.png", "LibImg16.document_gear.png", 25)
        Me.SkinsImages16.Images.SetKeyName(25, "document_gear.png")
        Me.SkinsImages16.InsertImage(1, "gearwheel.png", "LibImg16.gearwheel.png", 26)
        Me.SkinsImages16.Images.SetKeyName(26, "gearwheel.png")
        Me.SkinsImages16.InsertImage(1, "folder_network.png", "LibImg16.folder_network.png", 27)
        Me.SkinsImages16.Images.SetKeyName(27, "folder_network.png")
        Me.SkinsImages16.InsertImage(1, "data_shared.png", "LibImg16.data_shared.png", 28)
        Me.SkinsImages16.Images.SetKeyName(28, "data_shared.png")
        Me.SkinsImages16.InsertImage(1, "document_tag.png", "LibImg16.document_tag.png", 29)
        Me.SkinsImages16.Images.SetKeyName(29, "document_tag.png")
        Me.SkinsImages16.InsertImage(1, "garbage.png", "LibImg16.garbage.png", 30)
        Me.SkinsImages16.Images.SetKeyName(30, "garbage.png")
        Me.SkinsImages16.InsertImage(1, "data_network.png", "LibImg16.data_network.png", 31)
        Me.SkinsImages16.Images.SetKeyName(31, "data_network.png")
        Me.SkinsImages16.InsertImage(1, "elements_hierarchy.png", "LibImg16.elements_hierarchy.png", 32)
        Me.SkinsImages16.Images.SetKeyName(32, "elements_hierarchy.png")
        Me.SkinsImages16.InsertImage(1, "home.png", "LibImg16.home.png", 33)
        Me.SkinsImages16.Images.SetKeyName(33, "home.png")
        Me.SkinsImages16.InsertImage(1, "photo_portrait.png", "LibImg16.photo_portrait.png", 34)
        Me.SkinsImages16.Images.SetKeyName(34, "photo_portrait.png")
        Me.SkinsImages16.InsertImage(1, "document_music.png", "LibImg16.document_music.png", 35)
        Me.SkinsImages16.Images.SetKeyName(35, "document_music.png")
        Me.SkinsImages16.InsertImage(1, "film.png", "LibImg16.film.png", 36)
        Me.SkinsImages16.Images.SetKeyName(36, "film.png")
        Me.SkinsImages16.InsertImage(1, "window_earth.png", "LibImg16.window_earth.png", 37)
        Me.SkinsImages16.Images.SetKeyName(37, "window_earth.png")
        Me.SkinsImages16.InsertImage(1, "document_text.png", "LibImg16.document_text.png", 38)
        Me.SkinsImages16.Images.SetKeyName(38, "document_text.png")
        '
        'ToolTipController
        '
        Me.ToolTipController.AutoPopDelay = 20000
        Me.ToolTipController.ImageIndex = 0
        '
        'barDockControlTop
        '
        Me.barDockControlTop.Appearance.BorderColor = CType(resources.GetObject("barDockControlTop.Appearance.BorderColor"), System.Drawing.Color)
        Me.barDockControlTop.Appearance.Options.UseBorderColor = True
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
        'BarManager
        '
        Me.BarManager.AllowCustomization = False
        Me.BarManager.AllowQuickCustomization = False
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.BarBottom, Me.Bar3})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Images = Me.SkinsImages16
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarBtn_Refresh, Me.BarSubAdd, Me.BarBtnItem_addFolder, Me.BarBtnItem_addFile, Me.BarBtnItem_addRessource, Me.BarBtn_Delete, Me.BarBtn_MEL, Me.BarBtnItem_Template, Me.BarBtn_DuplicateToTemplate, Me.BarSubDuplicate, Me.BBIDuplicate, Me.BBIDuplicateToTemplate, Me.BBIDuplicateToPage, Me.BarBtn_ScoresVisible, Me.BarBtn_Share, Me.PMNewRessource, Me.PMNewFile, Me.PMNewFolder, Me.PMNew, Me.PMAddTemplate, Me.PMOpen, Me.PMSave, Me.PMSaveAll, Me.PMRename, Me.PMTranslateURL, Me.PMUpload, Me.PMClone, Me.PMDuplicateToTemplate, Me.PMDuplicateToPage, Me.PMSwapWithHomePage, Me.PMDelete, Me.PMClose, Me.PMProjectClose, Me.PMWebPageSecure, Me.PMWebPageUnSecure, Me.PMProperties, Me.PMProjectProperties, Me.PMImport, Me.PMUnBlock, Me.PMCancelExtract, Me.BarSubItem1, Me.BEISearchText, Me.BBISearchCancel})
        Me.BarManager.MainMenu = Me.Bar3
        Me.BarManager.MaxItemId = 74
        Me.BarManager.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1})
        Me.BarManager.StatusBar = Me.BarBottom
        '
        'BarBottom
        '
        Me.BarBottom.BarName = "-"
        Me.BarBottom.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.BarBottom.DockCol = 0
        Me.BarBottom.DockRow = 0
        Me.BarBottom.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.BarBottom.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtn_Share)})
        Me.BarBottom.OptionsBar.AllowQuickCustomization = False
        Me.BarBottom.OptionsBar.DrawDragBorder = False
        Me.BarBottom.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.BarBottom, "BarBottom")
        '
        'BarBtn_Share
        '
        resources.ApplyResources(Me.BarBtn_Share, "BarBtn_Share")
        Me.BarBtn_Share.Id = 45
        Me.BarBtn_Share.ImageIndex = 1
        Me.BarBtn_Share.Name = "BarBtn_Share"
        Me.BarBtn_Share.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'Bar3
        '
        Me.Bar3.BarName = "BarTreeView"
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtn_Refresh), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtn_ScoresVisible), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubAdd), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtn_Delete), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtn_MEL), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubDuplicate)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawBorder = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar3, "Bar3")
        '
        'BarBtn_Refresh
        '
        resources.ApplyResources(Me.BarBtn_Refresh, "BarBtn_Refresh")
        Me.BarBtn_Refresh.Id = 13
        Me.BarBtn_Refresh.ImageIndex = 3
        Me.BarBtn_Refresh.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F5)
        Me.BarBtn_Refresh.Name = "BarBtn_Refresh"
        '
        'BarBtn_ScoresVisible
        '
        Me.BarBtn_ScoresVisible.AllowAllUp = True
        Me.BarBtn_ScoresVisible.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BarBtn_ScoresVisible, "BarBtn_ScoresVisible")
        Me.BarBtn_ScoresVisible.Down = True
        Me.BarBtn_ScoresVisible.Id = 44
        Me.BarBtn_ScoresVisible.ImageIndex = 8
        Me.BarBtn_ScoresVisible.Name = "BarBtn_ScoresVisible"
        '
        'BarSubAdd
        '
        resources.ApplyResources(Me.BarSubAdd, "BarSubAdd")
        Me.BarSubAdd.Id = 15
        Me.BarSubAdd.ImageIndex = 0
        Me.BarSubAdd.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtnItem_addFile), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtnItem_addFolder), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtnItem_addRessource), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtnItem_Template)})
        Me.BarSubAdd.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.BarSubAdd.Name = "BarSubAdd"
        Me.BarSubAdd.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'BarBtnItem_addFile
        '
        resources.ApplyResources(Me.BarBtnItem_addFile, "BarBtnItem_addFile")
        Me.BarBtnItem_addFile.Id = 18
        Me.BarBtnItem_addFile.ImageIndex = 12
        Me.BarBtnItem_addFile.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Insert)
        Me.BarBtnItem_addFile.Name = "BarBtnItem_addFile"
        '
        'BarBtnItem_addFolder
        '
        resources.ApplyResources(Me.BarBtnItem_addFolder, "BarBtnItem_addFolder")
        Me.BarBtnItem_addFolder.Id = 17
        Me.BarBtnItem_addFolder.ImageIndex = 14
        Me.BarBtnItem_addFolder.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Insert), System.Windows.Forms.Keys))
        Me.BarBtnItem_addFolder.Name = "BarBtnItem_addFolder"
        '
        'BarBtnItem_addRessource
        '
        resources.ApplyResources(Me.BarBtnItem_addRessource, "BarBtnItem_addRessource")
        Me.BarBtnItem_addRessource.Id = 19
        Me.BarBtnItem_addRessource.ImageIndex = 11
        Me.BarBtnItem_addRessource.Name = "BarBtnItem_addRessource"
        '
        'BarBtnItem_Template
        '
        resources.ApplyResources(Me.BarBtnItem_Template, "BarBtnItem_Template")
        Me.BarBtnItem_Template.Id = 34
        Me.BarBtnItem_Template.ImageIndex = 13
        Me.BarBtnItem_Template.Name = "BarBtnItem_Template"
        '
        'BarBtn_Delete
        '
        resources.ApplyResources(Me.BarBtn_Delete, "BarBtn_Delete")
        Me.BarBtn_Delete.Id = 20
        Me.BarBtn_Delete.ImageIndex = 2
        Me.BarBtn_Delete.Name = "BarBtn_Delete"
        '
        'BarBtn_MEL
        '
        resources.ApplyResources(Me.BarBtn_MEL, "BarBtn_MEL")
        Me.BarBtn_MEL.Id = 43
        Me.BarBtn_MEL.ImageIndex = 7
        Me.BarBtn_MEL.Name = "BarBtn_MEL"
        '
        'BarSubDuplicate
        '
        resources.ApplyResources(Me.BarSubDuplicate, "BarSubDuplicate")
        Me.BarSubDuplicate.Id = 36
        Me.BarSubDuplicate.ImageIndex = 4
        Me.BarSubDuplicate.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDuplicate), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDuplicateToTemplate), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDuplicateToPage)})
        Me.BarSubDuplicate.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.BarSubDuplicate.Name = "BarSubDuplicate"
        Me.BarSubDuplicate.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'BBIDuplicate
        '
        resources.ApplyResources(Me.BBIDuplicate, "BBIDuplicate")
        Me.BBIDuplicate.Id = 37
        Me.BBIDuplicate.ImageIndex = 4
        Me.BBIDuplicate.Name = "BBIDuplicate"
        '
        'BBIDuplicateToTemplate
        '
        resources.ApplyResources(Me.BBIDuplicateToTemplate, "BBIDuplicateToTemplate")
        Me.BBIDuplicateToTemplate.Id = 38
        Me.BBIDuplicateToTemplate.ImageIndex = 9
        Me.BBIDuplicateToTemplate.Name = "BBIDuplicateToTemplate"
        Me.BBIDuplicateToTemplate.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIDuplicateToPage
        '
        resources.ApplyResources(Me.BBIDuplicateToPage, "BBIDuplicateToPage")
        Me.BBIDuplicateToPage.Id = 39
        Me.BBIDuplicateToPage.ImageIndex = 10
        Me.BBIDuplicateToPage.Name = "BBIDuplicateToPage"
        '
        'BarSubItem1
        '
        resources.ApplyResources(Me.BarSubItem1, "BarSubItem1")
        Me.BarSubItem1.Id = 71
        Me.BarSubItem1.ImageIndex = 18
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BEISearchText), New DevExpress.XtraBars.LinkPersistInfo(Me.BBISearchCancel)})
        Me.BarSubItem1.Name = "BarSubItem1"
        Me.BarSubItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'BEISearchText
        '
        resources.ApplyResources(Me.BEISearchText, "BEISearchText")
        Me.BEISearchText.Edit = Me.RepositoryItemTextEdit1
        Me.BEISearchText.Id = 72
        Me.BEISearchText.Name = "BEISearchText"
        '
        'RepositoryItemTextEdit1
        '
        resources.ApplyResources(Me.RepositoryItemTextEdit1, "RepositoryItemTextEdit1")
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'BBISearchCancel
        '
        resources.ApplyResources(Me.BBISearchCancel, "BBISearchCancel")
        Me.BBISearchCancel.Id = 73
        Me.BBISearchCancel.ImageIndex = 2
        Me.BBISearchCancel.Name = "BBISearchCancel"
        '
        'BarBtn_DuplicateToTemplate
        '
        resources.ApplyResources(Me.BarBtn_DuplicateToTemplate, "BarBtn_DuplicateToTemplate")
        Me.BarBtn_DuplicateToTemplate.Glyph = CType(resources.GetObject("BarBtn_DuplicateToTemplate.Glyph"), System.Drawing.Image)
        Me.BarBtn_DuplicateToTemplate.Id = 35
        Me.BarBtn_DuplicateToTemplate.Name = "BarBtn_DuplicateToTemplate"
        '
        'PMNewRessource
        '
        resources.ApplyResources(Me.PMNewRessource, "PMNewRessource")
        Me.PMNewRessource.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMNewRessource.Id = 47
        Me.PMNewRessource.ImageIndex = 11
        Me.PMNewRessource.Name = "PMNewRessource"
        Me.PMNewRessource.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMNewRessource.Tag = ""
        '
        'PMNewFile
        '
        resources.ApplyResources(Me.PMNewFile, "PMNewFile")
        Me.PMNewFile.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMNewFile.Id = 48
        Me.PMNewFile.ImageIndex = 12
        Me.PMNewFile.Name = "PMNewFile"
        Me.PMNewFile.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMNewFile.Tag = ""
        '
        'PMNewFolder
        '
        resources.ApplyResources(Me.PMNewFolder, "PMNewFolder")
        Me.PMNewFolder.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMNewFolder.Id = 49
        Me.PMNewFolder.ImageIndex = 14
        Me.PMNewFolder.Name = "PMNewFolder"
        Me.PMNewFolder.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMNewFolder.Tag = ""
        '
        'PMNew
        '
        resources.ApplyResources(Me.PMNew, "PMNew")
        Me.PMNew.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMNew.Id = 50
        Me.PMNew.ImageIndex = 0
        Me.PMNew.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.PMNewFile), New DevExpress.XtraBars.LinkPersistInfo(Me.PMNewFolder), New DevExpress.XtraBars.LinkPersistInfo(Me.PMNewRessource)})
        Me.PMNew.Name = "PMNew"
        Me.PMNew.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMNew.Tag = ""
        '
        'PMAddTemplate
        '
        resources.ApplyResources(Me.PMAddTemplate, "PMAddTemplate")
        Me.PMAddTemplate.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMAddTemplate.Id = 51
        Me.PMAddTemplate.ImageIndex = 13
        Me.PMAddTemplate.Name = "PMAddTemplate"
        Me.PMAddTemplate.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMAddTemplate.Tag = ""
        '
        'PMOpen
        '
        resources.ApplyResources(Me.PMOpen, "PMOpen")
        Me.PMOpen.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMOpen.Id = 52
        Me.PMOpen.ImageIndex = 15
        Me.PMOpen.Name = "PMOpen"
        Me.PMOpen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMOpen.Tag = ""
        '
        'PMSave
        '
        resources.ApplyResources(Me.PMSave, "PMSave")
        Me.PMSave.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMSave.Id = 53
        Me.PMSave.ImageIndex = 16
        Me.PMSave.Name = "PMSave"
        Me.PMSave.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMSave.Tag = ""
        '
        'PMSaveAll
        '
        resources.ApplyResources(Me.PMSaveAll, "PMSaveAll")
        Me.PMSaveAll.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMSaveAll.Id = 54
        Me.PMSaveAll.ImageIndex = 17
        Me.PMSaveAll.Name = "PMSaveAll"
        Me.PMSaveAll.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMSaveAll.Tag = ""
        '
        'PMRename
        '
        resources.ApplyResources(Me.PMRename, "PMRename")
        Me.PMRename.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMRename.Id = 55
        Me.PMRename.ImageIndex = 18
        Me.PMRename.Name = "PMRename"
        Me.PMRename.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMRename.Tag = ""
        '
        'PMTranslateURL
        '
        resources.ApplyResources(Me.PMTranslateURL, "PMTranslateURL")
        Me.PMTranslateURL.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMTranslateURL.Id = 56
        Me.PMTranslateURL.ImageIndex = 19
        Me.PMTranslateURL.Name = "PMTranslateURL"
        Me.PMTranslateURL.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMTranslateURL.Tag = ""
        '
        'PMUpload
        '
        resources.ApplyResources(Me.PMUpload, "PMUpload")
        Me.PMUpload.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMUpload.Id = 57
        Me.PMUpload.ImageIndex = 7
        Me.PMUpload.Name = "PMUpload"
        Me.PMUpload.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMUpload.Tag = ""
        '
        'PMClone
        '
        resources.ApplyResources(Me.PMClone, "PMClone")
        Me.PMClone.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMClone.Id = 46
        Me.PMClone.ImageIndex = 4
        Me.PMClone.Name = "PMClone"
        Me.PMClone.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMClone.Tag = ""
        '
        'PMDuplicateToTemplate
        '
        resources.ApplyResources(Me.PMDuplicateToTemplate, "PMDuplicateToTemplate")
        Me.PMDuplicateToTemplate.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMDuplicateToTemplate.Id = 58
        Me.PMDuplicateToTemplate.ImageIndex = 9
        Me.PMDuplicateToTemplate.Name = "PMDuplicateToTemplate"
        Me.PMDuplicateToTemplate.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMDuplicateToTemplate.Tag = ""
        '
        'PMDuplicateToPage
        '
        resources.ApplyResources(Me.PMDuplicateToPage, "PMDuplicateToPage")
        Me.PMDuplicateToPage.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMDuplicateToPage.Id = 59
        Me.PMDuplicateToPage.ImageIndex = 10
        Me.PMDuplicateToPage.Name = "PMDuplicateToPage"
        Me.PMDuplicateToPage.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMDuplicateToPage.Tag = ""
        '
        'PMSwapWithHomePage
        '
        resources.ApplyResources(Me.PMSwapWithHomePage, "PMSwapWithHomePage")
        Me.PMSwapWithHomePage.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMSwapWithHomePage.Id = 60
        Me.PMSwapWithHomePage.ImageIndex = 20
        Me.PMSwapWithHomePage.Name = "PMSwapWithHomePage"
        Me.PMSwapWithHomePage.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMSwapWithHomePage.Tag = ""
        '
        'PMDelete
        '
        resources.ApplyResources(Me.PMDelete, "PMDelete")
        Me.PMDelete.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMDelete.Id = 61
        Me.PMDelete.ImageIndex = 2
        Me.PMDelete.Name = "PMDelete"
        Me.PMDelete.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMDelete.Tag = ""
        '
        'PMClose
        '
        resources.ApplyResources(Me.PMClose, "PMClose")
        Me.PMClose.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMClose.Id = 62
        Me.PMClose.ImageIndex = 21
        Me.PMClose.Name = "PMClose"
        Me.PMClose.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMClose.Tag = ""
        '
        'PMProjectClose
        '
        resources.ApplyResources(Me.PMProjectClose, "PMProjectClose")
        Me.PMProjectClose.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMProjectClose.Id = 63
        Me.PMProjectClose.ImageIndex = 22
        Me.PMProjectClose.Name = "PMProjectClose"
        Me.PMProjectClose.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMProjectClose.Tag = ""
        '
        'PMWebPageSecure
        '
        resources.ApplyResources(Me.PMWebPageSecure, "PMWebPageSecure")
        Me.PMWebPageSecure.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMWebPageSecure.Id = 64
        Me.PMWebPageSecure.ImageIndex = 23
        Me.PMWebPageSecure.Name = "PMWebPageSecure"
        Me.PMWebPageSecure.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMWebPageSecure.Tag = ""
        '
        'PMWebPageUnSecure
        '
        resources.ApplyResources(Me.PMWebPageUnSecure, "PMWebPageUnSecure")
        Me.PMWebPageUnSecure.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMWebPageUnSecure.Id = 65
        Me.PMWebPageUnSecure.ImageIndex = 24
        Me.PMWebPageUnSecure.Name = "PMWebPageUnSecure"
        Me.PMWebPageUnSecure.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMWebPageUnSecure.Tag = ""
        '
        'PMProperties
        '
        resources.ApplyResources(Me.PMProperties, "PMProperties")
        Me.PMProperties.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMProperties.Id = 66
        Me.PMProperties.ImageIndex = 25
        Me.PMProperties.Name = "PMProperties"
        Me.PMProperties.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMProperties.Tag = ""
        '
        'PMProjectProperties
        '
        resources.ApplyResources(Me.PMProjectProperties, "PMProjectProperties")
        Me.PMProjectProperties.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMProjectProperties.Id = 67
        Me.PMProjectProperties.ImageIndex = 26
        Me.PMProjectProperties.Name = "PMProjectProperties"
        Me.PMProjectProperties.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMProjectProperties.Tag = ""
        '
        'PMImport
        '
        resources.ApplyResources(Me.PMImport, "PMImport")
        Me.PMImport.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMImport.Glyph = CType(resources.GetObject("PMImport.Glyph"), System.Drawing.Image)
        Me.PMImport.Id = 68
        Me.PMImport.Name = "PMImport"
        Me.PMImport.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMImport.Tag = "TSM_Import"
        '
        'PMUnBlock
        '
        resources.ApplyResources(Me.PMUnBlock, "PMUnBlock")
        Me.PMUnBlock.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMUnBlock.Glyph = CType(resources.GetObject("PMUnBlock.Glyph"), System.Drawing.Image)
        Me.PMUnBlock.Id = 69
        Me.PMUnBlock.Name = "PMUnBlock"
        Me.PMUnBlock.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMUnBlock.Tag = "TSM_UnBlock"
        '
        'PMCancelExtract
        '
        resources.ApplyResources(Me.PMCancelExtract, "PMCancelExtract")
        Me.PMCancelExtract.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        Me.PMCancelExtract.Glyph = CType(resources.GetObject("PMCancelExtract.Glyph"), System.Drawing.Image)
        Me.PMCancelExtract.Id = 70
        Me.PMCancelExtract.Name = "PMCancelExtract"
        Me.PMCancelExtract.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.PMCancelExtract.Tag = "TSM_CancelExtract"
        '
        'PopupMenu
        '
        Me.PopupMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.PMNew), New DevExpress.XtraBars.LinkPersistInfo(Me.PMAddTemplate), New DevExpress.XtraBars.LinkPersistInfo(Me.PMOpen), New DevExpress.XtraBars.LinkPersistInfo(Me.PMSave), New DevExpress.XtraBars.LinkPersistInfo(Me.PMSaveAll), New DevExpress.XtraBars.LinkPersistInfo(Me.PMRename), New DevExpress.XtraBars.LinkPersistInfo(Me.PMTranslateURL), New DevExpress.XtraBars.LinkPersistInfo(Me.PMUpload), New DevExpress.XtraBars.LinkPersistInfo(Me.PMClone, True), New DevExpress.XtraBars.LinkPersistInfo(Me.PMDuplicateToTemplate), New DevExpress.XtraBars.LinkPersistInfo(Me.PMDuplicateToPage), New DevExpress.XtraBars.LinkPersistInfo(Me.PMSwapWithHomePage), New DevExpress.XtraBars.LinkPersistInfo(Me.PMDelete, True), New DevExpress.XtraBars.LinkPersistInfo(Me.PMClose), New DevExpress.XtraBars.LinkPersistInfo(Me.PMProjectClose), New DevExpress.XtraBars.LinkPersistInfo(Me.PMWebPageSecure, True), New DevExpress.XtraBars.LinkPersistInfo(Me.PMWebPageUnSecure), New DevExpress.XtraBars.LinkPersistInfo(Me.PMProperties, True), New DevExpress.XtraBars.LinkPersistInfo(Me.PMProjectProperties)})
        Me.PopupMenu.Manager = Me.BarManager
        Me.PopupMenu.Name = "PopupMenu"
        '
        'BarButtonItem1
        '
        resources.ApplyResources(Me.BarButtonItem1, "BarButtonItem1")
        Me.BarButtonItem1.Id = 43
        Me.BarButtonItem1.ImageIndex = 7
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'CtlSiteMap
        '
        Me.Appearance.BackColor = CType(resources.GetObject("CtlSiteMap.Appearance.BackColor"), System.Drawing.Color)
        Me.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TreeListSiteMap)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlSiteMap"
        CType(Me.TreeListSiteMap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SkinsImages16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
