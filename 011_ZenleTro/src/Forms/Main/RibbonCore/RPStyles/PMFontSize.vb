Imports zenleTro.WebElement.StylesManager.CssItems
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement
Imports zenleTro.Tools.Enu
Imports DevExpress.XtraBars
Imports zenleTro.Forms.Main.RibbonCore.RPStyles

Namespace Forms.Main.RibbonCore.RPStyles
    Friend NotInheritable Class PMFontSize

        ''' <summary>
        ''' Read once, when the class is first used; CurrentFrmMain must be set by then.
        ''' </summary>
        Private Shared _PMFontSize As PopupMenu = CurrentFrmMain.PMFontSize
        Private Shared _PMFontSizeBEISize As BarEditItem = CurrentFrmMain.PMFontSizeBEISize2
        Private Shared _PMFontSizeBBIDefault As BarButtonItem = CurrentFrmMain.PMFontSizeBBIDefault
        Private Shared _TConvCssEnumFontSize As New Converter.TConvCssEnumFontSize 'Convertisseur d'énumération liée à la propriété
        Private Shared _ZoneName As String 'Mémorisation de la zone en cours
        Private Shared _StyleState As StylesZone.EnuStyleState
        Private Shared _MediaKey As String
        Private Shared _SelectedValue As String 'Valeur de l'item sélectionné
        Private Shared _ActivatorItem As BarButtonItem 'Mémorisation de l'item d'activation

        Public Shared ReadOnly Property SelectedValue() As String
            Get
                Return _SelectedValue
            End Get
        End Property

        ''' <summary>
        ''' Liaison des événements et autres post traitements
        ''' </summary>
        ''' <remarks></remarks>
        Friend Shared Sub BindEvents()
            AddHandler _PMFontSize.CloseUp, AddressOf PMFontSize_CloseUp
            AddHandler _PMFontSize.BeforePopup, AddressOf PMFontSize_BeforePopup
            AddHandler _PMFontSizeBBIDefault.ItemClick, AddressOf PMFontSizeBBIDefault_ItemClick
            AddHandler _PMFontSizeBEISize.Edit.EditValueChanged, AddressOf PMFontSizeBEISizeEdit_EditValueChanged
            AddHandler _PMFontSizeBEISize.Edit.Validating, AddressOf PMFontSizeBEISizeEdit_Validating
        End Sub

        ''' <summary>
        ''' Initialisation
        ''' </summary>
        ''' <remarks></remarks>
        Friend Shared Sub Init()

            'Mémoriser les items REBELLE
            Dim listTemp As New List(Of BarItem)
            For Each castItem As BarItemLink In _PMFontSize.ItemLinks
                listTemp.Add(castItem.Item)
            Next

            'Supprimer tout
            CurrentFrmMain.ClearAllItemInPopupMenu(_PMFontSize)

            'Items propre
            For Each value As CssEnum.FontSize In [Enum].GetValues(GetType(CssEnum.FontSize))
                ' novalue marks an unset or mixed size, so it gets no preset entry.
                If value <> CssEnum.FontSize.novalue Then _PMFontSize.AddItem(PMNewItem(value))
            Next

            'Remettre les items REBELLE
            For Each item As BarItem In listTemp
                _PMFontSize.AddItem(item)
            Next
        End Sub

        ''' <summary>
        ''' Mise jour de l'item qui est Down en fonction de la valeur actuel : _SelectedValue
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared Sub UpdateCheckItem()
            For Each castItem As BarItemLink In _PMFontSize.ItemLinks
                If TypeOf castItem.Item Is BarButtonItem Then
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
        ''' <param name="fontSize">Titre à afficher</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function PMNewItem(ByVal fontSize As CssEnum.FontSize) As BarButtonItem
            Dim item As New BarButtonItem
            item.ButtonStyle = BarButtonStyle.Check
            AddHandler item.ItemClick, AddressOf MenuItemDown
            item.Caption = _TConvCssEnumFontSize.ConvertTo(fontSize, GetType(String))
            ' The Tag holds CSS text, not the enum, because _SelectedValue is a string that can
            ' also come from the free edit box.
            item.Tag = CssEnumConverter.FontSizeToCss(fontSize)
            Return item
        End Function

        ''' <summary>
        ''' Mise à jour de l'activator du popup menu en fonction des propriétés a mettre à jour
        ''' </summary>
        ''' <param name="activatorItem"></param>
        ''' <remarks></remarks>
        Friend Shared Sub StartSelect(ByVal activatorItem As BarButtonItem)
            ' The size box is enabled only on this element path; StartSelectTextEdit leaves it as
            ' it is.
            _PMFontSizeBEISize.Enabled = True

            'Bind la zone en cours
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = CurrentFrmPageEdit.MediaKey

            'Lire les valeurs string
            Dim beforeValue As String

            'Lire les valeurs de tous les éléments
            Dim currentValue As String = String.Empty
            ' String.Empty marks mixed or unset: e.g. "12px", "12px", "1em" gives an empty value,
            ' and the loop stops at the first difference.
            For Each element As Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
                beforeValue = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Size.ToCss
                If currentValue <> String.Empty AndAlso currentValue <> beforeValue Then
                    currentValue = String.Empty
                    Exit For
                Else
                    currentValue = beforeValue
                End If
            Next

            'La créer item value
            activatorItem.Tag = currentValue

            'Créer item caption
            If currentValue Is Nothing OrElse currentValue = String.Empty Then
                activatorItem.Caption = My.Resources.Text.Control._0064 & " ..."
            Else
                activatorItem.Caption = currentValue
            End If

        End Sub

        ''' <summary>
        ''' Mise à jour de l'activator du popup menu en fonction des propriétés a mettre à jour
        ''' </summary>
        ''' <param name="activatorItem"></param>
        ''' <remarks></remarks>
        Friend Shared Sub StartSelectTextEdit(ByVal activatorItem As BarButtonItem)
            'Bind la zone en cours
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            ' MediaKey is not read here; the text range path of SaveResult does not use it.
            _StyleState = CurrentFrmPageEdit.Selected.StyleState

            'Lire les valeurs string
            Dim beforeValue As String = CurrentFrmPageEdit.Selected.TextEdit.FontSize

            'Contrôle si c'est nombre pour le convertir en css
            If IsNumeric(beforeValue) Then beforeValue = CssEnumConverter.FontSizeToCss(beforeValue)

            'La créer item value
            activatorItem.Tag = beforeValue

            'Créer item caption
            If beforeValue = String.Empty Then
                activatorItem.Caption = My.Resources.Text.Control._0064 & " ..."
            Else
                activatorItem.Caption = beforeValue
            End If
        End Sub

        ''' <summary>
        ''' Enregistrer la propriété sélectionnée dans les éléments sélectionnés avec un snapshoot
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared Sub SaveResult(Optional ByVal editBox As Boolean = False)
            If CurrentFrmPageEdit Is Nothing Then Exit Sub

            'Si c'est dans le cadre du textedit
            If CurrentFrmPageEdit.Selected.IsTextEditRange Then

                'Convertir pour avoir un enum
                Dim fontSize As CssEnum.FontSize = CssEnumConverter.FontSizeFromCss(_SelectedValue)

                'Si erreur de cast, on est en mode edit
                If fontSize = CssEnum.FontSize.novalue Then

                    ' Index 1 of 0.5.ToString() is the decimal separator of the current culture.
                    ' Both "." and "," are first turned into it so IsNumeric accepts either. E.g.
                    ' with ",": "12.5" becomes "12,5", then "12,5px", then "12.5px". Text that is
                    ' not a number, such as "1em", gets no px.
                    Dim pointSeparators As String
                    If editBox Then
                        'Mode edit
                        pointSeparators = CStr(0.5.ToString()(1))
                        _SelectedValue = _SelectedValue.Replace(".", pointSeparators).Replace(",", pointSeparators)

                        'Si IsNumeric, on rajoute px
                        If IsNumeric(_SelectedValue) Then _SelectedValue = _SelectedValue & "px"

                        'Forcer le point final
                        _SelectedValue = _SelectedValue.Replace(pointSeparators, ".")

                        ' A free value goes through FontSizeEx as CSS text, while a preset size
                        ' goes through FontSize as the integer of the enum.
                        CurrentFrmPageEdit.ToJS.ExecCommand("FontSizeEx", False, _SelectedValue, True)
                        CurrentFrmPageEdit.Selected.TextEdit.FontSize = _SelectedValue
                    Else
                        'Suppression
                        CurrentFrmPageEdit.ToJS.ExecCommand("FontSizeEx", False, "", True)
                        ' Without the edit box, a value that maps to no preset size clears the
                        ' font size of the range.
                        CurrentFrmPageEdit.Selected.TextEdit.FontSize = ""
                    End If
                    

                Else : CurrentFrmPageEdit.ToJS.ExecCommand("FontSize", False, CInt(fontSize), True)
                    ' Stored as the integer; StartSelectTextEdit detects it with IsNumeric and
                    ' turns it back into CSS for the caption.
                    CurrentFrmPageEdit.Selected.TextEdit.FontSize = CInt(fontSize)
                End If

                'Mise à jour de la propriété fontsize dans le ribbon
                StartSelectTextEdit(_ActivatorItem)

            Else

                ' The Before snapshot is taken ahead of any change and the After snapshot once
                ' every element is written, so one undo step covers the whole selection.
                CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.Before)
                For Each element As Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
                    Dim style As StylesManager.Styles = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState)
                    style.Font.Size.SetCss(_SelectedValue)
                Next
                CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.After)
                CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()

                'Mettre à jour l'activator
                StartSelect(_ActivatorItem)

            End If
        End Sub

