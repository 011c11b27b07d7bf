' Drives the ribbon's font-size popup menu, which has check items for the generic sizes, a
' free-text size box and a default button. Values are CSS text stored in item Tags, and an empty
' string stands for a mixed or cleared size. SaveResult has two targets. When the selection is a
' text-edit range, the size goes to the WYSIWYG editor through JavaScript commands and
' StartSelectTextEdit refreshes the activator. Otherwise it is written into each selected
' element's styles between snapshots, and StartSelect refreshes the activator. BeforePopup loads
' the activator's Tag into _SelectedValue and into the edit box, and the handlers then change
' _SelectedValue and call SaveResult.
Imports System.ComponentModel
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraVerticalGrid
Imports DevExpress.XtraVerticalGrid.Events
Imports zenleTro.Forms.FormDesign
Imports zenleTro.Forms.Tools
Imports zenleTro.Tools
Imports zenleTro.Tools.Enu
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.StylesManager.Styles
Imports zenleTro.WebElement.StylesManager.StylesZone

Namespace Forms.RibbonCore.RPStyles
    Friend NotInheritable Class PMFontSize
        ''' <summary>
        ''' These shared fields are read from CurrentFrmMain when the class is first used, so those
        ''' controls must exist by then.
        ''' </summary>
        Private Shared _PMFontSize As PopupMenu = CurrentFrmMain.PMFontSize
        Private Shared _PMFontSizeBEISize As BarEditItem = CurrentFrmMain.PMFontSizeBEISize2
        Private Shared _PMFontSizeBBIDefault As BarButtonItem = CurrentFrmMain.PMFontSizeBBIDefault
        Private Shared _ZoneName As String
        Private Shared _StyleState As EnuStyleState
        Private Shared _MediaKey As String
        ''' <summary>
        ''' Holds CSS text; an empty string means a mixed selection or a cleared size.
        ''' </summary>
        Private Shared _SelectedValue As String
        Private Shared _ActivatorItem As BarButtonItem
        Private Shared _TConvCssEnumFontSize As New CssItems.Converter.TConvCssEnumFontSize

#Region " Propriétés "

        Public Shared ReadOnly Property SelectedValue As String
            Get
                Return _SelectedValue
            End Get
        End Property
#End Region

        Friend Shared Sub BindEvents()
            AddHandler _PMFontSize.CloseUp, AddressOf PMFontSize_CloseUp
            AddHandler _PMFontSize.BeforePopup, AddressOf PMFontSize_BeforePopup
            AddHandler _PMFontSizeBBIDefault.ItemClick, AddressOf PMFontSizeBBIDefault_ItemClick
            AddHandler _PMFontSizeBEISize.Edit.EditValueChanged, AddressOf PMFontSizeBEISizeEdit_EditValueChanged
            AddHandler _PMFontSizeBEISize.Edit.Validating, AddressOf PMFontSizeBEISizeEdit_Validating
        End Sub

        ''' <summary>
        ''' Items already in the menu are kept aside, cleared, and re-added after the generated size
        ''' items, so they stay at the end.
        ''' </summary>
        Friend Shared Sub Init()
            Dim miscMenuItem As New List(Of BarItem)
            For Each item As BarItemLink In _PMFontSize.ItemLinks : miscMenuItem.Add(item.Item) : Next
            CurrentFrmMain.ClearAllItemInPopupMenu(_PMFontSize)

            For Each fontSize As CssItems.CssEnum.FontSize In [Enum].GetValues(GetType(CssItems.CssEnum.FontSize))
                If fontSize = CssItems.CssEnum.FontSize.novalue Then Continue For
                _PMFontSize.AddItem(PMNewItem(fontSize))
            Next

            For Each item In miscMenuItem : _PMFontSize.AddItem(item) : Next
        End Sub

        Private Shared Sub UpdateCheckItem()
            For Each item As BarItemLink In _PMFontSize.ItemLinks
                If TypeOf item.Item Is BarButtonItem Then
                    If item.Item.Tag = _SelectedValue Then
                        CType(item.Item, BarButtonItem).Down = True
                    Else
                        CType(item.Item, BarButtonItem).Down = False
                    End If
                End If
            Next
        End Sub

        Private Shared Function PMNewItem(ByVal fontSize As CssItems.CssEnum.FontSize) As BarButtonItem
            Dim ResultItem As New BarButtonItem
            AddHandler ResultItem.ItemClick, AddressOf MenuItemDown
            ResultItem.ButtonStyle = BarButtonStyle.Check
            ResultItem.Caption = _TConvCssEnumFontSize.ConvertTo(fontSize, GetType(String))
            ' The Tag holds CSS text rather than the enum, so UpdateCheckItem compares it as a
            ' string with _SelectedValue and with values typed in the edit box.
            ResultItem.Tag = CssItems.CssEnumConverter.FontSizeToCss(fontSize)
            Return ResultItem
        End Function

        ''' <summary>
        ''' Enables the edit box, then folds the selection's font sizes into one value in the same
        ''' way as the border menu.
        ''' </summary>
        Friend Shared Sub StartSelect(ByVal activatorItem As DevExpress.XtraBars.BarButtonItem)
            _PMFontSizeBEISize.Enabled = True

            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = CurrentFrmPageEdit.MediaKey

            Dim resChildSize As String = String.Empty
            For Each item As ElementBase In CurrentFrmPageEdit.Selected.Elements
                Dim fontSize As String = item.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Size.ToCss
                ' For example, 12px and 12px give 12px, while 12px and 1em give an empty string,
                ' which stops the loop and marks the selection as mixed.
                If Not String.IsNullOrEmpty(resChildSize) AndAlso resChildSize <> fontSize Then
                    resChildSize = String.Empty
                    Exit For
                End If
                resChildSize = fontSize
            Next
            activatorItem.Tag = resChildSize
            If String.IsNullOrEmpty(resChildSize) Then
                activatorItem.Caption = My.Resources.Text.Control._0064 & " ..."
            Else
                activatorItem.Caption = resChildSize
            End If
        End Sub

        ''' <summary>
        ''' Reads the size from the text editor instead of the element styles. A numeric value is
        ''' passed through FontSizeToCss, so the Tag holds the same kind of text as the menu items.
        ''' The media key is not refreshed here.
        ''' </summary>
        Friend Shared Sub StartSelectTextEdit(ByVal activatorItem As DevExpress.XtraBars.BarButtonItem)
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState

            Dim fs As String = CurrentFrmPageEdit.Selected.TextEdit.FontSize

            If IsNumeric(fs) Then
                fs = CssItems.CssEnumConverter.FontSizeToCss(fs)
            End If

            activatorItem.Tag = fs
            If String.IsNullOrEmpty(fs) Then
                activatorItem.Caption = My.Resources.Text.Control._0064 & " ..."
            Else
                activatorItem.Caption = fs
            End If
        End Sub

        ''' <summary>
        ''' editBox is True only when called from the edit box's Validating handler; it enables
        ''' number cleanup in the text-edit branch.
        ''' </summary>
        Private Shared Sub SaveResult(Optional ByVal editBox As Boolean = False)
            If CurrentFrmPageEdit Is Nothing Then Exit Sub

            'Si l'edit wysiwyg est visible, maj le texte editor wysiwyg
            If CurrentFrmPageEdit.Selected.IsTextEditRange Then

                Dim font As CssItems.CssEnum.FontSize = CssItems.CssEnumConverter.FontSizeFromCss(_SelectedValue)
                ' novalue means the text is not a generic size. Text from the box is then cleaned
                ' up: with "." as the system separator, "12,5" becomes "12.5", passes IsNumeric,
                ' becomes "12.5px" and stays "12.5px". With ",", it becomes "12,5", then "12,5px",
                ' then "12.5px". The separator is swapped first because IsNumeric depends on the
                ' culture.
                If font = CssItems.CssEnum.FontSize.novalue Then
                    'Pas une valeur pour les styles, on met la valeur brute dans la font-size
                    If editBox Then
                        'controle la virgule ou point
                        Dim sep As String = Common.DecimalSeparator

                        'On remplace toutes les '.' ou ',' par la virgule ou point du system
                        _SelectedValue = _SelectedValue.Replace(".", sep).Replace(",", sep)

                        'Si le resultat est un chiffre seul, on ajoute 'px' à la fin
                        If IsNumeric(_SelectedValue) Then _SelectedValue &= "px"

                        'On remplace le separateur par un '.' pour que ce soit comptabible avec un javascript
                        _SelectedValue = _SelectedValue.Replace(sep, ".")

                        CurrentFrmPageEdit.ToJS.ExecCommand("FontSizeEx", False, _SelectedValue, True)
                        CurrentFrmPageEdit.Selected.TextEdit.FontSize = _SelectedValue
                    Else
                        ' Without the edit box, a non-generic value such as the default button's
                        ' empty string clears the editor's font size.
                        CurrentFrmPageEdit.ToJS.ExecCommand("FontSizeEx", False, "", True)
                        CurrentFrmPageEdit.Selected.TextEdit.FontSize = ""
                    End If
                Else
                    'Sinon, c'est une valeur générique, on sauvegarde directement la valeur
                    CurrentFrmPageEdit.ToJS.ExecCommand("FontSize", False, CInt(font), True)
                    ' A generic size is sent through the "FontSize" command as its integer enum
                    ' value.
                    CurrentFrmPageEdit.Selected.TextEdit.FontSize = CInt(font)
                End If

                ' The text-edit path ends here and takes no snapshots, so the element styles stay
                ' untouched.
                StartSelectTextEdit(_ActivatorItem)
                Exit Sub
            End If

            'Sauvegarde le snapshootbefore
            CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.before)

            'Sauvegarde le style
            For Each item As ElementBase In CurrentFrmPageEdit.Selected.Elements
                ' The element-style path stores the text as given; box input gets no separator or
                ' px cleanup here.
                item.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Size.SetCss(_SelectedValue)
            Next

            'Sauvegarde le snapshootafter
            CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.after)

            'Sauvegarde le contenu dans le controlecss
            'Avec LiveUpdate, on met le css à jour directement
            CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
            CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()

            ' Re-reading refreshes the activator's Tag and caption with the size that was just
            ' written.
            StartSelect(_ActivatorItem)
        End Sub

