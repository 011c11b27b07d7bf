' Opens a property's script block in a script editing form shown modally through the property
' grid's editor service. The form works on a serialized clone. The property is replaced by the
' form's ScriptBlock only when the user confirms with OK, and cancelling leaves the original
' object untouched.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design

Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.Common.Attributes

Namespace WebElement.Editors

    Public Class UITypeScriptBlock
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object

            If Not context Is Nothing AndAlso Not context.Instance Is Nothing AndAlso Not provider Is Nothing Then

                'Démarre l'éditeur en Dialog
                service = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If Not service Is Nothing Then

                    'copie du script, pour le renvoyer uniquement si ok
                    Dim Script As Common.ScriptBlock = DirectCast(Tools.Data.Serialization.Clone(value), Common.ScriptBlock)

                    ' A new form is built for each edit, so no state carries over between
                    ' openings.
                    Dim frm As New FrmScriptBlock(Script)

                    If service.ShowDialog(frm) = DialogResult.OK Then
                        Return frm.ScriptBlock
                    Else
                        Return value
                    End If

                End If
                ' With no editor service nothing is shown, and the current value is kept instead
                ' of deferring to the base editor.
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
