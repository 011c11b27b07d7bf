' Modal property-grid editor for list values, edited through FrmListOfObj. EditValue clones the
' value and gives the clone, the edited component and a resource caption to the form. It returns
' the clone on OK and the original value otherwise. Calls without a context instance or provider
' go to the base editor, and GetEditStyle uses the same test to choose Modal.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports ZenleTro.WebElement.Elements
Imports ZenleTro.WebElement.Editors.Form
Imports Serialization

Namespace WebElement.Editors
    Public Class UITypeEditListOf
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            If Not context Is Nothing AndAlso Not context.Instance Is Nothing AndAlso Not provider Is Nothing Then
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service IsNot Nothing Then

                    ' The dialog works on this copy, so its changes reach the property only
                    ' through the OK return, and cancelling keeps the original list.
                    Dim retValue As Object = Serialization.Clone(value) 'dup value 
                    Dim FrmListOf As New FrmListOfObj(My.Resources.Text.Other._0029 & " ", context.Instance, retValue)

                    If (service.ShowDialog(FrmListOf) = DialogResult.OK) Then
                        ' Unlike the code block editor, nothing is read back from the form, so the
                        ' result is whatever retValue refers to after the dialog closes.
                        Return retValue
                    Else
                        Return value
                    End If

                Else
                    Return value
                End If
            Else
                'If not instance GetEditValue
                Return MyBase.EditValue(context, provider, value)
            End If
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            ' This matches the test in EditValue, so the Modal button is offered only when a
            ' dialog can actually be opened.
            If Not context Is Nothing AndAlso Not context.Instance Is Nothing Then
                Return UITypeEditorEditStyle.Modal
            Else
                Return MyBase.GetEditStyle(context)
            End If

        End Function

    End Class

End Namespace
