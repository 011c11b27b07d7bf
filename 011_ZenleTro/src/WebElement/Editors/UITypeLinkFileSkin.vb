' Edits a skin background image property. A dedicated form shows the current image, and its result
' decides whether the property gets a new image link, an empty link, or keeps its value. Unlike
' the other modal editors here, the form is shown with its own ShowDialog rather than through the
' editor service, which is only checked for presence.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design

Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.Common.Attributes
Imports ZenleTro.WebElement.LinksManager

Namespace WebElement.Editors

    Public Class UITypeLinkFileSkin
        Inherits System.Drawing.Design.UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object

            If Not context Is Nothing AndAlso Not context.Instance Is Nothing AndAlso Not provider Is Nothing Then

                'Démarre l'éditeur en Dialog
                service = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If Not service Is Nothing Then

                    Dim tmpLink As Link = DirectCast(value, Link)

                    Dim frm As New Editors.Form.FrmBackgroundImage(tmpLink.GetIOPath(Nothing))

                    Select Case frm.ShowDialog
                        Case DialogResult.OK
                            Dim newLink As New Link
                            ' The picked file is loaded as a bitmap and registered under a path
                            ' built from the new link's ID and the file's extension. For example,
                            ' ID abc and photo.png give WEFiles/Image/Skin/abc.png.
                            newLink.CreateLinkByResX(Link.EnuLinkType.Bitmap, System.Drawing.Bitmap.FromFile(frm.ImagePath), "WEFiles/Image/Skin/" & newLink.ID & IO.Path.GetExtension(frm.ImagePath), Nothing)
                            Return newLink
                        Case DialogResult.No
                            ' No yields a fresh, empty link, which replaces the current image
                            ' rather than keeping it.
                            Dim newLink As New Link
                            Return newLink
                        Case DialogResult.Cancel
                            Return value
                    End Select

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
