' Holds the data objects of a send-mail setup wizard and the wizard's summary, title-grid,
' link-picking and copy-list handlers. WeSendMailConfig groups the form links with a
' WESendMailInfo (addresses, subject, receipt settings, per-field titles) and a WESendMailResponse
' (popup or page outcome). Most reference-typed getters in these settings classes create a default
' instance on first read. CompletePageFinish reads the edit controls and list boxes to fill the
' summary labels and show or hide layout items. ManageTitle rebuilds the title grid through
' FillGridInputTitle from SendMailInfo.ListInputTitle, and SaveInputTitle writes the grid back
' into that dictionary for the current culture.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraLayout
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Editors.Form
Imports zenleTro.WebElement.ElementWECommon.Form.Controls
Imports zenleTro.WebElement.LinksManager


Namespace WebElement.ElementWECommon.Form.Forms
Partial Public Class FrmWESendMailConfig
    Inherits OEXtraForm

#Region "Class"
    ''' <summary>
    ''' Groups the three parts of one send-mail configuration so they can be passed around as a
    ''' single object.
    ''' </summary>
    Public Class WeSendMailConfig

        Public Property FormLinks As FormLinks
        Public Property SendMailInfo As WESendMailInfo
        Public Property SendMailResponse As WESendMailResponse
        ''' <summary>
        ''' Arguments are assigned straight to the property backing fields with no Nothing check, so
        ''' a Nothing argument stays Nothing.
        ''' </summary>
        Public Sub New(formLinks As FormLinks, weSendMailInfo As WESendMailInfo, weSendMailResponse As WESendMailResponse)
            _FormLinks = formLinks
            _SendMailInfo = weSendMailInfo
            _SendMailResponse = weSendMailResponse
        End Sub

        ''' <summary>
        ''' Returns a fixed resource text whatever the contents, so any list or combo showing this
        ''' object displays that text.
        ''' </summary>
        Public Overrides Function [ToString]() As String
            Return My.Resources.Text.WebElement._0019
        End Function

    End Class

    ''' <summary>
    ''' Marked serializable, so any field added here needs a serializable type for serialization of
    ''' the whole object to succeed.
    ''' </summary>
    <Serializable()>
    Public Class WESendMailInfo
        Public Enum EnuIdentifiationMethod As Short
            none = 0
            password = 1
            secuPassword = 2
            kerberosGssapi = 3
            ntlm = 4
        End Enum
        Public Enum EnuStmpSecurite As Short
            none = 0
            starttls = 1
            sslTls = 2
        End Enum

        ''' <summary>
        ''' The LocalizableString fields stay Nothing until first read; their getters then create an
        ''' empty instance.
        ''' </summary>
        Dim _adminEmail As LocalizableString
        Dim _copycacheEmail As LocalizableString
        Dim _copyEmail As LocalizableString
        ''' <summary>
        ''' Plain string fields have no lazy default, so their properties return Nothing until set.
        ''' </summary>
        Dim _returnEmail As String
        Dim _returnEmailID As String

        Dim _Subject As String

        Dim _SendReceipt As Boolean
        Dim _receiptHeader As LocalizableString
        Dim _receiptBody As LocalizableString

        Dim _SendReceiptSignature As Boolean
        Dim _receiptSignature As Link

        Dim _userEmailID As String

        ''' <summary>
        ''' Lazy getter: readers never receive Nothing, even after the setter stores Nothing,
        ''' because the next read replaces it with a new empty LocalizableString.
        ''' </summary>
        Public Property AdminEmail() As LocalizableString
            Get
                If _adminEmail Is Nothing Then _adminEmail = New LocalizableString()
                Return _adminEmail
            End Get
            Set(value As LocalizableString)
                _adminEmail = value
            End Set
        End Property

        Public Property CopycacheEmail() As LocalizableString
            Get
                If _copycacheEmail Is Nothing Then _copycacheEmail = New LocalizableString()
                Return _copycacheEmail
            End Get
            Set(value As LocalizableString)
                _copycacheEmail = value
            End Set
        End Property

        Public Property CopyEmail() As LocalizableString
            Get
                If _copyEmail Is Nothing Then _copyEmail = New LocalizableString()
                Return _copyEmail
            End Get
            Set(value As LocalizableString)
                _copyEmail = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the localizable properties, this can return Nothing.
        ''' </summary>
        Public Property ReturnEmail() As String
            Get
                Return _returnEmail
            End Get
            Set(value As String)
                _returnEmail = value
            End Set
        End Property

        Public Property ReturnEmailID() As String
            Get
                Return _returnEmailID
            End Get
            Set(value As String)
                _returnEmailID = value
            End Set
        End Property

        Public Property Subject() As String
            Get
                Return _Subject
            End Get
            Set(value As String)
                _Subject = value
            End Set
        End Property

        Public Property SendReceipt() As Boolean
            Get
                Return _SendReceipt
            End Get
            Set(value As Boolean)
                _SendReceipt = value
            End Set
        End Property

        Public Property ReceiptHeader() As LocalizableString
            Get
                If _receiptHeader Is Nothing Then _receiptHeader = New LocalizableString()
                Return _receiptHeader
            End Get
            Set(value As LocalizableString)
                _receiptHeader = value
            End Set
        End Property

        Public Property ReceiptBody() As LocalizableString
            Get
                If _receiptBody Is Nothing Then _receiptBody = New LocalizableString()
                Return _receiptBody
            End Get
            Set(value As LocalizableString)
                _receiptBody = value
            End Set
        End Property

        Public Property SendReceiptSignature() As Boolean
            Get
                Return _SendReceiptSignature
            End Get
            Set(value As Boolean)
                _SendReceiptSignature = value
            End Set
        End Property

        ''' <summary>
        ''' Lazily creates an empty Link, so callers can read members of the signature link without
        ''' a Nothing check.
        ''' </summary>
        Public Property ReceiptSignature() As Link
            Get
                If _receiptSignature Is Nothing Then _receiptSignature = New Link
                Return _receiptSignature
            End Get
            Set(value As Link)
                _receiptSignature = value
            End Set
        End Property

        Public Property UserEmailID() As String
            Get
                Return _userEmailID
            End Get
            Set(value As String)
                _userEmailID = value
            End Set
        End Property

        ''' <summary>
        ''' Keyed by form element ID; holds one LocalizableHtml title per input element, filled by
        ''' SaveInputTitle and read by FillGridInputTitle.
        ''' </summary>
        Dim _ListInputTitle As Dictionary(Of String, LocalizableHtml)

        ''' <summary>
        ''' Created empty on first read, so ContainsKey and Add in the title grid code work on a
        ''' never-set dictionary.
        ''' </summary>
        Public Property ListInputTitle() As Dictionary(Of String, LocalizableHtml)
            Get
                If _ListInputTitle Is Nothing Then
                    _ListInputTitle = New Dictionary(Of String, LocalizableHtml)
                End If
                Return _ListInputTitle
            End Get
            Set(value As Dictionary(Of String, LocalizableHtml))
                _ListInputTitle = value
            End Set
        End Property

    End Class


    ''' <summary>
    ''' Settings for what the visitor sees after sending: a confirmation popup with OK/failure
    ''' messages, or a redirect to an OK or failure page.
    ''' </summary>
    <Serializable()>
    Public Class WESendMailResponse
        Dim _popupConfirm As Boolean
        Dim _popupImageLink As Link
        Dim _OkpopupMessage As LocalizableString
        Dim _NoPopupMessage As LocalizableString
        Dim _pageReturn As Boolean

        Dim _okPageLink As Link
        Dim _NoPageLink As Link

        ''' <summary>
        ''' Popup confirmation is the default for a new response; PageReturn starts False as the
        ''' Boolean default.
        ''' </summary>
        Public Sub New()
            PopupConfirm = True
        End Sub

        Public Property PopupConfirm() As Boolean
            Get
                Return _popupConfirm
            End Get
            Set(value As Boolean)
                _popupConfirm = value
            End Set
        End Property

        ''' <summary>
        ''' Has no lazy default, unlike OkPageLink and NoPageLink, so this can be Nothing.
        ''' </summary>
        Public Property PopupImageLink() As Link
            Get
                Return _popupImageLink
            End Get
            Set(value As Link)
                _popupImageLink = value
            End Set
        End Property

        Public Property OkpopupMessage() As LocalizableString
            Get
                ' On first read with nothing set, the OK message is seeded from a resource text
                ' rather than left empty.
                If _OkpopupMessage Is Nothing Then _OkpopupMessage = New LocalizableString(My.Resources.Text.WECommonLocalizable._0011a)
                Return _OkpopupMessage
            End Get
            Set(value As LocalizableString)
                _OkpopupMessage = value
            End Set
        End Property

        Public Property NoPopupMessage() As LocalizableString
            Get
                ' Same lazy seeding as OkpopupMessage, using a different resource text for the
                ' failure message.
                If _NoPopupMessage Is Nothing Then _NoPopupMessage = New LocalizableString(My.Resources.Text.WECommonLocalizable._0012a)
                Return _NoPopupMessage
            End Get
            Set(value As LocalizableString)
                _NoPopupMessage = value
            End Set
        End Property

        Public Property PageReturn() As Boolean
            Get
                Return _pageReturn
            End Get
            Set(value As Boolean)
                _pageReturn = value
            End Set
        End Property

        ''' <summary>
        ''' Lazily creates an empty Link, as does NoPageLink, so the page-return links are never
        ''' Nothing when read.
        ''' </summary>
        Public Property OkPageLink() As Link
            Get
                If _okPageLink Is Nothing Then _okPageLink = New Link
                Return _okPageLink
            End Get
            Set(value As Link)
                _okPageLink = value
            End Set
        End Property

        Public Property NoPageLink() As Link
            Get
                If _NoPageLink Is Nothing Then _NoPageLink = New Link
                Return _NoPageLink
            End Get
            Set(value As Link)
                _NoPageLink = value
            End Set
        End Property
    End Class


#End Region

    ''' <summary>
    ''' Fills the wizard's final summary page from the current control values. Long texts are cut
    ''' for display: a 60-character subject shows its first 50 characters plus "...", while a
    ''' 50-character one shows in full. Layout items are hidden when their value is empty or not
    ''' applicable.
    ''' </summary>
    Private Sub CompletePageFinish()

        LblEnvoiEmail.Text = TxtEditEmailAdmin.Text
        If TextEditHeader.Text.Length > 50 Then
            LblSubject.Text = TextEditHeader.Text.Substring(0, 50) & "..."
        Else
            LblSubject.Text = TextEditHeader.Text
        End If

        LblSenderEmail.Text = TextEditEnvoiEmail.Text


        ' Each address is appended with a leading comma, then the first character is dropped:
        ' items a@x and b@y give ",a@x,b@y" and then "a@x,b@y".
        Dim CopieEmailList As String = ""
        Dim HiddenCopieiEmailList As String = ""

        ' Copie
        For Each Ct As String In LB_Copy.Items
            CopieEmailList &= "," & Ct
        Next

        ' Copie caché
        For Each Ct As String In LB_hiddenCopy.Items
            HiddenCopieiEmailList &= "," & Ct
        Next

        ' Guarded because Remove(0, 1) on an empty string throws; with no items the lists stay
        ' empty.
        If Not String.IsNullOrEmpty(CopieEmailList) Then CopieEmailList = CopieEmailList.Remove(0, 1)
        If Not String.IsNullOrEmpty(HiddenCopieiEmailList) Then HiddenCopieiEmailList = HiddenCopieiEmailList.Remove(0, 1)

        ' An empty copy list hides its whole layout row instead of showing a blank label.
        If String.IsNullOrEmpty(CopieEmailList) Then
            LayoutControlCopieEmail.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            LblCopieEmail.Text = CopieEmailList
            LayoutControlCopieEmail.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If

        If String.IsNullOrEmpty(HiddenCopieiEmailList) Then
            LayoutControlCopieHidden.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Else
            LblHiddencopieEmail.Text = HiddenCopieiEmailList
            LayoutControlCopieHidden.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        End If


        'with receipt
        If RadioWithReceipt.EditValue = True Then
            ' EditValue is an Object, so this comparison relies on late binding; only the True
            ' case shows the three receipt rows.
            LblReceipt.Text = My.Resources.Text.WECommonLocalizable._0150
            ' Shows the selected element's ID, not its name.
            LblReceiptEmail.Text = CtlPageElementReceipt.SelectElementId
            If Memo_ReceiptBody.Text.Length > 50 Then
                LblReceiptMsg.Text = Memo_ReceiptBody.Text.Substring(0, 50) & "..."
            Else
                LblReceiptMsg.Text = Memo_ReceiptBody.Text
            End If

            If TE_ReceiptHeader.Text.Length > 50 Then
                LblReceiptSubject.Text = TE_ReceiptHeader.Text.Substring(0, 50) & "..."
            Else
                LblReceiptSubject.Text = TE_ReceiptHeader.Text
            End If

            LayoutControlReceiptEmail.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlReceiptMsg.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            LayoutControlReceiptSubject.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else

            LblReceipt.Text = My.Resources.Text.WECommonLocalizable._0149
            LayoutControlReceiptEmail.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlReceiptMsg.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            LayoutControlReceiptSubject.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If


        ' Any value other than "Page" is treated as popup mode: the two message rows are shown and
        ' the two URL rows hidden; "Page" does the reverse.
        If RadioTypeResponse.EditValue <> "Page" Then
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

            ' These button-edit texts were set by the link-picker handlers below, so they show the
            ' link text built by LinkGet.
            LblUrlOk.Text = BtnEdit_OkLink.Text
            LblUlrNo.Text = BtnEdit_ErrorLink.Text


        End If


        ' Joins the values of the selected form links and counts them, for the summary line below.
        Dim FormLinks As String = String.Empty
        Dim FormLinksCount As Integer = 0
        For Each LinkID As KeyValuePair(Of String, String) In CtlFormLinks1.ListSelectElementID

            FormLinks &= "," & LinkID.Value
            FormLinksCount += 1

        Next

        ' Stays " - " when no form links are selected.
        LblFormLink.Text = " - "

        ' Fewer than five links are listed by value; five or more show only the count, e.g. 7
        ' links give "7 " followed by a resource text.
        If FormLinksCount < 5 Then
            If Not String.IsNullOrEmpty(FormLinks) Then
                FormLinks = FormLinks.Remove(0, 1)
                LblFormLink.Text = FormLinks
            End If
        Else
            LblFormLink.Text = FormLinksCount & " " & My.Resources.Text.WECommonLocalizable._0168
        End If

        ' The selected button ID is resolved through the page to show the element's name.
        If CtlPageElementFormButton.SelectElementId IsNot Nothing Then
            LblFormButton.Text = _Element.Page.FindElementByID(CtlPageElementFormButton.SelectElementId).Name
        Else
            LblFormButton.Text = " - "
        End If

    End Sub

    ''' <summary>
    ''' Saves on Finish; the cancel arguments are left untouched, so the wizard finishes normally.
    ''' </summary>
    Private Sub WizardControl1_FinishClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.FinishClick
        Save()
    End Sub

    ''' <summary>
    ''' DialogResult is set before Close so the caller of ShowDialog sees Cancel.
    ''' </summary>
    Private Sub WizardControl1_CancelClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.CancelClick
        MyBase.DialogResult = DialogResult.Cancel
        MyBase.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the title grid first, then returns True as soon as any selected form link's value
    ''' is one of the six listed names, and False if none match or nothing is selected.
    ''' </summary>
    Private Function ManageTitle() As Boolean

        FillGridInputTitle()

        For Each LinkID As KeyValuePair(Of String, String) In CtlFormLinks1.ListSelectElementID
            If LinkID.Value = "WECheckBox2" Or
                LinkID.Value = "WEListBox2" Or
                LinkID.Value = "WERadioButtonList2" Or
                LinkID.Value = "WETextArea2" Or
                LinkID.Value = "WETextBox2" Or
                LinkID.Value = "WEUploadFiles2" Then
                Return True
            End If
        Next
        Return False
    End Function


#Region "Manage Title"

    ''' <summary>
    ''' Builds a three-column table (ID, Name, Title) with one row per selected form element found
    ''' on the page, except elements whose UniqueName is in the excluded list. Titles come from
    ''' ListInputTitle in the current culture, or are empty.
    ''' </summary>
    Private Sub FillGridInputTitle()

        Dim Tbl As DataTable = New DataTable("TableInput")

        Tbl.Columns.Add(New DataColumn("ID", Type.GetType("System.String", False, True)))
        Tbl.Columns.Add(New DataColumn("Name", Type.GetType("System.String", False, True)))
        Tbl.Columns.Add(New DataColumn("Title", Type.GetType("System.String", False, True)))

        Dim Row As DataRow


        For Each LinkID As KeyValuePair(Of String, String) In CtlFormLinks1.ListSelectElementID


            ' The row is created before the checks; rows for skipped elements are never added to
            ' the table.
            Row = Tbl.NewRow()

            Dim WeInput As Elements.ElementBase = _Element.Page.FindElementByID(LinkID.Key)
            ' IDs that the page cannot resolve are skipped instead of producing a row.
            If WeInput Is Nothing Then Continue For

            If WeInput.UniqueName = "WECheckBox" Or
                WeInput.UniqueName = "WEListBox" Or
                WeInput.UniqueName = "WERadioButtonList" Or
                WeInput.UniqueName = "WETextArea" Or
                WeInput.UniqueName = "WETextBox" Or
                WeInput.UniqueName = "WECaptcha2" Or
                WeInput.UniqueName = "WECaptcha" Or
                WeInput.UniqueName = "WEUploadFiles" Then
                Continue For
            End If

            Row("ID") = LinkID.Key
            ' Combines the element name and its ID, e.g. name "Contact" with key "K1" gives
            ' "Contact (K1)", so elements with the same name can be told apart.
            Row("Name") = WeInput.Name & " (" & LinkID.Key & ")"

            If _SendMailConfig.SendMailInfo.ListInputTitle.ContainsKey(LinkID.Key) Then
                Row("Title") = _SendMailConfig.SendMailInfo.ListInputTitle(LinkID.Key).GetValue(_Culture)
            Else
                Row("Title") = ""
            End If

            Tbl.Rows.Add(Row)

        Next
        ' The column FieldNames must match the DataTable column names for the grid to bind them.
        GridColID.FieldName = "ID"
        GridColName.FieldName = "Name"
        GridColTitle.FieldName = "Title"
        GridInputTitle.DataSource = Tbl
    End Sub

    ''' <summary>
    ''' Writes each grid row's title back into ListInputTitle for the current culture. Existing
    ''' entries are updated, only for this culture; new IDs get a new LocalizableHtml. Entries for
    ''' IDs no longer in the grid are left in the dictionary.
    ''' </summary>
    Private Sub SaveInputTitle()
        ' Commits any cell still being edited, so a title typed just before saving is included in
        ' the row data read below.
        Me.GridInputTitle.FocusedView.CloseEditor()
        For i As Integer = 0 To GridColTitle.View.RowCount - 1

            If _SendMailConfig.SendMailInfo.ListInputTitle.ContainsKey(GridColTitle.View.GetDataRow(i)("ID")) Then
                _SendMailConfig.SendMailInfo.ListInputTitle(GridColTitle.View.GetDataRow(i)("ID")).SetValue(GridColTitle.View.GetDataRow(i)("Title"), _Culture)
            Else
                _SendMailConfig.SendMailInfo.ListInputTitle.Add(GridColTitle.View.GetDataRow(i)("ID"), New LocalizableHtml(GridColTitle.View.GetDataRow(i)("Title"), _Culture))
            End If
        Next

    End Sub
#End Region

    ''' <summary>
    ''' Opens the link picker and accepts the choice only on DialogResult.Yes; it stores the link in
    ''' _OkPageLink and shows its text via LinkGet. Any other result keeps the previous link.
    ''' </summary>
    Private Sub BtnEdit_OkLink_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles BtnEdit_OkLink.ButtonClick
        Dim frm As New FrmSelectLink(_Culture)
        If frm.ShowDialog() = DialogResult.Yes Then
            Dim LinkOK = frm.SelectedLink
            _OkPageLink = LinkOK
            BtnEdit_OkLink.Text = _Element.LinkGet(LinkOK, _Culture)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the OK link, storing the chosen link in _NoPageLink for the failure page.
    ''' </summary>
    Private Sub BtnEdit_ErrorLink_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles BtnEdit_ErrorLink.ButtonClick
        Dim frm As New FrmSelectLink(_Culture)
        If frm.ShowDialog() = DialogResult.Yes Then
            Dim LinkKo = frm.SelectedLink
            _NoPageLink = LinkKo
            BtnEdit_ErrorLink.Text = _Element.LinkGet(LinkKo, _Culture)
        End If
    End Sub

    ''' <summary>
    ''' Adds the trimmed address only if it is non-empty and not already listed, then clears the
    ''' box, refocuses it for the next entry and enables Delete.
    ''' </summary>
    Private Sub Btn_copyAdd_Click(sender As Object, e As EventArgs) Handles Btn_copyAdd.Click
        If Not String.IsNullOrEmpty(TextEditCopy.Text.Trim) Then
            If Not LB_Copy.Items.Contains(TextEditCopy.Text.Trim) Then
                LB_Copy.Items.Add(TextEditCopy.Text.Trim)
                TextEditCopy.Text = ""
                TextEditCopy.Select()
                Btn_CopyDelete.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selected items are first copied to a separate list, because removing them while enumerating
    ''' SelectedItems would change that collection during the loop.
    ''' </summary>
    Private Sub Btn_CopyDelete_Click(sender As Object, e As EventArgs) Handles Btn_CopyDelete.Click
        Dim selected As New List(Of String)

        For Each item As String In LB_Copy.SelectedItems
            selected.Add(item)
        Next

        If selected.Count <> 0 Then
            For Each item As String In selected
                LB_Copy.Items.Remove(item)
            Next
        Else
            ' With nothing selected, Delete removes the last item in the list instead.
            LB_Copy.Items.RemoveAt(LB_Copy.ItemCount - 1)
        End If

        ' Delete is disabled once the list is empty and re-enabled by the next successful add.
        If LB_Copy.ItemCount = 0 Then
            Btn_CopyDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same add rules as the visible copy list, applied to the hidden-copy list and its Delete
    ''' button.
    ''' </summary>
    Private Sub Btn_hiddenCopyAdd_Click(sender As Object, e As EventArgs) Handles Btn_hiddenCopyAdd.Click
        If Not String.IsNullOrEmpty(TextEditCopyhidden.Text.Trim) Then
            If Not LB_hiddenCopy.Items.Contains(TextEditCopyhidden.Text.Trim) Then
                LB_hiddenCopy.Items.Add(TextEditCopyhidden.Text.Trim)
                TextEditCopyhidden.Text = ""
                TextEditCopyhidden.Select()
                Btn_hiddenCopyDelete.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same delete rules as the visible copy list: remove the selected items, or the last item if
    ''' none are selected, and disable Delete when the list empties.
    ''' </summary>
    Private Sub Btn_hiddenCopyDelete_Click(sender As Object, e As EventArgs) Handles Btn_hiddenCopyDelete.Click
        Dim selected As New List(Of String)

        For Each item As String In LB_hiddenCopy.SelectedItems
            selected.Add(item)
        Next

        If selected.Count <> 0 Then
            For Each item As String In selected
                LB_hiddenCopy.Items.Remove(item)
            Next
        Else
            LB_hiddenCopy.Items.RemoveAt(LB_hiddenCopy.ItemCount - 1)
        End If

        If LB_hiddenCopy.ItemCount = 0 Then
            Btn_hiddenCopyDelete.Enabled = False
        End If
    End Sub

    Private Sub LabelControl4_Click(sender As Object, e As EventArgs) Handles LabelControl4.Click

    End Sub
End Class
End Namespace
