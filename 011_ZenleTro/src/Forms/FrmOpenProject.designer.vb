Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmOpenProject
    Inherits zenleTro.OEXtraForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOpenProject))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.TabControl = New DevExpress.XtraTab.XtraTabControl()
        Me.SkinsImages32 = New zenleTro.SkinsImages32(Me.components)
        Me.Tab_RecentProject = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl5 = New DevExpress.XtraLayout.LayoutControl()
        Me.ControlNavigator = New DevExpress.XtraEditors.ControlNavigator()
        Me.GridControlRecentProject = New DevExpress.XtraGrid.GridControl()
        Me.LayoutView = New DevExpress.XtraGrid.Views.Layout.LayoutView()
        Me.Col_projectName = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.Col_path = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1_1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.col_accesDate = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1_2 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.col_thumbnail = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RIPE_Thumbnail = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.layoutViewField_LayoutViewColumn1_3 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewCard1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.Tab_FilesSystem = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
        Me.ButtonEdit_ProjectName = New DevExpress.XtraEditors.ButtonEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.CtlFilesSystem = New zenleTro.Controls.CtlFileSystem()
        Me.Btn_Computer = New DevExpress.XtraEditors.CheckButton()
        Me.Btn_Desktop = New DevExpress.XtraEditors.CheckButton()
        Me.Btn_MyDocument = New DevExpress.XtraEditors.CheckButton()
        Me.Btn_Open = New DevExpress.XtraEditors.SimpleButton()
        Me.Btn_zenleTro = New DevExpress.XtraEditors.CheckButton()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem9 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem8 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DeleteImage = New DevExpress.Utils.ImageCollection(Me.components)
        Me.openImage = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        CType(Me.SkinsImages32, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_RecentProject.SuspendLayout()
        CType(Me.LayoutControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl5.SuspendLayout()
        CType(Me.GridControlRecentProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RIPE_Thumbnail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_FilesSystem.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.ButtonEdit_ProjectName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeleteImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.openImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.Images = Me.SkinsImages32
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedTabPage = Me.Tab_RecentProject
        Me.TabControl.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.Tab_RecentProject, Me.Tab_FilesSystem})
        '
        'SkinsImages32
        '
        resources.ApplyResources(Me.SkinsImages32, "SkinsImages32")
        Me.SkinsImages32.ImageStream = CType(resources.GetObject("SkinsImages32.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SkinsImages32.RegisterAssemblies(New String() {"LibImg32"})
        Me.SkinsImages32.InsertImage(1, "folder_network.png", "LibImg32.folder_network.png", 0)
        Me.SkinsImages32.Images.SetKeyName(0, "folder_network.png")
        Me.SkinsImages32.InsertImage(1, "folders.png", "LibImg32.folders.png", 1)
        Me.SkinsImages32.Images.SetKeyName(1, "folders.png")
        Me.SkinsImages32.InsertImage(1, "houses.png", "LibImg32.houses.png", 2)
        Me.SkinsImages32.Images.SetKeyName(2, "houses.png")
        Me.SkinsImages32.InsertImage(1, "desktop.png", "LibImg32.desktop.png", 3)
        Me.SkinsImages32.Images.SetKeyName(3, "desktop.png")
        Me.SkinsImages32.InsertImage(1, "folders2.png", "LibImg32.folders2.png", 4)
        Me.SkinsImages32.Images.SetKeyName(4, "folders2.png")
        Me.SkinsImages32.InsertImage(1, "hard_drive.png", "LibImg32.hard_drive.png", 5)
        Me.SkinsImages32.Images.SetKeyName(5, "hard_drive.png")
        '
        'Tab_RecentProject
        '
        Me.Tab_RecentProject.Controls.Add(Me.LayoutControl5)
        Me.Tab_RecentProject.ImageIndex = 2
        Me.Tab_RecentProject.Name = "Tab_RecentProject"
        resources.ApplyResources(Me.Tab_RecentProject, "Tab_RecentProject")
        '
        'LayoutControl5
        '
        Me.LayoutControl5.Controls.Add(Me.ControlNavigator)
        Me.LayoutControl5.Controls.Add(Me.GridControlRecentProject)
        resources.ApplyResources(Me.LayoutControl5, "LayoutControl5")
        Me.LayoutControl5.Name = "LayoutControl5"
        Me.LayoutControl5.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(1068, 323, 611, 564))
        Me.LayoutControl5.Root = Me.LayoutControlGroup5
        '
        'ControlNavigator
        '
        Me.ControlNavigator.Buttons.Append.Visible = False
        Me.ControlNavigator.Buttons.CancelEdit.Visible = False
        Me.ControlNavigator.Buttons.Edit.Visible = False
        Me.ControlNavigator.Buttons.EndEdit.Visible = False
        Me.ControlNavigator.Buttons.NextPage.Visible = False
        Me.ControlNavigator.Buttons.PrevPage.Visible = False
        resources.ApplyResources(Me.ControlNavigator, "ControlNavigator")
        Me.ControlNavigator.Name = "ControlNavigator"
        Me.ControlNavigator.NavigatableControl = Me.GridControlRecentProject
        Me.ControlNavigator.StyleController = Me.LayoutControl5
        '
        'GridControlRecentProject
        '
        Me.GridControlRecentProject.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.GridControlRecentProject.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.GridControlRecentProject.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.GridControlRecentProject.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.GridControlRecentProject.EmbeddedNavigator.Buttons.NextPage.Visible = False
        Me.GridControlRecentProject.EmbeddedNavigator.Buttons.PrevPage.Visible = False
        Me.GridControlRecentProject.EmbeddedNavigator.TextStringFormat = resources.GetString("GridControlRecentProject.EmbeddedNavigator.TextStringFormat")
        resources.ApplyResources(Me.GridControlRecentProject, "GridControlRecentProject")
        Me.GridControlRecentProject.MainView = Me.LayoutView
        Me.GridControlRecentProject.Name = "GridControlRecentProject"
        Me.GridControlRecentProject.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RIPE_Thumbnail})
        Me.GridControlRecentProject.ToolTipController = Me.ToolTipController1
        Me.GridControlRecentProject.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.LayoutView})
        '
        'LayoutView
        '
        Me.LayoutView.Appearance.CardCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LayoutView.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.LayoutView, "LayoutView")
        Me.LayoutView.CardMinSize = New System.Drawing.Size(240, 376)
        Me.LayoutView.CardVertInterval = 5
        Me.LayoutView.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {Me.Col_projectName, Me.Col_path, Me.col_accesDate, Me.col_thumbnail})
        Me.LayoutView.GridControl = Me.GridControlRecentProject
        Me.LayoutView.Name = "LayoutView"
        Me.LayoutView.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutView.OptionsBehavior.Editable = False
        Me.LayoutView.OptionsBehavior.ScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        Me.LayoutView.OptionsCarouselMode.BottomCardAlphaLevel = 0.5!
        Me.LayoutView.OptionsCarouselMode.BottomCardFading = 0.3!
        Me.LayoutView.OptionsCarouselMode.BottomCardScale = 0.6!
        Me.LayoutView.OptionsCarouselMode.CardCount = 10
        Me.LayoutView.OptionsCarouselMode.CenterOffset = New System.Drawing.Point(0, -10)
        Me.LayoutView.OptionsCarouselMode.FrameCount = 1000
        Me.LayoutView.OptionsCarouselMode.FrameDelay = 2500
        Me.LayoutView.OptionsCarouselMode.PitchAngle = 300.0!
        Me.LayoutView.OptionsCarouselMode.Radius = 250
        Me.LayoutView.OptionsCarouselMode.RollAngle = -3.14!
        Me.LayoutView.OptionsCustomization.AllowFilter = False
        Me.LayoutView.OptionsCustomization.AllowSort = False
        Me.LayoutView.OptionsFilter.AllowColumnMRUFilterList = False
        Me.LayoutView.OptionsFilter.AllowFilterEditor = False
        Me.LayoutView.OptionsFilter.AllowMRUFilterList = False
        Me.LayoutView.OptionsItemText.TextToControlDistance = 0
        Me.LayoutView.OptionsView.AllowHotTrackFields = False
        Me.LayoutView.OptionsView.FocusRectStyle = DevExpress.XtraGrid.Views.Layout.FocusRectStyle.CardFocus
        Me.LayoutView.OptionsView.ShowCardCaption = False
        Me.LayoutView.OptionsView.ShowCardExpandButton = False
        Me.LayoutView.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.LayoutView.OptionsView.ShowHeaderPanel = False
        Me.LayoutView.OptionsView.ViewMode = DevExpress.XtraGrid.Views.Layout.LayoutViewMode.Carousel
        Me.LayoutView.TemplateCard = Me.LayoutViewCard1
        '
        'Col_projectName
        '
        Me.Col_projectName.AppearanceCell.Font = CType(resources.GetObject("Col_projectName.AppearanceCell.Font"), System.Drawing.Font)
        Me.Col_projectName.AppearanceCell.ForeColor = CType(resources.GetObject("Col_projectName.AppearanceCell.ForeColor"), System.Drawing.Color)
        Me.Col_projectName.AppearanceCell.Options.UseFont = True
        Me.Col_projectName.AppearanceCell.Options.UseForeColor = True
        Me.Col_projectName.AppearanceCell.Options.UseTextOptions = True
        Me.Col_projectName.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.Col_projectName, "Col_projectName")
        Me.Col_projectName.FieldName = "Col_projectName"
        Me.Col_projectName.LayoutViewField = Me.layoutViewField_LayoutViewColumn1
        Me.Col_projectName.Name = "Col_projectName"
        Me.Col_projectName.OptionsColumn.AllowEdit = False
        Me.Col_projectName.OptionsColumn.AllowFocus = False
        Me.Col_projectName.OptionsColumn.ReadOnly = True
        Me.Col_projectName.OptionsColumn.TabStop = False
        Me.Col_projectName.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'layoutViewField_LayoutViewColumn1
        '
        Me.layoutViewField_LayoutViewColumn1.EditorPreferredWidth = 222
        Me.layoutViewField_LayoutViewColumn1.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_LayoutViewColumn1.Name = "layoutViewField_LayoutViewColumn1"
        Me.layoutViewField_LayoutViewColumn1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LayoutViewColumn1.Size = New System.Drawing.Size(232, 36)
        Me.layoutViewField_LayoutViewColumn1.Spacing = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.layoutViewField_LayoutViewColumn1.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_LayoutViewColumn1.TextVisible = False
        '
        'Col_path
        '
        Me.Col_path.AppearanceCell.Options.UseTextOptions = True
        Me.Col_path.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.Col_path.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.Col_path.FieldName = "Col_path"
        Me.Col_path.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_1
        Me.Col_path.Name = "Col_path"
        Me.Col_path.OptionsColumn.ReadOnly = True
        Me.Col_path.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'layoutViewField_LayoutViewColumn1_1
        '
        Me.layoutViewField_LayoutViewColumn1_1.EditorPreferredWidth = 222
        Me.layoutViewField_LayoutViewColumn1_1.Location = New System.Drawing.Point(0, 330)
        Me.layoutViewField_LayoutViewColumn1_1.Name = "layoutViewField_LayoutViewColumn1_1"
        Me.layoutViewField_LayoutViewColumn1_1.OptionsToolTip.ToolTip = resources.GetString("resource.ToolTip")
        Me.layoutViewField_LayoutViewColumn1_1.OptionsToolTip.ToolTipIconType = CType(resources.GetObject("resource.ToolTipIconType"), DevExpress.Utils.ToolTipIconType)
        Me.layoutViewField_LayoutViewColumn1_1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 0)
        Me.layoutViewField_LayoutViewColumn1_1.Size = New System.Drawing.Size(232, 38)
        Me.layoutViewField_LayoutViewColumn1_1.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_LayoutViewColumn1_1.TextVisible = False
        '
        'col_accesDate
        '
        resources.ApplyResources(Me.col_accesDate, "col_accesDate")
        Me.col_accesDate.FieldName = "col_accesDate"
        Me.col_accesDate.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_2
        Me.col_accesDate.Name = "col_accesDate"
        Me.col_accesDate.OptionsColumn.AllowEdit = False
        Me.col_accesDate.OptionsColumn.AllowFocus = False
        Me.col_accesDate.OptionsColumn.ReadOnly = True
        Me.col_accesDate.OptionsColumn.TabStop = False
        Me.col_accesDate.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'layoutViewField_LayoutViewColumn1_2
        '
        Me.layoutViewField_LayoutViewColumn1_2.EditorPreferredWidth = 139
        Me.layoutViewField_LayoutViewColumn1_2.Location = New System.Drawing.Point(0, 300)
        Me.layoutViewField_LayoutViewColumn1_2.MaxSize = New System.Drawing.Size(0, 30)
        Me.layoutViewField_LayoutViewColumn1_2.MinSize = New System.Drawing.Size(116, 30)
        Me.layoutViewField_LayoutViewColumn1_2.Name = "layoutViewField_LayoutViewColumn1_2"
        Me.layoutViewField_LayoutViewColumn1_2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LayoutViewColumn1_2.Size = New System.Drawing.Size(232, 30)
        Me.layoutViewField_LayoutViewColumn1_2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layoutViewField_LayoutViewColumn1_2.Spacing = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.layoutViewField_LayoutViewColumn1_2.TextSize = New System.Drawing.Size(83, 13)
        '
        'col_thumbnail
        '
        Me.col_thumbnail.AppearanceCell.Options.UseTextOptions = True
        Me.col_thumbnail.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.col_thumbnail, "col_thumbnail")
        Me.col_thumbnail.ColumnEdit = Me.RIPE_Thumbnail
        Me.col_thumbnail.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.col_thumbnail.FieldName = "col_thumbnail"
        Me.col_thumbnail.LayoutViewField = Me.layoutViewField_LayoutViewColumn1_3
        Me.col_thumbnail.Name = "col_thumbnail"
        Me.col_thumbnail.OptionsColumn.AllowEdit = False
        Me.col_thumbnail.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.col_thumbnail.OptionsColumn.ShowCaption = False
        Me.col_thumbnail.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        '
        'RIPE_Thumbnail
        '
        Me.RIPE_Thumbnail.ErrorImage = Nothing
        Me.RIPE_Thumbnail.InitialImage = Nothing
        Me.RIPE_Thumbnail.Name = "RIPE_Thumbnail"
        resources.ApplyResources(Me.RIPE_Thumbnail, "RIPE_Thumbnail")
        Me.RIPE_Thumbnail.ZoomAccelerationFactor = 1.0R
        '
        'layoutViewField_LayoutViewColumn1_3
        '
        Me.layoutViewField_LayoutViewColumn1_3.EditorPreferredWidth = 222
        Me.layoutViewField_LayoutViewColumn1_3.Location = New System.Drawing.Point(0, 36)
        Me.layoutViewField_LayoutViewColumn1_3.MaxSize = New System.Drawing.Size(230, 264)
        Me.layoutViewField_LayoutViewColumn1_3.MinSize = New System.Drawing.Size(230, 264)
        Me.layoutViewField_LayoutViewColumn1_3.Name = "layoutViewField_LayoutViewColumn1_3"
        Me.layoutViewField_LayoutViewColumn1_3.OptionsToolTip.ToolTip = resources.GetString("resource.ToolTip1")
        Me.layoutViewField_LayoutViewColumn1_3.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.layoutViewField_LayoutViewColumn1_3.Size = New System.Drawing.Size(232, 264)
        Me.layoutViewField_LayoutViewColumn1_3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layoutViewField_LayoutViewColumn1_3.Spacing = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.layoutViewField_LayoutViewColumn1_3.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_LayoutViewColumn1_3.TextVisible = False
        '
        'LayoutViewCard1
        '
        resources.ApplyResources(Me.LayoutViewCard1, "LayoutViewCard1")
        Me.LayoutViewCard1.GroupBordersVisible = False
        Me.LayoutViewCard1.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutViewCard1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layoutViewField_LayoutViewColumn1_3, Me.layoutViewField_LayoutViewColumn1_2, Me.layoutViewField_LayoutViewColumn1, Me.layoutViewField_LayoutViewColumn1_1})
        Me.LayoutViewCard1.Name = "LayoutViewCard1"
        Me.LayoutViewCard1.OptionsItemText.TextToControlDistance = 0
        Me.LayoutViewCard1.Padding = New DevExpress.XtraLayout.Utils.Padding(5, 5, 5, 5)
        Me.LayoutViewCard1.ShowInCustomizationForm = False
        '
        'LayoutControlGroup5
        '
        resources.ApplyResources(Me.LayoutControlGroup5, "LayoutControlGroup5")
        Me.LayoutControlGroup5.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup5.GroupBordersVisible = False
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem19, Me.LayoutControlItem9})
        Me.LayoutControlGroup5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup5.Name = "Root"
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(500, 419)
        Me.LayoutControlGroup5.TextVisible = False
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.Control = Me.GridControlRecentProject
        resources.ApplyResources(Me.LayoutControlItem19, "LayoutControlItem19")
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem19.Size = New System.Drawing.Size(480, 373)
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem19.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.ControlNavigator
        Me.LayoutControlItem9.ControlAlignment = System.Drawing.ContentAlignment.TopCenter
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 373)
        Me.LayoutControlItem9.MinSize = New System.Drawing.Size(113, 23)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(480, 26)
        Me.LayoutControlItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'Tab_FilesSystem
        '
        Me.Tab_FilesSystem.Appearance.Header.Options.UseTextOptions = True
        Me.Tab_FilesSystem.Appearance.Header.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.Tab_FilesSystem.Controls.Add(Me.LayoutControl3)
        Me.Tab_FilesSystem.ImageIndex = 1
        Me.Tab_FilesSystem.Name = "Tab_FilesSystem"
        resources.ApplyResources(Me.Tab_FilesSystem, "Tab_FilesSystem")
        '
        'LayoutControl3
        '
        Me.LayoutControl3.AllowCustomization = False
        Me.LayoutControl3.Controls.Add(Me.ButtonEdit_ProjectName)
        Me.LayoutControl3.Controls.Add(Me.LabelControl6)
        Me.LayoutControl3.Controls.Add(Me.CtlFilesSystem)
        Me.LayoutControl3.Controls.Add(Me.Btn_Computer)
        Me.LayoutControl3.Controls.Add(Me.Btn_Desktop)
        Me.LayoutControl3.Controls.Add(Me.Btn_MyDocument)
        Me.LayoutControl3.Controls.Add(Me.Btn_Open)
        Me.LayoutControl3.Controls.Add(Me.Btn_zenleTro)
        resources.ApplyResources(Me.LayoutControl3, "LayoutControl3")
        Me.LayoutControl3.Images = Me.SkinsImages32
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.Root = Me.LayoutControlGroup3
        '
        'ButtonEdit_ProjectName
        '
        resources.ApplyResources(Me.ButtonEdit_ProjectName, "ButtonEdit_ProjectName")
        Me.ButtonEdit_ProjectName.Name = "ButtonEdit_ProjectName"
        Me.ButtonEdit_ProjectName.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ButtonEdit_ProjectName.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines), resources.GetString("ButtonEdit_ProjectName.Properties.Buttons1"), CType(resources.GetObject("ButtonEdit_ProjectName.Properties.Buttons2"), Integer), CType(resources.GetObject("ButtonEdit_ProjectName.Properties.Buttons3"), Boolean), CType(resources.GetObject("ButtonEdit_ProjectName.Properties.Buttons4"), Boolean), CType(resources.GetObject("ButtonEdit_ProjectName.Properties.Buttons5"), Boolean), CType(resources.GetObject("ButtonEdit_ProjectName.Properties.Buttons6"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("ButtonEdit_ProjectName.Properties.Buttons7"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, resources.GetString("ButtonEdit_ProjectName.Properties.Buttons8"), resources.GetObject("ButtonEdit_ProjectName.Properties.Buttons9"), CType(resources.GetObject("ButtonEdit_ProjectName.Properties.Buttons10"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("ButtonEdit_ProjectName.Properties.Buttons11"), Boolean))})
        Me.ButtonEdit_ProjectName.StyleController = Me.LayoutControl3
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = CType(resources.GetObject("LabelControl6.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.LabelControl6, "LabelControl6")
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.StyleController = Me.LayoutControl3
        '
        'CtlFilesSystem
        '
        resources.ApplyResources(Me.CtlFilesSystem, "CtlFilesSystem")
        Me.CtlFilesSystem.Name = "CtlFilesSystem"
        '
        'Btn_Computer
        '
        Me.Btn_Computer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Computer.GroupIndex = 9856
        Me.Btn_Computer.ImageIndex = 5
        Me.Btn_Computer.ImageList = Me.SkinsImages32
        Me.Btn_Computer.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.Btn_Computer, "Btn_Computer")
        Me.Btn_Computer.Name = "Btn_Computer"
        Me.Btn_Computer.StyleController = Me.LayoutControl3
        Me.Btn_Computer.TabStop = False
        '
        'Btn_Desktop
        '
        Me.Btn_Desktop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Desktop.GroupIndex = 9856
        Me.Btn_Desktop.ImageIndex = 3
        Me.Btn_Desktop.ImageList = Me.SkinsImages32
        Me.Btn_Desktop.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.Btn_Desktop, "Btn_Desktop")
        Me.Btn_Desktop.Name = "Btn_Desktop"
        Me.Btn_Desktop.StyleController = Me.LayoutControl3
        Me.Btn_Desktop.TabStop = False
        '
        'Btn_MyDocument
        '
        Me.Btn_MyDocument.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_MyDocument.GroupIndex = 9856
        Me.Btn_MyDocument.ImageIndex = 4
        Me.Btn_MyDocument.ImageList = Me.SkinsImages32
        Me.Btn_MyDocument.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.Btn_MyDocument, "Btn_MyDocument")
        Me.Btn_MyDocument.Name = "Btn_MyDocument"
        Me.Btn_MyDocument.StyleController = Me.LayoutControl3
        Me.Btn_MyDocument.TabStop = False
        '
        'Btn_Open
        '
        Me.Btn_Open.Appearance.Options.UseTextOptions = True
        Me.Btn_Open.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.Btn_Open.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Btn_Open, "Btn_Open")
        Me.Btn_Open.Name = "Btn_Open"
        Me.Btn_Open.StyleController = Me.LayoutControl3
        '
        'Btn_zenleTro
        '
        Me.Btn_zenleTro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_zenleTro.GroupIndex = 9856
        Me.Btn_zenleTro.ImageIndex = 2
        Me.Btn_zenleTro.ImageList = Me.SkinsImages32
        Me.Btn_zenleTro.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        resources.ApplyResources(Me.Btn_zenleTro, "Btn_zenleTro")
        Me.Btn_zenleTro.Name = "Btn_zenleTro"
        Me.Btn_zenleTro.StyleController = Me.LayoutControl3
        Me.Btn_zenleTro.TabStop = False
        '
        'LayoutControlGroup3
        '
        resources.ApplyResources(Me.LayoutControlGroup3, "LayoutControlGroup3")
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem5, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.EmptySpaceItem9, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.EmptySpaceItem8, Me.LayoutControlItem8, Me.EmptySpaceItem1, Me.LayoutControlItem25, Me.LayoutControlItem16, Me.LayoutControlItem10})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "Root"
        Me.LayoutControlGroup3.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 9, 5)
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(510, 429)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'EmptySpaceItem5
        '
        Me.EmptySpaceItem5.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem5, "EmptySpaceItem5")
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(0, 160)
        Me.EmptySpaceItem5.MaxSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem5.MinSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.Btn_zenleTro
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(90, 75)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(90, 75)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(90, 75)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.Btn_MyDocument
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 85)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(90, 75)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(90, 75)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(90, 75)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'EmptySpaceItem9
        '
        Me.EmptySpaceItem9.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem9, "EmptySpaceItem9")
        Me.EmptySpaceItem9.Location = New System.Drawing.Point(0, 245)
        Me.EmptySpaceItem9.MaxSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem9.MinSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem9.Name = "EmptySpaceItem9"
        Me.EmptySpaceItem9.Size = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem9.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.Btn_Desktop
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 170)
        Me.LayoutControlItem6.MaxSize = New System.Drawing.Size(90, 75)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(90, 75)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(90, 75)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.Btn_Computer
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 255)
        Me.LayoutControlItem7.MaxSize = New System.Drawing.Size(90, 75)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(90, 75)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(90, 75)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextVisible = False
        '
        'EmptySpaceItem8
        '
        Me.EmptySpaceItem8.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem8, "EmptySpaceItem8")
        Me.EmptySpaceItem8.Location = New System.Drawing.Point(0, 75)
        Me.EmptySpaceItem8.MaxSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem8.MinSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem8.Name = "EmptySpaceItem8"
        Me.EmptySpaceItem8.Size = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem8.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.CtlFilesSystem
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(90, 0)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(400, 330)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 377)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(338, 38)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem25
        '
        Me.LayoutControlItem25.Control = Me.LabelControl6
        resources.ApplyResources(Me.LayoutControlItem25, "LayoutControlItem25")
        Me.LayoutControlItem25.Location = New System.Drawing.Point(0, 360)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 4, 2)
        Me.LayoutControlItem25.Size = New System.Drawing.Size(490, 17)
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem25.TextVisible = False
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.ButtonEdit_ProjectName
        resources.ApplyResources(Me.LayoutControlItem16, "LayoutControlItem16")
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 330)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 8, 2)
        Me.LayoutControlItem16.Size = New System.Drawing.Size(490, 30)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(89, 13)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.Btn_Open
        resources.ApplyResources(Me.LayoutControlItem10, "LayoutControlItem10")
        Me.LayoutControlItem10.Location = New System.Drawing.Point(338, 377)
        Me.LayoutControlItem10.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem10.MinSize = New System.Drawing.Size(149, 30)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(152, 38)
        Me.LayoutControlItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextVisible = False
        '
        'DeleteImage
        '
        Me.DeleteImage.ImageStream = CType(resources.GetObject("DeleteImage.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.DeleteImage.Images.SetKeyName(0, "delete.png")
        Me.DeleteImage.Images.SetKeyName(1, "delete2.png")
        '
        'openImage
        '
        resources.ApplyResources(Me.openImage, "openImage")
        Me.openImage.ImageStream = CType(resources.GetObject("openImage.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.openImage.Images.SetKeyName(0, "folder_ok.png")
        '
        'FrmOpenProject
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.IconPng = CType(resources.GetObject("$this.IconPng"), System.Drawing.Bitmap)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOpenProject"
        Me.SaveAndRestaurePosition = False
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        CType(Me.SkinsImages32, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_RecentProject.ResumeLayout(False)
        CType(Me.LayoutControl5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl5.ResumeLayout(False)
        CType(Me.GridControlRecentProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RIPE_Thumbnail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_FilesSystem.ResumeLayout(False)
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl3.ResumeLayout(False)
        CType(Me.ButtonEdit_ProjectName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeleteImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.openImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DeleteImage As DevExpress.Utils.ImageCollection
    Friend WithEvents openImage As DevExpress.Utils.ImageCollection
    Friend WithEvents TabControl As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents Tab_FilesSystem As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LayoutControl3 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents Btn_Computer As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Btn_Desktop As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Btn_MyDocument As DevExpress.XtraEditors.CheckButton
    Friend WithEvents Btn_zenleTro As DevExpress.XtraEditors.CheckButton
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem8 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem9 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlFilesSystem As zenleTro.Controls.CtlFileSystem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Btn_Open As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem25 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ButtonEdit_ProjectName As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Tab_RecentProject As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LayoutControl5 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents GridControlRecentProject As DevExpress.XtraGrid.GridControl
    Friend WithEvents LayoutView As DevExpress.XtraGrid.Views.Layout.LayoutView
    Friend WithEvents LayoutControlGroup5 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Col_projectName As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents Col_path As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents col_accesDate As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents col_thumbnail As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RIPE_Thumbnail As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents SkinsImages32 As zenleTro.SkinsImages32
    Friend WithEvents ControlNavigator As DevExpress.XtraEditors.ControlNavigator
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents layoutViewField_LayoutViewColumn1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1_1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1_2 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents layoutViewField_LayoutViewColumn1_3 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewCard1 As DevExpress.XtraGrid.Views.Layout.LayoutViewCard
End Class
End Namespace
