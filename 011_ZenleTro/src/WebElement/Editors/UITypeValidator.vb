' Edits a property's Validator in a modal form shown through the property grid's editor service,
' with the page culture context passed along. The form receives a serialized clone, and on OK that
' same clone is returned as the new value. The form's changes therefore reach the property only
' through the object it was given, and any other result keeps the original.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design

Imports ZenleTro.WebElement.Common.Attributes
Imports ZenleTro.WebElement.DataType
Imports ZenleTro.WebElement.Editors.Form

Namespace WebElement.Editors


    Public Class UITypeValidator
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object

            If Not context Is Nothing AndAlso Not context.Instance Is Nothing AndAlso Not provider Is Nothing Then

                'Démarre l'éditeur en Dialog
                service = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If Not service Is Nothing Then

                    'copie
                    Dim tmpValidator As DataType.Validator = DirectCast(Tools.Data.Serialization.Clone(value), DataType.Validator)

                    Dim frm As New Editors.Form.FrmValidator(tmpValidator, Utils.GetPageCultureContext(context))

                    If service.ShowDialog(frm) = DialogResult.OK Then
                        ' The clone handed to the form is returned, rather than a value read back
                        ' from the form.
                        Return tmpValidator
                    Else
                        Return value
                    End If

                End If

            End If

            ' This line is also reached when the editor service is missing, because that branch
            ' does not return by itself.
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
