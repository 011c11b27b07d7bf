Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlAdminProject
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlAdminProject))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.CtlHelp8 = New ZenleTro.Controls.CtlHelp()
        Me.CtlHelp7 = New ZenleTro.Controls.CtlHelp()
        Me.CtlHelp6 = New ZenleTro.Controls.CtlHelp()
        Me.CtlHelp5 = New ZenleTro.Controls.CtlHelp()
        Me.CtlHelp4 = New ZenleTro.Controls.CtlHelp()
        Me.CtlHelp3 = New ZenleTro.Controls.CtlHelp()
        Me.CtlHelp2 = New ZenleTro.Controls.CtlHelp()
        Me.CtlHelp1 = New ZenleTro.Controls.CtlHelp()
        Me.TxtCommonDefaultLanguage = New DevExpress.XtraEditors.TextEdit()
        Me.TxtWorkConnectionType = New DevExpress.XtraEditors.TextEdit()
        Me.TxtCommonLocalRootPath = New DevExpress.XtraEditors.TextEdit()
        Me.TxtUserLogin = New DevExpress.XtraEditors.TextEdit()
        Me.CBE_DefaultfileList = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.TxtOnlineConnectionType = New DevExpress.XtraEditors.TextEdit()
        Me.TxtCommonSiteName = New DevExpress.XtraEditors.TextEdit()
        Me.TxtWorkType = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup2_project = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.TxtCommonDefaultLanguage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtWorkConnectionType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtCommonLocalRootPath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtUserLogin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CBE_DefaultfileList.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtOnlineConnectionType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtCommonSiteName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtWorkType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2_project, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomizationMenu = False
        Me.LayoutControl1.Controls.Add(Me.CtlHelp8)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp7)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp6)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp5)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp4)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp3)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp2)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp1)
        Me.LayoutControl1.Controls.Add(Me.TxtCommonDefaultLanguage)
        Me.LayoutControl1.Controls.Add(Me.TxtWorkConnectionType)
        Me.LayoutControl1.Controls.Add(Me.TxtCommonLocalRootPath)
        Me.LayoutControl1.Controls.Add(Me.TxtUserLogin)
        Me.LayoutControl1.Controls.Add(Me.CBE_DefaultfileList)
        Me.LayoutControl1.Controls.Add(Me.TxtOnlineConnectionType)
        Me.LayoutControl1.Controls.Add(Me.TxtCommonSiteName)
        Me.LayoutControl1.Controls.Add(Me.TxtWorkType)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'CtlHelp8
        '
        resources.ApplyResources(Me.CtlHelp8, "CtlHelp8")
        Me.CtlHelp8.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp8.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp8.Name = "CtlHelp8"
        Me.CtlHelp8.TabStop = False
        '
        'CtlHelp7
        '
        resources.ApplyResources(Me.CtlHelp7, "CtlHelp7")
        Me.CtlHelp7.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp7.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp7.Name = "CtlHelp7"
        Me.CtlHelp7.TabStop = False
        '
        'CtlHelp6
        '
        resources.ApplyResources(Me.CtlHelp6, "CtlHelp6")
        Me.CtlHelp6.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp6.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp6.Name = "CtlHelp6"
        Me.CtlHelp6.TabStop = False
        '
        'CtlHelp5
        '
        resources.ApplyResources(Me.CtlHelp5, "CtlHelp5")
        Me.CtlHelp5.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp5.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp5.Name = "CtlHelp5"
        Me.CtlHelp5.TabStop = False
        '
        'CtlHelp4
        '
        resources.ApplyResources(Me.CtlHelp4, "CtlHelp4")
        Me.CtlHelp4.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp4.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp4.Name = "CtlHelp4"
        Me.CtlHelp4.TabStop = False
        '
        'CtlHelp3
        '
        resources.ApplyResources(Me.CtlHelp3, "CtlHelp3")
        Me.CtlHelp3.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp3.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp3.Name = "CtlHelp3"
        Me.CtlHelp3.TabStop = False
        '
        'CtlHelp2
        '
        resources.ApplyResources(Me.CtlHelp2, "CtlHelp2")
        Me.CtlHelp2.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp2.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp2.Name = "CtlHelp2"
        Me.CtlHelp2.TabStop = False
        '
        'CtlHelp1
        '
        resources.ApplyResources(Me.CtlHelp1, "CtlHelp1")
        Me.CtlHelp1.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp1.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp1.Name = "CtlHelp1"
        Me.CtlHelp1.TabStop = False
        '
        'TxtCommonDefaultLanguage
        '
        resources.ApplyResources(Me.TxtCommonDefaultLanguage, "TxtCommonDefaultLanguage")
        Me.TxtCommonDefaultLanguage.Name = "TxtCommonDefaultLanguage"
        Me.TxtCommonDefaultLanguage.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TxtCommonDefaultLanguage.Properties.ReadOnly = True
        Me.TxtCommonDefaultLanguage.StyleController = Me.LayoutControl1
        Me.TxtCommonDefaultLanguage.TabStop = False
        '
        'TxtWorkConnectionType
        '
        resources.ApplyResources(Me.TxtWorkConnectionType, "TxtWorkConnectionType")
        Me.TxtWorkConnectionType.Name = "TxtWorkConnectionType"
        Me.TxtWorkConnectionType.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TxtWorkConnectionType.Properties.ReadOnly = True
        Me.TxtWorkConnectionType.StyleController = Me.LayoutControl1
        Me.TxtWorkConnectionType.TabStop = False
        '
        'TxtCommonLocalRootPath
        '
        resources.ApplyResources(Me.TxtCommonLocalRootPath, "TxtCommonLocalRootPath")
        Me.TxtCommonLocalRootPath.Name = "TxtCommonLocalRootPath"
        Me.TxtCommonLocalRootPath.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TxtCommonLocalRootPath.Properties.ReadOnly = True
        Me.TxtCommonLocalRootPath.StyleController = Me.LayoutControl1
        Me.TxtCommonLocalRootPath.TabStop = False
        '
        'TxtUserLogin
        '
        resources.ApplyResources(Me.TxtUserLogin, "TxtUserLogin")
        Me.TxtUserLogin.Name = "TxtUserLogin"
        Me.TxtUserLogin.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TxtUserLogin.Properties.ReadOnly = True
        Me.TxtUserLogin.StyleController = Me.LayoutControl1
        Me.TxtUserLogin.TabStop = False
        '
        'CBE_DefaultfileList
        '
        resources.ApplyResources(Me.CBE_DefaultfileList, "CBE_DefaultfileList")
        Me.CBE_DefaultfileList.Name = "CBE_DefaultfileList"
        Me.CBE_DefaultfileList.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("CBE_DefaultfileList.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.CBE_DefaultfileList.StyleController = Me.LayoutControl1
        Me.CBE_DefaultfileList.TabStop = False
        '
        'TxtOnlineConnectionType
        '
        resources.ApplyResources(Me.TxtOnlineConnectionType, "TxtOnlineConnectionType")
        Me.TxtOnlineConnectionType.Name = "TxtOnlineConnectionType"
        Me.TxtOnlineConnectionType.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TxtOnlineConnectionType.Properties.ReadOnly = True
        Me.TxtOnlineConnectionType.StyleController = Me.LayoutControl1
        Me.TxtOnlineConnectionType.TabStop = False
        '
        'TxtCommonSiteName
        '
        Me.TxtCommonSiteName.EditValue = My.Resources.Text.MsgBox._0058
        resources.ApplyResources(Me.TxtCommonSiteName, "TxtCommonSiteName")
        Me.TxtCommonSiteName.Name = "TxtCommonSiteName"
        Me.TxtCommonSiteName.StyleController = Me.LayoutControl1
        '
        'TxtWorkType
        '
        resources.ApplyResources(Me.TxtWorkType, "TxtWorkType")
        Me.TxtWorkType.Name = "TxtWorkType"
        Me.TxtWorkType.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TxtWorkType.Properties.ReadOnly = True
        Me.TxtWorkType.StyleController = Me.LayoutControl1
        Me.TxtWorkType.TabStop = False
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2_project})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(558, 399)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2_project
        '
        resources.ApplyResources(Me.LayoutControlGroup2_project, "LayoutControlGroup2_project")
        Me.LayoutControlGroup2_project.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem4, Me.EmptySpaceItem2, Me.LayoutControlItem6, Me.LayoutControlItem8, Me.LayoutControlItem10, Me.LayoutControlItem12, Me.LayoutControlItem14, Me.LayoutControlItem16, Me.EmptySpaceItem1, Me.LayoutControlItem17, Me.LayoutControlItem18, Me.LayoutControlItem19, Me.LayoutControlItem20, Me.LayoutControlItem21, Me.LayoutControlItem22, Me.LayoutControlItem23, Me.LayoutControlItem24})
        Me.LayoutControlGroup2_project.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2_project.Name = "LayoutControlGroup2_project"
        Me.LayoutControlGroup2_project.Size = New System.Drawing.Size(538, 379)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.TxtCommonSiteName
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(24, 0)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(160, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(490, 24)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(106, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.CBE_DefaultfileList
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(24, 24)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(160, 24)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(490, 24)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(106, 13)
        '
        'EmptySpaceItem2
        '
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 48)
        Me.EmptySpaceItem2.MaxSize = New System.Drawing.Size(0, 46)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(1, 46)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(514, 46)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.TxtWorkType
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(24, 94)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(160, 22)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(490, 24)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(106, 13)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.TxtWorkConnectionType
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(24, 118)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(160, 22)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(490, 24)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(106, 13)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.TxtOnlineConnectionType
        resources.ApplyResources(Me.LayoutControlItem10, "LayoutControlItem10")
        Me.LayoutControlItem10.Location = New System.Drawing.Point(24, 142)
        Me.LayoutControlItem10.MinSize = New System.Drawing.Size(160, 22)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(490, 24)
        Me.LayoutControlItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(106, 13)
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.TxtCommonLocalRootPath
        resources.ApplyResources(Me.LayoutControlItem12, "LayoutControlItem12")
        Me.LayoutControlItem12.Location = New System.Drawing.Point(24, 166)
        Me.LayoutControlItem12.MinSize = New System.Drawing.Size(160, 22)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(490, 24)
        Me.LayoutControlItem12.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(106, 13)
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.TxtUserLogin
        resources.ApplyResources(Me.LayoutControlItem14, "LayoutControlItem14")
        Me.LayoutControlItem14.Location = New System.Drawing.Point(24, 190)
        Me.LayoutControlItem14.MinSize = New System.Drawing.Size(160, 22)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(490, 24)
        Me.LayoutControlItem14.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(106, 13)
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.TxtCommonDefaultLanguage
        resources.ApplyResources(Me.LayoutControlItem16, "LayoutControlItem16")
        Me.LayoutControlItem16.Location = New System.Drawing.Point(24, 214)
        Me.LayoutControlItem16.MinSize = New System.Drawing.Size(160, 22)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(490, 24)
        Me.LayoutControlItem16.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(106, 13)
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 238)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(1, 1)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(514, 97)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.CtlHelp1
        resources.ApplyResources(Me.LayoutControlItem17, "LayoutControlItem17")
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem17.MaxSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem17.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem17.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem17.TextToControlDistance = 0
        Me.LayoutControlItem17.TextVisible = False
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.Control = Me.CtlHelp2
        resources.ApplyResources(Me.LayoutControlItem18, "LayoutControlItem18")
        Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem18.MaxSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem18.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem18.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem18.TextToControlDistance = 0
        Me.LayoutControlItem18.TextVisible = False
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.Control = Me.CtlHelp3
        resources.ApplyResources(Me.LayoutControlItem19, "LayoutControlItem19")
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 94)
        Me.LayoutControlItem19.MaxSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem19.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem19.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem19.TextToControlDistance = 0
        Me.LayoutControlItem19.TextVisible = False
        '
        'LayoutControlItem20
        '
        Me.LayoutControlItem20.Control = Me.CtlHelp4
        resources.ApplyResources(Me.LayoutControlItem20, "LayoutControlItem20")
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 118)
        Me.LayoutControlItem20.MaxSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem20.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem20.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem20.TextToControlDistance = 0
        Me.LayoutControlItem20.TextVisible = False
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.Control = Me.CtlHelp5
        resources.ApplyResources(Me.LayoutControlItem21, "LayoutControlItem21")
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 142)
        Me.LayoutControlItem21.MaxSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem21.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem21.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.TextToControlDistance = 0
        Me.LayoutControlItem21.TextVisible = False
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.CtlHelp6
        resources.ApplyResources(Me.LayoutControlItem22, "LayoutControlItem22")
        Me.LayoutControlItem22.Location = New System.Drawing.Point(0, 166)
        Me.LayoutControlItem22.MaxSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem22.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem22.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem22.TextToControlDistance = 0
        Me.LayoutControlItem22.TextVisible = False
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.CtlHelp7
        resources.ApplyResources(Me.LayoutControlItem23, "LayoutControlItem23")
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 190)
        Me.LayoutControlItem23.MaxSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem23.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem23.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextToControlDistance = 0
        Me.LayoutControlItem23.TextVisible = False
        '
        'LayoutControlItem24
        '
        Me.LayoutControlItem24.Control = Me.CtlHelp8
        resources.ApplyResources(Me.LayoutControlItem24, "LayoutControlItem24")
        Me.LayoutControlItem24.Location = New System.Drawing.Point(0, 214)
        Me.LayoutControlItem24.MaxSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem24.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem24.Name = "LayoutControlItem24"
        Me.LayoutControlItem24.Size = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem24.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem24.TextToControlDistance = 0
        Me.LayoutControlItem24.TextVisible = False
        '
        'CtlAdminProject
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "CtlAdminProject"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.TxtCommonDefaultLanguage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtWorkConnectionType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtCommonLocalRootPath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtUserLogin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CBE_DefaultfileList.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtOnlineConnectionType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtCommonSiteName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtWorkType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2_project, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents CBE_DefaultfileList As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents TxtCommonSiteName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TxtWorkConnectionType As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TxtUserLogin As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TxtWorkType As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TxtCommonLocalRootPath As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TxtCommonDefaultLanguage As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TxtOnlineConnectionType As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlGroup2_project As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents CtlHelp5 As ZenleTro.Controls.CtlHelp
    Friend WithEvents CtlHelp4 As ZenleTro.Controls.CtlHelp
    Friend WithEvents CtlHelp3 As ZenleTro.Controls.CtlHelp
    Friend WithEvents CtlHelp2 As ZenleTro.Controls.CtlHelp
    Friend WithEvents CtlHelp1 As ZenleTro.Controls.CtlHelp
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem20 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem21 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlHelp8 As ZenleTro.Controls.CtlHelp
    Friend WithEvents CtlHelp7 As ZenleTro.Controls.CtlHelp
    Friend WithEvents CtlHelp6 As ZenleTro.Controls.CtlHelp
    Friend WithEvents LayoutControlItem22 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem24 As DevExpress.XtraLayout.LayoutControlItem

End Class
End Namespace
