' Edits the script text of a free-script command in a modal dialog. ShowDialog stores a clone of
' the passed command, Load copies its script into the memo, and any memo edit sets the Modified
' flag. OK, or a confirmed close with unsaved edits, writes the memo text into HtCde through Save.
' The caller reads the result from HtCde after the dialog returns.
Option Strict On
Imports zenleTro.WebElement.HtAccess
Imports zenleTro.Modules

Namespace Forms
Friend NotInheritable Class FrmHtFreeScript


#Region " Properties "

    Private _HtCde As HtCdeFreeScript
    Friend ReadOnly Property HtCde As HtCdeFreeScript
        Get
            Return Me._HtCde
        End Get
    End Property

    Private _Modified As Boolean
    Private Property Modified() As Boolean
        Get
            Return Me._Modified
        End Get
        Set(ByVal value As Boolean)
            Me._Modified = value
        End Set
    End Property

#End Region

#Region "Initialisation"

    Public Overloads Function ShowDialog(ByVal phtCde As HtCommand) As Windows.Forms.DialogResult
        ' DirectCast throws if the clone is not an HtCdeFreeScript, so only free-script commands
        ' may be passed.
        Me._HtCde = DirectCast(Serialization.Clone(phtCde), HtCdeFreeScript)
        Return MyBase.ShowDialog()
    End Function

#End Region

#Region "Actions"

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        Me.Save()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Save()

        ' When no command was supplied, a new one is built from the memo text so that HtCde is set
        ' after saving.
        If Me.HtCde Is Nothing Then
            Me._HtCde = New HtCdeFreeScript(MemoScript.Text)
        Else
            Me.HtCde.FreeScript = MemoScript.Text
        End If

    End Sub

    Private Sub FrmHtFreeScript_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' The prompt appears only when the user closes the form with unsaved edits. Answering Yes
        ' saves and returns OK; otherwise the closing result stands.
        If e.CloseReason = CloseReason.UserClosing AndAlso Me.Modified Then
            If ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0129, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
                Me.Save()
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End If

    End Sub

    Private Sub FrmHtFreeScript_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Me.HtCde IsNot Nothing Then
            MemoScript.Text = Me.HtCde.FreeScript
            ' Setting the memo text can raise EditValueChanged, so the flag is cleared afterwards
            ' to keep loaded text from counting as an edit.
            Me.Modified = False
        End If

    End Sub

    Private Sub MemoScript_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MemoScript.EditValueChanged
        ' Any edit marks the dialog as modified, which makes a user close ask whether to save.
        Me.Modified = True
    End Sub

#End Region

End Class
End Namespace
