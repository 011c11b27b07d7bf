' Collects the mail settings of a form element through a DevExpress wizard and writes them into
' SendMailConfig when the user clicks Finish. Page navigation is worked out by hand: a forward
' move first validates the page being left, then skips pages according to the copy, receipt and
' response radio choices, and a backward move follows the same skips in reverse. Leaving any page
' the forward switch does not list, which in this flow is the form link page, fills the summary on
' PageFinish through CompletePageFinish. Save reads the same controls, plus the _OkPageLink and
' _NoPageLink fields set by the link picker buttons. The copy list boxes are filled by the add and
' delete buttons and joined into comma-separated strings for both the summary and the save.
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.WebPage
Imports zenleTro.WebElement.Elements.Form
Imports zenleTro.WebElement.DataField
Imports zenleTro.WebElement.Elements.Business
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Elements.Form.Editors.Form
Imports DevExpress.XtraEditors
Imports zenleTro.WebElement.Editors.Form
Imports zenleTro.WebElement.LinksManager

Namespace Elements.Form.Editors.Form
Partial Public Class FrmWESendMailConfig
    Inherits zenleTro.OEXtraForm


#Region "Save"
    ''' <summary>
    ''' Copies the wizard controls into SendMailConfig and is run from FinishClick. Only the chosen
    ''' branch is written: receipt fields only when receipt is on, and either messages or links
    ''' depending on the response type. Fields of the other branch keep whatever values they held
    ''' before. The method ends by setting DialogResult to OK.
    ''' </summary>
    Private Sub Save()

        '########################################
        '### Envoie des mails

        'emails de copies
        Dim resultEmail As String = ""
        'emails de copies cachées
        Dim resultEmailHidden As String = ""

        ' The admin address is trimmed, but the subject and return address below are stored
        ' exactly as typed.
        SendMailConfig.SendMailInfo.AdminEmail = New LocalizableString(TxtEditEmailAdmin.Text.Trim, _Culture)

        SendMailConfig.SendMailInfo.Subject = TextEditHeader.Text

        SendMailConfig.SendMailInfo.ReturnEmail = TextEditEnvoiEmail.Text

        'Parcours les emails de copies Visibles
        For Each itemx As String In LB_Copy.Items
            ' Each item is added with a leading comma, and that first comma is stripped below.
            ' Example: items "a@x" and "b@y" give ",a@x,b@y", then "a@x,b@y".
            resultEmail &= "," & itemx
        Next

        'Parcours les emails de copies cachées
        For Each itemx As String In LB_hiddenCopy.Items
            resultEmailHidden &= "," & itemx
        Next

        ' The first character is only removed when the list had items. An empty list stays "" and
        ' never reaches Remove on an empty string.
        If Not String.IsNullOrEmpty(resultEmail) Then
            resultEmail = resultEmail.Remove(0, 1)
        End If

        If Not String.IsNullOrEmpty(resultEmailHidden) Then
            resultEmailHidden = resultEmailHidden.Remove(0, 1)
        End If

        ' Both copy lists are stored as single comma-joined strings for the current culture.
        SendMailConfig.SendMailInfo.CopyEmail = New LocalizableString(resultEmail, _Culture)

        SendMailConfig.SendMailInfo.CopycacheEmail = New LocalizableString(resultEmailHidden, _Culture)

        ' The radio group's value is assigned as it is, and the test just below compares it with
        ' True.
        SendMailConfig.SendMailInfo.SendReceipt = RadioWithReceipt.EditValue

        If SendMailConfig.SendMailInfo.SendReceipt = True Then

            SendMailConfig.SendMailInfo.ReceiptHeader = New LocalizableString(TE_ReceiptHeader.Text, _Culture)
            SendMailConfig.SendMailInfo.ReceiptBody = New LocalizableString(Memo_ReceiptBody.Text, _Culture)

            'Email du visiteur
            Dim senderEmailId As String = CtlPageElementReceipt.SelectElementId
            ' An empty selection leaves any earlier UserEmailID in place rather than clearing it.
            If Not String.IsNullOrEmpty(senderEmailId) Then
                SendMailConfig.SendMailInfo.UserEmailID = senderEmailId
            End If

        End If
        '################################

        '######################################
        '##### Réponse
        If RadioTypeResponse.EditValue <> "Page" Then
            ' Any response value other than "Page" means popup mode. PopupConfirm and PageReturn
            ' are always set as an opposite pair.
            SendMailConfig.SendMailResponse.PopupConfirm = True
            SendMailConfig.SendMailResponse.PageReturn = False

            ' The messages are written with SetValue for the current culture, so OkpopupMessage
            ' and NoPopupMessage must already exist.
            SendMailConfig.SendMailResponse.OkpopupMessage.SetValue(MemoEditOk.Text, _Culture)
            SendMailConfig.SendMailResponse.NoPopupMessage.SetValue(MemoEditError.Text, _Culture)
        Else
            SendMailConfig.SendMailResponse.PopupConfirm = False
            SendMailConfig.SendMailResponse.PageReturn = True

            ' A link is only replaced when one was picked through its button while this form was
            ' open. Otherwise the stored link stays.
            If Not _OkPageLink Is Nothing Then
                SendMailConfig.SendMailResponse.OkPageLink = _OkPageLink
            End If
            If Not _NoPageLink Is Nothing Then
                SendMailConfig.SendMailResponse.NoPageLink = _NoPageLink
            End If
        End If

        '############ formButton
        If Not String.IsNullOrEmpty(CtlPageElementFormButton.SelectElementId) Then
            ' An empty button selection leaves the previous ButtonSubmitID unchanged.
            Dim formButtonId As String = CtlPageElementFormButton.SelectElementId

            SendMailConfig.FormLinks.ButtonSubmitID = formButtonId
        End If

        'Liens de formulaire
        SendMailConfig.FormLinks.ElementsID.Clear()
        ' The old collection is emptied before ElementsID is replaced by the IDs selected in
        ' CtlFormLinks1.
        SendMailConfig.FormLinks.ElementsID = CtlFormLinks1.ListSelectElementID

        ' Setting DialogResult on a modal form closes it and gives OK back to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub
