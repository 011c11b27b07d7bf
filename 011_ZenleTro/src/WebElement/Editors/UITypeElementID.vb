' Builds a drop-down editor for the property grid that lets the user pick another element of the
' same page by its ID. The list is rebuilt on each opening from the page's element cache. It
' starts with an entry whose value is an empty string, then skips the element being edited and any
' element whose ID is XBody.
Imports System.ComponentModel.Design

Imports ZenleTro.WebElement.Elements

Namespace WebElement.Editors
    Public Class UITypeElementID
        Inherits System.ComponentModel.Design.ObjectSelectorEditor

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return System.Drawing.Design.UITypeEditorEditStyle.DropDown
        End Function

        Protected Overrides Sub FillTreeWithData(ByVal selector As System.ComponentModel.Design.ObjectSelectorEditor.Selector, ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider)
            selector.Nodes.Clear()
            selector.AddNode("Aucun", String.Empty, Nothing)

            Dim Element As ElementBase = context.Instance

            For Each Children As ElementBase In Element.Page.AllElementsCache(False)
                ' IDs are compared, not references, so any other element with the same ID as the
                ' edited one is left out as well.
                If Children.ID.Equals(Element.ID) Then Continue For
                If Children.ID.Equals("XBody") Then Continue For
                selector.AddNode(Children.Name & " (" & Children.ID & ")", Children.ID, Nothing)
            Next

        End Sub

        Public Overrides ReadOnly Property IsDropDownResizable() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Namespace
