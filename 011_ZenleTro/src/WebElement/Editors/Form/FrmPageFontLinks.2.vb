' Shows style-link settings in a property grid, either a single StylesLinks object or the
' StylesLinks of one named style zone taken from several elements and edited together. Grid edits
' are passed to the current page editor. While a value is changing, an Add snapshot of the
' selected styles is recorded. Once the value has changed, the selection is live-updated and an
' Update snapshot is recorded.
Imports ZenleTro.WebElement.StylesManager
Imports ZenleTro.WebElement.Common
Imports ZenleTro.WebElement.Elements
Imports ZenleTro.Forms
Imports DevExpress.XtraVerticalGrid.Events
Namespace WebElement.Editors.Form
Friend NotInheritable Class FrmPageFontLinks

    Sub New(ByVal StylesLinks As StylesLinks)
        MyBase.New()
        InitializeComponent()
        PropertyGridConf.SetConf(Me.PropertyGrid)
        LoadStylesLinks(StylesLinks)
    End Sub

    Sub New(ByVal Elements As List(Of ElementBase), ByVal ZoneName As String)
        MyBase.New()
        InitializeComponent()
        PropertyGridConf.SetConf(Me.PropertyGrid)
        LoadActiveStylesLinks(Elements, ZoneName)
    End Sub

    Private Sub LoadStylesLinks(ByVal StylesLinks As StylesLinks)
        PropertyGrid.SelectedObject = StylesLinks
    End Sub

    Private Sub LoadActiveStylesLinks(ByVal Elements As List(Of ElementBase), ByVal ZoneName As String)
        Dim ListStylesLink As New List(Of StylesLinks)
        For Each Element As ElementBase In Elements
            ' Each element adds one entry, so the array has one object per element and the grid
            ' edits them all at once.
            Dim StylesLinks = Element.StylesSkin.FindStylesZone(ZoneName).StylesLinks
            ListStylesLink.Add(StylesLinks)
        Next
        PropertyGrid.SelectedObjects = ListStylesLink.ToArray
        For Each Row As DevExpress.XtraVerticalGrid.Rows.BaseRow In PropertyGrid.Rows
            ' Rows at index 0 and 1 stay expanded. Every later top-level row is collapsed.
            If Row.Level = 0 And Row.Index > 1 Then
                Row.Expanded = False
            End If
        Next
    End Sub

    Private Sub PropertyGrid_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraVerticalGrid.Events.CellValueChangedEventArgs) Handles PropertyGrid.CellValueChanged
        ' The live update runs before the Update snapshot, so the snapshot records the styles as
        ' they are after the edit.
        BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(BaseForm.CurrentFrmPageEdit.Selected.ZoneName, BaseForm.CurrentFrmPageEdit.Selected.StyleState)
        BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(BaseForm.CurrentFrmPageEdit.Selected.ZoneName, BaseForm.CurrentFrmPageEdit.Selected.StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.Update)
    End Sub

    Private Sub PropertyGrid_CellValueChanging(ByVal sender As Object, ByVal e As CellValueChangedEventArgs) Handles PropertyGrid.CellValueChanging
        ' Fires before the change commits, so the Add snapshot records the styles as they were
        ' before the edit.
        BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(BaseForm.CurrentFrmPageEdit.Selected.ZoneName, BaseForm.CurrentFrmPageEdit.Selected.StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.Add)
    End Sub

End Class
End Namespace
