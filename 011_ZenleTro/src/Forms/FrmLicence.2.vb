' Shows a dialog for picking users from a table and then either saving a user key file to disk or
' emailing that key to each chosen user along with their login and password. ShowDialog stores the
' table and calls DisplayData, which fills the sender email, SMTP host and sender name and builds
' a two-level tree: one root node with a child for each user row that has an email. Three flags,
' set by the field handlers, record whether the sender email, sender name and SMTP host are
' acceptable. BtnSendEnabled combines those flags with the root's check state to enable or disable
' the send button. Sending saves the sender email and SMTP host to the application config, writes
' the key to a temp file and mails it once per checked user, stopping at the first failure.
Imports ZenleTro.AppConfig
Imports ZenleTro.Modules.ModMsgBox
Imports System.Net.Mail
Imports ZenleTro.Tools.Enu
Imports ZenleTro.Tools.Common
Imports ZenleTro.Tools.Various
Imports ZenleTro.Tools.Path

Namespace Forms
Friend NotInheritable Class FrmLicence

#Region " DECLARATION DES VARIABLES"
    ''' <summary>
    ''' Table passed to ShowDialog. Row 0 supplies the default sender email and the root node's
    ''' default check state, and later rows become the user nodes. The columns read are Email,
    ''' Login, PassWord and Select.
    ''' </summary>
    Private _TableUsers As DataTable
    ''' <summary>
    ''' Starts false. EditValueChanged sets it to true on any change, and the Leave handler
    ''' recomputes it against the email pattern.
    ''' </summary>
    Private _ExpediteurEmailOk As Boolean = False
    ''' <summary>
    ''' True while the sender name is not blank. DisplayData sets it after filling the name, and
    ''' EditValueChanged recomputes it.
    ''' </summary>
    Private _ExpediteurNameOk As Boolean = False
    ''' <summary>
    ''' Only DisplayData and TextSMTP_Leave change this flag.
    ''' </summary>
    Private _SMTPOk As Boolean = False
#End Region

