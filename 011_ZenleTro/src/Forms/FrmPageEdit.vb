' Hosts one page-editing window that shows a page in an embedded browser (BrowserEditor) and keeps
' several things in step with it: the in-memory page model, the selection, the undo/redo snapshot
' list, the hidden-elements bar and the element map. User actions change the page model, and
' structural changes are framed by Before and After snapshots. These actions come from keys, the
' context menu, the hidden-element menus and the clipboard. Results reach the browser either as
' targeted live updates through ToJS or by re-rendering the page to its editor file and reloading
' it. Selection changes go through InternalSelectElements, which returns True only when the
' selection really changed, so the browser and the main form's panels are only notified then. An
' optional PririRio browser view can cover the editor; EditorType reports which view is showing,
' and a window that is not in front defers its reload until it is next activated.
Imports DevExpress.XtraBars
Imports HtmlAgilityPack
Imports zenleTro.Controls
Imports zenleTro.Modules
Imports zenleTro.Tools
Imports zenleTro.Tools.Common
Imports zenleTro.Tools.Enu
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Common.FileStream
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebSite
Imports zenleTro.WebSite.Users
Imports zenleTro.DB.Exchange
Imports zenleTro.WebElement.StylesManager.StylesZone
Imports zenleTro.WebElement.Common.Attributes
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraBars.Localization
Imports CefSharp
Imports System.Runtime.InteropServices

Namespace Forms


Friend Class FrmPageEdit

#Region "Declaration and instantiate"


    ''' <summary>
    ''' Shared by every editor window, so it holds the position of the last popup of any of them.
    ''' Being a structure, Nothing means (0,0), which is also what stays when the click was on or
    ''' left of the top or left edge.
    ''' </summary>
    Friend Shared LastPopupCoords As Drawing.Point = Nothing
    ''' <summary>
    ''' Tick count (100 ns units) of the last popup opening, or -1 once it has closed;
    ''' CloseMenusIfOk measures elapsed time from it.
    ''' </summary>
    Private Shared LastPopupTime As Long = -1
    ''' <summary>
    ''' Set by ActivateSelectedElements and consumed by CloseMenusIfOk, which then leaves a popup
    ''' opened less than 750 ms ago open for one call.
    ''' </summary>
    Friend Shared LastPopupActivatePreserve As Boolean = False

    ''' <summary>
    ''' Mutable pixel pair used for element top-left positions and paste offsets; callers add to X
    ''' and Y in place.
    ''' </summary>
    Public Class ObjPoint
        Public X As Integer
        Public Y As Integer
        Public Sub New(ByVal px As Integer, ByVal py As Integer)
            X = px
            Y = py
        End Sub
        ''' <summary>
        ''' Value equality on both coordinates, which CloneDetector relies on to tell whether the
        ''' last clone still sits where it was placed; any non-ObjPoint, Nothing included, compares
        ''' unequal.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            If TypeOf obj Is ObjPoint Then
                With DirectCast(obj, ObjPoint)
                    Return X = .X And Y = .Y
                End With
            End If

            Return False
        End Function
    End Class

    ''' <summary>
    ''' Remembers the first element of the last paste: the ID it was copied from, the ID and
    ''' position it got, and the shift applied. Pasting the same clipboard again while that clone is
    ''' still selected and unmoved then cascades each copy a further 10 px down and right instead of
    ''' stacking them.
    ''' </summary>
    Private Class CloneDetector

        Private _IDOrig As String
        Private _IDLastClone As String
        Private _LastClonePos As ObjPoint
        Private _LastClonePosShift As ObjPoint

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Called before AddElement with the ID the first pasted element carries from the
        ''' clipboard.
        ''' </summary>
        Public Sub onBeforeAddElement(ByVal elementID As String)
            _IDOrig = elementID
        End Sub

        ''' <summary>
        ''' Called after AddElement with the element's ID as read at that point, its explicitly set
        ''' top-left (Nothing when not set) and the shift that paste used, which may be Nothing.
        ''' </summary>
        Public Sub onAfterAddElement(ByVal elementID As String, ByVal elementPos As ObjPoint, ByVal multiplePasteShift As ObjPoint)
            _IDLastClone = elementID
            _LastClonePos = elementPos
            _LastClonePosShift = multiplePasteShift
        End Sub

        ''' <summary>
        ''' True when the selected element is the last clone and the element being pasted carries
        ''' the ID that clone was copied from; ClipboardPaste uses it so such a paste onto a WEPanel
        ''' clone is placed beside the panel rather than inside it.
        ''' </summary>
        Public Function SelectionIsCloneOfSameOrigin(ByVal selectedElement As ElementBase, ByVal pastedElement As ElementBase)
            Return String.Equals(selectedElement.ID, _IDLastClone) And String.Equals(pastedElement.ID, _IDOrig)
        End Function

        ''' <summary>
        ''' Returns the extra offset for a repeat paste, or Nothing when none applies. That happens
        ''' when nothing has been recorded, the selection is empty, the pasted and selected counts
        ''' differ, the last clone is not selected, or the clone has moved. Example: an original at
        ''' (100,100) is first pasted to (110,110) with no shift. Pasting again with that clone
        ''' selected returns (10,10), so the copy lands at 100+10+10 = 120. The next repeat returns
        ''' (20,20) and lands at 130.
        ''' </summary>
        Public Function GetCoordShift(ByVal pastedElements As List(Of ElementBase), ByVal selectedElements As List(Of ElementBase)) As ObjPoint
            If _IDOrig Is Nothing OrElse _IDLastClone Is Nothing OrElse _
               _LastClonePos Is Nothing OrElse selectedElements.Count = 0 OrElse _
               (pastedElements.Count <> selectedElements.Count) Then Return Nothing

            ' A first paste stores Nothing as its shift; treating it as (0,0) starts the cascade
            ' at 10.
            If _LastClonePosShift Is Nothing Then _LastClonePosShift = New ObjPoint(0, 0)
            Dim foundCloned As ElementBase = Nothing
            For Each e As ElementBase In selectedElements
                If e.ID.Equals(_IDLastClone) Then
                    foundCloned = e
                    Exit For
                End If
            Next

            If foundCloned Is Nothing Then Return Nothing
            Dim selectedClonedPos As ObjPoint = GetElementTopLeft(foundCloned, True)
            If selectedClonedPos Is Nothing Then Return Nothing
            ' Comparing with the recorded position means that dragging the clone in between drops
            ' back to the plain 10 px offset.
            If Not selectedClonedPos.Equals(_LastClonePos) Then Return Nothing
            Return New ObjPoint(_LastClonePosShift.X + 10, _LastClonePosShift.Y + 10)
        End Function

    End Class

    Private _CloneDetector As CloneDetector
    ''' <summary>
    ''' Created on first use and kept for the window's lifetime, so clone tracking persists across
    ''' pastes.
    ''' </summary>
    Private ReadOnly Property PCloneDetector As CloneDetector
        Get
            If _CloneDetector Is Nothing Then
                _CloneDetector = New CloneDetector()
            End If
            Return _CloneDetector
        End Get
    End Property

#End Region

