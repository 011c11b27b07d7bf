' Lets the user pick a command type, then opens the matching dialog to build that command. The
' result comes back through HtCde, and this form closes with OK only when that dialog was
' confirmed.
Imports ZenleTro.WebElement.HtAccess
Namespace Forms
Friend NotInheritable Class FrmHtAdd
    Friend Property HtCde As HtCommand
    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click
        Dim Item As ComboBoxItem = ComboBoxCde.EditValue
        ' Value is the enum stored with each entry in Load; only ErrorDocument, Redirect and
        ' FreeScript open a dialog.
        Select Case Item.Value
            Case EnuType.ErrorDocument
                If FrmHtErrorDoc.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    ' The command is read before Dispose; if the dialog is cancelled, this form
                    ' stays open and HtCde keeps its previous value.
                    HtCde = FrmHtErrorDoc.HtCde
                    FrmHtErrorDoc.Dispose()
                    DialogResult = System.Windows.Forms.DialogResult.OK
                    Close()
                End If
            Case EnuType.Redirect
                If FrmHtRedirect.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    HtCde = FrmHtRedirect.HtCde
                    FrmHtRedirect.Dispose()
                    DialogResult = System.Windows.Forms.DialogResult.OK
                    Close()
                End If
            Case EnuType.FreeScript
                If FrmHtFreeScript.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    HtCde = FrmHtFreeScript.HtCde
                    FrmHtFreeScript.Dispose()
                    DialogResult = System.Windows.Forms.DialogResult.OK
                    Close()
                End If
            Case EnuType.Security

        End Select

    End Sub

    Private Sub FrmHtAdd_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Entries are added only to an empty list, so loading again adds no duplicates.
        If ComboBoxCde.Properties.Items.Count = 0 Then
            ComboBoxCde.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0158, EnuType.ErrorDocument))
            ComboBoxCde.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0159, EnuType.Redirect))
            ComboBoxCde.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0160, EnuType.FreeScript))
        End If
        ' Preselecting the first entry gives EditValue an item before Add is clicked.
        ComboBoxCde.SelectedIndex = 0

    End Sub

End Class
End Namespace
