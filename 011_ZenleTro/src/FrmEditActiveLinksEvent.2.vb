' Shows a caller-supplied list of links in a list box and keeps the two in step. Adding opens a
' link-selection dialog, and deleting removes the selected link from both.
Imports ZenleTro.WebElement

Public Class FrmEditActiveLinksEvent

    Private _ActiveLinks As List(Of LinksManager.Link)

    Sub New(ActiveLinks As List(Of LinksManager.Link))
        MyBase.New()
        InitializeComponent()
        ' The list is kept by reference, so adds and deletes here change the caller's list
        ' directly.
        _ActiveLinks = ActiveLinks
        LoadLinks()
    End Sub

    Private Sub LoadLinks()
        For Each L As LinksManager.Link In _ActiveLinks
            ListBoxLinks.Items.Add(L)
        Next
    End Sub

    Private Sub BBIAdd_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIAdd.ItemClick
        ' The clicked item's Tag is passed to the selection dialog as the link template.
        Dim LinkTemplate As LinksManager.Link = e.Item.Tag

        Dim FrmS As New Editors.Form.FrmSelectLink(BaseForm.CurrentFrmPageEdit.PageConnection.Page.Culture, LinkTemplate)
        ' Only a Yes result adds the chosen link.
        If FrmS.ShowDialog() = Windows.Forms.DialogResult.Yes Then
            ListBoxLinks.Items.Add(FrmS.SelectedLink)
            _ActiveLinks.Add(FrmS.SelectedLink)
        End If
    End Sub

    Private Sub BBIDelete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDelete.ItemClick
        If ListBoxLinks.SelectedItem Is Nothing Then Exit Sub
        ' Removed from the list first, while SelectedItem still refers to it.
        _ActiveLinks.Remove(CType(ListBoxLinks.SelectedItem, LinksManager.Link))
        ListBoxLinks.Items.Remove(ListBoxLinks.SelectedItem)
    End Sub

End Class
