' Handles the oe:resource text, image and file tags. It requires a "name" attribute and checks
' that name against the GData resource dictionary that matches resType. Only when the name is
' found does it add a GSourceBlockRessourceText block; otherwise buildResult reports the tag's
' line.
Imports System.IO
Imports HtmlAgilityPack
Imports zenleTro.WebElement
Imports zenleTro.FileManager
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.LinksManager

Namespace OECode.OETag

Public Class Resource

#Region "Fudge"
    Friend Shared Sub Extract(ByVal gData As GData, ByVal currentNode As HtmlNode, ByVal resType As GSourceBlockRessourceText.EnuResType, ByRef childList As List(Of GSourceBlockBase), ByRef buildResult As BuildResult)

        Dim att As HtmlAttribute = currentNode.Attributes("name")
        If att Is Nothing Then
            buildResult = New BuildResult(String.Format(My.Resources.Code.Builder.ResTagMustHaveNameAtt, currentNode.Name), currentNode.Line)
            Exit Sub
        End If
        Dim resName As String = att.Value

        Dim valide As Boolean
        Select Case resType
            ' Each resource type is checked against its own dictionary, so an image name is
            ' rejected on a resource:file tag.
            Case GSourceBlockRessourceText.EnuResType.Text : valide = gData.ResXListTextUser.ContainsKey(resName)
            Case GSourceBlockRessourceText.EnuResType.FileImg : valide = gData.ResXListFileImage.ContainsKey(resName)
            Case GSourceBlockRessourceText.EnuResType.File : valide = gData.ResXListFileOther.ContainsKey(resName)
            ' Any other type value leaves without adding a block and without setting an error.
            Case Else : Exit Sub
        End Select

        If Not valide Then
            buildResult = New BuildResult(String.Format(My.Resources.Code.Builder.ResTagWithInvalidName, currentNode.Name, resName), currentNode.Line)
            Exit Sub
        End If

        Dim sBlockRessource As New GSourceBlockRessourceText(resName, resType)
        childList.Add(sBlockRessource)
    End Sub

#End Region
End Class
End Namespace
