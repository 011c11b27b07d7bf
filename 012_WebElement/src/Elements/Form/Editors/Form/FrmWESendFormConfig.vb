' A wizard dialog that edits a WESendFormConfig for a form element. The constructor fills the
' method, target and enctype combos, then DisplayData loads the current config into the controls.
' As the user moves forward, ForwardAction checks the page being left and can keep the user on it;
' after the element page, CompletePageFinish fills a summary. Finish runs Save, which copies the
' control values into the config and sets DialogResult to OK, while Cancel sets Cancel and closes.
' The Action link is stored in the config as soon as it is picked, not at Save.
Imports WebElement.Elements.Form

Namespace Elements.Form.Editors.Form
Public Class FrmWESendFormConfig

#Region "Declare"

    ''' <summary>
    ''' The getter creates an empty config when none is held, so a config of Nothing passed to the
    ''' constructor still gives the wizard an object to read and write.
    ''' </summary>
    Public Property SendFormConfig As WESendFormConfig
        Get
            If _SendFormConfig Is Nothing Then
                _SendFormConfig = New WESendFormConfig
            End If
            Return _SendFormConfig
        End Get
        Set(ByVal value As WESendFormConfig)
            _SendFormConfig = value
        End Set
    End Property
    Private _SendFormConfig As WESendFormConfig

    Private Property Culture As String
        Get
            Return _Culture
        End Get
        Set(ByVal value As String)
            _Culture = value
        End Set
    End Property
    Private _Culture As String

    Private Property Element As zenleTro.WebElement.Elements.ElementBase
        Get
            Return _Element
        End Get
        Set(ByVal value As zenleTro.WebElement.Elements.ElementBase)
            _Element = value
        End Set
    End Property
    Private _Element As zenleTro.WebElement.Elements.ElementBase

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The combos must be filled before DisplayData sets their SelectedIndex; on an empty item list
    ''' those indexes would be out of range.
    ''' </summary>
    Public Sub New(ByVal sendFormConfig As WESendFormConfig, ByVal culture As String, ByVal element As zenleTro.WebElement.Elements.ElementBase)
        InitializeComponent()
        _SendFormConfig = sendFormConfig
        _Culture = culture
        _Element = element
        FillComboMethod()
        FillComboTarget()
        FillComboEnctype()
        DisplayData()
    End Sub

#End Region

