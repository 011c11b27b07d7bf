Imports zenleTro.WebElement.HtAccess
Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class FrmHtPwdProtect
  Inherits OEXtraForm

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not components Is Nothing Then
        components.Dispose()
      End If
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmHtPwdProtect))
    Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl()
    Me.PageStart = New DevExpress.XtraWizard.WelcomeWizardPage()
    Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
    Me.LblIntro = New DevExpress.XtraEditors.LabelControl()
    Me.RadioTypProtect = New DevExpress.XtraEditors.RadioGroup()
    Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
    Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
    Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
    Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
    Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
    Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem()
    Me.PageFinish = New DevExpress.XtraWizard.CompletionWizardPage()
    Me.LayoutControl5 = New DevExpress.XtraLayout.LayoutControl()
    Me.LblListIP = New DevExpress.XtraEditors.LabelControl()
    Me.LblFinish = New DevExpress.XtraEditors.LabelControl()
    Me.TxtListUserName = New DevExpress.XtraEditors.TextEdit()
    Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.LayoutControlItemListUserName = New DevExpress.XtraLayout.LayoutControlItem()
    Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
    Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
    Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem()
    Me.LayoutControlItemListIP = New DevExpress.XtraLayout.LayoutControlItem()
    Me.PageListIP = New DevExpress.XtraWizard.WizardPage()
    Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
    Me.CtlHtListIP1 = New zenleTro.Controls.CtlHtListIP()
    Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
    Me.PageUser = New DevExpress.XtraWizard.WizardPage()
    Me.LayoutControl4 = New DevExpress.XtraLayout.LayoutControl()
    Me.CtlHtListUsers1 = New zenleTro.Controls.CtlHtListUsers()
    Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
    Me.PageListUser = New DevExpress.XtraWizard.WizardPage()
    Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
    Me.LabelDeleteListUser = New DevExpress.XtraEditors.LabelControl()
    Me.ListBoxHtPasswrd = New DevExpress.XtraEditors.ListBoxControl()
    Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
    Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
    Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
    CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.WizardControl1.SuspendLayout()
    Me.PageStart.SuspendLayout()
    CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.LayoutControl1.SuspendLayout()
    CType(Me.RadioTypProtect.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.PageFinish.SuspendLayout()
    CType(Me.LayoutControl5, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.LayoutControl5.SuspendLayout()
    CType(Me.TxtListUserName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItemListUserName, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItemListIP, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.PageListIP.SuspendLayout()
    CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.LayoutControl3.SuspendLayout()
    CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.PageUser.SuspendLayout()
    CType(Me.LayoutControl4, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.LayoutControl4.SuspendLayout()
    CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.PageListUser.SuspendLayout()
    CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.LayoutControl2.SuspendLayout()
    CType(Me.ListBoxHtPasswrd, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'WizardControl1
    '
    resources.ApplyResources(Me.WizardControl1, "WizardControl1")
    Me.WizardControl1.Controls.Add(Me.PageStart)
    Me.WizardControl1.Controls.Add(Me.PageFinish)
    Me.WizardControl1.Controls.Add(Me.PageListIP)
    Me.WizardControl1.Controls.Add(Me.PageUser)
    Me.WizardControl1.Controls.Add(Me.PageListUser)
    Me.WizardControl1.LookAndFeel.UseDefaultLookAndFeel = False
    Me.WizardControl1.Name = "WizardControl1"
    Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.PageStart, Me.PageListIP, Me.PageListUser, Me.PageUser, Me.PageFinish})
    Me.WizardControl1.WizardStyle = DevExpress.XtraWizard.WizardStyle.WizardAero
    '
    'PageStart
    '
    Me.PageStart.Controls.Add(Me.LayoutControl1)
    Me.PageStart.Name = "PageStart"
    resources.ApplyResources(Me.PageStart, "PageStart")
    '
    'LayoutControl1
    '
    Me.LayoutControl1.AllowCustomization = False
    Me.LayoutControl1.Controls.Add(Me.LblIntro)
    Me.LayoutControl1.Controls.Add(Me.RadioTypProtect)
    resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
    Me.LayoutControl1.Name = "LayoutControl1"
    Me.LayoutControl1.Root = Me.LayoutControlGroup1
    '
    'LblIntro
    '
    Me.LblIntro.Appearance.Options.UseTextOptions = True
    Me.LblIntro.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
    resources.ApplyResources(Me.LblIntro, "LblIntro")
    Me.LblIntro.Name = "LblIntro"
    Me.LblIntro.StyleController = Me.LayoutControl1
    '
    'RadioTypProtect
    '
    resources.ApplyResources(Me.RadioTypProtect, "RadioTypProtect")
    Me.RadioTypProtect.Name = "RadioTypProtect"
    Me.RadioTypProtect.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.RadioTypProtect.Properties.Appearance.Options.UseBackColor = True
    Me.RadioTypProtect.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.RadioTypProtect.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioTypProtect.Properties.Items"), resources.GetString("RadioTypProtect.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioTypProtect.Properties.Items2"), resources.GetString("RadioTypProtect.Properties.Items3"))})
    Me.RadioTypProtect.StyleController = Me.LayoutControl1
    '
    'LayoutControlGroup1
    '
    resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
    Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
    Me.LayoutControlGroup1.GroupBordersVisible = False
    Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.EmptySpaceItem2, Me.LayoutControlItem2, Me.EmptySpaceItem3, Me.EmptySpaceItem4, Me.EmptySpaceItem5})
    Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlGroup1.Name = "Root"
    Me.LayoutControlGroup1.Size = New System.Drawing.Size(534, 227)
    Me.LayoutControlGroup1.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
    Me.LayoutControlGroup1.TextVisible = False
    '
    'LayoutControlItem1
    '
    Me.LayoutControlItem1.Control = Me.RadioTypProtect
    resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
    Me.LayoutControlItem1.Location = New System.Drawing.Point(84, 114)
    Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(0, 42)
    Me.LayoutControlItem1.MinSize = New System.Drawing.Size(156, 23)
    Me.LayoutControlItem1.Name = "LayoutControlItem1"
    Me.LayoutControlItem1.Size = New System.Drawing.Size(296, 25)
    Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
    Me.LayoutControlItem1.TextSize = New System.Drawing.Size(98, 13)
    '
    'EmptySpaceItem2
    '
    resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
    Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 139)
    Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
    Me.EmptySpaceItem2.Size = New System.Drawing.Size(514, 68)
    Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
    '
    'LayoutControlItem2
    '
    Me.LayoutControlItem2.Control = Me.LblIntro
    resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
    Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlItem2.Name = "LayoutControlItem2"
    Me.LayoutControlItem2.Size = New System.Drawing.Size(514, 69)
    Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
    Me.LayoutControlItem2.TextToControlDistance = 0
    Me.LayoutControlItem2.TextVisible = False
    '
    'EmptySpaceItem3
    '
    resources.ApplyResources(Me.EmptySpaceItem3, "EmptySpaceItem3")
    Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 69)
    Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
    Me.EmptySpaceItem3.Size = New System.Drawing.Size(514, 45)
    Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
    '
    'EmptySpaceItem4
    '
    resources.ApplyResources(Me.EmptySpaceItem4, "EmptySpaceItem4")
    Me.EmptySpaceItem4.Location = New System.Drawing.Point(380, 114)
    Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
    Me.EmptySpaceItem4.Size = New System.Drawing.Size(134, 25)
    Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
    '
    'EmptySpaceItem5
    '
    resources.ApplyResources(Me.EmptySpaceItem5, "EmptySpaceItem5")
    Me.EmptySpaceItem5.Location = New System.Drawing.Point(0, 114)
    Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
    Me.EmptySpaceItem5.Size = New System.Drawing.Size(84, 25)
    Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
    '
    'PageFinish
    '
    Me.PageFinish.Controls.Add(Me.LayoutControl5)
    Me.PageFinish.Name = "PageFinish"
    resources.ApplyResources(Me.PageFinish, "PageFinish")
    '
    'LayoutControl5
    '
    Me.LayoutControl5.AllowCustomization = False
    Me.LayoutControl5.Controls.Add(Me.LblListIP)
    Me.LayoutControl5.Controls.Add(Me.LblFinish)
    Me.LayoutControl5.Controls.Add(Me.TxtListUserName)
    resources.ApplyResources(Me.LayoutControl5, "LayoutControl5")
    Me.LayoutControl5.Name = "LayoutControl5"
    Me.LayoutControl5.Root = Me.LayoutControlGroup5
    '
    'LblListIP
    '
    resources.ApplyResources(Me.LblListIP, "LblListIP")
    Me.LblListIP.Name = "LblListIP"
    Me.LblListIP.StyleController = Me.LayoutControl5
    '
    'LblFinish
    '
    resources.ApplyResources(Me.LblFinish, "LblFinish")
    Me.LblFinish.Name = "LblFinish"
    Me.LblFinish.StyleController = Me.LayoutControl5
    '
    'TxtListUserName
    '
    resources.ApplyResources(Me.TxtListUserName, "TxtListUserName")
    Me.TxtListUserName.Name = "TxtListUserName"
    Me.TxtListUserName.StyleController = Me.LayoutControl5
    '
    'LayoutControlGroup5
    '
    resources.ApplyResources(Me.LayoutControlGroup5, "LayoutControlGroup5")
    Me.LayoutControlGroup5.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
    Me.LayoutControlGroup5.GroupBordersVisible = False
    Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItemListUserName, Me.LayoutControlItem7, Me.EmptySpaceItem1, Me.EmptySpaceItem6, Me.LayoutControlItemListIP})
    Me.LayoutControlGroup5.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlGroup5.Name = "Root"
    Me.LayoutControlGroup5.Size = New System.Drawing.Size(534, 227)
    Me.LayoutControlGroup5.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
    Me.LayoutControlGroup5.TextVisible = False
    '
    'LayoutControlItemListUserName
    '
    Me.LayoutControlItemListUserName.Control = Me.TxtListUserName
    resources.ApplyResources(Me.LayoutControlItemListUserName, "LayoutControlItemListUserName")
    Me.LayoutControlItemListUserName.Location = New System.Drawing.Point(0, 41)
    Me.LayoutControlItemListUserName.Name = "LayoutControlItemListUserName"
    Me.LayoutControlItemListUserName.Size = New System.Drawing.Size(514, 24)
    Me.LayoutControlItemListUserName.TextSize = New System.Drawing.Size(169, 13)
    '
    'LayoutControlItem7
    '
    Me.LayoutControlItem7.Control = Me.LblFinish
    resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
    Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlItem7.Name = "LayoutControlItem7"
    Me.LayoutControlItem7.Size = New System.Drawing.Size(514, 17)
    Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
    Me.LayoutControlItem7.TextToControlDistance = 0
    Me.LayoutControlItem7.TextVisible = False
    '
    'EmptySpaceItem1
    '
    resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
    Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 17)
    Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
    Me.EmptySpaceItem1.Size = New System.Drawing.Size(514, 24)
    Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
    '
    'EmptySpaceItem6
    '
    resources.ApplyResources(Me.EmptySpaceItem6, "EmptySpaceItem6")
    Me.EmptySpaceItem6.Location = New System.Drawing.Point(0, 82)
    Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
    Me.EmptySpaceItem6.Size = New System.Drawing.Size(514, 125)
    Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
    '
    'LayoutControlItemListIP
    '
    Me.LayoutControlItemListIP.Control = Me.LblListIP
    resources.ApplyResources(Me.LayoutControlItemListIP, "LayoutControlItemListIP")
    Me.LayoutControlItemListIP.Location = New System.Drawing.Point(0, 65)
    Me.LayoutControlItemListIP.Name = "LayoutControlItemListIP"
    Me.LayoutControlItemListIP.Size = New System.Drawing.Size(514, 17)
    Me.LayoutControlItemListIP.TextSize = New System.Drawing.Size(0, 0)
    Me.LayoutControlItemListIP.TextToControlDistance = 0
    Me.LayoutControlItemListIP.TextVisible = False
    '
    'PageListIP
    '
    Me.PageListIP.Controls.Add(Me.LayoutControl3)
    resources.ApplyResources(Me.PageListIP, "PageListIP")
    Me.PageListIP.Name = "PageListIP"
    '
    'LayoutControl3
    '
    Me.LayoutControl3.AllowCustomization = False
    Me.LayoutControl3.Controls.Add(Me.CtlHtListIP1)
    resources.ApplyResources(Me.LayoutControl3, "LayoutControl3")
    Me.LayoutControl3.Name = "LayoutControl3"
    Me.LayoutControl3.Root = Me.LayoutControlGroup2
    '
    'CtlHtListIP1
    '
    resources.ApplyResources(Me.CtlHtListIP1, "CtlHtListIP1")
    Me.CtlHtListIP1.Name = "CtlHtListIP1"
    '
    'LayoutControlGroup2
    '
    Me.LayoutControlGroup2.AllowCustomizeChildren = False
    resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
    Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
    Me.LayoutControlGroup2.GroupBordersVisible = False
    Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3})
    Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
    Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
    Me.LayoutControlGroup2.Size = New System.Drawing.Size(534, 227)
    Me.LayoutControlGroup2.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
    Me.LayoutControlGroup2.TextVisible = False
    '
    'LayoutControlItem3
    '
    Me.LayoutControlItem3.Control = Me.CtlHtListIP1
    resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
    Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlItem3.Name = "LayoutControlItem3"
    Me.LayoutControlItem3.Size = New System.Drawing.Size(534, 227)
    Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
    Me.LayoutControlItem3.TextToControlDistance = 0
    Me.LayoutControlItem3.TextVisible = False
    '
    'PageUser
    '
    Me.PageUser.Controls.Add(Me.LayoutControl4)
    resources.ApplyResources(Me.PageUser, "PageUser")
    Me.PageUser.Name = "PageUser"
    '
    'LayoutControl4
    '
    Me.LayoutControl4.AllowCustomization = False
    Me.LayoutControl4.Controls.Add(Me.CtlHtListUsers1)
    resources.ApplyResources(Me.LayoutControl4, "LayoutControl4")
    Me.LayoutControl4.Name = "LayoutControl4"
    Me.LayoutControl4.Root = Me.LayoutControlGroup4
    '
    'CtlHtListUsers1
    '
    resources.ApplyResources(Me.CtlHtListUsers1, "CtlHtListUsers1")
    Me.CtlHtListUsers1.Name = "CtlHtListUsers1"
    '
    'LayoutControlGroup4
    '
    resources.ApplyResources(Me.LayoutControlGroup4, "LayoutControlGroup4")
    Me.LayoutControlGroup4.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
    Me.LayoutControlGroup4.GroupBordersVisible = False
    Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem5})
    Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
    Me.LayoutControlGroup4.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
    Me.LayoutControlGroup4.Size = New System.Drawing.Size(534, 227)
    Me.LayoutControlGroup4.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
    Me.LayoutControlGroup4.TextVisible = False
    '
    'LayoutControlItem5
    '
    Me.LayoutControlItem5.Control = Me.CtlHtListUsers1
    resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
    Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlItem5.Name = "LayoutControlItem5"
    Me.LayoutControlItem5.Size = New System.Drawing.Size(534, 227)
    Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
    Me.LayoutControlItem5.TextToControlDistance = 0
    Me.LayoutControlItem5.TextVisible = False
    '
    'PageListUser
    '
    Me.PageListUser.Controls.Add(Me.LayoutControl2)
    Me.PageListUser.Name = "PageListUser"
    resources.ApplyResources(Me.PageListUser, "PageListUser")
    '
    'LayoutControl2
    '
    Me.LayoutControl2.AllowCustomization = False
    Me.LayoutControl2.Controls.Add(Me.LabelDeleteListUser)
    Me.LayoutControl2.Controls.Add(Me.ListBoxHtPasswrd)
    resources.ApplyResources(Me.LayoutControl2, "LayoutControl2")
    Me.LayoutControl2.Name = "LayoutControl2"
    Me.LayoutControl2.Root = Me.LayoutControlGroup3
    '
    'LabelDeleteListUser
    '
    Me.LabelDeleteListUser.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.LabelDeleteListUser.Appearance.Options.UseFont = True
    Me.LabelDeleteListUser.Cursor = System.Windows.Forms.Cursors.Hand
    resources.ApplyResources(Me.LabelDeleteListUser, "LabelDeleteListUser")
    Me.LabelDeleteListUser.Name = "LabelDeleteListUser"
    Me.LabelDeleteListUser.StyleController = Me.LayoutControl2
    '
    'ListBoxHtPasswrd
    '
    resources.ApplyResources(Me.ListBoxHtPasswrd, "ListBoxHtPasswrd")
    Me.ListBoxHtPasswrd.Name = "ListBoxHtPasswrd"
    Me.ListBoxHtPasswrd.StyleController = Me.LayoutControl2
    '
    'LayoutControlGroup3
    '
    resources.ApplyResources(Me.LayoutControlGroup3, "LayoutControlGroup3")
    Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
    Me.LayoutControlGroup3.GroupBordersVisible = False
    Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4, Me.LayoutControlItem6})
    Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlGroup3.Name = "Root"
    Me.LayoutControlGroup3.Size = New System.Drawing.Size(534, 227)
    Me.LayoutControlGroup3.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
    Me.LayoutControlGroup3.TextVisible = False
    '
    'LayoutControlItem4
    '
    Me.LayoutControlItem4.Control = Me.ListBoxHtPasswrd
    resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
    Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
    Me.LayoutControlItem4.Name = "LayoutControlItem4"
    Me.LayoutControlItem4.Size = New System.Drawing.Size(514, 190)
    Me.LayoutControlItem4.TextLocation = DevExpress.Utils.Locations.Top
    Me.LayoutControlItem4.TextSize = New System.Drawing.Size(109, 13)
    '
    'LayoutControlItem6
    '
    Me.LayoutControlItem6.Control = Me.LabelDeleteListUser
    resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
    Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 190)
    Me.LayoutControlItem6.Name = "LayoutControlItem6"
    Me.LayoutControlItem6.Size = New System.Drawing.Size(514, 17)
    Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
    Me.LayoutControlItem6.TextToControlDistance = 0
    Me.LayoutControlItem6.TextVisible = False
    '
    'FrmHtPwdProtect
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.WizardControl1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.HelpButton = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.ShowIcon = False
    Me.Name = "FrmHtPwdProtect"
    Me.SaveAndRestaurePosition = False
    Me.ShowInTaskbar = False
    CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.WizardControl1.ResumeLayout(False)
    Me.PageStart.ResumeLayout(False)
    CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.LayoutControl1.ResumeLayout(False)
    CType(Me.RadioTypProtect.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
    Me.PageFinish.ResumeLayout(False)
    CType(Me.LayoutControl5, System.ComponentModel.ISupportInitialize).EndInit()
    Me.LayoutControl5.ResumeLayout(False)
    CType(Me.TxtListUserName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItemListUserName, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItemListIP, System.ComponentModel.ISupportInitialize).EndInit()
    Me.PageListIP.ResumeLayout(False)
    CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
    Me.LayoutControl3.ResumeLayout(False)
    CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
    Me.PageUser.ResumeLayout(False)
    CType(Me.LayoutControl4, System.ComponentModel.ISupportInitialize).EndInit()
    Me.LayoutControl4.ResumeLayout(False)
    CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
    Me.PageListUser.ResumeLayout(False)
    CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.LayoutControl2.ResumeLayout(False)
    CType(Me.ListBoxHtPasswrd, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents WizardControl1 As DevExpress.XtraWizard.WizardControl
  Friend WithEvents PageStart As DevExpress.XtraWizard.WelcomeWizardPage
  Friend WithEvents PageFinish As DevExpress.XtraWizard.CompletionWizardPage
  Friend WithEvents PageListIP As DevExpress.XtraWizard.WizardPage
  Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
  Friend WithEvents RadioTypProtect As DevExpress.XtraEditors.RadioGroup
  Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
  Friend WithEvents PageUser As DevExpress.XtraWizard.WizardPage
  Friend WithEvents LblIntro As DevExpress.XtraEditors.LabelControl
  Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
  Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
  Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
  Friend WithEvents PageListUser As DevExpress.XtraWizard.WizardPage
  Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
  Friend WithEvents ListBoxHtPasswrd As DevExpress.XtraEditors.ListBoxControl
  Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents LayoutControl3 As DevExpress.XtraLayout.LayoutControl
  Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents CtlHtListIP1 As Controls.CtlHtListIP
  Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents LayoutControl4 As DevExpress.XtraLayout.LayoutControl
  Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents CtlHtListUsers1 As Controls.CtlHtListUsers
  Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents LayoutControl5 As DevExpress.XtraLayout.LayoutControl
  Friend WithEvents LblFinish As DevExpress.XtraEditors.LabelControl
  Friend WithEvents TxtListUserName As DevExpress.XtraEditors.TextEdit
  Friend WithEvents LayoutControlGroup5 As DevExpress.XtraLayout.LayoutControlGroup
  Friend WithEvents LayoutControlItemListUserName As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
  Friend WithEvents EmptySpaceItem6 As DevExpress.XtraLayout.EmptySpaceItem
  Friend WithEvents LblListIP As DevExpress.XtraEditors.LabelControl
  Friend WithEvents LayoutControlItemListIP As DevExpress.XtraLayout.LayoutControlItem
  Friend WithEvents LabelDeleteListUser As DevExpress.XtraEditors.LabelControl
  Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
