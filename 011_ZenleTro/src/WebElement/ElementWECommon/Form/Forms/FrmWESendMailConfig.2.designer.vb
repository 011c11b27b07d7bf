Namespace WebElement.ElementWECommon.Form.Forms
Partial Class FrmWESendMailConfig
    Inherits zenleTro.OEXtraForm

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmWESendMailConfig))
        Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl()
        Me.PageStart = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.LayoutControlPageStart = New DevExpress.XtraLayout.LayoutControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.RadioTypeResponse = New DevExpress.XtraEditors.RadioGroup()
        Me.RadioWithReceipt = New DevExpress.XtraEditors.RadioGroup()
        Me.RadioWithCopyEmail = New DevExpress.XtraEditors.RadioGroup()
        Me.TextEditEnvoiEmail = New DevExpress.XtraEditors.TextEdit()
        Me.TxtEditEmailAdmin = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditHeader = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.SimpleLabelItem1 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.SimpleSeparator1 = New DevExpress.XtraLayout.SimpleSeparator()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleLabelItem2 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem4 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem12 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.PageCopyEmail = New DevExpress.XtraWizard.WizardPage()
        Me.LayoutControlPageCopyEmail = New DevExpress.XtraLayout.LayoutControl()
        Me.Btn_hiddenCopyDelete = New DevExpress.XtraEditors.SimpleButton()
        Me.Btn_CopyDelete = New DevExpress.XtraEditors.SimpleButton()
        Me.Btn_copyAdd = New DevExpress.XtraEditors.SimpleButton()
        Me.TextEditCopyhidden = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditCopy = New DevExpress.XtraEditors.TextEdit()
        Me.LB_hiddenCopy = New DevExpress.XtraEditors.ListBoxControl()
        Me.Btn_hiddenCopyAdd = New DevExpress.XtraEditors.SimpleButton()
        Me.LB_Copy = New DevExpress.XtraEditors.ListBoxControl()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleLabelItem3 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.SimpleLabelItem4 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.EmptySpaceItem3 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.PageFinish = New DevExpress.XtraWizard.CompletionWizardPage()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.LblFormButton = New DevExpress.XtraEditors.LabelControl()
        Me.LblFormLink = New DevExpress.XtraEditors.LabelControl()
        Me.LblUlrNo = New DevExpress.XtraEditors.LabelControl()
        Me.LblUrlOk = New DevExpress.XtraEditors.LabelControl()
        Me.LblMsgNo = New DevExpress.XtraEditors.LabelControl()
        Me.LblMsgOk = New DevExpress.XtraEditors.LabelControl()
        Me.LblReceiptEmail = New DevExpress.XtraEditors.LabelControl()
        Me.LblReceiptMsg = New DevExpress.XtraEditors.LabelControl()
        Me.LblReceiptSubject = New DevExpress.XtraEditors.LabelControl()
        Me.LblReceipt = New DevExpress.XtraEditors.LabelControl()
        Me.LblHiddencopieEmail = New DevExpress.XtraEditors.LabelControl()
        Me.LblCopieEmail = New DevExpress.XtraEditors.LabelControl()
        Me.LblSenderEmail = New DevExpress.XtraEditors.LabelControl()
        Me.LblSubject = New DevExpress.XtraEditors.LabelControl()
        Me.LblEnvoiEmail = New DevExpress.XtraEditors.LabelControl()
        Me.LayoutControlGroup7 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem27 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem29 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem30 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlCopieEmail = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlCopieHidden = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlReceipt = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlReceiptSubject = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlReceiptMsg = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlReceiptEmail = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlMsgOk = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlMsgNo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlUrlOk = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlUlrNo = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlFormLink = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem42 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem9 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem10 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem11 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.PageReceipt = New DevExpress.XtraWizard.WizardPage()
        Me.LayoutControlPageReceipt = New DevExpress.XtraLayout.LayoutControl()
        Me.CtlPageElementReceipt = New zenleTro.WebElement.ElementWECommon.Form.Controls.CtlPageElement()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.TE_ReceiptHeader = New DevExpress.XtraEditors.TextEdit()
        Me.Memo_ReceiptBody = New DevExpress.XtraEditors.MemoEdit()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SimpleLabelItem5 = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem5 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.PageResponseMsg = New DevExpress.XtraWizard.WizardPage()
        Me.LayoutControlPageResponseMsg = New DevExpress.XtraLayout.LayoutControl()
        Me.MemoEditOk = New DevExpress.XtraEditors.MemoEdit()
        Me.MemoEditError = New DevExpress.XtraEditors.MemoEdit()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem6 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.PageFormLink = New DevExpress.XtraWizard.WizardPage()
        Me.LayoutControlPageFormLink = New DevExpress.XtraLayout.LayoutControl()
        Me.CtlFormLinks1 = New zenleTro.WebElement.ElementWECommon.Form.Controls.CtlFormLinks()
        Me.CtlPageElementFormButton = New zenleTro.WebElement.ElementWECommon.Form.Controls.CtlPageElement()
        Me.LayoutControlGroup6 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem26 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem28 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem31 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.PageResponseLink = New DevExpress.XtraWizard.WizardPage()
        Me.LayoutControlPageResponseLink = New DevExpress.XtraLayout.LayoutControl()
        Me.BtnEdit_OkLink = New DevExpress.XtraEditors.ButtonEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.BtnEdit_ErrorLink = New DevExpress.XtraEditors.ButtonEdit()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem7 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem8 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.PageInputTitle = New DevExpress.XtraWizard.WizardPage()
        Me.GridInputTitle = New DevExpress.XtraGrid.GridControl()
        Me.GridViewInputTitle = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColTitle = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControl1.SuspendLayout()
        Me.PageStart.SuspendLayout()
        CType(Me.LayoutControlPageStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlPageStart.SuspendLayout()
        CType(Me.RadioTypeResponse.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioWithReceipt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioWithCopyEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditEnvoiEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtEditEmailAdmin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditHeader.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageCopyEmail.SuspendLayout()
        CType(Me.LayoutControlPageCopyEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlPageCopyEmail.SuspendLayout()
        CType(Me.TextEditCopyhidden.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditCopy.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LB_hiddenCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LB_Copy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageFinish.SuspendLayout()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.LayoutControlGroup7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlCopieEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlCopieHidden, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlReceipt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlReceiptSubject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlReceiptMsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlReceiptEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlMsgOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlMsgNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlUrlOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlUlrNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlFormLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageReceipt.SuspendLayout()
        CType(Me.LayoutControlPageReceipt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlPageReceipt.SuspendLayout()
        CType(Me.TE_ReceiptHeader.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Memo_ReceiptBody.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SimpleLabelItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageResponseMsg.SuspendLayout()
        CType(Me.LayoutControlPageResponseMsg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlPageResponseMsg.SuspendLayout()
        CType(Me.MemoEditOk.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MemoEditError.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageFormLink.SuspendLayout()
        CType(Me.LayoutControlPageFormLink, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlPageFormLink.SuspendLayout()
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageResponseLink.SuspendLayout()
        CType(Me.LayoutControlPageResponseLink, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControlPageResponseLink.SuspendLayout()
        CType(Me.BtnEdit_OkLink.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnEdit_ErrorLink.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageInputTitle.SuspendLayout()
        CType(Me.GridInputTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewInputTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WizardControl1
        '
        resources.ApplyResources(Me.WizardControl1, "WizardControl1")
        Me.WizardControl1.Controls.Add(Me.PageStart)
        Me.WizardControl1.Controls.Add(Me.PageCopyEmail)
        Me.WizardControl1.Controls.Add(Me.PageFinish)
        Me.WizardControl1.Controls.Add(Me.PageReceipt)
        Me.WizardControl1.Controls.Add(Me.PageResponseMsg)
        Me.WizardControl1.Controls.Add(Me.PageFormLink)
        Me.WizardControl1.Controls.Add(Me.PageResponseLink)
        Me.WizardControl1.Controls.Add(Me.PageInputTitle)
        Me.WizardControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.PageStart, Me.PageCopyEmail, Me.PageReceipt, Me.PageResponseMsg, Me.PageResponseLink, Me.PageFormLink, Me.PageInputTitle, Me.PageFinish})
        Me.WizardControl1.WizardStyle = DevExpress.XtraWizard.WizardStyle.WizardAero
        '
        'PageStart
        '
        Me.PageStart.Controls.Add(Me.LayoutControlPageStart)
        Me.PageStart.Name = "PageStart"
        resources.ApplyResources(Me.PageStart, "PageStart")
        '
        'LayoutControlPageStart
        '
        Me.LayoutControlPageStart.AllowCustomization = False
        Me.LayoutControlPageStart.Controls.Add(Me.LabelControl4)
        Me.LayoutControlPageStart.Controls.Add(Me.LabelControl1)
        Me.LayoutControlPageStart.Controls.Add(Me.RadioTypeResponse)
        Me.LayoutControlPageStart.Controls.Add(Me.RadioWithReceipt)
        Me.LayoutControlPageStart.Controls.Add(Me.RadioWithCopyEmail)
        Me.LayoutControlPageStart.Controls.Add(Me.TextEditEnvoiEmail)
        Me.LayoutControlPageStart.Controls.Add(Me.TxtEditEmailAdmin)
        Me.LayoutControlPageStart.Controls.Add(Me.TextEditHeader)
        resources.ApplyResources(Me.LayoutControlPageStart, "LayoutControlPageStart")
        Me.LayoutControlPageStart.Name = "LayoutControlPageStart"
        Me.LayoutControlPageStart.Root = Me.LayoutControlGroup1
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = CType(resources.GetObject("LabelControl4.Appearance.Font"), System.Drawing.Font)
        Me.LabelControl4.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelControl4.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LabelControl4, "LabelControl4")
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.StyleController = Me.LayoutControlPageStart
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = CType(resources.GetObject("LabelControl1.Appearance.Font"), System.Drawing.Font)
        Me.LabelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.StyleController = Me.LayoutControlPageStart
        '
        'RadioTypeResponse
        '
        resources.ApplyResources(Me.RadioTypeResponse, "RadioTypeResponse")
        Me.RadioTypeResponse.Name = "RadioTypeResponse"
        Me.RadioTypeResponse.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioTypeResponse.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioTypeResponse.Properties.Items"), resources.GetString("RadioTypeResponse.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("RadioTypeResponse.Properties.Items2"), resources.GetString("RadioTypeResponse.Properties.Items3"))})
        Me.RadioTypeResponse.StyleController = Me.LayoutControlPageStart
        '
        'RadioWithReceipt
        '
        resources.ApplyResources(Me.RadioWithReceipt, "RadioWithReceipt")
        Me.RadioWithReceipt.Name = "RadioWithReceipt"
        Me.RadioWithReceipt.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioWithReceipt.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("RadioWithReceipt.Properties.Items"), resources.GetString("RadioWithReceipt.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("RadioWithReceipt.Properties.Items2"), resources.GetString("RadioWithReceipt.Properties.Items3"))})
        Me.RadioWithReceipt.StyleController = Me.LayoutControlPageStart
        '
        'RadioWithCopyEmail
        '
        resources.ApplyResources(Me.RadioWithCopyEmail, "RadioWithCopyEmail")
        Me.RadioWithCopyEmail.Name = "RadioWithCopyEmail"
        Me.RadioWithCopyEmail.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioWithCopyEmail.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("RadioWithCopyEmail.Properties.Items"), resources.GetString("RadioWithCopyEmail.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("RadioWithCopyEmail.Properties.Items2"), resources.GetString("RadioWithCopyEmail.Properties.Items3"))})
        Me.RadioWithCopyEmail.StyleController = Me.LayoutControlPageStart
        '
        'TextEditEnvoiEmail
        '
        resources.ApplyResources(Me.TextEditEnvoiEmail, "TextEditEnvoiEmail")
        Me.TextEditEnvoiEmail.Name = "TextEditEnvoiEmail"
        Me.TextEditEnvoiEmail.StyleController = Me.LayoutControlPageStart
        '
        'TxtEditEmailAdmin
        '
        resources.ApplyResources(Me.TxtEditEmailAdmin, "TxtEditEmailAdmin")
        Me.TxtEditEmailAdmin.Name = "TxtEditEmailAdmin"
        Me.TxtEditEmailAdmin.Properties.Mask.EditMask = resources.GetString("TxtEditEmailAdmin.Properties.Mask.EditMask")
        Me.TxtEditEmailAdmin.Properties.NullValuePromptShowForEmptyValue = CType(resources.GetObject("TxtEditEmailAdmin.Properties.NullValuePromptShowForEmptyValue"), Boolean)
        Me.TxtEditEmailAdmin.StyleController = Me.LayoutControlPageStart
        '
        'TextEditHeader
        '
        resources.ApplyResources(Me.TextEditHeader, "TextEditHeader")
        Me.TextEditHeader.Name = "TextEditHeader"
        Me.TextEditHeader.StyleController = Me.LayoutControlPageStart
        '
        'LayoutControlGroup1
        '
        resources.ApplyResources(Me.LayoutControlGroup1, "LayoutControlGroup1")
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem4, Me.LayoutControlItem6, Me.EmptySpaceItem1, Me.SimpleLabelItem1, Me.SimpleSeparator1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem5, Me.SimpleLabelItem2, Me.EmptySpaceItem2, Me.EmptySpaceItem4, Me.LayoutControlItem7, Me.EmptySpaceItem12, Me.LayoutControlItem20})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(534, 332)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.TxtEditEmailAdmin
        resources.ApplyResources(Me.LayoutControlItem1, "LayoutControlItem1")
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(514, 30)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(183, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.TextEditHeader
        resources.ApplyResources(Me.LayoutControlItem4, "LayoutControlItem4")
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 30)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(514, 30)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(183, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.TextEditEnvoiEmail
        resources.ApplyResources(Me.LayoutControlItem6, "LayoutControlItem6")
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 70)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(514, 30)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(183, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem1, "EmptySpaceItem1")
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 228)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(514, 10)
        Me.EmptySpaceItem1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'SimpleLabelItem1
        '
        Me.SimpleLabelItem1.AllowHotTrack = False
        Me.SimpleLabelItem1.AppearanceItemCaption.Font = CType(resources.GetObject("SimpleLabelItem1.AppearanceItemCaption.Font"), System.Drawing.Font)
        Me.SimpleLabelItem1.AppearanceItemCaption.Options.UseFont = True
        resources.ApplyResources(Me.SimpleLabelItem1, "SimpleLabelItem1")
        Me.SimpleLabelItem1.Location = New System.Drawing.Point(0, 238)
        Me.SimpleLabelItem1.Name = "SimpleLabelItem1"
        Me.SimpleLabelItem1.Size = New System.Drawing.Size(514, 17)
        Me.SimpleLabelItem1.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.SimpleLabelItem1.TextSize = New System.Drawing.Size(49, 13)
        '
        'SimpleSeparator1
        '
        Me.SimpleSeparator1.AllowHotTrack = False
        resources.ApplyResources(Me.SimpleSeparator1, "SimpleSeparator1")
        Me.SimpleSeparator1.Location = New System.Drawing.Point(0, 311)
        Me.SimpleSeparator1.Name = "SimpleSeparator1"
        Me.SimpleSeparator1.Size = New System.Drawing.Size(514, 1)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.RadioWithCopyEmail
        resources.ApplyResources(Me.LayoutControlItem2, "LayoutControlItem2")
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 255)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(514, 28)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(183, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.RadioWithReceipt
        resources.ApplyResources(Me.LayoutControlItem3, "LayoutControlItem3")
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 283)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(514, 28)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(183, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.RadioTypeResponse
        resources.ApplyResources(Me.LayoutControlItem5, "LayoutControlItem5")
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 198)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(514, 30)
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'SimpleLabelItem2
        '
        Me.SimpleLabelItem2.AllowHotTrack = False
        resources.ApplyResources(Me.SimpleLabelItem2, "SimpleLabelItem2")
        Me.SimpleLabelItem2.Location = New System.Drawing.Point(0, 181)
        Me.SimpleLabelItem2.Name = "SimpleLabelItem2"
        Me.SimpleLabelItem2.Size = New System.Drawing.Size(514, 17)
        Me.SimpleLabelItem2.TextSize = New System.Drawing.Size(183, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem2, "EmptySpaceItem2")
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(0, 171)
        Me.EmptySpaceItem2.MaxSize = New System.Drawing.Size(514, 10)
        Me.EmptySpaceItem2.MinSize = New System.Drawing.Size(514, 10)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(514, 10)
        Me.EmptySpaceItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem4
        '
        Me.EmptySpaceItem4.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem4, "EmptySpaceItem4")
        Me.EmptySpaceItem4.Location = New System.Drawing.Point(0, 60)
        Me.EmptySpaceItem4.Name = "EmptySpaceItem4"
        Me.EmptySpaceItem4.Size = New System.Drawing.Size(514, 10)
        Me.EmptySpaceItem4.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlItem7.AppearanceItemCaption.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LayoutControlItem7.Control = Me.LabelControl1
        resources.ApplyResources(Me.LayoutControlItem7, "LayoutControlItem7")
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 100)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(514, 26)
        Me.LayoutControlItem7.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem7.TextToControlDistance = 0
        Me.LayoutControlItem7.TextVisible = False
        '
        'EmptySpaceItem12
        '
        Me.EmptySpaceItem12.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem12, "EmptySpaceItem12")
        Me.EmptySpaceItem12.Location = New System.Drawing.Point(504, 126)
        Me.EmptySpaceItem12.Name = "EmptySpaceItem12"
        Me.EmptySpaceItem12.Size = New System.Drawing.Size(10, 45)
        Me.EmptySpaceItem12.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem20
        '
        Me.LayoutControlItem20.Control = Me.LabelControl4
        resources.ApplyResources(Me.LayoutControlItem20, "LayoutControlItem20")
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 126)
        Me.LayoutControlItem20.MaxSize = New System.Drawing.Size(504, 45)
        Me.LayoutControlItem20.MinSize = New System.Drawing.Size(504, 45)
        Me.LayoutControlItem20.Name = "LayoutControlItem20"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(504, 45)
        Me.LayoutControlItem20.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem20.TextVisible = False
        '
        'PageCopyEmail
        '
        Me.PageCopyEmail.Controls.Add(Me.LayoutControlPageCopyEmail)
        Me.PageCopyEmail.Name = "PageCopyEmail"
        resources.ApplyResources(Me.PageCopyEmail, "PageCopyEmail")
        '
        'LayoutControlPageCopyEmail
        '
        Me.LayoutControlPageCopyEmail.AllowCustomization = False
        Me.LayoutControlPageCopyEmail.Controls.Add(Me.Btn_hiddenCopyDelete)
        Me.LayoutControlPageCopyEmail.Controls.Add(Me.Btn_CopyDelete)
        Me.LayoutControlPageCopyEmail.Controls.Add(Me.Btn_copyAdd)
        Me.LayoutControlPageCopyEmail.Controls.Add(Me.TextEditCopyhidden)
        Me.LayoutControlPageCopyEmail.Controls.Add(Me.TextEditCopy)
        Me.LayoutControlPageCopyEmail.Controls.Add(Me.LB_hiddenCopy)
        Me.LayoutControlPageCopyEmail.Controls.Add(Me.Btn_hiddenCopyAdd)
        Me.LayoutControlPageCopyEmail.Controls.Add(Me.LB_Copy)
        resources.ApplyResources(Me.LayoutControlPageCopyEmail, "LayoutControlPageCopyEmail")
        Me.LayoutControlPageCopyEmail.Name = "LayoutControlPageCopyEmail"
        Me.LayoutControlPageCopyEmail.Root = Me.LayoutControlGroup2
        '
        'Btn_hiddenCopyDelete
        '
        Me.Btn_hiddenCopyDelete.Image = CType(resources.GetObject("Btn_hiddenCopyDelete.Image"), System.Drawing.Image)
        Me.Btn_hiddenCopyDelete.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        resources.ApplyResources(Me.Btn_hiddenCopyDelete, "Btn_hiddenCopyDelete")
        Me.Btn_hiddenCopyDelete.Name = "Btn_hiddenCopyDelete"
        Me.Btn_hiddenCopyDelete.StyleController = Me.LayoutControlPageCopyEmail
        '
        'Btn_CopyDelete
        '
        Me.Btn_CopyDelete.Image = CType(resources.GetObject("Btn_CopyDelete.Image"), System.Drawing.Image)
        Me.Btn_CopyDelete.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        resources.ApplyResources(Me.Btn_CopyDelete, "Btn_CopyDelete")
        Me.Btn_CopyDelete.Name = "Btn_CopyDelete"
        Me.Btn_CopyDelete.StyleController = Me.LayoutControlPageCopyEmail
        '
        'Btn_copyAdd
        '
        Me.Btn_copyAdd.Image = CType(resources.GetObject("Btn_copyAdd.Image"), System.Drawing.Image)
        Me.Btn_copyAdd.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        resources.ApplyResources(Me.Btn_copyAdd, "Btn_copyAdd")
        Me.Btn_copyAdd.Name = "Btn_copyAdd"
        Me.Btn_copyAdd.StyleController = Me.LayoutControlPageCopyEmail
        '
        'TextEditCopyhidden
        '
        resources.ApplyResources(Me.TextEditCopyhidden, "TextEditCopyhidden")
        Me.TextEditCopyhidden.Name = "TextEditCopyhidden"
        Me.TextEditCopyhidden.StyleController = Me.LayoutControlPageCopyEmail
        '
        'TextEditCopy
        '
        resources.ApplyResources(Me.TextEditCopy, "TextEditCopy")
        Me.TextEditCopy.Name = "TextEditCopy"
        Me.TextEditCopy.StyleController = Me.LayoutControlPageCopyEmail
        '
        'LB_hiddenCopy
        '
        resources.ApplyResources(Me.LB_hiddenCopy, "LB_hiddenCopy")
        Me.LB_hiddenCopy.Name = "LB_hiddenCopy"
        Me.LB_hiddenCopy.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LB_hiddenCopy.StyleController = Me.LayoutControlPageCopyEmail
        Me.LB_hiddenCopy.TabStop = False
        '
        'Btn_hiddenCopyAdd
        '
        Me.Btn_hiddenCopyAdd.Image = CType(resources.GetObject("Btn_hiddenCopyAdd.Image"), System.Drawing.Image)
        Me.Btn_hiddenCopyAdd.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        resources.ApplyResources(Me.Btn_hiddenCopyAdd, "Btn_hiddenCopyAdd")
        Me.Btn_hiddenCopyAdd.Name = "Btn_hiddenCopyAdd"
        Me.Btn_hiddenCopyAdd.StyleController = Me.LayoutControlPageCopyEmail
        '
        'LB_Copy
        '
        resources.ApplyResources(Me.LB_Copy, "LB_Copy")
        Me.LB_Copy.Name = "LB_Copy"
        Me.LB_Copy.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LB_Copy.StyleController = Me.LayoutControlPageCopyEmail
        Me.LB_Copy.TabStop = False
        '
        'LayoutControlGroup2
        '
        resources.ApplyResources(Me.LayoutControlGroup2, "LayoutControlGroup2")
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem8, Me.LayoutControlItem11, Me.LayoutControlItem9, Me.LayoutControlItem10, Me.LayoutControlItem12, Me.LayoutControlItem13, Me.SimpleLabelItem3, Me.SimpleLabelItem4, Me.EmptySpaceItem3, Me.LayoutControlItem14, Me.LayoutControlItem15})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(534, 332)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.TextEditCopy
        resources.ApplyResources(Me.LayoutControlItem8, "LayoutControlItem8")
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(484, 30)
        Me.LayoutControlItem8.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(191, 13)
        Me.LayoutControlItem8.TextToControlDistance = 5
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.TextEditCopyhidden
        resources.ApplyResources(Me.LayoutControlItem11, "LayoutControlItem11")
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 180)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(484, 30)
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(225, 13)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.LB_Copy
        resources.ApplyResources(Me.LayoutControlItem9, "LayoutControlItem9")
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 47)
        Me.LayoutControlItem9.MaxSize = New System.Drawing.Size(0, 85)
        Me.LayoutControlItem9.MinSize = New System.Drawing.Size(54, 85)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(484, 85)
        Me.LayoutControlItem9.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.LB_hiddenCopy
        resources.ApplyResources(Me.LayoutControlItem10, "LayoutControlItem10")
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 227)
        Me.LayoutControlItem10.MaxSize = New System.Drawing.Size(0, 85)
        Me.LayoutControlItem10.MinSize = New System.Drawing.Size(54, 85)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(483, 85)
        Me.LayoutControlItem10.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem10.TextVisible = False
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.Btn_hiddenCopyAdd
        resources.ApplyResources(Me.LayoutControlItem12, "LayoutControlItem12")
        Me.LayoutControlItem12.Location = New System.Drawing.Point(484, 180)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(30, 30)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextVisible = False
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.Btn_copyAdd
        resources.ApplyResources(Me.LayoutControlItem13, "LayoutControlItem13")
        Me.LayoutControlItem13.Location = New System.Drawing.Point(484, 0)
        Me.LayoutControlItem13.Name = "LayoutControlItem13"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(30, 30)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'SimpleLabelItem3
        '
        Me.SimpleLabelItem3.AllowHotTrack = False
        resources.ApplyResources(Me.SimpleLabelItem3, "SimpleLabelItem3")
        Me.SimpleLabelItem3.Location = New System.Drawing.Point(0, 30)
        Me.SimpleLabelItem3.Name = "SimpleLabelItem3"
        Me.SimpleLabelItem3.Size = New System.Drawing.Size(514, 17)
        Me.SimpleLabelItem3.TextSize = New System.Drawing.Size(225, 13)
        '
        'SimpleLabelItem4
        '
        Me.SimpleLabelItem4.AllowHotTrack = False
        resources.ApplyResources(Me.SimpleLabelItem4, "SimpleLabelItem4")
        Me.SimpleLabelItem4.Location = New System.Drawing.Point(0, 210)
        Me.SimpleLabelItem4.Name = "SimpleLabelItem4"
        Me.SimpleLabelItem4.Size = New System.Drawing.Size(514, 17)
        Me.SimpleLabelItem4.TextSize = New System.Drawing.Size(225, 13)
        '
        'EmptySpaceItem3
        '
        Me.EmptySpaceItem3.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem3, "EmptySpaceItem3")
        Me.EmptySpaceItem3.Location = New System.Drawing.Point(0, 132)
        Me.EmptySpaceItem3.MinSize = New System.Drawing.Size(104, 24)
        Me.EmptySpaceItem3.Name = "EmptySpaceItem3"
        Me.EmptySpaceItem3.Size = New System.Drawing.Size(514, 48)
        Me.EmptySpaceItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.EmptySpaceItem3.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.Btn_hiddenCopyDelete
        resources.ApplyResources(Me.LayoutControlItem14, "LayoutControlItem14")
        Me.LayoutControlItem14.Location = New System.Drawing.Point(483, 227)
        Me.LayoutControlItem14.Name = "LayoutControlItem14"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(31, 85)
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem14.TextVisible = False
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.Btn_CopyDelete
        resources.ApplyResources(Me.LayoutControlItem15, "LayoutControlItem15")
        Me.LayoutControlItem15.Location = New System.Drawing.Point(484, 47)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(30, 85)
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextVisible = False
        '
        'PageFinish
        '
        Me.PageFinish.Controls.Add(Me.LayoutControl1)
        Me.PageFinish.Name = "PageFinish"
        resources.ApplyResources(Me.PageFinish, "PageFinish")
        '
        'LayoutControl1
        '
        Me.LayoutControl1.AllowCustomization = False
        Me.LayoutControl1.Controls.Add(Me.LblFormButton)
        Me.LayoutControl1.Controls.Add(Me.LblFormLink)
        Me.LayoutControl1.Controls.Add(Me.LblUlrNo)
        Me.LayoutControl1.Controls.Add(Me.LblUrlOk)
        Me.LayoutControl1.Controls.Add(Me.LblMsgNo)
        Me.LayoutControl1.Controls.Add(Me.LblMsgOk)
        Me.LayoutControl1.Controls.Add(Me.LblReceiptEmail)
        Me.LayoutControl1.Controls.Add(Me.LblReceiptMsg)
        Me.LayoutControl1.Controls.Add(Me.LblReceiptSubject)
        Me.LayoutControl1.Controls.Add(Me.LblReceipt)
        Me.LayoutControl1.Controls.Add(Me.LblHiddencopieEmail)
        Me.LayoutControl1.Controls.Add(Me.LblCopieEmail)
        Me.LayoutControl1.Controls.Add(Me.LblSenderEmail)
        Me.LayoutControl1.Controls.Add(Me.LblSubject)
        Me.LayoutControl1.Controls.Add(Me.LblEnvoiEmail)
        resources.ApplyResources(Me.LayoutControl1, "LayoutControl1")
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.LayoutControlGroup7
        '
        'LblFormButton
        '
        resources.ApplyResources(Me.LblFormButton, "LblFormButton")
        Me.LblFormButton.Name = "LblFormButton"
        Me.LblFormButton.StyleController = Me.LayoutControl1
        '
        'LblFormLink
        '
        resources.ApplyResources(Me.LblFormLink, "LblFormLink")
        Me.LblFormLink.Name = "LblFormLink"
        Me.LblFormLink.StyleController = Me.LayoutControl1
        '
        'LblUlrNo
        '
        resources.ApplyResources(Me.LblUlrNo, "LblUlrNo")
        Me.LblUlrNo.Name = "LblUlrNo"
        Me.LblUlrNo.StyleController = Me.LayoutControl1
        '
        'LblUrlOk
        '
        resources.ApplyResources(Me.LblUrlOk, "LblUrlOk")
        Me.LblUrlOk.Name = "LblUrlOk"
        Me.LblUrlOk.StyleController = Me.LayoutControl1
        '
        'LblMsgNo
        '
        resources.ApplyResources(Me.LblMsgNo, "LblMsgNo")
        Me.LblMsgNo.Name = "LblMsgNo"
        Me.LblMsgNo.StyleController = Me.LayoutControl1
        '
        'LblMsgOk
        '
        resources.ApplyResources(Me.LblMsgOk, "LblMsgOk")
        Me.LblMsgOk.Name = "LblMsgOk"
        Me.LblMsgOk.StyleController = Me.LayoutControl1
        '
        'LblReceiptEmail
        '
        resources.ApplyResources(Me.LblReceiptEmail, "LblReceiptEmail")
        Me.LblReceiptEmail.Name = "LblReceiptEmail"
        Me.LblReceiptEmail.StyleController = Me.LayoutControl1
        '
        'LblReceiptMsg
        '
        resources.ApplyResources(Me.LblReceiptMsg, "LblReceiptMsg")
        Me.LblReceiptMsg.Name = "LblReceiptMsg"
        Me.LblReceiptMsg.StyleController = Me.LayoutControl1
        '
        'LblReceiptSubject
        '
        resources.ApplyResources(Me.LblReceiptSubject, "LblReceiptSubject")
        Me.LblReceiptSubject.Name = "LblReceiptSubject"
        Me.LblReceiptSubject.StyleController = Me.LayoutControl1
        '
        'LblReceipt
        '
        resources.ApplyResources(Me.LblReceipt, "LblReceipt")
        Me.LblReceipt.Name = "LblReceipt"
        Me.LblReceipt.StyleController = Me.LayoutControl1
        '
        'LblHiddencopieEmail
        '
        resources.ApplyResources(Me.LblHiddencopieEmail, "LblHiddencopieEmail")
        Me.LblHiddencopieEmail.Name = "LblHiddencopieEmail"
        Me.LblHiddencopieEmail.StyleController = Me.LayoutControl1
        '
        'LblCopieEmail
        '
        resources.ApplyResources(Me.LblCopieEmail, "LblCopieEmail")
        Me.LblCopieEmail.Name = "LblCopieEmail"
        Me.LblCopieEmail.StyleController = Me.LayoutControl1
        '
        'LblSenderEmail
        '
        resources.ApplyResources(Me.LblSenderEmail, "LblSenderEmail")
        Me.LblSenderEmail.Name = "LblSenderEmail"
        Me.LblSenderEmail.StyleController = Me.LayoutControl1
        '
        'LblSubject
        '
        resources.ApplyResources(Me.LblSubject, "LblSubject")
        Me.LblSubject.Name = "LblSubject"
        Me.LblSubject.StyleController = Me.LayoutControl1
        '
        'LblEnvoiEmail
        '
        resources.ApplyResources(Me.LblEnvoiEmail, "LblEnvoiEmail")
        Me.LblEnvoiEmail.Name = "LblEnvoiEmail"
        Me.LblEnvoiEmail.StyleController = Me.LayoutControl1
        '
        'LayoutControlGroup7
        '
        resources.ApplyResources(Me.LayoutControlGroup7, "LayoutControlGroup7")
        Me.LayoutControlGroup7.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup7.GroupBordersVisible = False
        Me.LayoutControlGroup7.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem27, Me.LayoutControlItem29, Me.LayoutControlItem30, Me.LayoutControlCopieEmail, Me.LayoutControlCopieHidden, Me.LayoutControlReceipt, Me.LayoutControlReceiptSubject, Me.LayoutControlReceiptMsg, Me.LayoutControlReceiptEmail, Me.LayoutControlMsgOk, Me.LayoutControlMsgNo, Me.LayoutControlUrlOk, Me.LayoutControlUlrNo, Me.LayoutControlFormLink, Me.LayoutControlItem42, Me.EmptySpaceItem9, Me.EmptySpaceItem10, Me.EmptySpaceItem11})
        Me.LayoutControlGroup7.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup7.Name = "Root"
        Me.LayoutControlGroup7.Size = New System.Drawing.Size(534, 332)
        Me.LayoutControlGroup7.TextVisible = False
        '
        'LayoutControlItem27
        '
        Me.LayoutControlItem27.Control = Me.LblEnvoiEmail
        resources.ApplyResources(Me.LayoutControlItem27, "LayoutControlItem27")
        Me.LayoutControlItem27.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem27.Name = "LayoutControlItem27"
        Me.LayoutControlItem27.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlItem27.TextSize = New System.Drawing.Size(157, 13)
        '
        'LayoutControlItem29
        '
        Me.LayoutControlItem29.Control = Me.LblSubject
        resources.ApplyResources(Me.LayoutControlItem29, "LayoutControlItem29")
        Me.LayoutControlItem29.Location = New System.Drawing.Point(0, 17)
        Me.LayoutControlItem29.Name = "LayoutControlItem29"
        Me.LayoutControlItem29.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlItem29.TextSize = New System.Drawing.Size(157, 13)
        '
        'LayoutControlItem30
        '
        Me.LayoutControlItem30.Control = Me.LblSenderEmail
        resources.ApplyResources(Me.LayoutControlItem30, "LayoutControlItem30")
        Me.LayoutControlItem30.Location = New System.Drawing.Point(0, 34)
        Me.LayoutControlItem30.Name = "LayoutControlItem30"
        Me.LayoutControlItem30.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlItem30.TextSize = New System.Drawing.Size(157, 13)
        '
        'LayoutControlCopieEmail
        '
        Me.LayoutControlCopieEmail.Control = Me.LblCopieEmail
        resources.ApplyResources(Me.LayoutControlCopieEmail, "LayoutControlCopieEmail")
        Me.LayoutControlCopieEmail.Location = New System.Drawing.Point(0, 51)
        Me.LayoutControlCopieEmail.Name = "LayoutControlCopieEmail"
        Me.LayoutControlCopieEmail.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlCopieEmail.TextSize = New System.Drawing.Size(157, 13)
        '
        'LayoutControlCopieHidden
        '
        Me.LayoutControlCopieHidden.Control = Me.LblHiddencopieEmail
        resources.ApplyResources(Me.LayoutControlCopieHidden, "LayoutControlCopieHidden")
        Me.LayoutControlCopieHidden.Location = New System.Drawing.Point(0, 68)
        Me.LayoutControlCopieHidden.Name = "LayoutControlCopieHidden"
        Me.LayoutControlCopieHidden.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlCopieHidden.TextSize = New System.Drawing.Size(157, 13)
        '
        'LayoutControlReceipt
        '
        Me.LayoutControlReceipt.Control = Me.LblReceipt
        resources.ApplyResources(Me.LayoutControlReceipt, "LayoutControlReceipt")
        Me.LayoutControlReceipt.Location = New System.Drawing.Point(0, 98)
        Me.LayoutControlReceipt.Name = "LayoutControlReceipt"
        Me.LayoutControlReceipt.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlReceipt.TextSize = New System.Drawing.Size(157, 13)
        '
        'LayoutControlReceiptSubject
        '
        Me.LayoutControlReceiptSubject.Control = Me.LblReceiptSubject
        resources.ApplyResources(Me.LayoutControlReceiptSubject, "LayoutControlReceiptSubject")
        Me.LayoutControlReceiptSubject.Location = New System.Drawing.Point(0, 115)
        Me.LayoutControlReceiptSubject.Name = "LayoutControlReceiptSubject"
        Me.LayoutControlReceiptSubject.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlReceiptSubject.TextSize = New System.Drawing.Size(157, 13)
        '
        'LayoutControlReceiptMsg
        '
        Me.LayoutControlReceiptMsg.Control = Me.LblReceiptMsg
        resources.ApplyResources(Me.LayoutControlReceiptMsg, "LayoutControlReceiptMsg")
        Me.LayoutControlReceiptMsg.Location = New System.Drawing.Point(0, 132)
        Me.LayoutControlReceiptMsg.Name = "LayoutControlReceiptMsg"
        Me.LayoutControlReceiptMsg.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlReceiptMsg.TextSize = New System.Drawing.Size(157, 13)
        '
        'LayoutControlReceiptEmail
        '
        Me.LayoutControlReceiptEmail.Control = Me.LblReceiptEmail
        resources.ApplyResources(Me.LayoutControlReceiptEmail, "LayoutControlReceiptEmail")
        Me.LayoutControlReceiptEmail.Location = New System.Drawing.Point(0, 149)
        Me.LayoutControlReceiptEmail.Name = "LayoutControlReceiptEmail"
        Me.LayoutControlReceiptEmail.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlReceiptEmail.TextSize = New System.Drawing.Size(157, 13)
        '
        'LayoutControlMsgOk
        '
        Me.LayoutControlMsgOk.Control = Me.LblMsgOk
        resources.ApplyResources(Me.LayoutControlMsgOk, "LayoutControlMsgOk")
        Me.LayoutControlMsgOk.Location = New System.Drawing.Point(0, 180)
        Me.LayoutControlMsgOk.Name = "LayoutControlMsgOk"
        Me.LayoutControlMsgOk.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlMsgOk.TextSize = New System.Drawing.Size(157, 13)
        '
        'LayoutControlMsgNo
        '
        Me.LayoutControlMsgNo.Control = Me.LblMsgNo
        resources.ApplyResources(Me.LayoutControlMsgNo, "LayoutControlMsgNo")
        Me.LayoutControlMsgNo.Location = New System.Drawing.Point(0, 197)
        Me.LayoutControlMsgNo.Name = "LayoutControlMsgNo"
        Me.LayoutControlMsgNo.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlMsgNo.TextSize = New System.Drawing.Size(157, 13)
        '
        'LayoutControlUrlOk
        '
        Me.LayoutControlUrlOk.Control = Me.LblUrlOk
        resources.ApplyResources(Me.LayoutControlUrlOk, "LayoutControlUrlOk")
        Me.LayoutControlUrlOk.Location = New System.Drawing.Point(0, 214)
        Me.LayoutControlUrlOk.Name = "LayoutControlUrlOk"
        Me.LayoutControlUrlOk.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlUrlOk.TextSize = New System.Drawing.Size(157, 13)
        '
        'LayoutControlUlrNo
        '
        Me.LayoutControlUlrNo.Control = Me.LblUlrNo
        resources.ApplyResources(Me.LayoutControlUlrNo, "LayoutControlUlrNo")
        Me.LayoutControlUlrNo.Location = New System.Drawing.Point(0, 231)
        Me.LayoutControlUlrNo.Name = "LayoutControlUlrNo"
        Me.LayoutControlUlrNo.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlUlrNo.TextSize = New System.Drawing.Size(157, 13)
        '
        'LayoutControlFormLink
        '
        Me.LayoutControlFormLink.Control = Me.LblFormLink
        resources.ApplyResources(Me.LayoutControlFormLink, "LayoutControlFormLink")
        Me.LayoutControlFormLink.Location = New System.Drawing.Point(0, 278)
        Me.LayoutControlFormLink.Name = "LayoutControlFormLink"
        Me.LayoutControlFormLink.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlFormLink.TextSize = New System.Drawing.Size(157, 13)
        '
        'LayoutControlItem42
        '
        Me.LayoutControlItem42.Control = Me.LblFormButton
        resources.ApplyResources(Me.LayoutControlItem42, "LayoutControlItem42")
        Me.LayoutControlItem42.Location = New System.Drawing.Point(0, 295)
        Me.LayoutControlItem42.Name = "LayoutControlItem42"
        Me.LayoutControlItem42.Size = New System.Drawing.Size(514, 17)
        Me.LayoutControlItem42.TextSize = New System.Drawing.Size(157, 13)
        '
        'EmptySpaceItem9
        '
        Me.EmptySpaceItem9.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem9, "EmptySpaceItem9")
        Me.EmptySpaceItem9.Location = New System.Drawing.Point(0, 85)
        Me.EmptySpaceItem9.Name = "EmptySpaceItem9"
        Me.EmptySpaceItem9.Size = New System.Drawing.Size(514, 13)
        Me.EmptySpaceItem9.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem10
        '
        Me.EmptySpaceItem10.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem10, "EmptySpaceItem10")
        Me.EmptySpaceItem10.Location = New System.Drawing.Point(0, 166)
        Me.EmptySpaceItem10.Name = "EmptySpaceItem10"
        Me.EmptySpaceItem10.Size = New System.Drawing.Size(514, 14)
        Me.EmptySpaceItem10.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem11
        '
        Me.EmptySpaceItem11.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem11, "EmptySpaceItem11")
        Me.EmptySpaceItem11.Location = New System.Drawing.Point(0, 248)
        Me.EmptySpaceItem11.Name = "EmptySpaceItem11"
        Me.EmptySpaceItem11.Size = New System.Drawing.Size(514, 30)
        Me.EmptySpaceItem11.TextSize = New System.Drawing.Size(0, 0)
        '
        'PageReceipt
        '
        Me.PageReceipt.Controls.Add(Me.LayoutControlPageReceipt)
        Me.PageReceipt.Name = "PageReceipt"
        resources.ApplyResources(Me.PageReceipt, "PageReceipt")
        '
        'LayoutControlPageReceipt
        '
        Me.LayoutControlPageReceipt.AllowCustomization = False
        Me.LayoutControlPageReceipt.Controls.Add(Me.CtlPageElementReceipt)
        Me.LayoutControlPageReceipt.Controls.Add(Me.LabelControl2)
        Me.LayoutControlPageReceipt.Controls.Add(Me.TE_ReceiptHeader)
        Me.LayoutControlPageReceipt.Controls.Add(Me.Memo_ReceiptBody)
        resources.ApplyResources(Me.LayoutControlPageReceipt, "LayoutControlPageReceipt")
        Me.LayoutControlPageReceipt.Name = "LayoutControlPageReceipt"
        Me.LayoutControlPageReceipt.Root = Me.LayoutControlGroup3
        '
        'CtlPageElementReceipt
        '
        resources.ApplyResources(Me.CtlPageElementReceipt, "CtlPageElementReceipt")
        Me.CtlPageElementReceipt.Name = "CtlPageElementReceipt"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = CType(resources.GetObject("LabelControl2.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.StyleController = Me.LayoutControlPageReceipt
        '
        'TE_ReceiptHeader
        '
        resources.ApplyResources(Me.TE_ReceiptHeader, "TE_ReceiptHeader")
        Me.TE_ReceiptHeader.Name = "TE_ReceiptHeader"
        Me.TE_ReceiptHeader.StyleController = Me.LayoutControlPageReceipt
        '
        'Memo_ReceiptBody
        '
        resources.ApplyResources(Me.Memo_ReceiptBody, "Memo_ReceiptBody")
        Me.Memo_ReceiptBody.Name = "Memo_ReceiptBody"
        Me.Memo_ReceiptBody.StyleController = Me.LayoutControlPageReceipt
        '
        'LayoutControlGroup3
        '
        resources.ApplyResources(Me.LayoutControlGroup3, "LayoutControlGroup3")
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem16, Me.LayoutControlItem17, Me.SimpleLabelItem5, Me.LayoutControlItem19, Me.LayoutControlItem18, Me.EmptySpaceItem5})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "Root"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(534, 332)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.TE_ReceiptHeader
        resources.ApplyResources(Me.LayoutControlItem16, "LayoutControlItem16")
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(514, 30)
        Me.LayoutControlItem16.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(35, 13)
        Me.LayoutControlItem16.TextToControlDistance = 5
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.Memo_ReceiptBody
        resources.ApplyResources(Me.LayoutControlItem17, "LayoutControlItem17")
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 30)
        Me.LayoutControlItem17.Name = "LayoutControlItem17"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(514, 90)
        Me.LayoutControlItem17.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(229, 13)
        '
        'SimpleLabelItem5
        '
        Me.SimpleLabelItem5.AllowHotTrack = False
        Me.SimpleLabelItem5.AppearanceItemCaption.Font = CType(resources.GetObject("SimpleLabelItem5.AppearanceItemCaption.Font"), System.Drawing.Font)
        Me.SimpleLabelItem5.AppearanceItemCaption.Options.UseFont = True
        resources.ApplyResources(Me.SimpleLabelItem5, "SimpleLabelItem5")
        Me.SimpleLabelItem5.Location = New System.Drawing.Point(0, 120)
        Me.SimpleLabelItem5.Name = "SimpleLabelItem5"
        Me.SimpleLabelItem5.Size = New System.Drawing.Size(514, 15)
        Me.SimpleLabelItem5.TextSize = New System.Drawing.Size(229, 11)
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.Control = Me.LabelControl2
        resources.ApplyResources(Me.LayoutControlItem19, "LayoutControlItem19")
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 286)
        Me.LayoutControlItem19.Name = "LayoutControlItem19"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(514, 26)
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem19.TextVisible = False
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.Control = Me.CtlPageElementReceipt
        resources.ApplyResources(Me.LayoutControlItem18, "LayoutControlItem18")
        Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 135)
        Me.LayoutControlItem18.Name = "LayoutControlItem18"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(514, 37)
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(229, 13)
        '
        'EmptySpaceItem5
        '
        Me.EmptySpaceItem5.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem5, "EmptySpaceItem5")
        Me.EmptySpaceItem5.Location = New System.Drawing.Point(0, 172)
        Me.EmptySpaceItem5.Name = "EmptySpaceItem5"
        Me.EmptySpaceItem5.Size = New System.Drawing.Size(514, 114)
        Me.EmptySpaceItem5.TextSize = New System.Drawing.Size(0, 0)
        '
        'PageResponseMsg
        '
        Me.PageResponseMsg.Controls.Add(Me.LayoutControlPageResponseMsg)
        Me.PageResponseMsg.Name = "PageResponseMsg"
        resources.ApplyResources(Me.PageResponseMsg, "PageResponseMsg")
        '
        'LayoutControlPageResponseMsg
        '
        Me.LayoutControlPageResponseMsg.AllowCustomization = False
        Me.LayoutControlPageResponseMsg.Controls.Add(Me.MemoEditOk)
        Me.LayoutControlPageResponseMsg.Controls.Add(Me.MemoEditError)
        resources.ApplyResources(Me.LayoutControlPageResponseMsg, "LayoutControlPageResponseMsg")
        Me.LayoutControlPageResponseMsg.Name = "LayoutControlPageResponseMsg"
        Me.LayoutControlPageResponseMsg.Root = Me.LayoutControlGroup4
        '
        'MemoEditOk
        '
        resources.ApplyResources(Me.MemoEditOk, "MemoEditOk")
        Me.MemoEditOk.Name = "MemoEditOk"
        Me.MemoEditOk.StyleController = Me.LayoutControlPageResponseMsg
        '
        'MemoEditError
        '
        resources.ApplyResources(Me.MemoEditError, "MemoEditError")
        Me.MemoEditError.Name = "MemoEditError"
        Me.MemoEditError.StyleController = Me.LayoutControlPageResponseMsg
        '
        'LayoutControlGroup4
        '
        resources.ApplyResources(Me.LayoutControlGroup4, "LayoutControlGroup4")
        Me.LayoutControlGroup4.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup4.GroupBordersVisible = False
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem21, Me.LayoutControlItem22, Me.EmptySpaceItem6})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup4.Name = "Root"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(534, 332)
        Me.LayoutControlGroup4.TextVisible = False
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.Control = Me.MemoEditOk
        resources.ApplyResources(Me.LayoutControlItem21, "LayoutControlItem21")
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem21.Name = "LayoutControlItem21"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(514, 152)
        Me.LayoutControlItem21.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(236, 13)
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.MemoEditError
        resources.ApplyResources(Me.LayoutControlItem22, "LayoutControlItem22")
        Me.LayoutControlItem22.Location = New System.Drawing.Point(0, 168)
        Me.LayoutControlItem22.Name = "LayoutControlItem22"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(514, 144)
        Me.LayoutControlItem22.TextLocation = DevExpress.Utils.Locations.Top
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(236, 13)
        '
        'EmptySpaceItem6
        '
        Me.EmptySpaceItem6.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem6, "EmptySpaceItem6")
        Me.EmptySpaceItem6.Location = New System.Drawing.Point(0, 152)
        Me.EmptySpaceItem6.Name = "EmptySpaceItem6"
        Me.EmptySpaceItem6.Size = New System.Drawing.Size(514, 16)
        Me.EmptySpaceItem6.TextSize = New System.Drawing.Size(0, 0)
        '
        'PageFormLink
        '
        Me.PageFormLink.Controls.Add(Me.LayoutControlPageFormLink)
        Me.PageFormLink.Name = "PageFormLink"
        resources.ApplyResources(Me.PageFormLink, "PageFormLink")
        '
        'LayoutControlPageFormLink
        '
        Me.LayoutControlPageFormLink.AllowCustomization = False
        Me.LayoutControlPageFormLink.Controls.Add(Me.CtlFormLinks1)
        Me.LayoutControlPageFormLink.Controls.Add(Me.CtlPageElementFormButton)
        resources.ApplyResources(Me.LayoutControlPageFormLink, "LayoutControlPageFormLink")
        Me.LayoutControlPageFormLink.Name = "LayoutControlPageFormLink"
        Me.LayoutControlPageFormLink.Root = Me.LayoutControlGroup6
        '
        'CtlFormLinks1
        '
        resources.ApplyResources(Me.CtlFormLinks1, "CtlFormLinks1")
        Me.CtlFormLinks1.Name = "CtlFormLinks1"
        '
        'CtlPageElementFormButton
        '
        resources.ApplyResources(Me.CtlPageElementFormButton, "CtlPageElementFormButton")
        Me.CtlPageElementFormButton.Name = "CtlPageElementFormButton"
        '
        'LayoutControlGroup6
        '
        resources.ApplyResources(Me.LayoutControlGroup6, "LayoutControlGroup6")
        Me.LayoutControlGroup6.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup6.GroupBordersVisible = False
        Me.LayoutControlGroup6.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem26, Me.LayoutControlItem28, Me.LayoutControlItem31})
        Me.LayoutControlGroup6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup6.Name = "LayoutControlGroup6"
        Me.LayoutControlGroup6.Size = New System.Drawing.Size(534, 332)
        Me.LayoutControlGroup6.TextVisible = False
        '
        'LayoutControlItem26
        '
        resources.ApplyResources(Me.LayoutControlItem26, "LayoutControlItem26")
        Me.LayoutControlItem26.Location = New System.Drawing.Point(0, 250)
        Me.LayoutControlItem26.Name = "LayoutControlItem26"
        Me.LayoutControlItem26.Size = New System.Drawing.Size(514, 26)
        Me.LayoutControlItem26.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem26.TextVisible = False
        '
        'LayoutControlItem28
        '
        Me.LayoutControlItem28.Control = Me.CtlPageElementFormButton
        resources.ApplyResources(Me.LayoutControlItem28, "LayoutControlItem28")
        Me.LayoutControlItem28.Location = New System.Drawing.Point(0, 276)
        Me.LayoutControlItem28.Name = "LayoutControlItem28"
        Me.LayoutControlItem28.Size = New System.Drawing.Size(514, 36)
        Me.LayoutControlItem28.TextSize = New System.Drawing.Size(78, 13)
        '
        'LayoutControlItem31
        '
        Me.LayoutControlItem31.Control = Me.CtlFormLinks1
        resources.ApplyResources(Me.LayoutControlItem31, "LayoutControlItem31")
        Me.LayoutControlItem31.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem31.Name = "LayoutControlItem31"
        Me.LayoutControlItem31.Size = New System.Drawing.Size(514, 250)
        Me.LayoutControlItem31.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem31.TextVisible = False
        '
        'PageResponseLink
        '
        Me.PageResponseLink.Controls.Add(Me.LayoutControlPageResponseLink)
        Me.PageResponseLink.Name = "PageResponseLink"
        resources.ApplyResources(Me.PageResponseLink, "PageResponseLink")
        '
        'LayoutControlPageResponseLink
        '
        Me.LayoutControlPageResponseLink.AllowCustomization = False
        Me.LayoutControlPageResponseLink.Controls.Add(Me.BtnEdit_OkLink)
        Me.LayoutControlPageResponseLink.Controls.Add(Me.LabelControl3)
        Me.LayoutControlPageResponseLink.Controls.Add(Me.BtnEdit_ErrorLink)
        resources.ApplyResources(Me.LayoutControlPageResponseLink, "LayoutControlPageResponseLink")
        Me.LayoutControlPageResponseLink.Name = "LayoutControlPageResponseLink"
        Me.LayoutControlPageResponseLink.Root = Me.LayoutControlGroup5
        '
        'BtnEdit_OkLink
        '
        resources.ApplyResources(Me.BtnEdit_OkLink, "BtnEdit_OkLink")
        Me.BtnEdit_OkLink.Name = "BtnEdit_OkLink"
        Me.BtnEdit_OkLink.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.BtnEdit_OkLink.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.BtnEdit_OkLink.StyleController = Me.LayoutControlPageResponseLink
        '
        'LabelControl3
        '
        resources.ApplyResources(Me.LabelControl3, "LabelControl3")
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.StyleController = Me.LayoutControlPageResponseLink
        '
        'BtnEdit_ErrorLink
        '
        resources.ApplyResources(Me.BtnEdit_ErrorLink, "BtnEdit_ErrorLink")
        Me.BtnEdit_ErrorLink.Name = "BtnEdit_ErrorLink"
        Me.BtnEdit_ErrorLink.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.BtnEdit_ErrorLink.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.BtnEdit_ErrorLink.StyleController = Me.LayoutControlPageResponseLink
        '
        'LayoutControlGroup5
        '
        resources.ApplyResources(Me.LayoutControlGroup5, "LayoutControlGroup5")
        Me.LayoutControlGroup5.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup5.GroupBordersVisible = False
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem23, Me.LayoutControlItem24, Me.EmptySpaceItem7, Me.EmptySpaceItem8, Me.LayoutControlItem25})
        Me.LayoutControlGroup5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup5.Name = "Root"
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(534, 332)
        Me.LayoutControlGroup5.TextVisible = False
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.BtnEdit_OkLink
        resources.ApplyResources(Me.LayoutControlItem23, "LayoutControlItem23")
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 136)
        Me.LayoutControlItem23.Name = "LayoutControlItem23"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(514, 30)
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(229, 13)
        '
        'LayoutControlItem24
        '
        Me.LayoutControlItem24.Control = Me.BtnEdit_ErrorLink
        resources.ApplyResources(Me.LayoutControlItem24, "LayoutControlItem24")
        Me.LayoutControlItem24.Location = New System.Drawing.Point(0, 166)
        Me.LayoutControlItem24.Name = "LayoutControlItem24"
        Me.LayoutControlItem24.Size = New System.Drawing.Size(514, 45)
        Me.LayoutControlItem24.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 15, 0)
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(229, 13)
        '
        'EmptySpaceItem7
        '
        Me.EmptySpaceItem7.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem7, "EmptySpaceItem7")
        Me.EmptySpaceItem7.Location = New System.Drawing.Point(0, 0)
        Me.EmptySpaceItem7.Name = "EmptySpaceItem7"
        Me.EmptySpaceItem7.Size = New System.Drawing.Size(514, 114)
        Me.EmptySpaceItem7.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem8
        '
        Me.EmptySpaceItem8.AllowHotTrack = False
        resources.ApplyResources(Me.EmptySpaceItem8, "EmptySpaceItem8")
        Me.EmptySpaceItem8.Location = New System.Drawing.Point(0, 211)
        Me.EmptySpaceItem8.Name = "EmptySpaceItem8"
        Me.EmptySpaceItem8.Size = New System.Drawing.Size(514, 101)
        Me.EmptySpaceItem8.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem25
        '
        Me.LayoutControlItem25.Control = Me.LabelControl3
        resources.ApplyResources(Me.LayoutControlItem25, "LayoutControlItem25")
        Me.LayoutControlItem25.Location = New System.Drawing.Point(0, 114)
        Me.LayoutControlItem25.Name = "LayoutControlItem25"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(514, 22)
        Me.LayoutControlItem25.Spacing = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 5)
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem25.TextVisible = False
        '
        'PageInputTitle
        '
        Me.PageInputTitle.Controls.Add(Me.GridInputTitle)
        Me.PageInputTitle.Name = "PageInputTitle"
        resources.ApplyResources(Me.PageInputTitle, "PageInputTitle")
        '
        'GridInputTitle
        '
        resources.ApplyResources(Me.GridInputTitle, "GridInputTitle")
        Me.GridInputTitle.MainView = Me.GridViewInputTitle
        Me.GridInputTitle.Name = "GridInputTitle"
        Me.GridInputTitle.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewInputTitle})
        '
        'GridViewInputTitle
        '
        Me.GridViewInputTitle.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColID, Me.GridColName, Me.GridColTitle})
        Me.GridViewInputTitle.GridControl = Me.GridInputTitle
        Me.GridViewInputTitle.Name = "GridViewInputTitle"
        Me.GridViewInputTitle.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridViewInputTitle.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridViewInputTitle.OptionsCustomization.AllowColumnMoving = False
        Me.GridViewInputTitle.OptionsCustomization.AllowFilter = False
        Me.GridViewInputTitle.OptionsCustomization.AllowGroup = False
        Me.GridViewInputTitle.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridViewInputTitle.OptionsCustomization.AllowSort = False
        Me.GridViewInputTitle.OptionsMenu.EnableColumnMenu = False
        Me.GridViewInputTitle.OptionsMenu.EnableFooterMenu = False
        Me.GridViewInputTitle.OptionsMenu.EnableGroupPanelMenu = False
        Me.GridViewInputTitle.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.GridViewInputTitle.OptionsView.ShowGroupPanel = False
        Me.GridViewInputTitle.OptionsView.ShowPreviewRowLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'GridColID
        '
        resources.ApplyResources(Me.GridColID, "GridColID")
        Me.GridColID.Name = "GridColID"
        Me.GridColID.OptionsColumn.AllowEdit = False
        Me.GridColID.OptionsColumn.AllowFocus = False
        Me.GridColID.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColID.OptionsColumn.AllowMove = False
        Me.GridColID.OptionsColumn.ReadOnly = True
        '
        'GridColName
        '
        resources.ApplyResources(Me.GridColName, "GridColName")
        Me.GridColName.Name = "GridColName"
        Me.GridColName.OptionsColumn.AllowEdit = False
        Me.GridColName.OptionsColumn.AllowFocus = False
        Me.GridColName.OptionsColumn.AllowIncrementalSearch = False
        Me.GridColName.OptionsColumn.AllowMove = False
        Me.GridColName.OptionsColumn.AllowShowHide = False
        Me.GridColName.OptionsColumn.AllowSize = False
        '
        'GridColTitle
        '
        resources.ApplyResources(Me.GridColTitle, "GridColTitle")
        Me.GridColTitle.Name = "GridColTitle"
        '
        'Appearance
        '
        Me.Appearance.BackColor = CType(resources.GetObject("FrmWESendMailConfig.Appearance.BackColor"), System.Drawing.Color)
        Me.Appearance.Options.UseBackColor = True
        '
        'FrmWESendMailConfig
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.WizardControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.IconPng = CType(resources.GetObject("$this.IconPng"), System.Drawing.Bitmap)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmWESendMailConfig"
        Me.SaveAndRestaurePosition = False
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControl1.ResumeLayout(False)
        Me.PageStart.ResumeLayout(False)
        CType(Me.LayoutControlPageStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlPageStart.ResumeLayout(False)
        CType(Me.RadioTypeResponse.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioWithReceipt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioWithCopyEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditEnvoiEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtEditEmailAdmin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditHeader.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleSeparator1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageCopyEmail.ResumeLayout(False)
        CType(Me.LayoutControlPageCopyEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlPageCopyEmail.ResumeLayout(False)
        CType(Me.TextEditCopyhidden.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditCopy.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LB_hiddenCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LB_Copy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageFinish.ResumeLayout(False)
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.LayoutControlGroup7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlCopieEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlCopieHidden, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlReceipt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlReceiptSubject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlReceiptMsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlReceiptEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlMsgOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlMsgNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlUrlOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlUlrNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlFormLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageReceipt.ResumeLayout(False)
        CType(Me.LayoutControlPageReceipt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlPageReceipt.ResumeLayout(False)
        CType(Me.TE_ReceiptHeader.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Memo_ReceiptBody.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SimpleLabelItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageResponseMsg.ResumeLayout(False)
        CType(Me.LayoutControlPageResponseMsg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlPageResponseMsg.ResumeLayout(False)
        CType(Me.MemoEditOk.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MemoEditError.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageFormLink.ResumeLayout(False)
        CType(Me.LayoutControlPageFormLink, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlPageFormLink.ResumeLayout(False)
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageResponseLink.ResumeLayout(False)
        CType(Me.LayoutControlPageResponseLink, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControlPageResponseLink.ResumeLayout(False)
        CType(Me.BtnEdit_OkLink.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnEdit_ErrorLink.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageInputTitle.ResumeLayout(False)
        CType(Me.GridInputTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewInputTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
