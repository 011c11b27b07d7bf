' Edits a working copy of the send-mail configuration: Init loads the copy from the stored config
' and fills the mail-type combo and SMTP editors from it, with editor events switched off during
' the fill. After that, each editor's change handler writes its value into the copy and stamps the
' connection's LastUpdate. SaveChanges copies the mail fields from the copy onto the object
' returned by GetConfigSendMail. Init must run before the handlers do anything, because each needs
' a connection, the event flag and a non-null copy.
Imports zenleTro.WebSite.Config.Type

Namespace Controls
Public Class CtlAdminMailType

#Region "..[Declarations].."

    Private _Connection As WebSite.Connection.FTPConnection
    ''' <summary>
    ''' Maps each enum name shown in the combo to its enum value; rebuilt by FillMailUI and read
    ''' when the selection changes.
    ''' </summary>
    Private _MailTypeDict As New Dictionary(Of String, ConfigSendMail.TypeSendMail)
    ''' <summary>
    ''' Special type keyed by combo name; a name with no entry gives an empty special type on
    ''' selection.
    ''' </summary>
    Private _MailSpecialTypeDict As New Dictionary(Of String, String)
    ''' <summary>
    ''' Working copy edited by the handlers; Nothing until Init runs, so every handler checks it
    ''' first.
    ''' </summary>
    Private _TempConfig As ConfigSendMail = Nothing
    ''' <summary>
    ''' False while editors are being filled, so their change events neither write back into the
    ''' copy nor bump LastUpdate.
    ''' </summary>
    Private _ActiveEditorsEvents As Boolean
#End Region

#Region "..[Save].."
    Public Property ActiveEditorsEvents() As Boolean
        Get
            Return _ActiveEditorsEvents
        End Get
        Set(ByVal value As Boolean)
            _ActiveEditorsEvents = value
        End Set
    End Property

    Friend Overloads Sub Init(ByVal connection As WebSite.Connection.FTPConnection)
        _Connection = connection
        ' Edits go to the result of the clone call; SaveChanges later transfers them onto the
        ' object GetConfigSendMail returns.
        _TempConfig = Serialization.Clone(Of ConfigSendMail)(Tools.Various.GetConfigSendMail)
        _ActiveEditorsEvents = False
        FillMailUI()
        _ActiveEditorsEvents = True
    End Sub

    Friend Sub SaveChanges()
        ' Without an ExpertSiteConfig nothing is copied and the edits are not applied.
        If Tools.Common.ExpertSiteConfig IsNot Nothing Then
            Dim ConfigSendMailInFile = Tools.Various.GetConfigSendMail()

            ' Only these seven fields are transferred; other members of the stored config keep
            ' their values.
            ConfigSendMailInFile.Type = _TempConfig.Type
            ConfigSendMailInFile.SpecialType = _TempConfig.SpecialType
            ConfigSendMailInFile.SMTPHost = _TempConfig.SMTPHost
            ConfigSendMailInFile.SMTPPort = _TempConfig.SMTPPort
            ConfigSendMailInFile.SMTPUser = _TempConfig.SMTPUser
            ConfigSendMailInFile.SMTPPassWrd = _TempConfig.SMTPPassWrd
            ConfigSendMailInFile.SMTPSSL = _TempConfig.SMTPSSL
        End If
    End Sub
