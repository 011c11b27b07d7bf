Namespace Forms
Partial Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm


    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        CType(Me.PMPageResponsive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMElemSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMUserSpace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SkinsImages32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemFTPProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PMPageResponsive
        '
        Me.PMPageResponsive.Name = "PMPageResponsive"
        Me.PMPageResponsive.Ribbon = Me.RibbonControl
        '
        'PMPageRespBBIView
        '
        Me.PMPageRespBBIView.ActAsDropDown = True
        Me.PMPageRespBBIView.AllowAllUp = True
        Me.PMPageRespBBIView.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.PMPageRespBBIView, "PMPageRespBBIView")
        Me.PMPageRespBBIView.DropDownControl = Me.PMMediaQuery
        Me.PMPageRespBBIView.Id = 540
        Me.PMPageRespBBIView.ImageIndex = 75
        Me.PMPageRespBBIView.Name = "PMPageRespBBIView"
        Me.PMPageRespBBIView.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'PMMediaQuery
        '
        Me.PMMediaQuery.Name = "PMMediaQuery"
        Me.PMMediaQuery.Ribbon = Me.RibbonControl
        '
        'BBIPageManagementSections
        '
        resources.ApplyResources(Me.BBIPageManagementSections, "BBIPageManagementSections")
        Me.BBIPageManagementSections.Id = 526
        Me.BBIPageManagementSections.ImageIndex = 57
        Me.BBIPageManagementSections.LargeGlyph = CType(resources.GetObject("BBIPageManagementSections.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageManagementSections.Name = "BBIPageManagementSections"
        '
        'PMPageRespBBIPageFullScreen
        '
        resources.ApplyResources(Me.PMPageRespBBIPageFullScreen, "PMPageRespBBIPageFullScreen")
        Me.PMPageRespBBIPageFullScreen.Id = 504
        Me.PMPageRespBBIPageFullScreen.ImageIndex = 75
        Me.PMPageRespBBIPageFullScreen.Name = "PMPageRespBBIPageFullScreen"
        '
        'PMElemSizeBCIPx
        '
        resources.ApplyResources(Me.PMElemSizeBCIPx, "PMElemSizeBCIPx")
        Me.PMElemSizeBCIPx.GroupIndex = 9587
        Me.PMElemSizeBCIPx.Id = 497
        Me.PMElemSizeBCIPx.Name = "PMElemSizeBCIPx"
        '
        'PMElemSizeBCIPercent
        '
        resources.ApplyResources(Me.PMElemSizeBCIPercent, "PMElemSizeBCIPercent")
        Me.PMElemSizeBCIPercent.GroupIndex = 9587
        Me.PMElemSizeBCIPercent.Id = 498
        Me.PMElemSizeBCIPercent.Name = "PMElemSizeBCIPercent"
        '
        'PMElemSizeBCIAuto
        '
        resources.ApplyResources(Me.PMElemSizeBCIAuto, "PMElemSizeBCIAuto")
        Me.PMElemSizeBCIAuto.GroupIndex = 9587
        Me.PMElemSizeBCIAuto.Id = 499
        Me.PMElemSizeBCIAuto.Name = "PMElemSizeBCIAuto"
        '
        'BBISizeWidth
        '
        Me.BBISizeWidth.ActAsDropDown = True
        Me.BBISizeWidth.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBISizeWidth, "BBISizeWidth")
        Me.BBISizeWidth.DropDownControl = Me.PMElemSize
        Me.BBISizeWidth.Id = 500
        Me.BBISizeWidth.ImageIndex = 53
        Me.BBISizeWidth.Name = "BBISizeWidth"
        '
        'PMElemSize
        '
        Me.PMElemSize.ItemLinks.Add(Me.PMElemSizeBCIPx)
        Me.PMElemSize.ItemLinks.Add(Me.PMElemSizeBCIPercent)
        Me.PMElemSize.ItemLinks.Add(Me.PMElemSizeBCI100Percent)
        Me.PMElemSize.ItemLinks.Add(Me.PMElemSizeBCIAuto)
        Me.PMElemSize.Name = "PMElemSize"
        Me.PMElemSize.Ribbon = Me.RibbonControl
        '
        'PMElemSizeBCI100Percent
        '
        resources.ApplyResources(Me.PMElemSizeBCI100Percent, "PMElemSizeBCI100Percent")
        Me.PMElemSizeBCI100Percent.GroupIndex = 9587
        Me.PMElemSizeBCI100Percent.Id = 503
        Me.PMElemSizeBCI100Percent.Name = "PMElemSizeBCI100Percent"
        '
        'BBISizeHeight
        '
        Me.BBISizeHeight.ActAsDropDown = True
        Me.BBISizeHeight.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBISizeHeight, "BBISizeHeight")
        Me.BBISizeHeight.DropDownControl = Me.PMElemSize
        Me.BBISizeHeight.Id = 501
        Me.BBISizeHeight.ImageIndex = 52
        Me.BBISizeHeight.Name = "BBISizeHeight"
        '
        'BBGAppLike
        '
        resources.ApplyResources(Me.BBGAppLike, "BBGAppLike")
        Me.BBGAppLike.Id = 510
        Me.BBGAppLike.ItemLinks.Add(Me.BBIAppLike)
        Me.BBGAppLike.Name = "BBGAppLike"
        '
        'BBIAppLike
        '
        resources.ApplyResources(Me.BBIAppLike, "BBIAppLike")
        Me.BBIAppLike.Id = 511
        Me.BBIAppLike.ImageIndex = 97
        Me.BBIAppLike.Name = "BBIAppLike"
        Me.BBIAppLike.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BBIAppLike.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIPageManagementDictionary
        '
        resources.ApplyResources(Me.BBIPageManagementDictionary, "BBIPageManagementDictionary")
        Me.BBIPageManagementDictionary.CategoryGuid = New System.Guid("0a33fa1c-4df4-4559-939b-37625d4b0158")
        Me.BBIPageManagementDictionary.Id = 512
        Me.BBIPageManagementDictionary.ImageIndex = 13
        Me.BBIPageManagementDictionary.LargeImageIndex = 13
        Me.BBIPageManagementDictionary.Name = "BBIPageManagementDictionary"
        Me.BBIPageManagementDictionary.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIPageDocumentGL
        '
        resources.ApplyResources(Me.BBIPageDocumentGL, "BBIPageDocumentGL")
        Me.BBIPageDocumentGL.Id = 516
        Me.BBIPageDocumentGL.ImageIndex = 39
        Me.BBIPageDocumentGL.LargeImageIndex = 39
        Me.BBIPageDocumentGL.Name = "BBIPageDocumentGL"
        '
        'BBIPageManagementSource
        '
        Me.BBIPageManagementSource.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPageManagementSource, "BBIPageManagementSource")
        Me.BBIPageManagementSource.Id = 517
        Me.BBIPageManagementSource.ImageIndex = 8
        Me.BBIPageManagementSource.LargeImageIndex = 8
        Me.BBIPageManagementSource.Name = "BBIPageManagementSource"
        Me.BBIPageManagementSource.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BBIPageManagementSource.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBGSelectAlignLine1
        '
        resources.ApplyResources(Me.BBGSelectAlignLine1, "BBGSelectAlignLine1")
        Me.BBGSelectAlignLine1.CategoryGuid = New System.Guid("c0ba352d-77b8-4769-9625-4b8d61d57c0e")
        Me.BBGSelectAlignLine1.Id = 518
        Me.BBGSelectAlignLine1.ItemLinks.Add(Me.BBISelectionAlignLineLeft)
        Me.BBGSelectAlignLine1.ItemLinks.Add(Me.BBISelectionAlignLineCenter)
        Me.BBGSelectAlignLine1.ItemLinks.Add(Me.BBISelectionAlignLineRight)
        Me.BBGSelectAlignLine1.Name = "BBGSelectAlignLine1"
        '
        'BBISelectionAlignLineLeft
        '
        Me.BBISelectionAlignLineLeft.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBISelectionAlignLineLeft, "BBISelectionAlignLineLeft")
        Me.BBISelectionAlignLineLeft.CategoryGuid = New System.Guid("c0ba352d-77b8-4769-9625-4b8d61d57c0e")
        Me.BBISelectionAlignLineLeft.Glyph = CType(resources.GetObject("BBISelectionAlignLineLeft.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignLineLeft.Id = 519
        Me.BBISelectionAlignLineLeft.Name = "BBISelectionAlignLineLeft"
        '
        'BBISelectionAlignLineCenter
        '
        Me.BBISelectionAlignLineCenter.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBISelectionAlignLineCenter, "BBISelectionAlignLineCenter")
        Me.BBISelectionAlignLineCenter.CategoryGuid = New System.Guid("c0ba352d-77b8-4769-9625-4b8d61d57c0e")
        Me.BBISelectionAlignLineCenter.Glyph = CType(resources.GetObject("BBISelectionAlignLineCenter.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignLineCenter.Id = 520
        Me.BBISelectionAlignLineCenter.Name = "BBISelectionAlignLineCenter"
        '
        'BBISelectionAlignLineRight
        '
        Me.BBISelectionAlignLineRight.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBISelectionAlignLineRight, "BBISelectionAlignLineRight")
        Me.BBISelectionAlignLineRight.CategoryGuid = New System.Guid("c0ba352d-77b8-4769-9625-4b8d61d57c0e")
        Me.BBISelectionAlignLineRight.Glyph = CType(resources.GetObject("BBISelectionAlignLineRight.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignLineRight.Id = 521
        Me.BBISelectionAlignLineRight.Name = "BBISelectionAlignLineRight"
        '
        'BBGSelectAlignLine2
        '
        resources.ApplyResources(Me.BBGSelectAlignLine2, "BBGSelectAlignLine2")
        Me.BBGSelectAlignLine2.CategoryGuid = New System.Guid("c0ba352d-77b8-4769-9625-4b8d61d57c0e")
        Me.BBGSelectAlignLine2.Id = 522
        Me.BBGSelectAlignLine2.ItemLinks.Add(Me.BBISelectionAlignLineTop)
        Me.BBGSelectAlignLine2.ItemLinks.Add(Me.BBISelectionAlignLineMiddle)
        Me.BBGSelectAlignLine2.ItemLinks.Add(Me.BBISelectionAlignLineBottom)
        Me.BBGSelectAlignLine2.Name = "BBGSelectAlignLine2"
        '
        'BBISelectionAlignLineTop
        '
        Me.BBISelectionAlignLineTop.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBISelectionAlignLineTop, "BBISelectionAlignLineTop")
        Me.BBISelectionAlignLineTop.CategoryGuid = New System.Guid("c0ba352d-77b8-4769-9625-4b8d61d57c0e")
        Me.BBISelectionAlignLineTop.Glyph = CType(resources.GetObject("BBISelectionAlignLineTop.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignLineTop.Id = 523
        Me.BBISelectionAlignLineTop.Name = "BBISelectionAlignLineTop"
        '
        'BBISelectionAlignLineMiddle
        '
        Me.BBISelectionAlignLineMiddle.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBISelectionAlignLineMiddle, "BBISelectionAlignLineMiddle")
        Me.BBISelectionAlignLineMiddle.CategoryGuid = New System.Guid("c0ba352d-77b8-4769-9625-4b8d61d57c0e")
        Me.BBISelectionAlignLineMiddle.Glyph = CType(resources.GetObject("BBISelectionAlignLineMiddle.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignLineMiddle.Id = 524
        Me.BBISelectionAlignLineMiddle.Name = "BBISelectionAlignLineMiddle"
        '
        'BBISelectionAlignLineBottom
        '
        Me.BBISelectionAlignLineBottom.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBISelectionAlignLineBottom, "BBISelectionAlignLineBottom")
        Me.BBISelectionAlignLineBottom.CategoryGuid = New System.Guid("c0ba352d-77b8-4769-9625-4b8d61d57c0e")
        Me.BBISelectionAlignLineBottom.Glyph = CType(resources.GetObject("BBISelectionAlignLineBottom.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignLineBottom.Id = 525
        Me.BBISelectionAlignLineBottom.Name = "BBISelectionAlignLineBottom"
        '
        'BBGAppUserAccount
        '
        resources.ApplyResources(Me.BBGAppUserAccount, "BBGAppUserAccount")
        Me.BBGAppUserAccount.Id = 534
        Me.BBGAppUserAccount.ImageIndex = 48
        Me.BBGAppUserAccount.ItemLinks.Add(Me.BBIAppUserAccount)
        Me.BBGAppUserAccount.Name = "BBGAppUserAccount"
        '
        'BBIAppUserAccount
        '
        Me.BBIAppUserAccount.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIAppUserAccount, "BBIAppUserAccount")
        Me.BBIAppUserAccount.DropDownControl = Me.PMUserSpace
        Me.BBIAppUserAccount.Id = 535
        Me.BBIAppUserAccount.ImageIndex = 48
        Me.BBIAppUserAccount.Name = "BBIAppUserAccount"
        Me.BBIAppUserAccount.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BBIAppUserAccount.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BBIAppUserAccount.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'PMUserSpace
        '
        Me.PMUserSpace.ItemLinks.Add(Me.PMUserSpaceHome)
        Me.PMUserSpace.ItemLinks.Add(Me.PMUserSpaceBiblioModel)
        Me.PMUserSpace.ItemLinks.Add(Me.PMUserSpaceBiblioElem)
        Me.PMUserSpace.ItemLinks.Add(Me.PMUserSpaceShareModel)
        Me.PMUserSpace.Name = "PMUserSpace"
        Me.PMUserSpace.Ribbon = Me.RibbonControl
        '
        'PMUserSpaceHome
        '
        resources.ApplyResources(Me.PMUserSpaceHome, "PMUserSpaceHome")
        Me.PMUserSpaceHome.Id = 539
        Me.PMUserSpaceHome.ImageIndex = 69
        Me.PMUserSpaceHome.Name = "PMUserSpaceHome"
        '
        'PMUserSpaceBiblioModel
        '
        resources.ApplyResources(Me.PMUserSpaceBiblioModel, "PMUserSpaceBiblioModel")
        Me.PMUserSpaceBiblioModel.Id = 536
        Me.PMUserSpaceBiblioModel.ImageIndex = 54
        Me.PMUserSpaceBiblioModel.Name = "PMUserSpaceBiblioModel"
        '
        'PMUserSpaceBiblioElem
        '
        resources.ApplyResources(Me.PMUserSpaceBiblioElem, "PMUserSpaceBiblioElem")
        Me.PMUserSpaceBiblioElem.Id = 537
        Me.PMUserSpaceBiblioElem.ImageIndex = 54
        Me.PMUserSpaceBiblioElem.Name = "PMUserSpaceBiblioElem"
        '
        'PMUserSpaceShareModel
        '
        resources.ApplyResources(Me.PMUserSpaceShareModel, "PMUserSpaceShareModel")
        Me.PMUserSpaceShareModel.Id = 538
        Me.PMUserSpaceShareModel.ImageIndex = 55
        Me.PMUserSpaceShareModel.Name = "PMUserSpaceShareModel"
        '
        'PMTabHeaderClose
        '
        resources.ApplyResources(Me.PMTabHeaderClose, "PMTabHeaderClose")
        Me.PMTabHeaderClose.Id = 553
        Me.PMTabHeaderClose.Name = "PMTabHeaderClose"
        '
        'PMTabHeaderCloseOthers
        '
        resources.ApplyResources(Me.PMTabHeaderCloseOthers, "PMTabHeaderCloseOthers")
        Me.PMTabHeaderCloseOthers.Id = 554
        Me.PMTabHeaderCloseOthers.Name = "PMTabHeaderCloseOthers"
        '
        'SkinsImages32
        '
        resources.ApplyResources(Me.SkinsImages32, "SkinsImages32")
        Me.SkinsImages32.ImageStream = CType(resources.GetObject("SkinsImages32.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SkinsImages32.RegisterAssemblies(New String() {"LibImg32"})
        Me.SkinsImages32.InsertImage(1, "document_empty.png", "LibImg32.document_empty.png", 0)
        Me.SkinsImages32.Images.SetKeyName(0, "document_empty.png")
        Me.SkinsImages32.InsertImage(1, "floppy_disk.png", "LibImg32.floppy_disk.png", 1)
        Me.SkinsImages32.Images.SetKeyName(1, "floppy_disk.png")
        Me.SkinsImages32.InsertImage(1, "door_open.png", "LibImg32.door_open.png", 2)
        Me.SkinsImages32.Images.SetKeyName(2, "door_open.png")
        Me.SkinsImages32.InsertImage(1, "arrow_circle2.png", "LibImg32.arrow_circle2.png", 3)
        Me.SkinsImages32.Images.SetKeyName(3, "arrow_circle2.png")
        Me.SkinsImages32.InsertImage(1, "arrow_loop.png", "LibImg32.arrow_loop.png", 4)
        Me.SkinsImages32.Images.SetKeyName(4, "arrow_loop.png")
        Me.SkinsImages32.InsertImage(1, "binocular.png", "LibImg32.binocular.png", 5)
        Me.SkinsImages32.Images.SetKeyName(5, "binocular.png")
        Me.SkinsImages32.InsertImage(1, "chest.png", "LibImg32.chest.png", 6)
        Me.SkinsImages32.Images.SetKeyName(6, "chest.png")
        Me.SkinsImages32.InsertImage(1, "clipboard_paste.png", "LibImg32.clipboard_paste.png", 7)
        Me.SkinsImages32.Images.SetKeyName(7, "clipboard_paste.png")
        Me.SkinsImages32.InsertImage(1, "code.png", "LibImg32.code.png", 8)
        Me.SkinsImages32.Images.SetKeyName(8, "code.png")
        Me.SkinsImages32.InsertImage(1, "console_network.png", "LibImg32.console_network.png", 9)
        Me.SkinsImages32.Images.SetKeyName(9, "console_network.png")
        Me.SkinsImages32.InsertImage(1, "copy.png", "LibImg32.copy.png", 10)
        Me.SkinsImages32.Images.SetKeyName(10, "copy.png")
        Me.SkinsImages32.InsertImage(1, "cut.png", "LibImg32.cut.png", 11)
        Me.SkinsImages32.Images.SetKeyName(11, "cut.png")
        Me.SkinsImages32.InsertImage(1, "delete.png", "LibImg32.delete.png", 12)
        Me.SkinsImages32.Images.SetKeyName(12, "delete.png")
        Me.SkinsImages32.InsertImage(1, "dictionary.png", "LibImg32.dictionary.png", 13)
        Me.SkinsImages32.Images.SetKeyName(13, "dictionary.png")
        Me.SkinsImages32.InsertImage(1, "door_exit.png", "LibImg32.door_exit.png", 14)
        Me.SkinsImages32.Images.SetKeyName(14, "door_exit.png")
        Me.SkinsImages32.InsertImage(1, "elements_hierarchy.png", "LibImg32.elements_hierarchy.png", 15)
        Me.SkinsImages32.Images.SetKeyName(15, "elements_hierarchy.png")
        Me.SkinsImages32.InsertImage(1, "floppy_disks.png", "LibImg32.floppy_disks.png", 16)
        Me.SkinsImages32.Images.SetKeyName(16, "floppy_disks.png")
        Me.SkinsImages32.InsertImage(1, "folder_cubes.png", "LibImg32.folder_cubes.png", 17)
        Me.SkinsImages32.Images.SetKeyName(17, "folder_cubes.png")
        Me.SkinsImages32.InsertImage(1, "folder_into.png", "LibImg32.folder_into.png", 18)
        Me.SkinsImages32.Images.SetKeyName(18, "folder_into.png")
        Me.SkinsImages32.InsertImage(1, "folder_window.png", "LibImg32.folder_window.png", 19)
        Me.SkinsImages32.Images.SetKeyName(19, "folder_window.png")
        Me.SkinsImages32.InsertImage(1, "garbage.png", "LibImg32.garbage.png", 20)
        Me.SkinsImages32.Images.SetKeyName(20, "garbage.png")
        Me.SkinsImages32.InsertImage(1, "gearwheel.png", "LibImg32.gearwheel.png", 21)
        Me.SkinsImages32.Images.SetKeyName(21, "gearwheel.png")
        Me.SkinsImages32.InsertImage(1, "heartbeat.png", "LibImg32.heartbeat.png", 22)
        Me.SkinsImages32.Images.SetKeyName(22, "heartbeat.png")
        Me.SkinsImages32.InsertImage(1, "inbox_out.png", "LibImg32.inbox_out.png", 23)
        Me.SkinsImages32.Images.SetKeyName(23, "inbox_out.png")
        Me.SkinsImages32.InsertImage(1, "install.png", "LibImg32.install.png", 24)
        Me.SkinsImages32.Images.SetKeyName(24, "install.png")
        Me.SkinsImages32.InsertImage(1, "link.png", "LibImg32.link.png", 25)
        Me.SkinsImages32.Images.SetKeyName(25, "link.png")
        Me.SkinsImages32.InsertImage(1, "link_broken.png", "LibImg32.link_broken.png", 26)
        Me.SkinsImages32.Images.SetKeyName(26, "link_broken.png")
        Me.SkinsImages32.InsertImage(1, "lock.png", "LibImg32.lock.png", 27)
        Me.SkinsImages32.Images.SetKeyName(27, "lock.png")
        Me.SkinsImages32.InsertImage(1, "lock_open.png", "LibImg32.lock_open.png", 28)
        Me.SkinsImages32.Images.SetKeyName(28, "lock_open.png")
        Me.SkinsImages32.InsertImage(1, "media_play.png", "LibImg32.media_play.png", 29)
        Me.SkinsImages32.Images.SetKeyName(29, "media_play.png")
        Me.SkinsImages32.InsertImage(1, "monitor_brush.png", "LibImg32.monitor_brush.png", 30)
        Me.SkinsImages32.Images.SetKeyName(30, "monitor_brush.png")
        Me.SkinsImages32.InsertImage(1, "objects_transform.png", "LibImg32.objects_transform.png", 31)
        Me.SkinsImages32.Images.SetKeyName(31, "objects_transform.png")
        Me.SkinsImages32.InsertImage(1, "painters_palette_brush.png", "LibImg32.painters_palette_brush.png", 32)
        Me.SkinsImages32.Images.SetKeyName(32, "painters_palette_brush.png")
        Me.SkinsImages32.InsertImage(1, "pens.png", "LibImg32.pens.png", 33)
        Me.SkinsImages32.Images.SetKeyName(33, "pens.png")
        Me.SkinsImages32.InsertImage(1, "photo_landscape.png", "LibImg32.photo_landscape.png", 34)
        Me.SkinsImages32.Images.SetKeyName(34, "photo_landscape.png")
        Me.SkinsImages32.InsertImage(1, "photo_portrait.png", "LibImg32.photo_portrait.png", 35)
        Me.SkinsImages32.Images.SetKeyName(35, "photo_portrait.png")
        Me.SkinsImages32.InsertImage(1, "plus.png", "LibImg32.plus.png", 36)
        Me.SkinsImages32.Images.SetKeyName(36, "plus.png")
        Me.SkinsImages32.InsertImage(1, "server_document.png", "LibImg32.server_document.png", 37)
        Me.SkinsImages32.Images.SetKeyName(37, "server_document.png")
        Me.SkinsImages32.InsertImage(1, "smartphone.png", "LibImg32.smartphone.png", 38)
        Me.SkinsImages32.Images.SetKeyName(38, "smartphone.png")
        Me.SkinsImages32.InsertImage(1, "stethoscope.png", "LibImg32.stethoscope.png", 39)
        Me.SkinsImages32.Images.SetKeyName(39, "stethoscope.png")
        Me.SkinsImages32.InsertImage(1, "table.png", "LibImg32.table.png", 40)
        Me.SkinsImages32.Images.SetKeyName(40, "table.png")
        Me.SkinsImages32.InsertImage(1, "view_1_1.png", "LibImg32.view_1_1.png", 41)
        Me.SkinsImages32.Images.SetKeyName(41, "view_1_1.png")
        Me.SkinsImages32.InsertImage(1, "window_star.png", "LibImg32.window_star.png", 42)
        Me.SkinsImages32.Images.SetKeyName(42, "window_star.png")
        Me.SkinsImages32.InsertImage(1, "windows_close.png", "LibImg32.windows_close.png", 43)
        Me.SkinsImages32.Images.SetKeyName(43, "windows_close.png")
        Me.SkinsImages32.InsertImage(1, "front.png", "LibImg32.front.png", 44)
        Me.SkinsImages32.Images.SetKeyName(44, "front.png")
        '
        'RPSite
        '
        Me.RPSite.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RPGProjectHome, Me.RPGProjectPages, Me.RPGProjectManagement, Me.RPGProjectPublication})
        Me.RPSite.Name = "RPSite"
        resources.ApplyResources(Me.RPSite, "RPSite")
        '
        'RPGProjectHome
        '
        Me.RPGProjectHome.ItemLinks.Add(Me.BBIProjectHomeNew)
        Me.RPGProjectHome.ItemLinks.Add(Me.BBIProjectHomeOpen)
        Me.RPGProjectHome.ItemLinks.Add(Me.BBIProjectHomeClose)
        Me.RPGProjectHome.ItemLinks.Add(Me.BBIProjectOperations)
        Me.RPGProjectHome.Name = "RPGProjectHome"
        Me.RPGProjectHome.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGProjectHome, "RPGProjectHome")
        '
        'RPGProjectPages
        '
        Me.RPGProjectPages.ItemLinks.Add(Me.BBIProjectPagesNew)
        Me.RPGProjectPages.ItemLinks.Add(Me.BBIProjectPagesSaveAll)
        Me.RPGProjectPages.ItemLinks.Add(Me.BBIProjectPagesCloseAll)
        Me.RPGProjectPages.Name = "RPGProjectPages"
        Me.RPGProjectPages.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGProjectPages, "RPGProjectPages")
        Me.RPGProjectPages.Visible = False
        '
        'RPGProjectManagement
        '
        Me.RPGProjectManagement.ItemLinks.Add(Me.BBIProjectPagesPreference)
        Me.RPGProjectManagement.ItemLinks.Add(Me.BBIProjectPagesRessources)
        Me.RPGProjectManagement.ItemLinks.Add(Me.BBIProjectPagesHtaccess)
        Me.RPGProjectManagement.ItemLinks.Add(Me.BBIProjectFavIcon)
        Me.RPGProjectManagement.ItemLinks.Add(Me.BBIProjectPagesTrash)
        Me.RPGProjectManagement.Name = "RPGProjectManagement"
        Me.RPGProjectManagement.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGProjectManagement, "RPGProjectManagement")
        Me.RPGProjectManagement.Visible = False
        '
        'RPGProjectPublication
        '
        Me.RPGProjectPublication.ItemLinks.Add(Me.BBIProjectPublicationFtp)
        Me.RPGProjectPublication.ItemLinks.Add(Me.BBIProjetLocalPublication)
        Me.RPGProjectPublication.Name = "RPGProjectPublication"
        Me.RPGProjectPublication.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGProjectPublication, "RPGProjectPublication")
        Me.RPGProjectPublication.Visible = False
        '
        'RPPage
        '
        Me.RPPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RPGPageClipboard, Me.RPGPageDocument, Me.RPGPageTemplate, Me.RPGPageManagement, Me.RPGPagePublication})
        Me.RPPage.Name = "RPPage"
        resources.ApplyResources(Me.RPPage, "RPPage")
        Me.RPPage.Visible = False
        '
        'RPGPageClipboard
        '
        Me.RPGPageClipboard.AllowMinimize = False
        Me.RPGPageClipboard.AllowTextClipping = False
        Me.RPGPageClipboard.ItemLinks.Add(Me.BBIPageClipboardPaste)
        Me.RPGPageClipboard.Name = "RPGPageClipboard"
        Me.RPGPageClipboard.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGPageClipboard, "RPGPageClipboard")
        '
        'RPGPageDocument
        '
        Me.RPGPageDocument.AllowTextClipping = False
        Me.RPGPageDocument.ItemLinks.Add(Me.BBIPageDocumentSave)
        Me.RPGPageDocument.ItemLinks.Add(Me.BBIPageManagementReferencement)
        Me.RPGPageDocument.ItemLinks.Add(Me.BBIPageDocumentGL)
        Me.RPGPageDocument.ItemLinks.Add(Me.BBIPageDocumentRefresh)
        Me.RPGPageDocument.ItemLinks.Add(Me.BBIDuplicateToTemplate)
        Me.RPGPageDocument.ItemLinks.Add(Me.BBIPageDocumentZoom)
        Me.RPGPageDocument.ItemLinks.Add(Me.BSIPageDocumentGrid)
        Me.RPGPageDocument.Name = "RPGPageDocument"
        Me.RPGPageDocument.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGPageDocument, "RPGPageDocument")
        '
        'RPGPageTemplate
        '
        Me.RPGPageTemplate.AllowMinimize = False
        Me.RPGPageTemplate.AllowTextClipping = False
        Me.RPGPageTemplate.ItemLinks.Add(Me.BBIPageTemplateOpen)
        Me.RPGPageTemplate.Name = "RPGPageTemplate"
        Me.RPGPageTemplate.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGPageTemplate, "RPGPageTemplate")
        '
        'RPGPageManagement
        '
        Me.RPGPageManagement.AllowTextClipping = False
        Me.RPGPageManagement.ItemLinks.Add(Me.BSIPageManagementStyles)
        Me.RPGPageManagement.ItemLinks.Add(Me.BBIPageStylesFullScreen)
        Me.RPGPageManagement.ItemLinks.Add(Me.BBIPageManagementSource)
        Me.RPGPageManagement.ItemLinks.Add(Me.BBIPageManagementServerScripts)
        Me.RPGPageManagement.ItemLinks.Add(Me.BBIPageManagementDictionary)
        Me.RPGPageManagement.ItemLinks.Add(Me.BBIPageManagementSecurityAdd)
        Me.RPGPageManagement.ItemLinks.Add(Me.BBIPageManagementSecurityDelete)
        Me.RPGPageManagement.ItemLinks.Add(Me.BBIPageManagementConsole)
        Me.RPGPageManagement.Name = "RPGPageManagement"
        Me.RPGPageManagement.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGPageManagement, "RPGPageManagement")
        '
        'RPGPagePublication
        '
        Me.RPGPagePublication.AllowTextClipping = False
        Me.RPGPagePublication.ItemLinks.Add(Me.BBIPagePublicationFtp)
        Me.RPGPagePublication.ItemLinks.Add(Me.BBIPagePublicationPrevisu)
        Me.RPGPagePublication.Name = "RPGPagePublication"
        Me.RPGPagePublication.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGPagePublication, "RPGPagePublication")
        '
        'RPSelection
        '
        Me.RPSelection.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RPGElementClipboard, Me.RPGSelectionElement, Me.RPGSelectionZindex, Me.RPGSelectionCenter, Me.RPGSelectionSize, Me.RPGSelectionAlign, Me.RPGSelectionAlignLine})
        Me.RPSelection.Name = "RPSelection"
        resources.ApplyResources(Me.RPSelection, "RPSelection")
        Me.RPSelection.Visible = False
        '
        'RPGElementClipboard
        '
        Me.RPGElementClipboard.AllowTextClipping = False
        Me.RPGElementClipboard.ItemLinks.Add(Me.BBIElementClipboardCopy)
        Me.RPGElementClipboard.ItemLinks.Add(Me.BBIElementClipboardCut)
        Me.RPGElementClipboard.ItemLinks.Add(Me.BBIElementClipboardPaste)
        Me.RPGElementClipboard.Name = "RPGElementClipboard"
        Me.RPGElementClipboard.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementClipboard, "RPGElementClipboard")
        '
        'RPGSelectionElement
        '
        Me.RPGSelectionElement.AllowTextClipping = False
        Me.RPGSelectionElement.ItemLinks.Add(Me.BBISelectionElementLock)
        Me.RPGSelectionElement.ItemLinks.Add(Me.BBISelectionElementDuplicate)
        Me.RPGSelectionElement.ItemLinks.Add(Me.BBISelectionElementDelete, True)
        Me.RPGSelectionElement.Name = "RPGSelectionElement"
        Me.RPGSelectionElement.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGSelectionElement, "RPGSelectionElement")
        '
        'RPGSelectionZindex
        '
        Me.RPGSelectionZindex.AllowTextClipping = False
        Me.RPGSelectionZindex.ItemLinks.Add(Me.BBISelectionSupFirst)
        Me.RPGSelectionZindex.ItemLinks.Add(Me.BBISelectionSupOver)
        Me.RPGSelectionZindex.ItemLinks.Add(Me.BBISelectionSupLast)
        Me.RPGSelectionZindex.ItemLinks.Add(Me.BBISelectionSupUnder)
        Me.RPGSelectionZindex.Name = "RPGSelectionZindex"
        Me.RPGSelectionZindex.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGSelectionZindex, "RPGSelectionZindex")
        '
        'RPGSelectionCenter
        '
        Me.RPGSelectionCenter.AllowTextClipping = False
        Me.RPGSelectionCenter.ItemLinks.Add(Me.BCISelectionCenterH)
        Me.RPGSelectionCenter.ItemLinks.Add(Me.BCISelectionCenterV)
        Me.RPGSelectionCenter.Name = "RPGSelectionCenter"
        Me.RPGSelectionCenter.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGSelectionCenter, "RPGSelectionCenter")
        '
        'RPGSelectionSize
        '
        Me.RPGSelectionSize.AllowTextClipping = False
        Me.RPGSelectionSize.ItemLinks.Add(Me.BBISizeWidth)
        Me.RPGSelectionSize.ItemLinks.Add(Me.BBISizeHeight)
        Me.RPGSelectionSize.Name = "RPGSelectionSize"
        Me.RPGSelectionSize.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGSelectionSize, "RPGSelectionSize")
        '
        'RPGSelectionAlign
        '
        Me.RPGSelectionAlign.AllowTextClipping = False
        Me.RPGSelectionAlign.ItemLinks.Add(Me.BBGSelectAlign1)
        Me.RPGSelectionAlign.ItemLinks.Add(Me.BBGSelectAlign2)
        Me.RPGSelectionAlign.ItemLinks.Add(Me.BBGSelectAlign3)
        Me.RPGSelectionAlign.Name = "RPGSelectionAlign"
        Me.RPGSelectionAlign.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGSelectionAlign, "RPGSelectionAlign")
        '
        'RPGSelectionAlignLine
        '
        Me.RPGSelectionAlignLine.AllowTextClipping = False
        Me.RPGSelectionAlignLine.ItemLinks.Add(Me.BBGSelectAlignLine1)
        Me.RPGSelectionAlignLine.ItemLinks.Add(Me.BBGSelectAlignLine2)
        Me.RPGSelectionAlignLine.Name = "RPGSelectionAlignLine"
        Me.RPGSelectionAlignLine.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGSelectionAlignLine, "RPGSelectionAlignLine")
        '
        'RPStyles
        '
        Me.RPStyles.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RPGElementZonesStyles, Me.RPGElementText, Me.RPGElementInsert, Me.RPGElementLink, Me.RPGElementBackground, Me.RPGElementBorder, Me.RPGElementSpacing, Me.RPGElementAdvanced})
        Me.RPStyles.Name = "RPStyles"
        resources.ApplyResources(Me.RPStyles, "RPStyles")
        Me.RPStyles.Visible = False
        '
        'RPGElementZonesStyles
        '
        Me.RPGElementZonesStyles.AllowTextClipping = False
        Me.RPGElementZonesStyles.ItemLinks.Add(Me.BSIElementModel)
        Me.RPGElementZonesStyles.ItemLinks.Add(Me.BBIElementZonesStyles)
        Me.RPGElementZonesStyles.ItemLinks.Add(Me.BBIElementZonesStylesState)
        Me.RPGElementZonesStyles.Name = "RPGElementZonesStyles"
        Me.RPGElementZonesStyles.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementZonesStyles, "RPGElementZonesStyles")
        '
        'RPGElementText
        '
        Me.RPGElementText.AllowTextClipping = False
        Me.RPGElementText.ItemLinks.Add(Me.BBGElementTextFont)
        Me.RPGElementText.ItemLinks.Add(Me.BBGElementTextFontStyle)
        Me.RPGElementText.ItemLinks.Add(Me.BBGElementTextAlign)
        Me.RPGElementText.ItemLinks.Add(Me.BBGElementTextAdv)
        Me.RPGElementText.Name = "RPGElementText"
        Me.RPGElementText.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementText, "RPGElementText")
        '
        'RPGElementInsert
        '
        Me.RPGElementInsert.AllowTextClipping = False
        Me.RPGElementInsert.ItemLinks.Add(Me.PMTextBBIInsertImage)
        Me.RPGElementInsert.Name = "RPGElementInsert"
        Me.RPGElementInsert.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementInsert, "RPGElementInsert")
        '
        'RPGElementLink
        '
        Me.RPGElementLink.AllowTextClipping = False
        Me.RPGElementLink.ItemLinks.Add(Me.PMTextBBICreateLink)
        Me.RPGElementLink.ItemLinks.Add(Me.PMTextBBIUnlink)
        Me.RPGElementLink.ItemLinks.Add(Me.PMTextBBILinkStyles)
        Me.RPGElementLink.Name = "RPGElementLink"
        Me.RPGElementLink.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementLink, "RPGElementLink")
        '
        'RPGElementBackground
        '
        Me.RPGElementBackground.AllowTextClipping = False
        Me.RPGElementBackground.ItemLinks.Add(Me.BBIElementBackgroundImage)
        Me.RPGElementBackground.ItemLinks.Add(Me.BBIElementBackgroundColor)
        Me.RPGElementBackground.ItemLinks.Add(Me.BBIElementBackgroundRepeat)
        Me.RPGElementBackground.Name = "RPGElementBackground"
        Me.RPGElementBackground.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementBackground, "RPGElementBackground")
        '
        'RPGElementBorder
        '
        Me.RPGElementBorder.AllowTextClipping = False
        Me.RPGElementBorder.ItemLinks.Add(Me.BBIElementBorderStyle)
        Me.RPGElementBorder.ItemLinks.Add(Me.BBIElementBorderSize)
        Me.RPGElementBorder.ItemLinks.Add(Me.BBIElementBorderColor)
        Me.RPGElementBorder.Name = "RPGElementBorder"
        Me.RPGElementBorder.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementBorder, "RPGElementBorder")
        '
        'RPGElementSpacing
        '
        Me.RPGElementSpacing.AllowTextClipping = False
        Me.RPGElementSpacing.ItemLinks.Add(Me.BBIElementSpacingMargin)
        Me.RPGElementSpacing.ItemLinks.Add(Me.BBIElementSpacingPadding)
        Me.RPGElementSpacing.Name = "RPGElementSpacing"
        Me.RPGElementSpacing.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementSpacing, "RPGElementSpacing")
        '
        'RPGElementAdvanced
        '
        Me.RPGElementAdvanced.AllowTextClipping = False
        Me.RPGElementAdvanced.ItemLinks.Add(Me.BBIElementAdvencedClear)
        Me.RPGElementAdvanced.ItemLinks.Add(Me.BSIElementAdvencedTools)
        Me.RPGElementAdvanced.ItemLinks.Add(Me.BBIElementAdvencedOpen)
        Me.RPGElementAdvanced.Name = "RPGElementAdvanced"
        Me.RPGElementAdvanced.ShowCaptionButton = False
        resources.ApplyResources(Me.RPGElementAdvanced, "RPGElementAdvanced")
        '
        'RepositoryItemFTPProgressBar1
        '
        Me.RepositoryItemFTPProgressBar1.Name = "RepositoryItemFTPProgressBar1"
        Me.RepositoryItemFTPProgressBar1.ShowTitle = True
        Me.RepositoryItemFTPProgressBar1.Step = 50
        '
        'ToolTipCRibbon
        '
        Me.ToolTipCRibbon.AllowHtmlText = True
        Me.ToolTipCRibbon.AutoPopDelay = 10000
        '
        'CtlToolsBox
        '
        resources.ApplyResources(Me.CtlToolsBox, "CtlToolsBox")
        Me.CtlToolsBox.Name = "CtlToolsBox"
        Me.CtlToolsBox.TabStop = False
        '
        'BBIPageManagementLanguage
        '
        Me.BBIPageManagementLanguage.ActAsDropDown = True
        Me.BBIPageManagementLanguage.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BBIPageManagementLanguage.CategoryGuid = New System.Guid("0a33fa1c-4df4-4559-939b-37625d4b0158")
        Me.BBIPageManagementLanguage.DropDownControl = Me.PMLanguage
        Me.BBIPageManagementLanguage.Id = 141
        Me.BBIPageManagementLanguage.Name = "BBIPageManagementLanguage"
        Me.BBIPageManagementLanguage.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'PMLanguage
        '
        Me.PMLanguage.Name = "PMLanguage"
        Me.PMLanguage.Ribbon = Me.RibbonControl
        '
        'PMCenterStylesZones
        '
        Me.PMCenterStylesZones.Name = "PMCenterStylesZones"
        Me.PMCenterStylesZones.Ribbon = Me.RibbonControl
        '
        'DockManager
        '
        Me.DockManager.Controller = Me.BarAndDockingController
        Me.DockManager.DockingOptions.FloatOnDblClick = False
        Me.DockManager.DockingOptions.HideImmediatelyOnAutoHide = True
        Me.DockManager.Form = Me
        Me.DockManager.HiddenPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.DockPanelDebugJS})
        Me.DockManager.Images = Me.SkinsImages16
        Me.DockManager.MenuManager = Me.RibbonControl
        Me.DockManager.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.PanelContainerSelect, Me.panelContainerMap, Me.DockPanelCode})
        Me.DockManager.SerializationOptions.RestoreDockPanelsText = False
        Me.DockManager.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "System.Windows.Forms.StatusBar", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl"})
        CType(Me.PMPageResponsive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMElemSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMUserSpace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SkinsImages32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemFTPProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
