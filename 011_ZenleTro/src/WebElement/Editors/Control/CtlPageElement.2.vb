' Lists the page's elements in a combo box and lets the user pick one by ID. Initialize stores the
' page, the allowed unique names and the preselected ID before it fills the box, so it must be
' called first. Each entry reads "Name (ID)". When the selection changes, the ID is cut back out
' of that text into SelectElementId.
Namespace WebElement.Editors.Control

Public Class CtlPageElement

    Private _Page As Page
    Private _SelectElementId As String
    Private _TypeElementAutorize As List(Of String)

    Public ReadOnly Property SelectElementId() As String
        Get
            Return _SelectElementId
        End Get
    End Property

    ''' <summary>
    ''' Initialise la liste des éléments de la page
    ''' </summary>
    Public Sub Initialize(ByVal PPage As Page, ByVal PTypeElementAutorize As List(Of String), ByVal PSelectElementID As String)
        _Page = PPage
        _TypeElementAutorize = PTypeElementAutorize
        _SelectElementId = PSelectElementID
        FillComboBox()
    End Sub

    Private Sub FillComboBox()
        Dim index As Integer

        ' XBody, HiddenEdit elements and elements whose UniqueName is not in the allowed list get
        ' no entry.
        For Each internalElement As Elements.ElementBase In _Page.AllElementsCache(False)
            'les éléments de la page à exclure
            If String.Equals(internalElement.ID, "XBody") Or _
               internalElement.ElementType = Elements.ElementBase.EnuElementType.HiddenEdit Then
                Continue For
            End If

            If Not _TypeElementAutorize.Contains(internalElement.UniqueName) Then Continue For

            ComboBoxElement.Properties.Items.Add(internalElement.Name + " (" + internalElement.ID + ")")
            ' index counts only the entries actually added, so it equals the entry's position in
            ' the combo box.
            If _SelectElementId = internalElement.ID Then ComboBoxElement.SelectedIndex = index
            index += 1
        Next

        ' If no element matched the stored ID, the first entry is selected instead.
        If ComboBoxElement.SelectedIndex = -1 Then ComboBoxElement.SelectedIndex = 0
    End Sub

    Private Sub ComboBoxElement_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxElement.SelectedIndexChanged
        If Not String.IsNullOrEmpty(CStr(ComboBoxElement.EditValue)) Then
            ' The ID is the text between the last " (" and the last ")". For example, "Home (E12)"
            ' gives start 4+2=6 and length 9-4-2=3, which is "E12". Using the last " (" keeps
            ' names that contain " (" working.
            Me._SelectElementId = ComboBoxElement.EditValue.Substring(ComboBoxElement.EditValue.LastIndexOf(" (") + 2, _
                ComboBoxElement.EditValue.lastIndexOf(")") - ComboBoxElement.EditValue.LastIndexOf(" (") - 2)
        End If
    End Sub

End Class

End Namespace
