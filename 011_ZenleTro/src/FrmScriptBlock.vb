' Lets the user edit a script block in an embedded code editor and exposes the edited object
' through ScriptBlock. The constructor passes the cloned script and a culture to the editor. The
' OK and Cancel buttons set the dialog result directly and raise _Close, so FormClosing skips its
' prompt. Closing the window any other way goes through FormClosing, which decides the result.
Imports DevExpress.XtraRichEdit

Public Class FrmScriptBlock
    Inherits OEXtraForm

    ''' <summary>
    ''' Raised by the buttons just before Close so that FormClosing keeps the result they already
    ''' chose.
    ''' </summary>
    Private _Close As Boolean
    Private _ScriptBlock As WebElement.Common.ScriptBlock
    ReadOnly Property ScriptBlock As WebElement.Common.ScriptBlock
        Get
            Return _ScriptBlock
        End Get
    End Property

    Sub New(script As WebElement.Common.ScriptBlock, culture As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _ScriptBlock = Serialization.Clone(script)
        CtlCodeEdit1.ScriptBlock = _ScriptBlock
        CtlCodeEdit1.Culture = culture
    End Sub

    Private Sub FrmScriptBlock_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If _Close Then Exit Sub
        ' Only a user-initiated close with unsaved edits prompts: answering No discards them as
        ' Cancel, and any other answer applies them and returns OK.
        If e.CloseReason = CloseReason.UserClosing AndAlso CtlCodeEdit1.IsChanged Then
            If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0217, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.No Then
                DialogResult = System.Windows.Forms.DialogResult.Cancel
            Else
                CtlCodeEdit1.ApplyChange()
                DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        Else
            ' Any other close reason, or no pending edits, ends as Cancel.
            DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    Private Sub Bt_OK_Click(sender As Object, e As EventArgs) Handles Bt_OK.Click
        CtlCodeEdit1.ApplyChange()
        DialogResult = System.Windows.Forms.DialogResult.OK
        _Close = True
        Close()
    End Sub

    Private Sub Bt_Cancel_Click(sender As Object, e As EventArgs) Handles Bt_Cancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        _Close = True
        Close()
    End Sub

End Class
