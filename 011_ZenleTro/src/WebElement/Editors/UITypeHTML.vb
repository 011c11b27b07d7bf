' Lets a property grid edit an HtmlBlock value in a modal dialog. EditValue clones the value and
' loads it into the shared form in BaseForm.CurrentFrmHTML with the page culture context. It shows
' that form through the editor service and returns the form's block only when the user confirms.
' GetEditStyle reports Modal under the same context check.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports zenleTro.WebElement.DataType

Namespace WebElement.Editors
    Public Class UITypeHTML
        Inherits UITypeEditor
        Private service As IWindowsFormsEditorService
        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As System.IServiceProvider, value As Object) As Object
            If context IsNot Nothing AndAlso context.Instance IsNot Nothing AndAlso provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service IsNot Nothing Then
                    ' The form works on a clone, so a cancelled dialog leaves the original value
                    ' untouched.
                    Dim html As HtmlBlock = CType(Serialization.Clone(value), HtmlBlock)
                    BaseForm.CurrentFrmHTML.LoadHTML(html, Utils.GetPageCultureContext(context))
                    If service.ShowDialog(BaseForm.CurrentFrmHTML) = Windows.Forms.DialogResult.OK Then
                        Return BaseForm.CurrentFrmHTML.HtmlBlock
                    Else
                        Return value
                    End If
                Else
                    Return value
                End If
            Else
                ' Without a context, instance or provider, the base editor's behaviour applies.
                Return MyBase.EditValue(context, provider, value)
            End If
        End Function
        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            Else
                Return MyBase.GetEditStyle(context)
            End If
        End Function
    End Class
End Namespace
