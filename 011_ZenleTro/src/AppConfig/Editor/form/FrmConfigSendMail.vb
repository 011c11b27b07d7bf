' Edits a send-mail configuration object passed in by the caller. The constructor stores the
' object and copies its values into the controls. The radio choice enables the SMTP group only
' when SMTP is selected. On closing, the user is asked whether to save: on Yes, validated values
' are written back into the stored object and DialogResult becomes OK, while a failed validation
' cancels the close.
Namespace AppConfig.Editor.form
Friend Class FrmConfigSendMail

    Public Property ConfigSendMail As ZenleTro.AppConfig.Type.ConfigSendMail


    Sub New(ConfigSendMail As ZenleTro.AppConfig.Type.ConfigSendMail)
        InitializeComponent()
        Me.ConfigSendMail = ConfigSendMail
        FillForm()
    End Sub

    Private Sub FillForm()
        RadioTypeSendMail.EditValue = Me.ConfigSendMail.Type
        ' SelectedIndex is also set from the numeric Type, which selects the matching item only if
        ' the radio items are ordered by their Type value.
        RadioTypeSendMail.SelectedIndex = Me.ConfigSendMail.Type
        TxtSMTPHost.EditValue = Me.ConfigSendMail.SMTPHost
        SpinSMTPPort.EditValue = Me.ConfigSendMail.SMTPPort
        TxtSMTPUser.EditValue = Me.ConfigSendMail.SMTPUser
        TxtSMTPPassWrd.EditValue = Me.ConfigSendMail.SMTPPassWrd
        If Me.ConfigSendMail.Type = ZenleTro.AppConfig.Type.ConfigSendMail.TypeSendMail.SMTP Then
            LayoutControlGroupSMTP.Enabled = True
        Else
            LayoutControlGroupSMTP.Enabled = False
        End If

    End Sub

    Private Function SaveConfig() As Boolean
        ' Only the SMTP choice requires a host; an empty host shows an error and returns False
        ' before any field is written.
        If RadioTypeSendMail.EditValue = ZenleTro.AppConfig.Type.ConfigSendMail.TypeSendMail.SMTP Then
            If String.IsNullOrEmpty(TxtSMTPHost.EditValue) Then
                Call ZenleTro.Modules.ModMsgBox.OEMsgBox("Veuillez saisir l'adresse du SMPT.", ZenleTro.Modules.ModMsgBox.MsgBoxType.Err, "")
                Return False
            End If
        End If
        ' Type is stored as a Short, and the remaining fields are copied straight from the control
        ' values.
        Me.ConfigSendMail.Type = CShort(RadioTypeSendMail.EditValue)
        Me.ConfigSendMail.SMTPHost = TxtSMTPHost.EditValue
        Me.ConfigSendMail.SMTPPort = SpinSMTPPort.EditValue
        Me.ConfigSendMail.SMTPUser = TxtSMTPUser.EditValue
        Me.ConfigSendMail.SMTPPassWrd = TxtSMTPPassWrd.EditValue
        Return True
    End Function


    Private Sub RadioTypeSendMail_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles RadioTypeSendMail.SelectedIndexChanged
        If RadioTypeSendMail.EditValue = ZenleTro.AppConfig.Type.ConfigSendMail.TypeSendMail.SMTP Then
            LayoutControlGroupSMTP.Enabled = True
        Else
            LayoutControlGroupSMTP.Enabled = False
        End If
    End Sub

    Private Sub FrmConfigSendMail_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim result As ZenleTro.Modules.ModMsgBox.MsgBoxReturn = ZenleTro.Modules.ModMsgBox.OEMsgBox("Souhaitez vous sauvegarder les modifications ?", ZenleTro.Modules.ModMsgBox.MsgBoxType.Question_YesNo, "")
        ' Answering No closes without saving and leaves DialogResult as it was; on Yes, a failed
        ' save keeps the form open.
        If result = ZenleTro.Modules.ModMsgBox.MsgBoxReturn.Yes Then
            If SaveConfig() = True Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Else
                e.Cancel = True
            End If

        End If
    End Sub

End Class
End Namespace
