Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlElementMap
    Inherits OEXtraUserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlElementMap))
        Me.TL_ElementMap = New zenleTro.OEXtraTreeList()
        Me.ID = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ParentID = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TLCol_Name = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.TLCol_ID = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TLCol_Type = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TLCol_NodeType = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TLCol_Zindex = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TLCol_Element = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Visibility = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.SkinsImages16 = New zenleTro.SkinsImages16(Me.components)
        Me.ToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BBIRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_delete = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Rename = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Up = New DevExpress.XtraBars.BarButtonItem()
        Me.BBI_Down = New DevExpress.XtraBars.BarButtonItem()
        Me.BLBtn_ActivateExpertZone = New DevExpress.XtraBars.BarLargeButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.TL_ElementMap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SkinsImages16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TL_ElementMap
        '
        Me.TL_ElementMap.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.ID, Me.ParentID, Me.TLCol_Name, Me.TLCol_ID, Me.TLCol_Type, Me.TLCol_NodeType, Me.TLCol_Zindex, Me.TLCol_Element, Me.Visibility})
        resources.ApplyResources(Me.TL_ElementMap, "TL_ElementMap")
        Me.TL_ElementMap.ImageIndexFieldName = "TLCol_Icone"
        Me.TL_ElementMap.Name = "TL_ElementMap"
        Me.TL_ElementMap.OptionsBehavior.KeepSelectedOnClick = False
        Me.TL_ElementMap.OptionsBehavior.ShowEditorOnMouseUp = True
        Me.TL_ElementMap.OptionsDragAndDrop.DragNodesMode = DevExpress.XtraTreeList.DragNodesMode.[Single]
        Me.TL_ElementMap.OptionsDragAndDrop.DropNodesMode = DevExpress.XtraTreeList.DropNodesMode.Advanced
        Me.TL_ElementMap.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.TL_ElementMap.OptionsSelection.MultiSelect = True
        Me.TL_ElementMap.OptionsView.ShowColumns = False
        Me.TL_ElementMap.OptionsView.ShowHorzLines = False
        Me.TL_ElementMap.OptionsView.ShowIndicator = False
        Me.TL_ElementMap.OptionsView.ShowVertLines = False
        Me.TL_ElementMap.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.RepositoryItemPictureEdit1})
        Me.TL_ElementMap.SelectImageList = Me.SkinsImages16
        Me.TL_ElementMap.StateImageList = Me.SkinsImages16
        Me.TL_ElementMap.ToolTipController = Me.ToolTipController
        '
        'ID
        '
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.FieldName = "ID"
        Me.ID.Name = "ID"
        '
        'ParentID
        '
        resources.ApplyResources(Me.ParentID, "ParentID")
        Me.ParentID.FieldName = "ParentID"
        Me.ParentID.Name = "ParentID"
        '
        'TLCol_Name
        '
        resources.ApplyResources(Me.TLCol_Name, "TLCol_Name")
        Me.TLCol_Name.ColumnEdit = Me.RepositoryItemTextEdit1
        Me.TLCol_Name.FieldName = "TLCol_Name"
        Me.TLCol_Name.Name = "TLCol_Name"
        Me.TLCol_Name.UnboundType = DevExpress.XtraTreeList.Data.UnboundColumnType.[String]
        '
        'RepositoryItemTextEdit1
        '
        resources.ApplyResources(Me.RepositoryItemTextEdit1, "RepositoryItemTextEdit1")
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'TLCol_ID
        '
        resources.ApplyResources(Me.TLCol_ID, "TLCol_ID")
        Me.TLCol_ID.FieldName = "TLCol_ID"
        Me.TLCol_ID.Name = "TLCol_ID"
        '
        'TLCol_Type
        '
        resources.ApplyResources(Me.TLCol_Type, "TLCol_Type")
        Me.TLCol_Type.FieldName = "TLCol_Type"
        Me.TLCol_Type.Name = "TLCol_Type"
        '
        'TLCol_NodeType
        '
        resources.ApplyResources(Me.TLCol_NodeType, "TLCol_NodeType")
        Me.TLCol_NodeType.FieldName = "TLCol_NodeType"
        Me.TLCol_NodeType.Name = "TLCol_NodeType"
        '
        'TLCol_Zindex
        '
        resources.ApplyResources(Me.TLCol_Zindex, "TLCol_Zindex")
        Me.TLCol_Zindex.FieldName = "TLCol_Zindex"
        Me.TLCol_Zindex.Name = "TLCol_Zindex"
        '
        'TLCol_Element
        '
        resources.ApplyResources(Me.TLCol_Element, "TLCol_Element")
        Me.TLCol_Element.FieldName = "TLCol_Element"
        Me.TLCol_Element.Name = "TLCol_Element"
        '
        'Visibility
        '
        resources.ApplyResources(Me.Visibility, "Visibility")
        Me.Visibility.FieldName = "Visibility"
        Me.Visibility.Name = "Visibility"
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        Me.RepositoryItemPictureEdit1.ZoomAccelerationFactor = 1.0R
        '
        'SkinsImages16
        '
        resources.ApplyResources(Me.SkinsImages16, "SkinsImages16")
        Me.SkinsImages16.ImageStream = CType(resources.GetObject("SkinsImages16.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SkinsImages16.RegisterAssemblies({"LibImg16"})
        Me.SkinsImages16.InsertImage(My.Resources.LibImg16.arrow_down, "arrow_down.png", "LibImg16.arrow_down.png", 0)
        Me.SkinsImages16.Images.SetKeyName(0, "arrow_down.png")
        Me.SkinsImages16.InsertImage(My.Resources.LibImg16.arrow_up, "arrow_up.png", "LibImg16.arrow_up.png", 1)
        Me.SkinsImages16.Images.SetKeyName(1, "arrow_up.png")
        Me.SkinsImages16.InsertImage(My.Resources.LibImg16.delete, "delete.png", "LibImg16.delete.png", 2)
        Me.SkinsImages16.Images.SetKeyName(2, "delete.png")
        Me.SkinsImages16.InsertImage(My.Resources.LibImg16.refresh, "refresh.png", "LibImg16.refresh.png", 3)
        Me.SkinsImages16.Images.SetKeyName(3, "refresh.png")
        Me.SkinsImages16.InsertImage(My.Resources.LibImg16.switch3_off, "switch3_off.png", "LibImg16.switch3_off.png", 4)
        Me.SkinsImages16.Images.SetKeyName(4, "switch3_off.png")
        Me.SkinsImages16.InsertImage(My.Resources.LibImg16.switch3_on, "switch3_on.png", "LibImg16.switch3_on.png", 5)
        Me.SkinsImages16.Images.SetKeyName(5, "switch3_on.png")
        Me.SkinsImages16.InsertImage(My.Resources.LibImg16.text_field, "text_field.png", "LibImg16.text_field.png", 6)
        Me.SkinsImages16.Images.SetKeyName(6, "text_field.png")
        Me.SkinsImages16.InsertImage(My.Resources.LibImg16.box_open, "box_open.png", "LibImg16.box_open.png", 7)
        Me.SkinsImages16.Images.SetKeyName(7, "box_open.png")
        Me.SkinsImages16.InsertImage(My.Resources.LibImg16.document_selection, "document_selection.png", "LibImg16.document_selection.png", 8)
        Me.SkinsImages16.Images.SetKeyName(8, "document_selection.png")
        Me.SkinsImages16.InsertImage(My.Resources.LibImg16.flash, "flash.png", "LibImg16.flash.png", 9)
        Me.SkinsImages16.Images.SetKeyName(9, "flash.png")
        Me.SkinsImages16.InsertImage(My.Resources.LibImg16.piece, "piece.png", "LibImg16.piece.png", 10)
        Me.SkinsImages16.Images.SetKeyName(10, "piece.png")
        Me.SkinsImages16.InsertImage(My.Resources.LibImg16.pieces, "pieces.png", "LibImg16.pieces.png", 11)
        Me.SkinsImages16.Images.SetKeyName(11, "pieces.png")
        Me.SkinsImages16.InsertImage(My.Resources.LibImg16.pens, "pens.png", "LibImg16.pens.png", 12)
        Me.SkinsImages16.Images.SetKeyName(12, "pens.png")
        '
        'ToolTipController
        '
        Me.ToolTipController.InitialDelay = 1100
        Me.ToolTipController.ReshowDelay = 500
        '
        'BarManager
        '
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Images = Me.SkinsImages16
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BLBtn_ActivateExpertZone, Me.BBI_delete, Me.BBI_Rename, Me.BBIRefresh, Me.BBI_Up, Me.BBI_Down})
        Me.BarManager.MainMenu = Me.Bar2
        Me.BarManager.MaxItemId = 7
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIRefresh), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_delete), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Rename), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Up), New DevExpress.XtraBars.LinkPersistInfo(Me.BBI_Down), New DevExpress.XtraBars.LinkPersistInfo(Me.BLBtn_ActivateExpertZone, True)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'BBIRefresh
        '
        resources.ApplyResources(Me.BBIRefresh, "BBIRefresh")
        Me.BBIRefresh.Id = 4
        Me.BBIRefresh.ImageIndex = 3
        Me.BBIRefresh.Name = "BBIRefresh"
        '
        'BBI_delete
        '
        resources.ApplyResources(Me.BBI_delete, "BBI_delete")
        Me.BBI_delete.CausesValidation = True
        Me.BBI_delete.Id = 1
        Me.BBI_delete.ImageIndex = 2
        Me.BBI_delete.Name = "BBI_delete"
        '
        'BBI_Rename
        '
        resources.ApplyResources(Me.BBI_Rename, "BBI_Rename")
        Me.BBI_Rename.Id = 3
        Me.BBI_Rename.ImageIndex = 6
        Me.BBI_Rename.Name = "BBI_Rename"
        '
        'BBI_Up
        '
        Me.BBI_Up.Id = 5
        Me.BBI_Up.ImageIndex = 1
        Me.BBI_Up.Name = "BBI_Up"
        resources.ApplyResources(Me.BBI_Up, "BBI_Up")
        Me.BBI_Up.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BBI_Down
        '
        Me.BBI_Down.Id = 6
        Me.BBI_Down.ImageIndex = 0
        Me.BBI_Down.Name = "BBI_Down"
        resources.ApplyResources(Me.BBI_Down, "BBI_Down")
        Me.BBI_Down.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BLBtn_ActivateExpertZone
        '
        resources.ApplyResources(Me.BLBtn_ActivateExpertZone, "BLBtn_ActivateExpertZone")
        Me.BLBtn_ActivateExpertZone.CaptionAlignment = DevExpress.XtraBars.BarItemCaptionAlignment.Right
        Me.BLBtn_ActivateExpertZone.CausesValidation = True
        Me.BLBtn_ActivateExpertZone.Id = 0
        Me.BLBtn_ActivateExpertZone.ImageIndex = 4
        Me.BLBtn_ActivateExpertZone.Name = "BLBtn_ActivateExpertZone"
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
        'CtlElementMap
        '
        Me.Appearance.BackColor = CType(resources.GetObject("CtlElementMap.Appearance.BackColor"), System.Drawing.Color)
        Me.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TL_ElementMap)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlElementMap"
        CType(Me.TL_ElementMap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SkinsImages16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TL_ElementMap As OEXtraTreeList
    Friend WithEvents TLCol_Name As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents TLCol_ID As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TLCol_Type As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TLCol_NodeType As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ID As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ParentID As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TLCol_Zindex As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents TLCol_Element As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BLBtn_ActivateExpertZone As DevExpress.XtraBars.BarLargeButtonItem
    Friend WithEvents BBI_delete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_Rename As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ToolTipController As DevExpress.Utils.ToolTipController
    Friend WithEvents BBIRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Visibility As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BBI_Up As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BBI_Down As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SkinsImages16 As zenleTro.SkinsImages16
End Class
End Namespace
