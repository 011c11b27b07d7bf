' An error-report dialog lets the user write a message and optionally attach a zip of the local
' root folder, then posts the report as form fields to a web endpoint. The constructor stores the
' error text and exception. The send handler runs the zip-and-upload function behind a wait screen
' when the upload box is ticked, and puts the returned file name into a link ahead of the user
' message. The form closes after sending whether or not the post succeeded.
#Region "Imports"

Imports System.Collections.Specialized
Imports System.Net
Imports DevExpress.Utils.Win
Imports OEBug
Imports OEIO

#End Region

Namespace Forms
Friend NotInheritable Class FrmSendError

#Region "Private Variables"

    Private _ErrorMsg As String
    Private _OEEx As OEBug.OEException

#End Region

#Region "New"

    Public Sub New(ByVal errorMsg As String, ByVal oeex As OEBug.OEException)
        MyBase.New()
        Me.InitializeComponent()
        Me._ErrorMsg = errorMsg
        Me._OEEx = oeex
        Me.TextError.Text = errorMsg
        Me.FixeSize = True

        ' The upload reads LocalRootPath from the global configuration, so without a configuration
        ' the option is turned off.
        If Tools.Common.GlobalConfiguration Is Nothing Then
            Me.CheckUploadSite.Enabled = False
        End If
    End Sub

#End Region

#Region "Private Methodes"

    ''' <summary>
    ''' Returns the uploaded zip name on success, or a short text beginning with "Err" on failure;
    ''' the caller puts either one into the link without checking which it got.
    ''' </summary>
    Private Function UploadWebSite() As String
        Try
            ' The matching LockFile sits in Finally, so the file is locked again on every exit,
            ' including the early returns and any exception.
            Tools.Common.SystemConfigConn.UnLockFile()

            'rempli nos info de connection FTP
            Dim fc As New WebSite.Connection.FTPConnection(WebSite.Config.ConnectionUsage.Online)

            'Host
            fc.HostName = "debug.bugreport.example"
            'login
            fc.UserName = "YOUR_FTP_USER"
            'Password
            fc.Password = "YOUR_FTP_PASSWORD"

            'le nom du fichier final (random)
            Dim fileName As String = Guid.NewGuid.ToString.Split("-".ToCharArray)(0) & ".zip"

            'cree un folder temp ou l'on va mettre notre zip avant l'upload
            Dim di As OEIO.DirectoryInfo = OEIO.Directory.CreateDirectory(OEIO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName, True, True), True, True)
            'locahost du fichier zip
            Dim sFilePath = OEIO.Path.Combine(di.FullName(True, True), fileName, True, True)
            ' The user message and error text are written into the root folder before zipping, so
            ' the archive carries them alongside the files.
            OEIO.StreamWriter.WriteText(OEIO.Path.Combine(Tools.Common.GlobalConfiguration.LocalRootPath, "Common\DebugMessage.txt", True, True), Me.Memo_UserMsg.Text & ControlChars.NewLine & ControlChars.NewLine & Me.TextError.Text, False, True, True)
            'cree le zip
            If Not Tools.File.ZipFolder(sFilePath, Tools.Common.GlobalConfiguration.LocalRootPath, 3, False, Nothing) Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0246, Modules.ModMsgBox.MsgBoxType.Critique, "")
                Return "Err de zip"
            End If
            Dim dosi As New OEIO.FileInfo(sFilePath, True, True)
            ' The archive size in bytes is added to the name: a first GUID segment such as
            ' "3f2a9c1b" with a 52431-byte zip gives "3f2a9c1b_52431.zip".
            fileName = fileName.Replace(".zip", "_" & dosi.Length(True, True) & ".zip")
            sFilePath = OEIO.Path.Combine(di.FullName(True, True), fileName, True, True)
            ' The move renames the zip in place so that the file on disk matches the name
            ' registered for upload.
            If dosi.MoveTo(sFilePath, True, True) <> OESuccess.Yes Then
                Return "ErrMoveZipName"
            End If
            'ajuste le ftp au file a uploader

            Dim ftpTable As DataTable = fc.CreateFtpDataTable
            ' CInt throws for an archive above Integer.MaxValue bytes; the Catch then turns that
            ' into an error text.
            fc.AddFtpDataTableRow(ftpTable, sFilePath, fileName, "Add", CInt(dosi.Length(True, True)))

            'Save le ftp table avec le grid + notre nouveau file pour le sync de ce folder avec le ftp server
            fc.SaveFtpDataTable(ftpTable, String.Empty)

            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0247 & vbNewLine & My.Resources.Text.MsgBox._0248 & vbNewLine + vbNewLine + My.Resources.Text.MsgBox._0249, Modules.ModMsgBox.MsgBoxType.Info, "")
            ' The sync runs only after the user closes the information box.
            fc.SyncFiles(di.FullName(True, True), fileName, False, String.Empty)

            Return fileName
        Catch ex As Exception
            ' Exceptions become a return value rather than propagating, so the wait screen that
            ' runs this function always gets a string back.
            Return "ErrUploadWebSite:" & ex.Message
        Finally
            Tools.Common.SystemConfigConn.LockFile()
        End Try
    End Function

#End Region

#Region "Events"

    Private Sub Btn_Send_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Send.Click
        Try
            ' The dialog is hidden while the upload and post run, and shown again only when the
            ' message is missing.
            Me.Visible = False
            Dim message As String
            If Me.CheckUploadSite.Checked Then
                ' When uploading, a user message is required before any zip is built.
                If String.IsNullOrEmpty(Me.Memo_UserMsg.Text) Then
                    Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0245, Modules.ModMsgBox.MsgBoxType.Err, "")
                    Me.Visible = True
                    Return
                End If
                ' The wait screen runs UploadWebSite and hands back its string result.
                Dim fileName As String = Tools.Frm.Wait.RunFunction(Of String)(AddressOf UploadWebSite, My.Resources.Text.Control._0273, "", Wait.WaitIconType.Loading)
                message = "http://debug.bugreport.example/DownloadZip.aspx?FileName=" & fileName & ControlChars.NewLine & Me.Memo_UserMsg.Text
            Else
                message = Me.Memo_UserMsg.Text
            End If

            Dim webClientObject As WebClient = New WebClient
            Dim postData As NameValueCollection = New NameValueCollection
            postData.Add("Serial", Tools.Common.ApplicationConfig.AppSerial)
            postData.Add("NetVersion", Environment.Version.ToString)
            postData.Add("WinVersion", Environment.OSVersion.ToString)
            postData.Add("UserMsg", message)
            postData.Add("LastTrace", Me._OEEx.LastTrace)
            postData.Add("ErrorMsg", Me._ErrorMsg)
            postData.Add("CodeError", Me._OEEx.CodeError)
            postData.Add("MethodeName", Me._OEEx.MethodeName)
            postData.Add("ClassName", Me._OEEx.ClassName)
            postData.Add("OEVersion", Application.ProductVersion)

            ' The response is ignored, and the empty Catch swallows any network error, so the form
            ' closes either way.
            Dim responseArray As Byte() = webClientObject.UploadValues("https://app.bugreport.example/RecordError.aspx", postData)
        Catch ex As Exception
        End Try
        Me.Close()
    End Sub

    Private Sub Btn_NoSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_NoSend.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes any wait screen still open when the dialog gains focus, including one left by a
    ''' report that started from this form.
    ''' </summary>
    Private Sub FrmSendError_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        Tools.Frm.Wait.Close()
    End Sub

#End Region

End Class
End Namespace
