' Dialog that asks for one new meta tag, which callers read through NewMetaTag once it closes; OK
' counts only when the text box isn't empty.
Imports DevExpress.XtraEditors.Controls
Namespace Forms
Friend NotInheritable Class FrmReferencementAddMeta
    Friend ReadOnly Property NewMetaTag() As String
        Get
            Return Me.TE_newMeta.Text
        End Get
    End Property


    Private Sub Btn_cancel_Click(sender As Object, e As EventArgs) Handles Btn_cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' An empty entry turns OK into Cancel, so a caller that checks for DialogResult.OK never
        ' gets an empty tag.
        If String.IsNullOrEmpty(Me.TE_newMeta.Text) Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
        
    End Sub
End Class
End Namespace
