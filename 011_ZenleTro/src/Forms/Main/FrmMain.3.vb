Namespace Forms.Main

    Partial NotInheritable Class FrmMain
        Inherits DevExpress.XtraBars.Ribbon.RibbonForm

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponentPart4()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
            '
            'BSIElementModel
            '
            resources.ApplyResources(Me.BSIElementModel, "BSIElementModel")
            Me.BSIElementModel.Id = 408
            Me.BSIElementModel.LargeGlyph = CType(resources.GetObject("BSIElementModel.LargeGlyph"), System.Drawing.Image)
            Me.BSIElementModel.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BIElementModelName), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIElementModelPlusSaveNew, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIElementModelPlusSave), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIElementModelPlusEdit)})
            Me.BSIElementModel.Name = "BSIElementModel"
            '
            'BIElementModelName
            '
            Me.BIElementModelName.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
            Me.BIElementModelName.Appearance.Options.UseFont = True
            resources.ApplyResources(Me.BIElementModelName, "BIElementModelName")
            Me.BIElementModelName.Glyph = CType(resources.GetObject("BIElementModelName.Glyph"), System.Drawing.Image)
            Me.BIElementModelName.Id = 411
            Me.BIElementModelName.Name = "BIElementModelName"
            Me.BIElementModelName.TextAlignment = System.Drawing.StringAlignment.Near
            '
            'BBIElementModelPlusSaveNew
            '
            resources.ApplyResources(Me.BBIElementModelPlusSaveNew, "BBIElementModelPlusSaveNew")
            Me.BBIElementModelPlusSaveNew.Glyph = CType(resources.GetObject("BBIElementModelPlusSaveNew.Glyph"), System.Drawing.Image)
            Me.BBIElementModelPlusSaveNew.Id = 409
            Me.BBIElementModelPlusSaveNew.Name = "BBIElementModelPlusSaveNew"
            Me.BBIElementModelPlusSaveNew.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
            '
            'BBIElementModelPlusSave
            '
            resources.ApplyResources(Me.BBIElementModelPlusSave, "BBIElementModelPlusSave")
            Me.BBIElementModelPlusSave.Glyph = CType(resources.GetObject("BBIElementModelPlusSave.Glyph"), System.Drawing.Image)
            Me.BBIElementModelPlusSave.Id = 416
            Me.BBIElementModelPlusSave.Name = "BBIElementModelPlusSave"
            '
            'BBIElementModelPlusEdit
            '
            resources.ApplyResources(Me.BBIElementModelPlusEdit, "BBIElementModelPlusEdit")
            Me.BBIElementModelPlusEdit.Glyph = CType(resources.GetObject("BBIElementModelPlusEdit.Glyph"), System.Drawing.Image)
            Me.BBIElementModelPlusEdit.Id = 415
            Me.BBIElementModelPlusEdit.Name = "BBIElementModelPlusEdit"
            '
            'BSIPageDocumentGrid
            '
            resources.ApplyResources(Me.BSIPageDocumentGrid, "BSIPageDocumentGrid")
            Me.BSIPageDocumentGrid.Glyph = CType(resources.GetObject("BSIPageDocumentGrid.Glyph"), System.Drawing.Image)
            Me.BSIPageDocumentGrid.Id = 434
            Me.BSIPageDocumentGrid.LargeGlyph = CType(resources.GetObject("BSIPageDocumentGrid.LargeGlyph"), System.Drawing.Image)
            Me.BSIPageDocumentGrid.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageDocumentGridActivate), New DevExpress.XtraBars.LinkPersistInfo(Me.BEIPageDocumentGridWidth), New DevExpress.XtraBars.LinkPersistInfo(Me.BEIPageDocumentGridHeight)})
            Me.BSIPageDocumentGrid.Name = "BSIPageDocumentGrid"
            Me.BSIPageDocumentGrid.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
            '
            'BBIPageDocumentGridActivate
            '
            resources.ApplyResources(Me.BBIPageDocumentGridActivate, "BBIPageDocumentGridActivate")
            Me.BBIPageDocumentGridActivate.Id = 435
            Me.BBIPageDocumentGridActivate.Name = "BBIPageDocumentGridActivate"
            '
            'BEIPageDocumentGridWidth
            '
            resources.ApplyResources(Me.BEIPageDocumentGridWidth, "BEIPageDocumentGridWidth")
            Me.BEIPageDocumentGridWidth.Edit = Me.RepositoryItemSpinEdit1
            Me.BEIPageDocumentGridWidth.Id = 436
            Me.BEIPageDocumentGridWidth.Name = "BEIPageDocumentGridWidth"
            '
            'RepositoryItemSpinEdit1
            '
            resources.ApplyResources(Me.RepositoryItemSpinEdit1, "RepositoryItemSpinEdit1")
            Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
            Me.RepositoryItemSpinEdit1.IsFloatValue = False
            Me.RepositoryItemSpinEdit1.Mask.EditMask = resources.GetString("RepositoryItemSpinEdit1.Mask.EditMask")
            Me.RepositoryItemSpinEdit1.MaxValue = New Decimal(New Integer() {20, 0, 0, 0})
            Me.RepositoryItemSpinEdit1.MinValue = New Decimal(New Integer() {2, 0, 0, 0})
            Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
            Me.RepositoryItemSpinEdit1.UseParentBackground = True
            '
            'BEIPageDocumentGridHeight
            '
            resources.ApplyResources(Me.BEIPageDocumentGridHeight, "BEIPageDocumentGridHeight")
            Me.BEIPageDocumentGridHeight.Edit = Me.RepositoryItemSpinEdit2
            Me.BEIPageDocumentGridHeight.Id = 437
            Me.BEIPageDocumentGridHeight.Name = "BEIPageDocumentGridHeight"
            '
            'RepositoryItemSpinEdit2
            '
            resources.ApplyResources(Me.RepositoryItemSpinEdit2, "RepositoryItemSpinEdit2")
            Me.RepositoryItemSpinEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
            Me.RepositoryItemSpinEdit2.IsFloatValue = False
            Me.RepositoryItemSpinEdit2.Mask.EditMask = resources.GetString("RepositoryItemSpinEdit2.Mask.EditMask")
            Me.RepositoryItemSpinEdit2.MaxValue = New Decimal(New Integer() {20, 0, 0, 0})
            Me.RepositoryItemSpinEdit2.MinValue = New Decimal(New Integer() {2, 0, 0, 0})
            Me.RepositoryItemSpinEdit2.Name = "RepositoryItemSpinEdit2"
            Me.RepositoryItemSpinEdit2.UseParentBackground = True
            '
            'BCISelectionCenterV
            '
            resources.ApplyResources(Me.BCISelectionCenterV, "BCISelectionCenterV")
            Me.BCISelectionCenterV.Glyph = CType(resources.GetObject("BCISelectionCenterV.Glyph"), System.Drawing.Image)
            Me.BCISelectionCenterV.Id = 462
            Me.BCISelectionCenterV.Name = "BCISelectionCenterV"
            '
            'BCISelectionCenterH
            '
            resources.ApplyResources(Me.BCISelectionCenterH, "BCISelectionCenterH")
            Me.BCISelectionCenterH.Glyph = CType(resources.GetObject("BCISelectionCenterH.Glyph"), System.Drawing.Image)
            Me.BCISelectionCenterH.Id = 463
            Me.BCISelectionCenterH.Name = "BCISelectionCenterH"
            '
            'BBIProjectTranslation
            '
            resources.ApplyResources(Me.BBIProjectTranslation, "BBIProjectTranslation")
            Me.BBIProjectTranslation.Glyph = CType(resources.GetObject("BBIProjectTranslation.Glyph"), System.Drawing.Image)
            Me.BBIProjectTranslation.Id = 466
            Me.BBIProjectTranslation.LargeGlyph = CType(resources.GetObject("BBIProjectTranslation.LargeGlyph"), System.Drawing.Image)
            Me.BBIProjectTranslation.Name = "BBIProjectTranslation"
            '
            'BBIProjectOperations
            '
            Me.BBIProjectOperations.ActAsDropDown = True
            Me.BBIProjectOperations.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
            resources.ApplyResources(Me.BBIProjectOperations, "BBIProjectOperations")
            Me.BBIProjectOperations.DropDownControl = Me.PMProjOperations
            Me.BBIProjectOperations.Id = 469
            Me.BBIProjectOperations.LargeGlyph = CType(resources.GetObject("BBIProjectOperations.LargeGlyph"), System.Drawing.Image)
            Me.BBIProjectOperations.Name = "BBIProjectOperations"
            '
            'PMProjOperations
            '
            Me.PMProjOperations.ItemLinks.Add(Me.PMPrOp_OpenFolder)
            Me.PMProjOperations.ItemLinks.Add(Me.PMPrOp_SaveZIP)
            Me.PMProjOperations.ItemLinks.Add(Me.PMPrOp_Notes)
            Me.PMProjOperations.Name = "PMProjOperations"
            Me.PMProjOperations.Ribbon = Me.RibbonControl
            '
            'PMPrOp_Notes
            '
            resources.ApplyResources(Me.PMPrOp_Notes, "PMPrOp_Notes")
            Me.PMPrOp_Notes.Glyph = CType(resources.GetObject("PMPrOp_Notes.Glyph"), System.Drawing.Image)
            Me.PMPrOp_Notes.Id = 470
            Me.PMPrOp_Notes.Name = "PMPrOp_Notes"
            '
            'BBIProjectTranslationList
            '
            resources.ApplyResources(Me.BBIProjectTranslationList, "BBIProjectTranslationList")
            Me.BBIProjectTranslationList.Glyph = CType(resources.GetObject("BBIProjectTranslationList.Glyph"), System.Drawing.Image)
            Me.BBIProjectTranslationList.Id = 473
            Me.BBIProjectTranslationList.LargeGlyph = CType(resources.GetObject("BBIProjectTranslationList.LargeGlyph"), System.Drawing.Image)
            Me.BBIProjectTranslationList.Name = "BBIProjectTranslationList"
            '
            'BBIPageStyleSizePubl_Width
            '
            resources.ApplyResources(Me.BBIPageStyleSizePubl_Width, "BBIPageStyleSizePubl_Width")
            Me.BBIPageStyleSizePubl_Width.Glyph = CType(resources.GetObject("BBIPageStyleSizePubl_Width.Glyph"), System.Drawing.Image)
            Me.BBIPageStyleSizePubl_Width.Id = 476
            Me.BBIPageStyleSizePubl_Width.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStyleSizePubl_Width_Default), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStyleSizePubl_Width_100)})
            Me.BBIPageStyleSizePubl_Width.Name = "BBIPageStyleSizePubl_Width"
            '
            'BBIPageStyleSizePubl_Width_Default
            '
            resources.ApplyResources(Me.BBIPageStyleSizePubl_Width_Default, "BBIPageStyleSizePubl_Width_Default")
            Me.BBIPageStyleSizePubl_Width_Default.Checked = True
            Me.BBIPageStyleSizePubl_Width_Default.Id = 485
            Me.BBIPageStyleSizePubl_Width_Default.Name = "BBIPageStyleSizePubl_Width_Default"
            Me.BBIPageStyleSizePubl_Width_Default.Tag = "1"
            '
            'BBIPageStyleSizePubl_Width_100
            '
            resources.ApplyResources(Me.BBIPageStyleSizePubl_Width_100, "BBIPageStyleSizePubl_Width_100")
            Me.BBIPageStyleSizePubl_Width_100.Id = 486
            Me.BBIPageStyleSizePubl_Width_100.Name = "BBIPageStyleSizePubl_Width_100"
            Me.BBIPageStyleSizePubl_Width_100.Tag = "2"
            '
            'BBIPageStyleSizePubl
            '
            resources.ApplyResources(Me.BBIPageStyleSizePubl, "BBIPageStyleSizePubl")
            Me.BBIPageStyleSizePubl.Glyph = CType(resources.GetObject("BBIPageStyleSizePubl.Glyph"), System.Drawing.Image)
            Me.BBIPageStyleSizePubl.Id = 480
            Me.BBIPageStyleSizePubl.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStyleSizePubl_Width), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStyleSizePubl_Height)})
            Me.BBIPageStyleSizePubl.Name = "BBIPageStyleSizePubl"
            '
            'BBIPageStyleSizePubl_Height
            '
            resources.ApplyResources(Me.BBIPageStyleSizePubl_Height, "BBIPageStyleSizePubl_Height")
            Me.BBIPageStyleSizePubl_Height.Glyph = CType(resources.GetObject("BBIPageStyleSizePubl_Height.Glyph"), System.Drawing.Image)
            Me.BBIPageStyleSizePubl_Height.Id = 482
            Me.BBIPageStyleSizePubl_Height.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStyleSizePubl_Height_Default), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStyleSizePubl_Height_Adapt), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStyleSizePubl_Height_AutoRel)})
            Me.BBIPageStyleSizePubl_Height.Name = "BBIPageStyleSizePubl_Height"
            '
            'BBIPageStyleSizePubl_Height_Default
            '
            resources.ApplyResources(Me.BBIPageStyleSizePubl_Height_Default, "BBIPageStyleSizePubl_Height_Default")
            Me.BBIPageStyleSizePubl_Height_Default.Checked = True
            Me.BBIPageStyleSizePubl_Height_Default.Id = 487
            Me.BBIPageStyleSizePubl_Height_Default.Name = "BBIPageStyleSizePubl_Height_Default"
            Me.BBIPageStyleSizePubl_Height_Default.Tag = "1001"
            '
            'BBIPageStyleSizePubl_Height_Adapt
            '
            resources.ApplyResources(Me.BBIPageStyleSizePubl_Height_Adapt, "BBIPageStyleSizePubl_Height_Adapt")
            Me.BBIPageStyleSizePubl_Height_Adapt.Id = 488
            Me.BBIPageStyleSizePubl_Height_Adapt.Name = "BBIPageStyleSizePubl_Height_Adapt"
            Me.BBIPageStyleSizePubl_Height_Adapt.Tag = "1002"
            '
            'BBIPageStyleSizePubl_Height_AutoRel
            '
            resources.ApplyResources(Me.BBIPageStyleSizePubl_Height_AutoRel, "BBIPageStyleSizePubl_Height_AutoRel")
            Me.BBIPageStyleSizePubl_Height_AutoRel.Id = 489
            Me.BBIPageStyleSizePubl_Height_AutoRel.Name = "BBIPageStyleSizePubl_Height_AutoRel"
            Me.BBIPageStyleSizePubl_Height_AutoRel.Tag = "1003"
            '
            'BBIPageStylesFullScreen
            '
            Me.BBIPageStylesFullScreen.ActAsDropDown = True
            Me.BBIPageStylesFullScreen.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
            resources.ApplyResources(Me.BBIPageStylesFullScreen, "BBIPageStylesFullScreen")
            Me.BBIPageStylesFullScreen.DropDownControl = Me.PMPageResponsive
            Me.BBIPageStylesFullScreen.Glyph = CType(resources.GetObject("BBIPageStylesFullScreen.Glyph"), System.Drawing.Image)
            Me.BBIPageStylesFullScreen.Id = 490
            Me.BBIPageStylesFullScreen.LargeGlyph = CType(resources.GetObject("BBIPageStylesFullScreen.LargeGlyph"), System.Drawing.Image)
            Me.BBIPageStylesFullScreen.Name = "BBIPageStylesFullScreen"
            '
            'PMPageResponsive
            '
            Me.PMPageResponsive.ItemLinks.Add(Me.PMPageRespBBIView)
            Me.PMPageResponsive.ItemLinks.Add(Me.BBIPageManagementSections)
            Me.PMPageResponsive.ItemLinks.Add(Me.PMPageRespBBIPageFullScreen)
            Me.PMPageResponsive.ItemLinks.Add(Me.BBIPageStyleSizePubl)
            Me.PMPageResponsive.Name = "PMPageResponsive"
            Me.PMPageResponsive.Ribbon = Me.RibbonControl
            '
            'PMPageRespBBIView
            '
            Me.PMPageRespBBIView.ActAsDropDown = True
            Me.PMPageRespBBIView.AllowAllUp = True
            Me.PMPageRespBBIView.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
            resources.ApplyResources(Me.PMPageRespBBIView, "PMPageRespBBIView")
            Me.PMPageRespBBIView.DropDownControl = Me.PMMediaQuery
            Me.PMPageRespBBIView.Glyph = CType(resources.GetObject("PMPageRespBBIView.Glyph"), System.Drawing.Image)
            Me.PMPageRespBBIView.Id = 540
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
            Me.BBIPageManagementSections.Glyph = CType(resources.GetObject("BBIPageManagementSections.Glyph"), System.Drawing.Image)
            Me.BBIPageManagementSections.Id = 526
            Me.BBIPageManagementSections.LargeGlyph = CType(resources.GetObject("BBIPageManagementSections.LargeGlyph"), System.Drawing.Image)
            Me.BBIPageManagementSections.Name = "BBIPageManagementSections"
            '
            'PMPageRespBBIPageFullScreen
            '
            resources.ApplyResources(Me.PMPageRespBBIPageFullScreen, "PMPageRespBBIPageFullScreen")
            Me.PMPageRespBBIPageFullScreen.Glyph = CType(resources.GetObject("PMPageRespBBIPageFullScreen.Glyph"), System.Drawing.Image)
            Me.PMPageRespBBIPageFullScreen.Id = 504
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
            Me.BBISizeWidth.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
            resources.ApplyResources(Me.BBISizeWidth, "BBISizeWidth")
            Me.BBISizeWidth.DropDownControl = Me.PMElemSize
            Me.BBISizeWidth.Glyph = CType(resources.GetObject("BBISizeWidth.Glyph"), System.Drawing.Image)
            Me.BBISizeWidth.Id = 500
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
            Me.BBISizeHeight.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
            resources.ApplyResources(Me.BBISizeHeight, "BBISizeHeight")
            Me.BBISizeHeight.DropDownControl = Me.PMElemSize
            Me.BBISizeHeight.Glyph = CType(resources.GetObject("BBISizeHeight.Glyph"), System.Drawing.Image)
            Me.BBISizeHeight.Id = 501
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
            Me.BBIAppLike.Appearance.ForeColor = System.Drawing.Color.Black
            Me.BBIAppLike.Appearance.Options.UseForeColor = True
            resources.ApplyResources(Me.BBIAppLike, "BBIAppLike")
            Me.BBIAppLike.Glyph = CType(resources.GetObject("BBIAppLike.Glyph"), System.Drawing.Image)
            Me.BBIAppLike.Id = 511
            Me.BBIAppLike.Name = "BBIAppLike"
            Me.BBIAppLike.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
            Me.BBIAppLike.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
            '
            'BBIPageManagementDictionary
            '
            resources.ApplyResources(Me.BBIPageManagementDictionary, "BBIPageManagementDictionary")
            Me.BBIPageManagementDictionary.CategoryGuid = New System.Guid("0a33fa1c-4df4-4559-939b-37625d4b0158")
            Me.BBIPageManagementDictionary.Glyph = CType(resources.GetObject("BBIPageManagementDictionary.Glyph"), System.Drawing.Image)
            Me.BBIPageManagementDictionary.Id = 512
            Me.BBIPageManagementDictionary.LargeGlyph = CType(resources.GetObject("BBIPageManagementDictionary.LargeGlyph"), System.Drawing.Image)
            Me.BBIPageManagementDictionary.Name = "BBIPageManagementDictionary"
            Me.BBIPageManagementDictionary.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
            '
            'BarButtonItem1
            '
            resources.ApplyResources(Me.BarButtonItem1, "BarButtonItem1")
            Me.BarButtonItem1.Id = 513
            Me.BarButtonItem1.Name = "BarButtonItem1"
            '
            'BarCheckItem1
            '
            resources.ApplyResources(Me.BarCheckItem1, "BarCheckItem1")
            Me.BarCheckItem1.Id = 514
            Me.BarCheckItem1.Name = "BarCheckItem1"
            '
            'BBIPageDocumentGL
            '
            resources.ApplyResources(Me.BBIPageDocumentGL, "BBIPageDocumentGL")
            Me.BBIPageDocumentGL.Glyph = CType(resources.GetObject("BBIPageDocumentGL.Glyph"), System.Drawing.Image)
            Me.BBIPageDocumentGL.Id = 516
            Me.BBIPageDocumentGL.LargeGlyph = CType(resources.GetObject("BBIPageDocumentGL.LargeGlyph"), System.Drawing.Image)
            Me.BBIPageDocumentGL.Name = "BBIPageDocumentGL"
            '
            'BBIPageManagementSource
            '
            resources.ApplyResources(Me.BBIPageManagementSource, "BBIPageManagementSource")
            Me.BBIPageManagementSource.Glyph = CType(resources.GetObject("BBIPageManagementSource.Glyph"), System.Drawing.Image)
            Me.BBIPageManagementSource.Id = 517
            Me.BBIPageManagementSource.LargeGlyph = CType(resources.GetObject("BBIPageManagementSource.LargeGlyph"), System.Drawing.Image)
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
            Me.BBISelectionAlignLineLeft.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            resources.ApplyResources(Me.BBISelectionAlignLineLeft, "BBISelectionAlignLineLeft")
            Me.BBISelectionAlignLineLeft.CategoryGuid = New System.Guid("c0ba352d-77b8-4769-9625-4b8d61d57c0e")
            Me.BBISelectionAlignLineLeft.Glyph = CType(resources.GetObject("BBISelectionAlignLineLeft.Glyph"), System.Drawing.Image)
            Me.BBISelectionAlignLineLeft.Id = 519
            Me.BBISelectionAlignLineLeft.Name = "BBISelectionAlignLineLeft"
            '
            'BBISelectionAlignLineCenter
            '
            Me.BBISelectionAlignLineCenter.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            resources.ApplyResources(Me.BBISelectionAlignLineCenter, "BBISelectionAlignLineCenter")
            Me.BBISelectionAlignLineCenter.CategoryGuid = New System.Guid("c0ba352d-77b8-4769-9625-4b8d61d57c0e")
            Me.BBISelectionAlignLineCenter.Glyph = CType(resources.GetObject("BBISelectionAlignLineCenter.Glyph"), System.Drawing.Image)
            Me.BBISelectionAlignLineCenter.Id = 520
            Me.BBISelectionAlignLineCenter.Name = "BBISelectionAlignLineCenter"
            '
            'BBISelectionAlignLineRight
            '
            Me.BBISelectionAlignLineRight.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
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
            Me.BBISelectionAlignLineTop.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            resources.ApplyResources(Me.BBISelectionAlignLineTop, "BBISelectionAlignLineTop")
            Me.BBISelectionAlignLineTop.CategoryGuid = New System.Guid("c0ba352d-77b8-4769-9625-4b8d61d57c0e")
            Me.BBISelectionAlignLineTop.Glyph = CType(resources.GetObject("BBISelectionAlignLineTop.Glyph"), System.Drawing.Image)
            Me.BBISelectionAlignLineTop.Id = 523
            Me.BBISelectionAlignLineTop.Name = "BBISelectionAlignLineTop"
            '
            'BBISelectionAlignLineMiddle
            '
            Me.BBISelectionAlignLineMiddle.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            resources.ApplyResources(Me.BBISelectionAlignLineMiddle, "BBISelectionAlignLineMiddle")
            Me.BBISelectionAlignLineMiddle.CategoryGuid = New System.Guid("c0ba352d-77b8-4769-9625-4b8d61d57c0e")
            Me.BBISelectionAlignLineMiddle.Glyph = CType(resources.GetObject("BBISelectionAlignLineMiddle.Glyph"), System.Drawing.Image)
            Me.BBISelectionAlignLineMiddle.Id = 524
            Me.BBISelectionAlignLineMiddle.Name = "BBISelectionAlignLineMiddle"
            '
            'BBISelectionAlignLineBottom
            '
            Me.BBISelectionAlignLineBottom.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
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
            Me.BBGAppUserAccount.ItemLinks.Add(Me.BBIAppUserAccount)
            Me.BBGAppUserAccount.Name = "BBGAppUserAccount"
            '
            'BBIAppUserAccount
            '
            Me.BBIAppUserAccount.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
            resources.ApplyResources(Me.BBIAppUserAccount, "BBIAppUserAccount")
            Me.BBIAppUserAccount.DropDownControl = Me.PMUserSpace
            Me.BBIAppUserAccount.Glyph = CType(resources.GetObject("BBIAppUserAccount.Glyph"), System.Drawing.Image)
            Me.BBIAppUserAccount.Id = 535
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
            Me.PMUserSpaceHome.Glyph = CType(resources.GetObject("PMUserSpaceHome.Glyph"), System.Drawing.Image)
            Me.PMUserSpaceHome.Id = 539
            Me.PMUserSpaceHome.Name = "PMUserSpaceHome"
            '
            'PMUserSpaceBiblioModel
            '
            resources.ApplyResources(Me.PMUserSpaceBiblioModel, "PMUserSpaceBiblioModel")
            Me.PMUserSpaceBiblioModel.Glyph = CType(resources.GetObject("PMUserSpaceBiblioModel.Glyph"), System.Drawing.Image)
            Me.PMUserSpaceBiblioModel.Id = 536
            Me.PMUserSpaceBiblioModel.Name = "PMUserSpaceBiblioModel"
            '
            'PMUserSpaceBiblioElem
            '
            resources.ApplyResources(Me.PMUserSpaceBiblioElem, "PMUserSpaceBiblioElem")
            Me.PMUserSpaceBiblioElem.Glyph = CType(resources.GetObject("PMUserSpaceBiblioElem.Glyph"), System.Drawing.Image)
            Me.PMUserSpaceBiblioElem.Id = 537
            Me.PMUserSpaceBiblioElem.Name = "PMUserSpaceBiblioElem"
            '
            'PMUserSpaceShareModel
            '
            resources.ApplyResources(Me.PMUserSpaceShareModel, "PMUserSpaceShareModel")
            Me.PMUserSpaceShareModel.Glyph = CType(resources.GetObject("PMUserSpaceShareModel.Glyph"), System.Drawing.Image)
            Me.PMUserSpaceShareModel.Id = 538
            Me.PMUserSpaceShareModel.Name = "PMUserSpaceShareModel"
            '
            'RPSite
            '
            Me.RPSite.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RPGProjectHome, Me.RPGProjectPages, Me.RPGProjectManagement, Me.RPGProjectPublication, Me.RPGProjectTranslation})
            Me.RPSite.Name = "RPSite"
            resources.ApplyResources(Me.RPSite, "RPSite")
            '
            'RPGProjectHome
            '
            Me.RPGProjectHome.ItemLinks.Add(Me.BBIProjectHomeNew)
            Me.RPGProjectHome.ItemLinks.Add(Me.BBIProjectHomeOpen)
            Me.RPGProjectHome.ItemLinks.Add(Me.BBIProjectHomeClose)
            Me.RPGProjectHome.ItemLinks.Add(Me.BBIProjectHomeImport)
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
            'RPGProjectTranslation
            '
            Me.RPGProjectTranslation.ItemLinks.Add(Me.BBIProjectTranslation)
            Me.RPGProjectTranslation.ItemLinks.Add(Me.BBIProjectTranslationList)
            Me.RPGProjectTranslation.Name = "RPGProjectTranslation"
            Me.RPGProjectTranslation.ShowCaptionButton = False
            resources.ApplyResources(Me.RPGProjectTranslation, "RPGProjectTranslation")
            Me.RPGProjectTranslation.Visible = False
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
            Me.RPGPagePublication.ItemLinks.Add(Me.BBIPagePublicationPrevisu)
            Me.RPGPagePublication.ItemLinks.Add(Me.BBIPagePublicationFtp)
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
            Me.RPGElementAdvanced.ItemLinks.Add(Me.BBIElementAdvencedOpen)
            Me.RPGElementAdvanced.ItemLinks.Add(Me.BBIElementAdvencedClear)
            Me.RPGElementAdvanced.ItemLinks.Add(Me.BSIElementAdvencedTools)
            Me.RPGElementAdvanced.Name = "RPGElementAdvanced"
            Me.RPGElementAdvanced.ShowCaptionButton = False
            resources.ApplyResources(Me.RPGElementAdvanced, "RPGElementAdvanced")
            '
            'RepositoryItemFTPProgressBar1
            '
            Me.RepositoryItemFTPProgressBar1.Name = "RepositoryItemFTPProgressBar1"
        End Sub

    End Class

End Namespace
