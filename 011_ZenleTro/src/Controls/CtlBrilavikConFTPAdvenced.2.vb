' Edits an advanced FTP settings object through editor controls. LoadAdvencedFTP stores a clone
' and pushes its values into the editors, each editor's change handler writes its value back into
' that clone, and GetAdvencedFTP returns a further clone, so callers never share the instance
' being edited. The proxy detail editors are enabled only while the proxy check box is on.
Imports DevExpress.XtraEditors.Controls

Namespace Controls
Friend Class CtlBrilavikConFTPAdvenced
    Private _AdvencedFTPConfig As AdvencedFTPConfig

    Friend Sub LoadAdvencedFTP(ByVal AdvencedFTPConfig As AdvencedFTPConfig)
        ' A Nothing argument is ignored, so the settings and editor contents loaded before stay as
        ' they were.
        If AdvencedFTPConfig Is Nothing Then Exit Sub
        ' The clone keeps the caller's object unchanged while the user edits; edits reach callers
        ' only through GetAdvencedFTP.
        _AdvencedFTPConfig = Serialization.Clone(Of AdvencedFTPConfig)(AdvencedFTPConfig)
        Display()
    End Sub

    Friend Function GetAdvencedFTP() As AdvencedFTPConfig
        ' Returning a copy means later edits in the control do not alter an object the caller
        ' already holds.
        Return Serialization.Clone(Of AdvencedFTPConfig)(_AdvencedFTPConfig)
    End Function

    Private Sub Display()
        ' Setting each editor raises its change handler, which writes the same value back into the
        ' clone assigned just before.
        CheckEditFTPPassive.EditValue = _AdvencedFTPConfig.Passive
        TextEditFTPProxyUser.EditValue = _AdvencedFTPConfig.ProxyUser
        TextEditFTPProxyPwd.EditValue = _AdvencedFTPConfig.ProxyPassWord
        SpinEditFTPProxyPort.EditValue = _AdvencedFTPConfig.ProxyPort
        TextEditFTPProxyServer.EditValue = _AdvencedFTPConfig.ProxyServer
        CheckEditFTPProxy.EditValue = _AdvencedFTPConfig.Proxy
        ' Called directly because setting the check box to its current value raises no
        ' CheckedChanged, which would leave the proxy editors' enabled state stale.
        ActivateProxy(_AdvencedFTPConfig.Proxy)
    End Sub

    Private Sub CheckEditFTPPassive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckEditFTPPassive.CheckedChanged
        ' Editors can raise change events before any settings are loaded, and this guard skips
        ' them then.
        If _AdvencedFTPConfig Is Nothing Then Exit Sub
        _AdvencedFTPConfig.Passive = CheckEditFTPPassive.EditValue
    End Sub

    Private Sub TextEditFTPProxyUser_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextEditFTPProxyUser.EditValueChanged
        If _AdvencedFTPConfig Is Nothing Then Exit Sub
        _AdvencedFTPConfig.ProxyUser = TextEditFTPProxyUser.EditValue
    End Sub

    Private Sub TextEditFTPProxyPwd_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextEditFTPProxyPwd.EditValueChanged
        If _AdvencedFTPConfig Is Nothing Then Exit Sub
        _AdvencedFTPConfig.ProxyPassWord = TextEditFTPProxyPwd.EditValue
    End Sub

    Private Sub SpinEditFTPProxyPort_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpinEditFTPProxyPort.EditValueChanged
        If _AdvencedFTPConfig Is Nothing Then Exit Sub
        _AdvencedFTPConfig.ProxyPort = SpinEditFTPProxyPort.EditValue
    End Sub

    Private Sub TextEditFTPProxyServer_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextEditFTPProxyServer.EditValueChanged
        If _AdvencedFTPConfig Is Nothing Then Exit Sub
        _AdvencedFTPConfig.ProxyServer = TextEditFTPProxyServer.EditValue
    End Sub

    Private Sub CheckEditFTPProxy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckEditFTPProxy.CheckedChanged
        If _AdvencedFTPConfig Is Nothing Then Exit Sub
        _AdvencedFTPConfig.Proxy = CheckEditFTPProxy.Checked
        ActivateProxy(CheckEditFTPProxy.Checked)
    End Sub

    ''' <summary>
    ''' Only the editors' enabled state changes, so the proxy values stay in the settings while the
    ''' proxy is off.
    ''' </summary>
    Private Sub ActivateProxy(ByVal Checked As Boolean)
        TextEditFTPProxyUser.Enabled = Checked
        TextEditFTPProxyPwd.Enabled = Checked
        SpinEditFTPProxyPort.Enabled = Checked
        TextEditFTPProxyServer.Enabled = Checked
    End Sub
End Class
End Namespace
