' Connects the page-edit form to the script running in its browser editor. Nearly every Friend
' method builds a JavaScript call, mostly on the page's WEEdFromVB object, and sends it through
' ExecJs, or through ExecGetJs when a value has to come back. Both send only while the form
' reports EditorIsReady, and they pass any exception to OEBug.Show instead of rethrowing it. The
' clipboard methods sit between the Windows clipboard and the editor. Copy stores the selected
' HTML, its links and a plain-text form in several formats. Paste takes the richest usable format,
' rewrites or sanitizes it, escapes it with ConvertJsString and inserts it.
Namespace Forms
<System.Runtime.InteropServices.ComVisible(True)> _
<System.Security.Permissions.PermissionSet(Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Friend NotInheritable Class PageEditToJs
    Implements IDisposable

    ''' <summary>
    ''' Form whose BrowserEditor receives every script and whose EditorIsReady, Selected and
    ''' PageConnection the methods read. It is set by the constructor and cleared by Dispose.
    ''' </summary>
    Private _FrmPageEdit As FrmPageEdit

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Drops only the reference; the form and its browser are left as they are.
        _FrmPageEdit = Nothing
    End Sub

    Public Sub New(ByRef frmPageEdit As FrmPageEdit)
        ' The object reference is stored in the field at construction, so later reassignment of
        ' the caller's ByRef variable is not seen here.
        _FrmPageEdit = frmPageEdit
    End Sub

    Friend Sub ExecJs(ByVal js As String)
        Try
            ' When the editor is not ready the script is dropped silently, so callers get no sign
            ' that nothing ran.
            If _FrmPageEdit.EditorIsReady Then _FrmPageEdit.BrowserEditor.InvokeScript(js)
        Catch exp As Exception
            ' The context name and the full script text are reported, and the exception stops
            ' here, so callers continue as if the call succeeded.
            OEBug.Show(exp, "ExecJs", js)
        End Try
    End Sub

    Friend Function ExecGetJs(ByVal js As String, Optional ByVal timeOut As Integer = 10) As Object
        Try
            If _FrmPageEdit.EditorIsReady _
           Then
                ' timeOut is handed unchanged to InvokeScriptWaitResult; the default is 10.
                Return _FrmPageEdit.BrowserEditor.InvokeScriptWaitResult(js, timeOut)
            End If
        Catch exp As Exception
            OEBug.Show(exp, "ExecGetJs", js)
        End Try
        ' Reached when the editor is not ready or the call threw, so a failure looks the same as a
        ' script that returned nothing.
        Return Nothing
    End Function

    Friend Sub SetDataEdit(ByVal id As String)
        ' The id goes between single quotes without ConvertJsString, so it must not contain a
        ' quote or a backslash.
        ExecJs("WEEdFromVB.SetDataEdit('" & id & "')")
    End Sub

    Friend Sub UpdateGrid()
        ExecJs("WEEdFromVB.UpdateGrid()")
    End Sub

    Friend Sub UnSelectActiveWET()
        ExecJs("WEEdFromVB.UnSelectActiveWET()")
    End Sub

    Friend Function GetCurrentSize(ByVal id As String, ByVal side As String) As String
        Dim cVal = ExecGetJs("WEEdFromVB.GetCurrentSize('" & id & "','" & side & "')")

        ' Only numeric results pass: a result of 120 gives "120", while text or Nothing (editor
        ' not ready, error) gives "".
        If IsNumeric(cVal) Then
            Return CStr(cVal)
        Else
            Return ""
        End If
    End Function

    Friend Sub LockUI()
        ExecJs("WEEdFromVB.LockUI()")
    End Sub

    Friend Sub UnLockUI()
        ExecJs("WEEdFromVB.UnLockUI()")
    End Sub

    Friend Function NOT_USED_GetCurrentDataEdit(ByVal idList As List(Of String)) As Object
        ' An empty list returns Nothing without calling the script.
        If idList.Count < 1 Then Return Nothing
        Dim jSonid = ""

        ' Ids are joined with semicolons, e.g. a, b, c becomes "a;b;c", and sent as one quoted
        ' string.
        For Each id In idList
            If jSonid <> "" Then jSonid &= ";"
            jSonid &= id
        Next

        Return ExecGetJs("WEEdFromVB.NOT_USED_GetCurrentDataEdit('" & jSonid & "')")
    End Function

    Friend Sub NOT_USED_UpdateDataEdit(ByVal idList As List(Of String))
        ' An empty list sends nothing.
        If idList.Count < 1 Then Return
        Dim jSonid = ""

        ' Same semicolon joining as NOT_USED_GetCurrentDataEdit, sent to the script's
        ' NOT_USED_UpdateDataEditInVB.
        For Each id In idList
            If jSonid <> "" Then jSonid &= ";"
            jSonid &= id
        Next

        ExecJs("WEEdFromVB.NOT_USED_UpdateDataEditInVB('" & jSonid & "')")
    End Sub

    '----------------------------------------------------------------------------------
    'Live update with children
    '----------------------------------------------------------------------------------

    Friend Sub LiveUpdateMoveElement(ByVal idjsArray As String, ByVal parentID As String, ByVal templateName As String)
        ' idjsArray is embedded as a quoted string, so the script receives text, not an array.
        ExecJs("WEEdFromVB.LiveUpdateMoveElement('" & idjsArray & "','" & parentID & "','" & templateName & "')")
    End Sub

    ''' <summary>
    ''' Overload that also passes a destination id and a side name to the same script function.
    ''' </summary>
    Friend Sub LiveUpdateMoveElement(ByVal idjsArray As String, ByVal parentID As String, ByVal templateName As String, ByVal destID As String, ByVal sideName As String)
        ExecJs("WEEdFromVB.LiveUpdateMoveElement('" & idjsArray & "','" & parentID & "','" & templateName & "','" & destID & "','" & sideName & "')")
    End Sub


    '----------------------------------------------------------------------------------
    'Live update only a node
    '----------------------------------------------------------------------------------
    Friend Sub UpdateSelectedByID(ByVal id() As String, ByVal zoneName As String)
        ' Nothing sends no call, but an empty array is still serialized and sent.
        If id Is Nothing Then Return
        ' The ids are sent as JSON text inside single quotes, and the zone name goes in double
        ' quotes.
        Dim jsonId = WebElement.Utils.JsonSerializer(id)
        ExecJs("WEEdFromVB.UpdateSelectedByID('" & jsonId & "', """ & zoneName & """)")
    End Sub

    Friend Sub UpdateElementID(ByVal oldID As String, ByVal newID As String)
        ' Sent only when both ids are non-empty.
        If Not String.IsNullOrEmpty(oldID) AndAlso Not String.IsNullOrEmpty(newID) Then ExecJs(String.Format("WEEdFromVB.LiveUpdateElementID('{0}', '{1}')", oldID, newID))
    End Sub

    Friend Sub LiveUpdateBodyTypeResize(ByVal className As String)
        ExecJs("WEEdFromVB.LiveUpdateBodyTypeResize('" & className & "')")
    End Sub

    Friend Sub ActiveSelected(ByVal zoneName As String, Optional ByVal propertyName As String = "")
        ExecJs("WEEdFromVB.ActiveSelected('" & zoneName & "','" & propertyName & "')")
    End Sub

    Friend Sub ElementShowTipInfo(ByVal id As String, ByVal message As String)
        ' Only the free-text message is escaped; the id is inserted as is.
        ExecJs("WEEdFromVB.ElementShowTipInfo('" & id & "', """ & ConvertJsString(message) & """)")
    End Sub

    Friend Sub DragToolsBoxActivated(ByVal value As Boolean)
        ' Boolean.ToString gives "True"/"False"; lowercasing turns it into the unquoted JavaScript
        ' literal true/false.
        ExecJs("WEEdFromVB.DragToolsBoxActivated(" & value.ToString.ToLower & ")")
    End Sub

    Friend Sub RestaureSnapShootText(ByVal snapShoot As PageObj.SnapShootItem.TextEdit)
        ' When the element or its property cannot be found, neither the model nor the editor is
        ' touched.
        Dim element = _FrmPageEdit.PageConnection.Page.FindElementByID(snapShoot.ElementID)

        If element IsNot Nothing Then
            Dim loc = element(snapShoot.PropertyName)

            If loc IsNot Nothing _
               Then

                ' The element's property object takes the snapshot's links and items before the
                ' editor receives the HTML rendered from the snapshot.
                loc.Links = snapShoot.LocalizableHtml.Links
                loc.Items = snapShoot.LocalizableHtml.Items

                ExecJs("WEEdFromVB.RestaureSnapShootText(""" & snapShoot.ElementID _
                       & """,""" & snapShoot.PropertyName & """,""" & ConvertJsString(snapShoot.LocalizableHtml.GetHtmlValue(element, snapShoot.PropertyName)) & """)")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Convert string for safe passing to js
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConvertJsString(ByVal value As String) As String
        ' Escapes both quote kinds with a backslash so the result fits inside either quote style:
        ' It's "x" becomes It\'s \"x\". Backslashes and line breaks are left alone, and the value
        ' must not be Nothing.
        value = value.Replace("""", "\""")
        value = value.Replace("'", "\'")
        Return value
    End Function

    Friend Sub ClipboardCut(ByVal localizableHtml As WebElement.DataType.LocalizableHtml)
        ' Delete is sent even when ClipboardCopy returned early because nothing was selected.
        ClipboardCopy(localizableHtml)
        ExecCommand("Delete", False, Nothing)
    End Sub

    ''' <summary>
    ''' Copy selected text
    ''' </summary>
    ''' <param name="localizableHtml">In WET context the localizableHtml is selected by webEditor</param>
    ''' <remarks></remarks>
    Friend Sub ClipboardCopy(ByVal localizableHtml As WebElement.DataType.LocalizableHtml)

        ' The selection is read from BaseForm.CurrentFrmPageEdit, not from the form held by this
        ' instance; with no text selection or empty HTML the clipboard is left unchanged.
        If BaseForm.CurrentFrmPageEdit.Selected.TextEdit Is Nothing OrElse String.IsNullOrEmpty(BaseForm.CurrentFrmPageEdit.Selected.TextEdit.Html) Then Return

        '-------------------------------------------------------------------------
        'Serialize Link linked to selected HTML
        Dim links As New Dictionary(Of String, WebElement.LinksManager.Link)

        ' Only links whose oelink marker appears in the selected HTML are carried along, so
        ' copying a fragment takes just the links it uses.
        For Each link In localizableHtml.Links.Values
            If BaseForm.CurrentFrmPageEdit.Selected.TextEdit.Html.Contains(WebElement.DataType.LocalizableHtml.CreateOelink(link.ID)) _
               Then

                links.Add(link.ID, link)
            End If
        Next

        '-------------------------------------------------------------------------
        'Set clipboard data
        Dim clipboardData As New DataObject()

        ' OEHtml and OEHtmlLinks let PasteOEHtml rebuild the links; the plain-text and HTML
        ' formats serve other targets.
        clipboardData.SetData("OEHtml", BaseForm.CurrentFrmPageEdit.Selected.TextEdit.Html)
        clipboardData.SetData("OEHtmlLinks", links)
        ' Each tag becomes one space, non-greedily: "<b>Hi</b> there" becomes " Hi  there".
        clipboardData.SetText(Text.RegularExpressions.Regex.Replace(BaseForm.CurrentFrmPageEdit.Selected.TextEdit.Html, "<.*?>", " "))
        clipboardData.SetData(DataFormats.Html, BaseForm.CurrentFrmPageEdit.Selected.TextEdit.Html)

        Clipboard.SetDataObject(clipboardData)

    End Sub

    ''' <summary>
    ''' Delete selected text
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub DeleteSelectedText()
        ExecCommand("Delete", False, Nothing)
    End Sub

    ''' <summary>
    ''' Paste OEHtml and update links
    ''' </summary>
    ''' <param name="dataObject"></param>
    ''' <param name="element"></param>
    ''' <param name="propertyName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PasteOEHtml(ByVal dataObject As IDataObject, ByVal element As WebElement.Elements.ElementBase, ByVal propertyName As String) As String
        ' When the element has no such property the result is an empty string, which
        ' ClipboardPaste still inserts.
        Dim localizableHtml = element(propertyName)

        If localizableHtml IsNot Nothing Then
            Dim html As String = CStr(dataObject.GetData("OEHtml"))
            Dim links As Dictionary(Of String, WebElement.LinksManager.Link) = DirectCast(dataObject.GetData("OEHtmlLinks"), Dictionary(Of String, WebElement.LinksManager.Link))

            ' With no links, the HTML is returned untouched and not parsed.
            If links.Count > 0 Then
                'Change oelink because ID is changed in clipboard
                Dim doc As New HtmlAgilityPack.HtmlDocument()
                doc.LoadHtml(html)

                ' SelectNodes returns null when nothing matches, hence the check before the loop.
                Dim nodeCol = doc.DocumentNode.SelectNodes("//img | //a")
                If nodeCol IsNot Nothing Then
                    For Each node In nodeCol
                        Dim attribut As String = String.Empty

                        ' The XPath yields only img and a nodes, so attribut is always src or
                        ' href.
                        Select Case node.Name.ToLower()
                            Case "img"
                                attribut = "src"
                            Case "a"
                                attribut = "href"
                        End Select

                        Dim link = WebElement.DataType.LocalizableHtml.ConvertHtmlLinkToLink(node.GetAttributeValue(attribut, String.Empty), links)

                        If link IsNot Nothing Then
                            ' The copied link is cloned and given a new ID, so each paste, even of
                            ' the same fragment twice, makes its own link on the target, and the
                            ' source link is left unchanged.
                            link = Serialization.Clone(link)
                            link.NewID()
                            ' The attribute is rewritten to an oelink naming the new link, the
                            ' target element and the property, and the link is then registered on
                            ' that property.
                            node.SetAttributeValue(attribut, WebElement.DataType.LocalizableHtml.CreateOelink(link.ID, element.ID, propertyName))
                            localizableHtml.AddLink(link)
                        End If
                    Next
                End If

                ' Returns the re-serialized document with the rewritten attributes.
                Return doc.DocumentNode.OuterHtml
            Else
                Return html
            End If
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Get brute text from clipboards
    ''' </summary>
    ''' <param name="dataObject"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PasteBruteText(ByVal dataObject As IDataObject) As String
        ' UnicodeText is preferred over Text; with neither present the result is an empty string.
        Dim bruteText As String = String.Empty

        If dataObject.GetDataPresent(DataFormats.UnicodeText) Then
            bruteText = CStr(dataObject.GetData(DataFormats.UnicodeText))
        ElseIf dataObject.GetDataPresent(DataFormats.Text) Then
            bruteText = CStr(dataObject.GetData(DataFormats.Text))
        End If

        'Html encode
        bruteText = Web.HttpUtility.HtmlEncode(bruteText)

        '1 et un seul saut de ligne entre deux texte
        Dim regex As New System.Text.RegularExpressions.Regex("([^>\r\n]?)(\r\n|\n\r|\r|\n)")
        ' Adds "&nbsp;<br />" before every line break and keeps the break itself. CRLF and LFCR
        ' each count as one break. "a\r\nb" becomes "a&nbsp;<br />\r\nb", and "a\n\nb" gets two
        ' <br /> tags.
        bruteText = regex.Replace(bruteText, "$1&nbsp;<br />$2")

        ' espaces en trop
        Dim RegExp As New System.Text.RegularExpressions.Regex("\s+", System.Text.RegularExpressions.RegexOptions.Multiline)
        ' Turns the line breaks kept above, and any run of spaces or tabs, into one space.
        ' "a&nbsp;<br />\r\nb" ends as "a&nbsp;<br /> b", so line layout comes only from the <br
        ' /> tags.
        bruteText = RegExp.Replace(bruteText, " ")

        Return bruteText
    End Function

    ''' <summary>
    ''' Insert Non Breaking Space
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub InsertNonBreakingSpace()
        ' Calls document.execCommand directly rather than WEEdFromVB.ExecCommand, so any selection
        ' is first removed and then replaced by one &nbsp;.
        ExecJs("document.execCommand('Delete')")
        ExecJs("WEEdFromVB.InsertHtml('&nbsp;')")
    End Sub

    ''' <summary>
    ''' Paste HTML or brute text frrom OEHtml, HTML text or unicode from clipboards
    ''' </summary>
    ''' <param name="element">Element is updated WebElement.Elements.ElementBase</param>
    ''' <param name="propertyName">Updated property name</param>
    ''' <remarks></remarks>
    Friend Sub ClipboardPaste(ByVal element As WebElement.Elements.ElementBase, ByVal propertyName As String)
        ' Order of choice: this editor's own format with its links, then HTML if accepted and
        ' still non-empty after sanitizing, else plain text.
        Dim clipboardData As IDataObject = Clipboard.GetDataObject()

        ' Both custom formats must be present; OEHtml alone falls through to the HTML or
        ' plain-text paths.
        If clipboardData.GetDataPresent("OEHtml") And clipboardData.GetDataPresent("OEHtmlLinks") Then
            'Paste OEHTML
            ExecJs("WEEdFromVB.InsertHtml(""" & ConvertJsString(PasteOEHtml(clipboardData, element, propertyName)) & """)")
            Return
        End If

        If clipboardData.GetDataPresent(DataFormats.Html) Then
            Dim msgReturn As Modules.ModMsgBox.MsgBoxReturn

            ' When no answer is stored, the user is asked. Ticking the checkbox stores the answer
            ' (YesAll / NoAll share the numbers of the rich box's Yes / No), and later pastes skip
            ' the question.
            If zenleTro.Tools.Common.ApplicationConfig.AutoMsgboxFormatHtml = Modules.ModMsgBoxRich.EnuAutoMsgBoxYesNo.Manual Then
                Dim frmMsg As New FrmRichMsgBox(Modules.ModMsgBoxRich.MsgBoxRichType.CheckYesNo, "", My.Resources.Text.MsgBox._0267, "Ne plus me poser la question.", FrmRichMsgBox.EnuRichMsgBoxImageType.Question, "", "", "")
                ' Any answer other than Yes counts as No.
                msgReturn = If(frmMsg.ReponseReturn = Modules.ModMsgBoxRich.MsgBoxRichReturn.Yes, Modules.ModMsgBox.MsgBoxReturn.Yes, Modules.ModMsgBox.MsgBoxReturn.No)

                If frmMsg.CheckBox.Checked Then
                    zenleTro.Tools.Common.ApplicationConfig.AutoMsgboxFormatHtml = CType(frmMsg.ReponseReturn, Modules.ModMsgBoxRich.EnuAutoMsgBoxYesNo)
                End If
            Else
                ' A stored NoAll, or any value other than YesAll, counts as No without asking.
                msgReturn = If(zenleTro.Tools.Common.ApplicationConfig.AutoMsgboxFormatHtml = Modules.ModMsgBoxRich.EnuAutoMsgBoxYesNo.YesAll, Modules.ModMsgBox.MsgBoxReturn.Yes, Modules.ModMsgBox.MsgBoxReturn.No)
            End If

            If msgReturn = Modules.ModMsgBox.MsgBoxReturn.Yes Then
                'Paste HTML
                Dim html As String = CStr(clipboardData.GetData(DataFormats.Html))

                ' Each character becomes one byte via Asc, and the bytes are decoded as UTF-8, so
                ' UTF-8 text read as single-byte characters is rejoined: "Ã©" becomes "é".
                html = ConvertAscToUTF8(html)
                ' Uses the sanitizer's default rules, which remove elements and attributes it does
                ' not allow, such as script.
                html = New Ganss.Xss.HtmlSanitizer().Sanitize(html)

                ' When sanitizing leaves nothing, the code falls through to the plain-text paste.
                If Not String.IsNullOrEmpty(html) Then
                    ExecJs("WEEdFromVB.InsertHtml(""" & ConvertJsString(html) & """)")
                    Return
                End If
            End If
        End If

        'Paste brute
        ExecJs("WEEdFromVB.InsertHtml(""" & ConvertJsString(PasteBruteText(clipboardData)) & """)")

    End Sub

    Private Function ConvertAscToUTF8(ByVal text As String) As String
        ' For an empty string GetUpperBound is -1, so the byte array is empty and "" is returned.
        Dim chr As Char() = CType(text, Char())
        Dim byt(chr.GetUpperBound(0)) As Byte

        For i = 0 To chr.GetUpperBound(0)
            byt(i) = CByte(Asc(chr(i)))
        Next

        Return System.Text.UTF8Encoding.UTF8.GetString(byt)
    End Function
    '-------------------------------------------------------------------------------------------
    'Native browser comportement
    '-------------------------------------------------------------------------------------------
    Friend Sub QueryCommandValue(ByVal command As String)
        ' Goes through ExecJs, so any value the script computes is not returned here.
        ExecJs("WEEdFromVB.QueryCommandValue(""" & command & """)")
    End Sub

    Friend Sub ExecCommand(ByVal command As String, ByVal userInterface As Boolean, ByVal value As String, Optional ByVal saveChange As Boolean = True)
        ' A Nothing value concatenates as an empty string: ExecCommand("Delete", False, Nothing)
        ' sends WEEdFromVB.ExecCommand("Delete",false,"",true).
        ExecJs("WEEdFromVB.ExecCommand(""" & command & """," & userInterface.ToString().ToLower() & ",""" & value & """," & saveChange.ToString.ToLower & ")")
    End Sub

    Friend Sub InsertImage(ByVal src As String, ByVal style As String, ByVal alt As String)
        ' Missing style and alt become empty strings; src is inserted as given.
        If style Is Nothing Then style = ""
        If alt Is Nothing Then alt = ""
        ExecJs(String.Format("WEEdFromVB.InsertImage(""{0}"", ""{1}"", ""{2}"")", src, style, alt))
    End Sub
    '-------------------------------------------------------------------------------------------
    'Live update
    '-------------------------------------------------------------------------------------------
    Friend Sub LiveUpdateCssClass(ByVal jsCss As List(Of WebElement.StylesManager.StylesJsCssBlock), ByVal stylesID As String)
        For Each block In jsCss
            ' One script call per block; only CssValue has its double quotes escaped.
            ExecJs("WEEdFromVB.LiveUpdateCssClass(""" & stylesID & """,""" & block.SelectorAdd & """,""" & block.SelectorTest & """,""" & block.CssValue.Replace("""", "\""") & """)")
        Next
    End Sub

    Friend Sub LiveUpdateAddElement(ByVal id As String, ByVal parentID As String, ByVal templateName As String, ByVal dropType As String, ByVal destId As String)
        ExecJs("WEEdFromVB.LiveUpdateAddElement(""" & id & """,""" & parentID & """,""" & templateName & """,""" & dropType & """,""" & destId & """)")
    End Sub

    Friend Sub LiveUpdateDeleteElement(ByVal element As WebElement.Elements.ElementBase)
        ExecJs("WEEdFromVB.LiveUpdateDeleteElement(""" & element.ID & """)")
    End Sub

    Friend Sub UpdateResize(ByVal id As String, ByVal upDataEdit As Boolean)
        ExecJs("WEEdFromVB.UpdateResize(""" & id & """," & upDataEdit.ToString.ToLower & ")")
    End Sub

    Friend Sub UpdateDrag(ByVal id As String, ByVal upDataEdit As Boolean)
        ExecJs("WEEdFromVB.UpdateDrag(""" & id & """," & upDataEdit.ToString.ToLower & ")")
    End Sub

    Friend Sub LiveUpdateHtmlElement(ByVal element As WebElement.Elements.ElementBase)
        ' XBody elements are never refreshed this way.
        If element.IsXBody Then Return
        ' The zone name is read from the form's current selection at call time, not passed by the
        ' caller.
        ExecJs("WEEdFromVB.LiveUpdateHtmlElement(""" & element.ID & """,""" & _FrmPageEdit.Selected.ZoneName & """)")
    End Sub

    Friend Sub LiveUpdateHtmlElement(ByVal elements As List(Of WebElement.Elements.ElementBase))
        ' Same rule per element, with one script call for each element that is not XBody.
        For Each Element In elements
            If Not Element.IsXBody Then _
            ExecJs("WEEdFromVB.LiveUpdateHtmlElement(""" & Element.ID & """,""" & _FrmPageEdit.Selected.ZoneName & """)")
        Next
    End Sub

    ''' <summary>
    ''' Live update of property powered by LocalizableHtml
    ''' </summary>
    ''' <param name="id"></param>
    ''' <param name="filter"></param>
    ''' <param name="propertyName">propertyName must be JSON LocalizableHtml string from property</param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Friend Sub LiveUpdateHtmlProperty(ByVal id As String, ByVal filter As String, ByVal propertyName As String, ByVal value As String)
        ' All four values go between double quotes without escaping, so value must already be
        ' valid inside a JavaScript double-quoted string.
        ExecJs("WEEdFromVB.LiveUpdateHtmlProperty(""" & id & """,""" & filter & """,""" & propertyName & """,""" & value & """)")
    End Sub

    Friend Sub AddClass(ByVal id As String, ByVal className As String, Optional ByVal zoneName As String = "BaseDiv")
        ' zoneName defaults to "BaseDiv", as it does for RemoveClass and ReplaceClass.
        ExecJs("WEEdFromVB.ElementAddClass(""" & id & """,""" & className & """,""" & zoneName & """)")
    End Sub

    Friend Sub RemoveClass(ByVal id As String, ByVal className As String, Optional ByVal zoneName As String = "BaseDiv")
        ExecJs("WEEdFromVB.ElementRemoveClass(""" & id & """,""" & className & """,""" & zoneName & """)")
    End Sub

    Friend Sub ReplaceClass(ByVal id As String, ByVal oldClassName As String, ByVal newClassName As String, Optional ByVal zoneName As String = "BaseDiv")
        ExecJs("WEEdFromVB.ElementReplaceClass(""" & id & """,""" & oldClassName & """,""" & newClassName & """,""" & zoneName & """)")
    End Sub

    Friend Sub UpdateAllZIndex()
        ' Sends one call per element in GetElementsCache(False), each with the element's
        ' RenderZindex.
        For Each Element In _FrmPageEdit.PageConnection.Page.GetElementsCache(False)

            ' RenderZindex is inserted without quotes, so the script receives it as a literal
            ' value.
            ExecJs("WEEdFromVB.UpdateZIndex('" & Element.ID & "'," & Element.RenderZindex() & ")")
        Next
    End Sub

    Friend Sub AlignRelative(ByVal type As Integer, ByVal value As String)
        ' type is sent as an unquoted integer and value as a single-quoted string.
        ExecJs("WEEdFromVB.ElementAlignRelative(" & type & ",'" & value & "')")
    End Sub

    Friend Sub AlignLeft()
        ' The Align methods pass no ids; the script side decides which elements they move.
        ExecJs("WEEdFromVB.ElementAlignLeft()")
    End Sub

    Friend Sub AlignRight()
        ExecJs("WEEdFromVB.ElementAlignRight()")
    End Sub

    Friend Sub AlignVMiddle()
        ExecJs("WEEdFromVB.ElementAlignVMiddle()")
    End Sub

    Friend Sub AlignTop()
        ExecJs("WEEdFromVB.ElementAlignTop()")
    End Sub

    Friend Sub AlignBottom()
        ExecJs("WEEdFromVB.ElementAlignBottom()")
    End Sub

    Friend Sub AlignHMiddle()
        ExecJs("WEEdFromVB.ElementAlignHMiddle()")
    End Sub

    Friend Sub AlignTopSpace()
        ExecJs("WEEdFromVB.ElementAlignTopSpace()")
    End Sub

    Friend Sub AlignLeftSpace()
        ExecJs("WEEdFromVB.ElementAlignLeftSpace()")
    End Sub

End Class
End Namespace
