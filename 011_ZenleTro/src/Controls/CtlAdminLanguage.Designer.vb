Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlAdminLanguage
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlAdminLanguage))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.GridLanguage = New DevExpress.XtraGrid.GridControl()
        Me.GridViewLanguage = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColFlag = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemPictureEditFlag32 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.GridColName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColDomain = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColTrueCode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColActive = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColDefault = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemTraductionCheckEditDefault = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColDelete = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemTraductionPictureEditDelete = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.GridColFlag32 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColDirection = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemImageDirection = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BtnAddLanguage = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.IconCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.GridLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEditFlag32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTraductionCheckEditDefault, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTraductionPictureEditDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageDirection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IconCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.GridLanguage)
        Me.LayoutControl1.Controls.Add(Me.StandaloneBarDockControl1)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'GridLanguage
        '
        Me.GridLanguage.AllowDrop = True
        resources.ApplyResources(Me.GridLanguage, "GridLanguage")
        Me.GridLanguage.MainView = Me.GridViewLanguage
        Me.GridLanguage.Name = "GridLanguage"
        Me.GridLanguage.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTraductionCheckEditDefault, Me.RepositoryItemTraductionPictureEditDelete, Me.RepositoryItemPictureEditFlag32, Me.RepositoryItemImageDirection})
        Me.GridLanguage.TabStop = False
        Me.GridLanguage.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewLanguage})
        '
        'GridViewLanguage
        '
        Me.GridViewLanguage.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColFlag, Me.GridColName, Me.GridColDomain, Me.GridColCode, Me.GridColTrueCode, Me.GridColActive, Me.GridColDefault, Me.GridColDelete, Me.GridColFlag32, Me.GridColDirection})
        Me.GridViewLanguage.GridControl = Me.GridLanguage
        Me.GridViewLanguage.Name = "GridViewLanguage"
        Me.GridViewLanguage.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Click
        Me.GridViewLanguage.OptionsCustomization.AllowColumnMoving = False
        Me.GridViewLanguage.OptionsCustomization.AllowColumnResizing = False
        Me.GridViewLanguage.OptionsCustomization.AllowGroup = False
        Me.GridViewLanguage.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridViewLanguage.OptionsCustomization.AllowSort = False
        Me.GridViewLanguage.OptionsFilter.AllowFilterEditor = False
        Me.GridViewLanguage.OptionsMenu.EnableColumnMenu = False
        Me.GridViewLanguage.OptionsMenu.EnableFooterMenu = False
        Me.GridViewLanguage.OptionsMenu.EnableGroupPanelMenu = False
        Me.GridViewLanguage.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridViewLanguage.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridViewLanguage.OptionsSelection.EnableAppearanceHideSelection = False
        Me.GridViewLanguage.OptionsSelection.UseIndicatorForSelection = False
        Me.GridViewLanguage.OptionsView.ShowGroupPanel = False
        Me.GridViewLanguage.OptionsView.ShowIndicator = False
        '
        'GridColFlag
        '
        Me.GridColFlag.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColFlag.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.GridColFlag, "GridColFlag")
        Me.GridColFlag.ColumnEdit = Me.RepositoryItemPictureEditFlag32
        Me.GridColFlag.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColFlag.FieldName = "GridColFlag"
        Me.GridColFlag.Name = "GridColFlag"
        Me.GridColFlag.OptionsColumn.AllowEdit = False
        Me.GridColFlag.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        '
        'RepositoryItemPictureEditFlag32
        '
        Me.RepositoryItemPictureEditFlag32.Name = "RepositoryItemPictureEditFlag32"
        Me.RepositoryItemPictureEditFlag32.PictureStoreMode = DevExpress.XtraEditors.Controls.PictureStoreMode.ByteArray
        '
        'GridColName
        '
        resources.ApplyResources(Me.GridColName, "GridColName")
        Me.GridColName.Name = "GridColName"
        '
        'GridColDomain
        '
        resources.ApplyResources(Me.GridColDomain, "GridColDomain")
        Me.GridColDomain.Name = "GridColDomain"
        '
        'GridColCode
        '
        resources.ApplyResources(Me.GridColCode, "GridColCode")
        Me.GridColCode.Name = "GridColCode"
        '
        'GridColTrueCode
        '
        resources.ApplyResources(Me.GridColTrueCode, "GridColTrueCode")
        Me.GridColTrueCode.Name = "GridColTrueCode"
        '
        'GridColActive
        '
        Me.GridColActive.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColActive.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.GridColActive, "GridColActive")
        Me.GridColActive.Name = "GridColActive"
        Me.GridColActive.OptionsColumn.AllowEdit = False
        '
        'GridColDefault
        '
        Me.GridColDefault.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColDefault.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.GridColDefault, "GridColDefault")
        Me.GridColDefault.ColumnEdit = Me.RepositoryItemTraductionCheckEditDefault
        Me.GridColDefault.Name = "GridColDefault"
        '
        'RepositoryItemTraductionCheckEditDefault
        '
        resources.ApplyResources(Me.RepositoryItemTraductionCheckEditDefault, "RepositoryItemTraductionCheckEditDefault")
        Me.RepositoryItemTraductionCheckEditDefault.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        Me.RepositoryItemTraductionCheckEditDefault.Name = "RepositoryItemTraductionCheckEditDefault"
        Me.RepositoryItemTraductionCheckEditDefault.RadioGroupIndex = 1
        '
        'GridColDelete
        '
        resources.ApplyResources(Me.GridColDelete, "GridColDelete")
        Me.GridColDelete.ColumnEdit = Me.RepositoryItemTraductionPictureEditDelete
        Me.GridColDelete.Name = "GridColDelete"
        Me.GridColDelete.OptionsColumn.AllowEdit = False
        '
        'RepositoryItemTraductionPictureEditDelete
        '
        Me.RepositoryItemTraductionPictureEditDelete.Name = "RepositoryItemTraductionPictureEditDelete"
        Me.RepositoryItemTraductionPictureEditDelete.PictureStoreMode = DevExpress.XtraEditors.Controls.PictureStoreMode.ByteArray
        '
        'GridColFlag32
        '
        resources.ApplyResources(Me.GridColFlag32, "GridColFlag32")
        Me.GridColFlag32.ColumnEdit = Me.RepositoryItemPictureEditFlag32
        Me.GridColFlag32.FieldName = "GridColFlag32"
        Me.GridColFlag32.Name = "GridColFlag32"
        Me.GridColFlag32.OptionsColumn.AllowEdit = False
        Me.GridColFlag32.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        '
        'GridColDirection
        '
        resources.ApplyResources(Me.GridColDirection, "GridColDirection")
        Me.GridColDirection.ColumnEdit = Me.RepositoryItemImageDirection
        Me.GridColDirection.Name = "GridColDirection"
        '
        'RepositoryItemImageDirection
        '
        resources.ApplyResources(Me.RepositoryItemImageDirection, "RepositoryItemImageDirection")
        Me.RepositoryItemImageDirection.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemImageDirection.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemImageDirection.Name = "RepositoryItemImageDirection"
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.CausesValidation = False
        resources.ApplyResources(Me.StandaloneBarDockControl1, "StandaloneBarDockControl1")
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(523, 338)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.StandaloneBarDockControl1
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(4, 30)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(503, 30)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.GridLanguage
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 30)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(503, 288)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BtnAddLanguage, Me.BarStaticItem1})
        Me.BarManager1.MaxItemId = 3
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar1.FloatLocation = New System.Drawing.Point(500, 325)
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnAddLanguage), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1, True)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        resources.ApplyResources(Me.Bar1, "Bar1")
        '
        'BtnAddLanguage
        '
        resources.ApplyResources(Me.BtnAddLanguage, "BtnAddLanguage")
        Me.BtnAddLanguage.Glyph = CType(resources.GetObject("BtnAddLanguage.Glyph"), System.Drawing.Image)
        Me.BtnAddLanguage.Id = 0
        Me.BtnAddLanguage.Name = "BtnAddLanguage"
        Me.BtnAddLanguage.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.BarStaticItem1, "BarStaticItem1")
        Me.BarStaticItem1.Glyph = CType(resources.GetObject("BarStaticItem1.Glyph"), System.Drawing.Image)
        Me.BarStaticItem1.Id = 2
        Me.BarStaticItem1.Name = "BarStaticItem1"
        Me.BarStaticItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        resources.ApplyResources(ToolTipTitleItem1, "ToolTipTitleItem1")
        ToolTipItem1.LeftIndent = 6
        resources.ApplyResources(ToolTipItem1, "ToolTipItem1")
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.BarStaticItem1.SuperTip = SuperToolTip1
        Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near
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
        'IconCollection
        '
        Me.IconCollection.ImageStream = CType(resources.GetObject("IconCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.IconCollection.Images.SetKeyName(0, "delete2.png")
        Me.IconCollection.Images.SetKeyName(1, "empty.png")
        Me.IconCollection.Images.SetKeyName(2, "document_edit.png")
        Me.IconCollection.Images.SetKeyName(3, "Nothing.png")
        Me.IconCollection.Images.SetKeyName(4, "lock_open.png")
        Me.IconCollection.Images.SetKeyName(5, "folder.png")
        Me.IconCollection.Images.SetKeyName(6, "document.png")
        Me.IconCollection.Images.SetKeyName(7, "help2.png")
        '
        'Timer1
        '
        Me.Timer1.Interval = 250
        '
        'CtlAdminLanguage
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlAdminLanguage"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.GridLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEditFlag32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTraductionCheckEditDefault, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTraductionPictureEditDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageDirection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IconCollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents GridLanguage As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewLanguage As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColFlag As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemPictureEditFlag32 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents GridColName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColTrueCode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColActive As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColDefault As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemTraductionCheckEditDefault As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridColDelete As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemTraductionPictureEditDelete As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents GridColFlag32 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BtnAddLanguage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents IconCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents GridColDirection As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Timer1 As Windows.Forms.Timer
    Friend WithEvents RepositoryItemImageDirection As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents GridColDomain As DevExpress.XtraGrid.Columns.GridColumn
End Class
End Namespace
