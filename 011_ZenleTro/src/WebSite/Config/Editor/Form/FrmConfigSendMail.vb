' A dialog that edits a ConfigSendMail object: the constructor loads its values into the controls,
' and the SMTP fields are enabled only while the SMTP type is selected. OK validates the form and
' writes every control back into the object before closing with DialogResult.OK. Cancel closes
' without writing anything.
Imports zenleTro.WebSite.Config.Type
Namespace WebSite.Config.Editor.Form
Friend Class FrmConfigSendMail

#Region "Propriétés"

    Private _ConfigSendMail As ConfigSendMail
    Public Property ConfigSendMail() As ConfigSendMail
        Get
            Return _ConfigSendMail
        End Get
        Set(value As ConfigSendMail)
            _ConfigSendMail = value
        End Set
    End Property

#End Region

#Region "Constructeurs"

    ''' <summary>
    ''' InitializeComponent must run before FillForm, because FillForm writes into the
    ''' designer-created controls.
    ''' </summary>
    Public Sub New(configSendMail As ConfigSendMail)
        Me.InitializeComponent()
        Me._ConfigSendMail = configSendMail
        Me.FillForm()
    End Sub

#End Region

#Region "Méthodes"

    Private Sub FillForm()
        ' SelectedIndex is set from the enum value, so the radio items must be ordered to match
        ' the enum numbering; for example, Type 1 selects the second item.
        Me.RadioTypeSendMail.EditValue = Me.ConfigSendMail.Type
        Me.RadioTypeSendMail.SelectedIndex = Me.ConfigSendMail.Type

        Me.TxtSMTPHost.EditValue = Me.ConfigSendMail.SMTPHost
        Me.SpinSMTPPort.EditValue = Me.ConfigSendMail.SMTPPort
        Me.TxtSMTPUser.EditValue = Me.ConfigSendMail.SMTPUser
        Me.TxtSMTPPassWrd.EditValue = Me.ConfigSendMail.SMTPPassWrd

        ' This applies the same rule as the radio handler, so the form opens with the SMTP group
        ' matching the stored type.
        If Me.ConfigSendMail.Type = ConfigSendMail.TypeSendMail.SMTP Then
            Me.LayoutControlGroupSMTP.Enabled = True
        Else
            Me.LayoutControlGroupSMTP.Enabled = False
        End If
    End Sub

    Private Function SaveConfig() As Boolean
        ' The host is the only required field, and only for SMTP. Returning False keeps the dialog
        ' open, because BtnOk closes only on True.
        If Me.RadioTypeSendMail.EditValue = ConfigSendMail.TypeSendMail.SMTP AndAlso String.IsNullOrEmpty(CStr(Me.TxtSMTPHost.EditValue)) Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0254, Modules.ModMsgBox.MsgBoxType.Err, "")
            Return False
        Else
            ' The SMTP fields are saved even when another type is chosen, so values entered
            ' earlier are kept.
            Me.ConfigSendMail.Type = Me.RadioTypeSendMail.EditValue
            Me.ConfigSendMail.SMTPHost = Me.TxtSMTPHost.EditValue
            Me.ConfigSendMail.SMTPPort = Me.SpinSMTPPort.EditValue
            Me.ConfigSendMail.SMTPUser = Me.TxtSMTPUser.EditValue
            Me.ConfigSendMail.SMTPPassWrd = Me.TxtSMTPPassWrd.EditValue

            Return True
        End If
    End Function

#End Region

#Region "Evènements"

    Private Sub RadioTypeSendMail_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RadioTypeSendMail.SelectedIndexChanged
        If Me.RadioTypeSendMail.EditValue = ConfigSendMail.TypeSendMail.SMTP Then
            Me.LayoutControlGroupSMTP.Enabled = True
        Else
            Me.LayoutControlGroupSMTP.Enabled = False
        End If
    End Sub

    Private Sub FrmConfigSendMail_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A close that the user did not start, such as a system shutdown, is reported to the
        ' caller as Cancel.
        If e.CloseReason <> CloseReason.UserClosing Then
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        If Me.SaveConfig() Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

#End Region


End Class
End Namespace
