' Turns template source into a list of source blocks. Build stores the source in the shared GData
' and clears its block and container lists. It then escapes every angle bracket except those that
' open and close oe: tags, so HtmlAgilityPack parses only oe: tags as elements and keeps all other
' markup as text. ExtractAllBlock walks a node's direct children, turning each text node into a
' code block and passing each oe: element to its OETag extractor, which may call back into
' ExtractAllBlock for nested content. BuildResult carries either the child blocks or the first
' error met.
Imports ElementGeneric.OECode.OETag
Imports HtmlAgilityPack

Namespace OECode
Public Class Builder

#Region "Attributs"
    ''' <summary>
    ''' Markers that stand in for "&lt;" and "&gt;" while the source is parsed. DecodeOETag removes
    ''' exactly TempTagLength characters at each marker, so that constant must equal the length of
    ''' both markers, which is 4.
    ''' </summary>
    Private Const TempTagStart As String = "&‹‹;"
    Private Const TempTagEnd As String = "&››;"
    Private Const TempTagLength As Integer = 4
#End Region

#Region "Constructeur"
    ''' <summary>
    ''' Returns the blocks for the document root, or an error result. Any exception during encoding,
    ''' parsing or extraction becomes an error that carries its message but no line.
    ''' </summary>
    Friend Shared Function Build(ByVal gData As GData, ByVal code As String) As BuildResult
        ''Initialize variables
        gData.SourceCode = code
        gData.SourceCodeBlocks.Clear()
        gData.Containers.Clear()
        gData.updateParentProperties(Nothing)        'update the Parent propertie for all Generics Properties

        Try
            ''Encode the source code before to load it in a Html doc (to avoid to have HTML tag interpreted by the HTML doc)
            code = SourceCodeEncode(code)

            ''Change all text tag (like &‹‹;oe:property:write …››; by <oe:property:write …>
            'They have been changed like that by SourceCodeEncode before to load the Html doc to avoid to have HTML tag interpreted by the Html Doc
            code = DecodeOETag(code, TempTagStart & "oe:")
            ' The first pass matches only opening tags, because "&‹‹;oe:" never matches
            ' "&‹‹;/oe:". Example: '<p>Hi <oe:property:write name="T"></oe:property:write></p>'
            ' has every bracket turned into a marker, and these passes then restore only the two
            ' oe: tags. The parser therefore sees the text '&‹‹;p&››;Hi ', one oe:property:write
            ' element, and the text '&‹‹;/p&››;'.
            code = DecodeOETag(code, TempTagStart & "/oe:")

            ''Load the code in a HTML doc
            Dim htmlDoc As New HtmlDocument()
            htmlDoc.LoadHtml(code)
            htmlDoc.OptionFixNestedTags = True
            htmlDoc.OptionWriteEmptyNodes = True


            ''Extract all OeTag blocks and the static HTML code
            Return ExtractAllBlock(gData, htmlDoc.DocumentNode)

        Catch ex As Exception
            Return New BuildResult(ex.Message)
        End Try
    End Function

    ''' <summary>Extract all OeTag blocks and the static HTML code</summary>
    ''' <param name="startNode">StartNode for the search</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function ExtractAllBlock(ByVal gData As GData, ByVal startNode As HtmlNode, Optional ByVal gPropertyParent As GPropertyBase = Nothing) As BuildResult
        Dim childList As New List(Of GSourceBlockBase)
        ' "text() | *" selects only direct text and element children, in document order, so nested
        ' content is handled by the extractors that recurse. SelectNodes gives Nothing when there
        ' is no match, and that case yields an empty block list.
        Dim nodes As HtmlNodeCollection = startNode.SelectNodes("text() | *")
        ' Passed ByRef to every extractor and kept across iterations. Extractors set it when they
        ' fail, and loops and styles zones also replace it with their own nested result.
        Dim buildResult As BuildResult = Nothing

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '' Loop on each Children
        If nodes IsNot Nothing Then
            For Each node As HtmlNode In nodes

                Select Case node.NodeType
                    Case HtmlNodeType.Element   ' is Html Tag
                        ' Property tags, loops and styles zones receive gPropertyParent so that
                        ' names resolve in the enclosing loop's scope. Container, editor, else and
                        ' resource tags do not.
                        Select Case node.Name          ' HtmlTag Name
                            Case "oe:styleszone"
                                OETag.StylesZone.Extract(gData, node, childList, buildResult, gPropertyParent)
                            Case "oe:container"
                                OETag.Container.Extract(gData, node, childList, buildResult)
                            Case "oe:editor"
                                OETag.Editor.Extract(gData, node, childList, buildResult)
                            Case "oe:property:equal"
                                OETag.PropertyEqual.Extract(gData, node, childList, buildResult, gPropertyParent)
                            Case "oe:property:htmledit"
                                OETag.PropertyHtmlEdit.Extract(gData, node, childList, buildResult, gPropertyParent)
                            Case "oe:property:write"
                                OETag.PropertyWrite.Extract(gData, node, childList, buildResult, gPropertyParent)
                            Case "oe:property:loop"
                                OETag.PropertyLoop.Extract(gData, node, childList, buildResult, gPropertyParent)
                            Case "oe:else"
                                OETag.[Else].Extract(gData, node, childList, buildResult)
                            Case "oe:resource:text"
                                OETag.Resource.Extract(gData, node, GSourceBlockRessourceText.EnuResType.Text, childList, buildResult)
                            Case "oe:resource:image"
                                OETag.Resource.Extract(gData, node, GSourceBlockRessourceText.EnuResType.FileImg, childList, buildResult)
                            Case "oe:resource:file"
                                OETag.Resource.Extract(gData, node, GSourceBlockRessourceText.EnuResType.File, childList, buildResult)
                            Case Else
                                ' After decoding, only oe: tags can become elements, so any
                                ' element reaching this branch is an oe: tag with an unsupported
                                ' name.
                                Return New BuildResult(String.Format(My.Resources.Code.Builder.OeTagNotExist, node.Name), node.Line)
                        End Select

                        ' Extraction stops at the first failing tag, and the blocks gathered
                        ' before it are discarded.
                        If buildResult IsNot Nothing AndAlso buildResult.HasError Then
                            Return buildResult
                        End If
                    Case HtmlNodeType.Text   ' is text (Html or other)
                        ' Restores the original brackets in static text, so '&‹‹;/p&››;' becomes
                        ' '</p>'.
                        Dim SBlockCode As New GSourceBlockCode(SourceCodeDecode(node.InnerHtml))
                        childList.Add(SBlockCode)
                End Select
            Next
        End If

        Return New BuildResult(childList)
    End Function

#End Region

#Region "Check"
    ''' <summary>
    ''' Reads the attribute, then looks for its value as a property name among the child properties
    ''' of parentProperty, or among GData's generic properties at top level. Returns Nothing and
    ''' sets buildResult whenever the attribute is missing, the name is found nowhere, or the
    ''' property's type is not in filterTypes.
    ''' </summary>
    Friend Shared Function ExtractPropertyByAtt(ByVal attName As String, ByVal currentNode As HtmlNode, ByVal gData As GData, ByVal parentProperty As GPropertyBase, ByRef buildResult As BuildResult, Optional ByVal filterTypes As Type() = Nothing) As GPropertyBase
        Dim att As HtmlAttribute = currentNode.Attributes(attName)
        If att Is Nothing Then
            buildResult = New BuildResult(String.Format(My.Resources.Code.Builder.MandatoryAtt, currentNode.Name, attName), currentNode.Line)
            Return Nothing
        End If

        Dim tcProperty As List(Of GPropertyBase)
        If parentProperty IsNot Nothing Then
            tcProperty = parentProperty.Format.GetChildObjectProperty()
        Else
            tcProperty = gData.GenericProperties
        End If

        Dim Result As GPropertyBase = FindProperty(tcProperty, att.Value)
        If Result Is Nothing Then
            If parentProperty IsNot Nothing Then
                ' Retries one scope up. A name not found among a loop property's children is
                ' looked for among its parent's children, and so on until the top-level list,
                ' where it fails.
                Return ExtractPropertyByAtt(attName, currentNode, gData, parentProperty.ParentProperty, buildResult, filterTypes)
            Else
                buildResult = New BuildResult(String.Format(My.Resources.Code.Builder.InvalidPropertyName, currentNode.Name, attName, att.Value), currentNode.Line)
                Return Nothing
            End If
        ElseIf filterTypes IsNot Nothing AndAlso Array.IndexOf(filterTypes, Result.Format.Type) = -1 Then
            ' Builds the list of allowed types: a line break, then the type names joined by
            ' commas. The trailing comma is removed, so a single LocalizableHtml filter gives a
            ' line break followed by just that type's full name.
            Dim typesList As String = vbNewLine
            For Each t As Type In filterTypes
                typesList &= t.ToString & ","
            Next
            typesList = typesList.Remove(typesList.Length - 1)
            buildResult = New BuildResult(String.Format(My.Resources.Code.Builder.InvalidPropertyType, currentNode.Name, attName, att.Value, typesList), currentNode.Line)
            Return Nothing
        End If

        Return Result
    End Function

#End Region

#Region "Function tools"
    Private Shared Function SourceCodeEncode(ByVal code As String) As String
        code = code.Replace("<", TempTagStart)
        code = code.Replace(">", TempTagEnd)
        Return code
    End Function

    Private Shared Function SourceCodeDecode(ByVal code As String) As String
        code = code.Replace(TempTagStart, "<")
        code = code.Replace(TempTagEnd, ">")
        Return code
    End Function

    ''' <summary>
    ''' Replaces the marker before each occurrence of startTag (matched ignoring case) with "&lt;",
    ''' and replaces the next end marker after it with "&gt;".
    ''' </summary>
    Private Shared Function DecodeOETag(ByVal code As String, ByVal startTag As String) As String
        Dim index As Integer = code.IndexOf(startTag, StringComparison.OrdinalIgnoreCase)
        While index > -1
            code = code.Remove(index, TempTagLength)
            code = code.Insert(index, "<")

            ' The first end marker after the start closes the tag, so a ">" inside an attribute
            ' value ends the tag there. If no end marker follows, the "<" is left without a
            ' closing ">".
            Dim index2 As Integer = code.IndexOf(TempTagEnd, index, StringComparison.OrdinalIgnoreCase)
            If index2 > -1 Then
                code = code.Remove(index2, TempTagLength)
                code = code.Insert(index2, ">")
            End If

            ' The restored start no longer matches startTag, so searching again from the same
            ' index moves on to the next occurrence.
            index = code.IndexOf(startTag, index, StringComparison.OrdinalIgnoreCase)
        End While
        Return code
    End Function

    ''' <summary>
    ''' Compares names with case-sensitive ordinal equality and returns the first match, or Nothing
    ''' if there is none.
    ''' </summary>
    Public Shared Function FindProperty(ByVal listGProperty As List(Of GPropertyBase), ByVal name As String) As GPropertyBase
        For Each GProperty As GPropertyBase In listGProperty
            If GProperty.Name.Equals(name) Then Return GProperty
        Next
        Return Nothing
    End Function

    Public Shared Function FindStylesZone(ByVal listGStylesZone As List(Of GStylesZone), ByVal name As String) As GStylesZone
        For Each GStylesZone As GStylesZone In listGStylesZone
            If GStylesZone.Name.Equals(name) Then Return GStylesZone
        Next
        Return Nothing
    End Function

#End Region

End Class

''' <summary>
''' HasError is set only by the constructors that take an error message, and ChildList is set only
''' by the list constructor. An error result therefore has no ChildList, and a success result has no
''' message.
''' </summary>
Public Class BuildResult

    Public ReadOnly Property HasError As Boolean
    Public ReadOnly Property ErrorMessage As String
    Public ReadOnly Property ErrorLine As String
    Public ReadOnly Property ChildList As List(Of GSourceBlockBase)

    Public Sub New()
    End Sub

    Public Sub New(ByVal childList As List(Of GSourceBlockBase))
        Me.ChildList = childList
    End Sub

    Public Sub New(ByVal errorMessage As String)
        Me.New(errorMessage, Nothing)
    End Sub

    Public Sub New(ByVal errorMessage As String, ByVal errorLine As String)
        HasError = True
        Me.ErrorMessage = errorMessage
        Me.ErrorLine = errorLine
    End Sub
End Class

End Namespace