#Region "Events"

    Private Sub DisplayData()
        ' In each combo, the item at position n carries Value n. The enum number stored in the
        ' config therefore doubles as the list index here, and Save converts back through the
        ' item's Value. For example, Enctype 1 selects "multipart/form-data" and saves as 1 again.
        ComboMethod.SelectedIndex = SendFormConfig.Method
        ComboTarget.SelectedIndex = SendFormConfig.Target
        ComboEnctype.SelectedIndex = SendFormConfig.Enctype
        ' The link text is resolved with the culture argument "Current", whereas
        ' BtnUrl_ButtonClick passes the Culture field.
        BtnUrl.EditValue = _Element.GetLink(SendFormConfig.Action, "Current", False)
        RadioValidation.EditValue = SendFormConfig.Validator

        ' The submit and cancel pickers offer only these four element types and start from the IDs
        ' already stored in FormLinks.
        Dim listElementDestination As New List(Of String)
        listElementDestination.Add("WEButton")
        listElementDestination.Add("WELinkButton")
        listElementDestination.Add("WELinkImage")
        listElementDestination.Add("WEImage")
        CtlPageSubmit.Initialize(_Element.Page, listElementDestination, SendFormConfig.FormLinks.ButtonSubmitID, False)
        CtlPageCancel.Initialize(_Element.Page, listElementDestination, SendFormConfig.FormLinks.ButtonCancelID, True)

        ' The selection from this picker becomes FormLinks.ElementsID, a set of pairs read in
        ' CompletePageFinish with Key as the element ID and Value as its type name.
        Dim listElementForm As New List(Of String)
        listElementForm.Add("WECheckBox")
        listElementForm.Add("WEListBox")
        listElementForm.Add("WERadioButtonList")
        listElementForm.Add("WETextArea")
        listElementForm.Add("WETextBox")
        listElementForm.Add("WEUploadFiles")
        listElementForm.Add("WECaptcha")
        CtlFormElement.Initialize(_Element.Page, listElementForm, SendFormConfig.FormLinks.ElementsID)
    End Sub

    Private Sub FillComboMethod()
        ComboMethod.Properties.Items.Add(New zenleTro.ComboBoxItem("Post", CInt(0)))
        ComboMethod.Properties.Items.Add(New zenleTro.ComboBoxItem("Get", CInt(1)))
    End Sub

    Private Sub FillComboTarget()
        ComboTarget.Properties.Items.Add(New zenleTro.ComboBoxItem(My.Resources.text.LocalizableFormAndConverter._0160, CInt(0)))
        ComboTarget.Properties.Items.Add(New zenleTro.ComboBoxItem(My.Resources.text.LocalizableFormAndConverter._0161, CInt(1)))
        ComboTarget.Properties.Items.Add(New zenleTro.ComboBoxItem(My.Resources.text.LocalizableFormAndConverter._0162, CInt(2)))
        ComboTarget.Properties.Items.Add(New zenleTro.ComboBoxItem(My.Resources.text.LocalizableFormAndConverter._0163, CInt(3)))
    End Sub

    Private Sub FillComboEnctype()
        ComboEnctype.Properties.Items.Add(New zenleTro.ComboBoxItem("text/plain", CInt(0)))
        ComboEnctype.Properties.Items.Add(New zenleTro.ComboBoxItem("multipart/form-data", CInt(1)))
        ComboEnctype.Properties.Items.Add(New zenleTro.ComboBoxItem("application/x-www-form-urlencoded", CInt(2)))
    End Sub

    ''' <summary>
    ''' Fills the read-only labels of the finish page from the current control values, before
    ''' anything is saved.
    ''' </summary>
    Private Sub CompletePageFinish()
        Dim hasUploadFiles As Boolean
        Dim selectIDElement As String = String.Empty

        LblName.Text = Element.Name
        LblAction.Text = BtnUrl.Text
        LblMethod.Text = CType(ComboMethod.EditValue, zenleTro.ComboBoxItem).Text
        LblTarget.Text = CType(ComboTarget.EditValue, zenleTro.ComboBoxItem).Text
        LblEnctype.Text = CType(ComboEnctype.EditValue, zenleTro.ComboBoxItem).Text
        LblSubmitID.Text = CtlPageSubmit.SelectElementId
        LblCancelID.Text = CtlPageCancel.SelectElementId
        LblValidator.Text = RadioValidation.EditValue

        ' Builds a space-separated ID list and notes whether any selected element is an upload.
        ' For example, selecting "txt1" and "up1" gives " txt1 up1" with a leading space and sets
        ' hasUploadFiles.
        For Each ID As KeyValuePair(Of String, String) In CtlFormElement.ListSelectElementID
            If ID.Value = "WEUploadFiles" Then hasUploadFiles = True
            selectIDElement += " " + ID.Key
        Next
        LblElementsID.Text = selectIDElement

        ' Uploads need multipart/form-data sent by Post. This compares the fixed item texts shown
        ' in the labels and only informs the user; it does not stop the wizard.
        If CBool(hasUploadFiles And (LblEnctype.Text <> "multipart/form-data" Or LblMethod.Text <> "Post")) Then
            Dim errorMsg As String() = {My.Resources.text.LocalizableFormAndConverter._0164}
            zenleTro.Modules.ModMsgBox.OEMsgBox(String.Concat(errorMsg), zenleTro.Modules.ModMsgBox.MsgBoxType.information, "")
        End If
    End Sub

    ''' <summary>
    ''' Action is not written here because BtnUrl_ButtonClick already stored it. FormName is always
    ''' taken from the element being edited.
    ''' </summary>
    Private Sub Save()
        SendFormConfig.Method = CType(CType(ComboMethod.EditValue, zenleTro.ComboBoxItem).Value, WebElement.Elements.Form.WESendFormConfig.EnuMethod)
        SendFormConfig.Target = CType(CType(ComboTarget.EditValue, zenleTro.ComboBoxItem).Value, WebElement.Elements.Form.WESendFormConfig.EnuTarget)
        SendFormConfig.Enctype = CType(CType(ComboEnctype.EditValue, zenleTro.ComboBoxItem).Value, WebElement.Elements.Form.WESendFormConfig.EnuEnctype)
        SendFormConfig.FormLinks.ButtonCancelID = CtlPageCancel.SelectElementId
        SendFormConfig.FormLinks.ButtonSubmitID = CtlPageSubmit.SelectElementId
        SendFormConfig.FormLinks.ElementsID = CtlFormElement.ListSelectElementID
        SendFormConfig.FormName = Element.Name
        SendFormConfig.Validator = RadioValidation.EditValue
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Only forward moves are validated; backward moves go to BackwardAction, which does nothing.
    ''' </summary>
    Private Sub WizardControl1_SelectedPageChanging(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles PageFinish.SelectedPageChanging
        If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
            ForwardAction(e)
        Else
            BackwardAction(e)
        End If
    End Sub

    ''' <summary>
    ''' Setting e.Page to e.PrevPage cancels the move by keeping the user on the page being left.
    ''' </summary>
    Private Sub ForwardAction(ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)
        Select Case e.PrevPage.Name
            Case "PageStart"
                ' The start page requires an action link and different submit and cancel element
                ' IDs.
                If SendFormConfig.Action.IsEmpty(Nothing) Then
                    zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.text.LocalizableFormAndConverter._0165, zenleTro.Modules.ModMsgBox.MsgBoxType.warning, "")
                    e.Page = e.PrevPage
                ElseIf CtlPageCancel.SelectElementId = CtlPageSubmit.SelectElementId Then
                    zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.text.LocalizableFormAndConverter._0166, zenleTro.Modules.ModMsgBox.MsgBoxType.warning, "")
                    e.Page = e.PrevPage
                End If
            Case "SelectElementPage"
                ' At least one form element must be chosen. The summary is rebuilt on each forward
                ' pass, so it reflects the latest selection.
                If CtlFormElement.ListSelectElementID.Count = 0 Then
                    zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.text.LocalizableFormAndConverter._0167, zenleTro.Modules.ModMsgBox.MsgBoxType.warning, "")
                    e.Page = e.PrevPage
                Else
                    CompletePageFinish()
                End If
            Case "PageFinish"

        End Select
    End Sub

    Private Sub BackwardAction(ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)

    End Sub

    Private Sub BtnUrl_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnUrl.ButtonClick
        ' The picker is opened with the dialog's culture, and only a DialogResult of Yes is taken
        ' as a choice; any other result leaves the config unchanged.
        Dim frmLinks As New zenleTro.WebElement.Editors.Form.FrmSelectLink(_Culture)
        If frmLinks.ShowDialog = Windows.Forms.DialogResult.Yes Then
            Dim link As zenleTro.WebElement.LinksManager.Link = frmLinks.SelectedLink
            SendFormConfig.Action = link
            BtnUrl.Text = _Element.GetLink(link, Culture, False)
        End If
    End Sub

    Private Sub PageFinish_FinishClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PageFinish.FinishClick
        Save()
    End Sub

    Private Sub PageFinish_CancelClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PageFinish.CancelClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

End Class
End Namespace
