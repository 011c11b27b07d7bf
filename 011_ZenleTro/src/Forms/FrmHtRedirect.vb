' Edits one redirect command: ShowDialog takes a command, Load fills the type combo and both URL
' boxes from it, and the caller reads the result from HtCde afterwards. The old URL is picked
' through FrmSelectLink, while the new URL is typed. Save checks the new URL and then builds or
' updates the HtCdeRedirect; both the OK button and the closing prompt go through it. Modified
' tracks unsaved edits.
Imports zenleTro.Forms
Imports zenleTro.Modules
Imports zenleTro.Tools.Common
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Editors.Form
Imports zenleTro.WebElement.HtAccess
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebSite.Connection

Namespace Forms
Friend NotInheritable Class FrmHtRedirect
    Friend ReadOnly Property HtCde As HtCdeRedirect

    Private Property OldUrl As Link
    Private Property Modified As Boolean

    Public Overloads Function ShowDialog(phtCde As HtCommand) As DialogResult
        ' Stores the result of Serialization.Clone, not the argument itself, so edits land on that
        ' object; a command that is not an HtCdeRedirect makes the cast throw.
        _HtCde = CType(Serialization.Clone(phtCde), HtCdeRedirect)
        Return MyBase.ShowDialog()
    End Function

    Private Sub BtnPageSelect_Click(sender As Object, e As EventArgs) Handles BtnPageSelect.Click
        Dim FrmLinkSelect As FrmSelectLink
        If HtCde IsNot Nothing Then
            ' With a loaded command, the selector opens on a clone of its current old URL.
            FrmLinkSelect = New FrmSelectLink("DEFAULT", Serialization.Clone(Of Link)(_HtCde.OdlUrl))
        Else
            FrmLinkSelect = New FrmSelectLink("DEFAULT")
        End If
        ' Any result other than Yes leaves OldUrl and the text box unchanged.
        If FrmLinkSelect.ShowDialog <> DialogResult.Yes Then
            FrmLinkSelect.Dispose()
            Exit Sub
        End If
        Me.OldUrl = FrmLinkSelect.SelectedLink

        FrmLinkSelect.Dispose()
        TxtOldUrl.Text = Me.OldUrl.GetLink("DEFAULT")
        Modified = True
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        If Save() Then DialogResult = DialogResult.OK
    End Sub

    Private Sub FrmHtRedirect_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only warns when there is no site URL; closing still goes on.
        If CType(GlobalConfiguration.WorkingSystem.OnlineConnection, FTPConnection).WebSiteUrl Is Nothing Then
            ModMsgBox.OEMsgBox(My.Resources.Text.Other._0212, ModMsgBox.MsgBoxType.Critique, "")
        End If
        ' If the user closes with unsaved edits and agrees to save, a failed Save cancels the
        ' close.
        If e.CloseReason = CloseReason.UserClosing AndAlso Modified AndAlso ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0129, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
            If Not Save() Then
                e.Cancel = True
                Exit Sub
            End If
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Function Save()
        If Not TxtNewUrl.Text.StartsWith("http://") Then
            ModMsgBox.OEMsgBox(My.Resources.Text.Control._0172, ModMsgBox.MsgBoxType.Err, "")
            Return False
        End If

        Dim FTypeRedirect As HtCdeRedirect.EnuTypeRedirect
        ' Index 0 maps to Permanent and any other index to Temp, matching Load.
        If ComboType.SelectedIndex = 0 Then
            FTypeRedirect = HtCdeRedirect.EnuTypeRedirect.Permanent
        Else
            FTypeRedirect = HtCdeRedirect.EnuTypeRedirect.Temp
        End If

        ' OldUrl stays Nothing for a new command if no page was ever selected.
        If HtCde Is Nothing Then
            _HtCde = New HtCdeRedirect(FTypeRedirect, OldUrl, TxtNewUrl.Text)
        Else
            _HtCde.Update(FTypeRedirect, OldUrl, TxtNewUrl.Text)
        End If

        Return True
    End Function

    Private Sub FrmHtRedirect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboType.SelectedIndex = 0
        If HtCde IsNot Nothing Then
            If HtCde.TypeRedirect = HtCdeRedirect.EnuTypeRedirect.Temp Then
                ComboType.SelectedIndex = 1
            End If
            TxtNewUrl.Text = HtCde.NewUrl.GetLink()
            TxtOldUrl.Text = HtCde.OdlUrl.GetLink()
            OldUrl = HtCde.OdlUrl
            ' Filling the controls fires the change handlers, so this reset keeps only the user's
            ' later edits counted.
            Modified = False
        End If
    End Sub

    Private Sub ComboType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboType.SelectedIndexChanged
        Modified = True
    End Sub

    Private Sub TxtNewUrl_EditValueChanged(sender As Object, e As EventArgs) Handles TxtNewUrl.EditValueChanged
        Modified = True
    End Sub
End Class
End Namespace
