Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTranslationList
    Inherits OEXtraForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTranslationList))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarBtnDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBtnOpenFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBtnApply = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.GridTranslation = New DevExpress.XtraGrid.GridControl()
        Me.GridViewTranslation = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColDatCreate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.GridColAction = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColFlagSource = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.GridColFlagTarget = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemPictureEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.GridColMethod = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColState = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColPreviewDat = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridTranslation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewTranslation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem1, Me.BarBtnDelete, Me.BarBtnApply, Me.BarBtnOpenFolder, Me.BarButtonItem2})
        Me.BarManager1.MainMenu = Me.Bar1
        Me.BarManager1.MaxItemId = 6
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom 2"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtnDelete), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtnOpenFolder), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtnApply)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.MultiLine = True
        Me.Bar1.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar1, "Bar1")
        '
        'BarBtnDelete
        '
        resources.ApplyResources(Me.BarBtnDelete, "BarBtnDelete")
        Me.BarBtnDelete.Glyph = CType(resources.GetObject("BarBtnDelete.Glyph"), System.Drawing.Image)
        Me.BarBtnDelete.Id = 1
        Me.BarBtnDelete.Name = "BarBtnDelete"
        Me.BarBtnDelete.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarBtnOpenFolder
        '
        resources.ApplyResources(Me.BarBtnOpenFolder, "BarBtnOpenFolder")
        Me.BarBtnOpenFolder.Glyph = CType(resources.GetObject("BarBtnOpenFolder.Glyph"), System.Drawing.Image)
        Me.BarBtnOpenFolder.Id = 4
        Me.BarBtnOpenFolder.Name = "BarBtnOpenFolder"
        Me.BarBtnOpenFolder.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarBtnApply
        '
        resources.ApplyResources(Me.BarBtnApply, "BarBtnApply")
        Me.BarBtnApply.Glyph = CType(resources.GetObject("BarBtnApply.Glyph"), System.Drawing.Image)
        Me.BarBtnApply.Id = 2
        Me.BarBtnApply.Name = "BarBtnApply"
        Me.BarBtnApply.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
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
        'BarButtonItem1
        '
        resources.ApplyResources(Me.BarButtonItem1, "BarButtonItem1")
        Me.BarButtonItem1.Glyph = CType(resources.GetObject("BarButtonItem1.Glyph"), System.Drawing.Image)
        Me.BarButtonItem1.Id = 0
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem2
        '
        resources.ApplyResources(Me.BarButtonItem2, "BarButtonItem2")
        Me.BarButtonItem2.Id = 5
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'GridTranslation
        '
        resources.ApplyResources(Me.GridTranslation, "GridTranslation")
        Me.GridTranslation.MainView = Me.GridViewTranslation
        Me.GridTranslation.Name = "GridTranslation"
        Me.GridTranslation.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemDateEdit1, Me.RepositoryItemPictureEdit1, Me.RepositoryItemPictureEdit2})
        Me.GridTranslation.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewTranslation})
        '
        'GridViewTranslation
        '
        Me.GridViewTranslation.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColID, Me.GridColDatCreate, Me.GridColAction, Me.GridColFlagSource, Me.GridColFlagTarget, Me.GridColMethod, Me.GridColState, Me.GridColPreviewDat})
        Me.GridViewTranslation.GridControl = Me.GridTranslation
        Me.GridViewTranslation.Name = "GridViewTranslation"
        Me.GridViewTranslation.OptionsBehavior.Editable = False
        Me.GridViewTranslation.OptionsCustomization.AllowColumnMoving = False
        Me.GridViewTranslation.OptionsCustomization.AllowFilter = False
        Me.GridViewTranslation.OptionsCustomization.AllowGroup = False
        Me.GridViewTranslation.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridViewTranslation.OptionsCustomization.AllowRowSizing = True
        Me.GridViewTranslation.OptionsCustomization.AllowSort = False
        Me.GridViewTranslation.OptionsMenu.EnableColumnMenu = False
        Me.GridViewTranslation.OptionsMenu.EnableFooterMenu = False
        Me.GridViewTranslation.OptionsMenu.EnableGroupPanelMenu = False
        Me.GridViewTranslation.OptionsView.ShowDetailButtons = False
        Me.GridViewTranslation.OptionsView.ShowGroupPanel = False
        Me.GridViewTranslation.OptionsView.ShowIndicator = False
        '
        'GridColID
        '
        resources.ApplyResources(Me.GridColID, "GridColID")
        Me.GridColID.Name = "GridColID"
        '
        'GridColDatCreate
        '
        resources.ApplyResources(Me.GridColDatCreate, "GridColDatCreate")
        Me.GridColDatCreate.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.GridColDatCreate.Name = "GridColDatCreate"
        '
        'RepositoryItemDateEdit1
        '
        resources.ApplyResources(Me.RepositoryItemDateEdit1, "RepositoryItemDateEdit1")
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemDateEdit1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        Me.RepositoryItemDateEdit1.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'GridColAction
        '
        resources.ApplyResources(Me.GridColAction, "GridColAction")
        Me.GridColAction.Name = "GridColAction"
        '
        'GridColFlagSource
        '
        resources.ApplyResources(Me.GridColFlagSource, "GridColFlagSource")
        Me.GridColFlagSource.ColumnEdit = Me.RepositoryItemPictureEdit1
        Me.GridColFlagSource.Name = "GridColFlagSource"
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        '
        'GridColFlagTarget
        '
        resources.ApplyResources(Me.GridColFlagTarget, "GridColFlagTarget")
        Me.GridColFlagTarget.ColumnEdit = Me.RepositoryItemPictureEdit2
        Me.GridColFlagTarget.Name = "GridColFlagTarget"
        '
        'RepositoryItemPictureEdit2
        '
        Me.RepositoryItemPictureEdit2.Name = "RepositoryItemPictureEdit2"
        '
        'GridColMethod
        '
        resources.ApplyResources(Me.GridColMethod, "GridColMethod")
        Me.GridColMethod.Name = "GridColMethod"
        '
        'GridColState
        '
        resources.ApplyResources(Me.GridColState, "GridColState")
        Me.GridColState.Name = "GridColState"
        '
        'GridColPreviewDat
        '
        resources.ApplyResources(Me.GridColPreviewDat, "GridColPreviewDat")
        Me.GridColPreviewDat.Name = "GridColPreviewDat"
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(717, 387)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.GridTranslation
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(697, 367)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.GridTranslation)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'FrmTranslationList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowIcon = False
        Me.Name = "FrmTranslationList"
        Me.ShowInTaskbar = False
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridTranslation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewTranslation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents GridTranslation As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewTranslation As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarBtnDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColDatCreate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents GridColAction As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColFlagSource As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents GridColFlagTarget As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemPictureEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents GridColState As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColPreviewDat As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarBtnApply As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarBtnOpenFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColMethod As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
End Class
End Namespace
