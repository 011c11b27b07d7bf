' A user control for choosing which page elements are linked to a form, using two list boxes: page
' elements and form elements. Initialize must run first. It stores the page, the allowed type
' names and the form links, drops links to elements no longer on the page, then fills both lists.
' Items are shown as "Name (ID)" text, and GetElmID turns that text back into the ID. The add and
' remove buttons only move text between the lists and leave FormLinks.ElementsID unchanged.
Imports zenleTro.WebElement.Elements
Imports DevExpress.XtraGrid.Views.Grid
Namespace WebElement.Editors.Control
Public Class CtlFormLinks
    Dim _Page As Page
    Dim _FormLinks As zenleTro.WebElement.DataType.FormLinks
    Dim _TypeElementAutorize As List(Of String)
    Dim _listElem As New Dictionary(Of String, String)

    Public Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
    End Sub

    Public Function GetElmID(ByVal listboxItem As String)
        Return _listElem(listboxItem)
    End Function

    Public ReadOnly Property FormLinks() As DataType.FormLinks
        Get
            Return _FormLinks
        End Get
    End Property


    Public Sub Initialize(ByVal pPage As Page, ByVal pTypeElementAutorize As List(Of String), ByVal pFormLinks As zenleTro.WebElement.DataType.FormLinks)
        _Page = pPage
        _FormLinks = pFormLinks
        _TypeElementAutorize = pTypeElementAutorize
        Dim listeElem = _Page.GetElementsCache(False)
        CleanLink(listeElem)
        FillListBoxPageElements(listeElem)
    End Sub

    Private Sub FillListBoxPageElements(ByVal listePageElement As List(Of ElementBase))
        Dim elmTmp As ElementBase
        For Each elmTmp In listePageElement
            ' The lookup entry is added before any filtering, so hidden or disallowed elements can
            ' still be resolved by GetElmID. Dictionary.Add throws if two elements give the same
            ' text.
            _listElem.Add(elmTmp.Name & " (" & elmTmp.ID & ")", elmTmp.ID)
            ' Body elements and hidden edits never appear in either list.
            If elmTmp.IsXBody Or elmTmp.ElementType = ElementBase.EnuElementType.HiddenEdit Then
                'Avoid hidden edit
                Continue For
            Else
                If _TypeElementAutorize.Contains(elmTmp.UniqueName) = False Then
                    Continue For
                End If
                ' Elements already linked start in the form list, and all others start in the page
                ' list.
                If FormLinks.ElementsID.ContainsKey(elmTmp.ID) Then
                    ListBoxFormElements.Items.Add(elmTmp.Name & " (" & elmTmp.ID & ")")
                Else
                    ListBoxPageElements.Items.Add(elmTmp.Name & " (" & elmTmp.ID & ")")
                End If
            End If
        Next
    End Sub

    Private Sub CleanLink(ByVal listePageElement As List(Of ElementBase))
        Dim formLinksTmp As New Dictionary(Of String, String)
        For Each kvp As KeyValuePair(Of String, String) In FormLinks.ElementsID
            For Each elmTmp As ElementBase In listePageElement
                If elmTmp.ID = kvp.Key Then
                    formLinksTmp.Add(kvp.Key, kvp.Value)
                End If
            Next
        Next
        _FormLinks.ElementsID = formLinksTmp
    End Sub

    Private Sub SBAddElement_Click(sender As Object, e As EventArgs) Handles SBAddElement.Click
        If Me.ListBoxPageElements.SelectedItem Is Nothing Then Exit Sub
        ListBoxFormElements.Items.Add(Me.ListBoxPageElements.SelectedItem)
        ListBoxPageElements.Items.Remove(Me.ListBoxPageElements.SelectedItem)
    End Sub

    Private Sub SBRemoveElement_Click(sender As Object, e As EventArgs) Handles SBRemoveElement.Click
        If Me.ListBoxFormElements.SelectedItem Is Nothing Then Exit Sub
        ListBoxPageElements.Items.Add(Me.ListBoxFormElements.SelectedItem)
        ListBoxFormElements.Items.Remove(Me.ListBoxFormElements.SelectedItem)
    End Sub
End Class
End Namespace
