' Handles an oe:property:write tag by resolving its "name" attribute to a property of any type,
' and adds a GSourceBlockPropertyWrite block. If the lookup fails, no block is added and
' buildResult holds the error.
Imports HtmlAgilityPack
Imports zenleTro.WebElement
Imports zenleTro.FileManager
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.LinksManager

Namespace OECode.OETag

Public Class PropertyWrite

#Region "Fudge"
    Friend Shared Sub Extract(ByVal gData As GData, ByVal currentNode As HtmlNode, ByRef childList As List(Of GSourceBlockBase), ByRef buildResult As BuildResult, Optional ByVal parentProperty As GPropertyBase = Nothing)
        Dim propertyWrite As GPropertyBase = Builder.ExtractPropertyByAtt("name", currentNode, gData, parentProperty, buildResult)
        If propertyWrite IsNot Nothing Then
            Dim sBlockPropertyWrite As New GSourceBlockPropertyWrite(propertyWrite, parentProperty)
            childList.Add(sBlockPropertyWrite)
        End If
    End Sub

#End Region
End Class
End Namespace
