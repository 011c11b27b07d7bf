' Lets the user send each selected user their login, password and a generated licence key file by
' email, or save that key file to disk. ShowDialog loads a users table whose first row acts as the
' "all users" entry: its Email seeds the default sender and its Select value seeds the root check
' state, while later rows with an email become checkable child nodes. Three flags record whether
' the sender email, sender name and SMTP host hold usable values. BtnSendEnabled combines those
' flags with the root check state, and every edit or check handler calls it to refresh the send
' button.
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports zenleTro.Controls
Imports zenleTro.Tools
Imports System.IO
Imports System.Net.Mail
Imports zenleTro.AppConfig
Imports zenleTro.Tools.Common

Namespace Forms
Friend NotInheritable Class FrmLicence
    Inherits OEXtraForm

#Region "Option"

    ''' <summary>
    ''' Users table handed in by ShowDialog; read to build the tree and never written back.
    ''' </summary>
    Private _TableUsers As DataTable

    ''' <summary>
    ''' Validity flags for the three sender fields; all three must be True, and the root node not
    ''' unchecked, before the send button is enabled.
    ''' </summary>
    Private _ExpediteurEmailOk As Boolean = False
    Private _ExpediteurNameOk As Boolean = False
    Private _SMTPOk As Boolean = False

#End Region

#Region "Load Form"

    ''' <summary>
    ''' Stores the table and fills every control before the modal dialog opens, so the handlers
    ''' always see a loaded tree and initialised flags.
    ''' </summary>
    Public Sub ShowDialog(tableUsers As DataTable, owner As System.Windows.Forms.IWin32Window)
        _TableUsers = tableUsers
        DisplayData()
        MyBase.ShowDialog()
    End Sub

    Private Sub DisplayData()
        ' With no rows nothing is filled and the tree stays empty, which BtnSendEnabled treats as
        ' nothing to decide.
        If _TableUsers.Rows.Count = 0 Then
            Exit Sub
        End If
        ' A blank Email on the first row falls back to the sender address saved by an earlier send
        ' in BtnSendEmail_Click.
        If String.IsNullOrEmpty(_TableUsers.Rows(0)("Email").ToString) Then
            TextEditExpediteurEmail.Text = Tools.Common.ApplicationConfig.DefaultEmail
        Else
            ' Assigning Text here raises EditValueChanged, which sets _ExpediteurEmailOk to True;
            ' the placeholder branch below sets it back to False when the field is still empty.
            TextEditExpediteurEmail.Text = _TableUsers.Rows(0)("Email").ToString
        End If
        If Tools.Common.ApplicationConfig.SMTPEmailAdress <> String.Empty Then
            TextSMTP.Text = Tools.Common.ApplicationConfig.SMTPEmailAdress
            _SMTPOk = True
        End If

        If String.IsNullOrEmpty(TextEditExpediteurEmail.Text) Then
            ' An empty field shows a red italic prompt instead of a value; the KeyPress handlers
            ' restore the normal style once the user types.
            TextEditExpediteurEmail.Text = My.Resources.Text.Control._0026
            TextEditExpediteurEmail.ForeColor = Color.Red
            TextEditExpediteurEmail.Font = New Font(TextEditExpediteurEmail.Font, FontStyle.Italic)
            _ExpediteurEmailOk = False
        End If

        If String.IsNullOrEmpty(TextSMTP.Text) Then
            TextSMTP.Text = My.Resources.Text.Control._0088
            TextSMTP.ForeColor = Color.Red
            TextSMTP.Font = New Font(TextEditExpediteurEmail.Font, FontStyle.Italic)
            _SMTPOk = False
        End If

        ' The sender name is built from a resource format and the site name, so it starts out
        ' valid.
        TextEditExpediteurName.Text = String.Format(My.Resources.Text.Control._0019, GlobalConfiguration.SiteName.ToString)
        _ExpediteurNameOk = True

        CreateColumns()
        FillTreeViewUser()
    End Sub

#End Region

#Region "Load Data Treeview"

    ''' <summary>
    ''' Columns are declared as caption and visibility pairs; the password column stays hidden but
    ''' still holds each node's third value, which the send step reads as Item(2).
    ''' </summary>
    Private Sub CreateColumns()
        TreeListUsers.BeginUpdate()

        Dim TableColumns(,) As String = {{My.Resources.Text.Control._0025, "True"}, {My.Resources.Text.Control._0023, "True"}, {"PassWord", "False"}}
        For i As Integer = 0 To TableColumns.GetLength(0) - 1
            TreeListUsers.Columns.Add()
            TreeListUsers.Columns(i).Caption = TableColumns(i, 0).ToString
            TreeListUsers.Columns(i).VisibleIndex = i
            TreeListUsers.Columns(i).Visible = Convert.ToBoolean(TableColumns(i, 1))
        Next i

        TreeListUsers.EndUpdate()
    End Sub

    ''' <summary>
    ''' Builds one root node and puts each user under it, then derives the root's tri-state check
    ''' from the users' Select values.
    ''' </summary>
    Private Sub FillTreeViewUser()

        CreateColumns()

        TreeListUsers.BeginUnboundLoad()

        Dim ParentString(1) As String
        Dim ParentStr As TreeListNode = Nothing
        ParentString(0) = My.Resources.Text.Control._0024
        ParentString(1) = ""
        ' A Nothing parent makes this the top-level node, with an empty second cell.
        Dim Parent As TreeListNode = TreeListUsers.AppendNode(ParentString, ParentStr)

        ' Starts at index 1, so the first row never becomes a child; rows with a blank or
        ' whitespace email are skipped as well.
        For i As Integer = 1 To _TableUsers.Rows.Count - 1
            Dim row As DataRow = _TableUsers.Rows(i)
            If String.IsNullOrEmpty(row.Item("Email").ToString.Trim()) Then
                Continue For
            End If
            Dim childSTR() As String = {CStr(row.Item("Login")), CStr(row.Item("Email")), CStr(row.Item("PassWord"))}
            Dim child As TreeListNode = TreeListUsers.AppendNode(childSTR, Parent)
            If row("Select") = True Then
                child.CheckState = CheckState.Checked
            Else
                child.CheckState = CheckState.Unchecked
            End If

        Next


        ' The root starts from the first row's Select value and turns Indeterminate as soon as any
        ' row differs. For example, Select values True, True, False give Indeterminate, and True,
        ' True, True give Checked.
        Dim CheckAll As Boolean = CBool(_TableUsers.Rows(0).Item("Select"))
        Dim Result As CheckState
        If CheckAll Then
            Result = CheckState.Checked
        Else
            Result = CheckState.Unchecked
        End If
        ' This comparison runs over every row, including the first one and the rows skipped above
        ' for a blank email.
        For Each row As DataRow In _TableUsers.Rows
            If row("Select") <> CheckAll Then
                Result = CheckState.Indeterminate
                Exit For
            End If
        Next

        Parent.CheckState = Result

        BtnSendEnabled()
        TreeListUsers.EndUnboundLoad()

        TreeListUsers.ExpandAll()
    End Sub

    ''' <summary>
    ''' Allows only two states per click: Checked turns to Unchecked, and Unchecked or Indeterminate
    ''' turns to Checked. A click on an indeterminate root therefore checks every user.
    ''' </summary>
    Private Sub TreeListUsers_BeforeCheckNode(sender As Object, e As CheckNodeEventArgs) Handles TreeListUsers.BeforeCheckNode
        If e.PrevState = CheckState.Checked Then
            e.State = CheckState.Unchecked
        Else
            e.State = CheckState.Checked
        End If
    End Sub

    Private Sub TreeListUsers_AfterCheckNode(sender As Object, e As NodeEventArgs) Handles TreeListUsers.AfterCheckNode

        Dim currNode As TreeListNode = e.Node
        ' Id 0 is treated as the root, the first node appended, so its new state is copied to
        ' every child.
        If currNode.Id = 0 Then
            For Each childNode As TreeListNode In currNode.Nodes()
                childNode.CheckState = currNode.CheckState
            Next
            BtnSendEnabled()
            Return
        End If
        Dim check As Boolean = currNode.Checked
        ' If any sibling differs from the node just changed, the root becomes Indeterminate.
        ' Otherwise all children agree and the root takes their common state; for example,
        ' unchecking the last checked child makes the root Unchecked.
        For Each childNode As TreeListNode In currNode.ParentNode.Nodes()
            If childNode.Checked <> check Then
                currNode.ParentNode.CheckState = CheckState.Indeterminate
                BtnSendEnabled()
                Return
            End If
        Next
        currNode.ParentNode.CheckState = currNode.CheckState

        BtnSendEnabled()
    End Sub

    ''' <summary>
    ''' The button stays disabled when the root is Unchecked, meaning no user is selected. Otherwise
    ''' it is enabled only when all three sender fields are valid.
    ''' </summary>
    Private Sub BtnSendEnabled()
        If TreeListUsers.Nodes.Count = 0 Then
            Exit Sub
        End If

        If TreeListUsers.Nodes(0).CheckState = CheckState.Unchecked Then
            BtnSendEmail.Enabled = False
        Else
            If _ExpediteurEmailOk = False Or _ExpediteurNameOk = False Or _SMTPOk = False Then
                BtnSendEmail.Enabled = False
            Else
                BtnSendEmail.Enabled = True
            End If
        End If
    End Sub

#End Region

#Region "Test Entry User"

    ''' <summary>
    ''' While the field shows the red prompt, the first keystroke restores the normal style and
    ''' selects all the text, so typing replaces the prompt.
    ''' </summary>
    Private Sub TextEditExpediteurName_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextEditExpediteurName.KeyPress
        If _ExpediteurNameOk = True Then
            Exit Sub
        End If
        Dim oWindow As DevExpress.XtraEditors.TextEdit = sender
        oWindow.ForeColor = Color.Black
        oWindow.Font = New Font(oWindow.Font, FontStyle.Regular)
        oWindow.SelectAll()
    End Sub

    ''' <summary>
    ''' An empty name is replaced by the prompt text. Setting Text raises this handler again with
    ''' non-empty text, but the outer assignment to _ExpediteurNameOk runs last, so the flag ends up
    ''' False.
    ''' </summary>
    Private Sub TextEditExpediteurName_EditValueChanged(sender As Object, e As EventArgs) Handles TextEditExpediteurName.EditValueChanged
        Dim oWindow As DevExpress.XtraEditors.TextEdit = sender
        Dim EntryOk As Boolean = False
        If Not String.IsNullOrEmpty(oWindow.Text.Trim) Then
            EntryOk = True
        End If
        If EntryOk = False Then
            oWindow.Text = My.Resources.Text.Control._0027
            oWindow.ForeColor = Color.Red
            oWindow.Font = New Font(oWindow.Font, FontStyle.Italic)
        End If
        _ExpediteurNameOk = EntryOk

        BtnSendEnabled()
    End Sub

    Private Sub TextEditExpediteurEmail_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextEditExpediteurEmail.KeyPress
        If _ExpediteurEmailOk = True Then
            Exit Sub
        End If
        Dim oWindow As DevExpress.XtraEditors.TextEdit = sender
        oWindow.ForeColor = Color.Black
        oWindow.Font = New Font(oWindow.Font, FontStyle.Regular)
        oWindow.SelectAll()
    End Sub

    ''' <summary>
    ''' Any change marks the email as valid for now; the real check happens on Leave and again when
    ''' sending.
    ''' </summary>
    Private Sub TextEditExpediteurEmail_EditValueChanged(sender As Object, e As EventArgs) Handles TextEditExpediteurEmail.EditValueChanged
        _ExpediteurEmailOk = True
    End Sub

    Private Sub TextEditExpediteurEmail_Leave(sender As Object, e As System.EventArgs) Handles TextEditExpediteurEmail.Leave
        Dim oWindow As DevExpress.XtraEditors.TextEdit = sender
        Dim EntryOk As Boolean = False
        ' Both conditions are required: the field must be non-blank and must match the Email
        ' pattern. Otherwise it shows the prompt.
        If Not String.IsNullOrEmpty(oWindow.Text.Trim) AndAlso Tools.Various.ValidByRegularExpression(oWindow.Text, Enu.TypeRegularExpression.Email) Then
            EntryOk = True
        End If
        If EntryOk = False Then
            oWindow.Text = My.Resources.Text.Control._0026
            oWindow.ForeColor = Color.Red
            oWindow.Font = New Font(oWindow.Font, FontStyle.Italic)
        End If
        ' Must come after the prompt is written, because writing it raises EditValueChanged, which
        ' sets the flag back to True.
        _ExpediteurEmailOk = EntryOk
        BtnSendEnabled()
    End Sub


    Private Sub TextSMTP_EditValueChanged(sender As Object, e As EventArgs) Handles TextSMTP.EditValueChanged

    End Sub

    ''' <summary>
    ''' Restores the normal style on the first key while the prompt is showing; unlike the other
    ''' fields, the text is not selected first.
    ''' </summary>
    Private Sub TextSMTP_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextSMTP.KeyPress
        If _SMTPOk = True Then Exit Sub

        Dim oWindow As DevExpress.XtraEditors.TextEdit = sender

        oWindow.ForeColor = Color.Black
        oWindow.Font = New Font(oWindow.Font, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Only emptiness is checked for the SMTP host; any non-blank text enables sending, and the
    ''' host is used as typed when the mail goes out.
    ''' </summary>
    Private Sub TextSMTP_Leave(sender As Object, e As EventArgs) Handles TextSMTP.Leave
        Dim oWindow As DevExpress.XtraEditors.TextEdit = sender

        If String.IsNullOrEmpty(oWindow.Text.Trim) Then
            oWindow.Text = My.Resources.Text.Control._0088
            oWindow.ForeColor = Color.Red
            oWindow.Font = New Font(oWindow.Font, FontStyle.Italic)
            _SMTPOk = False
        Else
            _SMTPOk = True
        End If

        BtnSendEnabled()
    End Sub

#End Region

#Region "Export Disk"

    ''' <summary>
    ''' Errors from CreateKeyUser surface in two ways: a False return shows a user error, while
    ''' exceptions pass up to the caller.
    ''' </summary>
    Private Sub UserKeyCreate(keyPath As String)
        If GlobalConfiguration.CreateKeyUser(keyPath) = False Then
            OError.ShowUserError("01 5 4 18", "", "", "")
        End If
    End Sub

    ''' <summary>
    ''' Saves the licence key file to a user-chosen path, forcing the ".kope" extension and creating
    ''' the folder if needed.
    ''' </summary>
    Private Sub BtnExportDisk_Click(sender As Object, e As EventArgs) Handles BtnExportDisk.ItemClick
        Dim SF As New SaveFileDialog
        SF.Filter = My.Resources.Text.Control._0020
        SF.FileName = String.Format(My.Resources.Text.Control._0021, GlobalConfiguration.SiteName)
        SF.RestoreDirectory = True
        SF.CreatePrompt = False
        SF.Title = My.Resources.Text.Control._0022
        SF.InitialDirectory = Tools.Path.GetStructurePath(Enu.StructureType.MyDocument, "", "")
        SF.OverwritePrompt = True

        If (SF.ShowDialog <> DialogResult.Cancel) Then
            Dim KeyPath As String = SF.FileName

            'Suppression du "." de l'extension s'il y en a un à la fin
            If KeyPath.EndsWith(".") Then
                ' A trailing dot is removed before the extension check; for example, "Site."
                ' becomes "Site" and then "Site.kope".
                KeyPath = KeyPath.Remove(KeyPath.LastIndexOf("."))
            End If
            'Ajout de l'extension requise si absente
            If Tools.Path.GetFileExtention(KeyPath) <> ".kope" Then
                ' When the helper reports any extension other than ".kope", the required one is
                ' appended, so "Site.txt" becomes "Site.txt.kope".
                KeyPath += ".kope"
            End If

            Dim KeyFile As New FileInfo(KeyPath)
            Dim KeyDir As DirectoryInfo = KeyFile.Directory()
            If KeyDir.Exists() = False Then
                ' Any answer other than No shows an information message and abandons the export;
                ' only No creates the missing folder.
                If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Question._0013, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") <> zenleTro.Modules.ModMsgBox.MsgBoxReturn.No Then
                    zenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0026, Modules.ModMsgBox.MsgBoxType.Info, "")
                    Exit Sub
                Else
                    KeyDir.Create()
                End If
            End If

            ' The overwrite was already confirmed in the save dialog, so the old file is removed
            ' before the new key is written.
            If KeyFile.Exists = True Then
                KeyFile.Delete()
            End If
            Try
                UserKeyCreate(KeyFile.FullName)
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                OError.ShowUserError("01 5 3 10", "", "", "")
                ' A failed creation deletes whatever file was written, so no partial key is left
                ' behind.
                KeyFile.Delete()
                Exit Sub
            End Try

            ' Any answer other than No opens the folder that holds the key.
            If (Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Question._0014, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") <> Modules.ModMsgBox.MsgBoxReturn.No) Then
                Tools.Various.ProcessStart(KeyDir.FullName, "")
            End If

        End If
    End Sub

#End Region

#Region "Send User Key"

    Private Sub BtnSendEmail_Click(sender As Object, e As EventArgs) Handles BtnSendEmail.Click
        ' This check runs again here because the email flag turns True on any edit, so the field
        ' could still hold unchecked text.
        If Tools.Various.ValidByRegularExpression(TextEditExpediteurEmail.Text, Enu.TypeRegularExpression.Email) = False Then
            TextEditExpediteurEmail.Text = ""
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0027, Modules.ModMsgBox.MsgBoxType.Info, "")
            Exit Sub
        End If

        ' The sender email and SMTP host are saved to the application config before sending;
        ' DisplayData reads them back the next time the form opens.
        Tools.Common.ApplicationConfig.DefaultEmail = TextEditExpediteurEmail.Text
        Tools.Common.ApplicationConfig.SMTPEmailAdress = TextSMTP.Text
        Dim conn As New ApplicationConfigConn(Tools.Path.GetStructurePath(Enu.StructureType.ApplicationConfigFile, "", ""), Tools.Common.ApplicationConfig)
        conn.ApplicationConfig = Tools.Common.ApplicationConfig
        conn.Save()

        Dim tableauGenerationClef As New DataTable
        ' Type.GetType is called without throwing and with case-insensitive lookup, giving plain
        ' string columns.
        tableauGenerationClef.Columns.Add(New DataColumn("Login", System.Type.GetType("System.String", False, True)))
        tableauGenerationClef.Columns.Add(New DataColumn("PassWord", System.Type.GetType("System.String", False, True)))
        tableauGenerationClef.Columns.Add(New DataColumn("Email", System.Type.GetType("System.String", False, True)))
        Dim msg As String = My.Resources.Text.Question._0012 & vbNewLine
        ' Only checked children of the root are collected. Item indexes 0, 1 and 2 follow the
        ' column order of the tree: login, email, password.
        For Each Node As TreeListNode In TreeListUsers.Nodes(0).Nodes
            If Node.CheckState = CheckState.Checked Then
                Dim Row As DataRow = tableauGenerationClef.NewRow()
                Row("Login") = Node.Item(0)
                Row("Email") = Node.Item(1)
                Row("PassWord") = Node.Item(2)
                tableauGenerationClef.Rows.Add(Row)
                ' Lists each selected login in the confirmation question, so the user can review
                ' the recipients before anything is sent.
                msg += "- " & Node.Item(0) & vbNewLine
            End If
        Next
        If Modules.ModMsgBox.OEMsgBox(msg, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.No Then
            Exit Sub
        End If

        ' One key file in the temp folder, named after the site, is rebuilt and attached for every
        ' recipient.
        Dim FileUserKeyPath As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(Enu.StructureType.Temp, "", ""), GlobalConfiguration.SiteName & ".kope", "\"c)

        If System.IO.File.Exists(FileUserKeyPath) = True Then
            System.IO.File.Delete(FileUserKeyPath)
        End If

        UserKeyCreate(FileUserKeyPath)

        Dim MessageClient As String = String.Empty

        If TxtMessage.Text.Trim <> "" Then
            ' The free text is HTML-encoded because the message body is sent as HTML.
            MessageClient = String.Format(My.Resources.Text.Control._0018, System.Net.WebUtility.HtmlEncode(TxtMessage.Text))
        End If

        Dim fromMail As New MailAddress(TextEditExpediteurEmail.Text, TextEditExpediteurName.Text)

        For Each Row As DataRow In tableauGenerationClef.Rows
            Dim toEmail As String = CStr(Row("Email"))

            ' The custom message, site name, login and password are passed in that order as the
            ' four format arguments, with every text value HTML-encoded.
            Dim EMailMessage As String = String.Format(My.Resources.Text.Control._0017, MessageClient, System.Net.WebUtility.HtmlEncode(GlobalConfiguration.SiteName.ToString), System.Net.WebUtility.HtmlEncode(CStr(Row("Login"))), System.Net.WebUtility.HtmlEncode(CStr(Row("PassWord"))))

            ' The loop stops at the first failed send; later recipients get nothing and the
            ' success message is not shown, since SendMail has already reported the error.
            If Not (SendMail(fromMail, toEmail, String.Format(My.Resources.Text.Control._0084, GlobalConfiguration.SiteName), EMailMessage, FileUserKeyPath)) Then
                Exit Sub
            End If

        Next

        Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0102, Modules.ModMsgBox.MsgBoxType.Info, "")

    End Sub

    ''' <summary>
    ''' Sends one HTML message with the file attached through the host typed in the SMTP field and
    ''' returns False if sending throws. The attachment is disposed on both paths, which releases
    ''' the key file so it can be deleted on the next send.
    ''' </summary>
    Private Function SendMail(fromMail As MailAddress, toStr As String, subject As String, message As String, fileName As String) As Boolean
        Dim toMail As New MailAddress(toStr)

        Dim Message2Send As New System.Net.Mail.MailMessage(fromMail, toMail)

        Message2Send.IsBodyHtml = True
        Message2Send.Subject = subject
        Message2Send.Body = message

        Dim attach As System.Net.Mail.Attachment = New System.Net.Mail.Attachment(fileName)
        Message2Send.Attachments.Add(attach)

        Try
            Dim Smtp_Server As New SmtpClient(TextSMTP.Text)
            Smtp_Server.Send(Message2Send)
            attach.Dispose()
            attach = Nothing
        Catch ex As Exception
            OError.ShowUserError("01 3 1 02", "", "", "")
            attach.Dispose()
            attach = Nothing
            Return False
        End Try

        Return True
    End Function

#End Region

#Region "Close Window"

    ''' <summary>
    ''' Both closing paths dispose the form.
    ''' </summary>
    Private Sub FrmDXLicence_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As System.EventArgs) Handles BtnClose.Click
        Me.Dispose()
    End Sub

#End Region

End Class
End Namespace
