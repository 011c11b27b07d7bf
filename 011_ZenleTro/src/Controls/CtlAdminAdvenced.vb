' Holds the advanced-settings tab, moving values between the global and application configuration
' and its editors. LoadAdvenced fills the spin editors, the FTP sub-control and, for FTP
' connections only, the PHP version and root path boxes. SaveAdvenced writes the same values back,
' then saves the system configuration. The edit handlers raise TabAdvencedChange so callers can
' see the tab was edited.
Imports zenleTro.Tools.Common
Imports zenleTro.WebSite.Config

Namespace Controls
Friend NotInheritable Class CtlAdminAdvenced
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' Change flag behind TabAdvencedChange; within this class it is only ever set, never cleared.
    ''' </summary>
    Private _TabAdvencedChange As Boolean

    Friend Property TabAdvencedChange As Boolean
        Get
            Return _TabAdvencedChange
        End Get
        Set(value As Boolean)
            _TabAdvencedChange = True
        End Set
    End Property

#Region "Load"
    Friend Sub LoadAdvenced()
        Me.SpinFileAccesNbTry.Value = GlobalConfiguration.FileAccesNbTry
        Me.SpinConfigRefreshTime.Value = GlobalConfiguration.ConfigRefreshTime
        ' The configuration holds milliseconds but the editor shows seconds, so 2500 becomes 2.5.
        Me.SpinFileAccesWaitingTime.Value = CDec(GlobalConfiguration.FileAccesWaitingTime / 1000)
        Me.CtlBrilavikConFTPAdvenced.LoadAdvencedFTP(ApplicationConfig.AdvencedFTPConfig)

        ' Only an FTP connection has ListParam; a missing key leaves that text box unchanged.
        If GlobalConfiguration.WorkingSystem.OnlineConnection.TypeConnection = BrilavikConnectionType.Ftp Then
            Dim CurrentConn As WebSite.Connection.FTPConnection = CType(GlobalConfiguration.WorkingSystem.OnlineConnection, WebSite.Connection.FTPConnection)
            If CurrentConn.ListParam.ContainsKey("PhpVersion") Then Me.TxtPHPVersion.Text = CurrentConn.ListParam("PhpVersion")
            If CurrentConn.ListParam.ContainsKey("RootPath") Then Me.TxtRootPath.Text = CurrentConn.ListParam("RootPath")
        End If

    End Sub
#End Region

#Region "Save"
    Friend Sub SaveAdvenced()
        ' Reverses the load conversion, so 2.5 seconds becomes 2500; Convert.ToInt32 rounds any
        ' fractional millisecond to the nearest integer.
        GlobalConfiguration.FileAccesWaitingTime = Convert.ToInt32(Me.SpinFileAccesWaitingTime.Value * 1000)
        GlobalConfiguration.ConfigRefreshTime = Convert.ToInt32(Me.SpinConfigRefreshTime.Value)
        GlobalConfiguration.FileAccesNbTry = Convert.ToInt32(Me.SpinFileAccesNbTry.Value)
        ApplicationConfig.AdvencedFTPConfig = Me.CtlBrilavikConFTPAdvenced.GetAdvencedFTP()
        ' Runs last because it saves the whole system configuration, which must already hold the
        ' global values set above.
        Me.SaveConnListParam()
    End Sub

    Private Sub SaveConnListParam()
        ' Each key is updated if present and added otherwise, so both entries exist after a save.
        If GlobalConfiguration.WorkingSystem.OnlineConnection.TypeConnection = BrilavikConnectionType.Ftp Then
            Dim CurrentConn As WebSite.Connection.FTPConnection = CType(GlobalConfiguration.WorkingSystem.OnlineConnection, WebSite.Connection.FTPConnection)
            If CurrentConn.ListParam.ContainsKey("PhpVersion") Then
                CurrentConn.ListParam("PhpVersion") = Me.TxtPHPVersion.Text
            Else
                CurrentConn.ListParam.Add("PhpVersion", Me.TxtPHPVersion.Text)
            End If
            If CurrentConn.ListParam.ContainsKey("RootPath") Then
                CurrentConn.ListParam("RootPath") = Me.TxtRootPath.Text
            Else
                CurrentConn.ListParam.Add("RootPath", Me.TxtRootPath.Text)
            End If
        End If

        ' The save runs for every connection type; a failure shows a user error instead of
        ' throwing.
        If Not GlobalConfiguration.SaveSystemConfig(True, Nothing) Then OError.ShowUserError("01 5 4 19", "", "", "")
    End Sub

#End Region

#Region "Input Text Box Event"

    ''' <summary>
    ''' Each editor change only raises the flag; values are not applied until SaveAdvenced runs.
    ''' </summary>
    Private Sub SpinConfigRefreshTime_EditValueChanged(sender As Object, e As EventArgs) _
        Handles SpinConfigRefreshTime.EditValueChanged
        Me.TabAdvencedChange = True
    End Sub

    Private Sub SpinFileAccesNbTry_EditValueChanged(sender As Object, e As EventArgs) _
        Handles SpinFileAccesNbTry.EditValueChanged
        Me.TabAdvencedChange = True
    End Sub

    Private Sub SpinFileAccesWaitingTime_EditValueChanged(sender As Object, e As EventArgs) _
        Handles SpinFileAccesWaitingTime.EditValueChanged
        Me.TabAdvencedChange = True
    End Sub

    Private Sub TxtPHPVersion_EditValueChanged(sender As Object, e As EventArgs) Handles TxtPHPVersion.EditValueChanged
        Me.TabAdvencedChange = True
    End Sub

#End Region

End Class
End Namespace
