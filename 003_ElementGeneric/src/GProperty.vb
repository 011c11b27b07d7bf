' Defines the concrete property type for the main object. Both constructors fix the class name to
' "Main" and delegate to GPropertyBase, and the one-argument form lets the base generate a short
' random name. Two enum settings, page update mode and export value, start at None, which matches
' their DefaultValue attributes.
Imports System.ComponentModel

<Serializable()>
<DefaultPropertyAttribute("Name")>
Public Class GProperty
    Inherits GPropertyBase


    Public Sub New(parentGData As GData)
        MyBase.New(parentGData, "Main")
    End Sub

    Public Sub New(parentGData As GData, name As String)
        MyBase.New(parentGData, "Main", name)
    End Sub

    <DefaultValueAttribute(GetType(zenleTro.WebElement.Common.Attributes.PageUpdateMode.EnuUpdateMode), "None")>
    <ResX.CatAtt("_Att2")>
    <ResX.NameAtt("_001N")>
    <ResX.DescrAtt("_001D")>
    Public Property PageUpdateMode As zenleTro.WebElement.Common.Attributes.PageUpdateMode.EnuUpdateMode = zenleTro.WebElement.Common.Attributes.PageUpdateMode.EnuUpdateMode.None

    <DefaultValueAttribute(GetType(zenleTro.WebElement.Common.Attributes.ExportVar.EnuVarType), "None")>
    <ResX.CatAtt("_Att2")>
    <ResX.NameAtt("_002N")>
    <ResX.DescrAtt("_002D")>
    Public Property ExportValue As zenleTro.WebElement.Common.Attributes.ExportVar.EnuVarType = zenleTro.WebElement.Common.Attributes.ExportVar.EnuVarType.None

End Class
