Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlStyles
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlStyles))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip8 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem8 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem6 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip7 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem7 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip11 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem11 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem11 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip9 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem9 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem9 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip10 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem10 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem10 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip12 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem12 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem12 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Me.TabStyles = New DevExpress.XtraTab.XtraTabControl
        Me.TabModels = New DevExpress.XtraTab.XtraTabPage
        Me.CtlStylesSkins = New ZenleTro.Controls.CtlStylesSkins
        Me.TabCSS = New DevExpress.XtraTab.XtraTabPage
        Me.CtlStylesCss = New ZenleTro.Controls.CtlStylesCss
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.BarStyles = New DevExpress.XtraBars.Bar
        Me.BBISaveModel = New DevExpress.XtraBars.BarButtonItem
        Me.BBIReset = New DevExpress.XtraBars.BarButtonItem
        Me.BSITools = New DevExpress.XtraBars.BarSubItem
        Me.BBICadreEdit = New DevExpress.XtraBars.BarButtonItem
        Me.BBIEdit = New DevExpress.XtraBars.BarButtonItem
        Me.BBIDelete = New DevExpress.XtraBars.BarButtonItem
        Me.BSI_import = New DevExpress.XtraBars.BarSubItem
        Me.BBI_Import = New DevExpress.XtraBars.BarButtonItem
        Me.BBIWebImport = New DevExpress.XtraBars.BarButtonItem
        Me.BSIExport = New DevExpress.XtraBars.BarSubItem
        Me.BBI_localExport = New DevExpress.XtraBars.BarButtonItem
        Me.BBI_siteExport = New DevExpress.XtraBars.BarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.BBIExport = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem
        Me.ICLocalModels48x48 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar
        Me.Bar1 = New DevExpress.XtraBars.Bar
        CType(Me.TabStyles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabStyles.SuspendLayout()
        Me.TabModels.SuspendLayout()
        Me.TabCSS.SuspendLayout()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ICLocalModels48x48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabStyles
        '
        Me.TabStyles.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.TabStyles.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.TabStyles, "TabStyles")
        Me.TabStyles.Name = "TabStyles"
        Me.TabStyles.SelectedTabPage = Me.TabModels
        Me.TabStyles.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TabModels, Me.TabCSS})
        '
        'TabModels
        '
        Me.TabModels.Controls.Add(Me.CtlStylesSkins)
        Me.TabModels.Name = "TabModels"
        resources.ApplyResources(Me.TabModels, "TabModels")
        '
        'CtlStylesSkins
        '
        resources.ApplyResources(Me.CtlStylesSkins, "CtlStylesSkins")
        Me.CtlStylesSkins.Name = "CtlStylesSkins"
        '
        'TabCSS
        '
        Me.TabCSS.Controls.Add(Me.CtlStylesCss)
        Me.TabCSS.Name = "TabCSS"
        resources.ApplyResources(Me.TabCSS, "TabCSS")
        '
        'CtlStylesCss
        '
        resources.ApplyResources(Me.CtlStylesCss, "CtlStylesCss")
        Me.CtlStylesCss.Name = "CtlStylesCss"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.BarStyles})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIReset, Me.BSITools, Me.BBICadreEdit, Me.BBIExport, Me.BBISaveModel, Me.BarButtonItem1, Me.BBIDelete, Me.BBIEdit, Me.BSIExport, Me.BBI_localExport, Me.BBI_siteExport, Me.BSI_import, Me.BBI_Import, Me.BBIWebImport})
        Me.BarManager1.MainMenu = Me.BarStyles
        Me.BarManager1.MaxItemId = 28
        '
        'BarStyles
        '
        Me.BarStyles.BarName = "Main menu"
        Me.BarStyles.DockCol = 0
        Me.BarStyles.DockRow = 0
        Me.BarStyles.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.BarStyles.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBISaveModel), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIReset), New DevExpress.XtraBars.LinkPersistInfo(Me.BSITools), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDelete), New DevExpress.XtraBars.LinkPersistInfo(Me.BSI_import), New DevExpress.XtraBars.LinkPersistInfo(Me.BSIExport)})
        Me.BarStyles.OptionsBar.AllowQuickCustomization = False
        Me.BarStyles.OptionsBar.DisableClose = True
        Me.BarStyles.OptionsBar.DisableCustomization = True
        Me.BarStyles.OptionsBar.DrawDragBorder = False
        Me.BarStyles.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.BarStyles, "BarStyles")
        '
        'BBISaveModel
        '
        resources.ApplyResources(Me.BBISaveModel, "BBISaveModel")
        Me.BBISaveModel.Glyph = CType(resources.GetObject("BBISaveModel.Glyph"), System.Drawing.Image)
        Me.BBISaveModel.Id = 11
        Me.BBISaveModel.Name = "BBISaveModel"
        Me.BBISaveModel.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        ToolTipTitleItem1.Appearance.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        ToolTipTitleItem1.Appearance.Options.UseImage = True
        resources.ApplyResources(ToolTipTitleItem1, "ToolTipTitleItem1")
        ToolTipItem1.LeftIndent = 6
        resources.ApplyResources(ToolTipItem1, "ToolTipItem1")
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.BBISaveModel.SuperTip = SuperToolTip1
        '
        'BBIReset
        '
        resources.ApplyResources(Me.BBIReset, "BBIReset")
        Me.BBIReset.Glyph = CType(resources.GetObject("BBIReset.Glyph"), System.Drawing.Image)
        Me.BBIReset.Id = 2
        Me.BBIReset.Name = "BBIReset"
        Me.BBIReset.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        ToolTipTitleItem2.Appearance.Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        ToolTipTitleItem2.Appearance.Options.UseImage = True
        resources.ApplyResources(ToolTipTitleItem2, "ToolTipTitleItem2")
        ToolTipItem2.LeftIndent = 6
        resources.ApplyResources(ToolTipItem2, "ToolTipItem2")
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem2)
        Me.BBIReset.SuperTip = SuperToolTip2
        '
        'BSITools
        '
        resources.ApplyResources(Me.BSITools, "BSITools")
        Me.BSITools.Glyph = CType(resources.GetObject("BSITools.Glyph"), System.Drawing.Image)
        Me.BSITools.Id = 3
        Me.BSITools.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBICadreEdit)})
        Me.BSITools.Name = "BSITools"
        Me.BSITools.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        resources.ApplyResources(ToolTipTitleItem3, "ToolTipTitleItem3")
        ToolTipItem3.LeftIndent = 6
        resources.ApplyResources(ToolTipItem3, "ToolTipItem3")
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        SuperToolTip3.Items.Add(ToolTipItem3)
        Me.BSITools.SuperTip = SuperToolTip3
        '
        'BBICadreEdit
        '
        resources.ApplyResources(Me.BBICadreEdit, "BBICadreEdit")
        Me.BBICadreEdit.Glyph = CType(resources.GetObject("BBICadreEdit.Glyph"), System.Drawing.Image)
        Me.BBICadreEdit.Id = 4
        Me.BBICadreEdit.Name = "BBICadreEdit"
        '
        'BBIEdit
        '
        resources.ApplyResources(Me.BBIEdit, "BBIEdit")
        Me.BBIEdit.Glyph = CType(resources.GetObject("BBIEdit.Glyph"), System.Drawing.Image)
        Me.BBIEdit.Id = 20
        Me.BBIEdit.Name = "BBIEdit"
        resources.ApplyResources(ToolTipTitleItem4, "ToolTipTitleItem4")
        ToolTipItem4.LeftIndent = 6
        resources.ApplyResources(ToolTipItem4, "ToolTipItem4")
        SuperToolTip4.Items.Add(ToolTipTitleItem4)
        SuperToolTip4.Items.Add(ToolTipItem4)
        Me.BBIEdit.SuperTip = SuperToolTip4
        '
        'BBIDelete
        '
        resources.ApplyResources(Me.BBIDelete, "BBIDelete")
        Me.BBIDelete.Glyph = CType(resources.GetObject("BBIDelete.Glyph"), System.Drawing.Image)
        Me.BBIDelete.Id = 16
        Me.BBIDelete.Name = "BBIDelete"
        resources.ApplyResources(ToolTipTitleItem5, "ToolTipTitleItem5")
        ToolTipItem5.LeftIndent = 6
        resources.ApplyResources(ToolTipItem5, "ToolTipItem5")
        SuperToolTip5.Items.Add(ToolTipTitleItem5)
        SuperToolTip5.Items.Add(ToolTipItem5)
        Me.BBIDelete.SuperTip = SuperToolTip5
        '
        'BSI_import
        '
        resources.ApplyResources(Me.BSI_import, "BSI_import")
        Me.BSI_import.Glyph = CType(resources.GetObject("BSI_import.Glyph"), System.Drawing.Image)
        Me.BSI_import.Id = 24
        Me.BSI_import.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Import), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIWebImport)})
        Me.BSI_import.Name = "BSI_import"
        Me.BSI_import.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        resources.ApplyResources(ToolTipTitleItem8, "ToolTipTitleItem8")
        ToolTipItem8.LeftIndent = 6
        resources.ApplyResources(ToolTipItem8, "ToolTipItem8")
        SuperToolTip8.Items.Add(ToolTipTitleItem8)
        SuperToolTip8.Items.Add(ToolTipItem8)
        Me.BSI_import.SuperTip = SuperToolTip8
        '
        'BBI_Import
        '
        resources.ApplyResources(Me.BBI_Import, "BBI_Import")
        Me.BBI_Import.Glyph = CType(resources.GetObject("BBI_Import.Glyph"), System.Drawing.Image)
        Me.BBI_Import.Id = 25
        Me.BBI_Import.Name = "BBI_Import"
        resources.ApplyResources(ToolTipTitleItem6, "ToolTipTitleItem6")
        ToolTipItem6.LeftIndent = 6
        resources.ApplyResources(ToolTipItem6, "ToolTipItem6")
        SuperToolTip6.Items.Add(ToolTipTitleItem6)
        SuperToolTip6.Items.Add(ToolTipItem6)
        Me.BBI_Import.SuperTip = SuperToolTip6
        '
        'BBIWebImport
        '
        resources.ApplyResources(Me.BBIWebImport, "BBIWebImport")
        Me.BBIWebImport.Glyph = CType(resources.GetObject("BBIWebImport.Glyph"), System.Drawing.Image)
        Me.BBIWebImport.Id = 26
        Me.BBIWebImport.Name = "BBIWebImport"
        resources.ApplyResources(ToolTipTitleItem7, "ToolTipTitleItem7")
        ToolTipItem7.LeftIndent = 6
        resources.ApplyResources(ToolTipItem7, "ToolTipItem7")
        SuperToolTip7.Items.Add(ToolTipTitleItem7)
        SuperToolTip7.Items.Add(ToolTipItem7)
        Me.BBIWebImport.SuperTip = SuperToolTip7
        '
        'BSIExport
        '
        resources.ApplyResources(Me.BSIExport, "BSIExport")
        Me.BSIExport.Glyph = CType(resources.GetObject("BSIExport.Glyph"), System.Drawing.Image)
        Me.BSIExport.Id = 21
        Me.BSIExport.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_localExport), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_siteExport)})
        Me.BSIExport.Name = "BSIExport"
        Me.BSIExport.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        resources.ApplyResources(ToolTipTitleItem11, "ToolTipTitleItem11")
        ToolTipItem11.LeftIndent = 6
        resources.ApplyResources(ToolTipItem11, "ToolTipItem11")
        SuperToolTip11.Items.Add(ToolTipTitleItem11)
        SuperToolTip11.Items.Add(ToolTipItem11)
        Me.BSIExport.SuperTip = SuperToolTip11
        '
        'BBI_localExport
        '
        resources.ApplyResources(Me.BBI_localExport, "BBI_localExport")
        Me.BBI_localExport.Glyph = CType(resources.GetObject("BBI_localExport.Glyph"), System.Drawing.Image)
        Me.BBI_localExport.Id = 22
        Me.BBI_localExport.Name = "BBI_localExport"
        resources.ApplyResources(ToolTipTitleItem9, "ToolTipTitleItem9")
        ToolTipItem9.LeftIndent = 6
        resources.ApplyResources(ToolTipItem9, "ToolTipItem9")
        SuperToolTip9.Items.Add(ToolTipTitleItem9)
        SuperToolTip9.Items.Add(ToolTipItem9)
        Me.BBI_localExport.SuperTip = SuperToolTip9
        '
        'BBI_siteExport
        '
        resources.ApplyResources(Me.BBI_siteExport, "BBI_siteExport")
        Me.BBI_siteExport.Glyph = CType(resources.GetObject("BBI_siteExport.Glyph"), System.Drawing.Image)
        Me.BBI_siteExport.Id = 23
        Me.BBI_siteExport.Name = "BBI_siteExport"
        resources.ApplyResources(ToolTipTitleItem10, "ToolTipTitleItem10")
        ToolTipItem10.LeftIndent = 6
        resources.ApplyResources(ToolTipItem10, "ToolTipItem10")
        SuperToolTip10.Items.Add(ToolTipTitleItem10)
        SuperToolTip10.Items.Add(ToolTipItem10)
        Me.BBI_siteExport.SuperTip = SuperToolTip10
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
        'BBIExport
        '
        resources.ApplyResources(Me.BBIExport, "BBIExport")
        Me.BBIExport.Glyph = CType(resources.GetObject("BBIExport.Glyph"), System.Drawing.Image)
        Me.BBIExport.Id = 7
        Me.BBIExport.Name = "BBIExport"
        resources.ApplyResources(ToolTipTitleItem12, "ToolTipTitleItem12")
        ToolTipItem12.LeftIndent = 6
        resources.ApplyResources(ToolTipItem12, "ToolTipItem12")
        SuperToolTip12.Items.Add(ToolTipTitleItem12)
        SuperToolTip12.Items.Add(ToolTipItem12)
        Me.BBIExport.SuperTip = SuperToolTip12
        '
        'BarButtonItem1
        '
        resources.ApplyResources(Me.BarButtonItem1, "BarButtonItem1")
        Me.BarButtonItem1.Id = 13
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'ICLocalModels48x48
        '
        resources.ApplyResources(Me.ICLocalModels48x48, "ICLocalModels48x48")
        Me.ICLocalModels48x48.ImageStream = CType(resources.GetObject("ICLocalModels48x48.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ICLocalModels48x48.Images.SetKeyName(0, "DefaultSkin48.png")
        '
        'PopupMenu1
        '
        Me.PopupMenu1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1)})
        Me.PopupMenu1.Manager = Me.BarManager1
        Me.PopupMenu1.Name = "PopupMenu1"
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'Bar1
        '
        Me.Bar1.BarName = "Main menu"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.OptionsBar.MultiLine = True
        Me.Bar1.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar1, "Bar1")
        '
        'Me
        '
        Me.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabStyles)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlStyles"
        CType(Me.TabStyles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabStyles.ResumeLayout(False)
        Me.TabModels.ResumeLayout(False)
        Me.TabCSS.ResumeLayout(False)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ICLocalModels48x48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BBIWebImport As DevExpress.XtraBars.BarButtonItem
End Class
End Namespace