#Region "Components"
    Friend BrowserEditor As CtlBrowser
    ''' <summary>
    ''' Browser control for the PririRio results view; created on the first PririRioOpen and reused
    ''' afterwards. WithEvents so its close button returns to the editor.
    ''' </summary>
    Private WithEvents BrowserWebUser As WebApp.CtlWebApp
    ''' <summary>
    ''' Created with the window and given Me, so it can reach this editor's page and selection.
    ''' </summary>
    Friend ReadOnly CtlCodePageEditor As New CtlCodePageEditor(Me)
    Friend BrowserEditor_DisabledFocus As Boolean
#End Region

#Region "Web user control"

    ''' <summary>
    ''' Hides the editor-side bars and media browser while the PririRio view covers the form, and
    ''' disables the main form's language button.
    ''' </summary>
    Private Sub DesactivateWebBrowser()

        CloseBarTitle()
        CtlBrowserMedia.Visible = False
        BarHiddenElement.Visible = False
        BaseForm.CurrentFrmMain.BBIPageManagementLanguage.Enabled = False

    End Sub
    ''' <summary>
    ''' Restores the editor after the PririRio view closes: hides that view, shows the editor UI,
    ''' re-sends the selection to the page through JS, rebuilds the hidden-elements bar and
    ''' re-enables the language button.
    ''' </summary>
    Private Sub ActivateWebBrowser()
        If BrowserWebUser IsNot Nothing Then BrowserWebUser.Hide()

        BarHiddenElement.Visible = True
        CtlBrowserMedia.Visible = True

        BrowserEditor.Focus()
        ActivateSelectedElements(True)
        HiddenElementLoad()
        RibbonCore.RPPage.All.StartSelect()

        BaseForm.CurrentFrmMain.BBIPageManagementLanguage.Enabled = True

    End Sub

    Private _GLScore As Integer
    Public Property GLScore As Integer
        Get
            Return _GLScore
        End Get
        Set(value As Integer)
            _GLScore = value
        End Set
    End Property

    ''' <summary>
    ''' True only when the PririRio browser exists, is initialised and currently shows its results
    ''' page; the script calls below are sent only in that state.
    ''' </summary>
    Private Function PririRioIsReady() As Boolean

        If BrowserWebUser IsNot Nothing Then
            If BrowserWebUser.CtlBrowser.IsBrowserInitialized AndAlso
            BrowserWebUser.CtlBrowser.Url.Contains("PririRio/Results.aspx") Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Wait screens are only started or closed while the view is visible as well.
    ''' </summary>
    Friend Sub PririRioOpenWait()
        If PririRioIsReady() Then
            If BrowserWebUser.Visible Then BrowserWebUser.CtlBrowser.InvokeScript("StartWaitScreen()")
        End If
    End Sub

    Friend Sub PririRioCloseWait()
        If PririRioIsReady() Then
            If BrowserWebUser.Visible Then BrowserWebUser.CtlBrowser.InvokeScript("CloseWaitScreen()")
        End If
    End Sub

    Friend Sub PririRioGetGoAuth2Code()
        If PririRioIsReady() Then
            BrowserWebUser.CtlBrowser.InvokeScript("GetGoAuth2Code()")
        End If
    End Sub

    ''' <summary>
    ''' Builds the results URL from the project ID and this page's serial and culture, e.g. the
    ''' query SerialProj=P&amp;PageSerial=S&amp;PageCulture=DEFAULT for a page in the default
    ''' culture.
    ''' </summary>
    Public Function PririRioGetUrl() As String

        Dim serialPageSafe As String = PageConnection.Page.Serial
        Dim cultureSafe As String = PageConnection.Page.Culture

        Return Path.GetExternalUrl("PririRioResults", String.Format("SerialProj={0}&PageSerial={1}&PageCulture={2}",
                                                                           GlobalConfiguration.IDProject, serialPageSafe, cultureSafe))
    End Function

    ''' <summary>
    ''' Reloads the results page when the view exists, and refreshes the stored score in any case.
    ''' </summary>
    Friend Sub PririRioReload()
        If BrowserWebUser IsNot Nothing Then
            BrowserWebUser.CtlBrowser.Navigate(PririRioGetUrl(), True)
        End If

        PririRioUpdateScore()
    End Sub

    ''' <summary>
    ''' The first call creates the view, which fills the form and starts on the results URL. Later
    ''' calls only re-navigate, wait 500 ms and show the view when its browser is initialised.
    ''' </summary>
    Friend Sub PririRioOpen()
        DesactivateWebBrowser()

        If Me.BrowserWebUser Is Nothing Then
            Me.BrowserWebUser = New WebApp.CtlWebApp(PririRioGetUrl())
            Me.BrowserWebUser.Dock = DockStyle.Fill
            Me.BrowserWebUser.ShowToolsBar = True

            Me.Controls.Add(Me.BrowserWebUser)

        Else
            If Me.BrowserWebUser.CtlBrowser.IsBrowserInitialized Then
                Me.BrowserWebUser.CtlBrowser.Navigate(PririRioGetUrl(), True)
                Various.Sleep(500)
                Me.BrowserWebUser.Show()
            End If
        End If

        ' Refreshes the main form's panels for the current selection after the view switch.
        BaseForm.CurrentFrmMain.LoadCurrentSelection()
    End Sub

    Friend Sub PririRioClose()
        ActivateWebBrowser()
    End Sub

    Private Sub _CtlWebUser_ButtonClose() Handles BrowserWebUser.ButtonClose
        PririRioClose()
    End Sub

#End Region

#Region "Get Score Page"

    ''' <summary>
    ''' Stores a page score in GLScore and refreshes the toolbox gauge. Templates are skipped
    ''' entirely, including the gauge refresh, and the default culture is queried as ALL. The
    ''' culture comes from this window's page, while the serial comes from the page of
    ''' BaseForm.CurrentFrmPageEdit.
    ''' </summary>
    Friend Sub PririRioUpdateScore()
        If PageConnection.Page.IsTemplate Then
            GoTo Quit
        End If

        Dim culture As String = PageConnection.Page.Culture

        If culture = "DEFAULT" Then
            culture = "ALL"
        End If

        ' Each link of the chain is checked because the score database and the current editor can
        ' be absent; when any is missing GLScore keeps its previous value.
        If GlobalConfiguration IsNot Nothing AndAlso GlobalConfiguration.PririRioDB IsNot Nothing AndAlso BaseForm.CurrentFrmPageEdit IsNot Nothing AndAlso BaseForm.CurrentFrmPageEdit.PageConnection IsNot Nothing AndAlso BaseForm.CurrentFrmPageEdit.PageConnection.Page IsNot Nothing Then
            GLScore = GlobalConfiguration.PririRioDB.TPageScore(BaseForm.CurrentFrmPageEdit.PageConnection.Page.Serial, culture)
        End If

        BaseForm.CurrentFrmMain.CtlToolsBox.UpdateGauge()


Quit:
    End Sub


#End Region

#Region "Copy/Past"

    ''' <summary>
    ''' Nothing is copied for an empty selection or when XBody comes first. In text editing only the
    ''' edited property's localizable HTML goes to the clipboard through JS. Otherwise a copy made
    ''' by Serialization.Clone goes on the Windows clipboard under the OElements format, so later
    ''' edits to the page do not alter what is pasted.
    ''' </summary>
    Friend Sub ClipboardCopy()

        If Selected.Elements.Count = 0 OrElse Selected.Elements(0).IsXBody() Then Return

        If Selected.IsTextEdit Then

            Dim clipHtmlLoc As WebElement.DataType.LocalizableHtml = Selected.Elements(0).PropertyValue(Selected.PropertyName)
            If clipHtmlLoc IsNot Nothing Then ToJS.ClipboardCopy(clipHtmlLoc)

        Else
            Dim dataObj As New DataObject()
            dataObj.SetData("OElements", Serialization.Clone(Selected.Elements))
            Clipboard.SetDataObject(dataObj)
        End If
    End Sub

    ''' <summary>
    ''' Text editing cuts through JS; otherwise the elements are copied and then deleted without a
    ''' confirmation prompt.
    ''' </summary>
    Friend Sub ClipboardCut()
        If Selected.Elements.Count = 0 OrElse Selected.Elements(0).IsXBody() Then Return

        If Selected.IsTextEdit Then

            Dim clipHtmlLoc As WebElement.DataType.LocalizableHtml = Selected.Elements(0).PropertyValue(Selected.PropertyName)
            If clipHtmlLoc IsNot Nothing Then ToJS.ClipboardCut(clipHtmlLoc)

        Else
            ClipboardCopy()
            DeleteSelectedElement(False)
        End If

    End Sub


    ''' <summary>
    ''' Returns an element's default-style left and top in whole pixels, or Nothing if either cannot
    ''' be resolved. Each axis is resolved on its own. With onlyIfSpecified, an empty left with a
    ''' set right (or an empty top with a set bottom) yields Nothing. An empty left or top otherwise
    ''' falls back to the browser-measured value in JSValsAndUnits, rounded so 12.6 becomes 13. In
    ''' all other cases the CSS value is converted with GetNumberPx.
    ''' </summary>
    Friend Shared Function GetElementTopLeft(ByVal element As ElementBase, Optional onlyIfSpecified As Boolean = False) As ObjPoint
        Dim style As StylesManager.Styles = element.StylesSkin.BaseDiv.BaseStylesDefault
        ' True when no CSS left is set.
        Dim specSet As Boolean = String.IsNullOrEmpty(style.Left.ToCss())
        Dim leftPx As Integer?
        Dim topPx As Integer?
        leftPx = Nothing
        topPx = Nothing

        If onlyIfSpecified And specSet _
                           AndAlso Not String.IsNullOrEmpty(style.Right.ToCss()) Then

            leftPx = Nothing
        ElseIf specSet AndAlso element.JSValsAndUnits.Contains("left") Then
            leftPx = Integer.Parse(Math.Round(element.JSValsAndUnits("left", 0)))
        Else
            leftPx = style.Left.GetNumberPx(element, Nothing)
        End If

        specSet = String.IsNullOrEmpty(style.Top.ToCss())

        If onlyIfSpecified And specSet _
                           AndAlso Not String.IsNullOrEmpty(style.Bottom.ToCss()) Then

            topPx = Nothing
        ElseIf specSet AndAlso element.JSValsAndUnits.Contains("top") Then
            topPx = Integer.Parse(Math.Round(element.JSValsAndUnits("top", 0)))
        Else
            topPx = style.Top.GetNumberPx(element, Nothing)
        End If

        ' Both axes must resolve; a point with only one coordinate is never returned.
        If Not leftPx.HasValue Or Not topPx.HasValue Then Return Nothing
        Return New ObjPoint(leftPx.Value, topPx.Value)
    End Function

    ''' <summary>
    ''' Smallest left and smallest top, taken independently, over elements that are not relatively
    ''' positioned; e.g. (50,120) and (80,90) give (50,90). Nothing when the list is empty or no
    ''' element yields a position, the 1000000 start value standing for none found.
    ''' </summary>
    Private Function GetMinTopLeft(ByVal elements As List(Of ElementBase)) As ObjPoint
        Dim elminTopLeft As ObjPoint = Nothing
        If elements Is Nothing OrElse elements.Count < 1 Then Return elminTopLeft

        Dim elminleft As Integer = 1000000
        Dim elmintop As Integer = 1000000

        For Each e As ElementBase In elements
            If e.PositionType = StylesManager.CssItems.CssEnum.PositionMode.relative Then Continue For
            Dim eltopleft As ObjPoint = GetElementTopLeft(e, False)
            If eltopleft Is Nothing Then Continue For
            With eltopleft
                If .X < elminleft Then elminleft = .X
                If .Y < elmintop Then elmintop = .Y
            End With
        Next

        If elminleft = 1000000 Then Return Nothing
        elminTopLeft = New ObjPoint(elminleft, elmintop)
        Return elminTopLeft
    End Function

    ''' <summary>
    ''' Pastes at (pasteX, pasteY) when both are given, otherwise next to the source, and only in
    ''' the default media view. Text editing hands the paste to JS. Otherwise each pasted element is
    ''' unlocked, given a parent and position, and added to the page. The whole paste is framed by
    ''' Before/After page snapshots so one undo removes it, and the pasted elements become the
    ''' selection.
    ''' </summary>
    Friend Sub ClipboardPaste(Optional ByVal pasteX As Integer = -1, Optional ByVal pasteY As Integer = -1)
        If Not IsDefaultMedia Then
            OEMsgBox(My.Resources.Text.MsgBox._0355, MsgBoxType.Info, "")
            Return
        End If

        If Selected.IsTextEdit Then

            If Selected.Elements.Count = 0 Then Return
            ToJS.ClipboardPaste(Selected.Elements(0), Selected.PropertyName)

        Else

            ' A clipboard without OElements data, e.g. plain text, is ignored before any snapshot
            ' is taken.
            Dim dataObj As IDataObject = Clipboard.GetDataObject()
            If Not dataObj.GetDataPresent("OElements") Then Return

            AddPageSnapShootPage(EnuSnapShootType.Before)

            Dim pasteElements As List(Of ElementBase) = CType(dataObj.GetData("OElements"), List(Of ElementBase))
            ' The explicit paste point and the repeat-paste cascade exclude each other:
            ' eltopMinLeft is only computed for the first, coordShift only for the second.
            Dim eltopMinLeft As ObjPoint = Nothing
            Dim coordShift As ObjPoint = Nothing
            If pasteX <> -1 AndAlso pasteY <> -1 Then
                eltopMinLeft = GetMinTopLeft(pasteElements)
            Else
                coordShift = PCloneDetector.GetCoordShift(pasteElements, Selected.Elements)
            End If

            ' testCount reaches 0 only for the first non-XBody element, the only one the clone
            ' detector records.
            Dim testCount As Integer = -1
            ' Counts elements placed beside a selected element, so each one lands one slot after
            ' the previous one instead of all taking the same index.
            Dim multiplePasteShift As Integer = 0
            Dim elementsMap As New List(Of WebSite.SiteMap.ElementMap)

            For Each element As ElementBase In pasteElements

                If Not element.IsXBody Then

                    Dim elMap As WebSite.SiteMap.ElementMap = Nothing

                    ' Locks come along from the copied element and its children; pasted copies
                    ' always start unlocked and deletable.
                    For Each cr As ElementBase In element.FindAllElements()
                        cr.Locked = False
                        cr.LockDelete = False
                    Next
                    element.Locked = False
                    element.LockDelete = False

                    ' When the parent of the copied element is not on this page, the element is
                    ' reattached to XBody's Content template at 1px,1px, absolutely positioned.
                    ' Its per-media left/top values are cleared, so every media shows it at that
                    ' spot.
                    If PageConnection.Page.FindElementByID(element.ParentID) Is Nothing Then
                        element.ParentID = "XBody"
                        element.TemplateName = "Content"
                        Dim baseDivStyles As Styles = element.StylesSkin.BaseDiv.BaseStylesDefault
                        baseDivStyles.Left.SetCss("1px")
                        baseDivStyles.Top.SetCss("1px")
                        baseDivStyles.PositionType = CssItems.CssEnum.PositionMode.absolute
                        For Each key As String In element.StylesSkin.BaseDiv.GetMediaKeys(True)
                            Dim mediaStyles As Styles = element.StylesSkin.BaseDiv(key)
                            mediaStyles.Left.SetCss("")
                            mediaStyles.Top.SetCss("")
                        Next
                    End If

                    Dim eltopleft As ObjPoint = GetElementTopLeft(element, False)

                    ' The group moves as a whole: with a pasted minimum of (50,80) and a paste
                    ' point of (200,300), an element at (60,90) goes to (210,310). This applies
                    ' only to elements under XBody.
                    If element.ParentID.Equals("XBody") AndAlso Not eltopleft Is Nothing AndAlso
                       Not eltopMinLeft Is Nothing Then
                        eltopleft.X += (pasteX - eltopMinLeft.X)
                        eltopleft.Y += (pasteY - eltopMinLeft.Y)
                    ElseIf PageConnection.Page.FindElementByID(element.ID) Is Nothing Then
                        eltopleft = Nothing
                    Else

                        ' When the source is still on the page, the copy is offset by 10 px, plus
                        ' the cascade shift on repeat pastes, so it does not cover the source.
                        If eltopleft IsNot Nothing Then

                            If coordShift Is Nothing Then
                                eltopleft.X += 10
                                eltopleft.Y += 10
                            Else
                                eltopleft.X += (10 + coordShift.X)
                                eltopleft.Y += (10 + coordShift.Y)
                            End If

                        End If

                    End If

                    ' zindex and zindexPaste stay -1 unless one of the placement rules below sets
                    ' them.
                    Dim zindex As Integer = -1
                    Dim zindexPaste As Integer = -1
                    Dim eltopOrig As ElementBase

                    ' Placement follows the last selected element, eltopOrig.
                    If Selected.Elements.Count > 0 Then

                        eltopOrig = Selected.Elements(Selected.Elements.Count - 1)
                        Dim selectOk As Boolean = False

                        ' A single selected WEPanel receives the paste inside its Content
                        ' template. The exceptions are pasting that panel itself, or pasting onto
                        ' the panel that is the last clone of the pasted element's source; those
                        ' fall through to placement beside the panel.
                        If Selected.Elements.Count = 1 And String.Equals(eltopOrig.ElementInfo.UniqueName, "WEPanel") Then

                            Dim isCloned As Boolean = String.Equals(eltopOrig.ID, element.ID)

                            If Not isCloned Then
                                isCloned = PCloneDetector.SelectionIsCloneOfSameOrigin(eltopOrig, element)
                            End If

                            If Not isCloned Then

                                ' Pasting into the panel that already holds the source keeps the
                                ' source's line index.
                                If String.Equals(eltopOrig.ID, element.ParentID) Then
                                    Dim pastedOrig As ElementBase = PageConnection.Page.FindElementByID(element.ID)
                                    If pastedOrig IsNot Nothing Then
                                        zindex = pastedOrig.FindLineIndex()
                                    End If
                                End If

                                element.ParentID = eltopOrig.ID
                                element.TemplateName = "Content"

                                selectOk = True
                            End If

                        End If

                        If Not selectOk Then

                            ' Placement beside eltopOrig: same parent and template, on its line,
                            ' one slot further each time. E.g. with eltopOrig at element index 3,
                            ' pasting two elements gives zindexPaste 4 and then 5.
                            If (eltopOrig.TemplateLine IsNot Nothing) Then

                                Dim parentElt As ElementBase = PageConnection.Page.FindElementByID(eltopOrig.ParentID)
                                If parentElt IsNot Nothing Then

                                    Dim parentTemplate As Template = parentElt.Templates.Template(eltopOrig.TemplateName)
                                    If parentTemplate IsNot Nothing Then

                                        element.ParentID = eltopOrig.ParentID
                                        element.TemplateName = eltopOrig.TemplateName

                                        zindex = parentTemplate.FindElementLineIndex(eltopOrig.ID)
                                        multiplePasteShift += 1
                                        zindexPaste = parentTemplate.FindElementIndex(eltopOrig.ID) + multiplePasteShift

                                    End If

                                End If

                            End If

                        End If

                    End If

                    testCount += 1
                    If testCount = 0 Then PCloneDetector.onBeforeAddElement(element.ID)

                    Dim posX As Integer? = Nothing
                    Dim posY As Integer? = Nothing
                    If eltopleft IsNot Nothing Then
                        posX = eltopleft.X
                        posY = eltopleft.Y
                    End If

                    ' posX/posY are Nothing when no explicit position was worked out above; elMap,
                    ' when set, is collected for the element-map panel.
                    PageConnection.Page.AddElement(element, elMap, zindex, zindexPaste, -1, posX, posY, True)

                    If elMap IsNot Nothing Then elementsMap.Add(elMap)


                    element.OnAfterDuplicate()

                    ' Read back after AddElement with onlyIfSpecified, so the recorded position
                    ' matches what GetCoordShift later reads from the clone.
                    If testCount = 0 Then
                        eltopleft = GetElementTopLeft(element, True)
                        PCloneDetector.onAfterAddElement(element.ID, eltopleft, coordShift)
                    End If

                End If

            Next

            ' Page-wide post-processing for pasted content runs once after all elements are added,
            ' and the element map receives all new entries in one call.
            DBSerialization.UpdateAfterDeserialization(PageConnection.Page, DBSerialization.EnuDeserializeMode.dmPaste)
            _ElementMap.RunElementMap(CtlElementMap.EnuElementMapAction.Add, elementsMap)
            AddPageSnapShootPage(EnuSnapShootType.After)

            ' The editor is reloaded only when the selection actually changed to the pasted
            ' elements.
            If InternalSelectElements(pasteElements, "BaseDiv") Then ReloadCurrentEditor()

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the hidden-elements bar from XBody's Hidden template, only in the WYSIWYG view with
    ''' a loaded page. The bar is cleared and starts with three fixed main-form buttons. Each hidden
    ''' element then gets a button in a submenu per UniqueName, and the check marks are reapplied
    ''' for the current selection.
    ''' </summary>
    Friend Sub HiddenElementLoad()
        If EditorType <> EnuEditorType.WYSIWYG OrElse PageConnection Is Nothing OrElse PageConnection.Page Is Nothing Then Return
        If CtlCodePageEditor.Activated Then CtlCodePageEditor.UpdateAllMenuItem()

        Dim elementList As List(Of ElementBase) = PageConnection.Page.XBody.Templates("Hidden").Elements

        BarHiddenElement.ItemLinks.Clear()

        BarHiddenElement.AddItem(BaseForm.CurrentFrmMain.BBIPageManagementLanguage)
        BarHiddenElement.AddItem(BaseForm.CurrentFrmMain.BBIPageManagementSource)
        BarHiddenElement.AddItem(BaseForm.CurrentFrmMain.PMPageRespBBIView)

        For Each element As ElementBase In elementList

            Select Case element.UniqueName

                ' Script-hidden and code-block elements get no entry in this bar.
                Case "WEScriptHidden", "WECodeBlock"

                Case Else

                    Dim groupElement As BarSubItem = FindHiddenGroup(element)
                    Dim hiddenElement As BarButtonItem = NewHiddenElement(element)

                    groupElement.AddItem(hiddenElement)

            End Select

        Next

        _HiddenElementCheckSelected()

    End Sub

    ''' <summary>
    ''' Finds the submenu whose Tag is the element's UniqueName and renames it "Caption (n)", where
    ''' n counts the element about to be added; a group holding 2 items becomes "Caption (3)". When
    ''' no group exists, a new one is created with its caption and no count.
    ''' </summary>
    Private Function FindHiddenGroup(ByVal element As ElementBase) As BarSubItem
        For Each barLink As BarItemLink In BarHiddenElement.ItemLinks

            If TypeOf barLink.Item Is BarSubItem Then

                Dim groupItem As BarSubItem = CType(barLink.Item, BarSubItem)
                If groupItem.Tag.Equals(element.UniqueName) Then

                    groupItem.Caption = element.ElementInfo.UserInfos.CurrentCaption & " (" & groupItem.ItemLinks.Count + 1 & ")"

                    Return groupItem
                End If

            End If

        Next

        Return NewHiddenGroup(element)
    End Function

    Private Function NewHiddenGroup(ByVal element As ElementBase) As BarSubItem
        Dim groupItem As New BarSubItem()
        groupItem.Caption = element.ElementInfo.UserInfos.CurrentCaption
        groupItem.Glyph = Nothing
        If element.ElementInfo.ToolBoxIco IsNot Nothing Then groupItem.Glyph = element.ElementInfo.ToolBoxIco.Clone()
        groupItem.Tag = element.UniqueName
        groupItem.PaintStyle = BarItemPaintStyle.CaptionGlyph
        BarHiddenElement.AddItem(groupItem)
        Return groupItem
    End Function


    ''' <summary>
    ''' Builds a drop-down button for one hidden element. Its Tag is the element ID, which each
    ''' click handler below uses to select the element. Its popup lists the element's sortable
    ''' properties, then Duplicate and Copy (not for WEPack), then Delete.
    ''' </summary>
    Private Function NewHiddenElement(ByVal element As ElementBase) As BarButtonItem

        Dim BarPopupControl As PopupMenu
        Dim hiddenItem As BarButtonItem

        BarPopupControl = New PopupMenu
        BarPopupControl.Manager = BarManager

        hiddenItem = New BarButtonItem(BarManager, element.Name)
        ' The name HiddenPopup marks these buttons for _HiddenElementCheckSelected.
        hiddenItem.Name = "HiddenPopup"
        hiddenItem.PaintStyle = BarItemPaintStyle.CaptionGlyph

        ' Script-hidden elements show their script icon; GlyphDisabled keeps it as well because
        ' the check-mark logic swaps Glyph.
        If element.UniqueName.Equals("WEScriptHidden") Then
            hiddenItem.Glyph = CType(CObj(element).ScriptBlock, WebElement.Common.ScriptBlock).Icon
            hiddenItem.GlyphDisabled = hiddenItem.Glyph
        End If

        hiddenItem.Tag = element.ID

        hiddenItem.ButtonStyle = BarButtonStyle.DropDown
        hiddenItem.DropDownControl = BarPopupControl
        hiddenItem.AllowAllUp = False


        AddHandler hiddenItem.ItemClick, AddressOf HiddenElementClick

        Tools.Frm.CreateToolTip(hiddenItem, element.ElementInfo.UserInfos.CurrentCaption, element.ElementInfo.UserInfos.CurrentDescription)

        For Each prop As SortProperty In element.OnGetPropertyList(element.ElementInfo.SortPropertyList)

            Dim pathImageProperty As String = Tools.Path.CombinePath(Tools.Path.GetStructurePath(StructureType.Application, "", ""), "HTMLEdit\css\images\menu\" & prop.ImageName, "/"c)

            Dim subBarSubItem As New DevExpress.XtraBars.BarButtonItem()
            subBarSubItem.ButtonStyle = BarButtonStyle.Default

            ' The bitmap is opened for each property but only used as a glyph when the image file
            ' exists.
            Dim bmp As OBitmap = Tools.Picture.OpenBitmap2(pathImageProperty, "DEFAULT")
            If OEIO.File.Exists(pathImageProperty, True, True) = OESuccess.Yes Then subBarSubItem.Glyph = bmp.Bitmap

            subBarSubItem.Caption = prop.Name

            ' Pairs element ID and property name, read back by HiddenElementMenuButtonItemClick.
            subBarSubItem.Tag = New String() {hiddenItem.Tag, prop.PropertyName}

            BarPopupControl.AddItem(subBarSubItem)

            AddHandler subBarSubItem.ItemClick, AddressOf HiddenElementMenuButtonItemClick

        Next

        If Not TypeOf element Is Packs.WEPack Then
            Dim duplicateItem As New DevExpress.XtraBars.BarButtonItem()
            duplicateItem.Glyph = ImageList1.Images(2)
            duplicateItem.Caption = My.Resources.Text.Control._0211
            duplicateItem.Tag = element.ID
            BarPopupControl.AddItem(duplicateItem).BeginGroup = True
            AddHandler duplicateItem.ItemClick, AddressOf HiddenElementBBIDuplicateItemClick

            Dim BarButtonItem2 As New DevExpress.XtraBars.BarButtonItem()
            BarButtonItem2.Glyph = ImageList1.Images(1)
            BarButtonItem2.Caption = My.Resources.Text.Control._0304
            BarButtonItem2.Tag = element.ID
            BarPopupControl.AddItem(BarButtonItem2)
            AddHandler BarButtonItem2.ItemClick, AddressOf HiddenElementBBICopyItemClick
        End If

        Dim BarButtonItem3 As New DevExpress.XtraBars.BarButtonItem()
        BarButtonItem3.Glyph = ImageList1.Images(0)
        BarButtonItem3.Caption = My.Resources.Text.Control._0212
        BarButtonItem3.Tag = element.ID

        BarPopupControl.AddItem(BarButtonItem3).BeginGroup = True
        AddHandler BarButtonItem3.ItemClick, AddressOf HiddenElementBBIDeleteItemClick

        Return hiddenItem
    End Function

    ''' <summary>
    ''' Duplicating reuses the clipboard: the element is selected, copied and pasted, so the Windows
    ''' clipboard is overwritten and the copy gets the usual 10 px offset and cascade.
    ''' </summary>
    Private Sub HiddenElementBBIDuplicateItemClick(sender As Object, e As ItemClickEventArgs)
        SelectElements(e.Item.Tag.ToString)
        ClipboardCopy()
        ClipboardPaste()
    End Sub

    Private Sub HiddenElementBBICopyItemClick(sender As Object, e As ItemClickEventArgs)
        SelectElements(e.Item.Tag.ToString)
        ClipboardCopy()
    End Sub

    Private Sub HiddenElementBBIDeleteItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        SelectElements(e.Item.Tag.ToString)
        DeleteSelectedElement(True)
    End Sub

    ''' <summary>
    ''' Tag is the {element ID, property name} array built in NewHiddenElement.
    ''' </summary>
    Private Sub HiddenElementMenuButtonItemClick(sender As Object, e As ItemClickEventArgs)
        Dim tagAr() As Object = e.Item.Tag
        SelectElements(tagAr(0).ToString)
        FromJS.OpenSortProperty(tagAr(0), tagAr(1))
    End Sub

    ''' <summary>
    ''' Clicking selects the element if it is not already selected. Without Ctrl it also opens the
    ''' element type's AutoOpenProperty, or PackConfiguration for packs that name none. Elements
    ''' whose type name contains WEMenu are only selected, and Ctrl+click only selects too.
    ''' </summary>
    Private Sub HiddenElementClick(sender As Object, e As ItemClickEventArgs)
        If Not Selected.IsSelected(e.Item.Tag.ToString) Then
            SelectElements(e.Item.Tag.ToString)
        End If

        If Not My.Computer.Keyboard.CtrlKeyDown Then
            If PageConnection IsNot Nothing AndAlso PageConnection.Page IsNot Nothing Then
                Dim item As ElementBase = PageConnection.Page.FindElementByID(e.Item.Tag.ToString)
                If item IsNot Nothing AndAlso item.ElementInfo IsNot Nothing AndAlso Not item.GetType.ToString.Contains("WEMenu") Then

                    Dim propertyName As String = item.ElementInfo.AutoOpenProperty
                    If String.IsNullOrEmpty(propertyName) AndAlso TypeOf item Is Packs.WEPack Then propertyName = "PackConfiguration"

                    If Not String.IsNullOrEmpty(propertyName) Then
                        FromJS.OpenSortProperty(e.Item.Tag.ToString, propertyName)
                    End If
                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' May be called from any thread; off the UI thread the update is queued with BeginInvoke,
    ''' which does not wait.
    ''' </summary>
    Friend Sub HiddenElementCheckSelected()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(AddressOf _HiddenElementCheckSelected))
        Else
            _HiddenElementCheckSelected()
        End If
    End Sub

    ''' <summary>
    ''' Marks the buttons of selected elements with a check image. GlyphDisabled holds the element's
    ''' own icon: each pass first restores Glyph from it, then, for a selected element, keeps the
    ''' icon there and shows the check.
    ''' </summary>
    Private Sub _HiddenElementCheckSelected()

        For Each barLink As BarItemLink In BarHiddenElement.ItemLinks

            If TypeOf barLink.Item Is BarSubItem Then

                For Each barSubLink As BarButtonItemLink In CType(barLink.Item, BarSubItem).ItemLinks

                    Dim subItem As BarButtonItem = barSubLink.Item
                    If Not subItem.Name.Equals("HiddenPopup") Then
                        Return
                    End If
                    subItem.Glyph = subItem.GlyphDisabled

                    For Each element As ElementBase In Selected.Elements
                        If Object.Equals(subItem.Tag, element.ID) Then
                            subItem.GlyphDisabled = subItem.Glyph
                            subItem.Glyph = My.Resources.Image.Common.Check
                            Exit For
                        End If
                    Next

                Next

            End If

        Next

    End Sub
#End Region

#Region "Context Menu"

    ''' <summary>
    ''' Rebuilds the element context menu each time it opens. With no selection, or only XBody, it
    ''' offers page-level commands. Otherwise it offers shortcuts to the property and styles ribbon
    ''' pages, followed by the clipboard and arrangement commands. Each arrangement group appears
    ''' only while the matching ribbon group is visible, so the menu mirrors what the ribbon
    ''' currently offers.
    ''' </summary>
    Friend Sub UpdateContextMenuElement()
        PopupMenuElement.ClearLinks()

        If (Selected.Elements.Count = 0) Or (Selected.Elements.Count = 1 AndAlso Selected.Elements.Item(0).IsXBody) Then
            PopupMenuElement.AddItem(BaseForm.CurrentFrmMain.BBIPageClipboardPaste).BeginGroup = True
            PopupMenuElement.AddItem(BaseForm.CurrentFrmMain.BBIPagePublicationFtp).BeginGroup = True
            PopupMenuElement.AddItem(BaseForm.CurrentFrmMain.BBIPageDocumentZoom)
            PopupMenuElement.AddItem(BaseForm.CurrentFrmMain.BSIPageDocumentGrid)
            PopupMenuElement.AddItem(BaseForm.CurrentFrmMain.BBIDuplicateToTemplate)
            PopupMenuElement.AddItem(BaseForm.CurrentFrmMain.BBIPageDocumentRefresh).BeginGroup = True
            PopupMenuElement.AddItem(BaseForm.CurrentFrmMain.BBIPageManagementSource).BeginGroup = True
        Else

            ' The shortcut only switches the ribbon page, so it is left out while that page is
            ' already selected.
            If Not Object.ReferenceEquals(BaseForm.CurrentFrmMain.Ribbon.SelectedPage, BaseForm.CurrentFrmMain.RPSelection) Then

                Dim bbi As New BarButtonItem()
                bbi.Caption = BaseForm.CurrentFrmMain.DockPanelProperty.Text
                bbi.Glyph = My.Resources.Image.Common.window_gear
                PopupMenuElement.AddItem(bbi)
                AddHandler bbi.ItemClick, AddressOf bbiProperty_ItemClick

            End If

            If Not Object.ReferenceEquals(BaseForm.CurrentFrmMain.Ribbon.SelectedPage, BaseForm.CurrentFrmMain.RPStyles) Then

                Dim bbi As New BarButtonItem()
                bbi.Caption = BaseForm.CurrentFrmMain.DockPanelStyles.Text
                bbi.Glyph = My.Resources.Image.Common.palette_text
                PopupMenuElement.AddItem(bbi)
                AddHandler bbi.ItemClick, AddressOf bbiStyles_ItemClick

            End If

            If BaseForm.CurrentFrmMain.RPSelection.Visible Then

                PopupMenuElement.AddItem(BaseForm.CurrentFrmMain.BBIElementClipboardCut).BeginGroup = True
                PopupMenuElement.AddItem(BaseForm.CurrentFrmMain.BBIElementClipboardCopy)

            End If

            PopupMenuElement.AddItem(BaseForm.CurrentFrmMain.BBIElementClipboardPaste)

            If BaseForm.CurrentFrmMain.RPSelection.Visible Then

                If BaseForm.CurrentFrmMain.RPGSelectionCenter.Visible Then
                    Dim bsi As New BarSubItem()
                    bsi.Caption = BaseForm.CurrentFrmMain.RPGSelectionCenter.Text

                    bsi.AddItem(BaseForm.CurrentFrmMain.BCISelectionCenterH)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BCISelectionCenterV)

                    PopupMenuElement.AddItem(bsi).BeginGroup = True
                End If

                If BaseForm.CurrentFrmMain.RPGSelectionZindex.Visible Then
                    Dim bsi As New BarSubItem()
                    bsi.Caption = BaseForm.CurrentFrmMain.RPGSelectionZindex.Text
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionSupOver)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionSupUnder)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionSupLast)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionSupFirst)
                    PopupMenuElement.AddItem(bsi)
                End If

                If BaseForm.CurrentFrmMain.RPGSelectionAlign.Visible Then
                    Dim bsi As New BarSubItem()
                    bsi.Caption = BaseForm.CurrentFrmMain.RPGSelectionAlign.Text
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionAlignLeft)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionAlignRight)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionAlignTop)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionAlignBottom)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionAlignHMiddle)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionAlignVMiddle)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionAlignRepartirL)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionAlignRepartirH)
                    PopupMenuElement.AddItem(bsi)
                End If

                If BaseForm.CurrentFrmMain.RPGSelectionAlignLine.Visible Then
                    Dim bsi As New BarSubItem()
                    bsi.Caption = BaseForm.CurrentFrmMain.RPGSelectionAlignLine.Text
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionAlignLineLeft)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionAlignLineCenter)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionAlignLineRight)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionAlignLineTop)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionAlignLineMiddle)
                    bsi.AddItem(BaseForm.CurrentFrmMain.BBISelectionAlignLineBottom)

                    PopupMenuElement.AddItem(bsi)
                End If

                If BaseForm.CurrentFrmMain.RPGSelectionElement.Visible Then
                    PopupMenuElement.AddItem(BaseForm.CurrentFrmMain.BBISelectionElementLock).BeginGroup = True
                    PopupMenuElement.AddItem(BaseForm.CurrentFrmMain.BBISelectionElementDuplicate)
                    PopupMenuElement.AddItem(BaseForm.CurrentFrmMain.BBISelectionElementDelete).BeginGroup = True
                End If

            End If

            PopupMenuElement.AddItem(BaseForm.CurrentFrmMain.BBIPageManagementSource).BeginGroup = True
        End If

    End Sub

    ''' <summary>
    ''' Shared handlers that only switch the main form's ribbon page.
    ''' </summary>
    Private Shared Sub bbiProperty_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        BaseForm.CurrentFrmMain.Ribbon.SelectedPage = BaseForm.CurrentFrmMain.RPSelection
    End Sub

    Private Shared Sub bbiStyles_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        BaseForm.CurrentFrmMain.Ribbon.SelectedPage = BaseForm.CurrentFrmMain.RPStyles
    End Sub

    ''' <summary>
    ''' Rebuilds the menu, then records where and when it opened; the position is kept only when
    ''' both client coordinates are greater than 0. Any failure is reported through OEBug and the
    ''' popup still opens.
    ''' </summary>
    Private Sub PopupMenuElement_BeforePopup(sender As Object, e As ComponentModel.CancelEventArgs) Handles PopupMenuElement.BeforePopup
        UpdateContextMenuElement()

        LastPopupCoords = Nothing
        Try
            Dim tempP As Drawing.Point = MousePosition
            tempP = PointToClient(tempP)
            If tempP.X > 0 AndAlso tempP.Y > 0 Then LastPopupCoords = tempP
            LastPopupTime = Now.Ticks
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
        Focus()
    End Sub

    ''' <summary>
    ''' Closing resets the state CloseMenusIfOk relies on, so a later call always closes.
    ''' </summary>
    Private Sub PopupMenuElement_CloseUp(sender As Object, e As EventArgs) Handles PopupMenuElement.CloseUp
        LastPopupActivatePreserve = False
        LastPopupTime = -1
    End Sub

    ''' <summary>
    ''' Closes open bar menus unless a selection activation happened while the popup was open and
    ''' less than 750 ms have passed since it opened. Ticks are divided by 10000 to get
    ''' milliseconds, so 4,000,000 ticks is 400 ms and the close is skipped. When this check applies
    ''' the flag is cleared, so the next call closes.
    ''' </summary>
    Public Sub CloseMenusIfOk()
        If LastPopupActivatePreserve AndAlso LastPopupTime > 0 Then
            LastPopupActivatePreserve = False
            If (Now.Ticks - LastPopupTime) \ 10000 < 750 Then Exit Sub
        End If

        BarManager.CloseMenus()
    End Sub

#End Region

#Region "Live Update"

    ''' <summary>
    ''' Live-update methods regenerate only the affected CSS or HTML and push it through ToJS
    ''' without reloading the page; each sets RenderMode to Editor before generating.
    ''' </summary>
    Friend Sub LiveUpdateBodyTypeResize()
        ToJS.LiveUpdateBodyTypeResize(PageConnection.Page.GetTypeResizeClass())
    End Sub

    ''' <summary>
    ''' Style-link CSS is sent under the OEBase ID regardless of the current media, unlike the style
    ''' updates below.
    ''' </summary>
    Friend Sub LiveUpdateStylesLinks(ByVal elements As List(Of ElementBase), ByVal zoneName As String)
        PageConnection.Page.RenderMode = Page.EnuTypeRenderMode.Editor

        Dim stylelist As List(Of StylesJsCssBlock) = New List(Of StylesJsCssBlock)
        For Each element As ElementBase In elements
            stylelist.AddRange(element.StylesSkin.GetZone(zoneName).ToJsCssStylesLinks(element))
        Next

        ToJS.LiveUpdateCssClass(stylelist, "OEBase")
    End Sub

    Friend Sub LiveUpdateStylesLinks(ByVal element As ElementBase, ByVal zoneName As String)
        PageConnection.Page.RenderMode = Page.EnuTypeRenderMode.Editor

        ToJS.LiveUpdateCssClass(element.StylesSkin.GetZone(zoneName).ToJsCssStylesLinks(element), "OEBase")
    End Sub


    ''' <summary>
    ''' Styles of the given zone and state for the current media, collected for all elements and
    ''' sent in one call to the block named by FindStylesID.
    ''' </summary>
    Friend Sub LiveUpdateStyles(ByVal elements As List(Of ElementBase), ByVal zoneName As String, ByVal styleState As StylesZone.EnuStyleState)
        PageConnection.Page.RenderMode = Page.EnuTypeRenderMode.Editor

        Dim stylelist As List(Of StylesJsCssBlock) = New List(Of StylesJsCssBlock)
        For Each element As ElementBase In elements
            stylelist.AddRange(element.StylesSkin.GetZone(zoneName).ToJsCss(element, MediaKey, styleState))
        Next

        ToJS.LiveUpdateCssClass(stylelist, FindStylesID("OEBase", MediaKey))
    End Sub

    Friend Sub LiveUpdateStyles(ByVal element As ElementBase, ByVal zoneName As String, ByVal styleState As StylesZone.EnuStyleState)
        PageConnection.Page.RenderMode = Page.EnuTypeRenderMode.Editor

        ToJS.LiveUpdateCssClass(element.StylesSkin.GetZone(zoneName).ToJsCss(element, MediaKey, styleState), FindStylesID("OEBase", MediaKey))
    End Sub

    Friend Sub LiveUpdateStyles(ByVal elements As List(Of ElementBase))
        PageConnection.Page.RenderMode = Page.EnuTypeRenderMode.Editor

        Dim stylelist As List(Of StylesJsCssBlock) = New List(Of StylesJsCssBlock)
        For Each element As ElementBase In elements
            stylelist.AddRange(element.StylesSkin.ToJsCss(element, MediaKey))
        Next

        ToJS.LiveUpdateCssClass(stylelist, FindStylesID("OEBase", MediaKey))
    End Sub

    Friend Sub LiveUpdateStyles(ByVal element As ElementBase, ByVal zoneName As String)
        PageConnection.Page.RenderMode = Page.EnuTypeRenderMode.Editor

        ToJS.LiveUpdateCssClass(element.StylesSkin.GetZone(zoneName).ToJsCss(element, MediaKey, -1), FindStylesID("OEBase", MediaKey))
    End Sub


    Friend Sub LiveUpdateStyles(ByVal element As ElementBase)
        PageConnection.Page.RenderMode = Page.EnuTypeRenderMode.Editor

        ToJS.LiveUpdateCssClass(element.StylesSkin.ToJsCss(element, MediaKey), FindStylesID("OEBase", MediaKey))
    End Sub

    ''' <summary>
    ''' Names the browser-side style block: OEBase for the default media, or OEBase|Media|M for a
    ''' media key M.
    ''' </summary>
    Private Function FindStylesID(ByVal baseName As String, Optional ByVal mediaQuery As String = "DEFAULT") As String
        If Not String.Equals(mediaQuery, "DEFAULT") Then
            Return baseName & "|Media|" & mediaQuery
        Else
            Return baseName
        End If
    End Function

    Friend Sub LiveUpdateHtmlElement(ByVal element As ElementBase)
        PageConnection.Page.RenderMode = Page.EnuTypeRenderMode.Editor
        ToJS.LiveUpdateHtmlElement(element)
    End Sub

    Friend Sub LiveUpdateHtmlElement(ByVal elements As List(Of ElementBase))
        PageConnection.Page.RenderMode = Page.EnuTypeRenderMode.Editor
        ToJS.LiveUpdateHtmlElement(elements)
    End Sub

    ''' <summary>
    ''' Skin-model CSS goes to the OEBaseSkin block; an element without a skin model sends nothing.
    ''' </summary>
    Friend Sub LiveUpdateStylesSkin(ByVal element As ElementBase)
        PageConnection.Page.RenderMode = Page.EnuTypeRenderMode.Editor
        Dim styleSkin As StylesSkinModel = element.StylesSkin.StylesSkinModel
        If styleSkin IsNot Nothing Then
            ToJS.LiveUpdateCssClass(styleSkin.ToJsCss(PageConnection.Page, MediaKey), FindStylesID("OEBaseSkin", MediaKey))
        End If
    End Sub
    Friend Sub LiveUpdateStylesSkin(ByVal stylesSkinModel As StylesSkinModel)
        PageConnection.Page.RenderMode = Page.EnuTypeRenderMode.Editor
        ToJS.LiveUpdateCssClass(stylesSkinModel.ToJsCss(PageConnection.Page, MediaKey), FindStylesID("OEBaseSkin", MediaKey))
    End Sub

    Friend Sub LiveUpdateStylesLinksSelected()
        LiveUpdateStylesLinks(Selected.Elements, Selected.ZoneName)
    End Sub

    Friend Sub LiveUpdateStylesSelected(ByVal zoneName As String, ByVal styleState As StylesZone.EnuStyleState)
        LiveUpdateStyles(Selected.Elements, zoneName, styleState)
    End Sub

    Friend Sub LiveUpdateAllStylesSelected()
        LiveUpdateStyles(Selected.Elements)
    End Sub

    Friend Sub LiveUpdateHtmlSelected()
        ToJS.LiveUpdateHtmlElement(Selected.Elements)
    End Sub

    ''' <summary>
    ''' Single-element form of the overload below.
    ''' </summary>
    Friend Sub LiveUpdateByUpdateMode(ByVal element As ElementBase, ByVal updateMode As PageUpdateMode.EnuUpdateMode)
        Dim elements As New List(Of ElementBase)
        elements.Add(element)
        LiveUpdateByUpdateMode(elements, updateMode)
    End Sub

    ''' <summary>
    ''' Maps an update mode to its refresh: HTML only, CSS then HTML, CSS only, or a full editor
    ''' reload for Page; other modes do nothing.
    ''' </summary>
    Friend Sub LiveUpdateByUpdateMode(ByVal elements As List(Of ElementBase), ByVal updateMode As PageUpdateMode.EnuUpdateMode)
        Select Case updateMode
            Case PageUpdateMode.EnuUpdateMode.Element
                LiveUpdateHtmlElement(elements)
            Case PageUpdateMode.EnuUpdateMode.ElementWithCss
                LiveUpdateStyles(elements)
                LiveUpdateHtmlElement(elements)
            Case PageUpdateMode.EnuUpdateMode.OnlyCss
                LiveUpdateStyles(elements)
            Case PageUpdateMode.EnuUpdateMode.Page
                ReloadCurrentEditor()
        End Select
    End Sub


#End Region

#Region "Snapshoot Manager"

    ''' <summary>
    ''' Undo/Redo buttons live on the main form; calls from other threads are queued onto the UI
    ''' thread.
    ''' </summary>
    Friend Sub UpdateBBISnapShootState()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(AddressOf _UpdateBBISnapShootState))
        Else
            _UpdateBBISnapShootState()
        End If

    End Sub

    ''' <summary>
    ''' Undo is enabled when SnapIndex &gt; 0 and Redo when SnapIndex &lt; SnapSize - 1; with 4
    ''' snapshots and SnapIndex 3 only Undo is enabled. With no current editor both are off. The
    ''' counts used are this window's, while the presence test is on BaseForm.CurrentFrmPageEdit.
    ''' </summary>
    Private Sub _UpdateBBISnapShootState()
        If BaseForm.CurrentFrmPageEdit IsNot Nothing Then

            If _PageSnapShoots.SnapIndex > 0 Then
                BaseForm.CurrentFrmMain.BBIAppUndo.Enabled = True
            Else
                BaseForm.CurrentFrmMain.BBIAppUndo.Enabled = False
            End If

            If _PageSnapShoots.SnapIndex < _PageSnapShoots.SnapSize - 1 Then
                BaseForm.CurrentFrmMain.BBIAppRedo.Enabled = True
            Else
                BaseForm.CurrentFrmMain.BBIAppRedo.Enabled = False
            End If

        Else
            BaseForm.CurrentFrmMain.BBIAppUndo.Enabled = False
            BaseForm.CurrentFrmMain.BBIAppRedo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each snapshot marks the page as modified (adding " *" to the title) and stores the IDs
    ''' selected at that moment, so restoring a page snapshot can reselect them.
    ''' </summary>
    Private Sub AddSnapShoot(ByVal snapShootItem As PageObj.SnapShootItem.Base, ByVal snapShootType As EnuSnapShootType)
        PageUpdated = True

        Dim eltIDList As New List(Of String)
        For Each element As ElementBase In Selected.Elements
            eltIDList.Add(element.ID)
        Next

        _PageSnapShoots.Add(snapShootItem, snapShootType, eltIDList.ToArray)
        UpdateBBISnapShootState()
    End Sub

    Friend Sub RemoveLastSnapShoot()
        _PageSnapShoots.RemoveLast()
        UpdateBBISnapShootState()
    End Sub


    ''' <summary>
    ''' Records each element's Zindex by ID; Dictionary.Add throws if the element cache holds the
    ''' same ID twice.
    ''' </summary>
    Friend Sub AddPageSnapShootAllElementsIndex(ByVal snapShootType As EnuSnapShootType)
        Dim dic As New Dictionary(Of String, Integer)
        For Each e As ElementBase In PageConnection.Page.GetElementsCache(False)
            dic.Add(e.ID, e.Zindex)
        Next

        AddSnapShoot(New PageObj.SnapShootItem.ElementsIndex(dic), snapShootType)
    End Sub

    Friend Sub AddPageSnapShootSelectedElements(ByVal snapShootType As EnuSnapShootType, ByVal withCss As Boolean)
        AddSnapShoot(New PageObj.SnapShootItem.Elements(Selected.Elements, withCss), snapShootType)
    End Sub

    Friend Sub AddPageSnapShootElements(ByVal elements As List(Of ElementBase), ByVal snapShootType As EnuSnapShootType, ByVal withCss As Boolean)
        AddSnapShoot(New PageObj.SnapShootItem.Elements(elements, withCss), snapShootType)
    End Sub

    Friend Sub AddPageSnapShootElement(ByVal element As ElementBase, ByVal snapShootType As EnuSnapShootType, ByVal withCss As Boolean)
        Dim lst As New List(Of ElementBase)
        lst.Add(element)
        AddSnapShoot(New PageObj.SnapShootItem.Elements(lst, withCss), snapShootType)
    End Sub


    ''' <summary>
    ''' Before snapshots capture the current page, while After snapshots are stored without a page.
    ''' On undo, RestaurePageSnapShoot saves the current page into such an entry when it reports
    ''' NeedReserialize.
    ''' </summary>
    Friend Sub AddPageSnapShootPage(ByVal snapShootType As EnuSnapShootType)
        If snapShootType = EnuSnapShootType.After Then
            AddSnapShoot(New PageObj.SnapShootItem.Page(Nothing), snapShootType)
        Else
            AddSnapShoot(New PageObj.SnapShootItem.Page(PageConnection.Page), snapShootType)
        End If
    End Sub

    Friend Sub AddPageSnapShootPage(ByVal page As WebElement.Page, ByVal snapShootType As EnuSnapShootType)
        AddSnapShoot(New PageObj.SnapShootItem.Page(page), snapShootType)
    End Sub

    Friend Sub AddSnapShootStyles(ByVal element As ElementBase, ByVal snapShootType As EnuSnapShootType)
        Dim lst As New List(Of ElementBase)
        lst.Add(element)
        AddSnapShoot(New PageObj.SnapShootItem.Styles(lst), snapShootType)
    End Sub

    Friend Sub AddSnapShootStyles(ByVal element As ElementBase, ByVal snapShootType As EnuSnapShootType, ByVal zoneName As String, ByVal styleState As StylesZone.EnuStyleState, ByVal mediaKey As String)
        Dim lst As New List(Of ElementBase)
        lst.Add(element)
        AddSnapShoot(New PageObj.SnapShootItem.Styles(lst, zoneName, styleState, mediaKey), snapShootType)
    End Sub

    Friend Sub AddSnapShootSelectedStylesLinks(ByVal snapShootType As EnuSnapShootType)
        AddSnapShoot(New PageObj.SnapShootItem.StylesLinks(Selected.Elements, Selected.ZoneName), snapShootType)
    End Sub

    Friend Sub AddSnapShootSelectedStyles(ByVal zoneName As String, ByVal styleState As StylesZone.EnuStyleState, ByVal mediaKey As String, ByVal snapShootType As EnuSnapShootType)
        AddSnapShoot(New PageObj.SnapShootItem.Styles(Selected.Elements, zoneName, styleState, mediaKey), snapShootType)
    End Sub

    Friend Sub AddSnapShootSelectedStyles(ByVal snapShootType As EnuSnapShootType)
        AddSnapShoot(New PageObj.SnapShootItem.Styles(Selected.Elements), snapShootType)
    End Sub

    Friend Sub AddSnapShootStyles(ByVal elements As List(Of ElementBase), ByVal snapShootType As EnuSnapShootType)
        AddSnapShoot(New PageObj.SnapShootItem.Styles(elements), snapShootType)
    End Sub

    Friend Sub AddSnapShootTextEdit(ByVal snapShootType As EnuSnapShootType, ByVal elementID As String, ByVal propertyName As String, localizableHtml As DataType.LocalizableHtml)
        AddSnapShoot(New PageObj.SnapShootItem.TextEdit(elementID, propertyName, localizableHtml), snapShootType)
    End Sub

    Friend Sub AddPageSnapShootByUpdateMode(ByVal element As ElementBase, ByVal updateMode As PageUpdateMode.EnuUpdateMode, ByVal snapShootType As EnuSnapShootType)
        Dim elements As New List(Of ElementBase)
        elements.Add(element)
        AddPageSnapShootByUpdateMode(elements, updateMode, snapShootType)
    End Sub

    ''' <summary>
    ''' Page mode records the elements with their CSS rather than the whole page, although
    ''' LiveUpdateByUpdateMode reloads the whole editor for that mode.
    ''' </summary>
    Friend Sub AddPageSnapShootByUpdateMode(ByVal elements As List(Of ElementBase), ByVal updateMode As PageUpdateMode.EnuUpdateMode, ByVal snapShootType As EnuSnapShootType)
        Select Case updateMode
            Case PageUpdateMode.EnuUpdateMode.Element
                AddPageSnapShootElements(elements, snapShootType, False)
            Case PageUpdateMode.EnuUpdateMode.ElementWithCss
                AddPageSnapShootElements(elements, snapShootType, True)
            Case PageUpdateMode.EnuUpdateMode.OnlyCss
                AddSnapShootStyles(elements, snapShootType)
            Case PageUpdateMode.EnuUpdateMode.Page
                AddPageSnapShootElements(elements, snapShootType, True)
        End Select
    End Sub

    ''' <summary>
    ''' Restores the Before state at the current position when there is one, then refreshes the
    ''' buttons; PageUpdated is set even when nothing is undone.
    ''' </summary>
    Friend Sub UndoPageSnapShoot()
        PageUpdated = True
        If _PageSnapShoots.SnapIndex - 1 >= 0 Then
            RestaurePageSnapShoot(_PageSnapShoots.Find(EnuSnapShootType.Before), True)
            UpdateBBISnapShootState()
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of undo: applies the next After state while SnapIndex + 1 is still inside the
    ''' list.
    ''' </summary>
    Friend Sub RedoPageSnapShoot()
        PageUpdated = True
        If _PageSnapShoots.SnapIndex + 1 < _PageSnapShoots.SnapSize Then
            RestaurePageSnapShoot(_PageSnapShoots.Find(EnuSnapShootType.After))
            UpdateBBISnapShootState()
        End If
    End Sub

    ''' <summary>
    ''' Runs inside the wait dialog for the snapshot kinds that are applied element by element. Each
    ''' branch looks elements up by ID and skips those no longer on the page. It then refreshes the
    ''' browser for what it changed and reactivates the selection without JS.
    ''' </summary>
    Private Sub RestaurePageSnapShootWithWait(actionArg As Wait.ActionArg(Of PageObj.SnapShootItem.Base))
        If TypeOf actionArg.Argument1 Is PageObj.SnapShootItem.Elements Then

            Frm.Wait.SetText1(My.Resources.Text.Wait._0173, Wait.WaitIconType.Loading, True)

            Dim elementsSerialize As PageObj.SnapShootItem.Elements = actionArg.Argument1
            Dim elmentDeserialized As New List(Of ElementBase)
            For Each element As ElementBase In elementsSerialize.ElementList

                ' ReplaceElement swaps in the stored copy, and the element is fetched again by ID
                ' so the HTML update uses the instance now on the page. CSS is refreshed only for
                ' snapshots taken with CSS.
                If PageConnection.Page.ReplaceElement(element.ID, element, Nothing) Then
                    elmentDeserialized.Add(PageConnection.Page.FindElementByID(element.ID))
                    If elementsSerialize.WithCss Then LiveUpdateStyles(element)
                End If

            Next

            LiveUpdateHtmlElement(elmentDeserialized)
            ActivateSelectedElements(False)

        ElseIf TypeOf actionArg.Argument1 Is PageObj.SnapShootItem.ElementsIndex Then

            Frm.Wait.SetText1(My.Resources.Text.Wait._0174, Wait.WaitIconType.Loading, True)

            Dim elementsIndex As PageObj.SnapShootItem.ElementsIndex = actionArg.Argument1

            For Each indexItem As KeyValuePair(Of String, Integer) In elementsIndex.Indexes
                Dim element As ElementBase = PageConnection.Page.FindElementByID(indexItem.Key)
                If element Is Nothing Then Continue For
                element.Zindex = CInt(indexItem.Value)
            Next

            ' Z-order is re-sent for the whole page in one call after all values are set.
            ToJS.UpdateAllZIndex()
            ActivateSelectedElements(False)

        ElseIf TypeOf actionArg.Argument1 Is PageObj.SnapShootItem.StylesLinks Then

            Frm.Wait.SetText1(My.Resources.Text.Wait._0175, Wait.WaitIconType.Loading, True)

            Dim stylesSerialize As PageObj.SnapShootItem.StylesLinks = actionArg.Argument1

            For Each styleSerialize As KeyValuePair(Of String, StylesManager.SerializeLinksCss) In stylesSerialize.ElementsSerializeLinksCss

                Dim element As ElementBase = PageConnection.Page.FindElementByID(styleSerialize.Key)
                If element Is Nothing Then Continue For
                Dim styleZone As StylesZone = element.StylesSkin.GetZone(stylesSerialize.ZoneName)
                If styleZone Is Nothing Then Continue For
                styleSerialize.Value.Deserialize(styleZone.StylesLinks)

                LiveUpdateStylesLinks(element, stylesSerialize.ZoneName)

            Next

            ActivateSelectedElements(False)
        ElseIf TypeOf actionArg.Argument1 Is PageObj.SnapShootItem.Styles Then

            Frm.Wait.SetText1(My.Resources.Text.Wait._0175, Wait.WaitIconType.Loading, True)

            Dim stylesSerialize As PageObj.SnapShootItem.Styles = actionArg.Argument1
            For Each styleSerialize As KeyValuePair(Of String, Dictionary(Of String, SerializeZoneCss)) In stylesSerialize.ElementsSerializeZones

                Dim element As ElementBase = PageConnection.Page.FindElementByID(styleSerialize.Key)
                If element Is Nothing Then Continue For

                For Each subStyle As KeyValuePair(Of String, SerializeZoneCss) In styleSerialize.Value

                    Dim ssZone As StylesManager.StylesZone = element.StylesSkin.GetZone(subStyle.Key)
                    If ssZone IsNot Nothing Then
                        subStyle.Value.Deserialize(ssZone)
                    End If

                    LiveUpdateStyles(element, subStyle.Key, stylesSerialize.StyleState)

                Next

            Next
            ActivateSelectedElements(False)
        End If
    End Sub

    ''' <summary>
    ''' Applies one snapshot. TextEdit items go to JS, and Page items replace the whole page object
    ''' and reload the editor. The other kinds run through RestaurePageSnapShootWithWait under a
    ''' wait dialog.
    ''' </summary>
    Private Sub RestaurePageSnapShoot(ByVal snapShoot As PageObj.SnapShoot, Optional ByVal onUndo As Boolean = False)
        If snapShoot Is Nothing Then Return
        ' Find may move SnapIndex, so the index is saved and put back; this step only prepares the
        ' following After entry. If that entry asks for it, the current page is saved into it
        ' before the Before state replaces the page, so a redo can return to it.
        If onUndo Then
            Dim indexSave As Integer = _PageSnapShoots.SnapIndex
            Dim snpButEx As PageObj.SnapShoot = _PageSnapShoots.Find(EnuSnapShootType.After)
            _PageSnapShoots.SnapIndex = indexSave
            If snpButEx IsNot Nothing AndAlso snpButEx.NeedReserialize Then snpButEx.SaveItem(New PageObj.SnapShootItem.Page(PageConnection.Page))
        End If

        ' Snapshots are applied to the editor view, so the PririRio view is closed first if it
        ' covers the editor.
        If Not BrowserEditor.Visible Then
            ActivateWebBrowser()
        End If

        Dim snpItem As Object = snapShoot.GetItem()

        If snpItem Is Nothing Then Return

        If TypeOf snpItem Is PageObj.SnapShootItem.TextEdit Then
            ToJS.RestaureSnapShootText(CType(snpItem, PageObj.SnapShootItem.TextEdit))
        ElseIf TypeOf snpItem Is PageObj.SnapShootItem.Page Then

            ' The restored page needs ReInitialize and its back reference to this window before
            ' selection and rendering.
            _PageConnection.Page = CType(snpItem, PageObj.SnapShootItem.Page).WebPage

            _PageConnection.Page.ReInitialize()
            _PageConnection.Page.ParentFrmPageEdit = Me
            ' Reselects the IDs saved with the snapshot without activating; the reload that
            ' follows redraws everything.
            SelectElements(snapShoot.SelectedID, "", -1, False)
            ReloadCurrentEditor()

        Else

            Frm.Wait.RunAction(AddressOf RestaurePageSnapShootWithWait, New Wait.ActionArg(Of PageObj.SnapShootItem.Base)(CType(snpItem, PageObj.SnapShootItem.Base)),
                        "", "", Wait.WaitIconType.Loading)

        End If
    End Sub

    ''' <summary>
    ''' True when the current selection already matches: same count, zone, property and text-edit
    ''' data, every selected ID present in the new set, and the same state when one is given. Any
    ''' exception counts as a difference.
    ''' </summary>
    Private Function InternalSelectElementsIsEqual(ByVal elements As Dictionary(Of String, ElementBase), ByVal zoneName As String, Optional ByVal propertyName As String = "", Optional ByVal textEditData As String = "", Optional ByVal stateZoneName As Integer = -1) As Boolean
        If Selected.Elements.Count <> elements.Count Then Return False
        If Not String.Equals(Selected.ZoneName, zoneName) Then Return False
        If Not String.Equals(Selected.PropertyName, propertyName) Then Return False
        If stateZoneName <> -1 Then

            If Selected.StyleState <> stateZoneName Then Return False

        End If

        Try

            For Each element As ElementBase In Selected.Elements

                If Not elements.ContainsKey(element.ID) Then Return False

            Next

        Catch ex As Exception
            OEBug.Capture(ex, False, True, "")
            Return False
        End Try

        If Not String.Equals(Selected.TextEditJson, textEditData) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Replaces the selection and returns True, or returns False without touching anything when
    ''' nothing would change. Nulls become empty strings first so they compare equal to empty
    ''' values. The zone is kept when none is given and falls back to BaseDiv when any new element
    ''' lacks it. DisabledStyles is set when any element has disabled styles, and text-edit data is
    ''' parsed only for a single element.
    ''' </summary>
    Private Function InternalSelectElements(ByVal elements As Dictionary(Of String, ElementBase), ByVal zoneName As String, Optional ByVal propertyName As String = "", Optional ByVal textEditData As String = "", Optional ByVal stateZoneName As Integer = -1) As Boolean
        If zoneName Is Nothing Then zoneName = ""
        If propertyName Is Nothing Then propertyName = ""
        If textEditData Is Nothing Then textEditData = ""

        If InternalSelectElementsIsEqual(elements, zoneName, propertyName, textEditData, stateZoneName) Then
            Return False
        End If

        Selected.StyleState = EnuStyleState.Normal
        Selected.PropertyName = propertyName
        Selected.DisabledStyles = False
        Selected.Locked = False
        Selected.TextEditJson = textEditData
        If Not String.IsNullOrEmpty(zoneName) Then Selected.ZoneName = zoneName

        If Not String.IsNullOrEmpty(textEditData) And elements.Count = 1 Then
            Selected.TextEdit = CType(WebElement.Utils.JsonDeSerializer(textEditData, GetType(SelectedInfos.TextEditData)), SelectedInfos.TextEditData)
        Else
            Selected.TextEdit = Nothing
        End If

        If (stateZoneName > -1) Then Selected.StyleState = CType(stateZoneName, EnuStyleState)
        Selected.Elements.Clear()

        If elements IsNot Nothing Then
            ' Elements are stored in the order RestoreElementsRelativeOrder returns, which may
            ' differ from the order of the input.
            Dim elementsOrdered As Dictionary(Of String, ElementBase) = RestoreElementsRelativeOrder(elements)

            For Each element As ElementBase In elementsOrdered.Values
                Selected.Elements.Add(element)

                If element.StylesSkin.GetZone(Selected.ZoneName) Is Nothing Then
                    Selected.ZoneName = "BaseDiv"
                End If
                If element.DisabledStyles Then
                    Selected.DisabledStyles = True
                End If

            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' List form; Dictionary.Add throws if the list holds the same ID twice.
    ''' </summary>
    Private Function InternalSelectElements(ByVal elements As List(Of ElementBase), ByVal zoneName As String, Optional ByVal propertyName As String = "", Optional ByVal textEditData As String = "", Optional ByVal stateZoneName As Integer = -1) As Boolean
        Dim eltDic As New Dictionary(Of String, ElementBase)
        For Each e As ElementBase In elements
            eltDic.Add(e.ID, e)
        Next

        Return InternalSelectElements(eltDic, zoneName, propertyName, textEditData, stateZoneName)
    End Function

    ''' <summary>
    ''' ID form, which returns False while the window is closing. Null IDs, repeated IDs and IDs not
    ''' on the page are dropped, so an array of only unknown IDs clears a non-empty selection.
    ''' </summary>
    Friend Function InternalSelectElements(ByVal idArray As String(), ByVal zoneName As String, ByVal propertyName As String, ByVal textEditData As String, ByVal stateZoneName As Integer) As Boolean
        If IsClosing Then Return False
        Dim elementsDic As New Dictionary(Of String, ElementBase)

        If idArray IsNot Nothing And PageConnection.Page IsNot Nothing Then
            For Each eltID As String In idArray
                If eltID Is Nothing Then Continue For
                If elementsDic.ContainsKey(eltID) Then Continue For
                Dim elt As ElementBase = PageConnection.Page.FindElementByID(eltID)
                If Not elt Is Nothing Then elementsDic.Add(elt.ID, elt)
            Next

        End If

        Return InternalSelectElements(elementsDic, zoneName, propertyName, textEditData, stateZoneName)
    End Function


    Friend Function InternalSelectElements(ByVal id As String, ByVal zoneName As String, ByVal propertyName As String, ByVal textEditData As String) As Boolean
        Return InternalSelectElements(New String() {id}, zoneName, propertyName, textEditData, -1)
    End Function

    ''' <summary>
    ''' The browser and panels are notified only when the selection changed; activate = False skips
    ''' the panel refresh, as snapshot restore does before reloading.
    ''' </summary>
    Friend Sub SelectElements(ByVal idArray As String(), Optional ByVal zoneName As String = "", Optional ByVal zoneStateName As Integer = -1, Optional ByVal activate As Boolean = True)
        If InternalSelectElements(idArray, zoneName, "", "", zoneStateName) Then
            ToJS.UpdateSelectedByID(idArray, zoneName)
            If activate Then ActivateSelectedElements(True)
        End If
    End Sub

    ''' <summary>
    ''' Selects nothing at all, not even XBody.
    ''' </summary>
    Friend Sub SelectClearAll()
        SelectElements(New String() {})
    End Sub

    Friend Sub SelectElements(ByVal id As String, Optional ByVal zoneName As String = "")
        SelectElements(New String() {id}, zoneName)
    End Sub

    ''' <summary>
    ''' Position of an element inside a relatively positioned template, used to sort a
    ''' multi-selection into layout order.
    ''' </summary>
    Private Class RelElementInfo

        Friend Element As ElementBase
        Friend TemplateName As String

        Friend LineIndex As Integer
        Friend ElIndex As Integer

        Friend Sub New(ByVal _element As ElementBase, ByVal _template As WebElement.Common.Template, ByVal _templateName As String)
            Element = _element
            TemplateName = _templateName
            LineIndex = _template.FindElementLineIndex(_element.ID)
            If LineIndex >= 0 Then
                ElIndex = _template.TemplateLines(LineIndex).FindElementIndex(_element.ID)
            Else
                ElIndex = -1
            End If
        End Sub

        Public ReadOnly Property SortCriteria As String
            Get
                If LineIndex < 0 Then
                    Return TemplateName
                Else
                    Return TemplateName & (LineIndex + 1).ToString("D4") & (ElIndex + 1).ToString("D4")
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Orders elements for layout: those inside relatively positioned templates come first, by
    ''' template, line and index, then the rest by ascending Zindex. With fewer than two elements
    ''' the input comes back unchanged. The same happens when none is in a relative template, in
    ''' which case the Zindex sort is not applied to the result.
    ''' </summary>
    Private Function RestoreElementsRelativeOrder(ByVal elements As Dictionary(Of String, ElementBase)) As Dictionary(Of String, ElementBase)
        If elements Is Nothing OrElse elements.Count < 2 Then Return elements
        Dim rlElements As New List(Of RelElementInfo)
        Dim sortedElements As New List(Of ElementBase)
        For Each e As KeyValuePair(Of String, ElementBase) In elements

            Dim el As ElementBase = e.Value
            Dim added As Boolean = False

            If el.TemplateLine IsNot Nothing AndAlso
               Not String.IsNullOrEmpty(el.ParentID) Then

                Dim parentElt As ElementBase = PageConnection.Page.FindElementByID(el.ParentID)
                If Not parentElt Is Nothing Then

                    Dim eltTemplate As Template = Nothing
                    Dim templateName As String = parentElt.Templates.FindElementTemplateName(el.ID)
                    If Not String.IsNullOrEmpty(templateName) AndAlso
                       parentElt.Templates.Templates.TryGetValue(templateName, eltTemplate) AndAlso Not eltTemplate Is Nothing AndAlso
                       eltTemplate.PositionMode = StylesManager.CssItems.CssEnum.PositionMode.relative Then

                        rlElements.Add(New RelElementInfo(el, eltTemplate, templateName))
                        added = True

                    End If

                End If

            End If
            If Not added Then sortedElements.Add(el)

        Next

        sortedElements.Sort(Function(x, y) x.Zindex.CompareTo(y.Zindex))

        If rlElements.Count > 0 Then

            rlElements.Sort(Function(a, b) a.SortCriteria.CompareTo(b.SortCriteria))
            Dim resultElements As New Dictionary(Of String, ElementBase)
            For Each rlElement As RelElementInfo In rlElements
                resultElements.Add(rlElement.Element.ID, rlElement.Element)
            Next

            For Each sortElt As ElementBase In sortedElements
                resultElements.Add(sortElt.ID, sortElt)
            Next
            Return resultElements
        Else
            Return elements
        End If

    End Function

    ''' <summary>
    ''' Pushes the current selection to each view: main-form panels, hidden-bar check marks and the
    ''' element map. The code editor is scrolled to the first element, and, when withJS is set, the
    ''' page in the browser is updated too.
    ''' </summary>
    Friend Sub ActivateSelectedElements(ByVal withJS As Boolean)
        ' Lets CloseMenusIfOk keep a context menu open that was opened just before this
        ' activation.
        LastPopupActivatePreserve = True

        BaseForm.CurrentFrmMain.LoadCurrentSelection()

        HiddenElementCheckSelected()

        ActivateElementMap()

        If BaseForm.CurrentFrmPageEdit IsNot Nothing AndAlso BaseForm.CurrentFrmPageEdit.CtlCodePageEditor.Activated And Selected.Elements.Count > 0 Then CtlCodePageEditor.SelectHtmlID(Selected.Elements.Item(0).ID)
        If withJS Then ToJS.ActiveSelected(Selected.ZoneName, Selected.PropertyName)
    End Sub

    ''' <summary>
    ''' Sends the current selection to the element-map panel as map entries.
    ''' </summary>
    Friend Sub ActivateElementMap()
        Dim eltMapLst As New List(Of WebSite.SiteMap.ElementMap)

        For Each e As ElementBase In Selected.Elements
            eltMapLst.Add(New WebSite.SiteMap.ElementMap(e, Nothing, Nothing, Nothing))
        Next

        _ElementMap.RunElementMap(CtlElementMap.EnuElementMapAction.Selection, eltMapLst)
    End Sub

    Friend Sub RefreshElementMap()
        _ElementMap.Refresh()
    End Sub

#End Region

    Private _Selected As New SelectedInfos
    Private _ZoomValue As Integer = 100

    ''' <summary>
    ''' Undo/redo history with a movable SnapIndex; see _UpdateBBISnapShootState for the button
    ''' rule.
    ''' </summary>
    Private _PageSnapShoots As New PageObj.SnapShoots

    Private _PageUpdated As Boolean
    Private _ForbiddenTemplatePathList As List(Of String)

    Private _PageConnection As PageConn

    Private _ToJS As New PageEditToJs(Me)
    Private _FromJS As New PageEditFromJs(Me)

    Private _EditorIsReady As Boolean
    ''' <summary>
    ''' True while this window still owes a render; FrmPageEdit_Activated clears it when it performs
    ''' that render.
    ''' </summary>
    Private _LoadAsync As Boolean
    ''' <summary>
    ''' Set at the end of the first activation, which never performs a deferred render itself.
    ''' </summary>
    Private _IsLoaded As Boolean
    ''' <summary>
    ''' Must be True for FormClosing to let the window close; also stops reloads and selection
    ''' changes.
    ''' </summary>
    Private _IsClosing As Boolean
    Private _DragToolsBoxIsActivated As Boolean
    Private _OldPage As Page

    Private _ElementMap As CtlElementMap
    Private _LastJsError As String
    Private _MediaKey As String

    ''' <summary>
    ''' The selection starts as XBody with zone Body. Without loadAsync the page is rendered to its
    ''' editor file and the browser opens that file at once. With it, the browser starts on
    ''' about:blank and the render waits for an activation after the first.
    ''' </summary>
    Friend Sub New(ByVal pageConn As PageConn, ByVal loadAsync As Boolean)
        ' Cet appel est requis par le concepteur.
        Me.InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me._PageConnection = pageConn
        Me._LoadAsync = loadAsync
        Me.PageConnection.Page.ParentFrmPageEdit = Me

        AddHandler Me.Activated, AddressOf FrmPageEdit_Activated

        _ElementMap = New CtlElementMap(Me)
        _ElementMap.Dock = DockStyle.Fill

        Selected.Elements.Add(pageConn.Page.XBody)
        Selected.ZoneName = "Body"

        ' The editor browser works on local files: file URLs may reach other files, while DOM
        ' paste, history, page cache and script-opened windows are turned off.
        Dim itemBrowser As New CtlBrowser.BrowserSettings
        itemBrowser.DomPasteDisabled = True
        itemBrowser.PageCacheDisabled = True
        itemBrowser.WebSecurityDisabled = True
        itemBrowser.FileAccessFromFileUrlsAllowed = True
        itemBrowser.JavaScriptOpenWindowsDisallowed = True
        itemBrowser.FullscreenEnabled = False
        itemBrowser.HistoryDisabled = True
        itemBrowser.HyperlinkAuditingDisabled = True
        itemBrowser.JavaDisabled = True
        itemBrowser.ShrinkStandaloneImagesToFit = False
        itemBrowser.TabToLinksDisabled = True
        itemBrowser.TextAreaResizeDisabled = True
        itemBrowser.UniversalAccessFromFileUrlsAllowed = True
        itemBrowser.UserStyleSheetEnabled = False

        If Not loadAsync Then
            Me.BrowserEditor = New CtlBrowser(itemBrowser, "file:///" & Path.URLEncode_OnlySpecialChars(PageConnection.Page.EditorPath), New PageEditFromJs(Me))
            ShowLoading()
            PageConnection.Page.RenderToFile(PageConnection.Page.EditorPath, Page.EnuTypeRenderMode.Editor, Page.EnuIncludeCssType.ExternalFiles, 1)
            _ElementMap.Refresh()
        Else
            Me.BrowserEditor = New CtlBrowser(itemBrowser, "about:blank", New PageEditFromJs(Me))
        End If

        Me.BrowserEditor.ShortcutsEnabled = False
        Me.BrowserEditor.AuthorizeNavigation = False
        Me.BrowserEditor.IsWebBrowserContextMenuEnabled = False

        Me.BrowserEditor.Dock = DockStyle.Fill
        Me.BrowserEditor.ParentFrmPageEdit = Me
        Me.CtlBrowserMedia.AddBrowser(Me.BrowserEditor)

        AddHandler Me.BrowserEditor.BrowserKeyDown, AddressOf WebBrowser_BrowserKeyDown
        AddHandler Me.BrowserEditor.BrowserAfterNavigate, AddressOf WebBrowser_BrowserAfterNavigate

    End Sub

#Region "Form"

    ''' <summary>
    ''' Marks the page unmodified on opening, sets the title without " *" and builds the
    ''' hidden-elements bar.
    ''' </summary>
    Private Sub FrmPageEdit_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        _PageUpdated = False

        Me.Text = CreateFormTitle(False)
        HiddenElementLoad()
        OpenBarTitle()

        ' The panel layout kept for the page editors comes back when the first editor opens.
        If Tools.Frm.GetAllOpenPageEdit.Count = 1 Then BaseForm.CurrentFrmMain.RestaureDockManagerState()
    End Sub

    ''' <summary>
    ''' Cette fonction indique si la visualisation medias a changée
    ''' </summary>
    ''' <returns>Si la visualisation change alors elle recharge la page afin de répercuter le changement rend true sinon false</returns>
    Friend Function UpdateMediaEdit() As Boolean
        ' Compares the media shown by CtlBrowserMedia with the page's MediaKey; on a change it
        ' loads that media and reloads the editor of the current window.
        If Not String.Equals(CtlBrowserMedia.MediaKey, MediaKey) Then

            CtlBrowserMedia.LoadMedia(MediaKey)
            BaseForm.CurrentFrmPageEdit.ReloadCurrentEditor()
            BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCssSource.StartSelect()
            Return True
        Else
            Return False
        End If
    End Function


    Public Enum EnuEditorType
        WYSIWYG
        WebUser
    End Enum


    ''' <summary>
    ''' WebUser while the PririRio view exists and is visible; ReloadCurrentEditor and
    ''' HiddenElementLoad use this to act on the right view.
    ''' </summary>
    Friend ReadOnly Property EditorType As EnuEditorType
        Get
            If Me.BrowserWebUser IsNot Nothing AndAlso Me.BrowserWebUser.Visible Then
                Return EnuEditorType.WebUser
            Else
                Return EnuEditorType.WYSIWYG
            End If
        End Get
    End Property
    Public Property MediaKey As String
        Get
            Return PageConnection.Page.MediaKey
        End Get
        Set(value As String)
            PageConnection.Page.MediaKey = value
        End Set
    End Property

    ''' <summary>
    ''' Paste is refused outside this media (see ClipboardPaste).
    ''' </summary>
    Public ReadOnly Property IsDefaultMedia As Boolean
        Get
            Return String.Equals(MediaKey, "DEFAULT")
        End Get
    End Property

    Friend ReadOnly Property ControlElementMap As CtlElementMap
        Get
            Return _ElementMap
        End Get
    End Property

    Friend Property IsClosing As Boolean
        Get
            Return _IsClosing
        End Get
        Set(value As Boolean)
            _IsClosing = value
        End Set
    End Property

    Friend Property LastJsError As String
        Get
            Return _LastJsError
        End Get
        Set(value As String)
            _LastJsError = value
        End Set
    End Property

    ''' <summary>
    ''' Never True while the browser is still loading, whatever the stored flag says.
    ''' </summary>
    Friend Property EditorIsReady As Boolean
        Get
            If BrowserEditor.IsLoading Then
                Return False
            End If
            Return _EditorIsReady
        End Get
        Set(value As Boolean)
            _EditorIsReady = value
        End Set
    End Property

    ''' <summary>
    ''' Tells the page whether a toolbox drag is active; turning it off also clears the tool chosen
    ''' in the page.
    ''' </summary>
    Friend Property DragToolsBoxIsActivated As Boolean
        Get
            Return Me._DragToolsBoxIsActivated
        End Get
        Set(value As Boolean)
            _DragToolsBoxIsActivated = value

            If Not value Then
                ToJS.UnSelectActiveWET()
            End If

            ToJS.DragToolsBoxActivated(value)
        End Set
    End Property

    Private ReadOnly Property FromJS As PageEditFromJs
        Get
            Return _FromJS
        End Get
    End Property



    Friend ReadOnly Property Selected As SelectedInfos
        Get
            Return _Selected
        End Get
    End Property
    Friend ReadOnly Property PageConnection As PageConn
        Get
            Return _PageConnection
        End Get
    End Property
    Friend ReadOnly Property DataPagePath As String
        Get
            Return _PageConnection.DataPagePath
        End Get
    End Property

    Friend ReadOnly Property ToJS As PageEditToJs
        Get
            Return _ToJS
        End Get
    End Property

    Friend ReadOnly Property ZoomValue As Integer
        Get
            Return _ZoomValue
        End Get
    End Property

    Friend ReadOnly Property Rights As Rights
        Get
            Return Me._PageConnection.Rights
        End Get
    End Property

    ''' <summary>
    ''' Only a change of value updates the window title.
    ''' </summary>
    Friend Property PageUpdated As Boolean
        Get
            Return Me._PageUpdated
        End Get
        Set(value As Boolean)
            If value <> _PageUpdated Then
                _PageUpdated = value
                UpdateFormTitle()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Built on first read. It is empty for ordinary pages; for a template it holds its own path
    ''' plus every template that uses it as page template, directly or through others.
    ''' </summary>
    Friend ReadOnly Property ForbiddenTemplatePathList As List(Of String)
        Get

            If _ForbiddenTemplatePathList Is Nothing Then
                _ForbiddenTemplatePathList = New List(Of String)
                If File.IsTemplate(DataPagePath) Then ForbiddenTemplatePathSearch()
            End If

            Return _ForbiddenTemplatePathList

        End Get
    End Property

    ''' <summary>
    ''' Stops both browsers; the PririRio browser only once it has been created.
    ''' </summary>
    Friend Sub StopBrowserControls()
        If BrowserEditor IsNot Nothing Then BrowserEditor.StopBrowserControl()
        If BrowserWebUser IsNot Nothing AndAlso BrowserWebUser.CtlBrowser IsNot Nothing Then BrowserWebUser.CtlBrowser.StopBrowserControl()
    End Sub
    ''' <summary>
    ''' Unhooks handlers, stops the code editor and disposes each object this window owns, then
    ''' removes the window from the main form and runs GC.Collect.
    ''' </summary>
    Private Sub FrmPageEdit_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

        RemoveHandler MyBase.Activated, AddressOf FrmPageEdit_Activated

        If BrowserEditor IsNot Nothing Then
            RemoveHandler Me.BrowserEditor.BrowserKeyDown, AddressOf WebBrowser_BrowserKeyDown
            RemoveHandler Me.BrowserEditor.BrowserAfterNavigate, AddressOf WebBrowser_BrowserAfterNavigate
        End If

        If CtlCodePageEditor IsNot Nothing Then CtlCodePageEditor.Desactivate()

        GlobalConst.DisposeObj(_ElementMap)
        GlobalConst.DisposeObj(CtlCodePageEditor)
        GlobalConst.DisposeObj(BrowserEditor)
        GlobalConst.DisposeObj(_OldPage)

        GlobalConst.DisposeObj(_PageConnection)
        GlobalConst.DisposeObj(_Selected)
        GlobalConst.DisposeObj(_ToJS)
        GlobalConst.DisposeObj(_FromJS)
        GlobalConst.DisposeObj(_PageSnapShoots)

        GlobalConst.DestroyLocalRefs(Me)

        BaseForm.CurrentFrmMain.Controls.Remove(Me)

        GC.Collect()

    End Sub

#End Region


    Friend Sub SetTitlePage(ByVal title As String)
        _PageConnection.Page.Title.SetValue(title, Nothing)
    End Sub

    ''' <summary>
    ''' Points the page at a new template and re-initialises it; the browser is not reloaded here.
    ''' </summary>
    Friend Sub SetTemplatePath(ByVal templatePath As String)
        _PageConnection.Page.PageTemplateLink.UpdateLink(LinksManager.Link.EnuLinkType.PageTemplate, templatePath, Nothing)
        _PageConnection.Page.ReInitialize()

    End Sub


    ''' <summary>
    ''' Re-opens the saved data page and writes its HTML files again, so the output matches the
    ''' stored page rather than the in-memory edits. Does nothing when the saved page does not
    ''' exist, and failures are reported through OEBug rather than raised.
    ''' </summary>
    Friend Sub RestaureOldHTLM()
        Try

            If Not GlobalConfiguration.WorkingSystem.PageExist(DataPagePath) Then Return

            Dim pageLoad As New PageConn
            pageLoad.OpenDataPage(DataPagePath, PageConnection.Rights, False, Nothing)
            pageLoad.Page.WriteHtmlFiles(Nothing, True)
            pageLoad.Dispose()

        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        End Try
    End Sub

    Friend Sub ReloadCurrentEditor()
        ReloadEditor(EditorType)
    End Sub


    ''' <summary>
    ''' Only the window in front reloads now; any other window sets _LoadAsync, so
    ''' FrmPageEdit_Activated renders it when it next comes to the front. The WYSIWYG view is
    ''' skipped while EditorIsReady is False, which includes a load still in progress.
    ''' </summary>
    Friend Sub ReloadEditor(ByVal editType As EnuEditorType)
        If _IsClosing Then Return
        LastJsError = String.Empty

        If BaseForm.CurrentFrmPageEdit Is Me Then

            Select Case editType

                Case EnuEditorType.WYSIWYG
                    If EditorIsReady Then LoadEditor()
                Case EnuEditorType.WebUser
                    BrowserWebUser.CtlBrowser.Refresh()

            End Select

        Else
            _LoadAsync = True
        End If

    End Sub

    ''' <summary>
    ''' Pushes pending code-editor changes into the page before it is written.
    ''' </summary>
    Friend Sub BeforeSave()
        If CtlCodePageEditor.Activated Then CtlCodePageEditor.ApplyChange()
    End Sub

    ''' <summary>
    ''' After a save the code editor is synchronised and the view reloaded, the title loses its "
    ''' *", and a thumbnail is generated.
    ''' </summary>
    Friend Sub AfterSave()
        If CtlCodePageEditor.Activated Then
            CtlCodePageEditor.AfterSave()
            ReloadCurrentEditor()
        End If

        PageUpdated = False
        CreatePageThumbnail()
    End Sub

#Region "Element Edit"

    ''' <summary>
    ''' In text editing, deletes the selected text in the page; otherwise deletes the selected
    ''' elements, asking first when alert is True.
    ''' </summary>
    Friend Function DeleteSelectedElement(ByVal alert As Boolean) As Boolean
        If Selected.IsTextEdit Then
            ToJS.DeleteSelectedText()
            Return True
        Else
            Return DeleteElement(Selected.Elements, alert)
        End If
    End Function


#End Region

    ''' <summary>
    ''' Zoom stays within 50-200 %, and out-of-range requests are ignored rather than clamped; at
    ''' 200, Ctrl+Add asks for 225, which is dropped.
    ''' </summary>
    Friend Sub SetZoom(ByVal zoomValue As Integer)
        If zoomValue < 50 Or zoomValue > 200 Then Return
        _ZoomValue = zoomValue
        BrowserEditor.SetZoomLevel(zoomValue)
    End Sub


    ''' <summary>
    ''' Rebuilds the list after template links changed; for ordinary pages the existing list is
    ''' kept.
    ''' </summary>
    Friend Sub UpdateForbiddenTemplatePathList()
        If PageConnection.Page.IsTemplate Then
            _ForbiddenTemplatePathList = New List(Of String)
            ForbiddenTemplatePathSearch()
        End If

    End Sub

    ''' <summary>
    ''' Renders the page to its editor file and loads it, by navigating the first time and by
    ''' refreshing later. EditorIsReady is cleared first and set again by EndLoadEditor. While the
    ''' browser is still loading, nothing is rendered and the flag stays False.
    ''' </summary>
    Private Sub LoadEditor()
        Me.EditorIsReady = False
        If BrowserEditor.IsLoading Then Return

        ShowLoading()
        PageConnection.Page.RenderToFile(PageConnection.Page.EditorPath, Page.EnuTypeRenderMode.Editor, Page.EnuIncludeCssType.ExternalFiles, 1)
        If BrowserEditor.Url Is Nothing Then
            BrowserEditor.Navigate("file:///" & Path.URLEncode_OnlySpecialChars(PageConnection.Page.EditorPath), True)
        Else
            BrowserEditor.Refresh()
        End If

        UpdateBarTitle()
        UpdateBBISnapShootState()
        _ElementMap.Refresh()
        BaseForm.CurrentFrmMain.CtldXSiteMap.AssignmentFocusNode(DataPagePath)
    End Sub


    ''' <summary>
    ''' Finishes a load and returns at once if the editor is already ready. Otherwise it activates
    ''' the selection, shows the element map, hides the wait screen and refreshes the score.
    ''' EditorIsReady is set in Finally, so a failure still lets later reloads run.
    ''' </summary>
    Friend Sub EndLoadEditor()
        Various.PerfTest.ConsoleAllAver(True)

        If EditorIsReady Then Return
        Try

            ActivateSelectedElements(False)
            BaseForm.CurrentFrmMain.DockPanelElementMap.Visibility = DockVisibility.Visible

            HideLoading()
            PririRioUpdateScore()
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
        Finally
            EditorIsReady = True
        End Try

    End Sub


    Private Sub WebBrowser_BrowserAfterNavigate(sender As Object, uri As System.Uri)

    End Sub

    Private Sub ShowLoading()
        BrowserEditor.WaitOpen(My.Resources.Text.Wait._0172, "", Frm.WaitIconType.Loading)
    End Sub

    Private Sub HideLoading()
        BrowserEditor.WaitClose()
    End Sub


#Region "Element Edit"

    ''' <summary>
    ''' Single-element form; Nothing returns False.
    ''' </summary>
    Friend Function DeleteElement(ByVal element As ElementBase, ByVal alert As Boolean) As Boolean
        If element Is Nothing Then Return False
        Dim eltlst As New List(Of ElementBase)
        eltlst.Add(element)
        Return DeleteElement(eltlst, alert)
    End Function

    ''' <summary>
    ''' Returns False only for a Nothing or empty list, or a declined confirmation, and True
    ''' otherwise, even when nothing could be deleted. OnDelete(False) first splits the elements
    ''' into refused ones, which are listed in a message, and deletable ones. Locked elements and
    ''' XBody are dropped without notice.
    ''' </summary>
    Private Function DeleteElement(ByVal elements As List(Of ElementBase), ByVal alert As Boolean) As Boolean
        If elements Is Nothing OrElse elements.Count = 0 Then Return False
        Dim msg As String
        Dim msgTitle As String
        Dim elementsIsWEPackToDelete As New List(Of ElementBase)
        Dim elementsNotDeletable As New List(Of ElementBase)

        For Each element As ElementBase In elements
            If Not element.OnDelete(False) Then
                elementsNotDeletable.Add(element)
            Else
                If Not element.Locked And Not element.IsXBody Then

                    ' Insert(0) puts each pack ahead of all other elements, so packs are handled
                    ' first; packs P1 then P2 end up as P2, P1.
                    If TypeOf element Is Packs.WEPack Then elementsIsWEPackToDelete.Insert(0, element) Else elementsIsWEPackToDelete.Add(element)

                End If
            End If
        Next


        ' Refused elements are listed one per line, except those named WEHelpUs; if only those
        ' were refused, msg stays a single line break and no message is shown.
        If elementsNotDeletable.Count > 0 Then
            msg = vbCrLf
            For Each element As ElementBase In elementsNotDeletable
                If element.Name.Equals("WEHelpUs") Then Continue For
                msg &= vbCrLf & element.Name
            Next
            If Not msg.Equals(vbCrLf) Then OEMsgBox(My.Resources.Text.Control._0379 & " " & msg, MsgBoxType.Info, "")
        End If

        If elementsIsWEPackToDelete.Count = 0 Then Return True

        ' With the DB functionality on, the elements to delete are passed to the page database's
        ' DeletePacksThatLostAllElements before the confirmation is asked.
        If DB.DBElem.WEDynamic.DBFunctionalityActivated AndAlso PageConnection.Page.DB IsNot Nothing Then
            PageConnection.Page.DB.DeletePacksThatLostAllElements(elementsIsWEPackToDelete, Nothing)
        End If

        Dim eltMapLst As New List(Of WebSite.SiteMap.ElementMap)

        msg = "" & vbCrLf

        For Each e As ElementBase In elementsIsWEPackToDelete

            msg &= vbCrLf & e.Name
            eltMapLst.Add(New WebSite.SiteMap.ElementMap(e, Nothing, Nothing, Nothing))

        Next

        If elementsIsWEPackToDelete.Count > 1 Then
            msgTitle = My.Resources.Text.Question._0022
        Else
            msgTitle = My.Resources.Text.Question._0023
        End If

        If alert Then
            If OEMsgBox(msgTitle & msg, MsgBoxType.Question_YesNo, "") <> MsgBoxReturn.Yes Then Return False
        End If
        ' Before/After page snapshots frame the deletion, so one undo restores every removed
        ' element.
        AddPageSnapShootPage(EnuSnapShootType.Before)
        _ElementMap.RunElementMap(CtlElementMap.EnuElementMapAction.Delete, eltMapLst)

        ' OnDelete(True) runs the element's own deletion step, and the element is only removed
        ' when it agrees. For page elements XBody is selected first, so the selection never points
        ' at a removed element; the browser drops the element, then the model. For hidden elements
        ' the code editor drops it, and while the editor view is visible the selection and hidden
        ' bar are refreshed too.
        For Each element As ElementBase In elementsIsWEPackToDelete

            If element.OnDelete(True) Then
                Select Case element.ElementType
                    Case ElementBase.EnuElementType.PageEdit

                        SelectElements("XBody")
                        ToJS.LiveUpdateDeleteElement(element)
                        PageConnection.Page.DeleteElementByID(element.ID)
                    Case ElementBase.EnuElementType.HiddenEdit
                        If BrowserEditor.Visible Then
                            CtlCodePageEditor.Remove(element.ID)
                            SelectElements("XBody")
                            PageConnection.Page.DeleteElementByID(element.ID)
                            HiddenElementLoad()
                        Else
                            CtlCodePageEditor.Remove(element.ID)
                            PageConnection.Page.DeleteElementByID(element.ID)
                        End If
                End Select

            End If

        Next

        AddPageSnapShootPage(EnuSnapShootType.After)

        Return True
    End Function

    ''' <summary>
    ''' Fills the forbidden list with this template's path, then every template that links to it as
    ''' page template, recursively. Open template editors are collected first because their
    ''' in-memory link is used instead of the saved links map. If T2 uses this template T1 and T3
    ''' uses T2, the list holds T1, T2 and T3.
    ''' </summary>
    Private Sub ForbiddenTemplatePathSearch()

        _ForbiddenTemplatePathList.Add(DataPagePath)

        Dim connLinkMap As New LinksManager.LinksMapConnection(False)
        If connLinkMap.LinksMap Is Nothing Then Return
        Dim templateList As String() = GlobalConfiguration.WorkingSystem.GetTemplatesList()
        Dim openedTemplate As New Dictionary(Of String, FrmPageEdit)
        For Each childForm As Form In BaseForm.CurrentFrmMain.MdiChildren
            If childForm.GetType IsNot GetType(FrmPageEdit) Then Continue For
            Dim pageEdit As FrmPageEdit = CType(childForm, FrmPageEdit)
            If Not pageEdit.PageConnection.Page.IsTemplate Then Continue For
            openedTemplate.Add(pageEdit.PageConnection.Page.DataPagePath, pageEdit)
        Next

        ForbiddenTemplatePathSearch(connLinkMap.LinksMap, DataPagePath, templateList, openedTemplate)

    End Sub

    ''' <summary>
    ''' Depth-first search over all templates for those using templatePath as their page template;
    ''' each hit is added and then searched in turn.
    ''' </summary>
    Private Sub ForbiddenTemplatePathSearch(ByVal linkMap As LinksMap, ByVal templatePath As String, ByVal templateList As String(), ByVal templateOpen As Dictionary(Of String, FrmPageEdit))
        For Each tempP As String In templateList
            tempP = Path.GetStructurePath(StructureType.Templates, "", tempP)
            If String.Equals(tempP, templatePath) Then Continue For

            ' An open template is judged only by its editor's current link, whatever the links map
            ' holds for it.
            If templateOpen.ContainsKey(tempP) Then
                If String.Equals(templateOpen(tempP).PageConnection.Page.PageTemplateLink.GetLink(), templatePath) Then
                    _ForbiddenTemplatePathList.Add(tempP)
                    ForbiddenTemplatePathSearch(linkMap, tempP, templateList, templateOpen)
                End If
                Continue For
            End If

            Dim lp As LinksPage = linkMap.FindLinksPage(tempP)
            If Not lp Is Nothing Then

                For Each pageLink As Link In lp.Links
                    If pageLink.GetLinkType(Nothing) = LinksManager.Link.EnuLinkType.PageTemplate AndAlso String.Equals(pageLink.GetLink(), templatePath) Then
                        _ForbiddenTemplatePathList.Add(tempP)
                        ForbiddenTemplatePathSearch(linkMap, tempP, templateList, templateOpen)
                    End If
                Next
            End If

        Next

    End Sub


