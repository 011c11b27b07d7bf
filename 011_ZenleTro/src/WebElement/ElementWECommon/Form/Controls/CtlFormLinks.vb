' Lets the user pick which page elements are linked to a form, using two list boxes: candidate
' page elements and already linked elements. Initialize must be called first. It stores the page,
' the allowed unique names and the caller's selection, drops selections whose IDs are no longer on
' the page, then fills both lists. The add and remove buttons move one ComboBoxItem between the
' lists and keep ListSelectElementID (element ID to UniqueName) matching the linked list.
Imports zenleTro.WebElement.Elements

Namespace WebElement.ElementWECommon.Form.Controls
Public Class CtlFormLinks


    Private _Page As Page
    Private _TypeElementAutorize As List(Of String)
    Private _ListSelectElementID As Dictionary(Of String, String)

    ''' <summary>
    ''' Lazily creates an empty dictionary so the loops never see Nothing; after Initialize this
    ''' returns the pruned dictionary, not the instance the caller passed in.
    ''' </summary>
    Friend Property ListSelectElementID As Dictionary(Of String, String)
        Get
            If _ListSelectElementID Is Nothing Then
                _ListSelectElementID = New Dictionary(Of String, String)
            End If
            Return _ListSelectElementID
        End Get
        Set(value As Dictionary(Of String, String))
            _ListSelectElementID = value
        End Set
    End Property

    Public Sub Initialize(pPage As Page, pTypeElementAutorize As List(Of String), pListSelectElementID As Dictionary(Of String, String))
        _Page = pPage
        _ListSelectElementID = pListSelectElementID
        _TypeElementAutorize = pTypeElementAutorize

        ' Pruning and filling share this one snapshot, so they agree on which IDs exist.
        Dim listePageElement As List(Of ElementBase) = _Page.GetElementsCache(False)

        ' Runs before filling so missing IDs never reach the linked list; a saved {A, B} with only
        ' A on the page leaves {A}.
        CleanLink(listePageElement)

        FillListBoxPageElements(listePageElement)
    End Sub

    Private Sub FillListBoxPageElements(listePageElement As List(Of ElementBase))

        ' The linked list follows the dictionary's enumeration order, not page order.
        For Each kvp As KeyValuePair(Of String, String) In ListSelectElementID
            For Each element As ElementBase In listePageElement
                If element.ID = kvp.Key Then
                    Dim newItem As New ComboBoxItem(element.Name & " (" & element.ID & ")", element.ID)
                    ListBoxFormElements1.Items.Add(newItem)
                End If
            Next
        Next

        For Each element In listePageElement
            If Not element.IsXBody = True And Not element.ElementType = ElementBase.EnuElementType.HiddenEdit AndAlso _TypeElementAutorize.Contains(element.UniqueName) Then 'Pas de xbody car c'est obligatoirement le formXbody et pas d'élment de type high car c'est le formulaire
                Dim newItem As New ComboBoxItem(element.Name & " (" & element.ID & ")", element.ID)
                ' An allowed element that is already linked is left out here, so no ID appears in
                ' both lists.
                If Not ListSelectElementID.ContainsKey(element.ID) Then
                    ListBoxPageElements.Items.Add(newItem)
                End If
            End If
        Next

    End Sub

    Private Sub CleanLink(listePageElement As List(Of ElementBase))

        Dim listeSelectElementAfterClean As New Dictionary(Of String, String)
        'Vérification que le formulaire li aux éléments de la page existent encore, on sauvegarde la liste dans cette variable.
        For Each kvp As KeyValuePair(Of String, String) In ListSelectElementID
            For Each element As ElementBase In listePageElement
                If element.ID = kvp.Key Then
                    listeSelectElementAfterClean.Add(kvp.Key, kvp.Value)
                End If
            Next
        Next
        ListSelectElementID = listeSelectElementAfterClean

    End Sub

    Private Sub SBAddElement_Click(sender As Object, e As EventArgs) Handles SBAddElement.Click


        If ListBoxPageElements.SelectedItem IsNot Nothing Then

            Dim selectItem As ComboBoxItem = ListBoxPageElements.SelectedItem
            ListBoxFormElements1.Items.Add(selectItem)

            ListBoxPageElements.Items.Remove(selectItem)
            ' Stores the element's UniqueName, the same name checked against the allowed list when
            ' candidates are filled.
            Dim name As String = _Page.FindElementByID(selectItem.Value).UniqueName
            ListSelectElementID.Add(selectItem.Value, name)

        End If

    End Sub

    Private Sub SBRemoveElement_Click(sender As Object, e As EventArgs) Handles SBRemoveElement.Click


        If ListBoxFormElements1.SelectedItem IsNot Nothing Then

            Dim selectItem As ComboBoxItem = ListBoxFormElements1.SelectedItem
            ListBoxPageElements.Items.Add(selectItem)

            ListBoxFormElements1.Items.Remove(selectItem)
            ' The item returns to the candidates without re-checking the allowed list.
            ListSelectElementID.Remove(selectItem.Value)

            Dim listeSelectElementAfterClean As New Dictionary(Of String, String)

            listeSelectElementAfterClean = Serialization.Clone(ListSelectElementID)
            ListSelectElementID = listeSelectElementAfterClean

        End If

    End Sub

End Class
End Namespace