#Region " FONCTIONS  "

    ''' <summary> Display the dialog with the users
    ''' </summary>
    Overloads Sub ShowDialog(ByVal TableUsers As DataTable, ByVal owner As IWin32Window)
        ' The table must be stored before DisplayData runs, because every fill step reads it.
        _TableUsers = TableUsers
        DisplayData()
        MyBase.ShowDialog()
    End Sub

    ''' <summary> Display data </summary>
    Private Sub DisplayData()
        ' With no rows, no fields are filled and no columns or nodes are built, so the button
        ' keeps its designed state.
        If _TableUsers.Rows.Count = 0 Then Exit Sub

        'Remplissage des champs avec la configuration
        If String.IsNullOrEmpty(_TableUsers.Rows(0)("Email").ToString) Then
            ' A blank Email in row 0 falls back to the stored default sender address.
            TextEditExpediteurEmail.Text = ApplicationConfig.DefaultEmail
        Else
            TextEditExpediteurEmail.Text = _TableUsers.Rows(0)("Email").ToString
        End If

        'Remplissage SMTP
        If ApplicationConfig.SMTPEmailAdress <> String.Empty Then
            ' An SMTP host taken from the config counts as valid at once, without passing through
            ' the Leave check.
            TextSMTP.Text = ApplicationConfig.SMTPEmailAdress
            _SMTPOk = True
        End If

        'Pas d'email expéditeur
        If String.IsNullOrEmpty(TextEditExpediteurEmail.Text) Then
            ' If the email is still blank after the fallback, the field shows a red italic
            ' placeholder and the flag stays false, so sending is blocked until a valid address is
            ' typed.
            TextEditExpediteurEmail.Text = My.Resources.Text.Control._0026
            TextEditExpediteurEmail.ForeColor = Color.Red
            TextEditExpediteurEmail.Font = New Font(TextEditExpediteurEmail.Font, FontStyle.Italic)
            _ExpediteurEmailOk = False
        End If

        'Pas de serveur SMTP
        If String.IsNullOrEmpty(TextSMTP.Text) Then
            TextSMTP.Text = My.Resources.Text.Control._0088
            TextSMTP.ForeColor = Color.Red
            TextSMTP.Font = New Font(TextEditExpediteurEmail.Font, FontStyle.Italic)
            _SMTPOk = False
        End If

        ' The sender name is built from a resource format and the site name, so it is treated as
        ' valid without any check.
        TextEditExpediteurName.Text = String.Format(My.Resources.Text.Control._0019, GlobalConfiguration.SiteName.ToString)
        _ExpediteurNameOk = True
        ' Columns must exist before nodes are appended, because AppendNode maps each data array
        ' onto the columns by position.
        CreateColumns()
        FillTreeViewUser()
    End Sub

    ''' <summary> Create Column </summary>
    Private Sub CreateColumns()
        TreeListUsers.BeginUpdate()
        ' Each entry is a caption plus a visibility flag. The password column is hidden but still
        ' holds data, so BtnSendEmail_Click can read it back from the node.
        Dim ColumnsData(,) As String = {{My.Resources.Text.Control._0025, "True"}, _
                                        {My.Resources.Text.Control._0023, "True"}, _
                                        {"PassWord", "False"}}
        ' Column index i matches the value positions in the arrays passed to AppendNode: 0 is
        ' login, 1 is email and 2 is password.
        For i = 0 To ColumnsData.GetLength(0) - 1
            TreeListUsers.Columns.Add()
            TreeListUsers.Columns(i).Caption = ColumnsData(i, 0).ToString
            TreeListUsers.Columns(i).VisibleIndex = i
            TreeListUsers.Columns(i).Visible = Convert.ToBoolean(ColumnsData(i, 1))
        Next
        TreeListUsers.EndUpdate()
    End Sub

    ''' <summary> Fill tree view </summary>
    Private Sub FillTreeViewUser()
        CreateColumns()
        TreeListUsers.BeginUnboundLoad()
        ' The root node only shows a caption in the first column and carries no user data.
        Dim Data() As String = {My.Resources.Text.Control._0024, ""}
        Dim Node As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        Dim ParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' Appending with a Nothing parent makes this the top-level node. BtnSendEnabled and
        ' BtnSendEmail_Click later reach it as Nodes(0).
        ParentNode = TreeListUsers.AppendNode(Data, Node)
        Dim Line As DataRow
        ' The loop starts at 1 because row 0 is represented by the root node, not by a child.
        For i = 1 To _TableUsers.Rows.Count - 1
            ' Rows whose Email is blank after trimming are skipped entirely, so they get no node
            ' and can never be chosen for mailing.
            Line = _TableUsers.Rows(i)
            'un email vide fait buguer le treelist-> 
            If String.IsNullOrEmpty(Line("Email").ToString.Trim) Then Continue For
            Data = New String() {Line("Login"), Line("Email"), Line("PassWord")}
            Dim SonNode As DevExpress.XtraTreeList.Nodes.TreeListNode = TreeListUsers.AppendNode(Data, ParentNode)
            ' Select is compared to True through late binding, and each child's initial check
            ' mirrors its row.
            If Line("Select") = True Then
                SonNode.CheckState = CheckState.Checked
            Else
                SonNode.CheckState = CheckState.Unchecked
            End If
        Next
        'Pour l'état de la Checkbox du Node Mère
        'Par défaut
        Dim PglbBoleen As Boolean = CType(_TableUsers.Rows(0)("Select"), Boolean)
        ' The root's state starts from row 0's Select value. For example, Select values True,
        ' True, True give Checked, while True, False, True give Indeterminate.
        Dim ParentCheckState As CheckState
        If PglbBoleen Then ParentCheckState = CheckState.Checked Else ParentCheckState = CheckState.Unchecked

        'Pour toutes les valeurs de la data-table
        'S'il n'y a pas que des True ni que des False: état undetermined
        For Each LineHasData As DataRow In _TableUsers.Rows
            ' The scan covers every table row, including row 0 and any rows skipped above for a
            ' blank email, and stops at the first mismatch.
            If LineHasData("Select") <> PglbBoleen Then
                ParentCheckState = CheckState.Indeterminate
                Exit For
            End If
        Next
        ParentNode.CheckState = ParentCheckState
        ' The button state depends on the root, so it is evaluated only after the root has its
        ' final state.
        BtnSendEnabled()
        TreeListUsers.EndUnboundLoad()
        TreeListUsers.ExpandAll()
    End Sub

    ''' <summary> Toggle the check state of a node </summary>
    Private Sub TreeListUsers_BeforeCheckNode(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CheckNodeEventArgs) Handles TreeListUsers.BeforeCheckNode
        ' Forces a two-state cycle. Clicking a Checked node unchecks it, and clicking an Unchecked
        ' or Indeterminate node checks it, so the user can never pick Indeterminate directly.
        If e.PrevState = CheckState.Checked Then
            e.State = CheckState.Unchecked
        Else
            e.State = CheckState.Checked
        End If
    End Sub

    ''' <summary>Event After check node </summary>
    Private Sub TreeListUsers_AfterCheckNode(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.NodeEventArgs) Handles TreeListUsers.AfterCheckNode
        Dim curNode As DevExpress.XtraTreeList.Nodes.TreeListNode = e.Node
        ' Id 0 is the first node appended, which is the root from FillTreeViewUser. Checking or
        ' unchecking it copies its state to every child.
        If curNode.Id = 0 Then
            For Each childNode As DevExpress.XtraTreeList.Nodes.TreeListNode In curNode.Nodes
                childNode.CheckState = curNode.CheckState
            Next
            BtnSendEnabled()
        Else
            Dim state As Boolean = curNode.Checked
            ' For a child, every sibling is compared with its new state. Any difference makes the
            ' root Indeterminate, and if all siblings match, the root copies this child's state.
            ' For example, children Checked, Unchecked, Checked leave the root Indeterminate.
            For Each sNode As DevExpress.XtraTreeList.Nodes.TreeListNode In curNode.ParentNode.Nodes
                If sNode.Checked <> state Then
                    curNode.ParentNode.CheckState = CheckState.Indeterminate
                    BtnSendEnabled()
                    Exit Sub
                End If
            Next
            curNode.ParentNode.CheckState = curNode.CheckState
            BtnSendEnabled()
        End If
    End Sub

    ''' <summary> Enabled email button </summary>
    Private Sub BtnSendEnabled()
        ' Does nothing until the tree has been filled.
        If TreeListUsers.Nodes.Count = 0 Then Exit Sub
        ' An Unchecked root means no user is selected. Checked and Indeterminate both allow
        ' sending, provided all three field flags hold.
        If TreeListUsers.Nodes(0).CheckState = CheckState.Unchecked Then
            BtnSendEmail.Enabled = False
            Exit Sub
        End If
        If Not _ExpediteurEmailOk Or Not _ExpediteurNameOk Or Not _SMTPOk Then
            BtnSendEmail.Enabled = False
            Exit Sub
        End If
        BtnSendEmail.Enabled = True
    End Sub

    ''' <summary> Reset the style of the sender name </summary>
    Private Sub TextEditExpediteurName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextEditExpediteurName.KeyPress
        ' Acts only while the name is flagged invalid, which means the red placeholder is showing.
        ' It restores the normal style and selects all the text, so the next keystroke replaces
        ' the placeholder.
        If _ExpediteurNameOk Then Exit Sub
        Dim TextEditExpediteur As DevExpress.XtraEditors.TextEdit = CType(sender, DevExpress.XtraEditors.TextEdit)
        TextEditExpediteur.ForeColor = Color.Black
        TextEditExpediteur.Font = New Font(TextEditExpediteur.Font, FontStyle.Regular)
        TextEditExpediteur.SelectAll()
    End Sub

    Private Sub TextEditExpediteurName_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextEditExpediteurName.EditValueChanged
        Dim TextEditExpediteur As DevExpress.XtraEditors.TextEdit = CType(sender, DevExpress.XtraEditors.TextEdit)
        Dim Ok As Boolean = False
        ' A blank or whitespace-only name is invalid and is replaced by a red italic placeholder.
        If Not String.IsNullOrEmpty(TextEditExpediteur.Text.Trim) Then Ok = True
        If Not Ok Then
            TextEditExpediteur.Text = My.Resources.Text.Control._0027
            TextEditExpediteur.ForeColor = Color.Red
            TextEditExpediteur.Font = New Font(TextEditExpediteur.Font, FontStyle.Italic)
        End If
        _ExpediteurNameOk = Ok
        BtnSendEnabled()
    End Sub

    ''' <summary> Reset the style of the sender email </summary>
    Private Sub TextEditExpediteurEmail_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextEditExpediteurEmail.KeyPress
        If _ExpediteurEmailOk Then Exit Sub
        Dim TextEditExpediteur As DevExpress.XtraEditors.TextEdit = CType(sender, DevExpress.XtraEditors.TextEdit)
        TextEditExpediteur.ForeColor = Color.Black
        TextEditExpediteur.Font = New Font(TextEditExpediteur.Font, FontStyle.Regular)
        TextEditExpediteur.SelectAll()
    End Sub

    Private Sub TextEditExpediteurEmail_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextEditExpediteurEmail.EditValueChanged
        ' Any change marks the email as provisionally valid. The real check runs when the field
        ' loses focus and again just before sending.
        _ExpediteurEmailOk = True
    End Sub

    Private Sub TextEditExpediteurEmail_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextEditExpediteurEmail.Leave
        Dim TextEditExpediteur As DevExpress.XtraEditors.TextEdit = CType(sender, DevExpress.XtraEditors.TextEdit)
        Dim Ok As Boolean = False
        ' The address is valid only if it is not blank and matches the shared email pattern.
        ' Otherwise the red placeholder replaces the text.
        If Not String.IsNullOrEmpty(TextEditExpediteur.Text.Trim) AndAlso _
           ValidByRegularExpression(TextEditExpediteur.Text, TypeRegularExpression.Email) Then Ok = True
        If Not Ok Then
            TextEditExpediteur.Text = My.Resources.Text.Control._0026
            TextEditExpediteur.ForeColor = Color.Red
            TextEditExpediteur.Font = New Font(TextEditExpediteur.Font, FontStyle.Italic)
        End If
        _ExpediteurEmailOk = Ok
        BtnSendEnabled()
    End Sub

    Private Sub TextSMTP_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextSMTP.EditValueChanged

    End Sub

    Private Sub TextSMTP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextSMTP.KeyPress
        ' Restores the normal style only while the SMTP field is flagged invalid.
        If _SMTPOk Then Exit Sub
        Dim TextEditExpediteur As DevExpress.XtraEditors.TextEdit = CType(sender, DevExpress.XtraEditors.TextEdit)
        TextEditExpediteur.ForeColor = Color.Black
        TextEditExpediteur.Font = New Font(TextEditExpediteur.Font, FontStyle.Regular)

    End Sub

    Private Sub TextSMTP_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextSMTP.Leave
        Dim TextEditExpediteur As DevExpress.XtraEditors.TextEdit = CType(sender, DevExpress.XtraEditors.TextEdit)
        ' Only emptiness is checked here. Any non-blank text counts as a server until a send is
        ' actually attempted.
        If String.IsNullOrEmpty(TextEditExpediteur.Text.Trim) Then
            TextEditExpediteur.Text = My.Resources.Text.Control._0088
            TextEditExpediteur.ForeColor = Color.Red
            TextEditExpediteur.Font = New Font(TextEditExpediteur.Font, FontStyle.Italic)
            _SMTPOk = False
        Else
            _SMTPOk = True
        End If
        BtnSendEnabled()
    End Sub

    ''' <summary> Create and export the user key </summary>
    Private Sub UserKeyCreate(ByVal KeyPath As String)
        ' Writing the key is delegated to GlobalConfiguration. A False result shows a user error
        ' and returns normally, so the caller carries on, while exceptions still propagate to the
        ' caller.
        If GlobalConfiguration.CreateKeyUser(KeyPath) = False Then OError.ShowUserError("01 5 4 18", "", "", "") : Exit Sub
    End Sub

    ''' <summary> Click sur le bouton exporter </summary>
    Private Sub BtnExportDisk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExportDisk.ItemClick

        'Fenetre
        Dim Dialog As New SaveFileDialog

        'Type de fichier reconnu
        Dialog.Filter = My.Resources.Text.Control._0020
        ' The suggested file name comes from a resource format containing the site name.
        Dialog.FileName = String.Format(My.Resources.Text.Control._0021, GlobalConfiguration.SiteName)
        Dialog.RestoreDirectory = True
        Dialog.CreatePrompt = False
        Dialog.Title = My.Resources.Text.Control._0022
        Dialog.InitialDirectory = GetStructurePath(StructureType.MyDocument, "", "")
        Dialog.OverwritePrompt = True
        If Dialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

        'Fichier de sauvegarde
        Dim FileName As String = Dialog.FileName
        ' A trailing dot is stripped, then .kope is appended unless the extension is already
        ' .kope. For example, "Site." becomes "Site" and then "Site.kope", while "Site.kope" is
        ' kept as is.
        If FileName.EndsWith(".") Then FileName = FileName.Remove(FileName.LastIndexOf("."))
        If Not GetFileExtention(FileName) = ".kope" Then FileName += ".kope"

        'Fichier
        Dim FileInfo As IO.FileInfo = New IO.FileInfo(FileName)

        'Repertoire
        Dim DirectoryInfo As IO.DirectoryInfo = FileInfo.Directory

        'Si n'existe pas
        If DirectoryInfo.Exists = False Then
            ' Only a No answer creates the missing folder. Any other answer shows a message and
            ' cancels the export.
            If OEMsgBox(My.Resources.Text.Question._0013, MsgBoxType.Question_YesNo, "") <> MsgBoxReturn.No Then
                OEMsgBox(My.Resources.Text.MsgBox._0026, MsgBoxType.Info, "")
                Exit Sub
            Else
                DirectoryInfo.Create()
            End If
        End If

        'Suppression fichier s'il existe
        If FileInfo.Exists Then FileInfo.Delete()

        'Sauvegarde de la configuration	
        Try
            ' Any existing file was deleted first, so the key is always written to a fresh file.
            ' On an exception the details are captured, an error is shown and the partial file is
            ' removed.
            UserKeyCreate(FileInfo.FullName)
        Catch Exc As Exception
            OEBug.Capture(Exc, True, True, "")
            OError.ShowUserError("01 5 3 10", "", "", "")
            FileInfo.Delete()
            Exit Sub
        End Try

        'Demande de visualisation
        If OEMsgBox(My.Resources.Text.Question._0014, MsgBoxType.Question_YesNo, "") = MsgBoxReturn.No Then Exit Sub

        'Ouverture du dossier contenant les fichiers de sauvegarde
        ProcessStart(DirectoryInfo.FullName, "")
    End Sub

    ''' <summary>
    ''' Validates and saves the sender settings, gathers the checked users, asks for confirmation,
    ''' writes the key to a temp file, and mails it to each user with that user's own credentials.
    ''' </summary>
    Private Sub BtnSendEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSendEmail.Click

        'Controle du mail expéditeur
        If Not ValidByRegularExpression(TextEditExpediteurEmail.Text, TypeRegularExpression.Email) Then
            ' An address that fails the pattern is cleared and sending stops before anything is
            ' saved.
            TextEditExpediteurEmail.Text = ""
            OEMsgBox(My.Resources.Text.MsgBox._0027, MsgBoxType.Info, "")
            Exit Sub
        End If

        'Sauvegarde expéditeur
        ApplicationConfig.DefaultEmail = TextEditExpediteurEmail.Text

        'Sauvegarde SMTP
        ApplicationConfig.SMTPEmailAdress = TextSMTP.Text

        'Enregistrement
        Dim appconfig As New ApplicationConfigConn(GetStructurePath(StructureType.ApplicationConfigFile, "", ""), ApplicationConfig)
        ' The settings are written to disk before the user list is built, so they are kept even if
        ' the user answers No at the confirmation.
        appconfig.ApplicationConfig = ApplicationConfig
        appconfig.Save()

        'Liste des utilisateurs
        Dim TableUsers As New DataTable
        Dim Row As DataRow
        ' Column order does not matter here, because rows are filled by column name.
        TableUsers.Columns.Add(New DataColumn("Login", Type.GetType("System.String", False, True)))
        TableUsers.Columns.Add(New DataColumn("PassWord", Type.GetType("System.String", False, True)))
        TableUsers.Columns.Add(New DataColumn("Email", Type.GetType("System.String", False, True)))
        Dim ConfirmMsg As String = My.Resources.Text.Question._0012 & vbCrLf

        'Remplissage de la datatable
        For Each NodeChild As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeListUsers.Nodes(0).Nodes
            ' Only direct children of the root count, and only fully Checked ones. Their values
            ' come from node columns 0 to 2, in the order set by CreateColumns.
            If NodeChild.CheckState = CheckState.Checked Then
                Row = TableUsers.NewRow
                Row("Login") = NodeChild.Item(0)
                Row("Email") = NodeChild.Item(1)
                Row("PassWord") = NodeChild.Item(2)
                TableUsers.Rows.Add(Row)
                ' The confirmation text lists each selected login on its own line.
                ConfirmMsg += "- " & NodeChild.Item(0) & vbCrLf
            End If
        Next
        'Confirmation
        If OEMsgBox(ConfirmMsg, MsgBoxType.Question_YesNo, "") = MsgBoxReturn.No Then Exit Sub

        'Sauvegarde du fichier de la clé
        Dim FileAttachment As String = CombinePath(GetStructurePath(StructureType.Temp, "", ""), GlobalConfiguration.SiteName & ".kope", "\"c)
        ' The temp path depends only on the site name, so any earlier file is removed and a new
        ' key is written for this send.
        If IO.File.Exists(FileAttachment) Then IO.File.Delete(FileAttachment)
        UserKeyCreate(FileAttachment)

        'Message
        Dim Message As String = String.Empty
        ' The optional note is HTML-encoded because the mail body is sent as HTML. A blank note
        ' leaves Message empty.
        If Not TxtMessage.Text.Trim = "" Then Message = String.Format(My.Resources.Text.Control._0018, Net.WebUtility.HtmlEncode(TxtMessage.Text))

        'Envoi au utilisateurs
        Dim EmailSender As New MailAddress(TextEditExpediteurEmail.Text, TextEditExpediteurName.Text)
        For Each UserRow As DataRow In TableUsers.Rows
            Dim EmailDestination As String = UserRow("Email")
            ' Each body comes from one resource format that takes the note, site name, login and
            ' password. The last three are encoded here, and the note was encoded above.
            Dim MessageTmp As String = String.Format(My.Resources.Text.Control._0017, Message, Net.WebUtility.HtmlEncode(GlobalConfiguration.SiteName.ToString), Net.WebUtility.HtmlEncode(UserRow("Login").ToString), Net.WebUtility.HtmlEncode(UserRow("PassWord").ToString))
            ' The first failed send stops the loop. Users after it get no mail and the success
            ' message is skipped, while users before it have already been mailed.
            If SendMail(EmailSender, EmailDestination, String.Format(My.Resources.Text.Control._0084, GlobalConfiguration.SiteName), MessageTmp, FileAttachment) = False Then Exit Sub
        Next
        OEMsgBox(My.Resources.Text.MsgBox._0102, MsgBoxType.Info, "")
    End Sub

    Private Function SendMail(ByVal FromMail As MailAddress, ByVal ToStr As String, ByVal Subject As String, ByVal Message As String, ByVal FileName As String) As Boolean
        ' A malformed address makes the MailAddress constructor throw here, outside the Try, so
        ' the caller receives that exception rather than False.
        Dim toMail As New MailAddress(ToStr)
        Dim myMessage As New Net.Mail.MailMessage(FromMail, toMail)
        myMessage.IsBodyHtml = True
        ' Replies go back to the sender address.
        myMessage.ReplyTo = FromMail
        myMessage.Subject = Subject
        myMessage.Body = Message

        ' Add attachment
        Dim attachment As New Net.Mail.Attachment(FileName)
        myMessage.Attachments.Add(attachment)

        ' Send the message
        Try
            ' The host is read from the field on every call, and the client uses its default port.
            Dim SmtpClient As New Net.Mail.SmtpClient(TextSMTP.Text)
            SmtpClient.Send(myMessage)
            ' The attachment is disposed on both the success and failure paths to release the
            ' handle on the temp key file.
            attachment.Dispose()
            attachment = Nothing
            SmtpClient = Nothing
        Catch Exc As Exception
            attachment.Dispose()
            OError.ShowUserError("01 3 1 02", "", "", "")
            ' False tells the caller to stop mailing the remaining users.
            Return False
        End Try
        Return True
    End Function
    ''' <summary> Windows Forms closing handler 
    ''' (nettoie les instances créees, beaucoups d'objets non nettoyés buguent) </summary>
    Private Sub FrmDXLicence_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing on close releases the form and its controls, so this instance cannot be shown
        ' again.
        Dispose()
    End Sub

    ''' <summary> Click sur le bouton Fermer </summary>
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        ' The close button disposes the form directly, the same as closing it.
        Dispose()
    End Sub

#End Region


End Class
End Namespace
