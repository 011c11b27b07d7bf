' Builds and drives the border-style popup menu that sets the CSS border style on the elements
' selected in the current page editor. Call BindEvents and Init once to wire the menu and fill it
' with one checkable item per border style. StartSelect reads the selection's common style into
' the activator button's Tag and Caption. BeforePopup copies that Tag into _SelectedValue. A click
' then runs SaveResult, which writes the value to every selected element and calls StartSelect
' again. The zone, style state, activator and selected value are shared between these steps in
' Shared fields.
Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.StylesManager
Imports DevExpress.XtraBars

Namespace Forms.Main.RibbonCore.RPStyles

    Friend NotInheritable Class PMBorderStyle

#Region " Vars "

        ''' <summary>
        ''' Shared initializers read these FrmMain members once, the first time the class is used,
        ''' so the FrmMain controls must exist by then.
        ''' </summary>
        Private Shared _PMBorderStyle As PopupMenu = FrmMain.PMBorderStyle
        Private Shared _PMBorderStyleBBIDefault As BarButtonItem = FrmMain.PMBorderStyleBBIDefault

        ''' <summary>
        ''' Turns a border-style enum value into the text shown in captions, both for menu items and
        ''' for the activator button.
        ''' </summary>
        Private Shared _TConvCssEnumBorderStyle As New WebElement.StylesManager.CssItems.Converter.TConvCssEnumBorderStyle
#End Region

#Region " New "

#End Region

#Region " Dispose "

#End Region

#Region " ReadOnly Props "

#End Region

#Region " Vars Get/Set "

        ''' <summary>
        ''' StartSelect captures the zone and style state, and SaveResult reuses them, so the write
        ''' goes to the same styles that were read.
        ''' </summary>
        Private Shared _ZoneName As String
        Private Shared _StyleState As StylesZone.EnuStyleState

        ''' <summary>
        ''' Holds the style being applied. The value novalue means there is no common or explicit
        ''' style.
        ''' </summary>
        Private Shared _SelectedValue As CssItems.CssEnum.BorderStyle
#End Region

