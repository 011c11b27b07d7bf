' Loads a WeSendMailConfig into the editor controls for one culture. The constructor stores the
' config, culture and element before calling DisplayData, which reads all three. Culture-dependent
' texts come from GetValue(_Culture). Comma-separated copy addresses become list items, and the
' response links are shown through the element's GetLink. Three element pickers are then set up on
' the element's page, each limited to a list of element type names.
Imports WebElement.Elements.Form.Editors.Forms
Imports DevExpress.Utils
Namespace Elements.Form.Editors.Form
Partial Public Class FrmWESendMailConfig
    Inherits zenleTro.OEXtraForm

#Region " Code généré par le Concepteur Windows Form "

#End Region

    '----------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Setting this after construction does not refresh the controls, because DisplayData runs only
    ''' from the constructor.
    ''' </summary>
    Public Property SendMailConfig() As WeSendMailConfig
        Get
            Return _SendMailConfig
        End Get
        Set(ByVal Value As WeSendMailConfig)
            _SendMailConfig = Value
        End Set
    End Property
    Private _Culture As String = ""
    '----------------------------------------------------------------------------------------------
    Public Sub New(ByVal config As WeSendMailConfig, ByVal culture As String, ByRef element As zenleTro.WebElement.Elements.ElementBase)
        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent()
        _SendMailConfig = config
        _Culture = culture
        _Element = element
        DisplayData()
    End Sub

    Private Sub DisplayData()


        ' AdminEmail, the copy lists and the receipt texts are read per culture, while Subject and
        ' ReturnEmail are plain strings used as they are.
        TxtEditEmailAdmin.Text = _SendMailConfig.SendMailInfo.AdminEmail.GetValue(_Culture)
        TextEditHeader.Text = _SendMailConfig.SendMailInfo.Subject
        TextEditEnvoiEmail.Text = _SendMailConfig.SendMailInfo.ReturnEmail

        Dim copyEmail As String = _SendMailConfig.SendMailInfo.CopyEmail.GetValue(_Culture)
        Dim copycacheEmail As String = _SendMailConfig.SendMailInfo.CopycacheEmail.GetValue(_Culture)

        If Not String.IsNullOrEmpty(copyEmail) Then
            RadioWithCopyEmail.EditValue = True
            For Each email As String In copyEmail.Split(","c)
                LB_Copy.Items.Add(email)
            Next
          Else
            Me.Btn_CopyDelete.Enabled = False
        End If

        If Not String.IsNullOrEmpty(copycacheEmail) Then
            ' Copy and hidden-copy addresses share RadioWithCopyEmail, so a value in either list
            ' turns it on.
            RadioWithCopyEmail.EditValue = True
            For Each email As String In copycacheEmail.Split(","c)
                LB_hiddenCopy.Items.Add(email)
            Next
          Else
            Me.Btn_hiddenCopyDelete.Enabled = False
        End If

        RadioWithReceipt.EditValue = _SendMailConfig.SendMailInfo.SendReceipt
        TE_ReceiptHeader.Text = _SendMailConfig.SendMailInfo.ReceiptHeader.GetValue(_Culture)
        Memo_ReceiptBody.Text = _SendMailConfig.SendMailInfo.ReceiptBody.GetValue(_Culture)

        ' The popup case picks the first option by index, while the page case picks the option by
        ' its value "Page".
        If SendMailConfig.SendMailResponse.PopupConfirm Then
            RadioTypeResponse.SelectedIndex = 0
          Else
            RadioTypeResponse.EditValue = "Page"
        End If


        MemoEditOk.Text = SendMailConfig.SendMailResponse.OkpopupMessage.GetValue(_Culture)
        MemoEditError.Text = SendMailConfig.SendMailResponse.NoPopupMessage.GetValue(_Culture)

        ' The button edits show the text that GetLink returns for the culture. The link objects
        ' themselves are kept separately in _OkPageLink and _NoPageLink.
        BtnEdit_OkLink.Text = _Element.GetLink(SendMailConfig.SendMailResponse.OkPageLink, _Culture, True)
        BtnEdit_ErrorLink.Text = _Element.GetLink(SendMailConfig.SendMailResponse.NoPageLink, _Culture, True)

        _OkPageLink = SendMailConfig.SendMailResponse.OkPageLink
        _NoPageLink = SendMailConfig.SendMailResponse.NoPageLink


        'Form links
        Dim ListTypeFormLinks, ListTypeFormButoon, ListTypeReceiptElement As List(Of String)

        ' These type names decide which page elements each picker lists. The form-link picker is
        ' given the input-like types, and the submit picker is given the button, image, label and
        ' link types.
        ListTypeFormLinks = New List(Of String)
        ListTypeFormLinks.Add("WECheckBox")
        ListTypeFormLinks.Add("WEListBox")
        ListTypeFormLinks.Add("WERadioButtonList")
        ListTypeFormLinks.Add("WETextArea")
        ListTypeFormLinks.Add("WETextBox")
        ListTypeFormLinks.Add("WEUploadFiles")
        ListTypeFormLinks.Add("WECaptcha")

        ListTypeFormButoon = New List(Of String)
        ListTypeFormButoon.Add("WEButton")
        ListTypeFormButoon.Add("WEImage")
        ListTypeFormButoon.Add("WELabel")
        ListTypeFormButoon.Add("WELinkButton")
        ListTypeFormButoon.Add("WELinkImage")

        'Liste des controles que ont peuvent choisir
        CtlFormLinks1.Initialize(_Element.Page, ListTypeFormLinks, SendMailConfig.FormLinks.ElementsID)
        CtlPageElementFormButton.Initialize(_Element.Page, ListTypeFormButoon, SendMailConfig.FormLinks.ButtonSubmitID, False)

        ListTypeReceiptElement = New List(Of String)
        ListTypeReceiptElement.Add("WETextBox")
        ListTypeReceiptElement.Add("WETextArea")
        ' The receipt recipient can only be a WETextBox or WETextArea, and UserEmailID is passed
        ' in as the current choice.
        CtlPageElementReceipt.Initialize(_Element.Page, ListTypeReceiptElement, SendMailConfig.SendMailInfo.UserEmailID, False)

    End Sub

End Class
End Namespace
