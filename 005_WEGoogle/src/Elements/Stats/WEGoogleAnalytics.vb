' Adds a Google Analytics script to exported pages as an invisible element that renders nothing of
' its own. The Script text is edited through the UITypeGoogleAnalytics modal dialog. OnOpen sets
' the toolbox metadata and the property menu, then calls the base class. Just before the page
' renders, OnPageBeforeRender turns Script into a JavaScript block placed in the page head, but
' only when the render mode is Export.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.Elements.Interfaces
Imports zenleTro.WebElement.Elements.Attributes
Imports zenleTro.WebElement.Elements
Imports System.ComponentModel
Imports WEGoogle.Ressource.localizable
Imports LocalizableCatAtt = WEGoogle.Ressource.localizable.LocalizableCatAtt
Imports LocalizableNameAtt = WEGoogle.Ressource.localizable.LocalizableNameAtt
Imports WEGoogle.WEGoogle.Editors.Converter

Namespace Elements.Stats
    <Serializable()> _
    Public Class WEGoogleAnalytics : Inherits ElementBase

#Region "Properties"
        'Property with converter type
        <TypeConverter(GetType(TConvGoogleAnalytics))> _
        <PageUpdateMode(PageUpdateMode.EnuUpdateMode.Page)> _
        <Editor(GetType(WEGoogle.Editors.Form.UITypeGoogleAnalytics), GetType(System.Drawing.Design.UITypeEditor))> _
        <LocalizableNameAtt("_N001")> _
        <LocalizableCatAtt(LocalizableCatAtt.EnumWECategory.Edition)> _
        <LocalizableDescAtt("_D001")> _
        Public Property Script As String

          
#End Region

#Region "Constructors"

        '*******************************
        'Constructeur
        '*******************************
        Public Sub New(ByVal page As Page, ByVal parentID As String, ByVal templateName As String)
            MyBase.New(ElementBase.EnuElementType.HiddenEdit, "WEGoogleAnalytics", page, parentID, templateName)
        End Sub

#End Region

#Region "Overrided"

        '*******************************
        'Methode OnOpen
        '*******************************
        Protected Overrides Sub OnOpen()
            '******************************************
            'Propriétés de l'onglet "Elément" de la toolbox
            ElementInfo.UserInfos.CurrentCaption = My.Resources.Text.GoogleProperties._GA001
            ElementInfo.UserInfos.CurrentDescription = My.Resources.Text.GoogleProperties._GA002
            ElementInfo.Version = New Version(1, 0)
            ElementInfo.Group = ElementInfo.EnuGroup.Stats
            ElementInfo.UserInfos.CurrentGroup = "NBGroupStats"
            ElementInfo.ToolBoxIco = My.Resources.WEAnalytics
            ' None means the element cannot be resized, unlike the Maps element, which allows
            ' Both.
            TypeResize = zenleTro.WebElement.Elements.ElementBase.EnuTypeResize.None

            '******************************************
            'Proprietés de l'onglet "Properties" de l'objet dans l'arbre des calques
            'Propriété ouverte par defaut
            ElementInfo.AutoOpenProperty = "Script"
            'Propriétés inscrites dans le menu déroulant de l'arbre des calques
            ElementInfo.SortPropertyList.Add(New SortProperty("Script", "tools.png", My.Resources.Text.GoogleProperties._GA003))
           
            ' Runs after the toolbox metadata and the Script menu entry have been set.
            MyBase.OnOpen()
        End Sub


        '*******************************
        'Fonction rendu (surchage de la procedure standard)
        '*******************************
        Protected Overrides Sub OnPageBeforeRender(ByVal mode As Page.EnuTypeRenderMode)
            ' Any mode other than Export, such as Editor, falls through without adding a script
            ' block and without calling the base method.
            Dim blocJs As ScriptBlock
            Select Case mode
                Case Page.EnuTypeRenderMode.Export
                    ' The block is keyed by the element ID and goes in the page head as
                    ' JavaScript.
                    blocJs = New ScriptBlock(Me.ID, EnuScriptType.Javascript, EnuScriptPosition.Head)
                    ' The block's code is taken straight from Script, with no wrapping or checks
                    ' here.
                    blocJs.Code.SetValue(Me.Script, Nothing)
                    AddBlockScripts(blocJs)
                    ' The base handler runs only in this branch, after the block has been added.
                    MyBase.OnPageBeforeRender(mode)
            End Select
        End Sub

#End Region

    End Class
End Namespace
