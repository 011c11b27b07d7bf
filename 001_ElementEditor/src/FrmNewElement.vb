''' <summary>
''' Asks for the names of a new element package: its caption, its file name (saved as WE&lt;name&gt;.dll)
''' and its unique name, which names the element's class and assembly.
''' </summary>
Public Class FrmNewElement

    Private Sub FrmNewElement_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The same form as GElementInfos.GenerateNewUniqueName: "EG" and the first GUID group.
        TextBoxUniqueName.Text = "EG" & Guid.NewGuid.ToString.Split("-"c)(0)
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        Dim userName As String = TextBoxUserName.Text.Trim
        Dim fileName As String = TextBoxFileName.Text.Trim

        ' Each failed check leaves the dialog open.
        If String.IsNullOrEmpty(userName) OrElse String.IsNullOrEmpty(fileName) Then
            MsgBox(My.Resources.MsgBox._0019, MsgBoxStyle.Critical)
            Exit Sub
        End If
        If Not PathCommon.IsValidFileNameOrPath(fileName) OrElse fileName.IndexOfAny(IO.Path.GetInvalidFileNameChars) >= 0 Then
            MsgBox(String.Format(My.Resources.MsgBox._0020, vbNewLine, "< > : / \ | " & ChrW(&H22) & " ? * ;"), MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' NewDll adds the "WE" prefix to the file name.
        If fileName.StartsWith("WE") Then TextBoxFileName.Text = fileName.Substring(2) Else TextBoxFileName.Text = fileName
        TextBoxUserName.Text = userName
        DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
