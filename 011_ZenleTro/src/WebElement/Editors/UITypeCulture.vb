' Drop-down property editor that offers the site's active languages as choices. FillTreeWithData
' rebuilds the list every time it is called. The default language appears under a resource text
' with Nothing as its value, and each other language shows its name and stores its code.
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports ZenleTro.Tools.Common

Namespace WebElement.Editors
    Public Class UITypeCulture
        Inherits ObjectSelectorEditor

        Public Overrides Function GetEditStyle(context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return UITypeEditorEditStyle.DropDown
        End Function

        Protected Overrides Sub FillTreeWithData(selector As System.ComponentModel.Design.ObjectSelectorEditor.Selector, context As System.ComponentModel.ITypeDescriptorContext, provider As System.IServiceProvider)
            ' Clearing first keeps nodes from piling up across repeated fills.
            selector.Nodes.Clear()

            For Each lng As ZenleTro.WebSite.Config.Language In GlobalConfiguration.ListLanguage.ListOfActiveLanguage()
                If lng.DefaultLanguage Then
                    ' Choosing the default language stores Nothing instead of a language code.
                    selector.AddNode(My.Resources.Text.Other._0028, Nothing, Nothing)
                Else
                    selector.AddNode(lng.Name, lng.Code, Nothing)
                End If
            Next
        End Sub

        Public Overrides ReadOnly Property IsDropDownResizable() As Boolean
            Get
                Return True
            End Get
        End Property
    End Class
End Namespace
