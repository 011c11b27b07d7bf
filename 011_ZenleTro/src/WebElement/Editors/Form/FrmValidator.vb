' Dialog that edits a validator's rule list in place, in one of two modes chosen once in the
' constructor from the validator's value type. In text mode, a list box shows the same Rule
' instances held in `_Validator.Rules`, and the editor handlers write each change straight into
' the selected rule as the user types. Moving, adding and deleting update both the list box and
' `Rules`. In boolean mode, a checkbox and one message box stand for at most one rule, and that
' rule is only built when OK is clicked.
Imports DevExpress.Utils.Controls

Namespace WebElement.Editors.Form
Friend NotInheritable Class FrmValidator
    Inherits zenleTro.OEXtraForm


    ''' <summary>
    ''' Validator whose `Rules` collection is changed directly. The list box items are references to
    ''' these same Rule objects, not copies.
    ''' </summary>
    Private _Validator As DataType.Validator
    ''' <summary>
    ''' Culture key used for every read and write of a rule's localized error message. Messages in
    ''' other cultures are left untouched.
    ''' </summary>
    Private _Culture As String

    Public Sub New(Validator As DataType.Validator, Culture As String)

        InitializeComponent()
        _Validator = Validator
        _Culture = Culture
        FixeSize = True
        ' Any value type other than Text is handled as boolean mode. Each branch hides the other
        ' mode's layout item and shrinks the form to close the gap.
        If _Validator.ElementTypeValue = DataType.Validator.TypeValueToValidate.Text Then
            LayoutControlItemBool.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Me.Height -= 60
            LoadListBoxRules()
        Else
            LayoutControlItemTexte.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            BarTexte.Visible = False
            Me.Height = Me.Height - 200
            LoadBoolRule()
        End If
    End Sub


