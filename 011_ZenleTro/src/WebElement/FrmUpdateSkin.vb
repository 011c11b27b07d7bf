' Opens a saved style skin model for editing, shows a live browser preview of a temporary element
' styled by it, and writes it back to its file on save. OpenFile must run before the form is
' shown: it loads the model, builds the preview element and page, fills the zone, state and media
' selectors, and stores any pending property or links selection for the Shown handler. Each style
' edit marks the form dirty, rewrites the temporary page and reloads the browser. Save and close
' write the model to the same file with a higher version, and closing deletes the temporary page.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements

Namespace WebElement
Friend NotInheritable Class FrmUpdateSkin
    Friend Property File As String
    ''' <summary>
    ''' Stays Nothing when loading fails or the model is refused, which makes LoadPropertyGrid and
    ''' SaveChange do nothing.
    ''' </summary>
    Friend ReadOnly Property StylesSkinModel As StylesManager.StylesSkinModel
    Private _Debug As Boolean

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        _Debug = Tools.Common.ModeProd
        SplitContainerControl2.Panel1.Controls.Add(_CtlBrowser)

    End Sub
    Friend Function OpenFile(ByVal [file] As String, Optional autoSelectCss As StylesManager.AutoSelectCss = Nothing) As Boolean
        _File = [file]
        Me._StylesSkinModel = DirectCast(Serialization.DeserializeFile([file], Serialization.EnuFileType.StylesSkinModel, Nothing), StylesManager.StylesSkinModel)

        If Me.StylesSkinModel Is Nothing Then
            ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0181, Modules.ModMsgBox.MsgBoxType.Critique, "")
            Return False
        End If


        Me.Text = My.Resources.Text.Control._0248 & " " & Me.StylesSkinModel.FullName

        ' A model named "Default" may only be edited when _Debug is set; it is cleared so nothing
        ' can later save it.
        If (String.Equals(Me.StylesSkinModel.UniqueName, "Default")) And Not _Debug Then
            ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0182, Modules.ModMsgBox.MsgBoxType.Critique, "")
            Me._StylesSkinModel = Nothing
            Return False
        End If

        ' The temporary element takes the model's zones and name so the preview renders with
        ' exactly the styles being edited.
        _TempElement = CreateTempElementByStylesSkinModel(Me.StylesSkinModel)
        Me.StylesSkinModel.SetConfig(_TempElement, _TempElement.StylesSkin.GetConfigZones(False), True)
        _TempElement.StylesSkin.Zones = Me.StylesSkinModel.Zones
        _TempElement.StylesSkin.ParentModelName = Me.StylesSkinModel.UniqueName

        _pagePathTemp = StylesManager.StylesUtils.WriteTempPageWithElement(_TempElement, Color.White, False, CtlStylesCss.SelectedMediaKey)
        ' Any earlier browser is removed and disposed so repeated calls leave only one preview
        ' control in the panel.
        If _CtlBrowser IsNot Nothing Then
            SplitContainerControl2.Panel1.Controls.Remove(_CtlBrowser)
            _CtlBrowser.Dispose()
        End If
        Dim Bs As New CtlBrowser.BrowserSettings

        _CtlBrowser = New CtlBrowser(Bs, "file:///" & _pagePathTemp)
        _CtlBrowser.Dock = DockStyle.Fill
        _CtlBrowser.ShortcutsEnabled = False
        SplitContainerControl2.Panel1.Controls.Add(_CtlBrowser)

        ' Default selection, replaced by autoSelectCss; a MediaKey of "Link" instead defers
        ' opening the links editor until the form is shown.
        Dim selectZone As String = "BaseDiv"
        Dim selectState As StylesManager.StylesZone.EnuStyleState = StylesManager.StylesZone.EnuStyleState.Normal
        Dim selectMedia As String = "DEFAULT"

        If autoSelectCss IsNot Nothing Then
            If String.Equals(autoSelectCss.MediaKey, "Link") Then
                _AutoOpenLinks = autoSelectCss
            Else
                selectZone = autoSelectCss.ZoneName
                selectState = autoSelectCss.StyleState
                selectMedia = autoSelectCss.MediaKey
                _AutoSelectProperty = autoSelectCss.PropertyName
            End If

        End If


        ' The selectors are filled first because LoadPropertyGrid reads the selected zone, state
        ' and media key from them.
        CtlStylesCss.LoadComboBoxZones(Me.StylesSkinModel.ZonesSorted, selectZone)
        CtlStylesCss.LoadComboBoxStates(selectState)
        CtlStylesCss.LoadComboBoxMediaQueries(selectMedia)
        LoadPropertyGrid()
        UpdateMemoEditCss()

        Return True

    End Function


    ''' <summary>
    ''' Finds the selected zone in the model and shows only its styles for the selected media key
    ''' and state.
    ''' </summary>
    Private Sub LoadPropertyGrid()
        If Me.StylesSkinModel Is Nothing Then Return
        Dim fle = Me.StylesSkinModel.GetZone(CtlStylesCss.SelectedZone.Name)
        Dim listStyles = fle.GetStyles(CtlStylesCss.SelectedMediaKey, CtlStylesCss.SelectedZoneState.StyleState)
        CtlStylesCss.LoadPropertyGrid(listStyles)
    End Sub

    ''' <summary>
    ''' Set by any accepted edit; decides whether save writes the file and whether closing asks to
    ''' save.
    ''' </summary>
    Private _IsUpdated As Boolean

    Private _pagePathTemp As String
    ''' <summary>
    ''' Parent page for created elements, also passed to ToCss when building the CSS text.
    ''' </summary>
    Private _TempPage As New Page()
    Private _TempElement As ElementBase

    Private _AutoSelectProperty As String

    ''' <summary>
    ''' Pending selections from OpenFile are applied here and then cleared, so each runs once.
    ''' </summary>
    Private Sub FrmUpdateSkin_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If Not String.IsNullOrEmpty(_AutoSelectProperty) Then
            CtlStylesCss.SelectedProperty(_AutoSelectProperty)
            _AutoSelectProperty = Nothing
        End If

        If _AutoOpenLinks IsNot Nothing Then
            OpenLinksEdit(_AutoOpenLinks)
            _AutoOpenLinks = Nothing
        End If

    End Sub
    Private Sub CtlStylesCss_AfterUpdate() Handles CtlStylesCss.AfterUpdate
        _IsUpdated = True
        UpdatePrevisu()
    End Sub

    ''' <summary>
    ''' Adds line breaks so the CSS reads one rule per line; "a{color:red;}" becomes "a{", tab
    ''' "color:red;", tab "}", each on its own line, after a leading blank line.
    ''' </summary>
    Private Sub UpdateMemoEditCss()
        Dim cssContent = StylesSkinModel.ToCss(_TempPage, True)
        cssContent = cssContent.Replace("{", "{" & vbCrLf & vbTab)
        cssContent = cssContent.Replace(";", ";" & vbCrLf & vbTab)
        cssContent = cssContent.Replace("}", "}" & vbCrLf)
        MemoEditCss.Text = vbCrLf & cssContent
    End Sub


    Private Sub CtlStylesCss_MediaQueryChanged() Handles CtlStylesCss.MediaQueryChanged
        LoadPropertyGrid()
    End Sub

    Private Sub CtlStylesCss_ZoneChanged() Handles CtlStylesCss.ZoneChanged
        LoadPropertyGrid()
    End Sub

    Private Sub CtlStylesCss_ZoneStateChanged() Handles CtlStylesCss.ZoneStateChanged
        LoadPropertyGrid()
    End Sub

    ''' <summary>
    ''' Reassigns the zones, rewrites the temporary page for the selected media key and reloads the
    ''' browser, which still points at the page path set in OpenFile.
    ''' </summary>
    Private Sub UpdatePrevisu()
        UpdateMemoEditCss()
        _TempElement.StylesSkin.Zones = Me.StylesSkinModel.Zones

        _pagePathTemp = StylesManager.StylesUtils.WriteTempPageWithElement(_TempElement, Color.White, , CtlStylesCss.SelectedMediaKey)
        _CtlBrowser.Refresh()
    End Sub

    Private Function CreateTempElementByStylesSkinModel(ByVal stylesSkinModel As StylesManager.StylesSkinModel) As ElementBase

        Dim Element As ElementBase
        ' An "XBody" model gets a body element on its own new page; any other type comes from the
        ' registered element matching the model's element name, with a fresh ID.
        If String.Equals(stylesSkinModel.ElementUniqueName, "XBody") Then
            Element = New zenleTro.Elements.PageXbody(New zenleTro.WebElement.Page, "", "")
        Else
            Element = Tools.WebElem.CreateElementInstance(Tools.Common.MemoryElements.FindControlByUniqueName(stylesSkinModel.ElementUniqueName).Type, _TempPage, "", "")

            Element.CreateNewID()
        End If
        Return Element
    End Function

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' Clearing the flag before Close stops FormClosing from asking to save.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        _IsUpdated = False
        Me.Close()
    End Sub


    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' With no changes nothing is written and the caller gets Cancel.
        If _IsUpdated Then
            SaveChange()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Each save raises Version by one, e.g. 3 to 4, then writes to the path given to OpenFile; the
    ''' flag is cleared so FormClosing does not ask again.
    ''' </summary>
    Private Sub SaveChange()
        If Me.StylesSkinModel IsNot Nothing Then
            Me.StylesSkinModel.Version += 1
            StylesManager.StylesUtils.WriteModelToFile(Me.StylesSkinModel, Me.File)
            _IsUpdated = False
        End If


    End Sub

    Private Sub OpenLinksEdit(Optional autoSelectCss As StylesManager.AutoSelectCss = Nothing)

        ' Edits the links of the currently selected zone only; the preview is refreshed whether or
        ' not the dialog returns OK.
        Dim frm = New Editors.Form.FrmPageFontLinks(Me.StylesSkinModel.GetZone(CtlStylesCss.SelectedZone.Name).StylesLinks, autoSelectCss)
        If frm.ShowDialog() = DialogResult.OK Then
            _IsUpdated = True
        End If
        frm.Dispose()
        UpdatePrevisu()

    End Sub


    Private Sub BBIDetails_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDetails.ItemClick

        ' Only marks the form dirty on OK; the preview is not refreshed here.
        Dim frm = New FrmNewModel(Me.StylesSkinModel, _TempElement)
        If frm.ShowDialog() = DialogResult.OK Then
            _IsUpdated = True
        End If
        frm.Dispose()

    End Sub


    Private Sub BBILinks_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBILinks.ItemClick
        OpenLinksEdit(Nothing)
    End Sub


    Private Sub FrmUpdateSkin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _IsUpdated Then

            ' Answering No closes without saving; the close is never cancelled.
            If Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0316, Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = Modules.ModMsgBox.MsgBoxReturn.Yes Then
                SaveChange()
            End If
        End If

    End Sub

    Private Sub FrmUpdateSkin_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Removes the temporary preview page written by OpenFile or UpdatePrevisu.
        If Not String.IsNullOrEmpty(_pagePathTemp) Then
            If OEIO.File.Exists(_pagePathTemp, True, True) Then
                OEIO.File.Delete(_pagePathTemp, True, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Set by OpenFile when the links editor should open on Shown, then cleared there.
    ''' </summary>
    Private _AutoOpenLinks As StylesManager.AutoSelectCss
    Private WithEvents _CtlBrowser As CtlBrowser


End Class
End Namespace
