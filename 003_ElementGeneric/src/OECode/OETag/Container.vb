' Handles a container tag in the template. It reads the zone name and the child positioning,
' registers the zone with its positioning mode in GData, and adds a container block to the
' caller's list. Errors are returned through the ByRef build result together with the tag name and
' source line, and on any error nothing is added.
Imports HtmlAgilityPack

Namespace OECode.OETag


    Public Class Container


        Friend Shared Sub Extract(gData As GData, currentNode As HtmlAgilityPack.HtmlNode, ByRef childList As List(Of GSourceBlockBase), ByRef buildResult As BuildResult)
            'chaque tag container on associe une propriété de type container container et on ajout le container à la liste des containers du gData
            'le startup générera pour chaque on appel à _InitZones
            Dim zoneName As HtmlAgilityPack.HtmlAttribute = currentNode.Attributes("zonename")
            If zoneName Is Nothing Then
                buildResult = New BuildResult(String.Format(My.Resources.Other._0026, currentNode.Name), currentNode.Line)
                Exit Sub
            End If
            Dim childPosition As HtmlAgilityPack.HtmlAttribute = currentNode.Attributes("childposition")
            If childPosition Is Nothing Then
                buildResult = New BuildResult(String.Format(My.Resources.Other._0027, currentNode.Name), currentNode.Line)
                Exit Sub
            End If
            Dim posMode As zenleTro.WebElement.StylesManager.CssItems.CssEnum.PositionMode
            ' Only the exact, case-sensitive value "absolute" gives absolute positioning. Any
            ' other value, such as "Absolute" or "fixed", falls back to relative.
            If childPosition.Value.Equals("absolute") Then
                posMode = zenleTro.WebElement.StylesManager.CssItems.CssEnum.PositionMode.Absolute
            Else
                posMode = zenleTro.WebElement.StylesManager.CssItems.CssEnum.PositionMode.Relative
            End If
            ' Zone names must be unique within a GData, so a second tag with the same zone name is
            ' reported as an error.
            If Not gData.Containers.ContainsKey(zoneName.Value) Then
                gData.Containers.Add(zoneName.Value, posMode)
                childList.Add(New GSourceBlockContainer(zoneName.Value))
            Else
                buildResult = New BuildResult(String.Format(My.Resources.Other._0028, currentNode.Name), currentNode.Line)
                Exit Sub
            End If
        End Sub

    End Class


End Namespace
