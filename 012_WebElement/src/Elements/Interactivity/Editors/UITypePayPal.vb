' Provides a design-time editor for a property. It opens a modal PayPal dialog built from the
' current value and the page culture, and returns the dialog's Script when the user confirms.
' GetEditStyle reports Modal whenever the context carries an instance, so the property grid shows
' the button that leads to EditValue. Without a context, instance or provider, both methods defer
' to the base editor.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.Windows.Forms
Imports zenleTro.WebElement


Namespace Elements.Interactivity.Editors
    Public Class UITypePayPal
        Inherits UITypeEditor

        ''' <summary>
        ''' Set on every EditValue call from the provider. It is only read within that same call.
        ''' </summary>
        Private service As IWindowsFormsEditorService

        Public Sub New()

        End Sub

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            If Not context Is Nothing AndAlso Not context.Instance Is Nothing AndAlso Not provider Is Nothing Then

                service = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

                If service IsNot Nothing Then
                    Dim LocalizableString As zenleTro.WebElement.DataType.LocalizableString
                    ' CType throws if the cloned object is not a LocalizableString, so the edited
                    ' property must hold that type.
                    LocalizableString = CType(zenleTro.Serialization.Clone(value), zenleTro.WebElement.DataType.LocalizableString)
                    Dim MyForm As New zenleTro.WebElement.ElementWECommon.Interactivity.Forms.FrmPayPal(LocalizableString, zenleTro.WebElement.Utils.GetPageCultureContext(context))
                    ' Only an OK result replaces the value with the form's Script. Cancel or close
                    ' falls through and returns the original value untouched.
                    If service.ShowDialog(MyForm) = DialogResult.OK Then
                        Return MyForm.Script
                    End If
                    Return value
                End If
                Return value
            End If
            ' The base UITypeEditor returns the value unchanged, so a missing context or provider
            ' makes editing a no-op.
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