#Region " Control "

        Private Shared Sub PMFontSizeBEISizeEdit_EditValueChanged(sender As Object, e As EventArgs)
        End Sub

        ''' <summary>
        ''' Takes the typed value as-is and presses any item whose Tag matches it before saving.
        ''' </summary>
        Private Shared Sub PMFontSizeBEISizeEdit_Validating(sender As Object, e As EventArgs)
            _SelectedValue = CType(sender, TextEdit).EditValue
            UpdateCheckItem()
            SaveResult(True)
        End Sub

#End Region

        Private Shared Sub PMFontSize_BeforePopup(sender As Object, e As CancelEventArgs)
            _ActivatorItem = _PMFontSize.Activator.item
            _SelectedValue = _ActivatorItem.Tag
            ' Copies the current value into the edit box so it shows the same size as the checked
            ' item.
            _PMFontSizeBEISize.EditValue = _SelectedValue
            UpdateCheckItem()
        End Sub

        Private Shared Sub PMFontSize_CloseUp(ByVal sender As Object, ByVal e As EventArgs)
        End Sub

        Private Shared Sub PMFontSizeBBIDefault_ItemClick(sender As Object, e As ItemClickEventArgs)
            ' An empty value clears the size in whichever target SaveResult picks.
            _SelectedValue = String.Empty
            SaveResult()
        End Sub

        Private Shared Sub MenuItemDown(ByVal sender As Object, ByVal e As ItemClickEventArgs)
            Dim Item As BarButtonItem = e.Item
            ' Re-clicking the current value does nothing; otherwise the value is saved only when
            ' the item ended up pressed.
            If _SelectedValue = Item.Tag Then Exit Sub
            If Item.Down Then
                _SelectedValue = Item.Tag
                SaveResult()
            End If
        End Sub
    End Class
End Namespace
