Namespace Forms
Partial Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm


    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Dim galleryItemGroup1 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim galleryItemGroup2 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim galleryItemGroup3 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim galleryItemGroup4 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim galleryItemGroup5 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim galleryItemGroup6 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Me.SkinsImages16.Images.SetKeyName(95, "__back_2.png")
        Me.SkinsImages16.InsertImage(1, "__front_2.png", "LibImg16.__front_2.png", 96)
        Me.SkinsImages16.Images.SetKeyName(96, "__front_2.png")
        Me.SkinsImages16.InsertImage(1, "__heart_red.png", "LibImg16.__heart_red.png", 97)
        Me.SkinsImages16.Images.SetKeyName(97, "__heart_red.png")
        Me.SkinsImages16.InsertImage(1, "__play_green.png", "LibImg16.__play_green.png", 98)
        Me.SkinsImages16.Images.SetKeyName(98, "__play_green.png")
        Me.SkinsImages16.InsertImage(1, "window_height.png", "LibImg16.window_height.png", 99)
        Me.SkinsImages16.Images.SetKeyName(99, "window_height.png")
        Me.SkinsImages16.InsertImage(1, "window_split_ver.png", "LibImg16.window_split_ver.png", 100)
        Me.SkinsImages16.Images.SetKeyName(100, "window_split_ver.png")
        resources.ApplyResources(Me.BBIProjectPagesNew, "BBIProjectPagesNew")
        Me.BBIProjectPagesNew.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesNew.Id = 9
        Me.BBIProjectPagesNew.ImageIndex = 0
        Me.BBIProjectPagesNew.LargeImageIndex = 0
        Me.BBIProjectPagesNew.Name = "BBIProjectPagesNew"
        resources.ApplyResources(Me.BBIPageDocumentSave, "BBIPageDocumentSave")
        Me.BBIPageDocumentSave.CategoryGuid = New System.Guid("e9848fa3-fdc7-4c1e-aebb-d1b9511951d4")
        Me.BBIPageDocumentSave.Id = 10
        Me.BBIPageDocumentSave.ImageIndex = 1
        Me.BBIPageDocumentSave.LargeImageIndex = 1
        Me.BBIPageDocumentSave.Name = "BBIPageDocumentSave"
        Me.BBIPageDocumentSave.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        resources.ApplyResources(Me.BBIProjectHomeOpen, "BBIProjectHomeOpen")
        Me.BBIProjectHomeOpen.CategoryGuid = New System.Guid("55d7369b-f92d-4a63-8c89-464e18de7bab")
        Me.BBIProjectHomeOpen.Id = 20
        Me.BBIProjectHomeOpen.ImageIndex = 2
        Me.BBIProjectHomeOpen.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O)
        Me.BBIProjectHomeOpen.LargeImageIndex = 2
        Me.BBIProjectHomeOpen.Name = "BBIProjectHomeOpen"
        Me.BBIProjectHomeOpen.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        resources.ApplyResources(Me.BBIProjectHomeNew, "BBIProjectHomeNew")
        Me.BBIProjectHomeNew.CategoryGuid = New System.Guid("55d7369b-f92d-4a63-8c89-464e18de7bab")
        Me.BBIProjectHomeNew.Id = 21
        Me.BBIProjectHomeNew.ImageIndex = 17
        Me.BBIProjectHomeNew.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N)
        Me.BBIProjectHomeNew.LargeImageIndex = 17
        Me.BBIProjectHomeNew.Name = "BBIProjectHomeNew"
        Me.BBIProjectHomeNew.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        resources.ApplyResources(Me.BBIPageDocumentRefresh, "BBIPageDocumentRefresh")
        Me.BBIPageDocumentRefresh.CategoryGuid = New System.Guid("e9848fa3-fdc7-4c1e-aebb-d1b9511951d4")
        Me.BBIPageDocumentRefresh.Id = 22
        Me.BBIPageDocumentRefresh.ImageIndex = 3
        Me.BBIPageDocumentRefresh.LargeImageIndex = 3
        Me.BBIPageDocumentRefresh.Name = "BBIPageDocumentRefresh"
        resources.ApplyResources(Me.BBIProjectPagesSaveAll, "BBIProjectPagesSaveAll")
        Me.BBIProjectPagesSaveAll.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesSaveAll.Id = 51
        Me.BBIProjectPagesSaveAll.ImageIndex = 16
        Me.BBIProjectPagesSaveAll.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys))
        Me.BBIProjectPagesSaveAll.LargeImageIndex = 16
        Me.BBIProjectPagesSaveAll.Name = "BBIProjectPagesSaveAll"
        resources.ApplyResources(Me.BBIProjectPagesCloseAll, "BBIProjectPagesCloseAll")
        Me.BBIProjectPagesCloseAll.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesCloseAll.Id = 52
        Me.BBIProjectPagesCloseAll.ImageIndex = 43
        Me.BBIProjectPagesCloseAll.LargeImageIndex = 43
        Me.BBIProjectPagesCloseAll.Name = "BBIProjectPagesCloseAll"
        Me.BBIPagePublicationPrevisu.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPagePublicationPrevisu, "BBIPagePublicationPrevisu")
        Me.BBIPagePublicationPrevisu.CategoryGuid = New System.Guid("bbd03e04-8fc3-4441-9650-cc28b4e478fa")
        Me.BBIPagePublicationPrevisu.DropDownControl = Me.PMNavigator
        Me.BBIPagePublicationPrevisu.Id = 54
        Me.BBIPagePublicationPrevisu.ImageIndex = 29
        Me.BBIPagePublicationPrevisu.LargeImageIndex = 29
        Me.BBIPagePublicationPrevisu.Name = "BBIPagePublicationPrevisu"
        Me.PMNavigator.Name = "PMNavigator"
        Me.PMNavigator.Ribbon = Me.RibbonControl
        resources.ApplyResources(Me.BSIAppConfig, "BSIAppConfig")
        Me.BSIAppConfig.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BSIAppConfig.Id = 76
        Me.BSIAppConfig.ImageIndex = 49
        Me.BSIAppConfig.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIAppConfigSkin), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIAppLanguages), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Reinit), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_DB)})
        Me.BSIAppConfig.Name = "BSIAppConfig"
        resources.ApplyResources(Me.BSIAppConfigSkin, "BSIAppConfigSkin")
        Me.BSIAppConfigSkin.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BSIAppConfigSkin.Id = 77
        Me.BSIAppConfigSkin.ImageIndex = 81
        Me.BSIAppConfigSkin.Name = "BSIAppConfigSkin"
        resources.ApplyResources(Me.BSIAppLanguages, "BSIAppLanguages")
        Me.BSIAppLanguages.Id = 326
        Me.BSIAppLanguages.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIAppLanguagesFR), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIAppLanguagesEN)})
        Me.BSIAppLanguages.Name = "BSIAppLanguages"
        Me.BSIAppLanguagesFR.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BSIAppLanguagesFR, "BSIAppLanguagesFR")
        Me.BSIAppLanguagesFR.GroupIndex = 1
        Me.BSIAppLanguagesFR.Id = 327
        Me.BSIAppLanguagesFR.Name = "BSIAppLanguagesFR"
        Me.BSIAppLanguagesEN.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BSIAppLanguagesEN, "BSIAppLanguagesEN")
        Me.BSIAppLanguagesEN.GroupIndex = 1
        Me.BSIAppLanguagesEN.Id = 328
        Me.BSIAppLanguagesEN.Name = "BSIAppLanguagesEN"
        resources.ApplyResources(Me.BBI_Reinit, "BBI_Reinit")
        Me.BBI_Reinit.Id = 376
        Me.BBI_Reinit.ImageIndex = 78
        Me.BBI_Reinit.Name = "BBI_Reinit"
        resources.ApplyResources(Me.BBI_DB, "BBI_DB")
        Me.BBI_DB.Id = 464
        Me.BBI_DB.ImageIndex = 56
        Me.BBI_DB.Name = "BBI_DB"
        resources.ApplyResources(Me.BBIProjectHomeClose, "BBIProjectHomeClose")
        Me.BBIProjectHomeClose.CategoryGuid = New System.Guid("55d7369b-f92d-4a63-8c89-464e18de7bab")
        Me.BBIProjectHomeClose.Id = 82
        Me.BBIProjectHomeClose.ImageIndex = 14
        Me.BBIProjectHomeClose.LargeImageIndex = 14
        Me.BBIProjectHomeClose.Name = "BBIProjectHomeClose"
        resources.ApplyResources(Me.BBIProjectHomeImport, "BBIProjectHomeImport")
        Me.BBIProjectHomeImport.CategoryGuid = New System.Guid("55d7369b-f92d-4a63-8c89-464e18de7bab")
        Me.BBIProjectHomeImport.Id = 83
        Me.BBIProjectHomeImport.ImageIndex = 24
        Me.BBIProjectHomeImport.Name = "BBIProjectHomeImport"
        resources.ApplyResources(Me.BBGElementTextFontStyle, "BBGElementTextFontStyle")
        Me.BBGElementTextFontStyle.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBGElementTextFontStyle.Id = 88
        Me.BBGElementTextFontStyle.ItemLinks.Add(Me.BBIElementTextFontBold)
        Me.BBGElementTextFontStyle.ItemLinks.Add(Me.BBIElementTextFontItalic)
        Me.BBGElementTextFontStyle.ItemLinks.Add(Me.BBIElementTextFontUnderline)
        Me.BBGElementTextFontStyle.Name = "BBGElementTextFontStyle"
        Me.BBIElementTextFontBold.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementTextFontBold, "BBIElementTextFontBold")
        Me.BBIElementTextFontBold.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextFontBold.Id = 90
        Me.BBIElementTextFontBold.ImageIndex = 63
        Me.BBIElementTextFontBold.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys))
        Me.BBIElementTextFontBold.Name = "BBIElementTextFontBold"
        Me.BBIElementTextFontItalic.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementTextFontItalic, "BBIElementTextFontItalic")
        Me.BBIElementTextFontItalic.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextFontItalic.Id = 91
        Me.BBIElementTextFontItalic.ImageIndex = 64
        Me.BBIElementTextFontItalic.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys))
        Me.BBIElementTextFontItalic.Name = "BBIElementTextFontItalic"
        Me.BBIElementTextFontUnderline.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementTextFontUnderline, "BBIElementTextFontUnderline")
        Me.BBIElementTextFontUnderline.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextFontUnderline.Id = 92
        Me.BBIElementTextFontUnderline.ImageIndex = 68
        Me.BBIElementTextFontUnderline.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys))
        Me.BBIElementTextFontUnderline.Name = "BBIElementTextFontUnderline"
        Me.BBIElementTextFontName.ActAsDropDown = True
        Me.BBIElementTextFontName.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementTextFontName, "BBIElementTextFontName")
        Me.BBIElementTextFontName.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextFontName.DropDownControl = Me.GDDFont
        Me.BBIElementTextFontName.Id = 93
        Me.BBIElementTextFontName.ImageIndex = 62
        Me.BBIElementTextFontName.Name = "BBIElementTextFontName"
        Me.BBIElementTextFontName.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.GDDFont.Gallery.Appearance.ItemCaptionAppearance.Normal.Font = CType(resources.GetObject("GDDFont.Gallery.Appearance.ItemCaptionAppearance.Normal.Font"), System.Drawing.Font)
        Me.GDDFont.Gallery.Appearance.ItemCaptionAppearance.Normal.Options.UseFont = True
        Me.GDDFont.Gallery.Appearance.ItemCaptionAppearance.Normal.Options.UseTextOptions = True
        Me.GDDFont.Gallery.Appearance.ItemCaptionAppearance.Normal.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GDDFont.Gallery.Appearance.ItemCaptionAppearance.Normal.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GDDFont.Gallery.Appearance.ItemDescriptionAppearance.Normal.Options.UseFont = True
        Me.GDDFont.Gallery.Appearance.ItemDescriptionAppearance.Normal.Options.UseTextOptions = True
        Me.GDDFont.Gallery.Appearance.ItemDescriptionAppearance.Normal.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GDDFont.Gallery.Appearance.ItemDescriptionAppearance.Normal.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GDDFont.Gallery.ColumnCount = 1
        Me.GDDFont.Gallery.FixedImageSize = False
        resources.ApplyResources(galleryItemGroup3, "GalleryItemGroup3")
        Me.GDDFont.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {galleryItemGroup1, galleryItemGroup2, galleryItemGroup3})
        Me.GDDFont.Gallery.ItemImageLocation = DevExpress.Utils.Locations.Left
        Me.GDDFont.Gallery.RowCount = 6
        Me.GDDFont.Gallery.ShowItemText = True
        Me.GDDFont.Gallery.SizeMode = DevExpress.XtraBars.Ribbon.GallerySizeMode.Both
        Me.GDDFont.ItemLinks.Add(Me.GDDFontBSIAdd)
        Me.GDDFont.ItemLinks.Add(Me.GDDFontBSIDelete)
        Me.GDDFont.ItemLinks.Add(Me.GDDFontBEIName)
        Me.GDDFont.ItemLinks.Add(Me.GDDFontBBIDefault)
        Me.GDDFont.Name = "GDDFont"
        Me.GDDFont.Ribbon = Me.RibbonControl
        resources.ApplyResources(Me.GDDFontBSIAdd, "GDDFontBSIAdd")
        Me.GDDFontBSIAdd.Id = 421
        Me.GDDFontBSIAdd.ImageIndex = 91
        Me.GDDFontBSIAdd.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.GDDFontBBIAddFile), New DevExpress.XtraBars.LinkPersistInfo(Me.GDDFontBBIAddOnline), New DevExpress.XtraBars.LinkPersistInfo(Me.GDDFontBSIDownload), New DevExpress.XtraBars.LinkPersistInfo(Me.GDDFontBSIFreeFont), New DevExpress.XtraBars.LinkPersistInfo(Me.GDDFontBBIRight)})
        Me.GDDFontBSIAdd.Name = "GDDFontBSIAdd"
        resources.ApplyResources(Me.GDDFontBBIAddFile, "GDDFontBBIAddFile")
        Me.GDDFontBBIAddFile.Id = 422
        Me.GDDFontBBIAddFile.Name = "GDDFontBBIAddFile"
        resources.ApplyResources(Me.GDDFontBBIAddOnline, "GDDFontBBIAddOnline")
        Me.GDDFontBBIAddOnline.Id = 1
        Me.GDDFontBBIAddOnline.Name = "GDDFontBBIAddOnline"
        resources.ApplyResources(Me.GDDFontBSIDownload, "GDDFontBSIDownload")
        Me.GDDFontBSIDownload.Id = 424
        Me.GDDFontBSIDownload.ImageIndex = 58
        Me.GDDFontBSIDownload.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.GDDFontBBIDownloadMyFont), New DevExpress.XtraBars.LinkPersistInfo(Me.GDDFontBBIDownloadFontCom)})
        Me.GDDFontBSIDownload.Name = "GDDFontBSIDownload"
        resources.ApplyResources(Me.GDDFontBBIDownloadMyFont, "GDDFontBBIDownloadMyFont")
        Me.GDDFontBBIDownloadMyFont.Glyph = CType(resources.GetObject("GDDFontBBIDownloadMyFont.Glyph"), System.Drawing.Image)
        Me.GDDFontBBIDownloadMyFont.Id = 425
        Me.GDDFontBBIDownloadMyFont.Name = "GDDFontBBIDownloadMyFont"
        Me.GDDFontBBIDownloadMyFont.Tag = "Partner:myfonts"
        resources.ApplyResources(Me.GDDFontBBIDownloadFontCom, "GDDFontBBIDownloadFontCom")
        Me.GDDFontBBIDownloadFontCom.Glyph = CType(resources.GetObject("GDDFontBBIDownloadFontCom.Glyph"), System.Drawing.Image)
        Me.GDDFontBBIDownloadFontCom.Id = 433
        Me.GDDFontBBIDownloadFontCom.Name = "GDDFontBBIDownloadFontCom"
        Me.GDDFontBBIDownloadFontCom.Tag = "Partner:fontscom"
        resources.ApplyResources(Me.GDDFontBSIFreeFont, "GDDFontBSIFreeFont")
        Me.GDDFontBSIFreeFont.Id = 432
        Me.GDDFontBSIFreeFont.ImageIndex = 60
        Me.GDDFontBSIFreeFont.Name = "GDDFontBSIFreeFont"
        resources.ApplyResources(Me.GDDFontBBIRight, "GDDFontBBIRight")
        Me.GDDFontBBIRight.Id = 426
        Me.GDDFontBBIRight.ImageIndex = 80
        Me.GDDFontBBIRight.Name = "GDDFontBBIRight"
        resources.ApplyResources(Me.GDDFontBSIDelete, "GDDFontBSIDelete")
        Me.GDDFontBSIDelete.Id = 431
        Me.GDDFontBSIDelete.ImageIndex = 12
        Me.GDDFontBSIDelete.Name = "GDDFontBSIDelete"
        resources.ApplyResources(Me.GDDFontBEIName, "GDDFontBEIName")
        Me.GDDFontBEIName.CategoryGuid = New System.Guid("1143d44c-f271-4348-9fee-d2d83a908527")
        Me.GDDFontBEIName.Edit = Me.GDDFontBEINameEditor
        Me.GDDFontBEIName.Id = 107
        Me.GDDFontBEIName.ImageIndex = 62
        Me.GDDFontBEIName.Name = "GDDFontBEIName"
        Me.GDDFontBEIName.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.GDDFontBEINameEditor.Name = "GDDFontBEINameEditor"
        resources.ApplyResources(Me.GDDFontBBIDefault, "GDDFontBBIDefault")
        Me.GDDFontBBIDefault.Id = 317
        Me.GDDFontBBIDefault.ImageIndex = 59
        Me.GDDFontBBIDefault.Name = "GDDFontBBIDefault"
        resources.ApplyResources(Me.BBGElementTextFont, "BBGElementTextFont")
        Me.BBGElementTextFont.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBGElementTextFont.Id = 94
        Me.BBGElementTextFont.ItemLinks.Add(Me.BBIElementTextFontName)
        Me.BBGElementTextFont.ItemLinks.Add(Me.BBIElementTextFontSize)
        Me.BBGElementTextFont.ItemLinks.Add(Me.BBIElementTextFontColor)
        Me.BBGElementTextFont.Name = "BBGElementTextFont"
        Me.BBIElementTextFontSize.ActAsDropDown = True
        Me.BBIElementTextFontSize.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementTextFontSize, "BBIElementTextFontSize")
        Me.BBIElementTextFontSize.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextFontSize.DropDownControl = Me.PMFontSize
        Me.BBIElementTextFontSize.Id = 157
        Me.BBIElementTextFontSize.Name = "BBIElementTextFontSize"
        Me.PMFontSize.ItemLinks.Add(Me.PMFontSizeBEISize2)
        Me.PMFontSize.ItemLinks.Add(Me.PMFontSizeBBIDefault)
        Me.PMFontSize.Name = "PMFontSize"
        Me.PMFontSize.Ribbon = Me.RibbonControl
        resources.ApplyResources(Me.PMFontSizeBEISize2, "PMFontSizeBEISize2")
        Me.PMFontSizeBEISize2.CategoryGuid = New System.Guid("b3e42dba-f3d6-4a41-ac21-b2f6667fb271")
        Me.PMFontSizeBEISize2.Edit = Me.RepositoryItemTextEdit1
        Me.PMFontSizeBEISize2.Id = 290
        Me.PMFontSizeBEISize2.Name = "PMFontSizeBEISize2"
        resources.ApplyResources(Me.RepositoryItemTextEdit1, "RepositoryItemTextEdit1")
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        resources.ApplyResources(Me.PMFontSizeBBIDefault, "PMFontSizeBBIDefault")
        Me.PMFontSizeBBIDefault.CategoryGuid = New System.Guid("b3e42dba-f3d6-4a41-ac21-b2f6667fb271")
        Me.PMFontSizeBBIDefault.Id = 238
        Me.PMFontSizeBBIDefault.ImageIndex = 59
        Me.PMFontSizeBBIDefault.Name = "PMFontSizeBBIDefault"
        Me.BBIElementTextFontColor.ActAsDropDown = True
        Me.BBIElementTextFontColor.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementTextFontColor, "BBIElementTextFontColor")
        Me.BBIElementTextFontColor.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextFontColor.CloseSubMenuOnClick = False
        Me.BBIElementTextFontColor.DropDownControl = Me.GDDColor
        Me.BBIElementTextFontColor.Id = 98
        Me.BBIElementTextFontColor.ImageIndex = 32
        Me.BBIElementTextFontColor.Name = "BBIElementTextFontColor"
        Me.GDDColor.Gallery.AllowHoverImages = True
        Me.GDDColor.Gallery.CheckDrawMode = DevExpress.XtraBars.Ribbon.Gallery.CheckDrawMode.OnlyImage
        Me.GDDColor.Gallery.ColumnCount = 10
        Me.GDDColor.Gallery.DrawImageBackground = False
        resources.ApplyResources(galleryItemGroup4, "GalleryItemGroup4")
        resources.ApplyResources(galleryItemGroup5, "GalleryItemGroup5")
        resources.ApplyResources(galleryItemGroup6, "GalleryItemGroup6")
        Me.GDDColor.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {galleryItemGroup4, galleryItemGroup5, galleryItemGroup6})
        Me.GDDColor.Gallery.HoverImageSize = New System.Drawing.Size(32, 32)
        Me.GDDColor.Gallery.ImageSize = New System.Drawing.Size(16, 16)
        Me.GDDColor.Gallery.RowCount = 10
        Me.GDDColor.ItemLinks.Add(Me.GDDColorBBIPipette)
        Me.GDDColor.ItemLinks.Add(Me.GDDColorBSIPalette)
        Me.GDDColor.ItemLinks.Add(Me.GDDColorBEIColor)
        Me.GDDColor.ItemLinks.Add(Me.GDDColorBEIOpacity)
        Me.GDDColor.ItemLinks.Add(Me.GDDColorBBIDefault, True)
        Me.GDDColor.Name = "GDDColor"
        Me.GDDColor.Ribbon = Me.RibbonControl
        resources.ApplyResources(Me.GDDColorBBIPipette, "GDDColorBBIPipette")
        Me.GDDColorBBIPipette.Id = 465
        Me.GDDColorBBIPipette.ImageIndex = 77
        Me.GDDColorBBIPipette.Name = "GDDColorBBIPipette"
        resources.ApplyResources(Me.GDDColorBSIPalette, "GDDColorBSIPalette")
        Me.GDDColorBSIPalette.CategoryGuid = New System.Guid("2e7d80c7-1ea1-4ac5-a3da-bdd81c2a42cf")
        Me.GDDColorBSIPalette.Id = 112
        Me.GDDColorBSIPalette.ImageIndex = 32
        Me.GDDColorBSIPalette.Name = "GDDColorBSIPalette"
        Me.GDDColorBSIPalette.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        resources.ApplyResources(Me.GDDColorBEIColor, "GDDColorBEIColor")
        Me.GDDColorBEIColor.CategoryGuid = New System.Guid("2e7d80c7-1ea1-4ac5-a3da-bdd81c2a42cf")
        Me.GDDColorBEIColor.Edit = Me.GDDColorBEIColorEditor
        Me.GDDColorBEIColor.Id = 114
        Me.GDDColorBEIColor.ImageIndex = 32
        Me.GDDColorBEIColor.Name = "GDDColorBEIColor"
        Me.GDDColorBEIColor.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.GDDColorBEIColorEditor.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("GDDColorBEIColorEditor.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.GDDColorBEIColorEditor.CloseUpKey = New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None)
        Me.GDDColorBEIColorEditor.Mask.AutoComplete = CType(resources.GetObject("GDDColorBEIColorEditor.Mask.AutoComplete"), DevExpress.XtraEditors.Mask.AutoCompleteType)
        Me.GDDColorBEIColorEditor.Mask.EditMask = resources.GetString("GDDColorBEIColorEditor.Mask.EditMask")
        Me.GDDColorBEIColorEditor.Mask.MaskType = CType(resources.GetObject("GDDColorBEIColorEditor.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.GDDColorBEIColorEditor.Name = "GDDColorBEIColorEditor"
        Me.GDDColorBEIColorEditor.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        resources.ApplyResources(Me.GDDColorBEIOpacity, "GDDColorBEIOpacity")
        Me.GDDColorBEIOpacity.Edit = Me.GDDColorBEIOpacityEditor
        Me.GDDColorBEIOpacity.EditHeight = 20
        Me.GDDColorBEIOpacity.Id = 542
        Me.GDDColorBEIOpacity.ImageIndex = 90
        Me.GDDColorBEIOpacity.Name = "GDDColorBEIOpacity"
        Me.GDDColorBEIOpacity.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.GDDColorBEIOpacityEditor.AllowFocused = False
        Me.GDDColorBEIOpacityEditor.Maximum = 100
        Me.GDDColorBEIOpacityEditor.Name = "GDDColorBEIOpacityEditor"
        Me.GDDColorBEIOpacityEditor.ShowValueToolTip = True
        Me.GDDColorBEIOpacityEditor.TickFrequency = 10
        resources.ApplyResources(Me.GDDColorBBIDefault, "GDDColorBBIDefault")
        Me.GDDColorBBIDefault.CategoryGuid = New System.Guid("2e7d80c7-1ea1-4ac5-a3da-bdd81c2a42cf")
        Me.GDDColorBBIDefault.Id = 237
        Me.GDDColorBBIDefault.ImageIndex = 59
        Me.GDDColorBBIDefault.Name = "GDDColorBBIDefault"
        resources.ApplyResources(Me.BBGElementTextAlign, "BBGElementTextAlign")
        Me.BBGElementTextAlign.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBGElementTextAlign.Id = 96
        Me.BBGElementTextAlign.ItemLinks.Add(Me.BBIElementTextAlignLeft)
        Me.BBGElementTextAlign.ItemLinks.Add(Me.BBIElementTextAlignCenter)
        Me.BBGElementTextAlign.ItemLinks.Add(Me.BBIElementTextAlignRight)
        Me.BBGElementTextAlign.ItemLinks.Add(Me.BBIElementTextJustify)
        Me.BBGElementTextAlign.Name = "BBGElementTextAlign"
        Me.BBIElementTextAlignLeft.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementTextAlignLeft, "BBIElementTextAlignLeft")
        Me.BBIElementTextAlignLeft.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextAlignLeft.Id = 99
        Me.BBIElementTextAlignLeft.ImageIndex = 85
        Me.BBIElementTextAlignLeft.Name = "BBIElementTextAlignLeft"
        Me.BBIElementTextAlignCenter.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementTextAlignCenter, "BBIElementTextAlignCenter")
        Me.BBIElementTextAlignCenter.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextAlignCenter.Id = 100
        Me.BBIElementTextAlignCenter.ImageIndex = 83
        Me.BBIElementTextAlignCenter.Name = "BBIElementTextAlignCenter"
        Me.BBIElementTextAlignRight.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementTextAlignRight, "BBIElementTextAlignRight")
        Me.BBIElementTextAlignRight.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextAlignRight.Id = 101
        Me.BBIElementTextAlignRight.ImageIndex = 86
        Me.BBIElementTextAlignRight.Name = "BBIElementTextAlignRight"
        Me.BBIElementTextJustify.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementTextJustify, "BBIElementTextJustify")
        Me.BBIElementTextJustify.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextJustify.Id = 102
        Me.BBIElementTextJustify.ImageIndex = 84
        Me.BBIElementTextJustify.Name = "BBIElementTextJustify"
        resources.ApplyResources(Me.BBIProjectPagesRessources, "BBIProjectPagesRessources")
        Me.BBIProjectPagesRessources.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesRessources.Id = 122
        Me.BBIProjectPagesRessources.ImageIndex = 6
        Me.BBIProjectPagesRessources.LargeImageIndex = 6
        Me.BBIProjectPagesRessources.Name = "BBIProjectPagesRessources"
        resources.ApplyResources(Me.BBIProjectPagesTrash, "BBIProjectPagesTrash")
        Me.BBIProjectPagesTrash.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesTrash.Id = 123
        Me.BBIProjectPagesTrash.ImageIndex = 20
        Me.BBIProjectPagesTrash.LargeImageIndex = 20
        Me.BBIProjectPagesTrash.Name = "BBIProjectPagesTrash"
        Me.BBIProjectPagesTrash.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BBIPageDocumentZoom.ActAsDropDown = True
        Me.BBIPageDocumentZoom.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPageDocumentZoom, "BBIPageDocumentZoom")
        Me.BBIPageDocumentZoom.CategoryGuid = New System.Guid("e9848fa3-fdc7-4c1e-aebb-d1b9511951d4")
        Me.BBIPageDocumentZoom.DropDownControl = Me.PMZoom
        Me.BBIPageDocumentZoom.Id = 131
        Me.BBIPageDocumentZoom.ImageIndex = 41
        Me.BBIPageDocumentZoom.LargeImageIndex = 41
        Me.BBIPageDocumentZoom.Name = "BBIPageDocumentZoom"
        Me.BBIPageDocumentZoom.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BBIPageDocumentZoom.Tag = "100"
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI50)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI75)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI100)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI125)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI150)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI175)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI200)
        Me.PMZoom.Name = "PMZoom"
        Me.PMZoom.Ribbon = Me.RibbonControl
        resources.ApplyResources(Me.PMZoomBBI50, "PMZoomBBI50")
        Me.PMZoomBBI50.Id = 471
        Me.PMZoomBBI50.Name = "PMZoomBBI50"
        Me.PMZoomBBI50.Tag = "50"
        resources.ApplyResources(Me.PMZoomBBI75, "PMZoomBBI75")
        Me.PMZoomBBI75.Id = 472
        Me.PMZoomBBI75.Name = "PMZoomBBI75"
        Me.PMZoomBBI75.Tag = "75"
        resources.ApplyResources(Me.PMZoomBBI100, "PMZoomBBI100")
        Me.PMZoomBBI100.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI100.Id = 136
        Me.PMZoomBBI100.ImageIndex = 41
        Me.PMZoomBBI100.Name = "PMZoomBBI100"
        Me.PMZoomBBI100.Tag = "100"
        resources.ApplyResources(Me.PMZoomBBI125, "PMZoomBBI125")
        Me.PMZoomBBI125.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI125.Id = 137
        Me.PMZoomBBI125.Name = "PMZoomBBI125"
        Me.PMZoomBBI125.Tag = "125"
        resources.ApplyResources(Me.PMZoomBBI150, "PMZoomBBI150")
        Me.PMZoomBBI150.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI150.Id = 138
        Me.PMZoomBBI150.Name = "PMZoomBBI150"
        Me.PMZoomBBI150.Tag = "150"
        resources.ApplyResources(Me.PMZoomBBI175, "PMZoomBBI175")
        Me.PMZoomBBI175.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI175.Id = 139
        Me.PMZoomBBI175.Name = "PMZoomBBI175"
        Me.PMZoomBBI175.Tag = "175"
        resources.ApplyResources(Me.PMZoomBBI200, "PMZoomBBI200")
        Me.PMZoomBBI200.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI200.Id = 140
        Me.PMZoomBBI200.Name = "PMZoomBBI200"
        Me.PMZoomBBI200.Tag = "200"
        resources.ApplyResources(Me.PMPrOp_OpenFolder, "PMPrOp_OpenFolder")
        Me.PMPrOp_OpenFolder.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMPrOp_OpenFolder.Id = 134
        Me.PMPrOp_OpenFolder.ImageIndex = 61
        Me.PMPrOp_OpenFolder.Name = "PMPrOp_OpenFolder"
        resources.ApplyResources(Me.PMPrOp_SaveZIP, "PMPrOp_SaveZIP")
        Me.PMPrOp_SaveZIP.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMPrOp_SaveZIP.Id = 135
        Me.PMPrOp_SaveZIP.ImageIndex = 79
        Me.PMPrOp_SaveZIP.Name = "PMPrOp_SaveZIP"
        resources.ApplyResources(Me.BBIPagePublicationFtp, "BBIPagePublicationFtp")
        Me.BBIPagePublicationFtp.CategoryGuid = New System.Guid("bbd03e04-8fc3-4441-9650-cc28b4e478fa")
        Me.BBIPagePublicationFtp.Id = 143
        Me.BBIPagePublicationFtp.ImageIndex = 23
        Me.BBIPagePublicationFtp.LargeImageIndex = 23
        Me.BBIPagePublicationFtp.Name = "BBIPagePublicationFtp"
        resources.ApplyResources(Me.BBIPageManagementReferencement, "BBIPageManagementReferencement")
        Me.BBIPageManagementReferencement.CategoryGuid = New System.Guid("0a33fa1c-4df4-4559-939b-37625d4b0158")
        Me.BBIPageManagementReferencement.Id = 147
        Me.BBIPageManagementReferencement.ImageIndex = 5
        Me.BBIPageManagementReferencement.LargeImageIndex = 5
        Me.BBIPageManagementReferencement.Name = "BBIPageManagementReferencement"
        resources.ApplyResources(Me.BBIPageClipboardPaste, "BBIPageClipboardPaste")
        Me.BBIPageClipboardPaste.CategoryGuid = New System.Guid("d0c014df-0841-4bba-8da1-7cccc6453a6b")
        Me.BBIPageClipboardPaste.Id = 148
        Me.BBIPageClipboardPaste.ImageIndex = 7
        Me.BBIPageClipboardPaste.LargeImageIndex = 7
        Me.BBIPageClipboardPaste.Name = "BBIPageClipboardPaste"
        resources.ApplyResources(Me.BBIPageStylesBody, "BBIPageStylesBody")
        Me.BBIPageStylesBody.CategoryGuid = New System.Guid("55fab373-63f1-4587-96a7-25a1f765fb21")
        Me.BBIPageStylesBody.Id = 149
        Me.BBIPageStylesBody.ImageIndex = 30
        Me.BBIPageStylesBody.LargeGlyph = CType(resources.GetObject("BBIPageStylesBody.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageStylesBody.Name = "BBIPageStylesBody"
        resources.ApplyResources(Me.BBIPageStylesWorkSpace, "BBIPageStylesWorkSpace")
        Me.BBIPageStylesWorkSpace.CategoryGuid = New System.Guid("55fab373-63f1-4587-96a7-25a1f765fb21")
        Me.BBIPageStylesWorkSpace.Id = 150
        Me.BBIPageStylesWorkSpace.ImageIndex = 91
        Me.BBIPageStylesWorkSpace.Name = "BBIPageStylesWorkSpace"
        Me.BBIElementBorderColor.ActAsDropDown = True
        Me.BBIElementBorderColor.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBorderColor, "BBIElementBorderColor")
        Me.BBIElementBorderColor.CategoryGuid = New System.Guid("5d8ea532-a9b9-477d-b79b-08968a5a5354")
        Me.BBIElementBorderColor.DropDownControl = Me.GDDColor
        Me.BBIElementBorderColor.Id = 155
        Me.BBIElementBorderColor.ImageIndex = 32
        Me.BBIElementBorderColor.LargeImageIndex = 32
        Me.BBIElementBorderColor.Name = "BBIElementBorderColor"
        Me.BBIElementBorderColor.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        resources.ApplyResources(Me.BBIElementAdvencedOpen, "BBIElementAdvencedOpen")
        Me.BBIElementAdvencedOpen.CategoryGuid = New System.Guid("044aa5e1-632d-40da-ab27-cf38068c6fc0")
        Me.BBIElementAdvencedOpen.Id = 175
        Me.BBIElementAdvencedOpen.ImageIndex = 36
        Me.BBIElementAdvencedOpen.LargeImageIndex = 36
        Me.BBIElementAdvencedOpen.Name = "BBIElementAdvencedOpen"
        Me.BBIElementAdvencedOpen.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BBIElementBorderSize.ActAsDropDown = True
        Me.BBIElementBorderSize.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBorderSize, "BBIElementBorderSize")
        Me.BBIElementBorderSize.CategoryGuid = New System.Guid("76b88cc7-1097-4d8b-adb3-8a662648197d")
        Me.BBIElementBorderSize.DropDownControl = Me.PMBorderSize
        Me.BBIElementBorderSize.Glyph = CType(resources.GetObject("BBIElementBorderSize.Glyph"), System.Drawing.Image)
        Me.BBIElementBorderSize.Id = 177
        Me.BBIElementBorderSize.Name = "BBIElementBorderSize"
        Me.BBIElementBorderSize.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.PMBorderSize.ItemLinks.Add(Me.PMBorderSizeBEISize)
        Me.PMBorderSize.ItemLinks.Add(Me.PMBorderSizeBBIDefault)
        Me.PMBorderSize.Name = "PMBorderSize"
        Me.PMBorderSize.Ribbon = Me.RibbonControl
        resources.ApplyResources(Me.PMBorderSizeBEISize, "PMBorderSizeBEISize")
        Me.PMBorderSizeBEISize.CategoryGuid = New System.Guid("76b88cc7-1097-4d8b-adb3-8a662648197d")
        Me.PMBorderSizeBEISize.Edit = Me.PMBorderSizeBEISizeEditor
        Me.PMBorderSizeBEISize.Id = 198
        Me.PMBorderSizeBEISize.Name = "PMBorderSizeBEISize"
        resources.ApplyResources(Me.PMBorderSizeBEISizeEditor, "PMBorderSizeBEISizeEditor")
        Me.PMBorderSizeBEISizeEditor.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.PMBorderSizeBEISizeEditor.IsFloatValue = False
        Me.PMBorderSizeBEISizeEditor.Mask.EditMask = resources.GetString("PMBorderSizeBEISizeEditor.Mask.EditMask")
        Me.PMBorderSizeBEISizeEditor.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.PMBorderSizeBEISizeEditor.Name = "PMBorderSizeBEISizeEditor"
        resources.ApplyResources(Me.PMBorderSizeBBIDefault, "PMBorderSizeBBIDefault")
        Me.PMBorderSizeBBIDefault.CategoryGuid = New System.Guid("76b88cc7-1097-4d8b-adb3-8a662648197d")
        Me.PMBorderSizeBBIDefault.Id = 244
        Me.PMBorderSizeBBIDefault.ImageIndex = 59
        Me.PMBorderSizeBBIDefault.Name = "PMBorderSizeBBIDefault"
        Me.BBIElementBorderStyle.ActAsDropDown = True
        Me.BBIElementBorderStyle.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBorderStyle, "BBIElementBorderStyle")
        Me.BBIElementBorderStyle.CategoryGuid = New System.Guid("087fdaef-7315-4fd3-a0fe-1ceecb768a26")
        Me.BBIElementBorderStyle.DropDownControl = Me.PMBorderStyle
        Me.BBIElementBorderStyle.Glyph = CType(resources.GetObject("BBIElementBorderStyle.Glyph"), System.Drawing.Image)
        Me.BBIElementBorderStyle.Id = 178
        Me.BBIElementBorderStyle.Name = "BBIElementBorderStyle"
        Me.BBIElementBorderStyle.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.PMBorderStyle.ItemLinks.Add(Me.PMBorderStyleBBIDefault)
        Me.PMBorderStyle.Name = "PMBorderStyle"
        Me.PMBorderStyle.Ribbon = Me.RibbonControl
        resources.ApplyResources(Me.PMBorderStyleBBIDefault, "PMBorderStyleBBIDefault")
        Me.PMBorderStyleBBIDefault.CategoryGuid = New System.Guid("78d577ab-1db3-4fc2-94ab-804905ad19b4")
        Me.PMBorderStyleBBIDefault.Id = 245
        Me.PMBorderStyleBBIDefault.ImageIndex = 59
        Me.PMBorderStyleBBIDefault.Name = "PMBorderStyleBBIDefault"
        Me.BBIElementSpacingMargin.ActAsDropDown = True
        Me.BBIElementSpacingMargin.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementSpacingMargin, "BBIElementSpacingMargin")
        Me.BBIElementSpacingMargin.CategoryGuid = New System.Guid("398537f4-f8d6-4f90-8bcb-c6605e083d0f")
        Me.BBIElementSpacingMargin.Glyph = CType(resources.GetObject("BBIElementSpacingMargin.Glyph"), System.Drawing.Image)
        Me.BBIElementSpacingMargin.Id = 206
        Me.BBIElementSpacingMargin.Name = "BBIElementSpacingMargin"
        Me.BBIElementSpacingMargin.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BBIElementSpacingPadding.ActAsDropDown = True
        Me.BBIElementSpacingPadding.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementSpacingPadding, "BBIElementSpacingPadding")
        Me.BBIElementSpacingPadding.CategoryGuid = New System.Guid("398537f4-f8d6-4f90-8bcb-c6605e083d0f")
        Me.BBIElementSpacingPadding.Glyph = CType(resources.GetObject("BBIElementSpacingPadding.Glyph"), System.Drawing.Image)
        Me.BBIElementSpacingPadding.Id = 207
        Me.BBIElementSpacingPadding.Name = "BBIElementSpacingPadding"
        Me.BBIElementSpacingPadding.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BBIElementBackgroundColor.ActAsDropDown = True
        Me.BBIElementBackgroundColor.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBackgroundColor, "BBIElementBackgroundColor")
        Me.BBIElementBackgroundColor.CategoryGuid = New System.Guid("087fdaef-7315-4fd3-a0fe-1ceecb768a26")
        Me.BBIElementBackgroundColor.DropDownControl = Me.GDDColor
        Me.BBIElementBackgroundColor.Id = 209
        Me.BBIElementBackgroundColor.ImageIndex = 32
        Me.BBIElementBackgroundColor.LargeImageIndex = 32
        Me.BBIElementBackgroundColor.Name = "BBIElementBackgroundColor"
        Me.BBIElementBackgroundColor.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BBIElementBackgroundImage.ActAsDropDown = True
        Me.BBIElementBackgroundImage.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBackgroundImage, "BBIElementBackgroundImage")
        Me.BBIElementBackgroundImage.CategoryGuid = New System.Guid("087fdaef-7315-4fd3-a0fe-1ceecb768a26")
        Me.BBIElementBackgroundImage.Id = 213
        Me.BBIElementBackgroundImage.ImageIndex = 34
        Me.BBIElementBackgroundImage.LargeImageIndex = 34
        Me.BBIElementBackgroundImage.Name = "BBIElementBackgroundImage"
        Me.BBIElementBackgroundImage.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        Me.BBIElementBackgroundImage.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        resources.ApplyResources(Me.BBIProjectPagesPreference, "BBIProjectPagesPreference")
        Me.BBIProjectPagesPreference.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesPreference.Id = 214
        Me.BBIProjectPagesPreference.ImageIndex = 21
        Me.BBIProjectPagesPreference.LargeImageIndex = 21
        Me.BBIProjectPagesPreference.Name = "BBIProjectPagesPreference"
        resources.ApplyResources(Me.BBIProjectPublicationFtp, "BBIProjectPublicationFtp")
        Me.BBIProjectPublicationFtp.CategoryGuid = New System.Guid("c1eb401d-8bce-4627-897d-dfda17d6068f")
        Me.BBIProjectPublicationFtp.Id = 218
        Me.BBIProjectPublicationFtp.ImageIndex = 23
        Me.BBIProjectPublicationFtp.LargeImageIndex = 23
        Me.BBIProjectPublicationFtp.Name = "BBIProjectPublicationFtp"
        Me.BBIPageTemplateOpen.ActAsDropDown = True
        Me.BBIPageTemplateOpen.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPageTemplateOpen, "BBIPageTemplateOpen")
        Me.BBIPageTemplateOpen.CategoryGuid = New System.Guid("b3b029be-3836-4536-af54-bedaf946b66f")

    End Sub

End Class
End Namespace
