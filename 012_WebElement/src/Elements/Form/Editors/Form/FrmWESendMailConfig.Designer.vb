Namespace Elements.Form.Editors.Form
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWESendMailConfig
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

    Friend WithEvents WizardControl1 As DevExpress.XtraWizard.WizardControl
    Friend WithEvents PageStart As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents PageCopyEmail As DevExpress.XtraWizard.WizardPage
    Friend WithEvents PageFinish As DevExpress.XtraWizard.CompletionWizardPage
    Friend WithEvents LayoutControlPageStart As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents TextEditEnvoiEmail As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TxtEditEmailAdmin As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditHeader As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents SimpleLabelItem1 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents SimpleSeparator1 As DevExpress.XtraLayout.SimpleSeparator
    Friend WithEvents RadioTypeResponse As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents RadioWithReceipt As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents RadioWithCopyEmail As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem4 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleLabelItem2 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents PageReceipt As DevExpress.XtraWizard.WizardPage
    Friend WithEvents PageResponseMsg As DevExpress.XtraWizard.WizardPage
    Friend WithEvents PageFormLink As DevExpress.XtraWizard.WizardPage
    Friend WithEvents LayoutControlPageCopyEmail As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LB_hiddenCopy As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents Btn_hiddenCopyDelete As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TextEditCopy As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Btn_copyAdd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TextEditCopyhidden As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Btn_hiddenCopyAdd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LB_Copy As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleLabelItem3 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents SimpleLabelItem4 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents EmptySpaceItem3 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlPageReceipt As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents TE_ReceiptHeader As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Memo_ReceiptBody As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SimpleLabelItem5 As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents EmptySpaceItem5 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlPageResponseMsg As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents MemoEditOk As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents MemoEditError As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem21 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem22 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem6 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents PageResponseLink As DevExpress.XtraWizard.WizardPage
    Friend WithEvents LayoutControlPageResponseLink As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents BtnEdit_OkLink As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents BtnEdit_ErrorLink As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LayoutControlGroup5 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem24 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem7 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents EmptySpaceItem8 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem25 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlPageFormLink As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup6 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem26 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlPageElementFormButton As CtlPageElement
    Friend WithEvents LayoutControlItem28 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CtlPageElementReceipt As CtlPageElement
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents Btn_CopyDelete As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LblSubject As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblEnvoiEmail As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlGroup7 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem27 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem29 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LblReceiptEmail As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblReceiptMsg As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblReceiptSubject As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblReceipt As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblHiddencopieEmail As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblCopieEmail As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblSenderEmail As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlItem30 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlCopieEmail As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlCopieHidden As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlReceipt As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlReceiptSubject As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlReceiptMsg As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlReceiptEmail As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LblFormButton As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblFormLink As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblUlrNo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblUrlOk As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblMsgNo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LblMsgOk As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControlMsgOk As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlMsgNo As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlUrlOk As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlUlrNo As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlFormLink As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem42 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem9 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem10 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem11 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents CtlFormLinks1 As CtlFormLinks
    Friend WithEvents LayoutControlItem31 As DevExpress.XtraLayout.LayoutControlItem
End Class
End Namespace
