' Lists a page's elements in a dropdown so that one can be picked by its ID. Initialize must run
' before the control is used: it stores the page, the list of allowed element unique names and the
' preselected ID, then fills the combo box. Each selection change writes the chosen item's value
' back into SelectElementId.
Imports DevExpress.XtraEditors

Namespace WebElement.ElementWECommon.Form.Controls
Public Class CtlPageElement
    Private _Page As Page
    Private _SelectElementId As String
    Private _TypeElementAutorize As List(Of String)

    Public ReadOnly Property SelectElementId As String
        Get
            Return _SelectElementId
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub Initialize(pPage As Page, pTypeElementAutorize As List(Of String), pSelectElementID As String, Optional allowEmpty As Boolean = False)
        Me._Page = pPage
        Me._TypeElementAutorize = pTypeElementAutorize
        Me._SelectElementId = pSelectElementID
        Me.FillComboBox(allowEmpty)
    End Sub

    Private Sub FillComboBox(allowEmpty As Boolean)
        Dim idx = 0
        If allowEmpty Then
            ComboBoxElement.Properties.Items.Add(New ComboBoxItem("None", ""))
            idx = 1
        End If
        Dim pos = idx
        ' Body elements and hidden edits are skipped. Elements whose unique name is first in the
        ' allowed list are inserted at pos, so they sit together right after the optional "None"
        ' entry. Other allowed elements are appended at the end, and idx tracks the item count so
        ' far.
        For Each element In Me._Page.GetElementsCache(False)
            If Not (element.IsXBody Or element.ElementType = Global.zenleTro.WebElement.Elements.ElementBase.EnuElementType.HiddenEdit) AndAlso Me._TypeElementAutorize.Contains(element.UniqueName) Then
                If Me._TypeElementAutorize.IndexOf(element.UniqueName) = 0 Then
                    ComboBoxElement.Properties.Items.Insert(pos, New ComboBoxItem(element.Name & " (" & element.ID & ")", element.ID))
                    If Me._SelectElementId = element.ID Then
                        ComboBoxElement.SelectedIndex = pos
                    End If
                    pos += 1
                Else
                    ComboBoxElement.Properties.Items.Add(New ComboBoxItem(element.Name & " (" & element.ID & ")", element.ID))
                    If Me._SelectElementId = element.ID Then
                        ComboBoxElement.SelectedIndex = idx
                    End If
                End If
                idx += 1
            End If
        Next
        ' When no element matches the preselected ID, the first item is chosen, which is "None"
        ' when allowEmpty is set.
        If Me.ComboBoxElement.SelectedIndex = -1 Then
            Me.ComboBoxElement.SelectedIndex = 0
        End If
    End Sub

    Private Sub ComboBoxElement_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxElement.SelectedIndexChanged
        ' Choosing "None" stores an empty string as the selected ID.
        Dim item = CType(ComboBoxElement.EditValue, ComboBoxItem)
        Me._SelectElementId = CStr(item.Value)
    End Sub
End Class
End Namespace
