Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlAdminUsers
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl1 remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlAdminUsers))
        Me.GridUsers = New DevExpress.XtraGrid.GridControl()
        Me.GridViewUsers = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumnUserSelect = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnUserGroup = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnUserLogin = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnUserPassWord = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnUserEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnUserQuestion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnUserAnswer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnUserEdit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.GridColumnUserDelete = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemPictureEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.CtlHelp1 = New zenleTro.Controls.CtlHelp()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.BtnUserSelect = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnUserLicence = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnAddUser = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.IconCollection = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.GridUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IconCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridUsers
        '
        resources.ApplyResources(Me.GridUsers, "GridUsers")
        Me.GridUsers.MainView = Me.GridViewUsers
        Me.GridUsers.Name = "GridUsers"
        Me.GridUsers.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemPictureEdit1, Me.RepositoryItemPictureEdit2})
        Me.GridUsers.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewUsers})
        '
        'GridViewUsers
        '
        Me.GridViewUsers.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnUserSelect, Me.GridColumnUserGroup, Me.GridColumnUserLogin, Me.GridColumnUserPassWord, Me.GridColumnUserEmail, Me.GridColumnUserQuestion, Me.GridColumnUserAnswer, Me.GridColumnUserEdit, Me.GridColumnUserDelete})
        Me.GridViewUsers.CustomizationFormBounds = New System.Drawing.Rectangle(731, 311, 216, 178)
        Me.GridViewUsers.GridControl = Me.GridUsers
        Me.GridViewUsers.GroupCount = 1
        Me.GridViewUsers.Name = "GridViewUsers"
        Me.GridViewUsers.OptionsCustomization.AllowGroup = False
        Me.GridViewUsers.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridViewUsers.OptionsMenu.EnableColumnMenu = False
        Me.GridViewUsers.OptionsMenu.EnableFooterMenu = False
        Me.GridViewUsers.OptionsMenu.EnableGroupPanelMenu = False
        Me.GridViewUsers.OptionsView.ShowGroupPanel = False
        Me.GridViewUsers.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumnUserGroup, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumnUserSelect
        '
        resources.ApplyResources(Me.GridColumnUserSelect, "GridColumnUserSelect")
        Me.GridColumnUserSelect.Name = "GridColumnUserSelect"
        Me.GridColumnUserSelect.OptionsColumn.AllowEdit = False
        Me.GridColumnUserSelect.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumnUserSelect.OptionsColumn.FixedWidth = True
        '
        'GridColumnUserGroup
        '
        resources.ApplyResources(Me.GridColumnUserGroup, "GridColumnUserGroup")
        Me.GridColumnUserGroup.Name = "GridColumnUserGroup"
        Me.GridColumnUserGroup.OptionsColumn.AllowEdit = False
        Me.GridColumnUserGroup.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[True]
        '
        'GridColumnUserLogin
        '
        resources.ApplyResources(Me.GridColumnUserLogin, "GridColumnUserLogin")
        Me.GridColumnUserLogin.Name = "GridColumnUserLogin"
        Me.GridColumnUserLogin.OptionsColumn.AllowEdit = False
        Me.GridColumnUserLogin.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        '
        'GridColumnUserPassWord
        '
        resources.ApplyResources(Me.GridColumnUserPassWord, "GridColumnUserPassWord")
        Me.GridColumnUserPassWord.Name = "GridColumnUserPassWord"
        Me.GridColumnUserPassWord.OptionsColumn.AllowEdit = False
        Me.GridColumnUserPassWord.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        '
        'GridColumnUserEmail
        '
        resources.ApplyResources(Me.GridColumnUserEmail, "GridColumnUserEmail")
        Me.GridColumnUserEmail.Name = "GridColumnUserEmail"
        Me.GridColumnUserEmail.OptionsColumn.AllowEdit = False
        Me.GridColumnUserEmail.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        '
        'GridColumnUserQuestion
        '
        resources.ApplyResources(Me.GridColumnUserQuestion, "GridColumnUserQuestion")
        Me.GridColumnUserQuestion.Name = "GridColumnUserQuestion"
        Me.GridColumnUserQuestion.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        '
        'GridColumnUserAnswer
        '
        resources.ApplyResources(Me.GridColumnUserAnswer, "GridColumnUserAnswer")
        Me.GridColumnUserAnswer.Name = "GridColumnUserAnswer"
        Me.GridColumnUserAnswer.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        '
        'GridColumnUserEdit
        '
        resources.ApplyResources(Me.GridColumnUserEdit, "GridColumnUserEdit")
        Me.GridColumnUserEdit.ColumnEdit = Me.RepositoryItemPictureEdit1
        Me.GridColumnUserEdit.Name = "GridColumnUserEdit"
        Me.GridColumnUserEdit.OptionsColumn.AllowEdit = False
        Me.GridColumnUserEdit.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumnUserEdit.OptionsColumn.FixedWidth = True
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        '
        'GridColumnUserDelete
        '
        resources.ApplyResources(Me.GridColumnUserDelete, "GridColumnUserDelete")
        Me.GridColumnUserDelete.ColumnEdit = Me.RepositoryItemPictureEdit2
        Me.GridColumnUserDelete.Name = "GridColumnUserDelete"
        Me.GridColumnUserDelete.OptionsColumn.AllowEdit = False
        Me.GridColumnUserDelete.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumnUserDelete.OptionsColumn.FixedWidth = True
        '
        'RepositoryItemPictureEdit2
        '
        Me.RepositoryItemPictureEdit2.Name = "RepositoryItemPictureEdit2"
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.CtlHelp1)
        Me.LayoutControl1.Controls.Add(Me.StandaloneBarDockControl1)
        Me.LayoutControl1.Controls.Add(Me.GridUsers)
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
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(584, 420)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.StandaloneBarDockControl1
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(22, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(52, 30)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(542, 30)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.GridUsers
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 30)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(564, 370)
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BtnAddUser, Me.BarSubItem1, Me.BtnUserSelect, Me.BtnUserLicence})
        Me.BarManager1.MaxItemId = 7
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar1.FloatLocation = New System.Drawing.Point(310, 217)
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnAddUser)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        resources.ApplyResources(Me.Bar1, "Bar1")
        '
        'BarSubItem1
        '
        resources.ApplyResources(Me.BarSubItem1, "BarSubItem1")
        Me.BarSubItem1.Glyph = CType(resources.GetObject("BarSubItem1.Glyph"), System.Drawing.Image)
        Me.BarSubItem1.Id = 2
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnUserSelect), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnUserLicence)})
        Me.BarSubItem1.Name = "BarSubItem1"
        Me.BarSubItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnUserSelect
        '
        resources.ApplyResources(Me.BtnUserSelect, "BtnUserSelect")
        Me.BtnUserSelect.Glyph = CType(resources.GetObject("BtnUserSelect.Glyph"), System.Drawing.Image)
        Me.BtnUserSelect.Id = 3
        Me.BtnUserSelect.Name = "BtnUserSelect"
        '
        'BtnUserLicence
        '
        resources.ApplyResources(Me.BtnUserLicence, "BtnUserLicence")
        Me.BtnUserLicence.Glyph = CType(resources.GetObject("BtnUserLicence.Glyph"), System.Drawing.Image)
        Me.BtnUserLicence.Id = 4
        Me.BtnUserLicence.Name = "BtnUserLicence"
        '
        'BtnAddUser
        '
        resources.ApplyResources(Me.BtnAddUser, "BtnAddUser")
        Me.BtnAddUser.Glyph = CType(resources.GetObject("BtnAddUser.Glyph"), System.Drawing.Image)
        Me.BtnAddUser.Id = 0
        Me.BtnAddUser.Name = "BtnAddUser"
        Me.BtnAddUser.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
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
        'CtlAdminUsers
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlAdminUsers"
        CType(Me.GridUsers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewUsers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IconCollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridUsers As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewUsers As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumnUserSelect As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnUserGroup As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnUserLogin As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnUserPassWord As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnUserEmail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnUserQuestion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnUserAnswer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnUserEdit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnUserDelete As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BtnAddUser As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BtnUserSelect As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnUserLicence As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents IconCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents RepositoryItemPictureEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents CtlHelp1 As CtlHelp
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem

End Class
End Namespace
