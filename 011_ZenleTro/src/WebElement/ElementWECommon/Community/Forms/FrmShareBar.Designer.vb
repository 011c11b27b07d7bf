Namespace WebElement.ElementWECommon.Community.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmShareBar
    Inherits OEXtraForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmShareBar))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.Btn_ok = New DevExpress.XtraEditors.SimpleButton()
        Me.Btn_cancel = New DevExpress.XtraEditors.SimpleButton()
        Me.FlowLayoutPanelImages = New System.Windows.Forms.FlowLayoutPanel()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.CBE_Size = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.TE_URL = New DevExpress.XtraEditors.TextEdit()
        Me.TE_FacebookPage = New DevExpress.XtraEditors.TextEdit()
        Me.TE_TwitterAccount = New DevExpress.XtraEditors.TextEdit()
        Me.LC_Settings = New DevExpress.XtraEditors.LabelControl()
        Me.LC_Buttons = New DevExpress.XtraEditors.LabelControl()
        Me.CLBC_Buttons = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.FLC_ShareBar = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LCG_Buttons = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LCI_ButtonsConfig = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCI_ButtonsTitle = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCG_Config = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LCI_ConfigTitle = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCI1_url = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCI9_facebook = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LCI7_twit = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        Me.FlowLayoutPanelImages.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CBE_Size.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TE_URL.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TE_FacebookPage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TE_TwitterAccount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CLBC_Buttons, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FLC_ShareBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCG_Buttons, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCI_ButtonsConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCI_ButtonsTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCG_Config, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCI_ConfigTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCI1_url, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCI9_facebook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LCI7_twit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.Btn_ok)
        Me.LayoutControl1.Controls.Add(Me.Btn_cancel)
        Me.LayoutControl1.Controls.Add(Me.FlowLayoutPanelImages)
        Me.LayoutControl1.Controls.Add(Me.CBE_Size)
        Me.LayoutControl1.Controls.Add(Me.TE_URL)
        Me.LayoutControl1.Controls.Add(Me.TE_FacebookPage)
        Me.LayoutControl1.Controls.Add(Me.TE_TwitterAccount)
        Me.LayoutControl1.Controls.Add(Me.LC_Settings)
        Me.LayoutControl1.Controls.Add(Me.LC_Buttons)
        Me.LayoutControl1.Controls.Add(Me.CLBC_Buttons)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.FLC_ShareBar
        '
        'Btn_ok
        '
        resources.ApplyResources(Me.Btn_ok, "Btn_ok")
        Me.Btn_ok.Name = "Btn_ok"
        Me.Btn_ok.StyleController = Me.LayoutControl1
        '
        'Btn_cancel
        '
        resources.ApplyResources(Me.Btn_cancel, "Btn_cancel")
        Me.Btn_cancel.Name = "Btn_cancel"
        Me.Btn_cancel.StyleController = Me.LayoutControl1
        '
        'FlowLayoutPanelImages
        '
        Me.FlowLayoutPanelImages.BackColor = System.Drawing.Color.White
        Me.FlowLayoutPanelImages.Controls.Add(Me.PictureBox5)
        Me.FlowLayoutPanelImages.Controls.Add(Me.PictureBox2)
        Me.FlowLayoutPanelImages.Controls.Add(Me.PictureBox1)
        Me.FlowLayoutPanelImages.Controls.Add(Me.PictureBox3)
        Me.FlowLayoutPanelImages.Controls.Add(Me.PictureBox4)
        Me.FlowLayoutPanelImages.Controls.Add(Me.PictureBox6)
        Me.FlowLayoutPanelImages.Controls.Add(Me.PictureBox7)
        Me.FlowLayoutPanelImages.Controls.Add(Me.PictureBox8)
        Me.FlowLayoutPanelImages.Controls.Add(Me.PictureBox9)
        resources.ApplyResources(Me.FlowLayoutPanelImages, "FlowLayoutPanelImages")
        Me.FlowLayoutPanelImages.Name = "FlowLayoutPanelImages"
        '
        'PictureBox5
        '
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabStop = False
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'PictureBox3
        '
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        '
        'PictureBox6
        '
        resources.ApplyResources(Me.PictureBox6, "PictureBox6")
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        resources.ApplyResources(Me.PictureBox7, "PictureBox7")
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        resources.ApplyResources(Me.PictureBox8, "PictureBox8")
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        resources.ApplyResources(Me.PictureBox9, "PictureBox9")
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.TabStop = False
        '
        'CBE_Size
        '
        resources.ApplyResources(Me.CBE_Size, "CBE_Size")
        Me.CBE_Size.Name = "CBE_Size"
        Me.CBE_Size.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("CBE_Size.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.CBE_Size.Properties.Items.AddRange(New Object() {resources.GetString("CBE_Size.Properties.Items"), resources.GetString("CBE_Size.Properties.Items1")})
        Me.CBE_Size.Properties.ReadOnly = True
        Me.CBE_Size.StyleController = Me.LayoutControl1
        '
        'TE_URL
        '
        resources.ApplyResources(Me.TE_URL, "TE_URL")
        Me.TE_URL.Name = "TE_URL"
        Me.TE_URL.Properties.Mask.EditMask = resources.GetString("TE_URL.Properties.Mask.EditMask")
        Me.TE_URL.Properties.Mask.MaskType = CType(resources.GetObject("TE_URL.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.TE_URL.StyleController = Me.LayoutControl1
        '
        'TE_FacebookPage
        '
        resources.ApplyResources(Me.TE_FacebookPage, "TE_FacebookPage")
        Me.TE_FacebookPage.Name = "TE_FacebookPage"
        Me.TE_FacebookPage.Properties.Mask.EditMask = resources.GetString("TE_FacebookPage.Properties.Mask.EditMask")
        Me.TE_FacebookPage.Properties.Mask.MaskType = CType(resources.GetObject("TE_FacebookPage.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.TE_FacebookPage.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("TE_FacebookPage.Properties.Mask.ShowPlaceHolders"), Boolean)
        Me.TE_FacebookPage.StyleController = Me.LayoutControl1
        '
        'TE_TwitterAccount
        '
        resources.ApplyResources(Me.TE_TwitterAccount, "TE_TwitterAccount")
        Me.TE_TwitterAccount.Name = "TE_TwitterAccount"
        Me.TE_TwitterAccount.StyleController = Me.LayoutControl1
        '
        'LC_Settings
        '
        resources.ApplyResources(Me.LC_Settings, "LC_Settings")
        Me.LC_Settings.Name = "LC_Settings"
        Me.LC_Settings.StyleController = Me.LayoutControl1
        '
        'LC_Buttons
        '
        resources.ApplyResources(Me.LC_Buttons, "LC_Buttons")
        Me.LC_Buttons.Name = "LC_Buttons"
        Me.LC_Buttons.StyleController = Me.LayoutControl1
        '
        'CLBC_Buttons
        '
        Me.CLBC_Buttons.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetString("CLBC_Buttons.Items")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetString("CLBC_Buttons.Items1")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetString("CLBC_Buttons.Items2")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetString("CLBC_Buttons.Items3")), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(resources.GetString("CLBC_Buttons.Items4"))})
        resources.ApplyResources(Me.CLBC_Buttons, "CLBC_Buttons")
        Me.CLBC_Buttons.Name = "CLBC_Buttons"
        Me.CLBC_Buttons.StyleController = Me.LayoutControl1
        '
        'FLC_ShareBar
        '
        resources.ApplyResources(Me.FLC_ShareBar, "FLC_ShareBar")
        Me.FLC_ShareBar.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.FLC_ShareBar.GroupBordersVisible = False
        Me.FLC_ShareBar.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LCG_Buttons, Me.LCG_Config, Me.LayoutControlItem1, Me.LayoutControlItem2, Me.EmptySpaceItem1, Me.EmptySpaceItem2})
        Me.FLC_ShareBar.Location = New System.Drawing.Point(0, 0)
        Me.FLC_ShareBar.Name = "Root"
        Me.FLC_ShareBar.Padding = New DevExpress.XtraLayout.Utils.Padding(3, 3, 3, 3)
        Me.FLC_ShareBar.Size = New System.Drawing.Size(644, 375)
        Me.FLC_ShareBar.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.FLC_ShareBar.TextVisible = False
        '
        'LCG_Buttons
        '
        resources.ApplyResources(Me.LCG_Buttons, "LCG_Buttons")
        Me.LCG_Buttons.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LCI_ButtonsConfig, Me.LCI_ButtonsTitle, Me.LayoutControlItem11, Me.LayoutControlItem6})
        Me.LCG_Buttons.Location = New System.Drawing.Point(0, 0)
        Me.LCG_Buttons.Name = "LCG_Buttons"
        Me.LCG_Buttons.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LCG_Buttons.Size = New System.Drawing.Size(638, 234)
        Me.LCG_Buttons.TextVisible = False
        '
        'LCI_ButtonsConfig
        '
        Me.LCI_ButtonsConfig.Control = Me.CLBC_Buttons
        resources.ApplyResources(Me.LCI_ButtonsConfig, "LCI_ButtonsConfig")
        Me.LCI_ButtonsConfig.Location = New System.Drawing.Point(0, 128)
        Me.LCI_ButtonsConfig.MaxSize = New System.Drawing.Size(0, 100)
        Me.LCI_ButtonsConfig.MinSize = New System.Drawing.Size(54, 90)
        Me.LCI_ButtonsConfig.Name = "LCI_ButtonsConfig"
        Me.LCI_ButtonsConfig.Size = New System.Drawing.Size(632, 100)
        Me.LCI_ButtonsConfig.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LCI_ButtonsConfig.TextSize = New System.Drawing.Size(0, 0)
        Me.LCI_ButtonsConfig.TextToControlDistance = 0
        Me.LCI_ButtonsConfig.TextVisible = False
        '
        'LCI_ButtonsTitle
        '
        Me.LCI_ButtonsTitle.Control = Me.LC_Buttons
        resources.ApplyResources(Me.LCI_ButtonsTitle, "LCI_ButtonsTitle")
        Me.LCI_ButtonsTitle.Location = New System.Drawing.Point(0, 105)
        Me.LCI_ButtonsTitle.MinSize = New System.Drawing.Size(91, 17)
        Me.LCI_ButtonsTitle.Name = "LCI_ButtonsTitle"
        Me.LCI_ButtonsTitle.Size = New System.Drawing.Size(632, 23)
        Me.LCI_ButtonsTitle.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LCI_ButtonsTitle.TextSize = New System.Drawing.Size(0, 0)
        Me.LCI_ButtonsTitle.TextToControlDistance = 0
        Me.LCI_ButtonsTitle.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.FlowLayoutPanelImages
        resources.ApplyResources(Me.LayoutControlItem11, "LayoutControlItem11")
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem11.MaxSize = New System.Drawing.Size(0, 82)
        Me.LayoutControlItem11.MinSize = New System.Drawing.Size(104, 76)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(632, 81)
        Me.LayoutControlItem11.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextToControlDistance = 0
        Me.LayoutControlItem11.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.CBE_Size
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 81)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(632, 24)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(133, 13)
        '
        'LCG_Config
        '
        resources.ApplyResources(Me.LCG_Config, "LCG_Config")
        Me.LCG_Config.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LCI_ConfigTitle, Me.LCI1_url, Me.LCI9_facebook, Me.LCI7_twit})
        Me.LCG_Config.Location = New System.Drawing.Point(0, 234)
        Me.LCG_Config.Name = "LCG_Config"
        Me.LCG_Config.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LCG_Config.Size = New System.Drawing.Size(638, 95)
        Me.LCG_Config.TextVisible = False
        '
        'LCI_ConfigTitle
        '
        Me.LCI_ConfigTitle.Control = Me.LC_Settings
        resources.ApplyResources(Me.LCI_ConfigTitle, "LCI_ConfigTitle")
        Me.LCI_ConfigTitle.Location = New System.Drawing.Point(0, 0)
        Me.LCI_ConfigTitle.Name = "LCI_ConfigTitle"
        Me.LCI_ConfigTitle.Size = New System.Drawing.Size(632, 17)
        Me.LCI_ConfigTitle.TextSize = New System.Drawing.Size(0, 0)
        Me.LCI_ConfigTitle.TextToControlDistance = 0
        Me.LCI_ConfigTitle.TextVisible = False
        '
        'LCI1_url
        '
        Me.LCI1_url.Control = Me.TE_URL
        resources.ApplyResources(Me.LCI1_url, "LCI1_url")
        Me.LCI1_url.Location = New System.Drawing.Point(0, 17)
        Me.LCI1_url.Name = "LCI1_url"
        Me.LCI1_url.Size = New System.Drawing.Size(632, 24)
        Me.LCI1_url.TextSize = New System.Drawing.Size(133, 13)
        '
        'LCI9_facebook
        '
        Me.LCI9_facebook.Control = Me.TE_FacebookPage
        resources.ApplyResources(Me.LCI9_facebook, "LCI9_facebook")
        Me.LCI9_facebook.Location = New System.Drawing.Point(0, 41)
        Me.LCI9_facebook.Name = "LCI9_facebook"
        Me.LCI9_facebook.Size = New System.Drawing.Size(632, 24)
        Me.LCI9_facebook.TextSize = New System.Drawing.Size(133, 13)
        '
        'LCI7_twit
        '
        Me.LCI7_twit.Control = Me.TE_TwitterAccount
        resources.ApplyResources(Me.LCI7_twit, "LCI7_twit")
        Me.LCI7_twit.Location = New System.Drawing.Point(0, 65)
        Me.LCI7_twit.Name = "LCI7_twit"
        Me.LCI7_twit.Size = New System.Drawing.Size(632, 24)
        Me.LCI7_twit.TextSize = New System.Drawing.Size(133, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.Btn_cancel
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(514, 335)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextToControlDistance = 0
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.Btn_ok
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(390, 335)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(124, 34)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextToControlDistance = 0
        Me.LayoutControlItem2.TextVisible = False
        '
        'EmptySpaceItem1
        '
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 335)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(390, 34)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem2
        '
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 329)
        Me.EmptySpaceItem2.MaxSize = New System.Drawing.Size(0, 6)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(104, 6)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(638, 6)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "fb2.PNG")
        Me.ImageList2.Images.SetKeyName(1, "subscribe.PNG")
        Me.ImageList2.Images.SetKeyName(2, "tweeterLarge.PNG")
        Me.ImageList2.Images.SetKeyName(3, "tweeterLarge.PNG")
        Me.ImageList2.Images.SetKeyName(4, "plusLarge.PNG")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "fbNormal.PNG")
        Me.ImageList1.Images.SetKeyName(1, "subscribeLarge.PNG")
        Me.ImageList1.Images.SetKeyName(2, "tweetNormal.PNG")
        Me.ImageList1.Images.SetKeyName(3, "suivreNormal.PNG")
        Me.ImageList1.Images.SetKeyName(4, "plusMedium.PNG")
        '
        'FrmShareBar
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LayoutControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowIcon = False
        Me.Name = "FrmShareBar"
        Me.SaveAndRestaurePosition = False
        Me.ShowInTaskbar = False
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        Me.FlowLayoutPanelImages.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CBE_Size.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TE_URL.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TE_FacebookPage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TE_TwitterAccount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CLBC_Buttons, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FLC_ShareBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCG_Buttons, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCI_ButtonsConfig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCI_ButtonsTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCG_Config, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCI_ConfigTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCI1_url, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCI9_facebook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LCI7_twit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents CLBC_Buttons As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents LCI_ButtonsConfig As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LC_Settings As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LCI_ConfigTitle As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LC_Buttons As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LCG_Buttons As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LCI_ButtonsTitle As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TE_URL As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LCI1_url As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LCG_Config As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents TE_FacebookPage As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TE_TwitterAccount As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LCI7_twit As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LCI9_facebook As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents FLC_ShareBar As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents CBE_Size As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents FlowLayoutPanelImages As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents Btn_ok As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Btn_cancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
End Class
End Namespace
