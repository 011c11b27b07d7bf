' Property-grid editor that lets the Maps element's Script be changed in FrmGoogleMaps, shown as a
' modal dialog. GetEditStyle reports Modal only when both a context and its instance exist;
' otherwise the base style applies. EditValue needs a context, an instance and a provider, gets
' the Windows Forms editor service, opens the form on the current value as a string and returns
' form.Script when the dialog ends with OK.
Imports System.ComponentModel
Namespace WEGoogle.Editors.Form
    ''' <summary>
    ''' Class UITypeGoogleMaps
    ''' </summary>
    Public Class UITypeGoogleMaps
        Inherits System.Drawing.Design.UITypeEditor

        Private service As System.Windows.Forms.Design.IWindowsFormsEditorService

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            If (Not (context Is Nothing) AndAlso Not (context.Instance Is Nothing) AndAlso Not (provider Is Nothing)) Then

                service = CType(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), System.Windows.Forms.Design.IWindowsFormsEditorService)
                If (Not (service Is Nothing)) Then
                    Dim form As New FrmGoogleMaps(CStr(value))
                    If (service.ShowDialog(form) = DialogResult.OK) Then
                        Return form.Script
                    End If
                Else
                    ' Without the editor service, the value is kept as it was.
                    Return value
                End If

            End If
            ' A cancelled dialog also ends here, so the property keeps its previous value.
            Return MyBase.EditValue(context, provider, value)
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If (Not (context Is Nothing) AndAlso Not (context.Instance Is Nothing)) Then
                Return Drawing.Design.UITypeEditorEditStyle.Modal
            Else
                Return MyBase.GetEditStyle(context)
            End If
        End Function
    End Class

End Namespace
