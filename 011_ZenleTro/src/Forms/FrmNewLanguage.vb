Namespace Forms
''' <summary>
''' Adds a language to the language tab of the settings (CtlAdminLanguage): a name, a code and
''' one of the application's flags (My.Resources.Image.Flag / Flag32, same names).
''' </summary>
Friend NotInheritable Class FrmNewLanguage

    Private _Owner As Controls.CtlAdminLanguage

    ''' <summary>
    ''' On OK the language is added to owner's grid (CtlAdminLanguage.AddLanguage).
    ''' </summary>
    Public Overloads Function ShowDialog(owner As Controls.CtlAdminLanguage) As DialogResult
        _Owner = owner
        TxtName.Text = String.Empty
        TxtCode.Text = String.Empty
        If CboFlag.Properties.Items.Count = 0 Then
            ' The flag names are the Bitmap properties of the Flag resource class (flag_france, ...).
            For Each prop In GetType(My.Resources.Image.Flag).GetProperties(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public)
                If prop.PropertyType Is GetType(Bitmap) Then CboFlag.Properties.Items.Add(prop.Name)
            Next
        End If
        CboFlag.SelectedIndex = -1
        PicFlag.Image = Nothing
        UpdateBtnOK()
        Return MyBase.ShowDialog(owner)
    End Function

    Private Function Flag16() As Image
        If CboFlag.SelectedItem Is Nothing Then Return Nothing
        Return CType(My.Resources.Image.Flag.ResourceManager.GetObject(CStr(CboFlag.SelectedItem)), Image)
    End Function

    Private Function Flag32() As Image
        If CboFlag.SelectedItem Is Nothing Then Return Nothing
        Return CType(My.Resources.Image.Flag32.ResourceManager.GetObject(CStr(CboFlag.SelectedItem)), Image)
    End Function

    Private Sub UpdateBtnOK()
        BtnOK.Enabled = Not String.IsNullOrEmpty(TxtName.Text.Trim) AndAlso Not String.IsNullOrEmpty(TxtCode.Text.Trim) AndAlso
                        CboFlag.SelectedItem IsNot Nothing
    End Sub

    Private Sub Txt_EditValueChanged(sender As Object, e As EventArgs) Handles TxtName.EditValueChanged, TxtCode.EditValueChanged
        UpdateBtnOK()
    End Sub

    Private Sub CboFlag_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFlag.SelectedIndexChanged
        PicFlag.Image = Flag32()
        UpdateBtnOK()
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        _Owner.AddLanguage(TxtName.Text.Trim, TxtCode.Text.Trim, Flag16(), Flag32())
        DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
End Namespace
