' Edits a property holding a SelectIDElement through a modal selection form configured by the
' property's ConfigSelectIDElement attribute. EditValue starts from a clone of the current value,
' or from a new empty SelectIDElement when the property has none. It returns the form's
' SelectIDElement only when the dialog ends with OK.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design

Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.Common.Attributes

Namespace WebElement.Editors

    Public Class UITypeSelectIDElement
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object

            If Not context Is Nothing AndAlso Not context.Instance Is Nothing AndAlso Not provider Is Nothing Then

                'Démarre l'éditeur en Dialog
                service = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If Not service Is Nothing Then

                    ' The default instance is kept only when the property is empty. Otherwise it
                    ' is replaced by a clone, so the original is not modified while the form is
                    ' open.
                    Dim selIDElement As DataType.SelectIDElement = New DataType.SelectIDElement
                    If Not value Is Nothing Then
                        selIDElement = DirectCast(Tools.Data.Serialization.Clone(value), DataType.SelectIDElement)
                    End If
                    ' The attribute lookup yields Nothing when the property lacks the attribute,
                    ' and the form receives that result as it is.
                    Dim config As ConfigSelectIDElement = DirectCast(context.PropertyDescriptor.Attributes(GetType(ConfigSelectIDElement)), ConfigSelectIDElement)

                    Dim frm As New Editors.Form.FrmSelectIDElement(config, selIDElement)

                    If service.ShowDialog(frm) = DialogResult.OK Then
                        Return frm.SelectIDElement
                    Else
                        Return value
                    End If

                End If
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
