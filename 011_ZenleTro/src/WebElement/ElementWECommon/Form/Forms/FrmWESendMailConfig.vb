' A wizard dialog edits a WeSendMailConfig for a web form element. It covers the mail settings
' (admin address, subject, return address, copy and hidden-copy lists, and a receipt to the user),
' the response after sending (a popup message or a page link), and which page elements feed the
' mail and which one submits it. The constructor loads the config into the controls through
' DisplayData. The wizard's page-changing event then runs ValidPage and a branching page order
' going forward, and a mirrored order going back. Save writes the controls back into the same
' config field and sets DialogResult to OK.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils
Imports System.Runtime.InteropServices
Imports zenleTro.WebElement.Form.Configuration
Imports DevExpress.XtraSpellChecker
Imports zenleTro.Classes
Imports HtmlAgilityPack
Imports DevExpress.XtraEditors.Repository
Imports zenleTro.WebElement.ElementWECommon.Form.Controls
Imports zenleTro.WebElement.Form
Imports zenleTro.WebElement.Form.HtmlControls
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.InputTitle
Imports System.Net.Mail
Imports zenleTro.Modules

Namespace WebElement.ElementWECommon.Form.Forms
Partial Public Class FrmWESendMailConfig
    Inherits OEXtraForm

    ''' <summary>
    ''' Gives callers the config this dialog reads from and Save writes into.
    ''' </summary>
    Public ReadOnly Property SendMailConfig As WeSendMailConfig
        Get
            Return _SendMailConfig
        End Get
    End Property

    ''' <summary>
    ''' The culture key passed to every GetValue and SetValue call, so each culture-dependent value
    ''' is read and written for this one culture only.
    ''' </summary>
    Private _Culture As String = ""


    ''' <summary>
    ''' The element supplies the page whose elements fill the selection controls, and the LinkGet
    ''' call that turns stored links into display text, so it must be set before DisplayData runs.
    ''' </summary>
    Public Sub New(config As WeSendMailConfig, culture As String, ByRef element As ElementBase)
        InitializeComponent()
        _SendMailConfig = config
        _Culture = culture
        _Element = element

        DisplayData()
    End Sub

    Private Sub DisplayData()
        ' The admin address is culture-dependent, while the subject and return address are plain
        ' strings shared by all cultures.
        TxtEditEmailAdmin.Text = _SendMailConfig.SendMailInfo.AdminEmail.GetValue(_Culture)
        TextEditHeader.Text = _SendMailConfig.SendMailInfo.Subject
        TextEditEnvoiEmail.Text = _SendMailConfig.SendMailInfo.ReturnEmail

        Dim copy As String = _SendMailConfig.SendMailInfo.CopyEmail.GetValue(_Culture)
        Dim hiddenCopy As String = _SendMailConfig.SendMailInfo.CopycacheEmail.GetValue(_Culture)

        ' Copy addresses are stored as one comma-separated string and split into one list item per
        ' entry, so two entries joined by one comma give two items. An empty value leaves the list
        ' empty and disables its delete button.
        If (Not String.IsNullOrEmpty(copy)) Then
            Me.RadioWithCopyEmail.EditValue = True
            For Each item In copy.Split(","c)
                Me.LB_Copy.Items.Add(item)
            Next
        Else
            Me.Btn_CopyDelete.Enabled = False

        End If

        ' A non-empty hidden-copy list also switches RadioWithCopyEmail on, so either list routes
        ' the wizard through PageCopyEmail.
        If (Not String.IsNullOrEmpty(hiddenCopy)) Then
            Me.RadioWithCopyEmail.EditValue = True
            For Each item In hiddenCopy.Split(","c)
                Me.LB_hiddenCopy.Items.Add(item)
            Next
        Else
            Me.Btn_hiddenCopyDelete.Enabled = False

        End If

        Me.RadioWithReceipt.EditValue = _SendMailConfig.SendMailInfo.SendReceipt
        TE_ReceiptHeader.Text = _SendMailConfig.SendMailInfo.ReceiptHeader.GetValue(_Culture)
        Me.Memo_ReceiptBody.Text = _SendMailConfig.SendMailInfo.ReceiptBody.GetValue(_Culture)

        ' The wizard and Save treat any response value other than "Page" as the popup choice, so
        ' the first radio item stands for the popup.
        If (_SendMailConfig.SendMailResponse.PopupConfirm) Then
            Me.RadioTypeResponse.SelectedIndex = 0
        Else
            Me.RadioTypeResponse.EditValue = "Page"
        End If

        Me.MemoEditOk.Text = _SendMailConfig.SendMailResponse.OkpopupMessage.GetValue(_Culture)
        Me.MemoEditError.Text = _SendMailConfig.SendMailResponse.NoPopupMessage.GetValue(_Culture)

        ' The link editors show only text from LinkGet. The link objects are kept in separate
        ' fields, which Save writes back only when they are not Nothing.
        Me.BtnEdit_OkLink.Text = _Element.LinkGet(_SendMailConfig.SendMailResponse.OkPageLink, _Culture)
        Me.BtnEdit_ErrorLink.Text = _Element.LinkGet(_SendMailConfig.SendMailResponse.NoPageLink, _Culture)

        _OkPageLink = _SendMailConfig.SendMailResponse.OkPageLink
        _NoPageLink = _SendMailConfig.SendMailResponse.NoPageLink

        ' Element type names offered as data sources whose values go into the mail, preselected
        ' from the stored ElementsID.
        Dim sources As New List(Of String)
        sources.Add("WECheckBox")
        sources.Add("WEListBox")
        sources.Add("WERadioButtonList")
        sources.Add("WETextArea")
        sources.Add("WETextBox")
        sources.Add("WEUploadFiles")
        sources.Add("WECaptcha")
        sources.Add("WECheckBox2")
        sources.Add("WEListBox2")
        sources.Add("WERadioButtonList2")
        sources.Add("WETextArea2")
        sources.Add("WETextBox2")
        sources.Add("WEUploadFiles2")
        sources.Add("WECaptcha2")
        sources.Add("WEGoogleRecaptcha")

        ' Element types that may serve as the submit trigger, preselected from ButtonSubmitID.
        Dim sourcesButton As New List(Of String)
        sourcesButton.Add("WEButton")
        sourcesButton.Add("WEImage")
        sourcesButton.Add("WELabel")
        sourcesButton.Add("WELinkButton")
        sourcesButton.Add("WELinkImage")

        CtlFormLinks1.Initialize(_Element.Page, sources, _SendMailConfig.FormLinks.ElementsID)
        CtlPageElementFormButton.Initialize(_Element.Page, sourcesButton, _SendMailConfig.FormLinks.ButtonSubmitID, False)

        ' Only text inputs can provide the user's address for the receipt.
        Dim sourceReceipt As New List(Of String)
        sourceReceipt.Add("WETextBox")
        sourceReceipt.Add("WETextArea")
        sourceReceipt.Add("WETextBox2")
        sourceReceipt.Add("WETextArea2")
        CtlPageElementReceipt.Initialize(_Element.Page, sourceReceipt, _SendMailConfig.SendMailInfo.UserEmailID, False)

    End Sub

    Private Sub Save()
        Dim CopyEmail = ""
        Dim hiddencopyEmail = ""

        ' Only the admin address is trimmed. The subject and return address are stored exactly as
        ' typed.
        _SendMailConfig.SendMailInfo.AdminEmail.SetValue(TxtEditEmailAdmin.Text.Trim(), _Culture)
        _SendMailConfig.SendMailInfo.Subject = TextEditHeader.Text
        _SendMailConfig.SendMailInfo.ReturnEmail = TextEditEnvoiEmail.Text

        ' Each item is prefixed with a comma. Items A and B give ",A,B", and the leading comma is
        ' removed below to give "A,B". An empty list stays "".
        For Each item As String In LB_Copy.Items
            CopyEmail = CopyEmail & "," & item
        Next

        For Each item As String In LB_hiddenCopy.Items
            hiddencopyEmail = hiddencopyEmail & "," & item
        Next
        If (Not String.IsNullOrEmpty(CopyEmail)) Then CopyEmail = CopyEmail.Remove(0, 1)
        If (Not String.IsNullOrEmpty(hiddencopyEmail)) Then hiddencopyEmail = hiddencopyEmail.Remove(0, 1)

        _SendMailConfig.SendMailInfo.CopyEmail.SetValue(CopyEmail, _Culture)
        _SendMailConfig.SendMailInfo.CopycacheEmail.SetValue(hiddencopyEmail, _Culture)

        _SendMailConfig.SendMailInfo.SendReceipt = CBool(Me.RadioWithReceipt.EditValue)

        ' The receipt header, body and user field are written only when a receipt is chosen.
        ' Otherwise the previously stored values stay in the config.
        If (_SendMailConfig.SendMailInfo.SendReceipt) Then
            _SendMailConfig.SendMailInfo.ReceiptHeader.SetValue(TE_ReceiptHeader.Text, _Culture)
            _SendMailConfig.SendMailInfo.ReceiptBody.SetValue(Me.Memo_ReceiptBody.Text, _Culture)

            Dim userEmailId = Me.CtlPageElementReceipt.SelectElementId
            ' An empty selection keeps the previously stored user email element.
            If (Not String.IsNullOrEmpty(userEmailId)) Then
                _SendMailConfig.SendMailInfo.UserEmailID = userEmailId
            End If
        End If

        ' PopupConfirm and PageReturn are always set to opposite values. Only the messages or only
        ' the links for the chosen mode are written.
        If (Me.RadioTypeResponse.EditValue <> "Page") Then
            _SendMailConfig.SendMailResponse.PopupConfirm = True
            _SendMailConfig.SendMailResponse.PageReturn = False

            _SendMailConfig.SendMailResponse.OkpopupMessage.SetValue(Me.MemoEditOk.Text, _Culture)
            _SendMailConfig.SendMailResponse.NoPopupMessage.SetValue(Me.MemoEditError.Text, _Culture)
        Else
            _SendMailConfig.SendMailResponse.PopupConfirm = False
            _SendMailConfig.SendMailResponse.PageReturn = True

            If _OkPageLink IsNot Nothing Then
                _SendMailConfig.SendMailResponse.OkPageLink = _OkPageLink
            End If

            If _NoPageLink IsNot Nothing Then
                _SendMailConfig.SendMailResponse.NoPageLink = _NoPageLink
            End If
        End If

        ' An empty button selection keeps the stored submit button ID.
        If Not String.IsNullOrEmpty(CtlPageElementFormButton.SelectElementId) Then
            Dim idButtonSubmit = CtlPageElementFormButton.SelectElementId
            _SendMailConfig.FormLinks.ButtonSubmitID = idButtonSubmit
        End If


        ' The stored element list is replaced by the selection currently held in the form-links
        ' control.
        _SendMailConfig.FormLinks.ElementsID.Clear()
        _SendMailConfig.FormLinks.ElementsID = CtlFormLinks1.ListSelectElementID

        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Every page change passes through here. The handlers may overwrite e.Page to skip optional
    ''' pages or to stay on the current one.
    ''' </summary>
    Private Sub WizardControl1_SelectedPageChanging(sender As Object, e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging
        If (e.Direction = DevExpress.XtraWizard.Direction.Forward) Then
            'avancer
            ForwardAction(e)
        Else
            'reculer
            BackwardAction(e)
        End If
    End Sub

    ''' <summary>
    ''' Going forward, pages run in this order: PageStart, PageCopyEmail if copies are on,
    ''' PageReceipt if a receipt is on, PageResponseMsg or PageResponseLink, PageFormLink,
    ''' PageInputTitle when ManageTitle is true, then PageFinish. For example, with copies off, a
    ''' receipt on and the "Page" response, the order is Start, Receipt, ResponseLink, FormLink.
    ''' </summary>
    Private Sub ForwardAction(ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)

        ' When validation fails, setting the target back to the page being left keeps the user
        ' where they are.
        If Not ValidPage(e.PrevPage.Name) Then
            e.Page = e.PrevPage
            Exit Sub
        End If

        Select Case e.PrevPage.Name
            Case "PageStart"
                If Me.RadioWithCopyEmail.EditValue = True Then
                    e.Page = PageCopyEmail
                    Exit Sub
                End If

                If Me.RadioWithReceipt.EditValue = True Then
                    e.Page = PageReceipt
                    Exit Sub
                End If

                If Me.RadioTypeResponse.EditValue <> "Page" Then
                    e.Page = PageResponseMsg
                Else
                    e.Page = PageResponseLink
                End If
                Exit Sub

            Case "PageCopyEmail"
                If Me.RadioWithReceipt.EditValue = True Then
                    e.Page = PageReceipt
                    Exit Sub
                End If

                If Me.RadioTypeResponse.EditValue <> "Page" Then
                    e.Page = PageResponseMsg
                Else
                    e.Page = PageResponseLink
                End If
                Exit Sub


            Case "PageReceipt"
                If Me.RadioTypeResponse.EditValue <> "Page" Then
                    e.Page = PageResponseMsg
                Else
                    e.Page = PageResponseLink
                End If
                Exit Sub
            Case "PageResponseMsg"
                e.Page = PageFormLink
                Exit Sub
            Case "PageResponseLink"
                e.Page = PageFormLink
                Exit Sub

            Case "PageFormLink"
                If ManageTitle() Then
                    e.Page = Me.PageInputTitle
                Else
                    CompletePageFinish()
                    e.Page = PageFinish
                End If
                Exit Sub

            ' Pages not listed, such as PageInputTitle, go straight to PageFinish after
            ' CompletePageFinish prepares it.
            Case Else
                CompletePageFinish()
                e.Page = PageFinish

        End Select
    End Sub


    ''' <summary>
    ''' Going back retraces the forward order, skipping the copy and receipt pages whose options are
    ''' off. The result is the same page the user came through.
    ''' </summary>
    Private Sub BackwardAction(ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)

        Select Case e.PrevPage.Name
            Case "PageCopyEmail"
                e.Page = PageStart
                Exit Sub

            Case "PageReceipt"
                If Me.RadioWithCopyEmail.EditValue = True Then
                    e.Page = PageCopyEmail
                    Exit Sub
                End If

                e.Page = PageStart
                Exit Sub

            Case "PageResponseMsg"
                If Me.RadioWithReceipt.EditValue = True Then
                    e.Page = PageReceipt
                    Exit Sub
                End If

                If Me.RadioWithCopyEmail.EditValue = True Then
                    e.Page = PageCopyEmail
                    Exit Sub
                End If

                e.Page = PageStart
                Exit Sub


            Case "PageResponseLink"
                If Me.RadioWithReceipt.EditValue = True Then
                    e.Page = PageReceipt
                    Exit Sub
                End If

                If Me.RadioWithCopyEmail.EditValue = True Then
                    e.Page = PageCopyEmail
                    Exit Sub
                End If

                e.Page = PageStart
                Exit Sub

            Case "PageFormLink"
                If Me.RadioTypeResponse.EditValue <> "Page" Then
                    e.Page = PageResponseMsg
                Else
                    e.Page = PageResponseLink
                End If
                Exit Sub

            ' SaveInputTitle runs before leaving, so entered titles are kept when going back.
            Case "PageInputTitle"
                SaveInputTitle()
                e.Page = PageFormLink

            ' From the finish page, the user goes back to PageInputTitle only when ManageTitle
            ' still reports titles to handle.
            Case "PageFinish"
                If ManageTitle() Then
                    e.Page = PageInputTitle
                Else
                    e.Page = PageFormLink
                End If
                Exit Sub

            ' Pages not listed keep the target the wizard chose.
            Case Else
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Checks the required fields of the page being left. The flag is set when any field is empty,
    ''' and the messages for all empty fields are collected. The result also depends on the user's
    ''' answer below. Leaving PageFormLink also fills the input title grid, and leaving
    ''' PageInputTitle saves it, whether or not checks fail.
    ''' </summary>
    Private Function ValidPage(pageName As String) As Boolean
        Dim Valid As Boolean
        Dim ErrorMSg As String = String.Empty

        Select Case pageName
            Case "PageStart"
                If String.IsNullOrEmpty(TxtEditEmailAdmin.EditValue) Then
                    ErrorMSg = ErrorMSg & " " & vbNewLine & My.Resources.Text.WECommonLocalizable._0095
                    Valid = True
                End If
                If String.IsNullOrEmpty(TextEditHeader.EditValue) Then
                    ErrorMSg = ErrorMSg & " " & vbNewLine & My.Resources.Text.WECommonLocalizable._0096
                    Valid = True
                End If

                If String.IsNullOrEmpty(TextEditEnvoiEmail.EditValue) Then
                    ErrorMSg = ErrorMSg & " " & vbNewLine & My.Resources.Text.WECommonLocalizable._0097
                    Valid = True
                End If

            Case "PageReceipt"
                If String.IsNullOrEmpty(TE_ReceiptHeader.EditValue) Then
                    ErrorMSg = ErrorMSg & " " & vbNewLine & My.Resources.Text.WECommonLocalizable._0098
                    Valid = True
                End If

                If String.IsNullOrEmpty(Memo_ReceiptBody.EditValue) Then
                    ErrorMSg = ErrorMSg & " " & vbNewLine & My.Resources.Text.WECommonLocalizable._0099
                    Valid = True
                End If

                If String.IsNullOrEmpty(CtlPageElementReceipt.SelectElementId) Then
                    ErrorMSg = ErrorMSg & " " & vbNewLine & My.Resources.Text.WECommonLocalizable._0100
                    Valid = True
                End If

            Case "PageResponseMsg"
                If String.IsNullOrEmpty(MemoEditOk.EditValue) Then
                    ErrorMSg = ErrorMSg & " " & vbNewLine & My.Resources.Text.WECommonLocalizable._0101
                    Valid = True
                End If


                If String.IsNullOrEmpty(MemoEditError.EditValue) Then
                    ErrorMSg = ErrorMSg & " " & vbNewLine & My.Resources.Text.WECommonLocalizable._0102
                    Valid = True
                End If

            Case "PageFormLink"
                ' At least one source element must be chosen, and so must a submit button.
                If CtlFormLinks1.ListSelectElementID.Count = 0 Then
                    ErrorMSg = ErrorMSg & " " & vbNewLine & My.Resources.Text.WECommonLocalizable._0103
                    Valid = True
                End If

                If String.IsNullOrEmpty(CtlPageElementFormButton.SelectElementId) Then
                    ErrorMSg = ErrorMSg & " " & vbNewLine & My.Resources.Text.WECommonLocalizable._0104
                    Valid = True
                End If

                FillGridInputTitle()

            Case "PageInputTitle"
                SaveInputTitle()
        End Select

        ' If any field is missing, the collected messages go into a Yes/No question. Yes returns
        ' False and keeps the user on the page. No returns True and lets the wizard move on with
        ' the fields still empty.
        If Valid Then

            If ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.WECommonLocalizable._0094, ErrorMSg), ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
                Return False
            Else
                Return True
            End If

        Else
            Return True
        End If

    End Function



End Class
End Namespace
