''' <summary>
''' Loads a short HTML snippet into the editor control when the form opens, and on closing calls
''' ApplyChange before showing the control's SourceCode in a message box.
''' </summary>
Public Class FrmTest

    Private Sub FrmTest_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.CtlCodeEdit1.ApplyChange()
        MsgBox(Me.CtlCodeEdit1.SourceCode)
    End Sub

    Private Sub FrmTest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CtlCodeEdit1.CreateEditor("<a>super script""</a>", WebElement.Common.EnuScriptType.Html)
    End Sub
End Class
