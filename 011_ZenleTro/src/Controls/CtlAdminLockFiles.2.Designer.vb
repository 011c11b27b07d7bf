Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlAdminLockFiles
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlAdminLockFiles))
        Me.TreeListModeExclusive = New DevExpress.XtraTreeList.TreeList()
        Me.TreeListExclusiveColumnFileName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListExclusiveColumnFilePath = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListExclusiveColumnUser = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListExclusiveColumnDate = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListExclusiveColumnUnLock = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemPictureEditLock = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.IconCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BtnUnLockAll = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnLockProject = New DevExpress.XtraBars.BarButtonItem()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.CtlHelp1 = New CtlHelp()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.TreeListModeExclusive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEditLock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IconCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeListModeExclusive
        '
        Me.TreeListModeExclusive.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TreeListExclusiveColumnFileName, Me.TreeListExclusiveColumnFilePath, Me.TreeListExclusiveColumnUser, Me.TreeListExclusiveColumnDate, Me.TreeListExclusiveColumnUnLock})
        resources.ApplyResources(Me.TreeListModeExclusive, "TreeListModeExclusive")
        Me.TreeListModeExclusive.Name = "TreeListModeExclusive"
        Me.TreeListModeExclusive.OptionsMenu.EnableColumnMenu = False
        Me.TreeListModeExclusive.OptionsMenu.EnableFooterMenu = False
        Me.TreeListModeExclusive.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.TreeListModeExclusive.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.TreeListModeExclusive.OptionsView.ShowIndicator = False
        Me.TreeListModeExclusive.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemPictureEditLock, Me.RepositoryItemPictureEdit1})
        Me.TreeListModeExclusive.SelectImageList = Me.IconCollection
        Me.TreeListModeExclusive.StateImageList = Me.IconCollection
        '
        'TreeListExclusiveColumnFileName
        '
        resources.ApplyResources(Me.TreeListExclusiveColumnFileName, "TreeListExclusiveColumnFileName")
        Me.TreeListExclusiveColumnFileName.FieldName = "FileName"
        Me.TreeListExclusiveColumnFileName.Name = "TreeListExclusiveColumnFileName"
        Me.TreeListExclusiveColumnFileName.OptionsColumn.AllowEdit = False
        Me.TreeListExclusiveColumnFileName.OptionsColumn.AllowMove = False
        Me.TreeListExclusiveColumnFileName.OptionsColumn.AllowSort = False
        Me.TreeListExclusiveColumnFileName.OptionsColumn.ReadOnly = True
        '
        'TreeListExclusiveColumnFilePath
        '
        resources.ApplyResources(Me.TreeListExclusiveColumnFilePath, "TreeListExclusiveColumnFilePath")
        Me.TreeListExclusiveColumnFilePath.FieldName = "FilePath"
        Me.TreeListExclusiveColumnFilePath.Name = "TreeListExclusiveColumnFilePath"
        Me.TreeListExclusiveColumnFilePath.OptionsColumn.AllowEdit = False
        Me.TreeListExclusiveColumnFilePath.OptionsColumn.AllowMove = False
        Me.TreeListExclusiveColumnFilePath.OptionsColumn.AllowSort = False
        Me.TreeListExclusiveColumnFilePath.OptionsColumn.ReadOnly = True
        '
        'TreeListExclusiveColumnUser
        '
        resources.ApplyResources(Me.TreeListExclusiveColumnUser, "TreeListExclusiveColumnUser")
        Me.TreeListExclusiveColumnUser.FieldName = "User"
        Me.TreeListExclusiveColumnUser.Name = "TreeListExclusiveColumnUser"
        Me.TreeListExclusiveColumnUser.OptionsColumn.AllowEdit = False
        Me.TreeListExclusiveColumnUser.OptionsColumn.AllowMove = False
        Me.TreeListExclusiveColumnUser.OptionsColumn.AllowSort = False
        Me.TreeListExclusiveColumnUser.OptionsColumn.ReadOnly = True
        '
        'TreeListExclusiveColumnDate
        '
        resources.ApplyResources(Me.TreeListExclusiveColumnDate, "TreeListExclusiveColumnDate")
        Me.TreeListExclusiveColumnDate.FieldName = "Date"
        Me.TreeListExclusiveColumnDate.Name = "TreeListExclusiveColumnDate"
        Me.TreeListExclusiveColumnDate.OptionsColumn.AllowEdit = False
        Me.TreeListExclusiveColumnDate.OptionsColumn.AllowMove = False
        Me.TreeListExclusiveColumnDate.OptionsColumn.AllowSort = False
        Me.TreeListExclusiveColumnDate.OptionsColumn.ReadOnly = True
        '
        'TreeListExclusiveColumnUnLock
        '
        resources.ApplyResources(Me.TreeListExclusiveColumnUnLock, "TreeListExclusiveColumnUnLock")
        Me.TreeListExclusiveColumnUnLock.ColumnEdit = Me.RepositoryItemPictureEditLock
        Me.TreeListExclusiveColumnUnLock.FieldName = "UnLock"
        Me.TreeListExclusiveColumnUnLock.Name = "TreeListExclusiveColumnUnLock"
        Me.TreeListExclusiveColumnUnLock.OptionsColumn.AllowEdit = False
        Me.TreeListExclusiveColumnUnLock.OptionsColumn.AllowMove = False
        Me.TreeListExclusiveColumnUnLock.OptionsColumn.AllowSize = False
        Me.TreeListExclusiveColumnUnLock.OptionsColumn.AllowSort = False
        Me.TreeListExclusiveColumnUnLock.OptionsColumn.FixedWidth = True
        Me.TreeListExclusiveColumnUnLock.OptionsColumn.ReadOnly = True
        '
        'RepositoryItemPictureEditLock
        '
        Me.RepositoryItemPictureEditLock.Name = "RepositoryItemPictureEditLock"
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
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
        Me.IconCollection.Images.SetKeyName(8, "IcoZenleTro.png")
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BtnUnLockAll, Me.BtnLockProject})
        Me.BarManager1.MaxItemId = 4
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar1.FloatLocation = New System.Drawing.Point(305, 292)
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnUnLockAll), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnLockProject)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        resources.ApplyResources(Me.Bar1, "Bar1")
        '
        'BtnUnLockAll
        '
        resources.ApplyResources(Me.BtnUnLockAll, "BtnUnLockAll")
        Me.BtnUnLockAll.Glyph = CType(resources.GetObject("BtnUnLockAll.Glyph"), System.Drawing.Image)
        Me.BtnUnLockAll.Id = 0
        Me.BtnUnLockAll.Name = "BtnUnLockAll"
        Me.BtnUnLockAll.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnLockProject
        '
        resources.ApplyResources(Me.BtnLockProject, "BtnLockProject")
        Me.BtnLockProject.Glyph = CType(resources.GetObject("BtnLockProject.Glyph"), System.Drawing.Image)
        Me.BtnLockProject.Id = 1
        Me.BtnLockProject.Name = "BtnLockProject"
        Me.BtnLockProject.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.CausesValidation = False
        resources.ApplyResources(Me.StandaloneBarDockControl1, "StandaloneBarDockControl1")
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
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
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.CtlHelp1)
        Me.LayoutControl1.Controls.Add(Me.StandaloneBarDockControl1)
        Me.LayoutControl1.Controls.Add(Me.TreeListModeExclusive)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'CtlHelp1
        '
        resources.ApplyResources(Me.CtlHelp1, "CtlHelp1")
        Me.CtlHelp1.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp1.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp1.Name = "CtlHelp1"
        Me.CtlHelp1.TabStop = False
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(584, 425)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.TreeListModeExclusive
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 30)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(564, 375)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.StandaloneBarDockControl1
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(22, 0)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(70, 30)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(542, 30)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.CtlHelp1
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(22, 30)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(22, 30)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(22, 30)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextToControlDistance = 0
        Me.LayoutControlItem3.TextVisible = False
        '
        'CtlAdminLockFiles
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlAdminLockFiles"
        CType(Me.TreeListModeExclusive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEditLock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IconCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
