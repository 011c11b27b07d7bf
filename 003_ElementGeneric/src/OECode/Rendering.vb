' Renders an element's tree of parsed source blocks into HTML through one recursive dispatcher,
' CodeBlock. Render starts every top-level block with the element itself as the data object, and a
' property loop swaps in each list item as the data object for its children. Property values come
' from private fields read by reflection in ExtractFieldValue and are turned into text by
' ExtractFieldString. One ByRef flag, disableNextLineBreak, runs through the whole walk: a
' property write sets it, and only the very next CodeBlock call in traversal order sees it.
Imports System.Reflection
Imports ElementGeneric.GSourceBlockBase
Imports zenleTro.WebElement

Namespace OECode
Public Class Rendering

    ''' <summary>
    ''' Blocks render in list order, and one flag variable carries over between top-level blocks, so
    ''' a write ending one block can make the next top-level code block inline.
    ''' </summary>
    Friend Shared Sub Render(element As GElement, writer As WebElement.Common.HtmlWriter)

        Dim disableNextLineBreak As Boolean = False
        For Each sourceCode In element.GData.SourceCodeBlocks
            CodeBlock(element, writer, sourceCode, element, disableNextLineBreak)
        Next

    End Sub

    ''' <summary>
    ''' objWithProperty is the current data object whose fields property blocks read, while element
    ''' stays fixed for resources, styles, links and culture. Block types with no Case below,
    ''' including Else markers, write nothing.
    ''' </summary>
    Private Shared Sub CodeBlock(element As GElement, writer As WebElement.Common.HtmlWriter, blockBase As GSourceBlockBase, objWithProperty As Object, ByRef disableNextLineBreak As Boolean)

        'We store the value and reset the value so that we do not propagate if we are in a recursivity.
        Dim disableNextLineBreakOriginal = disableNextLineBreak : disableNextLineBreak = False

        Select Case blockBase.Type

            Case EnuGBlockType.Ressource

                'Return the value of the ressource
                Dim block = CType(blockBase, GSourceBlockRessourceText)
                Select Case block.ResType

                    Case GSourceBlockRessourceText.EnuResType.Text
                        If element.GData.ResXListTextUser.ContainsKey(block.Name) Then
                            ' Text resources use the current thread's UI culture as a two-letter
                            ' code, while property values use element.Page.Culture; a missing key
                            ' writes nothing.
                            writer.WriteInlineText(element.GData.ResXListTextUser.Item(block.Name).Text.GetValue(Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName))
                        End If

                    Case GSourceBlockRessourceText.EnuResType.FileImg
                        ' A block named Logo reads property ResXFileImg_Logo on the element's
                        ' runtime type; a missing property or a Nothing link writes nothing.
                        Dim propInfo As PropertyInfo = element.GetType.GetProperty("ResXFileImg_" & block.Name)
                        If propInfo IsNot Nothing Then
                            Dim link As WebElement.LinksManager.Link = propInfo.GetValue(element, Nothing)
                            If link IsNot Nothing Then
                                writer.WriteInlineText(element.LinkGet(link, "Current"))
                            End If
                        End If

                    Case GSourceBlockRessourceText.EnuResType.File
                        Dim propInfo As PropertyInfo = element.GetType.GetProperty("ResXFile_" & block.Name)
                        If propInfo IsNot Nothing Then
                            Dim link As WebElement.LinksManager.Link = propInfo.GetValue(element, Nothing)
                            If link IsNot Nothing Then
                                writer.WriteInlineText(element.LinkGet(link, "Current"))
                            End If
                        End If

                End Select

            Case EnuGBlockType.StylesZone
                'Return the css style zone and the value of the ressource
                Dim block = CType(blockBase, GSourceBlockStylesZone)

                'Render
                writer.WriteOpenTag(block.Tag)
                ' The block's own class is held back so only one class attribute is emitted,
                ' merged after the style-zone class: zone class "zA " and block class " x" give
                ' "zA x". The key test is case-sensitive, so "Class" is written separately.
                Dim cssClass As String = Nothing
                For Each att In block.Attributs
                    If att.Key.Equals("class") Then
                        cssClass = att.Value
                    Else
                        writer.WriteAttribute(att.Key, att.Value)
                    End If
                Next
                If cssClass IsNot Nothing Then
                    writer.WriteAttribute("class", element.GetClassStyleZone(block.Name, False).Trim & " " & cssClass.Trim)
                Else
                    writer.WriteAttribute("class", element.GetClassStyleZone(block.Name, False))
                End If
                writer.WriteCloseTag()

                For Each childBlock In block.Child
                    CodeBlock(element, writer, childBlock, objWithProperty, disableNextLineBreak)
                Next
                writer.WriteEndTag(block.Tag)

            Case EnuGBlockType.Container
                Dim block = CType(blockBase, GSourceBlockContainer)
                'Render
                writer.WriteOpenTag("div")
                writer.WriteAttribute("class", element.GetTemplateClass(block.Name))
                writer.WriteCloseTag()
                element.RenderTemplate(writer, block.Name, False)
                writer.WriteEndTag("div")

            Case EnuGBlockType.Editor
                Dim isElse As Boolean = False
                Dim block = CType(blockBase, GSourceBlockEditor)
                ' And binds tighter than Or. The first part renders when the state is "on" in Editor
                ' mode, or "off" in any other mode. And and Or do not short-circuit, and Equals is
                ' case-sensitive, so State must not be Nothing.
                If block.State.Equals("on") And element.Page.RenderMode = WebElement.Page.EnuTypeRenderMode.Editor Or block.State.Equals("off") And element.Page.RenderMode <> WebElement.Page.EnuTypeRenderMode.Editor Then
                    'Render
                    Console.WriteLine("[Editor:" & block.State & "]")
                    For Each childBlock In block.Child
                        ' The render test comes before the Else test, so the Else child itself
                        ' reaches CodeBlock, where no Case handles it, and every later child is
                        ' skipped.
                        If Not isElse Then CodeBlock(element, writer, childBlock, objWithProperty, disableNextLineBreak)
                        If childBlock.Type = EnuGBlockType.Else Then isElse = True
                    Next
                    Console.WriteLine("[EndEditor]")
                Else
                    For Each childBlock In block.Child
                        ' Here the Else child is skipped and only children after it render; with
                        ' no Else child nothing renders.
                        If isElse Then CodeBlock(element, writer, childBlock, objWithProperty, disableNextLineBreak)
                        If childBlock.Type = EnuGBlockType.Else Then isElse = True
                    Next
                End If

            Case EnuGBlockType.Code

                Dim block = CType(blockBase, GSourceBlockCode)
                'Render
                If disableNextLineBreakOriginal Then
                    writer.WriteInlineText(block.Code)
                Else
                    writer.WriteHtmlBlock(block.Code)
                End If

            Case EnuGBlockType.GPropertyLoop

                Dim block = CType(blockBase, GSourceBlockPropertyLoop)
                Console.WriteLine("[Loop:" & block.GProperty.Name & "]")

                'Find the value of the list
                Dim objList As Object = ExtractFieldValue(objWithProperty, block.GProperty)
                ' A missing field exits before the EndLoop trace, and an empty list renders
                ' nothing; the value must be IEnumerable or the cast throws.
                If objList Is Nothing Then Exit Sub

                For Each obj In CType(objList, IEnumerable)

                    For Each childBlock In block.Child
                        ' Each item becomes the data object for the children, so a nested loop
                        ' reads its list from the outer item.
                        CodeBlock(element, writer, childBlock, obj, disableNextLineBreak)
                    Next

                Next

                Console.WriteLine("[EndLoop]")

            Case EnuGBlockType.GPropertyEqual

                Dim isElse As Boolean = False
                Dim block = CType(blockBase, GSourceBlockPropertyEqual)
                Console.WriteLine("[Equal:" & block.GProperty.Name & "|CompValue:" & block.CompValue & "]")

                ' The comparison below is case-insensitive on the text form, so a Boolean field
                ' matches CompValue "True" or "true".
                Dim valueString = ExtractFieldString(element, objWithProperty, block)

                'Check if OK
                If String.Compare(valueString, block.CompValue, True) = 0 Then
                    'Render
                    For Each childBlock In block.Child
                        If Not isElse Then CodeBlock(element, writer, childBlock, objWithProperty, disableNextLineBreak)
                        If childBlock.Type = EnuGBlockType.Else Then isElse = True
                    Next
                Else
                    ' Each Else child may carry IfEqual; the first whose IfEqual matches, or that
                    ' has none, opens its section and the next Else closes it. With value "b" and
                    ' children A, Else(IfEqual "a"), B, Else(IfEqual "b"), C, Else, D, only C
                    ' renders.
                    For Each childBlock In block.Child
                        If isElse Then CodeBlock(element, writer, childBlock, objWithProperty, disableNextLineBreak)
                        If childBlock.Type = EnuGBlockType.Else Then

                            'Se if we need to start the Else
                            If isElse Then
                                Exit For
                            Else
                                'Check if there is a value for the else
                                Dim IfEqual As String = CType(childBlock, GSourceBlockElse).IfEqual
                                If Not String.IsNullOrEmpty(IfEqual) Then
                                    'Check if OK
                                    If String.Compare(valueString, IfEqual, True) = 0 Then
                                        'Ok to activate the Else code
                                        isElse = True
                                    End If
                                Else
                                    'If it's not specific value for the else, it's good
                                    isElse = True
                                End If
                            End If

                        End If
                    Next
                End If

                Console.WriteLine("[EndEqual]")

            Case EnuGBlockType.GPropertyWrite
                'Return the value of a property
                Dim block = CType(blockBase, GSourceBlockPropertyWrite)
                writer.WriteInlineText(ExtractFieldString(element, objWithProperty, block))
                ' Set after the write so the next CodeBlock call, if it is a code block, writes
                ' inline.
                disableNextLineBreak = True

            Case EnuGBlockType.HtmlEdit

                'Write the html with the edition 
                Dim block = CType(blockBase, GSourceBlockPropertyHtmlEdit)

                ' Only the property name is passed for editing; when a link property is set, its
                ' value is read from the data object and passed with the target.
                If block.GPropertyLink IsNot Nothing Then
                    Dim objLinkState As Object = ExtractFieldValue(objWithProperty, block.GPropertyLink)
                    writer.WriteHtmlBlockLinkEdit(element, block.GProperty.Name, block.Multiline, objLinkState, block.Target, "Current")
                Else
                    writer.WriteHtmlBlockEdit(element, block.GProperty.Name, block.Multiline)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' GetField with these flags searches the data object's runtime type and does not return
    ''' private fields declared only on a base class.
    ''' </summary>
    Private Shared Function ExtractFieldValue(objWithProperty As Object, gProperty As GPropertyBase) As Object

        'Find the private field info
        Dim ObjFieldInfo As FieldInfo = objWithProperty.GetType.GetField(gProperty.PrivateFieldName, BindingFlags.Instance Or BindingFlags.NonPublic)

        ' A missing field shows a critical message box and yields Nothing, which callers treat as
        ' nothing to render.
        If ObjFieldInfo Is Nothing Then
            MsgBox(String.Format(My.Resources.MsgBox._0001, gProperty.Name), MsgBoxStyle.Critical)
            Return Nothing
        End If

        Return ObjFieldInfo.GetValue(objWithProperty)

    End Function

    ''' <summary>
    ''' A Nothing value gives Nothing, and any exception gives Nothing after a message box naming
    ''' the property.
    ''' </summary>
    Private Shared Function ExtractFieldString(element As GElement, objWithProperty As Object, gSourceBlock As GSourceBlockBaseProperty) As String
        Try


            'Find the value of the list
            Dim value As Object = ExtractFieldValue(objWithProperty, gSourceBlock.GProperty)
            If value Is Nothing Then Return Nothing

            ' The first matching TypeOf case decides the format.
            Select Case True

                Case TypeOf value Is Boolean
                    If CType(value, Boolean) Then
                        Return "true"
                    Else
                        Return "false"
                    End If

                Case TypeOf value Is WebElement.DataType.LocalizableString
                    Return CType(value, WebElement.DataType.LocalizableString).GetValue(element.Page.Culture)


                Case TypeOf value Is WebElement.DataType.LocalizableHtml
                    Return CType(value, WebElement.DataType.LocalizableHtml).GetValue(element.Page.Culture)

                Case TypeOf value Is WebElement.LinksManager.Link
                    Return element.LinkGet(CType(value, WebElement.LinksManager.Link), "Current")

                Case TypeOf value Is Drawing.Color
                    ' A color built from ARGB 255, 0, 0 becomes "#FF0000".
                    Return Drawing.ColorTranslator.ToHtml(value)

                Case Else
                    Return value.ToString

            End Select

        Catch ex As Exception
            MsgBox(String.Format(My.Resources.MsgBox._0002, gSourceBlock.GProperty.Name, ex.Message), MsgBoxStyle.Critical)
            Return Nothing
        End Try

    End Function

End Class
End Namespace
