' Dialog that imports a site backup through an FTP connection into a local folder. ShowDialog
' prefills the local destination under the default website folder and loads the working FTP
' connection into its control. OK checks or creates that destination, takes the edited FTP
' settings from the control and validates them with VerifConn. It then calls BackupImportAll and,
' when that returns a path, offers to open it in place of the current site.
Namespace Forms
Public Class FrmGetBackup
    Inherits OEXtraForm

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Replaced at OK by the control's edited connection before VerifConn reads it; VerifConn may
    ''' also append a slash to its WebSiteUrl.
    ''' </summary>
    Private _FtpConn As WebSite.Connection.FTPConnection

    Overloads Sub ShowDialog()
        Dim LocalConn As New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, Tools.Path.GetStructurePath(Tools.Enu.StructureType.DefaultWebSiteFolder, "", ""))
        ' Proposes a folder from the "BackupSite {0}" pattern under the local connection path,
        ' joined with a forward slash.
        Dim SelectedPath As String = Tools.Path.CombinePath(LocalConn.ConnectionPath, Tools.Path.SearchFolderName("", LocalConn, "BackupSite {0}"), "/"c)
        CtlBrilavikConLocal1.DefaultPath = SelectedPath
        _FtpConn = New WebSite.Connection.FTPConnection(WebSite.Config.ConnectionUsage.Work)
        CtlBrilavikConFTP1.LoadConnection(Tools.Common.GlobalConfiguration, _FtpConn)
        MyBase.ShowDialog()
    End Sub

    Private Sub Btn_cancel_Click(sender As Object, e As EventArgs) Handles Btn_cancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Btn_ok_Click(sender As Object, e As EventArgs) Handles Btn_ok.Click
        Dim ConnDest As WebSite.Connection.LocalConnection = CtlBrilavikConLocal1.GetConnection(False)
        Dim DirDest As New OEIO.DirectoryInfo(ConnDest.ConnectionPath, True, True)
        ' Missing destination: asking first, then creating it and a Common subfolder; answering No
        ' or any failed creation leaves the dialog open.
        If DirDest.Exists(True, True) <> OESuccess.Yes Then
            Select Case Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0284, Modules.ModMsgBox.MsgBoxType.Question_YesNo, My.Resources.Text.MsgBox._0285)
                Case Modules.ModMsgBox.MsgBoxReturn.Yes
                    If Not DirDest.Create(True, True) Then
                        Exit Sub
                    End If
                    If DirDest.CreateSubdirectory("Common", True, True).IsValide() <> OESuccess.Yes Then
                        Exit Sub
                    End If
                Case Else
                    Exit Sub
            End Select
        Else
            Dim FilesPath() As OEIO.FileInfo = DirDest.GetFiles("*", System.IO.SearchOption.AllDirectories, True, True)
            ' Length converts to Boolean, so any nonzero count means files exist.
            If FilesPath.Length Then
                ' A folder whose only file is the XmlUpload structure path counts as empty, so the
                ' empty branch skips the overwrite confirmation.
                If FilesPath.Length = 1 AndAlso FilesPath(0).FullName(True, True).Equals(Tools.Path.CombinePath(DirDest.FullName(True, True), Tools.Path.GetStructurePath(Tools.Enu.StructureType.XmlUpload, "", ""), "\"c)) Then
                Else
                    If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0286, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") <> Modules.ModMsgBox.MsgBoxReturn.Yes Then
                        Exit Sub
                    End If
                End If
            End If
        End If
        _FtpConn = CtlBrilavikConFTP1.GetConnection()
        ' VerifConn shows its own error message, so returning here needs none.
        If VerifConn() = False Then
            Exit Sub
        End If
        Dim result As String = WebSite.WebSite.BackupImportAll(DirDest.FullName(True, True), _FtpConn)
        ' An empty result leaves the dialog open with no message from this method.
        If Not String.IsNullOrEmpty(result) Then
            If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0288, Modules.ModMsgBox.MsgBoxType.Question_YesNo, My.Resources.Text.MsgBox._0287) = Modules.ModMsgBox.MsgBoxReturn.Yes Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
                ' The dialog is closed first, then the current site is closed without the flag and
                ' the imported path opened.
                WebSite.WebSite.Close(False)
                WebSite.WebSite.Open(result, False)
            Else
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Function VerifConn() As Boolean
        ' Collecting every missing field first so a single message lists them all.
        Dim MsgBoxNotFill As String = String.Empty
        If String.IsNullOrEmpty(_FtpConn.HostName) Then
            MsgBoxNotFill = MsgBoxNotFill & vbCrLf & My.Resources.Text.MsgBox._0235
        End If
        If String.IsNullOrEmpty(_FtpConn.UserName) Then
            MsgBoxNotFill = MsgBoxNotFill & vbCrLf & My.Resources.Text.MsgBox._0236
        End If
        If String.IsNullOrEmpty(_FtpConn.Password) Then
            MsgBoxNotFill = MsgBoxNotFill & vbCrLf & My.Resources.Text.MsgBox._0237
        End If
        If String.IsNullOrEmpty(_FtpConn.WebSiteUrl) Then
            MsgBoxNotFill = MsgBoxNotFill & vbCrLf & My.Resources.Text.MsgBox._0238
        End If
        If Not String.IsNullOrEmpty(MsgBoxNotFill) Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0117 & vbCrLf & MsgBoxNotFill, Modules.ModMsgBox.MsgBoxType.Err, "")
            Return False
        End If
        ' Accepts http, https or ftp URLs with a two- or three-letter final domain part.
        Dim RegEx As New System.Text.RegularExpressions.Regex("^(http|https|ftp)\://[a-zA-Z0-9\-\.]+\.[a-zA-Z]{2,3}(:[a-zA-Z0-9]*)?/?([a-zA-Z0-9\-\._\?\,\'/\\\+&amp;%\$#\=~])*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        ' The pattern applies only when HostName is set, but URLs ending in .htm, .html, .php or
        ' .asp fail regardless; WebSiteUrl is non-empty here, so EndsWith is safe even though Or
        ' evaluates every operand.
        If (Not String.IsNullOrEmpty(_FtpConn.HostName) AndAlso Not RegEx.IsMatch(_FtpConn.WebSiteUrl)) Or _FtpConn.WebSiteUrl.EndsWith(".htm") Or _FtpConn.WebSiteUrl.EndsWith(".html") Or _FtpConn.WebSiteUrl.EndsWith(".php") Or _FtpConn.WebSiteUrl.EndsWith(".asp") Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0239, Modules.ModMsgBox.MsgBoxType.Err, "")
            Return False
        End If
        ' Appending the slash changes _FtpConn itself, so BackupImportAll receives a URL ending in
        ' "/".
        If Not String.IsNullOrEmpty(_FtpConn.HostName) AndAlso Not _FtpConn.WebSiteUrl.EndsWith("/") Then
            _FtpConn.WebSiteUrl = _FtpConn.WebSiteUrl & "/"
        End If
        Return True
    End Function
End Class
End Namespace
