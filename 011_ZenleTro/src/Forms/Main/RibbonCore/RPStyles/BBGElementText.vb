' Keeps the ribbon's text-formatting buttons in step with the elements selected in the page
' editor, and writes button clicks back to those elements. StartSelect stores the selected zone
' name, style state and media key in shared fields and sets each button's Down state from the
' element styles. StartSelectTextEdit does the same from the inline text-edit flags. Each click
' handler either sends an editing command through ToJS when a text range is being edited, or
' changes the stored styles of every selected element between a before and an after snapshot, then
' live-updates the page and refreshes the property grid. BindEvents must run once before any click
' is handled, and the style writes use whatever the last StartSelect stored.
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.StylesManager.CssItems
Imports zenleTro.WebElement.StylesManager.StylesZone

Namespace Forms.Main.RibbonCore.RPStyles
    Friend NotInheritable Class BBGElementText
        Public Sub New()

        End Sub

#Region "Shared variable"
        ''' <summary>
        ''' Shared selection context read by every save path. StartSelect sets all three;
        ''' StartSelectTextEdit sets only zone and state, so _MediaKey keeps the value from the last
        ''' StartSelect.
        ''' </summary>
        Private Shared _ZoneName As String
        Private Shared _StyleState As StylesZone.EnuStyleState
        Private Shared _MediaKey As String
        ''' <summary>
        ''' Shared field initializers run when the class is first touched, so
        ''' BaseForm.CurrentFrmMain must already exist by then. Nothing in this class reassigns
        ''' these fields, so they stay bound to that form's buttons.
        ''' </summary>
        Private Shared _BBIElementFontBold As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextFontBold
        Private Shared _BBIElementFontItalic As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextFontItalic
        Private Shared _BBIElementFontUnderline As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextFontUnderline
        Private Shared _BBIElementFontAlignLeft As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextAlignLeft
        Private Shared _BBIElementFontAlignCenter As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextAlignCenter
        Private Shared _BBIElementFontAlignRight As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextAlignRight
        Private Shared _BBIElementFontJustify As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextJustify
        Private Shared _BBIElementTextIndent As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextIndent
        Private Shared _BBIElementTextOutdent As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextOutdent
        Private Shared _BBIElementTextOrderedList As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextOrderedList
        Private Shared _BBIElementTextUnorderedList As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextUnorderedList
        Private Shared _BBIElementFontClear As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBIElementTextRemoveFormat
#End Region

        ''' <summary>
        ''' Each call adds another handler to every button, so a second call would make every click
        ''' run its handler twice.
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

#Region "SelectElementStyles"
#Region "BBGElementText"
        ''' <summary>
        ''' Presses exactly the alignment button that matches the value and releases the other
        ''' three. For example, center leaves only the center button down; novalue, or any value
        ''' outside the four, leaves all four up.
        ''' </summary>
        Private Shared Sub SelectTextAlign(elementTextAlign As CssEnum.TextAlign)
            If elementTextAlign = CssEnum.TextAlign.left Then
                _BBIElementFontAlignLeft.Down = True
            Else
                _BBIElementFontAlignLeft.Down = False
            End If
            If elementTextAlign = CssEnum.TextAlign.center Then
                _BBIElementFontAlignCenter.Down = True
            Else
                _BBIElementFontAlignCenter.Down = False
            End If
            If elementTextAlign = CssEnum.TextAlign.right Then
                _BBIElementFontAlignRight.Down = True
            Else
                _BBIElementFontAlignRight.Down = False
            End If
            If elementTextAlign = CssEnum.TextAlign.justify Then
                _BBIElementFontJustify.Down = True
            Else
                _BBIElementFontJustify.Down = False
            End If
        End Sub


        ''' <summary>
        ''' Each loop pass overwrites the same button states, so with several elements selected the
        ''' ribbon shows the last element in the collection. With no elements, the font and
        ''' alignment buttons keep their previous state, but the four paragraph buttons are still
        ''' disabled below.
        ''' </summary>
        Friend Shared Sub StartSelect()
            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = BaseForm.CurrentFrmPageEdit.MediaKey

            Dim element As ElementBase
            Dim fontweight As CssEnum.FontWeight
            Dim fontstyle As CssEnum.FontStyle
            Dim textdecoration As CssEnum.TextDecoration

            For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                ' Bold shows as down only when the weight is exactly bold. Any other weight,
                ' including novalue, shows it up.
                fontweight = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Weight
                If fontweight = CssEnum.FontWeight.bold Then
                    _BBIElementFontBold.Down = True
                Else
                    _BBIElementFontBold.Down = False
                End If

                fontstyle = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Style
                If fontstyle = CssEnum.FontStyle.italic Then
                    _BBIElementFontItalic.Down = True
                Else
                    _BBIElementFontItalic.Down = False
                End If

                ' Link zones keep text decoration in StylesLinks rather than in the per-media
                ' styles, so the media key plays no part here. Any state other than Over reads the
                ' normal decoration; Over reads the hover decoration.
                If Not element.StylesSkin.GetZone(_ZoneName).Config.IsLink Then
                    textdecoration = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).TextDecoration
                Else
                    If _StyleState <> StylesZone.EnuStyleState.Over Then
                        textdecoration = element.StylesSkin.GetZone(_ZoneName).StylesLinks.NormalTextDecoration
                    Else
                        textdecoration = element.StylesSkin.GetZone(_ZoneName).StylesLinks.OverTextDecoration
                    End If
                End If
                If textdecoration = CssEnum.TextDecoration.underline Then
                    _BBIElementFontUnderline.Down = True
                Else
                    _BBIElementFontUnderline.Down = False
                End If

                ' Alignment goes through the shared helper so the four alignment buttons always
                ' act as one exclusive group.
                SelectTextAlign(element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).TextAlign)
            Next

            ' Indent, outdent and list commands only go through ToJS as editing commands, so they
            ' are disabled while whole elements are selected. StartSelectTextEdit turns them back
            ' on.
            _BBIElementTextIndent.Enabled = False
            _BBIElementTextOutdent.Enabled = False
            _BBIElementTextOrderedList.Enabled = False
            _BBIElementTextUnorderedList.Enabled = False
        End Sub
