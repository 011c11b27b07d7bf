' Backs the advanced settings tab. LoadAdvenced copies the global retry count, refresh time,
' file-access wait and FTP options into the editors, and reads the PHP version from an FTP
' connection's parameters. SaveAdvenced writes those values back and then hands the PHP version to
' SavePHPVersion, which persists the system configuration. The edit handlers raise a change flag
' for the tab.
Imports ZenleTro.Tools.Common
Namespace Controls
Friend NotInheritable Class CtlAdminAdvenced
    Inherits DevExpress.XtraEditors.XtraUserControl

#Region "Variables de la classe"

    'Le changement a été opéré sur le systeme de config
    Friend Property TabAdvencedChange As Boolean
        Get
            Return _TabAdvencedChange
        End Get
        Set(value As Boolean)
            ' The assigned value is ignored and the flag always becomes True, so it cannot be
            ' cleared through this setter.
            _TabAdvencedChange = True
        End Set
    End Property
    Private _TabAdvencedChange As Boolean
#End Region

#Region "Chargement de la page"

    Friend Sub LoadAdvenced()

        'Onglet Avancé
        SpinFileAccesNbTry.Value = GlobalConfiguration.FileAccesNbTry
        SpinConfigRefreshTime.Value = GlobalConfiguration.ConfigRefreshTime
        ' The wait time is kept in milliseconds but shown in seconds; 3000 displays as 3.
        SpinFileAccesWaitingTime.Value = GlobalConfiguration.FileAccesWaitingTime / 1000
        CtlBrilavikConFTPAdvenced.LoadAdvencedFTP(ApplicationConfig.AdvencedFTPConfig)
        ' The PHP version exists only for FTP connections; for any other type the text box keeps
        ' whatever it held.
        If GlobalConfiguration.WorkingSystem.OnlineConnection.TypeConnection = WebSite.Config.BrilavikConnectionType.Ftp Then
            Dim BrilavikFtpInfo As WebSite.Connection.FTPConnection = DirectCast(GlobalConfiguration.WorkingSystem.OnlineConnection, WebSite.Connection.FTPConnection)
            If BrilavikFtpInfo.ListParam.ContainsKey("PhpVersion") Then
                TxtPHPVersion.Text = BrilavikFtpInfo.ListParam.Item("PhpVersion")
            End If
        End If

    End Sub
#End Region

#Region "Sauvegarde la page"

    Friend Sub SaveAdvenced()

        ' On sauvegarde la partie avance
        GlobalConfiguration.FileAccesWaitingTime = SpinFileAccesWaitingTime.Value * 1000
        GlobalConfiguration.ConfigRefreshTime = SpinConfigRefreshTime.Value
        GlobalConfiguration.FileAccesNbTry = SpinFileAccesNbTry.Value
        ApplicationConfig.AdvencedFTPConfig = CtlBrilavikConFTPAdvenced.GetAdvencedFTP()
        SavePHPVersion()
    End Sub

    Private Sub SavePHPVersion()
        ' An empty box skips both the parameter update and the system configuration save.
        If String.IsNullOrEmpty(TxtPHPVersion.Text) Then Exit Sub

        If GlobalConfiguration.WorkingSystem.OnlineConnection.TypeConnection = WebSite.Config.BrilavikConnectionType.Ftp Then
            Dim BrilavikFtpInfo As WebSite.Connection.FTPConnection = DirectCast(GlobalConfiguration.WorkingSystem.OnlineConnection, WebSite.Connection.FTPConnection)
            ' Updates the existing key or adds it, so ListParam never throws on a missing or
            ' duplicate "PhpVersion".
            If BrilavikFtpInfo.ListParam.ContainsKey("PhpVersion") Then
                BrilavikFtpInfo.ListParam.Item("PhpVersion") = TxtPHPVersion.Text
            Else
                BrilavikFtpInfo.ListParam.Add("PhpVersion", TxtPHPVersion.Text)
            End If
        End If
        ' Runs for any connection type once the text is non-empty. On failure it shows the error
        ' and closes the wait form.
        If Not GlobalConfiguration.SaveSystemConfig(True) Then
            OError.ShowUserError("01 5 4 19", "", "", "")
            Tools.Frm.WaitClose()
            Exit Sub
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Each editor change marks the advanced tab as modified.
    ''' </summary>
    Private Sub SpinConfigRefreshTime_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpinConfigRefreshTime.EditValueChanged
        ' On passe la variable de suivi a TRUE
        TabAdvencedChange = True
    End Sub

    Private Sub SpinFileAccesNbTry_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpinFileAccesNbTry.EditValueChanged
        ' On passe la variable de suivi a TRUE
        TabAdvencedChange = True
    End Sub

    Private Sub SpinFileAccesWaitingTime_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpinFileAccesWaitingTime.EditValueChanged
        ' On passe la variable de suivi a TRUE
        TabAdvencedChange = True
    End Sub

    Private Sub TxtPHPVersion_EditValueChanged(sender As Object, e As EventArgs) Handles TxtPHPVersion.EditValueChanged
        ' On passe la variable de suivi a TRUE
        TabAdvencedChange = True
    End Sub

End Class
End Namespace
