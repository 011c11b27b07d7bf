Imports zenleTro.WebElement.StylesManager.CssItems
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement
Imports zenleTro.Tools.Enu
Imports DevExpress.XtraBars
Imports zenleTro.Forms.Main.RibbonCore.RPStyles

Namespace Forms.Main.RibbonCore.RPStyles
    Friend NotInheritable Class PMBorderStyle

        ''' <summary>
        ''' Shared fields are read once, when the class is first used, so CurrentFrmMain must
        ''' already hold the form with these ribbon items by then.
        ''' </summary>
        Private Shared _PMBorderStyle As PopupMenu = CurrentFrmMain.PMBorderStyle
        Private Shared _PMBorderStyleBBIDefault As BarButtonItem = CurrentFrmMain.PMBorderStyleBBIDefault
        Private Shared _TConvCssEnumBorderStyle As New Converter.TConvCssEnumBorderStyle 'Convertisseur d'énumération liée à la propriété
        Private Shared _ZoneName As String 'Mémorisation de la zone en cours
        Private Shared _StyleState As StylesZone.EnuStyleState
        Private Shared _MediaKey As String
        Private Shared _SelectedValue As CssEnum.BorderStyle 'Valeur de l'item sélectionné
        Private Shared _ActivatorItem As BarButtonItem 'Mémorisation de l'item d'activation

        Public Shared ReadOnly Property SelectedValue() As CssEnum.BorderStyle
            Get
                Return _SelectedValue
            End Get
        End Property

        ''' <summary>
        ''' Liaison des événements et autres post traitements
        ''' </summary>
        ''' <remarks></remarks>
        Friend Shared Sub BindEvents()
            AddHandler _PMBorderStyle.CloseUp, AddressOf PMBorderStyle_CloseUp
            AddHandler _PMBorderStyle.BeforePopup, AddressOf PMBorderStyle_BeforePopup
            AddHandler _PMBorderStyleBBIDefault.ItemClick, AddressOf PMFontSizeBBIDefault_ItemClick
        End Sub

        ''' <summary>
        ''' Initialisation
        ''' </summary>
        ''' <remarks></remarks>
        Friend Shared Sub Init()

            'Mémoriser les items REBELLE
            Dim listTemp As New List(Of BarItem)
            ' Items already in the menu, such as the Default button, are kept aside so they can be
            ' put back below the generated style items.
            For Each castItem As BarItemLink In _PMBorderStyle.ItemLinks
                listTemp.Add(castItem.Item)
            Next

            'Supprimer tout
            CurrentFrmMain.ClearAllItemInPopupMenu(_PMBorderStyle)

            'Items propre
            For Each value As Object In [Enum].GetValues(GetType(CssEnum.BorderStyle))
                ' novalue marks an unset or mixed style, so it gets no menu entry; the Default
                ' button writes it instead.
                If value = CssEnum.BorderStyle.novalue Then Continue For
                _PMBorderStyle.AddItem(PMNewItem(_TConvCssEnumBorderStyle.ConvertTo(value, GetType(String)), value))
            Next

            'Remettre les items REBELLE
            For Each item As BarItem In listTemp
                _PMBorderStyle.AddItem(item)
            Next
        End Sub

        ''' <summary>
        ''' Mise jour de l'item qui est Down en fonction de la valeur actuel : _SelectedValue
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared Sub UpdateCheckItem()
            For Each castItem As BarItemLink In _PMBorderStyle.ItemLinks
                If TypeOf castItem.Item Is BarButtonItem Then
                    ' The Tag holds the enum value set by PMNewItem; only the item equal to
                    ' _SelectedValue stays checked.
                    If castItem.Item.Tag = _SelectedValue Then
                        DirectCast(castItem.Item, BarButtonItem).Down = True
                    Else
                        DirectCast(castItem.Item, BarButtonItem).Down = False
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Créer un nouvel item standard
        ''' </summary>
        ''' <param name="caption">Titre à afficher</param>
        ''' <param name="value">Valeur associé à cet item</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function PMNewItem(ByVal caption As String, ByVal value As CssEnum.BorderStyle) As BarButtonItem
            Dim item As New BarButtonItem
            item.ButtonStyle = BarButtonStyle.Check
            AddHandler item.ItemClick, AddressOf MenuItemDown
            item.Caption = caption
            item.Tag = value
            Return item
        End Function

        ''' <summary>
        ''' Mise à jour de l'activator du popup menu en fonction des propriétés a mettre à jour
        ''' </summary>
        ''' <param name="activatorItem"></param>
        ''' <remarks></remarks>
        Friend Shared Sub StartSelect(ByVal activatorItem As BarButtonItem)
            'Bind la zone en cours
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = CurrentFrmPageEdit.MediaKey

            'Lire les valeurs enum
            Dim beforeValue As CssEnum.BorderStyle

            'Lire les valeurs de tous les éléments
            Dim currentValue As CssEnum.BorderStyle = CssEnum.BorderStyle.novalue
            ' A style is shown only if the selected elements agree on it; e.g. solid, solid,
            ' dashed gives novalue, and the loop stops at the first difference.
            For Each element As Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
                beforeValue = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Border.Style
                If currentValue <> CssEnum.BorderStyle.novalue AndAlso currentValue <> beforeValue Then
                    currentValue = CssEnum.BorderStyle.novalue
                    Exit For
                Else
                    currentValue = beforeValue
                End If
            Next

            'La créer item value
            activatorItem.Tag = currentValue

            'Créer item caption
            If currentValue = CssEnum.BorderStyle.novalue Then
                activatorItem.Caption = My.Resources.Text.Control._0081 & " ..."
            Else
                activatorItem.Caption = _TConvCssEnumBorderStyle.ConvertTo(currentValue, GetType(String))
            End If

            'Désactiver les sous propriétés si none ou novalue
            DisabledChildStyle(currentValue)
        End Sub

        ''' <summary>
        ''' Désactiver les sous propriétés si none ou novalue
        ''' </summary>
        ''' <param name="borderStyle"></param>
        ''' <remarks></remarks>
        Private Shared Sub DisabledChildStyle(ByVal borderStyle As CssEnum.BorderStyle)
            ' Width and color have no meaning without a visible border, so their buttons are
            ' disabled for none and for an unset or mixed style.
            If borderStyle = CssEnum.BorderStyle.novalue Or borderStyle = CssEnum.BorderStyle.none Then
                CurrentFrmMain.BBIElementBorderSize.Enabled = False
                CurrentFrmMain.BBIElementBorderColor.Enabled = False
            Else
                CurrentFrmMain.BBIElementBorderSize.Enabled = True
                CurrentFrmMain.BBIElementBorderColor.Enabled = True
            End If
        End Sub

        ''' <summary>
        ''' Enregistrer la propriété sélectionnée dans les éléments sélectionnés avec un snapshoot
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared Sub SaveResult()
            If CurrentFrmPageEdit Is Nothing Then Exit Sub
            ' The Before snapshot must be taken ahead of any change and the After snapshot once
            ' every element is written, so the pair covers the whole selection for undo.
            CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.Before)
            For Each element As Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
                Dim style As StylesManager.Styles = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState)
                style.Border.Style = _SelectedValue

                'Supprimer les sous propriétés si none ou novalue
                If _SelectedValue = CssEnum.BorderStyle.none Or _SelectedValue = CssEnum.BorderStyle.novalue Then
                    style.Border.Width.SetCss("")
                    style.Border.Color = Nothing
                End If

            Next
            CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.After)
            CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
            CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()

            'Mettre à jour l'activator
            StartSelect(_ActivatorItem)
        End Sub
#Region "Gestion du PMBorderStyle"

        ''' <summary>
        ''' The value comes from the activator Tag written by StartSelect, so StartSelect must run
        ''' for the current selection before the menu opens.
        ''' </summary>
        Private Shared Sub PMBorderStyle_BeforePopup(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            'Le concerner
            _ActivatorItem = _PMBorderStyle.Activator.item

            'Affecter la valeur
            _SelectedValue = _ActivatorItem.Tag

            'Check l'item correspondant
            UpdateCheckItem()
        End Sub

        Private Shared Sub PMBorderStyle_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        End Sub

#End Region

#Region "Gestion du PMBorderStyleBBIDefault"

        Private Shared Sub PMFontSizeBBIDefault_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Resetting writes novalue, which also makes SaveResult clear the border width and
            ' color.
            _SelectedValue = CssEnum.BorderStyle.novalue
            SaveResult()
        End Sub

#End Region

#Region "Gestion des items du PMBorderStyle"

        ''' <summary>
        ''' Sélection d'un nouvel item dans le menu
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Shared Sub MenuItemDown(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim ItemClick As DevExpress.XtraBars.BarButtonItem = e.Item

            'Si c'est la même valeur, on ne re-update pas
            If _SelectedValue = ItemClick.Tag Then Exit Sub

            'Mise à jour de la valeur
            If ItemClick.Down Then
                _SelectedValue = ItemClick.Tag
            End If

            'Enregistrer et lancer LiveUpdate
            SaveResult()
        End Sub

#End Region

    End Class
End Namespace
