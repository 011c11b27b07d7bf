' Lets the user pick a page link for a property through a selection form opened modally by the
' property grid's editor service. EditValue hands the form a clone of the current link, or a new
' one when the property is empty, together with the page culture context. It returns the form's
' selected link only when the result is Yes.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design

Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.Common.Attributes
Imports ZenleTro.WebElement.LinksManager

Namespace WebElement.Editors

    Public Class UITypeLinkPage
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object

            If Not context Is Nothing AndAlso Not context.Instance Is Nothing AndAlso Not provider Is Nothing Then

                'Démarre l'éditeur en Dialog
                service = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If Not service Is Nothing Then

                    'copie du lien, pour le renvoyer uniquement si ok
                    Dim tmpLink As Link
                    If value Is Nothing Then
                        ' An empty property still gets a Link instance, so the selection form
                        ' receives an object to start from.
                        tmpLink = New Link()
                    Else
                        tmpLink = DirectCast(Tools.Data.Serialization.Clone(value), Link)
                    End If

                    Dim context2 As String = Utils.GetPageCultureContext(context)

                    Dim frm As New Editors.Form.FrmSelectLink(context2, tmpLink)

                    If service.ShowDialog(frm) = DialogResult.Yes Then
                        ' The result is the form's SelectedLink, which need not be the clone that
                        ' was passed in. Any answer other than Yes keeps the original.
                        Return frm.SelectedLink
                    Else
                        Return value
                    End If

                End If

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
