Public Class CtlPageElement
    Private _Page As zenleTro.WebElement.Page
#Disable Warning BC42309 ' Référence non valide à la propriété XML sur '_TypeElementAutorize' : 'TypeElementAutorize' n'est pas un paramètre.
    Private _TypeElementAutorize As List(Of String)
#Enable Warning BC42309 ' Référence non valide à la propriété XML sur '_TypeElementAutorize' : 'TypeElementAutorize' n'est pas un paramètre.
    Private _SelectElementId As String

    Public ReadOnly Property SelectElementId As String
        Get
            Return _SelectElementId
        End Get
    End Property
#Disable Warning BC42309 ' Référence non valide à la propriété XML sur 'pTypeElementAutorize' : 'TypeElementAutorize' n'est pas un paramètre.
#Disable Warning BC42309 ' Référence non valide à la propriété XML sur 'TypeElementAutorize' : 'TypeElementAutorize' n'est pas un paramètre.
    Public Sub Initialize(ByVal pPage As zenleTro.WebElement.Page, ByVal pTypeElementAutorize As List(Of String), ByVal pSelectElementID As String, Optional ByVal allowEmpty As Boolean = False)
#Enable Warning BC42309 ' Référence non valide à la propriété XML sur 'TypeElementAutorize' : 'TypeElementAutorize' n'est pas un paramètre.
#Enable Warning BC42309 ' Référence non valide à la propriété XML sur 'pTypeElementAutorize' : 'TypeElementAutorize' n'est pas un paramètre.
        _Page = pPage
        _TypeElementAutorize = pTypeElementAutorize
        _SelectElementId = pSelectElementID
        ' Items are added without clearing the list, so each call appends.
        Me.FillComboBox(allowEmpty)
    End Sub

#Disable Warning BC42309 ' Référence non valide à la propriété XML sur '_TypeElementAutorize' : 'TypeElementAutorize' n'est pas un paramètre.
    Private Sub FillComboBox(ByVal allowEmpty As Boolean)
#Enable Warning BC42309 ' Référence non valide à la propriété XML sur '_TypeElementAutorize' : 'TypeElementAutorize' n'est pas un paramètre.
        Dim currentIndex As Integer
        If allowEmpty Then
            ComboBoxElement.Properties.Items.Add(New zenleTro.ComboBoxItem("Aucun", ""))
            ' The "Aucun" entry takes index 0, so element indexes start at 1; otherwise
            ' currentIndex starts at 0.
            currentIndex = 1
        End If
        For Each lElement As zenleTro.WebElement.Elements.ElementBase In _Page.AllElementsCache(False)
            If (lElement.IsXBody = True) Or (lElement.ElementType = zenleTro.WebElement.Elements.ElementBase.EnuElementType.iswebServer) Then
                Continue For
            End If
            'if type is not autorize we continue de search
            If Not _TypeElementAutorize.Contains(lElement.UniqueName) Then
                Continue For
            End If
            Me.ComboBoxElement.Properties.Items.Add(New zenleTro.ComboBoxItem(lElement.Name & " (" & lElement.ID & ")", lElement.ID))
            'Si l'element est celui demande
            If _SelectElementId = lElement.ID Then
                ' This raises SelectedIndexChanged, which writes the same ID back into
                ' _SelectElementId.
                Me.ComboBoxElement.SelectedIndex = currentIndex
            End If
            ' Counts only items actually added, so it always equals the index the next added item
            ' will get.
            currentIndex += 1
        Next
        ' With no matching ID, the first item is selected ("Aucun" when allowed, else the first
        ' listed element), and the change event overwrites _SelectElementId with that item's
        ' value.
        If ComboBoxElement.SelectedIndex = -1 Then ComboBoxElement.SelectedIndex = 0
    End Sub

    Private Sub ComboBoxElement_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxElement.SelectedIndexChanged
        ' Value holds the element ID, or an empty string for "Aucun".
        Dim lItem As zenleTro.ComboBoxItem = ComboBoxElement.EditValue
        _SelectElementId = lItem.Value
    End Sub
End Class
