' Handles an oe:property:loop tag. The "name" attribute must resolve to a List(Of Object)
' property. The loop's inner content is then extracted with that property as parent, so names
' inside resolve first against the loop item's child properties. Those blocks become the body of a
' GSourceBlockPropertyLoop.
Imports HtmlAgilityPack
Imports zenleTro.WebElement
Imports zenleTro.FileManager
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.LinksManager

Namespace OECode.OETag

Public Class PropertyLoop

#Region "Fudge"
    Friend Shared Sub Extract(ByVal gData As GData, ByVal currentNode As HtmlNode, ByRef childList As List(Of GSourceBlockBase), ByRef buildResult As BuildResult, Optional ByVal parentProperty As GPropertyBase = Nothing)
        ' Check
        Dim propertyLoop As GPropertyBase = Builder.ExtractPropertyByAtt("name", currentNode, gData, parentProperty, buildResult, {GetType(List(Of Object))})
        If propertyLoop Is Nothing Then Exit Sub

        ' Extract code bloc in case "for each"
        buildResult = Builder.ExtractAllBlock(gData, currentNode, propertyLoop)
        ' On success, buildResult now holds the nested result rather than an error, and the caller
        ' checks only HasError.
        If buildResult.HasError Then Exit Sub

        ' Add Property for each
        Dim sBlockPropertyLoop As New GSourceBlockPropertyLoop(propertyLoop, parentProperty, buildResult.ChildList)
        childList.Add(sBlockPropertyLoop)
    End Sub

#End Region
End Class
End Namespace
