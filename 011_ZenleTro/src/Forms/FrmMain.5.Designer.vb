Namespace Forms
Partial Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.DockPanelDebugJS.Appearance.BackColor = CType(resources.GetObject("DockPanelDebugJS.Appearance.BackColor"), System.Drawing.Color)
        Me.DockPanelDebugJS.Appearance.Options.UseBackColor = True
        Me.DockPanelDebugJS.Controls.Add(Me.ControlContainer2)
        Me.DockPanelDebugJS.Dock = DevExpress.XtraBars.Docking.DockingStyle.Bottom
        Me.DockPanelDebugJS.FloatVertical = True
        Me.DockPanelDebugJS.ID = New System.Guid("6ddd3357-c633-4a9b-9b7c-5ba0a4ab8a01")
        resources.ApplyResources(Me.DockPanelDebugJS, "DockPanelDebugJS")
        Me.DockPanelDebugJS.Name = "DockPanelDebugJS"
        Me.DockPanelDebugJS.OriginalSize = New System.Drawing.Size(200, 128)
        Me.DockPanelDebugJS.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Bottom
        Me.DockPanelDebugJS.SavedIndex = 0
        Me.DockPanelDebugJS.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Bottom
        Me.DockPanelDebugJS.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
        '
        'ControlContainer2
        '
        Me.ControlContainer2.Controls.Add(Me.CtlDebugJS)
        resources.ApplyResources(Me.ControlContainer2, "ControlContainer2")
        Me.ControlContainer2.Name = "ControlContainer2"
        '
        'CtlDebugJS
        '
        resources.ApplyResources(Me.CtlDebugJS, "CtlDebugJS")
        Me.CtlDebugJS.Name = "CtlDebugJS"
        '
        'PanelContainerSelect
        '
        Me.PanelContainerSelect.ActiveChild = Me.DockPaneElements
        Me.PanelContainerSelect.Controls.Add(Me.DockPaneElements)
        Me.PanelContainerSelect.Controls.Add(Me.DockPanelPack)
        Me.PanelContainerSelect.Controls.Add(Me.DockPanelProperty)
        Me.PanelContainerSelect.Controls.Add(Me.DockPanelStyles)
        Me.PanelContainerSelect.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.PanelContainerSelect.FloatVertical = True
        Me.PanelContainerSelect.ID = New System.Guid("34933663-9b09-44da-a6cb-b40f0a76483f")
        resources.ApplyResources(Me.PanelContainerSelect, "PanelContainerSelect")
        Me.PanelContainerSelect.Name = "PanelContainerSelect"
        Me.PanelContainerSelect.OriginalSize = New System.Drawing.Size(255, 200)
        Me.PanelContainerSelect.Tabbed = True
        Me.PanelContainerSelect.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Bottom
        '
        'DockPaneElements
        '
        Me.DockPaneElements.Controls.Add(Me.DockPanel1_Container)
        Me.DockPaneElements.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPaneElements.FloatSize = New System.Drawing.Size(249, 365)
        Me.DockPaneElements.FloatVertical = True
        Me.DockPaneElements.ID = New System.Guid("ecb4e61e-c630-4426-b497-de9311b85b91")
        resources.ApplyResources(Me.DockPaneElements, "DockPaneElements")
        Me.DockPaneElements.Name = "DockPaneElements"
        Me.DockPaneElements.Options.AllowDockBottom = False
        Me.DockPaneElements.Options.AllowDockTop = False
        Me.DockPaneElements.Options.FloatOnDblClick = False
        Me.DockPaneElements.Options.ShowCloseButton = False
        Me.DockPaneElements.Options.ShowMaximizeButton = False
        Me.DockPaneElements.OriginalSize = New System.Drawing.Size(246, 226)
        Me.DockPaneElements.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Bottom
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.Controls.Add(Me.CtlToolsBox)
        resources.ApplyResources(Me.DockPanel1_Container, "DockPanel1_Container")
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        '
        'DockPanelPack
        '
        Me.DockPanelPack.Controls.Add(Me.ControlContainer4)
        Me.DockPanelPack.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanelPack.ID = New System.Guid("97d0c7d2-1212-4a78-bce8-7fec3b0d40a0")
        resources.ApplyResources(Me.DockPanelPack, "DockPanelPack")
        Me.DockPanelPack.Name = "DockPanelPack"
        Me.DockPanelPack.OriginalSize = New System.Drawing.Size(246, 226)
        '
        'ControlContainer4
        '
        Me.ControlContainer4.Controls.Add(Me.CtlElementPack)
        resources.ApplyResources(Me.ControlContainer4, "ControlContainer4")
        Me.ControlContainer4.Name = "ControlContainer4"
        '
        'CtlElementPack
        '
        resources.ApplyResources(Me.CtlElementPack, "CtlElementPack")
        Me.CtlElementPack.Name = "CtlElementPack"
        '
        'DockPanelProperty
        '
        Me.DockPanelProperty.Controls.Add(Me.DockPanel3_Container)
        Me.DockPanelProperty.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanelProperty.FloatVertical = True
        Me.DockPanelProperty.ID = New System.Guid("ca12813e-6313-4f61-84df-d1d984d59de6")
        resources.ApplyResources(Me.DockPanelProperty, "DockPanelProperty")
        Me.DockPanelProperty.Name = "DockPanelProperty"
        Me.DockPanelProperty.Options.ShowCloseButton = False
        Me.DockPanelProperty.Options.ShowMaximizeButton = False
        Me.DockPanelProperty.OriginalSize = New System.Drawing.Size(246, 226)
        Me.DockPanelProperty.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Bottom
        '
        'DockPanel3_Container
        '
        Me.DockPanel3_Container.Controls.Add(Me.CtlProperty)
        resources.ApplyResources(Me.DockPanel3_Container, "DockPanel3_Container")
        Me.DockPanel3_Container.Name = "DockPanel3_Container"
        '
        'CtlProperty
        '
        Me.CtlProperty.Appearance.BackColor = CType(resources.GetObject("CtlProperty.Appearance.BackColor"), System.Drawing.Color)
        Me.CtlProperty.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.CtlProperty, "CtlProperty")
        Me.CtlProperty.Name = "CtlProperty"
        Me.CtlProperty.TabStop = False
        '
        'DockPanelStyles
        '
        Me.DockPanelStyles.Controls.Add(Me.ControlContainer1)
        Me.DockPanelStyles.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanelStyles.FloatSize = New System.Drawing.Size(195, 243)
        Me.DockPanelStyles.FloatVertical = True
        Me.DockPanelStyles.ID = New System.Guid("67fb9bb0-387b-4600-9e89-80b4951ab97a")
        resources.ApplyResources(Me.DockPanelStyles, "DockPanelStyles")
        Me.DockPanelStyles.Name = "DockPanelStyles"
        Me.DockPanelStyles.Options.ShowCloseButton = False
        Me.DockPanelStyles.Options.ShowMaximizeButton = False
        Me.DockPanelStyles.OriginalSize = New System.Drawing.Size(246, 226)
        Me.DockPanelStyles.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Bottom
        '
        'ControlContainer1
        '
        Me.ControlContainer1.Controls.Add(Me.CtlStyles)
        resources.ApplyResources(Me.ControlContainer1, "ControlContainer1")
        Me.ControlContainer1.Name = "ControlContainer1"
        '
        'CtlStyles
        '
        Me.CtlStyles.Appearance.BackColor = CType(resources.GetObject("CtlStyles.Appearance.BackColor"), System.Drawing.Color)
        Me.CtlStyles.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.CtlStyles, "CtlStyles")
        Me.CtlStyles.Name = "CtlStyles"
        Me.CtlStyles.TabStop = False
        '
        'panelContainerMap
        '
        Me.panelContainerMap.Controls.Add(Me.DockPanelSite)
        Me.panelContainerMap.Controls.Add(Me.DockPanelElementMap)
        Me.panelContainerMap.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.panelContainerMap.ID = New System.Guid("36def30a-6b12-4025-b6b4-e0f52dc202f2")
        resources.ApplyResources(Me.panelContainerMap, "panelContainerMap")
        Me.panelContainerMap.Name = "panelContainerMap"
        Me.panelContainerMap.OriginalSize = New System.Drawing.Size(155, 200)
        Me.panelContainerMap.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Bottom
        '
        'DockPanelSite
        '
        Me.DockPanelSite.Controls.Add(Me.DockPanel2_Container)
        Me.DockPanelSite.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanelSite.ID = New System.Guid("4ed95dd6-51fd-44d4-a244-f7d85a2d39c3")
        resources.ApplyResources(Me.DockPanelSite, "DockPanelSite")
        Me.DockPanelSite.Name = "DockPanelSite"
        Me.DockPanelSite.Options.ShowCloseButton = False
        Me.DockPanelSite.Options.ShowMaximizeButton = False
        Me.DockPanelSite.OriginalSize = New System.Drawing.Size(155, 133)
        Me.DockPanelSite.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Bottom
        '
        'DockPanel2_Container
        '
        Me.DockPanel2_Container.Controls.Add(Me.CtldXSiteMap)
        resources.ApplyResources(Me.DockPanel2_Container, "DockPanel2_Container")
        Me.DockPanel2_Container.Name = "DockPanel2_Container"
        '
        'CtldXSiteMap
        '
        resources.ApplyResources(Me.CtldXSiteMap, "CtldXSiteMap")
        Me.CtldXSiteMap.Name = "CtldXSiteMap"
        Me.CtldXSiteMap.SelectedNode = Nothing
        '
        'DockPanelElementMap
        '
        Me.DockPanelElementMap.Controls.Add(Me.ControlContainer3)
        Me.DockPanelElementMap.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanelElementMap.FloatSize = New System.Drawing.Size(160, 277)
        Me.DockPanelElementMap.ID = New System.Guid("52e9ddd0-ad0f-4daf-b2b5-beecbc2cf622")
        resources.ApplyResources(Me.DockPanelElementMap, "DockPanelElementMap")
        Me.DockPanelElementMap.Name = "DockPanelElementMap"
        Me.DockPanelElementMap.Options.FloatOnDblClick = False
        Me.DockPanelElementMap.Options.ShowCloseButton = False
        Me.DockPanelElementMap.Options.ShowMaximizeButton = False
        Me.DockPanelElementMap.OriginalSize = New System.Drawing.Size(155, 148)
        Me.DockPanelElementMap.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Bottom
        '
        'ControlContainer3
        '
        Me.ControlContainer3.Controls.Add(Me.CtlElementMap)
        resources.ApplyResources(Me.ControlContainer3, "ControlContainer3")
        Me.ControlContainer3.Name = "ControlContainer3"
        '
        'CtlElementMap
        '
        Me.CtlElementMap.Appearance.BackColor = CType(resources.GetObject("CtlElementMap.Appearance.BackColor"), System.Drawing.Color)
        Me.CtlElementMap.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.CtlElementMap, "CtlElementMap")
        Me.CtlElementMap.Name = "CtlElementMap"
        Me.CtlElementMap.SelectedNode = Nothing
        '
        'DockPanelCode
        '
        Me.DockPanelCode.Controls.Add(Me.ControlContainer5)
        SerializableAppearanceObject1.Options.UseTextOptions = True
        SerializableAppearanceObject1.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.DockPanelCode.CustomHeaderButtons.AddRange(New DevExpress.XtraBars.Docking2010.IButton() {New DevExpress.XtraBars.Docking.CustomHeaderButton(resources.GetString("DockPanelCode.CustomHeaderButtons"), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons1"), System.Drawing.Image), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons2"), Integer), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons3"), DevExpress.XtraBars.Docking2010.HorizontalImageLocation), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons4"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("DockPanelCode.CustomHeaderButtons5"), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons6"), Boolean), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons7"), Integer), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons8"), Boolean), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons9"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons10"), Boolean), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons11"), Boolean), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons12"), Boolean), SerializableAppearanceObject1, resources.GetObject("DockPanelCode.CustomHeaderButtons13"), resources.GetString("DockPanelCode.CustomHeaderButtons14"), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons15"), Integer)), New DevExpress.XtraBars.Docking.CustomHeaderButton(resources.GetString("DockPanelCode.CustomHeaderButtons16"), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons17"), System.Drawing.Image), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons18"), Integer), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons19"), DevExpress.XtraBars.Docking2010.HorizontalImageLocation), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons20"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("DockPanelCode.CustomHeaderButtons21"), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons22"), Boolean), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons23"), Integer), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons24"), Boolean), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons25"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons26"), Boolean), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons27"), Boolean), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons28"), Boolean), SerializableAppearanceObject4, resources.GetObject("DockPanelCode.CustomHeaderButtons29"), resources.GetString("DockPanelCode.CustomHeaderButtons30"), CType(resources.GetObject("DockPanelCode.CustomHeaderButtons31"), Integer))})
        Me.DockPanelCode.Dock = DevExpress.XtraBars.Docking.DockingStyle.Bottom
        Me.DockPanelCode.FloatVertical = True
        Me.DockPanelCode.ID = New System.Guid("55886654-95dd-4d2f-b4dd-4f82eacdaeea")
        resources.ApplyResources(Me.DockPanelCode, "DockPanelCode")
        Me.DockPanelCode.Name = "DockPanelCode"
        Me.DockPanelCode.Options.AllowDockLeft = False
        Me.DockPanelCode.Options.AllowDockRight = False
        Me.DockPanelCode.Options.AllowDockTop = False
        Me.DockPanelCode.Options.FloatOnDblClick = False
        Me.DockPanelCode.Options.ShowAutoHideButton = False
        Me.DockPanelCode.OriginalSize = New System.Drawing.Size(200, 117)
        '
        'ControlContainer5
        '
        resources.ApplyResources(Me.ControlContainer5, "ControlContainer5")
        Me.ControlContainer5.Name = "ControlContainer5"
        '
        'BarEditItem4
        '
        Me.BarEditItem4.CategoryGuid = New System.Guid("d33f56ca-f660-430d-a413-91d2cf50805e")
        Me.BarEditItem4.Edit = Me.RepositoryItemFTPProgressBar1
        Me.BarEditItem4.EditHeight = 10
        resources.ApplyResources(Me.BarEditItem4, "BarEditItem4")
        Me.BarEditItem4.Id = 30
        Me.BarEditItem4.Name = "BarEditItem4"
        '
        'BarEditItem5
        '
        Me.BarEditItem5.CategoryGuid = New System.Guid("d33f56ca-f660-430d-a413-91d2cf50805e")
        Me.BarEditItem5.Edit = Me.RepositoryItemFTPProgressBar1
        Me.BarEditItem5.EditHeight = 10
        resources.ApplyResources(Me.BarEditItem5, "BarEditItem5")
        Me.BarEditItem5.Id = 30
        Me.BarEditItem5.Name = "BarEditItem5"
        '
        'BarStaticItem1
        '
        resources.ApplyResources(Me.BarStaticItem1, "BarStaticItem1")
        Me.BarStaticItem1.CategoryGuid = New System.Guid("d33f56ca-f660-430d-a413-91d2cf50805e")
        Me.BarStaticItem1.Id = 33
        Me.BarStaticItem1.ItemAppearance.Normal.Font = CType(resources.GetObject("BarStaticItem1.ItemAppearance.Normal.Font"), System.Drawing.Font)
        Me.BarStaticItem1.ItemAppearance.Normal.Options.UseFont = True
        Me.BarStaticItem1.Name = "BarStaticItem1"
        Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near
        Me.BarStaticItem1.Width = 300
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        resources.ApplyResources(Me.RibbonPageGroup1, "RibbonPageGroup1")
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        resources.ApplyResources(Me.RibbonPageGroup2, "RibbonPageGroup2")
        '
        'BarButtonGroup4
        '
        resources.ApplyResources(Me.BarButtonGroup4, "BarButtonGroup4")
        Me.BarButtonGroup4.Id = 0
        Me.BarButtonGroup4.ItemLinks.Add(Me.BBIElementTextFontName)
        Me.BarButtonGroup4.ItemLinks.Add(Me.BBIElementTextFontColor)
        Me.BarButtonGroup4.Name = "BarButtonGroup4"
        '
        'BarButtonItem3
        '
        resources.ApplyResources(Me.BarButtonItem3, "BarButtonItem3")
        Me.BarButtonItem3.Glyph = CType(resources.GetObject("BarButtonItem3.Glyph"), System.Drawing.Image)
        Me.BarButtonItem3.Id = 303
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'TimerCheckVersion
        '
        Me.TimerCheckVersion.Enabled = True
        Me.TimerCheckVersion.Interval = 3000
        '
        'TimerError
        '
        Me.TimerError.Enabled = True
        Me.TimerError.Interval = 1000
        '
        'BarCheckItem2
        '
        resources.ApplyResources(Me.BarCheckItem2, "BarCheckItem2")
        Me.BarCheckItem2.GroupIndex = 9587
        Me.BarCheckItem2.Id = 498
        Me.BarCheckItem2.Name = "BarCheckItem2"
        '
        'BarCheckItem3
        '
        resources.ApplyResources(Me.BarCheckItem3, "BarCheckItem3")
        Me.BarCheckItem3.GroupIndex = 9587
        Me.BarCheckItem3.Id = 499
        Me.BarCheckItem3.Name = "BarCheckItem3"
        '
        'BCISizeWidthPx
        '
        Me.BCISizeWidthPx.GroupIndex = 9587
        Me.BCISizeWidthPx.Id = 497
        Me.BCISizeWidthPx.Name = "BCISizeWidthPx"
        '
        'BCISizeWidthPercent
        '
        Me.BCISizeWidthPercent.GroupIndex = 9587
        Me.BCISizeWidthPercent.Id = 498
        Me.BCISizeWidthPercent.Name = "BCISizeWidthPercent"
        '
        'DefaultLook
        '
        Me.DefaultLook.LookAndFeel.SkinName = "ZendeNix"
        '
        'PMTabHeader
        '
        Me.PMTabHeader.ItemLinks.Add(Me.PMTabHeaderClose)
        Me.PMTabHeader.ItemLinks.Add(Me.PMTabHeaderCloseOthers)
        Me.PMTabHeader.Name = "PMTabHeader"
        Me.PMTabHeader.Ribbon = Me.RibbonControl
        '
        'AdornerUIManager
        '
        Me.AdornerUIManager.Owner = Me
        '
        'DocumentManager
        '
        Me.DocumentManager.BarAndDockingController = Me.BarAndDockingController
        Me.DocumentManager.MdiParent = Me
        Me.DocumentManager.MenuManager = Me.RibbonControl
        Me.DocumentManager.View = Me.TabbedView
        Me.DocumentManager.ViewCollection.AddRange(New DevExpress.XtraBars.Docking2010.Views.BaseView() {Me.TabbedView})
        '
        'TabbedView
        '
        Me.TabbedView.RootContainer.Element = Nothing
        '
        'FrmMain
        '
        Me.AllowFormGlass = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DockPanelCode)
        Me.Controls.Add(Me.panelContainerMap)
        Me.Controls.Add(Me.PanelContainerSelect)
        Me.Controls.Add(Me.RibbonControl)
        Me.FormBorderEffect = DevExpress.XtraEditors.FormBorderEffect.Glow
        Me.IsMdiContainer = True
        Me.Name = "FrmMain"
        Me.Ribbon = Me.RibbonControl
        Me.ShowIcon = False
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ApplicationMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarAndDockingController, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SkinsImages16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDFont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDFontBEINameEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDColorBEIColorEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDColorBEIOpacityEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMBorderSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMBorderSizeBEISizeEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMBorderStyle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMBackRepeat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMStylesZones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMStylesZonesStates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMListServerScripts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDSpecialCharacter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMProjOperations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMPageResponsive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMMediaQuery, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMElemSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMUserSpace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SkinsImages32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemFTPProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMCenterStylesZones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DockManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanelDebugJS.ResumeLayout(False)
        Me.ControlContainer2.ResumeLayout(False)
        Me.ControlContainer2.PerformLayout()
        Me.PanelContainerSelect.ResumeLayout(False)
        Me.DockPaneElements.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        Me.DockPanelPack.ResumeLayout(False)
        Me.ControlContainer4.ResumeLayout(False)
        Me.DockPanelProperty.ResumeLayout(False)
        Me.DockPanel3_Container.ResumeLayout(False)
        Me.DockPanelStyles.ResumeLayout(False)
        Me.ControlContainer1.ResumeLayout(False)
        Me.panelContainerMap.ResumeLayout(False)
        Me.DockPanelSite.ResumeLayout(False)
        Me.DockPanel2_Container.ResumeLayout(False)
        Me.DockPanelElementMap.ResumeLayout(False)
        Me.ControlContainer3.ResumeLayout(False)
        Me.DockPanelCode.ResumeLayout(False)
        CType(Me.PMTabHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AdornerUIManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabbedView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
End Namespace
