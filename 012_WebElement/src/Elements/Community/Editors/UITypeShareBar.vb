' Lets a property grid edit a ConfigShareBar value in the FrmShareBar dialog. When the context has
' an instance, GetEditStyle asks for a modal editor, and EditValue shows the dialog through the
' host's editor service, returning the dialog's Config on OK and the incoming value otherwise.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports zenleTro.Serialization
Imports zenleTro.WebElement.ElementWECommon.Community.Forms
Imports zenleTro.WebElement.ElementWECommon.Community.Forms.FrmShareBar

Namespace Elements.Community.Editors

Public Class UITypeShareBar
    Inherits UITypeEditor
    Dim service As IWindowsFormsEditorService

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        ' With no context, instance or provider there is no host to show a dialog, so the base
        ' editor decides.
        If context Is Nothing = False AndAlso context.Instance Is Nothing = False AndAlso provider Is Nothing = False Then
            service = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If service IsNot Nothing Then
                ' The dialog gets Clone's result, not value itself, so a cancelled edit hands back
                ' the untouched original.
                Dim config As ConfigShareBar = Clone(value)
                Dim dlg As New FrmShareBar(config)

                If service.ShowDialog(dlg) = System.Windows.Forms.DialogResult.OK Then
                    Return dlg.Config
                Else
                    Return value
                End If
            Else
                Return value
            End If

        Else
            Return MyBase.EditValue(context, provider, value)
        End If

    End Function

    ''' <summary>
    ''' Uses the same context check as EditValue.
    ''' </summary>
    Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If context Is Nothing = False AndAlso context.Instance Is Nothing = False Then
            Return UITypeEditorEditStyle.Modal
        Else
            Return MyBase.GetEditStyle(context)
        End If

    End Function
End Class

End Namespace
