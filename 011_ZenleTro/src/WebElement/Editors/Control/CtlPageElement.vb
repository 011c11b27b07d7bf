' Fills a combo box with the page's selectable elements and keeps track of which element ID is
' chosen. Initialize stores the page, the allowed UniqueName list and the starting ID, then fills
' the combo. After that, each selection change parses the ID back out of the displayed "Name (ID)"
' text into SelectElementId.
Option Explicit On
Option Infer On
Imports zenleTro.WebElement.Elements

Namespace WebElement.Editors.Control
Public Class CtlPageElement


    Private _Page As Page
    Private _SelectElementId As String
    Public ReadOnly Property SelectElementId As String
        Get
            Return _SelectElementId

        End Get
    End Property
    Private _TypeElementAutorize As List(Of String)

    Public Sub Initialize(PPage As Page, PTypeElementAutorize As List(Of String), PSelectElementID As String)
        _Page = PPage
        _TypeElementAutorize = PTypeElementAutorize
        _SelectElementId = PSelectElementID
        FillComboBox()

    End Sub

    Private Sub FillComboBox()
        Dim cpt As Integer
        ' cpt counts only the items actually added, so it equals the combo index of the element
        ' just inserted.
        For Each Elem As ElementBase In _Page.GetElementsCache(False)
            If Elem.IsXBody = True Or Elem.ElementType = ElementBase.EnuElementType.HiddenEdit Then Continue For
            If _TypeElementAutorize.Contains(Elem.UniqueName) = True Then
                ComboBoxElement.Properties.Items.Add(Elem.Name & " (" & Elem.ID & ")")
                If _SelectElementId = Elem.ID Then
                    ComboBoxElement.SelectedIndex = cpt
                End If
                cpt += 1
            End If

        Next

        ' Falls back to the first entry when the starting ID was not among the listed elements.
        If ComboBoxElement.SelectedIndex = -1 Then ComboBoxElement.SelectedIndex = 0
    End Sub

    Private Sub ComboBoxElement_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxElement.SelectedIndexChanged
        If String.IsNullOrEmpty(ComboBoxElement.EditValue) = False Then
            ' Takes the text from two characters past the first space up to the last parenthesis.
            ' For "Title (E12)" the start is 5+2=7 and the length is 10-5-2=3, which gives E12.
            _SelectElementId = ComboBoxElement.EditValue.Substring(ComboBoxElement.EditValue.IndexOf(" ") + 2, ComboBoxElement.EditValue.lastIndexOf(")") - ComboBoxElement.EditValue.IndexOf(" ") - 2)
        End If
    End Sub
End Class
End Namespace
