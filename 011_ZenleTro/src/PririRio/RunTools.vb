' Turns tool commands from the editor into desktop actions. Run HTML-decodes the payload, parses
' it as JSON, reads the Tool, Button and Params entries, and branches on the Tool name. The
' branches open modal dialogs, start the webmaster-tools registration, run server analysis, edit
' the hosting configuration, or ask for a data input to be refreshed. Most branches end by sending
' a page-changed notice through ProcessTools.SendPageChanged for the page in the shared
' _CurrentFrmPageEdit editor, and they check that editor for Nothing first.
Imports zenleTro.DB.DBTools
Imports zenleTro.WebElement.Parsing
Imports zenleTro.Tools.Common

Namespace PririRio
    Friend Class RunTools

        ''' <summary>
        ''' Run tool commands
        ''' </summary>
        ''' <param name="param"></param>
        ''' <returns></returns>
        Public Shared Function Run(param As String, numIndex As Integer) As Object
            ' The payload arrives HTML-encoded, so entities must be turned back into quotes and
            ' brackets before the JSON parser can read it.
            param = Web.HttpUtility.HtmlDecode(param)

            Dim _Param As Dictionary(Of String, Object) = CType(WebElement.Utils.JsonDeSerializer(param, Nothing), Dictionary(Of String, Object))
            Dim toolParam As New RunToolParam

            ' With numIndex = 2 the keys read are "Tool[2]", "Button[2]" and "Params[2]". With
            ' zero or a negative value the plain keys are used. A missing key makes the dictionary
            ' lookup throw.
            Dim index As String = ""
            If (numIndex > 0) Then
                index = $"[{numIndex}]"
            End If
            toolParam.Tool = CStr(_Param("Tool" & index))
            toolParam.Button = CStr(_Param("Button" & index))
            toolParam.Params = CType(_Param("Params" & index), Dictionary(Of String, Object))

            With toolParam.Params
                ' Only the ImgOptimizator branch returns its own result. Every other branch, and
                ' any unknown tool name, falls through to the final False.
                Select Case toolParam.Tool
                    Case "ImgOptimizator"
                        Return ImgOptimizator(CStr(.Item("File")))
                    Case "ImgAlt"
                        BatchLocalizable(CStr(.Item("Element")), WebElement.Common.LocalizableItemBase.EnuType.Alt)
                    Case "Config"
                        OpenConfig(CStr(.Item("Location")), CStr(.Item("Name")))
                    ' All three registration tool names run the same routine, whatever the exact
                    ' command was.
                    Case "WMT_AddSite", "WMT_AddSiteMap", "WMT_ValidateSite"
                        WMT_AddSite()
                    Case "WMT_ViewSite"
                        WMT_Open()
                    Case "ServerAnalysis"
                        ' RequestUpdate is called with sendPageChanged = False here, so the
                        ' page-changed notice is sent once, by the block below.
                        If (.Item("Action") = "hostGetParam") Then
                            API.Hosting.ServerAnalyzer.SendRequestPhpInfo()
                            RequestUpdate("ProjIsUploaded", False)
                            If (_CurrentFrmPageEdit IsNot Nothing) Then
                                ProcessTools.SendPageChanged(_CurrentFrmPageEdit.PageConnection.Page.DataPagePath, False)
                            End If
                        End If
                    Case "HTAccess"
                        If (.Item("Action") = "GZIP") Then
                            API.Hosting.ServerAnalyzer.EnableGZipInHtAccess()
                        End If
                    Case "RequestUpdate"
                        ' TInputSerial names the stored input whose timestamp should be reset, so
                        ' that it refreshes on its next check.
                        RequestUpdate(CStr(.Item("TInputSerial")))
                End Select

            End With
            Return False
        End Function

        ''' <summary>
        ''' Opens the tools page in the default browser, passing the application culture in lower
        ''' case as the language parameter.
        ''' </summary>
        Private Shared Sub WMT_Open()
            Process.Start($"https://www.google.com/webmasters/tools/?hl={ApplicationConfig.Culture.ToLower}")
        End Sub

        ''' <summary>
        ''' Asks the editor for an authorization code only when it is in WebUser mode. In any other
        ''' mode the call does nothing.
        ''' </summary>
        Private Shared Sub WMT_GetGoAuth2Code()
            If (_CurrentFrmPageEdit IsNot Nothing AndAlso _CurrentFrmPageEdit.EditorType = Forms.FrmPageEdit.EnuEditorType.WebUser) Then
                _CurrentFrmPageEdit.PririRioGetGoAuth2Code()
            End If
        End Sub

        ''' <summary>
        ''' Gets an access token with a timeout value of 20000. If a token comes back, the site is
        ''' registered. If not, the user is asked whether to start authorization. The page-changed
        ''' notice is sent in every case.
        ''' </summary>
        Private Shared Sub WMT_AddSite()
            If (Not Tools.Various.CheckInternetConnection()) Then
                ' Only shows the error. Execution continues to the token request afterwards.
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0493, Modules.ModMsgBox.MsgBoxType.Err, "")
            End If
            'launch the process with a test and timeout value
            Dim projConfig As Config = Config.Load(GlobalConfiguration.LocalRootPath)
            Dim Auth As New API.Google.OAuth2
            Dim token As String = Auth.GetAccessToken(projConfig, 20000)
            If (token IsNot Nothing) Then
                Dim wmt As New API.Google.WebmasterTools(GlobalConfiguration.LocalRootPath, projConfig.WebSiteUrl)
                wmt.Registration(token)
            Else
                If (Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Control._0494, vbCrLf), Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.Yes) Then
                    WMT_GetGoAuth2Code()
                End If
            End If
            If (_CurrentFrmPageEdit IsNot Nothing) Then
                PririRio.ProcessTools.SendPageChanged(_CurrentFrmPageEdit.PageConnection.Page.DataPagePath, False)
            End If
        End Sub

        ''' <summary>
        ''' Opens a modal dialog chosen by location. Only "SEO", "Upload" and "LIBRARY" are handled;
        ''' other values do nothing.
        ''' </summary>
        Private Shared Sub OpenConfig(location As String, name As String)
            Select Case location
                Case "SEO"
                    Dim page As WebElement.Page = CurrentFrmPageEdit.PageConnection.Page
                    Dim frmGoogle As New Forms.FrmReferencement(page, name)
                    frmGoogle.ShowDialog()
                    ' Saving happens only when the dialog recorded changes, and SavePageEdit then
                    ' asks the user for confirmation as well.
                    If (frmGoogle.Recorded) Then
                        SavePageEdit(CurrentFrmPageEdit)
                    End If
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' released here after its result has been read.
                    frmGoogle.Dispose()
                    ' Runs after the dialog whether or not anything was saved, so the title bar
                    ' shows the page's current state.
                    CurrentFrmPageEdit.UpdateBarTitle()
                Case "Upload"
                    My.Forms.FrmAdmin.ShowDialog(Forms.FrmAdmin.FrmDXAdministrationTabs.OnlineConnection)
                Case "LIBRARY"
                    CurrentFrmLibrary.ShowDialog(Forms.FrmLibrary.EnuOpenMode.Navigate)
            End Select
        End Sub

        ''' <summary>
        ''' Does nothing for a Nothing editor. The save runs only after a Yes answer. With refresh =
        ''' True, only a WYSIWYG editor is reloaded.
        ''' </summary>
        Private Shared Sub SavePageEdit(frmPageEdit As Forms.FrmPageEdit, Optional refresh As Boolean = False)
            If (frmPageEdit Is Nothing) Then
                Exit Sub
            End If
            If (Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0472, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.Yes) Then
                WebSite.UIAction.PageEdit.Save(frmPageEdit)
                If (refresh And frmPageEdit.EditorType = Forms.FrmPageEdit.EnuEditorType.WYSIWYG) Then
                    frmPageEdit.ReloadCurrentEditor()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Brings the target element into view first, so the batch dialog opens on the element the
        ''' user is working on.
        ''' </summary>
        Private Shared Sub BatchLocalizable(elementID As String, filter As WebElement.Common.LocalizableItemBase.EnuType)
            ShowElement(elementID)
            If (_CurrentFrmPageEdit IsNot Nothing) Then
                Dim frmExtractL10N As New WebElement.Editors.Form.FrmBatchLocalizable(_CurrentFrmPageEdit, elementID, filter)
                frmExtractL10N.ShowDialog(CurrentFrmMain)
                ' Saves only when the dialog reports that localizable items were changed.
                If (frmExtractL10N.IsUpdated) Then
                    SavePageEdit(_CurrentFrmPageEdit)
                End If
                frmExtractL10N.Dispose()
            End If
        End Sub

        ''' <summary>
        ''' file is relative to the local project root. Returns True only when the image loads and
        ''' the user confirms the dialog with OK.
        ''' </summary>
        Private Shared Function ImgOptimizator(file As String) As Boolean
            Dim fileName As String = IO.Path.Combine(GlobalConfiguration.LocalRootPath, file)
            If (My.Forms.FrmOptimizeImage.EditFile(fileName)) Then
                If (My.Forms.FrmOptimizeImage.ShowDialog() = DialogResult.OK) Then
                    If (_CurrentFrmPageEdit IsNot Nothing) Then
                        PririRio.ProcessTools.SendPageChanged(_CurrentFrmPageEdit.PageConnection.Page.DataPagePath, False)
                    End If
                    Return True
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' Selects the element in the current page when it is there. Otherwise it looks the ID up
        ''' in the page's template cache and focuses or opens the page that owns it. When message is
        ''' given, a tip is shown on the element.
        ''' </summary>
        Friend Shared Sub ShowElement(elementID As String, Optional message As String = Nothing)
            'find elment in current page edit
            If (Not String.IsNullOrEmpty(elementID) AndAlso _CurrentFrmPageEdit IsNot Nothing) Then
                ' A comma-separated list of IDs is narrowed to the first entry before searching.
                If (elementID.Contains(",")) Then
                    elementID = FirstInSplit(elementID, ",")
                End If
                Dim page As WebElement.Page = _CurrentFrmPageEdit.PageConnection.Page
                If (page.FindElementByID(elementID) IsNot Nothing) Then
                    _CurrentFrmPageEdit.PririRioClose()
                    _CurrentFrmPageEdit.SelectElements(elementID, "")
                    If (Not String.IsNullOrEmpty(message)) Then
                        _CurrentFrmPageEdit.ToJS.ElementShowTipInfo(elementID, message)
                    End If
                Else
                    For Each elem As WebElement.Elements.ElementBase In page.ElementsTemplatesCache.Values
                        If (elem.ID.Equals(elementID)) Then
                            Dim frm As Forms.FrmPageEdit
                            ' If the owning page is already open, its editor is focused. Otherwise
                            ' the page is opened with all five rights set to True and the element
                            ' ID passed along.
                            If (WebSite.UIAction.Various.WebPageIsOpen((elem.DataPagePath))) Then
                                frm = Tools.Frm.FindFrmPageEdit(elem.DataPagePath)
                                frm.SelectElements(elementID, "BaseDiv")
                                frm.Focus()
                            Else
                                frm = WebSite.UIAction.PageEdit.Open(elem.DataPagePath, New WebSite.Users.Rights(elem.DataPagePath, True, True, True, True, True), False, {elementID})
                                ' Waits at most 500 rounds of 10 ms, about five seconds plus
                                ' message handling, for the new editor to report ready. The code
                                ' continues even if it never does.
                                Dim i As Integer = 500
                                While (Not frm.EditorIsReady And i > 0)
                                    ' Letting the UI thread process messages is what allows the
                                    ' new editor to finish loading during the wait.
                                    Windows.Forms.Application.DoEvents()
                                    Tools.Various.Sleep(10)
                                    i -= 1
                                End While
                                frm.CloseBarTitle()
                            End If
                            If (Not String.IsNullOrEmpty(message)) Then
                                frm.ToJS.ElementShowTipInfo(elementID, message)
                            End If
                            ' Stops at the first cached element whose ID matches.
                            Exit For
                        End If
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Asks for the stored time of the input with this serial to be reset by sending the
        ''' command "ResetTimeInDB:" followed by the serial. It then optionally sends the
        ''' page-changed notice. Failures are reported through OEBug.Capture and are not rethrown.
        ''' </summary>
        Friend Shared Sub RequestUpdate(tInputSerial As String, Optional sendPageChanged As Boolean = True)
            ' Always True, so the reset command is sent on every call.
            Dim directSQL As Boolean = True

            Try
                If (directSQL) Then
                    PririRio.ProcessTools.SendSpecialCommand($"ResetTimeInDB:{tInputSerial}")
                End If

                If (sendPageChanged) Then
                    If (_CurrentFrmPageEdit IsNot Nothing) Then
                        PririRio.ProcessTools.SendPageChanged(_CurrentFrmPageEdit.PageConnection.Page.DataPagePath, False)
                    End If
                End If
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try

        End Sub

    End Class
End Namespace
