' Shows a dialog that edits the caption, description, author, URLs, about text and group of an
' ElementUserInfos object, one language at a time. _Culture selects the language: Nothing is the
' default (English) and "FR" is French. LoadUserInfo fills the controls for the current culture,
' and Save writes them back. Switching language always saves the current culture before the
' culture changes and the controls reload. Save changes the shared object directly, so edits saved
' during a language switch stay in place even if the dialog is later cancelled.
Imports zenleTro.WebElement.Elements

Public Class FrmElementUserInfos

#Region " ComboBoxItem "
    ''' <summary>
    ''' Pairs a localized display name with the fixed group key that is stored. ToString returns the
    ''' name, so the combo box shows the name while Save reads the key.
    ''' </summary>
    Private Class ComboBoxItem
        Private ReadOnly _Name As String
        Private ReadOnly _Value As String

        Sub New(ByVal name As String, ByVal value As String)
            _Name = name
            _Value = value
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _Name
            End Get
        End Property

        Public ReadOnly Property Value As String
            Get
                Return _Value
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
#End Region

    Private ReadOnly _UserInfos As ElementUserInfos
    ''' <summary>
    ''' Nothing means the default culture and "FR" means French. GetValue and SetValue receive this
    ''' value unchanged.
    ''' </summary>
    Private _Culture As String = Nothing

    Public Sub New(ByVal userInfos As ElementUserInfos)
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _UserInfos = userInfos
        ' _Culture is still Nothing here, so the dialog opens on the default-culture values.
        LoadUserInfo()
        UpdateDropDownCulture()
    End Sub

    Private Sub LoadUserInfo()
        ' Fills each box with the value for the current culture from the matching property on
        ' UserInfos.
        TextBoxName.Text = UserInfos.Caption.GetValue(_Culture)
        TextBoxDescr.Text = UserInfos.Description.GetValue(_Culture)
        TextBoxAuthor.Text = UserInfos.Author.GetValue(_Culture)
        TextBoxHelpUrl.Text = UserInfos.HelpUrl.GetValue(_Culture)
        TextBoxSiteUrl.Text = UserInfos.AuthorUrl.GetValue(_Culture)
        TextBoxAbout.Text = UserInfos.About.GetValue(_Culture)
        ' The stored group key is placed in the box text before the item list is rebuilt, so the
        ' loop below can find the item with that key.
        ComboBoxGroup.Text = UserInfos.Group.GetValue(_Culture)

        ' update comboBox
        ComboBoxGroup.Items.Clear()
        ComboBoxGroup.Items.Add(New ComboBoxItem(My.Resources.Other._0005, "NBGroupStandard"))               ' 0005
        ComboBoxGroup.Items.Add(New ComboBoxItem(My.Resources.Other._0006, "NBGroupNavigate"))               ' 0006
        ComboBoxGroup.Items.Add(New ComboBoxItem(My.Resources.Other._0007, "NBGroupScript"))                 ' 0007
        ComboBoxGroup.Items.Add(New ComboBoxItem(My.Resources.Other._0008, "NBGroupContainers"))             ' 0008
        ComboBoxGroup.Items.Add(New ComboBoxItem(My.Resources.Other._0009, "NBGroupMedia"))                  ' 0009
        ComboBoxGroup.Items.Add(New ComboBoxItem(My.Resources.Other._0010, "NBGroupForm"))                   ' 0010
        ComboBoxGroup.Items.Add(New ComboBoxItem(My.Resources.Other._0011, "NBGroupAnimation"))              ' 0011
        ComboBoxGroup.Items.Add(New ComboBoxItem(My.Resources.Other._0012, "NBGroupInteractivity"))          ' 0012
        ComboBoxGroup.Items.Add(New ComboBoxItem(My.Resources.Other._0013, "NBGroupCommunity"))              ' 0013
        ComboBoxGroup.Items.Add(New ComboBoxItem(My.Resources.Other._0014, "NBGroupStats"))                  ' 0014
        ComboBoxGroup.Items.Add(New ComboBoxItem(My.Resources.Other._0015, "NBGroupOther"))                  ' 0015

        ' update selected value
        For Each it As ComboBoxItem In ComboBoxGroup.Items
            If it.Value.Equals(ComboBoxGroup.Text) Then
                ComboBoxGroup.SelectedItem = it
                Exit For
            End If
        Next
    End Sub

    Private Sub Save()
        ' For a non-default culture, an empty box or a value equal to the default-culture value
        ' removes that culture's entry rather than storing a copy. Example: if the default caption
        ' is "Button" and the French box also holds "Button", the "FR" entry is removed. For the
        ' default culture, the value is always set.
        If (_Culture IsNot Nothing) AndAlso (String.IsNullOrEmpty(TextBoxName.Text) Or UserInfos.Caption.GetValue().Equals(TextBoxName.Text)) Then
            UserInfos.Caption.Items.Remove(_Culture)
        Else
            UserInfos.Caption.SetValue(TextBoxName.Text, _Culture)
        End If

        If (_Culture IsNot Nothing) AndAlso (String.IsNullOrEmpty(TextBoxDescr.Text) Or UserInfos.Description.GetValue().Equals(TextBoxDescr.Text)) Then
            UserInfos.Description.Items.Remove(_Culture)
        Else
            UserInfos.Description.SetValue(TextBoxDescr.Text, _Culture)
        End If

        If (_Culture IsNot Nothing) AndAlso (String.IsNullOrEmpty(TextBoxAuthor.Text) Or UserInfos.Author.GetValue().Equals(TextBoxAuthor.Text)) Then
            UserInfos.Author.Items.Remove(_Culture)
        Else
            UserInfos.Author.SetValue(TextBoxAuthor.Text, _Culture)
        End If

        If (_Culture IsNot Nothing) AndAlso (String.IsNullOrEmpty(TextBoxHelpUrl.Text) Or UserInfos.HelpUrl.GetValue().Equals(TextBoxHelpUrl.Text)) Then
            UserInfos.HelpUrl.Items.Remove(_Culture)
        Else
            UserInfos.HelpUrl.SetValue(TextBoxHelpUrl.Text, _Culture)
        End If


        If (_Culture IsNot Nothing) AndAlso (String.IsNullOrEmpty(TextBoxSiteUrl.Text) Or UserInfos.AuthorUrl.GetValue().Equals(TextBoxSiteUrl.Text)) Then
            UserInfos.AuthorUrl.Items.Remove(_Culture)
        Else
            UserInfos.AuthorUrl.SetValue(TextBoxSiteUrl.Text, _Culture)
        End If

        If (_Culture IsNot Nothing) AndAlso (String.IsNullOrEmpty(TextBoxAbout.Text) Or UserInfos.About.GetValue().Equals(TextBoxAbout.Text)) Then
            UserInfos.About.Items.Remove(_Culture)
        Else
            UserInfos.About.SetValue(TextBoxAbout.Text, _Culture)
        End If

        Dim value As String
        ' A list item gives its stored key. Text the user typed that matches no item is kept as it
        ' is.
        If TypeOf (ComboBoxGroup.SelectedItem) Is ComboBoxItem Then
            value = CType(ComboBoxGroup.SelectedItem, ComboBoxItem).Value
        Else
            value = ComboBoxGroup.Text
        End If


        If (_Culture IsNot Nothing) AndAlso (String.IsNullOrEmpty(value) Or UserInfos.Group.GetValue().Equals(value)) Then
            UserInfos.Group.Items.Remove(_Culture)
        Else
            UserInfos.Group.SetValue(value, _Culture)
        End If
    End Sub

    Private Sub UpdateDropDownCulture()
        ' Only Nothing and "FR" are handled here. Any other culture value leaves the drop-down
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

    Public ReadOnly Property UserInfos As ElementUserInfos
        Get
            Return _UserInfos
        End Get
    End Property

    Private Sub MenuItemEN_Click(sender As Object, e As EventArgs) Handles MenuItemEN.Click
        ' Save must run before _Culture changes, otherwise the edits would be written under the
        ' new culture.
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
        ' Only the current culture is saved here. Other cultures were already saved when the user
        ' switched away from them.
        Save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        ' Cancel does not call Save, so edits to the current culture are dropped. Values saved
        ' earlier by language switches remain in UserInfos.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
