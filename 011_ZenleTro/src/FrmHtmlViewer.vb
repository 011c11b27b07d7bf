''' <summary>
''' Renders the page of a chosen open page-edit form to HTML and shows it as text in a memo. On
''' load, one bar button per open page-edit form is added to the BSIPage submenu, and clicking one
''' stores that form and re-renders. The render-mode field, Export by default, is switched by the
''' Editor and Export check items, each of which re-renders. Nothing is shown until a form is
''' chosen.
''' </summary>
Friend NotInheritable Class FrmHtmlViewer
    Dim _TypeRenderMode As WebElement.Page.EnuTypeRenderMode = WebElement.Page.EnuTypeRenderMode.Export
    ''' <summary>
    ''' Stays Nothing until a page button is clicked, so the LoadHtml call in Load renders nothing.
    ''' </summary>
    Dim _SelectedFrmPageEdit As Forms.FrmPageEdit

    Private Sub FrmHtmlViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadHtml()

        For Each t As Forms.FrmPageEdit In Tools.Frm.GetAllOpenPageEdit
            Dim o As New DevExpress.XtraBars.BarButtonItem
            o.Caption = t.Text
            ' The form is kept in Tag so SelectFrmPageEdit can recover it from the clicked item.
            o.Tag = t

            AddHandler o.ItemClick, AddressOf SelectFrmPageEdit

            BSIPage.AddItem(o)
        Next

    End Sub

    Private Sub SelectFrmPageEdit(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        _SelectedFrmPageEdit = e.Item.Tag

        LoadHtml()

    End Sub

    ''' <summary>
    ''' Re-renders the selected page in the current mode.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick

        LoadHtml()

    End Sub

    Private Sub LoadHtml()

        ' With no form selected, the memo and captions keep their previous values.
        If _SelectedFrmPageEdit IsNot Nothing Then
            Dim h As String = _SelectedFrmPageEdit.PageConnection.Page.Render(_TypeRenderMode, WebElement.Page.EnuIncludeCssType.ExternalFiles, 1)

            MemoEditHtml.Text = h
            BSIPage.Caption = _SelectedFrmPageEdit.Text
            ' The preview item's caption names the mode the HTML was rendered in.
            BarCheckItemPrevisu.Caption = _TypeRenderMode.ToString
        End If
    End Sub

    Private Sub BarCheckItemPrevisu_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCheckItemPrevisu.CheckedChanged


    End Sub

    Private Sub BarCheckItemEditor_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCheckItemEditor.CheckedChanged
        _TypeRenderMode = WebElement.Page.EnuTypeRenderMode.Editor
        LoadHtml()
    End Sub

    Private Sub BarCheckItemExport_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarCheckItemExport.CheckedChanged
        _TypeRenderMode = WebElement.Page.EnuTypeRenderMode.Export
        LoadHtml()
    End Sub
End Class
