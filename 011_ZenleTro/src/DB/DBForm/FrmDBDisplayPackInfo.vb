' Hides the form whenever its embedded display control is clicked.
Namespace DB.DBForm
Public Class FrmDBDisplayPackInfo


    Private Sub CtlDBDisplayPackInfo1_Click(sender As System.Object, e As System.EventArgs) Handles CtlDBDisplayPackInfo1.Click
        ' Hiding rather than closing leaves the form undisposed, so it can be shown again.
        Me.Hide()
    End Sub
End Class
End Namespace
