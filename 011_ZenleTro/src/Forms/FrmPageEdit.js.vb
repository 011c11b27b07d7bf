' Connects calls arriving from the page editor's script side to a WinForms FrmPageEdit window and
' to the page model it holds in PageConnection.Page. A PageEditFromJs instance keeps one form
' reference. Most public methods first check FrmPageEditIsReady, then either read the page
' directly or marshal work to the form's UI thread. They use Invoke when the caller must wait for
' the result, and BeginInvoke when the work can run later. Edits to the page are wrapped in Before
' and After snapshot calls on the form so that each change becomes one undo step. The new state is
' then pushed back through ToJS or the form's live-update helpers. Failures go through TrapError,
' which moves to the UI thread before showing the bug dialog.
Imports System.Drawing
Imports System.IO
Imports System.Web
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports zenleTro.WebElement.Common.TemplateLine
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Elements
Imports zenleTro.Controls
Imports zenleTro.WebElement
Imports zenleTro.Tools.Common
Imports zenleTro.Tools.Frm
Imports zenleTro.Modules

Namespace Forms

    ''' <summary>
    ''' Holds a borrowed reference to one FrmPageEdit and never owns it: Dispose only clears the
    ''' field and leaves the form alone. After Dispose, every method guarded by FrmPageEditIsReady
    ''' returns its empty default.
    ''' </summary>
    Public NotInheritable Class PageEditFromJs
        Implements IDisposable

        ''' <summary>
        ''' Shared by every member. Queued UI-thread callbacks read it again when they run, so a few
        ''' of them check it for Nothing once more.
        ''' </summary>
        Private _FrmPageEdit As FrmPageEdit = Nothing

        ''' <summary>
        ''' Drops the form reference so queued work and later calls see Nothing, and the form itself
        ''' stays open.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            _FrmPageEdit = Nothing
        End Sub

        ''' <summary>
        ''' The ByRef parameter is only read and copied into the field, so the caller's variable is
        ''' never changed.
        ''' </summary>
        Friend Sub New(ByRef frmPageEdit As FrmPageEdit)
            _FrmPageEdit = frmPageEdit
        End Sub

        ''' <summary>
        ''' Can be called from any thread. Off the UI thread the report is queued with BeginInvoke
        ''' and the caller returns at once, so the dialog appears later. On the UI thread it is
        ''' shown straight away, before this call returns.
        ''' </summary>
        Public Sub TrapError(ByVal ex As Exception, Optional ByVal infosParams As String = "")
            If _FrmPageEdit.InvokeRequired Then
                _FrmPageEdit.BeginInvoke(New Action(Of Exception, String)(AddressOf _TrapError), ex, infosParams)
                Exit Sub
            Else
                _TrapError(ex, infosParams)
            End If
        End Sub

        ''' <summary>
        ''' Always runs on the form's thread. It tags the report with this class name and passes the
        ''' extra text, such as an element id, through to the dialog.
        ''' </summary>
        Private Sub _TrapError(ByVal ex As Exception, ByVal infosParams As String)
            OEBug.Show(ex, "PageEditFromJs", infosParams)
        End Sub

        ''' <summary>
        ''' Invoke and BeginInvoke need a created window handle, and a closing form must not start
        ''' new work. Both are tested here, together with the null reference left by Dispose.
        ''' </summary>
        Private Function FrmPageEditIsReady() As Boolean
            If _FrmPageEdit IsNot Nothing AndAlso _FrmPageEdit.IsHandleCreated AndAlso _FrmPageEdit.IsClosing = False Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Resource lookups on a thread use that thread's CurrentUICulture. Calling this first on a
        ''' worker thread makes GetLocalizedString answer in the configured language. The culture is
        ''' only replaced when its name differs.
        ''' </summary>
        Public Sub IniThreadCulture()
            If Threading.Thread.CurrentThread.CurrentUICulture.Name.Equals(ApplicationConfig.Culture) = False Then
                Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(ApplicationConfig.Culture)
            End If
        End Sub

        ''' <summary>
        ''' Returns True only in builds compiled with the DEBUG constant. Otherwise the conditional
        ''' block is left out and the method returns False.
        ''' </summary>
        Public Function IsDebug() As Boolean
#If DEBUG Then
            Return True
