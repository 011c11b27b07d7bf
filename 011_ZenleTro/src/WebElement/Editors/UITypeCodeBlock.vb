Option Strict On
Option Explicit On
Option Infer On

Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports zenleTro.WebElement.Editors.Form
Imports zenleTro.WebElement.DataType
Imports System.ComponentModel

Namespace WebElement.Editors

    ''' <summary>
    ''' Edits a CodeBlock property through the FrmCodeBlock modal dialog.
    ''' </summary>
    Public Class UITypeCodeBlock
        Inherits UITypeEditor
        'Variable containing the IWindowsFormsEditorService. This is
        'used to show the modal dialog box
        Private service As IWindowsFormsEditorService

        Public Overloads Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext,
                                                      ByVal provider As IServiceProvider,
                                                      ByVal value As Object) As Object

            If context IsNot Nothing AndAlso context.Instance IsNot Nothing AndAlso provider IsNot Nothing Then
                '      Uses the IWindowsFormsEditorService to display a
                '      modal dialog box (in this case, FrmCodeBlock)
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service IsNot Nothing Then
                    ' The dialog works on a clone, so cancelling leaves the caller's CodeBlock
                    ' untouched.
                    Dim CodeTmp As CodeBlock = CType(Serialization.Clone(value), CodeBlock)
                    Dim dlg As New FrmCodeBlock(CodeTmp, Utils.GetPageCultureContext(context))
                    If service.ShowDialog(dlg) = System.Windows.Forms.DialogResult.OK Then
                        ' On OK the dialog's CodeBlock replaces the property value.
                        Return dlg.CodeBlock
                    Else
                        Return value
                        '      Dialog cancelled, so return the original Value.
                    End If
                Else
                    Return value
                    '      No Windows Forms Editor Service, so just return Value.
                End If
            End If

            ' With no context, instance or provider, the base editor returns the value unchanged.
            Return MyBase.EditValue(context, provider, value)
        End Function

        Public Overloads Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            ' Modal only when there is an instance, the same check EditValue makes before opening
            ' the dialog.
            If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function

    End Class

End Namespace
