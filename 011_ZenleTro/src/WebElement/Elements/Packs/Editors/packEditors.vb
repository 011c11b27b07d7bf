' Two property-grid editors for pack contents. UITypePack edits a clone and swaps it in only when
' the clone is loaded and reconfiguring it against the current dynamic structure succeeds;
' otherwise the original value is returned untouched. UITypePackValues reconfigures the object it
' receives in place and returns that same object. Both editors open modally, and both fall back to
' the base editor when there is no context instance.
Imports System.Drawing.Design
Namespace WebElement.Elements.Packs.Editors
Public Class UITypePack
    Inherits System.Drawing.Design.UITypeEditor
    Private service As System.Windows.Forms.Design.IWindowsFormsEditorService

    Private Function ConfigPack(ByVal packContents As DB.Packs.WEPackContents) As Boolean
        If packContents Is Nothing Then Return False
        Return packContents.ReConfigurePack(DB.DBTools.CurrDynS)
    End Function

    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        ' A Boolean value is turned into True without showing any dialog. WEPack.SelectElements
        ' uses this editor, and its setter treats True as a request to select the pack's elements.
        If TypeOf value Is Boolean Then Return True

        If (context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing) Then Return MyBase.EditValue(context, provider, value)

        Me.service = CType(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), System.Windows.Forms.Design.IWindowsFormsEditorService)

        If Not (Me.service Is Nothing) Then
            Dim packcontents As DB.Packs.WEPackContents
            ' Reconfiguration works on a copy, so if it fails or is cancelled the element's
            ' current contents are left as they were.
            packcontents = Serialization.Clone(value)
            If Not packcontents Is Nothing AndAlso packcontents.Loaded AndAlso ConfigPack(packcontents) Then
                value = packcontents
            End If
        End If
        Return value
    End Function

    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        If (context Is Nothing OrElse context.Instance Is Nothing) Then Return MyBase.GetEditStyle(context)
        Return System.Drawing.Design.UITypeEditorEditStyle.Modal
    End Function

End Class

Public Class UITypePackValues
    Inherits System.Drawing.Design.UITypeEditor
    Private service As System.Windows.Forms.Design.IWindowsFormsEditorService

    Public Shared Function OpenDialogSetValues(ByVal service As Windows.Forms.Design.IWindowsFormsEditorService, ByVal value As Object, Optional ByVal onlyUnsetValues As Boolean = False) As Object

        Dim packcontents = CType(value, DB.Packs.WEPackContents)
        ' Anything other than loaded pack contents comes back unchanged.
        If packcontents Is Nothing OrElse Not packcontents.Loaded Then Return value

        ' The result of ReConfigurePack is not checked, so the same object is returned whether or
        ' not reconfiguration succeeded. This is why the PackConfiguration setter can ignore the
        ' value it receives.
        packcontents.ReConfigurePack(DB.DBTools.CurrDynS)
        Return packcontents
    End Function

    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        If (context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing) Then Return MyBase.EditValue(context, provider, value)

        Me.service = CType(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), System.Windows.Forms.Design.IWindowsFormsEditorService)

        If Not Me.service Is Nothing Then
            Return OpenDialogSetValues(service, value, False)
        End If

        Return value
    End Function

    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        ' Modal only when the grid supplies an instance; otherwise the base edit style applies.
        If (context Is Nothing OrElse context.Instance Is Nothing) Then Return MyBase.GetEditStyle(context)
        Return System.Drawing.Design.UITypeEditorEditStyle.Modal
    End Function
End Class
End Namespace
