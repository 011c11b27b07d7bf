' Places a Google Maps embed on a page as a resizable element whose content is the raw markup held
' in Script. OnOpen fills in the toolbox caption, description, group and icon and the layers-tree
' property menu, then hands over to the base class. Render wraps the output in the element's own
' begin and end tags. In the editor, or while Script is empty, a grey table with the Maps logo is
' shown in place of the markup; in other cases the markup is written unchanged. Script is edited
' through the UITypeGoogleMaps modal dialog, and its label, category and description come from the
' localizable attributes.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.Elements.Attributes
Imports System.ComponentModel
Imports WEGoogle.Ressource.localizable
Imports LocalizableCatAtt = WEGoogle.Ressource.localizable.LocalizableCatAtt
Imports LocalizableNameAtt = WEGoogle.Ressource.localizable.LocalizableNameAtt
Imports WEGoogle.WEGoogle.Editors.Form
Imports WEGoogle.WEGoogle.Editors.Converter

Namespace Elements.Animation
    <Serializable()> _
    Public Class WEGoogleMaps : Inherits ElementBase

#Region "Properties"
        ''' <summary>
        ''' Edited through the UITypeGoogleMaps dialog; the localizable attributes look up the name
        ''' key "_N001" and the description key "_D002" in the GoogleProperties resources.
        ''' </summary>
        <TypeConverter(GetType(TConvGoogleAnalytics))> _
        <PageUpdateMode(PageUpdateMode.EnuUpdateMode.None)> _
        <LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.Edition)> _
        <Editor(GetType(UITypeGoogleMaps), GetType(System.Drawing.Design.UITypeEditor))> _
        <LocalizableDescAtt("_D002")> _
        <LocalizableNameAtt("_N001")> _
        Public Property Script As String
#End Region

#Region "Constructors"

        '*******************************
        'Constructeur
        '*******************************
        Public Sub New(ByVal page As Page, ByVal parentID As String, ByVal templateName As String)
            MyBase.New(ElementBase.EnuElementType.PageEdit, "WEGoogleMaps", page, parentID, templateName)
        End Sub

#End Region

#Region "Overrided"

        '*******************************
        'Methode OnOpen
        '*******************************
        Protected Overrides Sub OnOpen()
            '******************************************
            'Proprietés de l'onglet "Element" de la toolbox
            ElementInfo.UserInfos.CurrentCaption = My.Resources.Text.GoogleProperties._GM001
            ElementInfo.UserInfos.CurrentDescription = My.Resources.Text.GoogleProperties._GM002
            ElementInfo.Version = New Version(1, 0)
            ElementInfo.Group = ElementInfo.EnuGroup.Animation
            ElementInfo.UserInfos.CurrentGroup = "NBGroupAnimation"
            ElementInfo.ToolBoxIco = My.Resources.WEMap
            ' Both lets the frame be resized in both directions; the placeholder table is set to
            ' 100% width and height, so it follows the element's box.
            TypeResize = ElementBase.EnuTypeResize.Both
            '******************************************
            'Proprietés de l'onglet "Properties" de l'objet dans l'arbre des calques
            'Propriétés ouverte par defaut
            ElementInfo.AutoOpenProperty = "Script"
            'Propriétés inscrites dans le menu déroulant de l'arbre des calques
            ElementInfo.SortPropertyList.Add(New SortProperty("Script", "tools.png", My.Resources.Text.GoogleProperties._GA003))

           
            ' Called last, once this element's metadata and its property menu entry have been set.
            MyBase.OnOpen()
        End Sub


        '*******************************
        'Fonction rendu (surchage de la procedure standard)
        '*******************************
        Protected Overrides Sub Render(ByVal writer As Common.HtmlWriter)
            Me.RenderBeginTag(writer)
            'Rendu du contenu de l'objet
            If String.IsNullOrEmpty(Script) Or Page.RenderMode = Page.EnuTypeRenderMode.Editor Then
                writer.WriteBeginTag("table")
                writer.WriteAttribute("style", "width:100%;height:100%;background-color:#999999;")
                writer.Write(">"c)
                writer.WriteFullBeginTag("tr")
                writer.WriteBeginTag("td")
                writer.WriteAttribute("style", "text-align:center;vertical-align:middle")
                writer.Write(">"c)
                writer.WriteBeginTag("img")
                ' The logo path joins the editor's CSS folder with the relative path
                ' "images/logoGoogleMaps.png".
                writer.WriteAttribute("src", System.IO.Path.Combine(Utils.EditorModCSSPath, "images/logoGoogleMaps.png"))
                writer.Write(" />")
                writer.WriteEndTag("td")
                writer.WriteEndTag("tr")
                writer.WriteEndTag("table")
            Else
                ' Script is written as-is, without encoding, so it must already be valid HTML for
                ' the page.
                writer.Write(Script)
            End If
           
            Me.RenderEndTag(writer)
        End Sub

#End Region

    End Class
End Namespace
