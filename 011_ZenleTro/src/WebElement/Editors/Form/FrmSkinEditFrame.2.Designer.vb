Namespace WebElement.Editors.Form
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSkinEditFrame
    Inherits DevExpress.XtraEditors.XtraForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSkinEditFrame))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BSIFile = New DevExpress.XtraBars.BarSubItem()
        Me.BSIOpen = New DevExpress.XtraBars.BarSubItem()
        Me.BBIDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BBISave = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIState = New DevExpress.XtraBars.BarButtonItem()
        Me.PMStyleState = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BBIImportPicture = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIDeletePicture = New DevExpress.XtraBars.BarButtonItem()
        Me.BBIExportBackground = New DevExpress.XtraBars.BarCheckItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarEditX = New DevExpress.XtraBars.BarEditItem()
        Me.EditX = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarEditY = New DevExpress.XtraBars.BarEditItem()
        Me.EditY = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.BBIAutoRules = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ICMenu16x16 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItem2 = New DevExpress.XtraBars.BarCheckItem()
        Me.BarCheckItem3 = New DevExpress.XtraBars.BarCheckItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.PanelPictureEdit = New System.Windows.Forms.Panel()
        Me.RuleY2 = New System.Windows.Forms.PictureBox()
        Me.RuleY1 = New System.Windows.Forms.PictureBox()
        Me.RuleX2 = New System.Windows.Forms.PictureBox()
        Me.RuleX1 = New System.Windows.Forms.PictureBox()
        Me.PictureEdit = New System.Windows.Forms.PictureBox()
        Me.ICOpen64x64 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ICOpen16x16 = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PMStyleState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ICMenu16x16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPictureEdit.SuspendLayout()
        CType(Me.RuleY2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RuleY1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RuleX2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RuleX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ICOpen64x64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ICOpen16x16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Images = Me.ICMenu16x16
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIImportPicture, Me.BarStaticItem1, Me.BarEditX, Me.BarStaticItem2, Me.BarEditY, Me.BBISave, Me.BBIState, Me.BarCheckItem1, Me.BarCheckItem2, Me.BarCheckItem3, Me.BBIAutoRules, Me.BBIExportBackground, Me.BSIOpen, Me.BBIDelete, Me.BSIFile, Me.BBIDeletePicture})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 22
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.EditX, Me.EditY, Me.RepositoryItemComboBox1})
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIFile), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIState, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIImportPicture), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDeletePicture), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIExportBackground, True)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'BSIFile
        '
        resources.ApplyResources(Me.BSIFile, "BSIFile")
        Me.BSIFile.Glyph = CType(resources.GetObject("BSIFile.Glyph"), System.Drawing.Image)
        Me.BSIFile.Id = 20
        Me.BSIFile.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BSIOpen), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIDelete), New DevExpress.XtraBars.LinkPersistInfo(Me.BBISave)})
        Me.BSIFile.Name = "BSIFile"
        Me.BSIFile.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BSIOpen
        '
        resources.ApplyResources(Me.BSIOpen, "BSIOpen")
        Me.BSIOpen.Glyph = CType(resources.GetObject("BSIOpen.Glyph"), System.Drawing.Image)
        Me.BSIOpen.Id = 17
        Me.BSIOpen.Name = "BSIOpen"
        Me.BSIOpen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBIDelete
        '
        resources.ApplyResources(Me.BBIDelete, "BBIDelete")
        Me.BBIDelete.Glyph = CType(resources.GetObject("BBIDelete.Glyph"), System.Drawing.Image)
        Me.BBIDelete.Id = 18
        Me.BBIDelete.Name = "BBIDelete"
        Me.BBIDelete.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBISave
        '
        resources.ApplyResources(Me.BBISave, "BBISave")
        Me.BBISave.Id = 5
        Me.BBISave.ImageIndex = 0
        Me.BBISave.Name = "BBISave"
        Me.BBISave.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBIState
        '
        Me.BBIState.ActAsDropDown = True
        Me.BBIState.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BBIState, "BBIState")
        Me.BBIState.DropDownControl = Me.PMStyleState
        Me.BBIState.Enabled = False
        Me.BBIState.Glyph = CType(resources.GetObject("BBIState.Glyph"), System.Drawing.Image)
        Me.BBIState.Id = 8
        Me.BBIState.Name = "BBIState"
        Me.BBIState.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'PMStyleState
        '
        Me.PMStyleState.Manager = Me.BarManager1
        Me.PMStyleState.Name = "PMStyleState"
        '
        'BBIImportPicture
        '
        resources.ApplyResources(Me.BBIImportPicture, "BBIImportPicture")
        Me.BBIImportPicture.Glyph = CType(resources.GetObject("BBIImportPicture.Glyph"), System.Drawing.Image)
        Me.BBIImportPicture.Id = 0
        Me.BBIImportPicture.Name = "BBIImportPicture"
        Me.BBIImportPicture.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BBIDeletePicture
        '
        resources.ApplyResources(Me.BBIDeletePicture, "BBIDeletePicture")
        Me.BBIDeletePicture.Glyph = CType(resources.GetObject("BBIDeletePicture.Glyph"), System.Drawing.Image)
        Me.BBIDeletePicture.Id = 21
        Me.BBIDeletePicture.Name = "BBIDeletePicture"
        '
        'BBIExportBackground
        '
        resources.ApplyResources(Me.BBIExportBackground, "BBIExportBackground")
        Me.BBIExportBackground.Glyph = CType(resources.GetObject("BBIExportBackground.Glyph"), System.Drawing.Image)
        Me.BBIExportBackground.Id = 13
        Me.BBIExportBackground.Name = "BBIExportBackground"
        Me.BBIExportBackground.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BarEditX), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem2), New DevExpress.XtraBars.LinkPersistInfo(Me.BarEditY), New DevExpress.XtraBars.LinkPersistInfo(Me.BBIAutoRules)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DisableCustomization = True
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar3, "Bar3")
        '
        'BarStaticItem1
        '
        resources.ApplyResources(Me.BarStaticItem1, "BarStaticItem1")
        Me.BarStaticItem1.Id = 1
        Me.BarStaticItem1.Name = "BarStaticItem1"
        Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarEditX
        '
        Me.BarEditX.Edit = Me.EditX
        Me.BarEditX.Enabled = False
        Me.BarEditX.Id = 2
        Me.BarEditX.Name = "BarEditX"
        '
        'EditX
        '
        resources.ApplyResources(Me.EditX, "EditX")
        Me.EditX.Name = "EditX"
        '
        'BarStaticItem2
        '
        resources.ApplyResources(Me.BarStaticItem2, "BarStaticItem2")
        Me.BarStaticItem2.Id = 3
        Me.BarStaticItem2.Name = "BarStaticItem2"
        Me.BarStaticItem2.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarEditY
        '
        Me.BarEditY.Edit = Me.EditY
        Me.BarEditY.Enabled = False
        Me.BarEditY.Id = 4
        Me.BarEditY.Name = "BarEditY"
        '
        'EditY
        '
        resources.ApplyResources(Me.EditY, "EditY")
        Me.EditY.Name = "EditY"
        '
        'BBIAutoRules
        '
        resources.ApplyResources(Me.BBIAutoRules, "BBIAutoRules")
        Me.BBIAutoRules.Glyph = CType(resources.GetObject("BBIAutoRules.Glyph"), System.Drawing.Image)
        Me.BBIAutoRules.Id = 12
        Me.BBIAutoRules.Name = "BBIAutoRules"
        Me.BBIAutoRules.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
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
        'ICMenu16x16
        '
        Me.ICMenu16x16.ImageStream = CType(resources.GetObject("ICMenu16x16.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ICMenu16x16.Images.SetKeyName(0, "disk_blue.png")
        Me.ICMenu16x16.Images.SetKeyName(1, "import1.png")
        '
        'BarCheckItem1
        '
        resources.ApplyResources(Me.BarCheckItem1, "BarCheckItem1")
        Me.BarCheckItem1.Checked = True
        Me.BarCheckItem1.Id = 9
        Me.BarCheckItem1.Name = "BarCheckItem1"
        '
        'BarCheckItem2
        '
        resources.ApplyResources(Me.BarCheckItem2, "BarCheckItem2")
        Me.BarCheckItem2.Id = 10
        Me.BarCheckItem2.Name = "BarCheckItem2"
        '
        'BarCheckItem3
        '
        resources.ApplyResources(Me.BarCheckItem3, "BarCheckItem3")
        Me.BarCheckItem3.Id = 11
        Me.BarCheckItem3.Name = "BarCheckItem3"
        '
        'RepositoryItemComboBox1
        '
        resources.ApplyResources(Me.RepositoryItemComboBox1, "RepositoryItemComboBox1")
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemComboBox1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'PanelPictureEdit
        '
        Me.PanelPictureEdit.Controls.Add(Me.RuleY2)
        Me.PanelPictureEdit.Controls.Add(Me.RuleY1)
        Me.PanelPictureEdit.Controls.Add(Me.RuleX2)
        Me.PanelPictureEdit.Controls.Add(Me.RuleX1)
        Me.PanelPictureEdit.Controls.Add(Me.PictureEdit)
        resources.ApplyResources(Me.PanelPictureEdit, "PanelPictureEdit")
        Me.PanelPictureEdit.Name = "PanelPictureEdit"
        '
        'RuleY2
        '
        Me.RuleY2.BackColor = System.Drawing.Color.Gray
        Me.RuleY2.ErrorImage = Nothing
        Me.RuleY2.InitialImage = Nothing
        resources.ApplyResources(Me.RuleY2, "RuleY2")
        Me.RuleY2.Name = "RuleY2"
        Me.RuleY2.TabStop = False
        '
        'RuleY1
        '
        Me.RuleY1.BackColor = System.Drawing.Color.Gray
        Me.RuleY1.ErrorImage = Nothing
        Me.RuleY1.InitialImage = Nothing
        resources.ApplyResources(Me.RuleY1, "RuleY1")
        Me.RuleY1.Name = "RuleY1"
        Me.RuleY1.TabStop = False
        '
        'RuleX2
        '
        Me.RuleX2.BackColor = System.Drawing.Color.Gray
        Me.RuleX2.ErrorImage = Nothing
        Me.RuleX2.InitialImage = Nothing
        resources.ApplyResources(Me.RuleX2, "RuleX2")
        Me.RuleX2.Name = "RuleX2"
        Me.RuleX2.TabStop = False
        '
        'RuleX1
        '
        Me.RuleX1.BackColor = System.Drawing.Color.Gray
        Me.RuleX1.ErrorImage = Nothing
        Me.RuleX1.InitialImage = Nothing
        resources.ApplyResources(Me.RuleX1, "RuleX1")
        Me.RuleX1.Name = "RuleX1"
        Me.RuleX1.TabStop = False
        '
        'PictureEdit
        '
        Me.PictureEdit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureEdit.ErrorImage = Nothing
        resources.ApplyResources(Me.PictureEdit, "PictureEdit")
        Me.PictureEdit.InitialImage = Nothing
        Me.PictureEdit.Name = "PictureEdit"
        Me.PictureEdit.TabStop = False
        '
        'ICOpen64x64
        '
        resources.ApplyResources(Me.ICOpen64x64, "ICOpen64x64")
        Me.ICOpen64x64.ImageStream = CType(resources.GetObject("ICOpen64x64.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'ICOpen16x16
        '
        Me.ICOpen16x16.ImageStream = CType(resources.GetObject("ICOpen16x16.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'FrmSkinEditFrame
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelPictureEdit)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FrmSkinEditFrame"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PMStyleState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ICMenu16x16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPictureEdit.ResumeLayout(False)
        CType(Me.RuleY2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RuleY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RuleX2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RuleX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ICOpen64x64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ICOpen16x16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
