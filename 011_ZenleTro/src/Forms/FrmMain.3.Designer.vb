Namespace Forms
Partial Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Dim GalleryItemGroup1 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup2 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim GalleryItemGroup3 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Me.BBIPageTemplateOpen.DropDownControl = Me.PMTemplate
        Me.BBIPageTemplateOpen.Id = 221
        Me.BBIPageTemplateOpen.ImageIndex = 15
        Me.BBIPageTemplateOpen.LargeImageIndex = 15
        Me.BBIPageTemplateOpen.Name = "BBIPageTemplateOpen"
        Me.BBIPageTemplateOpen.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.[Default]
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
        Me.BBIElementBackgroundRepeat.Id = 222
        Me.BBIElementBackgroundRepeat.ImageIndex = 4
        Me.BBIElementBackgroundRepeat.LargeImageIndex = 4
        Me.BBIElementBackgroundRepeat.Name = "BBIElementBackgroundRepeat"
        Me.BBIElementBackgroundRepeat.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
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
        Me.PMBackRepeatBBIDefault.Id = 246
        Me.PMBackRepeatBBIDefault.ImageIndex = 59
        Me.PMBackRepeatBBIDefault.Name = "PMBackRepeatBBIDefault"
        '
        'BBIElementClipboardCopy
        '
        resources.ApplyResources(Me.BBIElementClipboardCopy, "BBIElementClipboardCopy")
        Me.BBIElementClipboardCopy.CategoryGuid = New System.Guid("581aeacd-4be2-474a-a34b-b3887d029a40")
        Me.BBIElementClipboardCopy.Id = 227
        Me.BBIElementClipboardCopy.ImageIndex = 10
        Me.BBIElementClipboardCopy.LargeImageIndex = 10
        Me.BBIElementClipboardCopy.Name = "BBIElementClipboardCopy"
        '
        'BSIHelp
        '
        resources.ApplyResources(Me.BSIHelp, "BSIHelp")
        Me.BSIHelp.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelp.Id = 231
        Me.BSIHelp.ImageIndex = 44
        Me.BSIHelp.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIWiki), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIVideo), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIForum), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIBug), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIJSBin), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIHelpBBIDebugWebApp)})
        Me.BSIHelp.Name = "BSIHelp"
        '
        'BSIHelpBBIWiki
        '
        resources.ApplyResources(Me.BSIHelpBBIWiki, "BSIHelpBBIWiki")
        Me.BSIHelpBBIWiki.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelpBBIWiki.Id = 381
        Me.BSIHelpBBIWiki.ImageIndex = 44
        Me.BSIHelpBBIWiki.Name = "BSIHelpBBIWiki"
        '
        'BSIHelpBBIVideo
        '
        resources.ApplyResources(Me.BSIHelpBBIVideo, "BSIHelpBBIVideo")
        Me.BSIHelpBBIVideo.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelpBBIVideo.Id = 232
        Me.BSIHelpBBIVideo.ImageIndex = 76
        Me.BSIHelpBBIVideo.Name = "BSIHelpBBIVideo"
        '
        'BSIHelpBBIForum
        '
        resources.ApplyResources(Me.BSIHelpBBIForum, "BSIHelpBBIForum")
        Me.BSIHelpBBIForum.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelpBBIForum.Id = 233
        Me.BSIHelpBBIForum.ImageIndex = 87
        Me.BSIHelpBBIForum.Name = "BSIHelpBBIForum"
        '
        'BSIHelpBBIBug
        '
        resources.ApplyResources(Me.BSIHelpBBIBug, "BSIHelpBBIBug")
        Me.BSIHelpBBIBug.CategoryGuid = New System.Guid("1555e150-b40e-4c97-b7b9-95fa159cefe5")
        Me.BSIHelpBBIBug.Id = 298
        Me.BSIHelpBBIBug.ImageIndex = 92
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
        Me.BBIAppSave.Id = 239
        Me.BBIAppSave.ImageIndex = 1
        Me.BBIAppSave.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S))
        Me.BBIAppSave.Name = "BBIAppSave"
        Me.BBIAppSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIAppUndo
        '
        resources.ApplyResources(Me.BBIAppUndo, "BBIAppUndo")
        Me.BBIAppUndo.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BBIAppUndo.Id = 240
        Me.BBIAppUndo.ImageIndex = 47
        Me.BBIAppUndo.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z))
        Me.BBIAppUndo.Name = "BBIAppUndo"
        Me.BBIAppUndo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIAppRedo
        '
        resources.ApplyResources(Me.BBIAppRedo, "BBIAppRedo")
        Me.BBIAppRedo.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BBIAppRedo.Id = 241
        Me.BBIAppRedo.ImageIndex = 45
        Me.BBIAppRedo.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y))
        Me.BBIAppRedo.Name = "BBIAppRedo"
        Me.BBIAppRedo.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIElementClipboardCut
        '
        resources.ApplyResources(Me.BBIElementClipboardCut, "BBIElementClipboardCut")
        Me.BBIElementClipboardCut.CategoryGuid = New System.Guid("581aeacd-4be2-474a-a34b-b3887d029a40")
        Me.BBIElementClipboardCut.Id = 242
        Me.BBIElementClipboardCut.ImageIndex = 11
        Me.BBIElementClipboardCut.LargeImageIndex = 11
        Me.BBIElementClipboardCut.Name = "BBIElementClipboardCut"
        Me.BBIElementClipboardCut.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BBIElementClipboardPaste
        '
        resources.ApplyResources(Me.BBIElementClipboardPaste, "BBIElementClipboardPaste")
        Me.BBIElementClipboardPaste.CategoryGuid = New System.Guid("581aeacd-4be2-474a-a34b-b3887d029a40")
        Me.BBIElementClipboardPaste.Id = 243
        Me.BBIElementClipboardPaste.ImageIndex = 7
        Me.BBIElementClipboardPaste.LargeImageIndex = 7
        Me.BBIElementClipboardPaste.Name = "BBIElementClipboardPaste"
        Me.BBIElementClipboardPaste.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'BSIElementAdvencedTools
        '
        resources.ApplyResources(Me.BSIElementAdvencedTools, "BSIElementAdvencedTools")
        Me.BSIElementAdvencedTools.CategoryGuid = New System.Guid("044aa5e1-632d-40da-ab27-cf38068c6fc0")
        Me.BSIElementAdvencedTools.Id = 252
        Me.BSIElementAdvencedTools.ImageIndex = 74
        Me.BSIElementAdvencedTools.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIElementAdvencedCadreEdit)})
        Me.BSIElementAdvencedTools.Name = "BSIElementAdvencedTools"
        Me.BSIElementAdvencedTools.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BSIElementAdvencedCadreEdit
        '
        resources.ApplyResources(Me.BSIElementAdvencedCadreEdit, "BSIElementAdvencedCadreEdit")
        Me.BSIElementAdvencedCadreEdit.CategoryGuid = New System.Guid("044aa5e1-632d-40da-ab27-cf38068c6fc0")
        Me.BSIElementAdvencedCadreEdit.Id = 253
        Me.BSIElementAdvencedCadreEdit.ImageIndex = 88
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
        Me.BBIPageStylesPageLinks.Id = 262
        Me.BBIPageStylesPageLinks.ImageIndex = 25
        Me.BBIPageStylesPageLinks.Name = "BBIPageStylesPageLinks"
        '
        'BBIDuplicateToTemplate
        '
        resources.ApplyResources(Me.BBIDuplicateToTemplate, "BBIDuplicateToTemplate")
        Me.BBIDuplicateToTemplate.CategoryGuid = New System.Guid("e9848fa3-fdc7-4c1e-aebb-d1b9511951d4")
        Me.BBIDuplicateToTemplate.Id = 263
        Me.BBIDuplicateToTemplate.ImageIndex = 31
        Me.BBIDuplicateToTemplate.LargeImageIndex = 31
        Me.BBIDuplicateToTemplate.Name = "BBIDuplicateToTemplate"
        Me.BBIDuplicateToTemplate.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BBIAppPrevisu
        '
        Me.BBIAppPrevisu.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIAppPrevisu, "BBIAppPrevisu")
        Me.BBIAppPrevisu.CategoryGuid = New System.Guid("4bd0cc2c-809f-4c34-9889-1a5a9a3557e6")
        Me.BBIAppPrevisu.DropDownControl = Me.PMNavigator
        Me.BBIAppPrevisu.Id = 293
        Me.BBIAppPrevisu.ImageIndex = 98
        Me.BBIAppPrevisu.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F12)
        Me.BBIAppPrevisu.Name = "BBIAppPrevisu"
        Me.BBIAppPrevisu.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'PMTextBBILinkStyles
        '
        resources.ApplyResources(Me.PMTextBBILinkStyles, "PMTextBBILinkStyles")
        Me.PMTextBBILinkStyles.CategoryGuid = New System.Guid("f275f52e-c1a2-4eba-8cab-66bca34f9ac6")
        Me.PMTextBBILinkStyles.Id = 311
        Me.PMTextBBILinkStyles.ImageIndex = 33
        Me.PMTextBBILinkStyles.LargeImageIndex = 33
        Me.PMTextBBILinkStyles.Name = "PMTextBBILinkStyles"
        '
        'PMTextBBICreateLink
        '
        resources.ApplyResources(Me.PMTextBBICreateLink, "PMTextBBICreateLink")
        Me.PMTextBBICreateLink.CategoryGuid = New System.Guid("f275f52e-c1a2-4eba-8cab-66bca34f9ac6")
        Me.PMTextBBICreateLink.Id = 312
        Me.PMTextBBICreateLink.ImageIndex = 25
        Me.PMTextBBICreateLink.LargeImageIndex = 25
        Me.PMTextBBICreateLink.Name = "PMTextBBICreateLink"
        '
        'PMTextBBIUnlink
        '
        resources.ApplyResources(Me.PMTextBBIUnlink, "PMTextBBIUnlink")
        Me.PMTextBBIUnlink.CategoryGuid = New System.Guid("f275f52e-c1a2-4eba-8cab-66bca34f9ac6")
        Me.PMTextBBIUnlink.Id = 313
        Me.PMTextBBIUnlink.ImageIndex = 26
        Me.PMTextBBIUnlink.LargeImageIndex = 26
        Me.PMTextBBIUnlink.Name = "PMTextBBIUnlink"
        '
        'BBIProjectPagesHtaccess
        '
        resources.ApplyResources(Me.BBIProjectPagesHtaccess, "BBIProjectPagesHtaccess")
        Me.BBIProjectPagesHtaccess.CategoryGuid = New System.Guid("f8af85c3-40ec-498f-bac2-92507c495f61")
        Me.BBIProjectPagesHtaccess.Id = 314
        Me.BBIProjectPagesHtaccess.ImageIndex = 37
        Me.BBIProjectPagesHtaccess.LargeImageIndex = 37
        Me.BBIProjectPagesHtaccess.Name = "BBIProjectPagesHtaccess"
        Me.BBIProjectPagesHtaccess.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BBIPageManagementSecurityAdd
        '
        resources.ApplyResources(Me.BBIPageManagementSecurityAdd, "BBIPageManagementSecurityAdd")
        Me.BBIPageManagementSecurityAdd.CategoryGuid = New System.Guid("0a33fa1c-4df4-4559-939b-37625d4b0158")
        Me.BBIPageManagementSecurityAdd.Id = 315
        Me.BBIPageManagementSecurityAdd.ImageIndex = 27
        Me.BBIPageManagementSecurityAdd.LargeImageIndex = 27
        Me.BBIPageManagementSecurityAdd.Name = "BBIPageManagementSecurityAdd"
        Me.BBIPageManagementSecurityAdd.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BBIPageManagementSecurityDelete
        '
        resources.ApplyResources(Me.BBIPageManagementSecurityDelete, "BBIPageManagementSecurityDelete")
        Me.BBIPageManagementSecurityDelete.CategoryGuid = New System.Guid("0a33fa1c-4df4-4559-939b-37625d4b0158")
        Me.BBIPageManagementSecurityDelete.Id = 316
        Me.BBIPageManagementSecurityDelete.ImageIndex = 28
        Me.BBIPageManagementSecurityDelete.LargeImageIndex = 28
        Me.BBIPageManagementSecurityDelete.Name = "BBIPageManagementSecurityDelete"
        Me.BBIPageManagementSecurityDelete.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BBIAppSaveAll
        '
        resources.ApplyResources(Me.BBIAppSaveAll, "BBIAppSaveAll")
        Me.BBIAppSaveAll.Id = 318
        Me.BBIAppSaveAll.ImageIndex = 16
        Me.BBIAppSaveAll.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys))
        Me.BBIAppSaveAll.Name = "BBIAppSaveAll"
        Me.BBIAppSaveAll.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBIAppPageRefresh
        '
        resources.ApplyResources(Me.BBIAppPageRefresh, "BBIAppPageRefresh")
        Me.BBIAppPageRefresh.Id = 319
        Me.BBIAppPageRefresh.ImageIndex = 46
        Me.BBIAppPageRefresh.Name = "BBIAppPageRefresh"
        Me.BBIAppPageRefresh.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBISelectionSupFirst
        '
        resources.ApplyResources(Me.BBISelectionSupFirst, "BBISelectionSupFirst")
        Me.BBISelectionSupFirst.CategoryGuid = New System.Guid("31ef2f40-35a2-46ec-bf6e-7f6a3d5596ab")
        Me.BBISelectionSupFirst.Id = 329
        Me.BBISelectionSupFirst.ImageIndex = 94
        Me.BBISelectionSupFirst.LargeImageIndex = 44
        Me.BBISelectionSupFirst.Name = "BBISelectionSupFirst"
        '
        'BBISelectionSupOver
        '
        resources.ApplyResources(Me.BBISelectionSupOver, "BBISelectionSupOver")
        Me.BBISelectionSupOver.CategoryGuid = New System.Guid("31ef2f40-35a2-46ec-bf6e-7f6a3d5596ab")
        Me.BBISelectionSupOver.Id = 330
        Me.BBISelectionSupOver.ImageIndex = 96
        Me.BBISelectionSupOver.Name = "BBISelectionSupOver"
        '
        'BBISelectionSupUnder
        '
        resources.ApplyResources(Me.BBISelectionSupUnder, "BBISelectionSupUnder")
        Me.BBISelectionSupUnder.CategoryGuid = New System.Guid("31ef2f40-35a2-46ec-bf6e-7f6a3d5596ab")
        Me.BBISelectionSupUnder.Id = 331
        Me.BBISelectionSupUnder.ImageIndex = 95
        Me.BBISelectionSupUnder.Name = "BBISelectionSupUnder"
        '
        'BBISelectionSupLast
        '
        resources.ApplyResources(Me.BBISelectionSupLast, "BBISelectionSupLast")
        Me.BBISelectionSupLast.CategoryGuid = New System.Guid("31ef2f40-35a2-46ec-bf6e-7f6a3d5596ab")
        Me.BBISelectionSupLast.Id = 332
        Me.BBISelectionSupLast.ImageIndex = 93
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
        Me.BBISelectionElementLock.Id = 347
        Me.BBISelectionElementLock.ImageIndex = 27
        Me.BBISelectionElementLock.LargeImageIndex = 27
        Me.BBISelectionElementLock.Name = "BBISelectionElementLock"
        '
        'BBISelectionElementDuplicate
        '
        resources.ApplyResources(Me.BBISelectionElementDuplicate, "BBISelectionElementDuplicate")
        Me.BBISelectionElementDuplicate.CategoryGuid = New System.Guid("a2c59a35-6c05-48bc-8cb4-b2eec6579d78")
        Me.BBISelectionElementDuplicate.Id = 348
        Me.BBISelectionElementDuplicate.ImageIndex = 10
        Me.BBISelectionElementDuplicate.LargeImageIndex = 10
        Me.BBISelectionElementDuplicate.Name = "BBISelectionElementDuplicate"
        '
        'BBISelectionElementDelete
        '
        resources.ApplyResources(Me.BBISelectionElementDelete, "BBISelectionElementDelete")
        Me.BBISelectionElementDelete.CategoryGuid = New System.Guid("a2c59a35-6c05-48bc-8cb4-b2eec6579d78")
        Me.BBISelectionElementDelete.Id = 349
        Me.BBISelectionElementDelete.ImageIndex = 12
        Me.BBISelectionElementDelete.LargeImageIndex = 12
        Me.BBISelectionElementDelete.Name = "BBISelectionElementDelete"
        '
        'BBIProjectFavIcon
        '
        resources.ApplyResources(Me.BBIProjectFavIcon, "BBIProjectFavIcon")
        Me.BBIProjectFavIcon.Id = 352
        Me.BBIProjectFavIcon.ImageIndex = 42
        Me.BBIProjectFavIcon.LargeImageIndex = 42
        Me.BBIProjectFavIcon.Name = "BBIProjectFavIcon"
        Me.BBIProjectFavIcon.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BBIPageManagementServerScripts
        '
        Me.BBIPageManagementServerScripts.ActAsDropDown = True
        Me.BBIPageManagementServerScripts.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIPageManagementServerScripts, "BBIPageManagementServerScripts")
        Me.BBIPageManagementServerScripts.DropDownControl = Me.PMListServerScripts
        Me.BBIPageManagementServerScripts.Id = 353
        Me.BBIPageManagementServerScripts.ImageIndex = 9
        Me.BBIPageManagementServerScripts.LargeImageIndex = 9
        Me.BBIPageManagementServerScripts.Name = "BBIPageManagementServerScripts"
        Me.BBIPageManagementServerScripts.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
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
        Me.BSIPageManagementStyles.ImageIndex = 30
        Me.BSIPageManagementStyles.LargeImageIndex = 30
        Me.BSIPageManagementStyles.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStylesBody), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStylesWorkSpace), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageStylesPageLinks)})
        Me.BSIPageManagementStyles.Name = "BSIPageManagementStyles"
        '
        'BBIProjetLocalPublication
        '
        resources.ApplyResources(Me.BBIProjetLocalPublication, "BBIProjetLocalPublication")
        Me.BBIProjetLocalPublication.Id = 356
        Me.BBIProjetLocalPublication.ImageIndex = 18
        Me.BBIProjetLocalPublication.LargeImageIndex = 18
        Me.BBIProjetLocalPublication.Name = "BBIProjetLocalPublication"
        '
        'BBIElementTextRemoveFormat
        '
        resources.ApplyResources(Me.BBIElementTextRemoveFormat, "BBIElementTextRemoveFormat")
        Me.BBIElementTextRemoveFormat.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextRemoveFormat.Id = 366
        Me.BBIElementTextRemoveFormat.ImageIndex = 59
        Me.BBIElementTextRemoveFormat.Name = "BBIElementTextRemoveFormat"
        '
        'BBIPageManagementConsole
        '
        resources.ApplyResources(Me.BBIPageManagementConsole, "BBIPageManagementConsole")
        Me.BBIPageManagementConsole.Id = 377
        Me.BBIPageManagementConsole.ImageIndex = 22
        Me.BBIPageManagementConsole.LargeImageIndex = 22
        Me.BBIPageManagementConsole.Name = "BBIPageManagementConsole"
        Me.BBIPageManagementConsole.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BBIElementAdvencedClear
        '
        resources.ApplyResources(Me.BBIElementAdvencedClear, "BBIElementAdvencedClear")
        Me.BBIElementAdvencedClear.CategoryGuid = New System.Guid("044aa5e1-632d-40da-ab27-cf38068c6fc0")
        Me.BBIElementAdvencedClear.Id = 384
        Me.BBIElementAdvencedClear.ImageIndex = 59
        Me.BBIElementAdvencedClear.Name = "BBIElementAdvencedClear"
        '
        'BBIElementTextUnorderedList
        '
        resources.ApplyResources(Me.BBIElementTextUnorderedList, "BBIElementTextUnorderedList")
        Me.BBIElementTextUnorderedList.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextUnorderedList.Id = 385
        Me.BBIElementTextUnorderedList.ImageIndex = 72
        Me.BBIElementTextUnorderedList.Name = "BBIElementTextUnorderedList"
        '
        'BBIElementTextOrderedList
        '
        resources.ApplyResources(Me.BBIElementTextOrderedList, "BBIElementTextOrderedList")
        Me.BBIElementTextOrderedList.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextOrderedList.Id = 386
        Me.BBIElementTextOrderedList.ImageIndex = 73
        Me.BBIElementTextOrderedList.Name = "BBIElementTextOrderedList"
        '
        'BBIElementTextIndent
        '
        resources.ApplyResources(Me.BBIElementTextIndent, "BBIElementTextIndent")
        Me.BBIElementTextIndent.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextIndent.Id = 387
        Me.BBIElementTextIndent.ImageIndex = 71
        Me.BBIElementTextIndent.Name = "BBIElementTextIndent"
        '
        'BBIElementTextOutdent
        '
        resources.ApplyResources(Me.BBIElementTextOutdent, "BBIElementTextOutdent")
        Me.BBIElementTextOutdent.CategoryGuid = New System.Guid("4fcae750-c55a-483d-87ef-1b0c4031e6c6")
        Me.BBIElementTextOutdent.Id = 388
        Me.BBIElementTextOutdent.ImageIndex = 70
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
        Me.PMTextBBISuperscript.Id = 403
        Me.PMTextBBISuperscript.ImageIndex = 67
        Me.PMTextBBISuperscript.Name = "PMTextBBISuperscript"
        '
        'PMTextBBISubscript
        '
        Me.PMTextBBISubscript.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.PMTextBBISubscript, "PMTextBBISubscript")
        Me.PMTextBBISubscript.CategoryGuid = New System.Guid("f275f52e-c1a2-4eba-8cab-66bca34f9ac6")
        Me.PMTextBBISubscript.Id = 402
        Me.PMTextBBISubscript.ImageIndex = 66
        Me.PMTextBBISubscript.Name = "PMTextBBISubscript"
        '
        'PMTextBBIStrikeThrough
        '
        Me.PMTextBBIStrikeThrough.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.PMTextBBIStrikeThrough, "PMTextBBIStrikeThrough")
        Me.PMTextBBIStrikeThrough.CategoryGuid = New System.Guid("f275f52e-c1a2-4eba-8cab-66bca34f9ac6")
        Me.PMTextBBIStrikeThrough.Id = 405
        Me.PMTextBBIStrikeThrough.ImageIndex = 65
        Me.PMTextBBIStrikeThrough.Name = "PMTextBBIStrikeThrough"
        '
        'PMTextBBICharacterPlus
        '
        Me.PMTextBBICharacterPlus.ActAsDropDown = True
        Me.PMTextBBICharacterPlus.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.PMTextBBICharacterPlus, "PMTextBBICharacterPlus")
        Me.PMTextBBICharacterPlus.CategoryGuid = New System.Guid("f275f52e-c1a2-4eba-8cab-66bca34f9ac6")
        Me.PMTextBBICharacterPlus.DropDownControl = Me.GDDSpecialCharacter
        Me.PMTextBBICharacterPlus.Id = 397
        Me.PMTextBBICharacterPlus.ImageIndex = 82
        Me.PMTextBBICharacterPlus.Name = "PMTextBBICharacterPlus"
        '
        'GDDSpecialCharacter
        '
        '
        '
        '
        Me.GDDSpecialCharacter.Gallery.AllowHoverImages = True
        Me.GDDSpecialCharacter.Gallery.CheckDrawMode = DevExpress.XtraBars.Ribbon.Gallery.CheckDrawMode.ImageAndText
        Me.GDDSpecialCharacter.Gallery.ColumnCount = 15
        Me.GDDSpecialCharacter.Gallery.DrawImageBackground = False
        resources.ApplyResources(GalleryItemGroup1, "GalleryItemGroup7")
        resources.ApplyResources(GalleryItemGroup2, "GalleryItemGroup8")
        Me.GDDSpecialCharacter.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup1, GalleryItemGroup2, GalleryItemGroup3})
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
        Me.PMTextBBIInsertImage.Id = 398
        Me.PMTextBBIInsertImage.ImageIndex = 35
        Me.PMTextBBIInsertImage.LargeImageIndex = 35
        Me.PMTextBBIInsertImage.Name = "PMTextBBIInsertImage"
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
        resources.ApplyResources(Me.BIElementModelName, "BIElementModelName")
        Me.BIElementModelName.Glyph = CType(resources.GetObject("BIElementModelName.Glyph"), System.Drawing.Image)
        Me.BIElementModelName.Id = 411
        Me.BIElementModelName.ItemAppearance.Normal.Font = CType(resources.GetObject("BIElementModelName.ItemAppearance.Normal.Font"), System.Drawing.Font)
        Me.BIElementModelName.ItemAppearance.Normal.Options.UseFont = True
        Me.BIElementModelName.Name = "BIElementModelName"
        Me.BIElementModelName.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BBIElementModelPlusSaveNew
        '
        resources.ApplyResources(Me.BBIElementModelPlusSaveNew, "BBIElementModelPlusSaveNew")
        Me.BBIElementModelPlusSaveNew.Glyph = CType(resources.GetObject("BBIElementModelPlusSaveNew.Glyph"), System.Drawing.Image)
        Me.BBIElementModelPlusSaveNew.Id = 409
        Me.BBIElementModelPlusSaveNew.Name = "BBIElementModelPlusSaveNew"
        Me.BBIElementModelPlusSaveNew.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.[Default]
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
        Me.BSIPageDocumentGrid.Id = 434
        Me.BSIPageDocumentGrid.ImageIndex = 40
        Me.BSIPageDocumentGrid.LargeImageIndex = 40
        Me.BSIPageDocumentGrid.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIPageDocumentGridActivate), New DevExpress.XtraBars.LinkPersistInfo(Me.BEIPageDocumentGridWidth), New DevExpress.XtraBars.LinkPersistInfo(Me.BEIPageDocumentGridHeight)})
        Me.BSIPageDocumentGrid.Name = "BSIPageDocumentGrid"
        Me.BSIPageDocumentGrid.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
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
        '
        'BCISelectionCenterV
        '
        resources.ApplyResources(Me.BCISelectionCenterV, "BCISelectionCenterV")
        Me.BCISelectionCenterV.Id = 462
        Me.BCISelectionCenterV.ImageIndex = 50
        Me.BCISelectionCenterV.Name = "BCISelectionCenterV"
        '
        'BCISelectionCenterH
        '
        resources.ApplyResources(Me.BCISelectionCenterH, "BCISelectionCenterH")
        Me.BCISelectionCenterH.Id = 463
        Me.BCISelectionCenterH.ImageIndex = 51
        Me.BCISelectionCenterH.Name = "BCISelectionCenterH"
        '
        'BBIProjectOperations
        '
        Me.BBIProjectOperations.ActAsDropDown = True
        Me.BBIProjectOperations.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIProjectOperations, "BBIProjectOperations")
        Me.BBIProjectOperations.DropDownControl = Me.PMProjOperations
        Me.BBIProjectOperations.Id = 469
        Me.BBIProjectOperations.ImageIndex = 19
        Me.BBIProjectOperations.LargeImageIndex = 19
        Me.BBIProjectOperations.Name = "BBIProjectOperations"
        '
        'PMProjOperations
        '
        Me.PMProjOperations.ItemLinks.Add(Me.BBIProjectHomeImport)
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
        Me.BBIPageStyleSizePubl_Width_Default.BindableChecked = True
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
        Me.BBIPageStyleSizePubl_Height_Default.BindableChecked = True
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
        Me.BBIPageStylesFullScreen.Id = 490
        Me.BBIPageStylesFullScreen.ImageIndex = 38
        Me.BBIPageStylesFullScreen.LargeImageIndex = 38
        Me.BBIPageStylesFullScreen.Name = "BBIPageStylesFullScreen"
        '
        'PMPageResponsive
        '
        Me.PMPageResponsive.ItemLinks.Add(Me.PMPageRespBBIView)
        Me.PMPageResponsive.ItemLinks.Add(Me.BBIPageManagementSections)
        Me.PMPageResponsive.ItemLinks.Add(Me.PMPageRespBBIPageFullScreen)
        Me.PMPageResponsive.ItemLinks.Add(Me.BBIPageStyleSizePubl)
    End Sub

End Class
End Namespace