#End Region

        ''' <summary>
        ''' Used while a text range is being edited inline. Bold, italic and underline mirror the
        ''' TextEdit flags, and every formatting button is enabled. The alignment buttons' Down
        ''' states are not recomputed here, so they keep what StartSelect last set.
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

#End Region

#Region "Save"
        ''' <summary>
        ''' The down argument is the clicked button's state after the click. If it is true, the
        ''' value is written; if it is false (the user released the pressed button), novalue is
        ''' written instead. For example, releasing Center writes novalue and leaves all four
        ''' buttons up. The before and after snapshots bracket the whole loop, so one click over
        ''' several elements is captured as a single pair.
        ''' </summary>
        Private Shared Sub SaveTextAlign(down As Boolean, value As CssEnum.TextAlign)
            ' No page editor is open, so there is nothing to write to; this returns before any
            ' snapshot is taken.
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey)
            Dim element As ElementBase
            For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                If down Then
                    element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).TextAlign = value
                    SelectTextAlign(value)
                Else
                    element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).TextAlign = CssEnum.TextAlign.novalue
                    SelectTextAlign(CssEnum.TextAlign.novalue)
                End If
            Next
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Tools.Enu.EnuSnapShootType.After)
            ' The page and the property grid are refreshed only after the after-snapshot, once
            ' every element has been changed.
            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
            BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()
        End Sub
#End Region


        Private Shared Sub BBIElementTextIndent_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The command strings are standard HTML editing command names, so they act on the
            ' current text range in the edited page and not on stored element styles.
            BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("indent", False, Nothing, True)
        End Sub

        Private Shared Sub BBIElementTextOutdent_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("outdent", False, Nothing, True)
        End Sub

        Private Shared Sub BBIElementTextOrderedList_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("insertOrderedList", False, Nothing, True)
        End Sub

        Private Shared Sub BBIElementTextUnorderedList_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("insertUnorderedList", False, Nothing, True)
        End Sub
        ''' <summary>
        ''' Clears formatting on one of two paths. While text is being edited, it sends RemoveFormat
        ''' and resets the TextEdit flags and the font name, color and size to empty so the ribbon
        ''' state matches the cleared text. Otherwise it resets font, alignment, decoration,
        ''' transform and color in the current zone, media key and state only. Either path then
        ''' hands off to RPGText to re-read the selection. This test uses IsTextEdit, while the
        ''' bold, italic and underline handlers test IsTextEditRange.
        ''' </summary>
        Private Shared Sub BBIElementFontClear_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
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
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey)
                Dim element As ElementBase
                Dim styles As StylesManager.Styles
                For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    styles = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState)
                    ' A fresh CssFont replaces the whole font object, so weight, style and any
                    ' other font settings on it are dropped together.
                    styles.Font = New CssFont
                    styles.TextAlign = CssEnum.TextAlign.novalue
                    styles.TextDecoration = CssEnum.TextDecoration.novalue
                    styles.TextTransform = CssEnum.TextTransform.novalue
                    styles.Color = Nothing
                Next
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Tools.Enu.EnuSnapShootType.After)
                BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()
                RPGText.StartSelect()
            End If
        End Sub

        Private Shared Sub BBIElementFontBold_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Down is read from the clicked item, so it already holds the toggled state. It is
            ' read before the null check, which only guards the page-editor calls below.
            Dim down As Boolean = CType(e.Item, DevExpress.XtraBars.BarButtonItem).Down
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
            ' While a text range is being edited, bold is applied as an editing command to that
            ' range, and the stored element styles are left untouched.
            If BaseForm.CurrentFrmPageEdit.Selected.IsTextEditRange Then
                BaseForm.CurrentFrmPageEdit.Selected.TextEdit.IsBold = down
                BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("Bold", False, down, True)
                ' Re-syncs the ribbon from the TextEdit flags after the command. The italic and
                ' underline handlers do not make this call.
                StartSelectTextEdit()
            Else
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey)
                Dim element As ElementBase
                For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    If down Then
                        element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Weight = CssEnum.FontWeight.bold
                    Else
                        ' Releasing Bold writes novalue rather than a specific weight, which
                        ' StartSelect then shows as not bold.
                        element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Weight = CssEnum.FontWeight.novalue
                    End If
                Next
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Tools.Enu.EnuSnapShootType.After)
                BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()
            End If
        End Sub

        Private Shared Sub BBIElementFontItalic_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Same two paths as bold, but writing Font.Style: italic when pressed, novalue when
            ' released.
            Dim down As Boolean = CType(e.Item, DevExpress.XtraBars.BarButtonItem).Down
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
            If BaseForm.CurrentFrmPageEdit.Selected.IsTextEditRange Then
                BaseForm.CurrentFrmPageEdit.Selected.TextEdit.IsItalic = down
                BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("Italic", False, down, True)
            Else
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey)
                Dim element As ElementBase
                For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    If down Then
                        element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Style = CssEnum.FontStyle.italic
                    Else
                        element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Style = CssEnum.FontStyle.novalue
                    End If
                Next
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Tools.Enu.EnuSnapShootType.After)
                BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()
            End If
        End Sub

        ''' <summary>
        ''' Unlike bold and italic, the snapshots and the live update run inside the loop, once per
        ''' element, and take a different form for link zones. When the state is not Over, a link
        ''' gets both its normal and its visited decoration set. For example, pressing Underline in
        ''' the normal state underlines normal and visited links, while the hover decoration stays
        ''' as it was.
        ''' </summary>
        Private Shared Sub BBIElementFontUnderline_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim down As Boolean = CType(e.Item, DevExpress.XtraBars.BarButtonItem).Down
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Return
            Dim textdecoration As CssEnum.TextDecoration
            Dim element As ElementBase
            If BaseForm.CurrentFrmPageEdit.Selected.IsTextEditRange Then
                BaseForm.CurrentFrmPageEdit.Selected.TextEdit.IsUnderline = down
                BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("Underline", False, down, True)
            Else
                ' The decoration value depends only on down, so every element gets the same value;
                ' it is recomputed on each pass.
                For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    If down Then
                        textdecoration = CssEnum.TextDecoration.underline
                    Else
                        textdecoration = CssEnum.TextDecoration.novalue
                    End If
                    If Not element.StylesSkin.GetZone(_ZoneName).Config.IsLink Then
                        BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey)
                        element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).TextDecoration = textdecoration
                        BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Tools.Enu.EnuSnapShootType.After)
                        BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                        BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()
                    Else
                        ' Link decorations have their own snapshot and live-update calls, which
                        ' take no zone, state or media key.
                        BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStylesLinks(Tools.Enu.EnuSnapShootType.Before)
                        If _StyleState <> StylesZone.EnuStyleState.Over Then
                            element.StylesSkin.GetZone(_ZoneName).StylesLinks.NormalTextDecoration = textdecoration
                            element.StylesSkin.GetZone(_ZoneName).StylesLinks.VisitedTextDecoration = textdecoration
                        Else
                            element.StylesSkin.GetZone(_ZoneName).StylesLinks.OverTextDecoration = textdecoration
                        End If
                        BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStylesLinks(Tools.Enu.EnuSnapShootType.After)
                        BaseForm.CurrentFrmPageEdit.LiveUpdateStylesLinksSelected()
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Each alignment handler passes its button's post-click Down state and its own alignment
        ''' to SaveTextAlign, which does the writing and the ribbon update.
        ''' </summary>
        Private Shared Sub BBIElementFontAlignLeft_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            SaveTextAlign(CType(e.Item, DevExpress.XtraBars.BarButtonItem).Down, CssEnum.TextAlign.left)
        End Sub

        Private Shared Sub BBIElementFontAlignCenter_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            SaveTextAlign(CType(e.Item, DevExpress.XtraBars.BarButtonItem).Down, CssEnum.TextAlign.center)
        End Sub

        Private Shared Sub BBIElementFontAlignRight_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            SaveTextAlign(CType(e.Item, DevExpress.XtraBars.BarButtonItem).Down, CssEnum.TextAlign.right)
        End Sub

        Private Shared Sub BBIElementFontJustify_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            SaveTextAlign(CType(e.Item, DevExpress.XtraBars.BarButtonItem).Down, CssEnum.TextAlign.justify)
        End Sub

    End Class
End Namespace
