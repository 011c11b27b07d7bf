' Builds and drives the font-size popup menu, which works in one of two modes chosen when the menu
' opens. In element mode it writes a CSS font-size string to the styles of every selected element,
' with snapshots before and after. In text-edit mode it applies the size to the browser's current
' text selection through the document's FontSize command. Call BindEvents and Init once.
' StartSelect or StartSelectTextEdit then fills the activator button's Tag and Caption,
' BeforePopup loads that Tag into _SelectedValue, and a menu item, the default button or the size
' edit box triggers SaveResult. An empty string stands for no common or explicit size throughout.
Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.StylesManager
Imports DevExpress.XtraBars

Namespace Forms.Main.RibbonCore.RPStyles
    Friend NotInheritable Class PMFontSize

#Region " Vars "

        ''' <summary>
        ''' Shared initializers read these FrmMain members once, the first time the class is used.
        ''' </summary>
        Private Shared _PMFontSize As PopupMenu = FrmMain.PMFontSize
        Private Shared _PMFontSizeBEISize As BarEditItem = FrmMain.PMFontSizeBEISize2
        Private Shared _PMFontSizeBBIDefault As BarButtonItem = FrmMain.PMFontSizeBBIDefault

        ''' <summary>
        ''' Turns a font-size enum value into the caption text for each menu item.
        ''' </summary>
        Private Shared _TConvCssEnumFontSize As New CssItems.Converter.TConvCssEnumFontSize
#End Region

#Region " New "

#End Region

#Region " Dispose "

#End Region

#Region " ReadOnly Props "

#End Region