#Region "Texte"

    ''' <summary>
    ''' Rebuilds the list from `Rules` in collection order, so the list always mirrors the current
    ''' order. The optional rule is reselected after a move. With no rules, the panel is disabled
    ''' and the method returns before any selection.
    ''' </summary>
    Private Sub LoadListBoxRules(Optional SelectedValue As DataType.Validator.Rule = Nothing)
        ListBoxRules.Items.Clear()
        If _Validator.Rules.Count = 0 Then
            DisabledRule()
            Exit Sub
        Else
            For Each Rule As DataType.Validator.Rule In _Validator.Rules
                ListBoxRulesAddItem(Rule)
            Next
        End If

        If SelectedValue IsNot Nothing Then ListBoxRules.SelectedValue = SelectedValue
    End Sub

#End Region

#Region "Bool"

    ''' <summary>
    ''' Boolean mode shows the box as checked whenever a rule exists, and shows only the first
    ''' rule's message.
    ''' </summary>
    Private Sub LoadBoolRule()
        If _Validator.Rules.Count = 0 Then
            CheckEditSelect.Checked = False
        Else
            Dim rule = _Validator.Rules(0)
            CheckEditSelect.Checked = True
            TextEditBoolErrorMsg.Text = rule.MsgError.GetValue(_Culture)
        End If
    End Sub

#End Region


#Region "Liste des rules"

    ''' <summary>
    ''' Adding any rule enables the editor panel again after it was disabled by an empty list.
    ''' </summary>
    Private Sub ListBoxRulesAddItem(rule As DataType.Validator.Rule)
        ListBoxRules.Items.Add(rule)
        EnableRule()
    End Sub

    ''' <summary>
    ''' Setting these texts raises the EditValueChanged handlers below, which write the values back
    ''' into the same rule. As a result, loading a rule whose expression has surrounding spaces
    ''' stores it trimmed.
    ''' </summary>
    Private Sub CheckedListRules_SelectedValueChanged(sender As Object, e As EventArgs) Handles ListBoxRules.SelectedValueChanged
        If ListBoxRules.SelectedValue IsNot Nothing Then
            Dim Rule As DataType.Validator.Rule = ListBoxRules.SelectedValue
            TextEditName.Text = Rule.Name
            TextEditExpression.Text = Rule.Expression
            TextEditMsgError.Text = Rule.MsgError.GetValue(_Culture)
        End If
    End Sub

    Private Sub TextEditName_EditValueChanged(sender As Object, e As EventArgs) Handles TextEditName.EditValueChanged
        If ListBoxRules.SelectedValue IsNot Nothing Then
            Dim rule As DataType.Validator.Rule = ListBoxRules.SelectedValue
            rule.Name = TextEditName.Text
        End If
    End Sub

    Private Sub TextEditExpression_EditValueChanged(sender As Object, e As EventArgs) Handles TextEditExpression.EditValueChanged
        If ListBoxRules.SelectedValue IsNot Nothing Then
            Dim rule As DataType.Validator.Rule = ListBoxRules.SelectedValue
            ' Only the expression is trimmed; the name is stored exactly as typed.
            rule.Expression = TextEditExpression.Text.Trim
        End If
    End Sub

    Private Sub TextEditMsgError_EditValueChanged(sender As Object, e As EventArgs) Handles TextEditMsgError.EditValueChanged
        If ListBoxRules.SelectedValue IsNot Nothing Then
            Dim rule As DataType.Validator.Rule = ListBoxRules.SelectedValue
            rule.MsgError.SetValue(TextEditMsgError.Text, _Culture)
        End If
    End Sub

    ''' <summary>
    ''' Removes the rule from both the list box and `Rules` to keep them in step. Deleting the last
    ''' rule disables and clears the panel.
    ''' </summary>
    Private Sub BBIDeleteRule_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDeleteRule.ItemClick
        If ListBoxRules.SelectedValue IsNot Nothing Then
            Dim rule As DataType.Validator.Rule = ListBoxRules.SelectedValue
            ListBoxRules.Items.Remove(rule)
            _Validator.Rules.Remove(rule)
            If ListBoxRules.Items.Count = 0 Then
                DisabledRule()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rules chosen in the library dialog are appended after the existing ones, in the order
    ''' returned. The dialog is disposed by hand because a form shown with ShowDialog is not
    ''' disposed when it closes.
    ''' </summary>
    Private Sub BBI_Predefini_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Predefini.ItemClick
        Dim ValidFrm As New FrmValidatorBiblio(_Culture)

        If ValidFrm.ShowDialog = DialogResult.OK Then
            For Each rule As DataType.Validator.Rule In ValidFrm.PreDefiniRules
                _Validator.Rules.Add(rule)
                ListBoxRulesAddItem(rule)
            Next
        End If
        ValidFrm.Dispose()
    End Sub

    ''' <summary>
    ''' Selecting the new rule loads its default name, empty expression and empty message into the
    ''' editors.
    ''' </summary>
    Private Sub BSINewRuleBBIEmpty_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BSINewRuleBBIEmpty.ItemClick
        'New rule
        Dim rule = New DataType.Validator.Rule(My.Resources.Text.Other._0030, "", New DataType.LocalizableString)
        _Validator.Rules.Add(rule)
        ListBoxRulesAddItem(rule)
        ListBoxRules.SelectedValue = rule
    End Sub


    ''' <summary>
    ''' Example: a rule at index 2 is removed and reinserted at 1, then the list is rebuilt with it
    ''' selected. A rule at index 0 stays where it is.
    ''' </summary>
    Private Sub BBIUp_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIUp.ItemClick
        If ListBoxRules.SelectedValue IsNot Nothing Then
            Dim Rule As DataType.Validator.Rule = ListBoxRules.SelectedValue
            Dim index As Integer = _Validator.Rules.IndexOf(Rule)
            If index = 0 Then
                Exit Sub
            End If
            _Validator.Rules.Remove(Rule)
            _Validator.Rules.Insert(index - 1, Rule)
            LoadListBoxRules(Rule)
        End If
    End Sub

    Private Sub BBIDown_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDown.ItemClick
        If ListBoxRules.SelectedValue IsNot Nothing Then
            Dim Rule As DataType.Validator.Rule = ListBoxRules.SelectedValue
            Dim index As Integer = _Validator.Rules.IndexOf(Rule)
            ' The last rule cannot move further down.
            If index = _Validator.Rules.Count - 1 Then
                Exit Sub
            End If
            _Validator.Rules.Remove(Rule)
            _Validator.Rules.Insert(index + 1, Rule)
            LoadListBoxRules(Rule)
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Clearing the editors while nothing is selected does not touch any rule, because every change
    ''' handler checks for a selection first.
    ''' </summary>
    Private Sub DisabledRule()
        PanelRule.Enabled = False
        TextEditName.Text = ""
        TextEditExpression.Text = ""
        TextEditMsgError.Text = ""
    End Sub

    Private Sub EnableRule()
        PanelRule.Enabled = True
    End Sub

    Private Sub FrmValidator_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

#Region "Bouttons"


    ''' <summary>
    ''' Text-mode edits are already in the rules, so OK only commits boolean mode. Checked leaves
    ''' exactly one rule: the existing first rule with its updated message, or a new rule with
    ''' expression ".+". Unchecked leaves no rules.
    ''' </summary>
    Private Sub Btn_ok_Click(sender As Object, e As EventArgs) Handles Btn_ok.Click

        If _Validator.ElementTypeValue = DataType.Validator.TypeValueToValidate.Bool Then
            If CheckEditSelect.Checked = True Then
                Dim Rule As DataType.Validator.Rule
                If _Validator.Rules.Count <> 0 Then
                    Rule = _Validator.Rules(0)
                    Rule.MsgError.SetValue(TextEditBoolErrorMsg.Text.Trim, _Culture)
                Else
                    Rule = New DataType.Validator.Rule(My.Resources.Text.Other._0031, ".+", New DataType.LocalizableString(TextEditBoolErrorMsg.Text.Trim, _Culture))
                End If
                _Validator.Rules.Clear()
                _Validator.Rules.Add(Rule)
            Else
                _Validator.Rules.Clear()
            End If
        End If

        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Cancel only sets the result. Changes already written into rules and `Rules` in text mode
    ''' stay in place.
    ''' </summary>
    Private Sub Btn_cancel_Click(sender As Object, e As EventArgs) Handles Btn_cancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

#End Region


End Class
End Namespace
