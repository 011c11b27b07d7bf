' Edits a WESendFormConfig, which describes how a page element submits a form: the HTTP method,
' the target, the encoding, the action link, the submit and cancel buttons, the validation flag
' and the input elements to send. The constructor fills the three combos and then shows the stored
' values, so each combo index equals the stored enum number. Leaving the start page checks the
' action link and checks that submit and cancel differ. Leaving the element page requires at least
' one element and then builds the finish-page summary. Finish writes the controls back into the
' caller's object and returns OK.
Imports DevExpress.XtraWizard
Imports zenleTro.WebElement.Elements

Namespace WebElement.ElementWECommon.Form.Forms
Public Class FrmWESendFormConfig
    ''' <summary>
    ''' Holds the object passed by the caller, not a copy, so Save and the link button change the
    ''' caller's config directly.
    ''' </summary>
    Private _SendFormConfig As WESendFormConfig
    Public ReadOnly Property SendFormConfig As WESendFormConfig
        Get
            Return _SendFormConfig
        End Get
    End Property

    ''' <summary>
    ''' Taken from the element's page in the constructor and passed to the link picker and to
    ''' LinkGet after a new link is chosen.
    ''' </summary>
    Private Property Culture As String
    Private Property Element As ElementBase

    Public Sub New(sendFormConfigParam As WESendFormConfig, element As ElementBase)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _SendFormConfig = sendFormConfigParam
        ' The element and its Page must be set, because the culture is read from them before
        ' anything else.
        _Culture = element.Page.Culture
        _Element = element

        ' The combos must be filled before DisplayData, so the indexes set there have items to
        ' point at.
        FillComboMethod()
        FillComboTarget()
        FillComboEnctype()
        DisplayData()
    End Sub

    Private Sub DisplayData()
        ' Index and enum value match because the Fill methods add items in enum order; for
        ' example, Enctype multipart_form_data (1) selects the second item, "multipart/form-data".
        ComboMethod.SelectedIndex = SendFormConfig.Method
        ComboTarget.SelectedIndex = SendFormConfig.Target
        ComboEnctype.SelectedIndex = SendFormConfig.Enctype
        ' The first display resolves the link with "Current", while BtnUrl_ButtonClick uses the
        ' stored Culture.
        BtnUrl.EditValue = _Element.LinkGet(SendFormConfig.Action, "Current")
        RadioValidation.EditValue = SendFormConfig.Validator


        ' These are the element types offered as submit and cancel buttons; the two pickers differ
        ' only in their last argument.
        Dim listTypeName As New List(Of String)
        listTypeName.Add("WEButton")
        listTypeName.Add("WELinkButton")
        listTypeName.Add("WELinkImage")
        listTypeName.Add("WEImage")
        listTypeName.Add("WELabel")
        CtlPageSubmit.Initialize(_Element.Page, listTypeName, SendFormConfig.FormLinks.ButtonSubmitID, False)
        CtlPageCancel.Initialize(_Element.Page, listTypeName, SendFormConfig.FormLinks.ButtonCancelID, True)

        ' These are the element types offered as form inputs; the two upload types are the ones
        ' CompletePageFinish detects by their "WEUploadFiles" prefix.
        Dim listTypeNameForm As New List(Of String)
        listTypeNameForm.Add("WECheckBox")
        listTypeNameForm.Add("WEListBox")
        listTypeNameForm.Add("WERadioButtonList")
        listTypeNameForm.Add("WETextArea")
        listTypeNameForm.Add("WETextBox")
        listTypeNameForm.Add("WEUploadFiles")
        listTypeNameForm.Add("WECheckBox2")
        listTypeNameForm.Add("WEListBox2")
        listTypeNameForm.Add("WERadioButtonList2")
        listTypeNameForm.Add("WETextArea2")
        listTypeNameForm.Add("WETextBox2")
        listTypeNameForm.Add("WEUploadFiles2")
        listTypeNameForm.Add("WECaptcha")
        listTypeNameForm.Add("WECaptcha2")
        listTypeNameForm.Add("WEGoogleCaptcha")

        CtlFormElement.Initialize(_Element.Page, listTypeNameForm, SendFormConfig.FormLinks.ElementsID)

    End Sub

    Private Sub FillComboMethod()

        ' The second argument is the value that Save casts to EnuMethod.
        ComboMethod.Properties.Items.Add(New ComboBoxItem("Post", 0))
        ComboMethod.Properties.Items.Add(New ComboBoxItem("Get", 1))
    End Sub

    Private Sub FillComboTarget()
        ' The localized labels are added in the order of EnuTarget, TSelf through TTop, with
        ' values 0 to 3.
        ComboTarget.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.WECommonLocalizable._0160, 0))
        ComboTarget.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.WECommonLocalizable._0161, 1))
        ComboTarget.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.WECommonLocalizable._0162, 2))
        ComboTarget.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.WECommonLocalizable._0163, 3))
    End Sub


    Private Sub FillComboEnctype()
        ' CompletePageFinish compares the label text with "multipart/form-data", so changing these
        ' texts changes that check.
        ComboEnctype.Properties.Items.Add(New ComboBoxItem("text/plain", 0))
        ComboEnctype.Properties.Items.Add(New ComboBoxItem("multipart/form-data", 1))
        ComboEnctype.Properties.Items.Add(New ComboBoxItem("application/x-www-form-urlencoded", 2))
    End Sub

    ''' <summary>
    ''' Fills the summary labels from the current controls without touching the config.
    ''' </summary>
    Private Sub CompletePageFinish()
        Dim haveFile As Boolean = False
        Dim listString As String = String.Empty
        LblName.Text = Element.Name
        LblAction.Text = BtnUrl.Text
        LblMethod.Text = DirectCast(ComboMethod.EditValue, ComboBoxItem).Text
        LblTarget.Text = DirectCast(ComboTarget.EditValue, ComboBoxItem).Text
        LblEnctype.Text = DirectCast(ComboEnctype.EditValue, ComboBoxItem).Text
        LblSubmitID.Text = CtlPageSubmit.SelectElementID
        LblCancelID.Text = CtlPageCancel.SelectElementID

        LblValidator.Text = RadioValidation.EditValue
        ' The key is the element ID and the value is its type name; with IDs "a" and "b" the label
        ' reads " a b", with a leading space.
        For Each elementID As KeyValuePair(Of String, String) In CtlFormElement.ListSelectElementID

            If elementID.Value.StartsWith("WEUploadFiles") Then
                haveFile = True
            End If

            listString &= " " & elementID.Key
        Next
        LblElementsID.Text = listString

        ' This only shows an info message and does not block the wizard; it fires when an upload
        ' element is chosen and either the encoding is not multipart or the method is not Post,
        ' and it depends on the label texts "Post" and "multipart/form-data".
        If haveFile And (LblEnctype.Text <> "multipart/form-data" Or LblMethod.Text <> "Post") Then
            zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.WECommonLocalizable._0164,
                                                      Modules.ModMsgBox.MsgBoxType.Info, "")
        End If

    End Sub

    ''' <summary>
    ''' Each ComboBoxItem value is cast back to its enum, and the FormLinks getter returns one
    ''' instance, so all three ID assignments land on the same object.
    ''' </summary>
    Private Sub Save()
        SendFormConfig.Method = CType(DirectCast(ComboMethod.EditValue, ComboBoxItem).Value, WESendFormConfig.EnuMethod)
        SendFormConfig.Target = CType(DirectCast(ComboTarget.EditValue, ComboBoxItem).Value, WESendFormConfig.EnuTarget)
        SendFormConfig.Enctype = CType(DirectCast(ComboEnctype.EditValue, ComboBoxItem).Value, WESendFormConfig.EnuEnctype)
        SendFormConfig.FormLinks.ButtonCancelID = CtlPageCancel.SelectElementID
        SendFormConfig.FormLinks.ButtonSubmitID = CtlPageSubmit.SelectElementID
        SendFormConfig.FormLinks.ElementsID = CtlFormElement.ListSelectElementID
        SendFormConfig.FormLinks = SendFormConfig.FormLinks
        SendFormConfig.FormName = Element.Name
        SendFormConfig.Validator = RadioValidation.EditValue


        ' Setting DialogResult on a modal form closes it and gives OK to the caller.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub WizardControl1_SelectedPageChanging(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles PageFinish.SelectedPageChanging

        ' Only forward moves are checked; backward moves go to an empty handler.
        If (e.Direction = Direction.Forward) Then
            ForwardAction(e)
        Else
            BackwardAction(e)
        End If
    End Sub

    Private Sub ForwardAction(ByRef e As WizardPageChangingEventArgs)

        ' PrevPage is the page being left, and setting e.Page back to it keeps the wizard on that
        ' page.
        Select Case e.PrevPage.Name
            Case "PageStart"
                ' An empty action passes only when its link type is CurrentPage; any other empty
                ' link stops the wizard with an error.
                If SendFormConfig.Action.IsEmpty(Nothing) Then
                    If Not SendFormConfig.Action.GetLinkType(Nothing) = zenleTro.WebElement.LinksManager.Link.EnuLinkType.CurrentPage Then
                        zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.WECommonLocalizable._0165,
                                                      Modules.ModMsgBox.MsgBoxType.Err, "")
                        e.Page = e.PrevPage
                        Return
                    End If
                End If

                ' Two pickers with nothing selected also compare equal, which blocks the wizard as
                ' well.
                If CtlPageCancel.SelectElementID = CtlPageSubmit.SelectElementID Then
                    zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.WECommonLocalizable._0166,
                                                      Modules.ModMsgBox.MsgBoxType.Err, "")
                    e.Page = e.PrevPage
                    Return
                End If
            Case "SelectElementPage"
                If CtlFormElement.ListSelectElementID.Count = 0 Then
                    zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.WECommonLocalizable._0167,
                                                      Modules.ModMsgBox.MsgBoxType.Err, "")
                    e.Page = e.PrevPage
                    Return
                End If

                ' The summary is built only when leaving this page, so the finish page shows the
                ' values as they were at that moment.
                CompletePageFinish()
            Case "PageFinish"

        End Select
    End Sub

    Private Sub BackwardAction(ByRef e As WizardPageChangingEventArgs)

    End Sub

    ''' <summary>
    ''' The getter creates an empty Link when needed, so the picker gets the current action.
    ''' </summary>
    Private Sub BtnUrl_ButtonClick(sender As Object, e As EventArgs) Handles BtnUrl.ButtonClick
        Dim frmLink As zenleTro.WebElement.Editors.Form.FrmSelectLink

        If SendFormConfig.Action IsNot Nothing Then
            frmLink = New zenleTro.WebElement.Editors.Form.FrmSelectLink(_Culture, SendFormConfig.Action)
        Else
            frmLink = New zenleTro.WebElement.Editors.Form.FrmSelectLink(_Culture)
        End If

        ' Only a Yes result is accepted, and the link is stored in the config at once, so a later
        ' Cancel leaves the new action in place.
        If frmLink.ShowDialog = DialogResult.Yes Then
            Dim link As zenleTro.WebElement.LinksManager.Link = frmLink.SelectedLink
            SendFormConfig.Action = link
            BtnUrl.Text = _Element.LinkGet(link, Culture)
        End If

    End Sub

    ''' <summary>
    ''' Finish is the only path that copies the combo, picker and radio values into the config.
    ''' </summary>
    Private Sub PageFinish_FinishClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles PageFinish.FinishClick
        Save()
    End Sub
    Private Sub PageFinish_CancelClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles PageFinish.CancelClick
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Binary serialization also needs the Link and FormLinks field types to be serializable.
    ''' </summary>
    <Serializable()>
    Public Class WESendFormConfig
        Private _Action As zenleTro.WebElement.LinksManager.Link
        Private _FormLinks As zenleTro.WebElement.DataType.FormLinks

        Public Sub New()
        End Sub

        ''' <summary>
        ''' An empty Link is created on first read, so readers get Nothing only if they assign
        ''' Nothing and read in between; the next read replaces it.
        ''' </summary>
        Public Property Action As zenleTro.WebElement.LinksManager.Link
            Get
                If _Action Is Nothing Then
                    _Action = New zenleTro.WebElement.LinksManager.Link()
                End If
                Return _Action
            End Get
            Set(value As zenleTro.WebElement.LinksManager.Link)
                _Action = value
            End Set
        End Property

        Public Property FormName As String

        Public Property Method As EnuMethod

        Public Property Enctype As EnuEnctype

        Public Property Target As EnuTarget

        ''' <summary>
        ''' This works the same way as Action: an empty FormLinks is created on first read.
        ''' </summary>
        Public Property FormLinks As zenleTro.WebElement.DataType.FormLinks
            Get
                If _FormLinks Is Nothing Then
                    _FormLinks = New zenleTro.WebElement.DataType.FormLinks()
                End If
                Return _FormLinks
            End Get
            Set(value As zenleTro.WebElement.DataType.FormLinks)
                _FormLinks = value
            End Set
        End Property

        Public Property Validator As Boolean

        ''' <summary>
        ''' The wizard never reads or writes this flag, so it keeps whatever value the caller set.
        ''' </summary>
        Public Property KeepURLParams As Boolean

        ''' <summary>
        ''' The numeric values must match the combo item order and values in the Fill methods,
        ''' because DisplayData uses them as indexes.
        ''' </summary>
        Public Enum EnuEnctype As Short
            text_plain = 0
            multipart_form_data = 1
            application_x_www_form_urlencoded = 2
        End Enum

        Public Enum EnuMethod As Short
            MPost = 0
            MGet = 1
        End Enum

        Public Enum EnuTarget As Short
            TSelf = 0
            TBlank = 1
            TParent = 2
            TTop = 3
        End Enum
    End Class

End Class

End Namespace
