Namespace Forms.Main
Partial Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Dim GalleryItemGroup7 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup8 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup9 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        '
        'BBIElementBackgroundImage
        '
        Me.BBIElementBackgroundImage.Name = "BBIElementBackgroundImage"
        Me.BBIElementBackgroundImage.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        Me.BBIElementBackgroundImage.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIProjectPagesPreference
        '
        resources.ApplyResources(Me.BBIProjectPagesPreference, "BBIProjectPagesPreference")
        Me.BBIProjectPagesPreference.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesPreference.Glyph = CType(resources.GetObject("BBIProjectPagesPreference.Glyph"), System.Drawing.Image)
        Me.BBIProjectPagesPreference.Id = 214
        Me.BBIProjectPagesPreference.LargeGlyph = CType(resources.GetObject("BBIProjectPagesPreference.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectPagesPreference.Name = "BBIProjectPagesPreference"
        '
        'BBIProjectPublicationFtp
        '
        resources.ApplyResources(Me.BBIProjectPublicationFtp, "BBIProjectPublicationFtp")
        Me.BBIProjectPublicationFtp.CategoryGuid = New System.Guid("c1eb401d-8bce-4627-897d-dfda17d6068f")
        Me.BBIProjectPublicationFtp.Glyph = CType(resources.GetObject("BBIProjectPublicationFtp.Glyph"), System.Drawing.Image)
        Me.BBIProjectPublicationFtp.Id = 218
        Me.BBIProjectPublicationFtp.LargeGlyph = CType(resources.GetObject("BBIProjectPublicationFtp.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectPublicationFtp.Name = "BBIProjectPublicationFtp"
        '
        'BBIPageTemplateOpen
        '
        Me.BBIPageTemplateOpen.ActAsDropDown = True
        Me.BBIPageTemplateOpen.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPageTemplateOpen, "BBIPageTemplateOpen")
        Me.BBIPageTemplateOpen.CategoryGuid = New System.Guid("b3b029be-3836-4536-af54-bedaf946b66f")
        Me.BBIPageTemplateOpen.DropDownControl = Me.PMTemplate
        Me.BBIPageTemplateOpen.Glyph = CType(resources.GetObject("BBIPageTemplateOpen.Glyph"), System.Drawing.Image)
        Me.BBIPageTemplateOpen.Id = 221
        Me.BBIPageTemplateOpen.LargeGlyph = CType(resources.GetObject("BBIPageTemplateOpen.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageTemplateOpen.Name = "BBIPageTemplateOpen"
        Me.BBIPageTemplateOpen.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'PMTemplate
        '
        Me.PMTemplate.Name = "PMTemplate"
        Me.PMTemplate.Ribbon = Me.RibbonControl
        '
        'BBIElementBackgroundRepeat
        '
        Me.BBIElementBackgroundRepeat.ActAsDropDown = True
        Me.BBIElementBackgroundRepeat.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementBackgroundRepeat, "BBIElementBackgroundRepeat")
        Me.BBIElementBackgroundRepeat.CategoryGuid = New System.Guid("087fdaef-7315-4fd3-a0fe-1ceecb768a26")
        Me.BBIElementBackgroundRepeat.DropDownControl = Me.PMBackRepeat
        Me.BBIElementBackgroundRepeat.Glyph = CType(resources.GetObject("BBIElementBackgroundRepeat.Glyph"), System.Drawing.Image)
        Me.BBIElementBackgroundRepeat.Id = 222
        Me.BBIElementBackgroundRepeat.Name = "BBIElementBackgroundRepeat"
        Me.BBIElementBackgroundRepeat.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'PMBackRepeat
        '
        Me.PMBackRepeat.ItemLinks.Add(Me.PMBackRepeatBBIDefault)
        Me.PMBackRepeat.Name = "PMBackRepeat"
        Me.PMBackRepeat.Ribbon = Me.RibbonControl
        '
        'PMBackRepeatBBIDefault
        '
        resources.ApplyResources(Me.PMBackRepeatBBIDefault, "PMBackRepeatBBIDefault")
        Me.PMBackRepeatBBIDefault.CategoryGuid = New System.Guid("b0e5edcd-5570-40a5-90b7-7862760ffd57")
        Me.PMBackRepeatBBIDefault.Glyph = CType(resources.GetObject("PMBackRepeatBBIDefault.Glyph"), System.Drawing.Image)
        Me.PMBackRepeatBBIDefault.Id = 246
        Me.PMBackRepeatBBIDefault.Name = "PMBackRepeatBBIDefault"
        '
        'BBIElementClipboardCopy
        '
        resources.ApplyResources(Me.BBIElementClipboardCopy, "BBIElementClipboardCopy")
        Me.BBIElementClipboardCopy.CategoryGuid = New System.Guid("581aeacd-4be2-474a-a34b-b3887d029a40")
        Me.BBIElementClipboardCopy.Glyph = CType(resources.GetObject("BBIElementClipboardCopy.Glyph"), System.Drawing.Image)
        Me.BBIElementClipboardCopy.Id = 227
        Me.BBIElementClipboardCopy.LargeGlyph = CType(resources.GetObject("BBIElementClipboardCopy.LargeGlyph"), System.Drawing.Image)
        Me.BBIElementClipboardCopy.Name = "BBIElementClipboardCopy"
        '
        'BSIHelp
        '
        resources.ApplyResources(Me.BSIHelp, "BSIHelp")
        Me.BSIHelp.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelp.Glyph = CType(resources.GetObject("BSIHelp.Glyph"), System.Drawing.Image)
        Me.BSIHelp.Id = 231
        Me.BSIHelp.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIWiki), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIForum), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIBug), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIJSBin), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIDebugWebApp)})
        Me.BSIHelp.Name = "BSIHelp"
        '
        'BSIHelpBBIWiki
        '
        resources.ApplyResources(Me.BSIHelpBBIWiki, "BSIHelpBBIWiki")
        Me.BSIHelpBBIWiki.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelpBBIWiki.Glyph = CType(resources.GetObject("BSIHelpBBIWiki.Glyph"), System.Drawing.Image)
        Me.BSIHelpBBIWiki.Id = 381
        Me.BSIHelpBBIWiki.Name = "BSIHelpBBIWiki"
        '
        'BSIHelpBBIVideo
        '
        resources.ApplyResources(Me.BSIHelpBBIVideo, "BSIHelpBBIVideo")
        Me.BSIHelpBBIVideo.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelpBBIVideo.Glyph = CType(resources.GetObject("BSIHelpBBIVideo.Glyph"), System.Drawing.Image)
        Me.BSIHelpBBIVideo.Id = 232
        Me.BSIHelpBBIVideo.Name = "BSIHelpBBIVideo"
        '
        'BSIHelpBBIForum
        '
        resources.ApplyResources(Me.BSIHelpBBIForum, "BSIHelpBBIForum")
        Me.BSIHelpBBIForum.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelpBBIForum.Glyph = CType(resources.GetObject("BSIHelpBBIForum.Glyph"), System.Drawing.Image)
        Me.BSIHelpBBIForum.Id = 233
        Me.BSIHelpBBIForum.Name = "BSIHelpBBIForum"
        '
        'BSIHelpBBIBug
        '
        resources.ApplyResources(Me.BSIHelpBBIBug, "BSIHelpBBIBug")
        Me.BSIHelpBBIBug.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelpBBIBug.Glyph = CType(resources.GetObject("BSIHelpBBIBug.Glyph"), System.Drawing.Image)
        Me.BSIHelpBBIBug.Id = 298
        Me.BSIHelpBBIBug.Name = "BSIHelpBBIBug"
        '
        'BSIHelpBBIJSBin
        '
        resources.ApplyResources(Me.BSIHelpBBIJSBin, "BSIHelpBBIJSBin")
        Me.BSIHelpBBIJSBin.Id = 515
        Me.BSIHelpBBIJSBin.Name = "BSIHelpBBIJSBin"
        '
        'BSIHelpBBIDebugWebApp
        '
        resources.ApplyResources(Me.BSIHelpBBIDebugWebApp, "BSIHelpBBIDebugWebApp")
        Me.BSIHelpBBIDebugWebApp.Id = 527
        Me.BSIHelpBBIDebugWebApp.Name = "BSIHelpBBIDebugWebApp"
        '
        'BSIHelpBBISupport
        '
        resources.ApplyResources(Me.BSIHelpBBISupport, "BSIHelpBBISupport")
        Me.BSIHelpBBISupport.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelpBBISupport.Glyph = CType(resources.GetObject("BSIHelpBBISupport.Glyph"), System.Drawing.Image)
        Me.BSIHelpBBISupport.Id = 234
        Me.BSIHelpBBISupport.Name = "BSIHelpBBISupport"
        '
        'BBIElementZonesStyles
        '
        Me.BBIElementZonesStyles.ActAsDropDown = True
        Me.BBIElementZonesStyles.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementZonesStyles, "BBIElementZonesStyles")
        Me.BBIElementZonesStyles.CategoryGuid = New System.Guid("51c75dbf-8f8d-40c8-911b-98c7b578054c")
        Me.BBIElementZonesStyles.DropDownControl = Me.PMStylesZones
        Me.BBIElementZonesStyles.Id = 236
        Me.BBIElementZonesStyles.LargeGlyph = CType(resources.GetObject("BBIElementZonesStyles.LargeGlyph"), System.Drawing.Image)
        Me.BBIElementZonesStyles.Name = "BBIElementZonesStyles"
        '
        'PMStylesZones
        '
        Me.PMStylesZones.Name = "PMStylesZones"
        Me.PMStylesZones.Ribbon = Me.RibbonControl
        '
        'BBIAppSave
        '
        resources.ApplyResources(Me.BBIAppSave, "BBIAppSave")
        Me.BBIAppSave.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BBIAppSave.Glyph = CType(resources.GetObject("BBIAppSave.Glyph"), System.Drawing.Image)
        Me.BBIAppSave.Id = 239
        Me.BBIAppSave.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.S Or System.Windows.Forms.Keys.Control))
        Me.BBIAppSave.Name = "BBIAppSave"
        Me.BBIAppSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIAppUndo
        '
        resources.ApplyResources(Me.BBIAppUndo, "BBIAppUndo")
        Me.BBIAppUndo.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BBIAppUndo.Glyph = CType(resources.GetObject("BBIAppUndo.Glyph"), System.Drawing.Image)
        Me.BBIAppUndo.Id = 240
        Me.BBIAppUndo.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Z Or System.Windows.Forms.Keys.Control))
        Me.BBIAppUndo.Name = "BBIAppUndo"
        Me.BBIAppUndo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIAppRedo
        '
        resources.ApplyResources(Me.BBIAppRedo, "BBIAppRedo")
        Me.BBIAppRedo.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BBIAppRedo.Glyph = CType(resources.GetObject("BBIAppRedo.Glyph"), System.Drawing.Image)
        Me.BBIAppRedo.Id = 241
        Me.BBIAppRedo.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Y Or System.Windows.Forms.Keys.Control))
        Me.BBIAppRedo.Name = "BBIAppRedo"
        Me.BBIAppRedo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIElementClipboardCut
        '
        resources.ApplyResources(Me.BBIElementClipboardCut, "BBIElementClipboardCut")
        Me.BBIElementClipboardCut.CategoryGuid = New System.Guid("581aeacd-4be2-474a-a34b-b3887d029a40")
        Me.BBIElementClipboardCut.Glyph = CType(resources.GetObject("BBIElementClipboardCut.Glyph"), System.Drawing.Image)
        Me.BBIElementClipboardCut.Id = 242
        Me.BBIElementClipboardCut.Name = "BBIElementClipboardCut"
        Me.BBIElementClipboardCut.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        '
        'BBIElementClipboardPaste
        '
        resources.ApplyResources(Me.BBIElementClipboardPaste, "BBIElementClipboardPaste")
        Me.BBIElementClipboardPaste.CategoryGuid = New System.Guid("581aeacd-4be2-474a-a34b-b3887d029a40")
        Me.BBIElementClipboardPaste.Glyph = CType(resources.GetObject("BBIElementClipboardPaste.Glyph"), System.Drawing.Image)
        Me.BBIElementClipboardPaste.Id = 243
        Me.BBIElementClipboardPaste.Name = "BBIElementClipboardPaste"
        Me.BBIElementClipboardPaste.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
        '
        'BSIElementAdvencedTools
        '
        resources.ApplyResources(Me.BSIElementAdvencedTools, "BSIElementAdvencedTools")
        Me.BSIElementAdvencedTools.CategoryGuid = New System.Guid("044aa5e1-632d-40da-ab27-cf38068c6fc0")
        Me.BSIElementAdvencedTools.Glyph = CType(resources.GetObject("BSIElementAdvencedTools.Glyph"), System.Drawing.Image)
        Me.BSIElementAdvencedTools.Id = 252
        Me.BSIElementAdvencedTools.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIElementAdvencedCadreEdit)})
        Me.BSIElementAdvencedTools.Name = "BSIElementAdvencedTools"
        Me.BSIElementAdvencedTools.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BSIElementAdvencedCadreEdit
        '
        resources.ApplyResources(Me.BSIElementAdvencedCadreEdit, "BSIElementAdvencedCadreEdit")
        Me.BSIElementAdvencedCadreEdit.CategoryGuid = New System.Guid("044aa5e1-632d-40da-ab27-cf38068c6fc0")
        Me.BSIElementAdvencedCadreEdit.Glyph = CType(resources.GetObject("BSIElementAdvencedCadreEdit.Glyph"), System.Drawing.Image)
        Me.BSIElementAdvencedCadreEdit.Id = 253
        Me.BSIElementAdvencedCadreEdit.Name = "BSIElementAdvencedCadreEdit"
        '
        'BBIElementZonesStylesState
        '
        Me.BBIElementZonesStylesState.ActAsDropDown = True
        Me.BBIElementZonesStylesState.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementZonesStylesState, "BBIElementZonesStylesState")
        Me.BBIElementZonesStylesState.CategoryGuid = New System.Guid("51c75dbf-8f8d-40c8-911b-98c7b578054c")
        Me.BBIElementZonesStylesState.DropDownControl = Me.PMStylesZonesStates
        Me.BBIElementZonesStylesState.Id = 260
        Me.BBIElementZonesStylesState.LargeGlyph = CType(resources.GetObject("BBIElementZonesStylesState.LargeGlyph"), System.Drawing.Image)
        Me.BBIElementZonesStylesState.Name = "BBIElementZonesStylesState"
        '
        'PMStylesZonesStates
        '
        Me.PMStylesZonesStates.Name = "PMStylesZonesStates"
        Me.PMStylesZonesStates.Ribbon = Me.RibbonControl
        '
        'BBIPageStylesPageLinks
        '
        resources.ApplyResources(Me.BBIPageStylesPageLinks, "BBIPageStylesPageLinks")
        Me.BBIPageStylesPageLinks.CategoryGuid = New System.Guid("55fab373-63f1-4587-96a7-25a1f765fb21")
        Me.BBIPageStylesPageLinks.Glyph = CType(resources.GetObject("BBIPageStylesPageLinks.Glyph"), System.Drawing.Image)
        Me.BBIPageStylesPageLinks.Id = 262
        Me.BBIPageStylesPageLinks.Name = "BBIPageStylesPageLinks"
        '
        'BBIDuplicateToTemplate
        '
        resources.ApplyResources(Me.BBIDuplicateToTemplate, "BBIDuplicateToTemplate")
        Me.BBIDuplicateToTemplate.CategoryGuid = New System.Guid("e9848fa3-fdc7-4c1e-aebb-d1b9511951d4")
        Me.BBIDuplicateToTemplate.Glyph = CType(resources.GetObject("BBIDuplicateToTemplate.Glyph"), System.Drawing.Image)
        Me.BBIDuplicateToTemplate.Id = 263
        Me.BBIDuplicateToTemplate.LargeGlyph = CType(resources.GetObject("BBIDuplicateToTemplate.LargeGlyph"), System.Drawing.Image)
        Me.BBIDuplicateToTemplate.Name = "BBIDuplicateToTemplate"
        Me.BBIDuplicateToTemplate.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIAppPrevisu
        '
        Me.BBIAppPrevisu.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIAppPrevisu, "BBIAppPrevisu")
        Me.BBIAppPrevisu.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BBIAppPrevisu.DropDownControl = Me.PMNavigator
        Me.BBIAppPrevisu.Glyph = CType(resources.GetObject("BBIAppPrevisu.Glyph"), System.Drawing.Image)
        Me.BBIAppPrevisu.Id = 293
        Me.BBIAppPrevisu.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
        Me.BBIAppPrevisu.Name = "BBIAppPrevisu"
        Me.BBIAppPrevisu.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'GDDModelsBBIDefault
        '
        resources.ApplyResources(Me.GDDModelsBBIDefault, "GDDModelsBBIDefault")
        Me.GDDModelsBBIDefault.CategoryGuid = New System.Guid("b61cb946-66b4-45a6-aad3-2372cca8067a")
        Me.GDDModelsBBIDefault.Glyph = CType(resources.GetObject("GDDModelsBBIDefault.Glyph"), System.Drawing.Image)
        Me.GDDModelsBBIDefault.Id = 294
        Me.GDDModelsBBIDefault.Name = "GDDModelsBBIDefault"
        '
        'PMTextBBILinkStyles
        '
        resources.ApplyResources(Me.PMTextBBILinkStyles, "PMTextBBILinkStyles")
        Me.PMTextBBILinkStyles.CategoryGuid = New System.Guid("f275f52e-c1a2-4eba-8cab-66bca34f9ac6")
        Me.PMTextBBILinkStyles.Glyph = CType(resources.GetObject("PMTextBBILinkStyles.Glyph"), System.Drawing.Image)
        Me.PMTextBBILinkStyles.Id = 311
        Me.PMTextBBILinkStyles.LargeGlyph = CType(resources.GetObject("PMTextBBILinkStyles.LargeGlyph"), System.Drawing.Image)
        Me.PMTextBBILinkStyles.Name = "PMTextBBILinkStyles"
        '
        'PMTextBBICreateLink
        '
        resources.ApplyResources(Me.PMTextBBICreateLink, "PMTextBBICreateLink")
        Me.PMTextBBICreateLink.CategoryGuid = New System.Guid("f275f52e-c1a2-4eba-8cab-66bca34f9ac6")
        Me.PMTextBBICreateLink.Glyph = CType(resources.GetObject("PMTextBBICreateLink.Glyph"), System.Drawing.Image)
        Me.PMTextBBICreateLink.Id = 312
        Me.PMTextBBICreateLink.LargeGlyph = CType(resources.GetObject("PMTextBBICreateLink.LargeGlyph"), System.Drawing.Image)
        Me.PMTextBBICreateLink.Name = "PMTextBBICreateLink"
        '
        'PMTextBBIUnlink
        '
        resources.ApplyResources(Me.PMTextBBIUnlink, "PMTextBBIUnlink")
        Me.PMTextBBIUnlink.CategoryGuid = New System.Guid("f275f52e-c1a2-4eba-8cab-66bca34f9ac6")
        Me.PMTextBBIUnlink.Glyph = CType(resources.GetObject("PMTextBBIUnlink.Glyph"), System.Drawing.Image)
        Me.PMTextBBIUnlink.Id = 313
        Me.PMTextBBIUnlink.LargeGlyph = CType(resources.GetObject("PMTextBBIUnlink.LargeGlyph"), System.Drawing.Image)
        Me.PMTextBBIUnlink.Name = "PMTextBBIUnlink"
        '
        'BBIProjectPagesHtaccess
        '
        resources.ApplyResources(Me.BBIProjectPagesHtaccess, "BBIProjectPagesHtaccess")
        Me.BBIProjectPagesHtaccess.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesHtaccess.Glyph = CType(resources.GetObject("BBIProjectPagesHtaccess.Glyph"), System.Drawing.Image)
        Me.BBIProjectPagesHtaccess.Id = 314
        Me.BBIProjectPagesHtaccess.LargeGlyph = CType(resources.GetObject("BBIProjectPagesHtaccess.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectPagesHtaccess.Name = "BBIProjectPagesHtaccess"
        Me.BBIProjectPagesHtaccess.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIPageManagementSecurityAdd
        '
        resources.ApplyResources(Me.BBIPageManagementSecurityAdd, "BBIPageManagementSecurityAdd")
        Me.BBIPageManagementSecurityAdd.CategoryGuid = New System.Guid("0a33fa1c-4df4-4559-939b-37625d4b0158")
        Me.BBIPageManagementSecurityAdd.Glyph = CType(resources.GetObject("BBIPageManagementSecurityAdd.Glyph"), System.Drawing.Image)
        Me.BBIPageManagementSecurityAdd.Id = 315
        Me.BBIPageManagementSecurityAdd.LargeGlyph = CType(resources.GetObject("BBIPageManagementSecurityAdd.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageManagementSecurityAdd.Name = "BBIPageManagementSecurityAdd"
        Me.BBIPageManagementSecurityAdd.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIPageManagementSecurityDelete
        '
        resources.ApplyResources(Me.BBIPageManagementSecurityDelete, "BBIPageManagementSecurityDelete")
        Me.BBIPageManagementSecurityDelete.CategoryGuid = New System.Guid("0a33fa1c-4df4-4559-939b-37625d4b0158")
        Me.BBIPageManagementSecurityDelete.Glyph = CType(resources.GetObject("BBIPageManagementSecurityDelete.Glyph"), System.Drawing.Image)
        Me.BBIPageManagementSecurityDelete.Id = 316
        Me.BBIPageManagementSecurityDelete.LargeGlyph = CType(resources.GetObject("BBIPageManagementSecurityDelete.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageManagementSecurityDelete.Name = "BBIPageManagementSecurityDelete"
        Me.BBIPageManagementSecurityDelete.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIAppSaveAll
        '
        resources.ApplyResources(Me.BBIAppSaveAll, "BBIAppSaveAll")
        Me.BBIAppSaveAll.Glyph = CType(resources.GetObject("BBIAppSaveAll.Glyph"), System.Drawing.Image)
        Me.BBIAppSaveAll.Id = 318
        Me.BBIAppSaveAll.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.S Or System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control))
        Me.BBIAppSaveAll.Name = "BBIAppSaveAll"
        Me.BBIAppSaveAll.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIAppPageRefresh
        '
        resources.ApplyResources(Me.BBIAppPageRefresh, "BBIAppPageRefresh")
        Me.BBIAppPageRefresh.Glyph = CType(resources.GetObject("BBIAppPageRefresh.Glyph"), System.Drawing.Image)
        Me.BBIAppPageRefresh.Id = 319
        Me.BBIAppPageRefresh.Name = "BBIAppPageRefresh"
        Me.BBIAppPageRefresh.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBISelectionSupFirst
        '
        resources.ApplyResources(Me.BBISelectionSupFirst, "BBISelectionSupFirst")
        Me.BBISelectionSupFirst.CategoryGuid = New System.Guid("31ef2f40-35a2-46ec-bf6e-7f6a3d5596ab")
        Me.BBISelectionSupFirst.Glyph = CType(resources.GetObject("BBISelectionSupFirst.Glyph"), System.Drawing.Image)
        Me.BBISelectionSupFirst.Id = 329
        Me.BBISelectionSupFirst.LargeGlyph = CType(resources.GetObject("BBISelectionSupFirst.LargeGlyph"), System.Drawing.Image)
        Me.BBISelectionSupFirst.Name = "BBISelectionSupFirst"
        '
        'BBISelectionSupOver
        '
        resources.ApplyResources(Me.BBISelectionSupOver, "BBISelectionSupOver")
        Me.BBISelectionSupOver.CategoryGuid = New System.Guid("31ef2f40-35a2-46ec-bf6e-7f6a3d5596ab")
        Me.BBISelectionSupOver.Glyph = CType(resources.GetObject("BBISelectionSupOver.Glyph"), System.Drawing.Image)
        Me.BBISelectionSupOver.Id = 330
        Me.BBISelectionSupOver.Name = "BBISelectionSupOver"
        '
        'BBISelectionSupUnder
        '
        resources.ApplyResources(Me.BBISelectionSupUnder, "BBISelectionSupUnder")
        Me.BBISelectionSupUnder.CategoryGuid = New System.Guid("31ef2f40-35a2-46ec-bf6e-7f6a3d5596ab")
        Me.BBISelectionSupUnder.Glyph = CType(resources.GetObject("BBISelectionSupUnder.Glyph"), System.Drawing.Image)
        Me.BBISelectionSupUnder.Id = 331
        Me.BBISelectionSupUnder.Name = "BBISelectionSupUnder"
        '
        'BBISelectionSupLast
        '
        resources.ApplyResources(Me.BBISelectionSupLast, "BBISelectionSupLast")
        Me.BBISelectionSupLast.CategoryGuid = New System.Guid("31ef2f40-35a2-46ec-bf6e-7f6a3d5596ab")
        Me.BBISelectionSupLast.Glyph = CType(resources.GetObject("BBISelectionSupLast.Glyph"), System.Drawing.Image)
        Me.BBISelectionSupLast.Id = 332
        Me.BBISelectionSupLast.Name = "BBISelectionSupLast"
        '
        'BBISelectionAlignRight
        '
        resources.ApplyResources(Me.BBISelectionAlignRight, "BBISelectionAlignRight")
        Me.BBISelectionAlignRight.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignRight.Glyph = CType(resources.GetObject("BBISelectionAlignRight.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignRight.Id = 335
        Me.BBISelectionAlignRight.Name = "BBISelectionAlignRight"
        '
        'BBGSelectAlign1
        '
        Me.BBGSelectAlign1.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBGSelectAlign1.Id = 337
        Me.BBGSelectAlign1.ItemLinks.Add(Me.BBISelectionAlignLeft)
        Me.BBGSelectAlign1.ItemLinks.Add(Me.BBISelectionAlignVMiddle)
        Me.BBGSelectAlign1.ItemLinks.Add(Me.BBISelectionAlignRight)
        Me.BBGSelectAlign1.Name = "BBGSelectAlign1"
        '
        'BBISelectionAlignLeft
        '
        resources.ApplyResources(Me.BBISelectionAlignLeft, "BBISelectionAlignLeft")
        Me.BBISelectionAlignLeft.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignLeft.Glyph = CType(resources.GetObject("BBISelectionAlignLeft.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignLeft.Id = 338
        Me.BBISelectionAlignLeft.Name = "BBISelectionAlignLeft"
        '
        'BBISelectionAlignVMiddle
        '
        resources.ApplyResources(Me.BBISelectionAlignVMiddle, "BBISelectionAlignVMiddle")
        Me.BBISelectionAlignVMiddle.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignVMiddle.Glyph = CType(resources.GetObject("BBISelectionAlignVMiddle.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignVMiddle.Id = 339
        Me.BBISelectionAlignVMiddle.Name = "BBISelectionAlignVMiddle"
        '
        'BBGSelectAlign2
        '
        Me.BBGSelectAlign2.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBGSelectAlign2.Id = 340
        Me.BBGSelectAlign2.ItemLinks.Add(Me.BBISelectionAlignTop)
        Me.BBGSelectAlign2.ItemLinks.Add(Me.BBISelectionAlignHMiddle)
        Me.BBGSelectAlign2.ItemLinks.Add(Me.BBISelectionAlignBottom)
        Me.BBGSelectAlign2.Name = "BBGSelectAlign2"
        '
        'BBISelectionAlignTop
        '
        resources.ApplyResources(Me.BBISelectionAlignTop, "BBISelectionAlignTop")
        Me.BBISelectionAlignTop.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignTop.Glyph = CType(resources.GetObject("BBISelectionAlignTop.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignTop.Id = 342
        Me.BBISelectionAlignTop.Name = "BBISelectionAlignTop"
        '
        'BBISelectionAlignHMiddle
        '
        resources.ApplyResources(Me.BBISelectionAlignHMiddle, "BBISelectionAlignHMiddle")
        Me.BBISelectionAlignHMiddle.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignHMiddle.Glyph = CType(resources.GetObject("BBISelectionAlignHMiddle.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignHMiddle.Id = 343
        Me.BBISelectionAlignHMiddle.Name = "BBISelectionAlignHMiddle"
        '
        'BBISelectionAlignBottom
        '
        resources.ApplyResources(Me.BBISelectionAlignBottom, "BBISelectionAlignBottom")
        Me.BBISelectionAlignBottom.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignBottom.Glyph = CType(resources.GetObject("BBISelectionAlignBottom.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignBottom.Id = 344
        Me.BBISelectionAlignBottom.Name = "BBISelectionAlignBottom"
        '
        'BBGSelectAlign3
        '
        Me.BBGSelectAlign3.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBGSelectAlign3.Id = 341
        Me.BBGSelectAlign3.ItemLinks.Add(Me.BBISelectionAlignRepartirL)
        Me.BBGSelectAlign3.ItemLinks.Add(Me.BBISelectionAlignRepartirH)
        Me.BBGSelectAlign3.Name = "BBGSelectAlign3"
        '
        'BBISelectionAlignRepartirL
        '
        resources.ApplyResources(Me.BBISelectionAlignRepartirL, "BBISelectionAlignRepartirL")
        Me.BBISelectionAlignRepartirL.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignRepartirL.Glyph = CType(resources.GetObject("BBISelectionAlignRepartirL.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignRepartirL.Id = 345
        Me.BBISelectionAlignRepartirL.Name = "BBISelectionAlignRepartirL"
        '
        'BBISelectionAlignRepartirH
        '
        resources.ApplyResources(Me.BBISelectionAlignRepartirH, "BBISelectionAlignRepartirH")
        Me.BBISelectionAlignRepartirH.CategoryGuid = New System.Guid("61fe3f0c-fdbf-4089-a947-9d0a53217bb2")
        Me.BBISelectionAlignRepartirH.Glyph = CType(resources.GetObject("BBISelectionAlignRepartirH.Glyph"), System.Drawing.Image)
        Me.BBISelectionAlignRepartirH.Id = 346
        Me.BBISelectionAlignRepartirH.Name = "BBISelectionAlignRepartirH"
        '
        'BBISelectionElementLock
        '
        resources.ApplyResources(Me.BBISelectionElementLock, "BBISelectionElementLock")
        Me.BBISelectionElementLock.CategoryGuid = New System.Guid("a2c59a35-6c05-48bc-8cb4-b2eec6579d78")
        Me.BBISelectionElementLock.Glyph = CType(resources.GetObject("BBISelectionElementLock.Glyph"), System.Drawing.Image)
        Me.BBISelectionElementLock.Id = 347
        Me.BBISelectionElementLock.LargeGlyph = CType(resources.GetObject("BBISelectionElementLock.LargeGlyph"), System.Drawing.Image)
        Me.BBISelectionElementLock.Name = "BBISelectionElementLock"
        '
        'BBISelectionElementDuplicate
        '
        resources.ApplyResources(Me.BBISelectionElementDuplicate, "BBISelectionElementDuplicate")
        Me.BBISelectionElementDuplicate.CategoryGuid = New System.Guid("a2c59a35-6c05-48bc-8cb4-b2eec6579d78")
        Me.BBISelectionElementDuplicate.Glyph = CType(resources.GetObject("BBISelectionElementDuplicate.Glyph"), System.Drawing.Image)
        Me.BBISelectionElementDuplicate.Id = 348
        Me.BBISelectionElementDuplicate.LargeGlyph = CType(resources.GetObject("BBISelectionElementDuplicate.LargeGlyph"), System.Drawing.Image)
        Me.BBISelectionElementDuplicate.Name = "BBISelectionElementDuplicate"
        '
        'BBISelectionElementDelete
        '
        resources.ApplyResources(Me.BBISelectionElementDelete, "BBISelectionElementDelete")
        Me.BBISelectionElementDelete.CategoryGuid = New System.Guid("a2c59a35-6c05-48bc-8cb4-b2eec6579d78")
        Me.BBISelectionElementDelete.Glyph = CType(resources.GetObject("BBISelectionElementDelete.Glyph"), System.Drawing.Image)
        Me.BBISelectionElementDelete.Id = 349
        Me.BBISelectionElementDelete.LargeGlyph = CType(resources.GetObject("BBISelectionElementDelete.LargeGlyph"), System.Drawing.Image)
        Me.BBISelectionElementDelete.Name = "BBISelectionElementDelete"
        '
        'BBIProjectFavIcon
        '
        resources.ApplyResources(Me.BBIProjectFavIcon, "BBIProjectFavIcon")
        Me.BBIProjectFavIcon.Glyph = CType(resources.GetObject("BBIProjectFavIcon.Glyph"), System.Drawing.Image)
        Me.BBIProjectFavIcon.Id = 352
        Me.BBIProjectFavIcon.LargeGlyph = CType(resources.GetObject("BBIProjectFavIcon.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjectFavIcon.Name = "BBIProjectFavIcon"
        Me.BBIProjectFavIcon.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIPageManagementServerScripts
        '
        Me.BBIPageManagementServerScripts.ActAsDropDown = True
        Me.BBIPageManagementServerScripts.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPageManagementServerScripts, "BBIPageManagementServerScripts")
        Me.BBIPageManagementServerScripts.DropDownControl = Me.PMListServerScripts
        Me.BBIPageManagementServerScripts.Glyph = CType(resources.GetObject("BBIPageManagementServerScripts.Glyph"), System.Drawing.Image)
        Me.BBIPageManagementServerScripts.Id = 353
        Me.BBIPageManagementServerScripts.LargeGlyph = CType(resources.GetObject("BBIPageManagementServerScripts.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageManagementServerScripts.Name = "BBIPageManagementServerScripts"
        Me.BBIPageManagementServerScripts.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'PMListServerScripts
        '
        Me.PMListServerScripts.Name = "PMListServerScripts"
        Me.PMListServerScripts.Ribbon = Me.RibbonControl
        '
        'BSIPageManagementStyles
        '
        resources.ApplyResources(Me.BSIPageManagementStyles, "BSIPageManagementStyles")
        Me.BSIPageManagementStyles.Id = 354
        Me.BSIPageManagementStyles.LargeGlyph = CType(resources.GetObject("BSIPageManagementStyles.LargeGlyph"), System.Drawing.Image)
        Me.BSIPageManagementStyles.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStylesBody), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStylesWorkSpace), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStylesPageLinks)})
        Me.BSIPageManagementStyles.Name = "BSIPageManagementStyles"
        '
        'BBIProjetLocalPublication
        '
        resources.ApplyResources(Me.BBIProjetLocalPublication, "BBIProjetLocalPublication")
        Me.BBIProjetLocalPublication.Glyph = CType(resources.GetObject("BBIProjetLocalPublication.Glyph"), System.Drawing.Image)
        Me.BBIProjetLocalPublication.Id = 356
        Me.BBIProjetLocalPublication.LargeGlyph = CType(resources.GetObject("BBIProjetLocalPublication.LargeGlyph"), System.Drawing.Image)
        Me.BBIProjetLocalPublication.Name = "BBIProjetLocalPublication"
        '
        'BBGElementTextTools
        '
        resources.ApplyResources(Me.BBGElementTextTools, "BBGElementTextTools")
        Me.BBGElementTextTools.Id = 365
        Me.BBGElementTextTools.Name = "BBGElementTextTools"
        '
        'BBIElementTextRemoveFormat
        '
        resources.ApplyResources(Me.BBIElementTextRemoveFormat, "BBIElementTextRemoveFormat")
        Me.BBIElementTextRemoveFormat.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextRemoveFormat.Glyph = CType(resources.GetObject("BBIElementTextRemoveFormat.Glyph"), System.Drawing.Image)
        Me.BBIElementTextRemoveFormat.Id = 366
        Me.BBIElementTextRemoveFormat.Name = "BBIElementTextRemoveFormat"
        '
        'BBIPageManagementConsole
        '
        resources.ApplyResources(Me.BBIPageManagementConsole, "BBIPageManagementConsole")
        Me.BBIPageManagementConsole.Glyph = CType(resources.GetObject("BBIPageManagementConsole.Glyph"), System.Drawing.Image)
        Me.BBIPageManagementConsole.Id = 377
        Me.BBIPageManagementConsole.LargeGlyph = CType(resources.GetObject("BBIPageManagementConsole.LargeGlyph"), System.Drawing.Image)
        Me.BBIPageManagementConsole.Name = "BBIPageManagementConsole"
        Me.BBIPageManagementConsole.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIElementAdvencedClear
        '
        resources.ApplyResources(Me.BBIElementAdvencedClear, "BBIElementAdvencedClear")
        Me.BBIElementAdvencedClear.CategoryGuid = New System.Guid("044aa5e1-632d-40da-ab27-cf38068c6fc0")
        Me.BBIElementAdvencedClear.Glyph = CType(resources.GetObject("BBIElementAdvencedClear.Glyph"), System.Drawing.Image)
        Me.BBIElementAdvencedClear.Id = 384
        Me.BBIElementAdvencedClear.Name = "BBIElementAdvencedClear"
        '
        'BBIElementTextUnorderedList
        '
        resources.ApplyResources(Me.BBIElementTextUnorderedList, "BBIElementTextUnorderedList")
        Me.BBIElementTextUnorderedList.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextUnorderedList.Glyph = CType(resources.GetObject("BBIElementTextUnorderedList.Glyph"), System.Drawing.Image)
        Me.BBIElementTextUnorderedList.Id = 385
        Me.BBIElementTextUnorderedList.Name = "BBIElementTextUnorderedList"
        '
        'BBIElementTextOrderedList
        '
        resources.ApplyResources(Me.BBIElementTextOrderedList, "BBIElementTextOrderedList")
        Me.BBIElementTextOrderedList.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextOrderedList.Glyph = CType(resources.GetObject("BBIElementTextOrderedList.Glyph"), System.Drawing.Image)
        Me.BBIElementTextOrderedList.Id = 386
        Me.BBIElementTextOrderedList.Name = "BBIElementTextOrderedList"
        '
        'BBIElementTextIndent
        '
        resources.ApplyResources(Me.BBIElementTextIndent, "BBIElementTextIndent")
        Me.BBIElementTextIndent.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextIndent.Glyph = CType(resources.GetObject("BBIElementTextIndent.Glyph"), System.Drawing.Image)
        Me.BBIElementTextIndent.Id = 387
        Me.BBIElementTextIndent.Name = "BBIElementTextIndent"
        '
        'BBIElementTextOutdent
        '
        resources.ApplyResources(Me.BBIElementTextOutdent, "BBIElementTextOutdent")
        Me.BBIElementTextOutdent.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextOutdent.Glyph = CType(resources.GetObject("BBIElementTextOutdent.Glyph"), System.Drawing.Image)
        Me.BBIElementTextOutdent.Id = 388
        Me.BBIElementTextOutdent.Name = "BBIElementTextOutdent"
        '
        'BBGElementTextAdv
        '
        resources.ApplyResources(Me.BBGElementTextAdv, "BBGElementTextAdv")
        Me.BBGElementTextAdv.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBGElementTextAdv.Id = 390
        Me.BBGElementTextAdv.ItemLinks.Add(Me.BBIElementTextUnorderedList)
        Me.BBGElementTextAdv.ItemLinks.Add(Me.BBIElementTextOrderedList)
        Me.BBGElementTextAdv.ItemLinks.Add(Me.BBIElementTextIndent)
        Me.BBGElementTextAdv.ItemLinks.Add(Me.BBIElementTextOutdent)
        Me.BBGElementTextAdv.ItemLinks.Add(Me.BBIElementTextPlusPopup)
        Me.BBGElementTextAdv.ItemLinks.Add(Me.BBIElementTextRemoveFormat)
        Me.BBGElementTextAdv.Name = "BBGElementTextAdv"
        '
        'BBIElementTextPlusPopup
        '
        Me.BBIElementTextPlusPopup.ActAsDropDown = True
        Me.BBIElementTextPlusPopup.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIElementTextPlusPopup, "BBIElementTextPlusPopup")
        Me.BBIElementTextPlusPopup.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextPlusPopup.DropDownControl = Me.PMText
        Me.BBIElementTextPlusPopup.Id = 394
        Me.BBIElementTextPlusPopup.Name = "BBIElementTextPlusPopup"
        '
        'PMText
        '
        Me.PMText.ItemLinks.Add(Me.PMTextBBISuperscript, True)
        Me.PMText.ItemLinks.Add(Me.PMTextBBISubscript)
        Me.PMText.ItemLinks.Add(Me.PMTextBBIStrikeThrough)
        Me.PMText.ItemLinks.Add(Me.PMTextBBICharacterPlus)
        Me.PMText.Name = "PMText"
        Me.PMText.Ribbon = Me.RibbonControl
        '
        'PMTextBBISuperscript
        '
        Me.PMTextBBISuperscript.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.PMTextBBISuperscript, "PMTextBBISuperscript")
        Me.PMTextBBISuperscript.CategoryGuid = New System.Guid("f275f52e-c1a2-4eba-8cab-66bca34f9ac6")
        Me.PMTextBBISuperscript.Glyph = CType(resources.GetObject("PMTextBBISuperscript.Glyph"), System.Drawing.Image)
        Me.PMTextBBISuperscript.Id = 403
        Me.PMTextBBISuperscript.Name = "PMTextBBISuperscript"
        '
        'PMTextBBISubscript
        '
        Me.PMTextBBISubscript.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.PMTextBBISubscript, "PMTextBBISubscript")
        Me.PMTextBBISubscript.CategoryGuid = New System.Guid("f275f52e-c1a2-4eba-8cab-66bca34f9ac6")
        Me.PMTextBBISubscript.Glyph = CType(resources.GetObject("PMTextBBISubscript.Glyph"), System.Drawing.Image)
        Me.PMTextBBISubscript.Id = 402
        Me.PMTextBBISubscript.Name = "PMTextBBISubscript"
        '
        'PMTextBBIStrikeThrough
        '
        Me.PMTextBBIStrikeThrough.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.PMTextBBIStrikeThrough, "PMTextBBIStrikeThrough")
        Me.PMTextBBIStrikeThrough.CategoryGuid = New System.Guid("f275f52e-c1a2-4eba-8cab-66bca34f9ac6")
        Me.PMTextBBIStrikeThrough.Glyph = CType(resources.GetObject("PMTextBBIStrikeThrough.Glyph"), System.Drawing.Image)
        Me.PMTextBBIStrikeThrough.Id = 405
        Me.PMTextBBIStrikeThrough.Name = "PMTextBBIStrikeThrough"
        '
        'PMTextBBICharacterPlus
        '
        Me.PMTextBBICharacterPlus.ActAsDropDown = True
        Me.PMTextBBICharacterPlus.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.PMTextBBICharacterPlus, "PMTextBBICharacterPlus")
        Me.PMTextBBICharacterPlus.CategoryGuid = New System.Guid("f275f52e-c1a2-4eba-8cab-66bca34f9ac6")
        Me.PMTextBBICharacterPlus.DropDownControl = Me.GDDSpecialCharacter
        Me.PMTextBBICharacterPlus.Glyph = CType(resources.GetObject("PMTextBBICharacterPlus.Glyph"), System.Drawing.Image)
        Me.PMTextBBICharacterPlus.Id = 397
        Me.PMTextBBICharacterPlus.Name = "PMTextBBICharacterPlus"
        '
        'GDDSpecialCharacter
        '
        '
        '
        '
        Me.GDDSpecialCharacter.Gallery.AllowHoverImages = True
        Me.GDDSpecialCharacter.Gallery.CheckDrawMode = DevExpress.XtraBars.Ribbon.Gallery.CheckDrawMode.OnlyImage
        Me.GDDSpecialCharacter.Gallery.ColumnCount = 15
        Me.GDDSpecialCharacter.Gallery.DrawImageBackground = False
        resources.ApplyResources(GalleryItemGroup7, "GalleryItemGroup7")
        resources.ApplyResources(GalleryItemGroup8, "GalleryItemGroup8")
        resources.ApplyResources(GalleryItemGroup9, "GalleryItemGroup9")
        Me.GDDSpecialCharacter.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup7, GalleryItemGroup8, GalleryItemGroup9})
        Me.GDDSpecialCharacter.Gallery.HoverImageSize = New System.Drawing.Size(40, 40)
        Me.GDDSpecialCharacter.Gallery.ImageSize = New System.Drawing.Size(20, 20)
        Me.GDDSpecialCharacter.Gallery.RowCount = 10
        Me.GDDSpecialCharacter.Name = "GDDSpecialCharacter"
        Me.GDDSpecialCharacter.Ribbon = Me.RibbonControl
        '
        'PMTextBBIInsertImage
        '
        resources.ApplyResources(Me.PMTextBBIInsertImage, "PMTextBBIInsertImage")
        Me.PMTextBBIInsertImage.CategoryGuid = New System.Guid("f275f52e-c1a2-4eba-8cab-66bca34f9ac6")
        Me.PMTextBBIInsertImage.Glyph = CType(resources.GetObject("PMTextBBIInsertImage.Glyph"), System.Drawing.Image)
        Me.PMTextBBIInsertImage.Id = 398
        Me.PMTextBBIInsertImage.LargeGlyph = CType(resources.GetObject("PMTextBBIInsertImage.LargeGlyph"), System.Drawing.Image)
        Me.PMTextBBIInsertImage.Name = "PMTextBBIInsertImage"
        '
        'BSIHelpBBIStartupPage
        '
        resources.ApplyResources(Me.BSIHelpBBIStartupPage, "BSIHelpBBIStartupPage")
        Me.BSIHelpBBIStartupPage.Glyph = CType(resources.GetObject("BSIHelpBBIStartupPage.Glyph"), System.Drawing.Image)
        Me.BSIHelpBBIStartupPage.Id = 407
        Me.BSIHelpBBIStartupPage.Name = "BSIHelpBBIStartupPage"
    End Sub

End Class
End Namespace