#End If
            Return False
        End Function

        ''' <summary>
        ''' Retourne 0 pour une page montuture
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>EZplatform.Editor</remarks>
        Public Function GetPageTemplateLevel() As Integer
            ' Exit Function in an Integer function yields 0, so a form that isn't ready gives the
            ' same value as the case described in the summary.
            If FrmPageEditIsReady() = False Then Exit Function
            Return _FrmPageEdit.PageConnection.Page.TemplateLevel
        End Function

        ''' <summary>
        ''' Retourne la couleur du background au format HTML. EZplatform.Editor
        ''' </summary>
        ''' <returns>Exemple #ffffff</returns>
        ''' <remarks></remarks>
        Public Function GetBackColor() As String
            ' Reads the BackColor property directly, without the ready check, because no handle is
            ' needed. ColorTranslator.ToHtml may give a color name for a named color instead of a
            ' #rrggbb string.
            Return ColorTranslator.ToHtml(_FrmPageEdit.BackColor)
        End Function

        ''' <summary>
        ''' Nettoie athèmatiquement l'html
        ''' </summary>
        ''' <param name="html"></param>
        ''' <returns></returns>
        ''' <remarks>InnerEditor</remarks>
        Public Function CleanHtmlEditor(ByVal html As String) As String
            ' Does not touch the form, so it works whether or not the editor is ready. The
            ' cleaning rules live entirely in LocalizableHtml.HtmlImport.
            Return DataType.LocalizableHtml.HtmlImport(html)
        End Function

        ''' <summary>
        ''' Nettoie fortement l'html
        ''' </summary>
        ''' <param name="html"></param>
        ''' <returns></returns>
        ''' <remarks>InnerEditor</remarks>
        Public Function RemoveHtmlFormat(ByVal html As String) As String
            ' A stronger pass than CleanHtmlEditor, done by LocalizableHtml.RemoveFormat. It also
            ' works without the form.
            Return DataType.LocalizableHtml.RemoveFormat(html)
        End Function

        ''' <summary>
        ''' Switches the embedded browser's own navigation permission. The script can turn it on
        ''' around a deliberate page change and turn it off again afterwards.
        ''' </summary>
        Public Sub AllowNavigation(value As Boolean)
            If FrmPageEditIsReady() = False Then Exit Sub
            _FrmPageEdit.BrowserEditor.AuthorizeNavigation = value
        End Sub

        ''' <summary>
        ''' Retourne une liste de WebElement à un Json
        ''' </summary>
        ''' <param name="idjsArray"></param>
        ''' <returns>JSON : Properties|Styles*</returns>
        ''' <remarks></remarks>
        Public Function GetJsonDataEdit(ByVal idjsArray As String) As String
            ' idjsArray is a JSON array of element ids. Ids that aren't found are skipped
            ' silently. For example, ["a","zz"] where only "a" exists yields data for one element.
            Try
                If FrmPageEditIsReady() = False Then Return String.Empty
                Dim lstElement As List(Of ElementBase)
                ' A JSON text that doesn't describe a string array makes the deserializer fail.
                ' The Catch below then reports the error and the method returns an empty string.
                Dim lstId() As String = CType(WebElement.Utils.JsonDeSerializer(idjsArray, GetType(String())), String())
                ' An empty array ([]) means "everything": the whole element cache is used instead
                ' of a lookup per id.
                If lstId.Length > 0 Then
                    lstElement = New List(Of ElementBase)
                    For Each Id As String In lstId
                        Dim element As ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(Id)
                        If element IsNot Nothing Then lstElement.Add(element)
                    Next
                Else
                    lstElement = _FrmPageEdit.PageConnection.Page.GetElementsCache(False)
                End If
                ' The page serializes the chosen elements into the Properties|Styles JSON that the
                ' script consumes.
                Return _FrmPageEdit.PageConnection.Page.GetJsonDataEdit(lstElement)

            Catch ex As Exception
                TrapError(ex)
            End Try
            Return String.Empty
        End Function

        ''' <summary>Envoir à javascript la nouvelle valeur du Data Template Line</summary>
        ''' <param name="childFirstid">childfirstid (string)</param>
        ''' <param name="type">type (int) (1=Halign - 2=Valign)</param>
        ''' <param name="value">value (string)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function UpdateTemplateLine(ByVal childFirstid As String, ByVal type As Integer, ByVal value As String) As String
            ' Runs on the calling thread without the ready check or a Try, so any exception goes
            ' back to the caller. The type code picks the axis: 1 sets HAlign, 2 sets VAlign, and
            ' any other code changes nothing but still returns the current class.
            Dim element As ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(childFirstid)
            If element IsNot Nothing AndAlso element.TemplateLine IsNot Nothing Then
                Select Case type
                    Case 1
                        ' The string is converted numerically to the enum, so the script must send
                        ' the member's number as text, for example "2", not a member name.
                        element.TemplateLine.HAlign = CType(value, EnuHAlign)
                    Case 2
                        element.TemplateLine.VAlign = CType(value, EnuVAlign)
                End Select
                ' Returns the CSS class text for the updated line so the script can apply it. An
                ' empty string means the element or its template line is missing.
                Return element.GetClassTemplateLine(element.TemplateLine)
            End If
            Return String.Empty
        End Function

        ''' <summary>
        ''' Returns a tiny JSON literal. For example, with GridWidth 10 and GridHeight 20 it returns
        ''' "[10,20]". It returns "false" when the grid is off and an empty string when the form
        ''' isn't ready, so the script must handle all three.
        ''' </summary>
        Public Function GetGrid() As String
            If FrmPageEditIsReady() = False Then
                Return String.Empty
            Else
                If _FrmPageEdit.PageConnection.Page.GridActivate Then
                    Return "[" & _FrmPageEdit.PageConnection.Page.GridWidth & "," & _FrmPageEdit.PageConnection.Page.GridHeight & "]"
                Else
                    Return "false"
                End If
            End If
        End Function

        ''' <summary>
        ''' Chargement d'une chaine à un Json
        ''' </summary>
        ''' <param name="name"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetLocalizedString(ByVal name As String) As String
            ' ResourceManager.GetString uses the calling thread's UI culture and returns Nothing
            ' for an unknown key. IniThreadCulture should run on that thread first.
            Return My.Resources.Text.JsEditor.ResourceManager.GetString(name)
        End Function

        ''' <summary>
        ''' Retourne le code html de la page
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Render() As String
            ' Produces the full page as editor markup with stylesheets linked as external files.
            ' The wait text is updated before the render, which may take time.
            Try
                If FrmPageEditIsReady() = False Then Return String.Empty
                Wait.SetText2(My.Resources.Text.Wait._0176, True)
                Return _FrmPageEdit.PageConnection.Page.Render(WebElement.Page.EnuTypeRenderMode.Editor, WebElement.Page.EnuIncludeCssType.ExternalFiles, 1)
            Catch ex As Exception
                TrapError(ex)
            End Try
            ' Reached only after the Catch has reported an error. Assigning to the function name
            ' sets the empty result.
            Render = String.Empty
        End Function

        ''' <summary>
        ''' Builds a read-only source view in two columns. The left &lt;pre&gt; holds the line
        ''' numbers 1..n and the right one holds the encoded markup. The number comes from the
        ''' script and is cast straight to EnuTypeRenderMode.
        ''' </summary>
        Public Function RenderSource(ByVal typeRenderMode As Int16) As String
            If FrmPageEditIsReady() = False Then Return String.Empty
            Dim valueString As New System.Text.StringBuilder()
            Dim renderText As String = _FrmPageEdit.PageConnection.Page.Render(CType(typeRenderMode, WebElement.Page.EnuTypeRenderMode), WebElement.Page.EnuIncludeCssType.ExternalFiles, 1)
            ' Encoding comes first, so tags show as text inside <pre><code> and are not parsed by
            ' the viewer. For example, <div> becomes &lt;div&gt;.
            renderText = HttpUtility.HtmlEncode(renderText)
            valueString.AppendLine("<div class='Left'>")
            valueString.AppendLine("<pre>")
            Dim ln As Integer = 1
            ' Only the count of pieces is used. Text with three CR+LF-separated lines produces the
            ' numbers 1, 2 and 3. Lines broken by a bare LF are not split by vbNewLine.
            For Each line As String In Split(renderText, vbNewLine)
                valueString.AppendLine(ln)
                ln += 1
            Next
            valueString.AppendLine("</pre>")
            valueString.AppendLine("</div>")
            valueString.AppendLine("<div class='Right'>")
            valueString.AppendLine("<pre><code>")
            valueString.AppendLine(renderText)
            valueString.AppendLine("</code></pre>")
            valueString.AppendLine("</div>")
            Return valueString.ToString
        End Function


        ''' <summary>
        ''' Retourne le code html d'un élément
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RenderElement(ByVal id As String) As String
            ' An unknown id is turned into an exception with a localized message, so the user sees
            ' the bug dialog and the caller still gets an empty string.
            Try
                If FrmPageEditIsReady() = False Then Return String.Empty
                Dim el As WebElement.Elements.ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(id)
                If el IsNot Nothing Then
                    Return el.ToHtml(WebElement.Page.EnuTypeRenderMode.Editor)
                Else
                    Throw New Exception(String.Format(My.Resources.Text.MsgBox._0151, id, vbNewLine))
                End If
            Catch ex As Exception
                TrapError(ex)
            End Try
            Return String.Empty
        End Function

        ''' <summary>
        ''' Retourne le code html d'un élément
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RenderTemplate(ByVal id As String, ByVal templateName As String) As String
            ' Same lookup and error path as RenderElement. Only the named template of the element
            ' is rendered, not the whole element.
            Try
                If FrmPageEditIsReady() = False Then Return String.Empty
                Dim el As WebElement.Elements.ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(id)
                If el IsNot Nothing Then
                    Return el.TemplateToHtml(WebElement.Page.EnuTypeRenderMode.Editor, templateName)
                Else
                    Throw New Exception(String.Format(My.Resources.Text.MsgBox._0151, id, vbNewLine))
                End If
            Catch ex As Exception
                TrapError(ex)
            End Try
            Return String.Empty
        End Function

        ''' <summary>
        ''' Retourne le chemin du fichier javascript pour l'édition
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function EditorModJSPath() As String
            ' The path comes from WebElement.Utils. On failure the error is reported and the
            ' function-name assignment below returns an empty string.
            Try
                Return WebElement.Utils.EditorModJSPath()
            Catch ex As Exception
                TrapError(ex)
            End Try
            EditorModJSPath = String.Empty
        End Function

        ''' <summary>
        ''' Retourne le chemin du fichier css pour l'édition
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function EditorModCSSPath() As String
            ' Same pattern as EditorModJSPath, for the stylesheet the editor loads.
            Try
                Return WebElement.Utils.EditorModCSSPath()
            Catch ex As Exception
                TrapError(ex)
            End Try
            EditorModCSSPath = String.Empty
        End Function

        ''' <summary>
        ''' Enregistre les modifications apportés par le javascript vers la fenetre pageEdit
        ''' </summary>
        ''' <param name="id">id de l'élément</param>
        ''' <param name="propertyName">Nom de la propriété</param>
        ''' <param name="oldHtml">Ancien code html (avant les modifications)</param>
        ''' <param name="newHtml">Nouveau code html (aprés les modifications)</param>
        ''' <remarks></remarks>
        Public Sub UpdateTextEdit(ByVal id As String, ByVal propertyName As String, ByVal oldHtml As String, ByVal newHtml As String)
            ' Applies text typed in the browser to the element's localizable property. The
            ' property is looked up by name on the element. An unknown element or a property that
            ' yields Nothing is ignored without a message.
            Try
                If FrmPageEditIsReady() = False Then Exit Sub
                Dim el As WebElement.Elements.ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(id)
                If el IsNot Nothing Then
                    Dim text As LocalizableHtml = el.ItemProperty(propertyName)
                    If text IsNot Nothing Then
                        ' The Before snapshot must be taken while the text still holds its old
                        ' value. Moving it after SetHtmlValue would record the new value twice and
                        ' the undo step would restore nothing.
                        _FrmPageEdit.AddSnapShootTextEdit(Tools.Enu.EnuSnapShootType.Before, id, propertyName, text)

                        ' The HTML is stored for the page's culture, so other cultures of the same
                        ' property keep their own values.
                        text.SetHtmlValue(newHtml, el.Page.Culture)

                        _FrmPageEdit.AddSnapShootTextEdit(Tools.Enu.EnuSnapShootType.After, id, propertyName, text)
                    End If
                End If
            Catch ex As Exception
                TrapError(ex, id)
            End Try
        End Sub

        ''' <summary>
        ''' Only raises the form's modified flag. It is set from the calling thread without
        ''' marshaling.
        ''' </summary>
        Public Sub PageUpdated()
            Try
                If FrmPageEditIsReady() = False Then Exit Sub
                _FrmPageEdit.PageUpdated = True
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Returns the clipboard's plain text HTML-encoded, so it can be inserted as text. For
        ''' example, "&lt;b&gt;" comes back as "&amp;lt;b&amp;gt;". It returns an empty string when
        ''' the clipboard holds no text.
        ''' </summary>
        Public Function GetClipboardText() As String
            Dim iData As IDataObject = Clipboard.GetDataObject()
            Dim text As String = String.Empty
            If iData.GetDataPresent(DataFormats.Text) Then
                text = CType(iData.GetData(DataFormats.Text), String)
            End If
            Return HttpUtility.HtmlEncode(text)
        End Function

        ''' <summary>
        ''' Ajout d'un snapShoot pour l'edition d'un textEdit
        ''' </summary>
        ''' <param name="snapShootType"></param>
        ''' <param name="elementID"></param>
        ''' <param name="propertyName"></param>
        ''' <param name="html"></param>
        ''' <remarks></remarks>
        Public Sub AddSnapShootTextEdit(ByVal snapShootType As Int32, ByVal elementID As String, ByVal propertyName As String, ByVal html As String)
            ' Lets the script record one half of a text-edit undo step by itself. The integer is
            ' cast to EnuSnapShootType, and the snapshot holds the property's current text object.
            If FrmPageEditIsReady() = False Then Exit Sub
            Dim el As WebElement.Elements.ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(elementID)
            If el IsNot Nothing Then
                Dim text As LocalizableHtml = el.ItemProperty(propertyName)
                If text IsNot Nothing Then
                    _FrmPageEdit.AddSnapShootTextEdit(CType(snapShootType, Tools.Enu.EnuSnapShootType), elementID, propertyName, text)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Retourne le titre d'un lien dans un texteEdit
        ''' </summary>
        ''' <param name="href"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTextEditLinkValue(href As String) As String
            ' Turns an href found in edited text back into a site Link and returns its shortened
            ' relative display. It returns "?" when the href doesn't resolve to a link and an
            ' empty string when the form isn't ready.
            If FrmPageEditIsReady() = False Then Return String.Empty
            Dim link As WebElement.LinksManager.Link = LocalizableHtml.ConvertHtmlLinkToLink(_FrmPageEdit.PageConnection.Page, href)
            If link IsNot Nothing Then
                Return WebElement.LinksManager.Link.GetShortenDisplay(link.GetRelativeLink(_FrmPageEdit.PageConnection.Page, Nothing, False))
            Else
                Return "?"
            End If
        End Function

        Public Function GetSelectedZoneParams() As String()
            ' Returns [zoneName, propertyName] of the current selection. When the form isn't ready
            ' it falls back to the BaseDiv zone with no property, the same zone name used
            ' elsewhere in this class.
            If FrmPageEditIsReady() = False Then Return {"BaseDiv", ""}
            Return {_FrmPageEdit.Selected.ZoneName, _FrmPageEdit.Selected.PropertyName}
        End Function

        ''' <summary>
        ''' Sélection d'éléments
        ''' </summary>
        ''' <param name="idjsArray"></param>
        ''' <param name="zoneName"></param>
        ''' <param name="propertyName"></param>
        ''' <param name="textEditData"></param>
        ''' <remarks></remarks>
        Public Sub SelectElements(ByVal idjsArray As String, ByVal zoneName As String, ByVal propertyName As String, ByVal textEditData As String)
            If FrmPageEditIsReady() = False Then Exit Sub
            ' Invoke blocks the caller until the selection has been applied on the UI thread, so
            ' the script sees the new selection as soon as this call returns.
            _FrmPageEdit.Invoke(New Action(Of String, String, String, String)(AddressOf _SelectElements), idjsArray, zoneName, propertyName, textEditData)
        End Sub

        ''' <summary>
        ''' Nothing for idjsArray becomes an empty id list. The following steps only run when
        ''' InternalSelectElements returns True.
        ''' </summary>
        Private Sub _SelectElements(ByVal idjsArray As String, ByVal zoneName As String, ByVal propertyName As String, ByVal textEditData As String)
            Try
                Dim lstId As String()
                lstId = New String() {}
                If idjsArray IsNot Nothing Then
                    lstId = CType(WebElement.Utils.JsonDeSerializer(idjsArray, GetType(String())), String())
                End If
                If _FrmPageEdit.InternalSelectElements(lstId, zoneName, propertyName, textEditData, -1) Then
                    ' Activation and closing the title bar are skipped when InternalSelectElements
                    ' returns False.
                    _FrmPageEdit.ActivateSelectedElements(False)
                    _FrmPageEdit.CloseBarTitle()
                End If
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Retourne à javascript un json pour mettre à jour ses propriétés
        ''' </summary>
        ''' <param name="jsonData"></param>
        ''' <param name="noPageUpdate"></param>
        ''' <remarks>JSON : Properties|Styles</remarks>
        Public Sub SetJsonDataEdit(jsonData As String, noPageUpdate As Boolean)
            If FrmPageEditIsReady() = False Then Exit Sub
            ' Synchronous like SelectElements, so the property changes are applied before the
            ' script continues.
            _FrmPageEdit.Invoke(New Action(Of String, Boolean)(AddressOf _SetJsonDataEdit), jsonData, noPageUpdate)
        End Sub

        ''' <summary>
        ''' Retourne à javascript un json pour mettre à jour ses propriétés
        ''' </summary>
        ''' <param name="jsonData"></param>
        ''' <param name="noPageUpdate"></param>
        ''' <remarks>JSON : Properties|Styles</remarks>
        Private Sub _SetJsonDataEdit(jsonData As String, noPageUpdate As Boolean)
            ' With noPageUpdate set, the JSON is applied without snapshots, so the change is not
            ' recorded as an undo step. Otherwise the BaseDiv Normal styles for the current media
            ' key are captured around the change.
            Try
                If Not noPageUpdate Then _FrmPageEdit.AddSnapShootSelectedStyles("BaseDiv", WebElement.StylesManager.StylesZone.EnuStyleState.Normal, _FrmPageEdit.MediaKey, Tools.Enu.EnuSnapShootType.Before)

                ' The media key passed here must match the one used by the snapshots, or undo
                ' would restore a different media's styles.
                _FrmPageEdit.PageConnection.Page.SetJsonDataEdit(jsonData, _FrmPageEdit.MediaKey)

                If Not noPageUpdate Then _FrmPageEdit.AddSnapShootSelectedStyles("BaseDiv", WebElement.StylesManager.StylesZone.EnuStyleState.Normal, _FrmPageEdit.MediaKey, Tools.Enu.EnuSnapShootType.After)

                ' Runs in both modes so the styles property grid in the main window shows the
                ' values just applied.
                BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.UpdatePropertyGrid()

            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        ''' <summary>Changement de la taille d'une partie contenant du style (Exemple : EnteteHeight)</summary>
        ''' <param name="zoneName"></param>
        ''' <param name="type">height ou width</param>
        ''' <param name="size"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SetXbodyTemplateSize(zoneName As String, type As String, size As String) As Boolean
            ' Exit Function yields False, the same answer as a refused change.
            If FrmPageEditIsReady() = False Then Exit Function
            ' Waits on the UI thread for the Boolean result, because a confirmation dialog may be
            ' shown there.
            Return _FrmPageEdit.Invoke(New Func(Of String, String, String, Boolean)(AddressOf _SetXbodyTemplateSize), zoneName, type, size)
        End Function

        ''' <summary>
        ''' Tries two places in turn. If the XBody skin zone already has an explicit height or width
        ''' for the current media, that CSS value is replaced. Otherwise the size is written to the
        ''' matching panel of the DEFAULT sections data.
        ''' </summary>
        Private Function _SetXbodyTemplateSize(ByVal zoneName As String, ByVal type As String, ByVal size As String) As Boolean
            Try
                ' Reads the base styles of the named zone for the current media key. Each media
                ' keeps its own sizes.
                Dim [style] = _FrmPageEdit.PageConnection.Page.XBody.StylesSkin.GetZone(zoneName).BaseStyles(_FrmPageEdit.MediaKey)
                Dim modify As Boolean = False
                Select Case type
                    Case "height"
                        ' An empty value counts as "not set here" and sends the request to the
                        ' section fallback instead of creating a new CSS value.
                        If String.IsNullOrEmpty([style].Height.Value) = False Then
                            _FrmPageEdit.AddSnapShootStyles(_FrmPageEdit.PageConnection.Page.XBody, Tools.Enu.EnuSnapShootType.Before, zoneName, WebElement.StylesManager.StylesZone.EnuStyleState.Normal, _FrmPageEdit.MediaKey)
                            [style].Height.SetCss(size)
                            _FrmPageEdit.AddSnapShootStyles(_FrmPageEdit.PageConnection.Page.XBody, Tools.Enu.EnuSnapShootType.After, zoneName, WebElement.StylesManager.StylesZone.EnuStyleState.Normal, _FrmPageEdit.MediaKey)
                            modify = True
                        End If
                    Case "width"
                        If String.IsNullOrEmpty([style].Width.Value) = False Then
                            _FrmPageEdit.AddSnapShootStyles(_FrmPageEdit.PageConnection.Page.XBody, Tools.Enu.EnuSnapShootType.Before, zoneName, WebElement.StylesManager.StylesZone.EnuStyleState.Normal, _FrmPageEdit.MediaKey)
                            [style].Width.SetCss(size)
                            _FrmPageEdit.AddSnapShootStyles(_FrmPageEdit.PageConnection.Page.XBody, Tools.Enu.EnuSnapShootType.After, zoneName, WebElement.StylesManager.StylesZone.EnuStyleState.Normal, _FrmPageEdit.MediaKey)
                            modify = True
                        End If
                End Select
                [style] = Nothing

                If modify = False Then
                    ' The size text is parsed into a CssUnit before a section is chosen, so each
                    ' panel receives the same unit object.
                    Dim cssUnit As New WebElement.StylesManager.CssItems.CssUnit
                    cssUnit.SetCss(size)
                    Dim sectionsData = _FrmPageEdit.PageConnection.Page.XBody.SectionsMedia.GetSectionsData("DEFAULT")
                    Dim sectionData As WebElement.Common.SectionData = Nothing
                    ' Maps zone names to panels, for example "XBodyFooter" to Bottom. Any other
                    ' name leaves sectionData as Nothing, and nothing is written.
                    Select Case zoneName
                        Case "XBodyHeader" : sectionData = sectionsData.GetSectionData(WebElement.Common.SectionsData.EnuPanelName.Top)
                        Case "XBodyContent" : sectionData = sectionsData.GetSectionData(WebElement.Common.SectionsData.EnuPanelName.Content)
                        Case "XBodyFooter" : sectionData = sectionsData.GetSectionData(WebElement.Common.SectionsData.EnuPanelName.Bottom)
                        Case "XBodyLeftColumn" : sectionData = sectionsData.GetSectionData(WebElement.Common.SectionsData.EnuPanelName.Left)
                        Case "XBodyRightColumn" : sectionData = sectionsData.GetSectionData(WebElement.Common.SectionsData.EnuPanelName.Right)
                    End Select
                    If sectionData IsNot Nothing Then
                        ' A section that inherits from a parent needs the user's approval.
                        ' Answering Yes makes it activated locally so it can take its own size.
                        If sectionData.ParentSectionData IsNot Nothing AndAlso sectionData.RealActivated = WebElement.Common.SectionData.EnuState.Inherited Then
                            If ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0356, vbNewLine), ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
                                sectionData.RealActivated = WebElement.Common.SectionData.EnuState.Activated
                            Else
                                ' Returns False before any snapshot is taken, so a refusal leaves
                                ' no undo step behind.
                                Return False
                            End If
                        End If
                        ' Page-level snapshots are used here because changing a section size can
                        ' affect the whole page layout, not just one element's styles.
                        _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
                        sectionData.CssSize(False) = cssUnit
                        _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
                    End If
                    sectionsData = Nothing
                End If
                ' Also True when no style value and no section matched, so True only means no
                ' refusal and no error.
                Return True
            Catch ex As Exception
                TrapError(ex)
            End Try
            Return False
        End Function

        Public Sub EndLoadEditor()
            If FrmPageEditIsReady() = False Then Exit Sub
            _FrmPageEdit.BeginInvoke(New Action(AddressOf _EndLoadEditor))
        End Sub

        ''' <summary>
        ''' Runs later on the UI thread. The null check covers a Dispose that happened between
        ''' queueing and running.
        ''' </summary>
        Private Sub _EndLoadEditor()
            'Obliger de faire un BeginInvoke sinon si on fait un appel HttpReQuest bloquant, le traitement n'est jamais démarré !
            If _FrmPageEdit IsNot Nothing Then
                _FrmPageEdit.EndLoadEditor()
            End If
        End Sub

        ''' <summary>
        ''' S'il y a au moins 1 élément caché, lance l'interface de sélection
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub HiddenElementLoad()
            If FrmPageEditIsReady() = False Then Exit Sub
            ' Passing Nothing as the argument array is the same as passing no arguments for this
            ' parameterless delegate.
            _FrmPageEdit.BeginInvoke(New Action(AddressOf _HiddenElementLoad), Nothing)
        End Sub

        Private Sub _HiddenElementLoad()
            _FrmPageEdit.HiddenElementLoad()
        End Sub

        Public Sub OpenContextMenuElement()
            If FrmPageEditIsReady() = False Then Exit Sub
            _FrmPageEdit.BeginInvoke(New Action(AddressOf _OpenContextMenuElement))
        End Sub

        ''' <summary>
        ''' Opens the element menu at the current screen cursor position, then repaints the form so
        ''' the popup shows at once.
        ''' </summary>
        Private Sub _OpenContextMenuElement()
            _FrmPageEdit.PopupMenuElement.ShowPopup(Cursor.Position)
            _FrmPageEdit.Refresh()
        End Sub

        Public Sub CloseContextMenuElement()
            If FrmPageEditIsReady() = False Then Exit Sub
            _FrmPageEdit.BeginInvoke(New Action(AddressOf _CloseContextMenuElement), Nothing)
        End Sub

        Private Sub _CloseContextMenuElement()
            _FrmPageEdit.PopupMenuElement.HidePopup()
        End Sub

        Public Sub ChromeFocus()
            ' ChromeAsFocus debounces focus events: only the first focus after a ChromeBlur queues
            ' the work, and repeated focus calls return immediately.
            If FrmPageEditIsReady() = False OrElse ChromeAsFocus = True Then Exit Sub
            ChromeAsFocus = True
            Try
                ' An exception from BeginInvoke is caught and ignored, and the flag stays set
                ' until the next ChromeBlur.
                _FrmPageEdit.BeginInvoke(New Action(AddressOf _ChromeFocus), Nothing)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Validates the main window and its children so a control still being edited finishes,
        ''' then closes open ribbon and form menus before the editor takes focus.
        ''' </summary>
        Private Sub _ChromeFocus()
            Try
                BaseForm.CurrentFrmMain.Validate()
                BaseForm.CurrentFrmMain.ValidateChildren()
                BaseForm.CurrentFrmMain.RibbonControl.Manager.CloseMenus()
                _FrmPageEdit.CloseMenusIfOk()
            Catch ex As Exception
            End Try
        End Sub

        Public Sub ChromeBlur()
            ' Resets the debounce flag so the next ChromeFocus runs its work again.
            ChromeAsFocus = False
        End Sub

        Public Sub HiddenElementCheckSelected()
            If FrmPageEditIsReady() = False Then Exit Sub
            _FrmPageEdit.BeginInvoke(New Action(AddressOf _HiddenElementCheckSelected), Nothing)
        End Sub

        Private Sub _HiddenElementCheckSelected()
            _FrmPageEdit.HiddenElementCheckSelected()
        End Sub

        Public Sub ProcessStart(url As String)
            If FrmPageEditIsReady() = False Then Exit Sub
            ' The URL is passed through unchanged to the Tools helper on the UI thread, with an
            ' empty second argument.
            _FrmPageEdit.BeginInvoke(New Action(Of String)(AddressOf _ProcessStart), url)

        End Sub

        Private Sub _ProcessStart(url As String)
            Call Tools.Various.ProcessStart(url, "")
        End Sub

        Public Sub WaitSetText(text As String)
            If FrmPageEditIsReady() = False Then Exit Sub
            ' Updates the wait text directly from the calling thread, without marshaling.
            Wait.SetText2(text, True)
        End Sub

        Public Sub SetElementData(id As String, data As String)
            If FrmPageEditIsReady() = False Then Exit Sub
            ' Delivers an opaque data string to one element on the UI thread. An unknown id is
            ' ignored.
            _FrmPageEdit.BeginInvoke(New Action(Of String, String)(AddressOf _SetElementData), id, data)
        End Sub

        Private Sub _SetElementData(id As String, data As String)
            Dim element As WebElement.Elements.ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(id)
            If element IsNot Nothing Then
                element.OnDataFromJs(data)
            End If
        End Sub

        ''' <summary>
        ''' Ouverture du sort d'une propriété
        ''' </summary>
        ''' <param name="id"></param>
        ''' <param name="propertyName"></param>
        ''' <remarks></remarks>
        Public Sub OpenSortProperty(ByVal id As String, ByVal propertyName As String)
            If FrmPageEditIsReady() = False Then Exit Sub
            _FrmPageEdit.BeginInvoke(New Action(Of String, String)(AddressOf _OpenSortProperty), id, propertyName)
        End Sub

        ''' <summary>
        ''' Dispatches on fixed keywords first, then treats any other name as a property of the
        ''' element. An empty name does nothing.
        ''' </summary>
        Private Sub _OpenSortProperty(ByVal id As String, ByVal propertyName As String)
            Try
                If [String].IsNullOrEmpty(propertyName) Then Exit Sub
                Dim element As WebElement.Elements.ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(id)
                Select Case propertyName
                    Case "SortEditStyleSkin"
                        ' SelectRibbonPage queues its own BeginInvoke, so the ribbon switch
                        ' happens after this method returns.
                        SelectRibbonPage("RPStyles")
                    Case "SortEditUnlock"
                        SelectRibbonPage("RPSelection")
                        ' Sets the locked state of the current selection to False for Unlock and
                        ' True for Lock, after the Selection page has been requested.
                        RibbonCore.RPSelection.RPGElement.UpdateSelectedLocked(False)
                    Case "SortEditLock"
                        SelectRibbonPage("RPSelection")
                        RibbonCore.RPSelection.RPGElement.UpdateSelectedLocked(True)
                    Case "OpenCalque"
                        ' Every cached element with this id opens a new page editor on its
                        ' DataPagePath. The new editor gets full rights and the id preselected.
                        For Each element2 As WebElement.Elements.ElementBase In _FrmPageEdit.PageConnection.Page.GetElementsCache(True)
                            If element2.ID.Equals(id) Then
                                WebSite.UIAction.PageEdit.Open(element2.DataPagePath, New WebSite.Users.Rights(element2.DataPagePath, True, True, True, True, True), False, New String() {id})
                            End If
                        Next
                    Case Else
                        If element IsNot Nothing Then
                            ' A name of the form "Action:X" runs the element's short action X
                            ' instead of opening a property editor.
                            If propertyName.StartsWith("Action:") Then
                                propertyName = propertyName.Replace("Action:", "")
                                Dim updateMode As WebElement.Common.Attributes.PageUpdateMode.EnuUpdateMode = element.OnShortActionUpdateMode(propertyName)
                                ' The update mode chosen by the element decides how wide the
                                ' snapshot and the live refresh are, for example a single element
                                ' or the whole page.
                                _FrmPageEdit.AddPageSnapShootByUpdateMode(element, updateMode, Tools.Enu.EnuSnapShootType.Before)
                                If element.OnShortAction(propertyName) Then
                                    _FrmPageEdit.AddPageSnapShootByUpdateMode(element, updateMode, Tools.Enu.EnuSnapShootType.After)
                                    _FrmPageEdit.LiveUpdateByUpdateMode(element, updateMode)
                                Else
                                    ' When the action reports no change, the Before snapshot just
                                    ' taken is dropped so no empty undo step is left.
                                    _FrmPageEdit.RemoveLastSnapShoot()
                                End If
                            Else
                                ' Any other name opens the property editor for that single
                                ' property.
                                Dim serviceEE As New ElementEditorService(element)
                                serviceEE.OpenProperty(propertyName)
                            End If
                        End If
                End Select
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Ajout d'un element par la ToolsBox
        ''' </summary>
        ''' <param name="parentID"></param>
        ''' <param name="templateName"></param>
        ''' <remarks></remarks>
        Public Sub AddElementByToolsBox(ByVal parentID As String, ByVal templateName As String, Optional ByVal lineIndex As Integer = -1,
                                        Optional ByVal posIndex As Integer = -1, Optional ByVal newLineIndex As Integer = -1,
                                        Optional ByVal cssLeft As Integer = 0, Optional ByVal cssTop As Integer = 0,
                                        Optional ByVal dropType As String = "", Optional ByVal destId As String = "")
            If FrmPageEditIsReady() = False Then Exit Sub
            ' All nine values are passed in order because invoking a delegate does not fill in
            ' Optional defaults.
            _FrmPageEdit.BeginInvoke(New DelegateAddElementByToolsBox(AddressOf _AddElementByToolsBox),
                                     parentID, templateName, lineIndex, posIndex, newLineIndex, cssLeft, cssTop, dropType, destId)
        End Sub

        ''' <summary>
        ''' The element type is not a parameter. It comes from the shared ToolsBoxDragData set when
        ''' the toolbox drag started, and the parameters only describe the drop position.
        ''' </summary>
        Private Sub _AddElementByToolsBox(ByVal parentID As String, ByVal templateName As String, Optional ByVal lineIndex As Integer = -1,
                                          Optional ByVal posIndex As Integer = -1, Optional ByVal newLineIndex As Integer = -1,
                                          Optional ByVal cssLeft As Integer = 0, Optional ByVal cssTop As Integer = 0,
                                          Optional ByVal dropType As String = "", Optional ByVal destId As String = "")
            Try
                ' New elements may only be added on the default media. On other media the user
                ' gets a message and nothing changes.
                If _FrmPageEdit.IsDefaultMedia = False Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0355, ModMsgBox.MsgBoxType.Info, "")
                    Exit Sub
                End If
                Dim elType As String = ToolsBoxDragData
                If String.IsNullOrEmpty(elType) Then Exit Sub
                ' Any text after the first ':' of the drag data is kept as subtypes, and elType is
                ' cut to the part before it. These subtypes select pack content further down.
                Dim subtypes = DB.DBTools.AllExceptFirstInSplit(elType, ":")
                If String.IsNullOrEmpty(subtypes) = False Then
                    elType = DB.DBTools.FirstInSplit(elType, ":")
                End If
                ' A pack auto-install entry only installs the category and returns before any
                ' snapshot is taken.
                If elType.Contains("WEPackAutoInstall") Then
                    CtlElementPack.AutoInstallCategory(subtypes)
                    Exit Sub
                End If
                _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)

                Dim elMap As WebSite.SiteMap.ElementMap = Nothing
                ' elMap is filled by the call so the new element can be added to the element map.
                ' An empty id means no element was created.
                Dim elID As String = _FrmPageEdit.PageConnection.Page.AddElementByType(elType, parentID, templateName, elMap, lineIndex, posIndex, newLineIndex, cssLeft, cssTop)

                If String.IsNullOrEmpty(elID) Then Exit Sub
                _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)

                Dim element As WebElement.Elements.ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(elID)
                ' A hidden element cannot be seen on the page, so the hidden-element interface
                ' opens to make it selectable.
                If element.ElementType = WebElement.Elements.ElementBase.EnuElementType.HiddenEdit Then
                    _FrmPageEdit.HiddenElementLoad()
                End If
                element.OnInitExternalFiles()

                ' An element with its own or shared scripts is selected and the whole editor is
                ' reloaded. Any other element is inserted live through ToJS and then gets its map
                ' entry, skin, styles and selection.
                If element.ExternalScripts.Count > 0 Or element.SharedScripts.Count > 0 Then
                    If _FrmPageEdit.InternalSelectElements(elID, "BaseDiv", String.Empty, String.Empty) Then _FrmPageEdit.ReloadCurrentEditor()
                Else
                    Dim lstElMapAdd As New List(Of WebSite.SiteMap.ElementMap)
                    If elMap IsNot Nothing Then lstElMapAdd.Add(elMap)
                    _FrmPageEdit.ControlElementMap.RunElementMap(CtlElementMap.EnuElementMapAction.Add, lstElMapAdd)
                    _FrmPageEdit.ToJS.LiveUpdateAddElement(elID, parentID, templateName, dropType, destId)
                    _FrmPageEdit.LiveUpdateStylesSkin(element)
                    _FrmPageEdit.LiveUpdateStyles(element)
                    _FrmPageEdit.SelectElements(elID, "")
                End If

                ' A pack element only holds content to unpack. Without subtypes, or when unpacking
                ' at cssLeft and cssTop fails, it is removed again and the method stops.
                If TypeOf element Is WebElement.Elements.Packs.WEPack Then
                    If String.IsNullOrEmpty(subtypes) Then
                        DB.Packs.DBPackManager.RemoveWEPack(element)
                        Exit Sub
                    Else
                        If DB.Packs.DBPackManager.UnpackByWE(subtypes, element, cssLeft, cssTop, Nothing, False) = False Then
                            DB.Packs.DBPackManager.RemoveWEPack(element)
                            Exit Sub
                        End If
                    End If
                End If
                Dim openProperty As String = element.ElementInfo.AutoOpenProperty
                If String.IsNullOrEmpty(openProperty) = False Then
                    ' OpenSortProperty queues its own work, so the property editor opens after
                    ' this method has finished.
                    OpenSortProperty(elID, openProperty)
                    Exit Sub
                End If
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Sélection d'une page du ruban
        ''' </summary>
        ''' <param name="name"></param>
        ''' <remarks></remarks>
        Public Sub SelectRibbonPage(ByVal name As String)
            If FrmPageEditIsReady() = False Then Exit Sub
            _FrmPageEdit.BeginInvoke(New Action(Of String)(AddressOf _SelectRibbonPage), name)
        End Sub

        ''' <summary>
        ''' Only the three known page names switch the ribbon. The script is told to reactivate the
        ''' selected zone in every case, even for an unknown name.
        ''' </summary>
        Private Sub _SelectRibbonPage(ByVal name As String)
            Select Case name
                Case "RPPage" : BaseForm.CurrentFrmMain.Ribbon.SelectedPage = BaseForm.CurrentFrmMain.RPPage
                Case "RPSelection" : BaseForm.CurrentFrmMain.Ribbon.SelectedPage = BaseForm.CurrentFrmMain.RPSelection
                Case "RPStyles" : BaseForm.CurrentFrmMain.Ribbon.SelectedPage = BaseForm.CurrentFrmMain.RPStyles
            End Select
            _FrmPageEdit.ToJS.ActiveSelected(_FrmPageEdit.Selected.ZoneName, "")
        End Sub

        ''' <summary>
        ''' Traitement d'erreur produit par une instruction js
        ''' </summary>
        ''' <param name="errorMessage"></param>
        ''' <param name="fileName"></param>
        ''' <param name="lineNumber"></param>
        ''' <remarks></remarks>
        Public Sub RaiseError(errorMessage As String, fileName As String, lineNumber As Integer)
            If FrmPageEditIsReady() = False Then Exit Sub
            Dim errorDetails As String = String.Concat(errorMessage, fileName, lineNumber)
            If String.Equals(errorDetails, _FrmPageEdit.LastJsError) = False Then
                _FrmPageEdit.LastJsError = errorDetails
                ' Invoke waits until the error dialog is closed, so the reload question comes only
                ' after the report.
                _FrmPageEdit.Invoke(New Action(Of String, String, Integer)(AddressOf _RaiseError), errorMessage, fileName, lineNumber)
                If ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0351, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
                    ' The reload is queued, so it runs after this call returns.
                    _FrmPageEdit.BeginInvoke(New Action(AddressOf _ReloadEditor), Nothing)
                End If
            End If
        End Sub

        Private Sub _RaiseError(errorMessage As String, fileName As String, lineNumber As Integer)
            Try
                ' Only the file name is kept, so the report shows "a.js" rather than the full path
                ' or URL.
                fileName = Path.GetFileName(fileName)
                Dim sbMsg As New System.Text.StringBuilder()
                sbMsg.Append(My.Resources.Text.Control._0216) : sbMsg.Append(vbNewLine)
                sbMsg.Append(My.Resources.Text.Control._0217) : sbMsg.Append(fileName) : sbMsg.Append(vbNewLine)
                sbMsg.Append(My.Resources.Text.Control._0218) : sbMsg.Append(lineNumber.ToString) : sbMsg.Append(vbNewLine)
                sbMsg.Append(My.Resources.Text.Control._0219) : sbMsg.Append(errorMessage)

                ' The exception object only carries metadata for the send-error form. Its trace
                ' reads "Javascript:file:line" and its code is "JS".
                Dim oexcep As New OEBug.OEException
                oexcep.LastTrace = "Javascript:" & fileName & ":" & lineNumber
                oexcep.CodeError = "JS"

                ' Shown modally, then disposed explicitly because ShowDialog does not dispose the
                ' form when it closes.
                Dim frm As New FrmSendError(sbMsg.ToString, oexcep)
                frm.ShowDialog()
                frm.Dispose()

            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        Private Sub _ReloadEditor()
            _FrmPageEdit.ReloadEditor(FrmPageEdit.EnuEditorType.WYSIWYG)
        End Sub

        ''' <summary>
        ''' Déplacement d'un WebEdotr vers un template
        ''' </summary>
        ''' <param name="idjsArray"></param>
        ''' <param name="parentID"></param>
        ''' <param name="templateName"></param>
        ''' <param name="leftJSArray"></param>
        ''' <param name="topJSArray"></param>
        ''' <remarks></remarks>
        Public Sub MoveControlTemplate(ByVal idjsArray As String, ByVal parentID As String, ByVal templateName As String, leftJSArray As String, topJSArray As String)
            If FrmPageEditIsReady() = False Then Exit Sub
            _FrmPageEdit.BeginInvoke(New Action(Of String, String, String, String, String)(AddressOf _MoveControlTemplate), idjsArray, parentID, templateName, leftJSArray, topJSArray)
        End Sub

        ''' <summary>
        ''' ids, lefts and tops arrive as three JSON string arrays. MoveElementToTemplate receives
        ''' them together and fills lstPageElement with the map entries it changed.
        ''' </summary>
        Private Sub _MoveControlTemplate(ByVal idjsArray As String, ByVal parentID As String, ByVal templateName As String, leftJSArray As String, topJSArray As String)
            Try
                Dim lstId() As String = CType(WebElement.Utils.JsonDeSerializer(idjsArray, GetType(String())), String())
                Dim lstLeft() As String = CType(WebElement.Utils.JsonDeSerializer(leftJSArray, GetType(String())), String())
                Dim lstTop() As String = CType(WebElement.Utils.JsonDeSerializer(topJSArray, GetType(String())), String())
                Dim lstPageElement As New List(Of WebSite.SiteMap.ElementMap)
                _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
                _FrmPageEdit.PageConnection.Page.MoveElementToTemplate(lstId, parentID, templateName, lstLeft, lstTop, lstPageElement)
                _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
                ' The script gets the original JSON id text, not the parsed array, together with
                ' the new parent and template.
                _FrmPageEdit.ToJS.LiveUpdateMoveElement(idjsArray, parentID, templateName)
                _FrmPageEdit.ControlElementMap.RunElementMap(CtlElementMap.EnuElementMapAction.UpdateTemplate, lstPageElement)
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub


        ''' <summary>
        ''' Déplacement d'un WebEdotr
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub MoveControlToSide(idjsArray As String, destID As String, sideName As String)
            If FrmPageEditIsReady() = False Then Exit Sub
            _FrmPageEdit.BeginInvoke(New Action(Of String, String, String)(AddressOf _MoveControlToSide), idjsArray, destID, sideName)
        End Sub

        ''' <summary>
        ''' The drop target may be an ordinary element, or a base-layer element whose parent is
        ''' XBody. Any other case aborts before a snapshot is taken.
        ''' </summary>
        Private Sub _MoveControlToSide(ByVal idjsArray As String, ByVal destID As String, ByVal sideName As String)
            Try
                Dim destElement As WebElement.Elements.ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(destID)
                If destElement Is Nothing Then
                    destElement = _FrmPageEdit.PageConnection.Page.FindBaseLayerElementByID(destID)
                    If destElement Is Nothing OrElse destElement.ParentID = "XBody" = False Then Exit Sub
                End If

                Dim lstId() As String = CType(WebElement.Utils.JsonDeSerializer(idjsArray, GetType(String())), String())
                Dim lstPageElement As New List(Of WebSite.SiteMap.ElementMap)
                _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
                _FrmPageEdit.PageConnection.Page.MoveElementRelToSide(lstId, destID, sideName, lstPageElement)
                _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
                ' The script is told the target's parent and template, plus the target id and
                ' side, so it can place the moved elements next to it.
                _FrmPageEdit.ToJS.LiveUpdateMoveElement(idjsArray, destElement.ParentID, destElement.TemplateName, destID, sideName)
                _FrmPageEdit.ControlElementMap.RunElementMap(CtlElementMap.EnuElementMapAction.UpdateTemplate, lstPageElement)
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub

        Public Sub MoveControlToNewLine(id As String)
            If FrmPageEditIsReady() = False Then Exit Sub
            _FrmPageEdit.BeginInvoke(New Action(Of String)(AddressOf _MoveControlToNewLine), id)
        End Sub

        ''' <summary>
        ''' The destination is the moved element's parent container. An unknown id fails when
        ''' ParentID is read and ends in TrapError.
        ''' </summary>
        Private Sub _MoveControlToNewLine(ByVal id As String)
            Try
                Dim destElement As WebElement.Elements.ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(
                    _FrmPageEdit.PageConnection.Page.FindElementByID(id).ParentID)
                If destElement Is Nothing Then Exit Sub
                ' Inside a regular container, only that container is snapshotted and rerendered.
                ' When the parent is XBody, the page is snapshotted and the editor reloaded.
                If destElement.IsXBody = False Then
                    _FrmPageEdit.AddPageSnapShootElement(destElement, Tools.Enu.EnuSnapShootType.Before, False)
                    _FrmPageEdit.PageConnection.Page.MoveControlToNewLine(id)
                    _FrmPageEdit.AddPageSnapShootElement(destElement, Tools.Enu.EnuSnapShootType.After, False)
                    _FrmPageEdit.LiveUpdateHtmlElement(destElement)
                Else
                    _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
                    _FrmPageEdit.PageConnection.Page.MoveControlToNewLine(id)
                    _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
                    _FrmPageEdit.ReloadEditor(FrmPageEdit.EnuEditorType.WYSIWYG)
                End If
                ' Runs in both branches so the element map shows the new line order.
                _FrmPageEdit.RefreshElementMap()
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub


        Public Sub MoveControlToBackLine(id As String)
            If FrmPageEditIsReady() = False Then Exit Sub
            _FrmPageEdit.BeginInvoke(New Action(Of String)(AddressOf _MoveControlToBackLine), id)
        End Sub

        ''' <summary>
        ''' Mirror of _MoveControlToNewLine: the same parent lookup, snapshot scope and refresh
        ''' rules, but the element moves back to the previous line.
        ''' </summary>
        Private Sub _MoveControlToBackLine(ByVal id As String)
            Try
                Dim destElement As WebElement.Elements.ElementBase = _FrmPageEdit.PageConnection.Page.FindElementByID(
                    _FrmPageEdit.PageConnection.Page.FindElementByID(id).ParentID)
                If destElement Is Nothing Then Exit Sub
                If destElement.IsXBody = False Then
                    _FrmPageEdit.AddPageSnapShootElement(destElement, Tools.Enu.EnuSnapShootType.Before, False)
                    _FrmPageEdit.PageConnection.Page.MoveControlToBackLine(id)
                    _FrmPageEdit.AddPageSnapShootElement(destElement, Tools.Enu.EnuSnapShootType.After, False)
                    _FrmPageEdit.LiveUpdateHtmlElement(destElement)
                Else
                    _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
                    _FrmPageEdit.PageConnection.Page.MoveControlToBackLine(id)
                    _FrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
                    _FrmPageEdit.ReloadEditor(FrmPageEdit.EnuEditorType.WYSIWYG)
                End If
                _FrmPageEdit.RefreshElementMap()
            Catch ex As Exception
                TrapError(ex)
            End Try
        End Sub


        Public Sub OnDropIntoSameContainer(ByVal containerID As String)
            If FrmPageEditIsReady() = False Then Exit Sub
            _FrmPageEdit.BeginInvoke(New Action(Of String)(AddressOf _OnDropIntoSameContainer), containerID)
        End Sub

        Private Sub _OnDropIntoSameContainer(ByVal containerID As String)
        End Sub

        Public Sub RequestIntegrationInfo()
            If FrmPageEditIsReady() = False Then Exit Sub
            _FrmPageEdit.BeginInvoke(New Action(AddressOf _RequestIntegrationInfo))
        End Sub

        ''' <summary>
        ''' Checks the form, connection and page again because this runs later and any of them may
        ''' be gone by then.
        ''' </summary>
        Private Sub _RequestIntegrationInfo()
            If _FrmPageEdit IsNot Nothing AndAlso _FrmPageEdit.PageConnection IsNot Nothing AndAlso _FrmPageEdit.PageConnection.Page IsNot Nothing Then
                _FrmPageEdit.PageConnection.Page.SendIntegrationInfoToJS()
            End If
        End Sub

        Public Sub GECommand(paramsJSON As String)
            If FrmPageEditIsReady() = False Then Exit Sub
            _FrmPageEdit.BeginInvoke(New Action(Of String)(AddressOf _GECommand), paramsJSON)
        End Sub

        ''' <summary>
        ''' paramsJSON must be a flat JSON object of strings with a "task" key. Other tasks are
        ''' ignored.
        ''' </summary>
        Private Sub _GECommand(paramsJSON As String)
            If String.IsNullOrEmpty(paramsJSON) = True Then Exit Sub
            If _FrmPageEdit IsNot Nothing AndAlso _FrmPageEdit.PageConnection IsNot Nothing AndAlso _FrmPageEdit.PageConnection.Page IsNot Nothing Then

                Dim params As Dictionary(Of String, String) = CType(WebElement.Utils.JsonDeSerializer(paramsJSON, GetType(Dictionary(Of String, String))), Dictionary(Of String, String))
                If params IsNot Nothing AndAlso params.ContainsKey("task") = True Then

                    Dim task As String = params.Item("task")

                    ' For example, {"task":"addCustomClass","class":"big","ids":"a,b"} applies
                    ' class "big" to elements a and b. removeCustomClass passes False to the same
                    ' page method.
                    If task = "addCustomClass" OrElse task = "removeCustomClass" Then
                        Dim customClass As String = params.Item("class")
                        Dim ids() As String = params.Item("ids").Split(",")
                        _FrmPageEdit.PageConnection.Page.addOrRemoveCustomClass(ids, customClass, _
                                                                                IIf(params.Item("task") = "addCustomClass", True, False))
                    End If

                End If
            End If
        End Sub

        ''' <summary>
        ''' Matches the nine parameters of _AddElementByToolsBox in order, so BeginInvoke can
        ''' forward every drop argument.
        ''' </summary>
        Public Delegate Sub DelegateAddElementByToolsBox(ByVal ParentID As String, ByVal TemplateName As String, ByVal LineIndex As Integer, ByVal PosIndex As Integer, ByVal NewLineIndex As Integer, ByVal CssLeft As Integer, ByVal cssTop As Integer, ByVal dropType As String, ByVal destId As String)

    End Class
End Namespace
