' Fills a list box with the page's elements and returns the ID of the one the user selects.
' Initialize passes the configuration to the fill step. Each item shows "Name (ID)" and carries
' the bare ID as its value, and GetIdElem returns that value. XBody and HiddenEdit elements are
' always skipped. The other elements are kept or dropped according to whether the configured
' filter includes or excludes their UniqueName. Elements whose ID is in the SelectIDElement list
' become the selection.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraLayout

Namespace WebElement.Editors.Control

Public Class CtlSelectIDElement
#Region "Propreties"

    Private _SelectIDElement As WebElement.DataType.SelectIDElement
    Private Property SelectIDElement() As WebElement.DataType.SelectIDElement
        Get
            ' Creates an instance on first read, so the list lookup during filling never meets
            ' Nothing.
            If _SelectIDElement Is Nothing Then _SelectIDElement = New WebElement.DataType.SelectIDElement()
            Return _SelectIDElement
        End Get
        Set(ByVal value As WebElement.DataType.SelectIDElement)
            _SelectIDElement = value
        End Set
    End Property

    Private _Item As ComboBoxItem

#End Region

    ''' <summary>
    ''' Initialise le controle de sélection
    ''' </summary>
    Public Sub Initialize(ByVal conf As ConfigSelectIDElement)
        FillListBoxPageElements(conf)
    End Sub

    Public Function GetIdElem() As String
        Return LBC_PageElements.SelectedItem.Value
    End Function

    Private Sub FillListBoxPageElements(ByVal ConfigSelectIDElement As ConfigSelectIDElement)
        Dim InternalPageElements = ZenleTro.Tools.WebElem.GetAllElementPage(False)

        For Each internalElement As Elements.ElementBase In InternalPageElements
            'les éléments de la page à exclure
            If String.Equals(internalElement.ID, "XBody") Or _
               internalElement.ElementType = Elements.ElementBase.EnuElementType.HiddenEdit Then
                Continue For
            End If

            Dim item As ComboBoxItem = New ComboBoxItem(internalElement.Name + " (" + internalElement.ID + ")", internalElement.ID)

            ' Include keeps only names found in Filter, and Exclude keeps only names not found in
            ' it. Any other TypeFilter value adds nothing.
            Select Case ConfigSelectIDElement.TypeFilter
                Case Global.ConfigSelectIDElement.EnuTypeFilter.Include
                    If ConfigSelectIDElement.Filter.Contains(internalElement.UniqueName) = True Then
                        LBC_PageElements.Items.Add(item)
                    End If
                Case Global.ConfigSelectIDElement.EnuTypeFilter.Exclude
                    If ConfigSelectIDElement.Filter.Contains(internalElement.UniqueName) = False Then
                        LBC_PageElements.Items.Add(item)
                    End If
            End Select

            ' Each match replaces the previous selection, so the last matching element in page
            ' order is the one left selected.
            If Me.SelectIDElement.List.Contains(internalElement.ID) = True Then _
                LBC_PageElements.SelectedItem = item
        Next
    End Sub

End Class

End Namespace