#Region " Private "

        'Evento click en item del menu
        Private Shared _ActivatorItem As BarButtonItem

        ''' <summary>
        ''' Call this once. Each call adds the handlers again, and each click would then save more
        ''' than once.
        ''' </summary>
        Friend Shared Sub BindEvents()
            AddHandler _PMBorderStyle.CloseUp, AddressOf PMBorderStyle_CloseUp
            AddHandler _PMBorderStyle.BeforePopup, AddressOf PMBorderStyle_BeforePopup
            AddHandler _PMBorderStyleBBIDefault.ItemClick, AddressOf PMFontSizeBBIDefault_ItemClick
        End Sub

        ''' <summary>
        ''' Rebuilds the menu. The generated style items come first and the items placed in the
        ''' designer are added back at the end.
        ''' </summary>
        Friend Shared Sub Init()
            'Limpio todas las opciones del popUp Private Shared manteniendo los limks agregados por el diseñador
            Dim NewItemsFont As New List(Of BarItem)
            ' The designer items are collected before clearing, because ClearAllItemInPopupMenu
            ' removes them from the menu.
            For Each BL As BarItemLink In _PMBorderStyle.ItemLinks
                NewItemsFont.Add(BL.Item)
            Next
            FrmMain.ClearAllItemInPopupMenu(_PMBorderStyle)

            ' Adds one item for each enum member except novalue, so the menu offers only real
            ' styles.
            For Each Style As CssItems.CssEnum.BorderStyle In [Enum].GetValues(GetType(CssItems.CssEnum.BorderStyle))
                If Style = CssItems.CssEnum.BorderStyle.novalue Then Continue For

                _PMBorderStyle.AddItem(
                    PMNewItem(
                        _TConvCssEnumBorderStyle.ConvertTo(Style, GetType(String)),
                        Style)
                    )
            Next
            'Agrego los ya agregados por diseñador
            For Each Item As BarItem In NewItemsFont
                _PMBorderStyle.AddItem(Item)
            Next
        End Sub

        ''' <summary>
        ''' Sets the check state of each button so that only the buttons whose Tag equals
        ''' _SelectedValue appear pressed.
        ''' </summary>
        Private Shared Sub UpdateCheckItem()
            For Each L As BarItemLink In _PMBorderStyle.ItemLinks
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
        ''' Makes a check-style button whose Tag holds the enum value. That Tag is what
        ''' UpdateCheckItem and MenuItemDown compare against.
        ''' </summary>
        Private Shared Function PMNewItem(ByVal Caption As String, ByVal Value As CssItems.CssEnum.BorderStyle) As BarButtonItem
            Dim BBI As New BarButtonItem
            BBI.ButtonStyle = BarButtonStyle.Check
            AddHandler BBI.ItemClick, AddressOf MenuItemDown
            BBI.Caption = Caption
            BBI.Tag = Value
            Return BBI
        End Function

        ''' <summary>
        ''' Finds the single style shared by the selection. For example, solid and solid gives
        ''' solid, while solid and dashed gives novalue at the mismatch and the loop stops. An empty
        ''' selection leaves novalue.
        ''' </summary>
        Friend Shared Sub StartSelect(ByVal ActivatorItem As BarButtonItem)
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState
            Dim Value As CssItems.CssEnum.BorderStyle = CssItems.CssEnum.BorderStyle.novalue
            For Each E As WebElement.Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
                Dim V As CssItems.CssEnum.BorderStyle = E.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState).Border.Style
                If Value <> CssItems.CssEnum.BorderStyle.novalue AndAlso Value <> V Then
                    Value = CssItems.CssEnum.BorderStyle.novalue
                    Exit For
                Else
                    Value = V
                End If
            Next
            ' The activator's Tag carries the value to BeforePopup, which copies it into
            ' _SelectedValue.
            ActivatorItem.Tag = Value
            If Value = CssItems.CssEnum.BorderStyle.novalue Then
                ActivatorItem.Caption = My.Resources.Text.Control._0081 & " ..."
            Else
                ActivatorItem.Caption = _TConvCssEnumBorderStyle.ConvertTo(Value, GetType(String))
            End If
            ' Updates the dependent border buttons to match the value just read.
            DisabledChildStyle(Value)
        End Sub

        ''' <summary>
        ''' Border size and color only make sense for a visible border, so these buttons are enabled
        ''' only for a concrete style other than none.
        ''' </summary>
        Private Shared Sub DisabledChildStyle(ByVal BorderStyle As CssItems.CssEnum.BorderStyle)
            If BorderStyle = CssItems.CssEnum.BorderStyle.novalue Or BorderStyle = CssItems.CssEnum.BorderStyle.none Then
                FrmMain.BBIElementBorderSize.Enabled = False
                FrmMain.BBIElementBorderColor.Enabled = False
            Else
                FrmMain.BBIElementBorderSize.Enabled = True
                FrmMain.BBIElementBorderColor.Enabled = True
            End If
        End Sub

        Private Shared Sub SaveResult()
            If CurrentFrmPageEdit Is Nothing Then Exit Sub

            ' The PreUpd snapshot is taken before any element changes and the PostUpd snapshot
            ' after all of them, so the two bracket the whole batch.
            CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.PreUpd)
            For Each E As WebElement.Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
                Dim S As WebElement.StylesManager.Styles = E.StylesSkin.FindStylesZone(_ZoneName).FindStyles(_StyleState)
                S.Border.Style = _SelectedValue
                ' With no visible border, the width is cleared as well.
                If _SelectedValue = CssItems.CssEnum.BorderStyle.none Or _SelectedValue = CssItems.CssEnum.BorderStyle.novalue Then
                    'Elimino el ancho y color
                    S.Border.Width.SetCss("")
                    Dim C As System.Drawing.Color
                    S.Color = C
                End If
            Next
            CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.PostUpd)
            ' Refreshes the styles of the selected elements in the live view for this zone and
            ' state.
            CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
            ' Reads the styles back, so the activator caption and the enabled state of size and
            ' color reflect what was saved.
            StartSelect(_ActivatorItem)
        End Sub

#End Region

#Region " Shared Props "

        Public Shared ReadOnly Property SelectedValue() As CssItems.CssEnum.BorderStyle
            Get
                Return _SelectedValue
            End Get
        End Property

#End Region

#Region " Events "

#Region " Menu "

        ''' <summary>
        ''' Runs each time the menu opens. It records which button opened it and loads that button's
        ''' current value, so clicks save against the right activator.
        ''' </summary>
        Private Shared Sub PMBorderStyle_BeforePopup(sender As Object, e As System.ComponentModel.CancelEventArgs)
            _ActivatorItem = CType(_PMBorderStyle.Activator.item, BarButtonItem)
            _SelectedValue = _ActivatorItem.Tag
            UpdateCheckItem()
        End Sub

        Private Shared Sub PMBorderStyle_CloseUp(sender As Object, e As System.EventArgs)

        End Sub

        ''' <summary>
        ''' The default button resets the border style to novalue, which SaveResult treats like
        ''' none.
        ''' </summary>
        Private Shared Sub PMFontSizeBBIDefault_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            _SelectedValue = CssItems.CssEnum.BorderStyle.novalue
            SaveResult()
        End Sub

        ''' <summary>
        ''' Clicking the item that is already selected does nothing. Any other item becomes the
        ''' selected value when it is down, and the result is then saved.
        ''' </summary>
        Private Shared Sub MenuItemDown(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim BBI As BarButtonItem = CType(e.Item, BarButtonItem)
            If _SelectedValue = BBI.Tag Then Exit Sub

            If BBI.Down Then
                _SelectedValue = BBI.Tag
            End If
            SaveResult()
        End Sub
#End Region

#End Region

    End Class
End Namespace
