' Defines a page-editable text element that displays one localizable HTML value. The constructor
' registers it as an element that cannot be resized. OnOpen fills in the toolbox and descriptive
' metadata before handing control to the base class. Render writes the value between the base
' begin and end tags, and wraps it in text-edit markers only when the page renders for the editor.
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Common.Attributes
Imports System.ComponentModel

Namespace Elements.Standard
    <Serializable()> _
Public Class WEText
        Inherits ElementBase

        Public Sub New(page As zenleTro.WebElement.Page, parentID As String, templateName As String)
            MyBase.New(EnuElementType.PageEdit, "WEText", page, parentID, templateName)
            MyBase.TypeResize = ElementBase.EnuTypeResize.None
        End Sub

        Protected Overrides Sub OnOpen()
            ElementInfo.UserInfos.CurrentCaption = My.Resources.text.LocalizableOpen._0001
            ElementInfo.Version = New Version(1, 0)
            ElementInfo.Group = ElementInfo.EnuGroup.Standard
            ElementInfo.UserInfos.CurrentGroup = "NBGroupStandard"
            ElementInfo.ToolBoxIco = My.Resources.Resources.WEText
            ElementInfo.UserInfos.CurrentDescription = My.Resources.text.LocalizableOpen._0002
            MyBase.OnOpen()
        End Sub


        Private _Text As LocalizableHtml
        <Browsable(False)> _
Public Property Text As LocalizableHtml
            Get
                ' The value is created on first read from a default resource string, so Render
                ' never meets Nothing even if the property was never set. Assigning Nothing makes
                ' the next read restore the default.
                If _Text Is Nothing Then
                    _Text = New LocalizableHtml(My.Resources.text.LocalizablePropertyDefaultValue._0001)
                End If
                Return _Text
            End Get
            Set(value As LocalizableHtml)
                _Text = value
            End Set
        End Property


        Protected Overrides Sub Render(writer As HtmlWriter)
            MyBase.RenderBeginTag(writer)


            If Me.Page.RenderMode = zenleTro.WebElement.Page.EnuTypeRenderMode.Editor Then
                ' The edit region is opened before the value is written and closed after it, so in
                ' editor mode the written HTML sits inside that region.
                MyBase.RenderBeginTextEdit(writer, "Text", True, True)
            End If

            Dim value As String = Me.Text.GetHtmlValue(Me, "Text")
            writer.Write(value)

            If Me.Page.RenderMode = zenleTro.WebElement.Page.EnuTypeRenderMode.Editor Then
                MyBase.RenderEndTextEdit(writer)
            End If

            MyBase.RenderEndTag(writer)
        End Sub


    End Class


End Namespace
