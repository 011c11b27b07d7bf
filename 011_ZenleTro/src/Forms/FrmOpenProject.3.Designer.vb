Namespace Forms
Partial Class FrmOpenProject
    Inherits DevExpress.XtraEditors.XtraForm

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOpenProject))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl
        Me.Tab_RecentSite = New DevExpress.XtraTab.XtraTabPage
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl
        Me.CtlProjectRecent5 = New ZenleTro.Controls.CtlProjectRecent
        Me.CtlProjectRecent4 = New ZenleTro.Controls.CtlProjectRecent
        Me.CtlProjectRecent1 = New ZenleTro.Controls.CtlProjectRecent
        Me.CtlProjectRecent2 = New ZenleTro.Controls.CtlProjectRecent
        Me.CtlProjectRecent3 = New ZenleTro.Controls.CtlProjectRecent
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem
        Me.SimpleSeparator4 = New DevExpress.XtraLayout.SimpleSeparator
        Me.SimpleSeparator5 = New DevExpress.XtraLayout.SimpleSeparator
        Me.SimpleSeparator6 = New DevExpress.XtraLayout.SimpleSeparator
        Me.SimpleSeparator7 = New DevExpress.XtraLayout.SimpleSeparator
        Me.SimpleSeparator2 = New DevExpress.XtraLayout.SimpleSeparator
        Me.Tab_FilesSystem = New DevExpress.XtraTab.XtraTabPage
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl
        Me.Btn_Open = New DevExpress.XtraEditors.SimpleButton
        Me.CtlFilesSystem = New ZenleTro.Controls.CtlFileSystem
        Me.Btn_Computer = New DevExpress.XtraEditors.SimpleButton
        Me.Btn_Destock = New DevExpress.XtraEditors.SimpleButton
        Me.Btn_MyDocument = New DevExpress.XtraEditors.SimpleButton
        Me.Btn_ZenleTro = New DevExpress.XtraEditors.SimpleButton
        Me.TextEditProjectName = New DevExpress.XtraEditors.TextEdit
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem9 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem8 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlProjectName = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem7 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem
        Me.Tab_ImportLic = New DevExpress.XtraTab.XtraTabPage
        Me.LayoutControl4 = New DevExpress.XtraLayout.LayoutControl
        Me.PictureEdit2 = New DevExpress.XtraEditors.PictureEdit
        Me.RadioBtn_Import = New DevExpress.XtraEditors.RadioGroup
        Me.RadioBtn_firstImport = New DevExpress.XtraEditors.RadioGroup
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit
        Me.Btn_localFolder = New DevExpress.XtraEditors.SimpleButton
        Me.Btn_userKey = New DevExpress.XtraEditors.SimpleButton
        Me.TB_LocalFolder = New DevExpress.XtraEditors.TextEdit
        Me.TB_SiteName = New DevExpress.XtraEditors.TextEdit
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.Btn_Import = New DevExpress.XtraEditors.SimpleButton
        Me.TB_UserKey = New DevExpress.XtraEditors.TextEdit
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem
        Me.SiteNameTB = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem12 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem10 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem26 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem27 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem28 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.Tab_RecentSite.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_FilesSystem.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.TextEditProjectName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlProjectName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_ImportLic.SuspendLayout()
        CType(Me.LayoutControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl4.SuspendLayout()
        CType(Me.PictureEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioBtn_Import.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioBtn_firstImport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB_LocalFolder.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB_SiteName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB_UserKey.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SiteNameTB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomizationMenu = False
        Me.LayoutControl1.Controls.Add(Me.XtraTabControl1)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Appearance.Options.UseTextOptions = True
        Me.XtraTabControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.XtraTabControl1, "XtraTabControl1")
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.Tab_RecentSite
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.Tab_RecentSite, Me.Tab_FilesSystem, Me.Tab_ImportLic})
        '
        'Tab_RecentSite
        '
        Me.Tab_RecentSite.Appearance.Header.Options.UseTextOptions = True
        Me.Tab_RecentSite.Appearance.Header.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.Tab_RecentSite.Controls.Add(Me.LayoutControl2)
        Me.Tab_RecentSite.Image = CType(resources.GetObject("Tab_RecentSite.Image"), System.Drawing.Image)
        Me.Tab_RecentSite.Name = "Tab_RecentSite"
        resources.ApplyResources(Me.Tab_RecentSite, "Tab_RecentSite")
        '
        'LayoutControl2
        '
        Me.LayoutControl2.AllowCustomizationMenu = False
        Me.LayoutControl2.Controls.Add(Me.CtlProjectRecent5)
        Me.LayoutControl2.Controls.Add(Me.CtlProjectRecent4)
        Me.LayoutControl2.Controls.Add(Me.CtlProjectRecent1)
        Me.LayoutControl2.Controls.Add(Me.CtlProjectRecent2)
        Me.LayoutControl2.Controls.Add(Me.CtlProjectRecent3)
        resources.ApplyResources(Me.LayoutControl2, "LayoutControl2")
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        '
        'CtlProjectRecent5
        '
        Me.CtlProjectRecent5.Appearance.BorderColor = System.Drawing.Color.Transparent
        Me.CtlProjectRecent5.Appearance.Options.UseBorderColor = True
        resources.ApplyResources(Me.CtlProjectRecent5, "CtlProjectRecent5")
        Me.CtlProjectRecent5.Name = "CtlProjectRecent5"
        '
        'CtlProjectRecent4
        '
        Me.CtlProjectRecent4.Appearance.BorderColor = System.Drawing.Color.Transparent
        Me.CtlProjectRecent4.Appearance.Options.UseBorderColor = True
        resources.ApplyResources(Me.CtlProjectRecent4, "CtlProjectRecent4")
        Me.CtlProjectRecent4.Name = "CtlProjectRecent4"
        '
        'CtlProjectRecent1
        '
        Me.CtlProjectRecent1.Appearance.BorderColor = System.Drawing.Color.Transparent
        Me.CtlProjectRecent1.Appearance.Options.UseBorderColor = True
        resources.ApplyResources(Me.CtlProjectRecent1, "CtlProjectRecent1")
        Me.CtlProjectRecent1.Name = "CtlProjectRecent1"
        '
        'CtlProjectRecent2
        '
        Me.CtlProjectRecent2.Appearance.BorderColor = System.Drawing.Color.Transparent
        Me.CtlProjectRecent2.Appearance.Options.UseBorderColor = True
        resources.ApplyResources(Me.CtlProjectRecent2, "CtlProjectRecent2")
        Me.CtlProjectRecent2.Name = "CtlProjectRecent2"
        '
        'CtlProjectRecent3
        '
        Me.CtlProjectRecent3.Appearance.BorderColor = System.Drawing.Color.Transparent
        Me.CtlProjectRecent3.Appearance.Options.UseBorderColor = True
        resources.ApplyResources(Me.CtlProjectRecent3, "CtlProjectRecent3")
        Me.CtlProjectRecent3.Name = "CtlProjectRecent3"
        '
        'LayoutControlGroup2
        '
        resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem9, Me.LayoutControlItem11, Me.LayoutControlItem12, Me.LayoutControlItem13, Me.LayoutControlItem14, Me.SimpleSeparator4, Me.SimpleSeparator5, Me.SimpleSeparator6, Me.SimpleSeparator7, Me.SimpleSeparator2})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 12, 5)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(599, 435)
        Me.LayoutControlGroup2.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.CtlProjectRecent1
        resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem9.MaxSize = New System.Drawing.Size(579, 81)
        Me.LayoutControlItem9.MinSize = New System.Drawing.Size(579, 81)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem9.Size = New System.Drawing.Size(579, 81)
        Me.LayoutControlItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextToControlDistance = 0
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.CtlProjectRecent2
        resources.ApplyResources(Me.LayoutControlItem11, "LayoutControlItem11")
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 83)
        Me.LayoutControlItem11.MaxSize = New System.Drawing.Size(579, 81)
        Me.LayoutControlItem11.MinSize = New System.Drawing.Size(579, 81)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem11.Size = New System.Drawing.Size(579, 81)
        Me.LayoutControlItem11.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextToControlDistance = 0
        Me.LayoutControlItem11.TextVisible = False
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.CtlProjectRecent3
        resources.ApplyResources(Me.LayoutControlItem12, "LayoutControlItem12")
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 166)
        Me.LayoutControlItem12.MaxSize = New System.Drawing.Size(579, 81)
        Me.LayoutControlItem12.MinSize = New System.Drawing.Size(579, 81)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem12.Size = New System.Drawing.Size(579, 81)
        Me.LayoutControlItem12.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextToControlDistance = 0
        Me.LayoutControlItem12.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.CtlProjectRecent4
        resources.ApplyResources(Me.LayoutControlItem13, "LayoutControlItem13")
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 249)
        Me.LayoutControlItem13.MaxSize = New System.Drawing.Size(579, 81)
        Me.LayoutControlItem13.MinSize = New System.Drawing.Size(579, 81)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem13.Size = New System.Drawing.Size(579, 81)
        Me.LayoutControlItem13.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextToControlDistance = 0
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.CtlProjectRecent5
        resources.ApplyResources(Me.LayoutControlItem14, "LayoutControlItem14")
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 332)
        Me.LayoutControlItem14.MaxSize = New System.Drawing.Size(579, 84)
        Me.LayoutControlItem14.MinSize = New System.Drawing.Size(579, 84)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem14.Size = New System.Drawing.Size(579, 84)
        Me.LayoutControlItem14.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextToControlDistance = 0
        Me.LayoutControlItem14.TextVisible = False
        '
        'SimpleSeparator4
        '
        resources.ApplyResources(Me.SimpleSeparator4, "SimpleSeparator4")
        Me.SimpleSeparator4.Location = New System.Drawing.Point(0, 81)
        Me.SimpleSeparator4.Name = "SimpleSeparator4"
        Me.SimpleSeparator4.Size = New System.Drawing.Size(579, 2)
        Me.SimpleSeparator4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        '
        'SimpleSeparator5
        '
        resources.ApplyResources(Me.SimpleSeparator5, "SimpleSeparator5")
        Me.SimpleSeparator5.Location = New System.Drawing.Point(0, 164)
        Me.SimpleSeparator5.Name = "SimpleSeparator5"
        Me.SimpleSeparator5.Size = New System.Drawing.Size(579, 2)
        Me.SimpleSeparator5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        '
        'SimpleSeparator6
        '
        resources.ApplyResources(Me.SimpleSeparator6, "SimpleSeparator6")
        Me.SimpleSeparator6.Location = New System.Drawing.Point(0, 247)
        Me.SimpleSeparator6.Name = "SimpleSeparator6"
        Me.SimpleSeparator6.Size = New System.Drawing.Size(579, 2)
        Me.SimpleSeparator6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        '
        'SimpleSeparator7
        '
        resources.ApplyResources(Me.SimpleSeparator7, "SimpleSeparator7")
        Me.SimpleSeparator7.Location = New System.Drawing.Point(0, 330)
        Me.SimpleSeparator7.Name = "SimpleSeparator7"
        Me.SimpleSeparator7.Size = New System.Drawing.Size(579, 2)
        Me.SimpleSeparator7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        '
        'SimpleSeparator2
        '
        resources.ApplyResources(Me.SimpleSeparator2, "SimpleSeparator2")
        Me.SimpleSeparator2.Location = New System.Drawing.Point(0, 416)
        Me.SimpleSeparator2.Name = "SimpleSeparator2"
        Me.SimpleSeparator2.Size = New System.Drawing.Size(579, 2)
        '
        'Tab_FilesSystem
        '
        Me.Tab_FilesSystem.Appearance.Header.Options.UseTextOptions = True
        Me.Tab_FilesSystem.Appearance.Header.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.Tab_FilesSystem.Controls.Add(Me.LayoutControl3)
        Me.Tab_FilesSystem.Image = CType(resources.GetObject("Tab_FilesSystem.Image"), System.Drawing.Image)
        Me.Tab_FilesSystem.Name = "Tab_FilesSystem"
        resources.ApplyResources(Me.Tab_FilesSystem, "Tab_FilesSystem")
        '
        'LayoutControl3
        '
        Me.LayoutControl3.AllowCustomizationMenu = False
        Me.LayoutControl3.Controls.Add(Me.LabelControl6)
        Me.LayoutControl3.Controls.Add(Me.Btn_Open)
        Me.LayoutControl3.Controls.Add(Me.CtlFilesSystem)
        Me.LayoutControl3.Controls.Add(Me.Btn_Computer)
        Me.LayoutControl3.Controls.Add(Me.Btn_Destock)
        Me.LayoutControl3.Controls.Add(Me.Btn_MyDocument)
        Me.LayoutControl3.Controls.Add(Me.Btn_ZenleTro)
        Me.LayoutControl3.Controls.Add(Me.TextEditProjectName)
        resources.ApplyResources(Me.LayoutControl3, "LayoutControl3")
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.Root = Me.LayoutControlGroup3
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Italic)
        Me.LabelControl6.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.LabelControl6, "LabelControl6")
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.StyleController = Me.LayoutControl3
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
        'CtlFilesSystem
        '
        resources.ApplyResources(Me.CtlFilesSystem, "CtlFilesSystem")
        Me.CtlFilesSystem.Name = "CtlFilesSystem"
        '
        'Btn_Computer
        '
        Me.Btn_Computer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Computer.Image = CType(resources.GetObject("Btn_Computer.Image"), System.Drawing.Image)
        Me.Btn_Computer.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        resources.ApplyResources(Me.Btn_Computer, "Btn_Computer")
        Me.Btn_Computer.Name = "Btn_Computer"
        Me.Btn_Computer.StyleController = Me.LayoutControl3
        '
        'Btn_Destock
        '
        Me.Btn_Destock.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Destock.Image = CType(resources.GetObject("Btn_Destock.Image"), System.Drawing.Image)
        Me.Btn_Destock.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        resources.ApplyResources(Me.Btn_Destock, "Btn_Destock")
        Me.Btn_Destock.Name = "Btn_Destock"
        Me.Btn_Destock.StyleController = Me.LayoutControl3
        '
        'Btn_MyDocument
        '
        Me.Btn_MyDocument.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_MyDocument.Image = CType(resources.GetObject("Btn_MyDocument.Image"), System.Drawing.Image)
        Me.Btn_MyDocument.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        resources.ApplyResources(Me.Btn_MyDocument, "Btn_MyDocument")
        Me.Btn_MyDocument.Name = "Btn_MyDocument"
        Me.Btn_MyDocument.StyleController = Me.LayoutControl3
        '
        'Btn_ZenleTro
        '
        Me.Btn_ZenleTro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_ZenleTro.Image = CType(resources.GetObject("Btn_ZenleTro.Image"), System.Drawing.Image)
        Me.Btn_ZenleTro.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        resources.ApplyResources(Me.Btn_ZenleTro, "Btn_ZenleTro")
        Me.Btn_ZenleTro.Name = "Btn_ZenleTro"
        Me.Btn_ZenleTro.StyleController = Me.LayoutControl3
        '
        'TextEditProjectName
        '
        Me.TextEditProjectName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextEditProjectName.EditValue = My.Resources.Text.WebElement._0016
        resources.ApplyResources(Me.TextEditProjectName, "TextEditProjectName")
        Me.TextEditProjectName.Name = "TextEditProjectName"
        Me.TextEditProjectName.StyleController = Me.LayoutControl3
        '
        'LayoutControlGroup3
        '
        resources.ApplyResources(Me.LayoutControlGroup3, "LayoutControlGroup3")
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem5, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.EmptySpaceItem9, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.EmptySpaceItem8, Me.LayoutControlItem8, Me.LayoutControlItem10, Me.EmptySpaceItem1, Me.LayoutControlProjectName, Me.EmptySpaceItem6, Me.EmptySpaceItem7, Me.LayoutControlItem25})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "Root"
        Me.LayoutControlGroup3.Padding = New DevExpress.XtraLayout.Utils.Padding(10, 10, 9, 5)
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(599, 435)
        Me.LayoutControlGroup3.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'EmptySpaceItem5
        '
        resources.ApplyResources(Me.EmptySpaceItem5, "EmptySpaceItem5")
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(0, 170)
        Me.EmptySpaceItem5.MaxSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem5.MinSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.Btn_ZenleTro
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(90, 80)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(90, 80)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(90, 80)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.Btn_MyDocument
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 90)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(90, 80)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(90, 80)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(90, 80)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextToControlDistance = 0
        Me.LayoutControlItem5.TextVisible = False
        '
        'EmptySpaceItem9
        '
        resources.ApplyResources(Me.EmptySpaceItem9, "EmptySpaceItem9")
        Me.EmptySpaceItem9.Location = New System.Drawing.Point(0, 260)
        Me.EmptySpaceItem9.MaxSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem9.MinSize = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem9.Name = "EmptySpaceItem9"
        Me.EmptySpaceItem9.Size = New System.Drawing.Size(90, 10)
        Me.EmptySpaceItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem9.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.Btn_Destock
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 180)
        Me.LayoutControlItem6.MaxSize = New System.Drawing.Size(90, 80)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(90, 80)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(90, 80)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextToControlDistance = 0
        Me.LayoutControlItem6.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.Btn_Computer
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 270)
        Me.LayoutControlItem7.MaxSize = New System.Drawing.Size(90, 80)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(90, 80)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(90, 80)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextToControlDistance = 0
        Me.LayoutControlItem7.TextVisible = False
        '
        'EmptySpaceItem8
        '
        resources.ApplyResources(Me.EmptySpaceItem8, "EmptySpaceItem8")
        Me.EmptySpaceItem8.Location = New System.Drawing.Point(0, 80)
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
        Me.LayoutControlItem8.Size = New System.Drawing.Size(489, 350)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextToControlDistance = 0
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.Btn_Open
        resources.ApplyResources(Me.LayoutControlItem10, "LayoutControlItem10")
        Me.LayoutControlItem10.Location = New System.Drawing.Point(456, 350)
        Me.LayoutControlItem10.MaxSize = New System.Drawing.Size(123, 44)
        Me.LayoutControlItem10.MinSize = New System.Drawing.Size(123, 44)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(123, 44)
        Me.LayoutControlItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextToControlDistance = 0
        Me.LayoutControlItem10.TextVisible = False
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 409)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(579, 12)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlProjectName
        '
        Me.LayoutControlProjectName.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlProjectName.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LayoutControlProjectName.Control = Me.TextEditProjectName
        Me.LayoutControlProjectName.ControlAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.LayoutControlProjectName, "LayoutControlProjectName")
        Me.LayoutControlProjectName.Location = New System.Drawing.Point(0, 360)
        Me.LayoutControlProjectName.MinSize = New System.Drawing.Size(147, 24)
        Me.LayoutControlProjectName.Name = "LayoutControlProjectName"
        Me.LayoutControlProjectName.Size = New System.Drawing.Size(456, 24)
        Me.LayoutControlProjectName.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlProjectName.TextSize = New System.Drawing.Size(89, 13)
        '
        'EmptySpaceItem6
        '
        resources.ApplyResources(Me.EmptySpaceItem6, "EmptySpaceItem6")
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(0, 384)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(456, 10)
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem7
        '
        resources.ApplyResources(Me.EmptySpaceItem7, "EmptySpaceItem7")
        Me.EmptySpaceItem7.Location = New System.Drawing.Point(0, 350)
        Me.EmptySpaceItem7.Name = "EmptySpaceItem7"
        Me.EmptySpaceItem7.Size = New System.Drawing.Size(456, 10)
        Me.EmptySpaceItem7.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem25
        '
        Me.LayoutControlItem25.Control = Me.LabelControl6
        resources.ApplyResources(Me.LayoutControlItem25, "LayoutControlItem25")
        Me.LayoutControlItem25.Location = New System.Drawing.Point(0, 394)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(579, 15)
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem25.TextToControlDistance = 0
        Me.LayoutControlItem25.TextVisible = False
        '
        'Tab_ImportLic
        '
        Me.Tab_ImportLic.Controls.Add(Me.LayoutControl4)
        Me.Tab_ImportLic.Image = CType(resources.GetObject("Tab_ImportLic.Image"), System.Drawing.Image)
        Me.Tab_ImportLic.Name = "Tab_ImportLic"
        Me.Tab_ImportLic.PageVisible = False
        resources.ApplyResources(Me.Tab_ImportLic, "Tab_ImportLic")
        '
        'LayoutControl4
        '
        Me.LayoutControl4.AllowCustomizationMenu = False
        Me.LayoutControl4.Controls.Add(Me.PictureEdit2)
        Me.LayoutControl4.Controls.Add(Me.RadioBtn_Import)
        Me.LayoutControl4.Controls.Add(Me.RadioBtn_firstImport)
        Me.LayoutControl4.Controls.Add(Me.PictureEdit1)
        Me.LayoutControl4.Controls.Add(Me.Btn_localFolder)
        Me.LayoutControl4.Controls.Add(Me.Btn_userKey)
        Me.LayoutControl4.Controls.Add(Me.TB_LocalFolder)
        Me.LayoutControl4.Controls.Add(Me.TB_SiteName)
        Me.LayoutControl4.Controls.Add(Me.LabelControl1)
        Me.LayoutControl4.Controls.Add(Me.Btn_Import)
        Me.LayoutControl4.Controls.Add(Me.TB_UserKey)
        resources.ApplyResources(Me.LayoutControl4, "LayoutControl4")
        Me.LayoutControl4.Name = "LayoutControl4"
        Me.LayoutControl4.Root = Me.LayoutControlGroup4
        '
        'PictureEdit2
        '
        Me.PictureEdit2.Cursor = System.Windows.Forms.Cursors.Help
        resources.ApplyResources(Me.PictureEdit2, "PictureEdit2")
        Me.PictureEdit2.Name = "PictureEdit2"
        Me.PictureEdit2.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureEdit2.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEdit2.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureEdit2.StyleController = Me.LayoutControl4
        ToolTipTitleItem1.Appearance.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        ToolTipTitleItem1.Appearance.Options.UseImage = True
        resources.ApplyResources(ToolTipTitleItem1, "ToolTipTitleItem1")
        ToolTipItem1.LeftIndent = 6
        resources.ApplyResources(ToolTipItem1, "ToolTipItem1")
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.PictureEdit2.SuperTip = SuperToolTip1
        '
        'RadioBtn_Import
        '
        resources.ApplyResources(Me.RadioBtn_Import, "RadioBtn_Import")
        Me.RadioBtn_Import.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioBtn_Import.Name = "RadioBtn_Import"
        Me.RadioBtn_Import.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RadioBtn_Import.Properties.Appearance.Options.UseBackColor = True
        Me.RadioBtn_Import.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioBtn_Import.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(resources.GetObject("RadioBtn_Import.Properties.Items"), Object), resources.GetString("RadioBtn_Import.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(resources.GetObject("RadioBtn_Import.Properties.Items2"), Object), resources.GetString("RadioBtn_Import.Properties.Items3"))})
        Me.RadioBtn_Import.StyleController = Me.LayoutControl4
        '
        'RadioBtn_firstImport
        '
        resources.ApplyResources(Me.RadioBtn_firstImport, "RadioBtn_firstImport")
        Me.RadioBtn_firstImport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioBtn_firstImport.Name = "RadioBtn_firstImport"
        Me.RadioBtn_firstImport.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RadioBtn_firstImport.Properties.Appearance.Options.UseBackColor = True
        Me.RadioBtn_firstImport.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioBtn_firstImport.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(resources.GetObject("RadioBtn_firstImport.Properties.Items"), Object), resources.GetString("RadioBtn_firstImport.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(resources.GetObject("RadioBtn_firstImport.Properties.Items2"), Object), resources.GetString("RadioBtn_firstImport.Properties.Items3"))})
        Me.RadioBtn_firstImport.StyleController = Me.LayoutControl4
        '
        'PictureEdit1
        '
        Me.PictureEdit1.Cursor = System.Windows.Forms.Cursors.Help
        resources.ApplyResources(Me.PictureEdit1, "PictureEdit1")
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureEdit1.StyleController = Me.LayoutControl4
        ToolTipTitleItem2.Appearance.Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        ToolTipTitleItem2.Appearance.Options.UseImage = True
        resources.ApplyResources(ToolTipTitleItem2, "ToolTipTitleItem2")
        ToolTipItem2.LeftIndent = 6
        resources.ApplyResources(ToolTipItem2, "ToolTipItem2")
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem2)
        Me.PictureEdit1.SuperTip = SuperToolTip2
        '
        'Btn_localFolder
        '
        Me.Btn_localFolder.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Btn_localFolder, "Btn_localFolder")
        Me.Btn_localFolder.Name = "Btn_localFolder"
        Me.Btn_localFolder.StyleController = Me.LayoutControl4
        '
        'Btn_userKey
        '
        Me.Btn_userKey.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Btn_userKey, "Btn_userKey")
        Me.Btn_userKey.Name = "Btn_userKey"
        Me.Btn_userKey.StyleController = Me.LayoutControl4
        '
        'TB_LocalFolder
        '
        Me.TB_LocalFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TB_LocalFolder, "TB_LocalFolder")
        Me.TB_LocalFolder.Name = "TB_LocalFolder"
        Me.TB_LocalFolder.StyleController = Me.LayoutControl4
        '
        'TB_SiteName
        '
        Me.TB_SiteName.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TB_SiteName, "TB_SiteName")
        Me.TB_SiteName.Name = "TB_SiteName"
        Me.TB_SiteName.StyleController = Me.LayoutControl4
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.StyleController = Me.LayoutControl4
        '
        'Btn_Import
        '
        Me.Btn_Import.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Btn_Import, "Btn_Import")
        Me.Btn_Import.Name = "Btn_Import"
        Me.Btn_Import.StyleController = Me.LayoutControl4
        '
        'TB_UserKey
        '
        Me.TB_UserKey.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TB_UserKey, "TB_UserKey")
        Me.TB_UserKey.Name = "TB_UserKey"
        Me.TB_UserKey.StyleController = Me.LayoutControl4
        '
        'LayoutControlGroup4
        '
        resources.ApplyResources(Me.LayoutControlGroup4, "LayoutControlGroup4")
        Me.LayoutControlGroup4.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem2, Me.EmptySpaceItem4, Me.LayoutControlItem3, Me.LayoutControlItem15, Me.SiteNameTB, Me.LayoutControlItem17, Me.LayoutControlItem18, Me.LayoutControlItem22, Me.LayoutControlItem23, Me.EmptySpaceItem12, Me.EmptySpaceItem10, Me.LayoutControlItem26, Me.LayoutControlItem27, Me.LayoutControlItem2, Me.LayoutControlItem28})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup4.Name = "Root"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(599, 435)
        Me.LayoutControlGroup4.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup4.TextVisible = False
        '
        'EmptySpaceItem2
        '
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 240)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(579, 25)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem4
        '
        resources.ApplyResources(Me.EmptySpaceItem4, "EmptySpaceItem4")
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 299)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(579, 90)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.Btn_Import
        Me.LayoutControlItem3.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.ImageAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 389)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(0, 26)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(100, 26)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(579, 26)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextToControlDistance = 0
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.LabelControl1
        resources.ApplyResources(Me.LayoutControlItem15, "LayoutControlItem15")
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(579, 105)
        Me.LayoutControlItem15.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 10)
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextToControlDistance = 0
        Me.LayoutControlItem15.TextVisible = False
        '
        'SiteNameTB
        '
        Me.SiteNameTB.AppearanceItemCaption.Options.UseTextOptions = True
        Me.SiteNameTB.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.SiteNameTB.Control = Me.TB_SiteName
        resources.ApplyResources(Me.SiteNameTB, "SiteNameTB")
        Me.SiteNameTB.Location = New System.Drawing.Point(0, 105)
        Me.SiteNameTB.MinSize = New System.Drawing.Size(54, 24)
        Me.SiteNameTB.Name = "SiteNameTB"
        Me.SiteNameTB.Size = New System.Drawing.Size(496, 24)
        Me.SiteNameTB.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.SiteNameTB.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 2, 0)
        Me.SiteNameTB.TextSize = New System.Drawing.Size(136, 13)
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem17.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LayoutControlItem17.Control = Me.TB_UserKey
        resources.ApplyResources(Me.LayoutControlItem17, "LayoutControlItem17")
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 129)
        Me.LayoutControlItem17.MinSize = New System.Drawing.Size(54, 24)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(496, 26)
        Me.LayoutControlItem17.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem17.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 2, 0)
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(136, 13)
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem18.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LayoutControlItem18.Control = Me.TB_LocalFolder
        resources.ApplyResources(Me.LayoutControlItem18, "LayoutControlItem18")
        Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 155)
        Me.LayoutControlItem18.MinSize = New System.Drawing.Size(54, 24)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(495, 26)
        Me.LayoutControlItem18.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem18.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 2, 0)
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(136, 13)
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.Btn_userKey
        resources.ApplyResources(Me.LayoutControlItem22, "LayoutControlItem22")
        Me.LayoutControlItem22.Location = New System.Drawing.Point(496, 129)
        Me.LayoutControlItem22.MaxSize = New System.Drawing.Size(83, 26)
        Me.LayoutControlItem22.MinSize = New System.Drawing.Size(83, 26)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(83, 26)
        Me.LayoutControlItem22.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem22.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 2, 0)
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem22.TextToControlDistance = 0
        Me.LayoutControlItem22.TextVisible = False
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.Btn_localFolder
        resources.ApplyResources(Me.LayoutControlItem23, "LayoutControlItem23")
        Me.LayoutControlItem23.Location = New System.Drawing.Point(495, 155)
        Me.LayoutControlItem23.MaxSize = New System.Drawing.Size(84, 26)
        Me.LayoutControlItem23.MinSize = New System.Drawing.Size(84, 26)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(84, 26)
        Me.LayoutControlItem23.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem23.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 2, 0)
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextToControlDistance = 0
        Me.LayoutControlItem23.TextVisible = False
        '
        'EmptySpaceItem12
        '
        resources.ApplyResources(Me.EmptySpaceItem12, "EmptySpaceItem12")
        Me.EmptySpaceItem12.Location = New System.Drawing.Point(496, 105)
        Me.EmptySpaceItem12.MaxSize = New System.Drawing.Size(83, 24)
        Me.EmptySpaceItem12.MinSize = New System.Drawing.Size(83, 24)
        Me.EmptySpaceItem12.Name = "EmptySpaceItem12"
        Me.EmptySpaceItem12.Size = New System.Drawing.Size(83, 24)
        Me.EmptySpaceItem12.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem12.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem10
        '
        resources.ApplyResources(Me.EmptySpaceItem10, "EmptySpaceItem10")
        Me.EmptySpaceItem10.Location = New System.Drawing.Point(0, 181)
        Me.EmptySpaceItem10.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem10.Name = "EmptySpaceItem10"
        Me.EmptySpaceItem10.Size = New System.Drawing.Size(579, 25)
        Me.EmptySpaceItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem10.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem26
        '
        Me.LayoutControlItem26.Control = Me.PictureEdit1
        Me.LayoutControlItem26.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.LayoutControlItem26, "LayoutControlItem26")
        Me.LayoutControlItem26.Location = New System.Drawing.Point(453, 206)
        Me.LayoutControlItem26.Name = "LayoutControlItem26"
        Me.LayoutControlItem26.Size = New System.Drawing.Size(126, 34)
        Me.LayoutControlItem26.Spacing = New DevExpress.XtraLayout.Utils.Padding(100, 0, 0, 0)
        Me.LayoutControlItem26.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem26.TextToControlDistance = 0
        Me.LayoutControlItem26.TextVisible = False
        '
        'LayoutControlItem27
        '
        Me.LayoutControlItem27.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem27.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LayoutControlItem27.Control = Me.RadioBtn_firstImport
        resources.ApplyResources(Me.LayoutControlItem27, "LayoutControlItem27")
        Me.LayoutControlItem27.Location = New System.Drawing.Point(0, 206)
        Me.LayoutControlItem27.Name = "LayoutControlItem27"
        Me.LayoutControlItem27.Size = New System.Drawing.Size(453, 34)
        Me.LayoutControlItem27.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem27.TextSize = New System.Drawing.Size(288, 13)
        Me.LayoutControlItem27.TextToControlDistance = 0
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem2.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LayoutControlItem2.Control = Me.RadioBtn_Import
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 265)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(455, 34)
        Me.LayoutControlItem2.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(288, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        '
        'LayoutControlItem28
        '
        Me.LayoutControlItem28.Control = Me.PictureEdit2
        resources.ApplyResources(Me.LayoutControlItem28, "LayoutControlItem28")
        Me.LayoutControlItem28.Location = New System.Drawing.Point(455, 265)
        Me.LayoutControlItem28.Name = "LayoutControlItem28"
        Me.LayoutControlItem28.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem28.Spacing = New DevExpress.XtraLayout.Utils.Padding(100, 0, 0, 0)
        Me.LayoutControlItem28.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem28.TextToControlDistance = 0
        Me.LayoutControlItem28.TextVisible = False
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(630, 498)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.XtraTabControl1
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(610, 478)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'FrmOpenProject
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOpenProject"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.Tab_RecentSite.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_FilesSystem.ResumeLayout(False)
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl3.ResumeLayout(False)
        CType(Me.TextEditProjectName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlProjectName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_ImportLic.ResumeLayout(False)
        CType(Me.LayoutControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl4.ResumeLayout(False)
        CType(Me.PictureEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioBtn_Import.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioBtn_firstImport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB_LocalFolder.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB_SiteName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB_UserKey.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SiteNameTB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
