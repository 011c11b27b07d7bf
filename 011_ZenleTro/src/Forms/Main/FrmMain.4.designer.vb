Namespace Forms.Main
Partial Friend NotInheritable Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.RepositoryItemFTPProgressBar1.ShowTitle = True
        Me.RepositoryItemFTPProgressBar1.Step = 50
        Me.RepositoryItemFTPProgressBar1.UseParentBackground = True
        '
        'ToolTipCRibbon
        '
        Me.ToolTipCRibbon.AllowHtmlText = True
        Me.ToolTipCRibbon.AutoPopDelay = 10000
        '
        'PMCenterStylesZones
        '
        Me.PMCenterStylesZones.Name = "PMCenterStylesZones"
        Me.PMCenterStylesZones.Ribbon = Me.RibbonControl
        '
        'DockManager
        '
        Me.DockManager.Form = Me
        Me.DockManager.HiddenPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.DockPanelDebugJS, Me.panelContainerMap, Me.PanelContainerSelect})
        Me.DockManager.SerializationOptions.RestoreDockPanelsText = False
        Me.DockManager.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "System.Windows.Forms.StatusBar", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl"})
        '
        'DockPanelDebugJS
        '
        Me.DockPanelDebugJS.Appearance.BackColor = System.Drawing.SystemColors.Control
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
        Me.DockPanelDebugJS.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Top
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
        'panelContainerMap
        '
        Me.panelContainerMap.Controls.Add(Me.DockPanelSite)
        Me.panelContainerMap.Controls.Add(Me.DockPanelElementMap)
        Me.panelContainerMap.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.panelContainerMap.ID = New System.Guid("36def30a-6b12-4025-b6b4-e0f52dc202f2")
        resources.ApplyResources(Me.panelContainerMap, "panelContainerMap")
        Me.panelContainerMap.Name = "panelContainerMap"
        Me.panelContainerMap.OriginalSize = New System.Drawing.Size(155, 200)
        Me.panelContainerMap.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.panelContainerMap.SavedIndex = 0
        Me.panelContainerMap.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Top
        Me.panelContainerMap.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
        '
        'DockPanelSite
        '
        Me.DockPanelSite.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.DockPanelSite.Appearance.Options.UseBackColor = True
        Me.DockPanelSite.Controls.Add(Me.DockPanel2_Container)
        Me.DockPanelSite.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanelSite.ID = New System.Guid("4ed95dd6-51fd-44d4-a244-f7d85a2d39c3")
        resources.ApplyResources(Me.DockPanelSite, "DockPanelSite")
        Me.DockPanelSite.Name = "DockPanelSite"
        Me.DockPanelSite.Options.ShowCloseButton = False
        Me.DockPanelSite.Options.ShowMaximizeButton = False
        Me.DockPanelSite.OriginalSize = New System.Drawing.Size(155, 226)
        Me.DockPanelSite.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Top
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
        Me.DockPanelElementMap.OriginalSize = New System.Drawing.Size(0, -28)
        Me.DockPanelElementMap.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Top
        '
        'ControlContainer3
        '
        Me.ControlContainer3.Controls.Add(Me.CtlElementMap)
        resources.ApplyResources(Me.ControlContainer3, "ControlContainer3")
        Me.ControlContainer3.Name = "ControlContainer3"
        '
        'CtlElementMap
        '
        Me.CtlElementMap.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.CtlElementMap.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.CtlElementMap, "CtlElementMap")
        Me.CtlElementMap.Name = "CtlElementMap"
        Me.CtlElementMap.SelectedNode = Nothing
        '
        'PanelContainerSelect
        '
        Me.PanelContainerSelect.ActiveChild = Me.DockPaneElements
        Me.PanelContainerSelect.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.PanelContainerSelect.Appearance.Options.UseBackColor = True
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
        Me.PanelContainerSelect.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.PanelContainerSelect.SavedIndex = 0
        Me.PanelContainerSelect.Tabbed = True
        Me.PanelContainerSelect.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Top
        Me.PanelContainerSelect.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
        '
        'DockPaneElements
        '
        Me.DockPaneElements.Appearance.BackColor = System.Drawing.Color.FromArgb(247, 245, 241)
        Me.DockPaneElements.Appearance.Options.UseBackColor = True
        Me.DockPaneElements.Controls.Add(Me.DockPanel1_Container)
        Me.DockPaneElements.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPaneElements.FloatSize = New System.Drawing.Size(249, 365)
        Me.DockPaneElements.FloatVertical = True
        Me.DockPaneElements.ID = New System.Guid("ecb4e61e-c630-4426-b497-de9311b85b91")
        resources.ApplyResources(Me.DockPaneElements, "DockPaneElements")
        Me.DockPaneElements.Name = "DockPaneElements"
        Me.DockPaneElements.Options.ShowCloseButton = False
        Me.DockPaneElements.Options.ShowMaximizeButton = False
        Me.DockPaneElements.OriginalSize = New System.Drawing.Size(249, 402)
        Me.DockPaneElements.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Top
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.Controls.Add(Me.CtlToolsBox)
        resources.ApplyResources(Me.DockPanel1_Container, "DockPanel1_Container")
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        '
        'CtlToolsBox
        '
        resources.ApplyResources(Me.CtlToolsBox, "CtlToolsBox")
        Me.CtlToolsBox.Name = "CtlToolsBox"
        Me.CtlToolsBox.TabStop = False
        '
        'DockPanelPack
        '
        Me.DockPanelPack.Controls.Add(Me.ControlContainer4)
        Me.DockPanelPack.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanelPack.ID = New System.Guid("97d0c7d2-1212-4a78-bce8-7fec3b0d40a0")
        resources.ApplyResources(Me.DockPanelPack, "DockPanelPack")
        Me.DockPanelPack.Name = "DockPanelPack"
        Me.DockPanelPack.OriginalSize = New System.Drawing.Size(249, 402)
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
        Me.DockPanelProperty.Appearance.BackColor = System.Drawing.Color.FromArgb(247, 245, 241)
        Me.DockPanelProperty.Appearance.Options.UseBackColor = True
        Me.DockPanelProperty.Controls.Add(Me.DockPanel3_Container)
        Me.DockPanelProperty.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanelProperty.FloatVertical = True
        Me.DockPanelProperty.ID = New System.Guid("ca12813e-6313-4f61-84df-d1d984d59de6")
        resources.ApplyResources(Me.DockPanelProperty, "DockPanelProperty")
        Me.DockPanelProperty.Name = "DockPanelProperty"
        Me.DockPanelProperty.Options.ShowCloseButton = False
        Me.DockPanelProperty.Options.ShowMaximizeButton = False
        Me.DockPanelProperty.OriginalSize = New System.Drawing.Size(249, 402)
        Me.DockPanelProperty.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Top
        '
        'DockPanel3_Container
        '
        Me.DockPanel3_Container.Controls.Add(Me.CtlProperty)
        resources.ApplyResources(Me.DockPanel3_Container, "DockPanel3_Container")
        Me.DockPanel3_Container.Name = "DockPanel3_Container"
        '
        'CtlProperty
        '
        Me.CtlProperty.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.CtlProperty.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.CtlProperty, "CtlProperty")
        Me.CtlProperty.Name = "CtlProperty"
        Me.CtlProperty.TabStop = False
        '
        'DockPanelStyles
        '
        Me.DockPanelStyles.Appearance.BackColor = System.Drawing.Color.FromArgb(247, 245, 241)
        Me.DockPanelStyles.Appearance.Options.UseBackColor = True
        Me.DockPanelStyles.Controls.Add(Me.ControlContainer1)
        Me.DockPanelStyles.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanelStyles.FloatSize = New System.Drawing.Size(195, 243)
        Me.DockPanelStyles.FloatVertical = True
        Me.DockPanelStyles.ID = New System.Guid("67fb9bb0-387b-4600-9e89-80b4951ab97a")
        resources.ApplyResources(Me.DockPanelStyles, "DockPanelStyles")
        Me.DockPanelStyles.Name = "DockPanelStyles"
        Me.DockPanelStyles.Options.ShowCloseButton = False
        Me.DockPanelStyles.Options.ShowMaximizeButton = False
        Me.DockPanelStyles.OriginalSize = New System.Drawing.Size(249, 402)
        Me.DockPanelStyles.TabsPosition = DevExpress.XtraBars.Docking.TabsPosition.Top
        '
        'ControlContainer1
        '
        Me.ControlContainer1.Controls.Add(Me.CtlStyles)
        resources.ApplyResources(Me.ControlContainer1, "ControlContainer1")
        Me.ControlContainer1.Name = "ControlContainer1"
        '
        'CtlStyles
        '
        Me.CtlStyles.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.CtlStyles.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.CtlStyles, "CtlStyles")
        Me.CtlStyles.Name = "CtlStyles"
        Me.CtlStyles.TabStop = False
        '
        'XtraTabbedMdiManager
        '
        Me.XtraTabbedMdiManager.ClosePageButtonShowMode = DevExpress.XtraTab.ClosePageButtonShowMode.InAllTabPageHeaders
        Me.XtraTabbedMdiManager.MdiParent = Me
        '
        'BarEditItem4
        '
        Me.BarEditItem4.CategoryGuid = New System.Guid("d33f56ca-f660-430d-a413-91d2cf50805e")
        Me.BarEditItem4.Edit = Me.RepositoryItemFTPProgressBar1
        Me.BarEditItem4.EditHeight = 10
        Me.BarEditItem4.Id = 30
        Me.BarEditItem4.Name = "BarEditItem4"
        resources.ApplyResources(Me.BarEditItem4, "BarEditItem4")
        '
        'BarEditItem5
        '
        Me.BarEditItem5.CategoryGuid = New System.Guid("d33f56ca-f660-430d-a413-91d2cf50805e")
        Me.BarEditItem5.Edit = Me.RepositoryItemFTPProgressBar1
        Me.BarEditItem5.EditHeight = 10
        Me.BarEditItem5.Id = 30
        Me.BarEditItem5.Name = "BarEditItem5"
        resources.ApplyResources(Me.BarEditItem5, "BarEditItem5")
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BarStaticItem1.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.BarStaticItem1, "BarStaticItem1")
        Me.BarStaticItem1.CategoryGuid = New System.Guid("d33f56ca-f660-430d-a413-91d2cf50805e")
        Me.BarStaticItem1.Id = 33
        Me.BarStaticItem1.Name = "BarStaticItem1"
        Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near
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
        'FrmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RibbonControl)
        Me.DoubleBuffered = False
        Me.IsMdiContainer = True
        Me.Name = "FrmMain"
        Me.Ribbon = Me.RibbonControl
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ApplicationMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDFont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDFontBEINameEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDColorBEIColorEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDDColorBEIOpacityEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMLanguage, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.RepositoryItemFTPProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMCenterStylesZones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DockManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanelDebugJS.ResumeLayout(False)
        Me.ControlContainer2.ResumeLayout(False)
        Me.ControlContainer2.PerformLayout()
        Me.panelContainerMap.ResumeLayout(False)
        Me.DockPanelSite.ResumeLayout(False)
        Me.DockPanel2_Container.ResumeLayout(False)
        Me.DockPanelElementMap.ResumeLayout(False)
        Me.ControlContainer3.ResumeLayout(False)
        Me.PanelContainerSelect.ResumeLayout(False)
        Me.DockPaneElements.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        Me.DockPanelPack.ResumeLayout(False)
        Me.ControlContainer4.ResumeLayout(False)
        Me.DockPanelProperty.ResumeLayout(False)
        Me.DockPanel3_Container.ResumeLayout(False)
        Me.DockPanelStyles.ResumeLayout(False)
        Me.ControlContainer1.ResumeLayout(False)
        CType(Me.XtraTabbedMdiManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
