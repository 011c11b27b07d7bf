' Opens a property's HTML block in a modal dialog from the property grid. EditValue gives the
' dialog a serialized clone, so the property only takes the dialog's block when the user confirms
' with OK. GetEditStyle declares the modal style under the same context checks that EditValue
' uses.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design

Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.Common.Attributes

Namespace WebElement.Editors

    Public Class UITypeHTML
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object

            If Not context Is Nothing AndAlso Not context.Instance Is Nothing AndAlso Not provider Is Nothing Then

                'Démarre l'éditeur en Dialog
                service = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If Not service Is Nothing Then

                    'copie du bloc, pour le renvoyer uniquement si ok
                    Dim tmpHTMLDoc As DataType.HtmlBlock = DirectCast(Tools.Data.Serialization.Clone(value), DataType.HtmlBlock)

                    ' My.Forms.FrmHTML is the project's default form instance and is reused across
                    ' calls. It is therefore reloaded here, with the clone and the page culture
                    ' context, before each showing.
                    My.Forms.FrmHTML.LoadHTML(tmpHTMLDoc, Utils.GetPageCultureContext(context))

                    If service.ShowDialog(My.Forms.FrmHTML) = DialogResult.OK Then
                        Return My.Forms.FrmHTML.HtmlBlock
                    Else
                        Return value
                    End If

                End If
                ' With no editor service nothing is shown, and the current value is returned
                ' instead of deferring to the base editor.
                Return value

            End If

            Return MyBase.EditValue(context, provider, value)

        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle

            If Not context Is Nothing AndAlso Not context.Instance Is Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If

            Return MyBase.GetEditStyle(context)

        End Function
    End Class

End Namespace
