Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlStyles
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlStyles))
        Me.TabStyles = New DevExpress.XtraTab.XtraTabControl()
        Me.TabModels = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlStylesSkins = New zenleTro.Controls.CtlStylesSkins()
        Me.TabCSS = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlStylesCss = New zenleTro.Controls.CtlStylesCss()
        Me.TabCode = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlStylesCssSource = New zenleTro.Controls.CtlStylesCssSource()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.BarStyles = New DevExpress.XtraBars.Bar()
        Me.BBISaveModel = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIReset = New DevExpress.XtraBars.BarButtonItem()
        Me.BSITools = New DevExpress.XtraBars.BarSubItem()
        Me.BBICadreEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIEdit = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BSI_import = New DevExpress.XtraBars.BarSubItem()
        Me.BBI_Import = New DevExpress.XtraBars.BarButtonItem()
        Me.BSIExport = New DevExpress.XtraBars.BarSubItem()
        Me.BBI_localExport = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_siteExport = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BBIExport = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.ICLocalModels48x48 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        CType(Me.TabStyles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabStyles.SuspendLayout()
        Me.TabModels.SuspendLayout()
        Me.TabCSS.SuspendLayout()
        Me.TabCode.SuspendLayout()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ICLocalModels48x48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabStyles
        '
        resources.ApplyResources(Me.TabStyles, "TabStyles")
        Me.TabStyles.Name = "TabStyles"
        Me.TabStyles.SelectedTabPage = Me.TabModels
        Me.TabStyles.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TabModels, Me.TabCSS, Me.TabCode})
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
        Me.CtlStylesSkins.TabStop = False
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
        Me.CtlStylesCss.TabStop = False
        '
        'TabCode
        '
        Me.TabCode.Controls.Add(Me.CtlStylesCssSource)
        Me.TabCode.Name = "TabCode"
        resources.ApplyResources(Me.TabCode, "TabCode")
        '
        'CtlStylesCssSource
        '
        resources.ApplyResources(Me.CtlStylesCssSource, "CtlStylesCssSource")
        Me.CtlStylesCssSource.Name = "CtlStylesCssSource"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.BarStyles})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIReset, Me.BSITools, Me.BBICadreEdit, Me.BBIExport, Me.BBISaveModel, Me.BarButtonItem1, Me.BBIDelete, Me.BBIEdit, Me.BSIExport, Me.BBI_localExport, Me.BBI_siteExport, Me.BSI_import, Me.BBI_Import})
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
        Me.BBISaveModel.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'BBIReset
        '
        resources.ApplyResources(Me.BBIReset, "BBIReset")
        Me.BBIReset.Glyph = CType(resources.GetObject("BBIReset.Glyph"), System.Drawing.Image)
        Me.BBIReset.Id = 2
        Me.BBIReset.Name = "BBIReset"
        Me.BBIReset.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'BSITools
        '
        resources.ApplyResources(Me.BSITools, "BSITools")
        Me.BSITools.Glyph = CType(resources.GetObject("BSITools.Glyph"), System.Drawing.Image)
        Me.BSITools.Id = 3
        Me.BSITools.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBICadreEdit)})
        Me.BSITools.Name = "BSITools"
        Me.BSITools.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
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
        '
        'BBIDelete
        '
        resources.ApplyResources(Me.BBIDelete, "BBIDelete")
        Me.BBIDelete.Glyph = CType(resources.GetObject("BBIDelete.Glyph"), System.Drawing.Image)
        Me.BBIDelete.Id = 16
        Me.BBIDelete.Name = "BBIDelete"
        '
        'BSI_import
        '
        resources.ApplyResources(Me.BSI_import, "BSI_import")
        Me.BSI_import.Glyph = CType(resources.GetObject("BSI_import.Glyph"), System.Drawing.Image)
        Me.BSI_import.Id = 24
        Me.BSI_import.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Import)})
        Me.BSI_import.Name = "BSI_import"
        Me.BSI_import.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'BBI_Import
        '
        resources.ApplyResources(Me.BBI_Import, "BBI_Import")
        Me.BBI_Import.Glyph = CType(resources.GetObject("BBI_Import.Glyph"), System.Drawing.Image)
        Me.BBI_Import.Id = 25
        Me.BBI_Import.Name = "BBI_Import"
        '
        'BSIExport
        '
        resources.ApplyResources(Me.BSIExport, "BSIExport")
        Me.BSIExport.Glyph = CType(resources.GetObject("BSIExport.Glyph"), System.Drawing.Image)
        Me.BSIExport.Id = 21
        Me.BSIExport.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_localExport), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_siteExport)})
        Me.BSIExport.Name = "BSIExport"
        Me.BSIExport.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'BBI_localExport
        '
        resources.ApplyResources(Me.BBI_localExport, "BBI_localExport")
        Me.BBI_localExport.Glyph = CType(resources.GetObject("BBI_localExport.Glyph"), System.Drawing.Image)
        Me.BBI_localExport.Id = 22
        Me.BBI_localExport.Name = "BBI_localExport"
        '
        'BBI_siteExport
        '
        resources.ApplyResources(Me.BBI_siteExport, "BBI_siteExport")
        Me.BBI_siteExport.Glyph = CType(resources.GetObject("BBI_siteExport.Glyph"), System.Drawing.Image)
        Me.BBI_siteExport.Id = 23
        Me.BBI_siteExport.Name = "BBI_siteExport"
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
        'CtlStyles
        '
        Me.Appearance.BackColor = CType(resources.GetObject("CtlStyles.Appearance.BackColor"), System.Drawing.Color)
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
        Me.TabCode.ResumeLayout(False)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ICLocalModels48x48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TabStyles As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents TabModels As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TabCSS As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents BarStyles As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BBIReset As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSITools As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBICadreEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBIExport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ICLocalModels48x48 As DevExpress.Utils.ImageCollection
    Friend WithEvents BBISaveModel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenu1 As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BBIDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents CtlStylesCss As Controls.CtlStylesCss
    Friend WithEvents BBIEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSIExport As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBI_localExport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_siteExport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BSI_import As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BBI_Import As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents CtlStylesSkins As Controls.CtlStylesSkins
    Friend WithEvents TabCode As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents CtlStylesCssSource As Controls.CtlStylesCssSource
End Class
End Namespace
