' Drives the margin and padding drop-down on the ribbon. One popup container holds a
' CtlStyleSpacing editor, and that container is attached to both the margin button and the padding
' button. StartSelect reads the spacing of the selected elements for one zone, style state and
' media key. It stores the shared value in the button's Tag, or Nothing when the elements differ.
' When the popup opens, the Tag is loaded into the editor, and each NewValue from the editor is
' written to every selected element between before and after undo snapshots, then StartSelect runs
' again. All state is shared, so BindEvents and Init must each run before the buttons are used.
Imports zenleTro.WebElement.StylesManager.CssItems
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.Elements
Imports zenleTro.Tools.Enu

Namespace Forms.RibbonCore.RPStyles

    Friend NotInheritable Class PCCStyleSpacing

        Private Shared _ZoneName As String
        Private Shared _StyleState As StylesZone.EnuStyleState
        Private Shared _MediaKey As String
        ''' <summary>
        ''' One container and one editor serve both buttons, so the property being edited depends on
        ''' the button that opened the popup, which is recorded in _ActivatorItem.
        ''' </summary>
        Private Shared _PCCStyleSpacing As New DevExpress.XtraBars.PopupControlContainer
        Private Shared _CtlStyleSpacing As New Controls.CtlStyleSpacing
        Private Shared _SelectedValue As CssSpacing
        Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem
        Public Shared ReadOnly Property SelectedValue As CssSpacing
            Get
                Return _SelectedValue
            End Get
        End Property

        Friend Shared Sub BindEvents()
            AddHandler _PCCStyleSpacing.CloseUp, AddressOf PCCStyleSpacing_CloseUp
            AddHandler _PCCStyleSpacing.Popup, AddressOf PCCStyleSpacing_Popup
            AddHandler _CtlStyleSpacing.NewValue, AddressOf CtlStyleSpacing_NewValue
        End Sub

        Friend Shared Sub Init()
            ' Clicking outside the popup does not close it, so the user can keep adjusting values
            ' while the page updates.
            _PCCStyleSpacing.CloseOnOuterMouseClick = False
            _PCCStyleSpacing.Controls.Add(_CtlStyleSpacing)
            _PCCStyleSpacing.Width = _CtlStyleSpacing.Width
            _PCCStyleSpacing.Height = _CtlStyleSpacing.Height
            ' Both ribbon buttons drop down this same container; the Popup handler tells them
            ' apart through the container's Activator.
            _PCCStyleSpacing.Ribbon = CurrentFrmMain.Ribbon

            CurrentFrmMain.BBIElementSpacingMargin.DropDownControl = _PCCStyleSpacing
            CurrentFrmMain.BBIElementSpacingPadding.DropDownControl = _PCCStyleSpacing

            CurrentFrmMain.Controls.Add(_PCCStyleSpacing)
        End Sub

        Friend Shared Sub StartSelect(ByVal activatorItem As DevExpress.XtraBars.BarButtonItem, zoneName As String, styleState As StylesZone.EnuStyleState)
            _ZoneName = zoneName
            _StyleState = styleState
            _MediaKey = CurrentFrmPageEdit.MediaKey
            Dim newStyleSpacing As CssSpacing = Nothing
            Dim prevStyleSpacing As CssSpacing = Nothing

            ' Every selected element must agree. For example, if the first two margins give the
            ' same ToCss text and the third differs, the Tag becomes Nothing, meaning mixed. With
            ' no selection the loop never runs and the Tag is also Nothing.
            For Each element As ElementBase In CurrentFrmPageEdit.Selected.Elements
                newStyleSpacing = GetStyleSpacingElement(activatorItem, zoneName, element)
                If prevStyleSpacing IsNot Nothing AndAlso newStyleSpacing.ToCss <> prevStyleSpacing.ToCss Then
                    newStyleSpacing = Nothing
                    Exit For
                End If
                prevStyleSpacing = newStyleSpacing
            Next
            activatorItem.Tag = newStyleSpacing
        End Sub

        ''' <summary>
        ''' Picks Margin or Padding from the button's Name, and any other button yields Nothing. The
        ''' zone comes from _ZoneName as set by StartSelect.
        ''' </summary>
        Private Shared Function GetStyleSpacingElement(activatorItem As DevExpress.XtraBars.BarButtonItem, zoneName As String, element As ElementBase) As CssSpacing
            Dim cssSpacing As CssSpacing

            Select Case activatorItem.Name
                Case "BBIElementSpacingMargin" : cssSpacing = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Margin
                Case "BBIElementSpacingPadding" : cssSpacing = element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Padding
                Case Else : cssSpacing = Nothing
            End Select

            Return cssSpacing
        End Function

        Private Shared Sub SetStyleSpacingElement(element As ElementBase, cssSpacing As CssSpacing)
            ' A Nothing value leaves the element untouched. Margin or Padding is chosen from the
            ' button that opened the popup, not from a parameter.
            If cssSpacing IsNot Nothing Then
                Dim zone As StylesZone = element.StylesSkin.GetZone(_ZoneName)
                Select Case _ActivatorItem.Name
                    Case "BBIElementSpacingMargin" : zone.GetStyles(_MediaKey, _StyleState).Margin = cssSpacing
                    Case "BBIElementSpacingPadding" : zone.GetStyles(_MediaKey, _StyleState).Padding = cssSpacing
                End Select
            End If
        End Sub

        Private Shared Sub SaveResult()
            If CurrentFrmPageEdit IsNot Nothing Then

                ' The Before snapshot must be taken before the values change and
                ' After after, so the undo entry covers both states.
                CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.Before)

                For Each element As ElementBase In CurrentFrmPageEdit.Selected.Elements
                    SetStyleSpacingElement(element, _SelectedValue)
                Next

                CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.After)

                CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()

                ' Re-reading the selection refreshes the activator's Tag, so the next popup starts
                ' from the values just written.
                StartSelect(_ActivatorItem, _ZoneName, _StyleState)
            End If

        End Sub

        Private Shared Sub PCCStyleSpacing_Popup(sender As Object, e As EventArgs)
            _ActivatorItem = _PCCStyleSpacing.Activator.item
            ' The Tag goes through Serialization.Clone before use. When it is Nothing (mixed
            ' values), the editor keeps whatever it showed last.
            _SelectedValue = Serialization.Clone(Of Object)(_ActivatorItem.Tag)
            If _SelectedValue IsNot Nothing Then
                _CtlStyleSpacing.CssSpacing = _SelectedValue
            End If
        End Sub

        Private Shared Sub PCCStyleSpacing_CloseUp(sender As Object, e As EventArgs)

        End Sub

        Private Shared Sub CtlStyleSpacing_NewValue(CssSpacing As CssItems.CssSpacing)
            ' The editor's value is also passed through Serialization.Clone before it is stored
            ' and applied to the whole selection.
            _SelectedValue = Serialization.Clone(Of CssItems.CssSpacing)(CssSpacing)
            SaveResult()
        End Sub

    End Class

End Namespace
