' A popup filter lets the user pick skin tags. Opening it fills a checked list from the tag cache
' and pre-checks the keys held in the popup editor's Tag array. Each check change asks the skins
' web service for a result count, which drives the label and the OK button. OK raises the checked
' tag keys and Cancel raises a cancel event.
Imports DevExpress.XtraEditors.Controls
Imports ZenleTro.Tools
Imports ZenleTro.SydaLin

Public Class CtlStylesSkinsFilter

    ''' <summary>
    ''' Cet événement est déclenché lorsque l'utilisateur valide sa sélection.
    ''' Il transmet tous les tags sélectionnés.
    ''' </summary>
    ''' <param name="Tags">Tableau des tags sélectionnés</param>
    Friend Event UserValide(ByVal Tags() As Integer)

    ''' <summary>
    ''' Cet événement est déclenché lorsque l'utilisateur annule sa sélection.
    ''' </summary>
    Friend Event UserCancel()
    Friend Property InfoCount As Integer

    Friend Sub OpenPopup(ByVal sender As Object)
        Dim P = DirectCast(sender, DevExpress.XtraEditors.PopupContainerEdit)
        'Selected tags (tag = Integer())
        Dim CurrentSelection As New List(Of Integer)
        ' The editor's Tag must hold an Integer array, since AddRange fails on Nothing and CType
        ' fails on any other type.
        CurrentSelection.AddRange(CType(P.Tag, Integer()))
        CLBTags.BeginUpdate()
        CLBTags.Items.Clear()
        For Each kvp In Common.WebSkinsTagsCache
            If CurrentSelection.Contains(kvp.Key) Then
                CLBTags.Items.Add(kvp.Key, kvp.Value.Name, CheckState.Checked, True)
            Else
                CLBTags.Items.Add(kvp.Key, kvp.Value.Name, CheckState.Unchecked, True)
            End If
        Next
        CLBTags.EndUpdate()
        ' The count is not recomputed here, so the label shows the last stored InfoCount.
        UpdateInfo()
    End Sub

    Private Function GetSelectedTags() As Integer()
        Dim lst As New List(Of Integer)
        For Each Item As CheckedListBoxItem In CLBTags.CheckedItems
            lst.Add(CType(Item.Value, Integer))
        Next
        Return lst.ToArray()
    End Function

    Friend Sub UpdateInfo()
        ' For example, 3 gives the plural text and 1 the singular; 0 or a negative count disables
        ' OK.
        If InfoCount > 1 Then
            LabelInfo.Text = InfoCount & " résultats trouvés pour ces critères"
            SBOk.Enabled = True
        ElseIf InfoCount = 1 Then
            LabelInfo.Text = InfoCount & " résultat trouvé pour ces critères"
            SBOk.Enabled = True
        Else
            LabelInfo.Text = "Aucun résultat trouvés pour ces critères"
            SBOk.Enabled = False
        End If
    End Sub

    Private Sub UpdateInfoCount()
        Dim WS = Common.ProxySydaLinSkins
        ' This needs at least one selected element in the current page editor, because only the
        ' first one is sent.
        InfoCount = WS.GetSkinsMax(BaseForm.CurrentFrmPageEdit.Selected.Elements(0).UniqueName, GetSelectedTags())
    End Sub

    Private Sub CLBTags_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles CLBTags.ItemCheck
        ' This makes one web service call per check change, and the label is refreshed only after
        ' the new count is stored.
        UpdateInfoCount()
        UpdateInfo()
    End Sub

    Private Sub SBOk_Click(sender As Object, e As EventArgs) Handles SBOk.Click
        RaiseEvent UserValide(GetSelectedTags())
    End Sub

    Private Sub SBCancel_Click(sender As Object, e As EventArgs) Handles SBCancel.Click
        RaiseEvent UserCancel()
    End Sub
End Class
