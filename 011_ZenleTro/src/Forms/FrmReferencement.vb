' Runs a dialog for editing a page's search-engine metadata: its title, description, keywords and
' a set of meta tags, all for the page's culture. The constructor reads the page's values into the
' controls and copies its meta tags into `_BaseMetaTags`, keyed by normalized tag name. Changing
' the selected tag first stores the memo's value under the old tag, then loads the new tag's
' value. `Save` writes everything back to the page open in `BaseForm.CurrentFrmPageEdit`. Custom
' tag names are added to or removed from the application configuration, which is saved
' immediately.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports ZenleTro.TOOLS
Imports ZenleTro.Tools.Common
Imports ZenleTro.WebElement.DataType


Namespace Forms
Friend NotInheritable Class FrmReferencement
    ''' <summary>
    ''' Every tag name offered in the combo: the built-in list plus the custom names from
    ''' `ApplicationConfig.AppCustomMeta`.
    ''' </summary>
    Private _listMeta As String()

    Private _BaseTitle As String = ""
    Private _BaseDescription As String = ""
    Private _BaseKeywords As String = ""
    ''' <summary>
    ''' Working copy of the page's meta tags, keyed by lower-case name with spaces removed. Edits
    ''' land here until `Save` copies it to the page.
    ''' </summary>
    Private _BaseMetaTags As Dictionary(Of String, LocalizableString)
    Private _currentPage As WebElement.Page
    Private _Title As LocalizableString

    Public Sub New(ByVal CurrentPage As WebElement.Page, Optional ByVal FocusName As String = Nothing)
        Me.InitializeComponent()
        _currentPage = CurrentPage
        _Title = CurrentPage.Title

        ' The culture "DEFAULT" is read with a `Nothing` culture; every other culture is read by
        ' its own name. The same rule is applied in each read and write below.
        If String.Equals(CurrentPage.Culture, "DEFAULT") Then
            Txt_title.Text = _Title.GetValue(Nothing)
            txt_keyword.Text = CurrentPage.Keywords.GetValue(Nothing)
            MemoEdit_Description.Text = CurrentPage.Description.GetValue(Nothing)
        Else
            Txt_title.Text = _Title.GetValue(CurrentPage.Culture)
            txt_keyword.Text = CurrentPage.Keywords.GetValue(CurrentPage.Culture)
            MemoEdit_Description.Text = CurrentPage.Description.GetValue(CurrentPage.Culture)
        End If

        _BaseMetaTags = New Dictionary(Of String, LocalizableString)
        For Each SpecificMeta As KeyValuePair(Of String, LocalizableString) In CurrentPage.MetaTags
            ' Keys are normalized, so `Name = "Author"` becomes `name="author"`. If two source
            ' tags normalize alike, the first one is kept.
            Dim keytag As String = (SpecificMeta.Key.Replace(" ", "")).ToLower()
            If _BaseMetaTags.ContainsKey(keytag) Then
                Continue For
            End If
            _BaseMetaTags.Add(keytag, SpecificMeta.Value)
        Next
        ' Must run after `_BaseMetaTags` is filled, because selecting index 0 raises
        ' `EditValueChanged`, which reads that dictionary.
        LoadMetasTags()

        Me.Text = Me.Text + " - " + GlobalConfiguration.ListLanguage.GetLanguage(CurrentPage.Culture).Name

        ' The page analyser names the field to fix: the title, description or keywords, or a meta tag.
        Select Case If(FocusName, "").ToLower()
            Case ""
            Case "title"
                Me.ActiveControl = Txt_title
            Case "description"
                Me.ActiveControl = MemoEdit_Description
            Case "keywords"
                Me.ActiveControl = txt_keyword
            Case Else
                For Each item As Object In ComboMetaTagName.Properties.Items
                    ' The name is matched inside quotes. For example, "robots" matches
                    ' `name="robots"` before `http(-equiv="robots")`, because the loop exits on
                    ' the first hit.
                    If item.ToString().ToLower().Contains("""" & FocusName.ToLower() & """") Then
                        ComboMetaTagName.SelectedItem = item
                        Me.ActiveControl = MemoMetaTagValue
                        Exit For
                    End If
                Next
        End Select
    End Sub

    Private _Recorded As Boolean

    ''' <summary>
    ''' True once OK saved the values into the page.
    ''' </summary>
    Friend ReadOnly Property Recorded As Boolean
        Get
            Return _Recorded
        End Get
    End Property

    Private Sub LoadMetasTags()
        ' The built-in names are each stored exactly as they appear after `<meta ` in the preview.
        _listMeta = New String(22) {"name=""author""", "name=""category""", "name=""copyright""", "name=""distribution""", "name=""publisher""", "name=""expires""", "name=""googlebot""", "name=""google-site-verification""", "name=""identifier-url""", "name=""language""", "name=""msvalidate.01""", "name=""publisher""", "name=""rating""", "name=""reply-to""", "name=""rev""", "name=""revisit-after""", "name=""robots""", "name=""subject""", "name=""y_key""", "http(-equiv=""refresh"")", "http(-equiv=""robots"")", "http(-equiv=""pragma"")", "http(-equiv=""window-target"")"}

        For Each CustomMeta As String In ApplicationConfig.AppCustomMeta

            ' Grows the array by one. With 23 entries (indices 0–22), the upper bound becomes 23
            ' and the custom name goes into index 23.
            ReDim Preserve _listMeta(_listMeta.Length)
            _listMeta(_listMeta.Length - 1) = CustomMeta
        Next

        With ComboMetaTagName.Properties
            .Items.Clear()
            .Items.AddRange(_listMeta)
            ComboMetaTagName.SelectedIndex = 0
            ' Hides the text box, so a tag can only be picked from the list, not typed.
            .TextEditStyle = TextEditStyles.HideTextEditor
        End With
    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        Save()
        _Recorded = True
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub Save()
        Frm.Wait.Init(Me, False, My.Resources.Text.Wait._0184)
        ' Double quotes are stripped because the values end up inside quoted HTML attributes.
        Dim Title As String = Txt_title.Text.Replace("""", "")
        Dim Description As String = MemoEdit_Description.Text.Replace("""", "")
        Dim Keywords As String = txt_keyword.Text.Replace("""", "")

        ' Commits the value still in the memo for the selected tag. Without this, the last edit
        ' would be lost.
        SetMetaTagValue()

        Dim Newmetatags As New Dictionary(Of String, LocalizableString)

        ' Only tags whose key is still an item in the combo are written, so tags removed from the
        ' list are dropped from the page.
        For Each MetaTags As KeyValuePair(Of String, LocalizableString) In _BaseMetaTags
            If ComboMetaTagName.Properties.Items.Contains(MetaTags.Key) Then
                Newmetatags.Add(MetaTags.Key, MetaTags.Value)
            End If
        Next

        BaseForm.CurrentFrmPageEdit.PageConnection.Page.MetaTags = Newmetatags


        If String.Equals(_currentPage.Culture, "DEFAULT") Then
            _Title.SetValue(Title, Nothing)
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.Description.SetValue(Description, Nothing)
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.Keywords.SetValue(Keywords, Nothing)


        Else
            _Title.SetValue(Title, _currentPage.Culture)
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.Description.SetValue(Description, _currentPage.Culture)
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.Keywords.SetValue(Keywords, _currentPage.Culture)
        End If

        ' `_Title` is the object taken from the page in the constructor; it is assigned back after
        ' being updated for the culture.
        BaseForm.CurrentFrmPageEdit.PageConnection.Page.Title = _Title

        Frm.Wait.Terminate()
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub MemoMetaTagValue_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MemoMetaTagValue.EditValueChanged

        ' Shows the resulting HTML. For example, `name="robots"` with "noindex" gives `<meta
        ' name="robots" content= "noindex">`.
        LblMetaResult.Text = "<meta " + ComboMetaTagName.SelectedItem.ToString + " content= """ + MemoMetaTagValue.Text + """>"

    End Sub

    Private Sub ComboMetaTagName_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboMetaTagName.EditValueChanged
        ' Only custom names can be deleted; built-in names keep the delete button disabled.
        If ApplicationConfig.AppCustomMeta.Contains(ComboMetaTagName.SelectedItem.ToString) Then
            BtnDelete.Enabled = True
        Else
            BtnDelete.Enabled = False
        End If


        If _BaseMetaTags.ContainsKey(ComboMetaTagName.SelectedItem) Then
            MemoMetaTagValue.Text = ""

            If String.Equals(_currentPage.Culture, "DEFAULT") Then
                MemoMetaTagValue.Text = _BaseMetaTags(ComboMetaTagName.SelectedItem).GetValue(Nothing)
            Else
                MemoMetaTagValue.Text = _BaseMetaTags(ComboMetaTagName.SelectedItem).GetValue(_currentPage.Culture)
            End If
        Else
            MemoMetaTagValue.Text = String.Empty

        End If
    End Sub

    ''' <summary>
    ''' Fires before the selection changes, so the memo's value is stored under the tag being left.
    ''' </summary>
    Private Sub ComboMetaTagName_EditValueChanging(ByVal sender As Object, ByVal e As ChangingEventArgs) Handles ComboMetaTagName.EditValueChanging
        SetMetaTagValue()
    End Sub

    ''' <summary>
    ''' Writes the memo's text into `_BaseMetaTags` for the selected tag. An existing entry is
    ''' updated for the current culture; otherwise a new `LocalizableString` is created.
    ''' </summary>
    Private Sub SetMetaTagValue()
        If ComboMetaTagName.SelectedItem Is Nothing Then
            Exit Sub
        End If

        If _BaseMetaTags.ContainsKey(ComboMetaTagName.SelectedItem) Then
            If String.Equals(_currentPage.Culture, "DEFAULT") Then
                _BaseMetaTags(ComboMetaTagName.SelectedItem).SetValue(MemoMetaTagValue.Text, Nothing)
            Else
                _BaseMetaTags(ComboMetaTagName.SelectedItem).SetValue(MemoMetaTagValue.Text, _currentPage.Culture)
            End If
        Else
            Dim LocalString As LocalizableString
            If String.Equals(_currentPage.Culture, "DEFAULT") Then
                LocalString = New LocalizableString(MemoMetaTagValue.Text)
            Else
                LocalString = New LocalizableString(MemoMetaTagValue.Text, _currentPage.Culture)
            End If

            _BaseMetaTags.Add(ComboMetaTagName.SelectedItem, LocalString)
        End If

        ' A tag left with no value is removed, so clearing the memo deletes the tag when saved.
        If _BaseMetaTags(ComboMetaTagName.SelectedItem).IsEmpty Then
            _BaseMetaTags.Remove(ComboMetaTagName.SelectedItem)

        End If


    End Sub

    Private Sub FrmReferencement_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only closes started by the user ask whether to save; other close reasons pass through.
        If e.CloseReason <> CloseReason.UserClosing Then
            Exit Sub
        End If
        If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0129, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.Yes Then
            Save()
            Me.DialogResult = Windows.Forms.DialogResult.OK

        End If
    End Sub

    Private Sub MemoMetaTagValue_EditValueChanging(ByVal sender As Object, ByVal e As ChangingEventArgs) Handles MemoMetaTagValue.EditValueChanging
        ' Cancels the change while the memo's text contains a double quote.
        If MemoMetaTagValue.Text.Contains("""") Then
            e.Cancel = True
        End If
    End Sub

    Private Sub Btn_AddMeta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_AddMeta.Click
        Dim NewMetaTag As String = ""

        Dim Frm As New FrmReferencementAddMeta

        If Frm.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        NewMetaTag = Frm.NewMetaTag

        Frm.Dispose()


        For Each MetaTag As String In Me._listMeta

            ' Case-insensitive comparison against the known names; a duplicate shows a message and
            ' adds nothing.
            If String.Equals(MetaTag.ToLower, NewMetaTag.ToLower) Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0209, Modules.ModMsgBox.MsgBoxType.Info, "")
                Exit Sub
            End If
        Next

        ' The new name is stored in the application configuration and saved at once, not only when
        ' the dialog is confirmed.
        ApplicationConfig.AppCustomMeta.Add(NewMetaTag)
        Dim ModConf As New AppConfig.ApplicationConfigConn(Path.GetStructurePath(Enu.StructureType.ApplicationConfigFile, "", ""), ApplicationConfig)
        ModConf.Save()

        With ComboMetaTagName.Properties
            .Items.Add(NewMetaTag)
        End With

    End Sub

    ''' <summary>
    ''' Deletes the selected custom name after confirmation, saves the configuration, and rebuilds
    ''' the list. Any value for that tag is then dropped by `Save`, since its key is no longer a
    ''' combo item.
    ''' </summary>
    Private Sub Refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        If Modules.ModMsgBoxRich.OEMsgBoxRich(Modules.ModMsgBoxRich.MsgBoxRichType.ConfirmOkCancel, My.Resources.Text.Question._0046, My.Resources.Text.Question._0045, "", FrmRichMsgBox.EnuRichMsgBoxImageType.Question, My.Resources.Text.MsgBox._0089, My.Resources.Text.Question._0047, "") = Modules.ModMsgBoxRich.MsgBoxRichReturn.Cancel Then
            Exit Sub
        End If

        ApplicationConfig.AppCustomMeta.Remove(ComboMetaTagName.SelectedItem)
        Dim ModConf As New AppConfig.ApplicationConfigConn(Path.GetStructurePath(Enu.StructureType.ApplicationConfigFile, "", ""), ApplicationConfig)
        ModConf.Save()

        LoadMetasTags()

    End Sub

End Class
End Namespace
