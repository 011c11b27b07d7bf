Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Common.Attributes

Namespace Elements.Interactivity

    ''' <summary>
    ''' A script block of the page, added from the code panel (FrmNewScriptBlock) into the page's
    ''' hidden elements: its code is written at the block's position (header, start or end of the
    ''' body...) of the published page and of the page's source.
    ''' </summary>
    <Serializable()>
    Public Class WEScriptHidden
        Inherits zenleTro.WebElement.Elements.ElementBase

        Private _ScriptBlock As ScriptBlock
        <PageUpdateMode(PageUpdateMode.EnuUpdateMode.Page)>
        <ComponentModel.Editor(GetType(zenleTro.WebElement.Editors.UITypeScriptBlock), GetType(Drawing.Design.UITypeEditor))>
        Public Property ScriptBlock As ScriptBlock
            Get
                ' Named after the element, so each block of the page stands once in its ScriptManager.
                If _ScriptBlock Is Nothing Then _ScriptBlock = New ScriptBlock(ID, EnuScriptType.Html, EnuScriptPosition.Header) With {.Edit = True}
                Return _ScriptBlock
            End Get
            Set(value As ScriptBlock)
                _ScriptBlock = value
            End Set
        End Property

        Public Sub New(ByVal page As zenleTro.WebElement.Page, ByVal parentID As String, ByVal templateName As String)
            MyBase.New(zenleTro.WebElement.Elements.ElementBase.EnuElementType.HiddenEdit, "WEScriptHidden", page, parentID, templateName)
        End Sub

        Protected Overrides Sub OnOpen()
            ElementInfo.UserInfos.CurrentCaption = My.Resources.text.LocalizableOpen._0336
            ElementInfo.Version = New Version(1, 0)
            ElementInfo.Group = ElementInfo.EnuGroup.Script
            ElementInfo.UserInfos.CurrentGroup = "NBGroupScript"
            ElementInfo.AutoOpenProperty = "ScriptBlock"
            MyBase.OnOpen()
        End Sub

        ''' <summary>
        ''' The editor's view runs no block of the user's; the published page and the source get it.
        ''' </summary>
        Protected Overrides Sub OnPageBeforeRender(ByVal mode As zenleTro.WebElement.Page.EnuTypeRenderMode)
            If mode <> zenleTro.WebElement.Page.EnuTypeRenderMode.Editor Then AddBlockScripts(ScriptBlock)
            MyBase.OnPageBeforeRender(mode)
        End Sub

    End Class

End Namespace
