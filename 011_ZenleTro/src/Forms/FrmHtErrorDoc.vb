' Edits an error-document command by pairing an HTTP status code, chosen from a fixed combo list,
' with a URL, and exposes the result through HtCde. ShowDialog stores a clone of the caller's
' command before the form loads. Load fills the combo, shows the command's URL and type, and
' resets the Modified flag. Save checks the URL and then creates or updates HtCde. Both the OK
' button and a confirmed save on user close go through Save.
Imports zenleTro.Modules

Namespace Forms
Friend NotInheritable Class FrmHtErrorDoc
    Friend ReadOnly Property HtCde As WebElement.HtAccess.HtCdeErrorDocument
	Private Property Modified As Boolean

    Overloads Function ShowDialog(phtCde As WebElement.HtAccess.HtCommand) As DialogResult
        If phtCde IsNot Nothing Then
            ' A Nothing argument leaves HtCde unset, so Save later builds a new command instead of
            ' updating one.
            _HtCde = Serialization.Clone(phtCde)
        End If
        Return MyBase.ShowDialog()
    End Function

    Private Sub FrmHtErrorDoc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The combo must be filled first because the loop below searches its items.
        Call FillComboTypeError()
        If HtCde IsNot Nothing Then
            'url
            TxtUrl.Text = _HtCde.Url.GetLink
            ' seletion type erreur
            For Each aCombo As ComboBoxItem In ComboTypeError.Properties.Items
                ' Matching compares the item label with the command's Title. If nothing matches,
                ' the first item (404) set by FillComboTypeError stays selected.
                If aCombo.Text = _HtCde.Title Then
                    ComboTypeError.SelectedItem = aCombo
                    Exit For
                End If
            Next
            ' Filling the combo and setting TxtUrl raise change events that set Modified, so it is
            ' cleared after loading.
            Modified = False
        End If
    End Sub
    Private Sub FillComboTypeError()

        ' Each item pairs a localized label with a status code. Save passes the code from Value
        ' and the label from Text.
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0161, "404"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0162, "403"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0163, "500"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0164, "400"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0165, "401"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0166, "408"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0167, "414"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0168, "415"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0169, "501"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0170, "505"))
        ComboTypeError.SelectedIndex = 0
    End Sub

    Private Function Save() As Boolean
        If Not TxtUrl.Text.StartsWith("http://") Then
            ' erreur url
            OEMsgBox(My.Resources.Text.Control._0171, MsgBoxType.Err, "")
            Return False
        End If

        Dim ptype = DirectCast(ComboTypeError.EditValue, ComboBoxItem)
        If HtCde Is Nothing Then
            _HtCde = New WebElement.HtAccess.HtCdeErrorDocument(ptype.Value, TxtUrl.Text, ptype.Text)
        Else
            _HtCde.Update(ptype.Value, TxtUrl.Text, ptype.Text)
        End If
        Return True
    End Function


    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        ' DialogResult is only set after a successful save, so an invalid URL keeps the form open.
        If Save() Then DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
        Dispose()
    End Sub
    Private Sub ComboTypeError_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboTypeError.SelectedIndexChanged
        Modified = True
    End Sub

    Private Sub TxtUrl_EditValueChanged(sender As Object, e As EventArgs) Handles TxtUrl.EditValueChanged
        Modified = True
    End Sub

    Private Sub FrmHtErrorDoc_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Enregistre si changement
        If e.CloseReason = CloseReason.UserClosing Then
            If Me.Modified Then
                If OEMsgBox(My.Resources.Text.MsgBox._0129, ModMsgBox.MsgBoxType.Question_YesNo, "") = MsgBoxReturn.Yes Then
                    If Not Save() Then
                        ' Cancelling the close keeps the form open when the confirmed save fails
                        ' validation.
                        e.Cancel = True
                    Else
                        DialogResult = DialogResult.OK
                    End If
                End If
            End If
        End If
    End Sub
End Class
End Namespace
