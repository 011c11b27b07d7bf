' Edits a private copy of an FTP connection in a user control. LoadConnection clones the incoming
' connection and DisplayData fills the editors. Each editor's change handler then writes its value
' back into that copy and stamps LastUpdate. Two check editors switch between the hosted mode
' (IsOnlineConn True) and a hand-entered server, and the server fields are enabled only for the
' hand-entered one. SaveOnline works the hosted page through script calls, posts a save and
' reloads the page. GetConnection returns another clone, so callers never hold the instance being
' edited.
Imports ZenleTro.WebSite.Config
Imports ZenleTro.Tools
Imports System.Threading

Namespace Controls
Friend NotInheritable Class CtlBrilavikConFTP

    ''' <summary>
    ''' Working copy owned by this control and set only by LoadConnection; every handler exits early
    ''' while it is still Nothing.
    ''' </summary>
    Private _Connection As ZenleTro.WebSite.Connection.FTPConnection
    ''' <summary>
    ''' False while DisplayData assigns editor values, so the handlers skip write-back. Otherwise
    ''' each check editor's handler would rewrite the other editor and the connection while it is
    ''' still being loaded.
    ''' </summary>
    Private _ActiveEditorsEvents As Boolean

    Private _GlobalConf As GlobalConfig

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.WebBrowserFTP.ObjectForScripting = New CtlBrilavikConFTPFromJs()
    End Sub

    Friend Sub LoadConnection(ByVal GlobalConf As GlobalConfig, ByVal Connection As WebSite.Connection.FTPConnection)

        _GlobalConf = GlobalConf
        ' Cloned so that edits made here do not reach the caller's instance; the caller gets them
        ' only through GetConnection.
        _Connection = DirectCast(Connection.Clone(), WebSite.Connection.FTPConnection)

        DisplayData()

    End Sub

    Friend Function GetConnection() As WebSite.Connection.FTPConnection

        ' Each call returns a fresh clone, so two calls give independent objects.
        Return DirectCast(_Connection.Clone(), WebSite.Connection.FTPConnection)

    End Function

    Private Sub DisplayData()

        _ActiveEditorsEvents = False

        ' Hosted mode ticks the hosted check editor and disables the hand-entered server fields;
        ' the other mode does the reverse.
        If _Connection.IsOnlineConn Then
            CE_UseOtherHost.EditValue = False
            CE_UseiziHost.EditValue = True

            OtherHostEnabled(False)
        Else
            CE_UseOtherHost.EditValue = True
            CE_UseiziHost.EditValue = False

            OtherHostEnabled(True)
        End If

        TextEditFTPHost.EditValue = _Connection.HostName
        TextEditFTPUser.EditValue = _Connection.UserName
        TextEditFTPPwd.EditValue = _Connection.Password
        txtWebSiteUrl.EditValue = _Connection.WebSiteUrl
        TextEditFTPDefaultFolder.EditValue = _Connection.DefaultFolder
        SpinEditFTPServerPort.EditValue = _Connection.Port
        TxtUploadDirectory.EditValue = _Connection.UploadDirectory
        _ActiveEditorsEvents = True

    End Sub

    ''' <summary>
    ''' Hand-entered connections open the session page on the base URL chosen with False. Hosted
    ''' ones show the connection-details page on the base URL chosen with True. Both append the same
    ''' parameter string built from the global config and the connection.
    ''' </summary>
    Private Sub LoadBrilavikHost()

        If _Connection Is Nothing Then
            Exit Sub
        End If

        Dim SourceUrl As String = Nothing

        If Not _Connection.IsOnlineConn Then
            SourceUrl = ExternalUrl.BrilavikHostBaseUrl(False) & "/OEOpenSession.aspx?" & ExternalUrl.BrilavikHostBaseParam(_GlobalConf, _Connection)
        Else
            SourceUrl = ExternalUrl.BrilavikHostBaseUrl(True) & "/OEConnexionDetails.aspx?" & ExternalUrl.BrilavikHostBaseParam(_GlobalConf, _Connection)
        End If

        WebBrowserFTP.NavigateWithErrorPage(My.Resources.Text.Other._0023, SourceUrl)

    End Sub

    ''' <summary>
    ''' Enregistre la connexion dans online
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function SaveOnline() As Boolean

        ' True means there was nothing to save or the save succeeded. Non-hosted connections have
        ' nothing to save online.
        If Not _Connection.IsOnlineConn Then
            Return True
        End If

        ' No page loaded, or a URL without a host, is treated as nothing to save and reported as
        ' success.
        If WebBrowserFTP.Document Is Nothing OrElse String.IsNullOrEmpty(WebBrowserFTP.Document.Url.Host) Then
            Return True
        End If

        'Si on est pas sur le host local on ne peut pas le met a jour
        If Not String.Equals(WebBrowserFTP.Document.Url.Host, ExternalUrl.BrilavikHostDomaine()) Then
            Return False
        End If

        'Verifie si le formulaire a ete modifie
        Dim IsDocIsUpdate As Boolean = CBool(WebBrowserFTP.ExecJs("GetIsUpdated()"))

        If Not IsDocIsUpdate Then
            Return True
        End If

        'Force la validation du formulaire
        Dim IsValidate As Boolean = CBool(WebBrowserFTP.ExecJs("ValidateChange()"))

        If IsValidate Then

            ' Each pass sleeps 10 ms, so the counter allows 100 passes, about one second of sleep
            ' plus the time DoEvents spends.
            Dim LoopWait As Integer = 100

            'Attend la fin de la validation (max 10 000 millisecond)
            While WebBrowserFTP.ExecJs("GetEndValidate()") = False

