Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAdmin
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
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAdmin))
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.PropertyDescriptionControl1 = New DevExpress.XtraVerticalGrid.PropertyDescriptionControl()
        Me.PropertyGrid_advancedConfig = New DevExpress.XtraVerticalGrid.PropertyGridControl()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemCheckEditUserSelect = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemPictureEditUserEdit = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.RepositoryItemPictureEditUserDelete = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.IconCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControl_Tab = New DevExpress.XtraLayout.LayoutControl()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Tab = New DevExpress.XtraTab.XtraTabControl()
        Me.TabMain = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlAdminProject1 = New ZenleTro.Controls.CtlAdminProject()
        Me.TabTranslation = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlAdminLanguage1 = New ZenleTro.Controls.CtlAdminLanguage()
        Me.TabOnlineConnection = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlBrilavikConFTPOnline = New ZenleTro.Controls.CtlBrilavikConFTP()
        Me.TabWorkConnection = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlBrilavikConFTPWork = New ZenleTro.Controls.CtlBrilavikConFTP()
        Me.TabUsers = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlAdminUsers1 = New ZenleTro.Controls.CtlAdminUsers()
        Me.TabExclusiveMode = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlAdminLockFiles1 = New ZenleTro.Controls.CtlAdminLockFiles()
        Me.TabAdvance = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlAdvenced1 = New ZenleTro.Controls.CtlAdminAdvenced()
        Me.TabMaintenance = New DevExpress.XtraTab.XtraTabPage()
        Me.CtlAdminMaintenance1 = New ZenleTro.Controls.CtlAdminMaintenance()
        Me.Tab_AdvencedConfig = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.BtnSave = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnAppliquer = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlItem49 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem9 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup9 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem7 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.PropertyGrid_advancedConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEditUserSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEditUserEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEditUserDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IconCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl_Tab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl_Tab.SuspendLayout()
        CType(Me.Tab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab.SuspendLayout()
        Me.TabMain.SuspendLayout()
        Me.TabTranslation.SuspendLayout()
        Me.TabOnlineConnection.SuspendLayout()
        Me.TabWorkConnection.SuspendLayout()
        Me.TabUsers.SuspendLayout()
        Me.TabExclusiveMode.SuspendLayout()
        Me.TabAdvance.SuspendLayout()
        Me.TabMaintenance.SuspendLayout()
        Me.Tab_AdvencedConfig.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.FireScrollEventOnMouseWheel = True
        Me.SplitContainerControl1.Horizontal = False
        resources.ApplyResources(Me.SplitContainerControl1, "SplitContainerControl1")
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.PropertyDescriptionControl1)
        resources.ApplyResources(Me.SplitContainerControl1.Panel1, "SplitContainerControl1.Panel1")
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.PropertyGrid_advancedConfig)
        resources.ApplyResources(Me.SplitContainerControl1.Panel2, "SplitContainerControl1.Panel2")
        Me.SplitContainerControl1.SplitterPosition = 102
        '
        'PropertyDescriptionControl1
        '
        resources.ApplyResources(Me.PropertyDescriptionControl1, "PropertyDescriptionControl1")
        Me.PropertyDescriptionControl1.Name = "PropertyDescriptionControl1"
        Me.PropertyDescriptionControl1.PropertyGrid = Me.PropertyGrid_advancedConfig
        Me.PropertyDescriptionControl1.TabStop = False
        '
        'PropertyGrid_advancedConfig
        '
        Me.PropertyGrid_advancedConfig.DefaultEditors.AddRange(New DevExpress.XtraVerticalGrid.Rows.DefaultEditor() {New DevExpress.XtraVerticalGrid.Rows.DefaultEditor(GetType(Boolean), Me.RepositoryItemCheckEdit2), New DevExpress.XtraVerticalGrid.Rows.DefaultEditor(GetType(String), Me.RepositoryItemTextEdit1)})
        resources.ApplyResources(Me.PropertyGrid_advancedConfig, "PropertyGrid_advancedConfig")
        Me.PropertyGrid_advancedConfig.Name = "PropertyGrid_advancedConfig"
        Me.PropertyGrid_advancedConfig.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit2, Me.RepositoryItemTextEdit1})
        '
        'RepositoryItemCheckEdit2
        '
        resources.ApplyResources(Me.RepositoryItemCheckEdit2, "RepositoryItemCheckEdit2")
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        '
        'RepositoryItemTextEdit1
        '
        resources.ApplyResources(Me.RepositoryItemTextEdit1, "RepositoryItemTextEdit1")
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'RepositoryItemCheckEditUserSelect
        '
        resources.ApplyResources(Me.RepositoryItemCheckEditUserSelect, "RepositoryItemCheckEditUserSelect")
        Me.RepositoryItemCheckEditUserSelect.Name = "RepositoryItemCheckEditUserSelect"
        '
        'RepositoryItemPictureEditUserEdit
        '
        Me.RepositoryItemPictureEditUserEdit.Name = "RepositoryItemPictureEditUserEdit"
        '
        'RepositoryItemPictureEditUserDelete
        '
        Me.RepositoryItemPictureEditUserDelete.Name = "RepositoryItemPictureEditUserDelete"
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
        'LabelControl2
        '
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.MaximumSize = New System.Drawing.Size(100, 0)
        Me.LabelControl1.MinimumSize = New System.Drawing.Size(100, 0)
        Me.LabelControl1.Name = "LabelControl1"
        '
        'EmptySpaceItem4
        '
        resources.ApplyResources(Me.EmptySpaceItem4, "EmptySpaceItem4")
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(205, 408)
        Me.EmptySpaceItem4.MaxSize = New System.Drawing.Size(30, 0)
        Me.EmptySpaceItem4.MinSize = New System.Drawing.Size(30, 24)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(30, 26)
        Me.EmptySpaceItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem2
        '
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(408, 411)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(275, 10)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControl_Tab
        '
        Me.LayoutControl_Tab.AllowCustomizationMenu = False
        Me.LayoutControl_Tab.Controls.Add(Me.SimpleButton1)
        Me.LayoutControl_Tab.Controls.Add(Me.Tab)
        Me.LayoutControl_Tab.Controls.Add(Me.BtnSave)
        Me.LayoutControl_Tab.Controls.Add(Me.BtnCancel)
        Me.LayoutControl_Tab.Controls.Add(Me.BtnAppliquer)
        resources.ApplyResources(Me.LayoutControl_Tab, "LayoutControl_Tab")
        Me.LayoutControl_Tab.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem49})
        Me.LayoutControl_Tab.Name = "LayoutControl_Tab"
        Me.LayoutControl_Tab.Root = Me.LayoutControlGroup1
        '
        'SimpleButton1
        '
        resources.ApplyResources(Me.SimpleButton1, "SimpleButton1")
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.StyleController = Me.LayoutControl_Tab
        '
        'Tab
        '
        resources.ApplyResources(Me.Tab, "Tab")
        Me.Tab.Name = "Tab"
        Me.Tab.SelectedTabPage = Me.TabMain
        Me.Tab.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TabMain, Me.TabTranslation, Me.TabOnlineConnection, Me.TabWorkConnection, Me.TabUsers, Me.TabExclusiveMode, Me.TabAdvance, Me.TabMaintenance, Me.Tab_AdvencedConfig})
        '
        'TabMain
        '
        Me.TabMain.Controls.Add(Me.CtlAdminProject1)
        Me.TabMain.Name = "TabMain"
        resources.ApplyResources(Me.TabMain, "TabMain")
        '
        'CtlAdminProject1
        '
        resources.ApplyResources(Me.CtlAdminProject1, "CtlAdminProject1")
        Me.CtlAdminProject1.Name = "CtlAdminProject1"
        '
        'TabTranslation
        '
        Me.TabTranslation.Controls.Add(Me.CtlAdminLanguage1)
        Me.TabTranslation.Name = "TabTranslation"
        resources.ApplyResources(Me.TabTranslation, "TabTranslation")
        '
        'CtlAdminLanguage1
        '
        resources.ApplyResources(Me.CtlAdminLanguage1, "CtlAdminLanguage1")
        Me.CtlAdminLanguage1.Name = "CtlAdminLanguage1"
        '
        'TabOnlineConnection
        '
        Me.TabOnlineConnection.Controls.Add(Me.CtlBrilavikConFTPOnline)
        Me.TabOnlineConnection.Name = "TabOnlineConnection"
        resources.ApplyResources(Me.TabOnlineConnection, "TabOnlineConnection")
        '
        'CtlBrilavikConFTPOnline
        '
        Me.CtlBrilavikConFTPOnline.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.CtlBrilavikConFTPOnline.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.CtlBrilavikConFTPOnline, "CtlBrilavikConFTPOnline")
        Me.CtlBrilavikConFTPOnline.Name = "CtlBrilavikConFTPOnline"
        '
        'TabWorkConnection
        '
        Me.TabWorkConnection.Controls.Add(Me.CtlBrilavikConFTPWork)
        Me.TabWorkConnection.Name = "TabWorkConnection"
        resources.ApplyResources(Me.TabWorkConnection, "TabWorkConnection")
        '
        'CtlBrilavikConFTPWork
        '
        Me.CtlBrilavikConFTPWork.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.CtlBrilavikConFTPWork.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.CtlBrilavikConFTPWork, "CtlBrilavikConFTPWork")
        Me.CtlBrilavikConFTPWork.Name = "CtlBrilavikConFTPWork"
        '
        'TabUsers
        '
        Me.TabUsers.Controls.Add(Me.CtlAdminUsers1)
        Me.TabUsers.Name = "TabUsers"
        resources.ApplyResources(Me.TabUsers, "TabUsers")
        '
        'CtlAdminUsers1
        '
        resources.ApplyResources(Me.CtlAdminUsers1, "CtlAdminUsers1")
        Me.CtlAdminUsers1.Name = "CtlAdminUsers1"
        '
        'TabExclusiveMode
        '
        Me.TabExclusiveMode.Controls.Add(Me.CtlAdminLockFiles1)
        Me.TabExclusiveMode.Name = "TabExclusiveMode"
        resources.ApplyResources(Me.TabExclusiveMode, "TabExclusiveMode")
        '
        'CtlAdminLockFiles1
        '
        resources.ApplyResources(Me.CtlAdminLockFiles1, "CtlAdminLockFiles1")
        Me.CtlAdminLockFiles1.Name = "CtlAdminLockFiles1"
        '
        'TabAdvance
        '
        Me.TabAdvance.Controls.Add(Me.CtlAdvenced1)
        Me.TabAdvance.Name = "TabAdvance"
        resources.ApplyResources(Me.TabAdvance, "TabAdvance")
        '
        'CtlAdvenced1
        '
        resources.ApplyResources(Me.CtlAdvenced1, "CtlAdvenced1")
        Me.CtlAdvenced1.Name = "CtlAdvenced1"
        '
        'TabMaintenance
        '
        Me.TabMaintenance.Controls.Add(Me.CtlAdminMaintenance1)
        Me.TabMaintenance.Name = "TabMaintenance"
        resources.ApplyResources(Me.TabMaintenance, "TabMaintenance")
        '
        'CtlAdminMaintenance1
        '
        resources.ApplyResources(Me.CtlAdminMaintenance1, "CtlAdminMaintenance1")
        Me.CtlAdminMaintenance1.Name = "CtlAdminMaintenance1"
        '
        'Tab_AdvencedConfig
        '
        Me.Tab_AdvencedConfig.Controls.Add(Me.LayoutControl1)
        Me.Tab_AdvencedConfig.Name = "Tab_AdvencedConfig"
        resources.ApplyResources(Me.Tab_AdvencedConfig, "Tab_AdvencedConfig")
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.SplitContainerControl1)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup2
        '
        'LayoutControlGroup2
        '
        resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(685, 406)
        Me.LayoutControlGroup2.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.SplitContainerControl1
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(665, 386)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextToControlDistance = 0
        Me.LayoutControlItem3.TextVisible = False
        '
        'BtnSave
        '
        Me.BtnSave.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnSave, "BtnSave")
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.StyleController = Me.LayoutControl_Tab
        '
        'BtnCancel
        '
        Me.BtnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.StyleController = Me.LayoutControl_Tab
        '
        'BtnAppliquer
        '
        Me.BtnAppliquer.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnAppliquer, "BtnAppliquer")
        Me.BtnAppliquer.Name = "BtnAppliquer"
        Me.BtnAppliquer.StyleController = Me.LayoutControl_Tab
        '
        'LayoutControlItem49
        '
        Me.LayoutControlItem49.Control = Me.SimpleButton1
        resources.ApplyResources(Me.LayoutControlItem49, "LayoutControlItem49")
        Me.LayoutControlItem49.Location = New System.Drawing.Point(0, 417)
        Me.LayoutControlItem49.Name = "LayoutControlItem49"
        Me.LayoutControlItem49.Size = New System.Drawing.Size(838, 26)
        Me.LayoutControlItem49.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem49.TextToControlDistance = 0
        Me.LayoutControlItem49.TextVisible = False
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem6, Me.LayoutControlItem5, Me.LayoutControlItem7, Me.LayoutControlItem4, Me.EmptySpaceItem1})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(716, 493)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.Tab
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(696, 439)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextToControlDistance = 0
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.BtnCancel
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(448, 439)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextToControlDistance = 0
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.BtnAppliquer
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(572, 439)
        Me.LayoutControlItem7.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextToControlDistance = 0
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.BtnSave
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(324, 439)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 439)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(324, 34)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem9
        '
        resources.ApplyResources(Me.EmptySpaceItem9, "EmptySpaceItem9")
        Me.EmptySpaceItem9.Location = New System.Drawing.Point(583, 17)
        Me.EmptySpaceItem9.Name = "EmptySpaceItem9"
        Me.EmptySpaceItem9.Size = New System.Drawing.Size(76, 10)
        Me.EmptySpaceItem9.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup9
        '
        resources.ApplyResources(Me.LayoutControlGroup9, "LayoutControlGroup9")
        Me.LayoutControlGroup9.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup9.Name = "LayoutControlGroup9"
        Me.LayoutControlGroup9.OptionsItemText.TextToControlDistance = 5
        Me.LayoutControlGroup9.Size = New System.Drawing.Size(686, 68)
        '
        'EmptySpaceItem7
        '
        resources.ApplyResources(Me.EmptySpaceItem7, "EmptySpaceItem7")
        Me.EmptySpaceItem7.Location = New System.Drawing.Point(0, 70)
        Me.EmptySpaceItem7.MaxSize = New System.Drawing.Size(0, 10)
        Me.EmptySpaceItem7.MinSize = New System.Drawing.Size(10, 10)
        Me.EmptySpaceItem7.Name = "EmptySpaceItem7"
        Me.EmptySpaceItem7.Size = New System.Drawing.Size(683, 10)
        Me.EmptySpaceItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem7.TextSize = New System.Drawing.Size(0, 0)
        '
        'RepositoryItemCheckEdit1
        '
        resources.ApplyResources(Me.RepositoryItemCheckEdit1, "RepositoryItemCheckEdit1")
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'FrmAdmin
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.Controls.Add(Me.LayoutControl_Tab)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAdmin"
        Me.ShowInTaskbar = False
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.PropertyGrid_advancedConfig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEditUserSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEditUserEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEditUserDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IconCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl_Tab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl_Tab.ResumeLayout(False)
        CType(Me.Tab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab.ResumeLayout(False)
        Me.TabMain.ResumeLayout(False)
        Me.TabTranslation.ResumeLayout(False)
        Me.TabOnlineConnection.ResumeLayout(False)
        Me.TabOnlineConnection.PerformLayout()
        Me.TabWorkConnection.ResumeLayout(False)
        Me.TabWorkConnection.PerformLayout()
        Me.TabUsers.ResumeLayout(False)
        Me.TabExclusiveMode.ResumeLayout(False)
        Me.TabAdvance.ResumeLayout(False)
        Me.TabMaintenance.ResumeLayout(False)
        Me.Tab_AdvencedConfig.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents IconCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents RepositoryItemCheckEditUserSelect As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemPictureEditUserEdit As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents RepositoryItemPictureEditUserDelete As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents LayoutControl_Tab As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Tab As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents TabMain As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TabTranslation As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TabOnlineConnection As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TabWorkConnection As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TabUsers As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TabExclusiveMode As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents BtnSave As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BtnAppliquer As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TabAdvance As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents CtlBrilavikConFTPOnline As ZenleTro.Controls.CtlBrilavikConFTP
    Friend WithEvents CtlBrilavikConFTPWork As ZenleTro.Controls.CtlBrilavikConFTP
    Friend WithEvents TabMaintenance As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents EmptySpaceItem9 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlGroup9 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents EmptySpaceItem7 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem49 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlAdminLanguage1 As ZenleTro.Controls.CtlAdminLanguage
    Friend WithEvents CtlAdminProject1 As ZenleTro.Controls.CtlAdminProject
    Friend WithEvents CtlAdvenced1 As ZenleTro.Controls.CtlAdminAdvenced
    Friend WithEvents CtlAdminMaintenance1 As ZenleTro.Controls.CtlAdminMaintenance
    Friend WithEvents CtlAdminUsers1 As ZenleTro.Controls.CtlAdminUsers
    Friend WithEvents CtlAdminLockFiles1 As ZenleTro.Controls.CtlAdminLockFiles
    Friend WithEvents Tab_AdvencedConfig As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents PropertyDescriptionControl1 As DevExpress.XtraVerticalGrid.PropertyDescriptionControl
    Friend WithEvents PropertyGrid_advancedConfig As DevExpress.XtraVerticalGrid.PropertyGridControl
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
End Class
End Namespace