#End Region

    ''' <summary>
    ''' On each activation (unless closing) this window becomes BaseForm.CurrentFrmPageEdit and its
    ''' element map is shown. A deferred render happens only on an activation after the first while
    ''' _LoadAsync is set. Otherwise, once the browser has a URL, the selection, code panel, undo
    ''' buttons and site-map focus are refreshed for this page.
    ''' </summary>
    Private Sub FrmPageEdit_Activated(sender As Object, e As EventArgs)

        If BrowserEditor Is Nothing OrElse _IsClosing Then Exit Sub

        ' The element map of the page in front shows in the element map panel, over its "no page" label.
        BaseForm.CurrentFrmMain.DockPanelElementMap.ControlContainer.Controls.Add(_ElementMap)
        _ElementMap.BringToFront()

        If _IsLoaded AndAlso _LoadAsync Then
            _LoadAsync = False
            BaseForm.CurrentFrmPageEdit = Me
            LoadEditor()

        Else
            BaseForm.CurrentFrmPageEdit = Me
            If Not String.IsNullOrEmpty(BrowserEditor.Url) Then
                ActivateSelectedElements(True)
                ' The open code panel shows the code of the page in front, as the element map does.
                If BaseForm.CurrentFrmMain.DockPanelCode.Visibility = Docking.DockVisibility.Visible Then BaseForm.LoadDockPanelCode()
                UpdateBBISnapShootState()
                UpdateBarTitle()
                BaseForm.CurrentFrmMain.CtldXSiteMap.AssignmentFocusNode(DataPagePath)
            End If
        End If

        ' Element-map tooltip localisation is applied on the first activation only; failures are
        ' ignored.
        If Not _IsLoaded Then
            Try
                Tools.Frm.FixBarTooltipsLocalization(_ElementMap.Bar2)
            Catch ex As Exception

            End Try
        End If
        _IsLoaded = True

    End Sub

    ''' <summary>
    ''' Each close is cancelled until _IsClosing is set. A user close is handed to
    ''' UIAction.PageEdit.Close, and other close reasons are refused without notice.
    ''' </summary>
    Private Sub FrmPageEdit_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Not _IsClosing Then
            If e.CloseReason = CloseReason.UserClosing Then
                WebSite.UIAction.PageEdit.Close(Me)
            End If
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Keys reported by the browser; bit 1 of Modifiers is read as Alt and bit 2 as Ctrl. Ctrl
    ''' alone covers the clipboard, zoom in steps of 25, undo/redo, select-all in text and save.
    ''' Ctrl+Alt covers save-all and the DB and integration dialogs. The remaining keys handled are
    ''' Alt+Space, Delete, F5 and F12.
    ''' </summary>
    Private Sub WebBrowser_BrowserKeyDown(ByVal sender As Object, ByVal e As BrowserKeyEventArgs)

        Dim isAltKeyDwon As Boolean = (e.Modifiers And 1) > 0
        Dim isCtrlKeyDown As Boolean = (e.Modifiers And 2) > 0

        If isCtrlKeyDown And Not isAltKeyDwon Then

            Select Case e.Code

                ' Ctrl+T, Ctrl+U and Ctrl+W are matched so that nothing runs for them here.
                Case Keys.T
                Case Keys.U
                Case Keys.W

                ' Only Ctrl+C sets Cancel among these shortcuts.
                Case Keys.C : ClipboardCopy() : e.Cancel = True
                Case Keys.X : ClipboardCut()
                Case Keys.V : ClipboardPaste()
                Case Keys.Add : SetZoom(_ZoomValue + 25)
                Case Keys.Subtract : SetZoom(_ZoomValue - 25)
                Case Keys.Z : UndoPageSnapShoot()
                Case Keys.Y : RedoPageSnapShoot()
                Case Keys.A : If Selected.IsTextEdit Then ToJS.ExecCommand("selectAll", False, Nothing, False)
                Case Keys.S
                    UIAction.PageEdit.SaveActive()
            End Select

        ElseIf isCtrlKeyDown And isAltKeyDwon Then
            Select Case e.Code
                Case Keys.Q

                Case Keys.R

                Case Keys.S
                    UIAction.PageEdit.SaveAll()
                Case Keys.D
                    DB.DBElem.WEDynamic.ElementEditDialog(Selected, PageConnection.Page, Me)
                Case Keys.P
                    ' ModeDetailedChoice is True when the modifiers share any bit with the mask
                    ' 262148.
                    DB.Packs.DBPackManager.ModeDetailedChoice = (e.Modifiers And 262148) > 0
                    DB.DBElem.WEDynamic.DBSavePack(Selected, PageConnection.Page, Me)
                Case Keys.T
                    DB.DBElem.WEDynamic.TranslatePageLS()
                Case Keys.O
                    Dim fName As String = Nothing
                    Integration.FrmIntegrationTemp.OpenDialog(PageConnection.Page, Me, fName)

            End Select

        Else

            ' Alt+Space inserts a non-breaking space only while editing text, and only then is the
            ' key cancelled.
            If isAltKeyDwon Then
                Select Case e.Code
                    Case Keys.Space : If Selected.IsTextEdit Then ToJS.InsertNonBreakingSpace() : e.Cancel = True
                End Select
            End If

            Select Case e.Code

                ' Arrow keys do nothing here.
                Case Keys.Left, Keys.Up, Keys.Right, Keys.Down

                Case Keys.Delete
                    If Not Selected.IsTextEdit Then
                        DeleteSelectedElement(True)
                    End If
                ' F5 re-applies the page template before reloading the current view.
                Case Keys.F5
                    PageConnection.Page.InitializePageTemplate(Nothing)
                    ReloadCurrentEditor()
                Case Keys.F12
                    RibbonCore.App.PMNavigator.OpenPrevisu(Nothing)
                Case Else

            End Select

        End If

    End Sub

    Private Sub FrmPageEdit_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize

    End Sub