#End Region


    Private Sub FillMailUI()
        CBMailType.Properties.Items.Clear()
        _MailTypeDict.Clear()
        _MailSpecialTypeDict.Clear()

        With _TempConfig
            If _TempConfig IsNot Nothing Then
                Dim MailTypes As ConfigSendMail.TypeSendMail = .Type
                Dim TypeNames As String() = [Enum].GetNames(GetType(ConfigSendMail.TypeSendMail))
                ' Starts at -1 and is incremented before use, so the nth name gets value n-1:
                ' names A, B, C map to 0, 1, 2, which matches the enum only if its values run 0,
                ' 1, 2 in the order GetNames returns.
                Dim CounterType As Int32 = -1
                For Each TypeName As String In TypeNames
                    CounterType += 1
                    CBMailType.Properties.Items.Add(TypeName)
                    _MailTypeDict(TypeName) = CType(CounterType, ConfigSendMail.TypeSendMail)
                    ' Count - 1 is the item just added, so the combo selects the entry matching
                    ' the current type.
                    If TypeName = MailTypes.ToString Then
                        CBMailType.SelectedIndex = CBMailType.Properties.Items.Count - 1
                    End If
                Next

                Select Case Tools.Common.ApplicationConfig.Culture.ToUpper
                    Case "EN"
                    Case Else
                End Select

                ' When no name matched, the first entry is chosen; events are off here, so the
                ' copy's Type is not changed.
                If CBMailType.SelectedIndex < 0 Then
                    CBMailType.SelectedIndex = 0
                End If

                ' The SMTP group is expanded only for the SMTP type.
                LCGSMTP.Expanded = (MailTypes = WebSite.Config.Type.ConfigSendMail.TypeSendMail.SMTP)

                TSMTPServer.Text = .SMTPHost
                TSMTPUser.Text = .SMTPUser
                TSMTPPassword.Text = .SMTPPassWrd
                SESMTPPort.Value = .SMTPPort
                CESSL.Checked = .SMTPSSL
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs only when both user and password are empty, and proposes server, user and port from the
    ''' FTP host's domain.
    ''' </summary>
    Private Sub AutoFillASO()
        With _TempConfig
            If _TempConfig IsNot Nothing _
                AndAlso String.IsNullOrEmpty(.SMTPUser) AndAlso String.IsNullOrEmpty(.SMTPPassWrd) Then

                Dim Domain As String = ""
                If Not String.IsNullOrEmpty(_Connection.HostName) Then
                    ' Drops the first label only when the name has at least two dots:
                    ' "ftp.site.org" has dots at 3 and 8, giving "site.org"; "site.org" or a name
                    ' with no dot has equal first and last index, so -1 keeps the whole name.
                    Dim lastIndexPoint1 As Int32 = _Connection.HostName.IndexOf(".")
                    If lastIndexPoint1 = _Connection.HostName.LastIndexOf(".") Then
                        lastIndexPoint1 = -1
                    End If
                    Domain = _Connection.HostName.Substring(lastIndexPoint1 + 1)
                End If

                If Not String.IsNullOrEmpty(Domain) Then
                    If String.IsNullOrEmpty(.SMTPHost) Then
                        ' Sets the editors rather than the copy, relying on their change handlers,
                        ' active during a selection change, to write the values through.
                        TSMTPServer.Text = "mail." & Domain
                    End If
                    If String.IsNullOrEmpty(.SMTPUser) Then
                        TSMTPUser.Text = "(mailbox)@" & Domain
                    End If
                End If

                ' The port is set whenever the outer condition holds, even when no domain was
                ' found.
                SESMTPPort.Value = 26
            End If

        End With
    End Sub

    Private Sub CBMailType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBMailType.SelectedIndexChanged
        If (_Connection IsNot Nothing AndAlso _ActiveEditorsEvents) Then
            With _TempConfig
                If _TempConfig IsNot Nothing AndAlso CBMailType.SelectedIndex >= 0 Then
                    Dim TypeName = CBMailType.SelectedItem.ToString
                    If Not String.IsNullOrEmpty(TypeName) AndAlso _MailTypeDict.ContainsKey(TypeName) Then
                        Dim MailType As ConfigSendMail.TypeSendMail = _MailTypeDict(TypeName)
                        Dim MailSpecialType As String = ""
                        If _MailSpecialTypeDict.ContainsKey(TypeName) Then
                            MailSpecialType = _MailSpecialTypeDict(TypeName)
                        End If

                        ' Keeps the SMTP group's expansion in step with the newly chosen type.
                        LCGSMTP.Expanded = MailType = WebSite.Config.Type.ConfigSendMail.TypeSendMail.SMTP

                        ' Autofill runs before Type is stored, so its editor changes are recorded
                        ' first.
                        If MailSpecialType = "ASO" Then
                            AutoFillASO()
                        End If

                        .Type = MailType
                        .SpecialType = MailSpecialType
                        ' Stamping LastUpdate marks the connection as changed; every editor
                        ' handler does the same after storing its value.
                        _Connection.LastUpdate = Date.Now
                    End If
                End If

            End With
        End If
    End Sub

    Private Sub TSMTPServer_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMTPServer.EditValueChanged
        If (_Connection IsNot Nothing AndAlso _ActiveEditorsEvents) Then
            With _TempConfig
                If _TempConfig IsNot Nothing Then
                    .SMTPHost = TSMTPServer.Text
                    _Connection.LastUpdate = Date.Now
                End If
            End With
        End If
    End Sub

    Private Sub TSMTPUser_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMTPUser.EditValueChanged
        If (_Connection IsNot Nothing AndAlso _ActiveEditorsEvents) Then
            With _TempConfig
                If _TempConfig IsNot Nothing Then
                    .SMTPUser = TSMTPUser.Text
                    _Connection.LastUpdate = Date.Now
                End If
            End With
        End If
    End Sub

    Private Sub TSMTPPassword_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMTPPassword.EditValueChanged
        If (_Connection IsNot Nothing AndAlso _ActiveEditorsEvents) Then
            With _TempConfig
                If _TempConfig IsNot Nothing Then
                    .SMTPPassWrd = TSMTPPassword.Text
                    _Connection.LastUpdate = Date.Now
                End If
            End With
        End If
    End Sub

    Private Sub SESMTPPort_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SESMTPPort.EditValueChanged
        If (_Connection IsNot Nothing AndAlso _ActiveEditorsEvents) Then
            With _TempConfig
                If _TempConfig IsNot Nothing Then
                    ' The spin editor's value is converted to Int32 before it is stored as the
                    ' port.
                    .SMTPPort = Convert.ToInt32(SESMTPPort.Value)
                    _Connection.LastUpdate = Date.Now
                End If
            End With
        End If
    End Sub

    Private Sub CESSL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CESSL.CheckedChanged
        If (_Connection IsNot Nothing AndAlso _ActiveEditorsEvents) Then
            With _TempConfig
                If _TempConfig IsNot Nothing Then
                    ' Stores the SSL choice from the check box in the copy.
                    .SMTPSSL = CESSL.Checked
                    _Connection.LastUpdate = Date.Now
                End If
            End With
        End If
    End Sub

End Class
End Namespace
