Namespace Forms
Partial Class FrmNewProject
    Inherits DevExpress.XtraEditors.XtraForm

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmNewProject))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl
        Me.PageStart = New DevExpress.XtraWizard.WelcomeWizardPage
        Me.LayoutControl_Page1 = New DevExpress.XtraLayout.LayoutControl
        Me.CtlHelp14 = New ZenleTro.Controls.CtlHelp
        Me.RadioWorkType = New DevExpress.XtraEditors.RadioGroup
        Me.CtlHelp6 = New ZenleTro.Controls.CtlHelp
        Me.CtlHelp5 = New ZenleTro.Controls.CtlHelp
        Me.CtlHelp4 = New ZenleTro.Controls.CtlHelp
        Me.CtlHelp3 = New ZenleTro.Controls.CtlHelp
        Me.CtlHelp2 = New ZenleTro.Controls.CtlHelp
        Me.CtlHelp1 = New ZenleTro.Controls.CtlHelp
        Me.PctUsers = New DevExpress.XtraEditors.PictureEdit
        Me.PictureEdit15 = New DevExpress.XtraEditors.PictureEdit
        Me.PctUser = New DevExpress.XtraEditors.PictureEdit
        Me.RadioWithOnlineConnection = New DevExpress.XtraEditors.RadioGroup
        Me.RadioWithPassWord = New DevExpress.XtraEditors.RadioGroup
        Me.ImgComboLanguage = New DevExpress.XtraEditors.ImageComboBoxEdit
        Me.CtliziConLocal1 = New ZenleTro.Controls.CtlBrilavikConLocal
        Me.RadioWorkType_tmp = New DevExpress.XtraEditors.RadioGroup
        Me.TxtProjectName = New DevExpress.XtraEditors.TextEdit
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem34 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem35 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem28 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.EmptySpaceItem7 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.PagePassWord = New DevExpress.XtraWizard.WizardPage
        Me.LayoutControl_Page2 = New DevExpress.XtraLayout.LayoutControl
        Me.CtlHelp11 = New ZenleTro.Controls.CtlHelp
        Me.CtlHelp10 = New ZenleTro.Controls.CtlHelp
        Me.CtlHelp9 = New ZenleTro.Controls.CtlHelp
        Me.CtlHelp8 = New ZenleTro.Controls.CtlHelp
        Me.CtlHelp7 = New ZenleTro.Controls.CtlHelp
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboQuestion = New DevExpress.XtraEditors.ComboBoxEdit
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.TxtAnswer = New DevExpress.XtraEditors.TextEdit
        Me.TxtConfirmPassword = New DevExpress.XtraEditors.TextEdit
        Me.TxtPassWord = New DevExpress.XtraEditors.TextEdit
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem33 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem36 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem30 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem32 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem
        Me.PageFinish = New DevExpress.XtraWizard.CompletionWizardPage
        Me.LayoutControl_PageFin = New DevExpress.XtraLayout.LayoutControl
        Me.PictureEditFlag = New DevExpress.XtraEditors.PictureEdit
        Me.LblModelName = New DevExpress.XtraEditors.LabelControl
        Me.LblOnlineServer = New DevExpress.XtraEditors.LabelControl
        Me.LblWorkServer = New DevExpress.XtraEditors.LabelControl
        Me.LblTeamConfig = New DevExpress.XtraEditors.LabelControl
        Me.LblPassWordProtected = New DevExpress.XtraEditors.LabelControl
        Me.LblDefaultFile = New DevExpress.XtraEditors.LabelControl
        Me.LblLanguage = New DevExpress.XtraEditors.LabelControl
        Me.LblLocalPath = New DevExpress.XtraEditors.LabelControl
        Me.LblWokType = New DevExpress.XtraEditors.LabelControl
        Me.LblProjectName = New DevExpress.XtraEditors.LabelControl
        Me.CheckOpenProject = New DevExpress.XtraEditors.CheckEdit
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem40 = New DevExpress.XtraLayout.LayoutControlItem
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutLblProjectName = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutLblWokType = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutLblLocalPath = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutLblLanguage = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutLblDefaultFile = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutLblPassWordProtected = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutLblTeamConfig = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutLblWorkServer = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutLblOnlineServer = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem37 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem29 = New DevExpress.XtraLayout.LayoutControlItem
        Me.PageTeamWorkConnexion = New DevExpress.XtraWizard.WizardPage
        Me.CtlBrilavikConFTP1 = New ZenleTro.Controls.CtlBrilavikConFTP
        Me.PageTeamConfig = New DevExpress.XtraWizard.WizardPage
        Me.LayoutControl_Page3 = New DevExpress.XtraLayout.LayoutControl
        Me.CtlHelp13 = New ZenleTro.Controls.CtlHelp
        Me.CtlHelp12 = New ZenleTro.Controls.CtlHelp
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl
        Me.RadioTeamConfig = New DevExpress.XtraEditors.RadioGroup
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem
        Me.LayoutControlItem26 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem27 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem31 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem
        Me.PageOnlineConnexion = New DevExpress.XtraWizard.WizardPage
        Me.CtlBrilavikConFTP2 = New ZenleTro.Controls.CtlBrilavikConFTP
        Me.PageModel = New DevExpress.XtraWizard.WizardPage
        Me.CtlModelDownload1 = New ZenleTro.Controls.CtlLibraryDownload
        Me.ImageCollectionFlag = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ImageCollectionFlag32 = New DevExpress.Utils.ImageCollection(Me.components)
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControl1.SuspendLayout()
        Me.PageStart.SuspendLayout()
        CType(Me.LayoutControl_Page1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl_Page1.SuspendLayout()
        CType(Me.RadioWorkType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctUsers.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEdit15.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctUser.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioWithOnlineConnection.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioWithPassWord.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgComboLanguage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioWorkType_tmp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtProjectName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PagePassWord.SuspendLayout()
        CType(Me.LayoutControl_Page2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl_Page2.SuspendLayout()
        CType(Me.ComboQuestion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtAnswer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtConfirmPassword.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtPassWord.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageFinish.SuspendLayout()
        CType(Me.LayoutControl_PageFin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl_PageFin.SuspendLayout()
        CType(Me.PictureEditFlag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckOpenProject.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutLblProjectName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutLblWokType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutLblLocalPath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutLblLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutLblDefaultFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutLblPassWordProtected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutLblTeamConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutLblWorkServer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutLblOnlineServer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageTeamWorkConnexion.SuspendLayout()
        Me.PageTeamConfig.SuspendLayout()
        CType(Me.LayoutControl_Page3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl_Page3.SuspendLayout()
        CType(Me.RadioTeamConfig.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageOnlineConnexion.SuspendLayout()
        Me.PageModel.SuspendLayout()
        CType(Me.ImageCollectionFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollectionFlag32, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WizardControl1
        '
        resources.ApplyResources(Me.WizardControl1, "WizardControl1")
        Me.WizardControl1.Controls.Add(Me.PageStart)
        Me.WizardControl1.Controls.Add(Me.PagePassWord)
        Me.WizardControl1.Controls.Add(Me.PageFinish)
        Me.WizardControl1.Controls.Add(Me.PageTeamWorkConnexion)
        Me.WizardControl1.Controls.Add(Me.PageTeamConfig)
        Me.WizardControl1.Controls.Add(Me.PageOnlineConnexion)
        Me.WizardControl1.Controls.Add(Me.PageModel)
        Me.WizardControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.PageStart, Me.PagePassWord, Me.PageTeamConfig, Me.PageTeamWorkConnexion, Me.PageOnlineConnexion, Me.PageModel, Me.PageFinish})
        Me.WizardControl1.UseAcceptButton = False
        Me.WizardControl1.WizardStyle = DevExpress.XtraWizard.WizardStyle.WizardAero
        '
        'PageStart
        '
        Me.PageStart.Controls.Add(Me.LayoutControl_Page1)
        Me.PageStart.Name = "PageStart"
        resources.ApplyResources(Me.PageStart, "PageStart")
        '
        'LayoutControl_Page1
        '
        Me.LayoutControl_Page1.AllowCustomizationMenu = False
        Me.LayoutControl_Page1.Controls.Add(Me.CtlHelp14)
        Me.LayoutControl_Page1.Controls.Add(Me.RadioWorkType)
        Me.LayoutControl_Page1.Controls.Add(Me.CtlHelp6)
        Me.LayoutControl_Page1.Controls.Add(Me.CtlHelp5)
        Me.LayoutControl_Page1.Controls.Add(Me.CtlHelp4)
        Me.LayoutControl_Page1.Controls.Add(Me.CtlHelp3)
        Me.LayoutControl_Page1.Controls.Add(Me.CtlHelp2)
        Me.LayoutControl_Page1.Controls.Add(Me.CtlHelp1)
        Me.LayoutControl_Page1.Controls.Add(Me.PctUsers)
        Me.LayoutControl_Page1.Controls.Add(Me.PictureEdit15)
        Me.LayoutControl_Page1.Controls.Add(Me.PctUser)
        Me.LayoutControl_Page1.Controls.Add(Me.RadioWithOnlineConnection)
        Me.LayoutControl_Page1.Controls.Add(Me.RadioWithPassWord)
        Me.LayoutControl_Page1.Controls.Add(Me.ImgComboLanguage)
        Me.LayoutControl_Page1.Controls.Add(Me.CtliziConLocal1)
        Me.LayoutControl_Page1.Controls.Add(Me.RadioWorkType_tmp)
        Me.LayoutControl_Page1.Controls.Add(Me.TxtProjectName)
        resources.ApplyResources(Me.LayoutControl_Page1, "LayoutControl_Page1")
        Me.LayoutControl_Page1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem25})
        Me.LayoutControl_Page1.Name = "LayoutControl_Page1"
        Me.LayoutControl_Page1.Root = Me.LayoutControlGroup1
        '
        'CtlHelp14
        '
        resources.ApplyResources(Me.CtlHelp14, "CtlHelp14")
        Me.CtlHelp14.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp14.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp14.Name = "CtlHelp14"
        Me.CtlHelp14.TabStop = False
        '
        'RadioWorkType
        '
        resources.ApplyResources(Me.RadioWorkType, "RadioWorkType")
        Me.RadioWorkType.Name = "RadioWorkType"
        Me.RadioWorkType.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RadioWorkType.Properties.Appearance.Options.UseBackColor = True
        Me.RadioWorkType.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioWorkType.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioWorkType.Properties.Items"), resources.GetString("RadioWorkType.Properties.Items1"))})
        Me.RadioWorkType.StyleController = Me.LayoutControl_Page1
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
        Me.CtlHelp1.MinimumSize = New System.Drawing.Size(16, 16)
        Me.CtlHelp1.Name = "CtlHelp1"
        Me.CtlHelp1.TabStop = False
        '
        'PctUsers
        '
        resources.ApplyResources(Me.PctUsers, "PctUsers")
        Me.PctUsers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PctUsers.Name = "PctUsers"
        Me.PctUsers.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PctUsers.Properties.Appearance.Options.UseBackColor = True
        Me.PctUsers.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PctUsers.Properties.ReadOnly = True
        Me.PctUsers.Properties.ShowMenu = False
        Me.PctUsers.StyleController = Me.LayoutControl_Page1
        ToolTipTitleItem1.Appearance.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        ToolTipTitleItem1.Appearance.Options.UseImage = True
        resources.ApplyResources(ToolTipTitleItem1, "ToolTipTitleItem1")
        ToolTipItem1.LeftIndent = 6
        resources.ApplyResources(ToolTipItem1, "ToolTipItem1")
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.PctUsers.SuperTip = SuperToolTip1
        '
        'PictureEdit15
        '
        resources.ApplyResources(Me.PictureEdit15, "PictureEdit15")
        Me.PictureEdit15.Name = "PictureEdit15"
        Me.PictureEdit15.StyleController = Me.LayoutControl_Page1
        '
        'PctUser
        '
        resources.ApplyResources(Me.PctUser, "PctUser")
        Me.PctUser.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PctUser.Name = "PctUser"
        Me.PctUser.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PctUser.Properties.Appearance.Options.UseBackColor = True
        Me.PctUser.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PctUser.Properties.ReadOnly = True
        Me.PctUser.Properties.ShowMenu = False
        Me.PctUser.StyleController = Me.LayoutControl_Page1
        ToolTipTitleItem2.Appearance.Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        ToolTipTitleItem2.Appearance.Options.UseImage = True
        resources.ApplyResources(ToolTipTitleItem2, "ToolTipTitleItem2")
        ToolTipItem2.LeftIndent = 6
        resources.ApplyResources(ToolTipItem2, "ToolTipItem2")
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem2)
        Me.PctUser.SuperTip = SuperToolTip2
        '
        'RadioWithOnlineConnection
        '
        resources.ApplyResources(Me.RadioWithOnlineConnection, "RadioWithOnlineConnection")
        Me.RadioWithOnlineConnection.Name = "RadioWithOnlineConnection"
        Me.RadioWithOnlineConnection.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RadioWithOnlineConnection.Properties.Appearance.Options.UseBackColor = True
        Me.RadioWithOnlineConnection.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioWithOnlineConnection.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("RadioWithOnlineConnection.Properties.Items"), resources.GetString("RadioWithOnlineConnection.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("RadioWithOnlineConnection.Properties.Items2"), resources.GetString("RadioWithOnlineConnection.Properties.Items3"))})
        Me.RadioWithOnlineConnection.StyleController = Me.LayoutControl_Page1
        '
        'RadioWithPassWord
        '
        resources.ApplyResources(Me.RadioWithPassWord, "RadioWithPassWord")
        Me.RadioWithPassWord.Name = "RadioWithPassWord"
        Me.RadioWithPassWord.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RadioWithPassWord.Properties.Appearance.Options.UseBackColor = True
        Me.RadioWithPassWord.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioWithPassWord.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("RadioWithPassWord.Properties.Items"), resources.GetString("RadioWithPassWord.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("RadioWithPassWord.Properties.Items2"), resources.GetString("RadioWithPassWord.Properties.Items3"))})
        Me.RadioWithPassWord.StyleController = Me.LayoutControl_Page1
        '
        'ImgComboLanguage
        '
        resources.ApplyResources(Me.ImgComboLanguage, "ImgComboLanguage")
        Me.ImgComboLanguage.MaximumSize = New System.Drawing.Size(0, 20)
        Me.ImgComboLanguage.Name = "ImgComboLanguage"
        Me.ImgComboLanguage.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ImgComboLanguage.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ImgComboLanguage.StyleController = Me.LayoutControl_Page1
        '
        'CtliziConLocal1
        '
        Me.CtliziConLocal1.FirstButton = FrmSimpleFolderDialog.EnuTypeFirstButton.ZenleTro
        resources.ApplyResources(Me.CtliziConLocal1, "CtliziConLocal1")
        Me.CtliziConLocal1.MinimumSize = New System.Drawing.Size(0, 24)
        Me.CtliziConLocal1.Name = "CtliziConLocal1"
        '
        'RadioWorkType_tmp
        '
        resources.ApplyResources(Me.RadioWorkType_tmp, "RadioWorkType_tmp")
        Me.RadioWorkType_tmp.Name = "RadioWorkType_tmp"
        Me.RadioWorkType_tmp.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RadioWorkType_tmp.Properties.Appearance.Options.UseBackColor = True
        Me.RadioWorkType_tmp.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioWorkType_tmp.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioWorkType_tmp.Properties.Items"), resources.GetString("RadioWorkType_tmp.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioWorkType_tmp.Properties.Items2"), resources.GetString("RadioWorkType_tmp.Properties.Items3"))})
        Me.RadioWorkType_tmp.Properties.UseParentBackground = True
        Me.RadioWorkType_tmp.StyleController = Me.LayoutControl_Page1
        ToolTipTitleItem3.Appearance.Image = CType(resources.GetObject("resource.Image2"), System.Drawing.Image)
        ToolTipTitleItem3.Appearance.Options.UseImage = True
        resources.ApplyResources(ToolTipTitleItem3, "ToolTipTitleItem3")
        ToolTipItem3.LeftIndent = 6
        resources.ApplyResources(ToolTipItem3, "ToolTipItem3")
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        SuperToolTip3.Items.Add(ToolTipItem3)
        Me.RadioWorkType_tmp.SuperTip = SuperToolTip3
        '
        'TxtProjectName
        '
        resources.ApplyResources(Me.TxtProjectName, "TxtProjectName")
        Me.TxtProjectName.Name = "TxtProjectName"
        Me.TxtProjectName.StyleController = Me.LayoutControl_Page1
        '
        'LayoutControlItem25
        '
        Me.LayoutControlItem25.Control = Me.PictureEdit15
        resources.ApplyResources(Me.LayoutControlItem25, "LayoutControlItem25")
        Me.LayoutControlItem25.Location = New System.Drawing.Point(0, 28)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(243, 24)
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(50, 20)
        Me.LayoutControlItem25.TextToControlDistance = 5
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.EmptySpaceItem2, Me.LayoutControlItem34, Me.LayoutControlItem35, Me.LayoutControlItem5, Me.LayoutControlItem8, Me.LayoutControlItem9, Me.LayoutControlItem10, Me.LayoutControlItem11, Me.LayoutControlItem12, Me.EmptySpaceItem5, Me.LayoutControlItem24, Me.LayoutControlItem28, Me.EmptySpaceItem6, Me.EmptySpaceItem7})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(584, 310)
        Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.TxtProjectName
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(22, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(0, 24)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(155, 24)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(542, 24)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(97, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.RadioWorkType_tmp
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(22, 88)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(247, 28)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(542, 28)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(97, 13)
        Me.LayoutControlItem2.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.CtliziConLocal1
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(22, 143)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(125, 28)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(542, 28)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(97, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem4.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LayoutControlItem4.Control = Me.ImgComboLanguage
        Me.LayoutControlItem4.ControlAlignment = System.Drawing.ContentAlignment.MiddleLeft
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.FillControlToClientArea = False
        Me.LayoutControlItem4.Location = New System.Drawing.Point(22, 171)
        Me.LayoutControlItem4.MaxSize = New System.Drawing.Size(0, 30)
        Me.LayoutControlItem4.MinSize = New System.Drawing.Size(191, 30)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(542, 30)
        Me.LayoutControlItem4.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(97, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.RadioWithPassWord
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(22, 201)
        Me.LayoutControlItem6.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem6.MinSize = New System.Drawing.Size(409, 28)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(542, 28)
        Me.LayoutControlItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem6.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(330, 13)
        Me.LayoutControlItem6.TextToControlDistance = 5
        Me.LayoutControlItem6.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.RadioWithOnlineConnection
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(22, 229)
        Me.LayoutControlItem7.MaxSize = New System.Drawing.Size(0, 28)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(409, 28)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(542, 28)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(330, 13)
        Me.LayoutControlItem7.TextToControlDistance = 5
        '
        'EmptySpaceItem2
        '
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 257)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(564, 33)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem34
        '
        Me.LayoutControlItem34.Control = Me.PctUser
        resources.ApplyResources(Me.LayoutControlItem34, "LayoutControlItem34")
        Me.LayoutControlItem34.Location = New System.Drawing.Point(22, 48)
        Me.LayoutControlItem34.MaxSize = New System.Drawing.Size(180, 40)
        Me.LayoutControlItem34.MinSize = New System.Drawing.Size(180, 40)
        Me.LayoutControlItem34.Name = "LayoutControlItem34"
        Me.LayoutControlItem34.Size = New System.Drawing.Size(180, 40)
        Me.LayoutControlItem34.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem34.TextSize = New System.Drawing.Size(97, 13)
        '
        'LayoutControlItem35
        '
        Me.LayoutControlItem35.Control = Me.PctUsers
        resources.ApplyResources(Me.LayoutControlItem35, "LayoutControlItem35")
        Me.LayoutControlItem35.Location = New System.Drawing.Point(207, 48)
        Me.LayoutControlItem35.MinSize = New System.Drawing.Size(24, 24)
        Me.LayoutControlItem35.Name = "LayoutControlItem35"
        Me.LayoutControlItem35.Size = New System.Drawing.Size(357, 40)
        Me.LayoutControlItem35.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem35.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem35.TextToControlDistance = 0
        Me.LayoutControlItem35.TextVisible = False
        Me.LayoutControlItem35.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.CtlHelp1
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(22, 0)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(22, 22)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(22, 24)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextToControlDistance = 0
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.CtlHelp2
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 88)
        Me.LayoutControlItem8.MaxSize = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(22, 22)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextToControlDistance = 0
        Me.LayoutControlItem8.TextVisible = False
        Me.LayoutControlItem8.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.CtlHelp3
        resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 143)
        Me.LayoutControlItem9.MaxSize = New System.Drawing.Size(22, 0)
        Me.LayoutControlItem9.MinSize = New System.Drawing.Size(22, 22)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextToControlDistance = 0
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.CtlHelp4
        resources.ApplyResources(Me.LayoutControlItem10, "LayoutControlItem10")
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 171)
        Me.LayoutControlItem10.MaxSize = New System.Drawing.Size(22, 0)
        Me.LayoutControlItem10.MinSize = New System.Drawing.Size(22, 22)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(22, 30)
        Me.LayoutControlItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextToControlDistance = 0
        Me.LayoutControlItem10.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.CtlHelp5
        resources.ApplyResources(Me.LayoutControlItem11, "LayoutControlItem11")
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 201)
        Me.LayoutControlItem11.MaxSize = New System.Drawing.Size(22, 0)
        Me.LayoutControlItem11.MinSize = New System.Drawing.Size(22, 22)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem11.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextToControlDistance = 0
        Me.LayoutControlItem11.TextVisible = False
        Me.LayoutControlItem11.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.CtlHelp6
        resources.ApplyResources(Me.LayoutControlItem12, "LayoutControlItem12")
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 229)
        Me.LayoutControlItem12.MaxSize = New System.Drawing.Size(22, 0)
        Me.LayoutControlItem12.MinSize = New System.Drawing.Size(22, 22)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem12.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextToControlDistance = 0
        Me.LayoutControlItem12.TextVisible = False
        '
        'EmptySpaceItem5
        '
        resources.ApplyResources(Me.EmptySpaceItem5, "EmptySpaceItem5")
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(0, 48)
        Me.EmptySpaceItem5.MinSize = New System.Drawing.Size(22, 22)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(22, 40)
        Me.EmptySpaceItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem24
        '
        Me.LayoutControlItem24.Control = Me.RadioWorkType
        resources.ApplyResources(Me.LayoutControlItem24, "LayoutControlItem24")
        Me.LayoutControlItem24.Location = New System.Drawing.Point(22, 116)
        Me.LayoutControlItem24.Name = "LayoutControlItem24"
        Me.LayoutControlItem24.Size = New System.Drawing.Size(542, 27)
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(97, 13)
        '
        'LayoutControlItem28
        '
        Me.LayoutControlItem28.Control = Me.CtlHelp14
        resources.ApplyResources(Me.LayoutControlItem28, "LayoutControlItem28")
        Me.LayoutControlItem28.Location = New System.Drawing.Point(0, 116)
        Me.LayoutControlItem28.Name = "LayoutControlItem28"
        Me.LayoutControlItem28.Size = New System.Drawing.Size(22, 27)
        Me.LayoutControlItem28.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem28.TextToControlDistance = 0
        Me.LayoutControlItem28.TextVisible = False
        '
        'EmptySpaceItem6
        '
        resources.ApplyResources(Me.EmptySpaceItem6, "EmptySpaceItem6")
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(202, 48)
        Me.EmptySpaceItem6.MinSize = New System.Drawing.Size(1, 24)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(5, 40)
        Me.EmptySpaceItem6.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem7
        '
        resources.ApplyResources(Me.EmptySpaceItem7, "EmptySpaceItem7")
        Me.EmptySpaceItem7.Location = New System.Drawing.Point(0, 24)
        Me.EmptySpaceItem7.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem7.Name = "EmptySpaceItem7"
        Me.EmptySpaceItem7.Size = New System.Drawing.Size(564, 24)
        Me.EmptySpaceItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem7.TextSize = New System.Drawing.Size(0, 0)
        '
        'PagePassWord
        '
        Me.PagePassWord.Controls.Add(Me.LayoutControl_Page2)
        Me.PagePassWord.Name = "PagePassWord"
        resources.ApplyResources(Me.PagePassWord, "PagePassWord")
        '
        'LayoutControl_Page2
        '
        Me.LayoutControl_Page2.AllowCustomizationMenu = False
        Me.LayoutControl_Page2.Controls.Add(Me.CtlHelp11)
        Me.LayoutControl_Page2.Controls.Add(Me.CtlHelp10)
        Me.LayoutControl_Page2.Controls.Add(Me.CtlHelp9)
        Me.LayoutControl_Page2.Controls.Add(Me.CtlHelp8)
        Me.LayoutControl_Page2.Controls.Add(Me.CtlHelp7)
        Me.LayoutControl_Page2.Controls.Add(Me.Label2)
        Me.LayoutControl_Page2.Controls.Add(Me.Label1)
        Me.LayoutControl_Page2.Controls.Add(Me.ComboQuestion)
        Me.LayoutControl_Page2.Controls.Add(Me.LabelControl2)
        Me.LayoutControl_Page2.Controls.Add(Me.LabelControl1)
        Me.LayoutControl_Page2.Controls.Add(Me.TxtAnswer)
        Me.LayoutControl_Page2.Controls.Add(Me.TxtConfirmPassword)
        Me.LayoutControl_Page2.Controls.Add(Me.TxtPassWord)
        resources.ApplyResources(Me.LayoutControl_Page2, "LayoutControl_Page2")
        Me.LayoutControl_Page2.Name = "LayoutControl_Page2"
        Me.LayoutControl_Page2.Root = Me.LayoutControlGroup2
        '
        'CtlHelp11
        '
        resources.ApplyResources(Me.CtlHelp11, "CtlHelp11")
        Me.CtlHelp11.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp11.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp11.Name = "CtlHelp11"
        Me.CtlHelp11.TabStop = False
        '
        'CtlHelp10
        '
        resources.ApplyResources(Me.CtlHelp10, "CtlHelp10")
        Me.CtlHelp10.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp10.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp10.Name = "CtlHelp10"
        Me.CtlHelp10.TabStop = False
        '
        'CtlHelp9
        '
        resources.ApplyResources(Me.CtlHelp9, "CtlHelp9")
        Me.CtlHelp9.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp9.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp9.Name = "CtlHelp9"
        Me.CtlHelp9.TabStop = False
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
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ComboQuestion
        '
        resources.ApplyResources(Me.ComboQuestion, "ComboQuestion")
        Me.ComboQuestion.Name = "ComboQuestion"
        Me.ComboQuestion.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboQuestion.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboQuestion.Properties.Items.AddRange(New Object() {resources.GetString("ComboQuestion.Properties.Items"), resources.GetString("ComboQuestion.Properties.Items1"), resources.GetString("ComboQuestion.Properties.Items2"), resources.GetString("ComboQuestion.Properties.Items3"), resources.GetString("ComboQuestion.Properties.Items4")})
        Me.ComboQuestion.Properties.ReadOnly = True
        Me.ComboQuestion.StyleController = Me.LayoutControl_Page2
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.StyleController = Me.LayoutControl_Page2
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.StyleController = Me.LayoutControl_Page2
        '
        'TxtAnswer
        '
        resources.ApplyResources(Me.TxtAnswer, "TxtAnswer")
        Me.TxtAnswer.Name = "TxtAnswer"
        Me.TxtAnswer.StyleController = Me.LayoutControl_Page2
        '
        'TxtConfirmPassword
        '
        resources.ApplyResources(Me.TxtConfirmPassword, "TxtConfirmPassword")
        Me.TxtConfirmPassword.Name = "TxtConfirmPassword"
        Me.TxtConfirmPassword.StyleController = Me.LayoutControl_Page2
        '
        'TxtPassWord
        '
        resources.ApplyResources(Me.TxtPassWord, "TxtPassWord")
        Me.TxtPassWord.Name = "TxtPassWord"
        Me.TxtPassWord.StyleController = Me.LayoutControl_Page2
        '
        'LayoutControlGroup2
        '
        resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem15, Me.LayoutControlItem16, Me.LayoutControlItem19, Me.LayoutControlItem20, Me.EmptySpaceItem3, Me.LayoutControlItem33, Me.LayoutControlItem17, Me.LayoutControlItem18, Me.LayoutControlItem36, Me.LayoutControlItem13, Me.LayoutControlItem14, Me.LayoutControlItem30, Me.LayoutControlItem32, Me.LayoutControlItem21})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(584, 310)
        Me.LayoutControlGroup2.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.TxtPassWord
        resources.ApplyResources(Me.LayoutControlItem15, "LayoutControlItem15")
        Me.LayoutControlItem15.Location = New System.Drawing.Point(22, 65)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(542, 28)
        Me.LayoutControlItem15.Spacing = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(86, 13)
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.TxtConfirmPassword
        resources.ApplyResources(Me.LayoutControlItem16, "LayoutControlItem16")
        Me.LayoutControlItem16.Location = New System.Drawing.Point(22, 93)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(542, 28)
        Me.LayoutControlItem16.Spacing = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(86, 13)
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.Control = Me.LabelControl1
        resources.ApplyResources(Me.LayoutControlItem19, "LayoutControlItem19")
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 121)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(564, 31)
        Me.LayoutControlItem19.Spacing = New DevExpress.XtraLayout.Utils.Padding(2, 2, 12, 2)
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem19.TextToControlDistance = 0
        Me.LayoutControlItem19.TextVisible = False
        '
        'LayoutControlItem20
        '
        Me.LayoutControlItem20.Control = Me.LabelControl2
        resources.ApplyResources(Me.LayoutControlItem20, "LayoutControlItem20")
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 34)
        Me.LayoutControlItem20.MaxSize = New System.Drawing.Size(250, 31)
        Me.LayoutControlItem20.MinSize = New System.Drawing.Size(250, 31)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(564, 31)
        Me.LayoutControlItem20.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem20.Spacing = New DevExpress.XtraLayout.Utils.Padding(2, 2, 12, 2)
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem20.TextToControlDistance = 0
        Me.LayoutControlItem20.TextVisible = False
        '
        'EmptySpaceItem3
        '
        resources.ApplyResources(Me.EmptySpaceItem3, "EmptySpaceItem3")
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 208)
        Me.EmptySpaceItem3.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(564, 43)
        Me.EmptySpaceItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem33
        '
        Me.LayoutControlItem33.Control = Me.Label1
        resources.ApplyResources(Me.LayoutControlItem33, "LayoutControlItem33")
        Me.LayoutControlItem33.Location = New System.Drawing.Point(22, 0)
        Me.LayoutControlItem33.Name = "LayoutControlItem33"
        Me.LayoutControlItem33.Size = New System.Drawing.Size(542, 34)
        Me.LayoutControlItem33.TextSize = New System.Drawing.Size(86, 13)
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.ComboQuestion
        resources.ApplyResources(Me.LayoutControlItem17, "LayoutControlItem17")
        Me.LayoutControlItem17.Location = New System.Drawing.Point(22, 152)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(542, 28)
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(86, 13)
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.Control = Me.TxtAnswer
        resources.ApplyResources(Me.LayoutControlItem18, "LayoutControlItem18")
        Me.LayoutControlItem18.Location = New System.Drawing.Point(22, 180)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(542, 28)
        Me.LayoutControlItem18.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 2, 0)
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(86, 13)
        '
        'LayoutControlItem36
        '
        Me.LayoutControlItem36.Control = Me.Label2
        resources.ApplyResources(Me.LayoutControlItem36, "LayoutControlItem36")
        Me.LayoutControlItem36.Location = New System.Drawing.Point(0, 251)
        Me.LayoutControlItem36.MaxSize = New System.Drawing.Size(0, 39)
        Me.LayoutControlItem36.MinSize = New System.Drawing.Size(24, 39)
        Me.LayoutControlItem36.Name = "LayoutControlItem36"
        Me.LayoutControlItem36.Size = New System.Drawing.Size(564, 39)
        Me.LayoutControlItem36.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem36.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem36.TextToControlDistance = 0
        Me.LayoutControlItem36.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.CtlHelp7
        resources.ApplyResources(Me.LayoutControlItem13, "LayoutControlItem13")
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 65)
        Me.LayoutControlItem13.MaxSize = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem13.MinSize = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem13.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextToControlDistance = 0
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.CtlHelp8
        resources.ApplyResources(Me.LayoutControlItem14, "LayoutControlItem14")
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 93)
        Me.LayoutControlItem14.MaxSize = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem14.MinSize = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem14.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextToControlDistance = 0
        Me.LayoutControlItem14.TextVisible = False
        '
        'LayoutControlItem30
        '
        Me.LayoutControlItem30.Control = Me.CtlHelp9
        resources.ApplyResources(Me.LayoutControlItem30, "LayoutControlItem30")
        Me.LayoutControlItem30.Location = New System.Drawing.Point(0, 152)
        Me.LayoutControlItem30.MaxSize = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem30.MinSize = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem30.Name = "LayoutControlItem30"
        Me.LayoutControlItem30.Size = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem30.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem30.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem30.TextToControlDistance = 0
        Me.LayoutControlItem30.TextVisible = False
        '
        'LayoutControlItem32
        '
        Me.LayoutControlItem32.Control = Me.CtlHelp10
        resources.ApplyResources(Me.LayoutControlItem32, "LayoutControlItem32")
        Me.LayoutControlItem32.Location = New System.Drawing.Point(0, 180)
        Me.LayoutControlItem32.MaxSize = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem32.MinSize = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem32.Name = "LayoutControlItem32"
        Me.LayoutControlItem32.Size = New System.Drawing.Size(22, 28)
        Me.LayoutControlItem32.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem32.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem32.TextToControlDistance = 0
        Me.LayoutControlItem32.TextVisible = False
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.Control = Me.CtlHelp11
        resources.ApplyResources(Me.LayoutControlItem21, "LayoutControlItem21")
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem21.MaxSize = New System.Drawing.Size(22, 34)
        Me.LayoutControlItem21.MinSize = New System.Drawing.Size(22, 34)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(22, 34)
        Me.LayoutControlItem21.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem21.TextToControlDistance = 0
        Me.LayoutControlItem21.TextVisible = False
        '
        'PageFinish
        '
        Me.PageFinish.Controls.Add(Me.LayoutControl_PageFin)
        Me.PageFinish.Name = "PageFinish"
        resources.ApplyResources(Me.PageFinish, "PageFinish")
        '
        'LayoutControl_PageFin
        '
        Me.LayoutControl_PageFin.AllowCustomizationMenu = False
        Me.LayoutControl_PageFin.Controls.Add(Me.PictureEditFlag)
        Me.LayoutControl_PageFin.Controls.Add(Me.LblModelName)
        Me.LayoutControl_PageFin.Controls.Add(Me.LblOnlineServer)
        Me.LayoutControl_PageFin.Controls.Add(Me.LblWorkServer)
        Me.LayoutControl_PageFin.Controls.Add(Me.LblTeamConfig)
        Me.LayoutControl_PageFin.Controls.Add(Me.LblPassWordProtected)
        Me.LayoutControl_PageFin.Controls.Add(Me.LblDefaultFile)
        Me.LayoutControl_PageFin.Controls.Add(Me.LblLanguage)
        Me.LayoutControl_PageFin.Controls.Add(Me.LblLocalPath)
        Me.LayoutControl_PageFin.Controls.Add(Me.LblWokType)
        Me.LayoutControl_PageFin.Controls.Add(Me.LblProjectName)
        Me.LayoutControl_PageFin.Controls.Add(Me.CheckOpenProject)
        resources.ApplyResources(Me.LayoutControl_PageFin, "LayoutControl_PageFin")
        Me.LayoutControl_PageFin.Name = "LayoutControl_PageFin"
        Me.LayoutControl_PageFin.Root = Me.LayoutControlGroup4
        '
        'PictureEditFlag
        '
        resources.ApplyResources(Me.PictureEditFlag, "PictureEditFlag")
        Me.PictureEditFlag.Name = "PictureEditFlag"
        Me.PictureEditFlag.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureEditFlag.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEditFlag.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureEditFlag.StyleController = Me.LayoutControl_PageFin
        '
        'LblModelName
        '
        resources.ApplyResources(Me.LblModelName, "LblModelName")
        Me.LblModelName.Name = "LblModelName"
        Me.LblModelName.StyleController = Me.LayoutControl_PageFin
        '
        'LblOnlineServer
        '
        resources.ApplyResources(Me.LblOnlineServer, "LblOnlineServer")
        Me.LblOnlineServer.Name = "LblOnlineServer"
        Me.LblOnlineServer.StyleController = Me.LayoutControl_PageFin
        '
        'LblWorkServer
        '
        resources.ApplyResources(Me.LblWorkServer, "LblWorkServer")
        Me.LblWorkServer.Name = "LblWorkServer"
        Me.LblWorkServer.StyleController = Me.LayoutControl_PageFin
        '
        'LblTeamConfig
        '
        Me.LblTeamConfig.Appearance.Options.UseTextOptions = True
        Me.LblTeamConfig.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LblTeamConfig.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LblTeamConfig, "LblTeamConfig")
        Me.LblTeamConfig.Name = "LblTeamConfig"
        Me.LblTeamConfig.StyleController = Me.LayoutControl_PageFin
        '
        'LblPassWordProtected
        '
        resources.ApplyResources(Me.LblPassWordProtected, "LblPassWordProtected")
        Me.LblPassWordProtected.Name = "LblPassWordProtected"
        Me.LblPassWordProtected.StyleController = Me.LayoutControl_PageFin
        '
        'LblDefaultFile
        '
        resources.ApplyResources(Me.LblDefaultFile, "LblDefaultFile")
        Me.LblDefaultFile.Name = "LblDefaultFile"
        Me.LblDefaultFile.StyleController = Me.LayoutControl_PageFin
        '
        'LblLanguage
        '
        resources.ApplyResources(Me.LblLanguage, "LblLanguage")
        Me.LblLanguage.Name = "LblLanguage"
        Me.LblLanguage.StyleController = Me.LayoutControl_PageFin
        '
        'LblLocalPath
        '
        resources.ApplyResources(Me.LblLocalPath, "LblLocalPath")
        Me.LblLocalPath.Name = "LblLocalPath"
        Me.LblLocalPath.StyleController = Me.LayoutControl_PageFin
        '
        'LblWokType
        '
        resources.ApplyResources(Me.LblWokType, "LblWokType")
        Me.LblWokType.Name = "LblWokType"
        Me.LblWokType.StyleController = Me.LayoutControl_PageFin
        '
        'LblProjectName
        '
        resources.ApplyResources(Me.LblProjectName, "LblProjectName")
        Me.LblProjectName.Name = "LblProjectName"
        Me.LblProjectName.StyleController = Me.LayoutControl_PageFin
        '
        'CheckOpenProject
        '
        resources.ApplyResources(Me.CheckOpenProject, "CheckOpenProject")
        Me.CheckOpenProject.Name = "CheckOpenProject"
        Me.CheckOpenProject.Properties.Caption = resources.GetString("CheckOpenProject.Properties.Caption")
        Me.CheckOpenProject.StyleController = Me.LayoutControl_PageFin
        '
        'LayoutControlGroup4
        '
        resources.ApplyResources(Me.LayoutControlGroup4, "LayoutControlGroup4")
        Me.LayoutControlGroup4.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem40, Me.EmptySpaceItem4, Me.LayoutLblProjectName, Me.LayoutLblWokType, Me.LayoutLblLocalPath, Me.LayoutLblLanguage, Me.LayoutLblDefaultFile, Me.LayoutLblPassWordProtected, Me.LayoutLblTeamConfig, Me.LayoutLblWorkServer, Me.LayoutLblOnlineServer, Me.LayoutControlItem37, Me.LayoutControlItem29})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup4.Name = "Root"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(584, 310)
        Me.LayoutControlGroup4.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup4.TextVisible = False
        '
        'LayoutControlItem40
        '
        Me.LayoutControlItem40.Control = Me.CheckOpenProject
        resources.ApplyResources(Me.LayoutControlItem40, "LayoutControlItem40")
        Me.LayoutControlItem40.Location = New System.Drawing.Point(0, 263)
        Me.LayoutControlItem40.Name = "LayoutControlItem40"
        Me.LayoutControlItem40.Size = New System.Drawing.Size(564, 27)
        Me.LayoutControlItem40.Spacing = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.LayoutControlItem40.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem40.TextToControlDistance = 0
        Me.LayoutControlItem40.TextVisible = False
        '
        'EmptySpaceItem4
        '
        resources.ApplyResources(Me.EmptySpaceItem4, "EmptySpaceItem4")
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 246)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(564, 17)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutLblProjectName
        '
        Me.LayoutLblProjectName.Control = Me.LblProjectName
        resources.ApplyResources(Me.LayoutLblProjectName, "LayoutLblProjectName")
        Me.LayoutLblProjectName.Location = New System.Drawing.Point(0, 0)
        Me.LayoutLblProjectName.Name = "LayoutLblProjectName"
        Me.LayoutLblProjectName.Size = New System.Drawing.Size(564, 23)
        Me.LayoutLblProjectName.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 3, 3)
        Me.LayoutLblProjectName.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutLblWokType
        '
        Me.LayoutLblWokType.Control = Me.LblWokType
        resources.ApplyResources(Me.LayoutLblWokType, "LayoutLblWokType")
        Me.LayoutLblWokType.Location = New System.Drawing.Point(0, 23)
        Me.LayoutLblWokType.Name = "LayoutLblWokType"
        Me.LayoutLblWokType.Size = New System.Drawing.Size(564, 23)
        Me.LayoutLblWokType.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 3, 3)
        Me.LayoutLblWokType.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutLblLocalPath
        '
        Me.LayoutLblLocalPath.Control = Me.LblLocalPath
        resources.ApplyResources(Me.LayoutLblLocalPath, "LayoutLblLocalPath")
        Me.LayoutLblLocalPath.Location = New System.Drawing.Point(0, 46)
        Me.LayoutLblLocalPath.Name = "LayoutLblLocalPath"
        Me.LayoutLblLocalPath.Size = New System.Drawing.Size(564, 23)
        Me.LayoutLblLocalPath.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 3, 3)
        Me.LayoutLblLocalPath.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutLblLanguage
        '
        Me.LayoutLblLanguage.Control = Me.LblLanguage
        resources.ApplyResources(Me.LayoutLblLanguage, "LayoutLblLanguage")
        Me.LayoutLblLanguage.Location = New System.Drawing.Point(170, 86)
        Me.LayoutLblLanguage.Name = "LayoutLblLanguage"
        Me.LayoutLblLanguage.Size = New System.Drawing.Size(394, 24)
        Me.LayoutLblLanguage.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 3, 3)
        Me.LayoutLblLanguage.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutLblLanguage.TextToControlDistance = 0
        Me.LayoutLblLanguage.TextVisible = False
        '
        'LayoutLblDefaultFile
        '
        Me.LayoutLblDefaultFile.Control = Me.LblDefaultFile
        resources.ApplyResources(Me.LayoutLblDefaultFile, "LayoutLblDefaultFile")
        Me.LayoutLblDefaultFile.Location = New System.Drawing.Point(0, 110)
        Me.LayoutLblDefaultFile.Name = "LayoutLblDefaultFile"
        Me.LayoutLblDefaultFile.Size = New System.Drawing.Size(564, 23)
        Me.LayoutLblDefaultFile.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 3, 3)
        Me.LayoutLblDefaultFile.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutLblPassWordProtected
        '
        Me.LayoutLblPassWordProtected.Control = Me.LblPassWordProtected
        resources.ApplyResources(Me.LayoutLblPassWordProtected, "LayoutLblPassWordProtected")
        Me.LayoutLblPassWordProtected.Location = New System.Drawing.Point(0, 133)
        Me.LayoutLblPassWordProtected.Name = "LayoutLblPassWordProtected"
        Me.LayoutLblPassWordProtected.Size = New System.Drawing.Size(564, 23)
        Me.LayoutLblPassWordProtected.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 3, 3)
        Me.LayoutLblPassWordProtected.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutLblTeamConfig
        '
        Me.LayoutLblTeamConfig.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutLblTeamConfig.AppearanceItemCaption.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LayoutLblTeamConfig.Control = Me.LblTeamConfig
        resources.ApplyResources(Me.LayoutLblTeamConfig, "LayoutLblTeamConfig")
        Me.LayoutLblTeamConfig.Location = New System.Drawing.Point(0, 156)
        Me.LayoutLblTeamConfig.MaxSize = New System.Drawing.Size(0, 44)
        Me.LayoutLblTeamConfig.MinSize = New System.Drawing.Size(194, 44)
        Me.LayoutLblTeamConfig.Name = "LayoutLblTeamConfig"
        Me.LayoutLblTeamConfig.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 5, 2)
        Me.LayoutLblTeamConfig.Size = New System.Drawing.Size(564, 44)
        Me.LayoutLblTeamConfig.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutLblTeamConfig.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 3, 3)
        Me.LayoutLblTeamConfig.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutLblWorkServer
        '
        Me.LayoutLblWorkServer.Control = Me.LblWorkServer
        resources.ApplyResources(Me.LayoutLblWorkServer, "LayoutLblWorkServer")
        Me.LayoutLblWorkServer.Location = New System.Drawing.Point(0, 200)
        Me.LayoutLblWorkServer.Name = "LayoutLblWorkServer"
        Me.LayoutLblWorkServer.Size = New System.Drawing.Size(564, 23)
        Me.LayoutLblWorkServer.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 3, 3)
        Me.LayoutLblWorkServer.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutLblOnlineServer
        '
        Me.LayoutLblOnlineServer.Control = Me.LblOnlineServer
        resources.ApplyResources(Me.LayoutLblOnlineServer, "LayoutLblOnlineServer")
        Me.LayoutLblOnlineServer.Location = New System.Drawing.Point(0, 223)
        Me.LayoutLblOnlineServer.Name = "LayoutLblOnlineServer"
        Me.LayoutLblOnlineServer.Size = New System.Drawing.Size(564, 23)
        Me.LayoutLblOnlineServer.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 3, 3)
        Me.LayoutLblOnlineServer.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutControlItem37
        '
        Me.LayoutControlItem37.Control = Me.LblModelName
        resources.ApplyResources(Me.LayoutControlItem37, "LayoutControlItem37")
        Me.LayoutControlItem37.Location = New System.Drawing.Point(0, 69)
        Me.LayoutControlItem37.Name = "LayoutControlItem37"
        Me.LayoutControlItem37.Size = New System.Drawing.Size(564, 17)
        Me.LayoutControlItem37.TextSize = New System.Drawing.Size(142, 13)
        '
        'LayoutControlItem29
        '
        Me.LayoutControlItem29.Control = Me.PictureEditFlag
        resources.ApplyResources(Me.LayoutControlItem29, "LayoutControlItem29")
        Me.LayoutControlItem29.Location = New System.Drawing.Point(0, 86)
        Me.LayoutControlItem29.MaxSize = New System.Drawing.Size(170, 24)
        Me.LayoutControlItem29.MinSize = New System.Drawing.Size(1, 24)
        Me.LayoutControlItem29.Name = "LayoutControlItem29"
        Me.LayoutControlItem29.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 4, 2, 2)
        Me.LayoutControlItem29.Size = New System.Drawing.Size(170, 24)
        Me.LayoutControlItem29.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem29.TextSize = New System.Drawing.Size(142, 13)
        '
        'PageTeamWorkConnexion
        '
        Me.PageTeamWorkConnexion.Controls.Add(Me.CtlBrilavikConFTP1)
        Me.PageTeamWorkConnexion.Name = "PageTeamWorkConnexion"
        resources.ApplyResources(Me.PageTeamWorkConnexion, "PageTeamWorkConnexion")
        '
        'CtlBrilavikConFTP1
        '
        Me.CtlBrilavikConFTP1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.CtlBrilavikConFTP1.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.CtlBrilavikConFTP1, "CtlBrilavikConFTP1")
        Me.CtlBrilavikConFTP1.Name = "CtlBrilavikConFTP1"
        '
        'PageTeamConfig
        '
        Me.PageTeamConfig.Controls.Add(Me.LayoutControl_Page3)
        Me.PageTeamConfig.Name = "PageTeamConfig"
        resources.ApplyResources(Me.PageTeamConfig, "PageTeamConfig")
        '
        'LayoutControl_Page3
        '
        Me.LayoutControl_Page3.AllowCustomizationMenu = False
        Me.LayoutControl_Page3.Controls.Add(Me.CtlHelp13)
        Me.LayoutControl_Page3.Controls.Add(Me.CtlHelp12)
        Me.LayoutControl_Page3.Controls.Add(Me.LabelControl4)
        Me.LayoutControl_Page3.Controls.Add(Me.LabelControl3)
        Me.LayoutControl_Page3.Controls.Add(Me.RadioTeamConfig)
        resources.ApplyResources(Me.LayoutControl_Page3, "LayoutControl_Page3")
        Me.LayoutControl_Page3.Name = "LayoutControl_Page3"
        Me.LayoutControl_Page3.Root = Me.LayoutControlGroup3
        '
        'CtlHelp13
        '
        resources.ApplyResources(Me.CtlHelp13, "CtlHelp13")
        Me.CtlHelp13.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp13.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp13.Name = "CtlHelp13"
        Me.CtlHelp13.TabStop = False
        '
        'CtlHelp12
        '
        resources.ApplyResources(Me.CtlHelp12, "CtlHelp12")
        Me.CtlHelp12.Cursor = System.Windows.Forms.Cursors.Help
        Me.CtlHelp12.MinimumSize = New System.Drawing.Size(18, 18)
        Me.CtlHelp12.Name = "CtlHelp12"
        Me.CtlHelp12.TabStop = False
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Options.UseTextOptions = True
        Me.LabelControl4.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LabelControl4, "LabelControl4")
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.StyleController = Me.LayoutControl_Page3
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.Appearance.Options.UseFont = True
        resources.ApplyResources(Me.LabelControl3, "LabelControl3")
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.StyleController = Me.LayoutControl_Page3
        '
        'RadioTeamConfig
        '
        resources.ApplyResources(Me.RadioTeamConfig, "RadioTeamConfig")
        Me.RadioTeamConfig.Name = "RadioTeamConfig"
        Me.RadioTeamConfig.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RadioTeamConfig.Properties.Appearance.Options.UseBackColor = True
        Me.RadioTeamConfig.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioTeamConfig.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("RadioTeamConfig.Properties.Items"), resources.GetString("RadioTeamConfig.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("RadioTeamConfig.Properties.Items2"), resources.GetString("RadioTeamConfig.Properties.Items3"))})
        Me.RadioTeamConfig.StyleController = Me.LayoutControl_Page3
        '
        'LayoutControlGroup3
        '
        resources.ApplyResources(Me.LayoutControlGroup3, "LayoutControlGroup3")
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem1, Me.LayoutControlItem26, Me.LayoutControlItem27, Me.LayoutControlItem31, Me.LayoutControlItem22, Me.LayoutControlItem23})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "Root"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(584, 310)
        Me.LayoutControlGroup3.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 122)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(564, 168)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem26
        '
        Me.LayoutControlItem26.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem26.AppearanceItemCaption.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LayoutControlItem26.Control = Me.RadioTeamConfig
        resources.ApplyResources(Me.LayoutControlItem26, "LayoutControlItem26")
        Me.LayoutControlItem26.Location = New System.Drawing.Point(25, 72)
        Me.LayoutControlItem26.MinSize = New System.Drawing.Size(459, 39)
        Me.LayoutControlItem26.Name = "LayoutControlItem26"
        Me.LayoutControlItem26.Size = New System.Drawing.Size(539, 50)
        Me.LayoutControlItem26.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem26.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem26.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem26.TextToControlDistance = 0
        Me.LayoutControlItem26.TextVisible = False
        '
        'LayoutControlItem27
        '
        Me.LayoutControlItem27.Control = Me.LabelControl3
        resources.ApplyResources(Me.LayoutControlItem27, "LayoutControlItem27")
        Me.LayoutControlItem27.Location = New System.Drawing.Point(0, 43)
        Me.LayoutControlItem27.Name = "LayoutControlItem27"
        Me.LayoutControlItem27.Size = New System.Drawing.Size(564, 29)
        Me.LayoutControlItem27.Spacing = New DevExpress.XtraLayout.Utils.Padding(2, 2, 10, 2)
        Me.LayoutControlItem27.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem27.TextToControlDistance = 0
        Me.LayoutControlItem27.TextVisible = False
        '
        'LayoutControlItem31
        '
        Me.LayoutControlItem31.Control = Me.LabelControl4
        resources.ApplyResources(Me.LayoutControlItem31, "LayoutControlItem31")
        Me.LayoutControlItem31.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem31.Name = "LayoutControlItem31"
        Me.LayoutControlItem31.Size = New System.Drawing.Size(564, 43)
        Me.LayoutControlItem31.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem31.TextToControlDistance = 0
        Me.LayoutControlItem31.TextVisible = False
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.CtlHelp12
        resources.ApplyResources(Me.LayoutControlItem22, "LayoutControlItem22")
        Me.LayoutControlItem22.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(25, 24)
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem22.TextToControlDistance = 0
        Me.LayoutControlItem22.TextVisible = False
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.CtlHelp13
        resources.ApplyResources(Me.LayoutControlItem23, "LayoutControlItem23")
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(25, 26)
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem23.TextToControlDistance = 0
        Me.LayoutControlItem23.TextVisible = False
        '
        'PageOnlineConnexion
        '
        Me.PageOnlineConnexion.Controls.Add(Me.CtlBrilavikConFTP2)
        Me.PageOnlineConnexion.Name = "PageOnlineConnexion"
        resources.ApplyResources(Me.PageOnlineConnexion, "PageOnlineConnexion")
        '
        'CtlBrilavikConFTP2
        '
        Me.CtlBrilavikConFTP2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.CtlBrilavikConFTP2.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.CtlBrilavikConFTP2, "CtlBrilavikConFTP2")
        Me.CtlBrilavikConFTP2.Name = "CtlBrilavikConFTP2"
        '
        'PageModel
        '
        Me.PageModel.Controls.Add(Me.CtlModelDownload1)
        resources.ApplyResources(Me.PageModel, "PageModel")
        Me.PageModel.Name = "PageModel"
        '
        'CtlModelDownload1
        '
        resources.ApplyResources(Me.CtlModelDownload1, "CtlModelDownload1")
        Me.CtlModelDownload1.Name = "CtlModelDownload1"
        '
        'ImageCollectionFlag
        '
        Me.ImageCollectionFlag.ImageStream = CType(resources.GetObject("ImageCollectionFlag.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'ImageCollectionFlag32
        '
        resources.ApplyResources(Me.ImageCollectionFlag32, "ImageCollectionFlag32")
        Me.ImageCollectionFlag32.ImageStream = CType(resources.GetObject("ImageCollectionFlag32.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'FrmNewProject
        '
        Me.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.WizardControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmNewProject"
        Me.ShowInTaskbar = False
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControl1.ResumeLayout(False)
        Me.PageStart.ResumeLayout(False)
        CType(Me.LayoutControl_Page1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl_Page1.ResumeLayout(False)
        CType(Me.RadioWorkType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctUsers.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEdit15.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctUser.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioWithOnlineConnection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioWithPassWord.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgComboLanguage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioWorkType_tmp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtProjectName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PagePassWord.ResumeLayout(False)
        CType(Me.LayoutControl_Page2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl_Page2.ResumeLayout(False)
        CType(Me.ComboQuestion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtAnswer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtConfirmPassword.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtPassWord.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageFinish.ResumeLayout(False)
        CType(Me.LayoutControl_PageFin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl_PageFin.ResumeLayout(False)
        CType(Me.PictureEditFlag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckOpenProject.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutLblProjectName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutLblWokType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutLblLocalPath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutLblLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutLblDefaultFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutLblPassWordProtected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutLblTeamConfig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutLblWorkServer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutLblOnlineServer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageTeamWorkConnexion.ResumeLayout(False)
        Me.PageTeamWorkConnexion.PerformLayout()
        Me.PageTeamConfig.ResumeLayout(False)
        CType(Me.LayoutControl_Page3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl_Page3.ResumeLayout(False)
        CType(Me.RadioTeamConfig.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageOnlineConnexion.ResumeLayout(False)
        Me.PageOnlineConnexion.PerformLayout()
        Me.PageModel.ResumeLayout(False)
        CType(Me.ImageCollectionFlag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollectionFlag32, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
