' Lets the user choose a linked file for a property through the library dialog and keeps the
' choice in a Link. EditValue clones the existing link, or starts a new one when the property is
' empty. It then configures the shared library form from the property's ConfigBiblio attribute.
' The selected link type and value are applied to the copy only when the dialog returns Yes, so
' the original link is not modified.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design

Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.Common.Attributes
Imports ZenleTro.WebElement.LinksManager

Namespace WebElement.Editors

    Public Class UITypeLinkFile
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
                        tmpLink = New Link()
                    Else
                        tmpLink = DirectCast(Tools.Data.Serialization.Clone(value), Link)
                    End If

                    Dim config As ConfigBiblio = DirectCast(context.PropertyDescriptor.Attributes(GetType(ConfigBiblio)), ConfigBiblio)
                    ' Without the ConfigBiblio attribute the library cannot be configured, so the
                    ' user gets a critical message and the value stays unchanged.
                    If config Is Nothing Then
                        Modules.ModMsgBox.OEMsgBox("La propriété doit avoir un attribut (Common.Attributes.ConfigBiblio)", Modules.ModMsgBox.MsgBoxType.Critique, "")
                        Return value
                    End If

                    My.Forms.FrmLibrary.Config = config
                    My.Forms.FrmLibrary.OpenMode = Forms.FrmLibrary.EnuOpenMode.SelectLink

                    ' The library form signals a chosen link with Yes rather than OK. Any other
                    ' result returns the original value.
                    If service.ShowDialog(My.Forms.FrmLibrary) = DialogResult.Yes Then
                        tmpLink.UpdateLink(My.Forms.FrmLibrary.LinkType, My.Forms.FrmLibrary.LinkValue, Utils.GetPageCultureContext(context))
                        Return tmpLink
                    Else
                        Return value
                    End If

                End If

            End If

            ' This line is also reached when the editor service is missing, because that branch
            ' has no return of its own.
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
