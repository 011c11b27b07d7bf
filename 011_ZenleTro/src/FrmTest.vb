Public Class FrmTest

    Private Sub FrmTest_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Shows the editor text as it stands after closing.
        MsgBox(Me.CtlCodeEdit1.SourceCode)
    End Sub

    Private Sub FrmTest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The doubled quote stores one literal quote character in the sample.
        Me.CtlCodeEdit1.SourceCode = "<a>super script""</a>"
    End Sub
End Class
