' Shows the page's elements in a list box, filtered by the configuration, and writes the chosen
' element IDs back into SelectIDElement.List. The constructor stores the target object before
' filling the list, so the items whose IDs are already in that list can be preselected. On OK the
' list is rebuilt from the current selection. On cancel the list is left untouched.
Imports DevExpress.XtraEditors.Controls
Imports ZenleTro.WebElement.Elements
Imports System.Windows.Forms
Imports ZenleTro.WebElement.Common.Attributes
Imports DevExpress.XtraEditors

Namespace WebElement.Editors.Form
Public Class FrmSelectIDElement
    Public Property SelectIDElement As DataType.SelectIDElement

    Private _Page As Elements.ElementBase

    Sub New(ConfigSelectIDElement As ConfigSelectIDElement, SelectIDElement As DataType.SelectIDElement)

        ' This call is required by the designer.
        InitializeComponent()
        ' This must run before FillListBoxPageElements, which reads SelectIDElement.List to
        ' preselect items.
        Me._SelectIDElement = SelectIDElement

        FillListBoxPageElements(ConfigSelectIDElement)

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub FillListBoxPageElements(ConfigSelectIDElement As ConfigSelectIDElement)
        Dim AllElements = CurrentFrmPageEdit.PageConnection.Page.AllElementsCache(False)

        For Each itm As Elements.ElementBase In AllElements
            If String.Equals(itm.ID, "XBody") Then
                Continue For
            End If

            Dim Item As New ComboBoxItem(itm.Name & " (" & itm.ID & ")", itm.ID)


            ' With FilterType.Value, only elements whose UniqueName is in Filter are listed. Any
            ' other filter type lists everything except those names.
            Select Case ConfigSelectIDElement.TypeFilter
                Case FilterType.Value
                    If ConfigSelectIDElement.Filter.Contains(itm.UniqueName) Then
                        ListBoxFrm.Items.Add(Item)
                    End If
                Case Else
                    If Not ConfigSelectIDElement.Filter.Contains(itm.UniqueName) Then
                        ListBoxFrm.Items.Add(Item)
                    End If
            End Select

            If SelectIDElement.List.Contains(itm.ID) Then
                ListBoxFrm.SelectedItem = Item
            End If

        Next

    End Sub

    Private Sub SBKO_Click(sender As Object, e As EventArgs) Handles SBKO.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub ReturnOk()

        ' Replaces the list instead of appending, so an empty selection leaves an empty list.
        SelectIDElement.List = New List(Of String)
        For Each ItemSelected As ComboBoxItem In ListBoxFrm.SelectedItems
            SelectIDElement.List.Add(CStr(ItemSelected.Value))
        Next

        ' On a modal form, setting DialogResult also closes it.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub SBOK_Click(sender As Object, e As EventArgs) Handles SBOK.Click
        ReturnOk()
    End Sub
End Class
End Namespace