#Region " Vars Get/Set "

        Private Shared _ZoneName As String
        Private Shared _StyleState As StylesZone.EnuStyleState
        ''' <summary>
        ''' Holds the CSS text of the size being applied, in the same form as the item Tags. For
        ''' that reason the check-state comparison and the text-edit conversion both work on
        ''' strings.
        ''' </summary>
        Private Shared _SelectedValue As String
#End Region

#Region " Private "

        'Evento click en item del menu
        Private Shared _ActivatorItem As BarButtonItem

        ''' <summary>
        ''' Set in BeforePopup from the current selection. It decides which branch SaveResult takes
        ''' until the menu next opens.
        ''' </summary>
        Private Shared _TextEdit As Boolean

        ''' <summary>
        ''' Call this once. Besides the menu handlers, it wires the free-text size box so that every
        ''' change to its value saves at once.
        ''' </summary>
        Friend Shared Sub BindEvents()
            AddHandler _PMFontSize.CloseUp, AddressOf PMFontSize_CloseUp
            AddHandler _PMFontSize.BeforePopup, AddressOf PMFontSize_BeforePopup
            AddHandler _PMFontSizeBBIDefault.ItemClick, AddressOf PMFontSizeBBIDefault_ItemClick

            AddHandler _PMFontSizeBEISize.Edit.EditValueChanged, AddressOf PMFontSizeBEISizeEdit_EditValueChanged
        End Sub

        ''' <summary>
        ''' Items placed in the designer are gathered before the menu is cleared and added back
        ''' after the generated items. One generated item is added for each enum member except
        ''' novalue.
        ''' </summary>
        Friend Shared Sub Init()
            'Limpio todas las opciones del popUp Private Shared manteniendo los limks agregados por el diseñador
            Dim NewItemsFont As New List(Of BarItem)
            For Each BL As BarItemLink In _PMFontSize.ItemLinks
                NewItemsFont.Add(BL.Item)
            Next
            FrmMain.ClearAllItemInPopupMenu(_PMFontSize)

            For Each FontSize As CssItems.CssEnum.FontSize In [Enum].GetValues(GetType(CssItems.CssEnum.FontSize))
                If FontSize = CssItems.CssEnum.FontSize.novalue Then Continue For

                _PMFontSize.AddItem(
                    PMNewItem(FontSize)
                    )
            Next
            'Agrego los ya agregados por diseñador
            For Each Item As BarItem In NewItemsFont
                _PMFontSize.AddItem(Item)
            Next
        End Sub

        ''' <summary>
        ''' Marks as pressed only the buttons whose Tag equals _SelectedValue. This runs both when
        ''' the menu opens and after a size is typed, so typing a listed size checks that item.
        ''' </summary>
        Private Shared Sub UpdateCheckItem()
            For Each L As BarItemLink In _PMFontSize.ItemLinks
                If TypeOf L.Item Is BarButtonItem Then
                    If L.Item.Tag = _SelectedValue Then
                        CType(L.Item, BarButtonItem).Down = True
                    Else
                        CType(L.Item, BarButtonItem).Down = False
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' The Tag stores the CSS string for the size rather than the enum value, so it can be
        ''' compared directly with _SelectedValue.
        ''' </summary>
        Private Shared Function PMNewItem(ByVal FontSize As CssItems.CssEnum.FontSize) As BarButtonItem
            Dim BBI As New BarButtonItem
            BBI.ButtonStyle = BarButtonStyle.Check
            AddHandler BBI.ItemClick, AddressOf MenuItemDown
            BBI.Caption = _TConvCssEnumFontSize.ConvertTo(FontSize, GetType(String))
            BBI.Tag = CssItems.CssEnumConverter.FontSizeToCss(FontSize)
            Return BBI
        End Function

        ''' <summary>
        ''' Enables the size box and computes the size shared by the selection. For example, two
        ''' elements both at the same CSS size give that size, while any mismatch gives an empty
        ''' string. An empty selection also gives an empty string.
        ''' </summary>
        Friend Shared Sub StartSelect(ByVal ActivatorItem As BarButtonItem)
            _PMFontSizeBEISize.Enabled = True
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState
            Dim Value As String = String.Empty
            For Each E As WebElement.Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
                Dim V As String = E.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).Font.Size.ToCss
                If Not String.IsNullOrEmpty(Value) AndAlso Value <> V Then
                    Value = String.Empty
                    Exit For
                Else
                    Value = V
                End If
            Next
            ' The Tag passes the value to BeforePopup. When the value is empty, the caption shows
            ' a resource text followed by an ellipsis.
            ActivatorItem.Tag = Value
            If String.IsNullOrEmpty(Value) Then
                ActivatorItem.Caption = My.Resources.Text.Control._0064 & " ..."
            Else
                ActivatorItem.Caption = Value
            End If
        End Sub

        ''' <summary>
        ''' In text-edit mode the size box is disabled and the size is read from the browser's
        ''' FontSize command value for the current text selection, not from element styles.
        ''' </summary>
        Friend Shared Sub StartSelectTextEdit(ByVal ActivatorItem As BarButtonItem)
            _PMFontSizeBEISize.Enabled = False
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState
            Dim Value As String = String.Empty
            Dim E As Object = CurrentFrmPageEdit.WebBrowser.Document.DomDocument.queryCommandValue("FontSize")
            ' A DBNull result leaves Value empty. Otherwise the command value is cast to the enum
            ' and converted to its CSS text.
            If Not IsDBNull(E) Then
                Value = CssItems.CssEnumConverter.FontSizeToCss(CType(E, CssItems.CssEnum.FontSize))
            End If

            ActivatorItem.Tag = Value
            If String.IsNullOrEmpty(Value) Then
                ActivatorItem.Caption = My.Resources.Text.Control._0064 & " ..."
            Else
                ActivatorItem.Caption = Value
            End If
        End Sub

        Private Shared Sub SaveResult()
            If CurrentFrmPageEdit Is Nothing Then Exit Sub

            ' Text-edit branch: the CSS string is mapped back to the enum because the browser
            ' command takes the enum value, not CSS.
            If _TextEdit Then
                Dim F As CssItems.CssEnum.FontSize = CssItems.CssEnumConverter.FontSizeFromCss(_SelectedValue)
                If F = CssItems.CssEnum.FontSize.novalue Then
                    'Elimino el font-size
                    CurrentFrmPageEdit.WebBrowser.Document.ExecCommand("FontSize", False, DBNull.Value)
                Else
                    CurrentFrmPageEdit.WebBrowser.Document.ExecCommand("FontSize", False, F)
                End If
                ' Saves the edited text and then re-reads the size from the browser, so the
                ' caption reflects the result.
                CurrentFrmPageEdit.ToJS.SaveTextEdit()
                StartSelectTextEdit(_ActivatorItem)
            Else
                ' Element branch: the change is bracketed by PreUpd and PostUpd snapshots, applied
                ' to every selected element, refreshed live and then re-read through StartSelect.
                CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.PreUpd)
                For Each E As WebElement.Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
                    Dim S As WebElement.StylesManager.Styles = E.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState)
                    S.Font.Size.SetCss(_SelectedValue)
                Next
                CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.PostUpd)
                CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                StartSelect(_ActivatorItem)
            End If

        End Sub
#End Region

#Region " Shared Props "

        Public Shared ReadOnly Property SelectedValue() As String
            Get
                Return _SelectedValue
            End Get
        End Property

#End Region

#Region " Events "

#Region " Menu "
        Private Shared Sub PMFontSizeBEISizeEdit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Takes the typed value as the selected size. It syncs the checked items and saves on
            ' every change to the value.
            _SelectedValue = CType(sender, DevExpress.XtraEditors.TextEdit).EditValue
            UpdateCheckItem()
            SaveResult()
        End Sub

        ''' <summary>
        ''' Fixes the mode from the selection when the menu opens. It also records the activator and
        ''' loads its value into both the selection state and the size box.
        ''' </summary>
        Private Shared Sub PMFontSize_BeforePopup(sender As Object, e As System.ComponentModel.CancelEventArgs)
            _TextEdit = CurrentFrmPageEdit.Selected.IsTextEdit
            _ActivatorItem = CType(_PMFontSize.Activator.item, BarButtonItem)
            _SelectedValue = _ActivatorItem.Tag
            _PMFontSizeBEISize.EditValue = _SelectedValue
            UpdateCheckItem()
        End Sub

        Private Shared Sub PMFontSize_CloseUp(sender As Object, e As System.EventArgs)

        End Sub

        ''' <summary>
        ''' Resets the size to an empty string. In text-edit mode this maps to novalue, and in
        ''' element mode it is written through SetCss.
        ''' </summary>
        Private Shared Sub PMFontSizeBBIDefault_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            _SelectedValue = String.Empty
            SaveResult()
        End Sub

        ''' <summary>
        ''' Clicking the already-selected size does nothing. A different size is saved only when its
        ''' button ends up pressed.
        ''' </summary>
        Private Shared Sub MenuItemDown(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim BBI As BarButtonItem = CType(e.Item, BarButtonItem)
            If _SelectedValue = BBI.Tag Then Exit Sub

            If BBI.Down Then
                _SelectedValue = BBI.Tag
                SaveResult()
            End If
        End Sub
#End Region

#End Region

    End Class
End Namespace
