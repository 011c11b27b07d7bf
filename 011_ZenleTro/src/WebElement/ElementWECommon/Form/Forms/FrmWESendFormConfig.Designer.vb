Namespace WebElement.ElementWECommon.Form.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWESendFormConfig
    Inherits zenleTro.OEXtraForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmWESendFormConfig))
        Me.PageFinish = New DevExpress.XtraWizard.WizardControl()
        Me.PageStart = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.BtnUrl = New DevExpress.XtraEditors.ButtonEdit()
        Me.CtlPageCancel = New zenleTro.WebElement.ElementWECommon.Form.Controls.CtlPageElement()
        Me.CtlPageSubmit = New zenleTro.WebElement.ElementWECommon.Form.Controls.CtlPageElement()
        Me.RadioValidation = New DevExpress.XtraEditors.RadioGroup()
        Me.ComboEnctype = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboMethod = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboTarget = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.CompletionWizardPage1 = New DevExpress.XtraWizard.CompletionWizardPage()
        Me.LayoutControl3 = New DevExpress.XtraLayout.LayoutControl()
        Me.LblElementsID = New DevExpress.XtraEditors.LabelControl()
        Me.LblCancelID = New DevExpress.XtraEditors.LabelControl()
        Me.LblSubmitID = New DevExpress.XtraEditors.LabelControl()
        Me.LblValidator = New DevExpress.XtraEditors.LabelControl()
        Me.LblEnctype = New DevExpress.XtraEditors.LabelControl()
        Me.LblTarget = New DevExpress.XtraEditors.LabelControl()
        Me.LblMethod = New DevExpress.XtraEditors.LabelControl()
        Me.LblAction = New DevExpress.XtraEditors.LabelControl()
        Me.LblName = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SelectElementPage = New DevExpress.XtraWizard.WizardPage()
        Me.LayoutControl2 = New DevExpress.XtraLayout.LayoutControl()
        Me.CtlFormElement = New zenleTro.WebElement.ElementWECommon.Form.Controls.CtlFormLinks()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.PageFinish, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageFinish.SuspendLayout()
        Me.PageStart.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.BtnUrl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioValidation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboEnctype.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboMethod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboTarget.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CompletionWizardPage1.SuspendLayout()
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl3.SuspendLayout()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SelectElementPage.SuspendLayout()
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl2.SuspendLayout()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PageFinish
        '
        resources.ApplyResources(Me.PageFinish, "PageFinish")
        Me.PageFinish.Controls.Add(Me.PageStart)
        Me.PageFinish.Controls.Add(Me.CompletionWizardPage1)
        Me.PageFinish.Controls.Add(Me.SelectElementPage)
        Me.PageFinish.LookAndFeel.UseDefaultLookAndFeel = False
        Me.PageFinish.Name = "PageFinish"
        Me.PageFinish.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.PageStart, Me.SelectElementPage, Me.CompletionWizardPage1})
        Me.PageFinish.WizardStyle = DevExpress.XtraWizard.WizardStyle.WizardAero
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
        Me.LayoutControl1.Controls.Add(Me.BtnUrl)
        Me.LayoutControl1.Controls.Add(Me.CtlPageCancel)
        Me.LayoutControl1.Controls.Add(Me.CtlPageSubmit)
        Me.LayoutControl1.Controls.Add(Me.RadioValidation)
        Me.LayoutControl1.Controls.Add(Me.ComboEnctype)
        Me.LayoutControl1.Controls.Add(Me.ComboMethod)
        Me.LayoutControl1.Controls.Add(Me.ComboTarget)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        '
        'BtnUrl
        '
        resources.ApplyResources(Me.BtnUrl, "BtnUrl")
        Me.BtnUrl.Name = "BtnUrl"
        Me.BtnUrl.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.BtnUrl.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.BtnUrl.Properties.ReadOnly = True
        Me.BtnUrl.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.BtnUrl.StyleController = Me.LayoutControl1
        '
        'CtlPageCancel
        '
        resources.ApplyResources(Me.CtlPageCancel, "CtlPageCancel")
        Me.CtlPageCancel.Name = "CtlPageCancel"
        '
        'CtlPageSubmit
        '
        resources.ApplyResources(Me.CtlPageSubmit, "CtlPageSubmit")
        Me.CtlPageSubmit.Name = "CtlPageSubmit"
        '
        'RadioValidation
        '
        resources.ApplyResources(Me.RadioValidation, "RadioValidation")
        Me.RadioValidation.Name = "RadioValidation"
        Me.RadioValidation.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioValidation.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("RadioValidation.Properties.Items"), resources.GetString("RadioValidation.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("RadioValidation.Properties.Items2"), resources.GetString("RadioValidation.Properties.Items3"))})
        Me.RadioValidation.StyleController = Me.LayoutControl1
        '
        'ComboEnctype
        '
        resources.ApplyResources(Me.ComboEnctype, "ComboEnctype")
        Me.ComboEnctype.Name = "ComboEnctype"
        Me.ComboEnctype.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboEnctype.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboEnctype.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboEnctype.StyleController = Me.LayoutControl1
        '
        'ComboMethod
        '
        resources.ApplyResources(Me.ComboMethod, "ComboMethod")
        Me.ComboMethod.Name = "ComboMethod"
        Me.ComboMethod.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboMethod.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboMethod.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboMethod.StyleController = Me.LayoutControl1
        '
        'ComboTarget
        '
        resources.ApplyResources(Me.ComboTarget, "ComboTarget")
        Me.ComboTarget.Name = "ComboTarget"
        Me.ComboTarget.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ComboTarget.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.ComboTarget.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboTarget.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.EmptySpaceItem4, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem8, Me.LayoutControlItem9, Me.EmptySpaceItem2, Me.LayoutControlItem2, Me.LayoutControlItem7, Me.EmptySpaceItem1})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(555, 263)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem4, "EmptySpaceItem4")
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 120)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(535, 14)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.ComboMethod
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 30)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(535, 30)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(102, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.ComboEnctype
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 90)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(535, 30)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(102, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.ComboTarget
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 60)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(535, 30)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(102, 13)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.CtlPageSubmit
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 134)
        Me.LayoutControlItem8.MaxSize = New System.Drawing.Size(0, 34)
        Me.LayoutControlItem8.MinSize = New System.Drawing.Size(163, 34)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(535, 34)
        Me.LayoutControlItem8.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(102, 13)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.CtlPageCancel
        resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 168)
        Me.LayoutControlItem9.MaxSize = New System.Drawing.Size(0, 34)
        Me.LayoutControlItem9.MinSize = New System.Drawing.Size(163, 34)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(535, 34)
        Me.LayoutControlItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(102, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 202)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(535, 10)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.BtnUrl
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(535, 30)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(102, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.RadioValidation
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 212)
        Me.LayoutControlItem7.MaxSize = New System.Drawing.Size(0, 31)
        Me.LayoutControlItem7.MinSize = New System.Drawing.Size(301, 31)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(368, 31)
        Me.LayoutControlItem7.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem7.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(242, 13)
        Me.LayoutControlItem7.TextToControlDistance = 5
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(368, 212)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(167, 31)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'CompletionWizardPage1
        '
        Me.CompletionWizardPage1.Controls.Add(Me.LayoutControl3)
        Me.CompletionWizardPage1.Name = "CompletionWizardPage1"
        resources.ApplyResources(Me.CompletionWizardPage1, "CompletionWizardPage1")
        '
        'LayoutControl3
        '
        Me.LayoutControl3.AllowCustomization = False
        Me.LayoutControl3.Controls.Add(Me.LblElementsID)
        Me.LayoutControl3.Controls.Add(Me.LblCancelID)
        Me.LayoutControl3.Controls.Add(Me.LblSubmitID)
        Me.LayoutControl3.Controls.Add(Me.LblValidator)
        Me.LayoutControl3.Controls.Add(Me.LblEnctype)
        Me.LayoutControl3.Controls.Add(Me.LblTarget)
        Me.LayoutControl3.Controls.Add(Me.LblMethod)
        Me.LayoutControl3.Controls.Add(Me.LblAction)
        Me.LayoutControl3.Controls.Add(Me.LblName)
        resources.ApplyResources(Me.LayoutControl3, "LayoutControl3")
        Me.LayoutControl3.Name = "LayoutControl3"
        Me.LayoutControl3.Root = Me.LayoutControlGroup3
        '
        'LblElementsID
        '
        Me.LblElementsID.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.LblElementsID, "LblElementsID")
        Me.LblElementsID.Name = "LblElementsID"
        Me.LblElementsID.StyleController = Me.LayoutControl3
        '
        'LblCancelID
        '
        resources.ApplyResources(Me.LblCancelID, "LblCancelID")
        Me.LblCancelID.Name = "LblCancelID"
        Me.LblCancelID.StyleController = Me.LayoutControl3
        '
        'LblSubmitID
        '
        resources.ApplyResources(Me.LblSubmitID, "LblSubmitID")
        Me.LblSubmitID.Name = "LblSubmitID"
        Me.LblSubmitID.StyleController = Me.LayoutControl3
        '
        'LblValidator
        '
        resources.ApplyResources(Me.LblValidator, "LblValidator")
        Me.LblValidator.Name = "LblValidator"
        Me.LblValidator.StyleController = Me.LayoutControl3
        '
        'LblEnctype
        '
        resources.ApplyResources(Me.LblEnctype, "LblEnctype")
        Me.LblEnctype.Name = "LblEnctype"
        Me.LblEnctype.StyleController = Me.LayoutControl3
        '
        'LblTarget
        '
        resources.ApplyResources(Me.LblTarget, "LblTarget")
        Me.LblTarget.Name = "LblTarget"
        Me.LblTarget.StyleController = Me.LayoutControl3
        '
        'LblMethod
        '
        resources.ApplyResources(Me.LblMethod, "LblMethod")
        Me.LblMethod.Name = "LblMethod"
        Me.LblMethod.StyleController = Me.LayoutControl3
        '
        'LblAction
        '
        resources.ApplyResources(Me.LblAction, "LblAction")
        Me.LblAction.Name = "LblAction"
        Me.LblAction.StyleController = Me.LayoutControl3
        '
        'LblName
        '
        resources.ApplyResources(Me.LblName, "LblName")
        Me.LblName.Name = "LblName"
        Me.LblName.StyleController = Me.LayoutControl3
        '
        'LayoutControlGroup3
        '
        resources.ApplyResources(Me.LayoutControlGroup3, "LayoutControlGroup3")
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem10, Me.LayoutControlItem11, Me.LayoutControlItem12, Me.LayoutControlItem13, Me.LayoutControlItem14, Me.LayoutControlItem15, Me.LayoutControlItem16, Me.LayoutControlItem17})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(555, 263)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.LblName
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(535, 17)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(116, 13)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.LblAction
        resources.ApplyResources(Me.LayoutControlItem10, "LayoutControlItem10")
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 17)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(535, 17)
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(116, 13)
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.LblMethod
        resources.ApplyResources(Me.LayoutControlItem11, "LayoutControlItem11")
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 34)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(535, 17)
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(116, 13)
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.LblTarget
        resources.ApplyResources(Me.LayoutControlItem12, "LayoutControlItem12")
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 51)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(535, 17)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(116, 13)
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.LblEnctype
        resources.ApplyResources(Me.LayoutControlItem13, "LayoutControlItem13")
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 68)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(535, 17)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(116, 13)
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.LblValidator
        resources.ApplyResources(Me.LayoutControlItem14, "LayoutControlItem14")
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 85)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(535, 17)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(116, 13)
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.LblSubmitID
        resources.ApplyResources(Me.LayoutControlItem15, "LayoutControlItem15")
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 102)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(535, 17)
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(116, 13)
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.LblCancelID
        resources.ApplyResources(Me.LayoutControlItem16, "LayoutControlItem16")
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 119)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(535, 17)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(116, 13)
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.LblElementsID
        resources.ApplyResources(Me.LayoutControlItem17, "LayoutControlItem17")
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 136)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(535, 107)
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(116, 13)
        '
        'SelectElementPage
        '
        Me.SelectElementPage.Controls.Add(Me.LayoutControl2)
        Me.SelectElementPage.Name = "SelectElementPage"
        resources.ApplyResources(Me.SelectElementPage, "SelectElementPage")
        '
        'LayoutControl2
        '
        Me.LayoutControl2.AllowCustomization = False
        Me.LayoutControl2.Controls.Add(Me.CtlFormElement)
        resources.ApplyResources(Me.LayoutControl2, "LayoutControl2")
        Me.LayoutControl2.Name = "LayoutControl2"
        Me.LayoutControl2.Root = Me.LayoutControlGroup2
        '
        'CtlFormElement
        '
        Me.CtlFormElement.Appearance.BackColor = CType(resources.GetObject("CtlFormElement.Appearance.BackColor"), System.Drawing.Color)
        Me.CtlFormElement.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.CtlFormElement, "CtlFormElement")
        Me.CtlFormElement.Name = "CtlFormElement"
        '
        'LayoutControlGroup2
        '
        resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem6})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(555, 263)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.CtlFormElement
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(535, 243)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'FrmWESendFormConfig
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PageFinish)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.IconPng = CType(resources.GetObject("$this.IconPng"), System.Drawing.Bitmap)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmWESendFormConfig"
        Me.SaveAndRestaurePosition = False
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.PageFinish, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageFinish.ResumeLayout(False)
        Me.PageStart.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.BtnUrl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioValidation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboEnctype.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboMethod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboTarget.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CompletionWizardPage1.ResumeLayout(False)
        CType(Me.LayoutControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl3.ResumeLayout(False)
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SelectElementPage.ResumeLayout(False)
        CType(Me.LayoutControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl2.ResumeLayout(False)
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PageFinish As DevExpress.XtraWizard.WizardControl
    Friend WithEvents PageStart As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents CompletionWizardPage1 As DevExpress.XtraWizard.CompletionWizardPage
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents ComboTarget As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboEnctype As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboMethod As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents RadioValidation As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SelectElementPage As DevExpress.XtraWizard.WizardPage
    Friend WithEvents LayoutControl2 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents CtlFormElement As Form.Controls.CtlFormLinks
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlPageCancel As Form.Controls.CtlPageElement
    Friend WithEvents CtlPageSubmit As Form.Controls.CtlPageElement
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControl3 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BtnUrl As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LblValidator As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblEnctype As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblTarget As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblMethod As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblAction As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LblElementsID As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblCancelID As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblSubmitID As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
End Class
End Namespace
