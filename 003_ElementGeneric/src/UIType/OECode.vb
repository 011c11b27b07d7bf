Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports ElementGeneric.OECode

Namespace UIType
''' <summary>
''' The grid's selected object must be a GPropertyBase. The current value is passed in as its string
''' name, and OK returns the name picked in the dialog.
''' </summary>
Public Class ObjectSelector
    Inherits UITypeEditor

    Private service As IWindowsFormsEditorService


    ' Displays a model dialog box in which property values can be edited.
    ' By default, a form is displayed; however, if you want your UITypeEditor to display some other kind of editor dialog box modal or modeless you can override the UITypeEditor.InitializeDialog method and provide a dialog box to display.
    Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing AndAlso provider IsNot Nothing Then
            service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If service IsNot Nothing Then
                ' CType throws if the instance is not a GPropertyBase.
                Dim gElem As GPropertyBase = CType(context.Instance, GPropertyBase)

                Dim dialog = New FrmSelectObject(gElem, CStr(value))

                Dim resDial = service.ShowDialog(dialog)
                If resDial = DialogResult.OK Then
                    Return dialog.ObjectName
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
''' Edits a serialized clone, so cancelling leaves the original untouched. OK returns the clone.
''' </summary>
Public Class PropertyUserInfo
    Inherits UITypeEditor

    Private service As IWindowsFormsEditorService


    ' Displays a model dialog box in which property values can be edited.
    ' By default, a form is displayed; however, if you want your UITypeEditor to display some other kind of editor dialog box modal or modeless you can override the UITypeEditor.InitializeDialog method and provide a dialog box to display.
    Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing AndAlso provider IsNot Nothing Then
            service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If service IsNot Nothing Then
                Dim objGPropertyUserInfos As GPropertyUserInfos = CType(zenleTro.Serialization.Clone(value), GPropertyUserInfos)

                Dim dialog = New FrmPropertyUserInfos(objGPropertyUserInfos)

                Dim resDial = service.ShowDialog(dialog)
                If resDial = DialogResult.OK Then
                    Return objGPropertyUserInfos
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
''' Passes the current GPropertyType itself, not a clone. OK returns dialog.NewGPropertyType instead
''' of the passed object.
''' </summary>
Public Class PropertyType
    Inherits UITypeEditor

    Private service As IWindowsFormsEditorService


    ' Displays a model dialog box in which property values can be edited.
    ' By default, a form is displayed; however, if you want your UITypeEditor to display some other kind of editor dialog box modal or modeless you can override the UITypeEditor.InitializeDialog method and provide a dialog box to display.
    Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing AndAlso provider IsNot Nothing Then
            service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If service IsNot Nothing Then
                ' value must be a GPropertyType or Nothing, or CType throws.
                Dim objGPropertyTypes As GPropertyType = CType(value, GPropertyType)

                Dim dialog = New FrmPropertyType(objGPropertyTypes)

                Dim resDial = service.ShowDialog(dialog)
                If resDial = DialogResult.OK Then
                    Return dialog.NewGPropertyType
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
