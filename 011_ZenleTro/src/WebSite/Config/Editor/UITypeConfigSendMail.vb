' A property-grid editor for the send-mail settings that edits a cloned copy in a modal dialog, so
' cancelling leaves the original object untouched. When the dialog returns OK, the copy becomes
' the site's mail configuration. The site config file is then blocked, saved and released, and the
' copy is returned so the grid shows the new values. GetEditStyle reports Modal under the same
' context checks that EditValue needs.
Imports System.Windows.Forms.Design
Imports Type = zenleTro.WebSite.Config.Type
Imports Editor = zenleTro.WebSite.Config.Editor
Imports System.ComponentModel
Imports System.Drawing.Design
Namespace WebSite.Config.Editor
''' <summary>
''' Editor configuration send mail
''' </summary>
Public Class UITypeConfigSendMail
    Inherits UITypeEditor
#Region "Champs"
    ''' <summary>
    ''' Reassigned on every EditValue call that has a context, an instance and a provider.
    ''' </summary>
    Private service As IWindowsFormsEditorService
#End Region

#Region "Protected"
    ' Displays the UI 
    Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing AndAlso provider IsNot Nothing Then
            service = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If service IsNot Nothing Then
                ' The dialog works on this clone rather than on value, which is why the Cancel
                ' branch can return value unchanged.
                Dim copyConfig As Type.ConfigSendMail = CType(Serialization.Clone(Of Object)(value), Type.ConfigSendMail)

                Dim frmConfigSendMail As New Editor.Form.FrmConfigSendMail(copyConfig)
                If service.ShowDialog(frmConfigSendMail) = DialogResult.OK Then
                    ' The copy goes into the shared configuration before the block and save below.
                    Tools.Common.ExpertSiteConfig.MailConfig = copyConfig

                    If Tools.Common.GlobalConfiguration.WorkingSystem.BeginBlockFileConfig(Tools.Enu.StructureType.ConfigSite, True, True) = False Then
                        ' If the block cannot be taken, the save is skipped and the grid keeps the
                        ' original value.
                        Return value
                    End If

                    ' Enregistrer
                    If Tools.Common.GlobalConfiguration.SaveSiteConfig1(False, Nothing) = False Then
                        ' The block is released in both branches; the second argument carries
                        ' whether the save succeeded.
                        Tools.Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Tools.Enu.StructureType.ConfigSite, False, True)
                    Else
                        Tools.Common.GlobalConfiguration.WorkingSystem.EndBlockFileConfig(Tools.Enu.StructureType.ConfigSite, True, True)
                    End If

                    ' Returned even when the save failed, so the grid still shows the edited
                    ' settings.
                    Return copyConfig
                Else
                    Return value
                End If
            End If
            Return value
        Else
            ' Without a context, an instance or a provider, no dialog is shown.
            Return MyBase.EditValue(context, provider, value)
        End If
    End Function

    ' Indicates whether the UI value editor provided by this 
    ' UITypeEditor is modal. 
    Public Overrides Function GetEditStyle( _
  ByVal context As System.ComponentModel.ITypeDescriptorContext) _
  As System.Drawing.Design.UITypeEditorEditStyle

        If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
            Return UITypeEditorEditStyle.Modal
        End If

        Return MyBase.GetEditStyle(context)
    End Function
#End Region

End Class
End Namespace