#Region "Form, Tab and Bar title"

    ''' <summary>
    ''' The title is the resource text for the default file, or the file name without extension,
    ''' plus " *" when modified; a path ending Home.xml gives "Home *".
    ''' </summary>
    Private Function CreateFormTitle(ByVal updated As Boolean) As String
        Dim tres As String = ""

        If String.Equals(GlobalConfiguration.DefaultFileName, DataPagePath) Then
            tres &= My.Resources.Text.Control._0087
        Else
            tres &= System.IO.Path.GetFileNameWithoutExtension(DataPagePath)
        End If

        If updated Then tres &= " *"
        Return tres
    End Function

    ''' <summary>
    ''' Queued onto the UI thread with BeginInvoke when called from another thread.
    ''' </summary>
    Private Sub UpdateFormTitle()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(AddressOf _UpdateFormTitle))
        Else
            _UpdateFormTitle()
        End If
    End Sub

    Private Sub _UpdateFormTitle()
        Me.Text = CreateFormTitle(PageUpdated)
    End Sub


    Friend Sub CloseBarTitle()
    End Sub

    Friend Sub OpenBarTitle()
    End Sub


    Friend Sub UpdateBarTitle()
    End Sub

#End Region

    ''' <summary>
    ''' Writes Common/Thumbnail/&lt;serial&gt;.jpg under the local root by running WebScreenshot.exe
    ''' hidden on a copy of the editor HTML, after deleting the old thumbnail. The process is
    ''' started and not waited for, and start failures are swallowed. Nothing happens when the
    ''' editor file is missing.
    ''' </summary>
    Private Sub CreatePageThumbnail()
        Dim strDir As String = Path.CombinePath(GlobalConfiguration.LocalRootPath, "Common\Thumbnail\" & PageConnection.Page.Serial & ".jpg", "/"c)
        Dim strHtml As String = PageConnection.Page.EditorPath
        ' The copy sits next to the editor file with a changed extension: page.htm gives
        ' page.tmpcapture.htm.
        Dim tmpStrHtml As String = System.IO.Path.ChangeExtension(strHtml, ".tmpcapture.htm")
        If OEIO.File.Exists(strHtml, True, True) = OESuccess.Yes Then
            OEIO.File.Copy(strHtml, tmpStrHtml, True, False, False)
            OEIO.File.Delete(strDir, False, False)
            Dim mProcess As New Process()
            Try

                With mProcess.StartInfo

                    .WindowStyle = ProcessWindowStyle.Hidden
                    .FileName = Application.StartupPath & "\WebScreenshot.exe"
                    ' Arguments are the quoted copy path, the quoted thumbnail path and then the
                    ' fixed number list exactly as written.
                    .Arguments = """" & tmpStrHtml & """" & " " & """" & strDir & """" & " " & "1024,1318,400,515"

                    mProcess.Start()
                End With

            Catch ex As Exception
            Finally
                If mProcess IsNot Nothing Then
                    mProcess.Dispose()
                End If
            End Try

        End If

    End Sub
End Class
End Namespace
