' A control for choosing which page elements are linked, kept in a dictionary that maps element ID
' to UniqueName. Initialize must run before either button is used, because it sets the page and
' the allowed type list. It drops links whose IDs are not on the page, then fills two list boxes:
' linked elements and allowed unlinked ones. The add and remove buttons move the selected item
' between the boxes and add or remove its dictionary entry, so both boxes and the dictionary stay
' in step.
Imports zenleTro
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Public Class CtlFormLinks
    Dim _Page As Page
    Dim _TypeElementAutorize As List(Of String)
    Dim _ListSelectElementID As Dictionary(Of String, String)

    ''' <summary>
    ''' The getter creates an empty dictionary when none is set, so a Nothing passed to Initialize
    ''' is treated as no links.
    ''' </summary>
    Public Property ListSelectElementID() As Dictionary(Of String, String)
        Get
            If _ListSelectElementID Is Nothing Then _ListSelectElementID = New Dictionary(Of String, String)

            Return _ListSelectElementID
        End Get
        Set(ByVal value As Dictionary(Of String, String))
            _ListSelectElementID = value
        End Set
    End Property

    Public Sub Initialize(ByVal pPage As Page, ByVal pTypeElementAutorize As List(Of String), ByVal pListSelectElementID As Dictionary(Of String, String))
        _Page = pPage
        _ListSelectElementID = pListSelectElementID

        _TypeElementAutorize = pTypeElementAutorize

        Dim listePageElement As List(Of ElementBase) = _Page.AllElementsCache(False)

        ' CleanLink runs before the lists are filled so that neither list box sees links to
        ' elements that are gone. It also assigns a new dictionary, so callers must read this
        ' property back rather than keep the one they passed in.
        CleanLink(listePageElement)
        FillListBoxPageElements(listePageElement)

    End Sub

    Private Sub FillListBoxPageElements(ByVal listePageElement As List(Of ElementBase))

        For Each o In ListSelectElementID
            For Each Item In listePageElement
                If Item.ID = o.Key Then

                    Dim NewItemForm As New ComboBoxItem(Item.Name & " (" & Item.ID & ")", Item.ID)
                    Me.ListBoxFormElements1.Items.Add(NewItemForm)
                End If
            Next
        Next

        For Each ELE In listePageElement
            ' Body elements and user HTML are never offered for linking.
            If ELE.IsXBody Or ELE.ElementType = ElementBase.enuElementType.HTMLByUser Then
            Else
                If _TypeElementAutorize.Contains(ELE.UniqueName) Then
                    Dim NewItemBDD As New ComboBoxItem(ELE.Name & " (" & ELE.ID & ")", ELE.ID)
                    ' Elements already linked appear only in the linked box, never in both.
                    If ListSelectElementID.ContainsKey(ELE.ID) = False Then
                        Me.ListBoxPageElements.Items.Add(NewItemBDD)
                    End If
                End If
            End If
        Next

    End Sub

    Private Sub CleanLink(ByVal listePageElement As List(Of ElementBase))
        Dim newListElementLink As New Dictionary(Of String, String)
        ' Only entries whose key matches an ID in the page's element cache are kept. For example,
        ' links A→x and Z→y on a page holding only A leave just A→x.
        For Each o In ListSelectElementID
            For Each Item In listePageElement
                If Item.ID = o.Key Then
                    newListElementLink.Add(o.Key, o.Value)
                End If
            Next
        Next
        ListSelectElementID = newListElementLink
    End Sub

    Private Sub SBAddElement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SBAddElement.Click
        If ListBoxPageElements.SelectedItem Is Nothing Then Exit Sub

        Dim SelectItem As ComboBoxItem = CType(ListBoxPageElements.SelectedItem, ComboBoxItem)
        Me.ListBoxFormElements1.Items.Add(SelectItem)
        Me.ListBoxPageElements.Items.Remove(SelectItem)
        ' The element is looked up by ID to get the UniqueName that is stored as the dictionary
        ' value.
        Dim ele = _Page.FindElementByID(CStr(SelectItem.Value))
        Dim uniq = ele.UniqueName
        ListSelectElementID.Add(CStr(SelectItem.Value), uniq)
    End Sub

    Private Sub SBRemoveElement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SBRemoveElement.Click
        If ListBoxFormElements1.SelectedItem Is Nothing Then Exit Sub
        Dim SelectItem As ComboBoxItem = CType(ListBoxFormElements1.SelectedItem, ComboBoxItem)
        Me.ListBoxPageElements.Items.Add(SelectItem)
        Me.ListBoxFormElements1.Items.Remove(SelectItem)
        ListSelectElementID.Remove(CStr(SelectItem.Value))
        Dim newlist As New Dictionary(Of String, String)
        newlist = Serialization.Clone(ListSelectElementID)
        ListSelectElementID = newlist

    End Sub

End Class
