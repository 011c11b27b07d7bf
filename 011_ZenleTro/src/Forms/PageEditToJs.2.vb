' Sends commands from the page editor form into the editor page's script object WEEdFromVB by
' building JavaScript call text and running it in the form's browser. Every command method formats
' its arguments into a call string and hands it to ExecJs, which picks the Chromium control or the
' WebBrowser document's eval. Script failures are shown through OEBug and come back as Nothing
' rather than being thrown. Only TextEditIsActivated uses the script's return value.
Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.Elements

Namespace Forms
    <System.Runtime.InteropServices.ComVisible(True)> _
    <System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
    Friend NotInheritable Class PageEditToJs
        ''' <summary>
        ''' Form whose browser runs the scripts; its EditorIsReady, Selected and PageConnection are
        ''' also read by the methods below.
        ''' </summary>
        Private _FrmPageEdit As FrmPageEdit
        Sub New(ByVal FrmPageEdit As FrmPageEdit)
            _FrmPageEdit = FrmPageEdit
        End Sub
        ''' <summary>
        ''' Returns whatever the script evaluates to. With Chromium active it waits for execution
        ''' through InvokeScript; otherwise it calls the document's eval. It returns Nothing when
        ''' the editor is not ready or when an exception occurs.
        ''' </summary>
        Friend Function ExecJs(ByVal Js As String) As Object
            Try
                If Tools.Common.ActiveChromium Then
                    Return CType(_FrmPageEdit.WebBrowser, CtlBrowser).InvokeScript(Js, CompletionStrategy.executed)
                Else
                    ' On the WebBrowser path nothing runs until the editor reports ready, so
                    ' commands sent earlier are dropped.
                    If _FrmPageEdit.EditorIsReady = False Then Return Nothing
                    ' The eval call takes its arguments as an array; the single element is the
                    ' whole script text.
                    Dim args(0) As Object
                    args(0) = Js
                    Return _FrmPageEdit.WebBrowser.Document.InvokeScript("eval", args)
                End If
            Catch ex As Exception
                ' The failing script text is passed as context. The exception is not rethrown.
                OEBug.Show(ex, "ExecJs", Js)
                Return Nothing
            End Try
        End Function
        Friend Sub UnSelectActiveWET()
            ExecJs("WEEdFromVB.UnSelectActiveWET()")
        End Sub
        Friend Sub UpdateSelectedByID(ByVal ID() As String, ByVal ZoneName As String)
            ' The ID array is serialized to JSON and wrapped in single quotes, so for IDs a and b
            ' the script receives the string '["a","b"]'.
            Dim IDstr As String = WebElement.Utils.JsonSerializer(ID)
            ExecJs("WEEdFromVB.UpdateSelectedByID('" & IDstr & "', """ & ZoneName & """)")
        End Sub
        Friend Sub HiddenElementTriggerSelect(ByVal ID As String)
            ExecJs("WEEdFromVB.HiddenElementTriggerSelect('" & ID & "')")
        End Sub
        Friend Sub HiddenElementTriggerUnSelect(ByVal ID As String)
            ExecJs("WEEdFromVB.HiddenElementTriggerUnSelect('" & ID & "')")
        End Sub
        Friend Sub ActiveSelected(ByVal ZoneName As String)
            ExecJs("WEEdFromVB.ActiveSelected('" & ZoneName & "')")
        End Sub
        Friend Function TextEditIsActivated() As Boolean
            ' A Nothing result, such as when the editor is not ready or an error occurs, converts
            ' to False.
            Return CType(ExecJs("WEEdFromVB.TextEditIsActivated()"), Boolean)
        End Function
        Friend Sub DeleteSelectedText(ByVal KeyCode As Integer)
            ' The key code is inserted as a bare number, so 46 yields DeleteSelectedText(46).
            ExecJs("WEEdFromVB.DeleteSelectedText(" & KeyCode & ")")
        End Sub
        Friend Sub SelectAllText()
            ExecJs("WEEdFromVB.SelectAllText()")
        End Sub
        Friend Sub UndoText()
            ExecJs("WEEdFromVB.UndoText()")
        End Sub
        Friend Sub RedoText()
            ExecJs("WEEdFromVB.RedoText()")
        End Sub
        Friend Sub SetZoom()
            ExecJs("WEEdFromVB.SetZoom()")
        End Sub

        ''' <summary>
        ''' Sends one script call per CSS block. StylesID defaults to "OEBase".
        ''' </summary>
        Friend Sub LiveUpdateCssClass(ByVal JsCss As List(Of StylesManager.StylesJsCssBlock), Optional ByVal StylesID As String = "OEBase")
            For Each jss As StylesManager.StylesJsCssBlock In JsCss
                ' Double quotes inside CssValue become \" because the value sits inside a
                ' double-quoted JavaScript string.
                ExecJs("WEEdFromVB.LiveUpdateCssClass(""" & StylesID & """,""" & jss.SelectorAdd & """,""" & jss.SelectorTest & """,""" & jss.CssValue.Replace("""", "\""") & """)")
            Next
        End Sub

        Friend Sub SaveTextEdit()
            ExecJs("WEEdFromVB.TextEditSave()")
        End Sub

        Friend Sub LiveUpdateDeleteElement(ByVal Element As ElementBase)
            ExecJs("WEEdFromVB.LiveUpdateDeleteElement(""" & Element.ID & """)")
        End Sub

        Friend Sub LiveUpdateHtmlElement(ByVal Element As ElementBase)
            ExecJs("WEEdFromVB.LiveUpdateHtmlElement(""" & Element.ID & """)")
            ' After the element is re-rendered, the selection in the currently selected zone is
            ' reactivated. Because of this, _FrmPageEdit.Selected must be set.
            ActiveSelected(_FrmPageEdit.Selected.ZoneName)
        End Sub
        Friend Sub LiveUpdateHtmlElement(ByVal Elements As List(Of ElementBase))
            For Each e As ElementBase In Elements
                ' The element with ID "XBody" is skipped in this batch overload only. The
                ' single-element overload above sends any ID.
                If e.ID = "XBody" Then Continue For
                ExecJs("WEEdFromVB.LiveUpdateHtmlElement(""" & e.ID & """)")
            Next
            ' The selection is reactivated once, after all elements have been updated.
            ActiveSelected(_FrmPageEdit.Selected.ZoneName)
        End Sub

        Friend Sub DesactivateUI()
            ExecJs("WEEdFromVB.DesactivateUI()")
        End Sub

        Friend Sub ActivateUI()
            ExecJs("WEEdFromVB.ActivateUI()")
        End Sub

        Friend Sub AddClass(ByVal ID As String, ByVal ClassName As String)
            ExecJs("WEEdFromVB.ElementAddClass(""" & ID & """,""" & ClassName & """)")
        End Sub
        Friend Sub RemoveClass(ByVal ID As String, ByVal ClassName As String)
            ExecJs("WEEdFromVB.ElementRemoveClass(""" & ID & """,""" & ClassName & """)")
        End Sub
        Friend Sub ReplaceClass(ByVal ID As String, ByVal OldClassName As String, ByVal NewClassName As String)
            ExecJs("WEEdFromVB.ElementReplaceClass(""" & ID & """,""" & OldClassName & """,""" & NewClassName & """)")
        End Sub
        Friend Sub UpdateAllZIndex()
            ' Issues one UpdateZIndex call per element of the page cache, passing ZindexRender as
            ' a numeric argument.
            For Each Element As ElementBase In _FrmPageEdit.PageConnection.Page.AllElementsCache(False)
                ExecJs("WEEdFromVB.UpdateZIndex('" & Element.ID & "'," & Element.ZindexRender() & ")")
            Next
        End Sub
        Friend Sub AlignLeft()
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
