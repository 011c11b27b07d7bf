Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUpload
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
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
        Dim ResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmUpload))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.CtlHelpSaveOnline = New ZenleTro.Controls.CtlHelp()
        Me.CE_SaveOnline = New DevExpress.XtraEditors.CheckEdit()
        Me.LC_ElementName = New DevExpress.XtraEditors.LabelControl()
        Me.CE_WithoutRessource = New DevExpress.XtraEditors.CheckEdit()
        Me.RG_Mode = New DevExpress.XtraEditors.RadioGroup()
        Me.CtlHelp_clean = New ZenleTro.Controls.CtlHelp()
        Me.CE_CleanServerFolder = New DevExpress.XtraEditors.CheckEdit()
        Me.CtlHelp1 = New ZenleTro.Controls.CtlHelp()
        Me.CE_OpenWebSite = New DevExpress.XtraEditors.CheckEdit()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.BtnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.RG_Type = New DevExpress.XtraEditors.RadioGroup()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItemWhat = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCGroup_option = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LCI_ElementPath = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleSeparator1 = New DevExpress.XtraLayout.SimpleSeparator()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.CE_SaveOnline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CE_WithoutRessource.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RG_Mode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CE_CleanServerFolder.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CE_OpenWebSite.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RG_Type.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemWhat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCGroup_option, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCI_ElementPath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomizationMenu = False
        ResourceManager.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Controls.Add(Me.CtlHelpSaveOnline)
        Me.LayoutControl1.Controls.Add(Me.CE_SaveOnline)
        Me.LayoutControl1.Controls.Add(Me.LC_ElementName)
        Me.LayoutControl1.Controls.Add(Me.CE_WithoutRessource)
        Me.LayoutControl1.Controls.Add(Me.RG_Mode)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp_clean)
        Me.LayoutControl1.Controls.Add(Me.CE_CleanServerFolder)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp1)
        Me.LayoutControl1.Controls.Add(Me.CE_OpenWebSite)
        Me.LayoutControl1.Controls.Add(Me.PictureEdit1)
        Me.LayoutControl1.Controls.Add(Me.LabelControl1)
        Me.LayoutControl1.Controls.Add(Me.BtnOk)
        Me.LayoutControl1.Controls.Add(Me.BtnCancel)
        Me.LayoutControl1.Controls.Add(Me.RG_Type)
        Me.LayoutControl1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem6})
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'CtlHelpSaveOnline
        '
        ResourceManager.ApplyResources(Me.CtlHelpSaveOnline, "CtlHelpSaveOnline")
        Me.CtlHelpSaveOnline.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelpSaveOnline.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelpSaveOnline.Name = "CtlHelpSaveOnline"
        Me.CtlHelpSaveOnline.TabStop = False
        '
        'CE_SaveOnline
        '
        ResourceManager.ApplyResources(Me.CE_SaveOnline, "CE_SaveOnline")
        Me.CE_SaveOnline.Name = "CE_SaveOnline"
        Me.CE_SaveOnline.Properties.Caption = ResourceManager.GetString("CE_SaveOnline.Properties.Caption")
        Me.CE_SaveOnline.StyleController = Me.LayoutControl1
        '
        'LC_ElementName
        '
        ResourceManager.ApplyResources(Me.LC_ElementName, "LC_ElementName")
        Me.LC_ElementName.Name = "LC_ElementName"
        Me.LC_ElementName.StyleController = Me.LayoutControl1
        '
        'CE_WithoutRessource
        '
        ResourceManager.ApplyResources(Me.CE_WithoutRessource, "CE_WithoutRessource")
        Me.CE_WithoutRessource.Name = "CE_WithoutRessource"
        Me.CE_WithoutRessource.Properties.Caption = ResourceManager.GetString("CE_WithoutRessource.Properties.Caption")
        Me.CE_WithoutRessource.StyleController = Me.LayoutControl1
        '
        'RG_Mode
        '
        ResourceManager.ApplyResources(Me.RG_Mode, "RG_Mode")
        Me.RG_Mode.Name = "RG_Mode"
        Me.RG_Mode.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RG_Mode.Properties.Appearance.Options.UseBackColor = True
        Me.RG_Mode.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RG_Mode.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(ResourceManager.GetString("RG_Mode.Properties.Items"), ResourceManager.GetString("RG_Mode.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(ResourceManager.GetString("RG_Mode.Properties.Items2"), ResourceManager.GetString("RG_Mode.Properties.Items3"))})
        Me.RG_Mode.StyleController = Me.LayoutControl1
        '
        'CtlHelp_clean
        '
        ResourceManager.ApplyResources(Me.CtlHelp_clean, "CtlHelp_clean")
        Me.CtlHelp_clean.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp_clean.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp_clean.Name = "CtlHelp_clean"
        Me.CtlHelp_clean.TabStop = False
        '
        'CE_CleanServerFolder
        '
        ResourceManager.ApplyResources(Me.CE_CleanServerFolder, "CE_CleanServerFolder")
        Me.CE_CleanServerFolder.Name = "CE_CleanServerFolder"
        Me.CE_CleanServerFolder.Properties.Caption = ResourceManager.GetString("CE_CleanServerFolder.Properties.Caption")
        Me.CE_CleanServerFolder.StyleController = Me.LayoutControl1
        '
        'CtlHelp1
        '
        ResourceManager.ApplyResources(Me.CtlHelp1, "CtlHelp1")
        Me.CtlHelp1.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp1.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp1.Name = "CtlHelp1"
        Me.CtlHelp1.TabStop = False
        '
        'CE_OpenWebSite
        '
        ResourceManager.ApplyResources(Me.CE_OpenWebSite, "CE_OpenWebSite")
        Me.CE_OpenWebSite.Name = "CE_OpenWebSite"
        Me.CE_OpenWebSite.Properties.Caption = ResourceManager.GetString("CE_OpenWebSite.Properties.Caption")
        Me.CE_OpenWebSite.StyleController = Me.LayoutControl1
        '
        'PictureEdit1
        '
        ResourceManager.ApplyResources(Me.PictureEdit1, "PictureEdit1")
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.StyleController = Me.LayoutControl1
        '
        'LabelControl1
        '
        ResourceManager.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.StyleController = Me.LayoutControl1
        '
        'BtnOk
        '
        Me.BtnOk.Cursor = System.Windows.Forms.Cursors.Hand
        ResourceManager.ApplyResources(Me.BtnOk, "BtnOk")
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.StyleController = Me.LayoutControl1
        '
        'BtnCancel
        '
        Me.BtnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        ResourceManager.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.StyleController = Me.LayoutControl1
        '
        'RG_Type
        '
        ResourceManager.ApplyResources(Me.RG_Type, "RG_Type")
        Me.RG_Type.Name = "RG_Type"
        Me.RG_Type.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RG_Type.Properties.Appearance.Options.UseBackColor = True
        Me.RG_Type.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RG_Type.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(ResourceManager.GetString("RG_Type.Properties.Items"), ResourceManager.GetString("RG_Type.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(ResourceManager.GetString("RG_Type.Properties.Items2"), ResourceManager.GetString("RG_Type.Properties.Items3")), New DevExpress.XtraEditors.Controls.RadioGroupItem(ResourceManager.GetString("RG_Type.Properties.Items4"), ResourceManager.GetString("RG_Type.Properties.Items5")), New DevExpress.XtraEditors.Controls.RadioGroupItem(ResourceManager.GetString("RG_Type.Properties.Items6"), ResourceManager.GetString("RG_Type.Properties.Items7"))})
        Me.RG_Type.StyleController = Me.LayoutControl1
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.PictureEdit1
        ResourceManager.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(161, 0)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(138, 24)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(50, 20)
        Me.LayoutControlItem6.TextToControlDistance = 5
        '
        'LayoutControlGroup1
        '
        ResourceManager.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemWhat, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.EmptySpaceItem1, Me.LayoutControlItem7, Me.LCGroup_option, Me.EmptySpaceItem2, Me.LayoutControlItem10, Me.EmptySpaceItem3, Me.LCI_ElementPath, Me.SimpleSeparator1})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(352, 395)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItemWhat
        '
        Me.LayoutControlItemWhat.Control = Me.RG_Type
        ResourceManager.ApplyResources(Me.LayoutControlItemWhat, "LayoutControlItemWhat")
        Me.LayoutControlItemWhat.Location = New System.Drawing.Point(0, 51)
        Me.LayoutControlItemWhat.MinSize = New System.Drawing.Size(91, 27)
        Me.LayoutControlItemWhat.Name = "LayoutControlItemWhat"
        Me.LayoutControlItemWhat.Size = New System.Drawing.Size(332, 84)
        Me.LayoutControlItemWhat.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemWhat.TextSize = New System.Drawing.Size(36, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.BtnCancel
        ResourceManager.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(208, 341)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextToControlDistance = 0
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.BtnOk
        ResourceManager.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(84, 341)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.LabelControl1
        ResourceManager.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(161, 17)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(309, 23)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextToControlDistance = 0
        Me.LayoutControlItem5.TextVisible = False
        '
        'EmptySpaceItem1
        '
        ResourceManager.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 341)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(84, 34)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.CtlHelp1
        ResourceManager.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(309, 0)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(23, 23)
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextToControlDistance = 0
        Me.LayoutControlItem7.TextVisible = False
        '
        'LCGroup_option
        '
        ResourceManager.ApplyResources(Me.LCGroup_option, "LCGroup_option")
        Me.LCGroup_option.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem8, Me.LayoutControlItem9, Me.LayoutControlItem2, Me.LayoutControlItem11, Me.LayoutControlItem12})
        Me.LCGroup_option.Location = New System.Drawing.Point(0, 203)
        Me.LCGroup_option.Name = "LCGroup_option"
        Me.LCGroup_option.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 9, 9)
        Me.LCGroup_option.Size = New System.Drawing.Size(332, 138)
        Me.LCGroup_option.Spacing = New DevExpress.XtraLayout.Utils.Padding(1, 1, 4, 2)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.CE_CleanServerFolder
        ResourceManager.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(301, 23)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.CE_OpenWebSite
        ResourceManager.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 23)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(324, 23)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextToControlDistance = 0
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.CtlHelp_clean
        ResourceManager.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.Location = New System.Drawing.Point(301, 0)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(23, 23)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextToControlDistance = 0
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.CE_WithoutRessource
        ResourceManager.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 46)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(324, 23)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.CE_SaveOnline
        ResourceManager.ApplyResources(Me.LayoutControlItem11, "LayoutControlItem11")
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 69)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(301, 23)
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextToControlDistance = 0
        Me.LayoutControlItem11.TextVisible = False
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.CtlHelpSaveOnline
        ResourceManager.ApplyResources(Me.LayoutControlItem12, "LayoutControlItem12")
        Me.LayoutControlItem12.Location = New System.Drawing.Point(301, 69)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(23, 23)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextToControlDistance = 0
        Me.LayoutControlItem12.TextVisible = False
        '
        'EmptySpaceItem2
        '
        ResourceManager.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 23)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(332, 11)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.RG_Mode
        ResourceManager.ApplyResources(Me.LayoutControlItem10, "LayoutControlItem10")
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 137)
        Me.LayoutControlItem10.MinSize = New System.Drawing.Size(94, 42)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(332, 42)
        Me.LayoutControlItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(36, 13)
        '
        'EmptySpaceItem3
        '
        ResourceManager.ApplyResources(Me.EmptySpaceItem3, "EmptySpaceItem3")
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 179)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(332, 24)
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LCI_ElementPath
        '
        Me.LCI_ElementPath.Control = Me.LC_ElementName
        ResourceManager.ApplyResources(Me.LCI_ElementPath, "LCI_ElementPath")
        Me.LCI_ElementPath.Location = New System.Drawing.Point(0, 34)
        Me.LCI_ElementPath.Name = "LCI_ElementPath"
        Me.LCI_ElementPath.Size = New System.Drawing.Size(332, 17)
        Me.LCI_ElementPath.TextSize = New System.Drawing.Size(0, 0)
        Me.LCI_ElementPath.TextToControlDistance = 0
        Me.LCI_ElementPath.TextVisible = False
        '
        'SimpleSeparator1
        '
        ResourceManager.ApplyResources(Me.SimpleSeparator1, "SimpleSeparator1")
        Me.SimpleSeparator1.Location = New System.Drawing.Point(0, 135)
        Me.SimpleSeparator1.Name = "SimpleSeparator1"
        Me.SimpleSeparator1.Size = New System.Drawing.Size(332, 2)
        '
        'FrmUpload
        '
        ResourceManager.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmUpload"
        Me.ShowInTaskbar = False
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.CE_SaveOnline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CE_WithoutRessource.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RG_Mode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CE_CleanServerFolder.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CE_OpenWebSite.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RG_Type.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemWhat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCGroup_option, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCI_ElementPath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BtnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BtnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents RG_Type As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LayoutControlItemWhat As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CE_OpenWebSite As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlHelp1 As ZenleTro.Controls.CtlHelp
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CE_CleanServerFolder As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LCGroup_option As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents CtlHelp_clean As ZenleTro.Controls.CtlHelp
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RG_Mode As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CE_WithoutRessource As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LC_ElementName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LCI_ElementPath As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleSeparator1 As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents CtlHelpSaveOnline As ZenleTro.Controls.CtlHelp
    Friend WithEvents CE_SaveOnline As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem

End Class
End Namespace
