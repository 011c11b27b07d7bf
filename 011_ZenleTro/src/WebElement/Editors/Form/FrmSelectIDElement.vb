' Dialog for picking elements of the page being edited by ID, filtered by a config, with the
' current choice preselected. The constructor stores the target SelectIDElement before the list
' box is filled, because filling reads its List to preselect entries. OK rewrites
' SelectIDElement.List from the selected entries, and a leading entry whose value is Nothing
' stands for "none". Cancel leaves the list unchanged.
Imports DevExpress.XtraEditors
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Elements

Namespace WebElement.Editors.Form
Public Class FrmSelectIDElement

    Public Property SelectIDElement As SelectIDElement
    Private _Page As ElementBase
    Public Sub New(configSelectIDElement As ConfigSelectIDElement, currentSelectIDElement As SelectIDElement)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' This must come before FillListBoxPageElements, which reads SelectIDElement.List.
        _SelectIDElement = currentSelectIDElement
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        FillListBoxPageElements(configSelectIDElement)



    End Sub
    Private Sub FillListBoxPageElements(configSelectIDElement As ConfigSelectIDElement)
        ' This entry has a Nothing value, and ReturnOk reads it as "clear the selection".
        Dim itb As New ComboBoxItem(My.Resources.Text.Control._0321, Nothing)
        ListBoxFrm.Items.Add(itb)


        Dim Lista = BaseForm.CurrentFrmPageEdit.PageConnection.Page.GetElementsCache(False)
        For Each item In Lista
            ' XBody elements are never offered.
            If item.IsXBody = False Then
                Dim itbItem As New ComboBoxItem(item.Name & " (" & item.ID & ")", item.ID)

                ' TypeFilter allowed makes Filter an include list; with notAllowed, Filter
                ' names the elements to leave out.
                If configSelectIDElement.TypeFilter <> ConfigSelectIDElement.TypeFilterAuthorized.notAllowed Then
                    If configSelectIDElement.Filter.Contains(item.UniqueName) Then
                        ListBoxFrm.Items.Add(itbItem)
                    End If
                Else
                    If Not configSelectIDElement.Filter.Contains(item.UniqueName) Then
                        ListBoxFrm.Items.Add(itbItem)
                    End If
                End If

                ' Elements whose ID is already in the list are selected, so the dialog opens
                ' showing the current choice.
                If SelectIDElement.List.Contains(item.ID) Then
                    ListBoxFrm.SelectedItem = itbItem
                End If
            End If
        Next
    End Sub

    Private Sub SBKO_Click(sender As Object, e As EventArgs) Handles SBKO.Click
        ' Cancel does not touch SelectIDElement.List.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
    Private Sub ReturnOk()

        ' When only the empty entry is selected, the existing list is cleared rather than
        ' replaced.
        If ListBoxFrm.SelectedItems.Count = 1 AndAlso ListBoxFrm.SelectedItems(0).value Is Nothing Then

            SelectIDElement.List.Clear()
            DialogResult = Windows.Forms.DialogResult.OK
            Exit Sub
        End If
        ' A fresh list replaces the old one. Selecting the empty entry plus an element with ID "a"
        ' yields {"a"}, since the Nothing check skips the empty entry.
        SelectIDElement.List = New List(Of String)

        For Each itemcmb As ComboBoxItem In ListBoxFrm.SelectedItems
            If itemcmb.Value IsNot Nothing Then
                SelectIDElement.List.Add(itemcmb.Value)
            End If
        Next
        ' Setting DialogResult on a modal form closes it, so no Close call is needed.
        DialogResult = Windows.Forms.DialogResult.OK


    End Sub
    Private Sub SBOK_Click(sender As Object, e As EventArgs) Handles SBOK.Click
        ReturnOk()
    End Sub
End Class
End Namespace
