' Edits the rules of a Validator in one of two modes chosen from its ElementTypeValue. For Text
' validators, a list box holds the Rule objects themselves, and the edit fields write straight
' back into the selected rule as the user types. Add, import, delete and reorder actions keep the
' list box and _Validator.Rules in step. For any other type, the form shows a checkbox and one
' error message. When the form closes, a Bool validator is reduced to zero or one rule.
Imports ZenleTro.WebElement.DataType
Imports ZenleTro.WebElement.DataType.Validator

Namespace WebElement.Editors.Form
Friend Class FrmValidator

    ''' <summary>
    ''' Every handler reads and changes this validator's Rules collection.
    ''' </summary>
    Private _Validator As Validator
    ''' <summary>
    ''' Culture key used for every read and write of localized error messages.
    ''' </summary>
    Private _Culture As String

    ''' <summary>
    ''' A Text validator gets the rule list and a form 230 high. Any other type hides the text
    ''' layout and its bar, and the form shrinks to 100.
    ''' </summary>
    Sub New(ByVal Validator As Validator, ByVal Culture As String)
        InitializeComponent()

        _Validator = Validator
        _Culture = Culture

        If _Validator.ElementTypeValue = ZenleTro.WebElement.DataType.Validator.TypeValueToValidate.Text Then
            LayoutControlItemBool.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Me.Height = 230

            LoadListBoxRules()
        Else
            LayoutControlItemTexte.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            BarTexte.Visible = False
            Me.Height = 100

            LoadBoolRule()
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds the list in collection order. An empty collection disables the editing panel
    ''' instead. SelectedValue reselects a rule after reordering, so the fields keep pointing to it.
    ''' </summary>
    Private Sub LoadListBoxRules(Optional ByVal SelectedValue As Rule = Nothing)

        ListBoxRules.Items.Clear()

        If _Validator.Rules.Count = 0 Then
            DisabledRule()
            Exit Sub
        End If

        For Each Rule As Rule In _Validator.Rules
            ListBoxRulesAddItem(Rule)
        Next

        If SelectedValue IsNot Nothing Then
            ListBoxRules.SelectedValue = SelectedValue
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' The checkbox is ticked when any rule exists, and the first rule's message is shown. Later
    ''' rules are ignored.
    ''' </summary>
    Private Sub LoadBoolRule()
        If _Validator.Rules.Count = 0 Then
            CheckEditSelect.Checked = False
            Exit Sub
        End If

        Dim Rule As Rule = _Validator.Rules(0)
        CheckEditSelect.Checked = True
        TextEditBoolErrorMsg.Text = Rule.MsgError.GetValue(_Culture)
    End Sub

    Private Sub ListBoxRulesAddItem(ByVal Rule As Rule)
        ' The Rule instance itself is the item, so SelectedValue casts back to that same object.
        ' Each add re-enables the panel that DisabledRule locked.
        Dim Index As Integer = ListBoxRules.Items.Add(Rule)

        EnableRule()

    End Sub

    ''' <summary>
    ''' Copies the selected rule into the three edit fields.
    ''' </summary>
    Private Sub CheckedListRules_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxRules.SelectedValueChanged
        If ListBoxRules.SelectedValue Is Nothing Then Exit Sub

        Dim Rule As Rule = CType(ListBoxRules.SelectedValue, Rule)

        TextEditName.Text = Rule.Name
        TextEditExpression.Text = Rule.Expression
        TextEditMsgError.Text = Rule.MsgError.GetValue(_Culture)

    End Sub

    ''' <summary>
    ''' Changes are kept without a save step. With nothing selected, the typed text is not stored.
    ''' </summary>
    Private Sub TextEditName_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextEditName.EditValueChanged
        If ListBoxRules.SelectedValue Is Nothing Then Exit Sub

        Dim Rule As Rule = CType(ListBoxRules.SelectedValue, Rule)

        Rule.Name = TextEditName.Text

    End Sub

    Private Sub TextEditExpression_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextEditExpression.EditValueChanged
        If ListBoxRules.SelectedValue Is Nothing Then Exit Sub

        Dim Rule As Rule = CType(ListBoxRules.SelectedValue, Rule)

        ' The expression is stored trimmed, while the name is stored as typed.
        Rule.Expression = TextEditExpression.Text.Trim()

    End Sub


    Private Sub TextEditMsgError_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextEditMsgError.EditValueChanged
        If ListBoxRules.SelectedValue Is Nothing Then Exit Sub

        Dim Rule As Rule = CType(ListBoxRules.SelectedValue, Rule)

        ' Only the text for _Culture is replaced. Other cultures' messages stay as they were.
        Rule.MsgError.SetValue(TextEditMsgError.Text, _Culture)

    End Sub


    Private Sub BBIDeleteRule_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDeleteRule.ItemClick
        If ListBoxRules.SelectedValue Is Nothing Then Exit Sub

        Dim Rule As Rule = CType(ListBoxRules.SelectedValue, Rule)

        ListBoxRules.Items.Remove(Rule)
        ' Removing the rule from both the list and the collection keeps them aligned. An emptied
        ' list then disables the panel.
        _Validator.Rules.Remove(Rule)

        If ListBoxRules.Items.Count = 0 Then DisabledRule()


    End Sub

    ''' <summary>
    ''' On OK, each chosen predefined rule is appended to the validator and the list. The dialog is
    ''' disposed whatever the result.
    ''' </summary>
    Private Sub BBI_Predefini_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Predefini.ItemClick

        Dim FrmValidatorBiblio As New FrmValidatorBiblio(_Culture)

        If FrmValidatorBiblio.ShowDialog() = DialogResult.OK Then
            For Each Rule As Rule In FrmValidatorBiblio.PreDefiniRules
                _Validator.Rules.Add(Rule)
                ListBoxRulesAddItem(Rule)
            Next
        End If

        FrmValidatorBiblio.Dispose()


    End Sub

    Private Sub BSINewRuleBBIEmpty_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BSINewRuleBBIEmpty.ItemClick

        ' A new rule has a resource name, an empty expression and an empty message. It is selected
        ' so the fields are ready for editing.
        Dim Rule As New Rule(My.Resources.Text.Other._0030, "", New LocalizableString())
        _Validator.Rules.Add(Rule)

        ListBoxRulesAddItem(Rule)

        ListBoxRules.SelectedValue = Rule

    End Sub

    Private Sub BBIUp_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIUp.ItemClick
        If ListBoxRules.SelectedValue Is Nothing Then Exit Sub

        Dim Rule As Rule = CType(ListBoxRules.SelectedValue, Rule)
        Dim Index As Integer

        Index = _Validator.Rules.IndexOf(Rule)

        ' The first rule cannot move up. Otherwise, a rule at index 2 is removed and reinserted at
        ' 1, then the list is rebuilt with it reselected.
        If Index = 0 Then Exit Sub

        _Validator.Rules.Remove(Rule)
        _Validator.Rules.Insert(Index - 1, Rule)

        LoadListBoxRules(Rule)

    End Sub

    Private Sub BBIDown_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDown.ItemClick
        If ListBoxRules.SelectedValue Is Nothing Then Exit Sub

        Dim Rule As Rule = CType(ListBoxRules.SelectedValue, Rule)
        Dim Index As Integer

        Index = _Validator.Rules.IndexOf(Rule)

        ' The last rule, at Count - 1, stays put. Otherwise, a rule at index 1 is reinserted at 2.
        If Index = _Validator.Rules.Count - 1 Then Exit Sub

        _Validator.Rules.Remove(Rule)
        _Validator.Rules.Insert(Index + 1, Rule)

        LoadListBoxRules(Rule)

    End Sub

    ''' <summary>
    ''' Locks the panel and blanks the fields when no rule is left to edit.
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

    Private Sub FrmValidator_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Text validators keep their rules as edited. In Bool mode, ticked keeps exactly one rule
        ' carrying the trimmed message, and unticked removes all rules.
        If _Validator.ElementTypeValue = ZenleTro.WebElement.DataType.Validator.TypeValueToValidate.Bool Then
            If CheckEditSelect.Checked Then
                Dim Rule As Rule

                ' Any non-zero Count counts as True. Reusing the first rule keeps its name and
                ' expression, while a new rule gets ".+" as its expression. Clear then Add drops
                ' any extra rules.
                If _Validator.Rules.Count Then
                    Rule = _Validator.Rules(0)
                    Rule.MsgError.SetValue(TextEditBoolErrorMsg.Text.Trim(), _Culture)
                Else
                    Rule = New Rule(My.Resources.Text.Other._0031, ".+", New LocalizableString(TextEditBoolErrorMsg.Text.Trim(), _Culture))
                End If
                _Validator.Rules.Clear()
                _Validator.Rules.Add(Rule)

            Else
                _Validator.Rules.Clear()
            End If
        End If

        ' The form reports OK on every close, whatever way it was closed.
        DialogResult = Windows.Forms.DialogResult.OK

    End Sub
End Class
End Namespace