#Region "Gestion du PMFontSizeBEISize.Edit"

        Private Shared Sub PMFontSizeBEISizeEdit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        End Sub

        ''' <summary>
        ''' A typed value is written on Validating; EditValueChanged does nothing. UpdateCheckItem
        ''' checks the preset whose CSS text equals the typed value.
        ''' </summary>
        Private Shared Sub PMFontSizeBEISizeEdit_Validating(ByVal sender As Object, ByVal e As System.EventArgs)
            'Relever la valeur
            _SelectedValue = CStr(DirectCast(sender, DevExpress.XtraEditors.TextEdit).EditValue)

            'Mettre à jour
            UpdateCheckItem()

            'Sauvegarder si possible
            SaveResult(True)
        End Sub

#End Region

#Region "Gestion du PMFontSize"

        Private Shared Sub PMFontSize_BeforePopup(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            'Le concerner
            _ActivatorItem = _PMFontSize.Activator.item

            'Affecter la valeur et le caption
            _SelectedValue = _ActivatorItem.Tag
            ' The edit box starts from the same value as the activator, so typing begins from the
            ' current size.
            _PMFontSizeBEISize.EditValue = _SelectedValue

            'Check l'item correspondant
            UpdateCheckItem()
        End Sub

        Private Shared Sub PMFontSize_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        End Sub

#End Region

#Region "Gestion du PMFontSizeBBIDefault"

        Private Shared Sub PMFontSizeBBIDefault_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' An empty value is the reset marker on both the element path and the text range path.
            _SelectedValue = String.Empty
            SaveResult(False)
        End Sub

#End Region

#Region "Gestion des items du PMFontSize"

        ''' <summary>
        ''' Sélection d'un nouvel item dans le menu
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Shared Sub MenuItemDown(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' A click on the value already in place, or a click that leaves the item unchecked,
            ' saves nothing.
            Dim itemClick As DevExpress.XtraBars.BarButtonItem = e.Item

            'Si c'est la même valeur, on ne re-update pas
            If _SelectedValue = itemClick.Tag Then Exit Sub

            'Mise à jour de la valeur
            If itemClick.Down Then
                _SelectedValue = itemClick.Tag
                'Enregistrer et lancer LiveUpdate
                SaveResult(False)
            End If


        End Sub

#End Region

    End Class
End Namespace
