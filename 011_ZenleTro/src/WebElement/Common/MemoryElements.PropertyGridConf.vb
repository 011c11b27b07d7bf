' Older copy of PropertyGridConf, moved out of MemoryElements.vb. Left out of the build: PropertyGridConf builds from Common\Classes.vb.
Namespace WebElement.Common

    Friend NotInheritable Class PropertyGridConf
        Friend Shared Sub SetConf(ByVal PropertyGrid As DevExpress.XtraVerticalGrid.PropertyGridControl)
            ' A grid that already has default editors is treated as configured, so repeated calls
            ' neither re-add editors nor attach the header handler twice.
            If PropertyGrid.DefaultEditors.Count > 0 Then Exit Sub

            Dim IntRepositoryRepositoryItemMemoEdit As New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
            ' "D" limits the numeric mask to whole numbers, matching Integer properties.
            IntRepositoryRepositoryItemMemoEdit.Mask.EditMask = "D"
            IntRepositoryRepositoryItemMemoEdit.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
            PropertyGrid.DefaultEditors.Add(GetType(Integer), IntRepositoryRepositoryItemMemoEdit)

            Dim RepositoryItemPictureEdit As New DevExpress.XtraEditors.Repository.RepositoryItemImageEdit
            PropertyGrid.DefaultEditors.Add(GetType(Image), RepositoryItemPictureEdit)

            Dim RepositoryItemCheckEdit As New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
            PropertyGrid.DefaultEditors.Add(GetType(Boolean), RepositoryItemCheckEdit)

            Dim RepositoryItemColorEdit As New DevExpress.XtraEditors.Repository.RepositoryItemColorEdit
            PropertyGrid.DefaultEditors.Add(GetType(Color), RepositoryItemColorEdit)

            AddHandler PropertyGrid.CustomDrawRowHeaderCell, AddressOf PropertyGrid_CustomDrawRowHeaderCell
        End Sub

        Private Shared Sub PropertyGrid_CustomDrawRowHeaderCell(ByVal sender As Object, ByVal e As DevExpress.XtraVerticalGrid.Events.CustomDrawRowHeaderCellEventArgs)
            ' Captions may carry a prefix before the first "|", and only the text after it is
            ' shown, e.g. "Layout | Width" becomes "Width". A "|" at position 0 leaves the caption
            ' unchanged.
            Dim Ind As Integer = e.Caption.IndexOf("|")
            If Ind > 0 Then
                Ind = Ind + 1
                e.Caption = e.Caption.Substring(Ind, (e.Caption.Length - Ind)).Trim
            End If
        End Sub
    End Class

End Namespace
