' Edits one redirect rule in a modal dialog. The dialog works on a clone of the command passed in.
' Load fills the controls from that clone. The user picks the old link through a link selector and
' types the new URL. Save writes the new URL and the permanent or temporary type into the clone,
' or into a new redirect if none was given. After OK, callers read the result from HtCde. Change
' handlers set Modified, and the closing handler uses it to offer saving.
Imports ZenleTro.Modules.ModMsgBox
Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.HtAccess

Namespace Forms
Friend NotInheritable Class FrmHtRedirect

    Friend ReadOnly Property HtCde() As HtCdeRedirect

    Private Property OldUrl As LinksManager.Link
    ''' <summary>
    ''' Set by picking a link, changing the type or editing the new URL, and read only when the user
    ''' closes the window.
    ''' </summary>
    Private Property Modified As Boolean

#Region "New"
    Public Function ShowDialog(ByVal PHtCde As HtCommand) As DialogResult
        ' Because this is a clone, Cancel leaves the caller's command untouched. It is assigned
        ' before the base ShowDialog runs so that Load can read it.
        Me._HtCde = Serialization.Clone(PHtCde)
        Return MyBase.ShowDialog
    End Function
#End Region


    Private Sub BtnPageSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPageSelect.Click
        Dim F As Editors.Form.FrmSelectLink
        If HtCde IsNot Nothing Then
            ' Passes a copy of the current old link so the selector does not work on the command's
            ' own object.
            F = New Editors.Form.FrmSelectLink("DEFAULT", Serialization.Clone(Me._HtCde.OdlUrl))
        Else
            F = New Editors.Form.FrmSelectLink("DEFAULT")
        End If
        ' Only Yes is accepted. Any other result leaves OldUrl and Modified as they were.
        If F.ShowDialog <> DialogResult.Yes Then
            F.Dispose()
            Exit Sub
        End If
        Me.OldUrl = F.SelectedLink
        F.Dispose()
        TxtOldUrl.Text = OldUrl.GetLink("DEFAULT")
        Me.Modified = True
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        If Save() Then Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub FrmHtRedirect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Prompts only when the user closes the window after changes. If a save on Yes fails, the
        ' close is cancelled so the URL can be corrected.
        If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
        If Modified = False Then Exit Sub
        Select Case ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0129, MsgBoxType.Question_YesNo, "")
            Case MsgBoxReturn.Yes
                If Not Save() Then e.Cancel = True : Exit Sub
                Me.DialogResult = Windows.Forms.DialogResult.OK
        End Select
    End Sub

    Private Function Save()
        If TxtNewUrl.Text.StartsWith("http://") = False Then
            OEMsgBox(My.Resources.Text.Control._0172, MsgBoxType.Err, "")
            Return False
        End If
        Dim TypeR As HtCdeRedirect.EnuTypeRedirect
        ' Index 0 maps to Permanent, and any other index maps to Temp.
        Select Case ComboType.SelectedIndex
            Case 0
                TypeR = HtCdeRedirect.EnuTypeRedirect.Permanent
            Case Else
                TypeR = HtCdeRedirect.EnuTypeRedirect.Temp
        End Select
        If HtCde Is Nothing Then
            Me._HtCde = New HtCdeRedirect(TypeR, Me.OldUrl, TxtNewUrl.Text)
        Else
            HtCde.Update(TypeR, Me.OldUrl, TxtNewUrl.Text)
        End If
        Return True
    End Function


    Private Sub FrmHtRedirect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ComboType.SelectedIndex = 0
        If HtCde Is Nothing Then Exit Sub
        If HtCde.TypeRedirect = HtCdeRedirect.EnuTypeRedirect.Temp Then
            ComboType.SelectedIndex = 1
        End If
        TxtNewUrl.Text = HtCde.NewUrl.GetLink(Nothing)
        TxtOldUrl.Text = HtCde.OdlUrl.GetLink(Nothing)
        ' Keeps the existing old link, so Save passes it through unchanged unless the user picks
        ' another.
        Me.OldUrl = HtCde.OdlUrl
        ' Reset here because setting the controls above can fire the change handlers, which set
        ' Modified.
        Me.Modified = False
    End Sub

    Private Sub ComboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboType.SelectedIndexChanged
        Me.Modified = True
    End Sub

    Private Sub TxtNewUrl_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNewUrl.EditValueChanged
        Me.Modified = True
    End Sub

End Class
End Namespace
