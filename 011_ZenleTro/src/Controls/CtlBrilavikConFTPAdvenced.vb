' Keeps a private copy of an advanced FTP configuration, shows it in the passive and proxy
' editors, and writes each user edit back into that copy. LoadAdvencedFTP must run first. Until
' then the handlers drop edits, because the copy is Nothing. GetAdvencedFTP hands out a fresh
' clone, so callers and the control never share one instance.
Namespace Controls
Friend NotInheritable Class CtlBrilavikConFTPAdvenced
    ''' <summary>
    ''' Working copy, Nothing until a non-null config is loaded. Every edit handler writes into it.
    ''' </summary>
    Private _AdvencedFTPConfig As AdvencedFTPConfig

    Friend Sub LoadAdvencedFTP(advencedFtpConfig As AdvencedFTPConfig)
        ' A Nothing argument leaves the current copy and the editors as they were.
        If advencedFtpConfig Is Nothing Then Return
        ' Cloning keeps edits away from the caller's object until it calls GetAdvencedFTP.
        _AdvencedFTPConfig = Serialization.Clone(advencedFtpConfig)
        Me.Display()
    End Sub

    Friend Function GetAdvencedFTP() As AdvencedFTPConfig
        Return Serialization.Clone(Me._AdvencedFTPConfig)
    End Function

    Private Sub Display()
        ' The copy is already set here, so each assignment that changes an editor fires its
        ' handler, which writes the same value back.
        Me.CheckEditFTPPassive.EditValue = Me._AdvencedFTPConfig.Passive
        Me.TextEditFTPProxyUser.EditValue = Me._AdvencedFTPConfig.ProxyUser
        Me.TextEditFTPProxyPwd.EditValue = Me._AdvencedFTPConfig.ProxyPassWord
        Me.SpinEditFTPProxyPort.EditValue = Me._AdvencedFTPConfig.ProxyPort
        Me.TextEditFTPProxyServer.EditValue = Me._AdvencedFTPConfig.ProxyServer
        Me.CheckEditFTPProxy.EditValue = Me._AdvencedFTPConfig.Proxy
        ' Called directly because CheckedChanged fires only on a change. If the checkbox already
        ' held this value, its handler would not update the enabled state.
        ActivateProxy(Me._AdvencedFTPConfig.Proxy)
    End Sub

    Private Sub CheckEditFTPPassive_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEditFTPPassive.CheckedChanged
        If Me._AdvencedFTPConfig Is Nothing Then Exit Sub
        Me._AdvencedFTPConfig.Passive = CType(CheckEditFTPPassive.EditValue, Boolean)
    End Sub

    Private Sub TextEditFTPProxyUser_EditValueChanged(sender As Object, e As EventArgs) Handles TextEditFTPProxyUser.EditValueChanged
        If Me._AdvencedFTPConfig Is Nothing Then Exit Sub
        Me._AdvencedFTPConfig.ProxyUser = CType(TextEditFTPProxyUser.EditValue, String)
    End Sub

    Private Sub TextEditFTPProxyPwd_EditValueChanged(sender As Object, e As EventArgs) Handles TextEditFTPProxyPwd.EditValueChanged
        If Me._AdvencedFTPConfig Is Nothing Then Exit Sub
        Me._AdvencedFTPConfig.ProxyPassWord = CType(TextEditFTPProxyPwd.EditValue, String)
    End Sub

    Private Sub SpinEditFTPProxyPort_EditValueChanged(sender As Object, e As EventArgs) Handles SpinEditFTPProxyPort.EditValueChanged
        If Me._AdvencedFTPConfig Is Nothing Then Exit Sub
        Me._AdvencedFTPConfig.ProxyPort = CType(SpinEditFTPProxyPort.EditValue, String)
    End Sub

    Private Sub TextEditFTPProxyServer_EditValueChanged(sender As Object, e As EventArgs) Handles TextEditFTPProxyServer.EditValueChanged
        If Me._AdvencedFTPConfig Is Nothing Then Exit Sub
        Me._AdvencedFTPConfig.ProxyServer = CType(TextEditFTPProxyServer.EditValue, String)
    End Sub

    Private Sub CheckEditFTPProxy_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEditFTPProxy.CheckedChanged
        If Me._AdvencedFTPConfig Is Nothing Then Exit Sub
        Me._AdvencedFTPConfig.Proxy = Me.CheckEditFTPProxy.Checked
        ActivateProxy(Me.CheckEditFTPProxy.Checked)
    End Sub

    ''' <summary>
    ''' Only the four proxy editors follow the checkbox. Passive mode stays editable.
    ''' </summary>
    Private Sub ActivateProxy(Checked As Boolean)
        Me.TextEditFTPProxyUser.Enabled = Checked
        Me.TextEditFTPProxyPwd.Enabled = Checked
        Me.SpinEditFTPProxyPort.Enabled = Checked
        Me.TextEditFTPProxyServer.Enabled = Checked
    End Sub
End Class
End Namespace
