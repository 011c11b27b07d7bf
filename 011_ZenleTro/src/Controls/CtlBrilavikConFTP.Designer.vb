Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtlBrilavikConFTP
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtlBrilavikConFTP))
        Me.TextEditFTPPwd = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.txtWebSiteUrl = New DevExpress.XtraEditors.TextEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.BarButton = New DevExpress.XtraBars.Bar()
        Me.BBIFTPOpenRemoteFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.CE_UseOtherHost = New DevExpress.XtraEditors.CheckEdit()
        Me.CtlHelp3 = New ZenleTro.Controls.CtlHelp()
        Me.CtlHelp2 = New ZenleTro.Controls.CtlHelp()
        Me.CtlHelp1 = New ZenleTro.Controls.CtlHelp()
        Me.TextEditFTPHost = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditFTPUser = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditFTPDefaultFolder = New DevExpress.XtraEditors.TextEdit()
        Me.TxtUploadDirectory = New DevExpress.XtraEditors.TextEdit()
        Me.SpinEditFTPServerPort = New DevExpress.XtraEditors.SpinEdit()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LCG_Infos = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItemWebSiteUrl = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCG_InfoPlus = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TabControlFtp = New DevExpress.XtraTab.XtraTabControl()
        Me.TabiziHost = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.CE_UseiziHost = New DevExpress.XtraEditors.CheckEdit()
        Me.WebBrowserFTP = New WebBrowserEx()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TabOther = New DevExpress.XtraTab.XtraTabPage()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.TextEditFTPPwd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.txtWebSiteUrl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CE_UseOtherHost.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditFTPHost.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditFTPUser.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditFTPDefaultFolder.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtUploadDirectory.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEditFTPServerPort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCG_Infos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemWebSiteUrl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCG_InfoPlus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControlFtp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlFtp.SuspendLayout()
        Me.TabiziHost.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.CE_UseiziHost.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabOther.SuspendLayout()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextEditFTPPwd
        '
        Me.TextEditFTPPwd.EditValue = Global.ZenleTro.My.Resources.Text.Control._252
        resources.ApplyResources(Me.TextEditFTPPwd, "TextEditFTPPwd")
        Me.TextEditFTPPwd.Name = "TextEditFTPPwd"
        Me.TextEditFTPPwd.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextEditFTPPwd.StyleController = Me.LayoutControl2
        '
        'LayoutControl2
        '
        Me.LayoutControl2.AllowCustomizationMenu = False
        Me.LayoutControl2.Controls.Add(Me.txtWebSiteUrl)
        Me.LayoutControl2.Controls.Add(Me.CE_UseOtherHost)
        Me.LayoutControl2.Controls.Add(Me.CtlHelp3)
        Me.LayoutControl2.Controls.Add(Me.CtlHelp2)
        Me.LayoutControl2.Controls.Add(Me.CtlHelp1)
        Me.LayoutControl2.Controls.Add(Me.StandaloneBarDockControl1)
        Me.LayoutControl2.Controls.Add(Me.TextEditFTPHost)
        Me.LayoutControl2.Controls.Add(Me.TextEditFTPUser)
        Me.LayoutControl2.Controls.Add(Me.TextEditFTPPwd)
        Me.LayoutControl2.Controls.Add(Me.TextEditFTPDefaultFolder)
        Me.LayoutControl2.Controls.Add(Me.TxtUploadDirectory)
        Me.LayoutControl2.Controls.Add(Me.SpinEditFTPServerPort)
        resources.ApplyResources(Me.LayoutControl2, "LayoutControl2")
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        '
        'txtWebSiteUrl
        '
        Me.txtWebSiteUrl.EditValue = Global.ZenleTro.My.Resources.Text.LocalizableAttribut._0077_D
        resources.ApplyResources(Me.txtWebSiteUrl, "txtWebSiteUrl")
        Me.txtWebSiteUrl.MenuManager = Me.BarManager1
        Me.txtWebSiteUrl.Name = "txtWebSiteUrl"
        Me.txtWebSiteUrl.Properties.Mask.EditMask = resources.GetString("txtWebSiteUrl.Properties.Mask.EditMask")
        Me.txtWebSiteUrl.Properties.Mask.MaskType = CType(resources.GetObject("txtWebSiteUrl.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtWebSiteUrl.StyleController = Me.LayoutControl2
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.BarButton})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BBIFTPOpenRemoteFolder})
        Me.BarManager1.MainMenu = Me.BarButton
        Me.BarManager1.MaxItemId = 3
        '
        'BarButton
        '
        Me.BarButton.BarName = "Main menu"
        Me.BarButton.DockCol = 0
        Me.BarButton.DockRow = 0
        Me.BarButton.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.BarButton.FloatLocation = New System.Drawing.Point(568, 599)
        Me.BarButton.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BBIFTPOpenRemoteFolder)})
        Me.BarButton.OptionsBar.AllowQuickCustomization = False
        Me.BarButton.OptionsBar.DisableClose = True
        Me.BarButton.OptionsBar.DisableCustomization = True
        Me.BarButton.OptionsBar.DrawDragBorder = False
        Me.BarButton.OptionsBar.MultiLine = True
        Me.BarButton.OptionsBar.UseWholeRow = True
        Me.BarButton.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        resources.ApplyResources(Me.BarButton, "BarButton")
        '
        'BBIFTPOpenRemoteFolder
        '
        resources.ApplyResources(Me.BBIFTPOpenRemoteFolder, "BBIFTPOpenRemoteFolder")
        Me.BBIFTPOpenRemoteFolder.Glyph = CType(resources.GetObject("BBIFTPOpenRemoteFolder.Glyph"), System.Drawing.Image)
        Me.BBIFTPOpenRemoteFolder.Id = 1
        Me.BBIFTPOpenRemoteFolder.Name = "BBIFTPOpenRemoteFolder"
        Me.BBIFTPOpenRemoteFolder.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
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
        'CE_UseOtherHost
        '
        resources.ApplyResources(Me.CE_UseOtherHost, "CE_UseOtherHost")
        Me.CE_UseOtherHost.MenuManager = Me.BarManager1
        Me.CE_UseOtherHost.Name = "CE_UseOtherHost"
        Me.CE_UseOtherHost.Properties.Caption = resources.GetString("CE_UseOtherHost.Properties.Caption")
        Me.CE_UseOtherHost.StyleController = Me.LayoutControl2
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
        'TextEditFTPHost
        '
        Me.TextEditFTPHost.EditValue = Global.ZenleTro.My.Resources.Text.LocalizableAttribut._0077_D
        resources.ApplyResources(Me.TextEditFTPHost, "TextEditFTPHost")
        Me.TextEditFTPHost.Name = "TextEditFTPHost"
        Me.TextEditFTPHost.Properties.Mask.EditMask = resources.GetString("TextEditFTPHost.Properties.Mask.EditMask")
        Me.TextEditFTPHost.Properties.Mask.MaskType = CType(resources.GetObject("TextEditFTPHost.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.TextEditFTPHost.StyleController = Me.LayoutControl2
        '
        'TextEditFTPUser
        '
        Me.TextEditFTPUser.EditValue = Global.ZenleTro.My.Resources.Text.LocalizableAttribut._0077_D
        resources.ApplyResources(Me.TextEditFTPUser, "TextEditFTPUser")
        Me.TextEditFTPUser.Name = "TextEditFTPUser"
        Me.TextEditFTPUser.StyleController = Me.LayoutControl2
        '
        'TextEditFTPDefaultFolder
        '
        Me.TextEditFTPDefaultFolder.EditValue = Global.ZenleTro.My.Resources.Text.LocalizableAttribut._0077_D
        resources.ApplyResources(Me.TextEditFTPDefaultFolder, "TextEditFTPDefaultFolder")
        Me.TextEditFTPDefaultFolder.Name = "TextEditFTPDefaultFolder"
        Me.TextEditFTPDefaultFolder.Properties.Mask.EditMask = resources.GetString("TextEditFTPDefaultFolder.Properties.Mask.EditMask")
        Me.TextEditFTPDefaultFolder.Properties.Mask.MaskType = CType(resources.GetObject("TextEditFTPDefaultFolder.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.TextEditFTPDefaultFolder.StyleController = Me.LayoutControl2
        '
        'TxtUploadDirectory
        '
        resources.ApplyResources(Me.TxtUploadDirectory, "TxtUploadDirectory")
        Me.TxtUploadDirectory.Name = "TxtUploadDirectory"
        Me.TxtUploadDirectory.Properties.Mask.EditMask = resources.GetString("TxtUploadDirectory.Properties.Mask.EditMask")
        Me.TxtUploadDirectory.Properties.Mask.MaskType = CType(resources.GetObject("TxtUploadDirectory.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.TxtUploadDirectory.StyleController = Me.LayoutControl2
        '
        'SpinEditFTPServerPort
        '
        resources.ApplyResources(Me.SpinEditFTPServerPort, "SpinEditFTPServerPort")
        Me.SpinEditFTPServerPort.Name = "SpinEditFTPServerPort"
        Me.SpinEditFTPServerPort.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEditFTPServerPort.Properties.IsFloatValue = False
        Me.SpinEditFTPServerPort.Properties.Mask.EditMask = resources.GetString("SpinEditFTPServerPort.Properties.Mask.EditMask")
        Me.SpinEditFTPServerPort.Properties.Mask.MaskType = CType(resources.GetObject("SpinEditFTPServerPort.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.SpinEditFTPServerPort.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("SpinEditFTPServerPort.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.SpinEditFTPServerPort.StyleController = Me.LayoutControl2
        '
        'LayoutControlGroup2
        '
        resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LCG_Infos, Me.LCG_InfoPlus, Me.LayoutControlItem16, Me.LayoutControlItem7, Me.LayoutControlItem11})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(572, 407)
        Me.LayoutControlGroup2.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LCG_Infos
        '
        resources.ApplyResources(Me.LCG_Infos, "LCG_Infos")
        Me.LCG_Infos.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.LayoutControlItem2, Me.LayoutControlItem1, Me.EmptySpaceItem3, Me.LayoutControlItemWebSiteUrl})
        Me.LCG_Infos.Location = New System.Drawing.Point(0, 60)
        Me.LCG_Infos.Name = "LCG_Infos"
        Me.LCG_Infos.Size = New System.Drawing.Size(552, 116)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.TextEditFTPHost
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(528, 24)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(132, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.TextEditFTPUser
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(300, 24)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(300, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(300, 24)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(132, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.TextEditFTPPwd
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(348, 24)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(180, 24)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(180, 24)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(180, 24)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(71, 13)
        Me.LayoutControlItem1.TextToControlDistance = 5
        '
        'EmptySpaceItem3
        '
        resources.ApplyResources(Me.EmptySpaceItem3, "EmptySpaceItem3")
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(300, 24)
        Me.EmptySpaceItem3.MinSize = New System.Drawing.Size(1, 24)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(48, 24)
        Me.EmptySpaceItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItemWebSiteUrl
        '
        Me.LayoutControlItemWebSiteUrl.Control = Me.txtWebSiteUrl
        resources.ApplyResources(Me.LayoutControlItemWebSiteUrl, "LayoutControlItemWebSiteUrl")
        Me.LayoutControlItemWebSiteUrl.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItemWebSiteUrl.Name = "LayoutControlItemWebSiteUrl"
        Me.LayoutControlItemWebSiteUrl.Size = New System.Drawing.Size(528, 24)
        Me.LayoutControlItemWebSiteUrl.TextSize = New System.Drawing.Size(132, 13)
        '
        'LCG_InfoPlus
        '
        resources.ApplyResources(Me.LCG_InfoPlus, "LCG_InfoPlus")
        Me.LCG_InfoPlus.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem14, Me.EmptySpaceItem1, Me.EmptySpaceItem2, Me.EmptySpaceItem4, Me.LayoutControlItem8, Me.LayoutControlItem9})
        Me.LCG_InfoPlus.Location = New System.Drawing.Point(0, 176)
        Me.LCG_InfoPlus.Name = "LCG_InfoPlus"
        Me.LCG_InfoPlus.Size = New System.Drawing.Size(552, 211)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.TextEditFTPDefaultFolder
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(24, 0)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(320, 24)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(320, 24)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(320, 24)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(132, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.SpinEditFTPServerPort
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.FillControlToClientArea = False
        Me.LayoutControlItem5.Location = New System.Drawing.Point(442, 0)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(86, 24)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(86, 24)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(86, 24)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(27, 13)
        Me.LayoutControlItem5.TextToControlDistance = 5
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.TxtUploadDirectory
        resources.ApplyResources(Me.LayoutControlItem14, "LayoutControlItem14")
        Me.LayoutControlItem14.Location = New System.Drawing.Point(24, 24)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(504, 24)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(132, 13)
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 48)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(528, 119)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem2
        '
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(344, 0)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(1, 24)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(2, 24)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem4
        '
        resources.ApplyResources(Me.EmptySpaceItem4, "EmptySpaceItem4")
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(346, 0)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(96, 24)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.CtlHelp2
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem8.MaxSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextToControlDistance = 0
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.CtlHelp3
        resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem9.MaxSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem9.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextToControlDistance = 0
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.StandaloneBarDockControl1
        Me.LayoutControlItem16.ControlAlignment = System.Drawing.ContentAlignment.TopCenter
        resources.ApplyResources(Me.LayoutControlItem16, "LayoutControlItem16")
        Me.LayoutControlItem16.Location = New System.Drawing.Point(22, 30)
        Me.LayoutControlItem16.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem16.MinSize = New System.Drawing.Size(1, 30)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(530, 30)
        Me.LayoutControlItem16.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextToControlDistance = 0
        Me.LayoutControlItem16.TextVisible = False
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.CtlHelp1
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 30)
        Me.LayoutControlItem7.MaxSize = New System.Drawing.Size(22, 30)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(22, 30)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(22, 30)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextToControlDistance = 0
        Me.LayoutControlItem7.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.CE_UseOtherHost
        resources.ApplyResources(Me.LayoutControlItem11, "LayoutControlItem11")
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem11.MinSize = New System.Drawing.Size(144, 30)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(552, 30)
        Me.LayoutControlItem11.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextToControlDistance = 0
        Me.LayoutControlItem11.TextVisible = False
        '
        'TabControlFtp
        '
        resources.ApplyResources(Me.TabControlFtp, "TabControlFtp")
        Me.TabControlFtp.Name = "TabControlFtp"
        Me.TabControlFtp.SelectedTabPage = Me.TabiziHost
        Me.TabControlFtp.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TabiziHost, Me.TabOther})
        '
        'TabiziHost
        '
        Me.TabiziHost.Controls.Add(Me.LayoutControl1)
        Me.TabiziHost.Image = CType(resources.GetObject("TabiziHost.Image"), System.Drawing.Image)
        Me.TabiziHost.Name = "TabiziHost"
        resources.ApplyResources(Me.TabiziHost, "TabiziHost")
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomizationMenu = False
        Me.LayoutControl1.Controls.Add(Me.CE_UseiziHost)
        Me.LayoutControl1.Controls.Add(Me.WebBrowserFTP)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'CE_UseiziHost
        '
        resources.ApplyResources(Me.CE_UseiziHost, "CE_UseiziHost")
        Me.CE_UseiziHost.MenuManager = Me.BarManager1
        Me.CE_UseiziHost.Name = "CE_UseiziHost"
        Me.CE_UseiziHost.Properties.Caption = resources.GetString("CE_UseiziHost.Properties.Caption")
        Me.CE_UseiziHost.StyleController = Me.LayoutControl1
        '
        'WebBrowserFTP
        '
        Me.WebBrowserFTP.AllowWebBrowserDrop = False
        resources.ApplyResources(Me.WebBrowserFTP, "WebBrowserFTP")
        Me.WebBrowserFTP.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserFTP.Name = "WebBrowserFTP"
        Me.WebBrowserFTP.ScriptErrorsSuppressed = True
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem12, Me.LayoutControlItem6})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(572, 407)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.WebBrowserFTP
        resources.ApplyResources(Me.LayoutControlItem12, "LayoutControlItem12")
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 23)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(552, 364)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextToControlDistance = 0
        Me.LayoutControlItem12.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.CE_UseiziHost
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(552, 23)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextToControlDistance = 0
        Me.LayoutControlItem6.TextVisible = False
        '
        'TabOther
        '
        Me.TabOther.Controls.Add(Me.LayoutControl2)
        Me.TabOther.Image = CType(resources.GetObject("TabOther.Image"), System.Drawing.Image)
        Me.TabOther.Name = "TabOther"
        resources.ApplyResources(Me.TabOther, "TabOther")
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem13.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LayoutControlItem13, "LayoutControlItem13")
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 71)
        Me.LayoutControlItem13.Name = "LayoutControlItem5"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(192, 24)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(71, 13)
        Me.LayoutControlItem13.TextToControlDistance = 5
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem15.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LayoutControlItem15, "LayoutControlItem15")
        Me.LayoutControlItem15.Location = New System.Drawing.Point(192, 71)
        Me.LayoutControlItem15.Name = "LayoutControlItem6"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(184, 24)
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(71, 13)
        Me.LayoutControlItem15.TextToControlDistance = 5
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem17.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LayoutControlItem17, "LayoutControlItem17")
        Me.LayoutControlItem17.Location = New System.Drawing.Point(192, 47)
        Me.LayoutControlItem17.Name = "LayoutControlItem4"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(184, 24)
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(71, 13)
        Me.LayoutControlItem17.TextToControlDistance = 5
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem18.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LayoutControlItem18, "LayoutControlItem18")
        Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 47)
        Me.LayoutControlItem18.Name = "LayoutControlItem3"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(192, 24)
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(71, 13)
        Me.LayoutControlItem18.TextToControlDistance = 5
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem19.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.LayoutControlItem19, "LayoutControlItem19")
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 23)
        Me.LayoutControlItem19.Name = "LayoutControlItem2"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(376, 24)
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(71, 13)
        Me.LayoutControlItem19.TextToControlDistance = 5
        '
        'LayoutControlItem20
        '
        resources.ApplyResources(Me.LayoutControlItem20, "LayoutControlItem20")
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem20.Name = "LayoutControlItem1"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(376, 23)
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem20.TextToControlDistance = 0
        Me.LayoutControlItem20.TextVisible = False
        '
        'Appearance
        '
        Me.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.Appearance.Options.UseBackColor = True
        '
        'CtlBrilavikConFTP
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControlFtp)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "CtlBrilavikConFTP"
        CType(Me.TextEditFTPPwd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.txtWebSiteUrl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CE_UseOtherHost.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditFTPHost.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditFTPUser.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditFTPDefaultFolder.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtUploadDirectory.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEditFTPServerPort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCG_Infos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemWebSiteUrl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCG_InfoPlus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControlFtp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlFtp.ResumeLayout(False)
        Me.TabiziHost.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.CE_UseiziHost.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabOther.ResumeLayout(False)
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextEditFTPPwd As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditFTPUser As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditFTPHost As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditFTPDefaultFolder As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SpinEditFTPServerPort As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents TxtUploadDirectory As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TabControlFtp As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents TabiziHost As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TabOther As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LCG_Infos As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LCG_InfoPlus As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents BarButton As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BBIFTPOpenRemoteFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents CtlHelp1 As CtlHelp
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlHelp2 As CtlHelp
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlHelp3 As CtlHelp
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents WebBrowserFTP As WebBrowserEx
    Friend WithEvents CE_UseOtherHost As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents txtWebSiteUrl As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItemWebSiteUrl As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem20 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CE_UseiziHost As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
