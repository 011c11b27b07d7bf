' Defines a page element that holds a block of culture-dependent code and, outside the editor,
' writes that code straight into the page. The code lives in a lazily created CodeBlock object,
' which the property panel edits through its own UI type editor. ScriptBlock exposes the same code
' as an HTML script block and is rebuilt after deserialization because it is not serialized.
' OnOpen fills in the element's toolbox and panel information before calling the base. Render
' shows a placeholder image in editor mode and the real code for the page's culture otherwise.
Imports System.Web.UI

Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.Common.Attributes
Imports WebElement.Ressource.localizable
Imports LocalizableCatAtt = WebElement.Ressource.localizable.LocalizableCatAtt
Imports LocalizableNameAtt = WebElement.Ressource.localizable.LocalizableNameAtt

Namespace Elements.Interactivity

    <Serializable()> _
    Public Class WECodeBlock
        Inherits zenleTro.WebElement.Elements.ElementBase


#Region "Declaration"


#Region "Propriétés"


        Private _CodeBlock As zenleTro.WebElement.DataType.CodeBlock
        <PageUpdateMode(PageUpdateMode.EnuUpdateMode.Element)> _
        <LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.Edition)> _
        <ComponentModel.Editor(GetType(zenleTro.WebElement.Editors.UITypeCodeBlock), GetType(Drawing.Design.UITypeEditor))> _
        <LocalizableDescAtt("_D115")> _
        <LocalizableNameAtt("_N115")> _
        Public Property CodeBlock() As zenleTro.WebElement.DataType.CodeBlock
            Get
                ' The getter never returns Nothing: assigning Nothing through the setter only
                ' makes the next read create a fresh, empty CodeBlock.
                If _CodeBlock Is Nothing Then
                    _CodeBlock = New zenleTro.WebElement.DataType.CodeBlock
                End If
                Return (_CodeBlock)
            End Get
            Set(ByVal value As zenleTro.WebElement.DataType.CodeBlock)
                _CodeBlock = value
            End Set
        End Property

        <NonSerialized()> Private _ScriptBlock As ScriptBlock
        ''' <summary>
        ''' The block the page's code panel edits: it holds the same code as CodeBlock.
        ''' </summary>
        <ComponentModel.Browsable(False)>
        Public ReadOnly Property ScriptBlock As ScriptBlock
            Get
                ' The block is created once, with the element's ID at that moment, so a later ID
                ' change is not carried over. Being NonSerialized, it comes back as Nothing after
                ' deserialization and is rebuilt here.
                If _ScriptBlock Is Nothing Then _ScriptBlock = New ScriptBlock(ID, EnuScriptType.Html)
                ' The code is reassigned on every read, so edits made through CodeBlock show up
                ' the next time ScriptBlock is read.
                _ScriptBlock.Code = CodeBlock.Code
                Return _ScriptBlock
            End Get
        End Property


#End Region

#End Region

#Region "Initialisation"


        Public Sub New(ByVal page As zenleTro.WebElement.Page, ByVal parentID As String, ByVal templateName As String)
            MyBase.New(zenleTro.WebElement.Elements.ElementBase.EnuElementType.PageEdit, "WECodeBlock", page, parentID, templateName)
        End Sub


        Protected Overrides Sub OnOpen()

            'Libellé l'ors de la création de l'élément
            ElementInfo.UserInfos.CurrentCaption = My.Resources.text.LocalizableOpen._0126

            'Version BDD de l'élément
            ElementInfo.Version = New Version(1, 0)

            'Propriétés de l'objet dans l'interface de construction
            ElementInfo.Group = ElementInfo.EnuGroup.Interactivity
            ElementInfo.UserInfos.CurrentGroup = "NBGroupInteractivity"
            ElementInfo.ToolBoxIco = My.Resources.Resources.WECodeBlock
            ElementInfo.UserInfos.CurrentDescription = My.Resources.text.LocalizableOpen._0311
            ' This names the CodeBlock property by text, so renaming the property means updating
            ' this string and the SortProperty entry below.
            ElementInfo.AutoOpenProperty = "CodeBlock"
            DisabledStyles = False

            ElementInfo.AutoOpenProperty = "CodeBlock"

            ElementInfo.SortPropertyList.Add(New SortProperty("CodeBlock", "Tools.png", My.Resources.text.LocalizableOpen._0206))

            MyBase.OnOpen()

        End Sub

#End Region

#Region "Code Html"

        Protected Overrides Sub Render(ByVal writer As HtmlWriter)

            'Balises div + propriétés
            MyBase.RenderBeginTag(writer)
            ' In the editor the code is not emitted: a full-size grey table centres Code.png as a
            ' placeholder, giving table > tr > td > img inside the base's wrapper tags. Otherwise
            ' the code text for Page.Culture is written as-is as markup.
            If Page.RenderMode = Page.EnuTypeRenderMode.Editor Then
                writer.WriteBeginTag("table")
                writer.WriteAttribute("style", "width:100%;height:100%;background-color:#999999;")
                ' WriteBeginTag leaves the tag open so attributes can follow, and TagRightChar
                ' closes it; the img tag is closed by hand with " />".
                writer.Write(HtmlTextWriter.TagRightChar)
                writer.WriteFullBeginTag("tr")
                writer.WriteBeginTag("td")
                writer.WriteAttribute("style", "text-align:center;vertical-align:middle")
                writer.Write(HtmlTextWriter.TagRightChar)
                writer.WriteBeginTag("img")
                writer.WriteAttribute("src", Page.CreateRelativeLink("/WEFiles/Image/Code.png"))
                writer.Write(" />")
                writer.WriteEndTag("td")
                writer.WriteEndTag("tr")
                writer.WriteEndTag("table")
            Else
                'Code HTML à Exécuter
                writer.WriteLine(CodeBlock.Code.GetValue(Page.Culture))
            End If

            'Fermeture des balises div
            MyBase.RenderEndTag(writer)


        End Sub


#End Region

    End Class

End Namespace
