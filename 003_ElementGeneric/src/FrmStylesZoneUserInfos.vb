' Edits a name and description kept per culture: the entry with no culture is shown as English,
' and a French entry uses the key FR. Switching culture saves the text boxes into the current
' culture, then reloads them for the new one. OK saves and sets the result. Cancel skips only the
' last Save, because earlier culture switches have already written to the user info.
Imports zenleTro.WebElement.Common
Public Class FrmStylesZoneUserInfos
    Private ReadOnly _UserInfo As GStylesZoneUserInfos
    ''' <summary>
    ''' Nothing selects the default entry; FR selects the French one.
    ''' </summary>
    Private _Culture As String = Nothing
    Sub New(userInfo As GStylesZoneUserInfos)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        _UserInfo = userInfo
        LoadUserInfo()
        UpdateDropDownCulture()
    End Sub

    Private Sub LoadUserInfo()
        TextBoxName.Text = UserInfo.FullName.GetValue(_Culture)
        TextBoxDescr.Text = UserInfo.Description.GetValue(_Culture)
    End Sub
    Private Sub Save()
        ' For FR, an empty name or one equal to the default removes the FR entry instead of
        ' storing a copy. For example, default "Zone" with FR "Zone" leaves only the default. The
        ' default entry is always set, even when empty.
        If _Culture IsNot Nothing AndAlso (String.IsNullOrEmpty(TextBoxName.Text) Or UserInfo.FullName.GetValue(Nothing).Equals(TextBoxName.Text)) Then
            UserInfo.FullName.Items.Remove(_Culture)
        Else
            UserInfo.FullName.SetValue(TextBoxName.Text, _Culture)
        End If

        If _Culture IsNot Nothing AndAlso (String.IsNullOrEmpty(TextBoxDescr.Text) Or UserInfo.Description.GetValue(Nothing).Equals(TextBoxDescr.Text)) Then
            UserInfo.Description.Items.Remove(_Culture)
        Else
            UserInfo.Description.SetValue(TextBoxDescr.Text, _Culture)
        End If
    End Sub
    Private Sub UpdateDropDownCulture()
        ' Any other culture value leaves the drop-down unchanged.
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

    ReadOnly Property UserInfo As GStylesZoneUserInfos
        Get
            Return _UserInfo
        End Get
    End Property

    Private Sub MenuItemEN_Click(sender As Object, e As EventArgs) Handles MenuItemEN.Click
        ' Save must run before _Culture changes so the text goes to the culture it was typed for.
        Save()
        _Culture = Nothing
        UpdateDropDownCulture()
        LoadUserInfo()
    End Sub

    Private Sub MenuItemFR_Click(sender As Object, e As EventArgs) Handles MenuItemFR.Click
        Save()
        _Culture = "FR"
        UpdateDropDownCulture()
        LoadUserInfo()
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Save()
        DialogResult = DialogResult.OK

    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click

        DialogResult = DialogResult.Cancel
    End Sub
End Class
