''' <summary>
''' A popup control that lists every cached tag as a checkbox, pre-checks those already stored on
''' the calling editor, and asks the skins web service for a count each time a check changes. The
''' count sets the label and whether OK is enabled. OK raises UserValide with the checked tag IDs,
''' and Cancel raises UserCancel. Call OpenPopup before the user interacts so the list is filled.
''' </summary>
Public Class CtlStylesSkinsFilter

    Friend Event UserValide(ByVal tags() As Integer)
    Friend Event UserCancel()
    Friend Property InfoCount As Integer

    Friend Sub OpenPopup(ByVal sender As Object)
        Dim PCEdit As DevExpress.XtraEditors.PopupContainerEdit = DirectCast(sender, DevExpress.XtraEditors.PopupContainerEdit)

        Dim Tags As New List(Of Integer)
        ' The editor's Tag must hold an Integer array. DirectCast throws if it holds anything
        ' else.
        Tags.AddRange(DirectCast(PCEdit.Tag, Integer()))

        CLBTags.BeginUpdate()
        CLBTags.Items.Clear()

        ' Each item stores the tag key as its value and the tag name as its text, so
        ' GetSelectedTags can read the IDs back.
        For Each kvp As KeyValuePair(Of Integer, WebServiceSkins.DataTag) In Tools.Common.WebSkinsTagsCache
            If Tags.Contains(kvp.Key) Then
                CLBTags.Items.Add(kvp.Key, kvp.Value.Name, CheckState.Checked, True)
            Else
                CLBTags.Items.Add(kvp.Key, kvp.Value.Name, CheckState.Unchecked, True)
            End If

        Next
        CLBTags.EndUpdate()
        UpdateInfo()
    End Sub

    Private Sub CLBTags_ItemCheck(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles CLBTags.ItemCheck
        UpdateInfoCount()
        UpdateInfo()
    End Sub

    Private Function GetSelectedTags() As Integer()
        Dim Tags As New List(Of Integer)
        For Each ITM As DevExpress.XtraEditors.Controls.CheckedListBoxItem In CLBTags.CheckedItems
            Tags.Add(CInt(ITM.Value))
        Next
        GetSelectedTags = Tags.ToArray
    End Function

    Friend Sub UpdateInfo()
        ' A count of one or more enables OK. Zero or below shows the other message and disables
        ' OK.
        If InfoCount > 1 Then
            LabelInfo.Text = String.Format(My.Resources.Text.Control._0290, InfoCount)
            SBOk.Enabled = True
        ElseIf InfoCount = 1 Then
            LabelInfo.Text = String.Format(My.Resources.Text.Control._0290, InfoCount)
            SBOk.Enabled = True
        Else
            LabelInfo.Text = My.Resources.Text.Control._0291
            SBOk.Enabled = False
        End If

    End Sub

    Private Sub UpdateInfoCount()
        Dim ws As WebServiceSkins.Skins = Tools.Common.ProxySydaLinSkins
        ' Uses the first selected element's unique name and the currently checked tag IDs.
        InfoCount = ws.GetSkinsMax(BaseForm.CurrentFrmPageEdit.Selected.Elements(0).UniqueName, GetSelectedTags)
    End Sub

    Private Sub SBOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SBOk.Click
        ' Tag IDs follow the list's order, not the order they were checked.
        RaiseEvent UserValide(GetSelectedTags)
    End Sub

    Private Sub SBCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SBCancel.Click
        RaiseEvent UserCancel()
    End Sub

End Class
