' Drives the ribbon's bold, italic, underline, alignment and clear-format buttons for the page
' editor. It works in one of two modes, chosen by whichever of StartSelect or StartSelectTextEdit
' ran last. In text-edit mode a click runs a browser editing command on the current text selection
' and then calls ToJS.SaveTextEdit. Otherwise a click rewrites the style entries of every selected
' element for the zone and state captured at selection time. Most element style edits are
' bracketed by an Original and a Modified snapshot and then pushed to the page with
' LiveUpdateStylesSelected. Both start methods and SelectTextAlign also set the buttons' Down
' state to match what is currently selected.
Namespace Forms.Main.RibbonCore.RPStyles

    Friend NotInheritable Class BBGElementFont

        ''' <summary>
        ''' Zone and style state are captured by StartSelect or StartSelectTextEdit and reused by
        ''' every handler, so one of those must run before a button is clicked or the edits target
        ''' stale or empty values.
        ''' </summary>
        Private Shared _ZoneName As String
        Private Shared _StyleState As WebElement.StylesManager.StylesZone.EnuStyleState
        ''' <summary>
        ''' True after StartSelectTextEdit and False after StartSelect; each handler except the
        ''' alignment ones branches on it.
        ''' </summary>
        Private Shared _TextEdit As Boolean

        ''' <summary>
        ''' Shared field initializers run once, when the class is first used, so the FrmMain
        ''' controls must already exist by then.
        ''' </summary>
        Private Shared _BBIElementFontBold As DevExpress.XtraBars.BarButtonItem = FrmMain.BBIElementFontBold
        Private Shared _BBIElementFontItalic As DevExpress.XtraBars.BarButtonItem = FrmMain.BBIElementFontItalic
        Private Shared _BBIElementFontUnderline As DevExpress.XtraBars.BarButtonItem = FrmMain.BBIElementFontUnderline
        Private Shared _BBIElementFontAlignLeft As DevExpress.XtraBars.BarButtonItem = FrmMain.BBIElementFontAlignLeft
        Private Shared _BBIElementFontAlignCenter As DevExpress.XtraBars.BarButtonItem = FrmMain.BBIElementFontAlignCenter
        Private Shared _BBIElementFontAlignRight As DevExpress.XtraBars.BarButtonItem = FrmMain.BBIElementFontAlignRight
        Private Shared _BBIElementFontJustify As DevExpress.XtraBars.BarButtonItem = FrmMain.BBIElementFontJustify
        Private Shared _BBIElementFontClear As DevExpress.XtraBars.BarButtonItem = FrmMain.BBIElementFontClear


        ''' <summary>
        ''' Calling this more than once attaches each handler again, because AddHandler does not
        ''' skip duplicates, and a single click would then apply its edit twice.
        ''' </summary>
        Friend Shared Sub BindEvents()
            AddHandler _BBIElementFontBold.ItemClick, AddressOf BBIElementFontBold_ItemClick
            AddHandler _BBIElementFontItalic.ItemClick, AddressOf BBIElementFontItalic_ItemClick
            AddHandler _BBIElementFontUnderline.ItemClick, AddressOf BBIElementFontUnderline_ItemClick
            AddHandler _BBIElementFontAlignLeft.ItemClick, AddressOf BBIElementFontAlignLeft_ItemClick
            AddHandler _BBIElementFontAlignCenter.ItemClick, AddressOf BBIElementFontAlignCenter_ItemClick
            AddHandler _BBIElementFontAlignRight.ItemClick, AddressOf BBIElementFontAlignRight_ItemClick
            AddHandler _BBIElementFontJustify.ItemClick, AddressOf BBIElementFontJustify_ItemClick
            AddHandler _BBIElementFontClear.ItemClick, AddressOf BBIElementFontClear_ItemClick
        End Sub

        Friend Shared Sub Init()
        End Sub

        ''' <summary>
        ''' At most one of the four alignment buttons ends up down. For example, center leaves only
        ''' Center down, while novalue or any value outside the four leaves all of them up.
        ''' </summary>
        Private Shared Sub SelectTextAlign(ByVal elementTextAlign As WebElement.StylesManager.CssItems.CssEnum.TextAlign)
            If elementTextAlign = WebElement.StylesManager.CssItems.CssEnum.TextAlign.left Then
                _BBIElementFontAlignLeft.Down = True
            Else
                _BBIElementFontAlignLeft.Down = False
            End If
            If elementTextAlign = WebElement.StylesManager.CssItems.CssEnum.TextAlign.center Then
                _BBIElementFontAlignCenter.Down = True
            Else
                _BBIElementFontAlignCenter.Down = False
            End If
            If elementTextAlign = WebElement.StylesManager.CssItems.CssEnum.TextAlign.right Then
                _BBIElementFontAlignRight.Down = True
            Else
                _BBIElementFontAlignRight.Down = False
            End If
            If elementTextAlign = WebElement.StylesManager.CssItems.CssEnum.TextAlign.justify Then
                _BBIElementFontJustify.Down = True
            Else
                _BBIElementFontJustify.Down = False
            End If
        End Sub

        ''' <summary>
        ''' Reads the element styles for the captured zone and state and sets the buttons to match.
        ''' Each pass of the loop overwrites the same buttons, so after the loop they show the last
        ''' element in the selection; with no elements they keep their previous state.
        ''' </summary>
        Friend Shared Sub StartSelect()
            _TextEdit = False
            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState
            For Each e As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                Dim _FontWeight As WebElement.StylesManager.CssItems.CssEnum.FontWeight
                Dim _FontStyle As WebElement.StylesManager.CssItems.CssEnum.FontStyle
                Dim _TextDecoration As WebElement.StylesManager.CssItems.CssEnum.TextDecoration

                ' Only the exact bold value counts; any other weight, including novalue, leaves
                ' Bold up.
                _FontWeight = e.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).Font.Weight
                If _FontWeight = WebElement.StylesManager.CssItems.CssEnum.FontWeight.bold Then
                    _BBIElementFontBold.Down = True
                Else
                    _BBIElementFontBold.Down = False
                End If
                _FontStyle = e.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).Font.Style
                If _FontStyle = WebElement.StylesManager.CssItems.CssEnum.FontStyle.italic Then
                    _BBIElementFontItalic.Down = True
                Else
                    _BBIElementFontItalic.Down = False
                End If
                ' Only the underline value presses the button; every other decoration clears it.
                _TextDecoration = e.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).TextDecoration
                If _TextDecoration = WebElement.StylesManager.CssItems.CssEnum.TextDecoration.underline Then
                    _BBIElementFontUnderline.Down = True
                Else
                    _BBIElementFontUnderline.Down = False
                End If
                SelectTextAlign(e.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).TextAlign)
            Next
        End Sub

        ''' <summary>
        ''' Button state here comes from the browser's own view of the text selection rather than
        ''' from the element style objects.
        ''' </summary>
        Friend Shared Sub StartSelectTextEdit()
            _TextEdit = True
            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState

            ' queryCommandValue is called late-bound on the DOM document object, so the result
            ' arrives as an Object and is converted below.
            Dim b As Object = BaseForm.CurrentFrmPageEdit.WebBrowser.Document.DomDocument.queryCommandValue("Bold")
            Dim i As Object = BaseForm.CurrentFrmPageEdit.WebBrowser.Document.DomDocument.queryCommandValue("Italic")
            Dim u As Object = BaseForm.CurrentFrmPageEdit.WebBrowser.Document.DomDocument.queryCommandValue("Underline")

            ' A DBNull result leaves the button exactly as it was instead of forcing it up or
            ' down.
            If Not IsDBNull(b) Then
                _BBIElementFontBold.Down = CBool(b)
            End If
            If Not IsDBNull(i) Then
                _BBIElementFontItalic.Down = CBool(i)
            End If
            If Not IsDBNull(u) Then
                _BBIElementFontUnderline.Down = CBool(u)
            End If

        End Sub

        ''' <summary>
        ''' Down is the clicked button's new state and Value is the alignment that button stands
        ''' for. Pressing a button sets that alignment on every selected element; releasing it
        ''' writes novalue, which removes the alignment instead of switching to another one.
        ''' </summary>
        Private Shared Sub SaveTextAlign(ByVal Down As Boolean, ByVal Value As WebElement.StylesManager.CssItems.CssEnum.TextAlign)
            ' Returns before the Original snapshot is taken, so no half-recorded edit is left
            ' behind when no page editor is open.
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
            ' The Original snapshot must come before the loop and the Modified one after it, so
            ' that the pair holds the styles from before and after the edit.
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.Original)
            For Each e As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                If Down Then
                    e.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).TextAlign = Value
                    ' Runs once per element with the same value. For example, pressing Center with
                    ' three elements selected sets center three times and leaves only Center down.
                    SelectTextAlign(Value)
                Else
                    e.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).TextAlign = WebElement.StylesManager.CssItems.CssEnum.TextAlign.novalue
                    SelectTextAlign(WebElement.StylesManager.CssItems.CssEnum.TextAlign.novalue)
                End If
            Next
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.Modified)
            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
        End Sub

        ''' <summary>
        ''' In text-edit mode this removes inline formatting from the browser selection. Otherwise
        ''' it resets the font, alignment, decoration, transform and color on each selected element,
        ''' and then calls RPGFont.StartSelect.
        ''' </summary>
        Private Shared Sub BBIElementFontClear_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            If _TextEdit Then
                BaseForm.CurrentFrmPageEdit.WebBrowser.Document.ExecCommand("RemoveFormat", False, Nothing)
                BaseForm.CurrentFrmPageEdit.ToJS.SaveTextEdit()
            Else
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.Original)
                For Each ewe As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    Dim _Styles As WebElement.StylesManager.Styles = ewe.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState)

                    ' A new CssFont replaces the old one outright, so every font setting goes at
                    ' once.
                    _Styles.Font = New WebElement.StylesManager.CssItems.CssFont
                    _Styles.TextAlign = WebElement.StylesManager.CssItems.CssEnum.TextAlign.novalue
                    _Styles.TextDecoration = WebElement.StylesManager.CssItems.CssEnum.TextDecoration.novalue
                    _Styles.TextTransform = WebElement.StylesManager.CssItems.CssEnum.TextTransform.novalue
                    ' Nothing assigned to a Color structure gives its default value, and that
                    ' default is what gets written to the Color style.
                    Dim _BackgroundColor As Color = Nothing
                    _Styles.Color = _BackgroundColor
                Next
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.Modified)
                BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                RPGFont.StartSelect()
            End If
        End Sub

        Private Shared Sub BBIElementFontBold_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Down is read before the page-editor check, straight from the item that raised the
            ' event.
            Dim _Down As Boolean = DirectCast(e.Item, DevExpress.XtraBars.BarButtonItem).Down
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

            If _TextEdit Then
                ' The button's Down value is passed as the command argument, and SaveTextEdit is
                ' then called on the edited text.
                BaseForm.CurrentFrmPageEdit.WebBrowser.Document.ExecCommand("Bold", False, _Down)
                BaseForm.CurrentFrmPageEdit.ToJS.SaveTextEdit()
            Else
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.Original)
                For Each ewe As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    ' Pressing the button sets bold; releasing it writes novalue, which removes
                    ' the weight instead of setting it to normal.
                    If _Down Then
                        ewe.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).Font.Weight = WebElement.StylesManager.CssItems.CssEnum.FontWeight.bold
                    Else
                        ewe.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).Font.Weight = WebElement.StylesManager.CssItems.CssEnum.FontWeight.novalue
                    End If
                Next
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.Modified)
                BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
            End If
        End Sub

        Private Shared Sub BBIElementFontItalic_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Follows the same order as the bold handler: read Down, check for an open editor,
            ' then either run the browser command or take snapshots around the style loop.
            Dim _Down As Boolean = DirectCast(e.Item, DevExpress.XtraBars.BarButtonItem).Down
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
            If _TextEdit Then
                BaseForm.CurrentFrmPageEdit.WebBrowser.Document.ExecCommand("Italic", False, _Down)
                BaseForm.CurrentFrmPageEdit.ToJS.SaveTextEdit()
            Else
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.Original)
                For Each ewe As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    ' Releasing the button writes novalue for the font style rather than setting
                    ' it to normal.
                    If _Down Then
                        ewe.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).Font.Style = WebElement.StylesManager.CssItems.CssEnum.FontStyle.italic
                    Else
                        ewe.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).Font.Style = WebElement.StylesManager.CssItems.CssEnum.FontStyle.novalue
                    End If
                Next
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.Modified)
                BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
            End If
        End Sub

        Private Shared Sub BBIElementFontUnderline_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Text-edit mode runs the browser Underline command. Otherwise each selected element's
            ' TextDecoration is set to underline, or to novalue when the button is released.
            Dim _Down As Boolean = DirectCast(e.Item, DevExpress.XtraBars.BarButtonItem).Down
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
            If _TextEdit Then
                BaseForm.CurrentFrmPageEdit.WebBrowser.Document.ExecCommand("Underline", False, _Down)
                BaseForm.CurrentFrmPageEdit.ToJS.SaveTextEdit()
            Else
                ' These snapshot calls take no zone name, and the live update below takes no
                ' arguments, unlike the bold and italic handlers.
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.Original)
                For Each ewe As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    If _Down Then
                        ewe.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).TextDecoration = WebElement.StylesManager.CssItems.CssEnum.TextDecoration.underline
                    Else
                        ewe.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).TextDecoration = WebElement.StylesManager.CssItems.CssEnum.TextDecoration.novalue
                    End If
                Next
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.Modified)
                BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected()
            End If
        End Sub

        ''' <summary>
        ''' All four alignment handlers pass the clicked button's Down state, together with their
        ''' own alignment value, to SaveTextAlign.
        ''' </summary>
        Private Shared Sub BBIElementFontAlignLeft_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            SaveTextAlign(DirectCast(e.Item, DevExpress.XtraBars.BarButtonItem).Down, WebElement.StylesManager.CssItems.CssEnum.TextAlign.left)
        End Sub

        Private Shared Sub BBIElementFontAlignCenter_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            SaveTextAlign(DirectCast(e.Item, DevExpress.XtraBars.BarButtonItem).Down, WebElement.StylesManager.CssItems.CssEnum.TextAlign.center)
        End Sub

        Private Shared Sub BBIElementFontAlignRight_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            SaveTextAlign(DirectCast(e.Item, DevExpress.XtraBars.BarButtonItem).Down, WebElement.StylesManager.CssItems.CssEnum.TextAlign.right)
        End Sub

        Private Shared Sub BBIElementFontJustify_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            SaveTextAlign(DirectCast(e.Item, DevExpress.XtraBars.BarButtonItem).Down, WebElement.StylesManager.CssItems.CssEnum.TextAlign.justify)
        End Sub

    End Class

End Namespace
