' Keeps the ribbon's text formatting buttons in step with the selection in the current page
' editor, and applies their clicks. Bold, italic and underline send editor commands through ToJS
' when a text edit range is active. Clear-format does the same in text edit mode, and indent,
' outdent and the list buttons always do. In every other case, including alignment, the handlers
' write CSS values into each selected element's styles for one zone, style state and media key.
' StartSelect or StartSelectTextEdit must run when the selection changes, because they fill the
' shared zone, state and media key that the style-writing handlers reuse.
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Imports zenleTro.Tools
Imports zenleTro.WebElement.StylesManager

Namespace Forms.RibbonCore.RPStyles
    Friend NotInheritable Class BBGElementText
        ''' <summary>
        ''' The buttons are read from BaseForm.CurrentFrmMain while the shared fields are
        ''' initialized, so the main form must exist before this class is first used.
        ''' </summary>
        Shared _BBIElementFontBold As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextFontBold
        Shared _BBIElementFontItalic As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextFontItalic
        Shared _BBIElementFontUnderline As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextFontUnderline

        Shared _BBIElementFontAlignLeft As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextAlignLeft
        Shared _BBIElementFontAlignCenter As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextAlignCenter
        Shared _BBIElementFontAlignRight As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextAlignRight
        Shared _BBIElementFontJustify As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextJustify


        Shared _BBIElementTextIndent As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextIndent
        Shared _BBIElementTextOutdent As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextOutdent
        Shared _BBIElementTextOrderedList As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextOrderedList
        Shared _BBIElementTextUnorderedList As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextUnorderedList


        Shared _BBIElementFontClear As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextRemoveFormat
        ''' <summary>
        ''' Zone, style state and media key captured by StartSelect, and used as the target of every
        ''' style write in this class. StartSelectTextEdit refreshes the zone and the state but
        ''' keeps the media key from the previous StartSelect call.
        ''' </summary>
        Shared _ZoneName As String
        Shared _StyleState As WebElement.StylesManager.StylesZone.EnuStyleState
        Shared _MediaKey As String

        ''' <summary>
        ''' Attaches each button's ItemClick to its handler. Calling it a second time would attach
        ''' every handler again, so each click would then run its handler twice.
        ''' </summary>
        Friend Shared Sub BindEvents()
            AddHandler _BBIElementFontBold.ItemClick, AddressOf BBIElementFontBold_ItemClick
            AddHandler _BBIElementFontItalic.ItemClick, AddressOf BBIElementFontItalic_ItemClick
            AddHandler _BBIElementFontUnderline.ItemClick, AddressOf BBIElementFontUnderline_ItemClick
            AddHandler _BBIElementFontAlignLeft.ItemClick, AddressOf BBIElementFontAlignLeft_ItemClick
            AddHandler _BBIElementFontAlignCenter.ItemClick, AddressOf BBIElementFontAlignCenter_ItemClick
            AddHandler _BBIElementFontAlignRight.ItemClick, AddressOf BBIElementFontAlignRight_ItemClick
            AddHandler _BBIElementFontJustify.ItemClick, AddressOf BBIElementFontJustify_ItemClick
            AddHandler _BBIElementTextIndent.ItemClick, AddressOf BBIElementTextIndent_ItemClick
            AddHandler _BBIElementTextOutdent.ItemClick, AddressOf BBIElementTextOutdent_ItemClick
            AddHandler _BBIElementTextOrderedList.ItemClick, AddressOf BBIElementTextOrderedList_ItemClick
            AddHandler _BBIElementTextUnorderedList.ItemClick, AddressOf BBIElementTextUnorderedList_ItemClick
            AddHandler _BBIElementFontClear.ItemClick, AddressOf BBIElementFontClear_ItemClick
        End Sub

        Friend Shared Sub Init()
        End Sub

        ''' <summary>
        ''' Leaves at most one alignment button pressed: the one matching the value, with the other
        ''' three released. For example, center leaves only Center down, while novalue, or any value
        ''' other than the four, releases all four.
        ''' </summary>
        Private Shared Sub SelectTextAlign(elementTextAlign As StylesManager.CssItems.CssEnum.TextAlign)
            If elementTextAlign = CssItems.CssEnum.TextAlign.left Then
                _BBIElementFontAlignLeft.Down = True
            Else
                _BBIElementFontAlignLeft.Down = False
            End If
            If elementTextAlign = CssItems.CssEnum.TextAlign.center Then
                _BBIElementFontAlignCenter.Down = True
            Else
                _BBIElementFontAlignCenter.Down = False
            End If
            If elementTextAlign = CssItems.CssEnum.TextAlign.right Then
                _BBIElementFontAlignRight.Down = True
            Else
                _BBIElementFontAlignRight.Down = False
            End If
            If elementTextAlign = CssItems.CssEnum.TextAlign.justify Then
                _BBIElementFontJustify.Down = True
            Else
                _BBIElementFontJustify.Down = False
            End If
        End Sub

        ''' <summary>
        ''' Captures the zone, state and media key, then sets the toggle buttons from the stored
        ''' styles of the selected elements. Each pass of the loop overwrites the button states, so
        ''' with several elements selected the buttons show the last element's values. With no
        ''' elements selected, the buttons keep their previous state.
        ''' </summary>
        Friend Shared Sub StartSelect()
            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = BaseForm.CurrentFrmPageEdit.MediaKey

            For Each element As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements

                ' Bold shows as pressed only for the bold weight value; any other value of the
                ' weight enum leaves the button up.
                If element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Weight = StylesManager.CssItems.CssEnum.FontWeight.bold Then
                    _BBIElementFontBold.Down = True
                Else
                    _BBIElementFontBold.Down = False
                End If

                If element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Style = StylesManager.CssItems.CssEnum.FontStyle.italic Then
                    _BBIElementFontItalic.Down = True
                Else
                    _BBIElementFontItalic.Down = False
                End If

                Dim decoration As StylesManager.CssItems.CssEnum.TextDecoration
                ' Link zones keep their underline in StylesLinks, not in the zone styles. The Over
                ' state reads the hover decoration and every other state reads the normal one,
                ' matching where the underline handler writes.
                If Not element.StylesSkin.GetZone(_ZoneName).Config.IsLink Then
                    decoration = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).TextDecoration
                Else
                    If _StyleState <> StylesManager.StylesZone.EnuStyleState.Over Then
                        decoration = element.StylesSkin.GetZone(_ZoneName).StylesLinks.NormalTextDecoration
                    Else
                        decoration = element.StylesSkin.GetZone(_ZoneName).StylesLinks.OverTextDecoration

                    End If
                End If


                If decoration = StylesManager.CssItems.CssEnum.TextDecoration.underline Then
                    _BBIElementFontUnderline.Down = True
                Else
                    _BBIElementFontUnderline.Down = False
                End If

                ' Alignment is read from the same zone styles and passed to SelectTextAlign, which
                ' presses only the matching button.
                SelectTextAlign(element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).TextAlign)
            Next

            ' The handlers for indent, outdent and the list buttons only issue editor commands, so
            ' they are disabled here. Only StartSelectTextEdit enables them again.
            _BBIElementTextIndent.Enabled = False
            _BBIElementTextOutdent.Enabled = False
            _BBIElementTextOrderedList.Enabled = False
            _BBIElementTextUnorderedList.Enabled = False
        End Sub

        ''' <summary>
        ''' Used while text is being edited. The bold, italic and underline states come from the
        ''' TextEdit flags rather than from stored styles, and every formatting button is enabled.
        ''' The alignment buttons are enabled but their pressed state is not changed here.
        ''' </summary>
        Friend Shared Sub StartSelectTextEdit()
            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState

            _BBIElementFontBold.Down = BaseForm.CurrentFrmPageEdit.Selected.TextEdit.IsBold
            _BBIElementFontItalic.Down = BaseForm.CurrentFrmPageEdit.Selected.TextEdit.IsItalic
            _BBIElementFontUnderline.Down = BaseForm.CurrentFrmPageEdit.Selected.TextEdit.IsUnderline

            _BBIElementFontBold.Enabled = True
            _BBIElementFontItalic.Enabled = True
            _BBIElementFontUnderline.Enabled = True
            _BBIElementFontAlignLeft.Enabled = True
            _BBIElementFontAlignCenter.Enabled = True
            _BBIElementFontAlignRight.Enabled = True
            _BBIElementFontJustify.Enabled = True

            _BBIElementTextIndent.Enabled = True
            _BBIElementTextOutdent.Enabled = True
            _BBIElementTextOrderedList.Enabled = True
            _BBIElementTextUnorderedList.Enabled = True

        End Sub


        ''' <summary>
        ''' Used by all four alignment handlers. When down is True, it writes the given alignment to
        ''' every selected element and presses only that button. When down is False, it clears the
        ''' alignment to novalue and releases all four buttons. Example: pressing Right while Left
        ''' is down writes right, and SelectTextAlign releases Left. Nothing happens when no page
        ''' editor is open.
        ''' </summary>
        Private Shared Sub SaveTextAlign(down As Boolean, value As StylesManager.CssItems.CssEnum.TextAlign)

            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                ' The Before snapshot is taken ahead of any write, and the After snapshot only
                ' once every selected element has been changed.
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Enu.EnuSnapShootType.Before)
                For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    If down Then
                        element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).TextAlign = value
                        SelectTextAlign(value)
                    Else
                        ' Releasing the pressed button clears the property to novalue rather than
                        ' falling back to another alignment.
                        element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).TextAlign = StylesManager.CssItems.CssEnum.TextAlign.novalue
                        SelectTextAlign(StylesManager.CssItems.CssEnum.TextAlign.novalue)

                    End If

                Next
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Enu.EnuSnapShootType.After)
                ' After the writes, the page gets a live update for the zone and state, and the
                ' CSS property grid is refreshed so it shows the new values.
                BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()
            End If
        End Sub


        ''' <summary>
        ''' Indent, outdent and the two list buttons only pass browser editing command names to
        ''' ToJS, whatever the selection mode. They can be clicked only while StartSelectTextEdit
        ''' has them enabled.
        ''' </summary>
        Private Shared Sub BBIElementTextIndent_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("indent", False, Nothing, True)
        End Sub

        Private Shared Sub BBIElementTextOutdent_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("outdent", False, Nothing, True)
        End Sub

        Private Shared Sub BBIElementTextOrderedList_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("insertOrderedList", False, Nothing, True)
        End Sub

        Private Shared Sub BBIElementTextUnorderedList_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("insertUnorderedList", False, Nothing, True)
        End Sub

        ''' <summary>
        ''' Clears formatting in one of two ways. In text edit mode it sends RemoveFormat to the
        ''' editor, resets the tracked bold, italic and underline flags, empties the font name,
        ''' color and size, and then calls RPGText.StartSelectTextEdit. Otherwise it resets font,
        ''' alignment, decoration, transform and color in every selected element's styles for the
        ''' shared zone, state and media key, and then calls RPGText.StartSelect.
        ''' </summary>
        Private Shared Sub BBIElementFontClear_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            If BaseForm.CurrentFrmPageEdit.Selected.IsTextEdit Then
                BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("RemoveFormat", False, Nothing, True)
                BaseForm.CurrentFrmPageEdit.Selected.TextEdit.IsBold = False
                BaseForm.CurrentFrmPageEdit.Selected.TextEdit.IsItalic = False
                BaseForm.CurrentFrmPageEdit.Selected.TextEdit.IsUnderline = False
                BaseForm.CurrentFrmPageEdit.Selected.TextEdit.FontName = String.Empty
                BaseForm.CurrentFrmPageEdit.Selected.TextEdit.ForeColor = String.Empty
                BaseForm.CurrentFrmPageEdit.Selected.TextEdit.FontSize = String.Empty
                RPGText.StartSelectTextEdit()
            Else

                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Enu.EnuSnapShootType.Before)
                For Each element As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    Dim styles As StylesManager.Styles = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState)
                    ' A new CssFont replaces the whole font object at once, rather than clearing
                    ' weight and style one by one.
                    styles.Font = New CssItems.CssFont

                    styles.TextAlign = CssItems.CssEnum.TextAlign.novalue
                    styles.TextDecoration = CssItems.CssEnum.TextDecoration.novalue
                    styles.TextTransform = CssItems.CssEnum.TextTransform.novalue

                    ' Color is set to Nothing, while the enum-valued properties above use novalue
                    ' to mark themselves unset.
                    styles.Color = Nothing

                Next

                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Enu.EnuSnapShootType.After)
                BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()
                RPGText.StartSelect()
            End If
        End Sub

        ''' <summary>
        ''' Down is the button's state as seen by the click handler, and it is used as the new
        ''' setting. In a text edit range, the flag and a Bold command go to the editor, and
        ''' StartSelectTextEdit then resyncs the buttons. Otherwise every selected element gets the
        ''' bold weight, or novalue when the button is released, between Before and After snapshots.
        ''' </summary>
        Private Shared Sub BBIElementFontBold_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim down As Boolean = CType(e.Item, DevExpress.XtraBars.BarButtonItem).Down
            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                If BaseForm.CurrentFrmPageEdit.Selected.IsTextEditRange Then
                    BaseForm.CurrentFrmPageEdit.Selected.TextEdit.IsBold = down
                    ' CStr turns the flag into the string True or False, which is passed as the
                    ' command value.
                    BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("Bold", False, CStr(down), True)
                    StartSelectTextEdit()
                Else
                    BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Enu.EnuSnapShootType.Before)

                    For Each element As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                        If down Then
                            element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Weight = StylesManager.CssItems.CssEnum.FontWeight.bold
                        Else
                            ' Releasing writes novalue rather than a normal weight, so the
                            ' property is cleared instead of overridden.
                            element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Weight = StylesManager.CssItems.CssEnum.FontWeight.novalue
                        End If
                    Next

                    BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Enu.EnuSnapShootType.After)
                    BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                    BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()
                End If
            End If
        End Sub


        ''' <summary>
        ''' Italic follows the bold pattern, using the Italic command or the italic font style, and
        ''' novalue when the button is released.
        ''' </summary>
        Private Shared Sub BBIElementFontItalic_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim down As Boolean = CType(e.Item, DevExpress.XtraBars.BarButtonItem).Down
            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                If BaseForm.CurrentFrmPageEdit.Selected.IsTextEditRange Then
                    BaseForm.CurrentFrmPageEdit.Selected.TextEdit.IsItalic = down
                    BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("Italic", False, CStr(down), True)
                Else
                    BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Enu.EnuSnapShootType.Before)

                    For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                        If down Then
                            element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Style = StylesManager.CssItems.CssEnum.FontStyle.italic
                        Else
                            element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Style = StylesManager.CssItems.CssEnum.FontStyle.novalue
                        End If
                    Next

                    BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Enu.EnuSnapShootType.After)
                    BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                    BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Underline maps to text decoration: underline when pressed, novalue when released.
        ''' Ordinary zones store it in the zone styles. Link zones store it in StylesLinks and use
        ''' the link-specific snapshot and live update calls. Here the snapshots and the live update
        ''' are issued for each element inside the loop.
        ''' </summary>
        Private Shared Sub BBIElementFontUnderline_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim down As Boolean = CType(e.Item, DevExpress.XtraBars.BarButtonItem).Down
            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then
                If BaseForm.CurrentFrmPageEdit.Selected.IsTextEditRange Then
                    BaseForm.CurrentFrmPageEdit.Selected.TextEdit.IsUnderline = down
                    BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("Underline", False, CStr(down), True)
                Else
                    Dim decoration As StylesManager.CssItems.CssEnum.TextDecoration
                    For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements

                        If down Then
                            decoration = StylesManager.CssItems.CssEnum.TextDecoration.underline
                        Else
                            decoration = StylesManager.CssItems.CssEnum.TextDecoration.novalue
                        End If

                        If Not element.StylesSkin.GetZone(_ZoneName).Config.IsLink Then
                            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Enu.EnuSnapShootType.Before)
                            element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).TextDecoration = decoration
                            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Enu.EnuSnapShootType.After)
                            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                            BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()
                        Else
                            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStylesLinks(Enu.EnuSnapShootType.Before)
                            ' Outside the Over state, the normal and visited decorations change
                            ' together, so an underlined link stays underlined after it has been
                            ' visited. In the Over state, only the hover decoration changes.
                            If _StyleState <> StylesManager.StylesZone.EnuStyleState.Over Then
                                element.StylesSkin.GetZone(_ZoneName).StylesLinks.NormalTextDecoration = decoration
                                element.StylesSkin.GetZone(_ZoneName).StylesLinks.VisitedTextDecoration = decoration
                            Else
                                element.StylesSkin.GetZone(_ZoneName).StylesLinks.OverTextDecoration = decoration
                            End If
                            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStylesLinks(Enu.EnuSnapShootType.After)
                            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesLinksSelected()
                        End If

                    Next

                End If
            End If
        End Sub

        ''' <summary>
        ''' Each alignment handler passes the button's Down state and its own alignment value to
        ''' SaveTextAlign.
        ''' </summary>
        Private Shared Sub BBIElementFontAlignLeft_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim down As Boolean = CType(e.Item, DevExpress.XtraBars.BarButtonItem).Down
            SaveTextAlign(down, StylesManager.CssItems.CssEnum.TextAlign.left)

        End Sub

        Private Shared Sub BBIElementFontAlignCenter_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim down As Boolean = CType(e.Item, DevExpress.XtraBars.BarButtonItem).Down
            SaveTextAlign(down, StylesManager.CssItems.CssEnum.TextAlign.center)

        End Sub

        Private Shared Sub BBIElementFontAlignRight_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim down As Boolean = CType(e.Item, DevExpress.XtraBars.BarButtonItem).Down
            SaveTextAlign(down, StylesManager.CssItems.CssEnum.TextAlign.right)
        End Sub

        Private Shared Sub BBIElementFontJustify_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim down As Boolean = CType(e.Item, DevExpress.XtraBars.BarButtonItem).Down
            SaveTextAlign(down, StylesManager.CssItems.CssEnum.TextAlign.justify)

        End Sub


    End Class

End Namespace
