' Lists page elements in a list box as "Name (ID)" items, filtered by a configuration, and returns
' the ID of the selected item. Initialize fills the list once. GetIdElem reads the Value of the
' current selection, so an item must be selected before it is called.
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Elements
Imports zenleTro.Tools

Namespace WebElement.Editors.Control
Public Class CtlSelectIDElement
    Inherits Windows.Forms.UserControl

    Private _SelectIDElement As SelectIDElement
    Private Property SelectIDElement As SelectIDElement
        Get
            ' Created on first read, so List can be queried without any prior assignment.
            If _SelectIDElement Is Nothing Then _SelectIDElement = New SelectIDElement
            Return _SelectIDElement
        End Get
        Set(value As SelectIDElement)
            _SelectIDElement = value
        End Set
    End Property
    Private _Item As ComboBoxItem
    Public Sub Initialize(conf As ConfigSelectIDElement)
        FillListBoxPageElements(conf)
    End Sub
    Public Function GetIdElem() As String
        Return LBC_PageElements.SelectedItem.Value
    End Function

    Private Sub FillListBoxPageElements(configSelectIDElement As ConfigSelectIDElement)
        Dim el As Object = WebElem.GetAllElementPage(False)
        For Each Elem As ElementBase In el
            ' Body and hidden-edit elements are never offered.
            If Elem.IsXBody = True Or Elem.ElementType = ElementBase.EnuElementType.HiddenEdit Then Continue For
            _Item = New ComboBoxItem(Elem.Name & " (" & Elem.ID & ")", Elem.ID)
            ' A nonzero TypeFilter treats Filter as an allow list of UniqueNames, and zero treats
            ' it as a deny list.
            Select Case configSelectIDElement.TypeFilter
                Case Is <> 0
                    If configSelectIDElement.Filter.Contains(Elem.UniqueName) Then
                        LBC_PageElements.Items.Add(_Item)
                    End If
                Case Else
                    If configSelectIDElement.Filter.Contains(Elem.UniqueName) = False Then
                        LBC_PageElements.Items.Add(_Item)
                    End If
            End Select
            If SelectIDElement.List.Contains(Elem.ID) Then
                LBC_PageElements.SelectedItem = _Item
            End If
        Next
    End Sub

End Class
End Namespace
