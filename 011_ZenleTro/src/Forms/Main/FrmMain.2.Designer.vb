Namespace Forms.Main
Partial Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Dim GalleryItemGroup1 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup2 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup3 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup4 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup5 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup6 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        '
        'BSIAppLanguagesEN
        '
        Me.BSIAppLanguagesEN.Name = "BSIAppLanguagesEN"
        '
        'BBI_Reinit
        '
        resources.ApplyResources(Me.BBI_Reinit, "BBI_Reinit")
        Me.BBI_Reinit.Glyph = CType(resources.GetObject("BBI_Reinit.Glyph"), System.Drawing.Image)
        Me.BBI_Reinit.Id = 376
        Me.BBI_Reinit.Name = "BBI_Reinit"
        '
        'BBI_DB
        '
        resources.ApplyResources(Me.BBI_DB, "BBI_DB")
        Me.BBI_DB.Glyph = CType(resources.GetObject("BBI_DB.Glyph"), System.Drawing.Image)
        Me.BBI_DB.Id = 464
        Me.BBI_DB.Name = "BBI_DB"
        '
        'BBIProjectHomeClose
        '
        resources.ApplyResources(Me.BBIProjectHomeClose, "BBIProjectHomeClose")
        Me.BBIProjectHomeClose.CategoryGuid = New System.Guid("55d7369b-f92d-4a63-8c89-464e18de7bab")
        Me.BBIProjectHomeClose.Glyph = CType(resources.GetObject("BBIProjectHomeClose.Glyph"), System.Drawing.Image)
        Me.BBIProjectHomeClose.Id = 82
        Me.BBIProjectHomeClose.LargeGlyph = CType(resources.GetObject("BBIProjectHomeClose.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectHomeClose.Name = "BBIProjectHomeClose"
        '
        'BBIProjectHomeImport
        '
        resources.ApplyResources(Me.BBIProjectHomeImport, "BBIProjectHomeImport")
        Me.BBIProjectHomeImport.CategoryGuid = New System.Guid("55d7369b-f92d-4a63-8c89-464e18de7bab")
        Me.BBIProjectHomeImport.Glyph = CType(resources.GetObject("BBIProjectHomeImport.Glyph"), System.Drawing.Image)
        Me.BBIProjectHomeImport.Id = 83
        Me.BBIProjectHomeImport.LargeGlyph = CType(resources.GetObject("BBIProjectHomeImport.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectHomeImport.Name = "BBIProjectHomeImport"
        '
        'BBGElementTextFontStyle
        '
        resources.ApplyResources(Me.BBGElementTextFontStyle, "BBGElementTextFontStyle")
        Me.BBGElementTextFontStyle.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBGElementTextFontStyle.Id = 88
        Me.BBGElementTextFontStyle.ItemLinks.Add(Me.BBIElementTextFontBold)
        Me.BBGElementTextFontStyle.ItemLinks.Add(Me.BBIElementTextFontItalic)
        Me.BBGElementTextFontStyle.ItemLinks.Add(Me.BBIElementTextFontUnderline)
        Me.BBGElementTextFontStyle.Name = "BBGElementTextFontStyle"
        '
        'BBIElementTextFontBold
        '
        Me.BBIElementTextFontBold.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementTextFontBold, "BBIElementTextFontBold")
        Me.BBIElementTextFontBold.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextFontBold.Glyph = CType(resources.GetObject("BBIElementTextFontBold.Glyph"), System.Drawing.Image)
        Me.BBIElementTextFontBold.Id = 90
        Me.BBIElementTextFontBold.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys))
        Me.BBIElementTextFontBold.Name = "BBIElementTextFontBold"
        '
        'BBIElementTextFontItalic
        '
        Me.BBIElementTextFontItalic.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementTextFontItalic, "BBIElementTextFontItalic")
        Me.BBIElementTextFontItalic.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextFontItalic.Glyph = CType(resources.GetObject("BBIElementTextFontItalic.Glyph"), System.Drawing.Image)
        Me.BBIElementTextFontItalic.Id = 91
        Me.BBIElementTextFontItalic.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys))
        Me.BBIElementTextFontItalic.Name = "BBIElementTextFontItalic"
        '
        'BBIElementTextFontUnderline
        '
        Me.BBIElementTextFontUnderline.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementTextFontUnderline, "BBIElementTextFontUnderline")
        Me.BBIElementTextFontUnderline.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextFontUnderline.Glyph = CType(resources.GetObject("BBIElementTextFontUnderline.Glyph"), System.Drawing.Image)
        Me.BBIElementTextFontUnderline.Id = 92
        Me.BBIElementTextFontUnderline.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys))
        Me.BBIElementTextFontUnderline.Name = "BBIElementTextFontUnderline"
        '
        'BBIElementTextFontName
        '
        Me.BBIElementTextFontName.ActAsDropDown = True
        Me.BBIElementTextFontName.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementTextFontName, "BBIElementTextFontName")
        Me.BBIElementTextFontName.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextFontName.DropDownControl = Me.GDDFont
        Me.BBIElementTextFontName.Glyph = CType(resources.GetObject("BBIElementTextFontName.Glyph"), System.Drawing.Image)
        Me.BBIElementTextFontName.Id = 93
        Me.BBIElementTextFontName.Name = "BBIElementTextFontName"
        Me.BBIElementTextFontName.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'GDDFont.Gallery
        '
        Me.GDDFont.Gallery.Appearance.ItemCaption.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GDDFont.Gallery.Appearance.ItemCaption.Options.UseFont = True
        Me.GDDFont.Gallery.Appearance.ItemCaption.Options.UseTextOptions = True
        Me.GDDFont.Gallery.Appearance.ItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GDDFont.Gallery.Appearance.ItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GDDFont.Gallery.Appearance.ItemDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GDDFont.Gallery.Appearance.ItemDescription.Options.UseFont = True
        Me.GDDFont.Gallery.Appearance.ItemDescription.Options.UseTextOptions = True
        Me.GDDFont.Gallery.Appearance.ItemDescription.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GDDFont.Gallery.Appearance.ItemDescription.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GDDFont.Gallery.ColumnCount = 1
        Me.GDDFont.Gallery.FixedImageSize = False
        resources.ApplyResources(GalleryItemGroup1, "GalleryItemGroup1")
        resources.ApplyResources(GalleryItemGroup2, "GalleryItemGroup2")
        resources.ApplyResources(GalleryItemGroup3, "GalleryItemGroup3")
        Me.GDDFont.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup1, GalleryItemGroup2, GalleryItemGroup3})
        Me.GDDFont.Gallery.ItemImageLocation = DevExpress.Utils.Locations.Left
        Me.GDDFont.Gallery.RowCount = 6
        Me.GDDFont.Gallery.ShowItemText = True
        Me.GDDFont.Gallery.SizeMode = DevExpress.XtraBars.Ribbon.GallerySizeMode.Both
        '
        'GDDFont
        '
        Me.GDDFont.ItemLinks.Add(Me.GDDFontBSIAdd)
        Me.GDDFont.ItemLinks.Add(Me.GDDFontBSIDelete)
        Me.GDDFont.ItemLinks.Add(Me.GDDFontBEIName)
        Me.GDDFont.ItemLinks.Add(Me.GDDFontBBIDefault)
        Me.GDDFont.Name = "GDDFont"
        Me.GDDFont.Ribbon = Me.RibbonControl
        '
        'GDDFontBSIAdd
        '
        resources.ApplyResources(Me.GDDFontBSIAdd, "GDDFontBSIAdd")
        Me.GDDFontBSIAdd.Glyph = CType(resources.GetObject("GDDFontBSIAdd.Glyph"), System.Drawing.Image)
        Me.GDDFontBSIAdd.Id = 421
        Me.GDDFontBSIAdd.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.GDDFontBBIAddFile), New DevExpress.XtraBars.LinkPersistInfo(Me.GDDFontBSIDownload), New DevExpress.XtraBars.LinkPersistInfo(Me.GDDFontBSIFreeFont), New DevExpress.XtraBars.LinkPersistInfo(Me.GDDFontBBIRight)})
        Me.GDDFontBSIAdd.Name = "GDDFontBSIAdd"
        '
        'GDDFontBBIAddFile
        '
        resources.ApplyResources(Me.GDDFontBBIAddFile, "GDDFontBBIAddFile")
        Me.GDDFontBBIAddFile.Glyph = CType(resources.GetObject("GDDFontBBIAddFile.Glyph"), System.Drawing.Image)
        Me.GDDFontBBIAddFile.Id = 422
        Me.GDDFontBBIAddFile.Name = "GDDFontBBIAddFile"
        '
        'GDDFontBSIDownload
        '
        resources.ApplyResources(Me.GDDFontBSIDownload, "GDDFontBSIDownload")
        Me.GDDFontBSIDownload.Glyph = CType(resources.GetObject("GDDFontBSIDownload.Glyph"), System.Drawing.Image)
        Me.GDDFontBSIDownload.Id = 424
        Me.GDDFontBSIDownload.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.GDDFontBBIDownloadMyFont), New DevExpress.XtraBars.LinkPersistInfo(Me.GDDFontBBIDownloadFontCom)})
        Me.GDDFontBSIDownload.Name = "GDDFontBSIDownload"
        '
        'GDDFontBBIDownloadMyFont
        '
        resources.ApplyResources(Me.GDDFontBBIDownloadMyFont, "GDDFontBBIDownloadMyFont")
        Me.GDDFontBBIDownloadMyFont.Glyph = CType(resources.GetObject("GDDFontBBIDownloadMyFont.Glyph"), System.Drawing.Image)
        Me.GDDFontBBIDownloadMyFont.Id = 425
        Me.GDDFontBBIDownloadMyFont.Name = "GDDFontBBIDownloadMyFont"
        Me.GDDFontBBIDownloadMyFont.Tag = "Partner:myfonts"
        '
        'GDDFontBBIDownloadFontCom
        '
        resources.ApplyResources(Me.GDDFontBBIDownloadFontCom, "GDDFontBBIDownloadFontCom")
        Me.GDDFontBBIDownloadFontCom.Glyph = CType(resources.GetObject("GDDFontBBIDownloadFontCom.Glyph"), System.Drawing.Image)
        Me.GDDFontBBIDownloadFontCom.Id = 433
        Me.GDDFontBBIDownloadFontCom.Name = "GDDFontBBIDownloadFontCom"
        Me.GDDFontBBIDownloadFontCom.Tag = "Partner:fontscom"
        '
        'GDDFontBSIFreeFont
        '
        resources.ApplyResources(Me.GDDFontBSIFreeFont, "GDDFontBSIFreeFont")
        Me.GDDFontBSIFreeFont.Glyph = CType(resources.GetObject("GDDFontBSIFreeFont.Glyph"), System.Drawing.Image)
        Me.GDDFontBSIFreeFont.Id = 432
        Me.GDDFontBSIFreeFont.Name = "GDDFontBSIFreeFont"
        '
        'GDDFontBBIRight
        '
        resources.ApplyResources(Me.GDDFontBBIRight, "GDDFontBBIRight")
        Me.GDDFontBBIRight.Glyph = CType(resources.GetObject("GDDFontBBIRight.Glyph"), System.Drawing.Image)
        Me.GDDFontBBIRight.Id = 426
        Me.GDDFontBBIRight.Name = "GDDFontBBIRight"
        '
        'GDDFontBSIDelete
        '
        resources.ApplyResources(Me.GDDFontBSIDelete, "GDDFontBSIDelete")
        Me.GDDFontBSIDelete.Glyph = CType(resources.GetObject("GDDFontBSIDelete.Glyph"), System.Drawing.Image)
        Me.GDDFontBSIDelete.Id = 431
        Me.GDDFontBSIDelete.Name = "GDDFontBSIDelete"
        '
        'GDDFontBEIName
        '
        resources.ApplyResources(Me.GDDFontBEIName, "GDDFontBEIName")
        Me.GDDFontBEIName.CategoryGuid = New System.Guid("1143d44c-f271-4348-9fee-d2d83a908527")
        Me.GDDFontBEIName.Edit = Me.GDDFontBEINameEditor
        Me.GDDFontBEIName.Glyph = CType(resources.GetObject("GDDFontBEIName.Glyph"), System.Drawing.Image)
        Me.GDDFontBEIName.Id = 107
        Me.GDDFontBEIName.Name = "GDDFontBEIName"
        Me.GDDFontBEIName.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'GDDFontBEINameEditor
        '
        Me.GDDFontBEINameEditor.Name = "GDDFontBEINameEditor"
        Me.GDDFontBEINameEditor.UseParentBackground = True
        '
        'GDDFontBBIDefault
        '
        resources.ApplyResources(Me.GDDFontBBIDefault, "GDDFontBBIDefault")
        Me.GDDFontBBIDefault.Glyph = CType(resources.GetObject("GDDFontBBIDefault.Glyph"), System.Drawing.Image)
        Me.GDDFontBBIDefault.Id = 317
        Me.GDDFontBBIDefault.Name = "GDDFontBBIDefault"
        '
        'BBGElementTextFont
        '
        resources.ApplyResources(Me.BBGElementTextFont, "BBGElementTextFont")
        Me.BBGElementTextFont.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBGElementTextFont.Id = 94
        Me.BBGElementTextFont.ItemLinks.Add(Me.BBIElementTextFontName)
        Me.BBGElementTextFont.ItemLinks.Add(Me.BBIElementTextFontSize)
        Me.BBGElementTextFont.ItemLinks.Add(Me.BBIElementTextFontColor)
        Me.BBGElementTextFont.Name = "BBGElementTextFont"
        '
        'BBIElementTextFontSize
        '
        Me.BBIElementTextFontSize.ActAsDropDown = True
        Me.BBIElementTextFontSize.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementTextFontSize, "BBIElementTextFontSize")
        Me.BBIElementTextFontSize.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextFontSize.DropDownControl = Me.PMFontSize
        Me.BBIElementTextFontSize.Id = 157
        Me.BBIElementTextFontSize.Name = "BBIElementTextFontSize"
        '
        'PMFontSize
        '
        Me.PMFontSize.ItemLinks.Add(Me.PMFontSizeBEISize2)
        Me.PMFontSize.ItemLinks.Add(Me.PMFontSizeBBIDefault)
        Me.PMFontSize.Name = "PMFontSize"
        Me.PMFontSize.Ribbon = Me.RibbonControl
        '
        'PMFontSizeBEISize2
        '
        resources.ApplyResources(Me.PMFontSizeBEISize2, "PMFontSizeBEISize2")
        Me.PMFontSizeBEISize2.CategoryGuid = New System.Guid("b3e42dba-f3d6-4a41-ac21-b2f6667fb271")
        Me.PMFontSizeBEISize2.Edit = Me.RepositoryItemTextEdit1
        Me.PMFontSizeBEISize2.Id = 290
        Me.PMFontSizeBEISize2.Name = "PMFontSizeBEISize2"
        '
        'RepositoryItemTextEdit1
        '
        resources.ApplyResources(Me.RepositoryItemTextEdit1, "RepositoryItemTextEdit1")
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        Me.RepositoryItemTextEdit1.UseParentBackground = True
        '
        'PMFontSizeBBIDefault
        '
        resources.ApplyResources(Me.PMFontSizeBBIDefault, "PMFontSizeBBIDefault")
        Me.PMFontSizeBBIDefault.CategoryGuid = New System.Guid("b3e42dba-f3d6-4a41-ac21-b2f6667fb271")
        Me.PMFontSizeBBIDefault.Glyph = CType(resources.GetObject("PMFontSizeBBIDefault.Glyph"), System.Drawing.Image)
        Me.PMFontSizeBBIDefault.Id = 238
        Me.PMFontSizeBBIDefault.Name = "PMFontSizeBBIDefault"
        '
        'BBIElementTextFontColor
        '
        Me.BBIElementTextFontColor.ActAsDropDown = True
        Me.BBIElementTextFontColor.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementTextFontColor, "BBIElementTextFontColor")
        Me.BBIElementTextFontColor.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextFontColor.CloseSubMenuOnClick = False
        Me.BBIElementTextFontColor.DropDownControl = Me.GDDColor
        Me.BBIElementTextFontColor.Glyph = CType(resources.GetObject("BBIElementTextFontColor.Glyph"), System.Drawing.Image)
        Me.BBIElementTextFontColor.Id = 98
        Me.BBIElementTextFontColor.Name = "BBIElementTextFontColor"
        '
        'GDDColor.Gallery
        '
        Me.GDDColor.Gallery.AllowHoverImages = True
        Me.GDDColor.Gallery.CheckDrawMode = DevExpress.XtraBars.Ribbon.Gallery.CheckDrawMode.ImageAndText
        Me.GDDColor.Gallery.ColumnCount = 10
        Me.GDDColor.Gallery.DrawImageBackground = False
        resources.ApplyResources(GalleryItemGroup4, "GalleryItemGroup4")
        resources.ApplyResources(GalleryItemGroup5, "GalleryItemGroup5")
        resources.ApplyResources(GalleryItemGroup6, "GalleryItemGroup6")
        Me.GDDColor.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup4, GalleryItemGroup5, GalleryItemGroup6})
        Me.GDDColor.Gallery.HoverImageSize = New System.Drawing.Size(32, 32)
        Me.GDDColor.Gallery.ImageSize = New System.Drawing.Size(16, 16)
        Me.GDDColor.Gallery.RowCount = 10
        '
        'GDDColor
        '
        Me.GDDColor.ItemLinks.Add(Me.GDDColorBBIPipette)
        Me.GDDColor.ItemLinks.Add(Me.GDDColorBSIPalette)
        Me.GDDColor.ItemLinks.Add(Me.GDDColorBEIColor)
        Me.GDDColor.ItemLinks.Add(Me.GDDColorBEIOpacity)
        Me.GDDColor.ItemLinks.Add(Me.GDDColorBBIDefault, True)
        Me.GDDColor.Name = "GDDColor"
        Me.GDDColor.Ribbon = Me.RibbonControl
        '
        'GDDColorBBIPipette
        '
        resources.ApplyResources(Me.GDDColorBBIPipette, "GDDColorBBIPipette")
        Me.GDDColorBBIPipette.Glyph = CType(resources.GetObject("GDDColorBBIPipette.Glyph"), System.Drawing.Image)
        Me.GDDColorBBIPipette.Id = 465
        Me.GDDColorBBIPipette.Name = "GDDColorBBIPipette"
        '
        'GDDColorBSIPalette
        '
        resources.ApplyResources(Me.GDDColorBSIPalette, "GDDColorBSIPalette")
        Me.GDDColorBSIPalette.CategoryGuid = New System.Guid("2e7d80c7-1ea1-4ac5-a3da-bdd81c2a42cf")
        Me.GDDColorBSIPalette.Glyph = CType(resources.GetObject("GDDColorBSIPalette.Glyph"), System.Drawing.Image)
        Me.GDDColorBSIPalette.Id = 112
        Me.GDDColorBSIPalette.ImageIndex = 20
        Me.GDDColorBSIPalette.Name = "GDDColorBSIPalette"
        Me.GDDColorBSIPalette.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'GDDColorBEIColor
        '
        resources.ApplyResources(Me.GDDColorBEIColor, "GDDColorBEIColor")
        Me.GDDColorBEIColor.CategoryGuid = New System.Guid("2e7d80c7-1ea1-4ac5-a3da-bdd81c2a42cf")
        Me.GDDColorBEIColor.Edit = Me.GDDColorBEIColorEditor
        Me.GDDColorBEIColor.Glyph = CType(resources.GetObject("GDDColorBEIColor.Glyph"), System.Drawing.Image)
        Me.GDDColorBEIColor.Id = 114
        Me.GDDColorBEIColor.Name = "GDDColorBEIColor"
        Me.GDDColorBEIColor.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'GDDColorBEIColorEditor
        '
        Me.GDDColorBEIColorEditor.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("GDDColorBEIColorEditor.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.GDDColorBEIColorEditor.CloseUpKey = New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None)
        Me.GDDColorBEIColorEditor.Mask.AutoComplete = CType(resources.GetObject("GDDColorBEIColorEditor.Mask.AutoComplete"), DevExpress.XtraEditors.Mask.AutoCompleteType)
        Me.GDDColorBEIColorEditor.Mask.EditMask = resources.GetString("GDDColorBEIColorEditor.Mask.EditMask")
        Me.GDDColorBEIColorEditor.Mask.MaskType = CType(resources.GetObject("GDDColorBEIColorEditor.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.GDDColorBEIColorEditor.Name = "GDDColorBEIColorEditor"
        Me.GDDColorBEIColorEditor.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.GDDColorBEIColorEditor.UseParentBackground = True
        '
        'GDDColorBEIOpacity
        '
        resources.ApplyResources(Me.GDDColorBEIOpacity, "GDDColorBEIOpacity")
        Me.GDDColorBEIOpacity.Edit = Me.GDDColorBEIOpacityEditor
        Me.GDDColorBEIOpacity.EditHeight = 20
        Me.GDDColorBEIOpacity.Glyph = CType(resources.GetObject("GDDColorBEIOpacity.Glyph"), System.Drawing.Image)
        Me.GDDColorBEIOpacity.Id = 542
        Me.GDDColorBEIOpacity.Name = "GDDColorBEIOpacity"
        Me.GDDColorBEIOpacity.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'GDDColorBEIOpacityEditor
        '
        Me.GDDColorBEIOpacityEditor.AllowFocused = False
        Me.GDDColorBEIOpacityEditor.Maximum = 100
        Me.GDDColorBEIOpacityEditor.Name = "GDDColorBEIOpacityEditor"
        Me.GDDColorBEIOpacityEditor.ShowValueToolTip = True
        Me.GDDColorBEIOpacityEditor.TickFrequency = 10
        Me.GDDColorBEIOpacityEditor.UseParentBackground = True
        '
        'GDDColorBBIDefault
        '
        resources.ApplyResources(Me.GDDColorBBIDefault, "GDDColorBBIDefault")
        Me.GDDColorBBIDefault.CategoryGuid = New System.Guid("2e7d80c7-1ea1-4ac5-a3da-bdd81c2a42cf")
        Me.GDDColorBBIDefault.Glyph = CType(resources.GetObject("GDDColorBBIDefault.Glyph"), System.Drawing.Image)
        Me.GDDColorBBIDefault.Id = 237
        Me.GDDColorBBIDefault.Name = "GDDColorBBIDefault"
        '
        'BBGElementTextAlign
        '
        resources.ApplyResources(Me.BBGElementTextAlign, "BBGElementTextAlign")
        Me.BBGElementTextAlign.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBGElementTextAlign.Id = 96
        Me.BBGElementTextAlign.ItemLinks.Add(Me.BBIElementTextAlignLeft)
        Me.BBGElementTextAlign.ItemLinks.Add(Me.BBIElementTextAlignCenter)
        Me.BBGElementTextAlign.ItemLinks.Add(Me.BBIElementTextAlignRight)
        Me.BBGElementTextAlign.ItemLinks.Add(Me.BBIElementTextJustify)
        Me.BBGElementTextAlign.Name = "BBGElementTextAlign"
        '
        'BBIElementTextAlignLeft
        '
        Me.BBIElementTextAlignLeft.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementTextAlignLeft, "BBIElementTextAlignLeft")
        Me.BBIElementTextAlignLeft.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextAlignLeft.Glyph = CType(resources.GetObject("BBIElementTextAlignLeft.Glyph"), System.Drawing.Image)
        Me.BBIElementTextAlignLeft.Id = 99
        Me.BBIElementTextAlignLeft.Name = "BBIElementTextAlignLeft"
        '
        'BBIElementTextAlignCenter
        '
        Me.BBIElementTextAlignCenter.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementTextAlignCenter, "BBIElementTextAlignCenter")
        Me.BBIElementTextAlignCenter.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextAlignCenter.Glyph = CType(resources.GetObject("BBIElementTextAlignCenter.Glyph"), System.Drawing.Image)
        Me.BBIElementTextAlignCenter.Id = 100
        Me.BBIElementTextAlignCenter.Name = "BBIElementTextAlignCenter"
        '
        'BBIElementTextAlignRight
        '
        Me.BBIElementTextAlignRight.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementTextAlignRight, "BBIElementTextAlignRight")
        Me.BBIElementTextAlignRight.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextAlignRight.Glyph = CType(resources.GetObject("BBIElementTextAlignRight.Glyph"), System.Drawing.Image)
        Me.BBIElementTextAlignRight.Id = 101
        Me.BBIElementTextAlignRight.Name = "BBIElementTextAlignRight"
        '
        'BBIElementTextJustify
        '
        Me.BBIElementTextJustify.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BBIElementTextJustify, "BBIElementTextJustify")
        Me.BBIElementTextJustify.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextJustify.Glyph = CType(resources.GetObject("BBIElementTextJustify.Glyph"), System.Drawing.Image)
        Me.BBIElementTextJustify.Id = 102
        Me.BBIElementTextJustify.Name = "BBIElementTextJustify"
        '
        'BBIProjectPagesRessources
        '
        resources.ApplyResources(Me.BBIProjectPagesRessources, "BBIProjectPagesRessources")
        Me.BBIProjectPagesRessources.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesRessources.Glyph = CType(resources.GetObject("BBIProjectPagesRessources.Glyph"), System.Drawing.Image)
        Me.BBIProjectPagesRessources.Id = 122
        Me.BBIProjectPagesRessources.LargeGlyph = CType(resources.GetObject("BBIProjectPagesRessources.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectPagesRessources.Name = "BBIProjectPagesRessources"
        '
        'BBIProjectPagesTrash
        '
        resources.ApplyResources(Me.BBIProjectPagesTrash, "BBIProjectPagesTrash")
        Me.BBIProjectPagesTrash.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesTrash.Glyph = CType(resources.GetObject("BBIProjectPagesTrash.Glyph"), System.Drawing.Image)
        Me.BBIProjectPagesTrash.Id = 123
        Me.BBIProjectPagesTrash.LargeGlyph = CType(resources.GetObject("BBIProjectPagesTrash.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectPagesTrash.Name = "BBIProjectPagesTrash"
        Me.BBIProjectPagesTrash.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIPageDocumentZoom
        '
        Me.BBIPageDocumentZoom.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPageDocumentZoom, "BBIPageDocumentZoom")
        Me.BBIPageDocumentZoom.CategoryGuid = New System.Guid("e9848fa3-fdc7-4c1e-aebb-d1b9511951d4")
        Me.BBIPageDocumentZoom.DropDownControl = Me.PMZoom
        Me.BBIPageDocumentZoom.Glyph = CType(resources.GetObject("BBIPageDocumentZoom.Glyph"), System.Drawing.Image)
        Me.BBIPageDocumentZoom.Id = 131
        Me.BBIPageDocumentZoom.LargeGlyph = CType(resources.GetObject("BBIPageDocumentZoom.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageDocumentZoom.Name = "BBIPageDocumentZoom"
        Me.BBIPageDocumentZoom.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.BBIPageDocumentZoom.Tag = "100"
        '
        'PMZoom
        '
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI50)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI75)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI100)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI125)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI150)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI175)
        Me.PMZoom.ItemLinks.Add(Me.PMZoomBBI200)
        Me.PMZoom.Name = "PMZoom"
        Me.PMZoom.Ribbon = Me.RibbonControl
        '
        'PMZoomBBI50
        '
        resources.ApplyResources(Me.PMZoomBBI50, "PMZoomBBI50")
        Me.PMZoomBBI50.Id = 471
        Me.PMZoomBBI50.Name = "PMZoomBBI50"
        Me.PMZoomBBI50.Tag = "50"
        '
        'PMZoomBBI75
        '
        resources.ApplyResources(Me.PMZoomBBI75, "PMZoomBBI75")
        Me.PMZoomBBI75.Id = 472
        Me.PMZoomBBI75.Name = "PMZoomBBI75"
        Me.PMZoomBBI75.Tag = "75"
        '
        'PMZoomBBI100
        '
        resources.ApplyResources(Me.PMZoomBBI100, "PMZoomBBI100")
        Me.PMZoomBBI100.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI100.Glyph = CType(resources.GetObject("PMZoomBBI100.Glyph"), System.Drawing.Image)
        Me.PMZoomBBI100.Id = 136
        Me.PMZoomBBI100.Name = "PMZoomBBI100"
        Me.PMZoomBBI100.Tag = "100"
        '
        'PMZoomBBI125
        '
        resources.ApplyResources(Me.PMZoomBBI125, "PMZoomBBI125")
        Me.PMZoomBBI125.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI125.Id = 137
        Me.PMZoomBBI125.Name = "PMZoomBBI125"
        Me.PMZoomBBI125.Tag = "125"
        '
        'PMZoomBBI150
        '
        resources.ApplyResources(Me.PMZoomBBI150, "PMZoomBBI150")
        Me.PMZoomBBI150.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI150.Id = 138
        Me.PMZoomBBI150.Name = "PMZoomBBI150"
        Me.PMZoomBBI150.Tag = "150"
        '
        'PMZoomBBI175
        '
        resources.ApplyResources(Me.PMZoomBBI175, "PMZoomBBI175")
        Me.PMZoomBBI175.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI175.Id = 139
        Me.PMZoomBBI175.Name = "PMZoomBBI175"
        Me.PMZoomBBI175.Tag = "175"
        '
        'PMZoomBBI200
        '
        resources.ApplyResources(Me.PMZoomBBI200, "PMZoomBBI200")
        Me.PMZoomBBI200.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMZoomBBI200.Id = 140
        Me.PMZoomBBI200.Name = "PMZoomBBI200"
        Me.PMZoomBBI200.Tag = "200"
        '
        'PMPrOp_OpenFolder
        '
        resources.ApplyResources(Me.PMPrOp_OpenFolder, "PMPrOp_OpenFolder")
        Me.PMPrOp_OpenFolder.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMPrOp_OpenFolder.Glyph = CType(resources.GetObject("PMPrOp_OpenFolder.Glyph"), System.Drawing.Image)
        Me.PMPrOp_OpenFolder.Id = 134
        Me.PMPrOp_OpenFolder.Name = "PMPrOp_OpenFolder"
        '
        'PMPrOp_SaveZIP
        '
        resources.ApplyResources(Me.PMPrOp_SaveZIP, "PMPrOp_SaveZIP")
        Me.PMPrOp_SaveZIP.CategoryGuid = New System.Guid("5e12e9fa-93b1-4065-845e-874ad9f99a37")
        Me.PMPrOp_SaveZIP.Glyph = CType(resources.GetObject("PMPrOp_SaveZIP.Glyph"), System.Drawing.Image)
        Me.PMPrOp_SaveZIP.Id = 135
        Me.PMPrOp_SaveZIP.Name = "PMPrOp_SaveZIP"
        '
        'BBIPageManagementLanguage
        '
        Me.BBIPageManagementLanguage.ActAsDropDown = True
        Me.BBIPageManagementLanguage.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPageManagementLanguage, "BBIPageManagementLanguage")
        Me.BBIPageManagementLanguage.CategoryGuid = New System.Guid("0a33fa1c-4df4-4559-939b-37625d4b0158")
        Me.BBIPageManagementLanguage.DropDownControl = Me.PMLanguage
        Me.BBIPageManagementLanguage.Id = 141
        Me.BBIPageManagementLanguage.LargeGlyph = CType(resources.GetObject("BBIPageManagementLanguage.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageManagementLanguage.Name = "BBIPageManagementLanguage"
        Me.BBIPageManagementLanguage.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'PMLanguage
        '
        Me.PMLanguage.Name = "PMLanguage"
        Me.PMLanguage.Ribbon = Me.RibbonControl
        '
        'BBIPagePublicationFtp
        '
        resources.ApplyResources(Me.BBIPagePublicationFtp, "BBIPagePublicationFtp")
        Me.BBIPagePublicationFtp.CategoryGuid = New System.Guid("bbd03e04-8fc3-4441-9650-cc28b4e478fa")
        Me.BBIPagePublicationFtp.Glyph = CType(resources.GetObject("BBIPagePublicationFtp.Glyph"), System.Drawing.Image)
        Me.BBIPagePublicationFtp.Id = 143
        Me.BBIPagePublicationFtp.LargeGlyph = CType(resources.GetObject("BBIPagePublicationFtp.LargeGlyph"), System.Drawing.Image)
        Me.BBIPagePublicationFtp.Name = "BBIPagePublicationFtp"
        '
        'BBIPageManagementReferencement
        '
        resources.ApplyResources(Me.BBIPageManagementReferencement, "BBIPageManagementReferencement")
        Me.BBIPageManagementReferencement.CategoryGuid = New System.Guid("0a33fa1c-4df4-4559-939b-37625d4b0158")
        Me.BBIPageManagementReferencement.Glyph = CType(resources.GetObject("BBIPageManagementReferencement.Glyph"), System.Drawing.Image)
        Me.BBIPageManagementReferencement.Id = 147
        Me.BBIPageManagementReferencement.LargeGlyph = CType(resources.GetObject("BBIPageManagementReferencement.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageManagementReferencement.Name = "BBIPageManagementReferencement"
        '
        'BBIPageClipboardPaste
        '
        resources.ApplyResources(Me.BBIPageClipboardPaste, "BBIPageClipboardPaste")
        Me.BBIPageClipboardPaste.CategoryGuid = New System.Guid("d0c014df-0841-4bba-8da1-7cccc6453a6b")
        Me.BBIPageClipboardPaste.Glyph = CType(resources.GetObject("BBIPageClipboardPaste.Glyph"), System.Drawing.Image)
        Me.BBIPageClipboardPaste.Id = 148
        Me.BBIPageClipboardPaste.LargeGlyph = CType(resources.GetObject("BBIPageClipboardPaste.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageClipboardPaste.Name = "BBIPageClipboardPaste"
        '
        'BBIPageStylesBody
        '
        resources.ApplyResources(Me.BBIPageStylesBody, "BBIPageStylesBody")
        Me.BBIPageStylesBody.CategoryGuid = New System.Guid("55fab373-63f1-4587-96a7-25a1f765fb21")
        Me.BBIPageStylesBody.Glyph = CType(resources.GetObject("BBIPageStylesBody.Glyph"), System.Drawing.Image)
        Me.BBIPageStylesBody.Id = 149
        Me.BBIPageStylesBody.LargeGlyph = CType(resources.GetObject("BBIPageStylesBody.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageStylesBody.Name = "BBIPageStylesBody"
        '
        'BBIPageStylesWorkSpace
        '
        resources.ApplyResources(Me.BBIPageStylesWorkSpace, "BBIPageStylesWorkSpace")
        Me.BBIPageStylesWorkSpace.CategoryGuid = New System.Guid("55fab373-63f1-4587-96a7-25a1f765fb21")
        Me.BBIPageStylesWorkSpace.Glyph = CType(resources.GetObject("BBIPageStylesWorkSpace.Glyph"), System.Drawing.Image)
        Me.BBIPageStylesWorkSpace.Id = 150
        Me.BBIPageStylesWorkSpace.Name = "BBIPageStylesWorkSpace"
        '
        'BBIElementBorderColor
        '
        Me.BBIElementBorderColor.ActAsDropDown = True
        Me.BBIElementBorderColor.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBorderColor, "BBIElementBorderColor")
        Me.BBIElementBorderColor.CategoryGuid = New System.Guid("5d8ea532-a9b9-477d-b79b-08968a5a5354")
        Me.BBIElementBorderColor.DropDownControl = Me.GDDColor
        Me.BBIElementBorderColor.Glyph = CType(resources.GetObject("BBIElementBorderColor.Glyph"), System.Drawing.Image)
        Me.BBIElementBorderColor.Id = 155
        Me.BBIElementBorderColor.Name = "BBIElementBorderColor"
        Me.BBIElementBorderColor.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIElementAdvencedOpen
        '
        resources.ApplyResources(Me.BBIElementAdvencedOpen, "BBIElementAdvencedOpen")
        Me.BBIElementAdvencedOpen.CategoryGuid = New System.Guid("044aa5e1-632d-40da-ab27-cf38068c6fc0")
        Me.BBIElementAdvencedOpen.Glyph = CType(resources.GetObject("BBIElementAdvencedOpen.Glyph"), System.Drawing.Image)
        Me.BBIElementAdvencedOpen.Id = 175
        Me.BBIElementAdvencedOpen.LargeGlyph = CType(resources.GetObject("BBIElementAdvencedOpen.LargeGlyph"), System.Drawing.Image)
        Me.BBIElementAdvencedOpen.Name = "BBIElementAdvencedOpen"
        Me.BBIElementAdvencedOpen.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIElementBorderSize
        '
        Me.BBIElementBorderSize.ActAsDropDown = True
        Me.BBIElementBorderSize.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBorderSize, "BBIElementBorderSize")
        Me.BBIElementBorderSize.CategoryGuid = New System.Guid("76b88cc7-1097-4d8b-adb3-8a662648197d")
        Me.BBIElementBorderSize.DropDownControl = Me.PMBorderSize
        Me.BBIElementBorderSize.Glyph = CType(resources.GetObject("BBIElementBorderSize.Glyph"), System.Drawing.Image)
        Me.BBIElementBorderSize.Id = 177
        Me.BBIElementBorderSize.Name = "BBIElementBorderSize"
        Me.BBIElementBorderSize.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'PMBorderSize
        '
        Me.PMBorderSize.ItemLinks.Add(Me.PMBorderSizeBEISize)
        Me.PMBorderSize.ItemLinks.Add(Me.PMBorderSizeBBIDefault)
        Me.PMBorderSize.Name = "PMBorderSize"
        Me.PMBorderSize.Ribbon = Me.RibbonControl
        '
        'PMBorderSizeBEISize
        '
        resources.ApplyResources(Me.PMBorderSizeBEISize, "PMBorderSizeBEISize")
        Me.PMBorderSizeBEISize.CategoryGuid = New System.Guid("76b88cc7-1097-4d8b-adb3-8a662648197d")
        Me.PMBorderSizeBEISize.Edit = Me.PMBorderSizeBEISizeEditor
        Me.PMBorderSizeBEISize.Id = 198
        Me.PMBorderSizeBEISize.Name = "PMBorderSizeBEISize"
        '
        'PMBorderSizeBEISizeEditor
        '
        resources.ApplyResources(Me.PMBorderSizeBEISizeEditor, "PMBorderSizeBEISizeEditor")
        Me.PMBorderSizeBEISizeEditor.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.PMBorderSizeBEISizeEditor.IsFloatValue = False
        Me.PMBorderSizeBEISizeEditor.Mask.EditMask = resources.GetString("PMBorderSizeBEISizeEditor.Mask.EditMask")
        Me.PMBorderSizeBEISizeEditor.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.PMBorderSizeBEISizeEditor.Name = "PMBorderSizeBEISizeEditor"
        Me.PMBorderSizeBEISizeEditor.UseParentBackground = True
        '
        'PMBorderSizeBBIDefault
        '
        resources.ApplyResources(Me.PMBorderSizeBBIDefault, "PMBorderSizeBBIDefault")
        Me.PMBorderSizeBBIDefault.CategoryGuid = New System.Guid("76b88cc7-1097-4d8b-adb3-8a662648197d")
        Me.PMBorderSizeBBIDefault.Glyph = CType(resources.GetObject("PMBorderSizeBBIDefault.Glyph"), System.Drawing.Image)
        Me.PMBorderSizeBBIDefault.Id = 244
        Me.PMBorderSizeBBIDefault.Name = "PMBorderSizeBBIDefault"
        '
        'BBIElementBorderStyle
        '
        Me.BBIElementBorderStyle.ActAsDropDown = True
        Me.BBIElementBorderStyle.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBorderStyle, "BBIElementBorderStyle")
        Me.BBIElementBorderStyle.CategoryGuid = New System.Guid("087fdaef-7315-4fd3-a0fe-1ceecb768a26")
        Me.BBIElementBorderStyle.DropDownControl = Me.PMBorderStyle
        Me.BBIElementBorderStyle.Glyph = CType(resources.GetObject("BBIElementBorderStyle.Glyph"), System.Drawing.Image)
        Me.BBIElementBorderStyle.Id = 178
        Me.BBIElementBorderStyle.Name = "BBIElementBorderStyle"
        Me.BBIElementBorderStyle.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'PMBorderStyle
        '
        Me.PMBorderStyle.ItemLinks.Add(Me.PMBorderStyleBBIDefault)
        Me.PMBorderStyle.Name = "PMBorderStyle"
        Me.PMBorderStyle.Ribbon = Me.RibbonControl
        '
        'PMBorderStyleBBIDefault
        '
        resources.ApplyResources(Me.PMBorderStyleBBIDefault, "PMBorderStyleBBIDefault")
        Me.PMBorderStyleBBIDefault.CategoryGuid = New System.Guid("78d577ab-1db3-4fc2-94ab-804905ad19b4")
        Me.PMBorderStyleBBIDefault.Glyph = CType(resources.GetObject("PMBorderStyleBBIDefault.Glyph"), System.Drawing.Image)
        Me.PMBorderStyleBBIDefault.Id = 245
        Me.PMBorderStyleBBIDefault.Name = "PMBorderStyleBBIDefault"
        '
        'BBIElementSpacingMargin
        '
        Me.BBIElementSpacingMargin.ActAsDropDown = True
        Me.BBIElementSpacingMargin.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementSpacingMargin, "BBIElementSpacingMargin")
        Me.BBIElementSpacingMargin.CategoryGuid = New System.Guid("398537f4-f8d6-4f90-8bcb-c6605e083d0f")
        Me.BBIElementSpacingMargin.Glyph = CType(resources.GetObject("BBIElementSpacingMargin.Glyph"), System.Drawing.Image)
        Me.BBIElementSpacingMargin.Id = 206
        Me.BBIElementSpacingMargin.Name = "BBIElementSpacingMargin"
        Me.BBIElementSpacingMargin.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIElementSpacingPadding
        '
        Me.BBIElementSpacingPadding.ActAsDropDown = True
        Me.BBIElementSpacingPadding.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementSpacingPadding, "BBIElementSpacingPadding")
        Me.BBIElementSpacingPadding.CategoryGuid = New System.Guid("398537f4-f8d6-4f90-8bcb-c6605e083d0f")
        Me.BBIElementSpacingPadding.Glyph = CType(resources.GetObject("BBIElementSpacingPadding.Glyph"), System.Drawing.Image)
        Me.BBIElementSpacingPadding.Id = 207
        Me.BBIElementSpacingPadding.Name = "BBIElementSpacingPadding"
        Me.BBIElementSpacingPadding.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIElementBackgroundColor
        '
        Me.BBIElementBackgroundColor.ActAsDropDown = True
        Me.BBIElementBackgroundColor.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBackgroundColor, "BBIElementBackgroundColor")
        Me.BBIElementBackgroundColor.CategoryGuid = New System.Guid("087fdaef-7315-4fd3-a0fe-1ceecb768a26")
        Me.BBIElementBackgroundColor.DropDownControl = Me.GDDColor
        Me.BBIElementBackgroundColor.Glyph = CType(resources.GetObject("BBIElementBackgroundColor.Glyph"), System.Drawing.Image)
        Me.BBIElementBackgroundColor.Id = 209
        Me.BBIElementBackgroundColor.Name = "BBIElementBackgroundColor"
        Me.BBIElementBackgroundColor.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIElementBackgroundImage
        '
        Me.BBIElementBackgroundImage.ActAsDropDown = True
        Me.BBIElementBackgroundImage.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBackgroundImage, "BBIElementBackgroundImage")
        Me.BBIElementBackgroundImage.CategoryGuid = New System.Guid("087fdaef-7315-4fd3-a0fe-1ceecb768a26")
        Me.BBIElementBackgroundImage.Glyph = CType(resources.GetObject("BBIElementBackgroundImage.Glyph"), System.Drawing.Image)
        Me.BBIElementBackgroundImage.Id = 213
        Me.BBIElementBackgroundImage.LargeGlyph = CType(resources.GetObject("BBIElementBackgroundImage.LargeGlyph"), System.Drawing.Image)
    End Sub

End Class
End Namespace
