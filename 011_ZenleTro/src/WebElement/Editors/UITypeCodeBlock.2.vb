' Property-grid editor that edits a CodeBlock value in a modal dialog. EditValue clones the
' current value and hands the copy, with the page culture context, to FrmCodeBlock. It returns the
' form's CodeBlock only when the dialog closes with OK; otherwise it returns the original value.
' Without a context instance or a provider it defers to the base editor, and GetEditStyle applies
' the same test before choosing Modal.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports ZenleTro.WebElement.DataType
Imports Serialization
Imports ZenleTro.WebElement.Editors.Form

Namespace WebElement.Editors

    Public Class UITypeCodeBlock
        Inherits UITypeEditor

        ''' <summary>
        ''' Reassigned on every EditValue call, so it only holds the service of the most recent
        ''' edit.
        ''' </summary>
        Private service As IWindowsFormsEditorService

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            If Not context Is Nothing AndAlso Not context.Instance Is Nothing AndAlso Not provider Is Nothing Then
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service IsNot Nothing Then

                    ' The form receives a copy, so cancelling leaves the object the grid holds as
                    ' it was.
                    Dim CodeBlock As CodeBlock = CType(Serialization.Clone(Of Object)(value), CodeBlock)

                    Dim frm As New FrmCodeBlock(CodeBlock, Utils.GetPageCultureContext(context))

                    If (service.ShowDialog(frm) = DialogResult.OK) Then
                        ' This is read from the form after the dialog, so it need not be the same
                        ' instance as the clone passed in.
                        Return frm.CodeBlock
                    Else
                        Return value
                    End If

                Else
                    ' With no editor service, such as outside a designer host, no dialog is shown
                    ' and the value is kept.
                    Return value
                End If
            Else
                'If not instance GetEditValue
                Return MyBase.EditValue(context, provider, value)
            End If

        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If Not context Is Nothing AndAlso Not context.Instance Is Nothing Then
                Return UITypeEditorEditStyle.Modal
            Else
                Return MyBase.GetEditStyle(context)
            End If

        End Function

    End Class

End Namespace
