''' <summary>
''' A dialog that edits the name, description and category of a GPropertyUserInfos, one culture at a
''' time. The text boxes show the values for the current culture: Nothing for the default, shown as
''' EN, or "FR". Switching culture from the menu first saves the shown text under the old culture,
''' then reloads the boxes for the new one. OK saves and closes. Cancel skips only the last save, so
''' text saved by earlier culture switches stays in UserInfos.
''' </summary>
Public Class FrmPropertyUserInfos
    Private ReadOnly _UserInfos As GPropertyUserInfos
    ''' <summary>
    ''' Nothing selects the default culture; "FR" is the only other value assigned.
    ''' </summary>
    Private _Culture As String = Nothing

    Public Sub New(userInfos As GPropertyUserInfos)
        InitializeComponent()
        _UserInfos = userInfos
        LoadUserInfo()
        UpdateDropDownCulture()
    End Sub

    Private Sub LoadUserInfo()
        TextBoxName.Text = UserInfos.Name.GetValue(_Culture)
        TextBoxDescr.Text = UserInfos.Description.GetValue(_Culture)
        ComboBoxCat.Text = UserInfos.Category.GetValue(_Culture)
    End Sub
    Private Sub Save()
        ' For FR, text that is empty or equal to the default is not stored; the FR entry is
        ' removed instead. For example, with default name "Size", typing "Size" under FR removes
        ' the FR entry. Under the default culture, the text is always set, even when empty.
        If Not _Culture Is Nothing AndAlso
            (String.IsNullOrEmpty(TextBoxName.Text) Or UserInfos.Name.GetValue(Nothing).Equals(TextBoxName.Text)) Then
            UserInfos.Name.Items.Remove(_Culture)
        Else
            UserInfos.Name.SetValue(TextBoxName.Text, _Culture)
        End If
        If Not _Culture Is Nothing AndAlso
            (String.IsNullOrEmpty(TextBoxDescr.Text) Or UserInfos.Description.GetValue(Nothing).Equals(TextBoxDescr.Text)) Then
            UserInfos.Description.Items.Remove(_Culture)
        Else
            UserInfos.Description.SetValue(TextBoxDescr.Text, _Culture)
        End If
        If Not _Culture Is Nothing AndAlso
            (String.IsNullOrEmpty(ComboBoxCat.Text) Or UserInfos.Category.GetValue(Nothing).Equals(ComboBoxCat.Text)) Then
            UserInfos.Category.Items.Remove(_Culture)
        Else
            UserInfos.Category.SetValue(ComboBoxCat.Text, _Culture)
        End If
    End Sub

    Private Sub UpdateDropDownCulture()
        ' Only Nothing and "FR" are handled; any other culture would leave the drop-down
        ' unchanged.
        Select Case _Culture
            Case Nothing
                DropDownCulture.Image = MenuItemEN.Image
                DropDownCulture.Text = MenuItemEN.Text
                MenuItemEN.Checked = True
                MenuItemFR.Checked = False
            Case "FR"
                DropDownCulture.Image = MenuItemFR.Image
                DropDownCulture.Text = MenuItemFR.Text
                MenuItemEN.Checked = False
                MenuItemFR.Checked = True
        End Select
    End Sub

    Public ReadOnly Property UserInfos As GPropertyUserInfos
        Get
            Return _UserInfos
        End Get
    End Property

    Private Sub MenuItemEN_Click(sender As Object, e As EventArgs) Handles MenuItemEN.Click
        ' Saving must come before _Culture changes so the edits go to the culture they were typed
        ' under.
        Me.Save()
        _Culture = Nothing
        UpdateDropDownCulture()
        Me.LoadUserInfo()
    End Sub

    Private Sub MenuItemFR_Click(sender As Object, e As EventArgs) Handles MenuItemFR.Click
        Me.Save()
        _Culture = "FR"
        UpdateDropDownCulture()
        Me.LoadUserInfo()
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Me.Save()
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
