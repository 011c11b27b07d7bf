Namespace Forms
''' <summary>
''' Debug window (CtlDebug): the data edit JSON that the page editor exchanges with the page script
''' (Page.GetJsonDataEdit), for the selected elements of the current page, or the whole page when
''' nothing is selected. It is read again each time the window is activated.
''' </summary>
Friend NotInheritable Class FrmDataEditViewer

    Private Sub FrmDataEditViewer_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Dim frmPageEdit As FrmPageEdit = BaseForm.CurrentFrmPageEdit
        If frmPageEdit Is Nothing OrElse frmPageEdit.PageConnection Is Nothing OrElse frmPageEdit.PageConnection.Page Is Nothing Then
            MemoData.Text = String.Empty
            Return
        End If
        Dim page As WebElement.Page = frmPageEdit.PageConnection.Page
        Dim elements As List(Of WebElement.Elements.ElementBase)
        If frmPageEdit.Selected IsNot Nothing AndAlso frmPageEdit.Selected.Elements.Count > 0 Then
            elements = frmPageEdit.Selected.Elements
        Else
            elements = page.GetElementsCache(False)
        End If
        MemoData.Text = page.GetJsonDataEdit(elements)
    End Sub

End Class
End Namespace
