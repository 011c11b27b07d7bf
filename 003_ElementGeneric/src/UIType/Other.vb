Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports ElementGeneric.OECode

Namespace UIType
''' <summary>
''' Shows FrmAbout for the element and always returns the value it was given, whatever the dialog
''' result.
''' </summary>
Public Class About
    Inherits UITypeEditor

    Private service As IWindowsFormsEditorService


    ' Displays a model dialog box in which property values can be edited.
    ' By default, a form is displayed; however, if you want your UITypeEditor to display some other kind of editor dialog box modal or modeless you can override the UITypeEditor.InitializeDialog method and provide a dialog box to display.
    Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
        ' Without a context instance or provider, the base editor returns the value unchanged.
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing AndAlso provider IsNot Nothing Then
            service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If service IsNot Nothing Then
                ' The value must be a GElement or Nothing; any other type fails the conversion.
                Dim objElement As GElement = value
                Dim dialog = New FrmAbout(objElement)

                Call service.ShowDialog(dialog)
            End If
            Return value
        End If
        Return MyBase.EditValue(context, provider, value)
    End Function

    Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
            ' Modal gives the grid an ellipsis button, which calls EditValue.
            Return UITypeEditorEditStyle.Modal    'UITypeEditorEditStyle.Modal ou .Drop
        Else
            Return MyBase.GetEditStyle(context)
        End If
    End Function

End Class

''' <summary>
''' Replaces Data on the existing styles model with the raw bytes of the chosen file and returns the
''' same object.
''' </summary>
Public Class ImportStylesModel
    Inherits UITypeEditor

    Private service As IWindowsFormsEditorService


    ' Displays a model dialog box in which property values can be edited.
    ' By default, a form is displayed; however, if you want your UITypeEditor to display some other kind of editor dialog box modal or modeless you can override the UITypeEditor.InitializeDialog method and provide a dialog box to display.
    Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing AndAlso provider IsNot Nothing Then
            service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If service IsNot Nothing Then
                ' value must not be Nothing, since Data is set on it once a file is chosen.
                Dim objStylesModel As GStylesModel = CType(value, GStylesModel)

                Dim Dial As New OpenFileDialog
                Dial.Filter = My.Resources.Other._0037 & " (*.OESkin)|*.OESkin"
                Dial.RestoreDirectory = True
                Dial.Multiselect = False
                If Dial.ShowDialog() = DialogResult.OK Then
                    ' The bytes are stored as read, and their content is not checked here.
                    objStylesModel.Data = IO.File.ReadAllBytes(Dial.FileName)
                    Return value
                End If
                ' On cancel, the base editor returns the value unchanged.
                Return MyBase.EditValue(context, provider, value)

            End If
            Return value
        End If
        Return MyBase.EditValue(context, provider, value)
    End Function

    Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
            Return UITypeEditorEditStyle.Modal    'UITypeEditorEditStyle.Modal ou .Drop
        Else
            Return MyBase.GetEditStyle(context)
        End If
    End Function

End Class

''' <summary>
''' Edits a serialized clone, so a cancelled dialog leaves the original untouched. OK returns the
''' clone as a new instance.
''' </summary>
Public Class ElementUserInfos
    Inherits UITypeEditor

    Private service As IWindowsFormsEditorService


    ' Displays a model dialog box in which property values can be edited.
    ' By default, a form is displayed; however, if you want your UITypeEditor to display some other kind of editor dialog box modal or modeless you can override the UITypeEditor.InitializeDialog method and provide a dialog box to display.
    Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing AndAlso provider IsNot Nothing Then
            service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If service IsNot Nothing Then
                ' The clone must be an ElementUserInfos, or CType throws.
                Dim objElementUserInfos As zenleTro.WebElement.Elements.ElementUserInfos = CType(zenleTro.Serialization.Clone(value), zenleTro.WebElement.Elements.ElementUserInfos)

                Dim dialog = New FrmElementUserInfos(objElementUserInfos)

                Dim resDial = service.ShowDialog(dialog)
                If resDial = DialogResult.OK Then
                    Return objElementUserInfos
                Else
                    Return value
                End If
            Else
                Return value
            End If
        End If
        Return MyBase.EditValue(context, provider, value)
    End Function


    Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
            Return UITypeEditorEditStyle.Modal    'UITypeEditorEditStyle.Modal ou .Drop
        Else
            Return MyBase.GetEditStyle(context)
        End If
    End Function

End Class

''' <summary>
''' Follows the same clone-then-replace rule as ElementUserInfos, for a GStylesZoneUserInfos.
''' </summary>
Public Class StylesZoneUserInfos
    Inherits UITypeEditor

    Private service As IWindowsFormsEditorService


    ' Displays a model dialog box in which property values can be edited.
    ' By default, a form is displayed; however, if you want your UITypeEditor to display some other kind of editor dialog box modal or modeless you can override the UITypeEditor.InitializeDialog method and provide a dialog box to display.
    Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing AndAlso provider IsNot Nothing Then
            service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If service IsNot Nothing Then
                Dim objUserInfoTitle As GStylesZoneUserInfos = CType(zenleTro.Serialization.Clone(value), GStylesZoneUserInfos)

                Dim dialog = New FrmStylesZoneUserInfos(objUserInfoTitle)

                Dim resDial = service.ShowDialog(dialog)
                If resDial = DialogResult.OK Then
                    Return objUserInfoTitle
                Else
                    Return value
                End If
            Else
                Return value
            End If
        End If
        Return MyBase.EditValue(context, provider, value)
    End Function


    Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
            Return UITypeEditorEditStyle.Modal    'UITypeEditorEditStyle.Modal ou .Drop
        Else
            Return MyBase.GetEditStyle(context)
        End If
    End Function

End Class

End Namespace
