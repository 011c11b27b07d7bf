Namespace Forms
''' <summary>
''' Edits one user (login and password) of a protected folder's password list (CtlHtListUsers).
''' </summary>
Friend NotInheritable Class FrmEditUser

    Friend Property User As WebElement.HtAccess.HtUser

    ''' <summary>
    ''' Shows the given user; on OK, User holds a new HtUser with the typed login and password.
    ''' </summary>
    Public Overloads Function ShowDialog(pUser As WebElement.HtAccess.HtUser) As DialogResult

        User = pUser
        TxtLogin.Text = pUser.Login
        TxtPwd.Text = pUser.Pwd
        UpdateBtnOK()

        Return MyBase.ShowDialog

    End Function

    ''' <summary>
    ''' A line of the password file is "login:password", so the login may hold no colon, and
    ''' neither field may be empty.
    ''' </summary>
    Private Sub UpdateBtnOK()
        BtnOK.Enabled = Not String.IsNullOrEmpty(TxtLogin.Text.Trim) AndAlso Not TxtLogin.Text.Contains(":") AndAlso
                        Not String.IsNullOrEmpty(TxtPwd.Text)
    End Sub

    Private Sub Txt_EditValueChanged(sender As Object, e As EventArgs) Handles TxtLogin.EditValueChanged, TxtPwd.EditValueChanged
        UpdateBtnOK()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
        Dispose()
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        User = New WebElement.HtAccess.HtUser(TxtLogin.Text.Trim, TxtPwd.Text)
        DialogResult = DialogResult.OK
    End Sub

End Class
End Namespace
