' Lets the user pick a command kind, shows the matching dialog, and on OK copies that dialog's
' HtCde here and closes with DialogResult OK for the caller. A cancelled sub-dialog leaves this
' form open.
Imports DevExpress.XtraEditors

Namespace Forms
Friend NotInheritable Class FrmHtAdd

    ''' <summary>
    ''' Set only when the chosen dialog returns OK.
    ''' </summary>
    Friend Property HtCde As zenleTro.WebElement.HtAccess.HtCommand

    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click
        ' Value carries the command kind stored with each item in the Load handler.
        Dim CdeType As Object = DirectCast(ComboBoxCde.EditValue, ComboBoxItem).Value
        If CdeType = WebElement.HtAccess.EnuType.ErrorDocument Then
            If FrmHtErrorDoc.ShowDialog = Windows.Forms.DialogResult.OK Then
                HtCde = FrmHtErrorDoc.HtCde
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
            ' Disposing the default instance makes the next reference build a fresh dialog, so
            ' entered values do not carry over.
            FrmHtErrorDoc.Dispose()
        ElseIf CdeType = WebElement.HtAccess.EnuType.Redirect Then
            If FrmHtRedirect.ShowDialog = Windows.Forms.DialogResult.OK Then
                HtCde = FrmHtRedirect.HtCde
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
            FrmHtRedirect.Dispose()
        ElseIf CdeType = WebElement.HtAccess.EnuType.FreeScript Then
            If FrmHtFreeScript.ShowDialog = Windows.Forms.DialogResult.OK Then
                HtCde = FrmHtFreeScript.HtCde
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
            FrmHtFreeScript.Dispose()
        ElseIf CdeType = WebElement.HtAccess.EnuType.Security Then

        End If
    End Sub

    Private Sub FrmHtAdd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Filling only an empty list keeps a reloaded form from duplicating entries.
        If ComboBoxCde.Properties.Items.Count = 0 Then
            ComboBoxCde.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0158, WebElement.HtAccess.EnuType.ErrorDocument))
            ComboBoxCde.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0159, WebElement.HtAccess.EnuType.Redirect))
            ComboBoxCde.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0160, WebElement.HtAccess.EnuType.FreeScript))
        End If
        ' Preselects the first entry so the Click handler finds an item.
        ComboBoxCde.SelectedIndex = 0
    End Sub
End Class
End Namespace