#End Region

#Region "Suivant-Précédent"

    ''' <summary>
    ''' Sends every page change to one of two handlers by direction. Both set e.Page so that the
    ''' wizard jumps over pages that the radio choices have turned off.
    ''' </summary>
    Private Sub WizardControl1_SelectedPageChanging(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging
        If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
            ForwardAction(e)
        Else
            BackwardAction(e)
        End If

    End Sub

    ''' <summary>
    ''' The page being left is validated first. If validation fails, e.Page is set back to that
    ''' page, so the wizard stays where it is.
    ''' </summary>
    Private Sub ForwardAction(ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)
        'Checks validation
        If Not ValidPage(e.PrevPage.Name) Then
            e.Page = e.PrevPage
            Exit Sub
        End If

        '1> Adim email
        '2> Copy email/ hidden copy email
        '3> Receipt
        '4> Response
        '8>form link
        '7>form button


        Select Case e.PrevPage.Name
            ' From the start page the next page is the first one turned on among copies, receipt
            ' and response. Example: copies off and receipt on leads to PageReceipt.
            Case "PageStart"
                If RadioWithCopyEmail.EditValue = True Then
                    e.Page = PageCopyEmail
                Else
                    If RadioWithReceipt.EditValue = True Then
                        e.Page = PageReceipt
                    Else
                        ' Any response value other than "Page" shows the message page, and "Page"
                        ' shows the link page. The same test is repeated in every branch.
                        If RadioTypeResponse.EditValue <> "Page" Then
                            e.Page = PageResponseMsg
                        Else
                            e.Page = PageResponseLink
                        End If
                    End If
                End If
            Case "PageCopyEmail"
                If RadioWithReceipt.EditValue = True Then
                    e.Page = PageReceipt
                Else
                    If RadioTypeResponse.EditValue <> "Page" Then
                        e.Page = PageResponseMsg
                    Else
                        e.Page = PageResponseLink
                    End If
                End If
            Case "PageReceipt"
                If RadioTypeResponse.EditValue <> "Page" Then
                    e.Page = PageResponseMsg
                Else
                    e.Page = PageResponseLink
                End If
            ' Both response pages lead to the form link page.
            Case "PageResponseMsg"
                e.Page = PageFormLink
            Case "PageResponseLink"
                e.Page = PageFormLink

            ' Reached when leaving PageFormLink, or any other page not listed above. The summary
            ' is filled just before the finish page appears, so it shows the current values.
            Case Else
                CompletePageFinish()
                e.Page = PageFinish
        End Select
    End Sub

    ''' <summary>
    ''' Mirrors the forward skips without any validation. A page not listed here, such as PageStart,
    ''' keeps the wizard's own target.
    ''' </summary>
    Private Sub BackwardAction(ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)
        '1> Adim email
        '2> Copy email/ hidden copy email
        '3> Receipt
        '4> Response
        '8>form link
        '7>form button

        Select Case e.PrevPage.Name
            Case "PageCopyEmail"
                e.Page = PageStart
            Case "PageReceipt"
                ' The receipt page goes back to the copy page only when copies are turned on.
                If RadioWithCopyEmail.EditValue = True Then
                    e.Page = PageCopyEmail
                Else
                    e.Page = PageStart
                End If
            Case "PageResponseMsg"
                ' Steps back to the nearest earlier page that is turned on. Example: copies on and
                ' receipt off leads to PageCopyEmail.
                If RadioWithReceipt.EditValue = True Then
                    e.Page = PageReceipt
                Else
                    If RadioWithCopyEmail.EditValue = True Then
                        e.Page = PageCopyEmail
                    Else
                        e.Page = PageStart
                    End If

                End If
            Case "PageResponseLink"
                If RadioWithReceipt.EditValue = True Then
                    e.Page = PageReceipt
                Else
                    If RadioWithCopyEmail.EditValue = True Then
                        e.Page = PageCopyEmail
                    Else
                        e.Page = PageStart
                    End If

                End If
            Case "PageFormLink"
                ' Goes back to whichever response page the radio selects now.
                If RadioTypeResponse.EditValue <> "Page" Then
                    e.Page = PageResponseMsg
                Else
                    e.Page = PageResponseLink
                End If


            Case "PageFinish"
                ' The finish page always goes back to the form link page.
                e.Page = PageFormLink
        End Select
    End Sub

    ''' <summary>
    ''' Gathers a localized message for each missing field on the named page, each one preceded by a
    ''' space and a line break. Pages not listed, and pages with nothing missing, pass. The function
    ''' returns False only when the user answers Yes to the prompt; No or Cancel also returns True,
    ''' so the wizard moves on with the fields still empty.
    ''' </summary>
    Private Function ValidPage(ByVal pageName As String) As Boolean
        Dim alert As Boolean = False
        Dim message As String = String.Empty

        Select Case pageName

            Case "PageStart"
                'email admin
                If String.IsNullOrEmpty(TxtEditEmailAdmin.EditValue) Then
                    message &= " " & vbCrLf & My.Resources.text.LocalizableFormAndConverter._0095
                    alert = True
                End If

                'sujet
                If String.IsNullOrEmpty(TextEditHeader.EditValue) Then
                    message &= " " & vbCrLf & My.Resources.text.LocalizableFormAndConverter._0096
                    alert = True
                End If

                'email envoi
                If String.IsNullOrEmpty(TextEditEnvoiEmail.EditValue) Then
                    message &= " " & vbCrLf & My.Resources.text.LocalizableFormAndConverter._0097
                    alert = True
                End If

            ' The receipt page is only reached when receipt is turned on, so these checks do not
            ' run otherwise.
            Case "PageReceipt"
                'sujet recepisse
                If String.IsNullOrEmpty(TE_ReceiptHeader.EditValue) Then
                    message &= " " & vbCrLf & My.Resources.text.LocalizableFormAndConverter._0098
                    alert = True
                End If

                'corps recepisse
                If String.IsNullOrEmpty(Memo_ReceiptBody.EditValue) Then
                    message &= " " & vbCrLf & My.Resources.text.LocalizableFormAndConverter._0099
                    alert = True
                End If

                'adresse email récepisse
                If String.IsNullOrEmpty(CtlPageElementReceipt.SelectElementId) Then
                    message &= " " & vbCrLf & My.Resources.text.LocalizableFormAndConverter._0100
                    alert = True
                End If

            Case "PageResponseMsg"
                If String.IsNullOrEmpty(MemoEditOk.EditValue) Then
                    message &= " " & vbCrLf & My.Resources.text.LocalizableFormAndConverter._0101
                    alert = True
                End If

                If String.IsNullOrEmpty(MemoEditError.EditValue) Then
                    message &= " " & vbCrLf & My.Resources.text.LocalizableFormAndConverter._0102
                    alert = True
                End If
            Case "PageFormLink"
                ' At least one linked form element must be selected.
                If CtlFormLinks1.ListSelectElementID.Count = 0 Then
                    message &= " " & vbCrLf & My.Resources.text.LocalizableFormAndConverter._0103
                    alert = True
                End If


                If String.IsNullOrEmpty(CtlPageElementFormButton.SelectElementId) Then
                    message &= " " & vbCrLf & My.Resources.text.LocalizableFormAndConverter._0104
                    alert = True
                End If
        End Select


        If alert Then
            'Warning deleting
            Dim tx As String = My.Resources.text.LocalizableFormAndConverter._0094
            ' The gathered messages are inserted into the localized prompt text with
            ' String.Format.
            tx = String.Format(tx, message)
            Dim result As zenleTro.Modules.ModMsgBox.MsgBoxReturn = zenleTro.Modules.ModMsgBox.OEMsgBox(tx, zenleTro.Modules.ModMsgBox.MsgBoxType.YesNoCancel, "")

            ' Yes keeps the user on the page, and any other answer falls through to True.
            If result = zenleTro.Modules.ModMsgBox.MsgBoxReturn.Yes Then Return False

        End If

        Return True
    End Function

    ''' <summary>
    ''' Fills the finish page labels from the current control values. Long texts are cut to 50
    ''' characters with "..." added, so a 60-character subject shows its first 50 characters
    ''' followed by "...". Rows with no data, and rows for branches that are turned off, are hidden
    ''' through their layout visibility.
    ''' </summary>
    Private Sub CompletePageFinish()


        'Admin email
        LblEnvoiEmail.Text = TxtEditEmailAdmin.Text

        'Subject
        If TextEditHeader.Text.Length > 50 Then
            LblSubject.Text = TextEditHeader.Text.Substring(0, 50) & "..."
        Else
            LblSubject.Text = TextEditHeader.Text
        End If

        'Sender email
        LblSenderEmail.Text = TextEditEnvoiEmail.Text

        'emails de copies
        Dim resultEmail As String = ""
        'emails de copies cachées
        Dim resultEmailHidden As String = ""

        'Parcours les emails de copies Visibles
        For Each itemx As String In LB_Copy.Items
            ' Joins the lists the same way Save does, so the summary matches what will be stored.
            resultEmail &= "," & itemx
        Next

        'Parcours les emails de copies cachées
        For Each itemx As String In LB_hiddenCopy.Items
            resultEmailHidden &= "," & itemx
        Next

        If Not String.IsNullOrEmpty(resultEmail) Then
            resultEmail = resultEmail.Remove(0, 1)
        End If

        If Not String.IsNullOrEmpty(resultEmailHidden) Then
            resultEmailHidden = resultEmailHidden.Remove(0, 1)
        End If

        'Copy email
        If String.IsNullOrEmpty(resultEmail) Then
            ' A list with no items hides its summary row.
            LayoutControlCopieEmail.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            LblCopieEmail.Text = resultEmail
            LayoutControlCopieEmail.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If

        'Copy Hidden email
        If String.IsNullOrEmpty(resultEmailHidden) Then
            LayoutControlCopieHidden.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            LblHiddencopieEmail.Text = resultEmailHidden
            LayoutControlCopieHidden.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If


        ' With receipt on, the label shows the selected element ID as it is, along with the
        ' shortened body and subject. With receipt off, a different localized label is shown and
        ' the receipt rows are hidden.
        If RadioWithReceipt.EditValue = True Then
            LblReceipt.Text = My.Resources.text.LocalizableFormAndConverter._0150
            'Email du visiteur
            LblReceiptEmail.Text = CtlPageElementReceipt.SelectElementId

            'Body receipt 
            If Memo_ReceiptBody.Text.Length > 50 Then
                LblReceiptMsg.Text = Memo_ReceiptBody.Text.Substring(0, 50) & "..."
            Else
                LblReceiptMsg.Text = Memo_ReceiptBody.Text
            End If
            'Subject receipt 
            If TE_ReceiptHeader.Text.Length > 50 Then
                LblReceiptSubject.Text = TE_ReceiptHeader.Text.Substring(0, 50) & "..."
            Else
                LblReceiptSubject.Text = TE_ReceiptHeader.Text
            End If
            LayoutControlReceiptEmail.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlReceiptMsg.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlReceiptSubject.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else

            LblReceipt.Text = My.Resources.text.LocalizableFormAndConverter._0149
            LayoutControlReceiptEmail.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlReceiptMsg.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlReceiptSubject.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If

        If RadioTypeResponse.EditValue <> "Page" Then
            ' Only the rows for the chosen response type are visible: the message rows in popup
            ' mode, the link rows in page mode.
            LayoutControlMsgNo.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlMsgOk.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlUlrNo.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlUrlOk.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

            If MemoEditOk.Text.Length > 50 Then
                LblMsgOk.Text = MemoEditOk.Text.Substring(0, 50) & "..."
            Else
                LblMsgOk.Text = MemoEditOk.Text
            End If
            If MemoEditError.Text.Length > 50 Then
                LblMsgNo.Text = MemoEditError.Text.Substring(0, 50) & "..."
            Else
                LblMsgNo.Text = MemoEditError.Text
            End If
        Else
            LayoutControlMsgNo.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlMsgOk.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlUlrNo.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlUrlOk.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

            ' These labels take the text shown in the link boxes, which was set when each link was
            ' picked.
            LblUlrNo.Text = BtnEdit_ErrorLink.Text
            LblUrlOk.Text = BtnEdit_OkLink.Text
        End If

        'Ajouter la page de formulaire si elle est selectionnée

        Dim formLinksText As String = String.Empty
        Dim formLinksCount As Integer
        ' Joins the values, not the keys, of the selected form elements and counts them.
        For Each resultat As KeyValuePair(Of String, String) In CtlFormLinks1.ListSelectElementID
            formLinksText &= "," & resultat.Value
            formLinksCount += 1
        Next

        LblFormLink.Text = " - "
        ' Fewer than 5 elements are listed by value, and 5 or more are shown as a count followed
        ' by localized text. Example: 3 selected gives "a,b,c", and 6 gives "6" plus that text. No
        ' selection leaves " - ".
        If formLinksCount < 5 Then
            If Not String.IsNullOrEmpty(formLinksText) Then
                formLinksText = formLinksText.Remove(0, 1)
                LblFormLink.Text = formLinksText
            End If
        Else
            LblFormLink.Text = formLinksCount & My.Resources.text.LocalizableFormAndConverter._0168
        End If

        ' An unset button id shows " - ". Otherwise the label shows the Name of the element found
        ' in _Element.Page.
        If (Not CtlPageElementFormButton.SelectElementId Is Nothing) Then

            LblFormButton.Text = Me._Element.Page.FindElementByID(CtlPageElementFormButton.SelectElementId).Name
        Else
            LblFormButton.Text = " - "
        End If
    End Sub


    ''' <summary>
    ''' Finish runs Save directly, with no further validation; Save sets DialogResult to OK.
    ''' </summary>
    Private Sub WizardControl1_FinishClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.FinishClick
        'L'utilisateur clique sur 'Terminer'

        Save()

    End Sub

    ''' <summary>
    ''' Cancel writes nothing to SendMailConfig, sets DialogResult to Cancel and closes the form.
    ''' </summary>
    Private Sub WizardControl1_CancelClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.CancelClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Opens the link picker. Only a Yes result stores the link in _OkPageLink, which Save later
    ''' copies, and shows its text as built by _Element.GetLink.
    ''' </summary>
    Private Sub BtnEdit_OkLink_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles BtnEdit_OkLink.ButtonClick
        Dim frmLink As New FrmSelectLink(_Culture)

        If (frmLink.ShowDialog() = Windows.Forms.DialogResult.Yes) Then
            Dim link As Link = frmLink.SelectedLink
            _OkPageLink = link

            BtnEdit_OkLink.Text = _Element.GetLink(link, _Culture, True)


        End If
    End Sub

    ''' <summary>
    ''' Same as the success link, but the result is stored in _NoPageLink and shown in the error
    ''' link box.
    ''' </summary>
    Private Sub BtnEdit_ErrorLink_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles BtnEdit_ErrorLink.ButtonClick
        Dim frmLink As New FrmSelectLink(_Culture)

        If (frmLink.ShowDialog() = Windows.Forms.DialogResult.Yes) Then
            Dim link As Link = frmLink.SelectedLink
            _NoPageLink = link

            BtnEdit_ErrorLink.Text = _Element.GetLink(link, _Culture, True)


        End If
    End Sub


    ''' <summary>
    ''' Adds the trimmed address unless it is empty or already in the list by exact text, then
    ''' clears and refocuses the box. Adding turns the delete button back on.
    ''' </summary>
    Private Sub Btn_copyAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_copyAdd.Click
        If String.IsNullOrEmpty(TextEditCopy.Text.Trim) Then Exit Sub
        If LB_Copy.Items.Contains(TextEditCopy.Text.Trim) Then Exit Sub

        LB_Copy.Items.Add(TextEditCopy.Text.Trim)
        TextEditCopy.Text = ""
        TextEditCopy.Select()

        Btn_CopyDelete.Enabled = True
    End Sub

    ''' <summary>
    ''' The selected items are copied into a separate list first, so items are not removed from the
    ''' selection while it is being walked.
    ''' </summary>
    Private Sub Btn_CopyDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_CopyDelete.Click
        Dim list As New List(Of String)
        For Each o As String In LB_Copy.SelectedItems
            list.Add(o)
        Next

        ' With nothing selected, the last item is removed instead.
        If list.Count = 0 Then
            'on supprime le Last
            LB_Copy.Items.RemoveAt(LB_Copy.ItemCount - 1)
        Else
            'on supprime la selection 
            For Each str As String In list
                LB_Copy.Items.Remove(str)
            Next
        End If

        'On enleve la possibilité de supprimer si la liste est vide
        If LB_Copy.ItemCount = 0 Then
            ' The delete button is turned off once the list is empty and turned on again by the
            ' add button.
            Btn_CopyDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Follows the same rules as the visible copy add, but for hidden copies.
    ''' </summary>
    Private Sub Btn_hiddenCopyAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_hiddenCopyAdd.Click
        If String.IsNullOrEmpty(TextEditCopyhidden.Text.Trim) Then Exit Sub
        If LB_hiddenCopy.Items.Contains(TextEditCopyhidden.Text.Trim) Then Exit Sub

        LB_hiddenCopy.Items.Add(TextEditCopyhidden.Text.Trim)
        TextEditCopyhidden.Text = ""
        TextEditCopyhidden.Select()

        Btn_hiddenCopyDelete.Enabled = True
    End Sub

    ''' <summary>
    ''' Follows the same removal rules as the visible copy list: the selected items, or the last
    ''' item when nothing is selected, and the button is turned off when the list is empty.
    ''' </summary>
    Private Sub Btn_hiddenCopyDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_hiddenCopyDelete.Click
        Dim list As New List(Of String)
        For Each o As String In LB_hiddenCopy.SelectedItems
            list.Add(o)
        Next

        If list.Count = 0 Then
            'on supprime le Last
            LB_hiddenCopy.Items.RemoveAt(LB_hiddenCopy.ItemCount - 1)
        Else
            'on supprime la selection 
            For Each str As String In list
                LB_hiddenCopy.Items.Remove(str)
            Next
        End If

        'On enleve la possibilité de supprimer si la liste est vide
        If LB_hiddenCopy.ItemCount = 0 Then
            Btn_hiddenCopyDelete.Enabled = False
        End If
    End Sub

End Class
End Namespace
