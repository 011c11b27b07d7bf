' Lets the user create or edit an error-document entry made of an HTTP status code, a title and a
' URL, shown as a modal dialog. ShowDialog stores a clone of the given entry, Load fills the code
' list and copies the entry into the controls, and Save validates the URL and writes the fields
' back to that entry or creates a new one. The two change handlers and FormClosing share the
' Modified flag, so closing with unsaved edits prompts the user to save.
Imports ZenleTro.Modules.ModMsgBox
Imports DevExpress.XtraEditors.Controls
Imports ZenleTro.WebElement

Namespace Forms
Friend NotInheritable Class FrmHtErrorDoc
    ''' <summary>
    ''' Stays Nothing until Save runs when the dialog is opened for a new entry; callers read the
    ''' result through HtCde after an OK result.
    ''' </summary>
    Private _HtCde As WebElement.HtAccess.HtCdeErrorDocument
    Private _Modified As Boolean

    Friend ReadOnly Property HtCde As WebElement.HtAccess.HtCdeErrorDocument
        Get
            Return _HtCde
        End Get
    End Property

    Private Property Modified As Boolean
        Get
            Return _Modified
        End Get
        Set(ByVal value As Boolean)
            _Modified = value
        End Set
    End Property

    Public Overloads Function ShowDialog(ByVal PHtCde As WebElement.HtAccess.HtCommand) As System.Windows.Forms.DialogResult
        If PHtCde IsNot Nothing Then
            ' The clone is what gets edited, so a cancelled dialog leaves the caller's PHtCde
            ' untouched.
            _HtCde = Serialization.Clone(PHtCde)
        End If
        Return MyBase.ShowDialog()
    End Function

    Private Sub FrmHtErrorDoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FillComboTypeError()
        If Me.HtCde Is Nothing Then Exit Sub
        TxtUrl.Text = _HtCde.Url.GetLink(Nothing)
        Dim Item As ComboBoxItem
        For Each Item In ComboTypeError.Properties.Items
            ' Matches on the display text, which Save stores as the title, so an entry saved with
            ' item "404" reselects that item here.
            If Item.Text = _HtCde.Title Then
                ComboTypeError.SelectedItem = Item
                Exit For
            End If
        Next
        ' Setting the URL and the selection above fires the change handlers, so the flag is
        ' cleared last to show the form as unedited.
        Modified = False
    End Sub

    Private Sub FillComboTypeError()
        ' Each item's Value is the status code that Save passes on, and its display text becomes
        ' the title.
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0161, "404"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0162, "403"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0163, "500"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0164, "400"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0164, "401"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0166, "408"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0167, "414"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0168, "415"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0169, "501"))
        ComboTypeError.Properties.Items.Add(New ComboBoxItem(My.Resources.Text.Control._0170, "505"))
        ComboTypeError.SelectedIndex = 0
    End Sub

    Private Function Save() As Boolean
        If TxtUrl.Text.StartsWith("http://") = False Then
            OEMsgBox(My.Resources.Text.Control._0171, MsgBoxType.Err, "")
            Return False
        End If
        ' EditValue holds the selected ComboBoxItem, whose Value is a code string such as "404".
        Dim Result As ComboBoxItem = ComboTypeError.EditValue
        If Me.HtCde Is Nothing = True Then
            _HtCde = New WebElement.HtAccess.HtCdeErrorDocument(CStr(Result.Value), TxtUrl.Text, Result.Text)
        Else
            _HtCde.Update(CStr(Result.Value), TxtUrl.Text, Result.Text)
        End If
        Return True
    End Function

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        If Save() = False Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Dispose()
    End Sub

    Private Sub ComboTypeError_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboTypeError.SelectedIndexChanged
        Modified = True
    End Sub

    Private Sub TxtUrl_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtUrl.EditValueChanged
        Modified = True
    End Sub

    Private Sub FrmHtErrorDoc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closes started by the system are not prompted.
        If e.CloseReason <> System.Windows.Forms.CloseReason.UserClosing Then Exit Sub
        If Modified = False Then Exit Sub
        If OEMsgBox(My.Resources.Text.MsgBox._0129, MsgBoxType.Question_YesNo, "") = MsgBoxReturn.Yes Then
            ' A failed save keeps the form open so the user can correct the URL; answering No
            ' closes without saving.
            If Save() = False Then
                e.Cancel = True
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
            Exit Sub
        End If
    End Sub
End Class
End Namespace
