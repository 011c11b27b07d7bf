' Handles an oe:styleszone tag. It checks that "zonename" names a styles zone defined in GData and
' that "tagname" is present, and it keeps every other attribute as a name/value pair. It then
' extracts the tag's inner content in the same property scope as the tag itself, and wraps those
' blocks in a GSourceBlockStylesZone.
Imports System.Text.RegularExpressions
Imports HtmlAgilityPack
Imports zenleTro.WebElement
Imports zenleTro.FileManager
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.LinksManager


Namespace OECode.OETag

Public Class StylesZone

#Region "Fudge"
    ' <oe:styleszone zonename="Name" tagname="p" property="X" propertyValue="Y" ...
    Friend Shared Sub Extract(ByVal gData As GData, ByVal currentNode As HtmlNode, ByRef childList As List(Of GSourceBlockBase), ByRef buildResult As BuildResult, Optional ByVal parentProperty As GPropertyBase = Nothing)
        '' --- Compulsory attribute : zonename
        Dim attZoneName As HtmlAttribute = currentNode.Attributes("zonename")
        If attZoneName Is Nothing Then
            buildResult = New BuildResult(String.Format(My.Resources.Code.Builder.StylesZoneHaveToHaveName, currentNode.Name), currentNode.Line)
            Exit Sub
        End If
        Dim zoneName As String = attZoneName.Value

        '' --- Compulsory attribute : zonename must match with a defined Stylezone
        If Builder.FindStylesZone(gData.StylesZones, zoneName) Is Nothing Then
            ' The zone name must match a defined styles zone exactly, compared case-sensitively by
            ' FindStylesZone.
            buildResult = New BuildResult(String.Format(My.Resources.Code.Builder.StylesZoneDontExsiste, currentNode.Name, zoneName), currentNode.Line)
            Exit Sub
        End If

        '' --- Compulsory attribute : tagname
        Dim attTagName As HtmlAttribute = currentNode.Attributes("tagname")
        If attTagName Is Nothing Then
            buildResult = New BuildResult(String.Format(My.Resources.Code.Builder.StylesZoneHaveToHaveOneTagName, currentNode.Name), currentNode.Line)
            Exit Sub
        End If
        ' The tag name is stored in lower case, so tagname="P" and tagname="p" give the same
        ' block.
        Dim tagName As String = attTagName.Value.ToLower

        '' --- Other optional attribute : Only property attribute
        Dim otherAttributes As New Dictionary(Of String, String)
        Dim reservedAttributes As New List(Of String)(New String() {"zonename", "tagname"})
        For Each att As HtmlAttribute In currentNode.Attributes
            ' Skips the two reserved attributes. If an attribute name repeats, only the first
            ' value is kept, which also prevents Dictionary.Add from throwing on a duplicate key.
            If Not reservedAttributes.Contains(att.Name) AndAlso Not otherAttributes.ContainsKey(att.Name) Then otherAttributes.Add(att.Name, att.Value)
        Next

        '' bloc in HtmlNode is childSourceCodeBlock and stylzone can contain Property
        buildResult = Builder.ExtractAllBlock(gData, currentNode, parentProperty)
        ' Every attribute is validated before the inner content is extracted, so errors in the
        ' zone's own attributes are reported before errors inside it.
        If buildResult.HasError Then Exit Sub

        '''' --- Create source code bloc
        Dim sourceCodeBlockStylesZone As New GSourceBlockStylesZone(zoneName, tagName, otherAttributes, buildResult.ChildList)
        childList.Add(sourceCodeBlockStylesZone)
    End Sub

#End Region
End Class
End Namespace
