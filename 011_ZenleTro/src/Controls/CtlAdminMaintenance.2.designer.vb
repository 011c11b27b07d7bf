Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlAdminMaintenance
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlAdminMaintenance))
        Me.BtnCleanLibrary = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.Btn_HostClean = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnOpenLinksMapViewer = New DevExpress.XtraEditors.SimpleButton()
        Me.BTN_LinksMapRepair = New DevExpress.XtraEditors.SimpleButton()
        Me.Btn_LockRepair = New DevExpress.XtraEditors.SimpleButton()
        Me.BtnCleanSite = New DevExpress.XtraEditors.SimpleButton()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.CtlHelp6 = New CtlHelp()
        Me.CtlHelp5 = New CtlHelp()
        Me.CtlHelp4 = New CtlHelp()
        Me.CtlHelp3 = New CtlHelp()
        Me.CtlHelp2 = New CtlHelp()
        Me.CtlHelp1 = New CtlHelp()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemLockRepair = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItemLockRepairInfo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemLockRepair, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemLockRepairInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnCleanLibrary
        '
        Me.BtnCleanLibrary.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnCleanLibrary, "BtnCleanLibrary")
        Me.BtnCleanLibrary.MaximumSize = New System.Drawing.Size(120, 0)
        Me.BtnCleanLibrary.MinimumSize = New System.Drawing.Size(120, 0)
        Me.BtnCleanLibrary.Name = "BtnCleanLibrary"
        Me.BtnCleanLibrary.StyleController = Me.LayoutControl1
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomizationMenu = False
        Me.LayoutControl1.Controls.Add(Me.CtlHelp6)
        Me.LayoutControl1.Controls.Add(Me.Btn_HostClean)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp5)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp4)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp3)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp2)
        Me.LayoutControl1.Controls.Add(Me.BtnOpenLinksMapViewer)
        Me.LayoutControl1.Controls.Add(Me.BTN_LinksMapRepair)
        Me.LayoutControl1.Controls.Add(Me.CtlHelp1)
        Me.LayoutControl1.Controls.Add(Me.Btn_LockRepair)
        Me.LayoutControl1.Controls.Add(Me.BtnCleanLibrary)
        Me.LayoutControl1.Controls.Add(Me.BtnCleanSite)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'Btn_HostClean
        '
        Me.Btn_HostClean.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Btn_HostClean, "Btn_HostClean")
        Me.Btn_HostClean.MaximumSize = New System.Drawing.Size(120, 0)
        Me.Btn_HostClean.Name = "Btn_HostClean"
        Me.Btn_HostClean.StyleController = Me.LayoutControl1
        '
        'BtnOpenLinksMapViewer
        '
        Me.BtnOpenLinksMapViewer.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnOpenLinksMapViewer, "BtnOpenLinksMapViewer")
        Me.BtnOpenLinksMapViewer.Name = "BtnOpenLinksMapViewer"
        Me.BtnOpenLinksMapViewer.StyleController = Me.LayoutControl1
        '
        'BTN_LinksMapRepair
        '
        Me.BTN_LinksMapRepair.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BTN_LinksMapRepair, "BTN_LinksMapRepair")
        Me.BTN_LinksMapRepair.Name = "BTN_LinksMapRepair"
        Me.BTN_LinksMapRepair.StyleController = Me.LayoutControl1
        '
        'Btn_LockRepair
        '
        Me.Btn_LockRepair.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Btn_LockRepair, "Btn_LockRepair")
        Me.Btn_LockRepair.MaximumSize = New System.Drawing.Size(200, 0)
        Me.Btn_LockRepair.Name = "Btn_LockRepair"
        Me.Btn_LockRepair.StyleController = Me.LayoutControl1
        '
        'BtnCleanSite
        '
        Me.BtnCleanSite.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnCleanSite, "BtnCleanSite")
        Me.BtnCleanSite.MaximumSize = New System.Drawing.Size(120, 0)
        Me.BtnCleanSite.Name = "BtnCleanSite"
        Me.BtnCleanSite.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem1, Me.LayoutControlGroup2, Me.LayoutControlGroup3, Me.LayoutControlGroup4})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(553, 407)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 312)
        Me.EmptySpaceItem1.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(533, 75)
        Me.EmptySpaceItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlGroup2
        '
        resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItemLockRepair, Me.LayoutControlItem1, Me.LayoutControlItemLockRepairInfo})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(533, 104)
        '
        'LayoutControlGroup3
        '
        resources.ApplyResources(Me.LayoutControlGroup3, "LayoutControlGroup3")
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem6, Me.LayoutControlItem8, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem9})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 104)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(533, 134)
        Me.LayoutControlGroup3.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlGroup4
        '
        resources.ApplyResources(Me.LayoutControlGroup4, "LayoutControlGroup4")
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem10, Me.LayoutControlItem7})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 238)
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(533, 74)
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
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.BTN_LinksMapRepair
        Me.LayoutControlItem2.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(26, 0)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(388, 30)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(388, 30)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(483, 30)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(260, 13)
        '
        'LayoutControlItemLockRepair
        '
        Me.LayoutControlItemLockRepair.Control = Me.Btn_LockRepair
        Me.LayoutControlItemLockRepair.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.LayoutControlItemLockRepair, "LayoutControlItemLockRepair")
        Me.LayoutControlItemLockRepair.ImageAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LayoutControlItemLockRepair.Location = New System.Drawing.Point(26, 30)
        Me.LayoutControlItemLockRepair.MaxSize = New System.Drawing.Size(388, 30)
        Me.LayoutControlItemLockRepair.MinSize = New System.Drawing.Size(388, 30)
        Me.LayoutControlItemLockRepair.Name = "LayoutControlItemLockRepair"
        Me.LayoutControlItemLockRepair.Size = New System.Drawing.Size(483, 30)
        Me.LayoutControlItemLockRepair.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemLockRepair.TextSize = New System.Drawing.Size(260, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.CtlHelp3
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(26, 30)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(26, 30)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(26, 30)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItemLockRepairInfo
        '
        Me.LayoutControlItemLockRepairInfo.Control = Me.CtlHelp4
        resources.ApplyResources(Me.LayoutControlItemLockRepairInfo, "LayoutControlItemLockRepairInfo")
        Me.LayoutControlItemLockRepairInfo.Location = New System.Drawing.Point(0, 30)
        Me.LayoutControlItemLockRepairInfo.MaxSize = New System.Drawing.Size(26, 30)
        Me.LayoutControlItemLockRepairInfo.MinSize = New System.Drawing.Size(26, 30)
        Me.LayoutControlItemLockRepairInfo.Name = "LayoutControlItemLockRepairInfo"
        Me.LayoutControlItemLockRepairInfo.Size = New System.Drawing.Size(26, 30)
        Me.LayoutControlItemLockRepairInfo.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemLockRepairInfo.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItemLockRepairInfo.TextToControlDistance = 0
        Me.LayoutControlItemLockRepairInfo.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.BtnCleanLibrary
        Me.LayoutControlItem6.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.ImageAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.LayoutControlItem6.Location = New System.Drawing.Point(26, 0)
        Me.LayoutControlItem6.MaxSize = New System.Drawing.Size(388, 30)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(388, 30)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(483, 30)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(260, 13)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.BtnCleanSite
        Me.LayoutControlItem8.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(26, 30)
        Me.LayoutControlItem8.MaxSize = New System.Drawing.Size(388, 30)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(388, 30)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(483, 30)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(260, 13)
        Me.LayoutControlItem8.TrimClientAreaToControl = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.CtlHelp1
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 30)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(26, 30)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(26, 30)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(26, 30)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextToControlDistance = 0
        Me.LayoutControlItem3.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.CtlHelp2
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(26, 30)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(26, 30)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(26, 30)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.Btn_HostClean
        Me.LayoutControlItem5.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.FillControlToClientArea = False
        Me.LayoutControlItem5.Location = New System.Drawing.Point(26, 60)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(303, 26)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(483, 30)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(215, 20)
        Me.LayoutControlItem5.TextToControlDistance = 5
        Me.LayoutControlItem5.TrimClientAreaToControl = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.CtlHelp6
        resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 60)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(26, 30)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextToControlDistance = 0
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.BtnOpenLinksMapViewer
        Me.LayoutControlItem10.ControlAlignment = System.Drawing.ContentAlignment.MiddleRight
        resources.ApplyResources(Me.LayoutControlItem10, "LayoutControlItem10")
        Me.LayoutControlItem10.Location = New System.Drawing.Point(26, 0)
        Me.LayoutControlItem10.MaxSize = New System.Drawing.Size(388, 30)
        Me.LayoutControlItem10.MinSize = New System.Drawing.Size(388, 30)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(483, 30)
        Me.LayoutControlItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(260, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.CtlHelp5
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem7.MaxSize = New System.Drawing.Size(26, 30)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(26, 30)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(26, 30)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextToControlDistance = 0
        Me.LayoutControlItem7.TextVisible = False
        '
        'CtlAdminMaintenance
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "CtlAdminMaintenance"
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemLockRepair, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemLockRepairInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