#Disable Warning BC42016 ' Conversion implicite de 'Object' en 'Boolean'.
                ' The browser runs on this UI thread, so DoEvents lets the page script progress
                ' while this loop waits for it.
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(10) 'EndValidate
                LoopWait -= 1
                ' Nothing for an Integer is 0, so this fails the save once the counter reaches
                ' zero after the 100th pass.
                If LoopWait = Nothing Then
                    Return False
                End If
#Enable Warning BC42016 ' Conversion implicite de 'Object' en 'Boolean'.

            End While

        End If

        'Sauvegarde
        WebBrowserFTP.NavigateWaitWithErrorPage(My.Resources.Text.Other._0024, ExternalUrl.BrilavikHostBaseUrl(True) & "/OESave.aspx?" & ExternalUrl.BrilavikHostBaseParam(_GlobalConf, _Connection))

        'Déserialise le resultat de la page
        Dim GoodHtml As String = WebBrowserFTP.DocumentText
        'Recharge Brilavik
        LoadBrilavikHost()

        ' The result is read before LoadBrilavikHost navigates away; the page body must be exactly
        ' "<OK>".
        If Not String.Equals(GoodHtml, "<OK>") Then
            Return False
        End If

        ' A False result from LiveUpdateBrilavikHostConnexion also fails the save, even though the
        ' page has already been reloaded above.
        If Not Various.LiveUpdateBrilavikHostConnexion(_GlobalConf, _Connection, True) Then
            Return False
        End If

        ' Refills the editors from _Connection with change events suppressed.
        DisplayData()

        Return True

    End Function

    ''' <summary>
    ''' Enables the two info groups and the open-folder button together; DisplayData and the
    ''' other-host handler pass True only for a hand-entered server.
    ''' </summary>
    Private Sub OtherHostEnabled(ByVal Value As Boolean)
        LCG_Infos.Enabled = Value
        LCG_InfoPlus.Enabled = Value
        BBIFTPOpenRemoteFolder.Enabled = Value
    End Sub

    ''' <summary>
    ''' Keeps the two check editors opposite each other, with IsOnlineConn matching them. This
    ''' handler changes which fields are enabled, while the hosted-mode handler reloads the browser
    ''' page.
    ''' </summary>
    Private Sub CE_UseOtherHost_CheckedChanged(sender As Object, e As EventArgs) Handles CE_UseOtherHost.CheckedChanged

        If _Connection Is Nothing Then
            Exit Sub
        End If

        If Not _ActiveEditorsEvents Then
            Exit Sub
        End If

        If CBool(Me.CE_UseOtherHost.EditValue) Then
            _Connection.IsOnlineConn = False
            CE_UseiziHost.EditValue = False
        Else
            _Connection.IsOnlineConn = True
            CE_UseiziHost.EditValue = True
        End If

        OtherHostEnabled(CBool(Me.CE_UseOtherHost.EditValue))

        _Connection.LastUpdate = DateTime.Now

    End Sub


    ''' <summary>
    ''' Mirror of the other-host handler. It reloads the page for the new mode through
    ''' LoadBrilavikHost before stamping LastUpdate.
    ''' </summary>
    Private Sub CE_UseiziHost_CheckedChanged(sender As Object, e As EventArgs) Handles CE_UseiziHost.CheckedChanged

        If _Connection Is Nothing Then
            Exit Sub
        End If

        If Not _ActiveEditorsEvents Then
            Exit Sub
        End If

        If CBool(Me.CE_UseiziHost.EditValue) Then
            _Connection.IsOnlineConn = True
            CE_UseOtherHost.EditValue = False
        Else
            _Connection.IsOnlineConn = False
            CE_UseOtherHost.EditValue = True
        End If

        LoadBrilavikHost()

        _Connection.LastUpdate = DateTime.Now

    End Sub

    Private Sub TextEditFTPHost_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextEditFTPHost.EditValueChanged
        If _Connection Is Nothing Then
            Exit Sub
        End If

        If Not _ActiveEditorsEvents Then
            Exit Sub
        End If

        ' CStr of a cleared editor's Nothing gives Nothing, so HostName can become Nothing; the
        ' text handlers below behave the same way.
        _Connection.HostName = CStr(TextEditFTPHost.EditValue)
        _Connection.LastUpdate = DateTime.Now
    End Sub

    Private Sub TextEditFTPUser_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextEditFTPUser.EditValueChanged
        If _Connection Is Nothing Then
            Exit Sub
        End If

        If Not _ActiveEditorsEvents Then
            Exit Sub
        End If

        _Connection.UserName = CStr(TextEditFTPUser.EditValue)
        _Connection.LastUpdate = DateTime.Now
    End Sub

    Private Sub TextEditFTPPwd_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextEditFTPPwd.EditValueChanged
        If _Connection Is Nothing Then
            Exit Sub
        End If

        If Not _ActiveEditorsEvents Then
            Exit Sub
        End If

        _Connection.Password = CStr(TextEditFTPPwd.EditValue)
        _Connection.LastUpdate = DateTime.Now
    End Sub

    Private Sub txtWebSiteUrl_EditValueChanged(sender As Object, e As EventArgs) Handles txtWebSiteUrl.EditValueChanged
        If _Connection Is Nothing Then
            Exit Sub
        End If

        If Not _ActiveEditorsEvents Then
            Exit Sub
        End If

        _Connection.WebSiteUrl = CStr(txtWebSiteUrl.EditValue)
        _Connection.LastUpdate = DateTime.Now
    End Sub

    Private Sub TextEditFTPDefaultFolder_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextEditFTPDefaultFolder.EditValueChanged
        If _Connection Is Nothing Then
            Exit Sub
        End If

        If Not _ActiveEditorsEvents Then
            Exit Sub
        End If

        _Connection.DefaultFolder = CStr(TextEditFTPDefaultFolder.EditValue)
        _Connection.LastUpdate = DateTime.Now
    End Sub

    Private Sub SpinEditFTPServerPort_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpinEditFTPServerPort.EditValueChanged
        If _Connection Is Nothing Then
            Exit Sub
        End If

        If Not _ActiveEditorsEvents Then
            Exit Sub
        End If

        ' Port is stored as text converted from the spin editor's value.
        _Connection.Port = CStr(SpinEditFTPServerPort.EditValue)
        _Connection.LastUpdate = DateTime.Now
    End Sub

    Private Sub TxtUploadDirectory_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtUploadDirectory.EditValueChanged
        If _Connection Is Nothing Then
            Exit Sub
        End If

        If Not _ActiveEditorsEvents Then
            Exit Sub
        End If

        _Connection.UploadDirectory = CStr(TxtUploadDirectory.EditValue)
        _Connection.LastUpdate = DateTime.Now
    End Sub

    Private Sub BBIFTPOpenRemoteFolder_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIFTPOpenRemoteFolder.ItemClick

        If _Connection Is Nothing Then
            Exit Sub
        End If

        Various.ProcessStart("ftp://" & _Connection.UserName & ":" & _Connection.Password & "@" & _Connection.HostName, "")

    End Sub

    ''' <summary>
    ''' When the browser becomes visible, it compares the SerialProj and SerialConn values in its
    ''' current URL with the project ID and the prefixed connection serial. It reloads the page when
    ''' either differs, for example after another connection was loaded. Hiding the browser does
    ''' nothing.
    ''' </summary>
    Private Sub WebBrowserFTP_VisibleChanged(sender As Object, e As EventArgs) Handles WebBrowserFTP.VisibleChanged

        If _Connection Is Nothing Then
            Exit Sub
        End If

        Dim SerialProj As String = GetUriParam("SerialProj", WebBrowserFTP.Url)
        Dim SerialConn As String = GetUriParam("SerialConn", WebBrowserFTP.Url)

        ' And and Or do not short-circuit, so both serial comparisons run even when the browser is
        ' hidden.
        If WebBrowserFTP.Visible And (Not String.Equals(_GlobalConf.IDProject, SerialProj) Or Not String.Equals(_Connection.GetSerialWithPrefix(), SerialConn)) Then

            LoadBrilavikHost()

        End If

    End Sub

    ''' <summary>
    ''' Returns the raw value of the first query parameter whose name matches exactly, case
    ''' included. For "?SerialProj=12&amp;SerialConn=C7" and ParamName "SerialConn" the result is
    ''' "C7".
    ''' </summary>
    Private Function GetUriParam(ByVal ParamName As String, ByVal Url As Uri) As String

        Try
            If Url Is Nothing Then
                Return String.Empty
            End If
            ' Remove(0, 1) drops the leading "?". An empty query throws here and is caught, so the
            ' result is empty.
            Dim StrParams As String = Url.Query.Remove(0, 1)
            Dim StrSingleParam() As String 'key=val
            Dim Params() As String = Split(StrParams, "&") 'key=val1&key=val2

            For Each Param As String In Params
                StrSingleParam = Split(Param, "=")

                ' A matching name with no "=" makes index 1 out of range; the catch turns that
                ' into an empty result. For "a=b=c" the value returned is "b".
                If String.Equals(StrSingleParam(0), ParamName) Then
                    Return StrSingleParam(1)
                End If
            Next

        Catch ex As Exception

        End Try

        Return String.Empty

    End Function

End Class

''' <summary>
''' The object the host's connection pages see as window.external. The browser can call only
''' public members of a COM-visible object, so this class stays public and ComVisible; the pages
''' call no member of it that the program needs.
''' </summary>
<System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
<System.Runtime.InteropServices.ComVisible(True)> _
Public NotInheritable Class CtlBrilavikConFTPFromJs
End Class

End Namespace
