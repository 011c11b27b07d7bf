' Edits the margin or padding of the selected page elements through one popup shared by two ribbon
' buttons; the activating button's name decides which property is read and written. StartSelect is
' called from outside with a zone and style state. It stores them with the editor's media key and
' places the spacing common to every selected element in the button's Tag. On popup that Tag is
' cloned into the editor control, and each new value from the control is cloned again and applied
' by SaveResult between before and after snapshots. The popup and control are created with the
' class, so BindEvents does not depend on Init.
Imports zenleTro.WebElement.StylesManager.CssItems

Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.StylesManager
Namespace Forms.Main.RibbonCore.RPStyles
    Friend NotInheritable Class PCCStyleSpacing
        ''' <summary>
        ''' Zone selectionnée
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared _ZoneName As String
        ''' <summary>
        ''' Etat du style selectionnée
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared _StyleState As StylesZone.EnuStyleState
        ''' <summary>
        ''' Media sur lequel on opère
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared _MediaKey As String

        Private Shared _SelectedValue As CssSpacing
        Public Shared ReadOnly Property SelectedValue As CssSpacing
            Get
                Return _SelectedValue
            End Get
        End Property

        Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem

        Private Shared _PCCStyleSpacing As New DevExpress.XtraBars.PopupControlContainer
        Private Shared _CtlStyleSpacing As New Controls.CtlStyleSpacing

        Friend Shared Sub BindEvents()
            AddHandler _PCCStyleSpacing.CloseUp, AddressOf PCCStyleSpacing_CloseUp
            AddHandler _PCCStyleSpacing.Popup, AddressOf PCCStyleSpacing_Popup
            AddHandler _CtlStyleSpacing.NewValue, AddressOf CtlStyleSpacing_NewValue
        End Sub

        Friend Shared Sub Init()
            _PCCStyleSpacing.CloseOnOuterMouseClick = False
            _PCCStyleSpacing.Controls.Add(_CtlStyleSpacing)
            _PCCStyleSpacing.Width = _CtlStyleSpacing.Width
            _PCCStyleSpacing.Height = _CtlStyleSpacing.Height
            _PCCStyleSpacing.Ribbon = BaseForm.CurrentFrmMain.Ribbon

            BaseForm.CurrentFrmMain.BBIElementSpacingMargin.DropDownControl = _PCCStyleSpacing
            BaseForm.CurrentFrmMain.BBIElementSpacingPadding.DropDownControl = _PCCStyleSpacing
            BaseForm.CurrentFrmMain.Controls.Add(_PCCStyleSpacing)
        End Sub

        Friend Shared Sub StartSelect(ByVal activatorItem As DevExpress.XtraBars.BarButtonItem, ByVal zoneName As String, ByVal styleState As StylesZone.EnuStyleState)
            ' These fields are set before the loop because GetStyleSpacingElement reads _ZoneName,
            ' _MediaKey and _StyleState rather than its own zoneName argument.
            _ZoneName = zoneName
            _StyleState = styleState
            _MediaKey = BaseForm.CurrentFrmPageEdit.MediaKey

            Dim selectedValue1 As CssSpacing = Nothing
            Dim selectedValue2 As CssSpacing = Nothing
            For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                selectedValue1 = GetStyleSpacingElement(activatorItem, zoneName, element)

                ' Values are compared by their ToCss text, not by reference. If every element's
                ' margin renders as the same CSS, that value is kept, while any difference leaves
                ' Nothing in the Tag.
                If Not selectedValue2 Is Nothing AndAlso selectedValue1.ToCss <> selectedValue2.ToCss Then
                    selectedValue1 = Nothing
                    Exit For
                End If
                selectedValue2 = selectedValue1
            Next
            activatorItem.Tag = selectedValue1
        End Sub

        Private Shared Function GetStyleSpacingElement(ByVal activatorItem As DevExpress.XtraBars.BarButtonItem, ByVal zoneName As String, ByVal element As ElementBase) As CssSpacing
            ' Only the two button names below are recognised; any other activator yields Nothing.
            Select Case activatorItem.Name
                Case "BBIElementSpacingMargin"
                    Return element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Margin
                Case "BBIElementSpacingPadding"
                    Return element.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Padding
            End Select
            Return Nothing
        End Function

        Private Shared Sub SetStyleSpacingElement(element As ElementBase, cssSpacing As CssSpacing)
            ' A Nothing value leaves the element's spacing unchanged.
            If cssSpacing Is Nothing Then Exit Sub
            Dim y As StylesZone = element.StylesSkin.GetZone(_ZoneName)
            Select Case _ActivatorItem.Name
                Case "BBIElementSpacingMargin"
                    y.GetStyles(_MediaKey, _StyleState).Margin = cssSpacing
                Case "BBIElementSpacingPadding"
                    y.GetStyles(_MediaKey, _StyleState).Padding = cssSpacing
            End Select
        End Sub

        Private Shared Sub SaveResult()
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Tools.Enu.EnuSnapShootType.Before)
            For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                SetStyleSpacingElement(element, _SelectedValue)
            Next
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Tools.Enu.EnuSnapShootType.After)
            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
            ' Refreshes the CSS property grid so it shows the spacing just written.
            BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()
            StartSelect(_ActivatorItem, _ZoneName, _StyleState)
        End Sub

        Private Shared Sub PCCStyleSpacing_Popup(sender As Object, e As EventArgs)
            _ActivatorItem = _PCCStyleSpacing.Activator.item
            ' The Tag holds the spacing object taken from an element's style, so it goes through
            ' Serialization.Clone before reaching the control. If the result is Nothing, the
            ' control keeps showing its previous spacing.
            _SelectedValue = CType(Serialization.Clone(_ActivatorItem.Tag), CssSpacing)
            If Not _SelectedValue Is Nothing Then
                _CtlStyleSpacing.CssSpacing = _SelectedValue
            End If
        End Sub

        Private Shared Sub PCCStyleSpacing_CloseUp(sender As Object, e As EventArgs)
        End Sub

        Private Shared Sub CtlStyleSpacing_NewValue(cssSpacing As CssSpacing)
            ' Each change from the control goes through Serialization.Clone and is applied at
            ' once, and SaveResult then refreshes the Tag through StartSelect.
            _SelectedValue = Serialization.Clone(cssSpacing)
            SaveResult()
        End Sub
    End Class

End Namespace
